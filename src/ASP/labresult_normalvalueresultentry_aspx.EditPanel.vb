Namespace ASP
Partial Public Class labresult_normalvalueresultentry_aspx
    Inherits Global.LabResult_NormalValueResultEntry

    '''<summary>
    '''Control __BuildControl__control101.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control101(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.WebControls.Label

        target = CType(sender, System.Web.UI.WebControls.Label)
        container = CType(target.BindingContainer, System.Web.UI.IDataItemContainer)
        target.Text = System.Convert.ToString(container.DataItem("TSC_UNITS"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''Control __BuildControl__control100.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control100(ByVal __ctrl As System.Web.UI.Control)

        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                "))

        Dim __ctrl1 As System.Web.UI.WebControls.Label = Me.__BuildControl__control101()

        __parser.AddParsedSubObject(__ctrl1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            "))

    End Sub

    '''<summary>
    '''Control __BuildControl__control99.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control99() As System.Web.UI.WebControls.TemplateField

        Dim __ctrl As New System.Web.UI.WebControls.TemplateField

        __ctrl.ItemTemplate = New System.Web.UI.CompiledBindableTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control100), Nothing)

        __ctrl.HeaderText = "Units"

        Return __ctrl
    End Function

    '''<summary>
    '''Control __BuildControl__control104.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control104() As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "lblNormal"

        AddHandler __ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control104)

        Return __ctrl
    End Function

    '''<summary>
    '''Control __BuildControl__control104.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control104(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.WebControls.Label

        target = CType(sender, System.Web.UI.WebControls.Label)
        container = CType(target.BindingContainer, System.Web.UI.IDataItemContainer)
        target.Text = System.Convert.ToString((IIf(IsDBNull(container.DataItem("TSN_FROM_NORM")), "", container.DataItem("TSN_FROM_NORM")) & "-") & IIf(IsDBNull(container.DataItem("TSN_TO_NORM")), "", container.DataItem("TSN_TO_NORM")), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    '''<summary>
    '''Control __BuildControl__control103.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control103(ByVal __ctrl As System.Web.UI.Control)

        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                "))

        Dim __ctrl1 As System.Web.UI.WebControls.Label = Me.__BuildControl__control104()

        __parser.AddParsedSubObject(__ctrl1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            "))

    End Sub

    '''<summary>
    '''Control __BuildControl__control102.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control102() As System.Web.UI.WebControls.TemplateField

        Dim __ctrl As New System.Web.UI.WebControls.TemplateField

        __ctrl.ItemTemplate = New System.Web.UI.CompiledBindableTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control103), Nothing)

        __ctrl.HeaderText = "Normal"

        Return __ctrl
    End Function

    '''<summary>
    '''Control __BuildControl__control89.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control89(ByVal __ctrl As System.Web.UI.WebControls.DataControlFieldCollection)

        Dim __ctrl1 As System.Web.UI.WebControls.TemplateField = Me.__BuildControl__control90

        __ctrl.Add(__ctrl1)

        Dim __ctrl2 As System.Web.UI.WebControls.TemplateField = Me.__BuildControl__control93

        __ctrl.Add(__ctrl2)

        Dim __ctrl3 As System.Web.UI.WebControls.TemplateField = Me.__BuildControl__control96

        __ctrl.Add(__ctrl3)

        Dim __ctrl4 As System.Web.UI.WebControls.TemplateField = Me.__BuildControl__control99

        __ctrl.Add(__ctrl4)

        Dim __ctrl5 As System.Web.UI.WebControls.TemplateField = Me.__BuildControl__control102

        __ctrl.Add(__ctrl5)

    End Sub

    '''<summary>
    '''BuildControlGrdPreResult builds the instance of GridView control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlGrdPreResult() As System.Web.UI.WebControls.GridView

        Dim __ctrl As New System.Web.UI.WebControls.GridView

        Me.GrdPreResult = __ctrl

        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.Width = New System.Web.UI.WebControls.Unit(100.0!, System.Web.UI.WebControls.UnitType.Percentage)

        __ctrl.GridLines = System.Web.UI.WebControls.GridLines.None

        __ctrl.CssClass = "CommonTable"

        __ctrl.ID = "GrdPreResult"

        __ctrl.AutoGenerateColumns = False

        __BuildControl__control89(__ctrl.Columns)

        Return __ctrl
    End Function

    '''<summary>
    '''Control __BuildControl__control88.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control88(ByVal __ctrl As System.Web.UI.Control)

        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                "))

        Dim __ctrl1 As System.Web.UI.WebControls.GridView = Me.__BuildControlGrdPreResult()

        __parser.AddParsedSubObject(__ctrl1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                            "))

    End Sub

    '''<summary>
    '''BuildControlUpdatePanel1 builds the instance of UpdatePanel control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlUpdatePanel1() As System.Web.UI.UpdatePanel

        Dim __ctrl As New System.Web.UI.UpdatePanel

        Me.UpdatePanel1 = __ctrl

        __ctrl.TemplateControl = Me

        __ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control88))

        __ctrl.ID = "UpdatePanel1"

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControltxtprocedure builds the instance of HtmlInputText control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControltxtprocedure() As System.Web.UI.HtmlControls.HtmlInputText

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputText

        Me.txtprocedure = __ctrl

        __ctrl.TemplateControl = Me

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100%;")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "")

        __ctrl.ID = "txtprocedure"

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControltxtproremarks builds the instance of HtmlTextArea control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControltxtproremarks() As System.Web.UI.HtmlControls.HtmlTextArea

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTextArea

        Me.txtproremarks = __ctrl

        __ctrl.TemplateControl = Me

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("maxlength", "450")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin: 0px; width: 100%;" & vbCrLf & "                                    margin-top: 1px;")

        __ctrl.ID = "txtproremarks"

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControllblMthduser builds the instance of HtmlGenericControl control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllblMthduser() As System.Web.UI.HtmlControls.HtmlGenericControl

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("label")

        Me.lblMthduser = __ctrl

        __ctrl.ID = "lblMthduser"

        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        "))

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControllblMethod builds the instance of HtmlGenericControl control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllblMethod() As System.Web.UI.HtmlControls.HtmlGenericControl

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("label")

        Me.lblMethod = __ctrl

        __ctrl.ID = "lblMethod"

        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        "))

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControllblMthdChangeDate builds the instance of HtmlGenericControl control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllblMthdChangeDate() As System.Web.UI.HtmlControls.HtmlGenericControl

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("label")

        Me.lblMthdChangeDate = __ctrl

        __ctrl.ID = "lblMthdChangeDate"

        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        "))

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControldivDefaultDesc builds the instance of HtmlGenericControl control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControldivDefaultDesc() As System.Web.UI.HtmlControls.HtmlGenericControl

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")

        Me.divDefaultDesc = __ctrl

        __ctrl.TemplateControl = Me

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "LGShadow ")

        __ctrl.Visible = False

        __ctrl.ID = "divDefaultDesc"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "border: 1px rgb(208, 210, 211) solid;" & vbCrLf & "                        height: 12px; width: 61%; float: left; padding-left: 8%; color: brown;")

        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        "))

        Dim __ctrl1 As System.Web.UI.HtmlControls.HtmlGenericControl = Me.__BuildControllblMthduser

        __parser.AddParsedSubObject(__ctrl1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        &nbsp;has changed&nbsp;" & _
                    vbCrLf & "                        "))

        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlGenericControl = Me.__BuildControllblMethod

        __parser.AddParsedSubObject(__ctrl2)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        &nbsp;method as default on&nbsp;"))

        Dim __ctrl3 As System.Web.UI.HtmlControls.HtmlGenericControl = Me.__BuildControllblMthdChangeDate

        __parser.AddParsedSubObject(__ctrl3)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControlbtnGroupInterPretation builds the instance of ImageButton control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnGroupInterPretation() As System.Web.UI.WebControls.ImageButton

        Dim __ctrl As New System.Web.UI.WebControls.ImageButton

        Me.btnGroupInterPretation = __ctrl

        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "btnGroupInterPretation"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "float: right; height: 11px; top: 1px;" & vbCrLf & "                                margin-left: 2%;")

        __ctrl.CssClass = "NewButton"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Procedure group interpretation")

        __ctrl.Visible = False

        __ctrl.AlternateText = "Procedure Group Interpretation"

        __ctrl.ImageUrl = "~/LabResult/Img/GroupInterpretation.png"

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControlbtnInterpretation builds the instance of HtmlInputButton control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnInterpretation() As System.Web.UI.HtmlControls.HtmlInputButton

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputButton

        Me.btnInterpretation = __ctrl

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")

        __ctrl.ID = "btnInterpretation"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Click to add interpretation against procedure")

        __ctrl.Visible = False

        __ctrl.Value = "Interpretation"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "float: right; height: 20px; padding-top: 2px;" & vbCrLf & "                                margin-top: -3px; margin-left: 1%;")

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControlbtnPreValue builds the instance of HtmlInputButton control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnPreValue() As System.Web.UI.HtmlControls.HtmlInputButton

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputButton

        Me.btnPreValue = __ctrl

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")

        __ctrl.ID = "btnPreValue"

        __ctrl.Visible = False

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Click To View Previous Normal Value Result")

        __ctrl.Value = "Previous Results"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "float: right; height: 25px;  margin-left: 10px;")

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControlbtnproremarks builds the instance of HtmlGenericControl control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnproremarks() As System.Web.UI.HtmlControls.HtmlGenericControl

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")

        Me.btnproremarks = __ctrl

        __ctrl.ID = "btnproremarks"

        __ctrl.Visible = False

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "float: right; height: 15px; " & vbCrLf & "                               margin-left: 10px;")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Click To View procedure remarks")

        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(294, 259, True))

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControlbtnNormalList builds the instance of HtmlInputButton control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnNormalList() As System.Web.UI.HtmlControls.HtmlInputButton

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputButton

        Me.btnNormalList = __ctrl

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")

        __ctrl.ID = "btnNormalList"

        __ctrl.Visible = False

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Click To View Normal Value List")

        __ctrl.Value = "Normal Value"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "float: right; height: 25px;")

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControldivViewTreatment builds the instance of HtmlGenericControl control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControldivViewTreatment() As System.Web.UI.HtmlControls.HtmlGenericControl

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")

        Me.divViewTreatment = __ctrl

        __ctrl.ID = "divViewTreatment"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100px; float: right; height: 15px !important;" & vbCrLf & "                               margin-right: 10px;")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "View Tabular Lab Result")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onclick", "ViewLabResult(this);")

        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                <img src=""img/ViewLabresult.png"" style=""height: 15px; margin-bottom: -1px; float: left;""" & _
                    vbCrLf & "                                    alt="""">" & vbCrLf & "                                Tabular View" & _
                    vbCrLf & "                            "))

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControlDivbtnShow builds the instance of HtmlGenericControl control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlDivbtnShow() As System.Web.UI.HtmlControls.HtmlGenericControl

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")

        Me.DivbtnShow = __ctrl

        __ctrl.TemplateControl = Me

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "padding: 9px;margin-top: 0px;height: 15px;")

        __ctrl.ID = "DivbtnShow"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "TDisplay")

        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                          " & _
                    vbCrLf & "                            "))

        Dim __ctrl1 As System.Web.UI.WebControls.ImageButton = Me.__BuildControlbtnGroupInterPretation

        __parser.AddParsedSubObject(__ctrl1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                            "))

        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputButton = Me.__BuildControlbtnInterpretation

        __parser.AddParsedSubObject(__ctrl2)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                            "))

        Dim __ctrl3 As System.Web.UI.HtmlControls.HtmlInputButton = Me.__BuildControlbtnPreValue

        __parser.AddParsedSubObject(__ctrl3)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & vbCrLf & "                            "))

        Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlGenericControl = Me.__BuildControlbtnproremarks

        __parser.AddParsedSubObject(__ctrl4)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                            "))

        Dim __ctrl5 As System.Web.UI.HtmlControls.HtmlInputButton = Me.__BuildControlbtnNormalList

        __parser.AddParsedSubObject(__ctrl5)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                            "))

        Dim __ctrl6 As System.Web.UI.HtmlControls.HtmlGenericControl = Me.__BuildControldivViewTreatment

        __parser.AddParsedSubObject(__ctrl6)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        "))

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControllblSamleId builds the instance of HtmlGenericControl control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllblSamleId() As System.Web.UI.HtmlControls.HtmlGenericControl

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("label")

        Me.lblSamleId = __ctrl

        __ctrl.TemplateControl = Me

        __ctrl.ID = "lblSamleId"

        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                            "))

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControllblTestName builds the instance of HtmlGenericControl control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllblTestName() As System.Web.UI.HtmlControls.HtmlGenericControl

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("label")

        Me.lblTestName = __ctrl

        __ctrl.TemplateControl = Me

        __ctrl.ID = "lblTestName"

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControlhidRepType builds the instance of HtmlInputHidden control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhidRepType() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden

        Me.hidRepType = __ctrl

        __ctrl.TemplateControl = Me

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidRepType"

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControlchkCharacter builds the instance of HtmlInputCheckBox control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlchkCharacter() As System.Web.UI.HtmlControls.HtmlInputCheckBox

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputCheckBox

        Me.chkCharacter = __ctrl

        __ctrl.TemplateControl = Me

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "clsUpdateResult")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin-top: 6px;")

        __ctrl.ID = "chkCharacter"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Enter Character")

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControltxtresultEdit builds the instance of TextBox control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControltxtresultEdit() As System.Web.UI.WebControls.TextBox

        Dim __ctrl As New System.Web.UI.WebControls.TextBox

        Me.txtresultEdit = __ctrl

        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.CssClass = "Mandatory clsUpdateResult NoVal"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onkeypress", "return numOnly(event)")

        __ctrl.MaxLength = 11

        __ctrl.ID = "txtresultEdit"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("pasteable", "true")

        __ctrl.Width = New System.Web.UI.WebControls.Unit(55.0!, System.Web.UI.WebControls.UnitType.Percentage)

        __ctrl.AutoPostBack = True

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControlcmbResultEdit builds the instance of HtmlSelect control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlcmbResultEdit() As System.Web.UI.HtmlControls.HtmlSelect

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlSelect

        Me.cmbResultEdit = __ctrl

        __ctrl.TemplateControl = Me

        __ctrl.ID = "cmbResultEdit"

        __ctrl.Visible = False

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 26%;")

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControltxtFixedheadEdit builds the instance of HtmlInputText control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControltxtFixedheadEdit() As System.Web.UI.HtmlControls.HtmlInputText

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputText

        Me.txtFixedheadEdit = __ctrl

        __ctrl.TemplateControl = Me

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 16%;")

        __ctrl.ID = "txtFixedheadEdit"

        __ctrl.Visible = False

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NoVal")

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControlcmbSymbol builds the instance of DropDownList control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlcmbSymbol() As System.Web.UI.WebControls.DropDownList

        Dim __ctrl As New System.Web.UI.WebControls.DropDownList

        Me.cmbSymbol = __ctrl

        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.CssClass = "BtnAdd clsUpdateResult"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 30%;")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Select Symbol")

        __ctrl.ID = "cmbSymbol"

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControltxtEnteredDate builds the instance of HtmlInputText control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControltxtEnteredDate() As System.Web.UI.HtmlControls.HtmlInputText

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputText

        Me.txtEnteredDate = __ctrl

        __ctrl.TemplateControl = Me

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Mandatory clsUpdateResult")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 60%;")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onclick", "DateTime();")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onkeypress", "DateTime();")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("pasteable", "true")

        __ctrl.ID = "txtEnteredDate"

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControlHidSampColDate builds the instance of HtmlInputHidden control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlHidSampColDate() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden

        Me.HidSampColDate = __ctrl

        __ctrl.TemplateControl = Me

        __ctrl.ID = "HidSampColDate"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControlcmbUnits builds the instance of DropDownList control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlcmbUnits() As System.Web.UI.WebControls.DropDownList

        Dim __ctrl As New System.Web.UI.WebControls.DropDownList

        Me.cmbUnits = __ctrl

        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Select Units")

        __ctrl.CssClass = "clsUpdateResult"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 59%;")

        __ctrl.ID = "cmbUnits"

        Return __ctrl
    End Function

    '''<summary>
    '''BuildControlcmbmethod builds the instance of DropDownList control
    '''represented by the ASPX markup.  Use this method to create
    '''and add child controls to the control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Added to the markup control
    '''by the markup parser.  This method should not be directly called,
    '''except any instance of the associated markup control type is response for
    ''' building the child controls.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlcmbmethod() As System.Web.UI.WebControls.DropDownList

        Dim __ctrl As New System.Web.UI.WebControls.DropDownList

        Me.cmbmethod = __ctrl

        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.AutoPostBack = True

        __ctrl.CssClass = "clsUpdateResult"

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 50%;")

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Select Method")

        __ctrl.ID = "cmbmethod"

        Return __ctrl
    End Function

End Class
End Namespace
