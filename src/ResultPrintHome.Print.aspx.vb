#Region "Namespace"

Imports System.Web.UI
Imports System.Data
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Domain.LabResultBLL

#End Region

Partial Class LR_ResultPrintHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Parses both date boxes as dd/MM/yyyy into FromDate and ToDate. It then reloads the result
    ''' list with the hidden-field selections and the advanced-search fragment from GetFilterData,
    ''' and finally calls LoadTest with an empty argument.
    ''' </summary>
    Protected Sub btnfilter_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnfilter.ServerClick
        _genFn.ConvertToDate(txtFdate.Value, FromDate, "dd/MM/yyyy")
        _genFn.ConvertToDate(txtTdate.Value, ToDate, "dd/MM/yyyy")
        ' An emptied patient-type or hospital box clears its hidden code as well. Otherwise the
        ' code picked earlier would keep filtering the list even though the visible text is gone.
        If txtpatType.Value = "" Then hidPattype.Value = ""
        If txthospital.Value = "" Then hidhospital.Value = ""
        Dim strfilter As String = GetFilterData()
        ' hdnNSCode holds a comma list, and its trailing comma is dropped before passing it on, so
        ' "N1,N2," becomes "N1,N2".
        LoadData(FromDate, ToDate, hidType.Value, hidPriority.Value, hidPrint.Value, hidverification.Value, hidPattype.Value, hidhospital.Value, hdnNSCode.Value.Trim.TrimEnd(","c), strfilter, "")
        LoadTest("")
    End Sub

    ''' <summary>
    ''' Collects the checked, releasable tests into a table, puts it in Session("PrintData") and
    ''' opens the preview page through the client PrintPreview function. Unlike btnprint it changes
    ''' no print status.
    ''' </summary>
    Protected Sub btnpreview_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnpreview.ServerClick
        Try
            Dim tblitem As Table
            ' The tests table is looked up inside the placeholder by ID, so it must have been
            ' rebuilt on this postback for its child controls to be found.
            tblitem = plhtests.FindControl("tblItem")
            Dim drRst As DataRow
            ' btnprint and Resultprinting build the same column layout. The preview page is handed
            ' the table through Session("PrintData"), so these column names must stay in step
            ' across all three.
            Dim DTRst As New DataTable()
            DTRst.Columns.Add("BmcSlno")
            DTRst.Columns.Add("BmcCnt")
            DTRst.Columns.Add("BmNo")
            DTRst.Columns.Add("PdCode")
            DTRst.Columns.Add("PdSubCode")
            DTRst.Columns.Add("REPTYPE")
            DTRst.Columns.Add("PGCODE")
            DTRst.Columns.Add("InterPrint")
            DTRst.Columns.Add("SMC_SLNO")

            ' HeaderTable in ViewState gives the number of header groups. If it is absent, nothing
            ' has been loaded yet, so the user is warned and no table or session value is built.
            Dim dtHead As DataTable = ViewState("HeaderTable")
            If IsNothing(dtHead) Then
                _genFn.RunScript(Me, "ShowError('Warning','No selection found');", False)
                Exit Sub
            End If
            ' Val yields 0 when the stored count is missing or not numeric. In that case the inner
            ' loop never runs, the table stays empty and no preview opens.
            Dim TotNoOfTests As Double = Val(ViewState("TotalCount"))
            ' Control IDs follow the pattern prefix_Cnt_head, with Cnt from 1 and head from 0. For
            ' example, the second test of the first header is chkTest_2_0, and its data sits in
            ' hidbmcslno_2_0 and the matching fields. Every pair is probed, and the null check
            ' skips pairs with no controls.
            For head As Integer = 0 To dtHead.Rows.Count - 1
                For Cnt As Integer = 1 To TotNoOfTests
                    Dim chk As HtmlInputCheckBox
                    Dim chkInterpretation As HtmlInputCheckBox
                    chk = tblitem.FindControl("chkTest_" & Cnt & "_" & head)
                    chkInterpretation = tblitem.FindControl("chkShowInpterpretationInprint_" & Cnt & "_" & head)
                    Dim hidstat As HtmlInputHidden
                    hidstat = tblitem.FindControl("hidresstat_" & Cnt & "_" & head)
                    If Not IsNothing(chk) And Not IsNothing(hidstat) Then
                        ' A checked test whose hidden status is "N" is left out of the selection.
                        If chk.Checked = True AndAlso hidstat.Value <> "N" Then
                            drRst = DTRst.NewRow()
                            ' Each data field is cast straight from FindControl, so it must exist
                            ' beside its checkbox. A missing one throws, the Catch below logs the
                            ' error and no preview opens.
                            drRst("BmcSlno") = CType(tblitem.FindControl("hidbmcslno_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("BmcCnt") = CType(tblitem.FindControl("hidbmccnt_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("BmNo") = CType(tblitem.FindControl("hidbmno_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("PdCode") = CType(tblitem.FindControl("hidpdcode_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("PdSubCode") = CType(tblitem.FindControl("hidpdsubcode_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("REPTYPE") = CType(tblitem.FindControl("hidreptype_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("PGCODE") = CType(tblitem.FindControl("hidpgcode_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("SMC_SLNO") = CType(tblitem.FindControl("hidSmcslno_" & Cnt & "_" & head), HtmlInputHidden).Value
                            ' Interpretation defaults to Y. Only an existing, unchecked per-test
                            ' box turns it to N, so a test without that box prints its
                            ' interpretation.
                            drRst("InterPrint") = "Y"
                            If Not IsNothing(chkInterpretation) AndAlso chkInterpretation.Checked = False Then
                                drRst("InterPrint") = "N"
                            End If
                            DTRst.Rows.Add(drRst)
                        End If
                    End If
                Next
            Next
            Dim strPrint As String = ""
            Dim PrintMode As String = ""
            If chkLandscape.Checked Then
                PrintMode = "L"
            Else
                PrintMode = "P"
            End If
            ' A _SinglePagePrint value of 1 selects the single-page preview; any other value uses
            ' the standard preview page.
            If _SinglePagePrint = 1 Then
                strPrint = "ResultPrintPreviewSingle.aspx?Page=ResultPreview"
            Else
                strPrint = "ResultPrintPreview.aspx?Page=ResultPreview"
            End If

            ' When the list is filtered to already printed results, PrintStat=D is passed to the
            ' preview; otherwise PrintStat=N is passed.
            If hidPrint.Value = "Printed" Then
                strPrint = strPrint & "&PrintStat=D&Mode=" & PrintMode
            Else : strPrint = strPrint & "&PrintStat=N&Mode=" & PrintMode
            End If
            If chkShowInterpretation.Checked Then
                strPrint += "&interprtn=Y"

            Else
                strPrint += "&interprtn=N"
            End If

            If chkNABL.Checked Then
                strPrint += "&NABL=1"
            Else
                strPrint += "&NABL=0"
            End If
            ' The part after # is a URL fragment, so "#toolbar=0" must stay last; anything
            ' appended after it would land in the fragment instead of the query string.
            strPrint = strPrint & "&FromPrint=Y#toolbar=0"

            ' The session value is replaced even when no row was selected, which drops any earlier
            ' selection. The preview opens only when at least one row was gathered.
            Session("PrintData") = DTRst
            If DTRst.Rows.Count > 0 Then
                _genFn.RunScript(Me, "PrintPreview('" + strPrint + "');", True)
            End If
        Catch ex As Exception
            ' Failures are only logged, with the method name and request URL; the user gets no
            ' message.
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds one index row per checked repeater item, holding the bill and patient fields plus the
    ''' date-box text exactly as typed. It stores the rows in Session("IndexData") and opens the
    ''' preview with Page=ResultIndex.
    ''' </summary>
    Protected Sub btnprintIndex_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnprintIndex.ServerClick
        Dim drRst As DataRow
        Dim DTRst As New DataTable()
        DTRst.Columns.Add("FromDate")
        DTRst.Columns.Add("ToDate")
        DTRst.Columns.Add("BmNo")
        DTRst.Columns.Add("BillDate")
        DTRst.Columns.Add("Ptno")
        DTRst.Columns.Add("Name")
        For row As Integer = 0 To RptDetails.Items.Count - 1
            With RptDetails
                ' This cast assumes every repeater item has chkItems. There is no Try here, so a
                ' failure propagates out of the handler.
                Dim chkbox As HtmlInputCheckBox = CType(.Items(row).FindControl("chkItems"), HtmlInputCheckBox)
                If chkbox.Checked = True Then
                    drRst = DTRst.NewRow()
                    drRst("FromDate") = txtFdate.Value
                    drRst("ToDate") = txtTdate.Value
                    drRst("BmNo") = CType(.Items(row).FindControl("hidBillNo"), HtmlInputHidden).Value
                    drRst("BillDate") = CType(.Items(row).FindControl("hidBillDate"), HtmlInputHidden).Value
                    drRst("Ptno") = CType(.Items(row).FindControl("hidPatientNo"), HtmlInputHidden).Value
                    drRst("Name") = CType(.Items(row).FindControl("hidptname"), HtmlInputHidden).Value
                    DTRst.Rows.Add(drRst)
                End If
            End With
        Next
        Dim strPrint As String = "ResultPrintPreview.aspx?Page=ResultIndex"
        If chkNABL.Checked Then
            strPrint += "&NABL=1"
        Else
            strPrint += "&NABL=0"
        End If
        Session("IndexData") = DTRst
        If DTRst.Rows.Count > 0 Then
            _genFn.RunScript(Me, "PrintPreview('" + strPrint + "');", True)
        End If
    End Sub

    ''' <summary>
    ''' Gathers the selection the same way as btnpreview, then marks those results printed through
    ''' UpdatePrintStatus. The preview opens only when that call returns a Boolean True.
    ''' </summary>
    Protected Sub btnprint_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnprint.ServerClick
        Try
            Dim tblitem As Table
            tblitem = plhtests.FindControl("tblItem")
            Dim drRst As DataRow
            Dim DTRst As New DataTable()
            DTRst.Columns.Add("BmcSlno")
            DTRst.Columns.Add("BmcCnt")
            DTRst.Columns.Add("BmNo")
            DTRst.Columns.Add("PdCode")
            DTRst.Columns.Add("PdSubCode")
            DTRst.Columns.Add("REPTYPE")
            DTRst.Columns.Add("PGCODE")
            DTRst.Columns.Add("InterPrint")
            DTRst.Columns.Add("SMC_SLNO")
            Dim dtHead As DataTable = ViewState("HeaderTable")
            If IsNothing(dtHead) Then
                _genFn.RunScript(Me, "ShowError('Warning','No selection found');", False)
                Exit Sub
            End If
            Dim TotNoOfTests As Double = Val(ViewState("TotalCount"))
            For head As Integer = 0 To dtHead.Rows.Count - 1
                For Cnt As Integer = 1 To TotNoOfTests
                    Dim chk As HtmlInputCheckBox
                    Dim chkInterpretation As HtmlInputCheckBox
                    chk = tblitem.FindControl("chkTest_" & Cnt & "_" & head)
                    chkInterpretation = tblitem.FindControl("chkShowInpterpretationInprint_" & Cnt & "_" & head)
                    Dim hidstat As HtmlInputHidden
                    hidstat = tblitem.FindControl("hidresstat_" & Cnt & "_" & head)
                    If Not IsNothing(chk) And Not IsNothing(hidstat) Then
                        If chk.Checked = True And hidstat.Value <> "N" Then
                            drRst = DTRst.NewRow()
                            drRst("BmcSlno") = CType(tblitem.FindControl("hidbmcslno_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("BmcCnt") = CType(tblitem.FindControl("hidbmccnt_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("BmNo") = CType(tblitem.FindControl("hidbmno_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("PdCode") = CType(tblitem.FindControl("hidpdcode_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("PdSubCode") = CType(tblitem.FindControl("hidpdsubcode_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("REPTYPE") = CType(tblitem.FindControl("hidreptype_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("PGCODE") = CType(tblitem.FindControl("hidpgcode_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("SMC_SLNO") = CType(tblitem.FindControl("hidSmcslno_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("InterPrint") = "Y"
                            If Not IsNothing(chkInterpretation) AndAlso chkInterpretation.Checked = False Then
                                drRst("InterPrint") = "N"
                            End If
                            DTRst.Rows.Add(drRst)
                        End If
                    End If
                Next
            Next
            Dim strPrint As String = ""

            If _SinglePagePrint = 1 Then
                ' PrintStat is fixed at Y here, and FromPrint=Y is added only for the standard
                ' preview page.
                strPrint = "ResultPrintPreviewSingle.aspx?Page=ResultPrint&PrintStat=Y"
            Else
                strPrint = "ResultPrintPreview.aspx?Page=ResultPrint&PrintStat=Y&FromPrint=Y"
            End If

            If chkShowInterpretation.Checked Then
                strPrint += "&interprtn=Y"
            Else
                strPrint += "&interprtn=N"
            End If

            If chkNABL.Checked Then
                strPrint += "&NABL=1"
            Else
                strPrint += "&NABL=0"
            End If
            ' The session is filled before the status update, so it holds the rows even if the
            ' update fails and no preview opens.
            Session("PrintData") = DTRst
            If DTRst.Rows.Count > 0 Then
                Dim dview As New DataView(DTRst)
                ' ToTable(True, ...) keeps distinct combinations of the four key columns. Two
                ' selected rows with the same BmcSlno, BmcCnt, PdCode and PdSubCode but a
                ' different PGCODE therefore become one update row.
                Dim dtResult As DataTable = dview.ToTable(True, "BmcSlno", "BmcCnt", "PdCode", "PdSubCode")
                Dim rtnVal As Object = New LabResultBLL().UpdatePrintStatus(dtResult, "Y")
                ' A non-Boolean return, or False, skips the preview without any message.
                If TypeOf rtnVal Is Boolean AndAlso CType(rtnVal, Boolean) Then
                    _genFn.ConvertToDate(txtFdate.Value, FromDate, "dd/MM/yyyy")
                    _genFn.ConvertToDate(txtTdate.Value, ToDate, "dd/MM/yyyy")
                    ' This handler alone passes 'Y' as PrintPreview's second argument.
                    _genFn.RunScript(Me, "PrintPreview('" + strPrint + "','Y');", True)
                End If
            End If
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the list with the advanced-search fragment. Unlike btnfilter it builds the fragment
    ''' before parsing dates, keeps the hidden patient-type and hospital codes even if their boxes
    ''' are empty, and does not call LoadTest.
    ''' </summary>
    Protected Sub btnAdvearch_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdvearch.ServerClick
        Dim strfilter As String = ""
        strfilter = GetFilterData()
        _genFn.ConvertToDate(txtFdate.Value, FromDate, "dd/MM/yyyy")
        _genFn.ConvertToDate(txtTdate.Value, ToDate, "dd/MM/yyyy")
        LoadData(FromDate, ToDate, hidType.Value, hidPriority.Value, hidPrint.Value, hidverification.Value, hidPattype.Value, hidhospital.Value, hdnNSCode.Value.Trim.TrimEnd(","c), strfilter, "")
    End Sub

    ''' <summary>
    ''' Builds a string of AND clauses that the caller appends to its query, or an empty string when
    ''' every advanced box is blank. Single quotes in values are doubled so they stay inside the SQL
    ''' string literal.
    ''' </summary>
    Private Function GetFilterData() As String
        Dim _filtercondition As String = ""
        If txtAptno.Value.Trim.Length > 0 Then
            ' The patient number is normalised by PatientNumberConvert and written back to the
            ' box, so the user sees the converted value after the postback.
            txtAptno.Value = New PatientBLL().PatientNumberConvert(txtAptno.Value.Trim())
        End If
        Dim _patientno As String = txtAptno.Value.Trim
        Dim patientname As String = txtadvptname.Value
        Dim sampleno As String = txtadvsampleno.Value
        If txtadvbillno.Value.Trim.Length > 0 Then
            ' Bill numbers are left-padded with zeros to six characters, so "452" becomes
            ' "000452"; longer values are unchanged. The padded value is written back to the box.
            txtadvbillno.Value = txtadvbillno.Value.PadLeft(6, "0"c)
        End If
        Dim billno As String = txtadvbillno.Value
        Dim ipno As String = txtadvipno.Value
        Dim mobileno As String = txtMobileNo.Value
        Dim _serviceNo As String = txtSeriveNo.Value
        If _patientno.Trim.Length > 0 Then
            ' Patient number, sample, bill and IP numbers use exact equality. Name, mobile and
            ' service number use LIKE with % on both sides for partial matches, and only patient
            ' number, name and service number are upper-cased.
            _filtercondition = _filtercondition & "AND PT_NO = '" & _patientno.ToUpper.Replace("'", "''") & "' "
        End If
        If patientname.Trim.Length > 0 Then
            _filtercondition = _filtercondition & " AND PTC_NAME LIKE '%" & patientname.ToUpper.Replace("'", "''") & "%' "
        End If
        If sampleno.Trim.Length > 0 Then
            _filtercondition = _filtercondition & " AND SMC_SLNO ='" & sampleno.Replace("'", "''") & "' "
        End If
        If billno.Trim.Length > 0 Then
            _filtercondition = _filtercondition & " AND BM_NO = '" & billno.Replace("'", "''") & "' "
        End If
        If ipno.Trim.Length > 0 Then
            _filtercondition = _filtercondition & " AND IP_NO = '" & ipno.Replace("'", "''") & "' "
        End If

        If mobileno.Trim.Length > 0 Then
            ' Mobile and service numbers are trimmed before matching, so surrounding spaces do not
            ' become part of the pattern.
            _filtercondition = _filtercondition & " AND MOBILE  LIKE '%" & mobileno.Trim.Replace("'", "''") & "%' "
        End If
        If _serviceNo.Trim.Length > 0 Then
            _filtercondition = _filtercondition & " AND PTC_SERVNO  LIKE '%" & _serviceNo.Trim.ToUpper.Replace("'", "''") & "%' "
        End If
        Return _filtercondition
    End Function

    Protected Sub btnprinted_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnprinted.ServerClick
        ' Runs the reprint path with PrintStat D.
        Resultprinting("D"c)
    End Sub

    ''' <summary>
    ''' Gathers the selection the same way as btnprint, but logs it through InsertDupPrintLog
    ''' instead of changing print status. The preview opens whatever that call returns, and
    ''' PrintStat goes into the URL unchanged, for example "D" gives
    ''' "...?Page=ResultPrint&amp;PrintStat=D".
    ''' </summary>
    Public Sub Resultprinting(Optional ByVal PrintStat As Char = "D"c)
        Try
            Dim tblitem As Table
            tblitem = plhtests.FindControl("tblItem")
            Dim drRst As DataRow
            Dim DTRst As New DataTable()
            DTRst.Columns.Add("BmcSlno")
            DTRst.Columns.Add("BmcCnt")
            DTRst.Columns.Add("BmNo")
            DTRst.Columns.Add("PdCode")
            DTRst.Columns.Add("PdSubCode")
            DTRst.Columns.Add("REPTYPE")
            DTRst.Columns.Add("PGCODE")
            DTRst.Columns.Add("InterPrint")
            DTRst.Columns.Add("SMC_SLNO")
            Dim dtHead As DataTable = ViewState("HeaderTable")
            If IsNothing(dtHead) Then
                _genFn.RunScript(Me, "ShowError('Warning','No selection found');", False)
                Exit Sub
            End If
            Dim TotNoOfTests As Double = Val(ViewState("TotalCount"))
            For head As Integer = 0 To dtHead.Rows.Count - 1
                For Cnt As Integer = 1 To TotNoOfTests
                    Dim chk As HtmlInputCheckBox
                    Dim chkInterpretation As HtmlInputCheckBox
                    chk = tblitem.FindControl("chkTest_" & Cnt & "_" & head)
                    chkInterpretation = tblitem.FindControl("chkShowInpterpretationInprint_" & Cnt & "_" & head)
                    Dim hidstat As HtmlInputHidden
                    hidstat = tblitem.FindControl("hidresstat_" & Cnt & "_" & head)
                    If Not IsNothing(chk) And Not IsNothing(hidstat) Then
                        If chk.Checked = True And hidstat.Value <> "N" Then
                            drRst = DTRst.NewRow()
                            drRst("BmcSlno") = CType(tblitem.FindControl("hidbmcslno_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("BmcCnt") = CType(tblitem.FindControl("hidbmccnt_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("BmNo") = CType(tblitem.FindControl("hidbmno_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("PdCode") = CType(tblitem.FindControl("hidpdcode_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("PdSubCode") = CType(tblitem.FindControl("hidpdsubcode_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("REPTYPE") = CType(tblitem.FindControl("hidreptype_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("PGCODE") = CType(tblitem.FindControl("hidpgcode_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("SMC_SLNO") = CType(tblitem.FindControl("hidSmcslno_" & Cnt & "_" & head), HtmlInputHidden).Value
                            drRst("InterPrint") = "Y"
                            If Not IsNothing(chkInterpretation) AndAlso chkInterpretation.Checked = False Then
                                drRst("InterPrint") = "N"
                            End If
                            DTRst.Rows.Add(drRst)
                        End If
                    End If
                Next
            Next
            Dim strPrint As String = ""
            If _SinglePagePrint = 1 Then
                strPrint = "ResultPrintPreviewSingle.aspx?Page=ResultPrint&PrintStat=" & PrintStat & ""
            Else
                strPrint = "ResultPrintPreview.aspx?Page=ResultPrint&PrintStat=" & PrintStat & "&FromPrint=Y"
            End If
            If chkShowInterpretation.Checked Then
                strPrint += "&interprtn=Y"
            Else
                strPrint += "&interprtn=N"
            End If

            If chkNABL.Checked Then
                strPrint += "&NABL=1"
            Else
                strPrint += "&NABL=0"
            End If
            Session("PrintData") = DTRst
            If DTRst.Rows.Count > 0 Then
                Dim dview As New DataView(DTRst)
                ' These are the same distinct four-key rows used by btnprint's status update, so a
                ' repeated test is logged once.
                Dim dtResult As DataTable = dview.ToTable(True, "BmcSlno", "BmcCnt", "PdCode", "PdSubCode")
                ' The return value of InsertDupPrintLog is discarded.
                Call New LabResultBLL().InsertDupPrintLog(dtResult, "Y")
                _genFn.RunScript(Me, "PrintPreview('" + strPrint + "');", True)
            End If
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
