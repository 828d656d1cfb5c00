Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class labresult_resultprinthome_aspx
        Inherits Global.LR_ResultPrintHome

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/LabResult/ResultPrintHome.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(7) As String
                dependencies(0) = "~/LabResult/ResultPrintHome.aspx"
                dependencies(1) = "~/LabResult/LabResultHome.master"
                dependencies(2) = "~/LabResult/LabResultHome.master.vb"
                dependencies(3) = "~/UIComponents/Alerts.ascx"
                dependencies(4) = "~/UIComponents/Alerts.ascx.vb"
                dependencies(5) = "~/UIComponents/ToolBar.ascx"
                dependencies(6) = "~/UIComponents/ToolBar.ascx.vb"
                dependencies(7) = "~/LabResult/ResultPrintHome.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 7918, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""divLoadStatus"">" & vbCrLf & "                        Processing.. Please Wait...</div>" & vbCrLf & "                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim __ctrl As UpdateProgress = New UpdateProgress()
            Me.divLoadMessage = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            __ctrl.ID = "divLoadMessage"
            __ctrl.AssociatedUpdatePanelID = "printupdate"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnNSCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnNSCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnNSCode"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidScrollHeight() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidScrollHeight = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidScrollHeight"
            __ctrl.ClientIDMode = ClientIDMode.Static
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtFdate() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtFdate = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtFdate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "datepick")
            __ctrl.Name = "txtFDate"
            __ctrl.MaxLength = 16
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 120px; margin-left: 5px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "1")
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtTdate() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtTdate = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtTdate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "datepick")
            __ctrl.Name = "txtTDate"
            __ctrl.MaxLength = 16
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 120px; margin-left: 5px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "B"
            __ctrl.Text = "Bill Date Wise"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "V"
            __ctrl.Text = "Verification Date Wise"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCmbType() As HtmlSelect
            Dim __ctrl As HtmlSelect = New HtmlSelect()
            Me.CmbType = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 10%; margin-left: 2%;")
            __ctrl.ID = "CmbType"
            Dim billDateItem As ListItem = Me.__BuildControl__control4()
            Dim verificationDateItem As ListItem
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(billDateItem)
            verificationDateItem = Me.__BuildControl__control5()
            parser.AddParsedSubObject(verificationDateItem)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnshow() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnshow = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnshow"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.Value = "Show"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidfromDate() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidfromDate = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidfromDate"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidtodate() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidtodate = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidtodate"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkTimebased() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            Me.chkTimebased = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkTimebased"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivResultEntry() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.DivResultEntry = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivResultEntry"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: block; width: 78%; position: absolute; top: 66px;" & vbCrLf & "                left: 10%;")
            Dim fromDateCtl As HtmlInputText
            Dim toDateCtl As HtmlInputText
            Dim typeCtl As HtmlSelect
            Dim showCtl As HtmlInputButton
            Dim fromHiddenCtl As HtmlInputHidden
            Dim toHiddenCtl As HtmlInputHidden
            Dim timeBasedCtl As HtmlInputCheckBox
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <span id="""" class="""" style=""cursor: default; margin-left: 10px; font-size: 12px;" & vbCrLf & "                    padding-left: 30px; font-weight: bold;"">From</span>" & vbCrLf & "                "))
            fromDateCtl = Me.__BuildControltxtFdate()
            parser.AddParsedSubObject(fromDateCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <span id="""" class="""" style=""cursor: default; margin-left: 10px; font-size: 12px;" & vbCrLf & "                    padding-left: 30px; font-weight: bold;"">To</span>" & vbCrLf & "                "))
            toDateCtl = Me.__BuildControltxtTdate()
            parser.AddParsedSubObject(toDateCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            typeCtl = Me.__BuildControlCmbType()
            parser.AddParsedSubObject(typeCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            showCtl = Me.__BuildControlbtnshow()
            parser.AddParsedSubObject(showCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            fromHiddenCtl = Me.__BuildControlhidfromDate()
            parser.AddParsedSubObject(fromHiddenCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            toHiddenCtl = Me.__BuildControlhidtodate()
            parser.AddParsedSubObject(toHiddenCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            timeBasedCtl = Me.__BuildControlchkTimebased()
            parser.AddParsedSubObject(timeBasedCtl)
            parser.AddParsedSubObject(New LiteralControl("<label" & vbCrLf & "                    for=""DoctorContentPlaceHolder_chkTimebased"" style=""margin-left: 5px;"">Include Time</label>" & vbCrLf & "            "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlTypeAllButton() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.TypeAllButton = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "TypeAllButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "All")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "IOButtonLeft")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("All"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlTypeIPButton() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.TypeIPButton = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "TypeIPButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 40px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "DPButtonMiddle")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("IP"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlTypeOPButton() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.TypeOPButton = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "TypeOPButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "OIButtonRight")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("OP"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPrioAllButton() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.PrioAllButton = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "PrioAllButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "All")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "IOButtonLeft")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("All"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPrioNormalButton() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.PrioNormalButton = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "PrioNormalButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 60px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "DPButtonMiddle")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("Normal"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPrioEmergButton() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.PrioEmergButton = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 80px;")
            __ctrl.ID = "PrioEmergButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "OIButtonRight")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("Emergency"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPrintAllButton() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.PrintAllButton = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "PrintAllButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "All")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "IOButtonLeft")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("All"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPrintPendingButton() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.PrintPendingButton = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "PrintPendingButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 60px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "DPButtonMiddle")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("Pending"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPrintPrintedButton() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.PrintPrintedButton = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 80px;")
            __ctrl.ID = "PrintPrintedButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "OIButtonRight")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("Printed"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVerifAllButton() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.VerifAllButton = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "VerifAllButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "All")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "IOButtonLeft")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("All"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVerifVerifiedButton() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.VerifVerifiedButton = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "VerifVerifiedButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 60px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "DPButtonMiddle")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("Verified"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVerifiedPartialButton() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.VerifiedPartialButton = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 80px;")
            __ctrl.ID = "VerifiedPartialButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "In Patient")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "OIButtonRight")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("Partial"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivNurseStationSel() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divNurseStationSel = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divNurseStationSel"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow  divNurseStationSel")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtadvbillno() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtadvbillno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtadvbillno"
            CType(__ctrl, IAttributeAccessor).SetAttribute("pasteable", "true")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AdvContent Search changwdth")
            __ctrl.MaxLength = 6
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Bill# [Alt+1]")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Bill# [Alt+1]")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "1")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onblur", "GetNumber(this,6);")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtAptno() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtAptno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtAptno"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AdvContent Search")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 0px;width:10%")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "2")
            __ctrl.MaxLength = 10
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Patient ID  [Alt+2]")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Patient ID  [Alt+2]")
            CType(__ctrl, IAttributeAccessor).SetAttribute("pasteable", "true")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onblur", "GetNumber(this,10);")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtadvptname() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtadvptname = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtadvptname"
            CType(__ctrl, IAttributeAccessor).SetAttribute("pasteable", "true")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AdvContent Search")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Patient Name  [Alt+3]")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Patient Name  [Alt+3]")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "3")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:15%")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtadvsampleno() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtadvsampleno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtadvsampleno"
            CType(__ctrl, IAttributeAccessor).SetAttribute("pasteable", "true")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AdvContent Search changwdth")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "4")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Sample#  [Alt+4]")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Sample#  [Alt+4]")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtSeriveNo() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtSeriveNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtSeriveNo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("pasteable", "true")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AdvContent Search changwdth")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "5")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Service#  [Alt+5]")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Service#  [Alt+5]")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbClinic() As HtmlSelect
            Dim __ctrl As HtmlSelect = New HtmlSelect()
            Me.cmbClinic = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "cmbClinic"
            __ctrl.Visible = False
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AdvContent Search")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 11%;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkNABL() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            Me.chkNABL = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkNABL"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "nablclass")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkNonNABL() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            Me.chkNonNABL = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkNonNABL"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "nablclass")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkShowInterpretation() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            Me.chkShowInterpretation = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkShowInterpretation"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "chkAllInterpretation")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidType() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidType"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidPriority() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPriority = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPriority"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidPrint() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPrint = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPrint"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidverification() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidverification = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidverification"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtpatType() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtpatType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtpatType"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "serchclass Search")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 25%;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidPattype() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPattype = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPattype"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxthospital() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txthospital = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txthospital"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "serchclass Search")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 25%;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidhospital() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidhospital = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidhospital"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtadvipno() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtadvipno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtadvipno"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AdvContent Search")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "IP No")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onblur", "GetNumber(this,10);")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtMobileNo() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtMobileNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtMobileNo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("pasteable", "true")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AdvContent Search")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Mobile")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkAll"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "CheckAll(this);")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("th")
            __ctrl.TemplateControl = Me
            __ctrl.ID = "tdselhead"
            Dim checkAllCtl As HtmlInputCheckBox
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            checkAllCtl = Me.__BuildControl__control8()
            parser.AddParsedSubObject(checkAllCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("th")
            __ctrl.TemplateControl = Me
            __ctrl.ID = "TdCallPatientHeader"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Tdcallpatient")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As Control)
            Dim selectHeaderCell As HtmlTableCell
            Dim callPatientHeaderCell As HtmlTableCell
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7918, 561, True))
            selectHeaderCell = Me.__BuildControl__control7()
            parser.AddParsedSubObject(selectHeaderCell)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8479, 1266, True))
            callPatientHeaderCell = Me.__BuildControl__control9()
            parser.AddParsedSubObject(callPatientHeaderCell)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9745, 561, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkItems"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "chkClass")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "GetCheckedItems(this);")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.ID = "hidRemarks"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control15
            Return __ctrl
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("PTC_NAME"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            __ctrl.ID = "tddata"
            Dim itemCheckCtl As HtmlInputCheckBox
            Dim remarksCtl As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            itemCheckCtl = Me.__BuildControl__control14()
            parser.AddParsedSubObject(itemCheckCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            remarksCtl = Me.__BuildControl__control15()
            parser.AddParsedSubObject(remarksCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            __ctrl.SetStaticString(0, vbCrLf & "                                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control17
            Return __ctrl
        End Function

        Public Sub __DataBind__control17(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.ID = "hidSlno"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control18
            Return __ctrl
        End Function

        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            Dim serialLiteral As DataBoundLiteralControl = Me.__BuildControl__control17()
            Dim serialCtl As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(serialLiteral)
            serialCtl = Me.__BuildControl__control18()
            parser.AddParsedSubObject(serialCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(5, 4)
            __ctrl.SetStaticString(0, vbCrLf & "                                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                    ")
            __ctrl.SetStaticString(2, vbCrLf & "                                                    ")
            __ctrl.SetStaticString(3, vbCrLf & "                                                    ")
            __ctrl.SetStaticString(4, vbCrLf & "                                                ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control20
            Return __ctrl
        End Function

        Public Sub __DataBind__control20(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(If(Container.DataItem("BMC_IPOP") = "O", "<span class='Legend OP'>OP</span>", If(Container.DataItem("BMC_IPOP") = "I", "<span class='Legend IP'>IP</span>", "")), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, System.Convert.ToString(If(Container.DataItem("PTC_PTTYPE") = "VV", "<img src='../Img/vvip.png' style='float:left;margin-top: 5px;' alt='VVIP' title='VVIP' />", If(Container.DataItem("PTC_PTTYPE") = "VI", "<img src='../Img/vip.png' style='float:left;margin-top: 5px;' alt='VIP' title='VIP' />", "")), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, System.Convert.ToString(If(Container.DataItem("TSC_URGENT") = "H", "<span class='Legend Priority'>HP</span>", ""), CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, System.Convert.ToString(If(Container.DataItem("PTC_MLC") = "Y", "<img src='../Img/mlc.png' style='float:left;margin-top: 5px;' alt='MLC' title='MLC' />", ""), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            Dim legendLiteral As DataBoundLiteralControl = Me.__BuildControl__control20()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(legendLiteral)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            __ctrl.SetStaticString(0, vbCrLf & "                                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control22
            Return __ctrl
        End Function

        Public Sub __DataBind__control22(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("BM_NO"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.ID = "hidBillNo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control23
            Return __ctrl
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("BM_NO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.ID = "hidBillSlno"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control24
            Return __ctrl
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("BMC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "EnableSelection")
            Dim billNoLiteral As DataBoundLiteralControl = Me.__BuildControl__control22()
            Dim billNoCtl As HtmlInputHidden
            Dim billSlnoCtl As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(billNoLiteral)
            billNoCtl = Me.__BuildControl__control23()
            parser.AddParsedSubObject(billNoCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            billSlnoCtl = Me.__BuildControl__control24()
            parser.AddParsedSubObject(billSlnoCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            __ctrl.SetStaticString(0, vbCrLf & "                                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control26
            Return __ctrl
        End Function

        Public Sub __DataBind__control26(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(CDate(Container.DataItem("BMD_DATE")).ToString("dd/MM/yy hh:mm:ss tt", CultureInfo.InvariantCulture), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.ID = "hidBillDate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control27
            Return __ctrl
        End Function

        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("BMD_DATE"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            Dim billDateLiteral As DataBoundLiteralControl = Me.__BuildControl__control26()
            Dim billDateCtl As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(billDateLiteral)
            billDateCtl = Me.__BuildControl__control27()
            parser.AddParsedSubObject(billDateCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            __ctrl.SetStaticString(0, vbCrLf & "                                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control29
            Return __ctrl
        End Function

        Public Sub __DataBind__control29(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("PT_NO"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.ID = "hidPatientNo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control30
            Return __ctrl
        End Function

        Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("PT_NO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "EnableSelection")
            Dim patientNoLiteral As DataBoundLiteralControl = Me.__BuildControl__control29()
            Dim patientNoCtl As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(patientNoLiteral)
            patientNoCtl = Me.__BuildControl__control30()
            parser.AddParsedSubObject(patientNoCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            __ctrl.SetStaticString(0, vbCrLf & "                                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control32
            Return __ctrl
        End Function

        Public Sub __DataBind__control32(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("PTC_NAME"), CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.ID = "hidptname"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control33
            Return __ctrl
        End Function

        Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("PTC_NAME"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "EnableSelection")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "white-space: nowrap;max-width:100px;text-overflow: ellipsis;overflow: hidden;")
            Dim patientNameLiteral As DataBoundLiteralControl = Me.__BuildControl__control32()
            Dim patientNameCtl As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(patientNameLiteral)
            patientNameCtl = Me.__BuildControl__control33()
            parser.AddParsedSubObject(patientNameCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control31
            Return __ctrl
        End Function

        Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlTableCell = CType(sender, HtmlTableCell)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            CType(target, IAttributeAccessor).SetAttribute("title", System.Convert.ToString(Container.DataItem("PTC_NAME"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            __ctrl.ID = "btnCallPat"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "CallPatient(this);")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 30%; height: 13px; margin: 2px;" & vbCrLf & "                                                        margin-left: 9px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Call Patient")
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10306, 295, True))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            __ctrl.ID = "tdItemBtn"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Tdcallpatient")
            Dim callPatientCtl As HtmlGenericControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            callPatientCtl = Me.__BuildControl__control35()
            parser.AddParsedSubObject(callPatientCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            __ctrl.SetStaticString(0, vbCrLf & "                                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control37
            Return __ctrl
        End Function

        Public Sub __DataBind__control37(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("MOBILE"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.ID = "hidMobileNo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control38
            Return __ctrl
        End Function

        Public Sub __DataBinding__control38(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("MOBILE"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", " white-space: normal;")
            Dim mobileLiteral As DataBoundLiteralControl = Me.__BuildControl__control37()
            Dim mobileCtl As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(mobileLiteral)
            mobileCtl = Me.__BuildControl__control38()
            parser.AddParsedSubObject(mobileCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            __ctrl.SetStaticString(0, vbCrLf & "                                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control40
            Return __ctrl
        End Function

        Public Sub __DataBind__control40(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("CLINIC"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            Dim clinicLiteral As DataBoundLiteralControl = Me.__BuildControl__control40()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(clinicLiteral)
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control39
            Return __ctrl
        End Function

        Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlTableCell = CType(sender, HtmlTableCell)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            CType(target, IAttributeAccessor).SetAttribute("title", System.Convert.ToString(Container.DataItem("MHC_DESC"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As HtmlTableCellCollection)
            Dim selectCell As HtmlTableCell = Me.__BuildControl__control13()
            __ctrl.Add(selectCell)
            Dim clinicCell As HtmlTableCell
            Dim serialCell As HtmlTableCell = Me.__BuildControl__control16()
            __ctrl.Add(serialCell)
            Dim legendCell As HtmlTableCell = Me.__BuildControl__control19()
            __ctrl.Add(legendCell)
            Dim billNoCell As HtmlTableCell = Me.__BuildControl__control21()
            __ctrl.Add(billNoCell)
            Dim billDateCell As HtmlTableCell = Me.__BuildControl__control25()
            __ctrl.Add(billDateCell)
            Dim patientNoCell As HtmlTableCell = Me.__BuildControl__control28()
            __ctrl.Add(patientNoCell)
            Dim patientNameCell As HtmlTableCell = Me.__BuildControl__control31()
            __ctrl.Add(patientNameCell)
            Dim callPatientCell As HtmlTableCell = Me.__BuildControl__control34()
            __ctrl.Add(callPatientCell)
            Dim mobileCell As HtmlTableCell = Me.__BuildControl__control36()
            __ctrl.Add(mobileCell)
            clinicCell = Me.__BuildControl__control39()
            __ctrl.Add(clinicCell)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As HtmlTableRow
            Dim __ctrl As HtmlTableRow = New HtmlTableRow()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "trdata"
            Me.__BuildControl__control12(__ctrl.Cells)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim dataRow As HtmlTableRow
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            dataRow = Me.__BuildControl__control11()
            parser.AddParsedSubObject(dataRow)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control41(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </table>" & vbCrLf & "                                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRptDetails() As Repeater
            Dim __ctrl As Repeater = New Repeater()
            Me.RptDetails = __ctrl
            __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control6))
            __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
            __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control41))
            __ctrl.ID = "RptDetails"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivLeftContent() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.DivLeftContent = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivLeftContent"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "InnerHeight")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "overflow-y: hidden; width: 54%;" & vbCrLf & "                                    position: relative; float: left;height:490px;")
            Dim detailsCtl As Repeater
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            detailsCtl = Me.__BuildControlRptDetails()
            parser.AddParsedSubObject(detailsCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlplhtests() As PlaceHolder
            Dim __ctrl As PlaceHolder = New PlaceHolder()
            Me.plhtests = __ctrl
            __ctrl.ID = "plhtests"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivRightContent() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.DivRightContent = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivRightContent"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "InnerHeight")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "overflow:auto; width: 45%;" & vbCrLf & "                                    position: relative; float: right; margin-left: 5px;height:490px;")
            Dim testsCtl As PlaceHolder
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            testsCtl = Me.__BuildControlplhtests()
            parser.AddParsedSubObject(testsCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivNoData() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divNoData = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divNoData"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:98.9%;color: rgb(161, 11, 11);text-align:center;background-color:rgba(243, 243, 243, 0.73);padding:6px;")
            __ctrl.Visible = False
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Please Use Search For showing Data"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivopbills() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divopbills = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount")
            __ctrl.ID = "divopbills"
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        0" & vbCrLf & "                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivipbills() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divipbills = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount")
            __ctrl.ID = "divipbills"
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        0" & vbCrLf & "                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivtotalbills() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divtotalbills = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount")
            __ctrl.ID = "divtotalbills"
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        0" & vbCrLf & "                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivhpreq() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divhpreq = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount")
            __ctrl.ID = "divhpreq"
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        0" & vbCrLf & "                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivprintpend() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divprintpend = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount")
            __ctrl.ID = "divprintpend"
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        0" & vbCrLf & "                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivverified() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divverified = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount")
            __ctrl.ID = "divverified"
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        0" & vbCrLf & "                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivpartiallyverified() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divpartiallyverified = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount")
            __ctrl.ID = "divpartiallyverified"
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        0" & vbCrLf & "                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivmlc() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divmlc = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount")
            __ctrl.ID = "divmlc"
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        0" & vbCrLf & "                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidBillslno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidBillslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidBillslno"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidCallPatientReq() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidCallPatientReq = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidCallPatientReq"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidOutsideEntry() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidOutsideEntry = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidOutsideEntry"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnDigitalBill() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnDigitalBill = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDigitalBill"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtndummy() As HtmlInputSubmit
            Dim __ctrl As HtmlInputSubmit = New HtmlInputSubmit()
            Me.btndummy = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "submit")
            __ctrl.Value = "text"
            __ctrl.ID = "btndummy"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnfilter() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnfilter = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Value = "text"
            __ctrl.ID = "btnfilter"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnAdvearch() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnAdvearch = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Value = "text"
            __ctrl.ID = "btnAdvearch"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnEmail() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnEmail = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnEmail"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton eventclose")
            __ctrl.Value = "Send Mail"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 26px; display:none;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnChatbotSend() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnChatbotSend = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnChatbotSend"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton eventclose")
            __ctrl.Value = " Send Whatsapp "
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 26px;display:none; ")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnCombiendPrint() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnCombiendPrint = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnCombiendPrint"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton eventclose")
            __ctrl.Value = " Combined Print [Alt+B] "
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 26px;" & vbCrLf & "                        margin-top: 3px; margin-right: 2px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "B")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkLandscape() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            Me.chkLandscape = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkLandscape"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;" & vbCrLf & "                        margin-left: 0%;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllbllandscape() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lbllandscape = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("for", "DoctorContentPlaceHolder_chkLandscape")
            __ctrl.ID = "lbllandscape"
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Landscape Mode" & vbCrLf & "                        "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnTempPrinting() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.BtnTempPrinting = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "BtnTempPrinting"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnpreview() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnpreview = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnpreview"
            __ctrl.Value = "Print Preview [Alt+W]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton eventPrintPreview")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 26px;   margin-top: 3px; margin-right: 2px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "W")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnprint() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnprint = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnprint"
            __ctrl.Value = "Print [Alt+P]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton eventPrint")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 26px;  margin-top: 3px; margin-right: 2px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "P")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnTempPrint() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnTempPrint = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnTempPrint"
            __ctrl.Visible = False
            __ctrl.Value = "Print [Alt+P]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 26px;   margin-top: 3px; margin-right: 2px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "P")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnprintIndex() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnprintIndex = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnprintIndex"
            __ctrl.Value = "Print Index [Alt+I]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton eventPrintIndex")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 26px;   margin-top: 3px; margin-right: 2px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "I")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnprinted() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnprinted = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnprinted"
            __ctrl.Value = "Duplicate Print"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 26px;" & vbCrLf & "                         margin-top: 3px; margin-right: 10px; display: none;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlspnopcount() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.spnopcount = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Datacount")
            __ctrl.ID = "spnopcount"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: -23px;" & vbCrLf & "                            margin-left: 5px;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlspnmlc() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.spnmlc = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Datacount")
            __ctrl.ID = "spnmlc"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top:-6px;margin-left:-3px;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlspnip() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.spnip = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Datacount")
            __ctrl.ID = "spnip"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlHPCount() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.HPCount = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Datacount")
            __ctrl.ID = "HPCount"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVVIPCount() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.VVIPCount = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Datacount")
            __ctrl.ID = "VVIPCount"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top:-6px;margin-left:-3px;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVIPCount() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.VIPCount = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Datacount")
            __ctrl.ID = "VIPCount"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top:-6px;margin-left:-3px;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblPtNo() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblPtNo = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblPtNo"
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblPtName() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblPtName = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblPtName"
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblBillNo() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblBillNo = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblBillNo"
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblDeliverdBy() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblDeliverdBy = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblDeliverdBy"
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDeliveredTo() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtDeliveredTo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtDeliveredTo"
            __ctrl.MaxLength = 100
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnSaveResultDelivery() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnSaveResultDelivery = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.ID = "btnSaveResultDelivery"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            __ctrl.Value = "Save"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnCancel() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnCancel = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.ID = "btnCancel"
            __ctrl.Value = "Cancel [Alt+C]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "c")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height:30px;min-width:100px")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidBmcSlno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidBmcSlno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidBmcSlno"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidBmcCnt() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidBmcCnt = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidBmcCnt"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidBmNo() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidBmNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidBmNo"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidpdCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidpdCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidpdCode"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidPtNo() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPtNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPtNo"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidPgCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPgCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPgCode"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlHidptname() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.Hidptname = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "Hidptname"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidptEmail() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidptEmail = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidptEmail"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnTopClick() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnTopClick = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.Value = "N"
            __ctrl.ID = "hdnTopClick"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidcallpatient() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidcallpatient = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidcallpatient"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnWhetherAll() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnWhetherAll = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnWhetherAll"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidBmcSlnoCommon() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidBmcSlnoCommon = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidBmcSlnoCommon"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidnPtNo() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidnPtNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidnPtNo"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("          " & vbCrLf & "            "))
            Dim ctlHdnNSCode As HtmlInputHidden = Me.__BuildControlhdnNSCode()
            parser.AddParsedSubObject(ctlHdnNSCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlHidScrollHeight As HtmlInputHidden = Me.__BuildControlhidScrollHeight()
            parser.AddParsedSubObject(ctlHidScrollHeight)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlDivResultEntry As HtmlGenericControl = Me.__BuildControlDivResultEntry()
            parser.AddParsedSubObject(ctlDivResultEntry)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10601, 431, True))
            Dim ctlTypeAllButton As HtmlGenericControl = Me.__BuildControlTypeAllButton()
            parser.AddParsedSubObject(ctlTypeAllButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim ctlTypeIPButton As HtmlGenericControl = Me.__BuildControlTypeIPButton()
            parser.AddParsedSubObject(ctlTypeIPButton)
            parser.AddParsedSubObject(New LiteralControl(" "))
            Dim ctlTypeOPButton As HtmlGenericControl = Me.__BuildControlTypeOPButton()
            parser.AddParsedSubObject(ctlTypeOPButton)
            parser.AddParsedSubObject(New LiteralControl(" Priority "))
            Dim ctlPrioAllButton As HtmlGenericControl = Me.__BuildControlPrioAllButton()
            parser.AddParsedSubObject(ctlPrioAllButton)
            parser.AddParsedSubObject(New LiteralControl(" "))
            Dim ctlPrioNormalButton As HtmlGenericControl = Me.__BuildControlPrioNormalButton()
            parser.AddParsedSubObject(ctlPrioNormalButton)
            parser.AddParsedSubObject(New LiteralControl(" "))
            Dim ctlPrioEmergButton As HtmlGenericControl = Me.__BuildControlPrioEmergButton()
            parser.AddParsedSubObject(ctlPrioEmergButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        Printed "))
            Dim ctlPrintAllButton As HtmlGenericControl = Me.__BuildControlPrintAllButton()
            parser.AddParsedSubObject(ctlPrintAllButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim ctlPrintPendingButton As HtmlGenericControl = Me.__BuildControlPrintPendingButton()
            parser.AddParsedSubObject(ctlPrintPendingButton)
            parser.AddParsedSubObject(New LiteralControl(" "))
            Dim ctlPrintPrintedButton As HtmlGenericControl = Me.__BuildControlPrintPrintedButton()
            parser.AddParsedSubObject(ctlPrintPrintedButton)
            parser.AddParsedSubObject(New LiteralControl(" Verification" & vbCrLf & "                        "))
            Dim ctlVerifAllButton As HtmlGenericControl = Me.__BuildControlVerifAllButton()
            parser.AddParsedSubObject(ctlVerifAllButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim ctlVerifVerifiedButton As HtmlGenericControl = Me.__BuildControlVerifVerifiedButton()
            parser.AddParsedSubObject(ctlVerifVerifiedButton)
            parser.AddParsedSubObject(New LiteralControl(" "))
            Dim ctlVerifiedPartialButton As HtmlGenericControl = Me.__BuildControlVerifiedPartialButton()
            parser.AddParsedSubObject(ctlVerifiedPartialButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11032, 727, True))
            Dim ctlDivNurseStationSel As HtmlGenericControl = Me.__BuildControldivNurseStationSel()
            parser.AddParsedSubObject(ctlDivNurseStationSel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                      " & vbCrLf & "                             </span>" & vbCrLf & vbCrLf & "                      " & vbCrLf & "                        <br/>" & vbCrLf & "                        "))
            Dim ctlTxtAdvBillNo As HtmlInputText = Me.__BuildControltxtadvbillno()
            parser.AddParsedSubObject(ctlTxtAdvBillNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim ctlTxtAptNo As HtmlInputText = Me.__BuildControltxtAptno()
            parser.AddParsedSubObject(ctlTxtAptNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim ctlTxtAdvPtName As HtmlInputText = Me.__BuildControltxtadvptname()
            parser.AddParsedSubObject(ctlTxtAdvPtName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim ctlTxtAdvSampleNo As HtmlInputText = Me.__BuildControltxtadvsampleno()
            parser.AddParsedSubObject(ctlTxtAdvSampleNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                         "))
            Dim ctlTxtServiceNo As HtmlInputText = Me.__BuildControltxtSeriveNo()
            parser.AddParsedSubObject(ctlTxtServiceNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Dim ctlCmbClinic As HtmlSelect = Me.__BuildControlcmbClinic()
            parser.AddParsedSubObject(ctlCmbClinic)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11759, 1474, True))
            Dim ctlChkNABL As HtmlInputCheckBox = Me.__BuildControlchkNABL()
            parser.AddParsedSubObject(ctlChkNABL)
            parser.AddParsedSubObject(New LiteralControl("<label for=""DoctorContentPlaceHolder_chkNABL"" style=""margin-left: 5px;" & vbCrLf & "                                vertical-align: middle;"">NABL</label>" & vbCrLf & "                        "))
            Dim ctlChkNonNABL As HtmlInputCheckBox = Me.__BuildControlchkNonNABL()
            parser.AddParsedSubObject(ctlChkNonNABL)
            parser.AddParsedSubObject(New LiteralControl("<label for=""DoctorContentPlaceHolder_chkNonNABL"" style=""margin-left: 5px;" & vbCrLf & "                                vertical-align: middle;"">Non-NABL</label>" & vbCrLf & "                         "))
            Dim ctlChkShowInterpretation As HtmlInputCheckBox = Me.__BuildControlchkShowInterpretation()
            parser.AddParsedSubObject(ctlChkShowInterpretation)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13233, 1041, True))
            Dim ctlHidType As HtmlInputHidden = Me.__BuildControlhidType()
            parser.AddParsedSubObject(ctlHidType)
            Dim ctlHidPriority As HtmlInputHidden = Me.__BuildControlhidPriority()
            parser.AddParsedSubObject(ctlHidPriority)
            Dim ctlHidPrint As HtmlInputHidden = Me.__BuildControlhidPrint()
            parser.AddParsedSubObject(ctlHidPrint)
            Dim ctlHidVerification As HtmlInputHidden = Me.__BuildControlhidverification()
            parser.AddParsedSubObject(ctlHidVerification)
            parser.AddParsedSubObject(New LiteralControl("<br /> Patient Type" & vbCrLf & "                                "))
            Dim ctlTxtPatType As HtmlInputText = Me.__BuildControltxtpatType()
            parser.AddParsedSubObject(ctlTxtPatType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim ctlHidPatType As HtmlInputHidden = Me.__BuildControlhidPattype()
            parser.AddParsedSubObject(ctlHidPatType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Hospital" & vbCrLf & "                                "))
            Dim ctlTxtHospital As HtmlInputText = Me.__BuildControltxthospital()
            parser.AddParsedSubObject(ctlTxtHospital)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim ctlHidHospital As HtmlInputHidden = Me.__BuildControlhidhospital()
            parser.AddParsedSubObject(ctlHidHospital)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim ctlTxtAdvIpNo As HtmlInputText = Me.__BuildControltxtadvipno()
            parser.AddParsedSubObject(ctlTxtAdvIpNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim ctlTxtMobileNo As HtmlInputText = Me.__BuildControltxtMobileNo()
            parser.AddParsedSubObject(ctlTxtMobileNo)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14274, 439, True))
            Dim ctlDivLeftContent As HtmlGenericControl = Me.__BuildControlDivLeftContent()
            parser.AddParsedSubObject(ctlDivLeftContent)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim ctlDivRightContent As HtmlGenericControl = Me.__BuildControlDivRightContent()
            parser.AddParsedSubObject(ctlDivRightContent)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                            "))
            Dim ctlDivNoData As HtmlGenericControl = Me.__BuildControldivNoData()
            parser.AddParsedSubObject(ctlDivNoData)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14713, 706, True))
            Dim ctlDivOpBills As HtmlGenericControl = Me.__BuildControldivopbills()
            parser.AddParsedSubObject(ctlDivOpBills)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class='SummaryNote'>" & vbCrLf & "                        OP Bills" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div class='SummaryMain'>" & vbCrLf & "                    "))
            Dim ctlDivIpBills As HtmlGenericControl = Me.__BuildControldivipbills()
            parser.AddParsedSubObject(ctlDivIpBills)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class='SummaryNote'>" & vbCrLf & "                        IP Bills" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div class='SummaryMain'>" & vbCrLf & "                    "))
            Dim ctlDivTotalBills As HtmlGenericControl = Me.__BuildControldivtotalbills()
            parser.AddParsedSubObject(ctlDivTotalBills)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class='SummaryNote'>" & vbCrLf & "                        Total Bills" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div class='SummaryMain'>" & vbCrLf & "                    "))
            Dim ctlDivHpReq As HtmlGenericControl = Me.__BuildControldivhpreq()
            parser.AddParsedSubObject(ctlDivHpReq)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class='SummaryNote'>" & vbCrLf & "                        High Priority" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div class='SummaryMain'>" & vbCrLf & "                    "))
            Dim ctlDivPrintPend As HtmlGenericControl = Me.__BuildControldivprintpend()
            parser.AddParsedSubObject(ctlDivPrintPend)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class='SummaryNote'>" & vbCrLf & "                        Print Pending" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div class='SummaryMain'>" & vbCrLf & "                    "))
            Dim ctlDivVerified As HtmlGenericControl = Me.__BuildControldivverified()
            parser.AddParsedSubObject(ctlDivVerified)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class='SummaryNote'>" & vbCrLf & "                        Verified" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div class='SummaryMain'>" & vbCrLf & "                    "))
            Dim ctlDivPartiallyVerified As HtmlGenericControl = Me.__BuildControldivpartiallyverified()
            parser.AddParsedSubObject(ctlDivPartiallyVerified)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class='SummaryNote'>" & vbCrLf & "                        Partially Verified" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div class='SummaryMain'>" & vbCrLf & "                    "))
            Dim ctlDivMlc As HtmlGenericControl = Me.__BuildControldivmlc()
            parser.AddParsedSubObject(ctlDivMlc)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class='SummaryNote'>" & vbCrLf & "                        MLC" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            <div class=""Clear"">" & vbCrLf & "            </div>" & vbCrLf & "            "))
            Dim ctlHidBillSlno As HtmlInputHidden = Me.__BuildControlhidBillslno()
            parser.AddParsedSubObject(ctlHidBillSlno)
            parser.AddParsedSubObject(New LiteralControl("          " & vbCrLf & "            "))
            Dim ctlHidCallPatientReq As HtmlInputHidden = Me.__BuildControlhidCallPatientReq()
            parser.AddParsedSubObject(ctlHidCallPatientReq)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlHidOutsideEntry As HtmlInputHidden = Me.__BuildControlhidOutsideEntry()
            parser.AddParsedSubObject(ctlHidOutsideEntry)
            parser.AddParsedSubObject(New LiteralControl(" " & vbCrLf & "            "))
            Dim ctlHdnDigitalBill As HtmlInputHidden = Me.__BuildControlhdnDigitalBill()
            parser.AddParsedSubObject(ctlHdnDigitalBill)
            parser.AddParsedSubObject(New LiteralControl("  " & vbCrLf & "                " & vbCrLf & "            "))
            Dim ctlBtnDummy As HtmlInputSubmit = Me.__BuildControlbtndummy()
            parser.AddParsedSubObject(ctlBtnDummy)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnFilter As HtmlInputButton = Me.__BuildControlbtnfilter()
            parser.AddParsedSubObject(ctlBtnFilter)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctlBtnAdvSearch As HtmlInputButton = Me.__BuildControlbtnAdvearch()
            parser.AddParsedSubObject(ctlBtnAdvSearch)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""DivLegendBar"" style=""height: 55px;float:right;"">" & vbCrLf & "                <div id='divBtnContainer' style=""width: 99%;text-align:right;"" >" & vbCrLf & vbCrLf & "                "))
            Dim ctlBtnEmail As HtmlInputButton = Me.__BuildControlbtnEmail()
            parser.AddParsedSubObject(ctlBtnEmail)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim ctlBtnChatbotSend As HtmlInputButton = Me.__BuildControlbtnChatbotSend()
            parser.AddParsedSubObject(ctlBtnChatbotSend)
            parser.AddParsedSubObject(New LiteralControl(" " & vbCrLf & "               " & vbCrLf & "                "))
            Dim ctlBtnCombinedPrint As HtmlInputButton = Me.__BuildControlbtnCombiendPrint()
            parser.AddParsedSubObject(ctlBtnCombinedPrint)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlChkLandscape As HtmlInputCheckBox = Me.__BuildControlchkLandscape()
            parser.AddParsedSubObject(ctlChkLandscape)
            Dim ctlLblLandscape As HtmlGenericControl = Me.__BuildControllbllandscape()
            parser.AddParsedSubObject(ctlLblLandscape)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlBtnTempPrinting As HtmlInputButton = Me.__BuildControlBtnTempPrinting()
            parser.AddParsedSubObject(ctlBtnTempPrinting)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlBtnPreview As HtmlInputButton = Me.__BuildControlbtnpreview()
            parser.AddParsedSubObject(ctlBtnPreview)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlBtnPrint As HtmlInputButton = Me.__BuildControlbtnprint()
            parser.AddParsedSubObject(ctlBtnPrint)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlBtnTempPrint As HtmlInputButton = Me.__BuildControlbtnTempPrint()
            parser.AddParsedSubObject(ctlBtnTempPrint)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                    "))
            Dim ctlBtnPrintIndex As HtmlInputButton = Me.__BuildControlbtnprintIndex()
            parser.AddParsedSubObject(ctlBtnPrintIndex)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlBtnPrinted As HtmlInputButton = Me.__BuildControlbtnprinted()
            parser.AddParsedSubObject(ctlBtnPrinted)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15419, 401, True))
            Dim ctlSpnOpCount As HtmlGenericControl = Me.__BuildControlspnopcount()
            parser.AddParsedSubObject(ctlSpnOpCount)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15820, 345, True))
            Dim ctlSpnMlc As HtmlGenericControl = Me.__BuildControlspnmlc()
            parser.AddParsedSubObject(ctlSpnMlc)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16165, 342, True))
            Dim ctlSpnIp As HtmlGenericControl = Me.__BuildControlspnip()
            parser.AddParsedSubObject(ctlSpnIp)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16507, 410, True))
            Dim ctlHPCount As HtmlGenericControl = Me.__BuildControlHPCount()
            parser.AddParsedSubObject(ctlHPCount)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16917, 371, True))
            Dim ctlVVIPCount As HtmlGenericControl = Me.__BuildControlVVIPCount()
            parser.AddParsedSubObject(ctlVVIPCount)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17288, 338, True))
            Dim ctlVIPCount As HtmlGenericControl = Me.__BuildControlVIPCount()
            parser.AddParsedSubObject(ctlVIPCount)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17626, 2019, True))
            Dim ctlLblPtNo As HtmlGenericControl = Me.__BuildControllblPtNo()
            parser.AddParsedSubObject(ctlLblPtNo)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19645, 260, True))
            Dim ctlLblPtName As HtmlGenericControl = Me.__BuildControllblPtName()
            parser.AddParsedSubObject(ctlLblPtName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                    <tr>" & vbCrLf & "                        <td>" & vbCrLf & "                            Bill#:" & vbCrLf & "                        </td>" & vbCrLf & "                        <td colspan=""3"">" & vbCrLf & "                            "))
            Dim ctlLblBillNo As HtmlGenericControl = Me.__BuildControllblBillNo()
            parser.AddParsedSubObject(ctlLblBillNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                    <tr>" & vbCrLf & "                        <td>" & vbCrLf & "                            Delivered By:" & vbCrLf & "                        </td>" & vbCrLf & "                        <td>" & vbCrLf & "                            "))
            Dim ctlLblDeliveredBy As HtmlGenericControl = Me.__BuildControllblDeliverdBy()
            parser.AddParsedSubObject(ctlLblDeliveredBy)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                    <tr>" & vbCrLf & "                        <td>" & vbCrLf & "                            Delivered To:" & vbCrLf & "                        </td>" & vbCrLf & "                        <td>" & vbCrLf & "                            "))
            Dim ctlTxtDeliveredTo As HtmlInputText = Me.__BuildControltxtDeliveredTo()
            parser.AddParsedSubObject(ctlTxtDeliveredTo)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19905, 287, True))
            Dim ctlBtnSaveResultDelivery As HtmlInputButton = Me.__BuildControlbtnSaveResultDelivery()
            parser.AddParsedSubObject(ctlBtnSaveResultDelivery)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <input type=""button"" class=""NewButton"" id=""btnSaveResultDeliveryTemp"" value=""Save [Alt+S]"" accesskey=""s"" style=""height:30px;min-width:100px"" />" & vbCrLf & "                            "))
            Dim ctlBtnCancel As HtmlInputButton = Me.__BuildControlbtnCancel()
            parser.AddParsedSubObject(ctlBtnCancel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHidBmcSlno As HtmlInputHidden = Me.__BuildControlhidBmcSlno()
            parser.AddParsedSubObject(ctlHidBmcSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHidBmcCnt As HtmlInputHidden = Me.__BuildControlhidBmcCnt()
            parser.AddParsedSubObject(ctlHidBmcCnt)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHidBmNo As HtmlInputHidden = Me.__BuildControlhidBmNo()
            parser.AddParsedSubObject(ctlHidBmNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHidPdCode As HtmlInputHidden = Me.__BuildControlhidpdCode()
            parser.AddParsedSubObject(ctlHidPdCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHidPatientNumber As HtmlInputHidden = Me.__BuildControlhidPtNo()
            parser.AddParsedSubObject(ctlHidPatientNumber)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHidPgCode As HtmlInputHidden = Me.__BuildControlhidPgCode()
            parser.AddParsedSubObject(ctlHidPgCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHidPatientName As HtmlInputHidden = Me.__BuildControlHidptname()
            parser.AddParsedSubObject(ctlHidPatientName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHidPtEmail As HtmlInputHidden = Me.__BuildControlhidptEmail()
            parser.AddParsedSubObject(ctlHidPtEmail)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHdnTopClick As HtmlInputHidden = Me.__BuildControlhdnTopClick()
            parser.AddParsedSubObject(ctlHdnTopClick)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHidCallPatient As HtmlInputHidden = Me.__BuildControlhidcallpatient()
            parser.AddParsedSubObject(ctlHidCallPatient)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHdnWhetherAll As HtmlInputHidden = Me.__BuildControlhdnWhetherAll()
            parser.AddParsedSubObject(ctlHdnWhetherAll)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHidBmcSlnoCommon As HtmlInputHidden = Me.__BuildControlhidBmcSlnoCommon()
            parser.AddParsedSubObject(ctlHidBmcSlnoCommon)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHidNPatientNumber As HtmlInputHidden = Me.__BuildControlhidnPtNo()
            parser.AddParsedSubObject(ctlHidNPatientNumber)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                </table>               " & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As AsyncPostBackTrigger
            Dim __ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            __ctrl.ControlID = "btnSaveResultDelivery"
            __ctrl.EventName = "ServerClick"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As AsyncPostBackTrigger
            Dim __ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            __ctrl.ControlID = "btnChatbotSend"
            __ctrl.EventName = "ServerClick"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As AsyncPostBackTrigger
            Dim __ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            __ctrl.ControlID = "btnEmail"
            __ctrl.EventName = "ServerClick"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control42(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim saveTrigger As AsyncPostBackTrigger = Me.__BuildControl__control43()
            __ctrl.Add(saveTrigger)
            Dim chatbotTrigger As AsyncPostBackTrigger = Me.__BuildControl__control44()
            __ctrl.Add(chatbotTrigger)
            Dim emailTrigger As AsyncPostBackTrigger = Me.__BuildControl__control45()
            __ctrl.Add(emailTrigger)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlprintupdate() As UpdatePanel
            Dim __ctrl As UpdatePanel = New UpdatePanel()
            Me.printupdate = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            __ctrl.ID = "printupdate"
            Me.__BuildControl__control42(__ctrl.Triggers)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            Dim loadMessageCtl As UpdateProgress = Me.__BuildControldivLoadMessage()
            Dim printUpdateCtl As UpdatePanel
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(loadMessageCtl)
            printUpdateCtl = Me.__BuildControlprintupdate()
            parser.AddParsedSubObject(printUpdateCtl)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderContent2))
        End Sub

        Private Sub __RenderContent2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            __w.Write(vbCrLf & "    <div id=""DivConfrm"" style=""display: none"" title=""Block Reason"">" & vbCrLf & "        <b>Reason : </b>&nbsp;<div id=""DivReason"">" & vbCrLf & "        </div>" & vbCrLf & "        <br />" & vbCrLf & "        <b>User : </b>&nbsp;<div id=""Divuser"">" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    ")
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & "    ")
            parameterContainer.Controls(1).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 20192, 2087, True)
            __w.Write(System.Web.HttpUtility.HtmlEncode(Me.Request("InterPretDefault")))
            Me.WriteUTF8ResourceString(__w, 22279, 44710, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As labresult_resultprinthome_aspx)
            __ctrl.MasterPageFile = "~/LabResult/LabResultHome.master"
            Me.InitializeCulture()
            Me.AddContentTemplate("MasterHead", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
            Me.AddContentTemplate("DoctorContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent2)))
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1848805843
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
