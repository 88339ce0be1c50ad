Imports System.Web.Script.Services
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports System.Web.Services
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.UI
Imports System.Globalization
Imports System.Configuration
Imports System.Text

Partial Class EMR_PackageApprovalStatusView
    Inherits System.Web.UI.Page
    Dim sClinicalUser As String = ""
    ''' <summary>
    ''' Runs on every request; the setup block runs only on the first GET, and later postbacks keep
    ''' the user's filter values through view state.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim GenFun As New GenFunction
        If Not IsPostBack Then
            GenFun.CheckSession()

            Dim currentdate As Date = Now.Date
            ' Len treats a missing query value as zero, so the patient ID is prefilled only when
            ' PT_NO is present; a caller that supplies a patient also hides the right-hand close
            ' button.
            If Len(Request("PT_NO")) > 0 Then
                txtPatientID.Value = Request("PT_NO")
                RunScript("$('#DivRightCloseButton').hide();", True)
            End If
            chkDate.Checked = True
            txtDateFrom.Disabled = False
            txtDateTo.Disabled = False
            ' The date is turned into a dd/MM/yyyy string and parsed back, so the To box gets
            ' today's date in the fixed format the search methods later parse.
            Dim tempDate As String = GenFun.GetDateString(currentdate, "dd/MM/yyyy")
            Dim convertedDate As DateTime
            GenFun.ConvertToDate(tempDate, convertedDate, "dd/MM/yyyy")
            txtDateTo.Value = convertedDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            ' The default range covers the last 30 days, counted back from today, so today and the
            ' From day are both in the 31 days searched.
            Dim fromDate As DateTime = convertedDate.AddDays(-30)
            txtDateFrom.Value = fromDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            ' The hidden fields keep a copy of the first default range beside the visible text
            ' boxes.
            hidFromDate.Value = txtDateFrom.Value
            hidToDate.Value = txtDateTo.Value
            ' The insurance view is the default, so the first LoadData uses the insurance query
            ' and the solid umbrella icon. The icon set just after it is replaced by the image
            ' LoadData chose.
            ChkPackageInsurSearch.Checked = True
            LoadData()
            LoadDoctorDet()
            imgPackInsFilter.Src = "../img/UmbrellaFade.png"
        End If

        ' Registered on every request, postbacks included, so the client-side selector follows the
        ' current state of the package/insurance checkbox.
        GenFun.RunScript(Me, "ChangeInsurPackageSelecter()", True)
    End Sub

#Region "Load Doctor Details"
    ''' <summary>
    ''' Fills the doctor name and speciality labels from the DoCode query value. It returns False if
    ''' the lookup throws, and the labels keep their markup values.
    ''' </summary>
    Private Function LoadDoctorDet() As Boolean
        Dim DocBLL As New DoctorBLL
        Dim DocDt As New DoctorDto
        Dim DocCri As New Criteria

        Try
            DocCri.Clear()
            DocCri.Add("DoCode", "=", Request("Docode"), "")
            ' ElementAtOrDefault gives Nothing when no doctor matches. Reading DocName then
            ' throws, and the Catch below returns False without touching either label.
            DocDt = DocBLL.Retrieve(DocCri).ElementAtOrDefault(0)
            If DocDt.DocName.Length > 0 Then
                lblDoctorName.InnerText = "Dr. " & DocDt.DocName
            Else
                lblDoctorName.InnerText = ""
            End If
            lblSpeciality.InnerText = DocDt.Speciality
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

#Region "Load Data"

    ''' <summary>
    ''' Runs the patient search and binds grdResults. It checks the date range first, then picks the
    ''' insurance or package query from the checkbox. On a bad date it shows an error and returns
    ''' Nothing, which is False for a Boolean function, and leaves the grid as it was.
    ''' </summary>
    Private Function LoadData() As Boolean
        Dim InvestBLL As New InvestigationPackageBLL
        Dim dtPatients As New DataTable
        Dim GenFun As New GenFunction
        Dim strSearchText As String = ""
        Dim fromDate As Date
        Dim toDate As Date

        Dim sb As New StringBuilder
        Dim bFilterCriteriaChanged As Boolean
        Dim iRecsPerPage As Integer = 0
        Dim iTotRecs As Integer = 0
        Dim sSortCriteria = ""
        Dim blnValidateSuccess As Boolean = True
        Dim blnIsValid As Boolean = True
        Try

            If txtPatientID.Value.Trim().Length > 0 Then
                Dim PatBLL As New PatientBLL
                ' The typed patient number is normalised by the patient layer. It is written back
                ' to the server control and also pushed to the client box through a
                ' JavaScript-encoded string.
                txtPatientID.Value = PatBLL.PatientNumberConvert(txtPatientID.Value.Trim)
                RunScript("$('#txtPatientID').val('" & Web.HttpUtility.JavaScriptStringEncode(txtPatientID.Value) & "');")
            End If
            ' Single quotes in the name are doubled before the name is used as search text.
            Dim strPatientName As String = txtPatientName.Value.Replace("'", "''")

            If chkDate.Checked = True Then
                ' A blank date box is not parsed, so that variable keeps its default Date value,
                ' the earliest DateTime.
                If txtDateFrom.Value <> "" Then
                    If Not GenFun.ConvertToDate(txtDateFrom.Value.Trim(), fromDate, "dd/MM/yyyy") Then
                        RunScript("ShowError('Error','Invalid From Date');")
                        Return Nothing
                    End If
                End If
                If txtDateTo.Value <> "" Then
                    If Not GenFun.ConvertToDate(txtDateTo.Value.Trim(), toDate, "dd/MM/yyyy") Then
                        RunScript("ShowError('Error','Invalid To Date');")
                        Return Nothing
                    End If
                End If
                ' With From blank and To filled, fromDate is the minimum date, so the check passes
                ' and the search is open-ended at the start. With From filled and To blank, toDate
                ' is the minimum date, so any From date is later and the range error is shown.
                If fromDate > toDate Then
                    RunScript("ShowError('Error','From Date should be less than or equal to To Date');")
                    Return Nothing
                End If
            Else
                ' Assigning Nothing to a Date gives the minimum DateTime. When the date filter is
                ' off, the query methods get that value for both ends.
                fromDate = Nothing
                toDate = Nothing
            End If


            ' When both boxes are filled the patient name wins, because it is assigned second.
            If txtPatientID.Value <> "" Then
                strSearchText = txtPatientID.Value
            End If
            If strPatientName <> "" Then
                strSearchText = strPatientName
            End If
            If ChkPackageInsurSearch.Checked = True Then
                ' Request("DoCode") must be present; a missing value throws here and ends in the
                ' generic load-failure message from the Catch. The umbrella icon shows which of
                ' the two queries ran.
                dtPatients = InvestBLL.LoadInsurancePatients(Request("DoCode").ToString().Trim(), strSearchText, fromDate, toDate)
                imgPackInsFilter.Src = "../img/Umbrella.png"
            Else
                dtPatients = InvestBLL.LoadPatients(Request("DoCode").ToString().Trim(), strSearchText, fromDate, toDate)
                imgPackInsFilter.Src = "../img/UmbrellaFade.png"
            End If

            If Not dtPatients Is Nothing AndAlso dtPatients.Rows.Count > 0 Then
                ' The added indx column numbers the rows 1, 2, 3 in table order, for the grid to
                ' show as a serial number.
                dtPatients.Columns.Add("indx")
                Dim intrw As Integer = 1
                For Each row As DataRow In dtPatients.Rows
                    row("indx") = intrw
                    intrw = intrw + 1
                Next
                grdResults.DataSource = dtPatients
                grdResults.DataBind()
            Else
                RunScript("ShowError('Warning','No data Found!.');")
                ' Binding Nothing clears rows left over from an earlier search.
                grdResults.DataSource = Nothing
                grdResults.DataBind()
            End If

            ' The enabled state of the date boxes is set again from the checkbox after every load.
            If chkDate.Checked = True Then
                txtDateFrom.Disabled = False
                txtDateTo.Disabled = False
            Else
                txtDateFrom.Disabled = True
                txtDateTo.Disabled = True
            End If

            RunScript("$('#SetDatePicker');", True)

        Catch ex As Exception
            GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to Load Results');")
            Return False
        Finally
            ' Finally runs on the early validation returns too, so the patient detail panel is
            ' hidden whenever the result list is reloaded.
            RunScript("$('#divPatientDet').hide();", True)
        End Try
    End Function

    ''' <summary>
    ''' Asks OpConsultBLL whether the visit is editable. If it is not, a document-ready script
    ''' disables every input, select and textarea on the client. Failures are only logged.
    ''' </summary>
    Private Sub DisableControls()
        Try
            'Disabling the editable controls in readonly Page-
            Dim ConBll As New OpConsultBLL
            If Not ConBll.IsEditable(Request("VisitNo"), Request("pt_no"), Request("DoCode")) Then
                RunScript("$(document).ready(function() {    $('input, select,  textarea').attr('disabled','disabled'); });")
            End If
        Catch ex As Exception
            Dim GenFun As New GenFunction
            GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
