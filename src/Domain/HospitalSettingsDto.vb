Namespace Cylaza.Mediware.CAS.Domain

    Public Class HospitalSettingsDto
        ''' <summary>The web address that scanned documents are served under.</summary>
        Public Property WebImagePath As String = ""
    End Class

End Namespace
