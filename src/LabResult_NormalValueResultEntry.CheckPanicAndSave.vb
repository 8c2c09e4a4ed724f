Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Partial Public Class LabResult_NormalValueResultEntry
    Inherits System.Web.UI.Page

#Region "Grid view Events"
#Region "UserDefined"

    ''' <summary>
    ''' Resets the edit panel for the next test. The panic bounds go back to "0", so CheckPanic's
    ''' "&gt; 0" tests treat them as absent. Dropdowns return to their first item, and the action
    ''' buttons and links stay hidden until CheckPanic shows them.
    ''' </summary>
    Private Sub clear()

        DivpanicCheck.Visible = False
        lblNormalValue.InnerText = ""
        lblPanicFrm.InnerText = "0"
        lblPanicTo.InnerText = "0"
        lblPanicStatus.Text = ""
        LblResut.Text = ""
        lblSamleId.InnerText = ""
        lblTestName.InnerText = ""
        txtAdvice.Value = ""
        ' Uses the same "dd/MM/yyyy hh:mm:ss tt" invariant format that the save handler parses
        ' entered dates with; if the two drift apart, the parse fails and the save falls back to
        ' the current time.
        txtEnteredDate.Value = DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
        txtNormal.Value = ""
        txtRemarks.Value = ""
        txtresultEdit.Text = ""
        cmblabTechnician.SelectedIndex = 0
        cmbmethod.SelectedIndex = 0
        cmbSymbol.SelectedIndex = 0
        hidPdCodeMain.Value = ""
        hidPdCodeSub.Value = ""
        hidPdCodetest.Value = ""
        chkHideResult.Checked = False
        chkPreResult.Checked = False
        chkPanic.Checked = False
        txtInterPretation.Value = ""
        hidInterPRemark.Value = ""
        txtGrpRemarks.Value = ""
        hidGrpRemark.Value = ""
        ' Binding an empty table empties the units list. The "--Select --" item with an empty
        ' value is inserted after the bind, so it ends up as the only entry, at index 0.
        Dim dtUnits As New DataTable
        Dim lstItem As New ListItem("--Select --", "")
        cmbUnits.DataSource = dtUnits
        cmbUnits.DataBind()
        cmbUnits.Items.Insert(0, lstItem)
        lblNormFrm.InnerText = ""
        lblNormTo.InnerText = ""
        lblNormalStatus.Text = ""

        _genFn.RunScript(Me, "$('#ancProgrmComment').hide();", False)

        ' The technician dropdown is disabled here, and nothing in these files enables it again.
        cmblabTechnician.Enabled = False
        DivProResult.Visible = False
        btnPreValue.Visible = False
        chkDefaultMethod.Visible = False
        btnproremarks.Visible = False
        btnNormalList.Visible = False
        _genFn.RunScript(Me, "$('#ancInter').hide();", True)
        ' The method-change handler copies HidNrmInCar into the normal text for character tests
        ' when sex is neither M nor F, so clearing it keeps the previous test's text from carrying
        ' over.
        HidNrmInCar.Value = ""

    End Sub

    ''' <summary>
    ''' Grades txtresultEdit against the panic and normal bounds currently shown in the panel
    ''' labels, then shows the panel's links and buttons. When the lab parameter ShwPanicAlert is
    ''' "Y", a panic result ends the method early.
    ''' </summary>
    Private Sub CheckPanic()

        Dim _LABParameterSettingDTO As LABParameterSettingDTO
        ' The session is checked before Session values are read for the parameter lookup.
        _genFn.CheckSession()

        _LABParameterSettingDTO = _labBLL.GetLabParameter(Session("HoCode"), Session("LbCode"))
        ' Copies the alert setting into a hidden field so the page posts it back with the same
        ' value.
        hidPanicParam.Value = _LABParameterSettingDTO.ShwPanicAlert

        ' An empty result skips all grading and leaves the earlier status labels as they were, but
        ' control still reaches the link and button setup below.
        If txtresultEdit.Text.Trim.Length > 0 Then
            If chkCharacter.Checked = False Then
                'numeric condition
                LblResut.Text = txtresultEdit.Text.Trim

                ' A bound of 0 means no bound, and Val reads empty text as 0. When both panic
                ' labels read 0, as clear leaves them, no panic check runs and lblPanicStatus and
                ' chkPanic keep their earlier values.
                If Val(lblPanicFrm.InnerText.Trim) > 0 Or Val(lblPanicTo.InnerText.Trim) > 0 Then

                    ' With panic bounds 2 and 8, a result of 1.5 or 9 is marked Panic and 5 clears
                    ' the flag. With From 0 and To 8, only results above 8 are Panic.
                    If Val(txtresultEdit.Text.Trim) < Val(lblPanicFrm.InnerText.Trim) Then
                        lblPanicStatus.Text = "Panic"
                        chkPanic.Checked = True
                        ' Exiting here also skips the normal/abnormal grading, the link display
                        ' and the hidControl reset at the end of the method.
                        If _LABParameterSettingDTO.ShwPanicAlert = "Y" Then
                            Exit Sub
                        End If
                    ElseIf Val(lblPanicTo.InnerText.Trim) > 0 And Val(txtresultEdit.Text.Trim) > Val(lblPanicTo.InnerText.Trim) Then
                        lblPanicStatus.Text = "Panic"
                        chkPanic.Checked = True
                        If _LABParameterSettingDTO.ShwPanicAlert = "Y" Then
                            Exit Sub
                        End If
                    Else
                        lblPanicStatus.Text = ""
                        chkPanic.Checked = False
                    End If
                End If

                ' Uses the same zero-means-absent rule. With a normal range of 3.5 to 5, a result
                ' of 3 or 6 is Abnormal and 4 is Normal. When To is 0, any result of 3.5 or more
                ' is Normal.
                If Val(lblNormFrm.InnerText.Trim) > 0 Or Val(lblNormTo.InnerText.Trim) > 0 Then
                    If Val(txtresultEdit.Text.Trim) < Val(lblNormFrm.InnerText.Trim) Then
                        lblNormalStatus.Text = "Abnormal"
                    ElseIf Val(lblNormTo.InnerText.Trim) > 0 And Val(txtresultEdit.Text.Trim) > Val(lblNormTo.InnerText.Trim) Then
                        lblNormalStatus.Text = "Abnormal"
                    Else
                        lblNormalStatus.Text = "Normal"
                    End If
                End If
            Else
                ' A character result can't be compared with numeric bounds, so the checkbox is
                ' enabled for the user and the status label follows it.
                chkPanic.Disabled = False
                If chkPanic.Checked = True Then
                    lblPanicStatus.Text = "Panic"
                Else
                    lblPanicStatus.Text = ""
                End If
            End If

        End If
        ' The program-comment link shows only when the main procedure code differs from the test
        ' code.
        If hidPdCodeMain.Value.Trim <> hidPdCodetest.Value.Trim Then
            _genFn.RunScript(Me, "$('#ancProgrmComment').show();", True)
        Else
            _genFn.RunScript(Me, "$('#ancProgrmComment').hide();", True)
        End If

        _genFn.RunScript(Me, "$('#ancInter').show();", True)
        ' The button shows only if the rights table in ViewState has a row for TEST_RESULT_SEARCH.
        ' ViewState("Rights") must hold a DataTable at this point.
        btnPreValue.Visible = CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='TEST_RESULT_SEARCH'").Count > 0
        btnNormalList.Visible = True
        btnproremarks.Visible = True


        ' Reached only when the method runs to its end, so the early panic exit leaves hidControl
        ' unchanged.
        hidControl.Value = ""

    End Sub
