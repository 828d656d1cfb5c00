' Builds the lab result print home page: each request checks the session, applies configuration
' and lab parameter settings to show or hide buttons, and rebuilds the procedure-group picker when
' no selection is held. On the first request it uses the user's menu rights to pick the IP/OP type
' filter and which print-state filters are visible, sets default filters and a date range, and
' loads data unless the home format setting is "2". On postbacks it only registers client scripts
' again. The selected procedure groups are kept as a quoted comma list in both hdnNSCode and
' Session("PgCode"). FillProcedures writes this list and also reads it to decide which groups to
' mark. The tests for the selected bill are then loaded, and the print buttons are toggled to
' match hidPrint.
Imports System.Web
Imports System.Web.UI
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Configuration
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Data
Imports System.Linq

Partial Public Class LR_ResultPrintHome
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The master's sample selection panel is hidden on every request, so this page never shows
        ' it.
        _genFn.CheckSession()
        Dim ScColSel As HtmlControls.HtmlGenericControl
        ScColSel = Master.FindControl("DivSampleColSelection")
        ScColSel.Visible = False
        ' A missing setting counts as 0. Only a value of 1 hides the combined print and index
        ' buttons and shifts the landscape checkbox to fill the gap.
        _SinglePagePrint = ConfigurationManager.AppSettings("SinglePageLabeResult")
        If IsNothing(_SinglePagePrint) Then
            _SinglePagePrint = 0
        End If
        If _SinglePagePrint = 1 Then
            btnCombiendPrint.Style.Add("display", "none")
            chkLandscape.Style.Add("margin-left", "-26%")
            btnprintIndex.Style.Add("display", "none")
        End If

        ' Parameters are looked up per hospital and counter. When none are found, the buttons,
        ' hidden fields and service-number box keep their markup defaults.
        Dim ObjLabParam As LABParameterSettingDTO = New LabResultBLL().GetLabParameter(Session("HoCode"), Session("CounterCode"))
        If IsNothing(ObjLabParam) = False Then
            ' "Y" swaps the normal print button for the temporary print button.
            If ObjLabParam.ResltDelInResltPrint = "Y" Then
                btnTempPrint.Visible = True
                btnprint.Visible = False
            End If
            hidcallpatient.Value = ObjLabParam.CallMode
            hidCallPatientReq.Value = ObjLabParam.CallPatient
            hidOutsideEntry.Value = ObjLabParam.OutsideResultEntry
            hdnDigitalBill.Value = ObjLabParam.DigitalBill
            If ObjLabParam.EnableSrvceNosearch = "N" Then
                txtSeriveNo.Visible = False
            Else
                txtSeriveNo.Visible = True
            End If
        End If
        ' The session debug flag changes only when the query parameter is present. Any value other
        ' than "Y" clears it, and an absent parameter leaves the existing flag unchanged.
        If IsNothing(Request("debug")) = False Then
            If Request("debug") = "Y" Then
                Session("Debug") = True
            Else
                Session("Debug") = False
            End If
        End If
        ' A missing setting becomes 0, so the "2" test below fails and data loads by default.
        LoadParam = ConfigurationManager.AppSettings("LabResultLoadHomeFormat")
        If IsNothing(LoadParam) Then LoadParam = 0
        ' This runs before the first-request block. When the hidden field is empty, the
        ' Session("PgCode") value later passed to LoadData is the quoted list FillProcedures has
        ' just built.
        If Len(hdnNSCode.Value) = 0 Then
            FillProcedures()
        End If

        If Not IsPostBack Then
            Dim DtAccess As DataTable
            DtAccess = New MenuBLL().GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "LR", "S", "")
            If IsNothing(DtAccess) = False Then
                Dim rows As Integer = DtAccess.Rows.Count
                If rows > 0 Then
                    ' Each right is detected by counting menu rows with that unique id.
                    Dim cntIP As Integer = DtAccess.[Select]("[CMENU_UNIQUEID]='RESULT_PRINT_IP'").Count()
                    If cntIP > 0 Then
                        hidType.Value = "IP"
                        TypeAllButton.Visible = False
                        TypeOPButton.Visible = False
                        TypeIPButton.Visible = True
                    End If
                    ' OP is checked after IP, so a user with only one right gets just that type.
                    ' The both-rights case below overrides either one: IP and OP together give
                    ' "All" with all three type buttons.
                    Dim CntOP As Integer = DtAccess.[Select]("[CMENU_UNIQUEID]='RESULT_PRINT_OP'").Count()
                    If CntOP > 0 Then
                        hidType.Value = "OP"
                        TypeAllButton.Visible = False
                        TypeOPButton.Visible = True
                        TypeIPButton.Visible = False
                    End If
                    If cntIP > 0 And CntOP > 0 Then
                        hidType.Value = "All"
                        TypeAllButton.Visible = True
                        TypeOPButton.Visible = True
                        TypeIPButton.Visible = True
                    End If
                    ' The duplicate-print right adds the All and Printed filters. Without it, only
                    ' Pending can be chosen.
                    Dim CntDuplicate As Integer = DtAccess.[Select]("[CMENU_UNIQUEID]='DUPLICATE_RESULT_PRINT'").Count()
                    If CntDuplicate > 0 Then
                        PrintAllButton.Visible = True
                        PrintPendingButton.Visible = True
                        PrintPrintedButton.Visible = True
                    Else
                        PrintPendingButton.Visible = True
                        PrintPrintedButton.Visible = False
                        PrintAllButton.Visible = False
                    End If
                Else
                    ' A user with no menu rows gets no type or print-state buttons at all.
                    TypeAllButton.Visible = False
                    TypeOPButton.Visible = False
                    TypeIPButton.Visible = False
                    hidType.Value = ""
                    PrintAllButton.Visible = False
                    PrintPendingButton.Visible = False
                    PrintPrintedButton.Visible = False
                    hidPrint.Value = ""
                End If
            End If

            ' These defaults are applied on every first request after the rights check: pending
            ' prints and all priorities.
            hidPrint.Value = "Pending"
            hidPriority.Value = "All"
            ' A setting of 1 starts the verification filter at "All". Anything else, including a
            ' missing setting, starts it at "Verified".
            _DefAllInPrint = ConfigurationManager.AppSettings("DefaultAllInLabResultPrint")
            If IsNothing(_DefAllInPrint) Then
                _DefAllInPrint = 0
            End If
            If _DefAllInPrint = 1 Then
                hidverification.Value = "All"
            Else
                hidverification.Value = "Verified"
            End If
            _genFn.RunScript(Me, "CheckActive();", True)
            Dim BackDays As Integer = New LabResultBLL().GetLabBackdaysParameter(Session("HoCode"))
            ' For example, with BackDays 7 on 15/03/2024 the range is 08/03/2024 to 15/03/2024.
            ' The invariant culture keeps the slash separators whatever the server culture is.
            txtFdate.Value = DateTime.Now.AddDays(-BackDays).ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            txtTdate.Value = DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            hidfromDate.Value = txtFdate.Value
            hidtodate.Value = txtTdate.Value
            ' The text dates are parsed with the same dd/MM/yyyy pattern they were written with.
            _genFn.ConvertToDate(txtFdate.Value, FromDate, "dd/MM/yyyy")
            _genFn.ConvertToDate(txtTdate.Value, ToDate, "dd/MM/yyyy")

            ' Format "2" skips the initial load and shows the no-data panel in place of both
            ' content areas.
            If LoadParam <> "2" Then
                LoadData(FromDate, ToDate, hidType.Value, hidPriority.Value, hidPrint.Value, hidverification.Value, "", "", Session("PgCode"), "", "")
            Else
                DivRightContent.Visible = False
                DivLeftContent.Visible = False
                divNoData.Visible = True
            End If
        Else
            ' Data is not reloaded here on postback. Only the scripts for pickers, active states
            ' and sizing are registered again.
            _genFn.RunScript(Me, "DatePickers();", False)
            _genFn.RunScript(Me, "CheckActive();", True)
            _genFn.RunScript(Me, "SetHeight();SetInnerHeight();scrolls();SetScroll();", False)
        End If
        ' This runs on every request with the trimmed bill serial held in the hidden field.
        LoadTest(hidBillslno.Value.Trim)
        ' "Printed" shows only the reprint button and "Pending" shows only the normal print
        ' button. "All" leaves the print button styles as they are.
        If hidPrint.Value <> "Pending" Then
            If hidPrint.Value <> "All" Then
                btnprinted.Style.Add("display", "inline")
                btnprint.Style.Add("display", "none")
                btnTempPrint.Style.Add("display", "none")
            End If
        Else
            btnprinted.Style.Add("display", "none")
            btnprint.Style.Add("display", "inline")
        End If
        SetControlFocus()
    End Sub
    ''' <summary>
    ''' Focus is mapped from the SearchSelection query code to a search box, falling back to the
    ''' bill number box. Exceptions are logged and not rethrown.
    ''' </summary>
    Private Sub SetControlFocus()
        Try
            Dim ControlList As String = "BW,PW,PN,SW,WW,SR"
            If IsNothing(Request("SearchSelection")) = False Then
                ' The membership test is a substring check on the comma list. A value that passes
                ' it but matches no Case, such as "WW", leaves focus unset.
                If ControlList.Contains(Request("SearchSelection")) Then
                    Select Case (Request("SearchSelection"))
                        Case "BW"
                            txtadvbillno.Focus()
                        Case "PW"
                            txtAptno.Focus()
                        Case "PN"
                            txtadvptname.Focus()
                        Case "SW"
                            txtadvsampleno.Focus()
                        Case "WW"

                        Case "SR"
                            txtSeriveNo.Focus()
                    End Select
                Else
                    txtadvbillno.Focus()
                End If
            Else
                txtadvbillno.Focus()
            End If
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The hospital list is bound only when rows exist, and errors are logged and shown as a
    ''' generic message.
    ''' </summary>
    Private Sub LoadClinic()
        Try
            Dim dtClinic As DataTable
            Dim ObjBLLLabResult As New LabResultBLL
            dtClinic = ObjBLLLabResult.GetMultiHospitals("")
            If dtClinic.Rows.Count > 0 Then
                cmbClinic.DataSource = dtClinic
                cmbClinic.DataTextField = "MHC_DESC"
                cmbClinic.DataValueField = "MH_CODE"
                cmbClinic.DataBind()

                ' The placeholder is inserted after DataBind so the binding does not clear it, and
                ' it takes index 0 ahead of every hospital.
                cmbClinic.Items.Insert(0, "--Hospital--")
            End If
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Error','Something wrong happens ');", True)
        End Try
    End Sub
    ''' <summary>
    ''' Cells with class Tdcallpatient are shown or hidden on the client according to the
    ''' CallPatient flag. When no parameters are found, no script is registered.
    ''' </summary>
    Private Sub CallPatientVisibility()

        Dim ObjLabParam As LABParameterSettingDTO = New LabResultBLL().GetLabParameter(Session("HoCode"), Session("CounterCode"))
        If IsNothing(ObjLabParam) = False Then
            If ObjLabParam.CallPatient = "Y" Then
                _genFn.RunScript(Me, "$('.Tdcallpatient').show();", True)
            Else
                _genFn.RunScript(Me, "$('.Tdcallpatient').hide();", True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the picker HTML from the procedure groups available to the user, sorted by
    ''' description, and checks those in the stored selection. With the default CalFrm of "N", the
    ''' checked codes are written back as the quoted list.
    ''' </summary>
    Public Sub FillProcedures(Optional CalFrm As Char = "N"c)
        Dim dtLabProcedures As DataTable
        Dim SingleSelect As String = ""
        Dim TrackPGCodes As String
        Dim ObjBLLLabResult As LabResultBLL
        Dim ResourceCount As Integer = 0
        Dim ActiveItem As String = ""
        Dim LiChk As String = ""
        TrackPGCodes = ""
        ObjBLLLabResult = New LabResultBLL
        dtLabProcedures = ObjBLLLabResult.GetProcedureGroups("LR", Session("UserCode"))
        ' The session value is copied into the hidden field first, so a selection stored earlier
        ' in the session decides which groups are checked.
        If Not IsNothing(Session("PgCode")) Then
            hdnNSCode.Value = Session("PgCode")
        End If
        If dtLabProcedures.Rows.Count > 0 Then
            ' The runat attributes inside this string are plain text in InnerHtml and have no
            ' server-side effect. The ids ChkAll, btnNurseOk and btnNurseClose are for client
            ' script.
            SingleSelect = "<ul style='padding:0px;margin-top:0px;min-width:230px !important'><span style='line-height: 18px;margin-left:0px;width:100%;box-sizing:border-box;margin-top: 0px;' class='DocSelTitle'><input type='checkbox' id='ChkAll' runat='server' style='float: left;margin-right: 19px;left:6px;top:2px'/>Change Procedure Groups</span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);opacity: unset;width: 14px;background: rgb(211, 71, 27);top:6px; height: 14px;padding:3px;margin-right: 0px;margin-top:18px;'>"
            SingleSelect = SingleSelect + "<div style='width:100%;box-sizing:border-box;max-height:265px;margin-bottom:5px;overflow-y:auto'>"
            For Each dr As DataRow In dtLabProcedures.[Select]("", "PGC_DESC")
                If hdnNSCode.Value <> "" Then
                    ' The stored list is quoted, so each code is matched with its quotes and a
                    ' code that appears inside another selected code is not checked.
                    If hdnNSCode.Value.Contains("'" & dr.Item("PG_CODE").ToString() & "'") Then
                        LiChk = " class='Active' "
                        ActiveItem = " checked='checked' "
                        TrackPGCodes = TrackPGCodes & dr.Item("PG_CODE") & ","
                    Else
                        LiChk = ""
                        ActiveItem = ""
                    End If
                Else
                    ' When no selection is stored, every group is checked and tracked.
                    LiChk = " class='Active' "
                    ActiveItem = " checked='checked' "
                    TrackPGCodes = TrackPGCodes & dr.Item("PG_CODE") & ","
                End If
                ' The counter gives each checkbox a distinct id, chkProcedure1 to chkProcedureN,
                ' in sort order.
                ResourceCount = ResourceCount + 1
                SingleSelect = SingleSelect + "<li data-Nscode=" & dr.Item("PG_CODE") & "><a style='width:100% !important;box-sizing:border-box;height:30px;' href='#' " & LiChk & "><input type='checkbox' " & ActiveItem & " id=chkProcedure" & ResourceCount.ToString() & " style='float: left;margin-right: 19px;top: 3px;'/>" & Trim(StrConv(Trim(dr.Item("PGC_DESC")), vbProperCase)) & "</a></li>"
            Next
            SingleSelect = SingleSelect & "</ul>"
            SingleSelect = SingleSelect + "<div style='width:100%;box-sizing:border-box;text-align:center;background-color: #f1f1f1;'>"
            SingleSelect = SingleSelect + "<input type='button' class='NewButton' id='btnNurseOk' value='OK' runat='server' style='width: 55px;margin-left: 0px !important;margin-top: 5px;margin-bottom: 5px;'/>"
            SingleSelect = SingleSelect + "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
            SingleSelect = SingleSelect + "</div>"
            divNurseStationSel.InnerHtml = SingleSelect
            ' The session briefly holds the unquoted list. When CalFrm is "N", it is replaced
            ' below by the quoted form.
            Session("PgCode") = TrackPGCodes.Trim.TrimEnd(","c)
        Else
            ' With no groups, the picker is emptied and hidden. TrackPGCodes stays empty, so with
            ' CalFrm "N" both stored values become "''".
            divNurseStationSel.InnerHtml = ""
            _genFn.RunScript(Me, "$('#divNurseStationSel').hide();", True)
        End If
        If CalFrm = "N" Then
            TrackPGCodes = TrackPGCodes.TrimEnd(","c)
            ' For example, tracked codes "A1,B2," become "A1,B2" and then "'A1','B2'". This quoted
            ' form is what the quoted Contains test above expects on the next build.
            Session("PgCode") = "'" & TrackPGCodes.Trim.Replace(",", "','").TrimEnd(","c) & "'"
            hdnNSCode.Value = "'" & TrackPGCodes.Trim.Replace(",", "','").TrimEnd(","c) & "'"
        End If
    End Sub

End Class
