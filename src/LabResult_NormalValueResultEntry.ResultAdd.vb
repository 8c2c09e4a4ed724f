' Rebuilds the lab result grid from what was posted back. The one test chosen for editing, found
' by its main, sub and test codes, takes its values from the page-level edit controls; every other
' grid row keeps the values held in its own hidden fields and text box. All rows are collected
' into a new DataTable, and the grid is rebound to it, so the edited result appears in place
' without a trip to the database. Failed checks (no procedure chosen, no lab technician, missing
' or too-early entered date, over-long fixed-head result) show a client-side warning, restore the
' edit buttons and return False. Exceptions are logged and shown, and also return False.
#Region "Required NameSpace"
Imports System.Data
Imports System.Web
Imports System.Web.Mail
Imports System.Net.Mail
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Security
Imports System.Math
Imports System.IO
Imports System.Drawing.Color
Imports BaseClass
Imports System.Drawing
Imports Microsoft.VisualBasic
Imports Telerik.Web.UI
#End Region
Partial Class LabResult_NormalValueResultEntry
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region "Extra Code Regions"

    ''' <summary>
    ''' Returns True only after the table is built, the grid is rebound and the edit panel is
    ''' cleared. Every False return happens before the grid is bound, so a rejected entry leaves the
    ''' grid showing its previous data and drops any table rows built so far.
    ''' </summary>
    Private Function ResultAdd() As Boolean
        Try
            ' A single non-empty code is enough to continue; only all three blank means no row was
            ' picked for editing.
            If hidPdCodeMain.Value.Trim.Length <= 0 And hidPdCodeSub.Value.Trim.Length <= 0 And hidPdCodetest.Value.Trim.Length <= 0 Then
                _GenFn.RunScript(Me, "ShowError('Warning','Please select a procedure for result entry ')", True)
                ' Rows(0) needs at least one grid row. With none, the lookup throws, and the Catch
                ' below logs the error and shows it.
                grdResult.Rows(0).FindControl("btnResultEntry").Focus()
                Return False
            End If
            ' Each column is added with a name only, so every column holds strings. Dates,
            ' Booleans and numbers assigned below are kept in their string form.
            Dim dt As New Data.DataTable

            dt.Columns.Add("MainProcedure")
            dt.Columns.Add("SubProcedure")
            dt.Columns.Add("Test")
            dt.Columns.Add("TSN_RESULT")
            dt.Columns.Add("TSC_UNITS")
            dt.Columns.Add("TSN_FROM_NORM")
            dt.Columns.Add("TSN_TO_NORM")
            dt.Columns.Add("BMC_CNT")
            dt.Columns.Add("bmc_slno")
            dt.Columns.Add("TSC_RESULTSYMBOL")
            dt.Columns.Add("LT_CODE")
            dt.Columns.Add("TSD_ENTDATE")
            dt.Columns.Add("TM_CODE")
            dt.Columns.Add("testremarks")
            dt.Columns.Add("TSC_ADVICE")
            dt.Columns.Add("TSC_RESULTHIDE")
            dt.Columns.Add("tsc_checked")
            dt.Columns.Add("pd_code")
            dt.Columns.Add("tsc_main_pdcodesub")
            dt.Columns.Add("tsc_pdcodesub")
            dt.Columns.Add("PANIC_FROM")
            dt.Columns.Add("PANIC_TO")
            dt.Columns.Add("TSC_NORMTYPE")
            dt.Columns.Add("TSC_RESULT")
            dt.Columns.Add("PDC_RESULTREMARK")
            dt.Columns.Add("TSC_PANIC")
            dt.Columns.Add("TSC_TESTGROUPREMARK")
            dt.Columns.Add("TSC_INTERPRETATION")
            dt.Columns.Add("bmd_coll")
            dt.Columns.Add("TSC_ENTERED")
            dt.Columns.Add("DfltMthd")
            dt.Columns.Add("PDC_INTERPRETATION")
            dt.Columns.Add("TSC_NORMAL")
            dt.Columns.Add("SMC_SLNO")
            dt.Columns.Add("pdc_reptype")
            dt.Columns.Add("pdc_viewinchecking")
            dt.Columns.Add("PDC_RESULTROUND")
            dt.Columns.Add("PDN_RESULTROUND")
            dt.Columns.Add("PDC_FORMULA")
            dt.Columns.Add("PDC_INTERPRETATION_MULTI")
            dt.Columns.Add("tsc_interepretation")
            dt.Columns.Add("GroupInterPretationView")
            dt.Columns.Add("GroupInterpretation")
            dt.Columns.Add("TSC_ABNORMAL")
            dt.Columns.Add("TSD_PANICINFODATE")
            dt.Columns.Add("TSC_PANICTOWHOM")
            dt.Columns.Add("EQ_NAME")
            dt.Columns.Add("EQ_CODE")
            ' Each grid row adds exactly one table row in the same order, so the rebound grid
            ' keeps its row count and order.
            For Each oRow As GridViewRow In grdResult.Rows
                Dim drowdt As Data.DataRow = dt.NewRow()
                ' The page-side main code is trimmed before the compare, but the sub and test
                ' codes are compared as posted. Any row matching all three codes takes the
                ' edit-panel values.
                If hidPdCodeMain.Value.Trim = (CType(oRow.FindControl("hidMainPdCode"), HtmlInputHidden).Value) And hidPdCodeSub.Value = (CType(oRow.FindControl("hidSubPdCode"), HtmlInputHidden).Value) And hidPdCodetest.Value = (CType(oRow.FindControl("hidTestCode"), HtmlInputHidden).Value) Then
                    drowdt("MainProcedure") = (CType(oRow.FindControl("lblMainProcedure"), Label).Text)
                    drowdt("SubProcedure") = (CType(oRow.FindControl("lblSubProcedure"), Label).Text)
                    drowdt("Test") = (CType(oRow.FindControl("lblTest"), Label).Text)

                    ' TSN_RESULT is filled only for numeric results. FormatNumber is called with
                    ' grouping off, so there is no thousands separator. Example: "12.3456" with a
                    ' round count of 2 gives "12.35", and without the round flag it gives
                    ' "12.346". Val reads only the leading number, so "1,234" becomes 1.
                    If CType(oRow.FindControl("hidDecimalRound"), HtmlInputHidden).Value.Trim = "Y" Then
                        drowdt("TSN_RESULT") = IIf(chkCharacter.Checked = True, "", (IIf(txtresultEdit.Text.Trim.Length > 0 = True, (FormatNumber(Val(txtresultEdit.Text.Trim), Val(CType(oRow.FindControl("hidDecimalRoundCount"), HtmlInputHidden).Value.Trim), , , TriState.False)), "")))
                    Else
                        drowdt("TSN_RESULT") = IIf(chkCharacter.Checked = True, "", (IIf(txtresultEdit.Text.Trim.Length > 0 = True, (FormatNumber(Val(txtresultEdit.Text.Trim), 3, , , TriState.False)), "")))
                    End If
                    ' For report type X the result is the dropdown value, plus "~" and the value
                    ' box when that box has text. The combined string, separator included, may be
                    ' at most 25 characters. For example, an 8-character choice with a
                    ' 17-character value gives 26 characters and is rejected. For other report
                    ' types, TSC_RESULT holds text only for character results.
                    If hidRepType.Value.Trim = "X" Then
                        If txtFixedheadEdit.Value.Trim.Length > 0 Then
                            Dim strlen As Integer = Len(cmbResultEdit.Value & "~" & txtFixedheadEdit.Value)
                            If strlen > 25 Then
                                _GenFn.RunScript(Me, "ShowError('Warning','Result exceeds maximum length ')", True)
                                Return False
                            Else
                                drowdt("TSC_RESULT") = cmbResultEdit.Value & "~" & txtFixedheadEdit.Value
                            End If
                        Else
                            drowdt("TSC_RESULT") = cmbResultEdit.Value

                        End If
                    Else
                        drowdt("TSC_RESULT") = IIf(chkCharacter.Checked = True, txtresultEdit.Text.Trim, "")

                    End If
                    ' C sends the answer to TSC_RESULT and N sends it to TSN_RESULT. The other
                    ' rows use the same convention through hidNormType.
                    drowdt("TSC_NORMTYPE") = IIf(chkCharacter.Checked = True, "C", "N")
                    ' Any selection, including index 0, keeps the units text. The result symbol
                    ' below treats index 0 as no choice.
                    drowdt("TSC_UNITS") = IIf(cmbUnits.SelectedIndex > -1 = True, cmbUnits.Text, "")
                    If chkCharacter.Checked = False Then
                        ' The abnormal box is recomputed only for numeric results, and only when
                        ' at least one bound is above zero. Otherwise it keeps whatever the user
                        ' set. An empty result is never low, and an upper bound of 0 sets no
                        ' upper limit, so with bounds 4 and 0 only results below 4 are abnormal.
                        If (Val(lblNormFrm.InnerText.Trim) > 0 Or Val(lblNormTo.InnerText.Trim) > 0) Then

                            ' The checkbox itself is changed here, not a local flag, and its state
                            ' is what sets TSC_ABNORMAL further down. With bounds 4 and 10, a
                            ' result of 12 ticks the box and a result of 7 clears it.
                            If txtresultEdit.Text.Trim.Length > 0 And Val(txtresultEdit.Text.Trim) < Val(lblNormFrm.InnerText.Trim) Then
                                chkAbnormal.Checked = True
                            ElseIf Val(lblNormTo.InnerText.Trim) > 0 And Val(txtresultEdit.Text.Trim) > Val(lblNormTo.InnerText.Trim) Then
                                chkAbnormal.Checked = True
                            Else
                                chkAbnormal.Checked = False
                            End If
                        End If
                    End If
                    ' The bill and bill serial numbers come from the row's hidden fields, even for
                    ' the edited row.
                    drowdt("BMC_CNT") = (CType(oRow.FindControl("hidBillNo"), HtmlInputHidden).Value.Trim)
                    drowdt("bmc_slno") = (CType(oRow.FindControl("hidBillSlno"), HtmlInputHidden).Value.Trim)
                    drowdt("TSC_RESULTSYMBOL") = IIf(cmbSymbol.SelectedIndex > 0 = True, cmbSymbol.SelectedValue, "")
                    ' Index 0 counts as no technician. This check runs only when the matching row
                    ' is reached inside the loop. On failure the program-comment link is shown
                    ' only when the main and test codes differ, and the buttons that the success
                    ' path hides are made visible again.
                    If cmblabTechnician.SelectedIndex <= 0 Then
                        _GenFn.RunScript(Me, "ShowError('Warning','Please select lab technician ')", True)
                        cmblabTechnician.Focus()
                        If hidPdCodeMain.Value.Trim <> hidPdCodetest.Value.Trim Then
                            _GenFn.RunScript(Me, "$('#ancProgrmComment').show();", False)
                        Else
                            _GenFn.RunScript(Me, "$('#ancProgrmComment').hide();", False)
                        End If
                        ' btnPreValue is shown only if the rights table kept in ViewState has an
                        ' entry for TEST_RESULT_SEARCH. ViewState("Rights") must hold a DataTable,
                        ' or the cast throws into the Catch.
                        btnPreValue.Visible = CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='TEST_RESULT_SEARCH'").Count > 0
                        btnNormalList.Visible = True
                        btnproremarks.Visible = True
                        _GenFn.RunScript(Me, "$('#ancInter').show();", True)
                        Return False
                    Else
                        drowdt("LT_CODE") = cmblabTechnician.SelectedValue
                    End If
                    ' An entered date is required, and it must match "dd/MM/yyyy hh:mm:ss tt", a
                    ' 12-hour clock with AM/PM. A value in any other form throws, and the Catch
                    ' turns that into a logged error and an on-screen message.
                    Dim EnteredDate As DateTime
                    If txtEnteredDate.Value.Trim.Length <= 0 Then
                        btnPreValue.Visible = CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='TEST_RESULT_SEARCH'").Count > 0
                        btnNormalList.Visible = True
                        btnproremarks.Visible = True
                        _GenFn.RunScript(Me, "ShowError('Warning','Please enter entered date ')", True)
                        txtEnteredDate.Focus()
                        Return False
                    Else
                        If _GenFn.ConvertToDate(txtEnteredDate.Value.Trim, EnteredDate, "dd/MM/yyyy hh:mm:ss tt") = False Then
                            Throw New Exception("Error On Result Entered  Date Format")
                        End If
                        ' The entered date is checked against the sample collection time only when
                        ' that time is known. The test is strictly earlier, so equal times pass.
                        ' Example: a sample collected at 10:30:00 AM and a result entered at
                        ' 10:15:00 AM the same day is rejected, while 10:30:00 AM is accepted.
                        If HidSampColDate.Value.Trim.Length > 0 Then
                            Dim SmpldateTime As DateTime
                            If _GenFn.ConvertToDate(HidSampColDate.Value.Trim, SmpldateTime, "dd/MM/yyyy hh:mm:ss tt") = False Then
                                Throw New Exception("Error On Sample Collected Date Format")
                            End If

                            If EnteredDate < SmpldateTime Then
                                _GenFn.RunScript(Me, "ShowError('Warning','Result entered date must be greater than sample collected date ')", True)
                                txtEnteredDate.Focus()
                                If hidPdCodeMain.Value.Trim <> hidPdCodetest.Value.Trim Then
                                    _GenFn.RunScript(Me, "$('#ancProgrmComment').show();", False)
                                Else
                                    _GenFn.RunScript(Me, "$('#ancProgrmComment').hide();", False)
                                End If

                                _GenFn.RunScript(Me, "$('#ancInter').show();", True)
                                btnPreValue.Visible = CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='TEST_RESULT_SEARCH'").Count > 0
                                btnNormalList.Visible = True
                                btnproremarks.Visible = True
                                Return False
                            End If
                        End If
                    End If
                    ' TSD_ENTDATE is the entered date validated above. Unparsable text falls back
                    ' to the current server time.
                    Dim dtentered As New Date
                    If _GenFn.ConvertToDate(txtEnteredDate.Value.Trim, dtentered, "dd/MM/yyyy hh:mm:ss tt") = False Then
                        dtentered = Date.Now
                    End If

                    ' The column holds text, so the date is stored in its string form.
                    drowdt("TSD_ENTDATE") = dtentered
                    drowdt("TM_CODE") = IIf(cmbmethod.SelectedIndex > 0 = True, cmbmethod.SelectedValue, "")
                    drowdt("testremarks") = txtRemarks.Value.Trim
                    drowdt("TSC_ADVICE") = txtAdvice.Value.Trim
                    drowdt("TSC_RESULTHIDE") = (IIf(chkHideResult.Checked = True, "Y", "N"))
                    ' The "P" marker is set only when the previous-result box is ticked.
                    drowdt("tsc_checked") = (IIf(chkPreResult.Checked = True, "P", Nothing))
                    drowdt("pd_code") = (CType(oRow.FindControl("hidMainPdCode"), HtmlInputHidden).Value.Trim)
                    drowdt("tsc_main_pdcodesub") = (CType(oRow.FindControl("hidSubPdCode"), HtmlInputHidden).Value.Trim)
                    drowdt("tsc_pdcodesub") = (CType(oRow.FindControl("hidTestCode"), HtmlInputHidden).Value.Trim)
                    ' For the edited row, the panic bounds go through Val, so a blank label
                    ' becomes 0. Other rows copy their panic text unchanged.
                    drowdt("PANIC_FROM") = Val(lblPanicFrm.InnerText.Trim)
                    drowdt("PANIC_TO") = Val(lblPanicTo.InnerText.Trim)
                    drowdt("PDC_RESULTREMARK") = (CType(oRow.FindControl("hidProremark"), HtmlInputHidden).Value.Trim)
                    drowdt("TSC_INTERPRETATION") = hidInterPRemark.Value.Trim
                    If chkPanic.Checked = True Then
                        drowdt("TSC_PANIC") = "Y"
                    Else
                        drowdt("TSC_PANIC") = "N"
                    End If
                    ' A non-empty page-level group remark takes priority over the row's own
                    ' remark. Both branches use this rule, so it overwrites the remark on every
                    ' row.
                    drowdt("TSC_TESTGROUPREMARK") = IIf(hidGrpRemark.Value.Trim <> "" = True, hidGrpRemark.Value.Trim, CType(oRow.FindControl("hidGrmRemarks"), HtmlInputHidden).Value.Trim)
                    '---------Sample Collected Date---12/29/2017---------------------
                    If (CType(oRow.FindControl("hidSampleColDate"), Label).Text.Trim.Length > 0) Then
                        Dim dtdon As New Date
                        If _GenFn.ConvertToDate((CType(oRow.FindControl("hidSampleColDate"), Label).Text.Trim), dtdon, "dd/MM/yyyy h:mm:ss tt") = False Then
                            Throw New Exception("Error on Sample Collected Date Binding")
                        End If
                        drowdt("bmd_coll") = dtdon
                    End If
                    '---------Sample Collected Date---12/29/2017---------------------
                    drowdt("TSC_ENTERED") = "Y"

                    ' The Boolean is stored as the text True or False, because the column holds
                    ' strings.
                    If chkDefaultMethod.Checked = True Then
                        drowdt("DfltMthd") = True
                    Else
                        drowdt("DfltMthd") = False
                    End If

                    ' For the edited row, the normal bounds come from the edit panel labels, not
                    ' from the row's hidden fields.
                    drowdt("TSN_FROM_NORM") = lblNormFrm.InnerText.Trim
                    drowdt("TSN_TO_NORM") = lblNormTo.InnerText.Trim

                    ' Explicit character normal text wins. Otherwise, character results join the
                    ' row's bounds with "-", so "0.5" and "2" give "0.5-2", and both "0" gives an
                    ' empty string. Numeric results without character normal text leave TSC_NORMAL
                    ' unset.
                    If (CType(oRow.FindControl("HidNorCharacter"), HtmlInputHidden).Value.Trim.Length > 0) Then
                        drowdt("TSC_NORMAL") = (CType(oRow.FindControl("HidNorCharacter"), HtmlInputHidden).Value.Trim)
                    Else
                        If chkCharacter.Checked = True Then
                            Dim fromnorm As String = (CType(oRow.FindControl("hidFromNorm"), HtmlInputHidden).Value.Trim)
                            Dim tonorm As String = CType(oRow.FindControl("hidToNorm"), HtmlInputHidden).Value.Trim
                            If fromnorm = "0" And tonorm = "0" Then
                                drowdt("TSC_NORMAL") = ""
                            Else
                                drowdt("TSC_NORMAL") = (CType(oRow.FindControl("hidFromNorm"), HtmlInputHidden).Value.Trim & "-" & CType(oRow.FindControl("hidToNorm"), HtmlInputHidden).Value.Trim)
                            End If

                        End If
                    End If
                    drowdt("SMC_SLNO") = (CType(oRow.FindControl("hidSamno"), HtmlInputHidden).Value.Trim)
                    drowdt("pdc_reptype") = (CType(oRow.FindControl("hidRepType"), HtmlInputHidden).Value.Trim)
                    ' pdc_viewinchecking takes the HidFormula field. PDC_FORMULA takes Val of
                    ' HidFormulaString, so text without a leading number becomes 0.
                    drowdt("pdc_viewinchecking") = (CType(oRow.FindControl("HidFormula"), HtmlInputHidden).Value.Trim)
                    drowdt("PDC_RESULTROUND") = (CType(oRow.FindControl("hidDecimalRound"), HtmlInputHidden).Value.Trim)
                    drowdt("PDN_RESULTROUND") = Val(CType(oRow.FindControl("hidDecimalRoundCount"), HtmlInputHidden).Value.Trim)
                    drowdt("PDC_FORMULA") = Val(CType(oRow.FindControl("HidFormulaString"), HtmlInputHidden).Value.Trim)
                    ' The interpretation is read from the text area's "text" attribute, not from
                    ' its inner content.
                    drowdt("tsc_interepretation") = Trim(CType(oRow.FindControl("hidItemInterpretationData"), HtmlTextArea).Attributes("text"))
                    ' ckInterpretation is emptied once the edited row has been built.
                    ckInterpretation.Text = ""
                    If chkAbnormal.Checked = True Then
                        drowdt("TSC_ABNORMAL") = "Y"
                    Else
                        drowdt("TSC_ABNORMAL") = "N"
                    End If
                    ' Panic time and recipient are carried only for rows flagged as panic.
                    ' Otherwise both are set to empty strings, so unflagged rows never keep panic
                    ' details.
                    If (drowdt("TSC_PANIC") = "Y") Then
                        drowdt("TSD_PANICINFODATE") = (CType(oRow.FindControl("hidPanicInfoTime"), HtmlInputHidden).Value.Trim)
                        drowdt("TSC_PANICTOWHOM") = (CType(oRow.FindControl("hidPanicInfoDetails"), HtmlInputHidden).Value.Trim)
                    Else
                        drowdt("TSD_PANICINFODATE") = ""
                        drowdt("TSC_PANICTOWHOM") = ""
                    End If
                Else
                    ' Rows that are not being edited are rebuilt from their own hidden fields and
                    ' text box. This keeps values already entered in other rows through the
                    ' rebind.
                    drowdt("MainProcedure") = (CType(oRow.FindControl("lblMainProcedure"), Label).Text)
                    drowdt("SubProcedure") = (CType(oRow.FindControl("lblSubProcedure"), Label).Text)
                    drowdt("Test") = (CType(oRow.FindControl("lblTest"), Label).Text)
                    ' hidNormType N puts the text box value in TSN_RESULT, and C puts it in
                    ' TSC_RESULT. Any other value leaves both results empty.
                    drowdt("TSN_RESULT") = IIf(CType(oRow.FindControl("hidNormType"), HtmlInputHidden).Value.Trim = "N", CType(oRow.FindControl("txtResult"), HtmlInputText).Value.Trim, "")
                    drowdt("TSC_RESULT") = IIf(CType(oRow.FindControl("hidNormType"), HtmlInputHidden).Value.Trim = "C", CType(oRow.FindControl("txtResult"), HtmlInputText).Value.Trim, "")
                    ' A fixed-head row's text box is hidden and posts nothing, so its answer comes
                    ' from its dropdown and value box, as the save builds it.
                    If CType(oRow.FindControl("hidRepType"), HtmlInputHidden).Value.Trim = "X" And CType(oRow.FindControl("cmbFixedHeadResult"), HtmlSelect).Value.Trim <> "" Then
                        ' Example: a dropdown value "Reactive" with value "1:32" gives
                        ' "Reactive~1:32", and with an empty value box it gives "Reactive". This
                        ' branch applies no 25-character limit.
                        drowdt("TSC_RESULT") = CType(oRow.FindControl("cmbFixedHeadResult"), HtmlSelect).Value.Trim & IIf(CType(oRow.FindControl("txtFixedheadValue"), HtmlInputText).Value.Trim.Length > 0, "~" & CType(oRow.FindControl("txtFixedheadValue"), HtmlInputText).Value.Trim, "")
                    End If
                    drowdt("TSC_UNITS") = (CType(oRow.FindControl("lblUnit"), Label).Text)
                    drowdt("BMC_CNT") = (CType(oRow.FindControl("hidBillNo"), HtmlInputHidden).Value.Trim)
                    drowdt("bmc_slno") = (CType(oRow.FindControl("hidBillSlno"), HtmlInputHidden).Value.Trim)
                    drowdt("TSC_RESULTSYMBOL") = (CType(oRow.FindControl("hidResultSymbol"), HtmlInputHidden).Value.Trim)
                    drowdt("LT_CODE") = (CType(oRow.FindControl("hidLabTecCode"), HtmlInputHidden).Value.Trim)
                    Dim dtentered1 As New Date
                    ' The row's stored entered date is parsed with a one-digit-hour pattern. If it
                    ' is empty or cannot be parsed, the current server time is used.
                    If _GenFn.ConvertToDate(CType(oRow.FindControl("hidEnteredDate"), HtmlInputHidden).Value.Trim, dtentered1, "dd/MM/yyyy h:mm:ss tt") = False Then
                        dtentered1 = Date.Now
                    End If
                    drowdt("TSD_ENTDATE") = dtentered1
                    drowdt("TM_CODE") = (CType(oRow.FindControl("hidMethod"), HtmlInputHidden).Value.Trim)
                    drowdt("testremarks") = (CType(oRow.FindControl("hidRemarks"), HtmlInputHidden).Value.Trim)
                    drowdt("TSC_ADVICE") = (CType(oRow.FindControl("hidAdvice"), HtmlInputHidden).Value.Trim)
                    drowdt("TSC_RESULTHIDE") = (CType(oRow.FindControl("hidHideResult"), HtmlInputHidden).Value.Trim)
                    drowdt("tsc_checked") = (CType(oRow.FindControl("hidProResult"), HtmlInputHidden).Value.Trim)
                    drowdt("pd_code") = (CType(oRow.FindControl("hidMainPdCode"), HtmlInputHidden).Value.Trim)
                    drowdt("tsc_main_pdcodesub") = (CType(oRow.FindControl("hidSubPdCode"), HtmlInputHidden).Value.Trim)
                    drowdt("tsc_pdcodesub") = (CType(oRow.FindControl("hidTestCode"), HtmlInputHidden).Value.Trim)
                    drowdt("PANIC_FROM") = (CType(oRow.FindControl("hidPanicFrom"), HtmlInputHidden).Value.Trim)
                    drowdt("PANIC_TO") = (CType(oRow.FindControl("hidPanicTo"), HtmlInputHidden).Value.Trim)
                    drowdt("TSC_NORMTYPE") = (CType(oRow.FindControl("hidNormType"), HtmlInputHidden).Value.Trim)
                    drowdt("PDC_RESULTREMARK") = (CType(oRow.FindControl("hidProremark"), HtmlInputHidden).Value.Trim)
                    ' Only the exact text "Y" marks a row as panic. Anything else, including
                    ' blank, is stored as "N".
                    If (CType(oRow.FindControl("hidPanic"), HtmlInputHidden).Value.Trim = "Y") Then
                        drowdt("TSC_PANIC") = "Y"
                    Else
                        drowdt("TSC_PANIC") = "N"
                    End If
                    drowdt("TSC_TESTGROUPREMARK") = IIf(hidGrpRemark.Value.Trim <> "" = True, hidGrpRemark.Value.Trim, CType(oRow.FindControl("hidGrmRemarks"), HtmlInputHidden).Value.Trim)
                    drowdt("TSC_INTERPRETATION") = (CType(oRow.FindControl("hidInter"), HtmlInputHidden).Value.Trim)
                    '---------Sample Collected Date---12/29/2017---------------------
                    If (CType(oRow.FindControl("hidSampleColDate"), Label).Text.Trim.Length > 0) Then
                        Dim dtdon As New Date
                        If _GenFn.ConvertToDate((CType(oRow.FindControl("hidSampleColDate"), Label).Text.Trim), dtdon, "dd/MM/yyyy h:mm:ss tt") = False Then
                            Throw New Exception("Error on Sample Collected Date Binding")
                        End If
                        drowdt("bmd_coll") = dtdon
                    End If
                    '---------Sample Collected Date---12/29/2017---------------------
                    If (CType(oRow.FindControl("txtResult"), HtmlInputText).Value.Trim.Length > 0) Then
                        drowdt("TSC_ENTERED") = "Y"
                    Else
                        drowdt("TSC_ENTERED") = "N"
                    End If

                    drowdt("DfltMthd") = (CType(oRow.FindControl("hidDfltMthd"), HtmlInputHidden).Value.Trim)
                    drowdt("TSN_FROM_NORM") = (CType(oRow.FindControl("hidFromNorm"), HtmlInputHidden).Value.Trim)
                    drowdt("TSN_TO_NORM") = (CType(oRow.FindControl("hidToNorm"), HtmlInputHidden).Value.Trim)

                    If (CType(oRow.FindControl("HidNorCharacter"), HtmlInputHidden).Value.Trim.Length > 0) Then
                        drowdt("TSC_NORMAL") = (CType(oRow.FindControl("HidNorCharacter"), HtmlInputHidden).Value.Trim)
                    Else
                        If (CType(oRow.FindControl("hidNormType"), HtmlInputHidden).Value.Trim = "C") Then
                            Dim fromnorm As String = (CType(oRow.FindControl("hidFromNorm"), HtmlInputHidden).Value.Trim)
                            Dim tonorm As String = CType(oRow.FindControl("hidToNorm"), HtmlInputHidden).Value.Trim
                            If fromnorm = "0" And tonorm = "0" Then
                                drowdt("TSC_NORMAL") = ""
                            Else
                                drowdt("TSC_NORMAL") = (CType(oRow.FindControl("hidFromNorm"), HtmlInputHidden).Value.Trim & "-" & CType(oRow.FindControl("hidToNorm"), HtmlInputHidden).Value.Trim)
                            End If

                        End If
                    End If

                    drowdt("SMC_SLNO") = (CType(oRow.FindControl("hidSamno"), HtmlInputHidden).Value.Trim)
                    'Reptype code Added on 20 sep 2013
                    drowdt("pdc_reptype") = (CType(oRow.FindControl("hidRepType"), HtmlInputHidden).Value.Trim)
                    drowdt("pdc_viewinchecking") = (CType(oRow.FindControl("HidFormula"), HtmlInputHidden).Value.Trim)
                    drowdt("PDC_RESULTROUND") = (CType(oRow.FindControl("hidDecimalRound"), HtmlInputHidden).Value.Trim)
                    drowdt("PDN_RESULTROUND") = Val(CType(oRow.FindControl("hidDecimalRoundCount"), HtmlInputHidden).Value.Trim)
                    drowdt("PDC_FORMULA") = Val(CType(oRow.FindControl("HidFormulaString"), HtmlInputHidden).Value.Trim)
                    drowdt("tsc_interepretation") = Trim(CType(oRow.FindControl("hidItemInterpretationData"), HtmlTextArea).Attributes("text"))
                    ' The abnormal flag of a row that is not being edited is copied as stored and
                    ' is never recomputed.
                    drowdt("TSC_ABNORMAL") = (CType(oRow.FindControl("hidAbnormal"), HtmlInputHidden).Value.Trim)

                    If (drowdt("TSC_PANIC") = "Y") Then
                        drowdt("TSD_PANICINFODATE") = (CType(oRow.FindControl("hidPanicInfoTime"), HtmlInputHidden).Value.Trim)
                        drowdt("TSC_PANICTOWHOM") = (CType(oRow.FindControl("hidPanicInfoDetails"), HtmlInputHidden).Value.Trim)
                    Else
                        drowdt("TSD_PANICINFODATE") = ""
                        drowdt("TSC_PANICTOWHOM") = ""
                    End If
                End If
                ' The fields from here on apply to every row in both branches. The page's group
                ' interpretation text is written into each row.
                drowdt("GroupInterpretation") = ckGroupInterpretation.Text.Trim
                drowdt("PDC_INTERPRETATION_MULTI") = (CType(oRow.FindControl("hidInterpretationView"), HtmlInputHidden).Value.Trim)
                drowdt("GroupInterPretationView") = (CType(oRow.FindControl("HidGroupInterpretation"), HtmlInputHidden).Value.Trim)
                drowdt("PDC_INTERPRETATION") = (CType(oRow.FindControl("hidInterPretation"), HtmlInputHidden).Value.Trim)
                drowdt("EQ_NAME") = (CType(oRow.FindControl("txtEquipment"), HtmlInputText).Value.Trim)
                drowdt("EQ_CODE") = (CType(oRow.FindControl("hidEquipment"), HtmlInputHidden).Value.Trim)
                ' AcceptChanges marks each added row as unchanged. The table is only used as a
                ' data source for binding.
                dt.Rows.Add(drowdt)
                dt.AcceptChanges()
            Next
            ' The table has rows only when the grid had rows. Rebinding replaces the grid's data,
            ' and the edit controls are reset to the plain text box with the character option.
            If dt.Rows.Count > 0 Then
                hidsaved.Value = "Y"

                grdResult.DataSource = dt
                grdResult.DataBind()
                cmbResultEdit.Visible = False
                txtFixedheadEdit.Visible = False
                txtresultEdit.Visible = True
                chkCharacter.Visible = True
                DivAbnormal.Visible = False

            End If
            ' On success these resets run even for an empty grid. The edit buttons are hidden
            ' here, the opposite of the failure paths, which show them.
            divDefaultDesc.Visible = False
            clear()
            btnPreValue.Visible = False
            btnNormalList.Visible = False
            btnInterpretation.Visible = False
            btnGroupInterPretation.Visible = False
            btnproremarks.Visible = False
            Return True
        Catch ex As Exception
            ' The log records the method name, the exception message and the request's raw URL.
            ' The message is then shown to the user and False is returned.
            _GenFn.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _GenFn.RunScript(Me, "ShowError('Warning','Error ! " + ex.Message.ToString + "');", True)
            Return False
        Finally

        End Try
    End Function

#End Region

End Class
