' Declares the server-side fields for the result-print page: one protected WithEvents field for
' each HTML control in the markup, plus a few page-level values. ASP.NET fills each control field
' as it builds the control tree, matching the field name to the control's id. Renaming a field
' without changing the markup id leaves that field Nothing. The date, print-setting and
' load-parameter fields last only for one request, since the page is created anew for each
' request.
Imports System.Web.Services

Partial Public Class LR_ResultPrintHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls with a Handles clause, and each
    ''' field's type must match the control type in the markup.
    ''' </summary>
    Protected WithEvents divLoadMessage As Global.System.Web.UI.UpdateProgress
    Protected WithEvents hdnNSCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidScrollHeight As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtFdate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtTdate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents CmbType As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents btnshow As Global.System.Web.UI.HtmlControls.HtmlInputButton
    ''' <summary>
    ''' Hidden inputs post their Value back with the form, so they can carry values between client
    ''' script and the server across postbacks.
    ''' </summary>
    Protected WithEvents hidfromDate As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidtodate As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents chkTimebased As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents DivResultEntry As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents TypeAllButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents TypeIPButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents TypeOPButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents PrioAllButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents PrioNormalButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents PrioEmergButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents PrintAllButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents PrintPendingButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents PrintPrintedButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents VerifAllButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents VerifVerifiedButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents VerifiedPartialButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divNurseStationSel As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtadvbillno As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtAptno As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtadvptname As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtadvsampleno As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtSeriveNo As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents cmbClinic As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents chkNABL As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents chkNonNABL As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents chkShowInterpretation As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents hidType As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidPriority As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    ''' <summary>
    ''' One GenFunction instance is created per page instance and shared by every method of the page
    ''' during a request.
    ''' </summary>
    Private _genFn As New GenFunction
    ''' <summary>
    ''' FromDate and ToDate hold DateTime.MinValue until assigned and are not kept across postbacks.
    ''' </summary>
    Dim FromDate As DateTime
    Dim ToDate As DateTime
    ''' <summary>
    ''' Both settings start at 0, and being Public they can be read from inline expressions in the
    ''' page markup.
    ''' </summary>
    Public _SinglePagePrint As Integer = 0
    Public _DefAllInPrint As Integer = 0

    ''' <summary>
    ''' LoadParam is Nothing until something assigns it.
    ''' </summary>
    Public LoadParam As String

    ''' <summary>
    ''' The constructor body is empty, and the field initializers above still run when an instance
    ''' is created.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
