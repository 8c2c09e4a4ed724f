' Builds the page's action buttons and two hidden interpretation dialogs as server controls. Each
' builder creates one control, stores it in the page field of the same name, and then sets its ID,
' attributes and caption. The two dialog builders, one for a single result and one for a group,
' call the close-button, editor and update-button builders in a fixed order. Each result is added
' as a child of the dialog div between literal markup, so the child order is the HTML order. The
' plain buttons render as non-submitting inputs, while the dialog close buttons are image buttons,
' which post the form back.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Services
Imports System.Web.Script.Serialization
Imports System.Web.Script.Services
Imports CKEditor.NET
Imports System.Drawing
Imports System.Web
Imports CylazaFx40.Sysatro.CAS.Domain
Imports CylazaFx40.Sysatro.CAS.Core
Imports CylazaFx40.Sysatro.CAS.Core.UnitOfWork
Imports CylazaFx40.Sysatro.CAS.Core.Caching

Namespace ASP
Partial Public Class labresult_normalvalueresultentry_aspx
    Inherits LabResult_NormalValueResultEntry

    ''' <summary>
    ''' The field is assigned before any property is set, so the page field and the control later
    ''' placed in the tree are the same instance.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnViewpreResult() As HtmlInputButton
        Dim builtControl As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        btnViewpreResult = ctrl
        ctrl.TemplateControl = Me
        ' With type set to button, the input does not submit the form, so any click behaviour has
        ' to come from client script that finds it by ID or class.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnViewpreResult"
        ' Floated right, these action buttons stack from the right edge in the order they are
        ' rendered, so their render order decides their left-to-right order.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "float: right;width:100px; height: 30px;")
        ctrl.Value = "View Previous"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To View previous entered result in  same bill")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        builtControl = ctrl
        Return builtControl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnSave() As HtmlInputButton
        Dim builtControl As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        btnSave = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnSave"
        ' The embedded line break and spaces are only whitespace inside the style value; both
        ' display:block and float:right still apply.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: block;width:100px; height: 30px;" & vbCrLf & "                             float: right;")
        ctrl.Value = "Save[Alt+S]"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Save")
        ' eventSave is a second class next to NewButton; the extra spaces between class names are
        ' ignored by the browser.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton   eventSave")
        builtControl = ctrl
        Return builtControl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlBtnTempSaveButton() As HtmlInputButton
        Dim builtControl As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        BtnTempSaveButton = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "BtnTempSaveButton"
        ' display:none hides the input only in the browser. Unlike Visible=False, the button is
        ' still written to the HTML, where script can find and click it.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
        builtControl = ctrl
        Return builtControl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnPrint() As HtmlInputButton
        Dim builtControl As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        btnPrint = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnPrint"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:100px; height: 30px;" & vbCrLf & "                            float: right;")
        ctrl.Value = "Preview [Alt+R]"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Print Result")
        ' eventPreview sits beside NewButton in the same way as eventSave, giving script a class
        ' to hook this button by.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton  eventPreview")
        builtControl = ctrl
        Return builtControl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnclose() As HtmlInputButton
        Dim builtControl As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        btnclose = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnclose"
        ' The accesskey O gives the browser shortcut that the caption advertises, usually Alt+O.
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "O")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:100px; height: 30px;" & vbCrLf & "                            float: right; ")
        ctrl.Value = "Close [Alt+O]"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Close Window")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton  eventNew")
        builtControl = ctrl
        Return builtControl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnInterPretationClose() As ImageButton
        Dim builtControl As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        btnInterPretationClose = ctrl
        ' ApplyStyleSheetSkin runs before the other assignments, so the Style attribute and
        ' ImageUrl set after it win over any skin values.
        ctrl.ApplyStyleSheetSkin(Me)
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 18px; height: 26px;")
        ctrl.ID = "btnInterPretationClose"
        ' The image path is relative to the page URL and goes one folder up into Img.
        ctrl.ImageUrl = "../Img/whiteclose.png"
        builtControl = ctrl
        Return builtControl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlckInterpretation() As CKEditorControl
        Dim builtControl As CKEditorControl
        Dim ctrl As CKEditorControl = New CKEditorControl()
        ckInterpretation = ctrl
        ' The skin is applied first here too, so the ID, CssClass and Height set afterwards are
        ' the ones that take effect.
        CType(ctrl, Control).ApplyStyleSheetSkin(Me)
        CType(ctrl, Control).ID = "ckInterpretation"
        CType(ctrl, WebControl).CssClass = "Mandatory"
        Dim editorControl As CKEditorControl = ctrl
        ' The editor is fixed at 230 pixels tall; a pixel Unit of 230.0 renders as 230px.
        Dim editorHeight As Unit = New Unit(230.0, UnitType.Pixel)
        editorControl.Height = editorHeight
        ' A BasePath starting with ~ resolves against the application root, so the editor's
        ' scripts are looked for in that ckeditor folder whatever folder this page is in.
        ctrl.BasePath = "~/ckeditor"
        builtControl = ctrl
        Return builtControl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnInterpretationadd() As HtmlInputButton
        Dim builtControl As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        btnInterpretationadd = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnInterpretationadd"
        ctrl.Value = "Update Interpretation"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        builtControl = ctrl
        Return builtControl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDivInterpretation() As HtmlGenericControl
        Dim builtControl As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivInterpretation = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivInterpretation"
        ' With Visible set to False, the div and every child added below are left out of the
        ' rendered output. The dialog, its editor and its update button do not exist on the client
        ' until Visible becomes True on the server.
        ctrl.Visible = False
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
        ' Percentage margins are measured against the width of the containing block. In a 1000px
        ' container, the div is 670px wide, moved up 410px and in 170px, leaving 160px on the
        ' right.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 67%; position: absolute; margin-top: -41%; margin-left: 17%;")
        Dim closeButton As ImageButton
        Dim editor As CKEditorControl
        Dim addButton As HtmlInputButton
        ' Each AddParsedSubObject call appends to the div's child list. The sequence below is:
        ' markup, close button, markup, editor, literal, update button, literal.
        Dim parser As IParserAccessor = ctrl
        ' This leading markup comes from the page's stored markup resource rather than an inline
        ' string. The arguments must stay in step with that resource.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(901, 277, True))
        closeButton = __BuildControlbtnInterPretationClose()
        parser.AddParsedSubObject(closeButton)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1178, 270, True))
        editor = __BuildControlckInterpretation()
        parser.AddParsedSubObject(editor)
        ' This literal starts with a closing div tag and relies on the earlier markup having
        ' opened that element. It then opens the centred table cell that holds the update button.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <table style=""width: 100%; background-color: rgb(107, 107, 107); padding: 7px;"">" & vbCrLf & "                    <tr>" & vbCrLf & "                        <td align=""center"">" & vbCrLf & "                            "))
        addButton = __BuildControlbtnInterpretationadd()
        parser.AddParsedSubObject(addButton)
        ' This closes the row, cell and table opened by the literal before the button, keeping the
        ' two literals balanced around it.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                </table>" & vbCrLf & "            "))
        builtControl = ctrl
        Return builtControl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnClosegroupinterpretation() As ImageButton
        Dim builtControl As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        btnClosegroupinterpretation = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ' Attribute names are case-insensitive in HTML, so "Style" here acts the same as "style"
        ' elsewhere.
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 18px; height: 26px;")
        ctrl.ID = "btnClosegroupinterpretation"
        ' This uses the same relative image as the single-result close button.
        ctrl.ImageUrl = "../Img/whiteclose.png"
        builtControl = ctrl
        Return builtControl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlckGroupInterpretation() As CKEditorControl
        Dim builtControl As CKEditorControl
        Dim ctrl As CKEditorControl = New CKEditorControl()
        ckGroupInterpretation = ctrl
        CType(ctrl, Control).ApplyStyleSheetSkin(Me)
        CType(ctrl, Control).ID = "ckGroupInterpretation"
        ' Both editors carry the Mandatory class, so any styling or script tied to that class
        ' treats them the same way.
        CType(ctrl, WebControl).CssClass = "Mandatory"
        Dim editorControl As CKEditorControl = ctrl
        Dim editorHeight As Unit = New Unit(230.0, UnitType.Pixel)
        editorControl.Height = editorHeight
        ctrl.BasePath = "~/ckeditor"
        builtControl = ctrl
        Return builtControl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnGropupInterPretationAdd() As HtmlInputButton
        Dim builtControl As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        btnGropupInterPretationAdd = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnGropupInterPretationAdd"
        ' This caption is the only visible text that tells this dialog's button apart from the
        ' single-result one.
        ctrl.Value = "Update Group Interpretation"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        builtControl = ctrl
        Return builtControl
    End Function

    ''' <summary>
    ''' This mirrors the single-result dialog but uses its own fields and IDs, so both dialogs can
    ''' sit in the page without ID clashes. A layout change made to one has to be repeated in the
    ''' other to keep them alike.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDivGroupInterpretation() As HtmlGenericControl
        Dim builtControl As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivGroupInterpretation = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivGroupInterpretation"
        ' This dialog is hidden the same way, so it is rendered only after Visible is set to True
        ' on the server.
        ctrl.Visible = False
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 67%; position: absolute; margin-top: -41%; margin-left: 17%;")
        Dim closeButton As ImageButton
        Dim editor As CKEditorControl
        Dim addButton As HtmlInputButton
        Dim parser As IParserAccessor = ctrl
        ' The resource arguments differ from the other dialog's, so each dialog reads its own span
        ' of stored markup.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1448, 277, True))
        closeButton = __BuildControlbtnClosegroupinterpretation()
        parser.AddParsedSubObject(closeButton)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1725, 276, True))
        editor = __BuildControlckGroupInterpretation()
        parser.AddParsedSubObject(editor)
        ' This literal is the same text as in the single-result dialog and depends on this
        ' dialog's earlier markup in the same way.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <table style=""width: 100%; background-color: rgb(107, 107, 107); padding: 7px;"">" & vbCrLf & "                    <tr>" & vbCrLf & "                        <td align=""center"">" & vbCrLf & "                            "))
        addButton = __BuildControlbtnGropupInterPretationAdd()
        parser.AddParsedSubObject(addButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                </table>" & vbCrLf & "            "))
        builtControl = ctrl
        Return builtControl
    End Function
End Class
End Namespace
