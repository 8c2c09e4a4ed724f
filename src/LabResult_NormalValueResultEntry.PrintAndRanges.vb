' Prepares lab result print data and renders a procedure's normal value ranges and previous
' results for the result entry page. btnPrint_ServerClick reads result rows through _labBLL, keeps
' the ones the user may see, copies them into an eight-column table in Session("PrintData"), and
' asks the client to open the preview page. FillNormalValueRange picks one of two queries by
' report type, builds an HTML table string with every database value encoded by HtmlText, and puts
' it into DivNormalvaluelist. FillPreviousResults binds GrdPreResult and switches client-side divs
' by script. Each routine logs exceptions and shows a client warning instead of letting them
' propagate.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports Cylaza.Mediware.CAS.Domain
Imports System.Reflection
Imports System.Web.UI
Imports System.Web
Imports System.Web.UI.WebControls

Partial Class LabResult_NormalValueResultEntry
    Inherits System.Web.UI.Page

#Region "Global Declaration"

#End Region

#Region "Print  And Export Option"

#Region "Print Option"
    ''' <summary>
    ''' Builds the list of results to print for the sample in Request("BmcSlno"). If nothing is left
    ''' to print, it warns the user and stops without touching Session("PrintData").
    ''' </summary>
    Protected Sub btnPrint_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.ServerClick
        Try
            Dim DatRes As DataTable
            Dim TblPatInfo As DataTable
            TblPatInfo = New DataTable()
            DatRes = _labBLL.GetResultVerification("", Web.HttpContext.Current.Session("lbCode"), " and TESTRESULT.PDC_TESTREPTYPE in ('N','X','I') and  TESTRESULT.tsc_entered in ('Y','J')", Web.HttpContext.Current.Session("HoCode"), Request("BmcSlno"), "", False, False, False, "")
            Dim ShowResult As Integer = 0
            ' ShowResult counts rights rows with the hidden-result permission id, so any value
            ' above zero grants that right. If ViewState("Rights") is not a DataTable, the call
            ' fails and the Catch block handles it.
            ShowResult = CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_TO_VIEW_HIDDEN_RESU'").Count

            ' Columns are added only when the query returned rows. An empty result goes straight
            ' to the "No results" warning.
            If DatRes.Rows.Count > 0 Then
                TblPatInfo.Columns.Add("BmcSlno")
                TblPatInfo.Columns.Add("BmcCnt")
                TblPatInfo.Columns.Add("BmNo")
                TblPatInfo.Columns.Add("PdCode")
                TblPatInfo.Columns.Add("PdSubCode")
                TblPatInfo.Columns.Add("REPTYPE")
                TblPatInfo.Columns.Add("PGCODE")
                TblPatInfo.Columns.Add("SMC_SLNO")
                If Not IsNothing(Request("Subpro")) Then
                    ' Filter rule: rows whose tsc_printed is "B" are always skipped. Rows with
                    ' tsc_resulthide "Y" are kept only when ShowResult > 0. All other rows are
                    ' kept. Example: one blocked, one hidden and one normal row for a user without
                    ' the right gives one printable row.
                    For Each dr As DataRow In DatRes.Rows
                        If Not dr("tsc_printed") = "B" Then
                            If dr("tsc_resulthide") = "Y" Then
                                If ShowResult > 0 Then
                                    Dim dr1 As DataRow = TblPatInfo.NewRow()

                                    ' These eight columns form the whole shape of the table stored
                                    ' in Session("PrintData"). Renaming a key here changes what
                                    ' the preview page receives.
                                    dr1("BmcSlno") = dr("BMC_SLNO")
                                    dr1("BmcCnt") = dr("BMC_CNT")
                                    dr1("BmNo") = dr("bm_no")
                                    dr1("PdCode") = dr("PD_CODE")
                                    dr1("PdSubCode") = dr("TSC_PDCODESUB")
                                    dr1("REPTYPE") = dr("PDC_REPTYPE")
                                    dr1("PGCODE") = dr("pg_code")
                                    dr1("SMC_SLNO") = dr("SMC_SLNO")
                                    TblPatInfo.Rows.Add(dr1)
                                End If
                            Else
                                Dim dr1 As DataRow = TblPatInfo.NewRow()
                                dr1("BmcSlno") = dr("BMC_SLNO")
                                dr1("BmcCnt") = dr("BMC_CNT")
                                dr1("BmNo") = dr("bm_no")
                                dr1("PdCode") = dr("PD_CODE")
                                dr1("PdSubCode") = dr("TSC_PDCODESUB")
                                dr1("REPTYPE") = dr("PDC_REPTYPE")
                                dr1("PGCODE") = dr("pg_code")
                                dr1("SMC_SLNO") = dr("SMC_SLNO")
                                TblPatInfo.Rows.Add(dr1)
                            End If
                        End If
                    Next
                Else

                    ' Applies the same blocked and hidden filter and the same eight-column copy as
                    ' the Subpro branch above.
                    For Each dr As DataRow In DatRes.Rows
                        If Not dr("tsc_printed") = "B" Then
                            If dr("tsc_resulthide") = "Y" Then
                                If ShowResult > 0 Then
                                    Dim dr1 As DataRow = TblPatInfo.NewRow()
                                    dr1("BmcSlno") = dr("BMC_SLNO")
                                    dr1("BmcCnt") = dr("BMC_CNT")
                                    dr1("BmNo") = dr("bm_no")
                                    dr1("PdCode") = dr("PD_CODE")
                                    dr1("PdSubCode") = dr("TSC_PDCODESUB")
                                    dr1("REPTYPE") = dr("PDC_REPTYPE")
                                    dr1("PGCODE") = dr("pg_code")
                                    dr1("SMC_SLNO") = dr("SMC_SLNO")
                                    TblPatInfo.Rows.Add(dr1)
                                End If
                            Else
                                Dim dr1 As DataRow = TblPatInfo.NewRow()
                                dr1("BmcSlno") = dr("BMC_SLNO")
                                dr1("BmcCnt") = dr("BMC_CNT")
                                dr1("BmNo") = dr("bm_no")
                                dr1("PdCode") = dr("PD_CODE")
                                dr1("PdSubCode") = dr("TSC_PDCODESUB")
                                dr1("REPTYPE") = dr("PDC_REPTYPE")
                                dr1("PGCODE") = dr("pg_code")
                                dr1("SMC_SLNO") = dr("SMC_SLNO")
                                TblPatInfo.Rows.Add(dr1)
                            End If
                        End If
                    Next
                End If
                ' Rows existed but all were filtered out as blocked or hidden, so the message
                ' speaks of permission rather than missing data.
                If TblPatInfo.Rows.Count <= 0 Then
                    _genFn.RunScript(Me, "ShowError('Warning','Sorry you have no permission to view hidden or blocked results ');", True)
                    Return
                End If
            Else
                _genFn.RunScript(Me, "ShowError('Warning','No results available to preview');", True)
                Return
            End If
            ' The query string selects the print layout on the preview page.
            Dim strPath As String = "ResultPrintPreview.aspx?Page=ResultPrint"
            ' The session value is set during this postback. The registered script only runs on
            ' the client after the response, so PrintData already holds this table when the
            ' preview opens.
            Session("PrintData") = TblPatInfo
            If TblPatInfo.Rows.Count > 0 Then
                _genFn.RunScript(Me, "PrintPreview('" + strPath + "');", True)
            End If
        Catch ex As Exception
            ' Logs the method name, message and raw URL, then shows a generic warning. No
            ' PrintData is set when the failure happens before the session assignment.
            _genFn.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Warning','**********Error on taking print ********');", True)
        End Try

    End Sub
