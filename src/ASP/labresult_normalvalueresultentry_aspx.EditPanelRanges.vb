Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
Partial Public Class labresult_normalvalueresultentry_aspx
    Inherits Global.LabResult_NormalValueResultEntry

    ''' <summary>
    ''' Builds the controls of the result-entry edit area: method and technician inputs, remarks and
    ''' advice boxes, hidden value fields, the panic and normal range display with its status
    ''' labels, and two toolbar images. Every builder creates one control, stores it in the page
    ''' field of the same name so page code can reach it, sets its ID and any attributes, and
    ''' returns it. Container builders, such as the one for divResultCalcStatus, call the leaf
    ''' builders and add the results between literal markup through IParserAccessor, and the pieces
    ''' render in the order they are added. Several containers start with Visible set to False,
    ''' which keeps them and everything inside them out of the HTML until page code turns them on.
    ''' Where a theme skin is applied, it comes before the ID and style settings, so those values
    ''' win over the skin.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkDefaultMethod() As CheckBox
        Dim result As CheckBox
        Dim ctrl As New CheckBox()
        chkDefaultMethod = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ' Unlike the HTML checkboxes below, this is a server CheckBox, and with Visible set to
        ' False it produces no markup, so the user cannot see or tick it until page code sets
        ' Visible to True.
        ctrl.Visible = False
        ctrl.CssClass = "clsUpdateResult"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click here to set method as Default for this procedure")
        ctrl.ID = "chkDefaultMethod"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the normal-value box as a plain HTML input, so page code reads and writes its text
    ''' through the Value property.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtNormal() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtNormal = ctrl
        ctrl.TemplateControl = Me
        ' Browsers do not submit disabled fields, so this box is display-only and nothing in it
        ' reaches the server on postback; script or page code must clear Disabled before it can
        ' take input.
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsUpdateResult")
        ' The width is relative to the containing element, so in a 250px cell the box is 140px
        ' wide.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 56%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtNormal"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the interpretation icon as a plain image; an img element submits nothing, so clicking
    ''' it does something only through client script.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlancInter() As HtmlImage
        Dim result As HtmlImage
        Dim ctrl As New HtmlImage()
        ancInter = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "ancInter"
        ' This source has no leading ~ or slash, so the browser resolves it against the folder of
        ' the page URL, unlike the ../-based paths of the two toolbar images at the end of this
        ' file.
        ctrl.Src = "Img/Interpretation.png"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Interpretation")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton clsUpdateResult")
        ' The inline display:none keeps the icon in the HTML but hidden, so script can reveal it
        ' without a postback; Visible set to False would leave it out of the page instead.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; margin-top: 0px;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the lab technician list with no items; entries must be added by page code before it
    ''' renders, or it shows as an empty list.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlcmblabTechnician() As DropDownList
        Dim result As DropDownList
        Dim ctrl As New DropDownList()
        cmblabTechnician = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ' Enabled set to False renders the list disabled, so the browser neither lets the user
        ' change it nor posts its selection until it is enabled again.
        ctrl.Enabled = False
        ctrl.CssClass = "Mandatory BtnAdd clsUpdateResult"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 59%;")
        ctrl.ID = "cmblabTechnician"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the provisional-result checkbox that DivProResult places before its caption.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkPreResult() As HtmlInputCheckBox
        Dim result As HtmlInputCheckBox
        Dim ctrl As New HtmlInputCheckBox()
        chkPreResult = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsUpdateResult")
        ctrl.ID = "chkPreResult"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Wraps the provisional-result checkbox and its caption; because the wrapper starts with
    ''' Visible set to False, neither the box nor the caption reaches the browser until page code
    ''' shows it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivProResult() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        DivProResult = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivProResult"
        ctrl.Visible = False
        Dim preResultCheck As HtmlInputCheckBox
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        preResultCheck = __BuildControlchkPreResult()
        parser.AddParsedSubObject(preResultCheck)
        ' The label points at the checkbox by the literal id chkPreResult, so clicking the caption
        ' toggles the box only while the rendered client id is exactly that; a naming container
        ' that prefixes the id would break the link.
        parser.AddParsedSubObject(New LiteralControl("<label" & vbCrLf & "                                            for=""chkPreResult""><b style=""margin-left:3px"">Provisional&nbsp;Result</b></label>"))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds a second checkbox; no caption or wrapper is added for it here.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkHideResult() As HtmlInputCheckBox
        Dim result As HtmlInputCheckBox
        Dim ctrl As New HtmlInputCheckBox()
        chkHideResult = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsUpdateResult")
        ctrl.ID = "chkHideResult"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the remarks box as a textarea that the user can resize only vertically.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtRemarks() As HtmlTextArea
        Dim result As HtmlTextArea
        Dim ctrl As New HtmlTextArea()
        txtRemarks = ctrl
        ctrl.TemplateControl = Me
        ' The 450-character cap is applied only by browsers that honor maxlength on a textarea;
        ' nothing here trims a longer value that arrives in a postback.
        CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "450")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsUpdateResult")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin: 0px;" & vbCrLf & "                                        width: 71%; height: 35px; margin-top: 1px;resize:vertical")
        ctrl.ID = "txtRemarks"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtAdvice() As HtmlTextArea
        Dim result As HtmlTextArea
        Dim ctrl As New HtmlTextArea()
        txtAdvice = ctrl
        ctrl.TemplateControl = Me
        ' The advice box allows 95 characters against 450 for remarks, and as with remarks only
        ' the browser applies the cap.
        CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "95")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsUpdateResult")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin: 0px;" & vbCrLf & "                                        width: 61%; height: 35px;resize:vertical;")
        ctrl.ID = "txtAdvice"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the update button as a server Button, which by default renders as a submit input, so
    ''' unlike the HtmlInputButton controls of this page a click posts the form back to the server.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnResultAdd() As Button
        Dim result As Button
        Dim ctrl As New Button()
        btnResultAdd = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click To Update Result")
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left:5px;  margin-top: 0%;" & vbCrLf & "                               height: 30px;")
        ctrl.ID = "btnResultAdd"
        ' The F2 in the caption is text only; no access key or key handler is attached to this
        ' control.
        ctrl.Text = "Update Result[F2]"
        ctrl.CssClass = "NewButton btnAdd"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds a hidden input whose value starts empty and round-trips between browser and server on
    ''' each postback, so whatever script or page code writes into it is what the server reads back.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidPdCodeMain() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidPdCodeMain = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPdCodeMain"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Same pattern as hidPdCodeMain, with its own ID so its value posts under a separate name.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidPdCodeSub() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidPdCodeSub = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPdCodeSub"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Same pattern again; the three hidPdCode inputs differ only in ID.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidPdCodetest() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidPdCodetest = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPdCodetest"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Starts empty like the inputs above; it pairs with hidDefltNrmTo as a from and to value.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidDefltNrmFrom() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidDefltNrmFrom = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDefltNrmFrom"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidDefltNrmTo() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidDefltNrmTo = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDefltNrmTo"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Pairs with hidDfltPanicTo as a from and to value; both start empty.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidDfltPanicFrm() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidDfltPanicFrm = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDfltPanicFrm"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidDfltPanicTo() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidDfltPanicTo = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDfltPanicTo"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHidNrmInCar() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        HidNrmInCar = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "HidNrmInCar"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the div for the lower panic value; it holds only whitespace here, so any value shown
    ''' must be written into it later.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblPanicFrm() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        lblPanicFrm = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Panic From")
        ctrl.ID = "lblPanicFrm"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "float: left; margin-left: 3px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblPanicTo() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        lblPanicTo = ctrl
        ctrl.ID = "lblPanicTo"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Panic TO")
        ' The negative right margin pulls the div 110px further right than its float would
        ' otherwise place it.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "float: right;margin-right:-110px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the left block of a three-part bar: HMin and HMax at 20% each flank HAbn at 50%, all
    ''' floated left, so in a 400px row they take 80, 200 and 80px plus the 23px left margin of
    ''' HMin, 383px in total.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHMin() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("h1")
        HMin = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "TDisplay")
        ctrl.ID = "HMin"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "float: left; color: White; width: 20%;" & vbCrLf & "                                height: 30px; margin-left: 23px; background: rgb(255, 107, 107); line-height: 30px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <label style=""margin-left: 12px;"">" & vbCrLf & "                                    Panic</label>" & vbCrLf & "                            "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the label that carries the normal value text inside HAbn; it starts with only
    ''' whitespace, so the middle of the bar is blank until something fills it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblNormalValue() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblNormalValue = ctrl
        ctrl.ID = "lblNormalValue"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the middle block of the bar and nests lblNormalValue inside it, so that label renders
    ''' within the green block.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHAbn() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("h1")
        HAbn = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "TDisplay")
        ctrl.ID = "HAbn"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "float: left; width: 50%; color: White;" & vbCrLf & "                                height: 30px;text-align:center; line-height: 30px; background: rgb(42, 124, 42);")
        Dim normalValueLabel As HtmlGenericControl
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        normalValueLabel = __BuildControllblNormalValue()
        parser.AddParsedSubObject(normalValueLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the right block of the bar with the same Panic caption as HMin, but without HMin's
    ''' 23px left margin.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHMax() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("h1")
        HMax = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "TDisplay")
        ctrl.ID = "HMax"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "float: left; width: 20%; color: White;" & vbCrLf & "                                height: 30px; line-height: 30px; background: rgb(255, 107, 107);")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <label style=""margin-left: 14px;"">" & vbCrLf & "                                    Panic</label>" & vbCrLf & "                            "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds a div for the lower normal value; the inline display:none keeps any text written into
    ''' it out of sight unless script or page code changes its style.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblNormFrm() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        lblNormFrm = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Normal From")
        ctrl.ID = "lblNormFrm"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "float: left; display: none;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Same as lblNormFrm for the upper normal value, hidden the same way and kept 41px from the
    ''' right.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblNormTo() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        lblNormTo = ctrl
        ctrl.ID = "lblNormTo"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Normal To")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "float: right; display: none;" & vbCrLf & "                                margin-right: 41px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the result label in large bold red text; its 184px left margin is fixed, so it does
    ''' not shrink with the 30%-wide container that holds it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLblResut() As Label
        Dim result As Label
        Dim ctrl As New Label()
        LblResut = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LblResut"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-top: 0%; color: RED; margin-left: 184px;" & vbCrLf & "                                font-size: 20px; font-weight: bold;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds a status label positioned absolutely, so its right offset is measured from the
    ''' nearest positioned ancestor, or the page if there is none, not from its place in the markup.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblPanicStatus() As Label
        Dim result As Label
        Dim ctrl As New Label()
        lblPanicStatus = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblPanicStatus"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "position: absolute; margin-top: 4%;" & vbCrLf & "                                right: 17%; font-size: large; color: blue;")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblNormalStatus() As Label
        Dim result As Label
        Dim ctrl As New Label()
        lblNormalStatus = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblNormalStatus"
        ' Sits at right 5% against 17% for lblPanicStatus, so in a 1000px reference box their
        ' right edges are 120px apart.
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "position: absolute; margin-top: 4%;" & vbCrLf & "                                right: 5%; font-size: large; color: blue;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the panic checkbox disabled, so the user cannot tick it and browsers leave it out of
    ''' the posted form; its state changes only through script or page code.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkPanic() As HtmlInputCheckBox
        Dim result As HtmlInputCheckBox
        Dim ctrl As New HtmlInputCheckBox()
        chkPanic = ctrl
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsUpdateResult")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        ctrl.ID = "chkPanic"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Wraps the panic checkbox with its caption; because it starts with Visible set to False,
    ''' neither reaches the browser until page code sets Visible to True.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivpanicCheck() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        DivpanicCheck = ctrl
        ctrl.ID = "DivpanicCheck"
        ctrl.Visible = False
        ' Fixed positions are measured against the browser window, so the block stays at the same
        ' screen spot while the page scrolls; in a 1000px-wide window it starts 760px from the
        ' left and is 380px wide.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 38%; position: fixed;" & vbCrLf & "                                top: 77%; left: 76%;")
        Dim panicCheck As HtmlInputCheckBox
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <label for=""chkPanic"" style=""margin-left: 2px;"">" & vbCrLf & "                                    Panic" & vbCrLf & "                                </label>" & vbCrLf & "                                &nbsp;"))
        panicCheck = __BuildControlchkPanic()
        parser.AddParsedSubObject(panicCheck)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the abnormal checkbox; unlike chkPanic it is not disabled, so the user can tick it
    ''' once its wrapper is shown.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkAbnormal() As HtmlInputCheckBox
        Dim result As HtmlInputCheckBox
        Dim ctrl As New HtmlInputCheckBox()
        chkAbnormal = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsUpdateResult")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        ctrl.ID = "chkAbnormal"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivAbnormal() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        DivAbnormal = ctrl
        ctrl.ID = "DivAbnormal"
        ctrl.Visible = False
        ' Also fixed to the window: in a 1000px-wide window it runs from 850px to 970px, to the
        ' right of where the panic block starts at 760px.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 12%; position: fixed;" & vbCrLf & "                                top: 77%; left: 85%;")
        Dim abnormalCheck As HtmlInputCheckBox
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <label for=""chkAbnormal"" style=""margin-left: 31px;"">" & vbCrLf & "                                    Abnormal" & vbCrLf & "                                </label>" & vbCrLf & "                                &nbsp;"))
        abnormalCheck = __BuildControlchkAbnormal()
        parser.AddParsedSubObject(abnormalCheck)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Assembles the range and status panel in render order: the panic from and to values, the
    ''' three-part bar, the hidden normal values, the result and status labels, then the panic and
    ''' abnormal checkbox blocks.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivResultCalcStatus() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divResultCalcStatus = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divResultCalcStatus"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder")
        ' The fixed 275px height does not grow with the content, so content added inside can run
        ' past the bordered box.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "color:black;  width: 30%;" & vbCrLf & "                        height: 275px; border: 1px rgb(208, 210, 211) solid; float: right;")
        Dim panicFromControl As HtmlGenericControl
        Dim normalStatusLabel As Label
        Dim panicCheckControl, abnormalControl, panicToControl, minControl, normalRangeControl, maxControl, normalFromControl, normalToControl As HtmlGenericControl
        Dim resultLabel, panicStatusLabel As Label
        Dim parser As IParserAccessor = ctrl
        ' Emits a block of markup stored in the page's string resource rather than inline, so its
        ' text cannot be read or changed in this method.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(553, 348, True))
        panicFromControl = __BuildControllblPanicFrm()
        parser.AddParsedSubObject(panicFromControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <span style=""float: right; margin-right: 55px; color: gray;"">Panic upper :</span>" & vbCrLf & "                            "))
        panicToControl = __BuildControllblPanicTo()
        parser.AddParsedSubObject(panicToControl)
        ' This closing div has no opening tag among the inline pieces added here, so it pairs with
        ' markup emitted before lblPanicFrm; the same literal then opens the row div that holds
        ' the bar.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <br />" & vbCrLf & "                        <div style=""width: 100%"">" & vbCrLf & "                            "))
        minControl = __BuildControlHMin()
        parser.AddParsedSubObject(minControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        normalRangeControl = __BuildControlHAbn()
        parser.AddParsedSubObject(normalRangeControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        maxControl = __BuildControlHMax()
        parser.AddParsedSubObject(maxControl)
        ' Closes the bar's row div and opens the div that the final literal closes, so the labels
        ' and checkbox blocks added between them share one container.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <br />" & vbCrLf & "                        <div>" & vbCrLf & "                            " & vbCrLf & "                            &nbsp;&nbsp;&nbsp;" & vbCrLf & "                            "))
        normalFromControl = __BuildControllblNormFrm()
        parser.AddParsedSubObject(normalFromControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        normalToControl = __BuildControllblNormTo()
        parser.AddParsedSubObject(normalToControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        resultLabel = __BuildControlLblResut()
        parser.AddParsedSubObject(resultLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        panicStatusLabel = __BuildControllblPanicStatus()
        parser.AddParsedSubObject(panicStatusLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        normalStatusLabel = __BuildControllblNormalStatus()
        parser.AddParsedSubObject(normalStatusLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        ' The checkbox blocks are added last, but because they are fixed to the window, their
        ' place in the markup does not decide where they appear.
        panicCheckControl = __BuildControlDivpanicCheck()
        parser.AddParsedSubObject(panicCheckControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        abnormalControl = __BuildControlDivAbnormal()
        parser.AddParsedSubObject(abnormalControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the infection disease marking icon as a plain image; with no server event attached
    ''' here, clicks act only through client script.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlBtnInfectionDiseaseMarking() As HtmlImage
        Dim result As HtmlImage
        Dim ctrl As New HtmlImage()
        BtnInfectionDiseaseMarking = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 23px; float: left;")
        ctrl.ID = "BtnInfectionDiseaseMarking"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Infection disease marking")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ' The browser resolves this ../ path against the page URL, so moving the page to another
        ' folder changes which file loads.
        ctrl.Src = "../LabResult/Img/Disease.png"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the treatment summary icon the same way; its 1% left margin is measured against the
    ''' width of its container.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnTrSummary() As HtmlImage
        Dim result As HtmlImage
        Dim ctrl As New HtmlImage()
        btnTrSummary = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 22px; float: left;margin-left:1%;")
        ctrl.ID = "btnTrSummary"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Treatment Summary")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.Src = "../img/TreatmentSum.png"
        result = ctrl
        Return result
    End Function
End Class
End Namespace
