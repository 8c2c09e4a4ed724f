Imports System.Web
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports CKEditor.NET

Partial Public Class LabResult_NormalValueResultEntry
    Inherits System.Web.UI.Page

#Region " Variable Declaration "
#End Region

#Region " Controls "
#End Region

#Region " Pre-defined Functions "
#End Region

#Region " User-defined Functions "
    ''' <summary>
    ''' Builds a lab result entry screen for one bill from request and session values, then fills
    ''' the result grid and the patient header from the rows it gets back. LoadLabResult first turns
    ''' the session procedure group value into a quoted list. It then reads a config switch and lab
    ''' parameters to build an extra SQL filter on each test's entered and checked flags. Both are
    ''' passed to GetNormalValueResult, and the first returned row supplies the header fields,
    ''' hidden fields and colour cues. grdResult_RowCommand marks one grid row as selected and shows
    ''' the treatment panel; any exception in LoadLabResult is logged and reported to the browser as
    ''' a warning.
    ''' </summary>
    Private Sub LoadLabResult()
        Dim strBMCSlno, bmcCount, strPDCode As String
        Dim dtbResult As DataTable
        Try
            _genFn.CheckSession()
            Dim DtProGroup As DataTable
            Dim strPgCode As String = Session("PgCode")
            ' "ALL" is replaced by every procedure group returned for the module and user, e.g.
            ' rows P1 and P2 build "'P1','P2'," and the trailing comma is trimmed to "'P1','P2'".
            If strPgCode.Trim = "ALL" Then
                DtProGroup = _labBLL.GetProcedureGroups(Request("Module"), Session("UserCode"))
                strPgCode = ""
                For Each drow As DataRow In DtProGroup.Rows
                    strPgCode = strPgCode + "'" & drow("PG_CODE") & "',"
                Next
                strPgCode = strPgCode.Trim.TrimEnd(",")
            ElseIf strPgCode <> Nothing AndAlso strPgCode <> "ALL" Then
                ' Turns a comma list into a quoted list: "A,B" becomes "A','B", then "'A','B",
                ' then "'A','B'"; collapsing doubled quotes keeps an already quoted "'A'" as
                ' "'A'".
                strPgCode = strPgCode.Replace(",", "','").Replace("''", "'").TrimStart()
                strPgCode = strPgCode.Insert(0, "'")
                strPgCode = strPgCode.Insert(strPgCode.Length(), "'").Replace("''", "'")
            End If
            strBMCSlno = Request("BmcSlno")
            hdnbmcslno.Value = Request("BmcSlno")
            bmcCount = Request("bmcCnt")
            Dim strLbCode As String = Session("LbCode").ToString().Trim()
            strPDCode = Request("PdCode")
            Dim strWhere As String = ""
            ' A missing DefaultAllInLabResultPrint setting leaves this at 0; a non-numeric value
            ' makes CInt throw, which the outer Catch handles.
            Dim DefaultAllPrint As Integer = 0
            Dim defaultAllPrintSetting As String =
          System.Configuration.ConfigurationManager.AppSettings("DefaultAllInLabResultPrint")
            If Not IsNothing(defaultAllPrintSetting) Then
                DefaultAllPrint = CInt(defaultAllPrintSetting)
            End If
            Dim objBO As LABParameterSettingDTO = _labBLL.GetLabParameter(CType(Session("HoCode"), String),
                                            CType(Session("LbCode"), String))
            ' Every branch below appends to this base filter, so rows whose TSC_CHECKED is 'Y' are
            ' always excluded.
            strWhere = " and nvl(TESTRESULT.tsc_checked,'N') <> 'Y'"
            ' An "Edit" request shows tests already entered; otherwise only tests not yet entered
            ' are shown, with outside tests added when OutsideResultEntry is "Y".
            If Not IsNothing(Request("Edit")) Then
                If DefaultAllPrint = 0 Then
                    ' When AllowMachineResultForEntryUser is "Y", only TSC_ENTERED 'Y' counts as
                    ' entered; otherwise 'J' counts too. Rows with pdc_viewinchecking 'Y' and a
                    ' formula are kept either way.
                    If objBO.AllowMachineResultForEntryUser = "Y" Then
                        strWhere = strWhere +
                         "         AND (nvl(testresult.TSC_ENTERED,'N') = 'Y' OR (pdc_viewinchecking = 'Y' " +
                         " and nvl(pdc_formula,'N')<>'N')) "
                    Else
                        strWhere = strWhere +
                      "         AND (nvl(testresult.TSC_ENTERED,'N') IN('J','Y') OR (pdc_viewinchecking = 'Y' " +
                      " and nvl(pdc_formula,'N')<>'N')) "
                    End If
                Else
                    ' With the all-print switch on, edit mode filters only when Entered is "N",
                    ' and then keeps just the unentered rows.
                    If IsNothing(Request("Entered")) = False Then
                        If Request("Entered") = "N" Then
                            strWhere = strWhere +
                         "         AND (nvl(testresult.TSC_ENTERED,'N') IN('N') OR (pdc_viewinchecking = 'Y' " +
                         " and nvl(pdc_formula,'N')<>'N')) "
                        End If
                    End If
                End If
            Else
                If objBO.AllowMachineResultForEntryUser = "Y" Then
                    If CType(objBO.OutsideResultEntry, String) = "Y" Then
                        strWhere = strWhere +
                               " and ((NVL(TESTRESULT.TSC_ENTERED,   'N') in ('N','J')) Or (NVL(TESTRESULT.TSC_TESTOUTSIDE,'N')='Y' AND NVL(TESTRESULT.TSC_ENTERED,'N') = 'Y'))  "
                    Else
                        strWhere = strWhere +
                         " and NVL(TESTRESULT.TSC_ENTERED,   'N') in ('N','J') "
                    End If
                Else
                    ' Mirrors the branch above with the opposite rule: 'J' counts as entered here.
                    ' Outside tests that are already entered are still shown.
                    If CType(objBO.OutsideResultEntry, String) = "Y" Then
                        strWhere = strWhere +
             " and ((NVL(TESTRESULT.TSC_ENTERED,   'N') <> 'Y' and NVL(TESTRESULT.TSC_ENTERED,   'N') <> 'J') "
                        strWhere = strWhere +
                         " Or (NVL(TESTRESULT.TSC_TESTOUTSIDE,'N')='Y' AND NVL(TESTRESULT.TSC_ENTERED,'N') = 'Y'))"
                    Else
                        strWhere = strWhere +
             " and NVL(TESTRESULT.TSC_ENTERED,   'N') <> 'Y' and NVL(TESTRESULT.TSC_ENTERED,   'N') <> 'J'"
                    End If
                End If
            End If

            Dim blnBillNoWiseNormalValue As Boolean = False
            If Not IsNothing(Request("BillwiseNormValue")) Then
                If Request("BillwiseNormValue") = "Y" Then
                    blnBillNoWiseNormalValue = True
                End If
            End If
            ' Bill-wise mode passes empty procedure code and count values, narrowing by sample
            ' number instead when SmcSlno is given; single quotes in it are doubled before it goes
            ' into the filter.
            If blnBillNoWiseNormalValue = True Then
                If Len(Request("SmcSlno")) > 0 Then strWhere = strWhere + " and testresult.SMC_SLNO='" +
                                                                   Request("SmcSlno").Replace("'", "''") + "' "
                dtbResult = _labBLL.GetNormalValueResult(strBMCSlno, strPgCode, strLbCode, CType(Session("HoCode"), String), "", "", "N", strWhere)
            Else
                dtbResult = _labBLL.GetNormalValueResult(strBMCSlno, strPgCode, strLbCode, CType(Session("HoCode"), String), strPDCode,
                                                    bmcCount, "N", strWhere)
            End If

            If dtbResult.Rows.Count > 0 Then
                ' With the all-print switch on, the grid is always bound; otherwise a Subpro
                ' parameter that is present but blank leaves the grid unbound while the header is
                ' still filled.
                If DefaultAllPrint = 1 Then
                    grdResult.DataSource = dtbResult
                    grdResult.DataBind()
                Else
                    If Not IsNothing(Request("Subpro")) Then
                        If Request("Subpro").Trim().Length > 0 Then
                            grdResult.DataSource = dtbResult
                            grdResult.DataBind()
                        End If
                    Else
                        grdResult.DataSource = dtbResult
                        grdResult.DataBind()
                    End If
                End If
                ' Only the trimmed codes "I" and "O" set the patient type legend; any other value
                ' leaves the element unchanged.
                If Not IsDBNull(dtbResult.Rows(0).Item("BMC_IPOP")) AndAlso dtbResult.Rows(0) _
                    .Item("BMC_IPOP").Trim.Length > 0 Then
                    Select Case dtbResult.Rows(0).Item("BMC_IPOP").Trim
                        Case "I"
                            DivpatType.Attributes.Add("class", "IP Legend")
                            DivpatType.InnerText = "IP"
                        Case "O"
                            DivpatType.Attributes.Add("class", "OP Legend")
                            DivpatType.InnerText = "OP"
                    End Select
                End If
                Dim strPatientName As String = ""
                txtGrpRemarks.Value = IIf(Not IsDBNull(dtbResult.Rows(0).Item("TSC_TESTGROUPREMARK")),
                                               dtbResult.Rows(0).Item("TSC_TESTGROUPREMARK"), "")
                DivBillNo.InnerText = IIf(Not IsDBNull(dtbResult.Rows(0).Item("BM_NO")),
                                           dtbResult.Rows(0).Item("BM_NO"), "")
                ' Joins alias and name with ". " and collapses a doubled dot, so alias "Mr." and
                ' name "Ravi" give "Mr. Ravi"; an empty alias gives ". Ravi".
                strPatientName = Replace(IIf(Not IsDBNull(dtbResult.Rows(0).Item("Sac_Alias")),
                                                dtbResult.Rows(0).Item("Sac_Alias"), "") & ". " &
                                            IIf(Not IsDBNull(dtbResult.Rows(0).Item("PTC_NAME")),
                                                dtbResult.Rows(0).Item("PTC_NAME"), ""), "..", ".")

                DivDoctor.InnerText = IIf(Not IsDBNull(dtbResult.Rows(0).Item("DOC_NAME")),
                                          dtbResult.Rows(0).Item("DOC_NAME"), "")
                DivworkListNo.InnerText = IIf(Not IsDBNull(dtbResult.Rows(0).Item("TSC_WORKLISTNO")),
                                          dtbResult.Rows(0).Item("TSC_WORKLISTNO"), "")
                DivSampleNo.InnerText = IIf(Not IsDBNull(dtbResult.Rows(0).Item("smc_slno")),
                                          dtbResult.Rows(0).Item("smc_slno").ToString.Trim, "")
                DivSampleTime.InnerText = IIf(Not IsDBNull(dtbResult.Rows(0).Item("Elapsetime")),
                                          dtbResult.Rows(0).Item("Elapsetime").ToString.Trim, "")
                Dim ActElapsetime As Integer = IIf(Not IsDBNull(dtbResult.Rows(0).Item("ActElapsetime")),
                                                   dtbResult.Rows(0).Item("ActElapsetime"), 0)
                Dim Pdn_Duration As Integer = IIf(Not IsDBNull(dtbResult.Rows(0).Item("Pdn_Duration")),
                                                   dtbResult.Rows(0).Item("Pdn_Duration"), 0)
                ' A zero or null duration skips colouring. With ActElapsetime 40, a duration of 30
                ' turns red, 60 turns yellow since it is at most 80, and 100 stays plain.
                If Pdn_Duration > 0 Then
                    If Pdn_Duration < ActElapsetime Then
                        DivSampleTime.Style.Add("background-color", "red")
                    ElseIf Pdn_Duration <= (ActElapsetime * 2) Then
                        DivSampleTime.Style.Add("background-color", "yellow")
                    End If
                End If
                hidDocCode.Value = IIf(Not IsDBNull(dtbResult.Rows(0).Item("DO_CODE")),
                                          dtbResult.Rows(0).Item("DO_CODE"), "")
                DivPtId.InnerText = IIf(Not IsDBNull(dtbResult.Rows(0).Item("PT_NO")),
                                          dtbResult.Rows(0).Item("PT_NO"), "")
                hdnipop.Value = IIf(Not IsDBNull(dtbResult.Rows(0).Item("BMC_IPOP")),
                                        dtbResult.Rows(0).Item("BMC_IPOP"), "")
                hdnipno.Value = IIf(Not IsDBNull(dtbResult.Rows(0).Item("IP_NO")),
                                          dtbResult.Rows(0).Item("IP_NO"), "")
                hdndocode.Value = IIf(Not IsDBNull(dtbResult.Rows(0).Item("DO_CODE")),
                                         dtbResult.Rows(0).Item("DO_CODE"), "")

                ' The infection marking button is offered only when the first row carries a PT_NO.
                If Not IsDBNull(dtbResult.Rows(0).Item("PT_NO")) Then
                    BtnInfectionDiseaseMarking.Visible = True
                Else
                    BtnInfectionDiseaseMarking.Visible = False
                End If

                Dim PatientAlignedAge As String = ""
                Dim strSex As String
                ' Any code other than M, F or T, including O, displays as "Other".
                Select Case dtbResult.Rows(0).Item("PTC_SEX")
                    Case "M"
                        strSex = "Male"
                    Case "F"
                        strSex = "Female"
                    Case "T"
                        strSex = "Transgender"
                    Case "O"
                        strSex = "Other"
                    Case Else
                        strSex = "Other"
                End Select


                ' Only positive parts are shown, in year, month, day order: 2 years, 3 months and
                ' 0 days give "2Y 3M ", so DivPtAge reads "Male/2Y 3M ".
                If Not IsDBNull(dtbResult.Rows(0).Item("PTN_YEARAGE")) Then
                    If dtbResult.Rows(0).Item("PTN_YEARAGE") > 0 Then
                        PatientAlignedAge = PatientAlignedAge + dtbResult.Rows(0).Item("PTN_YEARAGE").ToString.Trim +
                                            "Y "
                    End If
                End If
                If Not IsDBNull(dtbResult.Rows(0).Item("PTN_MONTHAGE")) Then
                    If dtbResult.Rows(0).Item("PTN_MONTHAGE") > 0 Then
                        PatientAlignedAge = PatientAlignedAge + dtbResult.Rows(0).Item("PTN_MONTHAGE").ToString.Trim +
                                            "M "
                    End If
                End If
                If Not IsDBNull(dtbResult.Rows(0).Item("PTN_dAYAGE")) Then
                    If dtbResult.Rows(0).Item("PTN_dAYAGE") > 0 Then
                        PatientAlignedAge = PatientAlignedAge + dtbResult.Rows(0).Item("PTN_dAYAGE").ToString.Trim + "D"
                    End If
                End If
                DivPtName.InnerText = strPatientName
                DivPtAge.InnerText = strSex & "/" & PatientAlignedAge
                hidSex.Value = IIf(Not IsDBNull(dtbResult.Rows(0).Item("PTC_SEX")),
                                          dtbResult.Rows(0).Item("PTC_SEX"), "")
                ' The raw age parts go to hidden fields with 0 for null, unlike the display text,
                ' which drops zero parts.
                hidDayAge.Value = IIf(Not IsDBNull(dtbResult.Rows(0).Item("PTN_dAYAGE")),
                                          dtbResult.Rows(0).Item("PTN_dAYAGE"), 0)
                hidMothAge.Value = IIf(Not IsDBNull(dtbResult.Rows(0).Item("PTN_MONTHAGE")),
                                          dtbResult.Rows(0).Item("PTN_MONTHAGE"), 0)
                hidYearAge.Value = IIf(Not IsDBNull(dtbResult.Rows(0).Item("PTN_YEARAGE")),
                                          dtbResult.Rows(0).Item("PTN_YEARAGE"), 0)
                ' Trims the hospital name and changes the casing of one fixed word before display.
                DivHospitalClinic.InnerText = IIf(Not IsDBNull(dtbResult.Rows(0).Item("HospitalName")),
                                       dtbResult.Rows(0).Item("HospitalName").ToString.Trim.Replace("Zed ", "ZED "), "")
                ' Pattern types "VI" and "VV" pre-tick the hide-result checkbox and show a VIP or
                ' VVIP legend; every other type unticks it.
                If dtbResult.Rows(0).Item("ttc_pttype") = "VI" Then
                    chkHideResult.Checked = True
                    DivPtype.Attributes.Add("class", "vipStyle Legend")
                    DivPtype.InnerText = "VIP"

                ElseIf dtbResult.Rows(0).Item("ttc_pttype") = "VV" Then
                    chkHideResult.Checked = True
                    DivPtype.Attributes.Add("class", "vvipStyle Legend")
                    DivPtype.InnerText = "VVIP"
                Else
                    chkHideResult.Checked = False
                End If

            End If
            '''To check interpretaion
            dtbResult = _labBLL.GetInterPretation(Request("BmcSlno"), Request("bmcCnt"), Trim(strPDCode), Trim(strPDCode), "Y"c, "N"c, "N")
            ' The interpretation lookup runs even when no result rows were found, and passes the
            ' procedure code twice; the editor text is set only when the first row's value is not
            ' null.
            If dtbResult.Rows.Count > 0 Then
                If Not IsDBNull(dtbResult.Rows(0).Item("interepretation")) Then
                    ckGroupInterpretation.Text = dtbResult.Rows(0).Item("interepretation")
                End If
            End If
        Catch ex As Exception
            ' The log entry records the method name, the exception message and the raw request
            ' URL, so a failure can be tied back to the query string that built the filter.
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name &
                                " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl,
                                ex, "", "")
            ' After logging, the page still renders, but the user sees a generic warning instead
            ' of the error details.
            _genFn.RunScript(Me, "ShowError('Warning','Something wrong happens on load result');", True)
        End Try
    End Sub

#End Region

#Region " Event/Control Handling Functions "
#End Region

#Region "AutoComplete Functions"
#End Region

    ''' <summary>
    ''' CommandArgument must parse as an integer row index within grdResult.Rows; a non-numeric or
    ''' out-of-range value throws here, because this handler has no Try block.
    ''' </summary>
    Protected Sub grdResult_RowCommand(sender As Object, e As GridViewCommandEventArgs) Handles grdResult.RowCommand
        _genFn.CheckSession()
        ' Clearing every row's background first leaves the chosen row as the only highlighted one
        ' after this postback.
        For Each gvr As GridViewRow In grdResult.Rows
            gvr.Attributes.CssStyle.Remove("background-color")
        Next
        Dim rowindex As Integer
        rowindex = Convert.ToInt32(e.CommandArgument)
        ' The index is written to both hidiitemslno and hidControl, before and after ItemCommand
        ' runs.
        hidiitemslno.Value = rowindex
        ItemCommand(rowindex)
        Dim row As GridViewRow = grdResult.Rows(rowindex)
        ' The highlight is applied after ItemCommand, on the row that is at this index in
        ' grdResult.Rows at that point.
        row.Attributes.CssStyle.Add("background-color", "#8acae8")
        hidControl.Value = rowindex
        divViewTreatment.Visible = True

    End Sub


End Class
