Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' A test of the print home as the site serves it: the sample database, loaded anew, and a
''' browser that has not signed in yet.
''' </summary>
Public MustInherit Class SiteTest

    ''' <summary>
    ''' Each test gets its own SiteClient and so its own cookie container, because xUnit builds a
    ''' new class instance for every test. A test that needs a second session creates another
    ''' SiteClient.
    ''' </summary>
    Protected ReadOnly Browser As New SiteClient

    ''' <summary>
    ''' VB runs this base constructor before the body of any derived constructor. The sign-ins in
    ''' SearchTests, PrintTests and ResultDeliveryTests therefore always see freshly loaded sample
    ''' data.
    ''' </summary>
    Protected Sub New()
        SampleDatabase.Reload()
    End Sub

    ''' <summary>Today plus the days, as the date boxes hold it.</summary>
    Protected Shared Function Day(ByVal offset As Integer) As String
        ' With InvariantCulture the "/" in the format stays a slash instead of becoming the
        ' current culture's date separator. For example, Day(-7) gives the date seven days before
        ' today as dd/MM/yyyy, which is what txtFdate holds on opening.
        Return Date.Today.AddDays(offset).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The bill numbers of the bill list, sorted.</summary>
    Protected Function Bills() As String()
        ' The values come from every hidden input whose name ends in $hidBillNo, one per listed
        ' bill. Sorting makes the assertions independent of the page's row order. The zero-padded
        ' numbers, such as "000101", sort in numeric order.
        Return Browser.ValuesOf("hidBillNo").OrderBy(Function(no) no).ToArray()
    End Function

    ''' <summary>Field changes, from pairs of a control id and its value.</summary>
    Protected Shared Function Fields(ParamArray pairs() As String) As Dictionary(Of String, String)
        ' Pairs are read two at a time as key, value. An odd count throws at pairs(i + 1), and a
        ' repeated key keeps its last value. A Nothing value survives here and is later left out
        ' of the post, which is how a box gets unticked.
        Dim result As New Dictionary(Of String, String)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            result(pairs(i)) = pairs(i + 1)
        Next
        Return result
    End Function

    ''' <summary>The filters as the filter buttons and the procedure group list set them.</summary>
    Protected Shared Function Filters(Optional ByVal type As String = "All", Optional ByVal priority As String = "All", Optional ByVal print As String = "Pending",
                                      Optional ByVal verification As String = "Verified", Optional ByVal groups As String = "'01','02','03'") As Dictionary(Of String, String)
        ' The keys are control ids, which Click resolves to form field names. Every call sets all
        ' five hidden filter fields, so a case changes only the argument it names and inherits
        ' nothing from the previous click. The groups argument uses the quoted, comma-separated
        ' form that hdnNSCode holds.
        Return Fields("hidType", type, "hidPriority", priority, "hidPrint", print, "hidverification", verification, "hdnNSCode", groups)
    End Function

    ''' <summary>Gives the user exactly these rights.</summary>
    Protected Shared Sub GiveRights(ByVal user As String, ParamArray rights() As String)
        ' The DELETE and the INSERTs go in one batch: first all of the user's rights are removed,
        ' then one row is added per right. With no rights only the DELETE runs, which leaves the
        ' user with none.
        SampleDatabase.Execute("DELETE FROM user_rights WHERE us_code = '" & user & "'" &
                               String.Concat(rights.Select(Function(right) "; INSERT INTO user_rights VALUES ('" & user & "', 'LR', '" & right & "')")))
    End Sub

    ''' <summary>The bill and sample of each header of the test table.</summary>
    Protected Function TestHeaders() As String()
        ' The pattern matches the header markup literally, including the two spaces after each
        ' label. The sample part may be empty, which gives "000101/". Results are in page order,
        ' for example "000101/10101".
        Return Regex.Matches(Browser.Page, "<b>Bill#  </b>(\d+) <b>Sample#  </b>(\d*)").Cast(Of Match)().
            Select(Function(m) m.Groups(1).Value & "/" & m.Groups(2).Value).ToArray()
    End Function

    ''' <summary>
    ''' Each test row as the user sees it: "name: result/verified [box]", the box being ticked,
    ''' locked (disabled), blocked (the block icon) or empty; a hidden result shows as "hidden".
    ''' </summary>
    Protected Function TestRows() As String()
        Return TestRows(Browser)
    End Function

    ''' <summary>
    ''' This is shared, so tests that sign in extra SiteClient objects can read those pages too.
    ''' </summary>
    Protected Shared Function TestRows(ByVal client As SiteClient) As String()
        ' Singleline lets .*? cross line breaks inside a row, and the lazy match stops each row at
        ' its first </tr>. Only rows of class "dataclass" count as test rows.
        Return Regex.Matches(client.Page, "<tr class=""dataclass""[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Select(
            Function(row)
                ' The cells are indexed positionally. Cell 0 holds the box or icon, cell 2 holds
                ' the name in its title, cell 3 the result and cell 4 the verification text. A row
                ' with fewer than five cells throws.
                Dim cells = Regex.Matches(row.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(c) c.Groups(1).Value).ToArray()
                ' Checks run in order: block icon, then disabled, then checked. A row holding the
                ' block icon therefore reads "blocked" even if its box is also disabled. "ticked"
                ' needs checked= inside the same tag as the _chkTest_ id.
                Dim box As String = If(cells(0).Contains("imgPrint"), "blocked", If(cells(0).Contains("disabled="), "locked", If(Regex.IsMatch(cells(0), "_chkTest_[^>]*checked="), "ticked", "")))
                ' Otherwise the cell's raw inner HTML is kept undecoded. An empty result reads as,
                ' for example, "Blood Urea: /No [locked]".
                Dim result As String = If(cells(3).Contains("HideResult.png"), "hidden", cells(3))
                ' The name comes only from the title attribute. For example, a ticked verified
                ' glucose row gives "Glucose Fasting: 92/Yes [ticked]".
                Return Regex.Match(cells(2), "title=""([^""]*)""").Groups(1).Value & ": " & result & "/" & cells(4) & " [" & box & "]"
            End Function).ToArray()
    End Function

    ''' <summary>The values of a column of the rows that the report preview stand-in shows.</summary>
    Protected Shared Function Column(ByVal preview As String, ByVal name As String) As String()
        ' Only the table with id tblRows is read, so other tables in the report page are ignored.
        Dim table As String = Regex.Match(preview, "<table id=""tblRows"".*?</table>", RegexOptions.Singleline).Value
        ' The header match is exact and case-sensitive, for example "PdCode" or "PTC_EMAIL". An
        ' unknown name gives -1, and the cell lookup below then throws.
        Dim index As Integer = Array.IndexOf(Regex.Matches(table, "<th>([^<]*)</th>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray(), name)
        ' Only rows where <td> follows <tr> directly are taken, which skips the <th> header row.
        ' Cells are matched with [^<]*, so only plain-text cells count when indexing.
        Return Regex.Matches(table, "<tr>(<td>.*?)</tr>").Cast(Of Match)().
            Select(Function(row) Regex.Matches(row.Groups(1).Value, "<td>([^<]*)</td>")(index).Groups(1).Value).ToArray()
    End Function

    ''' <summary>The print state of the bill's tests, "PD_CODE state" each.</summary>
    Protected Shared Function PrintStates(ByVal bmcSlno As Integer) As String()
        ' PostgreSQL's || joins the code and the flag, and rows come in tgn_no order. For bill 101
        ' on fresh data this gives {"GLU N", "UREA N", "HB Y"}.
        Return SampleDatabase.Values("SELECT pd_code || ' ' || tsc_printed FROM bill_tests WHERE bmc_slno = " & bmcSlno & " ORDER BY tgn_no").ToArray()
    End Function

