Imports Npgsql

''' <summary>
''' The rows of one test in the page's database: its own doctor TSTnn and patients 009nn00001...,
''' removed with all that refers to them before the test puts in its own.
''' </summary>
Public Class TestData
    ''' <summary>
    ''' The EMR_DB environment variable, when set, replaces the local default connection string.
    ''' </summary>
    Public Shared ReadOnly ConnectionString As String = If(Environment.GetEnvironmentVariable("EMR_DB"), "Host=127.0.0.1;Port=5433;Database=emr;Username=emr")
    Public ReadOnly DoCode As String
    Private ReadOnly _patientPrefix As String

    Public Sub New(id As Integer)
        ' The id is padded to two digits, so id 7 gives doctor TST07 and patient prefix 00907; an
        ' id of 100 or more gives three digits.
        DoCode = "TST" & id.ToString("00")
        _patientPrefix = "009" & id.ToString("00")
        Dim patients = _patientPrefix & "%"
        ' Procedure rows are found through a subquery on insurance_request, so this has to run
        ' before the next line removes those requests.
        Exec("DELETE FROM insurance_request_procedure WHERE inc_slno IN (SELECT inc_slno FROM insurance_request WHERE docode = $1 OR pt_no LIKE $2)", DoCode, patients)
        Exec("DELETE FROM insurance_request WHERE docode = $1 OR pt_no LIKE $2", DoCode, patients)
        ' Bill numbers start with the doctor code (see PackageBill), so a prefix match finds this
        ' test's package procedure rows.
        Exec("DELETE FROM bill_package_procedure WHERE bmc_slno LIKE $1", DoCode & "%")
        Exec("DELETE FROM bill_package WHERE docode = $1 OR pt_no LIKE $2", DoCode, patients)
        ' Lab and radiology rows are matched only by the doctor-code prefix of their serial or
        ' scan number.
        Exec("DELETE FROM lab_result WHERE bill_serial LIKE $1", DoCode & "%")
        Exec("DELETE FROM radiology_result WHERE scan_no LIKE $1", DoCode & "%")
        Exec("DELETE FROM patient WHERE pt_no LIKE $1", patients)
        Exec("DELETE FROM doctor WHERE docode = $1", DoCode)
        Exec("INSERT INTO doctor VALUES ($1, $2, $3)", DoCode, "Doctor " & id, "Speciality " & id)
        ' The package and procedures are shared by all tests and never deleted here, so ON
        ' CONFLICT DO NOTHING lets each test insert them again.
        Exec("INSERT INTO package VALUES ('TPK', 'Test Package') ON CONFLICT DO NOTHING")
        Exec("INSERT INTO procedure VALUES ('TPR1', 'Proc One'), ('TPR2', 'Proc Two'), ('TPR3', 'Proc Three'), ('TPR4', 'Proc Four') ON CONFLICT DO NOTHING")
    End Sub

    ''' <summary>A patient of 40 years, Female, whose scanned documents are under ScanDocs; gives the patient number.</summary>
    Public Function Patient(n As Integer, name As String) As String
        ' With prefix 00907 and n = 12, the patient number is 0090700012, which the constructor's
        ' LIKE pattern matches.
        Dim ptNo = _patientPrefix & n.ToString("00000")
        Exec("INSERT INTO patient VALUES ($1, $2, $3, 'Female', 'ScanDocs')", ptNo, name, DateOnly.FromDateTime(Date.Today.AddYears(-40)))
        Return ptNo
    End Function

    ''' <summary>An insurance request of this doctor for the patient; gives its serial.</summary>
    Public Function InsuranceRequest(ptNo As String, daysAgo As Integer, Optional approvalFile As String = Nothing) As Integer
        ' The RETURNING serial comes back from Scalar as an Object and is converted to Integer on
        ' return; a missing approvalFile is stored as NULL.
        Return Scalar("INSERT INTO insurance_request (pt_no, docode, ins_date, ins_priority, approval_file) VALUES ($1, $2, $3, 'Urgent', $4) RETURNING inc_slno",
                      ptNo, DoCode, Day(daysAgo), approvalFile)
    End Function

    Public Sub InsuranceProcedure(incSlno As Integer, proCode As String, marked As String, remarks As String)
        Exec("INSERT INTO insurance_request_procedure VALUES ($1, $2, $3, $4)", incSlno, proCode, marked, remarks)
    End Sub

    ''' <summary>The package TPK billed by this doctor to the patient; gives the bill number.</summary>
    Public Function PackageBill(n As Integer, ptNo As String, daysAgo As Integer) As String
        ' With TST07 and n = 3, the bill number is TST07B3.
        Dim billNo = DoCode & "B" & n
        Exec("INSERT INTO bill_package VALUES ($1, 'TPK', $2, $3, $4)", billNo, ptNo, DoCode, Day(daysAgo))
        Return billNo
    End Function

    Public Sub PackageProcedure(billNo As String, pdcCode As String, approvedDaysAgo As Integer?, billStatus As String, packageStatus As String)
        ' CObj makes the If expression an Object, so a missing approval date is sent as NULL
        ' rather than the default DateOnly (0001-01-01).
        Exec("INSERT INTO bill_package_procedure VALUES ($1, 'TPK', $2, $3, $4, $5)", billNo, pdcCode,
             If(approvedDaysAgo.HasValue, CObj(Day(approvedDaysAgo.Value)), Nothing), billStatus, packageStatus)
    End Sub

    Public Shared Function Day(daysAgo As Integer) As DateOnly
        ' A daysAgo of 0 gives today, and a negative value gives a future date.
        Return DateOnly.FromDateTime(Date.Today.AddDays(-daysAgo))
    End Function

    Public Shared Sub Exec(sql As String, ParamArray values() As Object)
        Using cmd = Command(sql, values)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Shared Function Scalar(sql As String, ParamArray values() As Object) As Object
        Using cmd = Command(sql, values)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Shared fields are initialised in order, so ConnectionString is already set when this data
    ''' source is created.
    ''' </summary>
    Private Shared ReadOnly Source As NpgsqlDataSource = NpgsqlDataSource.Create(ConnectionString)

    Private Shared Function Command(sql As String, values() As Object) As NpgsqlCommand
        Dim cmd = Source.CreateCommand(sql)
        For Each value In values
            ' The parameters have no names, so they fill $1, $2, … in argument order, and Nothing
            ' is sent as DBNull.
            cmd.Parameters.Add(New NpgsqlParameter With {.Value = If(value, DBNull.Value)})
        Next
        Return cmd
    End Function
End Class
