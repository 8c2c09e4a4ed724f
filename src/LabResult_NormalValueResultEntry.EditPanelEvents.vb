' Fills the normal-range and panic-range fields of the lab result edit panel, and handles the
' panel's other buttons. When the method combo changes, the handler turns the hidden test code,
' sex and age fields into an age category. It then reads either a method-specific or a general
' normal range through _labBLL and writes it to the labels and text box, based on sex and on
' whether character mode is checked. It ends by calling CheckPanic. The hidden fields carry the
' patient and test context between postbacks, and _genFn does the logging and client-side warning
' scripts.
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Data

Partial Class LabResult_NormalValueResultEntry
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region "Combo Box Event - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -"

    ''' <summary>
    ''' Index 0 counts as "no method selected" and uses the general range for the category; any
    ''' higher index uses the range for the chosen method.
    ''' </summary>
    Protected Sub cmbmethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbmethod.SelectedIndexChanged
        Try
            If cmbmethod.SelectedIndex > 0 Then
                Dim CategoryId As String
                ' CChar keeps only the first character of the trimmed sex. CInt throws on blank or
                ' non-numeric age fields, and that exception lands in the Catch, which logs it and
                ' shows the warning.
                CategoryId = _labBLL.GetAgeCategory(hidPdCodetest.Value.Trim, CChar(hidSex.Value.Trim), CInt(hidYearAge.Value.Trim), CInt(hidMothAge.Value.Trim), CInt(hidDayAge.Value.Trim))

                Dim dt As DataTable
                ' Unlike the no-method branch, the category is not checked for being empty before
                ' it is used here.
                dt = _labBLL.GetMethodWiseNormalRange(CategoryId.Trim, hidPdCodetest.Value.Trim, cmbmethod.SelectedValue.Trim)

                ' Only the first row is read; any further rows returned for the category and
                ' method are ignored.
                If dt.Rows.Count > 0 Then
                    ' The sex test uses the untrimmed value and is case-sensitive, so anything
                    ' other than exactly "M" or "F" goes to the Else branch below.
                    If hidSex.Value = "M" Then
                        lblPanicFrm.InnerText = IIf(IsDBNull(dt.Rows(0)("PANIC_MALE_FROM")), "", dt.Rows(0)("PANIC_MALE_FROM"))
                        lblPanicTo.InnerText = IIf(IsDBNull(dt.Rows(0)("PANIC_MALE_TO")), "", dt.Rows(0)("PANIC_MALE_TO"))

                        ' Character mode holds a text normal value, so the numeric from/to labels
                        ' are blanked.
                        If chkCharacter.Checked = True Then
                            txtNormal.Value = IIf(IsDBNull(dt.Rows(0)("NRC_MALE")), "", dt.Rows(0)("NRC_MALE"))
                            lblNormalValue.InnerText = ""
                            lblNormFrm.InnerText = ""
                            lblNormTo.InnerText = ""
                        Else
                            ' A null bound becomes an empty string, so from 3.5 with a null upper
                            ' bound gives "3.5-".
                            txtNormal.Value = IIf(IsDBNull(dt.Rows(0)("NRN_MALE_FROM")), "", dt.Rows(0)("NRN_MALE_FROM")) & "-" & IIf(IsDBNull(dt.Rows(0)("NRN_MALE_TO")), "", dt.Rows(0)("NRN_MALE_TO"))
                            lblNormalValue.InnerText = IIf(IsDBNull(dt.Rows(0)("NRN_MALE_FROM")), "", dt.Rows(0)("NRN_MALE_FROM")) & "-" & IIf(IsDBNull(dt.Rows(0)("NRN_MALE_TO")), "", dt.Rows(0)("NRN_MALE_TO"))
                            lblNormFrm.InnerText = IIf(IsDBNull(dt.Rows(0)("NRN_MALE_FROM")), "", dt.Rows(0)("NRN_MALE_FROM"))
                            lblNormTo.InnerText = IIf(IsDBNull(dt.Rows(0)("NRN_MALE_TO")), "", dt.Rows(0)("NRN_MALE_TO"))
                        End If


                    ElseIf hidSex.Value = "F" Then

                        lblPanicFrm.InnerText = IIf(IsDBNull(dt.Rows(0)("PANIC_FEMALE_FROM")), "", dt.Rows(0)("PANIC_FEMALE_FROM"))
                        lblPanicTo.InnerText = IIf(IsDBNull(dt.Rows(0)("PANIC_FEMALE_TO")), "", dt.Rows(0)("PANIC_FEMALE_TO"))


                        ' Unlike the male branch, character mode here also shows the text value in
                        ' lblNormalValue.
                        If chkCharacter.Checked = True Then
                            lblNormFrm.InnerText = ""
                            lblNormTo.InnerText = ""
                            txtNormal.Value = IIf(IsDBNull(dt.Rows(0)("NRC_FEMALE")), "", dt.Rows(0)("NRC_FEMALE"))
                            lblNormalValue.InnerText = IIf(IsDBNull(dt.Rows(0)("NRC_FEMALE")), "", dt.Rows(0)("NRC_FEMALE"))
                        Else

                            txtNormal.Value = IIf(IsDBNull(dt.Rows(0)("NRN_FEMA_FROM")), "", dt.Rows(0)("NRN_FEMA_FROM")) & "-" & IIf(IsDBNull(dt.Rows(0)("NRN_FEMA_TO")), "", dt.Rows(0)("NRN_FEMA_TO"))
                            lblNormalValue.InnerText = IIf(IsDBNull(dt.Rows(0)("NRN_FEMA_FROM")), "", dt.Rows(0)("NRN_FEMA_FROM")) & "-" & IIf(IsDBNull(dt.Rows(0)("NRN_FEMA_TO")), "", dt.Rows(0)("NRN_FEMA_TO"))
                            lblNormFrm.InnerText = IIf(IsDBNull(dt.Rows(0)("NRN_FEMA_FROM")), "", dt.Rows(0)("NRN_FEMA_FROM"))
                            lblNormTo.InnerText = IIf(IsDBNull(dt.Rows(0)("NRN_FEMA_TO")), "", dt.Rows(0)("NRN_FEMA_TO"))
                        End If
                    Else
                        ' For any other sex value, the panic limits come from the female columns,
                        ' while the normal range comes from the page's stored default hidden
                        ' fields rather than from the row.
                        lblPanicFrm.InnerText = IIf(IsDBNull(dt.Rows(0)("PANIC_FEMALE_FROM")), "", dt.Rows(0)("PANIC_FEMALE_FROM"))
                        lblPanicTo.InnerText = IIf(IsDBNull(dt.Rows(0)("PANIC_FEMALE_TO")), "", dt.Rows(0)("PANIC_FEMALE_TO"))

                        If chkCharacter.Checked = True Then
                            txtNormal.Value = HidNrmInCar.Value.Trim
                            lblNormalValue.InnerText = HidNrmInCar.Value.Trim
                            lblNormFrm.InnerText = ""
                            lblNormTo.InnerText = ""
                        Else
                            ' Val reads the leading number and gives 0 for blank or non-numeric
                            ' text, so a default from of "12.5" and an empty to give "12.5-0".
                            txtNormal.Value = Val(hidDefltNrmFrom.Value.Trim) & "-" & Val(hidDefltNrmTo.Value.Trim)
                            lblNormalValue.InnerText = Val(hidDefltNrmFrom.Value.Trim) & "-" & Val(hidDefltNrmTo.Value.Trim)
                            lblNormFrm.InnerText = Val(hidDefltNrmFrom.Value.Trim)
                            lblNormTo.InnerText = Val(hidDefltNrmTo.Value.Trim)
                        End If
                    End If

                Else
                    ' With no matching row for the method, everything is set to zero; in character
                    ' mode the from/to labels are blanked instead.
                    lblPanicFrm.InnerText = CInt(0)
                    lblPanicTo.InnerText = CInt(0)
                    If chkCharacter.Checked = True Then
                        txtNormal.Value = Val(0)
                        lblNormalValue.InnerText = Val(0)
                        lblNormFrm.InnerText = ""
                        lblNormTo.InnerText = ""
                    Else
                        txtNormal.Value = Val(0) & "-" & Val(0)
                        lblNormalValue.InnerText = Val(0) & "-" & Val(0)
                        lblNormFrm.InnerText = Val(0)
                        lblNormTo.InnerText = Val(0)
                    End If
                End If
            Else
                ' No method chosen, so the general range for the age category is used.
                Dim CategoryId As String
                CategoryId = _labBLL.GetAgeCategory(hidPdCodetest.Value.Trim(), CChar(hidSex.Value.Trim()), CInt(hidYearAge.Value.Trim()), CInt(hidMothAge.Value.Trim()), CInt(hidDayAge.Value.Trim()))
                ' An empty category means no range applies; the outer Else zeroes the panic labels
                ' and the normal text box and clears the other labels.
                If CategoryId.Trim.Length > 0 Then
                    Dim dt As DataTable
                    dt = _labBLL.GetNormalRange(CategoryId.Trim, hidPdCodetest.Value.Trim)
                    If dt.Rows.Count > 0 Then
                        If hidSex.Value = "M" Then
                            ' In this branch a null column shows as 0, whereas the method branch
                            ' shows a blank.
                            lblPanicFrm.InnerText = IIf(IsDBNull(dt.Rows(0)("PANIC_MALE_FROM")), Val(0), dt.Rows(0)("PANIC_MALE_FROM"))
                            lblPanicTo.InnerText = IIf(IsDBNull(dt.Rows(0)("PANIC_MALE_TO")), Val(0), dt.Rows(0)("PANIC_MALE_TO"))
                            If chkCharacter.Checked = True Then
                                ' A null text normal becomes 0 here, and lblNormalValue is cleared
                                ' rather than filled.
                                txtNormal.Value = IIf(IsDBNull(dt.Rows(0)("NRC_MALE")), 0, dt.Rows(0)("NRC_MALE"))
                                lblNormFrm.InnerText = ""
                                lblNormTo.InnerText = ""
                                lblNormalValue.InnerText = ""
                            Else
                                txtNormal.Value = IIf(IsDBNull(dt.Rows(0)("NRN_MALE_FROM")), Val(0), dt.Rows(0)("NRN_MALE_FROM")) & "-" & IIf(IsDBNull(dt.Rows(0)("NRN_MALE_TO")), Val(0), dt.Rows(0)("NRN_MALE_TO"))
                                lblNormFrm.InnerText = IIf(IsDBNull(dt.Rows(0)("NRN_MALE_FROM")), Val(0), dt.Rows(0)("NRN_MALE_FROM"))
                                lblNormTo.InnerText = IIf(IsDBNull(dt.Rows(0)("NRN_MALE_TO")), Val(0), dt.Rows(0)("NRN_MALE_TO"))
                                ' The label joins the bounds with " - " (spaced), while the text
                                ' box on the line above uses "-", so the two can differ, e.g. "70
                                ' - 110" against "70-110".
                                lblNormalValue.InnerText = IIf(IsDBNull(dt.Rows(0)("NRN_MALE_FROM")), Val(0), dt.Rows(0)("NRN_MALE_FROM")) & " - " & IIf(IsDBNull(dt.Rows(0)("NRN_MALE_TO")), Val(0), dt.Rows(0)("NRN_MALE_TO"))
                            End If
                        ElseIf hidSex.Value = "F" Then
                            lblPanicFrm.InnerText = IIf(IsDBNull(dt.Rows(0)("PANIC_FEMALE_FROM")), Val(0), dt.Rows(0)("PANIC_FEMALE_FROM"))
                            lblPanicTo.InnerText = IIf(IsDBNull(dt.Rows(0)("PANIC_FEMALE_TO")), Val(0), dt.Rows(0)("PANIC_FEMALE_TO"))

                            If chkCharacter.Checked = True Then
                                lblNormFrm.InnerText = ""
                                lblNormTo.InnerText = ""
                                lblNormalValue.InnerText = ""
                                txtNormal.Value = IIf(IsDBNull(dt.Rows(0)("NRC_FEMALE")), 0, dt.Rows(0)("NRC_FEMALE"))
                            Else
                                lblNormFrm.InnerText = IIf(IsDBNull(dt.Rows(0)("NRN_FEMA_FROM")), Val(0), dt.Rows(0)("NRN_FEMA_FROM"))
                                lblNormTo.InnerText = IIf(IsDBNull(dt.Rows(0)("NRN_FEMA_TO")), Val(0), dt.Rows(0)("NRN_FEMA_TO"))
                                lblNormalValue.InnerText = IIf(IsDBNull(dt.Rows(0)("NRN_FEMA_FROM")), Val(0), dt.Rows(0)("NRN_FEMA_FROM")) & " - " & IIf(IsDBNull(dt.Rows(0)("NRN_FEMA_TO")), Val(0), dt.Rows(0)("NRN_FEMA_TO"))
                                txtNormal.Value = IIf(IsDBNull(dt.Rows(0)("NRN_FEMA_FROM")), Val(0), dt.Rows(0)("NRN_FEMA_FROM")) & "-" & IIf(IsDBNull(dt.Rows(0)("NRN_FEMA_TO")), Val(0), dt.Rows(0)("NRN_FEMA_TO"))
                            End If
                        Else
                            ' Without a method, a sex other than "M" or "F" has no female or
                            ' default fallback; the panic values and the normal text box are
                            ' zeroed.
                            lblPanicFrm.InnerText = Val(0)
                            lblPanicTo.InnerText = Val(0)
                            txtNormal.Value = CInt(0)
                            lblNormFrm.InnerText = ""
                            lblNormTo.InnerText = ""
                            lblNormalValue.InnerText = ""
                        End If

                    Else
                        lblPanicFrm.InnerText = Val(0)
                        lblPanicTo.InnerText = Val(0)
                        txtNormal.Value = CInt(0)
                        lblNormFrm.InnerText = ""
                        lblNormTo.InnerText = ""
                        lblNormalValue.InnerText = ""
                    End If
                Else
                    lblPanicFrm.InnerText = Val(0)
                    lblPanicTo.InnerText = Val(0)
                    txtNormal.Value = CInt(0)
                    lblNormFrm.InnerText = ""
                    lblNormTo.InnerText = ""
                    lblNormalValue.InnerText = ""
                End If
            End If

            ' Runs after every branch, so the panic check uses the ranges just loaded; it is
            ' skipped if an exception was raised above.
            CheckPanic()

        Catch ex As Exception
            ' Logs the method name, the message and the raw request URL, then shows a client-side
            ' warning through a script.
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Warning','Failed to load normal value against method ');", False)
        End Try

    End Sub