End Class

''' <summary>Opening the print home.</summary>
Public Class OpeningTests
    Inherits SiteTest

    <Fact>
    Public Sub OpeningListsTheSampleBillsWithTheirCounts()
        Browser.SignIn("LABADMIN")
        Assert.EndsWith("/LabResult/ResultPrintHome.aspx", Browser.Url.AbsolutePath)
        ' The date boxes open on the last seven days, from Day(-7) to today.
        Assert.Equal({Day(-7)}, Browser.ValuesOf("txtFdate"))
        Assert.Equal({Day(0)}, Browser.ValuesOf("txtTdate"))
        ' Pending, verified bills of the last seven days; 000103 waits for verification.
        Assert.Equal({"000101", "000102", "000104"}, Bills())
        ' The ids and expected values line up pairwise. The OP count 4 plus the IP count 3 gives
        ' the total of 7.
        Dim counts = {"divopbills", "divipbills", "divtotalbills", "divhpreq", "divprintpend", "divverified", "divpartiallyverified", "divmlc"}.Select(Function(id) Browser.TextOf(id))
        Assert.Equal({"4", "3", "7", "2", "5", "5", "2", "2"}, counts)
        Assert.Equal({"1", "1"}, {Browser.TextOf("VVIPCount"), Browser.TextOf("VIPCount")})
    End Sub

    <Fact>
    Public Sub PatientNamesAreListedAsText()
        ' The stored name contains markup. The page must show it HTML-encoded, so the escaped form
        ' is found and the raw tag is not.
        SampleDatabase.Execute("UPDATE patients SET ptc_name = '<i>ARUN</i> KUMAR' WHERE pt_no = '0000001001'")
        Browser.SignIn("LABADMIN")
        Assert.Contains("&lt;i&gt;ARUN&lt;/i&gt; KUMAR", Browser.Page)
        Assert.DoesNotContain("<i>ARUN", Browser.Page)
    End Sub

    <Fact>
    Public Sub RightsDecideTheTypeAndPrintedButtons()
        ' The cases show how rights map to buttons. The IP right alone sets type IP. IP and OP
        ' together set type All with all three type buttons. The duplicate-print right adds the
        ' All and Printed print buttons. No rights gives an empty type and no buttons at all.
        Dim cases = {
            (Rights:={"RESULT_PRINT_IP"}, Type:="IP", TypeButtons:={"TypeIPButton"}, PrintButtons:={"PrintPendingButton"}),
            (Rights:={"RESULT_PRINT_OP", "DUPLICATE_RESULT_PRINT"}, Type:="OP", TypeButtons:={"TypeOPButton"}, PrintButtons:={"PrintAllButton", "PrintPendingButton", "PrintPrintedButton"}),
            (Rights:={"RESULT_PRINT_IP", "RESULT_PRINT_OP"}, Type:="All", TypeButtons:={"TypeAllButton", "TypeIPButton", "TypeOPButton"}, PrintButtons:={"PrintPendingButton"}),
            (Rights:=New String() {}, Type:="", TypeButtons:=New String() {}, PrintButtons:=New String() {})}
        For Each test In cases
            ' GiveRights replaces the previous case's rights. A new SiteClient per case signs in a
            ' fresh session, so the rights are read again.
            GiveRights("LABTECH", test.Rights)
            Dim user As New SiteClient
            user.SignIn("LABTECH")
            Assert.Equal({test.Type}, user.ValuesOf("hidType"))
            ' Where keeps the order of the id list, so the expected arrays follow that order. Has
            ' matches an id ending in "_" plus the given id.
            Assert.Equal(test.TypeButtons, {"TypeAllButton", "TypeIPButton", "TypeOPButton"}.Where(Function(id) user.Has(id)))
            Assert.Equal(test.PrintButtons, {"PrintAllButton", "PrintPendingButton", "PrintPrintedButton"}.Where(Function(id) user.Has(id)))
        Next
    End Sub

    <Fact>
    Public Sub BillsOfVipPatientsNeedTheirRight()
        ' With only the IP and OP rights, LABTECH sees just 000101 of the three bills LABADMIN
        ' sees, and both VIP counters show zero.
        GiveRights("LABTECH", "RESULT_PRINT_IP", "RESULT_PRINT_OP")
        Browser.SignIn("LABTECH")
        Assert.Equal({"000101"}, Bills())
        Assert.Equal({"0", "0"}, {Browser.TextOf("VVIPCount"), Browser.TextOf("VIPCount")})
    End Sub

    <Fact>
    Public Sub ProcedureGroupListHoldsTheUsersGroups()
        GiveRights("LABTECH", "RESULT_PRINT_IP", "RESULT_PRINT_OP")
        Browser.SignIn("LABTECH")
        Assert.Equal({"'01','02'"}, Browser.ValuesOf("hdnNSCode"))
        ' The list items come from data-Nscode attributes and must agree with the hidden field.
        ' LABTECH holds groups 01 and 02 but not 03.
        Assert.Equal({"01", "02"}, Regex.Matches(Browser.Page, "<li data-Nscode=(\w+)>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
        ' A group granted later, whose code stands inside a chosen one, is not chosen with it.
        SampleDatabase.Execute("INSERT INTO procedure_groups VALUES ('1', 'SEROLOGY', 4, 'LR'); INSERT INTO user_procedure_groups VALUES ('LABTECH', '1')")
        ' Reopening the page in the same session reloads the groups without signing in again.
        Browser.Open("LabResult/ResultPrintHome.aspx")
        Assert.Equal({"'01','02'"}, Browser.ValuesOf("hdnNSCode"))
    End Sub

    <Fact>
    Public Sub LoadHomeFormatTwoAsksForASearchFirst()
        ' The sign-in and every check run inside the Using block, while the setting is in place.
        Using New SiteSetting("LabResultLoadHomeFormat", "2")
            Browser.SignIn("LABADMIN")
            Assert.Contains("Please Use Search For showing Data", Browser.TextOf("divNoData"))
            Assert.False(Browser.Has("DivLeftContent"))
            Assert.Empty(Bills())
        End Using
    End Sub

    <Fact>
    Public Sub WithoutASessionThePageSendsToSignIn()
        ' This browser never signed in. Url records where redirects ended, so being sent to
        ' sign-in shows up as /Login.aspx.
        Browser.Open("LabResult/ResultPrintHome.aspx")
        Assert.Equal("/Login.aspx", Browser.Url.AbsolutePath)
    End Sub

End Class

''' <summary>Show, the filter buttons and the advanced search.</summary>
Public Class SearchTests
    Inherits SiteTest

    ''' <summary>
    ''' This runs after the base constructor has reloaded the data, so every search test starts on
    ''' the print home as LABADMIN.
    ''' </summary>
    Public Sub New()
        Browser.SignIn("LABADMIN")
    End Sub

    <Fact>
    Public Sub ShowListsTheBillsOfTheDateRange()
        ' From and to are the same day, two days back. The other fields are posted as the current
        ' page's form holds them.
        Browser.Click("btnshow", Fields("txtFdate", Day(-2), "txtTdate", Day(-2)))
        Assert.Equal({"000102"}, Bills())
        ' By verification date, a bill billed before the range comes in.
        Browser.Click("btnshow", Fields("txtFdate", Day(-2), "txtTdate", Day(-2), "CmbType", "V"))
        Assert.Contains("000105", Bills())
    End Sub

    <Fact>
    Public Sub FromDateAfterToDateWarnsAndResetsTheDates()
        ' When the from date is after the to date, the page warns and resets the boxes to
        ' yesterday through today.
        Browser.Click("btnshow", Fields("txtFdate", Day(0), "txtTdate", Day(-3)))
        Assert.Contains("ShowError('Warning','From date should not be greater than To date')", Browser.Page)
        Assert.Equal({Day(-1)}, Browser.ValuesOf("txtFdate"))
        Assert.Equal({Day(0)}, Browser.ValuesOf("txtTdate"))
    End Sub

    <Fact>
    Public Sub IncludeTimeNeedsTheTimes()
        ' Ticking the time box while the boxes hold plain dates brings the warning. Adding times
        ' in HH:mm format lets the search run.
        Browser.Click("btnshow", Fields("chkTimebased", "on"))
        Assert.Contains("ShowError('Warning','Please select a valid date time from the date picker')", Browser.Page)
        Browser.Click("btnshow", Fields("chkTimebased", "on", "txtFdate", Day(-2) & " 00:00", "txtTdate", Day(-2) & " 23:59"))
        Assert.DoesNotContain("Please select a valid date time", Browser.Page)
        Assert.Equal({"000102"}, Bills())
    End Sub

    <Fact>
    Public Sub FilterButtonsNarrowTheBills()
        ' Each case changes one filter from the Filters defaults. With print and verification both
        ' set to All, all four bills show.
        Dim cases = {
            (Filter:=Filters(type:="IP"), Bills:={"000102", "000104"}),
            (Filter:=Filters(type:="OP"), Bills:={"000101"}),
            (Filter:=Filters(priority:="Emergency"), Bills:={"000102"}),
            (Filter:=Filters(priority:="Normal"), Bills:={"000101", "000104"}),
            (Filter:=Filters(print:="Printed"), Bills:={"000101"}),
            (Filter:=Filters(print:="All"), Bills:={"000101", "000102", "000103", "000104"}),
            (Filter:=Filters(verification:="Partial"), Bills:={"000102", "000103"}),
            (Filter:=Filters(verification:="All"), Bills:={"000101", "000102", "000103", "000104"}),
            (Filter:=Filters(groups:="'03'"), Bills:={"000104"})}
        For Each test In cases
            ' Each click posts the form of the page left by the previous click.
            Browser.Click("btnfilter", test.Filter)
            Assert.Equal(test.Bills, Bills())
        Next
    End Sub

    <Fact>
    Public Sub AdvancedSearchFindsByEachField()
        ' The bill number and the patient number are kept in their stored forms.
        Dim cases = {
            (Field:="txtadvbillno", Value:="102", Stored:="000102", Bills:={"000102"}),
            (Field:="txtAptno", Value:="1004", Stored:="0000001004", Bills:={"000104"}),
            (Field:="txtadvptname", Value:="beena", Stored:="beena", Bills:={"000102"}),
            (Field:="txtadvsampleno", Value:="10401", Stored:="10401", Bills:={"000104"}),
            (Field:="txtadvipno", Value:="2100034", Stored:="2100034", Bills:={"000102"}),
            (Field:="txtMobileNo", Value:="000001", Stored:="000001", Bills:={"000101"}),
            (Field:="txtSeriveNo", Value:="srv4411", Stored:="srv4411", Bills:={"000104"})}
        ' Every search field is paired with an empty value, so each case clears whatever the
        ' previous case left in the form.
        Dim empty = cases.SelectMany(Function(test) {test.Field, ""}).ToArray()
        For Each test In cases
            Dim search As Dictionary(Of String, String) = Fields(empty)
            search(test.Field) = test.Value
            Browser.Click("btnAdvearch", search)
            Assert.Equal(test.Bills, Bills())
            ' The page writes back the stored form of a short entry. For example, "102" comes back
            ' as "000102" and "1004" as "0000001004".
            Assert.Equal({test.Stored}, Browser.ValuesOf(test.Field))
        Next
    End Sub