#End Region

#Region "RunScript"
    ''' <summary>
    ''' Registers a client script block. With addScriptTag the script is wrapped in a jQuery ready
    ''' handler, so it runs only after the page's elements exist.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ' The key is the current second plus a Rnd value, so several scripts registered in the
        ' same request get different keys and all of them run. Registering through ScriptManager
        ' also works inside partial-page postbacks.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
#End Region

#Region "SaveData for Insurance Status"
    ''' <summary>
    ''' Page method called from client script. Type "L" saves lab remarks keyed by bill serial,
    ''' count and procedure codes; type "R" saves radiology remarks keyed by scan number. It returns
    ''' 1 on success and 0 on any exception.
    ''' </summary>
    <WebMethod()>
    Public Shared Function SaveRemarks(paramData As Dictionary(Of String, String)) As Integer
        Dim blReturn As Integer = 0
        Dim InvBll As New InvestigationBLL
        Try
            ' A missing dictionary key throws KeyNotFoundException and ends up as 0. A type other
            ' than L or R saves nothing but still returns 1.
            If paramData("type") = "L" Then
                InvBll.SaveLabRemarks(paramData("billSerial"), paramData("bmcCount"), paramData("procCode"), paramData("procCodeSub"),
                                      paramData("view"), paramData("viewRemarks").Trim(), paramData("inform"), paramData("informRemarks").Trim(),
                                      "", False, False, "", "", False)
            ElseIf paramData("type") = "R" Then
                InvBll.SaveRadiologyRemarks(paramData("scanNo"), paramData("view"), paramData("viewRemarks").Trim(), paramData("inform"), paramData("informRemarks").Trim(),
                                            "", False, False, "", "", "", "", False)
            End If
            blReturn = 1
        Catch ex As Exception
            Dim GenFun As New GenFunction
            GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            blReturn = 0
        End Try
        Return blReturn
    End Function

