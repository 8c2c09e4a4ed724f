Option Explicit On


Namespace ASP
    
    Partial Public Class labresult_normalvalueresultentry_aspx
        Inherits Global.LabResult_NormalValueResultEntry
        
        ''' <summary>
        ''' Builds the "Sub Procedure" column. Its cell contents come from
        ''' __BuildControl__control13, which the template builder calls once for each row the grid
        ''' instantiates, so every row gets its own fresh set of controls rather than sharing one.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControl__control12() As System.Web.UI.WebControls.TemplateField
            Dim __ctrl As System.Web.UI.WebControls.TemplateField
            __ctrl = New System.Web.UI.WebControls.TemplateField
            ' Passing Nothing as the second argument gives the template no extract-values method.
            ' The grid therefore does not pull values typed into these cells back out through
            ' two-way binding; posted values have to be read from the controls by other means.
            __ctrl.ItemTemplate = New System.Web.UI.CompiledBindableTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control13), Nothing)
            ' ItemStyle styles the table cell itself, while ControlStyle on the next line styles
            ' the controls placed inside it, so the two class names land on different elements.
            __ctrl.ItemStyle.CssClass = "btnClickItem"
            __ctrl.ControlStyle.CssClass = "btnView"
            __ctrl.HeaderText = "Sub Procedure"
            Return __ctrl
        End Function
        
        ''' <summary>
        ''' Creates the per-row label that shows the test name. Text and tooltip are filled only
        ''' when the row is data-bound, through __DataBinding__control17.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControl__control17() As System.Web.UI.WebControls.Label
            Dim __ctrl As System.Web.UI.WebControls.Label
            __ctrl = New System.Web.UI.WebControls.Label
            
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblTest"
            ' The handler fires when DataBind reaches this label inside a grid row. By then
            ' BindingContainer is that row, so the handler can reach the row's data record.
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control17
            Return __ctrl
        End Function
        
        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.IDataItemContainer
            Dim target As System.Web.UI.WebControls.Label
            target = CType(sender,System.Web.UI.WebControls.Label)
            ' The binding container is cast to IDataItemContainer to get the current row's record.
            ' DataItem("Test") is then resolved by late binding on the record's default indexer,
            ' so a missing column name fails only at run time.
            Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
            ' The name is trimmed before it is measured. For example, a trimmed 25-character name
            ' becomes its first 20 characters, trimmed again, plus "...". A name of 20 characters
            ' or fewer is returned as the original, untrimmed value. IIf evaluates both branches,
            ' so Left runs even for short names; it simply returns the whole string. A DBNull name
            ' trims to length 0 and ends as an empty string after Convert.ToString.
            target.Text = System.Convert.ToString(IIf((Container.DataItem("Test").ToString().Trim().Length > 20),Left(Container.DataItem("Test").ToString().Trim(), 20).Trim() + "...",Container.DataItem("Test")),System.Globalization.CultureInfo.CurrentCulture)
            ' The full value goes into the title attribute, so a name cut to 20 characters above
            ' can still be read whole on hover.
            target.Attributes("title") = System.Convert.ToString(Container.DataItem("Test"),System.Globalization.CultureInfo.CurrentCulture)
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControl__control18() As System.Web.UI.DataBoundLiteralControl
            Dim __ctrl As System.Web.UI.DataBoundLiteralControl
            ' The arguments (2, 1) reserve two static strings and one data-bound string. They
            ' render interleaved as static 0, bound 0, static 1, so the formula badge sits between
            ' the two whitespace runs set below.
            __ctrl = New System.Web.UI.DataBoundLiteralControl(2, 1)
            
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            ")
            __ctrl.SetStaticString(1, "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control18
            Return __ctrl
        End Function
        
        Public Sub __DataBind__control18(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.IDataItemContainer
            Dim target As System.Web.UI.DataBoundLiteralControl
            target = CType(sender,System.Web.UI.DataBoundLiteralControl)
            Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
            ' The badge is emitted only when all three tests pass. For example, pdc_viewinchecking
            ' "Y", TSC_NORMTYPE "N" and a non-null PDC_FORMULA give the "F" div. Any other
            ' combination, such as TSC_NORMTYPE "C", gives an empty string. The div is raw markup
            ' written straight into the cell.
            target.SetDataBoundString(0, System.Convert.ToString(IIf((Container.DataItem("pdc_viewinchecking") = "Y"),IIf((Container.DataItem("TSC_NORMTYPE") = "N"),IIf(Not IsDBNull(Container.DataItem("PDC_FORMULA")),"<div title='Formula calculation on result verification' class='LGShadow LGBorder'style='border-radius: 23px;border: solid 2px rgb(232, 159, 69);height: 5px;padding-bottom: 10px;color: #45BFF9;width: 13px;padding-left: 6px;float:right;'>F</div>",""),""),""),System.Globalization.CultureInfo.CurrentCulture))
        End Sub
        
        ''' <summary>
        ''' Fills one cell of the Test column. Children render in the order they are added here:
        ''' leading whitespace, then the truncated-name label, then the formula badge literal.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub __BuildControl__control16(ByVal __ctrl As System.Web.UI.Control)
            Dim __parser As System.Web.UI.IParserAccessor
            __parser = CType(__ctrl,System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
            Dim lbl As System.Web.UI.WebControls.Label
            lbl = Me.__BuildControl__control17()
            __parser.AddParsedSubObject(lbl)
            Dim lit As System.Web.UI.DataBoundLiteralControl
            lit = Me.__BuildControl__control18()
            __parser.AddParsedSubObject(lit)
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControl__control15() As System.Web.UI.WebControls.TemplateField
            Dim __ctrl As System.Web.UI.WebControls.TemplateField
            __ctrl = New System.Web.UI.WebControls.TemplateField
            ' The Test column's cells are built by __BuildControl__control16. Without a second
            ' argument for extracting values, this column is also one-way only.
            __ctrl.ItemTemplate = New System.Web.UI.CompiledBindableTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control16), Nothing)
            __ctrl.ItemStyle.CssClass = "btnClickItem"
            __ctrl.ControlStyle.CssClass = "btnView"
            __ctrl.HeaderText = "Test"
            Return __ctrl
        End Function
        
        ''' <summary>
        ''' Creates a hidden input that carries the row's result symbol inside the form. Unlike the
        ''' disabled txtsymbol box, this field is included when the form is posted.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControl__control21() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
            
            __ctrl.TemplateControl = Me
            __ctrl.Attributes("type") = "hidden"
            __ctrl.ID = "hidResultSymbol"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control21
            Return __ctrl
        End Function
        
        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.IDataItemContainer
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden
            target = CType(sender,System.Web.UI.HtmlControls.HtmlInputHidden)
            Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
            ' Convert.ToString turns a DBNull symbol into an empty string, so rows without a
            ' symbol post an empty value rather than failing.
            target.Value = System.Convert.ToString(Container.DataItem("TSC_RESULTSYMBOL"),System.Globalization.CultureInfo.CurrentCulture)
        End Sub
        
        ''' <summary>
        ''' Creates the per-row checkbox whose initial state reflects whether the test is numeric.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControl__control22() As System.Web.UI.HtmlControls.HtmlInputCheckBox
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputCheckBox
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputCheckBox
            
            __ctrl.TemplateControl = Me
            __ctrl.Attributes("type") = "checkbox"
            __ctrl.Attributes("class") = "chkCharacter"
            __ctrl.Attributes("style") = "float: left; margin-top: 5px;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                margin-right: 5px;"
            __ctrl.ID = "chkCharacterInRow"
            __ctrl.Attributes("title") = "Check To Enter Character"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return __ctrl
        End Function
        
        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.IDataItemContainer
            Dim target As System.Web.UI.HtmlControls.HtmlInputCheckBox
            target = CType(sender,System.Web.UI.HtmlControls.HtmlInputCheckBox)
            Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
            ' The checkbox's initial state depends on TSC_NORMTYPE. For "N", If yields 0, and
            ' CBool(0) is False, so the box starts unchecked. For any other norm type, If yields
            ' 1, and CBool(1) is True, so the box starts checked.
            target.Checked = CBool(If((Container.DataItem("TSC_NORMTYPE") = "N"),0,1))
        End Sub
        
        ''' <summary>
        ''' Creates the main result entry box. It gets its value, length limit and range data only
        ''' at data-binding time, in __DataBinding__control23.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControl__control23() As System.Web.UI.HtmlControls.HtmlInputText
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputText
            
            __ctrl.TemplateControl = Me
            __ctrl.Attributes("type") = "text"
            ' Reassigning the value to itself on focus places the caret after the existing text in
            ' common browsers, instead of selecting or leading the text.
            __ctrl.Attributes("onfocus") = "this.value = this.value;"
            __ctrl.Attributes("autocomplete") = "off"
            __ctrl.ID = "txtResult"
            __ctrl.Attributes("style") = "float: left; margin-right: 4px; width: 70%;"
            __ctrl.Attributes("class") = "TextBoxResult clsUpdateResult NoVal"
            __ctrl.Attributes("pasteable") = "true"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control23
            Return __ctrl
        End Function
        
        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.IDataItemContainer
            Dim target As System.Web.UI.HtmlControls.HtmlInputText
            target = CType(sender,System.Web.UI.HtmlControls.HtmlInputText)
            Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
            ' Numeric tests ("N") get a keypress handler that returns numOnly(event). Every other
            ' norm type gets an empty onkeypress attribute, which leaves typing unrestricted.
            target.Attributes("onkeypress") = System.Convert.ToString(If((Container.DataItem("TSC_NORMTYPE") = "N"),"return numOnly(event)",""),System.Globalization.CultureInfo.CurrentCulture)
            ' If short-circuits here, unlike IIf, so only the chosen branch runs. Without an
            ' "Edit" request value, or for non-numeric tests, the box shows TSC_RESULT or
            ' TSN_RESULT as stored. Rounding applies only in edit mode to "N" tests with
            ' PDC_RESULTROUND "Y". In that case FormatNumber uses PDN_RESULTROUND digits with
            ' digit grouping off, so 1234.567 with 2 digits gives "1234.57". A null TSN_RESULT
            ' becomes Val("") = 0 and shows "0.00".
            target.Value = System.Convert.ToString(If(IsNothing(Request("Edit")),If(Not (Container.DataItem("TSC_NORMTYPE") = "N"),Container.DataItem("TSC_RESULT"),Container.DataItem("TSN_RESULT")),If(Not (Container.DataItem("TSC_NORMTYPE") = "N"),Container.DataItem("TSC_RESULT"),If(Not (Container.DataItem("PDC_RESULTROUND") = "Y"),Container.DataItem("TSN_RESULT"),FormatNumber(If(IsDBNull(Container.DataItem("TSN_RESULT")),Val(""),Container.DataItem("TSN_RESULT")),CInt(Container.DataItem("PDN_RESULTROUND")),,,TriState.False)))),System.Globalization.CultureInfo.CurrentCulture)
            ' Numeric tests allow 11 characters and all other norm types allow 25. The limit is
            ' set per row because the norm type varies between rows.
            target.MaxLength = CInt(IIf((Container.DataItem("TSC_NORMTYPE") = "N"),11,25))
            ' The panic and normal range limits are written as data attributes on the input
            ' itself, so each row's limits sit beside the value they apply to. A DBNull limit
            ' becomes an empty string.
            target.Attributes("data-panicend") = System.Convert.ToString(Container.DataItem("PANIC_TO"),System.Globalization.CultureInfo.CurrentCulture)
            target.Attributes("data-panicstart") = System.Convert.ToString(Container.DataItem("PANIC_FROM"),System.Globalization.CultureInfo.CurrentCulture)
            target.Attributes("data-normstart") = System.Convert.ToString(Container.DataItem("TSN_FROM_NORM"),System.Globalization.CultureInfo.CurrentCulture)
            target.Attributes("data-normend") = System.Convert.ToString(Container.DataItem("TSN_TO_NORM"),System.Globalization.CultureInfo.CurrentCulture)
            ' The norm type, the sub-test code, the rounding digits and the report type follow the
            ' same pattern. data-testcode uses the same tsc_pdcodesub value that the select and
            ' the panic div carry, which links the row's elements together.
            target.Attributes("data-normtype") = System.Convert.ToString(Container.DataItem("TSC_NORMTYPE"),System.Globalization.CultureInfo.CurrentCulture)
            target.Attributes("data-testcode") = System.Convert.ToString(Container.DataItem("tsc_pdcodesub"),System.Globalization.CultureInfo.CurrentCulture)
            target.Attributes("data-decimelround") = System.Convert.ToString(Container.DataItem("PDN_RESULTROUND"),System.Globalization.CultureInfo.CurrentCulture)
            target.Attributes("data-reptype") = System.Convert.ToString(Container.DataItem("pdc_reptype"),System.Globalization.CultureInfo.CurrentCulture)
        End Sub
        
        ''' <summary>
        ''' Creates a dropdown that starts with Visible set to false. A server control that is not
        ''' visible renders no markup at all, so it reaches the browser only if Visible is turned on
        ''' before rendering.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControl__control24() As System.Web.UI.HtmlControls.HtmlSelect
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlSelect
            __ctrl = New System.Web.UI.HtmlControls.HtmlSelect
            
            __ctrl.TemplateControl = Me
            __ctrl.Attributes("style") = "width: 29%;"
            __ctrl.Visible = false
            __ctrl.Attributes("class") = "TextBoxResult clsUpdateResult"
            __ctrl.ID = "cmbFixedHeadResult"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control24
            Return __ctrl
        End Function
        
        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.IDataItemContainer
            Dim target As System.Web.UI.HtmlControls.HtmlSelect
            target = CType(sender,System.Web.UI.HtmlControls.HtmlSelect)
            Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
            ' The dropdown carries the same sub-test code as txtResult, so the two controls in a
            ' row can be matched by data-testcode.
            target.Attributes("data-testcode") = System.Convert.ToString(Container.DataItem("tsc_pdcodesub"),System.Globalization.CultureInfo.CurrentCulture)
        End Sub
        
        ''' <summary>
        ''' Creates the fixed-head value box. It is always rendered, but it is visible only for one
        ''' report type.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControl__control25() As System.Web.UI.HtmlControls.HtmlInputText
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputText
            
            __ctrl.TemplateControl = Me
            __ctrl.Attributes("type") = "text"
            __ctrl.Attributes("pasteable") = "true"
            __ctrl.ID = "txtFixedheadValue"
            __ctrl.Attributes("class") = "NoVal"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control25
            Return __ctrl
        End Function
        
        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.IDataItemContainer
            Dim target As System.Web.UI.HtmlControls.HtmlInputText
            target = CType(sender,System.Web.UI.HtmlControls.HtmlInputText)
            Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
            ' Only rows whose pdc_reptype is "X" show the box. Every other row renders it with
            ' display: none, which keeps it in the page and in the posted form but out of sight.
            ' The width stays 40% either way.
            target.Attributes("style") = System.Convert.ToString(If((Container.DataItem("pdc_reptype") = "X"),"width: 40%;","width: 40%; display: none;"),System.Globalization.CultureInfo.CurrentCulture)
        End Sub
        
        ''' <summary>
        ''' Creates a read-only, disabled box that displays the result symbol next to the entry
        ''' field.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControl__control26() As System.Web.UI.HtmlControls.HtmlInputText
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputText
            
            __ctrl.TemplateControl = Me
            __ctrl.Attributes("type") = "text"
            __ctrl.Attributes("title") = "Result Symbol"
            __ctrl.Attributes("readonly") = "readonly"
            __ctrl.Attributes("pasteable") = "true"
            ' Disabled renders the disabled attribute, and browsers do not submit disabled inputs.
            ' The same TSC_RESULTSYMBOL value is therefore also bound into hidResultSymbol, which
            ' does get posted.
            __ctrl.Disabled = true
            __ctrl.Attributes("style") = "width: 4.5%;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                text-align: center; color: #000;float:left;background-color:transparent;border:none;"
            __ctrl.ID = "txtsymbol"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control26
            Return __ctrl
        End Function
        
        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.IDataItemContainer
            Dim target As System.Web.UI.HtmlControls.HtmlInputText
            target = CType(sender,System.Web.UI.HtmlControls.HtmlInputText)
            Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
            target.Value = System.Convert.ToString(Container.DataItem("TSC_RESULTSYMBOL"),System.Globalization.CultureInfo.CurrentCulture)
        End Sub
        
        ''' <summary>
        ''' Creates the "P" panic marker for the row. Data binding attaches the sub-test code and
        ''' the main code to it, so the marker identifies which test it belongs to.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControl__control27() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlGenericControl
            __ctrl = New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            
            __ctrl.TemplateControl = Me
            __ctrl.Attributes("title") = "Panic Details Updation"
            __ctrl.Attributes("class") = " Panic Legend  PanicDetails"
            __ctrl.ID = "BtnEntrePanicDetails"
            ' The marker is rendered with display: none. Nothing in this server code shows it, so
            ' it stays hidden unless the page changes that style in the browser.
            __ctrl.Attributes("style") = "padding-top:2px; display: none; position: relative;margin-left: 2px;"
            Dim __parser As System.Web.UI.IParserAccessor
            __parser = CType(__ctrl,System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                P"))
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control27
            Return __ctrl
        End Function
        
        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.IDataItemContainer
            Dim target As System.Web.UI.HtmlControls.HtmlGenericControl
            target = CType(sender,System.Web.UI.HtmlControls.HtmlGenericControl)
            Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
            target.Attributes("data-pdcodetest") = System.Convert.ToString(Container.DataItem("tsc_pdcodesub"),System.Globalization.CultureInfo.CurrentCulture)
            ' pd_code is stored separately from tsc_pdcodesub, so the marker carries both the main
            ' code and the sub-test code.
            target.Attributes("data-pdcodemain") = System.Convert.ToString(Container.DataItem("pd_code"),System.Globalization.CultureInfo.CurrentCulture)
        End Sub
        
        ''' <summary>
        ''' Creates the "A" abnormal marker. It has no data-binding handler, so its markup is the
        ''' same in every row apart from the client ID that the row's naming container generates.
        ''' Like the panic marker, it is rendered hidden.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControl__control28() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlGenericControl
            __ctrl = New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivAbnormal"
            __ctrl.Attributes("title") = "Result Is Abnormal"
            __ctrl.Attributes("class") = " Abnormal Legend"
            __ctrl.Attributes("style") = "display: none; position: relative;padding-top:2px;margin-left: 2px;"
            Dim __parser As System.Web.UI.IParserAccessor
            __parser = CType(__ctrl,System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                A"))
            Return __ctrl
        End Function
    End Class
End Namespace