End Class

''' <summary>Ticking bills: the test table.</summary>
Public Class TestTableTests
    Inherits SiteTest

    <Fact>
    Public Sub TickedBillsShowTheirTestsUnderBillAndSampleHeaders()
        Browser.SignIn("LABADMIN")
        ' TickBills posts through btndummy with only these two bills' boxes ticked. The test rows
        ' of both bills then follow in page order.
        Browser.TickBills("000101", "000102")
        Assert.Equal({"000101/10101", "000102/10201"}, TestHeaders())
        Assert.Equal({"Glucose Fasting: 92/Yes [ticked]", "Blood Urea: 28/Yes [ticked]", "Total Cholesterol: 182/Yes [ticked]", "Triglycerides: 140/Yes [ticked]"}, TestRows())
        Assert.Contains("<b>Lipid Profile</b>", Browser.Page)
    End Sub

    <Fact>
    Public Sub RightsDecideWhichResultsShow()
        GiveRights("LABTECH", "RESULT_PRINT_IP", "RESULT_PRINT_OP", "ALLOW_VVIP_LABRESULT")
        ' Each view pairs a user with filters and ticked bills. Against LABADMIN, LABTECH sees no
        ' results for unverified tests, no provisional glucose row, and a hidden, locked
        ' haemoglobin result. LABTECH's filters list only groups 01 and 02.
        Dim views = {
            (User:="LABADMIN", Filter:=Filters(verification:="Partial"), Bills:={"000102", "000103"},
                Rows:={"ESR: 18/No [locked]", "Glucose Fasting: 210/Provisional [ticked]", "Blood Urea: /No [locked]"}),
            (User:="LABTECH", Filter:=Filters(verification:="Partial", groups:="'01','02'"), Bills:={"000102", "000103"},
                Rows:={"ESR: /No [locked]", "Blood Urea: /No [locked]"}),
            (User:="LABADMIN", Filter:=Filters(print:="All", verification:="All"), Bills:={"000103"},
                Rows:={"Blood Urea: /No [locked]", "Haemoglobin: 9.8/Yes [ticked]", "ESR: 35/Yes [blocked]"}),
            (User:="LABTECH", Filter:=Filters(print:="All", verification:="All", groups:="'01','02'"), Bills:={"000103"},
                Rows:={"Blood Urea: /No [locked]", "Haemoglobin: hidden/Yes [locked]", "ESR: 35/Yes [blocked]"})}
        For Each view In views
            ' A separate session per view keeps each user's sign-in and ticks apart.
            Dim user As New SiteClient
            user.SignIn(view.User)
            user.Click("btnfilter", view.Filter)
            user.TickBills(view.Bills)
            Assert.Equal(view.Rows, TestRows(user))
        Next
    End Sub

    <Fact>
    Public Sub GroupsOfOnlyProvisionalTestsLeaveTheNextGroupDrawn()
        ' Without the provisional right, the biochemistry group of 000103 holds only its
        ' provisional glucose; haematology follows it.
        SampleDatabase.Execute("UPDATE bill_tests SET tsc_checked = CASE pd_code WHEN 'UREA' THEN 'Y' ELSE 'N' END WHERE bmc_slno = 103 AND pd_code IN ('UREA', 'HB')")
        GiveRights("LABTECH", "RESULT_PRINT_IP", "RESULT_PRINT_OP")
        Browser.SignIn("LABTECH")
        Browser.Click("btnfilter", Filters(verification:="Partial", groups:="'01','02'"))
        Browser.TickBills("000103")
        Assert.Equal({"Haemoglobin: /No [locked]"}, TestRows())
    End Sub

    <Fact>
    Public Sub BlockedAndOutsideTestsShowTheirIcons()
        Browser.SignIn("LABADMIN")
        Browser.Click("btnfilter", Filters(print:="All", verification:="All"))
        Browser.TickBills("000103", "000104")
        ' A blocked test's icon carries the block reason and the blocking user as data attributes.
        ' The outside report's button carries the document path under the patient's folder.
        Assert.Contains("class=""imgPrint"" data-BlockReason=""Sample haemolysed, recollect"" data-BlockUser=""Lab Admin""", Browser.Page)
        Assert.Contains("data-virtualpath=""/scans/PatientDocs/0000001004/OutsideReports/tsh_report.txt"" class=""outSideTest NewButton""", Browser.Page)
        Assert.Contains("Thyroid Stimulating Hormone: 2.4/Yes [locked]", TestRows())
    End Sub

End Class

''' <summary>Preview and the prints: what reaches the report window and what the database holds.</summary>
Public Class PrintTests
    Inherits SiteTest

    Public Sub New()
        Browser.SignIn("LABADMIN")
    End Sub

    <Fact>
    Public Sub PreviewSendsTheTickedTestsWithTheOptions()
        Browser.TickBills("000101")
        ' The three ticked options appear in the preview query as Mode=L, interprtn=Y and NABL=1,
        ' with PrintStat=N. The preview lists GLU and UREA but not the already printed HB, and
        ' changes no print state.
        Browser.Click("btnpreview", Fields("chkLandscape", "on", "chkShowInterpretation", "on", "chkNABL", "on"))
        Assert.Contains("PrintPreview('ResultPrintPreview.aspx?Page=ResultPreview&PrintStat=N&Mode=L&interprtn=Y&NABL=1&FromPrint=Y#toolbar=0');", Browser.Page)
        Assert.Equal({"GLU", "UREA"}, Column(Browser.OpenPreview(), "PdCode"))
        Assert.Equal({"GLU N", "UREA N", "HB Y"}, PrintStates(101))
    End Sub

    <Fact>
    Public Sub PrintMarksTheTickedTestsPrinted()
        Browser.TickBills("000101")
        ' A Nothing value leaves that box out of the post, so it counts as unticked. Only GLU then
        ' becomes printed, while UREA stays N.
        Browser.Click("btnprint", Fields("chkTest_2_0", Nothing))
        Assert.Equal({"GLU Y", "UREA N", "HB Y"}, PrintStates(101))
        Assert.Contains("PrintPreview('ResultPrintPreview.aspx?Page=ResultPrint&PrintStat=Y&FromPrint=Y&interprtn=N&NABL=0','Y');", Browser.Page)
        Assert.Equal({"GLU"}, Column(Browser.OpenPreview(), "PdCode"))
    End Sub

    <Fact>
    Public Sub PrintWithNoBillTickedWarns()
        ' No bill is ticked, so the page warns and asks for no report window.
        Browser.Click("btnprint")
        Assert.Contains("ShowError('Warning','No selection found');", Browser.Page)
        Assert.DoesNotContain("PrintPreview('", Browser.Page)
    End Sub

    <Fact>
    Public Sub DuplicatePrintLogsTheReprint()
        ' The Printed filter lists bill 000101 with only its printed HB test, whose box starts
        ' unticked.
        Browser.Click("btnfilter", Filters(print:="Printed"))
        Browser.TickBills("000101")
        Assert.Equal({"Haemoglobin: 13.5/Yes []"}, TestRows())
        ' The reprint is logged with its bill serial, count and code, and the report opens with
        ' PrintStat=D.
        Browser.Click("btnprinted", Fields("chkTest_1_0", "on"))
        Assert.Equal({"101 3 HB HB"}, SampleDatabase.Values("SELECT concat_ws(' ', bmc_slno, bmc_cnt, pd_code, tsc_pdcodesub) FROM duplicate_print_log"))
        Assert.Contains("PrintPreview('ResultPrintPreview.aspx?Page=ResultPrint&PrintStat=D&FromPrint=Y&interprtn=N&NABL=0');", Browser.Page)
        Assert.Equal({"HB"}, Column(Browser.OpenPreview(), "PdCode"))
    End Sub

    <Fact>
    Public Sub PrintIndexSendsTheTickedBills()
        Browser.TickBills("000101", "000104")
        ' The index lists one row per ticked bill, with bill number and name columns in tick
        ' order.
        Browser.Click("btnprintIndex")
        Assert.Contains("PrintPreview('ResultPrintPreview.aspx?Page=ResultIndex&NABL=0');", Browser.Page)
        Dim preview As String = Browser.OpenPreview()
        Assert.Equal({"000101", "000104"}, Column(preview, "BmNo"))
        Assert.Equal({"ARUN KUMAR", "DEEPA MENON"}, Column(preview, "Name"))
    End Sub

    <Fact>
    Public Sub CombinedPrintMarksTheTestsPrintedAndOpensTheCombinedReport()
        ' Combined printing marks CHOL and TG as printed. ESR, unverified in this bill, stays N
        ' and is left out of the report.
        Browser.TickBills("000102")
        Browser.Click("btnCombiendPrint")
        Assert.Equal({"CHOL Y", "TG Y", "ESR N"}, PrintStates(102))
        Assert.Contains("PrintPreview('ResultPrintPreview.aspx?Page=CombinedPrint&PrintStat=Y&FromPrint=Y&Mode=P&NABL=0');", Browser.Page)
        Assert.Equal({"CHOL", "TG"}, Column(Browser.OpenPreview(), "PdCode"))
    End Sub

