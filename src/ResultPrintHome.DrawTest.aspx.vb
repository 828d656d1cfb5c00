' Builds the lab result print-selection grid as a server-side table and places it in the plhtests
' placeholder. The grid has a header row, then one shaded caption row per distinct bill and
' patient, then one row per test returned for that bill under the current print-status filter.
' Menu permissions read once per call decide whether provisional tests appear, whether hidden
' results can be selected and whether unverified results are shown. Each test row carries a
' checkbox, or a print-blocked icon, plus hidden inputs whose IDs share a row suffix so client
' script or postback code can match a selection to its test keys. The header table and the running
' row counter are kept in ViewState for later requests.
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.Services
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Public Class LR_ResultPrintHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Draws the whole grid from DtData. DtData supplies the bill and patient groups, and the tests
    ''' for each group come from a separate GetTestForPrint call per group.
    ''' </summary>
    Private Sub DrawTest(DtData As DataTable)
        Dim chkAllTest As HtmlInputCheckBox
        ' Count tests left out because they are provisional and tests whose result is hidden from
        ' this user.
        Dim ProvisionalCount As Integer = 0
        Dim ResultHideCount As Integer = 0
        Dim AllowProvisionalPrint, AllowVwHide As Boolean
        AllowVwHide = False
        AllowProvisionalPrint = False
        Dim RowHeader As TableRow
        Dim TblTest As New Table
        ' Clearing the placeholder first means a second call on the same request replaces the grid
        ' instead of adding another table below it.
        plhtests.Controls.Clear()
        TblTest.CellPadding = "5"
        TblTest.CellSpacing = "0"
        TblTest.Attributes.Add("class", "CommonTable")
        TblTest.ID = "tblItem"
        TblTest.Style.Add("margin-bottom", "25px")
        TblTest.Style.Add("margin-top", "0px")
        TblTest.Style.Add("line-height", "15px")
        TblTest.Style.Add("cursor", "pointer")
        TblTest.Style.Add("text-align", "left")
        TblTest.Style.Add("width", "100%")
        RowHeader = New TableRow
        RowHeader.Style.Add("background-color", "#e3e2e2")
        RowHeader.TableSection = TableRowSection.TableHeader

        Dim ThSelectAll As New TableHeaderCell
        ThSelectAll.Style.Add("width", "4%")
        chkAllTest = New HtmlInputCheckBox()
        chkAllTest.ID = "chkAllTest"
        ' The select-all checkbox calls the page's CheckAllTest script. Its checked and disabled
        ' state is changed further down as rows are drawn.
        chkAllTest.Attributes.Add("onclick", "CheckAllTest(this)")
        ThSelectAll.Controls.Add(chkAllTest)
        RowHeader.Controls.Add(ThSelectAll)

        Dim ThSlNo As New TableHeaderCell
        ThSlNo.Style.Add("width", "4%")
        ThSlNo.Text = "<b>Sl#</b>"
        RowHeader.Controls.Add(ThSlNo)

        Dim ThTest As New TableHeaderCell
        ThTest.Style.Add("width", "32%")
        ThTest.Text = "<b>Test</b>"
        RowHeader.Controls.Add(ThTest)

        Dim ThResult As New TableHeaderCell
        ThResult.Style.Add("width", "30%")
        ThResult.Text = "<b>Result</b>"
        RowHeader.Controls.Add(ThResult)

        Dim ThVerified As New TableHeaderCell
        ThVerified.Style.Add("width", "30%")
        ThVerified.Text = "<b>Verified</b>"
        Dim ThInterpretation As New TableHeaderCell
        ThInterpretation.Style.Add("width", "30%")
        ThInterpretation.Text = "<b>Interpretation</b>"
        RowHeader.Controls.Add(ThVerified)
        RowHeader.Controls.Add(ThInterpretation)
        TblTest.Controls.Add(RowHeader)

        Dim dtMenuData As DataTable
        ' Loads the current user's menu entries for the "LR" module, using session values. The
        ' rights checks below work by looking for specific unique IDs in this table.
        dtMenuData = New MenuBLL().GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "LR", "S", "")

        Dim IsHasAccess As Integer
        Dim IsHasHiddenAccess As Integer
        If Not IsNothing(dtMenuData) Then
            If dtMenuData.Rows.Count > 0 Then
                ' Select with a filter returns the matching rows, so a count above zero means the
                ' user holds the right. A null or empty menu table leaves both flags False.
                IsHasAccess = dtMenuData.Select("[CMENU_UNIQUEID]='ALLOW_PROVI_RESULT_PRNT'").Count()

                If IsHasAccess > 0 Then
                    AllowProvisionalPrint = True
                End If

                IsHasHiddenAccess = dtMenuData.Select("[CMENU_UNIQUEID]='ALLOW_TO_VIEW_HIDDEN_RESU'").Count()
                If IsHasHiddenAccess > 0 Then
                    AllowVwHide = True
                End If

            End If
        End If

        If Not IsNothing(DtData) Then
            If DtData.Rows.Count > 0 Then
                Dim dtHeaderTable As DataTable
                Dim dv As DataView
                dv = New DataView(DtData)
                ' ToTable(True, ...) keeps only distinct combinations of the four columns, so
                ' several tests under the same bill, patient and BMC_SLNO give one caption row.
                dtHeaderTable = dv.ToTable(True, "BM_NO", "PT_NO", "PTC_NAME", "BMC_SLNO")
                ' Sorts the groups by BM_NO. DtData has rows here, so the distinct table has at
                ' least one row and CopyToDataTable always has something to copy.
                dtHeaderTable = dtHeaderTable.Select("", "BM_NO ASC").CopyToDataTable()
                ' Keeps the group list in ViewState so a postback can read it without rebuilding
                ' it.
                Me.ViewState("HeaderTable") = dtHeaderTable
                ' slno is not reset per bill, so row numbers keep counting across all bills. It
                ' also forms part of every per-row control ID.
                Dim slno As Integer = 1
                If Not IsNothing(dtHeaderTable) Then
                    ' Select-all starts checked whenever there is data. Later rows may disable or
                    ' uncheck it.
                    chkAllTest.Checked = True
                    For header As Integer = 0 To dtHeaderTable.Rows.Count - 1
                        Dim row As New TableRow()
                        Dim cell As New TableCell
                        ' The caption cell spans five columns to stretch across a test row, which
                        ' has five cells.
                        cell.ColumnSpan = 5
                        cell.Style.Add("padding", "2px")
                        cell.Style.Add("font-size", "12px")
                        cell.Style.Add("text-align", "left")
                        cell.Style.Add("background-color", "#CBC2C2")
                        cell.Attributes.Add("class", "EnableSelection")
                        cell.Text = "<b>Bill#  </b>" & Server.HtmlEncode(dtHeaderTable.Rows(header)("BM_NO").ToString) & " " & "<b>Patient  </b>" & Server.HtmlEncode(dtHeaderTable.Rows(header)("PT_NO").ToString) & " - " & Server.HtmlEncode(dtHeaderTable.Rows(header)("PTC_NAME").ToString)
                        row.Controls.Add(cell)

                        TblTest.Controls.Add(row)
                        Dim dtBillTests As DataTable
                        Dim PrintStatuses As String
                        ' hidPrint picks which print statuses to fetch. "Pending" gives 'N', "All"
                        ' gives 'N','Y','B', and any other value gives 'Y' only. The quoted list
                        ' is passed as one string to GetTestForPrint.
                        If hidPrint.Value = "Pending" Then
                            PrintStatuses = "'N'"
                        ElseIf hidPrint.Value = "All" Then
                            PrintStatuses = "'N','Y','B'"
                        Else
                            PrintStatuses = "'Y'"
                        End If

                        dtBillTests = New LabResultBLL().GetTestForPrint(dtHeaderTable.Rows(header)("BMC_SLNO").ToString, PrintStatuses)

                        If Not IsNothing(dtBillTests) Then

                            For Each rowTest As DataRow In dtBillTests.Rows
                                ' Without the provisional-print right, provisional tests are
                                ' skipped entirely: no row is drawn and slno does not advance.
                                ' Hidden results are counted but still drawn, with an icon and a
                                ' locked checkbox.
                                If rowTest("TSC_CHECKED") = "P" AndAlso AllowProvisionalPrint = False Then
                                    ProvisionalCount = ProvisionalCount + 1
                                    Continue For
                                ElseIf rowTest("TSC_RESULTHIDE") = "Y" AndAlso AllowVwHide = False Then
                                    ResultHideCount = ResultHideCount + 1
                                End If
                                Dim testRow As New TableRow()
                                ' Rows already printed ('Y') get a light blue background to set
                                ' them apart from pending ones.
                                If rowTest("TSC_PRINTED") = "Y" Then
                                    testRow.Attributes.Add("style", "background:rgb(169, 226, 255)")
                                End If

                                Dim SlNoCell As New TableCell
                                SlNoCell.Style.Add("width", "4%")
                                SlNoCell.Text = slno.ToString()
                                testRow.Controls.Add(SlNoCell)

                                Dim TestCell As New TableCell
                                TestCell.Style.Add("width", "32%")
                                TestCell.Attributes.Add("valign", "top")
                                Dim lblTest As New Label
                                Dim TestName As String = rowTest("ResultTest").ToString()
                                ' Long names are cut for the cell. For example, a 25-character
                                ' name shows its first 20 characters, trimmed, followed by "...".
                                ' The full name stays in the title tooltip.
                                If TestName.Trim().Length > 20 Then
                                    TestName = Left(TestName, 20).Trim() & "..."
                                End If

                                lblTest.Text = Server.HtmlEncode(TestName)
                                lblTest.Attributes.Add("title", rowTest("ResultTest").ToString())
                                ' The hide icon is added before the label so it sits in the same
                                ' cell, aligned right.
                                If rowTest("TSC_RESULTHIDE") = "Y" AndAlso AllowVwHide = False Then
                                    Dim Img As New HtmlImage()
                                    Img.Src = "../LabResult/Img/HideResult.png"
                                    Img.Align = "Right"
                                    TestCell.Controls.Add(Img)
                                End If
                                TestCell.Controls.Add(lblTest)

                                testRow.Controls.Add(TestCell)

                                Dim ResultCell As New TableCell
                                ResultCell.Style.Add("width", "30%")
                                ' A verified result is always shown. A TSC_RESULT of exactly one
                                ' space is treated as no text result, so TSN_RESULT is shown in
                                ' its place.
                                If rowTest("TSC_CHECKED") = "Y" Then
                                    If rowTest("TSC_RESULT").ToString = " " Then
                                        ResultCell.Text = Server.HtmlEncode(rowTest("TSN_RESULT").ToString)
                                    Else
                                        ResultCell.Text = Server.HtmlEncode(rowTest("TSC_RESULT").ToString)
                                    End If
                                Else
                                    ' Unverified results are shown to SYSADMIN, and to other users
                                    ' only if they have the view-unverified right. Otherwise the
                                    ' Result cell is left blank.
                                    If Session("UserName") <> "SYSADMIN" Then
                                        ' The menu table is checked for null again because this
                                        ' branch can run even when the earlier rights lookup found
                                        ' no table.
                                        Dim HasVerifyRights As Integer = If(IsNothing(dtMenuData), 0, dtMenuData.Select("[CMENU_UNIQUEID]='ALLOW_TO_VIEW_UNVERIFIED_RESULT_IN_PRINT_HOME'").Count())
                                        If HasVerifyRights > 0 Then
                                            If rowTest("TSC_RESULT").ToString = " " Then
                                                ResultCell.Text = Server.HtmlEncode(rowTest("TSN_RESULT").ToString)
                                            Else
                                                ResultCell.Text = Server.HtmlEncode(rowTest("TSC_RESULT").ToString)
                                            End If
                                        Else
                                            ResultCell.Text = ""
                                        End If
                                    Else
                                        If rowTest("TSC_RESULT").ToString = " " Then
                                            ResultCell.Text = Server.HtmlEncode(rowTest("TSN_RESULT").ToString)
                                        Else
                                            ResultCell.Text = Server.HtmlEncode(rowTest("TSC_RESULT").ToString)
                                        End If
                                    End If
                                End If


                                testRow.Controls.Add(ResultCell)

                                Dim VerifiedCell As New TableCell
                                VerifiedCell.Style.Add("width", "30%")
                                Dim VerifiedText As String = ""
                                Dim CheckedStatus As String = rowTest("TSC_CHECKED").ToString
                                ' Maps the checked code to a label. Any code other than Y, N or P
                                ' leaves the Verified cell empty.
                                Select Case CheckedStatus
                                    Case "Y"
                                        VerifiedText = "Yes"
                                    Case "N"
                                        VerifiedText = "No"
                                    Case "P"
                                        VerifiedText = "Provisional"
                                End Select
                                VerifiedCell.Text = VerifiedText
                                testRow.Controls.Add(VerifiedCell)


                                Dim CheckBoxCell As New TableCell
                                CheckBoxCell.Style.Add("width", "2%")
                                Dim chkTest As New HtmlInputCheckBox()
                                ' The ID suffix is slno plus the group index. For example, the
                                ' third drawn row in the second bill gives chkTest_3_1. slno alone
                                ' already makes each suffix unique within one call.
                                chkTest.ID = "chkTest" & "_" & slno & "_" & header
                                ' A hidden result can be selected only by users who may view
                                ' hidden results. For everyone else its checkbox is disabled and
                                ' unchecked, and so is select-all. Each hidden row sets select-all
                                ' again, so the last hidden row drawn decides its disabled state.
                                If rowTest("TSC_RESULTHIDE") = "Y" Then
                                    If AllowVwHide = False Then
                                        chkTest.Disabled = True
                                        chkTest.Checked = False
                                        chkAllTest.Disabled = True
                                    Else
                                        chkTest.Disabled = False
                                        chkTest.Checked = True
                                        chkAllTest.Disabled = False
                                    End If
                                Else
                                    chkTest.Checked = True
                                End If
                                ' These hidden inputs carry the keys needed to print the test:
                                ' sub-code, test code, BMC_SLNO, bill number, BMC_CNT, report
                                ' type, group code, check status and SMC_SLNO. They share the
                                ' checkbox's suffix so each value can be paired with its row.
                                Dim hidpdsubcode As New HtmlInputHidden()
                                hidpdsubcode.ID = "hidpdsubcode_" & slno & "_" & header
                                hidpdsubcode.Value = rowTest("TSC_PDCODESUB").ToString
                                CheckBoxCell.Controls.Add(hidpdsubcode)
                                Dim hidpdcode As New HtmlInputHidden()
                                hidpdcode.ID = "hidpdcode_" & slno & "_" & header
                                hidpdcode.Value = rowTest("PD_CODE").ToString
                                CheckBoxCell.Controls.Add(hidpdcode)
                                Dim hidbmcslno As New HtmlInputHidden()
                                hidbmcslno.ID = "hidbmcslno_" & slno & "_" & header
                                hidbmcslno.Value = rowTest("BMC_SLNO").ToString
                                CheckBoxCell.Controls.Add(hidbmcslno)
                                Dim hidbmno As New HtmlInputHidden()
                                hidbmno.ID = "hidbmno_" & slno & "_" & header
                                hidbmno.Value = rowTest("BM_NO").ToString
                                CheckBoxCell.Controls.Add(hidbmno)
                                Dim hidbmccnt As New HtmlInputHidden()
                                hidbmccnt.ID = "hidbmccnt_" & slno & "_" & header
                                hidbmccnt.Value = rowTest("BMC_CNT").ToString
                                CheckBoxCell.Controls.Add(hidbmccnt)

                                Dim hidreptype As New HtmlInputHidden()
                                hidreptype.ID = "hidreptype_" & slno & "_" & header
                                hidreptype.Value = rowTest("PDC_REPTYPE").ToString
                                CheckBoxCell.Controls.Add(hidreptype)

                                Dim hidpgcode As New HtmlInputHidden()
                                hidpgcode.ID = "hidpgcode_" & slno & "_" & header
                                hidpgcode.Value = rowTest("PG_CODE").ToString
                                CheckBoxCell.Controls.Add(hidpgcode)
                                Dim hidresstat As New HtmlInputHidden()
                                hidresstat.ID = "hidresstat_" & slno & "_" & header
                                hidresstat.Value = rowTest("TSC_CHECKED").ToString
                                CheckBoxCell.Controls.Add(hidresstat)
                                Dim hidSmcslno As New HtmlInputHidden()
                                hidSmcslno.ID = "hidSmcslno_" & slno & "_" & header
                                hidSmcslno.Value = rowTest("SMC_SLNO").ToString
                                CheckBoxCell.Controls.Add(hidSmcslno)

                                ' A print-blocked test shows an icon instead of a checkbox, so it
                                ' cannot be selected. The hidden inputs are still written, and
                                ' select-all is disabled and unchecked. No later row re-checks it,
                                ' because the checked state is never set back to True in the loop.
                                If rowTest("TSC_PRINTED") = "B" Then
                                    Dim DtBlock As DataTable
                                    ' The block record is looked up by the four keys of the test.
                                    ' Only the first returned row is used.
                                    DtBlock = New LabResultBLL().GetPrintBlockDetails(rowTest("BMC_SLNO"), rowTest("BMC_CNT"), rowTest("PD_CODE"), rowTest("TSC_PDCODESUB"))
                                    Dim ImgBlocked As New HtmlImage()
                                    ImgBlocked.Src = "../img/PrintBlock.png"
                                    ImgBlocked.Height = "16"
                                    ImgBlocked.Attributes.Add("class", "imgPrint")
                                    If DtBlock.Rows.Count > 0 Then
                                        ' The block reason and blocking user go into data-
                                        ' attributes on the icon, which has the imgPrint class,
                                        ' for client script to read. Null database values become
                                        ' empty strings.
                                        ImgBlocked.Attributes.Add("data-BlockReason", IIf(IsDBNull(DtBlock.Rows(0)("RBC_REASON")), "", DtBlock.Rows(0)("RBC_REASON")))
                                        ImgBlocked.Attributes.Add("data-BlockUser", IIf(IsDBNull(DtBlock.Rows(0)("BlkUsName")), "", DtBlock.Rows(0)("BlkUsName")))
                                    Else
                                        ' If no block record is found, a fixed message is shown so
                                        ' the icon still explains itself.
                                        ImgBlocked.Attributes.Add("data-BlockReason", "No reason entered while blocking")
                                        ImgBlocked.Attributes.Add("data-BlockUser", "")
                                    End If
                                    ImgBlocked.Attributes.Add("title", "Print Blocked")
                                    CheckBoxCell.Controls.Add(ImgBlocked)
                                    chkAllTest.Disabled = True
                                    chkAllTest.Checked = False
                                Else
                                    CheckBoxCell.Controls.Add(chkTest)
                                End If

                                testRow.Controls.Add(CheckBoxCell)
                                TblTest.Controls.Add(testRow)
                                ' slno goes up only after a row is actually added, so skipped
                                ' provisional tests leave no gaps in the numbering.
                                slno = slno + 1
                            Next

                        End If
                    Next
                    ' TotalCount is one more than the number of rows drawn. For example, three
                    ' drawn rows leave slno at 4.
                    Me.ViewState("TotalCount") = slno
                End If

            Else
                ' An empty result set leaves select-all unchecked. A null DtData skips this
                ' branch, and the checkbox keeps its default unchecked state.
                chkAllTest.Checked = False
            End If
        End If
        ' The table is added even when there is no data, so the page always shows at least the
        ' header row.
        plhtests.Controls.Add(TblTest)
    End Sub


End Class
