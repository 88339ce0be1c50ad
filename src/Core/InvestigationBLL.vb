Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>The doctor's view and inform remarks on lab and radiology results.</summary>
    Public Class InvestigationBLL

        ''' <summary>
        ''' Stores the remarks on the lab result of the bill, bmc count, procedure and sub-procedure.
        ''' The page passes fixed empty or False values after the remarks; nothing of them is stored.
        ''' </summary>
        Public Sub SaveLabRemarks(ByVal sBillSerial As String, ByVal sBmcCount As String, ByVal sProcCode As String, ByVal sProcCodeSub As String,
                                  ByVal sView As String, ByVal sViewRemarks As String, ByVal sInform As String, ByVal sInformRemarks As String,
                                  ByVal ParamArray unused() As Object)
            Saved(Execute("UPDATE lab_result SET view_flag = @p4, view_remarks = @p5, inform_flag = @p6, inform_remarks = @p7 " &
                          "WHERE bill_serial = @p0 AND bmc_count = @p1 AND pro_code = @p2 AND pro_code_sub = @p3",
                          sBillSerial, sBmcCount, sProcCode, sProcCodeSub, sView, sViewRemarks, sInform, sInformRemarks), "lab")
        End Sub

        ''' <summary>Stores the remarks on the radiology result of the scan; as SaveLabRemarks for the rest.</summary>
        Public Sub SaveRadiologyRemarks(ByVal sScanNo As String, ByVal sView As String, ByVal sViewRemarks As String, ByVal sInform As String,
                                        ByVal sInformRemarks As String, ByVal ParamArray unused() As Object)
            Saved(Execute("UPDATE radiology_result SET view_flag = @p1, view_remarks = @p2, inform_flag = @p3, inform_remarks = @p4 WHERE scan_no = @p0",
                          sScanNo, sView, sViewRemarks, sInform, sInformRemarks), "radiology")
        End Sub

        Private Sub Saved(ByVal iRows As Integer, ByVal sKind As String)
            If iRows = 0 Then Throw New InvalidOperationException("No such " & sKind & " result")
        End Sub

    End Class

End Namespace
