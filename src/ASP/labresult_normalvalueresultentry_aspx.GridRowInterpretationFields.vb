Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP
Partial Public Class labresult_normalvalueresultentry_aspx
    Inherits Global.LabResult_NormalValueResultEntry

    ''' <summary>
    ''' Builds the hidden input for a grid row that holds the DfltMthd value. The debugger attribute
    ''' makes a debugger step over this builder, while the binding handler below has no such
    ''' attribute and can be stepped into. Value stays empty until DataBinding fires on this control
    ''' or its container.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control71() As HtmlInputHidden
        ' Each call makes a new instance, so every template row that runs this builder gets its
        ' own control and its own handler subscription.
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        ' Writes type=hidden as a raw entry in the control's attribute collection, the same way a
        ' declared markup attribute would arrive, and it renders with the tag.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' The ID is the same in every row. The rendered client id stays unique only because each
        ' row acts as its own naming container. A per-row FindControl call depends on this exact
        ' string.
        ctrl.ID = "hidDfltMthd"
        ' Binding is deferred until DataBind reaches this control, so a row that is never bound
        ' renders an empty value.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control71
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies one column of the current row's data item into the hidden field. Every handler below
    ''' repeats this pattern with a different column, so a change to the lookup or formatting rule
    ''' here must be made in each of them.
    ''' </summary>
    Public Sub __DataBinding__control71(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        ' BindingContainer is the nearest control that supplies a data item, normally the grid
        ' row. The CType throws InvalidCastException if that container does not implement
        ' IDataItemContainer, so these fields must sit inside a data-bound template.
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' DataItem is typed Object, so the ("DfltMthd") lookup is late-bound through the item's
        ' default indexer. With a DataRowView it is a by-name column lookup, and a missing column
        ' fails at run time, not at compile time. Convert.ToString maps Nothing and DBNull.Value
        ' to "", so a null column gives an empty field instead of an error.
        target.Value = Convert.ToString(container.DataItem("DfltMthd"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control72() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' The mixed-case id must be matched exactly by any client script, because DOM id lookups
        ' are case-sensitive: hidInterPretation with a capital P.
        ctrl.ID = "hidInterPretation"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control72
        Return ctrl
    End Function

    ''' <summary>
    ''' A hidden input takes part in postback. Script edits to its value return to the server on the
    ''' next post, but rebinding the grid overwrites them with the data item's value.
    ''' </summary>
    Public Sub __DataBinding__control72(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        target.Value = Convert.ToString(container.DataItem("PDC_INTERPRETATION"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control73() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "HidNorCharacter"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control73
        Return ctrl
    End Function

    Public Sub __DataBinding__control73(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' Carries TSC_NORMAL as plain text, and a null column becomes "" by the same
        ' Convert.ToString rule.
        target.Value = Convert.ToString(container.DataItem("TSC_NORMAL"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control74() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidSamno"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control74
        Return ctrl
    End Function

    Public Sub __DataBinding__control74(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' If SMC_SLNO is an integer, the general format adds no group separators, so 1234 renders
        ' as "1234" in any culture.
        target.Value = Convert.ToString(container.DataItem("SMC_SLNO"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control75() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidRepType"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control75
        Return ctrl
    End Function

    Public Sub __DataBinding__control75(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' The lower-case column name is resolved by the data item's own indexer. With a
        ' DataTable-backed row, column lookup by name falls back to a case-insensitive match, so
        ' pdc_reptype still finds PDC_REPTYPE.
        target.Value = Convert.ToString(container.DataItem("pdc_reptype"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control76() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' This field carries pdc_viewinchecking, despite the Formula in its ID. The formula text
        ' itself is bound into HidFormulaString from PDC_FORMULA.
        ctrl.ID = "HidFormula"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control76
        Return ctrl
    End Function

    Public Sub __DataBinding__control76(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        target.Value = Convert.ToString(container.DataItem("pdc_viewinchecking"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control77() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDecimalRound"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control77
        Return ctrl
    End Function

    Public Sub __DataBinding__control77(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' The rounding setting comes from PDC_RESULTROUND, and the count bound below from
        ' PDN_RESULTROUND. These are two separate columns, so the two fields can disagree if the
        ' row's data does.
        target.Value = Convert.ToString(container.DataItem("PDC_RESULTROUND"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control78() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDecimalRoundCount"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control78
        Return ctrl
    End Function

    Public Sub __DataBinding__control78(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' A fractional numeric value follows the server thread's culture. For example, 2.5 renders
        ' as "2,5" under a culture whose decimal separator is a comma, so anything that parses
        ' this field must expect that separator.
        target.Value = Convert.ToString(container.DataItem("PDN_RESULTROUND"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control79() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "HidFormulaString"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control79
        Return ctrl
    End Function

    Public Sub __DataBinding__control79(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        target.Value = Convert.ToString(container.DataItem("PDC_FORMULA"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control80() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidInterpretationView"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control80
        Return ctrl
    End Function

    Public Sub __DataBinding__control80(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' Takes PDC_INTERPRETATION_MULTI, a different column from the PDC_INTERPRETATION held in
        ' hidInterPretation.
        target.Value = Convert.ToString(container.DataItem("PDC_INTERPRETATION_MULTI"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control81() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "HidGroupInterpretation"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control81
        Return ctrl
    End Function

    Public Sub __DataBinding__control81(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' Binds GroupInterPretationView, a different column from the GroupInterpretation text
        ' carried in hidGroupInterpretationData.
        target.Value = Convert.ToString(container.DataItem("GroupInterPretationView"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control82() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidAbnormal"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control82
        Return ctrl
    End Function

    Public Sub __DataBinding__control82(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        target.Value = Convert.ToString(container.DataItem("TSC_ABNORMAL"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control83() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPanicInfoTime"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control83
        Return ctrl
    End Function

    Public Sub __DataBinding__control83(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' A DateTime in TSD_PANICINFODATE renders with the culture's short date and long time
        ' patterns. Under en-US the month comes first and the time has an AM/PM suffix, while
        ' en-GB puts the day first with a 24-hour clock. Any reader must parse it in the same
        ' culture.
        target.Value = Convert.ToString(container.DataItem("TSD_PANICINFODATE"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control84() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPanicInfoDetails"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control84
        Return ctrl
    End Function

    Public Sub __DataBinding__control84(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' TSC_PANICTOWHOM is stored as text, and a null column leaves the field empty.
        target.Value = Convert.ToString(container.DataItem("TSC_PANICTOWHOM"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Uses a text area instead of a hidden input, with the same per-row build and deferred
    ''' binding. No type attribute is set, because a text area has none.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control85() As HtmlTextArea
        Dim ctrl As New HtmlTextArea()
        ctrl.TemplateControl = Me
        ctrl.ID = "hidItemInterpretationData"
        ' The inline display:none only hides the area visually. It is still rendered with a name
        ' and is posted with the form.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control85
        Return ctrl
    End Function

    Public Sub __DataBinding__control85(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlTextArea = CType(sender, HtmlTextArea)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' The bound value goes into a "text" attribute on the tag through IAttributeAccessor, not
        ' into the area's Value. Code that needs the interpretation must read that attribute, and
        ' null still becomes "".
        CType(target, IAttributeAccessor).SetAttribute("text", Convert.ToString(container.DataItem("tsc_interepretation"), CultureInfo.CurrentCulture))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control86() As HtmlTextArea
        Dim ctrl As New HtmlTextArea()
        ctrl.TemplateControl = Me
        ' Pairs with hidItemInterpretationData above: the same hidden text-area setup, but holding
        ' group-level text instead of the row's own item text.
        ctrl.ID = "hidGroupInterpretationData"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control86
        Return ctrl
    End Function

    Public Sub __DataBinding__control86(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As HtmlTextArea = CType(sender, HtmlTextArea)
        Dim container As IDataItemContainer = CType(CObj(target.BindingContainer), IDataItemContainer)
        ' Writes GroupInterpretation into the "text" attribute in the same way as the item
        ' version, so both are read the same way.
        CType(target, IAttributeAccessor).SetAttribute("text", Convert.ToString(container.DataItem("GroupInterpretation"), CultureInfo.CurrentCulture))
    End Sub
End Class
End Namespace
