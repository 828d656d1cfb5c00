Imports System.Globalization

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The data rules that the print home's jobs rest on, against the sample database.</summary>
Public Class ResultPrintDataTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test gets its own business
    ''' object and its own reload below.
    ''' </summary>
    Private ReadOnly Lab As New LabResultBLL

    ''' <summary>
    ''' The reload runs before every test, so rows written by one test, such as the counter
    ''' parameter insert, never reach another; parallel runs are switched off for the assembly
    ''' because all classes share this database.
    ''' </summary>
    Public Sub New()
        SampleDatabase.Reload()
    End Sub

    ''' <summary>
    ''' The window runs from daysBack days ago to tomorrow, so bills dated today fall inside it; the
    ''' group list uses the quoted form that FillProcedures stores.
    ''' </summary>
    Private Function Bills(ByVal daysBack As Integer, ByVal lbCode As String, ByVal pgCodes As String, ByVal dateType As String) As String()
        Dim dt As DataTable = Lab.GetDataForResultPrint(Date.Today.AddDays(-daysBack), Date.Today.AddDays(1), lbCode, pgCodes, dateType, "", "")
        ' A bill can come back as several rows, so the numbers are made distinct and sorted, which
        ' lets the array comparison ignore the query's row order.
        Return dt.AsEnumerable().Select(Function(row) row("BM_NO").ToString()).Distinct().OrderBy(Function(no) no).ToArray()
    End Function

    <Fact>
    Public Sub BillDateRangeListsTheBillsBilledInIt()
        ' With date type "B" the range is matched on bill date; narrowing it to one day back keeps
        ' only 000101 and 000103.
        Assert.Equal({"000101", "000102", "000103", "000104"}, Bills(7, "LB01", "'01','02','03'", "B"))
        Assert.Equal({"000101", "000103"}, Bills(1, "LB01", "'01','02','03'", "B"))
    End Sub

    <Fact>
    Public Sub VerificationDateFindsABillBilledBeforeTheRange()
        ' Date type "V" matches on verification date, so 000105, which the seven-day bill-date
        ' search leaves out, is found with only five days back.
        Assert.Equal({"000101", "000102", "000103", "000104", "000105"}, Bills(5, "LB01", "'01','02','03'", "V"))
    End Sub

    <Fact>
    Public Sub LabOutletMatchesTheTestsOutletOrTheOutletItCameFrom()
        ' LB02 also finds 000104, which the LB01 search lists too.
        Assert.Equal({"000104", "000106"}, Bills(7, "LB02", "'01','02','03'", "B"))
    End Sub

    <Fact>
    Public Sub ProcedureGroupsNarrowTheBills()
        ' "''" is the empty quoted list that FillProcedures produces when nothing is selected, and
        ' it gives no bills at all.
        Assert.Equal({"000101", "000102", "000103"}, Bills(7, "LB01", "'02'", "B"))
        Assert.Empty(Bills(7, "LB01", "''", "B"))
    End Sub

    <Fact>
    Public Sub RowsSplitABillBySampleAndPrintStateAndCountItsUnverifiedTests()
        Dim dt As DataTable = Lab.GetDataForResultPrint(Date.Today.AddDays(-7), Date.Today.AddDays(1), "LB01", "'01','02','03'", "B", "", "")
        ' Sorting by TSC_PRINTED puts "B" before "N", so rows(0) is the printed part of the bill.
        Dim rows = dt.Select("[BM_NO]='000103'", "[TSC_PRINTED]")
        Assert.Equal(2, rows.Length)
        Assert.Equal("B", rows(0)("TSC_PRINTED"))
        ' VERIFY_STATUS comes back as a Long, so the expected values are written as 0L and 2L; an
        ' Integer would not compare equal.
        Assert.Equal(0L, rows(0)("VERIFY_STATUS"))
        Assert.Equal("N", rows(1)("TSC_PRINTED"))
        Assert.Equal(2L, rows(1)("VERIFY_STATUS"))
        Assert.Equal(2, dt.Select("[BM_NO]='000101'").Length)
    End Sub

    <Fact>
    Public Sub PatientNumberNarrowsTheBills()
        ' The 30-day window is wide enough to take in 000105 as well as 000101 for this patient.
        Dim dt As DataTable = Lab.GetDataForResultPrint(Date.Today.AddDays(-30), Date.Today.AddDays(1), "LB01", "'01','02','03'", "B", "", "0000001001")
        Assert.Equal({"000101", "000105"}, dt.AsEnumerable().Select(Function(row) row("BM_NO").ToString()).Distinct().OrderBy(Function(no) no).ToArray())
    End Sub

    <Fact>
    Public Sub TestsOfTickedBillsKeepToTheGroupsAndSample()
        ' Narrowing the same two bills to group '02', or to sample 10201, cuts the six rows down
        ' to two.
        Assert.Equal(6, Lab.GetTestDataForPrint("'101','102'", "'01','02'", "").Rows.Count)
        Assert.Equal(2, Lab.GetTestDataForPrint("'101','102'", "'02'", "").Rows.Count)
        Assert.Equal(2, Lab.GetTestDataForPrint("'101','102'", "'01','02'", "10201").Rows.Count)
    End Sub

    <Fact>
    Public Sub TestsForPrintFollowThePrintStates()
        ' The result keeps the query's row order, so the expected arrays also check that ordering.
        Dim names = Function(slno As String, states As String) Lab.GetTestForPrint(slno, states).AsEnumerable().Select(Function(row) row("PD_CODE").ToString()).ToArray()
        Assert.Equal({"GLU", "UREA"}, names("101", "'N'"))
        Assert.Equal({"HB"}, names("101", "'Y'"))
        Assert.Equal({"GLU", "UREA", "HB", "ESR"}, names("103", "'N','Y','B'"))
        ' A row of a grouped test carries the group name and the member test's name separately.
        Dim group As DataRow = Lab.GetTestForPrint("102", "'N'").Rows(0)
        Assert.Equal("Lipid Profile", group("ResultGrpTest"))
        Assert.Equal("Total Cholesterol", group("ResultTest"))
    End Sub

    <Fact>
    Public Sub BlockedTestGivesItsReasonAndUser()
        Dim block As DataRow = Lab.GetPrintBlockDetails(103, 4, "ESR", "ESR").Rows(0)
        Assert.Equal("Sample haemolysed, recollect", block("RBC_REASON"))
        Assert.Equal("Lab Admin", block("BlkUsName"))
    End Sub

    <Fact>
    Public Sub CounterParameterWinsOverTheHospitals()
        ' Counter C01 of MH01 has "N"; the row inserted for C02 returns "Y", and an unknown
        ' hospital gives Nothing, which Page_Load treats as no parameters.
        Assert.Equal("N", Lab.GetLabParameter("MH01", "C01").ResltDelInResltPrint)
        SampleDatabase.Execute("INSERT INTO lab_parameters (mh_code, counter_code, resltdel_inresltprint) VALUES ('MH01', 'C02', 'Y')")
        Assert.Equal("Y", Lab.GetLabParameter("MH01", "C02").ResltDelInResltPrint)
        Assert.Null(Lab.GetLabParameter("MH09", "C01"))
        ' With 7 back days, Page_Load fills the From date seven days before today.
        Assert.Equal(7, Lab.GetLabBackdaysParameter("MH01"))
    End Sub

End Class

''' <summary>What the print, reprint, delivery and call jobs write.</summary>
Public Class ResultPrintWriteTests

    Private ReadOnly Lab As New LabResultBLL

    Public Sub New()
        SampleDatabase.Reload()
    End Sub

    ''' <summary>
    ''' Each string must hold four space-separated parts in column order, so "101 1 GLU GLU" is
    ''' serial 101, count 1, code GLU, sub code GLU.
    ''' </summary>
    Private Shared Function Keys(ParamArray tests() As String) As DataTable
        Dim dt As New DataTable
        For Each name As String In {"BmcSlno", "BmcCnt", "PdCode", "PdSubCode"}
            dt.Columns.Add(name)
        Next
        For Each test As String In tests
            dt.Rows.Add(test.Split(" "c))
        Next
        Return dt
    End Function

    <Fact>
    Public Sub UpdatePrintStatusMarksOnlyTheGivenTests()
        Assert.Equal(True, Lab.UpdatePrintStatus(Keys("101 1 GLU GLU", "102 1 TG TG"), "Y"))
        ' AND binds tighter than OR in the query, so it selects the count-1 tests of bills 101 and
        ' 102 plus UREA of 101, showing that UREA and CHOL stay "N".
        Assert.Equal({"101 GLU Y", "101 UREA N", "102 CHOL N", "102 TG Y"},
                     SampleDatabase.Values("SELECT bmc_slno || ' ' || pd_code || ' ' || tsc_printed FROM bill_tests WHERE bmc_slno IN (101, 102) AND bmc_cnt = 1 OR pd_code = 'UREA' AND bmc_slno = 101 ORDER BY 1"))
    End Sub

    <Fact>
    Public Sub InsertDupPrintLogRecordsEachReprint()
        Assert.Equal(True, Lab.InsertDupPrintLog(Keys("101 3 HB HB"), "Y"))
        ' The log keeps the key exactly as given, including count 3.
        Assert.Equal({"101 3 HB HB"}, SampleDatabase.Values("SELECT concat_ws(' ', bmc_slno, bmc_cnt, pd_code, tsc_pdcodesub) FROM duplicate_print_log"))
    End Sub

    <Fact>
    Public Sub ResultDeliveryIsStored()
        Dim delivery As New ResultDelivery With {.BMCSlno = 101, .BMCcnt = 1, .PGcode = "01", .PDcodeSub = "GLU", .PDcode = "GLU", .DeliveredBy = "LABADMIN",
                                                 .DeliveredTo = "Son", .DeliveredTime = New DateTime(2026, 12, 1, 10, 30, 0), .TSCtransmode = "I", .TSCtype = "LAB"}
        Assert.True(Lab.UpdateResultDeliveryStatus(New ReadyToDeliverResults With {.ListItems = New List(Of ResultDelivery) From {delivery}}, "Y"c, "N"c))
        ' Every stored field is joined into one string, so any field that does not round-trip
        ' fails the test.
        Assert.Equal({"101 1 01 GLU GLU LABADMIN Son 2026-12-01 10:30:00 I LAB"},
                     SampleDatabase.Values("SELECT concat_ws(' ', bmc_slno, bmc_cnt, pg_code, pd_codesub, pd_code, delivered_by, delivered_to, delivered_time, tsc_transmode, tsc_type) FROM result_deliveries"))
    End Sub

    <Fact>
    Public Sub PatientCallIsQueuedOnTheHospitalsRoom()
        ' MH02 has no rooms, so a call there has nowhere to be queued.
        Assert.Empty(Lab.GetRoomsforlabResult("MH02").Rows)
        Dim room As Integer = Lab.GetRoomsforlabResult("MH01").Rows(0)("TRN_SLNO")
        Assert.True(Lab.TV_SavePatient("0000001001", "101", room))
        Assert.Equal({"0000001001 101 1"}, SampleDatabase.Values("SELECT concat_ws(' ', pt_no, bmc_slno, trn_slno) FROM patient_calls"))
    End Sub

