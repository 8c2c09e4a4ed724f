' Builds the hidden per-row fields of a data-bound template and fills each one from a column of
' the row being bound. Each builder function creates one control, records this page as its
' template owner, gives it a fixed ID and attaches its matching DataBinding handler. That handler
' runs later, when the row is data-bound. It finds the row through the control's BindingContainer
' and copies one column into the field as culture-formatted text; some handlers use a fallback
' column or pass the value through DateConversion first. The builder must run before the row's
' DataBind call, or no handler is attached and the field stays empty.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    Partial Public Class labresult_normalvalueresultentry_aspx
        Inherits Global.LabResult_NormalValueResultEntry

        ''' <summary>
        ''' Runs once per template instance, so each bound row gets its own copy of the field. The
        ''' fixed ID "hidBillSlno" can repeat across rows because the enclosing naming container
        ''' prefixes it in the rendered client ID. The attribute tells the debugger to step over
        ''' this builder.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control50() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ' Records this page as the owning template so that relative paths and template lookups
            ' made by the control resolve against it; every builder in this class does the same.
            ctrl.TemplateControl = Me
            ' Writing "type" through IAttributeAccessor puts it in the control's attribute
            ' collection, so the element renders with type="hidden" alongside the ID and value.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidBillSlno"
            ' This link is the only thing that fills the field; a DataBind on the row without it
            ' would leave Value empty, and on postback Value would hold only what the browser sent
            ' back.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control50
            Return ctrl
        End Function

        ''' <summary>
        ''' Fires when the row, or the control holding the rows, is data-bound. BindingContainer is
        ''' the templated row, and the CType cast throws InvalidCastException if this field is ever
        ''' placed outside a container implementing IDataItemContainer.
        ''' </summary>
        Public Sub __DataBinding__control50(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' DataItem("bmc_slno") indexes the row's data object by column name through late
            ' binding. That object must therefore expose a default property taking a string, and a
            ' misspelled column shows up only as an exception at bind time. Convert.ToString with
            ' CurrentCulture turns DBNull or Nothing into an empty string and formats numbers in
            ' the request thread's culture, so 1234.5 becomes "1234,5" under a comma-decimal
            ' culture.
            target.Value = Convert.ToString(container.DataItem("bmc_slno"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control51() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidLabTecCode"
            ' Same construction as the bill field; only the ID and the handler it points at
            ' differ, which keeps each field bound to its own column.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control51
            Return ctrl
        End Function

        Public Sub __DataBinding__control51(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' Copies LT_CODE as text; a DBNull code leaves the hidden value empty rather than
            ' failing the bind.
            target.Value = Convert.ToString(container.DataItem("LT_CODE"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control52() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidEnteredDate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control52
            Return ctrl
        End Function

        Public Sub __DataBinding__control52(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' TSD_ENTDATE goes through the page's DateConversion before string conversion.
            ' Whatever object that returns is then formatted with the current culture: a DateTime
            ' would take the culture's general date-and-time pattern, while a String passes
            ' through unchanged.
            target.Value = Convert.ToString(Me.DateConversion(container.DataItem("TSD_ENTDATE")), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control53() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidMethod"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control53
            Return ctrl
        End Function

        Public Sub __DataBinding__control53(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' Fills hidMethod from TM_CODE; the field name and the column name differ, so look up
            ' the column here, not the ID, when tracing where the value comes from.
            target.Value = Convert.ToString(container.DataItem("TM_CODE"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control54() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidRemarks"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control54
            Return ctrl
        End Function

        Public Sub __DataBinding__control54(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' Prefers testremarks and falls back to PDC_RESULTREMARK only when testremarks is
            ' DBNull. The three-argument If evaluates just the chosen branch, so the fallback
            ' column is read only in that case. Example: testremarks DBNull and PDC_RESULTREMARK
            ' "Repeat sample" gives "Repeat sample"; testremarks "Haemolysed" gives "Haemolysed".
            ' A Nothing testremarks is not DBNull, so it is kept and yields an empty string.
            target.Value = Convert.ToString(If(Not IsDBNull(container.DataItem("testremarks")), _
                                               container.DataItem("testremarks"), _
                                               container.DataItem("PDC_RESULTREMARK")), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control55() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidAdvice"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control55
            Return ctrl
        End Function

        Public Sub __DataBinding__control55(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' Copies TSC_ADVICE unchanged apart from culture formatting; DBNull becomes an empty
            ' value.
            target.Value = Convert.ToString(container.DataItem("TSC_ADVICE"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control56() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSetAsDefault"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control56
            Return ctrl
        End Function

        Public Sub __DataBinding__control56(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' The field named hidSetAsDefault carries the TSC_UNITS column, so anything reading
            ' this field receives the units value.
            target.Value = Convert.ToString(container.DataItem("TSC_UNITS"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control57() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidHideResult"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control57
            Return ctrl
        End Function

        Public Sub __DataBinding__control57(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' TSC_RESULTHIDE is written as text; a Boolean column would appear as "True" or
            ' "False", and DBNull as an empty string, so readers must treat all three forms.
            target.Value = Convert.ToString(container.DataItem("TSC_RESULTHIDE"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control58() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidProResult"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control58
            Return ctrl
        End Function

        Public Sub __DataBinding__control58(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' hidProResult carries tsc_checked. Convert.ToString renders a Boolean as
            ' "True"/"False" and a number in the current culture, so comparisons against this
            ' value have to use that same text form.
            target.Value = Convert.ToString(container.DataItem("tsc_checked"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control59() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidMainPdCode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control59
            Return ctrl
        End Function

        Public Sub __DataBinding__control59(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' hidMainPdCode is filled from pd_code, while the next two fields take the sub-code
            ' columns; the three codes per row together place the test within its grouping.
            target.Value = Convert.ToString(container.DataItem("pd_code"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control60() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSubPdCode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control60
            Return ctrl
        End Function

        Public Sub __DataBinding__control60(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' hidSubPdCode takes tsc_main_pdcodesub, not pd_code.
            target.Value = Convert.ToString(container.DataItem("tsc_main_pdcodesub"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control61() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidTestCode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control61
            Return ctrl
        End Function

        Public Sub __DataBinding__control61(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' hidTestCode takes tsc_pdcodesub; despite the ID, it is this sub-code column and not
            ' a separate test-code column.
            target.Value = Convert.ToString(container.DataItem("tsc_pdcodesub"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control62() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidPanicFrom"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control62
            Return ctrl
        End Function

        Public Sub __DataBinding__control62(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' PANIC_FROM is the lower bound of the pair with PANIC_TO. A decimal such as 7.5
            ' renders as "7,5" under a comma-decimal culture, so any code that parses these values
            ' back must use the same culture.
            target.Value = Convert.ToString(container.DataItem("PANIC_FROM"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control63() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidPanicTo"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control63
            Return ctrl
        End Function

        Public Sub __DataBinding__control63(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' Upper bound matching PANIC_FROM; each bound is converted independently, so one can
            ' be empty (DBNull) while the other holds a number.
            target.Value = Convert.ToString(container.DataItem("PANIC_TO"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control64() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidNormType"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control64
            Return ctrl
        End Function

        Public Sub __DataBinding__control64(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' Copies TSC_NORMTYPE as text for the row.
            target.Value = Convert.ToString(container.DataItem("TSC_NORMTYPE"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control65() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidProremark"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control65
            Return ctrl
        End Function

        Public Sub __DataBinding__control65(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' Always holds the raw PDC_RESULTREMARK, unlike hidRemarks, which prefers testremarks.
            ' When testremarks is DBNull, both fields end up with the same text.
            target.Value = Convert.ToString(container.DataItem("PDC_RESULTREMARK"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control66() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidPanic"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control66
            Return ctrl
        End Function

        Public Sub __DataBinding__control66(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' Copies the TSC_PANIC flag or value, kept beside the PANIC_FROM/PANIC_TO bounds of
            ' the same row.
            target.Value = Convert.ToString(container.DataItem("TSC_PANIC"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control67() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidGrmRemarks"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control67
            Return ctrl
        End Function

        Public Sub __DataBinding__control67(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' Copies TSC_TESTGROUPREMARK; DBNull yields an empty value.
            target.Value = Convert.ToString(container.DataItem("TSC_TESTGROUPREMARK"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control68() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidInter"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control68
            Return ctrl
        End Function

        Public Sub __DataBinding__control68(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' Copies TSC_INTERPRETATION; long text is stored whole in the hidden input's value
            ' attribute, with no truncation.
            target.Value = Convert.ToString(container.DataItem("TSC_INTERPRETATION"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control69() As Label
            Dim ctrl As Label = New Label()
            ctrl.TemplateControl = Me
            ' Unlike the hidden inputs, this field is a web Label, so the page's stylesheet-theme
            ' skin for Label is applied to it before the inline style and ID are set.
            ctrl.ApplyStyleSheetSkin(Me)
            ' display:none hides the rendered span, but it is still in the markup. A span is not a
            ' form field, so its text is not posted back; only the bound server-side Text or
            ' client script reading the markup can see it.
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            ctrl.ID = "hidSampleColDate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control69
            Return ctrl
        End Function

        Public Sub __DataBinding__control69(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As Label = CType(sender, Label)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' Sets Text instead of Value. The bmd_coll column passes through DateConversion first,
            ' then through the same culture-aware string conversion used for the entered date.
            target.Text = Convert.ToString(Me.DateConversion(container.DataItem("bmd_coll")), _
                                           Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control70() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidEntered"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control70
            Return ctrl
        End Function

        Public Sub __DataBinding__control70(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(CObj(target.BindingContainer), IDataItemContainer)
            ' TSC_ENTERED is the last field in this set; like the rest, DBNull becomes an empty
            ' string, and Value is posted back with the form.
            target.Value = Convert.ToString(container.DataItem("TSC_ENTERED"), _
                                            Globalization.CultureInfo.CurrentCulture)
        End Sub

    End Class

End Namespace
