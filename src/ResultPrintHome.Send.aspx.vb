Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Public Class LR_ResultPrintHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Sends a result notice for each selected bill through the chatbot URL. It gathers the checked
    ''' rows plus the row matching hidBmcSlnoCommon, looks up each bill's contact details and tests,
    ''' then issues one GET request per row with the test codes and line numbers encrypted.
    ''' </summary>
    Protected Sub btnChatbotSend_ServerClick(sender As Object, e As EventArgs) Handles btnChatbotSend.ServerClick
        Try
            ' Quotes are stripped first, then each comma becomes "','" for a quoted list. For
            ' example "P1,P2" becomes "P1','P2".
            hidnPtNo.Value = hidnPtNo.Value.Replace("'", "")
            Dim sPatientNo As String = hidnPtNo.Value.Trim.Replace(",", "','")
            Dim objBilling As New BillingBLL
            Dim sbuHoCode As String = ""
            Dim sMobileNo As String = ""
            Dim sReceiverName As String = ""
            Dim sUrl As String = ""
            Dim sPdCode As String = ""
            Dim sBmcSlno As String = ""
            Dim sResponse As String = ""
            If sPatientNo.Trim.Length > 0 Then
                Dim objPat As New PatientBLL
                Dim dt As DataTable
                dt = objPat.GetPatientById(sPatientNo, "", "", "", "")
                ' When no patient matches, the handler ends here without any message.
                If dt.Rows.Count > 0 Then

                    Dim dtBill As DataTable
                    dtBill = New DataTable
                    dtBill.Columns.Add("BmcSlno")
                    dtBill.Columns.Add("MobileNo")
                    dtBill.Columns.Add("BmNo")
                    dtBill.Columns.Add("ptno")

                    For Each rptItem As RepeaterItem In RptDetails.Items
                        If CType(rptItem.FindControl("chkItems"), HtmlInputCheckBox).Checked = True Then
                            Dim drNewRows As DataRow
                            drNewRows = dtBill.NewRow()
                            drNewRows("BmcSlno") = CType(rptItem.FindControl("hidBillSlno"), HtmlInputHidden).Value
                            drNewRows("MobileNo") = CType(rptItem.FindControl("hidMobileNo"), HtmlInputHidden).Value
                            drNewRows("BmNo") = CType(rptItem.FindControl("hidBillNo"), HtmlInputHidden).Value
                            drNewRows("ptno") = CType(rptItem.FindControl("hidPatientNo"), HtmlInputHidden).Value
                            dtBill.Rows.Add(drNewRows)
                            dtBill.AcceptChanges()
                        ElseIf hidBmcSlnoCommon.Value = CType(rptItem.FindControl("hidBillSlno"), HtmlInputHidden).Value.Trim Then
                            Dim drNewRows As DataRow
                            drNewRows = dtBill.NewRow()
                            drNewRows("BmcSlno") = CType(rptItem.FindControl("hidBillSlno"), HtmlInputHidden).Value
                            drNewRows("MobileNo") = CType(rptItem.FindControl("hidMobileNo"), HtmlInputHidden).Value
                            drNewRows("BmNo") = CType(rptItem.FindControl("hidBillNo"), HtmlInputHidden).Value
                            drNewRows("ptno") = CType(rptItem.FindControl("hidPatientNo"), HtmlInputHidden).Value
                            dtBill.Rows.Add(drNewRows)
                            dtBill.AcceptChanges()
                        End If
                    Next
                    If dtBill.Rows.Count > 0 Then
                        ' The host and chatbot URL come from the first settings row and are reused
                        ' for every bill. This assumes at least one settings row is returned.
                        Dim dt_mobappsettings As DataTable = New PortalUserBLL().GetMobAppSettings()
                        Dim sHost As String = dt_mobappsettings.Rows(0).Item("MSC_HOSTIPADDRESS").ToString()
                        Dim sURLPath As String = dt_mobappsettings.Rows(0).Item("msc_chatbotSendURL").ToString()
                        Dim dtPatientdetails As DataTable
                        If dtBill.Rows.Count > 0 Then
                            For intCnt As Integer = 0 To dtBill.Rows.Count - 1

                                ' These values are reset per bill so that a failed or DBNull
                                ' lookup cannot carry the previous bill's contact details into
                                ' this request.
                                sbuHoCode = ""
                                sMobileNo = ""
                                sReceiverName = ""
                                dtPatientdetails = objBilling.GetPatientDetailsFromBillno(CStr(dtBill.Rows(intCnt).Item("ptno")), dtBill.Rows(intCnt).Item("BmNo").ToString(), dtBill.Rows(intCnt).Item("MobileNo").ToString())
                                If IsNothing(dtPatientdetails) = False AndAlso dtPatientdetails.Rows.Count > 0 Then
                                    If IsDBNull(dtPatientdetails.Rows(0).Item("MH_CODE")) = False Then
                                        sbuHoCode = CStr(dtPatientdetails.Rows(0).Item("MH_CODE"))
                                    End If
                                    If IsDBNull(dtPatientdetails.Rows(0).Item("BMC_MOBILENO")) = False Then
                                        sMobileNo = CStr(dtPatientdetails.Rows(0).Item("BMC_MOBILENO"))
                                    End If
                                    If IsDBNull(dtPatientdetails.Rows(0).Item("ptc_name")) = False Then
                                        sReceiverName = CStr(dtPatientdetails.Rows(0).Item("ptc_name"))
                                    End If
                                End If
                                Dim dtpattest As DataTable
                                sPatientNo = CStr(dtBill.Rows(intCnt).Item("ptno"))
                                ' The HoCode found for this bill is passed on to select its test
                                ' rows.
                                dtpattest = New PortalUserBLL().GetLabBillDetailsChatbot(dtBill.Rows(intCnt).Item("BmNo").ToString(), CStr(dtBill.Rows(intCnt).Item("ptno")), "", sbuHoCode, "", "", "", "")
                                sPdCode = ""
                                sBmcSlno = ""
                                If IsNothing(dtpattest) = False Then
                                    If dtpattest.Rows.Count > 0 Then
                                        ' Codes are joined with commas in row order. Two rows with
                                        ' PD_CODE A1 and B2 give "A1,B2", and BMC_SLNO values are
                                        ' joined the same way, so both lists stay aligned by
                                        ' position.
                                        For Each drrows As DataRow In dtpattest.Rows
                                            If sPdCode <> "" Then
                                                sPdCode = CStr(sPdCode & "," & drrows("PD_CODE"))
                                            Else
                                                sPdCode = CStr(drrows("PD_CODE"))
                                            End If
                                            If sBmcSlno <> "" Then
                                                sBmcSlno = CStr(sBmcSlno & "," & drrows("BMC_SLNO"))
                                            Else
                                                sBmcSlno = CStr(drrows("BMC_SLNO"))
                                            End If
                                        Next
                                    End If
                                    ' Only the test-code and line-number lists go through
                                    ' GetEncriptData with "A"; every value, encrypted or plain, is
                                    ' URL-encoded before joining.
                                    sUrl = sURLPath & "?AuthId=YOUR_AUTH_ID&Mobileno=" & System.Web.HttpUtility.UrlEncode(sMobileNo) & "&receivername=" & System.Web.HttpUtility.UrlEncode(sReceiverName) & "&HoCode=" & System.Web.HttpUtility.UrlEncode(sbuHoCode) & "&ptno=" & System.Web.HttpUtility.UrlEncode(sPatientNo) & "&sUrlpath=" & System.Web.HttpUtility.UrlEncode(sHost) & "&Pdcode=" & System.Web.HttpUtility.UrlEncode(_genFn.GetEncriptData(sPdCode, "A")) & "&BmcSlno=" & System.Web.HttpUtility.UrlEncode(_genFn.GetEncriptData(sBmcSlno, "A"))
                                    ' The logged copy replaces the AuthId pair with AuthId=***, so
                                    ' the request is recorded without that value.
                                    _genFn.AddToLogFile(sUrl.Replace("AuthId=YOUR_AUTH_ID", "AuthId=***"), Nothing, "", "")
                                    If _genFn.SendRequest(sUrl, "", "GET", sResponse, Nothing) = True Then
                                        ' An info message shows only for this exact response text.
                                        ' Other responses and failed requests show nothing, and
                                        ' the loop moves on to the next bill.
                                        If sResponse = "Message Sent Successfully" Then
                                            _genFn.RunScript(Me, "ShowError('Info','Message Sent Successfully');", False)
                                        End If
                                    End If

                                Else
                                    ' A Nothing test table stops the loop with a warning. Requests
                                    ' already sent for earlier bills are not undone.
                                    _genFn.RunScript(Me, "ShowError('Warning','Must Select A Result.');$('#rptDetails_chkMail_0').focus();", True)
                                    Exit Sub
                                End If
                            Next
                        End If
                    Else
                        _genFn.RunScript(Me, "ShowError('Warning','Must Select A Result.');$('#RptTestStatusMainList_chkSelect_0').focus();", True)
                        Exit Sub
                    End If
                End If
            Else
                _genFn.RunScript(Me, "ShowError('Warning','Patient Number Not Fount In the Bill');", False)
            End If

        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Error','Something wrong happens ');", True)
        End Try
    End Sub

    ''' <summary>
    ''' For each checked row, fetches the lab detail rows and adds one row per test to a table
    ''' stored in Session("PrintData"). It then checks the stored email addresses and registers a
    ''' client SentEmail call for each patient.
    ''' </summary>
    Protected Sub btnEmail_ServerClick(sender As Object, e As EventArgs) Handles btnEmail.ServerClick
        Try
            hidnPtNo.Value = hidnPtNo.Value.Replace("'", "")
            Dim sPatientNo As String = hidnPtNo.Value.Trim.Replace(",", "','")
            Dim sMailedPtNo As String
            Dim sBillNos As String = ""
            If sPatientNo.Trim.Length > 0 Then
                Dim objPat As New PatientBLL
                Dim dt As DataTable
                dt = objPat.GetPatientById(sPatientNo, "", "", "", "")
                If dt.Rows.Count > 0 Then

                    Dim dtBill As DataTable
                    dtBill = New DataTable
                    dtBill.Columns.Add("BmcSlno")
                    dtBill.Columns.Add("BmcCnt")
                    dtBill.Columns.Add("BmNo")
                    dtBill.Columns.Add("PdCode")
                    dtBill.Columns.Add("PdSubCode")
                    dtBill.Columns.Add("RepType")
                    dtBill.Columns.Add("PgCode")
                    dtBill.Columns.Add("PTC_EMAIL")
                    dtBill.Columns.Add("PT_NO")
                    For Each rptItem As RepeaterItem In RptDetails.Items
                        If CType(rptItem.FindControl("chkItems"), HtmlInputCheckBox).Checked = True Then
                            Dim drNewRows As DataRow
                            Dim dtLabDetailsForEmail As DataTable
                            drNewRows = dtBill.NewRow()
                            dtLabDetailsForEmail = New PortalUserBLL().GetLabDetailsForEmail(CType(rptItem.FindControl("hidBillSlno"), HtmlInputHidden).Value, CType(rptItem.FindControl("hidPatientNo"), HtmlInputHidden).Value)
                            If dtLabDetailsForEmail.Rows.Count > 0 Then
                                For i As Integer = 0 To dtLabDetailsForEmail.Rows.Count - 1
                                    drNewRows("BmcSlno") = CType(rptItem.FindControl("hidBillSlno"), HtmlInputHidden).Value
                                    drNewRows("BmcCnt") = dtLabDetailsForEmail.Rows(i).Item("Bmc_Cnt").ToString()
                                    drNewRows("BmNo") = CType(rptItem.FindControl("hidBillNo"), HtmlInputHidden).Value
                                    drNewRows("PdCode") = dtLabDetailsForEmail.Rows(i).Item("Pd_Code").ToString()
                                    drNewRows("PdSubCode") = dtLabDetailsForEmail.Rows(i).Item("Tsc_Pdcodesub").ToString()
                                    drNewRows("RepType") = dtLabDetailsForEmail.Rows(i).Item("Pdc_Testreptype").ToString()
                                    drNewRows("PgCode") = dtLabDetailsForEmail.Rows(i).Item("PGC_DESC").ToString()
                                    ' The email is copied as-is and may be DBNull; it is checked
                                    ' further down.
                                    drNewRows("PTC_EMAIL") = dtLabDetailsForEmail.Rows(i).Item("bmc_email")
                                    drNewRows("PT_NO") = CType(rptItem.FindControl("hidPatientNo"), HtmlInputHidden).Value
                                    ' One DataRow object is reused and never attached to the
                                    ' table. Adding its ItemArray appends a copy of the current
                                    ' values, so each detail row becomes a separate table row.
                                    dtBill.Rows.Add(drNewRows.ItemArray)
                                    dtBill.AcceptChanges()
                                Next
                            End If
                        End If
                    Next
                    If dtBill.Rows.Count > 0 Then
                        ' The session is replaced before any email check, so it holds the rows
                        ' even when a warning stops the send.
                        Session("PrintData") = dtBill
                        If dtBill.Rows.Count > 1 Then
                            For intCnt As Integer = 0 To dtBill.Rows.Count - 1
                                ' Bill numbers are joined in row order and duplicates are kept, so
                                ' rows from bills B1, B1 and B2 give "B1,B1,B2".
                                If Trim(sBillNos) <> "" Then
                                    sBillNos = sBillNos & "," & dtBill.Rows(intCnt).Item("BmNo").ToString
                                Else
                                    sBillNos = sBillNos & dtBill.Rows(intCnt).Item("BmNo").ToString
                                End If

                                ' The first row with no email, or with one that fails
                                ' IsValidEmailFormat, warns and exits the whole handler.
                                If IsDBNull(dtBill.Rows(intCnt).Item("PTC_EMAIL")) = True Then
                                    _genFn.RunScript(Me, "ShowError('Warning','No Email Address is Given Against Patient');", False)
                                    Exit Sub
                                Else
                                    If IsValidEmailFormat(CStr(dtBill.Rows(intCnt).Item("PTC_EMAIL"))) = False Then
                                        _genFn.RunScript(Me, "ShowError('Warning','Not a Valid  Email Address is Given Against Patient');", False)
                                        Exit Sub
                                    End If
                                End If
                                ' SentEmail is registered once for each run of consecutive rows
                                ' with the same patient. Rows for P1, P1, P2 give two calls, but a
                                ' patient who reappears after another patient gets a second call.
                                If sMailedPtNo <> dtBill.Rows(intCnt).Item("pt_no").ToString Then
                                    ' JavaScriptStringEncode escapes the patient number so it can
                                    ' sit inside the quoted script argument.
                                    _genFn.RunScript(Me, "SentEmail('" & System.Web.HttpUtility.JavaScriptStringEncode(dtBill.Rows(intCnt).Item("pt_no").ToString) & "');", True)
                                    sMailedPtNo = dtBill.Rows(intCnt).Item("pt_no").ToString
                                End If
                            Next
                        Else
                            ' With exactly one row, only that row is checked, and the bill list is
                            ' taken from hidBmNo instead of the table.
                            If IsDBNull(dtBill.Rows(0).Item("PTC_EMAIL")) = True Then
                                _genFn.RunScript(Me, "ShowError('Warning','No Email Address is Given Against Patient');", False)
                                Exit Sub
                            Else
                                If IsValidEmailFormat(CStr(dtBill.Rows(0).Item("PTC_EMAIL"))) = False Then
                                    _genFn.RunScript(Me, "ShowError('Warning','Not A Valid  Email Address is Given Against Patient');", False)
                                    Exit Sub
                                End If
                            End If
                            sBillNos = hidBmNo.Value.Trim
                            _genFn.RunScript(Me, "SentEmail('" & System.Web.HttpUtility.JavaScriptStringEncode(dtBill.Rows(0).Item("pt_no").ToString) & "');", True)
                        End If
                    Else
                        _genFn.RunScript(Me, "ShowError('Warning','Result Not Found');$('#rptDetails_chkItems_0').focus();", True)
                        Exit Sub
                    End If
                Else
                    _genFn.RunScript(Me, "ShowError('Warning','Patient Number Not Fount In the Bill');", False)
                End If
            Else
                _genFn.RunScript(Me, "ShowError('Warning','Patient Number Not Fount In the Bill');", False)
            End If

        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Error','Something wrong happens ');", True)
        End Try
    End Sub

    Public Function IsValidEmailFormat(s As String) As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(s, "^([0-9a-zA-Z]([-\.\w]*[0-9a-zA-Z])*@([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,9})$")
    End Function

End Class