#End Region
#End Region
#Region "Button Events"
    ''' <summary>
    ''' Builds one DTO per grid row from that row's controls, keeps the rows that carry a result,
    ''' and sends them to SaveResultEntry in a single call. Any validation failure stops the whole
    ''' save, so no rows are saved.
    ''' </summary>
    Protected Sub BtnTempSaveButton_ServerClick(sender As Object, e As System.EventArgs) Handles BtnTempSaveButton.ServerClick

        Dim _genFunction As New GenFunction
        Dim _LabResultBLL As New LabResultBLL
        Dim obj As Object
        Dim _LABParameterSettingDTO As LABParameterSettingDTO

        _genFunction.CheckSession()
        _LABParameterSettingDTO = _LabResultBLL.GetLabParameter(Session("HoCode"), Session("LbCode"))
        ' ResultAdd, the same step btnResultUpdateGrid runs, is called before any grid row is
        ' read.
        ResultAdd()

        Dim _lstDTO As New List(Of NormalValueResultEntryDTO)
        ' An exception inside the loop or the save is logged and shown as a generic warning, and
        ' the DTOs built so far are dropped.
        Try
            For Each grv As GridViewRow In grdResult.Rows
                Dim _dto As New NormalValueResultEntryDTO
                With _dto
                    Dim resultValue As String
                    resultValue = CType(grv.FindControl("txtResult"), HtmlInputText).Value.Trim
                    If CType(grv.FindControl("chkCharacterInRow"), HtmlInputCheckBox).Checked = False Then
                        ' Val reads the leading number, so "12.5 mg" saves 12.5, and text with no
                        ' leading number saves 0.
                        If Val(CType(grv.FindControl("txtResult"), HtmlInputText).Value.Trim) <> 0 Then
                            .TSN_RESULT = Val(CType(grv.FindControl("txtResult"), HtmlInputText).Value.Trim)
                        Else
                            .TSN_RESULT = 0
                        End If

                    ElseIf CType(grv.FindControl("hidRepType"), HtmlInputHidden).Value.Trim = "X" Then
                        If CType(grv.FindControl("txtFixedheadValue"), HtmlInputText).Value.Trim.Length > 0 Then
                            Dim _stringLength As Integer
                            ' The length always includes the "~", even when the dropdown is empty.
                            ' A 3-character dropdown value with 21 typed characters gives 25 and
                            ' passes, while 22 typed characters give 26 and stop the save.
                            _stringLength = Len(CType(grv.FindControl("cmbFixedHeadResult"), HtmlSelect).Value.Trim & "~" & CType(grv.FindControl("txtFixedheadValue"), HtmlInputText).Value.Trim)
                            If _stringLength > 25 Then
                                _genFunction.RunScript(Me, "ShowError('Warning','Result exceeds maximum length ')", True)
                                Exit Sub
                            End If
                            If CType(grv.FindControl("cmbFixedHeadResult"), HtmlSelect).Value.Trim() <> "" Then
                                .TSC_RESULT = CType(grv.FindControl("cmbFixedHeadResult"), HtmlSelect).Value.Trim & "~" & CType(grv.FindControl("txtFixedheadValue"), HtmlInputText).Value.Trim
                            Else
                                .TSC_RESULT = CType(grv.FindControl("txtFixedheadValue"), HtmlInputText).Value.Trim
                            End If

                        Else
                            ' When no text is typed, only the dropdown value is saved, and the
                            ' length check does not apply.
                            .TSC_RESULT = CType(grv.FindControl("cmbFixedHeadResult"), HtmlSelect).Value.Trim
                        End If
                    Else
                        .TSC_RESULT = CType(grv.FindControl("txtResult"), HtmlInputText).Value.Trim
                    End If

                    ' An empty or unparseable panic time leaves the date as Nothing instead of
                    ' stopping the save.
                    If CType(grv.FindControl("hidPanicInfoTime"), HtmlInputHidden).Value.Trim.Length > 0 Then
                        If _genFunction.ConvertToDate(CType(grv.FindControl("hidPanicInfoTime"), HtmlInputHidden).Value.Trim, .TSD_PANICINFODATE, "dd/MM/yyyy hh:mm:ss tt") = False Then
                            .TSD_PANICINFODATE = Nothing

                        End If
                    Else
                        .TSD_PANICINFODATE = Nothing
                    End If
                    Dim PanicInfoDetails As String = CType(grv.FindControl("hidPanicInfoDetails"), HtmlInputHidden).Value.Trim
                    ' Apostrophes and semicolons are stripped from the panic recipient text before
                    ' it is stored.
                    PanicInfoDetails = PanicInfoDetails.Replace("'", "")
                    PanicInfoDetails = PanicInfoDetails.Replace(";", "")
                    .TSC_PANICTOWHOM = PanicInfoDetails.Trim
                    .TSC_UNITS = CType(grv.FindControl("lblUnit"), Label).Text
                    ' An empty hidden field becomes 0 through Val, which later counts as no bound.
                    .TSN_FROM_NORM = Val(CType(grv.FindControl("hidFromNorm"), HtmlInputHidden).Value.Trim)
                    .TSN_TO_NORM = Val(CType(grv.FindControl("hidToNorm"), HtmlInputHidden).Value.Trim)
                    .BMC_CNT = CType(grv.FindControl("hidBillNo"), HtmlInputHidden).Value.Trim
                    .BMC_SLNO = CType(grv.FindControl("hidBillSlno"), HtmlInputHidden).Value.Trim
                    .TSC_RESULTSYMBOL = CType(grv.FindControl("hidResultSymbol"), HtmlInputHidden).Value.Trim

                    ' A fixed-head row's hidden txtResult carries its dropdown answer, which is saved
                    ' without a technician, as it always was.
                    If IIf(CType(grv.FindControl("HidFormula"), HtmlInputHidden).Value.Trim = "", "N", "Y") = "N" And CType(grv.FindControl("txtResult"), HtmlInputText).Value.Trim.Length > 0 And CType(grv.FindControl("hidRepType"), HtmlInputHidden).Value.Trim <> "X" Then

                        ' A row that reaches this check with no technician code stops the whole
                        ' save and moves focus to that row's entry button.
                        If CType(grv.FindControl("hidLabTecCode"), HtmlInputHidden).Value.Trim.Length <= 0 Then
                            _genFunction.RunScript(Me, "ShowError('Warning','Lab technician not selected ! ');", True)
                            CType(grv.FindControl("btnResultEntry"), ImageButton).Focus()
                            Exit Sub
                        End If
                    End If

                    .LT_CODE = CType(grv.FindControl("hidLabTecCode"), HtmlInputHidden).Value.Trim

                    Dim EnteredDate As String
                    Dim date1 As Date
                    EnteredDate = CType(grv.FindControl("hidEnteredDate"), HtmlInputHidden).Value.Trim
                    ' An entered date that fails to parse falls back to the server's current time
                    ' instead of rejecting the row.
                    If _genFunction.ConvertToDate(EnteredDate.Trim, date1, "dd/MM/yyyy hh:mm:ss tt") = False Then
                        date1 = DateTime.Now
                    End If
                    .TSD_ENTDATE = date1


                    .TM_CODE = CType(grv.FindControl("hidMethod"), HtmlInputHidden).Value.Trim
                    .TESTREMARKS = CType(grv.FindControl("hidRemarks"), HtmlInputHidden).Value.Trim
                    .TSC_ADVICE = CType(grv.FindControl("hidAdvice"), HtmlInputHidden).Value.Trim
                    .TSC_RESULTHIDE = CType(grv.FindControl("hidHideResult"), HtmlInputHidden).Value.Trim
                    .PD_CODE = CType(grv.FindControl("hidMainPdCode"), HtmlInputHidden).Value.Trim
                    .TSC_PDCODESUB = CType(grv.FindControl("hidTestCode"), HtmlInputHidden).Value.Trim
                    ' Val turns a non-numeric field into 0 before TryParse, so a bad value ends up
                    ' as an absent bound.
                    Double.TryParse(Val(CType(grv.FindControl("hidPanicFrom"), HtmlInputHidden).Value), .PANIC_FROM)
                    Double.TryParse(Val(CType(grv.FindControl("hidPanicTo"), HtmlInputHidden).Value), .PANIC_TO)

                    If CType(grv.FindControl("chkCharacterInRow"), HtmlInputCheckBox).Checked = False Then

                        ' For numeric rows of report type "I", the panic flag is taken as posted
                        ' in hidPanic. Other numeric rows recompute it from the bounds below.
                        If CType(grv.FindControl("hidRepType"), HtmlInputHidden).Value.Trim = "I" Then
                            If CType(grv.FindControl("hidPanic"), HtmlInputHidden).Value = "Y" Then
                                .TSC_PANIC = "Y"
                            Else
                                .TSC_PANIC = "N"
                            End If

                        Else
                            If .PANIC_FROM > 0 Or .PANIC_TO > 0 Then
                                ' Follows the same rule as CheckPanic, except that a zero result
                                ' is never panic. With bounds 2 and 8, a result of 1 or 9 gives
                                ' "Y", 5 gives "N", and 0 or an empty box gives "N" even though 0
                                ' is below 2.
                                If (.TSN_RESULT < .PANIC_FROM Or (.PANIC_TO > 0 And .TSN_RESULT > .PANIC_TO)) And Val(.TSN_RESULT) <> 0 Then
                                    .TSC_PANIC = "Y"
                                Else
                                    .TSC_PANIC = "N"
                                End If
                            Else
                                .TSC_PANIC = "N"
                            End If
                            .TSC_NORMTYPE = "N"

                        End If
                    Else
                        ' Character rows rely on the posted panic flag, because their text can't
                        ' be compared with the bounds.
                        If CType(grv.FindControl("hidPanic"), HtmlInputHidden).Value = "Y" Then
                            .TSC_PANIC = "Y"
                        Else
                            .TSC_PANIC = "N"
                        End If

                        .TSC_NORMTYPE = "C"

                    End If


                    ' Session("UserCode") must be set; if it is Nothing, ToString throws and the
                    ' outer Catch shows the generic save warning.
                    .TSC_PREPUSCODE = Session("UserCode").ToString.Trim
                    .TSC_NORMAL = CType(grv.FindControl("lblNormalValue"), Label).Text
                    .TSC_TESTGROUPREMARK = CType(grv.FindControl("hidGrmRemarks"), HtmlInputHidden).Value.Trim

                    ' When the provisional-result field is empty, tsc_checked stays at its empty
                    ' default.
                    If CType(grv.FindControl("hidProResult"), HtmlInputHidden).Value.Trim.Length > 0 Then
                        .tsc_checked = CType(grv.FindControl("hidProResult"), HtmlInputHidden).Value.Trim
                    End If

                    ' When both parameters are "N", every row is marked checked by the current
                    ' user, overriding the value copied above, so the "P" branch below cannot
                    ' apply.
                    If _LABParameterSettingDTO.AgeRequired = "N" AndAlso _LABParameterSettingDTO.ResultVerification = "N" Then
                        .tsc_checked = "Y"
                        .tsc_chekuscode = Session("UserCode")

                    End If

                    ' A provisional result records the current user as its author.
                    If .tsc_checked = "P" Then
                        .tsc_provresult_uscode = Session("UserCode")
                    End If

                    .TSC_INTERPRETATION = CType(grv.FindControl("hidInter"), HtmlInputHidden).Value.Trim


                    ' A fixed-head row with no dropdown selection keeps TSC_ENTERED empty rather
                    ' than "N".
                    If CType(grv.FindControl("hidRepType"), HtmlInputHidden).Value.Trim = "X" Then
                        If CType(grv.FindControl("cmbFixedHeadResult"), HtmlSelect).SelectedIndex >= 0 Then
                            .TSC_ENTERED = "Y"
                        End If

                    Else
                        ' A formula row counts as entered even when its result box is empty.
                        If CType(grv.FindControl("HidFormula"), HtmlInputHidden).Value.Trim = "Y" Then
                            .TSC_ENTERED = "Y"
                        Else
                            If CType(grv.FindControl("txtResult"), HtmlInputText).Value.Trim.Length > 0 Then
                                .TSC_ENTERED = "Y"
                            Else
                                .TSC_ENTERED = "N"
                            End If
                        End If

                    End If

                    ' The hidden value converts implicitly to Boolean. "True", "False" and numbers
                    ' work, with non-zero meaning True, while empty or other text throws and the
                    ' outer Catch ends the save.
                    If CType(grv.FindControl("hidDfltMthd"), HtmlInputHidden).Value.Trim Then
                        .Defaultmethod = True
                    Else
                        .Defaultmethod = False
                    End If

                    .UserCode = Session("UserCode")
                    .MultiHospitalCode = Session("HoCode")
                    ' Interpretation text is read only when the lab shows interpretations and the
                    ' row's flag is "Y". It comes from the textarea's "text" attribute, with line
                    ' breaks turned into <br/>.
                    If _LABParameterSettingDTO.ShowInterpretation = "Y" Then
                        If CType(grv.FindControl("hidInterpretationView"), HtmlInputHidden).Value.Trim = "Y" Then
                            .SProcedureInterpretation = Trim(CType(grv.FindControl("hidItemInterpretationData"), System.Web.UI.HtmlControls.HtmlTextArea).Attributes.Item("text")).Replace(Environment.NewLine, "<br/>")
                            .ProIntrpretation = "Y"
                        End If
                        If CType(grv.FindControl("HidGroupInterpretation"), HtmlInputHidden).Value.Trim = "Y" Then
                            .SProcedureGroupInterpretation = Trim(CType(grv.FindControl("hidGroupInterpretationData"), System.Web.UI.HtmlControls.HtmlTextArea).Attributes.Item("text")).Replace(Environment.NewLine, "<br/>")
                            .ProGroupIntrpretation = "Y"
                        End If
                    End If
                    .TSC_ABNORMAL = CType(grv.FindControl("hidAbnormal"), HtmlInputHidden).Value.Trim

                    .EQ_CODE = CType(grv.FindControl("hidEquipment"), HtmlInputHidden).Value.Trim
                End With

                ' Only rows with a non-zero numeric result, non-empty text or the formula flag are
                ' kept, so a non-formula numeric result of exactly 0 is silently left out.
                If _dto.TSN_RESULT <> 0 Or _dto.TSC_RESULT.Trim.Length > 0 Or CType(grv.FindControl("HidFormula"), HtmlInputHidden).Value.Trim = "Y" Then
                    _lstDTO.Add(_dto)
                End If
            Next

            ' When no row qualifies, a warning is shown and the save is never called.
            If _lstDTO.Count > 0 Then
                Dim newResult As String
                obj = _LabResultBLL.SaveResultEntry(_lstDTO)
                ' The first character of the returned string is the status: "T" for saved, "C" for
                ' already verified, and anything else for an error. An empty return makes
                ' Substring throw, which the Catch below reports.
                newResult = CStr(obj).Trim.Substring(0, 1)
                If newResult = "T" Then
                    btnPrint.Disabled = False
                    btnInterpretation.Visible = False
                    _genFunction.RunScript(Me, "ShowError('Info','Data saved successfully');", True)
                    ' The grid is reloaded only after a "T" status.
                    LoadLabResult()

                ElseIf newResult = "C" Then

                    ' Remove(0, 2) drops the status letter and the character after it, and the
                    ' rest of the text is shown as the name of the verified item.
                    _genFunction.RunScript(Me, "ShowError('Warning','Cannot save the result, " & CStr(obj).Trim.Remove(0, 2) & " is already verified ');", True)

                Else
                    _genFunction.RunScript(Me, "ShowError('Warning','Error on save');", True)
                End If
            Else

                _genFunction.RunScript(Me, "ShowError('Warning','Not item found');", True)
            End If


        Catch ex As Exception

            ' The log entry records the method name, the exception message and the raw request
            ' URL.
            _genFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFunction.RunScript(Me, "ShowError('Warning','Something wrong happens on save');", True)
        End Try


    End Sub
#End Region

End Class
