Option Strict On
Option Explicit On


Partial Public Class LR_ResultPrintHome
    Inherits System.Web.UI.Page

    '''<summary>
    '''hidPrint control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidPrint As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidverification control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidverification As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtpatType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtpatType As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hidPattype control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidPattype As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txthospital control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txthospital As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hidhospital control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidhospital As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtadvipno control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtadvipno As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtMobileNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtMobileNo As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''RptDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RptDetails As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''DivLeftContent control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivLeftContent As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''plhtests control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents plhtests As Global.System.Web.UI.WebControls.PlaceHolder

    '''<summary>
    '''DivRightContent control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivRightContent As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divNoData control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divNoData As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divopbills control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divopbills As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divipbills control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divipbills As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divtotalbills control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divtotalbills As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divhpreq control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divhpreq As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divprintpend control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divprintpend As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divverified control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divverified As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divpartiallyverified control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divpartiallyverified As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divmlc control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divmlc As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hidBillslno control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidBillslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidCallPatientReq control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidCallPatientReq As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidOutsideEntry control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidOutsideEntry As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnDigitalBill control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnDigitalBill As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''btndummy control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btndummy As Global.System.Web.UI.HtmlControls.HtmlInputSubmit

    '''<summary>
    '''btnfilter control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnfilter As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnAdvearch control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnAdvearch As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnEmail control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnEmail As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnChatbotSend control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnChatbotSend As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnCombiendPrint control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnCombiendPrint As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''chkLandscape control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkLandscape As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''lbllandscape control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbllandscape As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''BtnTempPrinting control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents BtnTempPrinting As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnpreview control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnpreview As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnprint control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnprint As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnTempPrint control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnTempPrint As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnprintIndex control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnprintIndex As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnprinted control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnprinted As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''spnopcount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents spnopcount As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''spnmlc control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents spnmlc As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''spnip control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents spnip As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''HPCount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HPCount As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''VVIPCount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents VVIPCount As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''VIPCount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents VIPCount As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblPtNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPtNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblPtName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPtName As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblBillNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblBillNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblDeliverdBy control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDeliverdBy As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtDeliveredTo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtDeliveredTo As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''btnSaveResultDelivery control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnSaveResultDelivery As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnCancel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnCancel As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''hidBmcSlno control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidBmcSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidBmcCnt control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidBmcCnt As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidBmNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidBmNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidpdCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidpdCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidPtNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidPtNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidPgCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidPgCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Hidptname control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hidptname As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidptEmail control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidptEmail As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnTopClick control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnTopClick As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidcallpatient control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidcallpatient As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnWhetherAll control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnWhetherAll As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidBmcSlnoCommon control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidBmcSlnoCommon As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidnPtNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidnPtNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''printupdate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents printupdate As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Profile property.
    '''</summary>
    '''<remarks>
    '''Auto-generated property.
    '''</remarks>
    Protected Shadows ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance property.
    '''</summary>
    '''<remarks>
    '''Auto-generated property.
    '''</remarks>
    Protected Shadows ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property
End Class
