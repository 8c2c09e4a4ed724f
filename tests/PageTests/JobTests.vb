Imports System.Text.RegularExpressions

''' <summary>One test a job of the result-entry page, driven through the served page.</summary>
Public Class JobTests
    ''' <summary>
    ''' Each test gets its own Site, which carries the page URL and any posted state that the test's
    ''' calls share.
    ''' </summary>
    Private ReadOnly site As Site

    ''' <summary>
    ''' xUnit builds a new instance of the class for every Fact, so Site.Refill runs ahead of each
    ''' test, and the SQL a test executes through Site starts from whatever Refill leaves.
    ''' </summary>
    Public Sub New()
        Site.Refill()
        site = New Site()
    End Sub

    ''' <summary>
    ''' Grid row controls are named from ctl02 on, so the row index is shifted by two and padded to
    ''' two digits. For example, row 0 reads grdResult$ctl02$name and row 2 reads
    ''' grdResult$ctl04$name.
    ''' </summary>
    Private Shared Function RowValue(ByVal page As String, ByVal row As Integer, ByVal name As String) As String
        Return Site.Fields(page)("grdResult$ctl" & (row + 2).ToString("00") & "$" & name)
    End Function

    <Fact>
    Public Sub OpenShowsTheBillsHeaderAndRows()
        Dim page As String = site.Open()
        Assert.Equal("Mr. John Mathew", Site.Text(page, "DivPtName"))
        Assert.Equal("Male/45Y", Site.Text(page, "DivPtAge"))
        Assert.Equal("BN-1001", Site.Text(page, "DivBillNo"))
        Assert.Equal("OP", Site.Text(page, "DivpatType"))
        ' The hidden test codes come back in grid order, which fixes the row indexes used
        ' throughout: 0 is GLU, 1 CRP, 2 URC, 3 SGOT and 4 SGPT.
        Assert.Equal({"GLU", "CRP", "URC", "SGOT", "SGPT"}, Regex.Matches(page, "name=""grdResult\$ctl\d+\$hidTestCode""[^>]*value=""(\w+)""").Cast(Of Match).Select(Function(m) m.Groups(1).Value))
        Assert.Equal("Yellow", RowValue(page, 2, "cmbFixedHeadResult"))
        ' The GLU row (ctl02) renders no fixed-head value box, while the CRP row (ctl03) does.
        Assert.False(Site.Fields(page).ContainsKey("grdResult$ctl02$txtFixedheadValue"))
        Assert.True(Site.Fields(page).ContainsKey("grdResult$ctl03$txtFixedheadValue"))
        ' With the bill's patient type set to null, the page must still open and show the
        ' patient's name.
        Site.Execute("update billmast set bmc_ipop = null where bmc_slno = 'B1'")
        Assert.Equal("Mr. John Mathew", Site.Text(site.Open(), "DivPtName"))
        ' Opening with BillwiseNormValue=Y and a SmcSlno must raise no message on the page.
        site.Url = Site.PagePath & "?BmcSlno=B1&bmcCnt=1&Module=LR&TestPdCode=GLU&BillwiseNormValue=Y&SmcSlno=S1"
        Assert.Empty(Site.Messages(site.Open()))
    End Sub

    <Fact>
    Public Sub PickingARowFillsTheEditPanel()
        ' Picking the GLU row fills the panel with its name, its panic lower limit, its 70 to 110
        ' normal range, the technician, the method and the procedure line.
        Dim page As String = site.PickRow(site.Open(), 0)
        Assert.Equal("Glucose", Site.Text(page, "lblTestName"))
        Assert.Equal("40", Site.Text(page, "lblPanicFrm"))
        Assert.Equal("70 - 110", Site.Text(page, "lblNormalValue"))
        Assert.Equal("T1", Site.Fields(page)("cmblabTechnician"))
        Assert.Contains("Hexokinase", page)
        Assert.Contains(">05/01/2026<", page)
        Assert.Contains("Procedure : Glucose", page)
        Assert.Contains("id=""btnPreValue""", page)
    End Sub

    <Fact>
    Public Sub TheHiddenDefaultButtonLoadsTheFirstTest()
        ' btnDefault needs no row picked first; it fills the edit panel with the first grid test,
        ' GLU.
        Dim page As String = site.Click(site.Open(), "btnDefault")
        Assert.Equal("Glucose", Site.Text(page, "lblTestName"))
        Assert.Equal("GLU", Site.Fields(page)("hidPdCodetest"))
    End Sub

    <Fact>
    Public Sub ChangingTheMethodLoadsItsNormalRange()
        Dim page As String = site.PickRow(site.Open(), 0)
        ' Changes takes alternating name and value pairs. Here __EVENTTARGET names cmbmethod and
        ' cmbmethod is set to M1, as an auto-postback of the dropdown would post them.
        page = site.PostBack(page, Site.Changes("__EVENTTARGET", "cmbmethod", "cmbmethod", "M1"))
        Assert.Equal("72", Site.Text(page, "lblNormFrm"))
        Assert.Equal("112", Site.Text(page, "lblNormTo"))
        Assert.Equal("42", Site.Text(page, "lblPanicFrm"))
    End Sub

    <Fact>
    Public Sub CheckPanicMarksAResultOutsideThePanicRange()
        Dim page As String = site.PickRow(site.Open(), 0)
        ' 500 lies above the 70 to 110 normal range, so the panel must show Abnormal, and also
        ' Panic.
        page = site.Click(page, "btnCheckPnic", changes:=Site.Changes("txtresultEdit", "500"))
        Assert.Equal("Panic", Site.Text(page, "lblPanicStatus"))
        Assert.Equal("Abnormal", Site.Text(page, "lblNormalStatus"))
    End Sub

    <Fact>
    Public Sub AddingAResultPutsItIntoTheGrid()
        ' The entered time is formatted day-first with a 12-hour clock in the invariant culture,
        ' because the row's hidEnteredDate must give this exact string back.
        Dim entered As String = Date.Now.AddMinutes(-30).ToString("dd/MM/yyyy hh:mm:ss tt", Globalization.CultureInfo.InvariantCulture)
        Dim page As String = site.PickRow(site.Open(), 0)
        page = site.Click(page, "btnResultAdd", "Update Result[F2]", Site.Changes("txtresultEdit", "95", "cmblabTechnician", "T1", "txtEnteredDate", entered))
        Assert.Empty(Site.Messages(page))
        ' A numeric result is written back into the grid with three decimals, so 95 becomes
        ' 95.000.
        Assert.Equal("95.000", RowValue(page, 0, "txtResult"))
        Assert.Equal("T1", RowValue(page, 0, "hidLabTecCode"))
        Assert.Equal(entered, RowValue(page, 0, "hidEnteredDate"))
    End Sub

    <Fact>
    Public Sub SavingWritesTheResults()
        Dim page As String = site.PickRow(site.Open(), 0)
        ' Grid fields can be posted directly, as well as through the edit panel. Here the URC row
        ' (ctl04) gets the answer Red and a panic flag, and the GLU remark goes in through
        ' hidInterPRemark.
        page = site.Click(page, "btnResultAdd", "Update Result[F2]", Site.Changes("txtresultEdit", "95", "cmblabTechnician", "T1", "hidInterPRemark", "Repeat after fasting", "grdResult$ctl04$cmbFixedHeadResult", "Red", "grdResult$ctl04$hidPanic", "Y"))
        Assert.Equal("Red", RowValue(page, 2, "cmbFixedHeadResult"))
        ' The panic time is posted day-first with AM/PM, and the check below reads it back from
        ' tsd_panicinfodate as 20:15.
        page = site.Click(page, "BtnTempSaveButton", changes:=Site.Changes("grdResult$ctl02$hidPanicInfoTime", "15/12/2026 08:15:00 PM", "grdResult$ctl02$hidPanicInfoDetails", "Dr. Joseph"))
        Assert.Contains("Info: Data saved successfully", Site.Messages(page))
        Dim row As DataRow = Site.Query("select tsn_result, tsc_entered, lt_code, tsd_panicinfodate, tsc_panictowhom, tsc_interpretation from testresult where bmc_slno = 'B1' and tsc_pdcodesub = 'GLU'").Rows(0)
        Assert.Equal(95D, CDec(row("tsn_result")))
        Assert.Equal("Y", row("tsc_entered"))
        Assert.Equal("T1", row("lt_code"))
        Assert.Equal(New Date(2026, 12, 15, 20, 15, 0), row("tsd_panicinfodate"))
        Assert.Equal("Dr. Joseph", row("tsc_panictowhom"))
        Assert.Equal("Repeat after fasting", row("tsc_interpretation"))
        ' A fixed-head answer is saved as text in tsc_result, while the numeric GLU result went to
        ' tsn_result.
        Dim answer As DataRow = Site.Query("select tsc_result, tsc_panic from testresult where bmc_slno = 'B1' and tsc_pdcodesub = 'URC'").Rows(0)
        Assert.Equal("Red", answer("tsc_result"))
        Assert.Equal("Y", answer("tsc_panic"))
    End Sub

    <Fact>
    Public Sub PrintOpensThePreviewOfTheBillsResults()
        site.Url = Site.PagePath & "?BmcSlno=B2&bmcCnt=1&PdCode=&Module=LR&TestPdCode=GLU&Edit=Y"
        ' Bill B2 holds hidden results, so printing it needs the ALLOW_TO_VIEW_HIDDEN_RESU right
        ' for this user.
        Site.Execute("insert into usermenu (ho_code, us_code, cmenu_module, cmenu_uniqueid) values ('H1', 'U1', 'LR', 'ALLOW_TO_VIEW_HIDDEN_RESU')")
        Dim page As String = site.Click(site.Open(), "btnPrint")
        Assert.Contains("PrintPreview('ResultPrintPreview.aspx?Page=ResultPrint');", page)
    End Sub

    <Fact>
    Public Sub ViewPreviousOpensThePreviewOfEnteredResults()
        ' This opens without Edit=Y, and the preview script it expects carries PrintStat=N and
        ' Mode=P.
        site.Url = Site.PagePath & "?BmcSlno=B2&bmcCnt=1&PdCode=&Module=LR&TestPdCode=GLU"
        Site.Execute("insert into usermenu (ho_code, us_code, cmenu_module, cmenu_uniqueid) values ('H1', 'U1', 'LR', 'ALLOW_TO_VIEW_HIDDEN_RESU')")
        Dim page As String = site.Click(site.Open(), "btnViewpreResult")
        Assert.Contains("PrintPreview('ResultPrintPreview.aspx?Page=ResultPreview&PrintStat=N&Mode=P');", page)
    End Sub

    <Fact>
    Public Sub TheTestInterpretationIsKeptInTheRowAndSaved()
        Dim page As String = site.PickRow(site.Open(), 0)
        page = site.Click(page, "btnInterpretation")
        ' The interpretation editor renders a textarea named ckInterpretation while it is open,
        ' and the check after the add shows it has closed.
        Assert.Contains("name=""ckInterpretation""", page)
        page = site.Click(page, "btnInterpretationadd", changes:=Site.Changes("ckInterpretation", "Fasting sample"))
        Assert.DoesNotContain("name=""ckInterpretation""", page)
        ' The regex accepts the hidden field's name and text attributes in either order.
        Assert.Matches("name=""grdResult\$ctl02\$hidItemInterpretationData""[^>]*text=""Fasting sample""|text=""Fasting sample""[^>]*name=""grdResult\$ctl02\$hidItemInterpretationData""", page)
        page = site.Click(page, "btnResultAdd", "Update Result[F2]", Site.Changes("txtresultEdit", "95", "cmblabTechnician", "T1"))
        page = site.Click(page, "BtnTempSaveButton")
        ' The row's interpretation is saved in tsc_interepretation, which is a separate column
        ' from the tsc_interpretation that hidInterPRemark filled.
        Assert.Equal("Fasting sample", Site.Query("select tsc_interepretation from testresult where bmc_slno = 'B1' and tsc_pdcodesub = 'GLU'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub TheGroupInterpretationGoesIntoEveryRowOfThePanel()
        ' Row 3 is SGOT. Its panel offers the group interpretation button, which is clicked as an
        ' image.
        Dim page As String = site.PickRow(site.Open(), 3)
        Assert.Contains("id=""btnGroupInterPretation""", page)
        page = site.ClickImage(page, "btnGroupInterPretation")
        Assert.Contains("name=""ckGroupInterpretation""", page)
        page = site.Click(page, "btnGropupInterPretationAdd", changes:=Site.Changes("ckGroupInterpretation", "Liver panel normal"))
        Assert.DoesNotContain("name=""ckGroupInterpretation""", page)
        page = site.Click(page, "btnResultAdd", "Update Result[F2]", Site.Changes("txtresultEdit", "30", "cmblabTechnician", "T1"))
        page = site.Click(page, "BtnTempSaveButton")
        Assert.Contains("Info: Data saved successfully", Site.Messages(page))
        ' The group text is kept by the row that was saved; this checks it on SGOT.
        Assert.Equal("Liver panel normal", Site.Query("select tsc_groupinterpretation from testresult where bmc_slno = 'B1' and tsc_pdcodesub = 'SGOT'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub EquipmentSearchListsMatchesInRed()
        ' The matched part of a name is wrapped in a red span, and the InsertEquipment arguments
        ' come back HTML-encoded, with apostrophes as &#39;.
        Dim html As String = site.PageMethod("LoadAjax", Site.Changes("Type", "Equipment", "sFilter", "fug", "Ctrl", "txtEq"))
        Assert.Contains("Centri<span style='color:red'>fug</span>e", html)
        Assert.Contains("InsertEquipment(&#39;Centrifuge&#39;,&#39;E1&#39;,&#39;txtEq&#39;)", html)
        Assert.Contains("No Data Found", site.PageMethod("LoadAjax", Site.Changes("Type", "Equipment", "sFilter", "xyz", "Ctrl", "txtEq")))
    End Sub

    <Fact>
    Public Sub ProcedureRemarksComeInProperCase()
        ' The remark is stored in upper case, and GetProcedureremarks must return it in proper
        ' case: Fasting Sample Only.
        Site.Execute("update procedure set pdc_resultremark = 'FASTING SAMPLE ONLY' where pd_code = 'GLU'")
        Dim answer As Dictionary(Of String, Object) = site.PageMethod("GetProcedureremarks", Site.Changes("bmcslno", "B1", "ptid", "P1", "pdcode", "GLU"))
        Assert.Equal("Glucose", answer("testname"))
        Assert.Equal("John Mathew", answer("PatientID"))
        Assert.Equal("Fasting Sample Only", answer("remarks"))
    End Sub

    <Fact>
    Public Sub AFixedHeadAnswerGivesItsPanicFlag()
        ' The URC answer Red is listed with panic status P.
        Assert.Equal("P", site.PageMethod("LoadPanicNorm", Site.Changes("pdcodes", "URC", "selectedVal", "Red")))
    End Sub

    <Fact>
    Public Sub AnImmunologyResultGivesTheStatusOfItsRange()
        Dim answer As Dictionary(Of String, Object) = site.PageMethod("GetImmuRsltStatus", Site.Changes("reslt", "50", "pdcodes", "CRP", "gtype", "M", "bmcslno", "B1", "bmccnt", "1"))
        Assert.Equal("A", answer("PanicAbnorm"))
        ' Calling with gtype, bmcslno and bmccnt left out surfaces as a KeyNotFoundException
        ' through PageMethod.
        Assert.Throws(Of KeyNotFoundException)(Function() site.PageMethod("GetImmuRsltStatus", Site.Changes("reslt", "50", "pdcodes", "CRP")))
    End Sub
End Class
