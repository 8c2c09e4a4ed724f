' Handles the add-result button on the result entry page. Once ResultAdd accepts the entry, focus
' moves to the grid row whose index is held in hidControl, or to the save button when that index
' is past the last row. For that row, the display style of the panic-details button and the
' abnormal marker is set first from the row's hidden Y flags. For rows without the character
' checkbox ticked, it is then set again by comparing the typed result with the row's hidden panic
' and normal limits. Any exception is logged and reported to the user as a warning.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports System.IO
Imports System.Web.Script.Serialization

Partial Class LabResult_NormalValueResultEntry
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Later blocks overwrite the display style set by earlier ones, so for a numeric row with
    ''' positive limits the limit comparisons decide the final visibility, not the hidden flags.
    ''' </summary>
    Protected Sub btnResultAdd_Click(sender As Object, e As EventArgs) Handles btnResultAdd.Click
        Try

            ' When ResultAdd returns False the handler stops here, leaving focus and row styles
            ' untouched.
            If Not ResultAdd() Then Exit Sub

            ' Val turns a blank or non-numeric hidControl into 0, so the first row is targeted. An
            ' index past the last row, for example 5 in a four-row grid whose last index is 3,
            ' sends focus to the save button instead.
            If grdResult.Rows.Count - 1 >= CInt(Val(hidControl.Value.Trim)) Then
                ' Rows of type X take their entry from a select control, so focus goes there and
                ' the stored Y flags decide what is shown.
                If CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidRepType"), HtmlInputHidden).Value = "X" Then
                    CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("cmbFixedHeadResult"), HtmlSelect).Focus()

                    If CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidPanic"), HtmlInputHidden).Value.Trim = "Y" Then
                        CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("BtnEntrePanicDetails"), HtmlGenericControl).Style.Add("display", "block")
                    Else
                        CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("BtnEntrePanicDetails"), HtmlGenericControl).Style.Add("display", "none")
                    End If

                    If CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidAbnormal"), HtmlInputHidden).Value.Trim = "Y" Then
                        CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("DivAbnormal"), HtmlGenericControl).Style.Add("display", "block")
                    Else
                        CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("DivAbnormal"), HtmlGenericControl).Style.Add("display", "none")
                    End If
                Else
                    CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("txtResult"), HtmlInputText).Focus()
                End If

                ' This applies to any row type, as long as the character checkbox is not ticked.
                If CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("chkCharacterInRow"), HtmlInputCheckBox).Checked = False AndAlso CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidPanic"), HtmlInputHidden).Value.Trim = "Y" Then
                    CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("BtnEntrePanicDetails"), HtmlGenericControl).Style.Add("display", "block")
                End If

                ' The range check runs only when a positive result was typed and at least one
                ' panic limit is positive. CDbl throws on non-numeric text, and that lands in the
                ' Catch block.
                If CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("chkCharacterInRow"), HtmlInputCheckBox).Checked = False AndAlso
                    CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("txtResult"), HtmlInputText).Value.Length > 0 AndAlso
                    Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("txtResult"), HtmlInputText).Value.Trim)) > 0 AndAlso
                    (Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidPanicFrom"), HtmlInputHidden).Value.Trim)) > 0 Or
                     Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidPanicTo"), HtmlInputHidden).Value.Trim)) > 0) Then
                    ' A zero upper limit means no upper check is made. Example: with limits 5 to
                    ' 10, a result of 12 is above 10 and shows the button, 3 is below 5 and shows
                    ' it, and 7 hides it even when hidPanic was Y.
                    If Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("txtResult"), HtmlInputText).Value.Trim)) < Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidPanicFrom"), HtmlInputHidden).Value.Trim)) Or (Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidPanicTo"), HtmlInputHidden).Value.Trim)) > 0 And Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("txtResult"), HtmlInputText).Value.Trim)) > Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidPanicTo"), HtmlInputHidden).Value.Trim))) Then
                        CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("BtnEntrePanicDetails"), HtmlGenericControl).Style.Add("display", "block")
                    Else
                        CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("BtnEntrePanicDetails"), HtmlGenericControl).Style.Add("display", "none")
                    End If
                End If

                ' The same comparison is made against the normal limits, but only for rows of type
                ' N, and it drives the abnormal marker.
                If CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("chkCharacterInRow"), HtmlInputCheckBox).Checked = False And CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidRepType"), HtmlInputHidden).Value.Trim = "N" AndAlso
                    CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("txtResult"), HtmlInputText).Value.Length > 0 AndAlso
                    Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("txtResult"), HtmlInputText).Value.Trim)) > 0 AndAlso
                    (Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidFromNorm"), HtmlInputHidden).Value.Trim)) > 0 Or
                     Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidToNorm"), HtmlInputHidden).Value.Trim)) > 0) Then
                    If Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("txtResult"), HtmlInputText).Value.Trim)) < Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidFromNorm"), HtmlInputHidden).Value.Trim)) Or (Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidToNorm"), HtmlInputHidden).Value.Trim)) > 0 And Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("txtResult"), HtmlInputText).Value.Trim)) > Val(CDbl(CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("hidToNorm"), HtmlInputHidden).Value.Trim))) Then
                        CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("DivAbnormal"), HtmlGenericControl).Style.Add("display", "block")
                    Else
                        CType(grdResult.Rows(Val(hidControl.Value.Trim)).FindControl("DivAbnormal"), HtmlGenericControl).Style.Add("display", "none")
                    End If
                End If

            Else
                btnSave.Focus()
            End If

        Catch ex As Exception
            ' The method name, message and request URL are logged before the warning script runs,
            ' and focus then returns to the add button.
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " &
                                HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Warning','Failed to update result');", True)
            btnResultAdd.Focus()
        End Try
    End Sub
End Class