#End Region


#End Region

#Region "Fill NormalValue Range"

    Private Sub FillNormalValueRange(ByVal PD_CODE As String, ByVal Type As Char)

        Dim Ds As New DataTable
        Dim _HtmlTable As String = ""
        Try
            _genFn.CheckSession()

            If Type = "I" Or Type = "X" Then
                Ds = _labBLL.GetImmunologyNormalValues(Request("BmcSlno"), Request("bmcCnt"), PD_CODE.Trim, "")
                Dim DR As Object
                If Ds.Rows.Count > 0 Then
                    ' The heading takes pdc_desc from the first row only, so all rows are expected
                    ' to belong to the same procedure.
                    _HtmlTable = "<h1 style='   margin-top: 0px;    padding: 7px;' class='TDisplay'>Procedure : " & HtmlText(Ds.Rows(0)("pdc_desc")) & "</h1>"
                    _HtmlTable += "<table id='tblIns' class='mdl_rigt_cntnt_table CommonTable' style='width:100%;height:100%;colour:black; border:none;'>"
                    _HtmlTable += "<tr class='header' style='background: rgb(90, 203, 199);'> <th style='width: 14%;background-color: #999999;color: white;' > "
                    _HtmlTable += "<span style='margin-left: 7px;'>Description</span>"
                    _HtmlTable += "</th>"
                    _HtmlTable += "<th style='width: 14%;background-color: #999999;color: white;' > "
                    _HtmlTable += "<span style='margin-left: 7px;'>Gender</span>"
                    _HtmlTable += "</th>"
                    _HtmlTable += "<th style='width: 14%;background-color: #999999;color: white;' > "
                    _HtmlTable += "<span style='margin-left: 7px;'>Normal Value</span>"
                    _HtmlTable += "</th></tr>"
                    ' Rows with a null or blank NVL_DESC produce no table row at all.
                    For Each DR In Ds.Rows
                        If Not IsDBNull(DR("NVL_DESC")) Then


                            If DR("NVL_DESC").ToString.Trim.Length > 0 Then
                                _HtmlTable += "<tr>"


                                If Not IsDBNull(DR("NVL_DESC")) Then
                                    _HtmlTable += "<td>" & HtmlText(DR("NVL_DESC")) & "</td>"
                                Else
                                    _HtmlTable += "<td>&nbsp;</td>"
                                End If

                                If Not IsDBNull(DR("TYPE")) Then
                                    _HtmlTable += "<td>" & HtmlText(DR("TYPE")) & "</td>"
                                Else
                                    _HtmlTable += "<td>&nbsp;</td>"
                                End If
                                ' VB's And does not short-circuit, so ToString also runs on
                                ' DBNull. That yields an empty string, which fails the length
                                ' test. A non-blank text value takes priority over the numeric
                                ' range.
                                If Not IsDBNull(DR("NRC_VAL")) And DR("NRC_VAL").ToString.Trim.Length > 0 Then


                                    _HtmlTable += "<td>" & HtmlText(DR("NRC_VAL")) & "</td>"

                                Else


                                    ' Numeric range formatting: FROM 3.5 and TO 7 gives "3.5-7",
                                    ' FROM 10 and TO 0 gives ">10", FROM 0 and TO 5 gives "<5".
                                    ' When neither fallback matches, for example both are 0, no
                                    ' third cell is written and the row has only two cells.
                                    If Val(DR("NRN_VAL_FROM")) <> 0 And Val(DR("NRN_VAL_TO")) > 0 Then

                                        _HtmlTable += "<td>" & HtmlText(DR("NRN_VAL_FROM")) & "-" & HtmlText(DR("NRN_VAL_TO")) & "</td>"

                                    Else

                                        If Val(DR("NRN_VAL_FROM")) > 0 And Val(DR("NRN_VAL_TO")) = 0 Then
                                            _HtmlTable += "<td>" & ">" & HtmlText(DR("NRN_VAL_FROM")) & "</td>"
                                        End If

                                        If Val(DR("NRN_VAL_TO")) > 0 And Val(DR("NRN_VAL_FROM")) = 0 Then
                                            _HtmlTable += "<td>" & "<" & HtmlText(DR("NRN_VAL_TO")) & "</td>"
                                        End If

                                    End If


                                End If
                                _HtmlTable += "</tr>"

                            End If

                        End If
                    Next

                    _HtmlTable += "</table>"
                Else
                    ' The "No List Found" div replaces the table entirely, so no heading is shown.
                    _HtmlTable = "<div style='margin-top:10px' class='cssNoContent'>No List Found ! </div>"
                End If

            Else

                ' Only this branch checks for Nothing before reading Rows. The immunology branch
                ' reads Rows.Count directly.
                Ds = _labBLL.GetNormalValueList(PD_CODE.Trim)

                If Not IsNothing(Ds) AndAlso Ds.Rows.Count > 0 Then
                    _HtmlTable = "<h1 style='   margin-top: 0px;    padding: 7px;' class='TDisplay'>Procedure : " & HtmlText(Ds.Rows(0)("pdc_desc")) & "</h1>"


                    ' The three header rows form seven leaf columns: Age Group spans all three
                    ' rows, Normal Range spans two (Male, Female), and Panic Range spans four
                    ' (Male Min/Max, Female Min/Max).
                    _HtmlTable += "<table id='tblIns' class='CommonTable' CellPadding='1' CellSpacing='1' style='width:100%;height:100%;colour:black; border:none;'>"
                    _HtmlTable += "<tr class='header' > <th   rowspan='3' style='width: 14%;' > "
                    _HtmlTable += "<span style='    margin-left: 7px;                '>Age Group</span>"
                    _HtmlTable += "</th>"
                    _HtmlTable += "<th colspan='2' style='width: 27%;' >"
                    _HtmlTable += "<span style='        margin-left: 72px;                             '>Normal Range</span>"
                    _HtmlTable += "</th>"
                    _HtmlTable += "<th   colspan='4'  style='width: 47%;' >"
                    _HtmlTable += "<span style='    margin-left: 89px;               '>Panic Range</span>"
                    _HtmlTable += "</th>"
                    _HtmlTable += "</tr>"
                    _HtmlTable += "<tr class='header' style='background: rgb(90, 203, 199);' >  "
                    _HtmlTable += "<th rowspan='2' style='width: 13%;' >"
                    _HtmlTable += "<span style='    margin-left: 35px;                ' >Male</span>"
                    _HtmlTable += "</th>"
                    _HtmlTable += "<th  rowspan='2' style='width: 13%;' >"
                    _HtmlTable += "<span style='    margin-left: 35px;                ' >Female</span>"
                    _HtmlTable += "</th>"
                    _HtmlTable += "<th colspan='2' style='width: 13%;' >"
                    _HtmlTable += "<span style='    margin-left: 44px;                ' >Male</span></th>"
                    _HtmlTable += "<th colspan='2' style='width: 13%;' >"
                    _HtmlTable += "<span style='    margin-left: 44px;                ' >Female</span>"
                    _HtmlTable += "</th>"
                    _HtmlTable += "</tr>"
                    _HtmlTable += "<tr class='header' style='background: rgb(90, 203, 199);' > "
                    _HtmlTable += "<th style='width: 7%;' >"
                    _HtmlTable += "<span style='    margin-left: 16px;                '>Min.</span>"
                    _HtmlTable += "</th>"
                    _HtmlTable += "<th style='width: 7%;' >"
                    _HtmlTable += "<span style='    margin-left: 16px;                '>Max.</span></th>"
                    _HtmlTable += "<th style='width: 7%;' >"
                    _HtmlTable += "<span style='    margin-left: 16px;                '>Min.</span>"
                    _HtmlTable += "</th>"
                    _HtmlTable += "<th style='width: 7%;' >"
                    _HtmlTable += "<span style='    margin-left: 16px;                '>Max.</span>"
                    _HtmlTable += "</th>"
                    _HtmlTable += "</tr>"

                    ' Each data row writes exactly seven cells in header order. The normal values
                    ' come as one preformatted string per gender, while panic ranges are split
                    ' into separate min and max columns.
                    For i As Integer = 0 To Ds.Rows.Count - 1
                        _HtmlTable += "<tr>"
                        _HtmlTable += "<td>" & HtmlText(Ds.Rows(i)("agc_desc")) & "</td>"


                        _HtmlTable += "<td>" & HtmlText(Ds.Rows(i)("NMale")) & "</td>"
                        _HtmlTable += "<td>" & HtmlText(Ds.Rows(i)("NFemale")) & "</td>"
                        _HtmlTable += "<td>" & HtmlText(Ds.Rows(i)("PaMaleFrm")) & "</td>"
                        _HtmlTable += "<td>" & HtmlText(Ds.Rows(i)("PaMaleTo")) & "</td>"
                        _HtmlTable += "<td>" & HtmlText(Ds.Rows(i)("PaFemaleFrm")) & "</td>"
                        _HtmlTable += "<td>" & HtmlText(Ds.Rows(i)("PaFemaleTo")) & "</td>"

                        _HtmlTable += "</tr>"

                    Next
                    _HtmlTable += "</table>"
                Else

                    _HtmlTable = "<div style='margin-top:10px' class='cssNoContent'>No List Found ! </div>"

                End If
            End If


            ' Assigned only when building finished, so an exception leaves the div's InnerHtml
            ' unchanged by this call.
            DivNormalvaluelist.InnerHtml = _HtmlTable
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Warning','Failed to load normal value list');", False)
        End Try
    End Sub

    ''' <summary>
    ''' Convert.ToString turns Nothing and DBNull into an empty string, so null columns render as
    ''' empty cells. HtmlEncode then escapes characters such as &lt;, &gt; and &amp; so stored
    ''' values cannot inject markup into the built HTML.
    ''' </summary>
    Private Shared Function HtmlText(ByVal value As Object) As String
        Return HttpUtility.HtmlEncode(Convert.ToString(value))
    End Function


#End Region

#Region "Fill Summary details"

    ''' <summary>
    ''' Shows earlier results for the patient and procedure, filtered by the session's CounterCode.
    ''' A blank patient number skips the query, and the grid binds to the empty new DataTable.
    ''' </summary>
    Private Sub FillPreviousResults(ByVal Pd_Code As String, ByVal Pt_No As String)

        Dim Ds As New DataTable
        Try
            _genFn.CheckSession()
            If Pt_No.Trim.Length > 0 Then
                ' Session("CounterCode") is read with ToString, so a missing session value raises
                ' an exception that the Catch block logs.
                Ds = _labBLL.GetPreviousNormalValueResults(Pt_No.Trim, Pd_Code.Trim, Session("CounterCode").ToString.Trim)
            End If

            ' Both branches bind the grid so stale rows from an earlier call are cleared. The
            ' script only decides which of DivContents and DivNoContent is visible.
            If Ds.Rows.Count > 0 Then
                _genFn.RunScript(Me, "$('#DivContents').show();$('#DivNoContent').hide();", True)
                GrdPreResult.DataSource = Ds
                GrdPreResult.DataBind()
            Else
                GrdPreResult.DataSource = Ds
                GrdPreResult.DataBind()
                _genFn.RunScript(Me, "$('#DivContents').hide();$('#DivNoContent').show();", True)
            End If

        Catch ex As Exception
            ' Uses the same log format as the other routines. The warning text is shared with
            ' FillNormalValueRange, so the client cannot tell which load failed.
            _genFn.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Warning','Failed to load normal value list');", False)
        End Try
    End Sub

#End Region

End Class
