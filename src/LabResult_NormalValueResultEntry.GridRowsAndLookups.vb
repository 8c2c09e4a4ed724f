' Code-behind logic for a lab result entry page. It handles the per-item and group interpretation
' panels. It prepares each result grid row as it binds: a fixed-head dropdown, panic and abnormal
' indicators, and any stored interpretation. It also serves an equipment lookup as an HTML list
' for AJAX calls, and builds a print-preview table of selected results. Several pieces of state
' tie these together: hidiitemslno picks the grid row that the item interpretation editor writes
' back to; hidsaved stops binding from reloading stored interpretations; Session("PrintData")
' passes preview rows to the preview page.
Imports System.Web
Imports System.Web.Services
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls
Imports System.Net.Mail
Imports System.Web.HttpServerUtility
Imports System.IO
Imports System.IO.Directory
Imports System.Web.HttpContext
Imports System.Net.NetworkInformation.NetworkInterface
Imports System.Data
Imports System.Data.SqlClient
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Text
Imports System.Text.RegularExpressions


Partial Class LabResult_NormalValueResultEntry
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Copies the item interpretation editor's text into the hidden textarea of the grid row whose
    ''' index is held in hidiitemslno, then hides the panel. hidiitemslno must hold an integer
    ''' within grdResult.Rows, because the string is converted implicitly to the row index and there
    ''' is no Try block here.
    ''' </summary>
    Protected Sub btnInterpretationadd_ServerClick(sender As Object, e As EventArgs) Handles btnInterpretationadd.ServerClick
        btnResultAdd.Focus()
        Dim row As GridViewRow = grdResult.Rows(hidiitemslno.Value)
        ' The text goes into the "text" attribute, not InnerText. This is the same slot that
        ' grdResult_RowDataBound fills from the stored interpretation, so both paths share one
        ' place per row.
        CType(row.FindControl("hidItemInterpretationData"), HtmlTextArea).Attributes("text") = ckInterpretation.Text
        DivInterpretation.Visible = False
    End Sub

    ''' <summary>
    ''' Only shows the group interpretation panel and focuses its editor; if that fails, a warning
    ''' script is sent and the exception is logged.
    ''' </summary>
    Protected Sub btnGroupInterPretation_Click(sender As Object, e As ImageClickEventArgs) Handles btnGroupInterPretation.Click
        Try
            DivGroupInterpretation.Visible = True
            ckGroupInterpretation.Focus()
        Catch ex As Exception
            _genFn.RunScript(Me, "ShowError('Warning','Failed to Load group interpretation ');", False)
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name + " , Exception: " & ex.Message & " Exception Path : " & Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Closes the group panel without touching its editor content.
    ''' </summary>
    Protected Sub btnClosegroupinterpretation_Click(sender As Object, e As ImageClickEventArgs) Handles btnClosegroupinterpretation.Click
        DivGroupInterpretation.Visible = False
        btnResultAdd.Focus()
    End Sub

    ''' <summary>
    ''' Unlike the item version, this handler copies the group text nowhere; it only hides the panel
    ''' and returns focus to the result add button.
    ''' </summary>
    Protected Sub btnGropupInterPretationAdd_ServerClick(sender As Object, e As EventArgs) Handles btnGropupInterPretationAdd.ServerClick
        btnResultAdd.Focus()
        DivGroupInterpretation.Visible = False
    End Sub

    ''' <summary>
    ''' Runs once per bound row and adjusts that row's controls from hidden fields rendered in the
    ''' row template. Exceptions are caught inside the handler, so a failing row is logged and the
    ''' grid continues binding the rows after it.
    ''' </summary>
    Protected Sub grdResult_RowDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewRowEventArgs) Handles grdResult.RowDataBound
        Dim sTestRepType As String
        Try
            ' Every row type except header and footer enters this block, so all FindControl
            ' lookups below assume the data-row template.
            If e.Row.RowType <> DataControlRowType.Header And e.Row.RowType <> DataControlRowType.Footer Then
                ' Report type "X" rows take their result from a fixed list of values instead of
                ' free text.
                If CType(e.Row.FindControl("hidRepType"), HtmlInputHidden).Value.Trim() = "X" Then
                    Dim dtFixedhead As DataTable
                    ' The list is queried once per bound row, keyed by the row's test code.
                    dtFixedhead = _labBLL.GetFixedHeadValues(CType(e.Row.FindControl("hidTestCode"), HtmlInputHidden).Value.Trim())
                    Dim blankItem As New System.Web.UI.WebControls.ListItem("", "")
                    CType(e.Row.FindControl("cmbFixedHeadResult"), HtmlSelect).DataSource = dtFixedhead
                    CType(e.Row.FindControl("cmbFixedHeadResult"), HtmlSelect).DataTextField = "NVL_DESC"
                    CType(e.Row.FindControl("cmbFixedHeadResult"), HtmlSelect).DataValueField = "NVL_DESC"
                    CType(e.Row.FindControl("cmbFixedHeadResult"), HtmlSelect).DataBind()
                    ' The blank item is inserted after DataBind so that it sits at index 0 and "no
                    ' selection" remains possible.
                    CType(e.Row.FindControl("cmbFixedHeadResult"), HtmlSelect).Items.Insert(0, blankItem)
                    ' The default is the first row with NRC_DEFAULT='Y'. The client script
                    ' changeDDl is registered for each such row, and it receives the client ID
                    ' unquoted.
                    If dtFixedhead.Select("NRC_DEFAULT='Y'").Count > 0 Then
                        CType(e.Row.FindControl("cmbFixedHeadResult"), HtmlSelect).Value = dtFixedhead.Select("NRC_DEFAULT='Y'")(0)("NVL_DESC")
                        Dim itClientId As String = CType(e.Row.FindControl("cmbFixedHeadResult"), HtmlSelect).ClientID

                        _genFn.RunScript(Me, "changeDDl(" + itClientId + ");", True)
                    End If
                    ' For fixed-head rows the free-text box and character checkbox are hidden, and
                    ' the dropdown is shown in their place.
                    CType(e.Row.FindControl("txtResult"), HtmlInputText).Visible = False
                    CType(e.Row.FindControl("chkCharacterInRow"), HtmlInputCheckBox).Visible = False
                    CType(e.Row.FindControl("cmbFixedHeadResult"), HtmlSelect).Visible = True

                    Dim arrRes As String()
                    ' A saved result has the form "choice~value". For example, "Positive~1:80"
                    ' selects Positive and puts "1:80" in txtFixedheadValue. Because this runs
                    ' after the default at 68, a saved choice overrides the default.
                    If CType(e.Row.FindControl("txtResult"), HtmlInputText).Value.Trim().Length > 0 Then

                        arrRes = CType(e.Row.FindControl("txtResult"), HtmlInputText).Value.Trim.Split("~")
                        CType(e.Row.FindControl("cmbFixedHeadResult"), HtmlSelect).Value = arrRes(0)
                        If arrRes.Count > 1 Then
                            CType(e.Row.FindControl("txtFixedheadValue"), HtmlInputText).Value = arrRes(1)
                        Else
                            ' When there is no "~", the single part also fills txtFixedheadValue,
                            ' but only when the query string has Edit=Y and MachineResult=Y.
                            If Not IsNothing(Request("Edit")) Then
                                If Request("Edit") = "Y" Then
                                    If Not IsNothing(Request("MachineResult")) Then
                                        If Request("MachineResult") = "Y" Then
                                            CType(e.Row.FindControl("txtFixedheadValue"), HtmlInputText).Value = arrRes(0)
                                        End If
                                    End If

                                End If
                            End If
                        End If
                    End If
                    CType(e.Row.FindControl("txtFixedheadValue"), HtmlInputText).Visible = True
                    ' For fixed-head rows the panic and abnormal markers follow the hidden Y flags
                    ' directly.
                    If CType(e.Row.FindControl("hidPanic"), HtmlInputHidden).Value.Trim() = "Y" Then
                        CType(e.Row.FindControl("BtnEntrePanicDetails"), HtmlGenericControl).Style.Add("display", "block")
                    Else
                        CType(e.Row.FindControl("BtnEntrePanicDetails"), HtmlGenericControl).Style.Add("display", "none")
                    End If
                    If CType(e.Row.FindControl("hidAbnormal"), HtmlInputHidden).Value.Trim() = "Y" Then
                        CType(e.Row.FindControl("DivAbnormal"), HtmlGenericControl).Style.Add("display", "block")
                    Else
                        CType(e.Row.FindControl("DivAbnormal"), HtmlGenericControl).Style.Add("display", "none")
                    End If

                End If
                ' Numeric panic check, for rows whose character checkbox is unchecked. Val reads
                ' the leading number and gives 0 for text, so empty, zero or non-numeric results
                ' skip the check. Example: panic range 2 to 8 with a result of 9 shows the button,
                ' and a result of 5 hides it. A PanicTo of 0 leaves only the lower bound, so 1
                ' against a PanicFrom of 2 still shows it.
                If CType(e.Row.FindControl("chkCharacterInRow"), HtmlInputCheckBox).Checked = False Then
                    If CType(e.Row.FindControl("txtResult"), HtmlInputText).Value.Length > 0 Then
                        If Val(CType(e.Row.FindControl("txtResult"), HtmlInputText).Value.Trim()) > 0 Then
                            If Val(CType(e.Row.FindControl("hidPanicFrom"), HtmlInputHidden).Value.Trim()) > 0 Or Val(CType(e.Row.FindControl("hidPanicTo"), HtmlInputHidden).Value.Trim()) > 0 Then
                                If Val(CType(e.Row.FindControl("txtResult"), HtmlInputText).Value.Trim()) < Val(CType(e.Row.FindControl("hidPanicFrom"), HtmlInputHidden).Value.Trim()) Or (Val(CType(e.Row.FindControl("hidPanicTo"), HtmlInputHidden).Value.Trim()) > 0 And Val(CType(e.Row.FindControl("txtResult"), HtmlInputText).Value.Trim()) > Val(CType(e.Row.FindControl("hidPanicTo"), HtmlInputHidden).Value.Trim())) Then
                                    CType(e.Row.FindControl("BtnEntrePanicDetails"), HtmlGenericControl).Style.Add("display", "block")
                                Else
                                    CType(e.Row.FindControl("BtnEntrePanicDetails"), HtmlGenericControl).Style.Add("display", "none")
                                End If
                            End If
                        End If
                    End If
                End If
                ' Type "I" rows use only the hidAbnormal flag. Every other type compares a
                ' positive numeric result with the normal range, which for "X" rows can replace
                ' the flag-based display set above. Example: a range of 4 to 10 with a result of
                ' 12 shows DivAbnormal. A ToNorm of 0 leaves only the lower bound.
                If CType(e.Row.FindControl("hidRepType"), HtmlInputHidden).Value.Trim() = "I" Then
                    If CType(e.Row.FindControl("hidAbnormal"), HtmlInputHidden).Value.Trim() = "Y" Then
                        CType(e.Row.FindControl("DivAbnormal"), HtmlGenericControl).Style.Add("display", "block")
                    Else
                        CType(e.Row.FindControl("DivAbnormal"), HtmlGenericControl).Style.Add("display", "none")
                    End If
                Else
                    If CType(e.Row.FindControl("txtResult"), HtmlInputText).Value.Length > 0 Then
                        If Val(CType(e.Row.FindControl("txtResult"), HtmlInputText).Value.Trim()) > 0 Then
                            If Val(CType(e.Row.FindControl("hidFromNorm"), HtmlInputHidden).Value.Trim()) > 0 Or Val(CType(e.Row.FindControl("hidToNorm"), HtmlInputHidden).Value.Trim()) > 0 Then
                                If Val(CType(e.Row.FindControl("txtResult"), HtmlInputText).Value.Trim()) < Val(CType(e.Row.FindControl("hidFromNorm"), HtmlInputHidden).Value.Trim()) Or (Val(CType(e.Row.FindControl("hidToNorm"), HtmlInputHidden).Value.Trim()) > 0 And Val(CType(e.Row.FindControl("txtResult"), HtmlInputText).Value.Trim()) > Val(CType(e.Row.FindControl("hidToNorm"), HtmlInputHidden).Value.Trim())) Then
                                    CType(e.Row.FindControl("DivAbnormal"), HtmlGenericControl).Style.Add("display", "block")
                                Else
                                    CType(e.Row.FindControl("DivAbnormal"), HtmlGenericControl).Style.Add("display", "none")
                                End If
                            End If
                        End If
                    End If
                End If
                ' This runs after the numeric panic check, so the final display of the panic
                ' button depends on hidPanic alone.
                If CType(e.Row.FindControl("hidPanic"), HtmlInputHidden).Value.Trim() = "Y" Then
                    CType(e.Row.FindControl("BtnEntrePanicDetails"), HtmlGenericControl).Style.Add("display", "block")
                Else
                    CType(e.Row.FindControl("BtnEntrePanicDetails"), HtmlGenericControl).Style.Add("display", "none")
                End If
                ' Stored interpretations are loaded only for report types N, X and I, compared
                ' after upper-casing and trimming.
                sTestRepType = UCase(Trim(CType(e.Row.FindControl("hidRepType"), HtmlInputHidden).Value))
                If sTestRepType = "N" Or sTestRepType = "X" Or sTestRepType = "I" Then
                    Dim sMainPdCode, sTestCode, sBitemSlno, sBillNo As String
                    sMainPdCode = Trim(CType(e.Row.FindControl("hidMainPdCode"), HtmlInputHidden).Value)
                    sTestCode = Trim(CType(e.Row.FindControl("hidTestCode"), HtmlInputHidden).Value)
                    sBitemSlno = Trim(CType(e.Row.FindControl("hidBillSlno"), HtmlInputHidden).Value)
                    sBillNo = Trim(CType(e.Row.FindControl("hidBillNo"), HtmlInputHidden).Value)

                    ' Once hidsaved is "Y", the stored interpretation is not reloaded, so text
                    ' already placed in the row is kept.
                    If hidsaved.Value <> "Y" Then
                        ' All four keys must be non-empty, or no lookup is made.
                        If (Len(sMainPdCode) > 0 And Len(sTestCode) > 0 And Len(sBitemSlno) > 0 And Len(sBillNo) > 0) Then
                            Dim _dt As DataTable
                            _dt = _labBLL.GetInterPretation(sBitemSlno, sBillNo, sMainPdCode, sTestCode, "N"c, "N"c, "N")
                            If _dt.Rows.Count > 0 Then
                                ' A DBNull interpretation leaves the row's "text" attribute as it
                                ' was.
                                If (Not IsDBNull(_dt.Rows(0)("interepretation"))) Then
                                    CType(e.Row.FindControl("hidItemInterpretationData"), HtmlTextArea).Attributes("text") = _dt.Rows(0)("interepretation")
                                End If
                            End If
                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            Dim genFn As New GenFunction
            genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name + " , Exception: " & ex.Message & " Exception Path : " & Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' AJAX lookup that returns an HTML &lt;Ul&gt; fragment rather than data. An expired session
    ''' gets a "Session Expired" item. Type "Equipment" lists matching equipment as links. Any other
    ''' Type returns an empty string, and a missing dictionary key raises an exception that ends in
    ''' "Error Happens".
    ''' </summary>
    <WebMethod(EnableSession:=True)> _
    Public Shared Function LoadAjax(ByVal paramData As System.Collections.Generic.Dictionary(Of String, String)) As String
        Dim objLab As New LabResultBLL
        Dim dt As New DataTable
        Dim strHTML As New StringBuilder
        Try
            ' Len of a missing session value is 0, so an absent UserCode is treated as an expired
            ' session.
            If Len(HttpContext.Current.Session("UserCode")) <= 0 Then
                strHTML.AppendLine("<Ul>")
                strHTML.AppendLine("<li><a><span style='color:red'>Session Expired</span></a><li>")
                strHTML.AppendLine("</Ul>")
                Return strHTML.ToString
            End If
            Select Case paramData("Type")
                Case "Equipment"
                    dt = objLab.GetLabEquipments(paramData("sFilter"))
                    ' The opening <Ul> is written only when rows exist. The empty case writes its
                    ' own complete list below.
                    If dt.Rows.Count > 0 Then
                        strHTML.AppendLine("<Ul>")
                    End If
                    For Each dr As DataRow In dt.Rows
                        Dim sEqName As String = Convert.ToString(dr("EQ_NAME"))
                        ' Each argument is JavaScript-string-encoded, and then the whole script is
                        ' HTML-attribute-encoded at 197. The two layers are needed because the
                        ' values sit inside JS string literals inside an href attribute.
                        Dim sScript As String = "javascript:InsertEquipment('" & ScriptArgument(sEqName) & "','" & ScriptArgument(Convert.ToString(dr("EQ_CODE"))) & "','" & ScriptArgument(paramData("Ctrl")) & "');"
                        ' The visible text marks the filter match in red; see HighlightMatch.
                        strHTML.AppendLine("<li><a href=""" & HttpUtility.HtmlAttributeEncode(sScript) & """>" & HighlightMatch(sEqName, paramData("sFilter")) & "</a></li>")
                    Next
                    If dt.Rows.Count > 0 Then
                        strHTML.AppendLine("</Ul>")
                    Else
                        strHTML.AppendLine("<Ul>")
                        strHTML.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                        strHTML.AppendLine("</Ul>")
                    End If
            End Select
            Return strHTML.ToString
        Catch ex As Exception
            Dim genFn As New GenFunction
            genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name + " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Any failure is logged, and the caller receives this fixed text instead of HTML.
            Return "Error Happens"
        End Try
    End Function

    Private Shared Function ScriptArgument(ByVal value As String) As String
        Return HttpUtility.JavaScriptStringEncode(value).Replace("%", "\u0025")
    End Function

    ''' <summary>
    ''' The filter is regex-escaped and wrapped in a capturing group. Regex.Split then keeps the
    ''' matched pieces, so odd indexes are matches. For example, "Analyzer" with filter "LYZ" splits
    ''' into "Ana", "lyz", "er", and only "lyz" is wrapped in red. Matching ignores case but keeps
    ''' the original casing, and every piece is HTML-encoded.
    ''' </summary>
    Private Shared Function HighlightMatch(ByVal text As String, ByVal filter As String) As String
        Dim sb As New StringBuilder
        Dim parts As String() = Regex.Split(text, "(" & Regex.Escape(filter) & ")", RegexOptions.IgnoreCase)
        For i As Integer = 0 To parts.Length - 1
            If i Mod 2 = 1 Then
                sb.Append("<span style='color:red'>" & HttpUtility.HtmlEncode(parts(i)) & "</span>")
            Else
                sb.Append(HttpUtility.HtmlEncode(parts(i)))
            End If
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Builds the preview table from the results selected for the BmcSlno query value, stores it in
    ''' the session, and opens the print preview. If nothing qualifies, a warning is shown instead.
    ''' </summary>
    Protected Sub btnViewpreResult_ServerClick(sender As Object, e As EventArgs) Handles btnViewpreResult.ServerClick
        Dim genFn As New GenFunction
        Try
            Dim bmcslno As String = Request("BmcSlno")
            Dim dtRights As DataTable = New MenuBLL().GetUserMenuData(HttpContext.Current.Session("HoCode"), HttpContext.Current.Session("UserCode"), HttpContext.Current.Session("UserName"), "LR", "S", "")
            Dim iContainAllowhiddenResult As Integer = 0

            ' The user may see hidden results when their menu rights for module "LR" include the
            ' ALLOW_TO_VIEW_HIDDEN_RESU entry; a count above 0 grants it.
            iContainAllowhiddenResult = dtRights.Select("CMENU_UNIQUEID='ALLOW_TO_VIEW_HIDDEN_RESU'").Count
            Dim dtPreview As New DataTable
            dtPreview.Columns.Add("BmcSlno")
            dtPreview.Columns.Add("BmcCnt")
            dtPreview.Columns.Add("BmNo")
            dtPreview.Columns.Add("PdCode")
            dtPreview.Columns.Add("PdSubCode")
            dtPreview.Columns.Add("REPTYPE")
            dtPreview.Columns.Add("PGCODE")
            dtPreview.Columns.Add("SMC_SLNO")
            Dim Selecteditems As DataTable = _labBLL.GetSelectedResultForTempPrint(bmcslno)
            Dim dr As DataRow
            For Each dtrow In Selecteditems.Rows
                dr = dtPreview.NewRow
                ' Rows with tsc_printed = "B" are always left out. Rows with tsc_resulthideParam =
                ' "Y" are added only with the hidden-result right, and all other rows are copied
                ' as is.
                If Not dtrow("tsc_printed") = "B" Then
                    If dtrow("tsc_resulthideParam") = "Y" Then
                        If iContainAllowhiddenResult > 0 Then
                            dr("BmcSlno") = dtrow("BMC_SLNO")
                            dr("BmcCnt") = dtrow("BMC_CNT")
                            dr("BmNo") = dtrow("BM_NO")
                            dr("PdCode") = dtrow("pd_code")
                            dr("PdSubCode") = dtrow("TSC_PDCODESUB")
                            dr("REPTYPE") = dtrow("PDC_TESTREPTYPE")
                            dr("PGCODE") = dtrow("PG_CODE")
                            dr("SMC_SLNO") = dtrow("SMC_SLNO")
                            dtPreview.Rows.Add(dr)
                        End If
                    Else
                        dr("BmcSlno") = dtrow("BMC_SLNO")
                        dr("BmcCnt") = dtrow("BMC_CNT")
                        dr("BmNo") = dtrow("BM_NO")
                        dr("PdCode") = dtrow("pd_code")
                        dr("PdSubCode") = dtrow("TSC_PDCODESUB")
                        dr("REPTYPE") = dtrow("PDC_TESTREPTYPE")
                        dr("PGCODE") = dtrow("PG_CODE")
                        dr("SMC_SLNO") = dtrow("SMC_SLNO")
                        dtPreview.Rows.Add(dr)
                    End If
                End If
            Next

            ' An empty table means every row was filtered out or none were selected, so a warning
            ' is shown and no preview opens.
            If dtPreview.Rows.Count > 0 Then
                Dim pageurl As String = ""
                Dim sPrint As String = ""
                sPrint = "P"

                pageurl = "ResultPrintPreview.aspx?Page=ResultPreview"

                ' The URL carries only page and mode flags: PrintStat=N and Mode=P.
                pageurl += "&PrintStat=N&Mode=" & sPrint
                ' The rows reach the preview page through Session("PrintData") and not through the
                ' URL, so this must be set before the preview script runs.
                Session("PrintData") = dtPreview
                _genFn.RunScript(Me, "PrintPreview('" & pageurl & "');", False)

            Else
                _genFn.RunScript(Me, "ShowError('Warning','No result found ');", False)
                Exit Sub
            End If
        Catch ex As Exception
            genFn.RunScript(Me, "ShowError('Warning','Failed to load previous result ');", False)
            genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name + " , Exception: " & ex.Message & " Exception Path : " & Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