#End Region

#Region "Search Click"
    Protected Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' Going back to the first page stops a new, shorter result set from being shown at a page
        ' index past its end.
        grdResults.PageIndex = 0
        LoadData()
        ' Both detail panels are hidden because the patient they described may not be in the new
        ' results.
        RunScript("$('#divPackages').hide();", True)
        RunScript("$('#divInsurance').hide();", True)
        RunScript("SetDatePicker();", True)
    End Sub
#End Region

#Region "Page Change"
    Protected Sub grdResults_PageIndexChanging(sender As Object, e As GridViewPageEventArgs) Handles grdResults.PageIndexChanging
        ' Paging rebinds through LoadData, so the new page comes from a fresh query with the
        ' current filters.
        grdResults.PageIndex = e.NewPageIndex()
        LoadData()
        RunScript("$('#divPackages').hide();", True)
        RunScript("$('#divInsurance').hide();", True)
    End Sub
#End Region

#Region "Load Packages or Insurance Request list for the selected patient"
    ''' <summary>
    ''' Shows the selected patient's details in the view that matches the checkbox: insurance
    ''' requests or billed packages. The grid header is put back into a thead, and the client's row
    ''' selection is restored afterwards.
    ''' </summary>
    Protected Sub btnFillGrid_ServerClick(sender As Object, e As EventArgs) Handles btnFillGrid.ServerClick
        If ChkPackageInsurSearch.Checked = True Then
            FillInsuranceDetails()
            grdResults.HeaderRow.TableSection = TableRowSection.TableHeader
        Else
            grdResults.HeaderRow.TableSection = TableRowSection.TableHeader
            FillResult()
        End If
        Dim GenFunc = New GenFunction
        GenFunc.RunScript(Me, "SelectRowCheck()", False)
    End Sub

    ''' <summary>
    ''' Binds the billed packages for the patient in hidpatNo within the date filter. For each
    ''' package item it then fills a nested repeater with its procedures and a derived approval
    ''' status. On a date error it jumps to the exit label and leaves the panels unchanged.
    ''' </summary>
    Sub FillResult()
        Dim InvestBLL As New InvestigationPackageBLL
        Dim dtPkg As New DataTable

        Dim dr As DataRow
        Dim GenFunc As New GenFunction
        Dim fromDate As Date
        Dim toDate As Date


        If chkDate.Checked = True Then
            If txtDateFrom.Value <> "" Then
                If Not GenFunc.ConvertToDate(txtDateFrom.Value.Trim(), fromDate, "dd/MM/yyyy") Then
                    RunScript("ShowError('Error','Invalid From Date');")
                    GoTo GoToExit
                End If
            End If
            If txtDateTo.Value <> "" Then
                If Not GenFunc.ConvertToDate(txtDateTo.Value.Trim(), toDate, "dd/MM/yyyy") Then
                    RunScript("ShowError('Error','Invalid To Date');")
                    GoTo GoToExit
                End If
            End If
            If fromDate > toDate Then
                RunScript("ShowError('Error','From Date should be less than or equal to To Date');")
                GoTo GoToExit
            End If
        Else
            fromDate = Nothing
            toDate = Nothing
        End If

        ' The same date rules as LoadData apply: a blank end stays at the minimum date, and the
        ' filter off sends the minimum date for both ends.
        dtPkg = InvestBLL.LoadBilledPackgOfPatient(hidpatNo.Value, Request("DoCode").ToString().Trim(), fromDate, toDate)

        rptrPackages.DataSource = dtPkg
        rptrPackages.DataBind()

        Dim sPKCode As String
        Dim sBillSlNo As String
        Dim rptrProcedures As Repeater
        ' Each repeater item carries its package code and bill number in hidden fields. These two
        ' values select that package's procedures.
        For indx As Integer = 0 To rptrPackages.Items.Count - 1

            rptrProcedures = CType(rptrPackages.Items(indx).FindControl("rptrPkgProcedures"), Repeater)

            sPKCode = CType(rptrPackages.Items(indx).FindControl("hdnPKCode"), HtmlInputHidden).Value
            sBillSlNo = CType(rptrPackages.Items(indx).FindControl("hdnBillNo"), HtmlInputHidden).Value

            Dim dtProcedures As DataTable = New DataTable
            Dim dtProcListnew As DataTable = New DataTable
            dtProcedures = InvestBLL.LoadProceduresfrombillno(hidpatNo.Value, Request("DoCode").ToString().Trim(), sPKCode, sBillSlNo)

            ' Packages with no procedures leave their nested repeater unbound.
            If Not dtProcedures Is Nothing AndAlso dtProcedures.Rows.Count > 0 Then

                dtProcListnew.Columns.Add("SlNo")
                dtProcListnew.Columns.Add("ProcName")
                dtProcListnew.Columns.Add("ApprovedDate")
                dtProcListnew.Columns.Add("Status")

                Dim intSlno As Integer = 1
                For Each row As DataRow In dtProcedures.Rows
                    dr = dtProcListnew.NewRow()
                    dr("SlNo") = intSlno
                    ' Null descriptions and approval dates become empty strings so the display
                    ' table holds no DBNull.
                    dr("ProcName") = IIf(Not IsDBNull(row("PDC_DESC")), row("PDC_DESC"), "")
                    dr("ApprovedDate") = IIf(Not IsDBNull(row("ApprDate")), row("ApprDate"), "")
                    ' A procedure is Approved only when the bill status is Y and the package
                    ' status is U. Any other pair, or a null in either field, counts as Pending.
                    If Not IsDBNull(row("APPRVALBILLSTAT")) AndAlso Not IsDBNull(row("APPRVLPKGSTATUS")) Then
                        If row("APPRVALBILLSTAT") = "Y" And row("APPRVLPKGSTATUS") = "U" Then
                            dr("Status") = "Approved"
                        Else
                            dr("Status") = "Pending"
                        End If
                    Else
                        dr("Status") = "Pending"
                    End If

                    dtProcListnew.Rows.Add(dr)
                    intSlno = intSlno + 1
                Next
                ' The rows were built only for display, so their added state is accepted before
                ' binding.
                dtProcListnew.AcceptChanges()
                rptrProcedures.DataSource = dtProcListnew
                rptrProcedures.DataBind()
            End If
        Next

        RunScript("$('#divPatientDet').show();", True)
        RunScript("$('#divInsurance').hide();", True)
        RunScript("SetDatePicker();", True)
