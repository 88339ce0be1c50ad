Namespace Cylaza.Mediware.CAS.Core

    Public Class OpConsultBLL

        ''' <summary>Whether the doctor's consultation of the patient on that visit is still open for editing.</summary>
        Public Function IsEditable(ByVal sVisitNo As String, ByVal sPtNo As String, ByVal sDoCode As String) As Boolean
            Return GetTable("SELECT 1 FROM op_consult WHERE visit_no = @p0 AND pt_no = @p1 AND docode = @p2 AND NOT closed",
                            sVisitNo, sPtNo, sDoCode).Rows.Count > 0
        End Function

    End Class

End Namespace