End Class

''' <summary>What each user may do and see.</summary>
Public Class UserDataTests

    Public Sub New()
        SampleDatabase.Reload()
    End Sub

    <Fact>
    Public Sub RightsAreTheUsersOwn()
        Dim rights = Function(user As String) New MenuBLL().GetUserMenuData("MH01", user, "", "LR", "S", "").AsEnumerable().Select(Function(row) row("CMENU_UNIQUEID").ToString()).ToArray()
        ' Page_Load shows all three print filter buttons for LABADMIN through the duplicate print
        ' right; LABTECH's empty table hides every type and print filter button.
        Assert.Equal(7, rights("LABADMIN").Length)
        Assert.Contains("DUPLICATE_RESULT_PRINT", rights("LABADMIN"))
        Assert.Empty(rights("LABTECH"))
    End Sub

    <Fact>
    Public Sub ProcedureGroupsAreTheUsersOwn()
        Dim groups = Function(user As String) New LabResultBLL().GetProcedureGroups("LR", user).AsEnumerable().Select(Function(row) row("PG_CODE").ToString()).ToArray()
        Assert.Equal({"01", "02", "03"}, groups("LABADMIN"))
        ' LABTECH lacks group 03, so FillProcedures lists and checks only 01 and 02 for that user.
        Assert.Equal({"01", "02"}, groups("LABTECH"))
    End Sub

End Class