End Class

''' <summary>The result delivery dialog, shown where the lab prints through it.</summary>
Public Class ResultDeliveryTests
    Inherits SiteTest

    Public Sub New()
        ' The parameter must be set before sign-in. The constructor then ticks 000101 and clicks
        ' btnTempPrint, so every test here starts with the delivery dialog opened for that bill.
        SampleDatabase.Execute("UPDATE lab_parameters SET resltdel_inresltprint = 'Y'")
        Browser.SignIn("LABADMIN")
        Browser.TickBills("000101")
        Browser.Click("btnTempPrint")
    End Sub

    <Fact>
    Public Sub DialogShowsTheBillsPatientNumberAndName()
        Assert.Equal("0000001001", Browser.TextOf("lblPtNo"))
        Assert.Equal("ARUN KUMAR", Browser.TextOf("lblPtName"))
        Assert.Equal("000101", Browser.TextOf("lblBillNo"))
        Assert.Contains("SetDialog();", Browser.Page)
    End Sub

    <Fact>
    Public Sub SavingRecordsTheDeliveryAndPrints()
        ' A delivered-to value of only spaces is rejected, and nothing is stored.
        Browser.Click("btnSaveResultDelivery", Fields("txtDeliveredTo", "  "))
        Assert.Contains("ShowError('Warning','Please enter delivered to.');", Browser.Page)
        Assert.Empty(SampleDatabase.Values("SELECT 1 FROM result_deliveries"))
        ' One delivery row is saved per printable ticked test, GLU and UREA, both of which become
        ' printed. The dialog then closes.
        Browser.Click("btnSaveResultDelivery", Fields("txtDeliveredTo", "Son of the patient"))
        Assert.Equal({"101 1 GLU LABADMIN Son of the patient", "101 2 UREA LABADMIN Son of the patient"},
                     SampleDatabase.Values("SELECT concat_ws(' ', bmc_slno, bmc_cnt, pd_code, delivered_by, delivered_to) FROM result_deliveries ORDER BY bmc_cnt"))
        Assert.Equal({"GLU Y", "UREA Y", "HB Y"}, PrintStates(101))
        Assert.Contains("$('#DivReportDelivery').dialog('close');", Browser.Page)
        Assert.Equal({"GLU", "UREA"}, Column(Browser.OpenPreview(), "PdCode"))
    End Sub

End Class

''' <summary>Calling a patient to the display, and sending the results.</summary>
Public Class PatientMessageTests
    Inherits SiteTest

    ''' <summary>
    ''' This is the JSON body for the CallPatient page method: the patient number and the bill
    ''' serial 101.
    ''' </summary>
    Private Const CallArun As String = "{""Ptid"":""0000001001"",""Billslno"":""101""}"

    <Fact>
    Public Sub CallPatientQueuesTheCallOnTheHospitalsRoom()
        Browser.SignIn("LABADMIN")
        ' CallPageMethod returns the "d" value of the JSON answer, here "S", and one call row is
        ' queued.
        Assert.Equal("S", Browser.CallPageMethod("LabResult/ResultPrintHome.aspx/CallPatient", CallArun))
        Assert.Equal({"0000001001 101 1"}, SampleDatabase.Values("SELECT concat_ws(' ', pt_no, bmc_slno, trn_slno) FROM patient_calls"))
    End Sub

    <Fact>
    Public Sub CallPatientNeedsARoomAndASession()
        ' Without a session the answer is "E". Signed in at MH02 it is "NO", and no call is stored
        ' either way.
        Assert.Equal("E", Browser.CallPageMethod("LabResult/ResultPrintHome.aspx/CallPatient", CallArun))
        Browser.SignIn("LABADMIN", hospital:="MH02")
        Assert.Equal("NO", Browser.CallPageMethod("LabResult/ResultPrintHome.aspx/CallPatient", CallArun))
        Assert.Empty(SampleDatabase.Values("SELECT 1 FROM patient_calls"))
    End Sub

    <Fact>
    Public Sub SendWhatsappReachesTheGatewayForTheTickedBill()
        ' The log is named by today's date. Its length before the send is recorded, or 0 if the
        ' file is absent, so only text written by this send is read.
        Dim log As String = SampleDatabase.ProjectFile("web", "Logs", "Log_" & Date.Now.ToString("yyyyMMdd") & ".txt")
        Dim before As Long = If(File.Exists(log), New FileInfo(log).Length, 0)
        Browser.SignIn("LABADMIN")
        Browser.TickBills("000101")
        Browser.Click("btnChatbotSend")
        Assert.Contains("ShowError('Info','Message Sent Successfully');", Browser.Page)
        Using reader As New StreamReader(log)
            ' Seeking past the old length skips earlier entries in the same day's log.
            reader.BaseStream.Seek(before, SeekOrigin.Begin)
            Assert.Contains("Chatbot message to 9847000001 (ARUN KUMAR): the lab results of patient 0000001001 at MH01", reader.ReadToEnd())
        End Using
    End Sub

    <Fact>
    Public Sub SendMailOpensTheMailPreviewForAValidAddress()
        Browser.SignIn("LABADMIN")
        Browser.TickBills("000101")
        Browser.Click("btnEmail")
        ' OpenPreview builds the mail report address from the patient number in SentEmail. That
        ' report includes all three tests, printed HB among them.
        Assert.Contains("SentEmail('0000001001');", Browser.Page)
        Dim preview As String = Browser.OpenPreview()
        Assert.Equal({"GLU", "UREA", "HB"}, Column(preview, "PdCode"))
        ' Distinct().Single() requires every row to carry the same, single address.
        Assert.Equal("arun.kumar@example.com", Column(preview, "PTC_EMAIL").Distinct().Single())
    End Sub

    <Fact>
    Public Sub SendMailWarnsOfAMissingOrMalformedAddress()
        ' Bill 101 loses its address and gives the missing-address warning. Ticking only 000102
        ' afterwards, which unticks 000101, gives the malformed-address warning, whose text has
        ' two spaces as the page writes it.
        SampleDatabase.Execute("UPDATE bills SET bmc_email = NULL WHERE bmc_slno = 101")
        Browser.SignIn("LABADMIN")
        Browser.TickBills("000101")
        Browser.Click("btnEmail")
        Assert.Contains("ShowError('Warning','No Email Address is Given Against Patient');", Browser.Page)
        Browser.TickBills("000102")
        Browser.Click("btnEmail")
        Assert.Contains("ShowError('Warning','Not a Valid  Email Address is Given Against Patient');", Browser.Page)
        Assert.DoesNotContain("SentEmail('", Browser.Page)
    End Sub

End Class
