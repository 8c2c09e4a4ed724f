Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class labresult_normalvalueresultentry_aspx
    Inherits Global.LabResult_NormalValueResultEntry

    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        ' Each new instance gets its virtual path here. The shared block below runs only on the
        ' first construction of this page type, so later instances reuse the cached string
        ' resource and dependency list.
        Me.AppRelativeVirtualPath = "~/LabResult/NormalValueResultEntry.aspx"
        ' The check reads a shared flag, so the flag is common to every instance of this page type
        ' rather than kept per request.
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            ' In Visual Basic, an array declared with upper bound 1 has two slots, index 0 and
            ' index 1. Here they hold the markup path and the code path of the page.
            Dim dependencies(1) As String
            dependencies(0) = "~/LabResult/NormalValueResultEntry.aspx"
            dependencies(1) = "~/LabResult/NormalValueResultEntry.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            ' The flag is set only after both shared values are assigned. If either call throws,
            ' the flag stays False and the next construction tries the setup again.
            __initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Returning False means handlers such as Page_Load are not wired up by their method names. Any
    ''' page event handler has to be attached explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control2(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"">" & vbCrLf & "                    Processing.. Please Wait...</div>" & vbCrLf & "            "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivLoadMessage() As UpdateProgress
        Dim ctrl As UpdateProgress = New UpdateProgress()
        divLoadMessage = ctrl
        ' The template is wrapped around a delegate to the method above. Its markup is built only
        ' when the UpdateProgress instantiates its template.
        ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
        ctrl.ID = "divLoadMessage"
        ' The indicator responds only to asynchronous postbacks from the panel whose ID is
        ' "updMessage". That ID must match an UpdatePanel on this page.
        ctrl.AssociatedUpdatePanelID = "updMessage"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As ScriptManager
        Dim ctrl As ScriptManager = New ScriptManager()
        ' Storing the new control in the page field lets the page's other code reach it. Every
        ' builder below repeats this step for its own control.
        ScriptManager1 = ctrl
        ctrl.ID = "ScriptManager1"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnCheckPnic() As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        btnCheckPnic = ctrl
        ' Setting TemplateControl ties the control to this page, which resolves its relative paths
        ' and template-related lookups.
        ctrl.TemplateControl = Me
        ' The type is written as a raw attribute, so the element renders as an input of type
        ' "button". As a button it does not submit the form on its own.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnCheckPnic"
        ' The inline style hides the button from view. It is still rendered, so it remains in the
        ' client-side markup under its ID.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidDocCode() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidDocCode = ctrl
        ctrl.TemplateControl = Me
        ' The explicit "hidden" type attribute matches what HtmlInputHidden renders. It is set the
        ' same way for each hidden field in this class.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDocCode"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnbmcslno() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnbmcslno = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnbmcslno"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnipop() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnipop = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnipop"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdndocode() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdndocode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdndocode"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnipno() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnipno = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnipno"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidiitemslno() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidiitemslno = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidiitemslno"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidsaved() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidsaved = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidsaved"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnItemRemarksEntry() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnItemRemarksEntry = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnItemRemarksEntry"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivPtId() As HtmlGenericControl
        ' Creates an empty div whose only initial content is a whitespace literal. It carries the
        ' bedshift_popup_txt2 class, as do most of its sibling divs.
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivPtId = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivPtId"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivPtName() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivPtName = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivPtName"
        ' A style attribute of a single space is still rendered as an attribute. It adds no
        ' styling rules.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", " ")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivPtAge() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivPtAge = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivPtAge"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", " ")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivPtype() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivPtype = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivPtype"
        ' Unlike its neighbours, this div gets no class attribute. Only the ID and a whitespace
        ' literal are set.
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivBillNo() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivBillNo = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivBillNo"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivSampleNo() As HtmlGenericControl
        ' This builder does not set TemplateControl, unlike the top-level builders. This div is
        ' created only as the child of DivSample.
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivSampleNo = ctrl
        ctrl.ID = "DivSampleNo"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivSample() As HtmlGenericControl
        ' Builds a composite block: a caption div reading "Sample#", then the DivSampleNo div,
        ' then trailing whitespace. AddParsedSubObject appends in call order, so that order is
        ' also the render order.
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivSample = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivSample"
        Dim child As HtmlGenericControl
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <div class=""bedshift_popup_txt1"">" & vbCrLf & "                                        Sample#</div>" & vbCrLf & "                                    "))
        ' The child builder also assigns the DivSampleNo page field. Both the outer div and the
        ' inner value div are therefore reachable from page code.
        child = __BuildControlDivSampleNo()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidSex() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidSex = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidSex"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidDayAge() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidDayAge = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDayAge"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidMothAge() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidMothAge = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidMothAge"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidYearAge() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidYearAge = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidYearAge"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivDoctor() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivDoctor = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivDoctor"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivpatType() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivpatType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivpatType"
        ' This div has a left margin of 6px and no class, unlike the other patient-detail divs
        ' that use bedshift_popup_txt2.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 6px;")
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                              "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivHospitalClinic() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivHospitalClinic = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivHospitalClinic"
        ' An empty style attribute is set before the class; it contributes no styling.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivSampleTime() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivSampleTime = ctrl
        ctrl.ID = "DivSampleTime"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivElapse() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivElapse = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivElapse"
        Dim child As HtmlGenericControl
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <div class=""bedshift_popup_txt1"">" & vbCrLf & "                                        Elapsed Time</div>" & vbCrLf & "                                    "))
        child = __BuildControlDivSampleTime()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivworkListNo() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivworkListNo = ctrl
        ctrl.ID = "DivworkListNo"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 6px;")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivworkList() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DivworkList = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivworkList"
        Dim child As HtmlGenericControl
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <div class=""bedshift_popup_txt1"">" & vbCrLf & "                                        WorkList#</div>" & vbCrLf & "                                    "))
        child = __BuildControlDivworkListNo()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidPanicParam() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidPanicParam = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPanicParam"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As Label
        Dim ctrl As Label = New Label()
        ctrl.TemplateControl = Me
        ' ApplyStyleSheetSkin applies any matching theme skin for Label to this control before its
        ' ID and binding are set.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblSRNO"
        ' The label's text is filled only when data binding reaches it, through the handler below.
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control8
        Return ctrl
    End Function

    ''' <summary>
    ''' Signature matches EventHandler so it can be attached to the DataBinding event above.
    ''' </summary>
    Public Sub __DataBinding__control8(ByVal sender As Object, ByVal e As EventArgs)
        Dim Container As IDataItemContainer
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        ' BindingContainer is the row-level container around the label. The cast to
        ' IDataItemContainer gives access to the row's index and data item; it fails if the label
        ' is placed in a container without that interface.
        Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, IDataItemContainer)
        ' DataItemIndex is zero-based, so adding 1 gives a one-based row number. For example,
        ' index 0 shows "1" and index 10 shows "11". The number is formatted with the current
        ' culture.
        dataBindingExpressionBuilderTarget.Text = Convert.ToString(Container.DataItemIndex + 1, CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control7(ByVal __ctrl As Control)
        Dim child As Label
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        child = __BuildControl__control8()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As TemplateField
        Dim ctrl As TemplateField = New TemplateField()
        ' The bindable template builder receives Nothing as its extract method. No two-way bound
        ' values are read back from this column.
        ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control7), Nothing)
        ' ItemStyle.CssClass styles the data cell, while ControlStyle.CssClass styles the controls
        ' inside it. The two classes therefore land on different elements.
        ctrl.ItemStyle.CssClass = "btnClickItem"
        ctrl.ControlStyle.CssClass = "btnView"
        ctrl.HeaderText = "Sl#"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control11() As Label
        Dim ctrl As Label = New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblMainProcedure"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control11
        Return ctrl
    End Function

    ''' <summary>
    ''' Binds two things from the row's "MainProcedure" value: a title attribute with the full text,
    ''' and a possibly shortened display text.
    ''' </summary>
    Public Sub __DataBinding__control11(ByVal sender As Object, ByVal e As EventArgs)
        Dim Container As IDataItemContainer
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, IDataItemContainer)
        ' The title holds the full, untrimmed value, so hovering shows text that the display may
        ' cut off.
        CType(dataBindingExpressionBuilderTarget, IAttributeAccessor).SetAttribute("title", Convert.ToString(Container.DataItem("MainProcedure"), CultureInfo.CurrentCulture))
        ' If the trimmed value is longer than 20 characters, the display keeps its first 20
        ' characters, trims them again, and appends "...". For example, "Complete blood count with
        ' differential" becomes "Complete blood count...". Otherwise the original value is shown
        ' as is, without trimming. IIf evaluates both branches before choosing, so Left also runs
        ' for short values; it returns the whole string when the string is shorter than 20.
        dataBindingExpressionBuilderTarget.Text = Convert.ToString(IIf(Container.DataItem("MainProcedure").ToString().Trim().Length > 20, Left(Container.DataItem("MainProcedure").ToString().Trim(), 20).Trim() + "...", Container.DataItem("MainProcedure")), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control10(ByVal __ctrl As Control)
        Dim child As Label
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        child = __BuildControl__control11()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control9() As TemplateField
        Dim ctrl As TemplateField = New TemplateField()
        ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10), Nothing)
        ctrl.ItemStyle.CssClass = "btnClickItem"
        ctrl.ControlStyle.CssClass = "btnView"
        ctrl.HeaderText = "Main Procedure"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As Label
        Dim ctrl As Label = New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblSubProcedure"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control14
        Return ctrl
    End Function

    ''' <summary>
    ''' Handles "SubProcedure" with the same 20-character rule as the main procedure. Here the text
    ''' is set before the title, and because the two assignments are independent, the order has no
    ''' effect.
    ''' </summary>
    Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As EventArgs)
        Dim Container As IDataItemContainer
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, IDataItemContainer)
        ' A trimmed value of 21 or more characters shows as up to 20 characters plus "...". A
        ' value of 20 or fewer is shown as stored, including any surrounding spaces.
        dataBindingExpressionBuilderTarget.Text = Convert.ToString(IIf(Container.DataItem("SubProcedure").ToString().Trim().Length > 20, Left(Container.DataItem("SubProcedure").ToString().Trim(), 20).Trim() + "...", Container.DataItem("SubProcedure")), CultureInfo.CurrentCulture)
        ' The full value goes into the title attribute, so the tooltip always carries the complete
        ' sub-procedure text.
        CType(dataBindingExpressionBuilderTarget, IAttributeAccessor).SetAttribute("title", Convert.ToString(Container.DataItem("SubProcedure"), CultureInfo.CurrentCulture))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control13(ByVal __ctrl As Control)
        Dim child As Label
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        child = __BuildControl__control14()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub
End Class
End Namespace
