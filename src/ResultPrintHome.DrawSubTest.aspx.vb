' Builds the selectable table of lab tests that the result-print screen shows in plhtests, from a
' DataTable of test rows. It first reduces the input to distinct bill and sample headers. For each
' header it loads that bill's tests through LabResultBLL.GetTestForPrint and filters them in
' memory with a DataTable.Select expression built from the page's hidden fields, checkboxes, the
' session lab code and the optional pgCode list. Matching tests are drawn under profile-group and
' group-test heading rows, each with a checkbox and hidden inputs that share one _serial_header ID
' suffix. Menu permissions from MenuBLL decide whether provisional and hidden results are listed
' or shown. ViewState keeps the header table and the final serial counter.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Configuration
Imports System.IO.Path
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Web.HttpContext
Imports System.Web.Script.Serialization

Partial Class LR_ResultPrintHome
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region " Methods "


#Region " Draw Sub Test "

    ''' <summary>
    ''' Draw test in the bill header as a table
    ''' </summary>
    ''' <param name="DtData"></param>
    ''' <remarks></remarks>
    Private Sub DrawSubTest(ByVal DtData As DataTable, Optional ByVal pgCode As String = "")

        Dim tbl As New Table
        ' Clearing first means a redraw on postback replaces the earlier table instead of adding a
        ' second one beside it.
        plhtests.Controls.Clear()
        tbl.CellPadding = "5"
        tbl.CellSpacing = "0"
        tbl.Attributes.Add("class", "CommonTable TestClass")
        tbl.ID = "tblItem"
        tbl.Style.Add("margin-bottom", "25px")
        tbl.Style.Add("margin-top", "0px")
        tbl.Style.Add("line-height", "15px")
        tbl.Style.Add("cursor", "pointer")
        tbl.Style.Add("text-align", "left")
        tbl.Style.Add("width", "100%")
        ' The header row has six cells (select-all, Sl#, Test, Result, Verified, Interpretation).
        ' Full-width rows below span 6, and heading rows use a checkbox cell plus a span of 5 to
        ' fill the same width.
        Dim TRH As New TableRow
        TRH.Style.Add("background-color", "#e3e2e2")
        TRH.TableSection = TableRowSection.TableHeader
        Dim tdChkAll As New TableHeaderCell
        tdChkAll.Style.Add("width", "2%")
        Dim chkAllTest As HtmlInputCheckBox
        chkAllTest = New HtmlInputCheckBox
        chkAllTest.ID = "chkAllTest"
        ' chkAllTest starts unchecked here. It is set checked once header rows exist, and any test
        ' row that cannot be printed clears or disables it again, so its final state depends on
        ' every row drawn.
        chkAllTest.Attributes.Add("onclick", "CheckAllTest(this)")
        tdChkAll.Controls.Add(chkAllTest)
        TRH.Controls.Add(tdChkAll)

        Dim TD As New TableHeaderCell
        TD.Style.Add("width", "4%")
        TD.Text = "<b>Sl#</b>"
        TRH.Controls.Add(TD)

        TD = New TableHeaderCell
        TD.Style.Add("width", "32%")
        TD.Text = "<b>Test</b>"
        TRH.Controls.Add(TD)

        TD = New TableHeaderCell
        TD.Style.Add("width", "30%")

        TD.Text = "<b>Result</b>"
        TRH.Controls.Add(TD)
        TD = New TableHeaderCell
        TD.Style.Add("width", "30%")
        TD.Text = "<b>Verified</b>"
        TRH.Controls.Add(TD)
        TD = New TableHeaderCell
        TD.Attributes.Add("class", "InterStyle")
        TD.Text = "<b>Interpretation</b>"
        TRH.Controls.Add(TD)

        tbl.Controls.Add(TRH)
        ' Both permission flags stay False unless the user's menu data holds the matching entry. A
        ' Nothing or empty menu table therefore hides provisional results and masks hidden ones.
        Dim AllowProvisionalPrint As Boolean = False
        Dim AllowVwHide As Boolean = False
        Dim ProvisionalCount As Integer = 0
        Dim ResultHideCount As Integer = 0
        ' The menu table is also read again per row further down, to check the right to see
        ' unverified results.
        Dim dtUserMenuData As DataTable = New MenuBLL().GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "LR", "S", "")

        If Not IsNothing(dtUserMenuData) Then
            If dtUserMenuData.Rows.Count > 0 Then
                ' A permission counts as granted when at least one menu row carries that
                ' CMENU_UNIQUEID. The value of the row is never read.
                Dim drFilter() As DataRow = dtUserMenuData.Select("[CMENU_UNIQUEID]='ALLOW_PROVI_RESULT_PRNT'")
                If drFilter.Count > 0 Then AllowProvisionalPrint = True
                Dim drFilter1() As DataRow = dtUserMenuData.Select("[CMENU_UNIQUEID]='ALLOW_TO_VIEW_HIDDEN_RESU'")
                If drFilter1.Count > 0 Then AllowVwHide = True
            End If
        End If
        Dim IsOutsideEntry As Boolean = False
        ' Only the exact value "Y" turns on outside-entry mode. It lets outside tests with an
        ' attached document keep a usable checkbox in the checkbox rules below.
        If hidOutsideEntry.Value = "Y" Then IsOutsideEntry = True
        ' Declared outside the header loop, so it is shared by every bill and sample. A group-test
        ' heading drawn under one header is not drawn again under a later header with the same
        ' TSC_MAIN_PDCODESUB.
        Dim DrawnGroupTests As New ArrayList
        Dim catOutside As String = ""
        ' Only the first category row is used. PHY_DESC becomes a folder name in the
        ' outside-document path, and PHY_SLNO is passed to GetOutsideAttachedFile. With no row,
        ' both stay "".
        Dim dtScanPatientFile As DataTable = New LabResultBLL().GetPatientFileCategory("E") '--------outside scan
        Dim outsideslno = ""
        If Not IsNothing(dtScanPatientFile) Then
            If dtScanPatientFile.Rows.Count > 0 Then
                catOutside = dtScanPatientFile.Rows(0).Item("PHY_DESC")
                outsideslno = dtScanPatientFile.Rows(0).Item("PHY_SLNO")
            End If
        End If
        ' These storage values are reassigned for each header that has a patient number. The
        ' hospital settings loaded just below are the fallback when the patient has no usable
        ' scanned-file path.
        Dim strFolder As String = ""
        Dim scanpath As String = ""
        Dim ftpuname As String = ""
        Dim ftppword As String = ""
        Dim webpath As String = ""
        Dim settings As New SettingsBLL
        Dim data As HospitalSettingsDto
        data = settings.GetHospitalSettings()
        If Not IsNothing(DtData) Then
            If DtData.Rows.Count > 0 Then
                Dim dv As New DataView(DtData)
                ' ToTable with distinct set to True keeps one row per unique combination of the
                ' five columns. A bill with two samples therefore yields two header rows.
                Dim dtHeaderTable As DataTable = dv.ToTable(True, "BM_NO", "PT_NO", "PTC_NAME", "BMC_SLNO", "SMC_SLNO")
                ' Sorts headers by bill number, then sample number. DtData has at least one row at
                ' this point, so the distinct table is never empty and CopyToDataTable has rows to
                ' copy.
                dtHeaderTable = dtHeaderTable.Select("", "BM_NO,SMC_SLNO ASC").CopyToDataTable
                ' The sorted header table is kept in ViewState under "HeaderTable", so it survives
                ' to the next postback of this page.
                ViewState("HeaderTable") = dtHeaderTable
                ' The serial number runs across all headers and is not reset per header. It is
                ' both the visible Sl# and the first part of every per-row control ID.
                Dim slno As Integer = 1
                If Not IsNothing(dtHeaderTable) Then
                    chkAllTest.Checked = True
                    For h = 0 To dtHeaderTable.Rows.Count - 1
                        Dim TR As New TableRow
                        Dim TC As New TableCell
                        ' Spans all six columns, so the bill, sample and patient line sits above
                        ' that header's tests.
                        TC.ColumnSpan = 6
                        TC.Style.Add("padding", "2px")
                        TC.Style.Add("font-size", "12px")
                        TC.Style.Add("text-align", "left")
                        TC.Style.Add("background-color", "#dddddd8f")
                        TC.Attributes.Add("class", "EnableSelection")
                        TC.Text = "<div style='float:left;'><b>Bill#  </b>" & Server.HtmlEncode(dtHeaderTable.Rows(h)("BM_NO").ToString()) & " <b>Sample#  </b>" & Server.HtmlEncode(dtHeaderTable.Rows(h)("SMC_SLNO").ToString()) & " <b>Patient ID </b>" & Server.HtmlEncode(dtHeaderTable.Rows(h)("PT_NO").ToString()) & " - " & "</div>" & "<div style='max-width:150px;overflow:hidden;text-overflow:ellipsis;float:left;' >" & Server.HtmlEncode(dtHeaderTable.Rows(h)("PTC_NAME").ToString()) & "</div>"
                        Dim dtScan As DataTable
                        Dim outsidestrHttpPath As String = ""
                        Dim outsidestrftpPath As String = ""
                        ' Outside-document paths are built only when the header has a patient
                        ' number. Otherwise outsidestrHttpPath stays "", and any attached outside
                        ' file resolves to just its file name.
                        If Not IsDBNull(dtHeaderTable.Rows(h)("PT_NO")) Then
                            dtScan = New PatientFileBLL().GetScannedFilePath(dtHeaderTable.Rows(h)("PT_NO").Trim())
                            ' The patient's own scanned-file row supplies FTP and HTTP locations.
                            ' A DBNull column becomes "". With no row, the hospital-wide settings
                            ' are used instead.
                            If dtScan.Rows.Count > 0 Then
                                scanpath = IIf(IsDBNull(dtScan.Rows(0)("SFC_FTPPATH")), "", dtScan.Rows(0)("SFC_FTPPATH"))
                                ftpuname = IIf(IsDBNull(dtScan.Rows(0)("SFC_FTPPATHUSNAME")), "", dtScan.Rows(0)("SFC_FTPPATHUSNAME"))
                                ftppword = IIf(IsDBNull(dtScan.Rows(0)("SFC_FTPPATHPWD")), "", dtScan.Rows(0)("SFC_FTPPATHPWD"))
                                webpath = IIf(IsDBNull(dtScan.Rows(0)("SFC_HTTPPATH")), "", dtScan.Rows(0)("SFC_HTTPPATH"))
                            Else
                                scanpath = data.FtpImagePath
                                ftpuname = data.FtpUserName
                                ftppword = data.FtpPassword
                                webpath = data.WebImagePath
                            End If

                            ' A patient row whose FTP path is blank also falls back to the
                            ' hospital settings, replacing all four values together so they stay
                            ' consistent.
                            If scanpath = "" Then
                                scanpath = data.FtpImagePath
                                ftpuname = data.FtpUserName
                                ftppword = data.FtpPassword
                                webpath = data.WebImagePath
                            End If
                            ' PatientFileFolder handling: a missing key gives "/PatientDocs/", an
                            ' empty value gives "", and any other value is wrapped in slashes, so
                            ' "Docs" becomes "/Docs/".
                            strFolder = ConfigurationManager.AppSettings.Item("PatientFileFolder")
                            If IsNothing(strFolder) Then
                                strFolder = "/PatientDocs/"
                            Else
                                If String.IsNullOrEmpty(strFolder) Then
                                    strFolder = ""
                                Else
                                    strFolder = "/" & strFolder & "/"
                                End If

                            End If
                            Dim strOutsidePath As String
                            ' A folder without any slash can only be the empty case here. That
                            ' branch turns strFolder into "/", so the path assembled below still
                            ' starts with a slash.
                            If strFolder.Contains("/") Then
                                strOutsidePath = strFolder & dtHeaderTable.Rows(h)("PT_NO") & "/" & catOutside & "/"

                            Else
                                strOutsidePath = "/" & strFolder.Trim & dtHeaderTable.Rows(h)("PT_NO") & "/" & catOutside & "/"
                                strFolder = "/" & strFolder.Trim

                            End If
                            ' This assignment is the one that reaches the paths below. With
                            ' strFolder "/Docs/", PT_NO "P1 " and catOutside "Outside", it yields
                            ' "/Docs/P1/Outside/".
                            strOutsidePath = strFolder & dtHeaderTable.Rows(h)("PT_NO").Trim() & "/" & catOutside & "/"
                            ' Trailing slashes are trimmed because strOutsidePath already begins
                            ' with "/". A web path "W/" thus produces "W/Docs/P1/Outside/" rather
                            ' than a doubled slash.
                            scanpath = scanpath.TrimEnd("/")
                            webpath = webpath.TrimEnd("/")
                            outsidestrHttpPath = webpath & strOutsidePath
                            outsidestrftpPath = scanpath & strOutsidePath
                        End If
                        ' The header row is added before its tests are queried. It stays in the
                        ' table even when no test matches and a "No Data Available" row follows
                        ' it.
                        TR.Controls.Add(TC)
                        tbl.Controls.Add(TR)
                        Dim PrintStatuses As String = ""
                        ' The print filter becomes a quoted status list for GetTestForPrint.
                        ' "Pending" asks for 'N', "All" for 'N','Y','B', and any other value for
                        ' printed 'Y' only.
                        If hidPrint.Value = "Pending" Then
                            PrintStatuses = "'N'"
                        ElseIf hidPrint.Value = "All" Then
                            PrintStatuses = "'N','Y','B'"
                        Else
                            PrintStatuses = "'Y'"
                        End If
                        Dim dt As DataTable
                        dt = New LabResultBLL().GetTestForPrint(dtHeaderTable.Rows(h)("BMC_SLNO").ToString(), PrintStatuses)
                        ' A test belongs to the current lab when either its LABOUTLET or its
                        ' tsc_frlaboutlet matches the session lab code. The trailing AND is
                        ' completed by the TSC_CHECKED clause that each verification case appends.
                        Dim sampFilter As String = "( [LABOUTLET]='" & Session("LbCode").ToString.Trim() & "' OR [tsc_frlaboutlet] ='" & Session("LbCode").ToString.Trim() & "' ) AND "

                        ' "All" takes N, Y and O verification states. "Verified" also requires the
                        ' result to be entered as Y or J. "Partial" takes N, P and O.
                        Select Case hidverification.Value
                            Case "All"
                                sampFilter = sampFilter & " [TSC_CHECKED] IN ('N','Y','O') "
                            Case "Verified"
                                sampFilter = sampFilter & " [TSC_CHECKED] = 'Y' AND [TSC_ENTERED] IN ('Y','J') "
                            Case "Partial"
                                sampFilter = sampFilter & " [TSC_CHECKED] IN ('N','P','O')"
                        End Select
                        ' NABL filters are added as further AND conditions. If both boxes are
                        ' ticked, a row would need PDC_NABL to be both 'Y' and 'N', so no test
                        ' matches.
                        If chkNABL.Checked Then
                            sampFilter = sampFilter & " AND " & "[PDC_NABL]='Y'"
                        End If
                        If chkNonNABL.Checked Then
                            sampFilter = sampFilter & " AND " & "[PDC_NABL]='N'"
                        End If

                        ' pgCode is inserted as written, minus a trailing comma. For example,
                        ' "'A','B'," becomes [PG_CODE] IN ('A','B').
                        If pgCode.Trim.Length > 0 Then
                            sampFilter = sampFilter & " AND [PG_CODE] IN (" & pgCode.TrimEnd(",") & ")"
                        End If

                        ' Each header row is tied to one sample, so only tests of that sample are
                        ' listed. A null sample number matches tests whose SMC_SLNO is also null.
                        If Not IsDBNull(dtHeaderTable.Rows(h)("SMC_SLNO")) Then
                            sampFilter = sampFilter & " AND [SMC_SLNO] =" & "'" & dtHeaderTable.Rows(h)("SMC_SLNO") & "'"
                        Else
                            sampFilter = sampFilter & " AND [SMC_SLNO] is null"
                        End If
                        If Not IsNothing(dt) Then
                            Dim dr1() As DataRow = dt.Select(sampFilter, "")
                            ' With no matching test, a thin "No Data Available" row is drawn.
                            ' Continue For then moves to the next header without touching slno.
                            If dr1.Count = 0 Then
                                Dim trNoDta As New TableRow
                                trNoDta.Style.Add("height", "0.2px !important")
                                trNoDta.Style.Add("padding", "0px !important")
                                Dim tcNoDta As New TableCell
                                tcNoDta.ColumnSpan = 6
                                tcNoDta.Style.Add("background-color", "#E9E9E9")
                                tcNoDta.Style.Add("height", "0.2px !important")
                                tcNoDta.Style.Add("padding", "0px !important")
                                tcNoDta.Text = "<b> No Data Available </b>"
                                trNoDta.Controls.Add(tcNoDta)
                                tbl.Controls.Add(trNoDta)
                                Continue For
                            End If
                            ' Reset per header, so every bill and sample gets its own
                            ' profile-group headings, even when the same PG_CODE appeared under an
                            ' earlier header.
                            Dim DrawnProfileGroups As New ArrayList
                            Dim DrawnProfileBills As New ArrayList
                            ' Sorting by profile-group order and description before test order
                            ' keeps each group's rows together. That lets the first-seen check
                            ' below emit each heading directly above its tests.
                            For Each drRow As DataRow In dt.Select(sampFilter, "[PGN_ORDER] ASC,[PGC_DESC] ASC, [TGN_NO] ASC,[PDN_ORDER] ASC,[PD_CODE] ASC,[SMC_SLNO] Asc")
                                If Not DrawnProfileGroups.Contains(drRow.Item("PG_CODE")) Then
                                    Dim trProGrp As New TableRow
                                    trProGrp.Style.Add("background-color", "#c1c1c0")

                                    Dim tcProGrp As New TableCell
                                    tcProGrp.ColumnSpan = 5
                                    tcProGrp.Style.Add("padding", "2px")
                                    tcProGrp.Style.Add("font-size", "12px")
                                    tcProGrp.Style.Add("text-align", "left")
                                    tcProGrp.Text = "<b>" & Server.HtmlEncode(drRow.Item("PGC_DESC").ToString()) & "</b>"
                                    Dim tcChkProGrp As New TableCell
                                    tcChkProGrp.Style.Add("width", "4%")
                                    Dim ProGrpchkTest As HtmlInputCheckBox
                                    ProGrpchkTest = New HtmlInputCheckBox
                                    ' The suffix is the header index, then the number of groups
                                    ' already drawn for that header. The second group under the
                                    ' first header is chkAllProctest_0_1.
                                    ProGrpchkTest.ID = "chkAllProctest_" & h.ToString() & "_" & DrawnProfileGroups.Count.ToString()
                                    ProGrpchkTest.Checked = True
                                    ' The profile code and bill serial are exposed to the
                                    ' client-side CheckAllProcTest handler. Test rows carry the
                                    ' same values in data-pgcode and data-bmcslno.
                                    ProGrpchkTest.Attributes.Add("data-code", drRow.Item("PG_CODE"))
                                    ProGrpchkTest.Attributes.Add("data-bmcslno", drRow.Item("BMC_SLNO"))
                                    ProGrpchkTest.Attributes.Add("onclick", "CheckAllProcTest(this)")
                                    tcChkProGrp.Controls.Add(ProGrpchkTest)
                                    trProGrp.Controls.Add(tcChkProGrp)

                                    trProGrp.Controls.Add(tcProGrp)

                                    tbl.Controls.Add(trProGrp)
                                    DrawnProfileGroups.Add(drRow.Item("PG_CODE"))
                                    DrawnProfileBills.Add(drRow.Item("BMC_SLNO"))
                                End If
                                ' A row whose PD_CODE differs from TSC_MAIN_PDCODESUB is a
                                ' sub-test of a group test. It gets a group-test heading the first
                                ' time that main code is seen.
                                If drRow.Item("PD_CODE") <> drRow.Item("TSC_MAIN_PDCODESUB") Then
                                    If Not DrawnGroupTests.Contains(drRow.Item("TSC_MAIN_PDCODESUB")) Then
                                        Dim trGroupTest As New TableRow
                                        trGroupTest.Style.Add("background-color", "#c1c1c038")
                                        Dim tcGroupTest As New TableCell
                                        trGroupTest.Attributes.Add("class", "mainclass")
                                        tcGroupTest.ColumnSpan = 5
                                        tcGroupTest.Style.Add("padding", "2px")
                                        tcGroupTest.Style.Add("font-size", "12px")
                                        tcGroupTest.Style.Add("text-align", "left")
                                        tcGroupTest.Text = "<b>" & Server.HtmlEncode(drRow.Item("ResultGrpTest").ToString()) & "</b>"
                                        Dim tcChkGrpTest As New TableCell
                                        tcChkGrpTest.Style.Add("width", "4%")

                                        Dim GrpchkTest As HtmlInputCheckBox
                                        GrpchkTest = New HtmlInputCheckBox
                                        ' The suffix uses the shared list's count. Repeats are
                                        ' also added to that list, so the number reflects
                                        ' group-test rows seen so far across all headers, not only
                                        ' headings drawn.
                                        GrpchkTest.ID = "chkAllGrptest_" & h.ToString() & "_" & DrawnGroupTests.Count.ToString()
                                        GrpchkTest.Checked = True
                                        ' data-code holds the main test code, which each sub-test
                                        ' row also carries in data-subcode. data-pgcode and
                                        ' data-bmcslno narrow the match to one profile group and
                                        ' bill.
                                        GrpchkTest.Attributes.Add("data-code", drRow.Item("TSC_MAIN_PDCODESUB"))
                                        GrpchkTest.Attributes.Add("data-pgcode", drRow.Item("PG_CODE"))
                                        GrpchkTest.Attributes.Add("data-bmcslno", drRow.Item("BMC_SLNO"))
                                        GrpchkTest.Attributes.Add("onclick", "CheckAllGrpTest(this)")
                                        tcChkGrpTest.Controls.Add(GrpchkTest)
                                        trGroupTest.Controls.Add(tcChkGrpTest)
                                        trGroupTest.Controls.Add(tcGroupTest)
                                        tbl.Controls.Add(trGroupTest)

                                        DrawnGroupTests.Add(drRow.Item("TSC_MAIN_PDCODESUB"))
                                    Else
                                        ' Repeats are added too, which grows the count used in
                                        ' later group checkbox IDs.
                                        DrawnGroupTests.Add(drRow.Item("TSC_MAIN_PDCODESUB"))
                                    End If

                                Else
                                    ' For a standalone test, the search runs over all of dt rather
                                    ' than the filtered rows. drRow itself is in dt with that
                                    ' code, so a spacer row precedes each such test.
                                    Dim drGrpFilter() As DataRow = dt.Select("[TSC_MAIN_PDCODESUB]='" & drRow.Item("TSC_MAIN_PDCODESUB") & "'")
                                    If drGrpFilter.Count >= 1 Then
                                        Dim trNoDta As New TableRow
                                        trNoDta.Style.Add("height", "0.2px !important")
                                        Dim tcNoDta As New TableCell
                                        tcNoDta.ColumnSpan = 6
                                        tcNoDta.Style.Add("background-color", "#E9E9E9")
                                        tcNoDta.Style.Add("height", "0.2px !important")
                                        tcNoDta.Style.Add("padding", "0px !important")
                                        trNoDta.Controls.Add(tcNoDta)
                                        tbl.Controls.Add(trNoDta)
                                    End If
                                End If
                                ' Provisional results are left out entirely unless the user may
                                ' print them. Any profile or group heading drawn above for the row
                                ' stays in place, and the skipped row takes no serial number.
                                If (drRow.Item("TSC_CHECKED") = "P") Then
                                    If AllowProvisionalPrint Then

                                    Else
                                        ProvisionalCount = ProvisionalCount + 1
                                        Continue For
                                    End If

                                End If
                                ' Hidden results are only counted here. The row is still drawn,
                                ' and the checkbox and result cell below handle the masking.
                                If (drRow.Item("TSC_RESULTHIDE") = "Y") Then
                                    If AllowVwHide Then
                                    Else
                                        ResultHideCount = ResultHideCount + 1
                                    End If
                                End If
                                Dim trTest As New TableRow
                                trTest.Attributes.Add("class", "dataclass")
                                ' Unentered rows are coloured first, then unverified ones. A
                                ' printed row's style is assigned last, so it shows the printed
                                ' colour whatever its entry or verification state.
                                If drRow.Item("TSC_ENTERED") = "N" Then
                                    trTest.Attributes.Add("style", "background:rgba(136, 63, 181, 0.30)")
                                ElseIf drRow.Item("TSC_CHECKED") = "N" Then
                                    trTest.Attributes.Add("style", "background:rgba(244, 67, 54, 0.41)")
                                End If
                                If drRow.Item("TSC_PRINTED") = "Y" Then
                                    trTest.Attributes.Add("style", "background:rgb(169, 226, 255)")
                                End If
                                Dim tcChkTest As New TableCell
                                tcChkTest.Style.Add("width", "4%")

                                Dim chkTest As HtmlInputCheckBox
                                chkTest = New HtmlInputCheckBox
                                ' Per-row IDs put the serial first and the header index second.
                                ' For example, the third row drawn, under the second header (h =
                                ' 1), is chkTest_3_1. The group checkboxes put the header index first
                                ' and their group's count second, and the hidden inputs below use
                                ' the same suffix as this one.
                                chkTest.ID = "chkTest_" & slno & "_" & h
                                ' These attributes repeat the codes found on the group and profile
                                ' heading checkboxes, so client code can relate a row to its
                                ' headings.
                                chkTest.Attributes.Add("data-subcode", drRow.Item("TSC_MAIN_PDCODESUB"))
                                chkTest.Attributes.Add("data-pgcode", drRow.Item("PG_CODE"))
                                chkTest.Attributes.Add("data-bmcslno", drRow.Item("BMC_SLNO"))
                                ' Checkbox rules apply in order: a hidden result first, then
                                ' printed, not entered, not verified, then outside-with-document.
                                ' The first match decides, and only rows passing every test start
                                ' checked.
                                If (drRow.Item("TSC_RESULTHIDE") = "Y") Then

                                    If AllowVwHide Then
                                        chkTest.Disabled = False
                                        chkTest.Checked = True
                                        ' This re-enables select-all even if an earlier hidden or
                                        ' blocked row had disabled it, so the last such row drawn
                                        ' decides that state.
                                        chkAllTest.Disabled = False
                                    Else
                                        chkTest.Disabled = True
                                        chkTest.Checked = False
                                        chkAllTest.Disabled = True

                                    End If
                                ElseIf drRow.Item("TSC_PRINTED") = "Y" Then
                                    chkTest.Checked = False
                                    chkAllTest.Checked = False
                                ElseIf drRow.Item("TSC_ENTERED") = "N" Then
                                    chkAllTest.Checked = False
                                    chkTest.Disabled = True
                                ElseIf drRow.Item("TSC_CHECKED") = "N" Then
                                    chkTest.Disabled = True
                                    chkTest.Checked = False
                                    chkAllTest.Checked = False
                                ElseIf drRow.Item("TSC_TESTOUTSIDE") = "Y" And drRow.Item("BDC_DOCATTACHED") = "Y" And IsOutsideEntry = False Then
                                    chkTest.Checked = False
                                    chkTest.Disabled = True
                                Else
                                    chkTest.Checked = True
                                End If


                                ' Each hidden input takes the same _slno_h suffix as chkTest. The
                                ' row's codes, bill, sample, patient and verification state can
                                ' then be matched to its checkbox by ID on postback.
                                Dim hidpdsubcode As New HtmlInputHidden
                                hidpdsubcode.ID = "hidpdsubcode_" & slno & "_" & h
                                hidpdsubcode.Value = drRow.Item("TSC_PDCODESUB").ToString()
                                tcChkTest.Controls.Add(hidpdsubcode)

                                Dim dthidpdcode As New HtmlInputHidden
                                dthidpdcode.ID = "hidpdcode_" & slno & "_" & h
                                dthidpdcode.Value = drRow.Item("PD_CODE").ToString()
                                tcChkTest.Controls.Add(dthidpdcode)

                                Dim hidbmcslno As New HtmlInputHidden
                                hidbmcslno.ID = "hidbmcslno_" & slno & "_" & h
                                hidbmcslno.Value = drRow.Item("BMC_SLNO").ToString()
                                tcChkTest.Controls.Add(hidbmcslno)

                                Dim hidbmno As New HtmlInputHidden
                                hidbmno.ID = "hidbmno_" & slno & "_" & h
                                hidbmno.Value = drRow.Item("BM_NO").ToString()
                                tcChkTest.Controls.Add(hidbmno)

                                Dim hidbmccnt As New HtmlInputHidden
                                hidbmccnt.ID = "hidbmccnt_" & slno & "_" & h
                                hidbmccnt.Value = drRow.Item("BMC_CNT").ToString()
                                tcChkTest.Controls.Add(hidbmccnt)


                                Dim hidreptype As New HtmlInputHidden
                                hidreptype.ID = "hidreptype_" & slno & "_" & h
                                hidreptype.Value = drRow.Item("PDC_REPTYPE").ToString()
                                tcChkTest.Controls.Add(hidreptype)
                                Dim hidpgcode As New HtmlInputHidden
                                hidpgcode.ID = "hidpgcode_" & slno & "_" & h
                                hidpgcode.Value = drRow.Item("PG_CODE").ToString()
                                tcChkTest.Controls.Add(hidpgcode)
                                Dim hidresstat As New HtmlInputHidden
                                hidresstat.ID = "hidresstat_" & slno & "_" & h
                                hidresstat.Value = drRow.Item("TSC_CHECKED").ToString()
                                tcChkTest.Controls.Add(hidresstat)

                                Dim hidptno As New HtmlInputHidden
                                hidptno.ID = "hidptno_" & slno & "_" & h
                                hidptno.Value = drRow.Item("PT_NO").ToString()
                                tcChkTest.Controls.Add(hidptno)
                                Dim hidSmcslno As New HtmlInputHidden
                                hidSmcslno.ID = "hidSmcslno_" & slno & "_" & h
                                hidSmcslno.Value = drRow.Item("SMC_SLNO").ToString()
                                tcChkTest.Controls.Add(hidSmcslno)
                                ' A print-blocked row gets an icon instead of its checkbox, so it
                                ' cannot be ticked. Its hidden inputs are still written, and
                                ' select-all is disabled and unchecked.
                                If (drRow.Item("TSC_PRINTED") = "B") Then
                                    Dim dtblkDet As DataTable
                                    dtblkDet = New LabResultBLL().GetPrintBlockDetails(drRow.Item("BMC_SLNO"), drRow.Item("BMC_CNT"), drRow.Item("PD_CODE"), drRow.Item("TSC_PDCODESUB"))
                                    Dim oImg As New HtmlImage
                                    oImg.Src = "../img/PrintBlock.png"
                                    oImg.Height = "16"
                                    oImg.Attributes.Add("class", "imgPrint")
                                    ' The block reason and user come from the first block-details
                                    ' row, with DBNull read as "". With no row, a fixed reason
                                    ' text and an empty user are used.
                                    If dtblkDet.Rows.Count > 0 Then
                                        oImg.Attributes.Add("data-BlockReason", IIf(IsDBNull(dtblkDet.Rows(0)("RBC_REASON")), "", dtblkDet.Rows(0)("RBC_REASON")))
                                        oImg.Attributes.Add("data-BlockUser", IIf(IsDBNull(dtblkDet.Rows(0)("BlkUsName")), "", dtblkDet.Rows(0)("BlkUsName")))
                                    Else
                                        oImg.Attributes.Add("data-BlockReason", "No reason entered while blocking")
                                        oImg.Attributes.Add("data-BlockUser", "")
                                    End If
                                    oImg.Attributes.Add("title", "Print Blocked")
                                    tcChkTest.Controls.Add(oImg)
                                    chkAllTest.Disabled = True
                                    chkAllTest.Checked = False
                                Else
                                    tcChkTest.Controls.Add(chkTest)
                                End If


                                trTest.Controls.Add(tcChkTest)

                                Dim tcCount As New TableCell
                                tcCount.Style.Add("width", "4%")
                                ' The visible serial equals the number used in this row's control
                                ' IDs, so Sl# 3 under the second header pairs with chkTest_3_1.
                                tcCount.Text = slno.ToString()
                                trTest.Controls.Add(tcCount)


                                Dim tcTestName As New TableCell
                                tcTestName.Style.Add("width", "32%")
                                tcTestName.Attributes.Add("valign", "top")
                                Dim oDiv As New HtmlGenericControl("div")
                                oDiv.Style.Add("max-width", "150px")
                                oDiv.Style.Add("white-space", "nowrap")
                                oDiv.Style.Add("text-overflow", "ellipsis")
                                oDiv.Style.Add("overflow", "hidden")
                                Dim TestName As String = drRow.Item("ResultTest").ToString()
                                ' InnerText encodes the test name, and the title attribute exposes
                                ' the full name that the 150px ellipsis may cut off.
                                oDiv.InnerText = TestName
                                oDiv.Attributes.Add("title", drRow.Item("ResultTest").ToString())

                                If (drRow.Item("TSC_TESTOUTSIDE") = "Y") Then
                                    Dim oOutsideImg As New HtmlImage
                                    oOutsideImg.Src = "../LabResult/Img/OutSideTest.png"
                                    oOutsideImg.Align = "Right"
                                    ' A DBNull remark becomes "" so the data attribute is always
                                    ' present.
                                    oOutsideImg.Attributes.Add("data-remark", If(IsDBNull(drRow.Item("TSC_TESTOUTSIDEREMARKS")) = True, "", drRow.Item("TSC_TESTOUTSIDEREMARKS")))
                                    If (drRow.Item("BDC_DOCATTACHED") = "Y") Then

                                        ' The attached file is looked up with the outside category
                                        ' serial found earlier. Its FTP_FILENAME is appended to
                                        ' the outside HTTP folder of this header's patient.
                                        Dim dtOutSideFile As DataTable = New LabResultBLL().GetOutsideAttachedFile(drRow.Item("BMC_SLNO"), drRow.Item("BMC_CNT"), drRow.Item("PD_CODE"), drRow.Item("TSC_PDCODESUB"), outsideslno)
                                        Dim strOutSideFileName As String = ""
                                        Dim strOutsideFilepath As String = ""
                                        If Not IsNothing(dtOutSideFile) Then
                                            If dtOutSideFile.Rows.Count > 0 Then

                                                strOutSideFileName = dtOutSideFile.Rows(0).Item("FTP_FILENAME")
                                                strOutsideFilepath = outsidestrHttpPath & strOutSideFileName
                                            End If
                                        End If
                                        ' If no attached-file row is found, the path stays "". The
                                        ' NewButton class is still added because the bill reports
                                        ' a document.
                                        oOutsideImg.Attributes.Add("data-virtualpath", strOutsideFilepath)
                                        oOutsideImg.Attributes.Add("class", "outSideTest NewButton")
                                    Else
                                        ' Without an attached document, the literal text "Nothing"
                                        ' is stored, and the icon lacks the NewButton class.
                                        oOutsideImg.Attributes.Add("data-virtualpath", "Nothing")
                                        oOutsideImg.Attributes.Add("class", "outSideTest")
                                    End If
                                    tcTestName.Controls.Add(oOutsideImg)
                                End If

                                tcTestName.Controls.Add(oDiv)
                                trTest.Controls.Add(tcTestName)
                                Dim tcResult As New TableCell
                                tcResult.Style.Add("width", "30%")
                                ' Verified results show the value unless hidden without
                                ' permission, in which case an icon replaces it. Norm type "C"
                                ' reads TSC_RESULT, and any other type reads TSN_RESULT.
                                If drRow.Item("TSC_CHECKED") = "Y" Then
                                    If drRow.Item("TSC_RESULTHIDE") = "Y" Then
                                        If AllowVwHide Then
                                            If drRow.Item("TSC_NORMTYPE") = "C" Then
                                                tcResult.Text = Server.HtmlEncode(drRow.Item("TSC_RESULT").ToString())
                                            Else
                                                tcResult.Text = Server.HtmlEncode(drRow.Item("TSN_RESULT").ToString())
                                            End If
                                        Else
                                            Dim oImg As New HtmlImage
                                            oImg.Src = "../LabResult/Img/HideResult.png"
                                            oImg.Align = "Right"
                                            tcResult.Controls.Add(oImg)
                                        End If
                                    Else
                                        If drRow.Item("TSC_NORMTYPE") = "C" Then
                                            tcResult.Text = Server.HtmlEncode(drRow.Item("TSC_RESULT").ToString())
                                        Else
                                            tcResult.Text = Server.HtmlEncode(drRow.Item("TSN_RESULT").ToString())
                                        End If
                                    End If

                                Else
                                    ' For unverified rows, a user other than SYSADMIN sees the
                                    ' value only with the menu entry for viewing unverified
                                    ' results, and the cell is blank otherwise. A Nothing menu
                                    ' table counts as no permission.
                                    If Session("UserName") <> "SYSADMIN" Then
                                        Dim drFilter() As DataRow = If(IsNothing(dtUserMenuData), New DataRow() {}, dtUserMenuData.Select("[CMENU_UNIQUEID]='ALLOW_TO_VIEW_UNVERIFIED_RESULT_IN_PRINT_HOME'"))
                                        If drFilter.Count > 0 Then
                                            If drRow.Item("TSC_NORMTYPE") = "C" Then
                                                tcResult.Text = Server.HtmlEncode(drRow.Item("TSC_RESULT").ToString())
                                            Else
                                                tcResult.Text = Server.HtmlEncode(drRow.Item("TSN_RESULT").ToString())
                                            End If
                                        Else
                                            tcResult.Text = ""
                                        End If
                                    Else
                                        ' SYSADMIN's unverified results follow the view-hidden
                                        ' permission instead, showing the value or the
                                        ' hidden-result icon.
                                        If AllowVwHide Then
                                            If drRow.Item("TSC_NORMTYPE") = "C" Then
                                                tcResult.Text = Server.HtmlEncode(drRow.Item("TSC_RESULT").ToString())
                                            Else
                                                tcResult.Text = Server.HtmlEncode(drRow.Item("TSN_RESULT").ToString())
                                            End If
                                        Else
                                            Dim oImg As New HtmlImage
                                            oImg.Src = "../LabResult/Img/HideResult.png"
                                            oImg.Align = "Right"
                                            tcResult.Controls.Add(oImg)
                                        End If

                                    End If

                                End If

                                trTest.Controls.Add(tcResult)

                                Dim tcVerify As New TableCell
                                tcVerify.Style.Add("width", "30%")
                                Dim cVerify As String = ""
                                ' Only Y, N and P have labels. Other states, such as O, leave the
                                ' Verified cell empty.
                                Select Case drRow.Item("TSC_CHECKED").ToString()
                                    Case "Y"
                                        cVerify = "Yes"
                                    Case "N"
                                        cVerify = "No"
                                    Case "P"
                                        cVerify = "Provisional"
                                End Select
                                tcVerify.Text = cVerify
                                trTest.Controls.Add(tcVerify)

                                Dim tcInterpretation As New TableCell
                                tcInterpretation.Attributes.Add("class", "InterStyle")
                                Dim chkInterpretation As HtmlInputCheckBox
                                chkInterpretation = New HtmlInputCheckBox
                                chkInterpretation.ID = "chkShowInpterpretationInprint_" & slno & "_" & h
                                chkInterpretation.Attributes.Add("class", "chkInterpretation")

                                ' Each row's interpretation box starts in the same state as the
                                ' page-level chkShowInterpretation checkbox.
                                If Me.chkShowInterpretation.Checked Then
                                    chkInterpretation.Checked = True
                                Else
                                    chkInterpretation.Checked = False
                                End If
                                If Not ("NXI".Contains(UCase(drRow.Item("PDC_REPTYPE").ToString()))) Then
                                    chkInterpretation.Style.Add("display", "none")
                                End If
                                tcInterpretation.Controls.Add(chkInterpretation)
                                trTest.Controls.Add(tcInterpretation)

                                tbl.Controls.Add(trTest)
                                ' slno advances only for rows actually drawn, so skipped
                                ' provisional rows leave no gap in the serials.
                                slno = slno + 1
                            Next
                        End If

                    Next

                    ' The stored total is one past the last serial. Three drawn tests leave slno,
                    ' and so TotalCount, at 4.
                    ViewState("TotalCount") = slno
                End If
            Else
                ' An empty input table leaves select-all unchecked and only the column header row
                ' in the table.
                chkAllTest.Checked = False
            End If
        End If

        ' The table is added in every case, so a Nothing DtData still shows the header row with
        ' its unchecked select-all box.
        plhtests.Controls.Add(tbl)

    End Sub

#End Region

#End Region


End Class
