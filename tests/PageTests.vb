Imports System.Globalization
Imports System.IO

''' <summary>The jobs of the Package Approval Status page, through the served page.</summary>
Public Class PageTests

    ''' <summary>
    ''' Gives a past day as dd/MM/yyyy text in the invariant culture, so the slashes stay;
    ''' DayText(0) is today.
    ''' </summary>
    Private Shared Function DayText(daysAgo As Integer) As String
        Return Date.Today.AddDays(-daysAgo).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub SignedInDoctorOpensPageWithNameSpecialityAndInsurancePatientsOfLast30Days()
        ' Request ages 2, 3 and 30 days fall inside the 30-day opening range and 31 falls outside;
        ' the billed-only patient and the other doctor's patient check that only this doctor's
        ' insurance requests count.
        Dim data As New TestData(1)
        Dim recent = data.Patient(1, "Recent Insured")
        Dim edge = data.Patient(2, "Edge Insured")
        data.InsuranceRequest(recent, 2)
        data.InsuranceRequest(recent, 3)
        data.InsuranceRequest(edge, 30)
        data.InsuranceRequest(data.Patient(3, "Old Insured"), 31)
        data.PackageBill(1, data.Patient(4, "Billed Only"), 2)
        Dim other As New TestData(2)
        other.InsuranceRequest(other.Patient(1, "Other Doctor's"), 2)

        Dim page As New PageClient()
        page.Open(data.DoCode)

        Assert.Contains("Dr. Doctor 1 , Speciality 1", page.PlainText())
        ' Edge comes before Recent because the expected order follows the names, and Recent shows
        ' once even though it has two requests.
        Assert.Equal({edge, recent}, page.GridPatients())
        Assert.Contains("Recent Insured 40 Female", page.PlainText())
        Assert.Equal(DayText(30), page.Fields("txtDateFrom"))
        Assert.Equal(DayText(0), page.Fields("txtDateTo"))
    End Sub

    <Fact>
    Public Sub VisitorNotSignedInIsSentToSignInWithTheWayBack()
        Dim page As New PageClient()
        ' The fresh client has no session, so it is redirected, and the client follows the
        ' redirect to the sign-in page.
        Dim response = page.GetPage(PageClient.PagePath & "?DoCode=TST03")
        Assert.Equal("/Login.aspx", response.RequestMessage.RequestUri.AbsolutePath)
        ' HttpUtility.UrlEncode writes lower-case escapes such as %2f, so the expected query is in
        ' lower case.
        Assert.Contains("ReturnUrl=%2fEMR%2fPackageApprovalStatusView.aspx%3fDoCode%3dTST03", response.RequestMessage.RequestUri.Query)
    End Sub

    <Fact>
    Public Sub UnknownDoctorKeepsThePlaceholders()
        Dim page As New PageClient()
        page.Open("NOSUCHDOC")
        ' DoctorName and Speciality are the texts that stay when no doctor has the code.
        Assert.Contains("DoctorName , Speciality", page.PlainText())
    End Sub

    <Fact>
    Public Sub SearchByPatientNumberTypedShortFindsThePatient()
        Dim data As New TestData(4)
        Dim wanted = data.Patient(1, "Wanted")
        data.InsuranceRequest(wanted, 1)
        data.InsuranceRequest(data.Patient(2, "Unwanted"), 1)
        Dim page As New PageClient()
        page.Open(data.DoCode)

        ' Drops the leading zeros so the search has to pad the number back; the later assert
        ' checks that the box shows the padded form.
        page.Fields("txtPatientID") = wanted.TrimStart("0"c)
        page.Search()

        Assert.Equal({wanted}, page.GridPatients())
        Assert.Equal(wanted, page.Fields("txtPatientID"))
    End Sub

    <Fact>
    Public Sub SearchByPartOfNameInPackageModeFindsBilledPatients()
        Dim data As New TestData(5)
        ' The apostrophe tests quote handling; the insured patient with the same name must not
        ' appear in package mode.
        Dim billed = data.Patient(1, "Lakshmi D'Souza")
        data.PackageBill(1, billed, 1)
        data.PackageBill(2, data.Patient(2, "Gopal"), 1)
        data.InsuranceRequest(data.Patient(3, "Lakshmi D'Souza Insured"), 1)
        Dim page As New PageClient()
        page.Open(data.DoCode)

        page.SetInsuranceMode(False)
        page.Fields("txtPatientName") = "d'sou"
        page.Search()

        Assert.Equal({billed}, page.GridPatients())
        Assert.Equal("d'sou", page.Fields("txtPatientName"))
        ' A second search on the fields the page sent back must find the same patient, so the
        ' quote survives the round trip.
        page.Search()
        Assert.Equal({billed}, page.GridPatients())
    End Sub

    <Fact>
    Public Sub SearchByDateRangeTakesBothEndsAndWithoutDatesTakesAll()
        Dim data As New TestData(6)
        Dim onFrom = data.Patient(1, "A On From")
        Dim onTo = data.Patient(2, "B On To")
        Dim before = data.Patient(3, "C Before")
        Dim recent = data.Patient(4, "D Recent")
        ' Ages 50 and 40 sit exactly on the range ends, 51 just before it and 1 after it, so both
        ' ends count and the others do not.
        data.InsuranceRequest(onFrom, 50)
        data.InsuranceRequest(onTo, 40)
        data.InsuranceRequest(before, 51)
        data.InsuranceRequest(recent, 1)
        Dim page As New PageClient()
        page.Open(data.DoCode)

        page.Fields("txtDateFrom") = DayText(50)
        page.Fields("txtDateTo") = DayText(40)
        page.Search()
        Assert.Equal({onFrom, onTo}, page.GridPatients())

        ' Unticking chkDate leaves the field out of the post; the search then ignores the dates
        ' and all four come back in name order.
        page.SetCheck("chkDate", False)
        page.Search()
        Assert.Equal({onFrom, onTo, before, recent}, page.GridPatients())
    End Sub

    ''' <summary>
    ''' Day 32 and month 13 fail the From date, 1/1/2026 fails the exact dd/MM/yyyy To date, From
    ''' after To is refused, and a valid range long past finds nothing.
    ''' </summary>
    <Theory>
    <InlineData("32/13/2026", "01/01/2026", "Error','Invalid From Date")>
    <InlineData("01/01/2026", "1/1/2026", "Error','Invalid To Date")>
    <InlineData("02/01/2026", "01/01/2026", "Error','From Date should be less than or equal to To Date")>
    <InlineData("01/01/2001", "02/01/2001", "Warning','No data Found!.")>
    Public Sub SearchShowsItsMessages(fromDate As String, toDate As String, message As String)
        Dim page As New PageClient()
        page.Open(New TestData(7).DoCode)
        page.Fields("txtDateFrom") = fromDate
        page.Fields("txtDateTo") = toDate
        page.Search()
        Assert.Contains("ShowError('" & message & "');", page.Text)
    End Sub

    <Fact>
    Public Sub PagingShowsTenPatientsAPage()
        Dim data As New TestData(8)
        ' Two-digit numbers in the names keep name order equal to creation order across the page
        ' break.
        Dim patients = Enumerable.Range(1, 12).Select(Function(n) data.Patient(n, "Patient " & n.ToString("00"))).ToList()
        patients.ForEach(Sub(p) data.InsuranceRequest(p, 1))
        Dim page As New PageClient()
        page.Open(data.DoCode)
        Assert.Equal(patients.Take(10), page.GridPatients())

        ' Page$2 is the argument a grid pager link posts for the second page, which holds patients
        ' 11 and 12.
        page.PostBack("updPanel1", "grdResults", "Page$2")

        Assert.Equal(patients.Skip(10), page.GridPatients())
    End Sub

    <Fact>
    Public Sub PackageStatusIsApprovedOnlyWhereBillStatusIsYAndPackageStatusU()
        Dim data As New TestData(9)
        Dim patient = data.Patient(1, "Package Patient")
        ' The rows cover the status pairs: only TPR1, with bill status Y and package status U,
        ' should read Approved, while N, P and all-Nothing read Pending.
        Dim bill = data.PackageBill(1, patient, 5)
        data.PackageProcedure(bill, "TPR1", 4, "Y", "U")
        data.PackageProcedure(bill, "TPR2", Nothing, "N", "U")
        data.PackageProcedure(bill, "TPR3", 3, "Y", "P")
        data.PackageProcedure(bill, "TPR4", Nothing, Nothing, Nothing)
        Dim page As New PageClient()
        page.Open(data.DoCode)
        page.SetInsuranceMode(False)
        page.Search()

        page.ChoosePatient(patient)

        Dim text = page.PlainText()
        Assert.Contains("1 Test Package " & DayText(5), text)
        ' Procedures given Nothing for the day show no approval date, so Proc Two and Proc Four
        ' run straight into Pending.
        Assert.Contains("1 Proc One " & DayText(4) & " Approved 2 Proc Two Pending 3 Proc Three " & DayText(3) & " Pending 4 Proc Four Pending", text)
        Assert.Contains("$('#divPatientDet').show();", page.Text)
        Assert.Contains("SelectRowCheck()", page.Text)
    End Sub

    <Fact>
    Public Sub InsuranceStatusShowsEachRequestAndItsProceduresAndTheApprovalFileLocation()
        Dim data As New TestData(10)
        Dim patient = data.Patient(1, "Insured Patient")
        ' Request ages 9, 8 and 7: the first has an approval file and approved and pending
        ' procedures, the second a rejected one, the third only a pending one.
        Dim approved = data.InsuranceRequest(patient, 9, "approval.pdf")
        data.InsuranceProcedure(approved, "TPR1", "Y", "cleared")
        data.InsuranceProcedure(approved, "TPR2", "N", "awaiting papers")
        Dim rejected = data.InsuranceRequest(patient, 8)
        data.InsuranceProcedure(rejected, "TPR1", "Y", "")
        data.InsuranceProcedure(rejected, "TPR3", "R", "not covered")
        data.InsuranceProcedure(data.InsuranceRequest(patient, 7), "TPR4", "N", "")
        Dim page As New PageClient()
        page.Open(data.DoCode)

        page.ChoosePatient(patient)

        Dim icons = System.Text.RegularExpressions.Regex.Matches(page.Text, "<img src='../img/\w+.png' alt='' title='(\w+)'").Select(Function(m) m.Groups(1).Value)
        ' The icons follow the requests oldest first; the 9-day request reads Approved even though
        ' one of its procedures is pending.
        Assert.Equal({"Approved", "Rejected", "Pending"}, icons)
        Dim text = page.PlainText()
        Assert.Contains("1 " & DayText(9) & " Urgent approval.pdf", text)
        ' The second request has no approval file, so its row runs straight into the procedure
        ' header.
        Assert.Contains("2 " & DayText(8) & " Urgent Sl# Procedure", text)
        Assert.Contains("1 Proc One Approved cleared 2 Proc Two Pending awaiting papers", text)
        Assert.Contains("2 Proc Three Rejected not covered", text)
        Assert.Contains("<div class='InsurStatSlab SlabRejected'>Rejected</div>", page.Text)
        Dim webImagePath = CStr(TestData.Scalar("SELECT web_image_path FROM hospital_settings"))
        ' The location joins the stored web image path and the patient number, so the test reads
        ' the path back from the database.
        Assert.Equal(webImagePath & "ScanDocs/PatientDocs/" & patient & "/ProcedureRequest/", page.Fields("fileLocation"))
    End Sub

    <Fact>
    Public Sub SaveRemarksStoresLabAndRadiologyRemarks()
        Dim data As New TestData(11)
        ' The rows are inserted first because SaveRemarks only updates, and an update that finds
        ' no row answers 0.
        TestData.Exec("INSERT INTO lab_result (bill_serial, bmc_count, pro_code, pro_code_sub) VALUES ('TST11L', '2', 'TPR1', 'S1')")
        TestData.Exec("INSERT INTO radiology_result (scan_no) VALUES ('TST11R')")
        Dim page As New PageClient()

        ' The lab remarks are sent with spaces and are stored trimmed, as the check below shows; d
        ' wraps the page method's JSON answer and 1 means saved.
        Assert.Equal("{""d"":1}", page.CallSaveRemarks("{""type"":""L"",""billSerial"":""TST11L"",""bmcCount"":""2"",""procCode"":""TPR1"",""procCodeSub"":""S1"",""view"":""Y"",""viewRemarks"":"" seen "",""inform"":""N"",""informRemarks"":"" told ""}"))
        Assert.Equal("{""d"":1}", page.CallSaveRemarks("{""type"":""R"",""scanNo"":""TST11R"",""view"":""N"",""viewRemarks"":""scan ok"",""inform"":""Y"",""informRemarks"":""call""}"))

        Assert.Equal("Y|seen|N|told", CStr(TestData.Scalar("SELECT concat_ws('|', view_flag, view_remarks, inform_flag, inform_remarks) FROM lab_result WHERE bill_serial = 'TST11L'")))
        Assert.Equal("N|scan ok|Y|call", CStr(TestData.Scalar("SELECT concat_ws('|', view_flag, view_remarks, inform_flag, inform_remarks) FROM radiology_result WHERE scan_no = 'TST11R'")))
    End Sub

    <Fact>
    Public Sub SaveRemarksAnswers0AndLogsWhatItCannotSave()
        ' EMR_LOG names the log file; only text past its old length counts, so earlier entries
        ' cannot satisfy the assert.
        Dim log = Environment.GetEnvironmentVariable("EMR_LOG")
        Dim before = If(File.Exists(log), File.ReadAllText(log).Length, 0)
        Dim page As New PageClient()

        ' No radiology_result row has this scan number, so the update touches no row, Saved
        ' throws, and the page answers 0.
        Assert.Equal("{""d"":0}", page.CallSaveRemarks("{""type"":""R"",""scanNo"":""TST12NONE"",""view"":""Y"",""viewRemarks"":"""",""inform"":""N"",""informRemarks"":""""}"))

        Assert.Contains("Method : SaveRemarks , Exception: No such radiology result", File.ReadAllText(log).Substring(before))
    End Sub

End Class