#End Region

#Region "Check Panic - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - "

    ''' <summary>
    ''' Lets the user re-run the panic check on demand without changing the method.
    ''' </summary>
    Protected Sub btnCheckPnic_ServerClick(sender As Object, e As EventArgs) Handles btnCheckPnic.ServerClick
        CheckPanic()
    End Sub

#End Region

#Region "Result Add Function to update Detail Grid - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - "

    ''' <summary>
    ''' Button wrapper whose only step is to call ResultAdd.
    ''' </summary>
    Protected Sub btnResultUpdateGrid_ServerClick(sender As Object, e As EventArgs) Handles btnResultUpdateGrid.ServerClick
        ResultAdd()
    End Sub

#End Region

#Region "Date Conversion Function  - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -"
    ''' <summary>
    ''' Turns a database value into display text: DBNull gives "", anything else is cast to DateTime
    ''' and formatted day-first on a 12-hour clock with AM/PM, using the invariant culture so month
    ''' and AM/PM text don't depend on the server locale.
    ''' </summary>
    Protected Function DateConversion(ByVal CToDate As Object) As String

        Dim formattedDate As String
        If IsDBNull(CToDate) Then
            formattedDate = ""
        Else
            formattedDate = CType(CToDate, DateTime).ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
        End If

        Return formattedDate

    End Function

#End Region

#Region "Load Default Test - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - "

    ''' <summary>
    ''' Reloads the default test by calling ItemCommand with 0.
    ''' </summary>
    Protected Sub btnDefault_ServerClick(sender As Object, e As EventArgs) Handles btnDefault.ServerClick
        ItemCommand(0)
    End Sub

#End Region

#Region "Interpretation Related Code - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -"

    ''' <summary>
    ''' Shows the interpretation panel and puts the cursor in its editor; any failure shows a
    ''' warning first, then logs.
    ''' </summary>
    Protected Sub btnInterpretation_ServerClick(sender As Object, e As EventArgs) Handles btnInterpretation.ServerClick
        Try

            DivInterpretation.Visible = True
            ckInterpretation.Focus()

        Catch ex As Exception
            _genFn.RunScript(Me, "ShowError('Warning','Failed to Load interpretation ');", False)
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub

    ''' <summary>
    ''' Hides the interpretation panel and moves focus back to the result add button so entry can
    ''' continue.
    ''' </summary>
    Protected Sub btnInterPretationClose_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles btnInterPretationClose.Click
        DivInterpretation.Visible = False
        btnResultAdd.Focus()
    End Sub

#End Region

End Class
