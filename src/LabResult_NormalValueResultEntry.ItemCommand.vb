Imports Cylaza
Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.IO
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Main
Imports Cylaza.Mediware.CAS.Domain
Imports Microsoft.VisualBasic
Imports System.Data

Partial Class LabResult_NormalValueResultEntry
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Loads one grid row into the edit panel. Rights read from ViewState("Rights") switch controls
    ''' on or off, and the method and unit dropdowns are rebound for the row's test. Normal and
    ''' panic limits come from a method-wise lookup or from the row's hidden fields, and a typed
    ''' result is then marked Panic or Abnormal. index is the zero-based grdResult row. An index out
    ''' of range, or any other exception, ends in the catch, which logs it and shows a warning, and
    ''' the panel keeps whatever was set before the failure.
    ''' </summary>
    Private Sub ItemCommand(ByVal index As Integer)
        Try
            ' clear() runs before anything is set, so every assignment below is applied on top of
            ' what it resets.
            clear()
            ' The lab parameters are read once; their ShowInterpretation flag decides both the
            ' item and the group interpretation buttons further down.
            Dim labParasetting As LABParameterSettingDTO = _labBLL.GetLabParameter(Session("HoCode"), Session("OutletCode"))
            Dim rightcount As Integer = 0
            ' ViewState("Rights") must hold a DataTable with a CMENU_UNIQUEID column, or this cast
            ' and Select throw and the catch takes over. Each right is tested by counting matching
            ' rows, and a count above zero grants it.
            rightcount = CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_LABTECH_CHANGE'").Count

            If rightcount > 0 Then
                cmblabTechnician.Enabled = True
            Else
                cmblabTechnician.Enabled = False
            End If


            ' The PROVI_RESULTMARK_INENTRY right decides whether the provisional-result block
            ' appears at all.
            rightcount = CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='PROVI_RESULTMARK_INENTRY'").Count

            If rightcount > 0 Then
                DivProResult.Visible = True
            Else
                DivProResult.Visible = False
            End If

            ' btnPreValue is set from the same right again near the end of the method, so both
            ' settings agree.
            rightcount = CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='TEST_RESULT_SEARCH'").Count

            If rightcount > 0 Then
                btnPreValue.Visible = True
            Else
                btnPreValue.Visible = False
            End If


            Dim rows As GridViewRow = grdResult.Rows(index)
            Dim dtmethod As DataTable
            ' Single quotes in the test code are doubled because the value is placed inside a
            ' quoted literal of the filter text. Only methods with TSC_STATUS='Y' are loaded.
            dtmethod = _labBLL.GetLabMethod(" and  LABMETHOD.PD_CODE='" & DirectCast(rows.FindControl("hidTestCode"), HtmlInputHidden).Value.Trim.Replace("'", "''") & "'  and TSC_STATUS='Y' ")
            ' With no method rows, cmbmethod is not rebound and keeps the items it already had.
            If Not IsNothing(dtmethod) Then
                If dtmethod.Rows.Count > 0 Then
                    cmbmethod.DataSource = dtmethod
                    cmbmethod.DataTextField = "TSC_METHOD"
                    cmbmethod.DataValueField = "TM_CODE"
                    cmbmethod.DataBind()
                    Dim CmbItemmethod As ListItem = New ListItem("--Select --", "0")
                    ' The placeholder is inserted after DataBind because binding replaces the
                    ' items. Its value is "0", not empty.
                    cmbmethod.Items.Insert(0, CmbItemmethod)

                End If
            End If
            ' The DEFAULTMETHOD_NORMALVALUE right only decides whether the default-method checkbox
            ' is visible; its checked state is set further down.
            rightcount = CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='DEFAULTMETHOD_NORMALVALUE'").Count
            If rightcount > 0 Then
                chkDefaultMethod.Visible = True
            Else
                chkDefaultMethod.Visible = False
            End If


            ' The row's report type is copied into the page-level hidRepType, which the row-level
            ' checks below do not read.
            hidRepType.Value = DirectCast(rows.FindControl("hidRepType"), HtmlInputHidden).Value.Trim
            ' Type "X" rows are fixed-head tests: editing uses cmbResultEdit and txtFixedheadEdit
            ' instead of the free text box, and the character checkbox is hidden.
            If DirectCast(rows.FindControl("hidRepType"), HtmlInputHidden).Value.Trim = "X" Then
                divResultCalcStatus.Visible = True
                Dim dtTable As DataTable
                dtTable = _labBLL.GetFixedHeadValues(DirectCast(rows.FindControl("hidTestCode"), HtmlInputHidden).Value.Trim)

                Dim ItemNull As ListItem = New ListItem("", "")
                cmbResultEdit.DataSource = dtTable
                cmbResultEdit.DataTextField = "NVL_DESC"
                cmbResultEdit.DataValueField = "NVL_DESC"
                cmbResultEdit.DataBind()
                ' The blank item added after binding lets the edit dropdown show no answer.
                cmbResultEdit.Items.Insert(0, ItemNull)
                txtresultEdit.Visible = False
                chkCharacter.Visible = False

                ' The edit controls take the values the row currently shows, so unsaved changes in
                ' the row carry into the panel.
                cmbResultEdit.Value = DirectCast(rows.FindControl("cmbFixedHeadResult"), HtmlSelect).Value.Trim
                txtFixedheadEdit.Value = DirectCast(rows.FindControl("txtFixedheadValue"), HtmlInputText).Value.Trim

                ' The encoded value is empty exactly when the raw value is empty, so this checks
                ' only whether the value box has text.
                If sanitizedStringForHTML(txtFixedheadEdit.Value.Trim).Length > 0 Then
                    Dim TextLength As Integer
                    ' The stored form is "answer~value". For example "Positive", "~" and "1:80"
                    ' make 13 characters, which passes; anything over 25 stops here.
                    TextLength = Len(cmbResultEdit.Value & "~" & txtFixedheadEdit.Value)
                    If TextLength > 25 Then
                        _genFn.RunScript(Me, "ShowError('Warning','Result exceeds maximum length ')")
                        ' Leaving here skips the rest of the panel setup, so the fixed-head edit
                        ' controls stay hidden and the ranges below are not filled.
                        Exit Sub
                    End If
                End If

                cmbResultEdit.Visible = True
                txtFixedheadEdit.Visible = True
                DivAbnormal.Visible = True
            Else
                ' Other report types use the free text box; DivAbnormal is shown only when the row
                ' is marked as a character result.
                txtresultEdit.Visible = True
                divResultCalcStatus.Visible = True
                btnNormalList.Visible = True
                cmbResultEdit.Visible = False

                If DirectCast(rows.FindControl("chkCharacterInRow"), HtmlInputCheckBox).Checked = True Then
                    DivAbnormal.Visible = True
                Else
                    DivAbnormal.Visible = False
                End If
                txtFixedheadEdit.Visible = False
                chkCharacter.Visible = True
            End If

            rightcount = CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_INTERPRETATION_EDIT'").Count
            ' The interpretation link needs both the ALLOW_INTERPRETATION_EDIT right and the row's
            ' hidInterPretation "Y". Both the server Visible property and a client show/hide call
            ' are set.
            If rightcount > 0 And DirectCast(rows.FindControl("hidInterPretation"), HtmlInputHidden).Value.Trim = "Y" Then
                _genFn.RunScript(Me, "$('#ancInter').show();")
                ancInter.Visible = True
            Else
                _genFn.RunScript(Me, "$('#ancInter').hide();")
                ancInter.Visible = False
            End If


            ' lblSamleId shows the row's sample number.
            lblSamleId.InnerText = DirectCast(rows.FindControl("hidSamno"), HtmlInputHidden).Value.Trim

            If DirectCast(rows.FindControl("lblTest"), Label).Text.Trim.Length > 30 Then
                lblTestName.InnerText = DirectCast(rows.FindControl("lblTest"), Label).Text
            Else
                lblTestName.InnerText = DirectCast(rows.FindControl("lblTest"), Label).Text
            End If


            txtresultEdit.Text = DirectCast(rows.FindControl("txtResult"), HtmlInputText).Value
            ' The row box's data-normtype attribute is carried onto the edit box, so both hold the
            ' same norm type.
            txtresultEdit.Attributes.Add("data-normtype", DirectCast(rows.FindControl("txtResult"), HtmlInputText).Attributes("data-normtype"))
            ' cmbSymbol is changed only when the row has a symbol; otherwise it keeps its current
            ' selection.
            Dim SymbolText As Object = IIf(DirectCast(rows.FindControl("hidResultSymbol"), HtmlInputHidden).Value = "", "", DirectCast(rows.FindControl("hidResultSymbol"), HtmlInputHidden).Value)

            If SymbolText.ToString.Trim.Length > 0 Then
                cmbSymbol.SelectedValue = SymbolText
            End If

            ' An empty hidEnteredDate leaves txtEnteredDate as it was.
            If DirectCast(rows.FindControl("hidEnteredDate"), HtmlInputHidden).Value.Trim.Length > 0 Then
                Dim EntDate As String
                EntDate = DirectCast(rows.FindControl("hidEnteredDate"), HtmlInputHidden).Value
                Dim testdatedt As DateTime
                If EntDate.Trim.Length > 0 Then
                    ' A stored date that ConvertToDate cannot read is replaced by the current
                    ' time. Both paths write "dd/MM/yyyy hh:mm:ss tt" in the invariant culture, so
                    ' the format does not depend on server settings.
                    If _genFn.ConvertToDate(EntDate.Trim, testdatedt) = False Then
                        txtEnteredDate.Value = DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        txtEnteredDate.Value = testdatedt.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Else
                    txtEnteredDate.Value = DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
                End If
            End If

            ' The item interpretation button needs ShowInterpretation "Y" in the lab parameters
            ' and hidInterpretationView "Y" on the row. The textarea's Value decides whether there
            ' is text, but the editor is filled from its "text" attribute.
            If labParasetting.ShowInterpretation = "Y" Then
                If DirectCast(rows.FindControl("hidInterpretationView"), HtmlInputHidden).Value.Trim = "Y" Then
                    If DirectCast(rows.FindControl("hidItemInterpretationData"), HtmlTextArea).Value.Trim.Length > 0 Then
                        ckInterpretation.Text = DirectCast(rows.FindControl("hidItemInterpretationData"), HtmlTextArea).Attributes("text")
                    End If
                    btnInterpretation.Visible = True
                Else
                    btnInterpretation.Visible = False
                End If
            Else
                btnInterpretation.Visible = False
            End If
            ' An empty hidMethod skips this whole block, so methodvalue stays empty and the range
            ' lookup below falls back to the row's hidden limits.
            Dim methodvalue As String = DirectCast(rows.FindControl("hidMethod"), HtmlInputHidden).Value.Trim
            If methodvalue.Trim.Length > 0 Then
                Dim dtnormalvaluemet As DataTable
                dtnormalvaluemet = New DataTable
                If Not IsNothing(dtmethod) Then
                    If dtmethod.Rows.Count > 0 Then
                        ' When methods were loaded above, the default record is found in memory
                        ' among those rows; otherwise it is queried with TSC_DEFAULT='Y',
                        ' TSC_STATUS='Y' and the row's method code.
                        Dim dtrow As DataRow() = dtmethod.Select("TSC_DEFAULT='Y' and TM_CODE='" & methodvalue.Trim & "'")
                        If dtrow.Count > 0 Then
                            dtnormalvaluemet = dtrow.CopyToDataTable
                        End If
                    Else
                        dtnormalvaluemet = _labBLL.GetLabMethod(" and  LABMETHOD.PD_CODE='" & DirectCast(rows.FindControl("hidTestCode"), HtmlInputHidden).Value.Trim.Replace("'", "''") & "' and TSC_DEFAULT='Y' and TSC_STATUS='Y' and LABMETHOD.TM_CODE='" & methodvalue.Trim.Replace("'", "''") & "' ")
                    End If
                Else
                    dtnormalvaluemet = _labBLL.GetLabMethod(" and  LABMETHOD.PD_CODE='" & DirectCast(rows.FindControl("hidTestCode"), HtmlInputHidden).Value.Trim.Replace("'", "''") & "' and TSC_DEFAULT='Y' and TSC_STATUS='Y' and LABMETHOD.TM_CODE='" & methodvalue.Trim.Replace("'", "''") & "' ")
                End If

                ' No default record for the row's method means no description and no change to
                ' chkDefaultMethod.
                If dtnormalvaluemet.Rows.Count > 0 Then
                    If IsDBNull(dtnormalvaluemet.Rows(0)("TSD_DEFAULTDATE")) = False Then

                        ' Date.Parse reads the stored value with the server's current culture.
                        Dim defaultdate = Date.Parse(dtnormalvaluemet.Rows(0)("TSD_DEFAULTDATE"))
                        ' The description is shown only when the default date is today, compared
                        ' as "dd/MM/yyyy" text, so the time of day is ignored. A default set
                        ' earlier the same day shows it; one set on any earlier day hides it.
                        If defaultdate.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) = DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) Then
                            ' A null user name shows as an empty label instead of failing.
                            lblMthduser.InnerText = IIf(IsDBNull(dtnormalvaluemet.Rows(0)("USC_NAME")) = False, dtnormalvaluemet.Rows(0)("USC_NAME"), "")
                            lblMethod.InnerText = dtnormalvaluemet.Rows(0)("TSC_METHOD")
                            lblMthdChangeDate.InnerText = (CDate(dtnormalvaluemet.Rows(0)("TSD_DEFAULTDATE"))).ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
                            divDefaultDesc.Visible = True
                        Else
                            divDefaultDesc.Visible = False
                        End If

                        If DirectCast(rows.FindControl("hidMethod"), HtmlInputHidden).Value.Trim.Length > 0 Then
                            ' chkDefaultMethod is ticked when the row's method equals the default
                            ' record's TM_CODE and that record has a default date.
                            If DirectCast(rows.FindControl("hidMethod"), HtmlInputHidden).Value.Trim = dtnormalvaluemet.Rows(0)("TM_CODE") Then
                                chkDefaultMethod.Checked = True
                            End If
                        Else
                            methodvalue = dtnormalvaluemet.Rows(0)("TM_CODE")
                            chkDefaultMethod.Checked = True
                        End If
                    Else
                        If DirectCast(rows.FindControl("hidMethod"), HtmlInputHidden).Value.Trim.Length > 0 Then
                            ' When the default record has no default date, a matching method
                            ' clears chkDefaultMethod instead.
                            If DirectCast(rows.FindControl("hidMethod"), HtmlInputHidden).Value.Trim = dtnormalvaluemet.Rows(0)("TM_CODE") Then
                                chkDefaultMethod.Checked = False
                            End If
                        Else
                            methodvalue = dtnormalvaluemet.Rows(0)("TM_CODE")
                            chkDefaultMethod.Checked = False
                        End If
                    End If

                Else
                    ' With no default record, the description block is hidden on the client.
                    _genFn.RunScript(Me, "$('#divDefaultDesc').hide();")
                End If

                ' The row's own method code wins over any code taken from the default record.
                methodvalue = IIf(DirectCast(rows.FindControl("hidMethod"), HtmlInputHidden).Value.Trim.Length > 0, DirectCast(rows.FindControl("hidMethod"), HtmlInputHidden).Value.Trim, methodvalue)

                If methodvalue.Trim.Length > 0 Then
                    cmbmethod.SelectedValue = methodvalue
                End If

            End If

            Dim strtechnicianCode As String
            strtechnicianCode = ""
            ' A row with no technician gets the current user's default technician, taking LT_CODE
            ' from the first row. When neither source gives a code, the dropdown selection is left
            ' unchanged.
            If DirectCast(rows.FindControl("hidLabTecCode"), HtmlInputHidden).Value.Trim = "" Then
                Dim dtLabTechnician As DataTable
                dtLabTechnician = _labBLL.GetDefaultLabTechnician(Session("UserCode"))

                If dtLabTechnician.Rows.Count > 0 Then
                    strtechnicianCode = dtLabTechnician.Rows(0)("LT_CODE")
                End If
            Else
                strtechnicianCode = DirectCast(rows.FindControl("hidLabTecCode"), HtmlInputHidden).Value.Trim
            End If

            If strtechnicianCode.Trim.Length > 0 Then
                cmblabTechnician.SelectedValue = strtechnicianCode
            End If

            ' This only ever ticks chkHideResult; a row without "Y" leaves the box as it already
            ' was.
            If DirectCast(rows.FindControl("hidHideResult"), HtmlInputHidden).Value = "Y" Then
                chkHideResult.Checked = True
            End If

            ' Remarks come from hidRemarks, or from hidProremark when that is empty. In these row
            ' fields "#" stands where an apostrophe is shown, so it is turned back into "'" here
            ' and in advice, group remarks and interpretation.
            If DirectCast(rows.FindControl("hidRemarks"), HtmlInputHidden).Value.Trim.Length > 0 Then
                txtRemarks.Value = DirectCast(rows.FindControl("hidRemarks"), HtmlInputHidden).Value.Replace("#", "'")
            Else
                txtRemarks.Value = DirectCast(rows.FindControl("hidProremark"), HtmlInputHidden).Value.Replace("#", "'")
            End If

            txtAdvice.Value = DirectCast(rows.FindControl("hidAdvice"), HtmlInputHidden).Value.Replace("#", "'")
            ' hidProResult "P" marks the result as provisional.
            chkPreResult.Checked = IIf(DirectCast(rows.FindControl("hidProResult"), HtmlInputHidden).Value = "P", True, False)

            ' The main, sub and test codes are kept in page-level hidden fields; the range, unit
            ' and previous-result lookups below read the test code from hidPdCodetest.
            hidPdCodeMain.Value = DirectCast(rows.FindControl("hidMainPdCode"), HtmlInputHidden).Value
            hidPdCodeSub.Value = DirectCast(rows.FindControl("hidSubPdCode"), HtmlInputHidden).Value
            hidPdCodetest.Value = DirectCast(rows.FindControl("hidTestCode"), HtmlInputHidden).Value

            ' Group remarks and interpretation are each written to the visible box and to a hidden
            ' copy of the same text.
            txtGrpRemarks.Value = DirectCast(rows.FindControl("hidGrmRemarks"), HtmlInputHidden).Value.Replace("#", "'")
            hidGrpRemark.Value = DirectCast(rows.FindControl("hidGrmRemarks"), HtmlInputHidden).Value.Replace("#", "'")


            txtInterPretation.Value = DirectCast(rows.FindControl("hidInter"), HtmlInputHidden).Value.Replace("#", "'")
            hidInterPRemark.Value = DirectCast(rows.FindControl("hidInter"), HtmlInputHidden).Value.Replace("#", "'")

            ' The row's panic flag sets chkPanic and shows or hides the row's own panic-details
            ' button to match.
            If DirectCast(rows.FindControl("hidPanic"), HtmlInputHidden).Value = "Y" Then
                chkPanic.Checked = True
                DirectCast(rows.FindControl("BtnEntrePanicDetails"), HtmlControls.HtmlControl).Style.Add("display", "block")
            Else
                chkPanic.Checked = False
                DirectCast(rows.FindControl("BtnEntrePanicDetails"), HtmlControls.HtmlControl).Style.Add("display", "none")
            End If
            ' The sample collection date is read from a Label's text; both IIf branches give the
            ' trimmed text.
            HidSampColDate.Value = IIf(DirectCast(rows.FindControl("hidSampleColDate"), Label).Text.Trim = "", "", DirectCast(rows.FindControl("hidSampleColDate"), Label).Text.Trim)

            ' Type "I" rows have no numeric limits, so all range and panic labels are cleared.
            ' Other rows with a method use the method-wise range for the patient's age group; rows
            ' without one use the row's hidden limits.
            If DirectCast(rows.FindControl("hidRepType"), HtmlInputHidden).Value.Trim <> "I" Then
                If methodvalue.Trim.Length > 0 Then
                    Dim PAGRPCODE As String
                    ' The age group is worked out from the test code, sex and the age in years,
                    ' months and days, and then picks the range row for the method.
                    PAGRPCODE = _labBLL.GetAgeCategory(hidPdCodetest.Value.Trim, hidSex.Value.Trim, hidYearAge.Value.Trim, hidMothAge.Value.Trim, hidDayAge.Value.Trim)

                    Dim DtNormal As DataTable
                    DtNormal = _labBLL.GetMethodWiseNormalRange(PAGRPCODE.Trim, hidPdCodetest.Value.Trim, methodvalue.Trim)

                    If DtNormal.Rows.Count > 0 Then
                        ' "M" and "F" pick the male or female columns; any other sex value uses
                        ' the row's hidden limits even when DtNormal has rows. Null columns show
                        ' as 0.
                        If hidSex.Value = "M" Then
                            lblPanicFrm.InnerText = IIf(IsDBNull(DtNormal.Rows(0)("PANIC_MALE_FROM")) = True, 0, DtNormal.Rows(0)("PANIC_MALE_FROM"))
                            lblPanicTo.InnerText = IIf(IsDBNull(DtNormal.Rows(0)("PANIC_MALE_TO")) = True, 0, DtNormal.Rows(0)("PANIC_MALE_TO"))
                            ' Norm type "C" is a single text normal, so the from and to labels are
                            ' cleared. Otherwise NRN_MALE_FROM 13 and NRN_MALE_TO 17 give
                            ' txtNormal "13-17" and lblNormalValue "13 - 17".
                            If DirectCast(rows.FindControl("hidNormType"), HtmlInputHidden).Value.Trim = "C" Then
                                txtNormal.Value = IIf(IsDBNull(DtNormal.Rows(0)("NRC_MALE")) = True, 0, DtNormal.Rows(0)("NRC_MALE"))
                                lblNormFrm.InnerText = ""
                                lblNormTo.InnerText = ""
                                lblNormalValue.InnerText = ""
                            Else
                                txtNormal.Value = IIf(IsDBNull(DtNormal.Rows(0)("NRN_MALE_FROM")) = True, 0, DtNormal.Rows(0)("NRN_MALE_FROM")) & "-" & IIf(IsDBNull(DtNormal.Rows(0)("NRN_MALE_TO")) = True, 0, DtNormal.Rows(0)("NRN_MALE_TO"))
                                lblNormFrm.InnerText = IIf(IsDBNull(DtNormal.Rows(0)("NRN_MALE_FROM")) = True, 0, DtNormal.Rows(0)("NRN_MALE_FROM"))
                                lblNormTo.InnerText = IIf(IsDBNull(DtNormal.Rows(0)("NRN_MALE_TO")) = True, 0, DtNormal.Rows(0)("NRN_MALE_TO"))
                                lblNormalValue.InnerText = IIf(IsDBNull(DtNormal.Rows(0)("NRN_MALE_FROM")) = True, 0, DtNormal.Rows(0)("NRN_MALE_FROM")) & " - " & IIf(IsDBNull(DtNormal.Rows(0)("NRN_MALE_TO")) = True, 0, DtNormal.Rows(0)("NRN_MALE_TO"))

                            End If
                        ElseIf hidSex.Value = "F" Then
                            lblPanicFrm.InnerText = IIf(IsDBNull(DtNormal.Rows(0)("PANIC_FEMALE_FROM")) = True, 0, DtNormal.Rows(0)("PANIC_FEMALE_FROM"))
                            lblPanicTo.InnerText = IIf(IsDBNull(DtNormal.Rows(0)("PANIC_FEMALE_TO")) = True, 0, DtNormal.Rows(0)("PANIC_FEMALE_TO"))
                            If DirectCast(rows.FindControl("hidNormType"), HtmlInputHidden).Value.Trim = "C" Then
                                txtNormal.Value = IIf(IsDBNull(DtNormal.Rows(0)("NRC_FEMALE")) = True, 0, DtNormal.Rows(0)("NRC_FEMALE"))
                                lblNormFrm.InnerText = ""
                                lblNormTo.InnerText = ""
                                lblNormalValue.InnerText = ""
                            Else
                                txtNormal.Value = IIf(IsDBNull(DtNormal.Rows(0)("NRN_FEMA_FROM")) = True, 0, DtNormal.Rows(0)("NRN_FEMA_FROM")) & "-" & IIf(IsDBNull(DtNormal.Rows(0)("NRN_FEMA_TO")) = True, 0, DtNormal.Rows(0)("NRN_FEMA_TO"))
                                lblNormFrm.InnerText = IIf(IsDBNull(DtNormal.Rows(0)("NRN_FEMA_FROM")) = True, 0, DtNormal.Rows(0)("NRN_FEMA_FROM"))
                                lblNormTo.InnerText = IIf(IsDBNull(DtNormal.Rows(0)("NRN_FEMA_TO")) = True, 0, DtNormal.Rows(0)("NRN_FEMA_TO"))
                                lblNormalValue.InnerText = IIf(IsDBNull(DtNormal.Rows(0)("NRN_FEMA_FROM")) = True, 0, DtNormal.Rows(0)("NRN_FEMA_FROM")) & " - " & IIf(IsDBNull(DtNormal.Rows(0)("NRN_FEMA_TO")) = True, 0, DtNormal.Rows(0)("NRN_FEMA_TO"))
                            End If

                        Else
                            ' Val turns an empty or non-numeric hidden value into 0, which the
                            ' checks below treat as no limit.
                            lblPanicFrm.InnerText = Val(DirectCast(rows.FindControl("hidPanicFrom"), HtmlInputHidden).Value)
                            lblPanicTo.InnerText = Val(DirectCast(rows.FindControl("hidPanicTo"), HtmlInputHidden).Value)
                            txtNormal.Value = DirectCast(rows.FindControl("lblNormalValue"), Label).Text
                            If DirectCast(rows.FindControl("hidNormType"), HtmlInputHidden).Value.Trim = "C" Then
                                lblNormFrm.InnerText = ""
                                lblNormTo.InnerText = ""
                                lblNormalValue.InnerText = ""

                            Else
                                lblNormFrm.InnerText = Val(DirectCast(rows.FindControl("hidFromNorm"), HtmlInputHidden).Value)
                                lblNormTo.InnerText = Val(DirectCast(rows.FindControl("hidToNorm"), HtmlInputHidden).Value)
                                lblNormalValue.InnerText = Val(DirectCast(rows.FindControl("hidFromNorm"), HtmlInputHidden).Value) & " - " & Val(DirectCast(rows.FindControl("hidToNorm"), HtmlInputHidden).Value)

                            End If
                        End If

                    Else
                        lblPanicFrm.InnerText = Val(DirectCast(rows.FindControl("hidPanicFrom"), HtmlInputHidden).Value)
                        lblPanicTo.InnerText = Val(DirectCast(rows.FindControl("hidPanicTo"), HtmlInputHidden).Value)
                        txtNormal.Value = DirectCast(rows.FindControl("lblNormalValue"), Label).Text
                        If DirectCast(rows.FindControl("hidNormType"), HtmlInputHidden).Value.Trim = "C" Then
                            lblNormFrm.InnerText = ""
                            lblNormTo.InnerText = ""
                            lblNormalValue.InnerText = ""

                        Else
                            lblNormFrm.InnerText = Val(DirectCast(rows.FindControl("hidFromNorm"), HtmlInputHidden).Value)
                            lblNormTo.InnerText = Val(DirectCast(rows.FindControl("hidToNorm"), HtmlInputHidden).Value)
                            lblNormalValue.InnerText = Val(DirectCast(rows.FindControl("hidFromNorm"), HtmlInputHidden).Value) & " - " & Val(DirectCast(rows.FindControl("hidToNorm"), HtmlInputHidden).Value)

                        End If
                    End If
                Else
                    ' Without a method, txtNormal is written "from - to" with spaces, unlike the
                    ' "from-to" of the method-wise path.
                    lblNormFrm.InnerText = Val(DirectCast(rows.FindControl("hidFromNorm"), HtmlInputHidden).Value)
                    lblNormTo.InnerText = Val(DirectCast(rows.FindControl("hidToNorm"), HtmlInputHidden).Value)
                    lblNormalValue.InnerText = Val(DirectCast(rows.FindControl("hidFromNorm"), HtmlInputHidden).Value) & " - " & Val(DirectCast(rows.FindControl("hidToNorm"), HtmlInputHidden).Value)
                    txtNormal.Value = Val(DirectCast(rows.FindControl("hidFromNorm"), HtmlInputHidden).Value) & " - " & Val(DirectCast(rows.FindControl("hidToNorm"), HtmlInputHidden).Value)
                    lblPanicFrm.InnerText = Val(DirectCast(rows.FindControl("hidPanicFrom"), HtmlInputHidden).Value)
                    lblPanicTo.InnerText = Val(DirectCast(rows.FindControl("hidPanicTo"), HtmlInputHidden).Value)
                End If
            Else
                lblNormFrm.InnerText = ""
                lblNormTo.InnerText = ""
                lblNormalValue.InnerText = ""
                lblPanicFrm.InnerText = ""
                lblPanicTo.InnerText = ""
            End If

            ' HidNrmInCar starts from the row's character normal; for character results it is
            ' replaced by txtNormal after the ranges are set.
            HidNrmInCar.Value = Val(DirectCast(rows.FindControl("HidNorCharacter"), HtmlInputHidden).Value)

            Dim dtval As DataTable

            Dim itm As ListItem = New ListItem("--Select --", "")
            ' The units dropdown is rebound for this test with a "--Select --" item inserted
            ' first.
            dtval = _labBLL.GetProcedureUnits(DirectCast(rows.FindControl("hidTestCode"), HtmlInputHidden).Value.Trim, "")

            cmbUnits.DataTextField = "pdc_unit"
            cmbUnits.DataValueField = "pdc_unit"
            cmbUnits.DataSource = dtval
            cmbUnits.DataBind()
            cmbUnits.Items.Insert(0, itm)

            Dim unitText As String
            unitText = DirectCast(rows.FindControl("lblUnit"), Label).Text.Trim
            Dim Dtrow2 As DataRow()
            ' The row's unit is selected only if the loaded units contain it, so a unit no longer
            ' listed leaves the placeholder selected.
            Dtrow2 = dtval.Select("[pdc_unit]='" & unitText & "'")

            If Dtrow2.Count > 0 Then
                cmbUnits.SelectedValue = unitText.Trim
            End If
            ' Clearing the table empties its rows only; the dropdown items already built by
            ' DataBind stay.
            dtval.Clear()


            ' The test and main codes are put on chkPanic as data attributes so the page's script
            ' can read them.
            chkPanic.Attributes.Add("data-pdcodetest", DirectCast(rows.FindControl("hidTestCode"), HtmlInputHidden).Value.Trim)
            chkPanic.Attributes.Add("data-pdcodemain", DirectCast(rows.FindControl("hidMainPdCode"), HtmlInputHidden).Value.Trim)

            ' Character results allow 25 characters and any key; numeric results allow 11
            ' characters and filter keys through numOnly. maxlength is removed before it is added
            ' again with the new limit.
            If DirectCast(rows.FindControl("chkCharacterInRow"), HtmlInputCheckBox).Checked = True Then
                chkCharacter.Checked = True
                chkPanic.Disabled = False
                DirectCast(rows.FindControl("txtResult"), HtmlInputText).Attributes.Remove("maxlength")
                DirectCast(rows.FindControl("txtResult"), HtmlInputText).Attributes.Add("maxlength", "25")
                DirectCast(rows.FindControl("txtResult"), HtmlInputText).Attributes.Remove("onkeypress")
            Else
                chkCharacter.Checked = False
                chkPanic.Disabled = True
                DirectCast(rows.FindControl("txtResult"), HtmlInputText).Attributes.Remove("maxlength")
                DirectCast(rows.FindControl("txtResult"), HtmlInputText).Attributes.Add("maxlength", "11")
                DirectCast(rows.FindControl("txtResult"), HtmlInputText).Attributes.Add("onkeypress", "return numOnly(event)")
            End If

            ' A main code that differs from the test code marks a row inside a group. Its group
            ' comment link is shown, and with ShowInterpretation and HidGroupInterpretation both
            ' "Y" the group interpretation button takes the place of the item one.
            If hidPdCodeMain.Value.Trim <> hidPdCodetest.Value.Trim Then
                _genFn.RunScript(Me, "$('#ancProgrmComment').show();")
                If labParasetting.ShowInterpretation = "Y" And DirectCast(rows.FindControl("HidGroupInterpretation"), HtmlInputHidden).Value.Trim = "Y" Then
                    If DirectCast(rows.FindControl("hidGroupInterpretationData"), HtmlTextArea).Value.Trim.Length > 0 Then
                        ckGroupInterpretation.Text = DirectCast(rows.FindControl("hidGroupInterpretationData"), HtmlTextArea).Attributes("text")
                    End If
                    btnGroupInterPretation.Visible = True
                    btnInterpretation.Visible = False
                End If
            Else
                btnGroupInterPretation.Visible = False
                _genFn.RunScript(Me, "$('#ancProgrmComment').hide();", False)
            End If
            _genFn.RunScript(Me, "$('#ancInter').show();")

            ' Status is worked out only when the edit box holds a result; an empty result leaves
            ' the status labels as they are.
            If txtresultEdit.Text.Trim.Length > 0 Then
                If chkCharacter.Checked = False Then
                    DivpanicCheck.Visible = False

                    LblResut.Text = txtresultEdit.Text.Trim
                    ' Type "I" rows take their Panic and Abnormal status from the row's flags
                    ' instead of comparing numbers.
                    If DirectCast(rows.FindControl("hidRepType"), HtmlInputHidden).Value.Trim = "I" Then
                        If DirectCast(rows.FindControl("hidPanic"), HtmlInputHidden).Value.Trim = "Y" Then
                            lblPanicStatus.Text = "Panic"
                            chkPanic.Checked = True
                            _genFn.RunScript(Me, "$('#div_panicdet').show();")
                        Else
                            lblPanicStatus.Text = ""
                            chkPanic.Checked = False
                            _genFn.RunScript(Me, "$('#div_panicdet').hide();")
                        End If
                        If DirectCast(rows.FindControl("hidAbnormal"), HtmlInputHidden).Value.Trim = "Y" Then
                            lblNormalStatus.Text = "Abnormal"
                            chkAbnormal.Checked = True
                        Else
                            lblNormalStatus.Text = "Normal"
                            chkAbnormal.Checked = False
                        End If
                    Else
                        ' A limit of 0 counts as unset, so no panic limits leave the panic status
                        ' unchanged. With limits 40 and 400, a result of 35 or 450 is Panic and
                        ' 120 is not.
                        If Val(lblPanicFrm.InnerText.Trim) > 0 Or Val(lblPanicTo.InnerText.Trim) > 0 Then
                            If Val(txtresultEdit.Text.Trim) < Val(lblPanicFrm.InnerText.Trim) Then
                                lblPanicStatus.Text = "Panic"
                                chkPanic.Checked = True
                            ElseIf Val(lblPanicTo.InnerText.Trim) > 0 And Val(txtresultEdit.Text.Trim) > Val(lblPanicTo.InnerText.Trim) Then
                                lblPanicStatus.Text = "Panic"
                                chkPanic.Checked = True
                            Else
                                lblPanicStatus.Text = ""
                                chkPanic.Checked = False
                            End If
                        End If
                        ' The normal range works the same way. With 70 and 110, results of 65 and
                        ' 126 are Abnormal and 90 is Normal.
                        If Val(lblNormFrm.InnerText.Trim) > 0 Or Val(lblNormTo.InnerText.Trim) > 0 Then
                            If Val(txtresultEdit.Text.Trim) < Val(lblNormFrm.InnerText.Trim) Then
                                lblNormalStatus.Text = "Abnormal"
                                chkAbnormal.Checked = True
                            ElseIf Val(lblNormTo.InnerText.Trim) > 0 And Val(txtresultEdit.Text.Trim) > Val(lblNormTo.InnerText.Trim) Then
                                lblNormalStatus.Text = "Abnormal"
                                chkAbnormal.Checked = True
                            Else
                                lblNormalStatus.Text = "Normal"
                                chkAbnormal.Checked = False
                            End If
                        End If
                    End If
                Else
                    ' For character results the panic checkbox is enabled for a manual choice, and
                    ' the label follows chkPanic as set from the row's panic flag.
                    DivAbnormal.Visible = True
                    DivpanicCheck.Visible = True
                    chkPanic.Disabled = False
                    If chkPanic.Checked = True Then
                        lblPanicStatus.Text = "Panic"
                    Else
                        lblPanicStatus.Text = ""
                    End If
                End If
            End If

            ' Both fills run after the ranges above are placed in the labels, with the test code
            ' taken from hidPdCodetest.
            FillNormalValueRange(hidPdCodetest.Value.Trim, DirectCast(rows.FindControl("hidRepType"), HtmlInputHidden).Value)
            FillPreviousResults(hidPdCodetest.Value.Trim, DivPtId.InnerText)

            ' The shown panic limits are kept as the defaults for the entry.
            hidDfltPanicFrm.Value = lblPanicFrm.InnerText.Trim
            hidDfltPanicTo.Value = lblPanicTo.InnerText.Trim


            ' Character results keep the text normal in HidNrmInCar; numeric results keep the
            ' shown from and to limits as the defaults instead.
            If chkCharacter.Checked = True Then
                HidNrmInCar.Value = txtNormal.Value.Trim
                DivpanicCheck.Visible = True
            Else
                DivpanicCheck.Visible = False
                hidDefltNrmFrom.Value = lblNormFrm.InnerText.Trim
                hidDefltNrmTo.Value = lblNormTo.InnerText.Trim
            End If

            If hidPdCodeMain.Value.Trim <> hidPdCodetest.Value.Trim Then
                _genFn.RunScript(Me, "$('#ancProgrmComment').show();")
            Else
                _genFn.RunScript(Me, "$('#ancProgrmComment').hide();")
            End If
            _genFn.RunScript(Me, "$('#ancInter').show();")

            ' Visibility is taken again from the TEST_RESULT_SEARCH right, matching the setting
            ' near the top.
            btnPreValue.Visible = CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='TEST_RESULT_SEARCH'").Count > 0
            btnproremarks.Visible = True
            btnNormalList.Visible = True

            ' The keypress filter is applied again to both the row box and the edit box, so they
            ' accept the same keys.
            If DirectCast(rows.FindControl("chkCharacterInRow"), HtmlInputCheckBox).Checked = True Then
                DirectCast(rows.FindControl("txtResult"), HtmlInputText).Attributes.Remove("onkeypress")
                txtresultEdit.Attributes.Remove("onkeypress")
            Else
                DirectCast(rows.FindControl("txtResult"), HtmlInputText).Attributes.Add("onkeypress", "return numOnly(event)")
                txtresultEdit.Attributes.Add("onkeypress", "return numOnly(event)")
            End If

            ' Focus goes to the row's fixed-head dropdown for "X" rows and to its text box
            ' otherwise.
            If DirectCast(rows.FindControl("hidRepType"), HtmlInputHidden).Value.Trim = "X" Then
                DirectCast(rows.FindControl("cmbFixedHeadResult"), HtmlSelect).Focus()
            Else
                DirectCast(rows.FindControl("txtResult"), HtmlInputText).Focus()
            End If

            ' The row's abnormal flag "Y" forces Abnormal after the numeric check; otherwise only
            ' the checkbox is cleared and the label keeps its computed text.
            If DirectCast(rows.FindControl("hidAbnormal"), HtmlInputHidden).Value.Trim = "Y" Then
                chkAbnormal.Checked = True
                lblNormalStatus.Text = "Abnormal"
                DirectCast(rows.FindControl("DivAbnormal"), HtmlControls.HtmlControl).Style.Add("display", "block")
            Else
                chkAbnormal.Checked = False
            End If

            Dim itemInterpretation As String
            itemInterpretation = Trim(DirectCast(rows.FindControl("hidItemInterpretationData"), HtmlTextArea).Attributes("text"))

            ' The stored interpretation is fetched only when the row's "text" attribute is empty.
            ' The lookup uses the BmcSlno and bmcCnt request values.
            If Len(itemInterpretation) = 0 Or ckInterpretation.Text.Trim.Length < 0 Then

                Dim dtInterpretation As DataTable

                Dim MainPdCode As String
                Dim PdCode As String

                MainPdCode = Trim(DirectCast(rows.FindControl("hidMainPdCode"), HtmlInputHidden).Value)
                PdCode = Trim(DirectCast(rows.FindControl("hidTestCode"), HtmlInputHidden).Value)
                dtInterpretation = _labBLL.GetInterPretation(Request("BmcSlno"), Request("bmcCnt"), MainPdCode, PdCode, "N", "N", "N")
                If dtInterpretation.Rows.Count > 0 Then
                    ' A NULL interpretation leaves the editor text as it was.
                    If Not IsDBNull(dtInterpretation.Rows(0)("interepretation")) Then
                        ckInterpretation.Text = dtInterpretation.Rows(0)("interepretation")
                    End If
                End If
            Else
                ' The cached attribute text replaces any editor text set earlier in the method.
                ckInterpretation.Text = itemInterpretation
            End If

        Catch ex As Exception
            ' The log line holds the method name, the message and the raw request URL.
            _genFn.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Warning','Failed to load details on row click');")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The text as it may stand in HTML: markup characters are encoded.
    ''' </summary>
    Private Shared Function sanitizedStringForHTML(ByVal value As String) As String
        ' HtmlEncode gives an empty string only for empty input, so a length test on the result
        ' matches a test on the raw text.
        Return HttpUtility.HtmlEncode(value)
    End Function

End Class
