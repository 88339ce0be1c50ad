Namespace Cylaza.Mediware.CAS.Core

    Public Class PatientBLL

        ''' <summary>Patient numbers are stored as digits padded with zeros to this width.</summary>
        Private Const PatientNumberLength As Integer = 10

        ''' <summary>The stored form of a patient number typed short: "1234" is "0000001234".</summary>
        Public Function PatientNumberConvert(ByVal sPatientNo As String) As String
            If sPatientNo.Length > 0 AndAlso sPatientNo.All(AddressOf Char.IsDigit) Then
                Return sPatientNo.PadLeft(PatientNumberLength, "0"c)
            End If
            Return sPatientNo
        End Function

    End Class

End Namespace
