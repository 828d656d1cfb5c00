' The page lets a user tick test results in a grid built under plhtests, where each cell's
' controls are named like "chkTest_3_1" (test i, header row cnt), then record their delivery and
' print them, or print them together as one preview. The selection loops rely on header rows in
' ViewState("HeaderTable") and a test count in ViewState("TotalCount"). Selected rows are passed
' on through Session("PrintData"). btnTempPrint fills and opens the delivery dialog, and
' btnSaveResultDelivery then saves from that dialog. CallPatient is a page web method that returns
' one-letter or two-letter status codes.
Imports System.Web
Imports System.Web.Services
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Partial Public Class LR_ResultPrintHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Fills the delivery dialog from the header rows and opens it through the SetDialog script. A
    ''' missing table and an empty table get the same warning and also re-show the repeater's
    ''' select-all checkbox.
    ''' </summary>
    Protected Sub btnTempPrint_ServerClick(sender As Object, e As EventArgs) Handles btnTempPrint.ServerClick
        Try
            Dim Dt As DataTable = ViewState("HeaderTable")
            If IsNothing(Dt) Then
                _genFn.RunScript(Me, "ShowError('Warning','No data selected for print ');", True)
                _genFn.RunScript(Me, "$('#ContentPlaceHolder1_RptDetails_chkAll').show();", True)
                Exit Sub
            End If
            If Dt.Rows.Count <= 0 Then
                _genFn.RunScript(Me, "ShowError('Warning','No data selected for print ');", True)
                _genFn.RunScript(Me, "$('#ContentPlaceHolder1_RptDetails_chkAll').show();", True)
                Exit Sub
            End If

            ' The header labels are filled from the first header row only: lblPtNo with PT_NO,
            ' lblPtName with PTC_NAME. Only PT_NO is checked for DBNull.
            lblPtNo.InnerText = IIf(IsDBNull(Dt.Rows(0)("PT_NO")), "", (Dt.Rows(0)("PT_NO")))
            lblPtName.InnerText = (Dt.Rows(0)("PTC_NAME"))
            lblBillNo.InnerText = (Dt.Rows(0)("BM_NO"))
            ' The dialog shows the session's UserName, while the delivery records saved later
            ' store Session("UserCode").
            lblDeliverdBy.InnerText = Session("UserName")

            ' SetDialog is registered only after every label is filled, so an exception while
            ' reading a header column shows the error message instead of the dialog.
            _genFn.RunScript(Me, "SetDialog();", True)
        Catch ex As Exception
            ' The log entry joins the current method name, the exception message and the request's
            ' raw URL.
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Error','Error on printing ');", True)
        End Try
    End Sub

    Protected Sub BtnTempPrinting_ServerClick(sender As Object, e As EventArgs) Handles BtnTempPrinting.ServerClick
        ' Passes mode character "D" to Resultprinting; the save handler passes "Y" once delivery
        ' and print status are recorded.
        Resultprinting("D"c)
    End Sub

    ''' <summary>
    ''' Collects the ticked, printable result cells and saves their delivery status. It then marks
    ''' the distinct results as printed and finally prints with mode "Y". Each step runs only if the
    ''' one before it succeeded.
    ''' </summary>
    Protected Sub btnSaveResultDelivery_ServerClick(sender As Object, e As EventArgs) Handles btnSaveResultDelivery.ServerClick
        Try
            Dim Status As Boolean
            Dim ObjLabResult As LabResultBLL
            Dim ResultDeliveryList As List(Of ResultDelivery)
            Dim Item As ResultDelivery
            Dim Row As DataRow
            Dim Dt As DataTable
            Dim chk As UI.HtmlControls.HtmlInputCheckBox
            Dim hidstat As UI.HtmlControls.HtmlInputHidden
            Dim dv As DataView
            Dim tblItem As Table
            Dim TotNoOfTests As Double
            Dim ResultDt As DataTable
            Dim ReadyResults As ReadyToDeliverResults
            Dim uniquedata As DataTable
            Dim Result As Object
            ' This is the first statement, so SetDialog is emitted on every path, including the
            ' early exits below.
            _genFn.RunScript(Me, "SetDialog()", True)
            ' The value is trimmed first, so a recipient made only of spaces is rejected like an
            ' empty one.
            If txtDeliveredTo.Value.Trim.Length <= 0 Then
                _genFn.RunScript(Me, "ShowError('Warning','Please enter delivered to.');", True)
                txtDeliveredTo.Focus()
                Exit Sub
            End If

            ' This table holds the selected cells for printing and becomes Session("PrintData").
            ' It has every column of the combined-print table except PTNO.
            ResultDt = New DataTable
            ResultDt.Columns.Add("BmcSlno")
            ResultDt.Columns.Add("BmcCnt")
            ResultDt.Columns.Add("BmNo")
            ResultDt.Columns.Add("PdCode")
            ResultDt.Columns.Add("PdSubCode")
            ResultDt.Columns.Add("REPTYPE")
            ResultDt.Columns.Add("PGCODE")
            ResultDt.Columns.Add("SMC_SLNO")

            ObjLabResult = New LabResultBLL
            ResultDeliveryList = New List(Of ResultDelivery)
            ReadyResults = New ReadyToDeliverResults
            Status = False

            ' The cell controls are nested in tblItem, so they are looked up through the table
            ' rather than the page.
            tblItem = DirectCast(plhtests.FindControl("tblItem"), Table)
            Dt = ViewState("HeaderTable")
            If IsNothing(Dt) = True Then
                _genFn.RunScript(Me, "ShowError('Warning','No data selected for print ');", True)
                _genFn.RunScript(Me, "$('#ContentPlaceHolder1_RptDetails_chkAll').show();", True)
                Exit Sub
            End If
            ' Val gives 0 when TotalCount is missing, so the inner loop then never runs. With 2
            ' header rows and TotalCount 3, the loops probe six cells, chkTest_1_0 through
            ' chkTest_3_1.
            TotNoOfTests = Val(ViewState("TotalCount"))
            For cnt As Integer = 0 To Dt.Rows.Count - 1
                For i As Integer = 1 To TotNoOfTests
                    chk = DirectCast(tblItem.FindControl("chkTest_" & i & "_" & cnt), UI.HtmlControls.HtmlInputCheckBox)

                    hidstat = DirectCast(tblItem.FindControl("hidresstat_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden)
                    ' A cell that lacks its checkbox or status field is skipped, so grid rows with
                    ' fewer tests than TotalCount are tolerated.
                    If Not IsNothing(chk) And Not IsNothing(hidstat) Then
                        ' A status of "N" excludes the cell even when it is ticked.
                        If chk.Checked AndAlso hidstat.Value <> "N" Then
                            Item = New ResultDelivery
                            Item.BMCSlno = DirectCast(tblItem.FindControl("hidbmcslno_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Item.BMCcnt = DirectCast(tblItem.FindControl("hidbmccnt_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Item.PGcode = DirectCast(tblItem.FindControl("hidpgcode_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Item.PDcodeSub = DirectCast(tblItem.FindControl("hidpdsubcode_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Item.PDcode = DirectCast(tblItem.FindControl("hidpdcode_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            ' Every item carries the same user, recipient and server timestamp,
                            ' plus the fixed codes "I" and "LAB".
                            Item.DeliveredBy = Session("UserCode")
                            Item.DeliveredTo = txtDeliveredTo.Value.Trim
                            Item.DeliveredTime = Date.Now
                            Item.TSCtransmode = "I"
                            Item.TSCtype = "LAB"
                            ResultDeliveryList.Add(Item)
                            ' The print row reads the same hidden fields again. It also adds BmNo,
                            ' REPTYPE and SMC_SLNO, which the delivery item does not carry.
                            Row = ResultDt.NewRow
                            Row("BmcSlno") = DirectCast(tblItem.FindControl("hidbmcslno_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Row("BmcCnt") = DirectCast(tblItem.FindControl("hidbmccnt_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Row("BmNo") = DirectCast(tblItem.FindControl("hidbmno_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Row("PdCode") = DirectCast(tblItem.FindControl("hidpdcode_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Row("PdSubCode") = DirectCast(tblItem.FindControl("hidpdsubcode_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Row("REPTYPE") = DirectCast(tblItem.FindControl("hidreptype_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Row("PGCODE") = DirectCast(tblItem.FindControl("hidpgcode_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Row("SMC_SLNO") = DirectCast(tblItem.FindControl("hidSmcslno_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value

                            ResultDt.Rows.Add(Row)
                        End If
                    End If
                Next
            Next
            ReadyResults.ListItems = ResultDeliveryList
            ' The update is called even when nothing was selected and the list is empty.
            Status = ObjLabResult.UpdateResultDeliveryStatus(ReadyResults, "Y"c, "N"c)
            If Status Then
                ' PrintData is replaced only after the delivery update succeeds, and before the
                ' row-count check.
                Session("PrintData") = ResultDt
                If ResultDt.Rows.Count > 0 Then
                    dv = New DataView(ResultDt)
                    ' The distinct rows are taken over the four key columns. For example, two
                    ' selected rows that differ only in REPTYPE or PGCODE become one row for the
                    ' print-status update.
                    uniquedata = dv.ToTable(True, "BmcSlno", "BmcCnt", "PdCode", "PdSubCode")
                    Result = New LabResultBLL().UpdatePrintStatus(uniquedata, "Y")
                    ' Result is an Object. Only a Boolean True goes on to close the dialog and
                    ' print, and a non-Boolean result shows the failure message.
                    If TypeOf (Result) Is Boolean Then
                        If Result Then
                            _genFn.RunScript(Me, " $('#DivReportDelivery').dialog('close');", True)
                            txtDeliveredTo.Value = ""

                            ' The dialog-close script is registered and the recipient field is
                            ' cleared before printing begins.
                            Resultprinting("Y"c)
                        End If
                    Else
                        _genFn.RunScript(Me, "ShowError('Error','Failed to update print status on printing ');", True)
                    End If
                End If
            Else
                _genFn.RunScript(Me, "ShowError('Error','Error on result delivery marking on printing ');", True)
            End If

        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Error','Something wrong happens ');", True)
        End Try

    End Sub

    <WebMethod()>
    Public Shared Function CallPatient(Ptid As String, Billslno As String) As String
        Try
            If IsNothing(System.Web.HttpContext.Current.Session("UserCode")) Then
                Return "E"

            End If
            Dim Hocode As String = System.Web.HttpContext.Current.Session("HoCode")
            Dim dtRooms As DataTable
            dtRooms = New LabResultBLL().GetRoomsforlabResult(Hocode)
            If dtRooms.Rows.Count <= 0 Then
                Return "NO"
            End If

            ' Only the first returned room is used; any other rows are ignored.
            Dim TRN_SLNO As Object = dtRooms.Rows(0)("TRN_SLNO")
            Dim Savestatus As Boolean = New LabResultBLL().TV_SavePatient(Ptid, Billslno, TRN_SLNO)
            If Savestatus Then
                Return "S"
            Else
                Return "F"
            End If

        Catch ex As Exception
            Return "F"
        End Try
    End Function


    ''' <summary>
    ''' Builds the same kind of selection table as the save handler, with an extra PTNO column, but
    ''' records no delivery. It marks the distinct results as printed and then opens the combined
    ''' preview.
    ''' </summary>
    Protected Sub btnCombiendPrint_ServerClick(sender As Object, e As EventArgs) Handles btnCombiendPrint.ServerClick
        Try
            Dim Drow As DataRow
            Dim HeaderDt As DataTable
            Dim Url As String
            Dim Mode As String
            Dim PrntDt As DataTable
            Dim tblItem As Table
            Dim TotNoOfTests As Double
            Dim chk As UI.HtmlControls.HtmlInputCheckBox
            Dim hidstat As UI.HtmlControls.HtmlInputHidden
            tblItem = DirectCast(plhtests.FindControl("tblItem"), Table)

            PrntDt = New DataTable
            PrntDt.Columns.Add("BmcSlno")
            PrntDt.Columns.Add("BmcCnt")
            PrntDt.Columns.Add("BmNo")
            PrntDt.Columns.Add("PdCode")
            PrntDt.Columns.Add("PdSubCode")
            PrntDt.Columns.Add("REPTYPE")
            PrntDt.Columns.Add("PGCODE")
            PrntDt.Columns.Add("PTNO")
            PrntDt.Columns.Add("SMC_SLNO")

            HeaderDt = ViewState("HeaderTable")
            If IsNothing(HeaderDt) Then
                ' Unlike the other warnings, this call passes False as the last argument to
                ' RunScript.
                _genFn.RunScript(Me, "ShowError('Warning','No selection found');", False)
                Exit Sub
            End If
            TotNoOfTests = Val(ViewState("TotalCount"))
            For cnt As Integer = 0 To HeaderDt.Rows.Count - 1
                For i As Integer = 1 To TotNoOfTests

                    chk = DirectCast(tblItem.FindControl("chkTest_" & i & "_" & cnt), UI.HtmlControls.HtmlInputCheckBox)

                    hidstat = DirectCast(tblItem.FindControl("hidresstat_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden)

                    If Not IsNothing(chk) And Not IsNothing(hidstat) Then
                        If chk.Checked And hidstat.Value <> "N" Then
                            Drow = PrntDt.NewRow
                            Drow("BmcSlno") = DirectCast(tblItem.FindControl("hidbmcslno_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Drow("BmcCnt") = DirectCast(tblItem.FindControl("hidbmccnt_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Drow("BmNo") = DirectCast(tblItem.FindControl("hidbmno_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Drow("PdCode") = DirectCast(tblItem.FindControl("hidpdcode_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Drow("PdSubCode") = DirectCast(tblItem.FindControl("hidpdsubcode_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Drow("REPTYPE") = DirectCast(tblItem.FindControl("hidreptype_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Drow("PGCODE") = DirectCast(tblItem.FindControl("hidpgcode_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Drow("PTNO") = DirectCast(tblItem.FindControl("hidptno_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            Drow("SMC_SLNO") = DirectCast(tblItem.FindControl("hidSmcslno_" & i & "_" & cnt), UI.HtmlControls.HtmlInputHidden).Value
                            PrntDt.Rows.Add(Drow)
                        End If
                    End If
                Next
            Next

            ' Landscape gives Mode "L" and anything else gives "P". With landscape and NABL both
            ' ticked, the URL ends "&Mode=L&NABL=1".
            Mode = ""
            If chkLandscape.Checked Then
                Mode = "L"
            Else
                Mode = "P"
            End If
            Url = "ResultPrintPreview.aspx?Page=CombinedPrint&PrintStat=Y&FromPrint=Y&Mode=" & Mode
            If chkNABL.Checked Then
                Url = Url & "&NABL=1"
            Else
                Url = Url & "&NABL=0"
            End If

            ' PrintData is set even when no cell was selected, so it can hold an empty table.
            Session("PrintData") = PrntDt

            Dim uniquedata As DataTable
            Dim dv As DataView
            Dim Result As Object
            If PrntDt.Rows.Count > 0 Then
                dv = New DataView(PrntDt)
                uniquedata = dv.ToTable(True, "BmcSlno", "BmcCnt", "PdCode", "PdSubCode")
                Result = New LabResultBLL().UpdatePrintStatus(uniquedata, "Y")
                If TypeOf (Result) Is Boolean Then
                    If Result Then
                        ' Both date boxes are converted with the dd/MM/yyyy format into FromDate
                        ' and ToDate before the preview script is registered.
                        _genFn.ConvertToDate(txtFdate.Value, FromDate, "dd/MM/yyyy")
                        _genFn.ConvertToDate(txtTdate.Value, ToDate, "dd/MM/yyyy")
                        ' The preview opens only when the print-status update returns Boolean
                        ' True; otherwise no message is shown.
                        _genFn.RunScript(Me, "PrintPreview('" & Url & "');", True)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Exceptions here are only logged, with no message registered for the user.
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Adjusts the repeater's columns as rows bind. In single-page mode the selection column is
    ''' hidden in both the header and the data rows, and each data row gets a ClickTr click handler.
    ''' When hidCallPatientReq is "N", the call-patient header and the per-row button cells are
    ''' hidden.
    ''' </summary>
    Protected Sub RptDetails_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles RptDetails.ItemDataBound
        Try
            If e.Item.ItemType = ListItemType.Header Then
                If _SinglePagePrint = 1 Then
                    Dim tdselect As HtmlTableCell = DirectCast(e.Item.FindControl("tdselhead"), HtmlTableCell)
                    tdselect.Style.Add("display", "none")

                End If
                If hidCallPatientReq.Value = "N" Then
                    Dim TdCallPatientHeader As HtmlTableCell = DirectCast(e.Item.FindControl("TdCallPatientHeader"), HtmlTableCell)
                    TdCallPatientHeader.Style.Add("display", "none")
                End If
            End If
            ' Header and data rows are handled in separate branches, so each hidden column
            ' disappears from the header and from every item or alternating item alike.
            If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
                If _SinglePagePrint = 1 Then
                    Dim tddata As HtmlTableCell = DirectCast(e.Item.FindControl("tddata"), HtmlTableCell)
                    tddata.Style.Add("display", "none")
                    Dim trdata As HtmlTableRow = DirectCast(e.Item.FindControl("trdata"), HtmlTableRow)
                    ' The handler is added only in single-page mode, when the row's selection cell
                    ' is hidden.
                    trdata.Attributes.Add("onclick", "ClickTr(this);")
                End If

                If hidCallPatientReq.Value = "N" Then
                    Dim tdItemBtn As HtmlTableCell = DirectCast(e.Item.FindControl("tdItemBtn"), HtmlTableCell)
                    tdItemBtn.Style.Add("display", "none")
                End If
            End If
        Catch ex As Exception
            ' A missing named cell in the template raises an exception that is logged here, and
            ' the rest of that row's adjustments are skipped.
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
End Class