GoToExit:
    End Sub

    ''' <summary>
    ''' Builds the insurance request view for the patient in hidpatNo. It sets the client-side
    ''' folder for request scans, checks the dates, tags each request with a status icon, then fills
    ''' each request's nested list of procedures. Date errors jump to the exit label.
    ''' </summary>
    Private Sub FillInsuranceDetails()
        Dim InvestBLL As New InvestigationPackageBLL
        Dim dtIncCatg As New DataTable
        Dim GenFunc As New GenFunction
        Dim EncodedPath As String
        'Scan Setting
        Dim Scanrow As DataRow
        Dim PatFileBll As New PatientFileBLL
        Dim fromDate As Date
        Dim toDate As Date
        Dim Rowconstname As DataColumn
        Dim dr As DataRow
        Dim sScandocs As String = ""
        Dim Settingbll As New SettingsBLL
        Dim HospDto As HospitalSettingsDto
        Dim Hospdtls As New HospitalSettingsDto
        Dim Sdtblsetng As DataTable
        Dim PatFolderName As String

        HospDto = Settingbll.GetHospitalSettings()
        Sdtblsetng = PatFileBll.GetScannedFilePath(hidpatNo.Value)
        ' Only the first row of the scanned-file setting is used; a null path becomes an empty
        ' string.
        If Sdtblsetng.Rows.Count > 0 Then
            sScandocs = IIf(IsDBNull(Sdtblsetng.Rows(0)("SFC_HTTPPATH")), "", Sdtblsetng.Rows(0)("SFC_HTTPPATH"))
        End If
        ' A missing config key falls back to PatientDocs/. An empty value means no subfolder. Any
        ' other value gets a trailing slash, so Files becomes Files/ and the request path becomes
        ' Files/<patient>/ProcedureRequest.
        PatFolderName = ConfigurationManager.AppSettings("PatientFileFolder")
        If IsNothing(PatFolderName) Then
            PatFolderName = "PatientDocs/"
        ElseIf String.IsNullOrEmpty(PatFolderName) Then
            PatFolderName = ""
        Else
            PatFolderName = PatFolderName & "/"
        End If
        'Scan Setting
        Dim paramReqpath As String = "" + PatFolderName + "" + hidpatNo.Value + "/ProcedureRequest"
        ' The client builds scan links from this base: the hospital web image path, then the scan
        ' path, then the patient request folder, ending in a slash.
        fileLocation.Value = "" & HospDto.WebImagePath & sScandocs & "/" & paramReqpath & "/"

        If chkDate.Checked = True Then
            If txtDateFrom.Value <> "" Then
                If Not GenFunc.ConvertToDate(txtDateFrom.Value.Trim(), fromDate, "dd/MM/yyyy") Then
                    RunScript("ShowError('Error','Invalid From Date');")
                    GoTo GoToExit
                End If
            End If
            If txtDateTo.Value <> "" Then
                If Not GenFunc.ConvertToDate(txtDateTo.Value.Trim(), toDate, "dd/MM/yyyy") Then
                    RunScript("ShowError('Error','Invalid To Date');")
                    GoTo GoToExit
                End If
            End If
            If fromDate > toDate Then
                RunScript("ShowError('Error','From Date should be less than or equal to To Date');")
                GoTo GoToExit
            End If
        Else
            fromDate = Nothing
            toDate = Nothing
        End If

        Dim sInsurSlno As String
        Dim rptrInsur As Repeater
        dtIncCatg = InvestBLL.LoadInsuredInvestListForPatient(hidpatNo.Value, Request("DoCode").ToString().Trim(), fromDate, toDate)
        'Adding column for display the Insurance Status
        Rowconstname = New DataColumn()
        Rowconstname.ColumnName = "AppStatus"
        Rowconstname.DefaultValue = ""
        dtIncCatg.Columns.Add(Rowconstname)
        Dim ind As Integer
        ' The icon follows a precedence: any R procedure marks the whole request Rejected.
        ' Otherwise any Y marks it Approved, and otherwise any N marks it Pending. For example,
        ' marks Y, N, R give Rejected, and marks Y, N give Approved.
        For ind = 0 To dtIncCatg.Rows.Count - 1
            sInsurSlno = dtIncCatg.Rows(ind)("IncSlno").ToString()
            Dim dtInsurProcs As DataTable = InvestBLL.LoadInsuredInvestDetl(sInsurSlno)
            If dtInsurProcs.Select("InsMarked = 'R'").Count > 0 Then
                dtIncCatg.Rows(ind)("AppStatus") = "<img src='../img/Rejected.png' alt='' title='Rejected'  style='padding: 0px;cursor: pointer;width:16px;Height:16px;'>"
            ElseIf dtInsurProcs.Select("InsMarked = 'Y'").Count > 0 Then
                dtIncCatg.Rows(ind)("AppStatus") = "<img src='../img/Approved.png' alt='' title='Approved'  style='padding: 0px;cursor: pointer;width:16px;Height:16px;'>"
            ElseIf dtInsurProcs.Select("InsMarked = 'N'").Count > 0 Then
                dtIncCatg.Rows(ind)("AppStatus") = "<img src='../img/pending.png' alt='' title='Pending'  style='padding: 0px;cursor: pointer;width:16px;Height:16px;'>"
            End If
        Next
        rptInsuranceReqList.DataSource = dtIncCatg
        rptInsuranceReqList.DataBind()

        ' After binding, each item's hidden serial number is used to load that request's
        ' procedures again for its nested repeater.
        For ind = 0 To rptInsuranceReqList.Items.Count - 1
            rptrInsur = CType(rptInsuranceReqList.Items(ind).FindControl("rptrInsurDetl"), Repeater)

            sInsurSlno = CType(rptInsuranceReqList.Items(ind).FindControl("hdnInsurSlno"), HtmlInputHidden).Value
            Dim dtInsurProcs As DataTable = New DataTable
            Dim dtProcListnew As DataTable = New DataTable
            dtInsurProcs = InvestBLL.LoadInsuredInvestDetl(sInsurSlno)

            ' The display columns exist even when there are no rows, so the empty bind below
            ' succeeds.
            dtProcListnew.Columns.Add("ProcName")
            dtProcListnew.Columns.Add("ProcCode")
            dtProcListnew.Columns.Add("Status")
            dtProcListnew.Columns.Add("ApprovalRem")

            If dtInsurProcs.Rows.Count > 0 Then
                For Each row As DataRow In dtInsurProcs.Rows
                    dr = dtProcListnew.NewRow()
                    dr("ProcName") = row("ProDesc")
                    dr("ProcCode") = row("ProCode")
                    dr("ApprovalRem") = row("ApprovalRem")
                    ' A null mark, or one other than Y, N or R, leaves Status empty for that
                    ' procedure.
                    If Not IsDBNull(row("InsMarked")) Then
                        If row("InsMarked") = "Y" Then
                            dr("Status") = "<div class='InsurStatSlab SlabApproved'>Approved</div>"
                        ElseIf row("InsMarked") = "N" Then
                            dr("Status") = "<div class='InsurStatSlab SlabPending'>Pending</div>"
                        ElseIf row("InsMarked") = "R" Then
                            dr("Status") = "<div class='InsurStatSlab SlabRejected'>Rejected</div>"
                        End If

                    End If
                    dtProcListnew.Rows.Add(dr)
                Next
                rptrInsur.DataSource = dtProcListnew
                rptrInsur.DataBind()
            Else
                ' A request with no procedures is bound to the empty table and its nested repeater
                ' is then hidden.
                rptrInsur.DataSource = dtProcListnew
                rptrInsur.DataBind()
                rptrInsur.Visible = False
            End If

        Next

        ' Shows the patient detail panel with the insurance section, and hides the package section
        ' that FillResult would use.
        RunScript("$('#divPatientDet').show();", True)
        RunScript("$('#divPackages').hide();", True)
        RunScript("$('#divInsurance').show();", True)
        RunScript("SetDatePicker();", True)
GoToExit:
    End Sub
#End Region

    ''' <summary>
    ''' Putting the header row in the thead section lets client-side table scripts tell header from
    ''' body.
    ''' </summary>
    Protected Sub grdResults_RowDataBound(sender As Object, e As GridViewRowEventArgs) Handles grdResults.RowDataBound
        If e.Row.RowType = DataControlRowType.Header Then
            e.Row.TableSection = TableRowSection.TableHeader
        End If
    End Sub

    Protected Sub grdResults_PreRender(sender As Object, e As EventArgs) Handles grdResults.PreRender
        ' The pager rows stand above and below the rows, so they go in the header and the footer.
        If grdResults.TopPagerRow IsNot Nothing Then grdResults.TopPagerRow.TableSection = TableRowSection.TableHeader
        If grdResults.BottomPagerRow IsNot Nothing Then grdResults.BottomPagerRow.TableSection = TableRowSection.TableFooter
    End Sub

End Class
