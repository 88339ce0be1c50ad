Namespace Cylaza.Mediware.CAS.Domain

    Public Class DoctorDto
        ''' <summary>
        ''' Both default to empty text, so an unfilled instance holds no Nothing.
        ''' </summary>
        Public Property DocName As String = ""
        Public Property Speciality As String = ""
    End Class

End Namespace
