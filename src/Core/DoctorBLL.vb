Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core

    Public Class DoctorBLL

        ''' <summary>
        ''' Criteria.ToWhere refuses any field that is not a key here, and keys match ignoring case,
        ''' so "docode" finds "DoCode".
        ''' </summary>
        Private Shared ReadOnly Columns As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"DoCode", "docode"}, {"DocName", "docname"}, {"Speciality", "speciality"}}

        ''' <summary>The doctors that meet the criteria.</summary>
        Public Function Retrieve(ByVal cri As Criteria) As List(Of DoctorDto)
            Dim values As New List(Of Object)
            ' ToWhere numbers each value @p0, @p1 by its place in values, so the same list must
            ' reach GetTable; no conditions gives no WHERE and every doctor.
            Dim sql As String = "SELECT docname, speciality FROM doctor" & cri.ToWhere(Columns, values) & " ORDER BY docode"
            Dim doctors As New List(Of DoctorDto)
            For Each row As DataRow In GetTable(sql, values.ToArray()).Rows
                doctors.Add(New DoctorDto With {.DocName = row("docname"), .Speciality = row("speciality")})
            Next
            Return doctors
        End Function

    End Class

End Namespace
