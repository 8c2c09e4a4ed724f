Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class labresult_normalvalueresultentry_aspx
    Inherits Global.LabResult_NormalValueResultEntry

    ''' <summary>
    ''' Builds the result-entry part of the page's control tree. The grdResult grid sits inside
    ''' UpdatePanel upd2, and its last column, "Result", gives every row a data-bound literal, an
    ''' image button, many hidden inputs, a label and two text areas. Two hidden dialog divs each
    ''' wrap a text area capped at 450 characters, next to hidden trigger buttons and hidden fields.
    ''' A second UpdatePanel wraps a scrolling div, and the leading columns of another grid number
    ''' the rows, format entry dates and show results. Each builder creates a control, stores it in
    ''' its page field, sets attributes and returns it, and the order of AddParsedSubObject calls
    ''' fixes render order.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Sub __BuildControl__control43(__ctrl As Control)
        ' The literal is built before anything else because it must be the first child of the
        ' cell. The other locals are only declared here and are filled as each control is added.
        Dim literal44 As DataBoundLiteralControl = __BuildControl__control44()
        ' Declaration order differs from the order of building and adding below. The image button
        ' comes first, then hidden46 and hidden47, then 48 through 68, label69, and 70 through 84,
        ' so only the AddParsedSubObject sequence decides where each control renders.
        Dim hidden53, hidden54, hidden55, hidden56, hidden57, hidden58, hidden59, hidden60, hidden61, hidden62 As HtmlInputHidden
        Dim imageButton45 As ImageButton
        Dim hidden63, hidden64, hidden65, hidden66, hidden67, hidden68 As HtmlInputHidden
        Dim label69 As Label
        Dim hidden70, hidden71, hidden72, hidden46, hidden73, hidden74, hidden75, hidden76, hidden77, hidden78, hidden79, hidden80, hidden81, hidden82, hidden47, hidden83, hidden84 As HtmlInputHidden
        Dim textArea85, textArea86 As HtmlTextArea
        Dim hidden48, hidden49, hidden50, hidden51, hidden52 As HtmlInputHidden
        ' __ctrl is the cell container that the template receives for one row. Adding through
        ' IParserAccessor appends children in call order, just as parsed markup would.
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(literal44)
        imageButton45 = __BuildControl__control45()
        parser.AddParsedSubObject(imageButton45)
        ' The whitespace literals only reproduce the indentation between tags in the rendered
        ' HTML. They hold no data, so dropping them changes spacing but not behaviour.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & vbCrLf & "                                            "))
        ' hidden46 and hidden47 render directly after the image button, even though their
        ' declarations sit among the later hidden fields.
        hidden46 = __BuildControl__control46()
        parser.AddParsedSubObject(hidden46)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden47 = __BuildControl__control47()
        parser.AddParsedSubObject(hidden47)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden48 = __BuildControl__control48()
        parser.AddParsedSubObject(hidden48)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden49 = __BuildControl__control49()
        parser.AddParsedSubObject(hidden49)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden50 = __BuildControl__control50()
        parser.AddParsedSubObject(hidden50)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden51 = __BuildControl__control51()
        parser.AddParsedSubObject(hidden51)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden52 = __BuildControl__control52()
        parser.AddParsedSubObject(hidden52)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden53 = __BuildControl__control53()
        parser.AddParsedSubObject(hidden53)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden54 = __BuildControl__control54()
        parser.AddParsedSubObject(hidden54)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden55 = __BuildControl__control55()
        parser.AddParsedSubObject(hidden55)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden56 = __BuildControl__control56()
        parser.AddParsedSubObject(hidden56)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden57 = __BuildControl__control57()
        parser.AddParsedSubObject(hidden57)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden58 = __BuildControl__control58()
        parser.AddParsedSubObject(hidden58)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden59 = __BuildControl__control59()
        parser.AddParsedSubObject(hidden59)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden60 = __BuildControl__control60()
        parser.AddParsedSubObject(hidden60)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden61 = __BuildControl__control61()
        parser.AddParsedSubObject(hidden61)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden62 = __BuildControl__control62()
        parser.AddParsedSubObject(hidden62)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden63 = __BuildControl__control63()
        parser.AddParsedSubObject(hidden63)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden64 = __BuildControl__control64()
        parser.AddParsedSubObject(hidden64)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden65 = __BuildControl__control65()
        parser.AddParsedSubObject(hidden65)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden66 = __BuildControl__control66()
        parser.AddParsedSubObject(hidden66)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden67 = __BuildControl__control67()
        parser.AddParsedSubObject(hidden67)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden68 = __BuildControl__control68()
        parser.AddParsedSubObject(hidden68)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        ' The label renders between hidden68 and hidden70, so it is surrounded by hidden inputs in
        ' the same cell.
        label69 = __BuildControl__control69()
        parser.AddParsedSubObject(label69)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden70 = __BuildControl__control70()
        parser.AddParsedSubObject(hidden70)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden71 = __BuildControl__control71()
        parser.AddParsedSubObject(hidden71)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden72 = __BuildControl__control72()
        parser.AddParsedSubObject(hidden72)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden73 = __BuildControl__control73()
        parser.AddParsedSubObject(hidden73)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden74 = __BuildControl__control74()
        parser.AddParsedSubObject(hidden74)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden75 = __BuildControl__control75()
        parser.AddParsedSubObject(hidden75)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden76 = __BuildControl__control76()
        parser.AddParsedSubObject(hidden76)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden77 = __BuildControl__control77()
        parser.AddParsedSubObject(hidden77)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden78 = __BuildControl__control78()
        parser.AddParsedSubObject(hidden78)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden79 = __BuildControl__control79()
        parser.AddParsedSubObject(hidden79)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden80 = __BuildControl__control80()
        parser.AddParsedSubObject(hidden80)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden81 = __BuildControl__control81()
        parser.AddParsedSubObject(hidden81)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden82 = __BuildControl__control82()
        parser.AddParsedSubObject(hidden82)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden83 = __BuildControl__control83()
        parser.AddParsedSubObject(hidden83)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden84 = __BuildControl__control84()
        parser.AddParsedSubObject(hidden84)
        ' A blank line of whitespace separates the block of hidden inputs from the two text areas.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                           " & vbCrLf & "                                            "))
        ' The two text areas are the last controls in the cell, after every hidden input.
        textArea85 = __BuildControl__control85()
        parser.AddParsedSubObject(textArea85)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        textArea86 = __BuildControl__control86()
        parser.AddParsedSubObject(textArea86)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    ''' <summary>
    ''' Makes the "Result" column. CompiledBindableTemplateBuilder runs __BuildControl__control43
    ''' once for each grid row, so every row gets its own copy of the button, hidden inputs, label
    ''' and text areas. The Nothing argument supplies no extract-values method, so the field's
    ''' automatic two-way binding pulls no values back out of these controls.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControl__control42() As TemplateField
        Dim result As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control43), Nothing)
        ' The header cell and the item cells take different CSS classes, so header and body
        ' styling can be changed separately.
        field.HeaderText = "Result"
        field.HeaderStyle.CssClass = "RRowStyle"
        field.ItemStyle.CssClass = "CssAlign"
        result = field
        Return result
    End Function

    ''' <summary>
    ''' Fills the grid's column collection, and the order of the Add calls is the left-to-right
    ''' column order. Columns 6, 9, 12, 15, 19, 29, 32, 35 and 38 come first. field42 is declared
    ''' early but built and added last, so "Result" is always the rightmost column; moving its Add
    ''' call moves the column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Sub __BuildControl__control5(__ctrl As DataControlFieldCollection)
        Dim field6 As TemplateField = __BuildControl__control6()
        __ctrl.Add(field6)
        Dim field42 As TemplateField
        Dim field9 As TemplateField = __BuildControl__control9()
        __ctrl.Add(field9)
        Dim field12 As TemplateField = __BuildControl__control12()
        __ctrl.Add(field12)
        Dim field15 As TemplateField = __BuildControl__control15()
        __ctrl.Add(field15)
        Dim field19 As TemplateField = __BuildControl__control19()
        __ctrl.Add(field19)
        Dim field29 As TemplateField = __BuildControl__control29()
        __ctrl.Add(field29)
        Dim field32 As TemplateField = __BuildControl__control32()
        __ctrl.Add(field32)
        Dim field35 As TemplateField = __BuildControl__control35()
        __ctrl.Add(field35)
        Dim field38 As TemplateField = __BuildControl__control38()
        __ctrl.Add(field38)
        field42 = __BuildControl__control42()
        __ctrl.Add(field42)
    End Sub

    ''' <summary>
    ''' Builds the result grid and stores it in grdResult before setting any properties, so the page
    ''' field and the returned control are the same instance.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControlgrdResult() As GridView
        Dim result As GridView
        Dim grid As New GridView()
        grdResult = grid
        grid.TemplateControl = Me
        ' The theme skin is applied before the explicit settings below, so those settings override
        ' any matching skin values.
        grid.ApplyStyleSheetSkin(Me)
        ' A width of 100.0 percent makes the grid fill its container rather than size itself to
        ' its content.
        Dim width As Unit = New Unit(100.0R, UnitType.Percentage)
        grid.Width = width
        grid.CellPadding = 0
        grid.CellSpacing = 0
        ' With no grid lines and zero padding and spacing, borders and gaps come only from the
        ' "CommonTable" CSS class.
        grid.GridLines = GridLines.None
        grid.CssClass = "CommonTable"
        grid.ID = "grdResult"
        ' With auto-generation off, only the columns that __BuildControl__control5 adds appear.
        ' Turning it on would add one extra column for each field of the data source.
        grid.AutoGenerateColumns = False
        __BuildControl__control5(grid.Columns)
        result = grid
        Return result
    End Function

    ''' <summary>
    ''' The content template of upd2. Putting the grid inside the UpdatePanel lets a partial
    ''' postback re-render only the grid, not the whole page.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Sub __BuildControl__control4(__ctrl As Control)
        Dim grid As GridView
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        grid = __BuildControlgrdResult()
        parser.AddParsedSubObject(grid)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
    End Sub

    ''' <summary>
    ''' The ContentTemplate is only a builder delegate at this point; __BuildControl__control4 runs
    ''' when the panel instantiates its template. Until then grdResult is not assigned by this code,
    ''' so code that reads grdResult must run after the panel has created its contents.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControlupd2() As UpdatePanel
        Dim result As UpdatePanel
        Dim panel As New UpdatePanel()
        upd2 = panel
        panel.TemplateControl = Me
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control4))
        panel.ID = "upd2"
        result = panel
        Return result
    End Function

    ''' <summary>
    ''' Builds a plain button (type "button", so it does not submit the form by itself) hidden with
    ''' display:none. Since it is never shown, a user cannot click it directly, and it can only be
    ''' triggered through its rendered element.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControlbtnResultUpdateGrid() As HtmlInputButton
        Dim result As HtmlInputButton
        Dim button As New HtmlInputButton()
        btnResultUpdateGrid = button
        button.TemplateControl = Me
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        CType(button, IAttributeAccessor).SetAttribute("style", "display: none;")
        button.ID = "btnResultUpdateGrid"
        result = button
        Return result
    End Function

    ''' <summary>
    ''' A hidden input whose value is posted back with the form, so a value set on one request can
    ''' be read on the next round trip.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControlhidControl() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidControl = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidControl"
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Another posted hidden input, kept apart from hidControl so each value travels in its own
    ''' form field.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControlhidGrpRemark() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidGrpRemark = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidGrpRemark"
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' A third posted hidden input that stores its own value independently of the other two.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControlhidInterPRemark() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidInterPRemark = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidInterPRemark"
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' A second invisible type "button" input, built the same way as btnResultUpdateGrid. Setting
    ''' the style after the ID instead of before makes no difference to the output.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControlbtnDefault() As HtmlInputButton
        Dim result As HtmlInputButton
        Dim button As New HtmlInputButton()
        btnDefault = button
        button.TemplateControl = Me
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.ID = "btnDefault"
        CType(button, IAttributeAccessor).SetAttribute("style", "display: none;")
        result = button
        Return result
    End Function

    ''' <summary>
    ''' Text area for the group remark. The maxlength of 450 is a client-side attribute, and nothing
    ''' in this builder limits the length of the posted value. resize:vertical lets the user change
    ''' only the height, so the 98% width holds.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControltxtGrpRemarks() As HtmlTextArea
        Dim result As HtmlTextArea
        Dim textArea As New HtmlTextArea()
        txtGrpRemarks = textArea
        textArea.ID = "txtGrpRemarks"
        CType(textArea, IAttributeAccessor).SetAttribute("maxlength", "450")
        CType(textArea, IAttributeAccessor).SetAttribute("style", "width: 98%; height: 87px;resize:vertical ")
        result = textArea
        Return result
    End Function

    ''' <summary>
    ''' A hidden div titled "Procedure Group Remark" that wraps txtGrpRemarks. The div starts with
    ''' display:none, so the text area is not visible until that style is changed.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControldialog() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        dialog = div
        div.TemplateControl = Me
        div.ID = "dialog"
        CType(div, IAttributeAccessor).SetAttribute("style", "display: none")
        CType(div, IAttributeAccessor).SetAttribute("title", "Procedure Group Remark")
        Dim textArea As HtmlTextArea
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        ' The text area is built inside this builder, so txtGrpRemarks is assigned only when the
        ' dialog div itself is built.
        textArea = __BuildControltxtGrpRemarks()
        parser.AddParsedSubObject(textArea)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        result = div
        Return result
    End Function

    ''' <summary>
    ''' Text area for the interpretation, also capped at 450 characters on the client side. The line
    ''' break and spaces inside the style string are only whitespace between CSS declarations, so
    ''' both width and height still apply.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControltxtInterPretation() As HtmlTextArea
        Dim result As HtmlTextArea
        Dim textArea As New HtmlTextArea()
        txtInterPretation = textArea
        CType(textArea, IAttributeAccessor).SetAttribute("maxlength", "450")
        textArea.ID = "txtInterPretation"
        CType(textArea, IAttributeAccessor).SetAttribute("style", "width: 98%;" & vbCrLf & "                            height: 87px;")
        result = textArea
        Return result
    End Function

    ''' <summary>
    ''' A second hidden div, titled "InterPretation", built the same way as the group-remark div but
    ''' wrapping txtInterPretation.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControlDIVInterpRemark() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        DIVInterpRemark = div
        div.TemplateControl = Me
        div.ID = "DIVInterpRemark"
        CType(div, IAttributeAccessor).SetAttribute("style", "display: none")
        CType(div, IAttributeAccessor).SetAttribute("title", "InterPretation")
        Dim textArea As HtmlTextArea
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        textArea = __BuildControltxtInterPretation()
        parser.AddParsedSubObject(textArea)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        result = div
        Return result
    End Function

    ''' <summary>
    ''' A scrolling container: overflow:auto adds scrollbars only when the content is larger than
    ''' the box. box-sizing:border-box makes the 100% width include padding and border, so it does
    ''' not overflow its parent. It holds only a whitespace literal at build time, so any list
    ''' content is added to it later.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControlDivNormalvaluelist() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        DivNormalvaluelist = div
        div.TemplateControl = Me
        div.ID = "DivNormalvaluelist"
        CType(div, IAttributeAccessor).SetAttribute("style", "overflow:auto;  box-sizing:border-box; width: 100%; top: 11px; height: 100%;" & vbCrLf & "                               margin-top: 0%; color: Black; ")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        result = div
        Return result
    End Function

    ''' <summary>
    ''' The content template of UpdDiplay, which places the scrolling div inside the panel so its
    ''' contents can be refreshed by a partial postback.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Sub __BuildControl__control87(__ctrl As Control)
        Dim div As HtmlGenericControl
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        div = __BuildControlDivNormalvaluelist()
        parser.AddParsedSubObject(div)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
    End Sub

    ''' <summary>
    ''' As with upd2, the content template runs when the panel instantiates it, and only then is
    ''' DivNormalvaluelist assigned.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControlUpdDiplay() As UpdatePanel
        Dim result As UpdatePanel
        Dim panel As New UpdatePanel()
        UpdDiplay = panel
        panel.TemplateControl = Me
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control87))
        panel.ID = "UpdDiplay"
        result = panel
        Return result
    End Function

    ''' <summary>
    ''' The serial-number label. Its text is empty until the attached DataBinding handler runs for
    ''' the row it belongs to.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControl__control92() As Label
        Dim result As Label
        Dim label As New Label()
        label.TemplateControl = Me
        label.ApplyStyleSheetSkin(Me)
        label.ID = "lblSRNO"
        AddHandler label.DataBinding, AddressOf __DataBinding__control92
        result = label
        Return result
    End Function

    ''' <summary>
    ''' BindingContainer is the row that holds the label, and DataItemIndex is that row's zero-based
    ''' position in the data source. Adding 1 gives a one-based serial: index 0 shows "1" and index
    ''' 10 shows "11". Because the index counts into the whole source, numbering keeps going on
    ''' later pages when paging is used.
    ''' </summary>
    Public Sub __DataBinding__control92(sender As Object, e As EventArgs)
        Dim container As IDataItemContainer
        Dim label As Label = CType(sender, Label)
        container = CType(label.BindingContainer, IDataItemContainer)
        label.Text = Convert.ToString(container.DataItemIndex + 1, CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode>
    Private Sub __BuildControl__control91(__ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        label = __BuildControl__control92()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' The "Sl#" column. Its template adds one serial-number label per row, between two whitespace
    ''' literals.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControl__control90() As TemplateField
        Dim result As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control91), Nothing)
        field.HeaderText = "Sl#"
        result = field
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControl__control95() As Label
        Dim result As Label
        Dim label As New Label()
        label.TemplateControl = Me
        label.ApplyStyleSheetSkin(Me)
        label.ID = "lblEntryDate"
        AddHandler label.DataBinding, AddressOf __DataBinding__control95
        result = label
        Return result
    End Function

    ''' <summary>
    ''' CDate converts the tsd_entdate field. A DBNull value there makes CDate throw instead of
    ''' showing an empty cell. Formatting with "dd/MM/yyyy" and the invariant culture keeps a
    ''' two-digit day, a two-digit month and slash separators whatever the server culture.
    ''' </summary>
    Public Sub __DataBinding__control95(sender As Object, e As EventArgs)
        Dim container As IDataItemContainer
        Dim label As Label = CType(sender, Label)
        container = CType(label.BindingContainer, IDataItemContainer)
        label.Text = Convert.ToString(CDate(container.DataItem("tsd_entdate")).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode>
    Private Sub __BuildControl__control94(__ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        label = __BuildControl__control95()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' The "Entered Date" column, whose per-row label is filled by __DataBinding__control95.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControl__control93() As TemplateField
        Dim result As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control94), Nothing)
        field.HeaderText = "Entered Date"
        result = field
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControl__control98() As Label
        Dim result As Label
        Dim label As New Label()
        label.TemplateControl = Me
        label.ApplyStyleSheetSkin(Me)
        label.ID = "lblResult"
        AddHandler label.DataBinding, AddressOf __DataBinding__control98
        result = label
        Return result
    End Function

    ''' <summary>
    ''' Picks TSN_RESULT when TSC_NORMTYPE equals "N" and TSC_RESULT otherwise, then appends
    ''' TSC_RESULTSYMBOL unless it is DBNull. For example, a TSN_RESULT of 12 with symbol "*" shows
    ''' "12*", and with a DBNull symbol it shows "12". IIf evaluates both branches before choosing,
    ''' so both result columns must exist in every data item.
    ''' </summary>
    Public Sub __DataBinding__control98(sender As Object, e As EventArgs)
        Dim container As IDataItemContainer
        Dim label As Label = CType(sender, Label)
        container = CType(label.BindingContainer, IDataItemContainer)
        label.Text = Convert.ToString(IIf(container.DataItem("TSC_NORMTYPE") = "N", container.DataItem("TSN_RESULT"), container.DataItem("TSC_RESULT")) & IIf(IsDBNull(container.DataItem("TSC_RESULTSYMBOL")), "", container.DataItem("TSC_RESULTSYMBOL")), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode>
    Private Sub __BuildControl__control97(__ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        label = __BuildControl__control98()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' This grid's "Result" column. Unlike the main grid's "Result" column, it shows only a
    ''' read-only label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControl__control96() As TemplateField
        Dim result As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control97), Nothing)
        field.HeaderText = "Result"
        result = field
        Return result
    End Function

    ''' <summary>
    ''' The units label, built like the other labels in this grid. Its text stays empty until its
    ''' DataBinding handler runs while the row is bound.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode>
    Private Function __BuildControl__control101() As Label
        Dim result As Label
        Dim label As New Label()
        label.TemplateControl = Me
        label.ApplyStyleSheetSkin(Me)
        label.ID = "lblUnits"
        AddHandler label.DataBinding, AddressOf __DataBinding__control101
        result = label
        Return result
    End Function
End Class
End Namespace
