Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Domain

Partial Class LR_ResultPrintHome
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Fills the bill list and every count badge for a date range. The page filters and the
    ''' optional advanced search are combined into one DataTable filter expression. That expression
    ''' goes to the data layer and is also applied locally to the returned rows.
    ''' </summary>
    Private Sub LoadData(ByVal FromDate As DateTime, ByVal ToDate As DateTime,
           Optional ByVal Type As String = "", Optional ByVal Priority As String = "", Optional ByVal Print As String = "",
          Optional Verification As String = "", Optional ByVal Pattype As String = "", Optional ByVal Hos As String = "",
          Optional ByVal Pgcode As String = "", Optional ByVal sAdvSearch As String = "", Optional from As String = "")
        Try
            DivRightContent.Visible = True
            DivLeftContent.Visible = True
            divNoData.Visible = False
            ' Clears the test controls from an earlier load, so the right-hand pane never shows
            ' tests from a bill that is no longer listed.
            plhtests.Controls.Clear()
            Dim dtBills As DataTable
            Dim dtMenuData As DataTable
            Dim Filterexpression As String
            Dim Sortstring As String
            Dim bRights As Boolean = False
            _genFn.AddToLogFile("Before Rights", Nothing, "", "")
            ' The user's LR menu rights decide whether VIP and VVIP patients are shown and
            ' counted. The rights come from the HoCode, UserCode and UserName session values.
            dtMenuData = New MenuBLL().GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "LR", "S", "")
            _genFn.AddToLogFile("After Rights", Nothing, "", "")
            If IsNothing(dtMenuData) = False AndAlso dtMenuData.Rows.Count > 0 Then
                ' Having the ALLOW_VVIP_LABRESULT menu entry once is enough to grant VIP
                ' visibility; bRights stays False when the menu table is Nothing or empty.
                Dim menucnt As Integer = dtMenuData.Select("[CMENU_UNIQUEID]='ALLOW_VVIP_LABRESULT'").Count
                If menucnt > 0 Then
                    bRights = True
                End If
            End If
            If Pgcode <> "" Then
                ' Session PgCode is built as a comma-terminated list, so the trailing comma is
                ' dropped before it reaches the data layer.
                Pgcode = Pgcode.TrimEnd(",")
            End If
            ' In time-based mode the text boxes must already carry "dd/MM/yyyy HH:mm". Otherwise
            ' whole days are used, from 00:00 on the first date to 23:59 on the last.
            If chkTimebased.Checked = True Then
                _genFn.ConvertToDate(txtFdate.Value, FromDate, "dd/MM/yyyy HH:mm")
                _genFn.ConvertToDate(txtTdate.Value, ToDate, "dd/MM/yyyy HH:mm")
                ' A zero tick count is treated as a failed conversion. Focus goes to the bad box,
                ' or to the To box when both fail, because it is focused last. Nothing is loaded.
                If FromDate.Ticks = 0 Or ToDate.Ticks = 0 Then
                    _genFn.RunScript(Me, "ShowError('Warning','Please select a valid date time from the date picker');", True)
                    If FromDate.Ticks = 0 Then
                        txtFdate.Focus()
                    End If
                    If ToDate.Ticks = 0 Then
                        txtTdate.Focus()
                    End If
                    Exit Sub
                End If
            Else
                _genFn.ConvertToDate(txtFdate.Value + " 00:00", FromDate, "dd/MM/yyyy HH:mm")
                _genFn.ConvertToDate(txtTdate.Value + " 23:59", ToDate, "dd/MM/yyyy HH:mm")
            End If
            Filterexpression = ""
            ' Urgency is the only sort key, and it is applied to the raw rows. The repeater later
            ' re-sorts its rows by BMD_DATE.
            Sortstring = "[TSC_URGENT]"

            'TYPE FILTER
            Select Case Type
                ' The type clause always comes first, so every later clause can start with AND.
                ' For example, IP, Emergency and Pending give "BMC_IPOP='I' AND TSC_URGENT='H'
                ' AND TSC_PRINTED='N' ".
                Case "All"
                    Filterexpression = Filterexpression & "BMC_IPOP IN ('I','O') "
                Case "IP"
                    Filterexpression = Filterexpression & "BMC_IPOP='I'"
                Case "OP"
                    Filterexpression = Filterexpression & "BMC_IPOP='O'"
                Case Else
                    ' An unrecognised type still yields a clause, one that matches only rows with
                    ' an empty BMC_IPOP.
                    Filterexpression = Filterexpression & "BMC_IPOP=''"
            End Select

            'PRIORITY FILTER
            Select Case Priority
                ' "All" adds nothing. The same holds for the Print and Verification selections, so
                ' any value without a case leaves that column unfiltered.
                Case "All"
                Case "Normal"
                    Filterexpression = Filterexpression & " AND TSC_URGENT='L' "
                Case "Emergency"
                    Filterexpression = Filterexpression & " AND TSC_URGENT='H' "
            End Select

            'PRINT FILTER
            Select Case Print
                Case "All"
                Case "Pending"
                    Filterexpression = Filterexpression & " AND TSC_PRINTED='N' "
                Case "Printed"
                    Filterexpression = Filterexpression & " AND TSC_PRINTED='Y' "
            End Select

            'VERIFY FILTER
            Select Case Verification
                Case "All"
                Case "Verified"
                    ' VERIFY_STATUS appears to hold a count of tests still pending. Zero means
                    ' fully verified, and anything above zero means partial.
                    Filterexpression = Filterexpression & " AND VERIFY_STATUS = 0 "
                Case "Partial"
                    Filterexpression = Filterexpression & " AND VERIFY_STATUS > 0 "
            End Select

            If Pattype <> "" Then
                ' Single quotes are doubled so that a code containing an apostrophe stays inside
                ' its string literal.
                Filterexpression += " AND BMC_PTCODE = '" + Pattype.Replace("'", "''") + "'"
            End If

            If Hos <> "" Then
                Filterexpression += " AND mh_code   ='" + Hos.Replace("'", "''") + "' "
            End If

            If sAdvSearch <> "" Then
                ' The advanced-search text is appended as it is, so it must begin with its own "
                ' AND ".
                Filterexpression += sAdvSearch
            End If

            ' The same filter expression is sent to the data layer along with the lab code, the
            ' PgCode list, the CmbType value and the appointment number. It is then reapplied
            ' below with Select.
            dtBills = New LabResultBLL().GetDataForResultPrint(FromDate, ToDate, Session("LbCode").ToString, Pgcode, CmbType.Value.Trim, Filterexpression, txtAptno.Value.Trim)

            Dim BillColumns() As String = {"CLINIC", "MHC_DESC", "BM_NO", "BMC_SLNO", "BMD_DATE", "PT_NO", "PTC_NAME", "MOBILE", "BMC_IPOP", "PTC_PTTYPE", "TSC_URGENT", "PTC_MLC"}

            If IsNothing(dtBills) = False Then
                ' The raw rows can repeat a bill once per test. They are reduced to one row per
                ' bill further down.
                Dim dr() As DataRow = dtBills.Select(Filterexpression, Sortstring)

                If dr.Count > 0 Then
                    If bRights = True Then
                        ' ToTable(True, BillColumns) keeps only distinct combinations of the bill
                        ' columns, giving one repeater row per bill, newest first. CopyToDataTable
                        ' is safe here because dr is known to be non-empty.
                        RptDetails.DataSource = New DataView(dr.CopyToDataTable).ToTable(True, BillColumns).Select("", "BMD_DATE DESC").CopyToDataTable
                        RptDetails.DataBind()
                    Else
                        ' Without the VIP right, VI and VV patients are dropped before binding.
                        ' The Count check on the next line is there because CopyToDataTable throws
                        ' when the array is empty.
                        Dim drNonVip() As DataRow = dr.CopyToDataTable.Select("[PTC_PTTYPE] NOT IN('VI','VV')")
                        RptDetails.DataSource = If(drNonVip.Count > 0, New DataView(drNonVip.CopyToDataTable).ToTable(True, BillColumns).Select("", "BMD_DATE DESC").CopyToDataTable, New DataTable)
                        RptDetails.DataBind()
                    End If

                    Dim Opcnt, IPCnt, MLCCnt, EMGcnt, VVIPCnt, VIPCnt As Integer
                    ' These counts run over every filtered row, so a bill with several tests
                    ' counts more than once. The IP, OP, MLC and emergency counts also include VIP
                    ' rows even when those rows are hidden from the list.
                    Opcnt = dr.CopyToDataTable.Select("[BMC_IPOP]='O'").Count
                    IPCnt = dr.CopyToDataTable.Select("[BMC_IPOP]='I'").Count
                    MLCCnt = dr.CopyToDataTable.Select("[PTC_MLC]='Y' ").Count
                    EMGcnt = dr.CopyToDataTable.Select("[TSC_URGENT]='H'").Count
                    VVIPCnt = 0
                    VIPCnt = 0

                    ' VIP and VVIP badges stay at 0 unless the user holds the right.
                    If bRights = True Then
                        VVIPCnt = dr.CopyToDataTable.Select("[PTC_PTTYPE]='VV'").Count
                        VIPCnt = dr.CopyToDataTable.Select("[PTC_PTTYPE] = 'VI' ").Count
                    End If

                    spnip.InnerText = IPCnt
                    spnopcount.InnerText = Opcnt
                    spnmlc.InnerText = MLCCnt
                    HPCount.InnerText = EMGcnt
                    VVIPCount.InnerText = VVIPCnt
                    VIPCount.InnerText = VIPCnt

                    Dim TempDt As DataTable = New DataView(dr.CopyToDataTable).ToTable(True, BillColumns)
                    ' When the filter leaves exactly one distinct bill, a client-side click
                    ' selects it automatically. _SinglePagePrint = 1 targets the first table row,
                    ' and any other value targets the first repeater checkbox.
                    If TempDt.Rows.Count = 1 Then
                        If _SinglePagePrint = 1 Then
                            _genFn.RunScript(Me, "$('#tblMasterItems tbody tr:first').click();", True)
                        Else
                            _genFn.RunScript(Me, "$('#DoctorContentPlaceHolder_RptDetails_chkItems_0').click();", True)
                        End If
                    End If
                Else
                    ' With no matches, the list is bound to an empty table and every badge is
                    ' reset to 0. This stops counts from an earlier search from lingering.
                    RptDetails.DataSource = New DataTable
                    RptDetails.DataBind()

                    spnip.InnerText = 0
                    spnopcount.InnerText = 0
                    spnmlc.InnerText = 0
                    HPCount.InnerText = 0
                    VVIPCount.InnerText = 0
                    VIPCount.InnerText = 0
                End If

                'Bill count Display
                Dim opBillCnt As Integer = dtBills.Select("[BMC_IPOP]='O'").Count
                ' The summary boxes count every returned row without the local Select filter. This
                ' gives totals for the whole range next to the filtered list.
                Dim ipBillCnt As Integer = dtBills.Select("[BMC_IPOP]='I'").Count
                Dim totalCnt As Integer = opBillCnt + ipBillCnt
                Dim EmergencyCnt As Integer = dtBills.Select("[TSC_URGENT]='H'").Count
                Dim PrintPendingCnt As Integer = dtBills.Select("[TSC_PRINTED]='N'").Count
                Dim VerifiedCnt As Integer = dtBills.Select("[VERIFY_STATUS] = 0 ").Count
                Dim PartialVerifiedCnt As Integer = dtBills.Select("[VERIFY_STATUS] > 0 ").Count

                Dim mlcBillCnt As Integer = dtBills.Select("[PTC_MLC]='Y' ").Count

                divopbills.InnerText = opBillCnt.ToString
                divipbills.InnerText = ipBillCnt.ToString
                divtotalbills.InnerText = totalCnt.ToString
                divhpreq.InnerText = EmergencyCnt.ToString
                divprintpend.InnerText = PrintPendingCnt.ToString
                divverified.InnerText = VerifiedCnt.ToString
                divpartiallyverified.InnerText = PartialVerifiedCnt.ToString
                divmlc.InnerText = mlcBillCnt.ToString
            End If
        Catch ex As Exception
            ' Any exception ends in one generic message. Controls already updated before the
            ' failure keep their new values.
            _genFn.RunScript(Me, "ShowError('Error','Failed to load ');", True)
        End Try

    End Sub

    ''' <summary>
    ''' Runs a search with the current page filters and empties the test pane, because no bill is
    ''' selected after a fresh search.
    ''' </summary>
    Protected Sub btnshow_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnshow.ServerClick
        ' Only the date parts are parsed here, for the order check. LoadData derives its own
        ' bounds again from the same text boxes.
        _genFn.ConvertToDate(txtFdate.Value, FromDate, "dd/MM/yyyy")
        _genFn.ConvertToDate(txtTdate.Value, ToDate, "dd/MM/yyyy")
        ' A reversed range resets the boxes to yesterday and today and loads nothing.
        If FromDate > ToDate Then
            _genFn.RunScript(Me, "ShowError('Warning','From date should not be greater than To date')", True)
            Me.txtFdate.Value = _genFn.GetDateString(DateTime.Now.AddDays(-1), "dd/MM/yyyy")
            Me.txtTdate.Value = _genFn.GetDateString(DateTime.Now, "dd/MM/yyyy")
        Else
            ' Hidden codes are cleared when their visible text box was emptied, so a stale patient
            ' type or hospital does not keep filtering.
            If Me.txtpatType.Value = "" Then
                hidPattype.Value = ""
            End If
            If Me.txthospital.Value = "" Then
                hidhospital.Value = ""
            End If
            Dim SearchCriteria As String = GetFilterData()
            LoadData(FromDate, ToDate, hidType.Value, hidPriority.Value, hidPrint.Value, hidverification.Value, hidPattype.Value, hidhospital.Value, Session("PgCode"), SearchCriteria, "")
            LoadTest("")
        End If
    End Sub

    ''' <summary>
    ''' Filters the tests of the selected bills by print and verification state and draws them. With
    ''' no bill number, an empty test view is drawn.
    ''' </summary>
    Private Sub LoadTest(Optional ByVal BillNo As String = "")
        Dim StatusFilter As String = ""
        Dim nsCode As String
        Select Case hidPrint.Value
            Case "All"
                ' 'B' counts as not yet printed. It is included under Pending as well as All.
                StatusFilter = StatusFilter & " [TSC_PRINTED]IN ('N','Y','B') "
            Case "Pending"
                StatusFilter = StatusFilter & "  [TSC_PRINTED] IN ('N','B')  "
            Case "Printed"
                StatusFilter = StatusFilter & "  [TSC_PRINTED]='Y' "
        End Select

        Dim PrintOptionVal As String = hidverification.Value
        Select Case PrintOptionVal
            Case "All"
                StatusFilter = StatusFilter & " AND [TSC_CHECKED] IN ('N','Y','O') "
            Case "Verified"
                ' A test counts as verified only when it is both checked and entered ('Y' or 'J').
                ' 'P' and 'O' fall under Partial.
                StatusFilter = StatusFilter & " AND [TSC_CHECKED] = 'Y' AND [TSC_ENTERED] IN ('Y','J') "
            Case "Partial"
                StatusFilter = StatusFilter & " AND [TSC_CHECKED]  IN ('N','P','O') "
        End Select

        ' hdnNSCode is normalised to a quoted list whether its items arrive bare or already
        ' quoted. For example, "'W1',W2," becomes "'W1','W2'".
        nsCode = hdnNSCode.Value.Trim().TrimEnd(",")
        Dim nsCodes() As String = nsCode.Split(","c)
        For i As Integer = 0 To nsCodes.Length - 1
            Dim code As String = nsCodes(i)
            ' Items that are already wrapped have their quotes stripped and doubled quotes undone.
            ' The value can then be requoted without being quoted twice when it is posted back.
            If code.Length >= 2 AndAlso code.StartsWith("'") AndAlso code.EndsWith("'") Then
                code = code.Substring(1, code.Length - 2).Replace("''", "'")
            End If
            nsCodes(i) = "'" + code.Replace("'", "''") + "'"
        Next
        nsCode = String.Join(",", nsCodes)
        ' The normalised list is written back, so the next postback starts from the same form.
        hdnNSCode.Value = nsCode

        If BillNo <> "" Then
            ' Quotes are removed from the sample number instead of escaped, so it can be placed
            ' straight into the data-layer query.
            Dim dt As DataTable = New LabResultBLL().GetTestDataForPrint(BillNo, nsCode, txtadvsampleno.Value.Trim.Replace("'", ""))
            If IsNothing(dt) = False Then
                ' Tests are ordered by TGN_NO. An empty match still reaches DrawSubTest as an
                ' empty table, which clears the pane.
                Dim dr() As DataRow = dt.Select(StatusFilter, "TGN_NO ASC")
                If dr.Count > 0 Then
                    dt = dr.CopyToDataTable
                Else
                    dt = New DataTable
                End If
                DrawSubTest(dt, nsCode)
            End If
        Else
            Dim dt As DataTable = New DataTable
            DrawTest(dt)
        End If
    End Sub

    ''' <summary>
    ''' Collects the checked bill rows and loads their tests. For example, bills 101 and 102 give
    ''' "'101','102'".
    ''' </summary>
    Protected Sub btndummy_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btndummy.ServerClick
        Dim billsno As String = ""
        Dim Patientno As String = ""
        For i As Integer = 0 To RptDetails.Items.Count - 1
            With RptDetails
                If DirectCast(.Items(i).FindControl("chkItems"), System.Web.UI.HtmlControls.HtmlInputCheckBox).Checked = True Then
                    ' Each serial number is escaped and quoted and ends with a comma. The trailing
                    ' comma is trimmed after the loop.
                    billsno = billsno & "'" & DirectCast(.Items(i).FindControl("hidBillSlno"), System.Web.UI.HtmlControls.HtmlInputHidden).Value.Replace("'", "''") & "',"
                    Patientno = Patientno & "'" & DirectCast(.Items(i).FindControl("hidPatientNo"), System.Web.UI.HtmlControls.HtmlInputHidden).Value & "',"
                End If
            End With
        Next
        billsno = billsno.TrimEnd(",")
        ' The selected bills and patients are kept in hidden fields so later requests can reuse
        ' the same selection.
        hidBillslno.Value = billsno
        hidnPtNo.Value = Patientno.TrimEnd(",")
        ' If nothing is checked, the list is empty, so LoadTest draws the empty test view.
        LoadTest(billsno)
    End Sub

End Class
