' Builds the per-row templates for several grid columns (Result, Unit, Remarks, Normal Value,
' Equipment), plus a group of per-row hidden fields and an edit button, and fills each control
' from its row's data when the grid binds. Each TemplateField factory wraps a build method in a
' CompiledBindableTemplateBuilder. The grid runs that build method once per row, and it adds
' literal whitespace and child controls through IParserAccessor in render order. Each child
' factory sets the ID and attributes and attaches a DataBinding handler. That handler reads the
' row's IDataItemContainer and copies named columns into the control, so values appear only after
' DataBind runs on the grid.
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class labresult_normalvalueresultentry_aspx
        Inherits Global.LabResult_NormalValueResultEntry

        ''' <summary>
        ''' Fills one Result cell in a fixed order: a hidden input, a checkbox, a text input, a
        ''' select, two more text inputs, then two generic elements. Whitespace literals between
        ''' them keep the rendered markup laid out like the page source, and reordering the calls
        ''' reorders the HTML.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal ctrl As Control)
            Dim hiddenInput As HtmlInputHidden
            Dim checkBox As HtmlInputCheckBox
            Dim firstText As HtmlInputText
            Dim selectList As HtmlSelect
            Dim secondText As HtmlInputText, thirdText As HtmlInputText
            Dim firstGeneric As HtmlGenericControl, secondGeneric As HtmlGenericControl
            ' Adding through IParserAccessor puts each control into the container's Controls
            ' collection the same way parsed markup would, so children render in the order added.
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hiddenInput = __BuildControl__control21()
            parser.AddParsedSubObject(hiddenInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            checkBox = __BuildControl__control22()
            parser.AddParsedSubObject(checkBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            firstText = __BuildControl__control23()
            parser.AddParsedSubObject(firstText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            selectList = __BuildControl__control24()
            parser.AddParsedSubObject(selectList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            secondText = __BuildControl__control25()
            parser.AddParsedSubObject(secondText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            thirdText = __BuildControl__control26()
            parser.AddParsedSubObject(thirdText)
            ' The four line breaks reproduce the blank lines that separate the inputs from the two
            ' generic elements in the markup.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            " & vbCrLf & "                                            " & vbCrLf & "                                            " & vbCrLf & "                                            "))
            firstGeneric = __BuildControl__control27()
            parser.AddParsedSubObject(firstGeneric)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            secondGeneric = __BuildControl__control28()
            parser.AddParsedSubObject(secondGeneric)
            ' The closing markup for this cell is taken from the page's string resource rather
            ' than built inline, so any edit to that markup must match the resource.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 294, True))
        End Sub

        ''' <summary>
        ''' Creates the Result column at a quarter of the grid width. Its item template comes from
        ''' the build method above and runs once for each data row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As TemplateField
            Dim field As TemplateField = New TemplateField()
            ' Passing Nothing as the extract-values method means this template has no two-way Bind
            ' values, so edited inputs must be read back from the controls themselves.
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control20), Nothing)
            field.ItemStyle.CssClass = ""
            field.ItemStyle.Width = New Unit(25.0R, UnitType.Percentage)
            field.ControlStyle.CssClass = "btnView"
            field.HeaderText = "Result"
            Return field
        End Function

        ''' <summary>
        ''' Creates the Unit label. Its text is set only when the row data-binds.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As Label
            Dim unitLabel As Label = New Label()
            unitLabel.TemplateControl = Me
            ' The stylesheet skin is applied before the ID and handler are set, so anything set
            ' afterwards in code overrides the skin.
            unitLabel.ApplyStyleSheetSkin(Me)
            unitLabel.ID = "lblUnit"
            AddHandler unitLabel.DataBinding, AddressOf Me.__DataBinding__control31
            Return unitLabel
        End Function

        ''' <summary>
        ''' Copies TSC_UNITS from the current row into the label. Convert.ToString turns a DBNull
        ''' value into an empty string, so a row without units shows a blank cell.
        ''' </summary>
        Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As Label = CType(sender, Label)
            ' BindingContainer is the grid row that holds this control, and its DataItem is the
            ' record for that row. The indexer call is late-bound, so the data item must expose a
            ' string indexer, as a DataRowView does.
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = System.Convert.ToString(container.DataItem("TSC_UNITS"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the Unit cell contents: whitespace, the unit label, whitespace.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal ctrl As Control)
            Dim unitLabel As Label
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            unitLabel = __BuildControl__control31()
            parser.AddParsedSubObject(unitLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        End Sub

        ''' <summary>
        ''' Creates the Unit column. The btnClickItem class on its cells matches the Normal Value
        ''' column, while the Result column leaves its item class empty.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control30), Nothing)
            field.ItemStyle.CssClass = "btnClickItem"
            field.ControlStyle.CssClass = "btnView"
            field.HeaderText = "Unit"
            Return field
        End Function

        ''' <summary>
        ''' Creates the editable remarks box for each row. Setting the class attribute here replaces
        ''' any class from markup, and the NoVal class is kept alongside clsItemRemarks.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HtmlInputText
            Dim remarksInput As HtmlInputText = New HtmlInputText()
            remarksInput.TemplateControl = Me
            ' The pasteable attribute is a plain HTML attribute. Nothing in this code reads it, so
            ' it is meaningful only to client script.
            CType(remarksInput, IAttributeAccessor).SetAttribute("type", "text")
            CType(remarksInput, IAttributeAccessor).SetAttribute("pasteable", "true")
            remarksInput.ID = "txtItemRemarks"
            CType(remarksInput, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(remarksInput, IAttributeAccessor).SetAttribute("style", "width: 93%;")
            CType(remarksInput, IAttributeAccessor).SetAttribute("class", "clsItemRemarks NoVal")
            ' Caps typed input at 450 characters in the browser. The limit is enforced only
            ' through the rendered maxlength attribute.
            remarksInput.MaxLength = 450
            AddHandler remarksInput.DataBinding, AddressOf Me.__DataBinding__control34
            Return remarksInput
        End Function

        ''' <summary>
        ''' Prefers the row's testremarks value and falls back to PDC_RESULTREMARK when testremarks
        ''' is DBNull. For example, testremarks DBNull and PDC_RESULTREMARK "Recheck" gives
        ''' "Recheck". If both are DBNull, the box is empty.
        ''' </summary>
        Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' If() short-circuits here, so only the chosen column's value reaches
            ' Convert.ToString.
            target.Value = System.Convert.ToString(If(Not IsDBNull(container.DataItem("testremarks")),
                                                      container.DataItem("testremarks"),
                                                      container.DataItem("PDC_RESULTREMARK")), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the Remarks cell contents: leading whitespace, the remarks input, then two line
        ''' breaks of trailing whitespace.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control33(ByVal ctrl As Control)
            Dim remarksInput As HtmlInputText
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            remarksInput = __BuildControl__control34()
            parser.AddParsedSubObject(remarksInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            " & vbCrLf & "                                        "))
        End Sub

        ''' <summary>
        ''' Creates the Remarks column. It uses the same CSS class on the header and the cells so
        ''' both can be styled or hidden together.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control33), Nothing)
            field.HeaderText = "Remarks"
            field.HeaderStyle.CssClass = "clsItemRemarksHead"
            field.ItemStyle.CssClass = "clsItemRemarksHead"
            Return field
        End Function

        ''' <summary>
        ''' Creates the Normal Value label. Its text is worked out per row by the handler below.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As Label
            Dim normalValueLabel As Label = New Label()
            normalValueLabel.TemplateControl = Me
            normalValueLabel.ApplyStyleSheetSkin(Me)
            normalValueLabel.ID = "lblNormalValue"
            AddHandler normalValueLabel.DataBinding, AddressOf Me.__DataBinding__control37
            Return normalValueLabel
        End Function

        ''' <summary>
        ''' Builds the normal-range text. If pdc_reptype is "I" the cell is empty. If TSC_NORMTYPE
        ''' is anything but "C", it shows the from and to bounds joined by a hyphen. If TSC_NORMTYPE
        ''' is "C", it shows TSC_NORMAL as stored.
        ''' </summary>
        Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' Each bound goes through Val, which reads leading numeric text. It is then formatted
            ' with PDN_RESULTROUND decimals when PDC_RESULTROUND is "Y", and with 3 decimals
            ' otherwise, always without digit grouping. For example, from 3.5 and to 5.27 with
            ' rounding "Y" and 1 decimal give "3.5-5.3". Without rounding they give "3.500-5.270".
            ' A DBNull from bound gives "-5.270". The outer IIf evaluates both of its branches
            ' before choosing one.
            target.Text = System.Convert.ToString(
                IIf(container.DataItem("pdc_reptype") = "I", "",
                    If(container.DataItem("TSC_NORMTYPE") <> "C",
                       If(Not IsDBNull(container.DataItem("TSN_FROM_NORM")),
                          If(container.DataItem("PDC_RESULTROUND") = "Y",
                             FormatNumber(Val(container.DataItem("TSN_FROM_NORM")), CInt(Val(container.DataItem("PDN_RESULTROUND"))), TriState.UseDefault, TriState.UseDefault, TriState.False),
                             FormatNumber(Val(container.DataItem("TSN_FROM_NORM")), 3, TriState.UseDefault, TriState.UseDefault, TriState.False)),
                          "") & "-" &
                       If(Not IsDBNull(container.DataItem("TSN_TO_NORM")),
                          If(container.DataItem("PDC_RESULTROUND") = "Y",
                             FormatNumber(Val(container.DataItem("TSN_TO_NORM")), CInt(Val(container.DataItem("PDN_RESULTROUND"))), TriState.UseDefault, TriState.UseDefault, TriState.False),
                             FormatNumber(Val(container.DataItem("TSN_TO_NORM")), 3, TriState.UseDefault, TriState.UseDefault, TriState.False)),
                          ""),
                       container.DataItem("TSC_NORMAL"))),
                CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the Normal Value cell contents: whitespace, the label, whitespace.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control36(ByVal ctrl As Control)
            Dim normalValueLabel As Label
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            normalValueLabel = __BuildControl__control37()
            parser.AddParsedSubObject(normalValueLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        End Sub

        ''' <summary>
        ''' Creates the Normal Value column with the same item and control classes as the Unit
        ''' column.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control36), Nothing)
            field.ItemStyle.CssClass = "btnClickItem"
            field.ControlStyle.CssClass = "btnView"
            field.HeaderText = "Normal Value"
            Return field
        End Function

        ''' <summary>
        ''' Creates the visible equipment name box. It is paired with the hidden equipment code that
        ''' follows it in the same cell.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As HtmlInputText
            Dim equipmentInput As HtmlInputText = New HtmlInputText()
            equipmentInput.TemplateControl = Me
            CType(equipmentInput, IAttributeAccessor).SetAttribute("type", "text")
            CType(equipmentInput, IAttributeAccessor).SetAttribute("pasteable", "true")
            CType(equipmentInput, IAttributeAccessor).SetAttribute("class", "Equipment")
            equipmentInput.ID = "txtEquipment"
            AddHandler equipmentInput.DataBinding, AddressOf Me.__DataBinding__control40
            Return equipmentInput
        End Function

        ''' <summary>
        ''' Shows the row's EQ_NAME, or an empty box when the value is DBNull.
        ''' </summary>
        Public Sub __DataBinding__control40(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(container.DataItem("EQ_NAME"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the hidden input that holds the row's equipment code next to the visible name.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As HtmlInputHidden
            Dim equipmentHidden As HtmlInputHidden = New HtmlInputHidden()
            equipmentHidden.TemplateControl = Me
            CType(equipmentHidden, IAttributeAccessor).SetAttribute("type", "hidden")
            equipmentHidden.ID = "hidEquipment"
            AddHandler equipmentHidden.DataBinding, AddressOf Me.__DataBinding__control41
            Return equipmentHidden
        End Function

        ''' <summary>
        ''' Stores EQ_CODE, so the code travels with the row separately from the editable name text.
        ''' </summary>
        Public Sub __DataBinding__control41(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(container.DataItem("EQ_CODE"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the Equipment cell contents: the name input first and the hidden code input after
        ''' it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control39(ByVal ctrl As Control)
            Dim equipmentInput As HtmlInputText
            Dim equipmentHidden As HtmlInputHidden
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            equipmentInput = __BuildControl__control40()
            parser.AddParsedSubObject(equipmentInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            equipmentHidden = __BuildControl__control41()
            parser.AddParsedSubObject(equipmentHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        End Sub

        ''' <summary>
        ''' Creates the Equipment column with only a header text and no extra styling.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control39), Nothing)
            field.HeaderText = "Equipment"
            Return field
        End Function

        ''' <summary>
        ''' Creates a literal that renders a plain hidden input carrying the row index. Because it
        ''' is plain markup and not a server control, its id is not made unique by the grid.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As DataBoundLiteralControl
            ' Declares two static string slots and one data-bound slot. Rendering interleaves them
            ' as static 0, bound 0, static 1, which produces the complete input tag.
            Dim rowIdLiteral As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            rowIdLiteral.TemplateControl = Me
            ' This static slot ends just inside the opening quote of value, so the bound row index
            ' lands inside the quotes.
            rowIdLiteral.SetStaticString(0, vbCrLf & "                                            <input type=""hidden"" id=""hidRowId"" value='")
            rowIdLiteral.SetStaticString(1, "' />" & vbCrLf & "                                            ")
            AddHandler rowIdLiteral.DataBinding, AddressOf Me.__DataBind__control44
            Return rowIdLiteral
        End Function

        ''' <summary>
        ''' Writes the row index into the literal's single bound slot. For the fourth row this
        ''' renders value='3'.
        ''' </summary>
        Public Sub __DataBind__control44(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' Casting the container to GridViewRow means this template only works inside a
            ' GridView, and any other container throws InvalidCastException.
            target.SetDataBoundString(0, System.Convert.ToString(CType(container, GridViewRow).RowIndex, CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Creates the per-row edit image button. The skin is applied first, so the explicit class
        ''' and image below override it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As ImageButton
            Dim resultButton As ImageButton = New ImageButton()
            resultButton.TemplateControl = Me
            resultButton.ApplyStyleSheetSkin(Me)
            resultButton.ID = "btnResultEntry"
            ' Clicking the button bubbles the command name "Result" up to the grid's RowCommand
            ' event together with this button's CommandArgument.
            resultButton.CommandName = "Result"
            resultButton.CssClass = "NewButton EditBtn"
            CType(resultButton, IAttributeAccessor).SetAttribute("title", "Click To Edit Result")
            resultButton.ImageUrl = "../img/Edit.png"
            AddHandler resultButton.DataBinding, AddressOf Me.__DataBinding__control45
            Return resultButton
        End Function

        ''' <summary>
        ''' Sets the command argument to the row index as text, for example "0" for the first row,
        ''' so the command handler can find the row that was clicked.
        ''' </summary>
        Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.CommandArgument = System.Convert.ToString(CType(container, GridViewRow).RowIndex, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As HtmlInputHidden
            Dim resultHidden As HtmlInputHidden = New HtmlInputHidden()
            resultHidden.TemplateControl = Me
            CType(resultHidden, IAttributeAccessor).SetAttribute("type", "hidden")
            resultHidden.ID = "hidResult"
            AddHandler resultHidden.DataBinding, AddressOf Me.__DataBinding__control46
            Return resultHidden
        End Function

        ''' <summary>
        ''' Fills the hidden result field from the result column that matches the normal type.
        ''' </summary>
        Public Sub __DataBinding__control46(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' A TSC_NORMTYPE of "N" selects the numeric TSN_RESULT, and any other type selects
            ' TSC_RESULT. For example, type "C" with TSC_RESULT "Positive" stores "Positive".
            target.Value = System.Convert.ToString(If(container.DataItem("TSC_NORMTYPE") = "N",
                                                      container.DataItem("TSN_RESULT"),
                                                      container.DataItem("TSC_RESULT")), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the hidden input for the row's lower normal bound.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As HtmlInputHidden
            Dim fromNormHidden As HtmlInputHidden = New HtmlInputHidden()
            fromNormHidden.TemplateControl = Me
            CType(fromNormHidden, IAttributeAccessor).SetAttribute("type", "hidden")
            fromNormHidden.ID = "hidFromNorm"
            AddHandler fromNormHidden.DataBinding, AddressOf Me.__DataBinding__control47
            Return fromNormHidden
        End Function

        ''' <summary>
        ''' Stores TSN_FROM_NORM as raw text through Convert.ToString, with none of the rounding the
        ''' Normal Value label applies, so this value can differ from what the label shows.
        ''' </summary>
        Public Sub __DataBinding__control47(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(container.DataItem("TSN_FROM_NORM"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the hidden input for the row's upper normal bound.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As HtmlInputHidden
            Dim toNormHidden As HtmlInputHidden = New HtmlInputHidden()
            toNormHidden.TemplateControl = Me
            CType(toNormHidden, IAttributeAccessor).SetAttribute("type", "hidden")
            toNormHidden.ID = "hidToNorm"
            AddHandler toNormHidden.DataBinding, AddressOf Me.__DataBinding__control48
            Return toNormHidden
        End Function

        ''' <summary>
        ''' Stores TSN_TO_NORM unformatted, in the current culture's number format. A DBNull value
        ''' becomes an empty string.
        ''' </summary>
        Public Sub __DataBinding__control48(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(container.DataItem("TSN_TO_NORM"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the hidden input that carries BMC_CNT for the row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As HtmlInputHidden
            Dim billNoHidden As HtmlInputHidden = New HtmlInputHidden()
            billNoHidden.TemplateControl = Me
            CType(billNoHidden, IAttributeAccessor).SetAttribute("type", "hidden")
            billNoHidden.ID = "hidBillNo"
            AddHandler billNoHidden.DataBinding, AddressOf Me.__DataBinding__control49
            Return billNoHidden
        End Function

        ''' <summary>
        ''' Copies BMC_CNT as text into the hidden field. A DBNull value produces an empty string,
        ''' not an error.
        ''' </summary>
        Public Sub __DataBinding__control49(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(container.DataItem("BMC_CNT"), CultureInfo.CurrentCulture)
        End Sub
    End Class
End Namespace
