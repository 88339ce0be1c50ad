Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' A doctor's billed packages and insurance approval requests, and their procedures. A date of
    ''' Nothing puts no bound on that side of a range; dates come back as dd/MM/yyyy text.
    ''' </summary>
    Public Class InvestigationPackageBLL

        ' One row a patient who has a row of the given table with the doctor in the range and whose
        ' number is the search text or whose name holds it.
        Private Const PatientsSql As String =
            "SELECT p.pt_no AS ""PT_NO"", p.patient_name AS ""PatientName"", date_part('year', age(p.birth_date))::int AS ""Age"", p.gender AS ""Gender"" " &
            "FROM patient p WHERE EXISTS (SELECT 1 FROM {0} x WHERE x.pt_no = p.pt_no AND x.docode = @p0 AND x.{1} BETWEEN @p2 AND @p3) " &
            "AND (@p1 = '' OR p.pt_no = @p1 OR p.patient_name ILIKE '%' || @p1 || '%') ORDER BY p.patient_name, p.pt_no"

        Public Function LoadInsurancePatients(ByVal sDoCode As String, ByVal sSearchText As String, ByVal dtFrom As Date, ByVal dtTo As Date) As DataTable
            Return LoadPatientsOf("insurance_request", "ins_date", sDoCode, sSearchText, dtFrom, dtTo)
        End Function

        Public Function LoadPatients(ByVal sDoCode As String, ByVal sSearchText As String, ByVal dtFrom As Date, ByVal dtTo As Date) As DataTable
            Return LoadPatientsOf("bill_package", "billdate", sDoCode, sSearchText, dtFrom, dtTo)
        End Function

        ' The page hands in the search text with each quote doubled, as in an SQL text literal.
        Private Function LoadPatientsOf(ByVal sTable As String, ByVal sDateColumn As String, ByVal sDoCode As String, ByVal sSearchText As String, ByVal dtFrom As Date, ByVal dtTo As Date) As DataTable
            Return GetTable(String.Format(PatientsSql, sTable, sDateColumn), sDoCode, sSearchText.Replace("''", "'"), dtFrom, UpperBound(dtTo))
        End Function

        Public Function LoadBilledPackgOfPatient(ByVal sPtNo As String, ByVal sDoCode As String, ByVal dtFrom As Date, ByVal dtTo As Date) As DataTable
            Return GetTable("SELECT b.pkcode, b.bmc_slno, to_char(b.billdate, 'DD/MM/YYYY') AS billdate, k.pkgdesc " &
                            "FROM bill_package b JOIN package k ON k.pkcode = b.pkcode " &
                            "WHERE b.pt_no = @p0 AND b.docode = @p1 AND b.billdate BETWEEN @p2 AND @p3 ORDER BY b.billdate, b.bmc_slno, b.pkcode",
                            sPtNo, sDoCode, dtFrom, UpperBound(dtTo))
        End Function

        Public Function LoadProceduresfrombillno(ByVal sPtNo As String, ByVal sDoCode As String, ByVal sPKCode As String, ByVal sBillSlNo As String) As DataTable
            Return GetTable("SELECT d.pdc_desc AS ""PDC_DESC"", to_char(x.appr_date, 'DD/MM/YYYY') AS ""ApprDate"", " &
                            "x.apprval_bill_stat AS ""APPRVALBILLSTAT"", x.apprvl_pkg_status AS ""APPRVLPKGSTATUS"" " &
                            "FROM bill_package_procedure x JOIN bill_package b ON b.bmc_slno = x.bmc_slno AND b.pkcode = x.pkcode " &
                            "JOIN procedure d ON d.pdc_code = x.pdc_code " &
                            "WHERE b.pt_no = @p0 AND b.docode = @p1 AND x.pkcode = @p2 AND x.bmc_slno = @p3 ORDER BY x.pdc_code",
                            sPtNo, sDoCode, sPKCode, sBillSlNo)
        End Function

        Public Function LoadInsuredInvestListForPatient(ByVal sPtNo As String, ByVal sDoCode As String, ByVal dtFrom As Date, ByVal dtTo As Date) As DataTable
            Return GetTable("SELECT r.inc_slno AS ""IncSlno"", to_char(r.ins_date, 'DD/MM/YYYY') AS ""InsDate"", r.ins_priority AS ""InsPriority"", " &
                            "COALESCE(NULLIF(r.approval_file, ''), 'N') AS ""APPROVALFILE"" FROM insurance_request r " &
                            "WHERE r.pt_no = @p0 AND r.docode = @p1 AND r.ins_date BETWEEN @p2 AND @p3 ORDER BY r.ins_date, r.inc_slno",
                            sPtNo, sDoCode, dtFrom, UpperBound(dtTo))
        End Function

        ''' <summary>The procedures of an insurance request; InsMarked is Y approved, N pending, R rejected.</summary>
        Public Function LoadInsuredInvestDetl(ByVal sIncSlno As String) As DataTable
            Return GetTable("SELECT d.pdc_desc AS ""ProDesc"", x.pro_code AS ""ProCode"", x.approval_rem AS ""ApprovalRem"", x.ins_marked AS ""InsMarked"" " &
                            "FROM insurance_request_procedure x JOIN procedure d ON d.pdc_code = x.pro_code " &
                            "WHERE x.inc_slno = @p0 ORDER BY x.pro_code", CInt(sIncSlno))
        End Function

    End Class

End Namespace
