Namespace Cylaza.Mediware.CAS.Core

    Public Class PatientFileBLL

        ''' <summary>SFC_HTTPPATH: where the patient's scanned documents are kept, under the web image path.</summary>
        Public Function GetScannedFilePath(ByVal sPtNo As String) As DataTable
            Return GetTable("SELECT sfc_httppath AS ""SFC_HTTPPATH"" FROM patient WHERE pt_no = @p0", sPtNo)
        End Function

    End Class

End Namespace
