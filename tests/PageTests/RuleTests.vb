''' <summary>The rules that the jobs rest on: ranges and statuses, the entry checks, print rights, the session, saving.</summary>
Public Class RuleTests
    ''' <summary>
    ''' Each Fact runs on a fresh instance, so the constructor refills the data and creates a
    ''' signed-in Site before every test.
    ''' </summary>
    Private ReadOnly site As Site

    Public Sub New()
        Site.Refill()
        site = New Site()
    End Sub

    ''' <summary>
    ''' Opens the page, picks the row, posts the given name and value pairs and clicks Add. It
    ''' returns the resulting page, so a test can check messages or go on to save.
    ''' </summary>
    Private Function AddResult(ByVal row As Integer, ByVal ParamArray pairs() As String) As String
        Return site.Click(site.PickRow(site.Open(), row), "btnResultAdd", "Update Result[F2]", Site.Changes(pairs))
    End Function

    <Fact>
    Public Sub ANumericResultInsideItsRangesIsNormal()
        ' 95 sits inside the 70 to 110 normal range, so the panic status stays blank and the
        ' normal status is Normal.
        Dim page As String = site.Click(site.PickRow(site.Open(), 0), "btnCheckPnic", changes:=Site.Changes("txtresultEdit", "95"))
        Assert.Equal("", Site.Text(page, "lblPanicStatus"))
        Assert.Equal("Normal", Site.Text(page, "lblNormalStatus"))
    End Sub

    <Fact>
    Public Sub AZeroUpperLimitSetsNoUpperBound()
        ' The upper limits are zeroed both in the bill's row and in the male normal range, so
        ' whichever source the page reads gives 0. A zero upper limit means no upper bound, so 95
        ' stays Normal.
        Site.Execute("update testresult set tsn_to_norm = 0, panic_to = 0 where bmc_slno = 'B1' and tsc_pdcodesub = 'GLU'; update normalrange set nrn_male_to = 0, panic_male_to = 0 where pd_code = 'GLU'")
        Dim page As String = site.Click(site.PickRow(site.Open(), 0), "btnCheckPnic", changes:=Site.Changes("txtresultEdit", "95"))
        Assert.Equal("", Site.Text(page, "lblPanicStatus"))
        Assert.Equal("Normal", Site.Text(page, "lblNormalStatus"))
        page = AddResult(0, "txtresultEdit", "95", "cmblabTechnician", "T1")
        Assert.Equal("N", Site.Fields(page)("grdResult$ctl02$hidAbnormal"))
        ' Marker ids end in _0, and neither the panic button nor the abnormal marker of the GLU
        ' row may be shown.
        Assert.DoesNotMatch("id=""grdResult_ctl02_(BtnEntrePanicDetails|DivAbnormal)_0""[^>]*display:\s*block", page)
        site.Click(page, "BtnTempSaveButton")
        Assert.Equal({"N", "N"}, Site.Query("select tsc_panic, tsc_abnormal from testresult where bmc_slno = 'B1' and tsc_pdcodesub = 'GLU'").Rows(0).ItemArray)
        ' Reopening in edit mode loads the saved row again, and the zero upper bound must still
        ' leave it normal.
        site.Url &= "&Edit=Y"
        page = site.Open()
        Assert.DoesNotMatch("id=""grdResult_ctl02_DivAbnormal_0""[^>]*display:\s*block", page)
        Assert.Equal("Normal", Site.Text(site.PickRow(page, 0), "lblNormalStatus"))
    End Sub

    <Fact>
    Public Sub AnEmptyResultIsNotAbnormalAndANegativeOneIsSaved()
        ' Adding with no result marks the row not abnormal.
        Assert.Equal("N", Site.Fields(AddResult(0, "cmblabTechnician", "T1"))("grdResult$ctl02$hidAbnormal"))
        ' -3 is added and saved, and the stored value must read back as -3.
        site.Click(AddResult(0, "txtresultEdit", "-3", "cmblabTechnician", "T1"), "BtnTempSaveButton")
        Assert.Equal(-3D, CDec(Site.Query("select tsn_result from testresult where bmc_slno = 'B1' and tsc_pdcodesub = 'GLU'").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ThePreviousResultsButtonNeedsTheSearchRight()
        ' Without TEST_RESULT_SEARCH, the previous-results button must stay off after the pick, a
        ' panic check and a refused add. A technician of 0 is refused as none selected.
        Site.Execute("delete from usermenu where cmenu_uniqueid = 'TEST_RESULT_SEARCH'")
        Dim page As String = site.PickRow(site.Open(), 0)
        Assert.DoesNotContain("id=""btnPreValue""", page)
        Assert.DoesNotContain("id=""btnPreValue""", site.Click(page, "btnCheckPnic", changes:=Site.Changes("txtresultEdit", "95")))
        Assert.DoesNotContain("id=""btnPreValue""", site.Click(page, "btnResultAdd", "Update Result[F2]", Site.Changes("txtresultEdit", "95", "cmblabTechnician", "0")))
    End Sub

    <Fact>
    Public Sub ACharacterResultIsPanicOnlyWhenMarkedSo()
        ' A character result such as Turbid counts as panic only when chkPanic is also posted.
        Dim page As String = site.Click(site.PickRow(site.Open(), 0), "btnCheckPnic", changes:=Site.Changes("txtresultEdit", "Turbid", "chkCharacter", "on", "chkPanic", "on"))
        Assert.Equal("Panic", Site.Text(page, "lblPanicStatus"))
        page = site.Click(site.PickRow(site.Open(), 0), "btnCheckPnic", changes:=Site.Changes("txtresultEdit", "Turbid", "chkCharacter", "on"))
        Assert.Equal("", Site.Text(page, "lblPanicStatus"))
    End Sub

    <Fact>
    Public Sub FixedHeadAnswersAndImmunologyResultsTakeTheirListedStatus()
        Assert.Equal("N", site.PageMethod("LoadPanicNorm", Site.Changes("pdcodes", "URC", "selectedVal", "Yellow")))
        ' An answer that is not listed for the test returns an empty status.
        Assert.Equal("", site.PageMethod("LoadPanicNorm", Site.Changes("pdcodes", "URC", "selectedVal", "Blue")))
        ' Only the result text changes between these calls. Here 150 gives P, while a word and an
        ' empty text both give N.
        Dim status = Function(result As String) site.PageMethod("GetImmuRsltStatus", Site.Changes("reslt", result, "pdcodes", "CRP", "gtype", "x", "bmcslno", "B1", "bmccnt", "1"))("PanicAbnorm")
        Assert.Equal("P", status("150"))
        Assert.Equal("N", status("Weak"))
        Assert.Equal("N", status(""))
    End Sub

    <Fact>
    Public Sub TheElapsedTimeCountsWholeHours()
        ' Sample collection is moved 50 minutes into the past, which shows as 0h 50m.
        Site.Execute("update testresult set bmd_coll = now() - interval '50 minutes' where bmc_slno = 'B1'")
        Assert.Equal("0h 50m", Site.Text(site.Open(), "DivSampleTime"))
    End Sub

    <Fact>
    Public Sub AFixedHeadResultHoldsAtMost25Characters()
        ' With Yellow picked, 19 extra characters are refused and 18 are kept. The row's value box
        ' then holds the 18 characters alone.
        Dim page As String = AddResult(2, "cmbResultEdit", "Yellow", "txtFixedheadEdit", New String("x"c, 19), "cmblabTechnician", "T1")
        Assert.Contains("Warning: Result exceeds maximum length", Site.Messages(page))
        page = AddResult(2, "cmbResultEdit", "Yellow", "txtFixedheadEdit", New String("x"c, 18), "cmblabTechnician", "T1")
        Assert.Empty(Site.Messages(page))
        Assert.Equal(New String("x"c, 18), Site.Fields(page)("grdResult$ctl04$txtFixedheadValue"))
    End Sub

    <Fact>
    Public Sub TheEnteredDateMayNotPrecedeSampleCollection()
        ' A refused add leaves the grid's result empty.
        Dim page As String = AddResult(0, "txtresultEdit", "95", "cmblabTechnician", "T1", "txtEnteredDate", "01/01/2020 10:00:00 AM")
        Assert.Contains("Warning: Result entered date must be greater than sample collected date", Site.Messages(page))
        Assert.Equal("", Site.Fields(page)("grdResult$ctl02$txtResult"))
    End Sub

    <Fact>
    Public Sub AResultNeedsALabTechnician()
        Dim page As String = AddResult(0, "txtresultEdit", "95", "cmblabTechnician", "0")
        Assert.Contains("Warning: Please select lab technician", Site.Messages(page))
        ' A result posted straight into the grid without a technician is refused at save time as
        ' well, and tsc_entered stays N.
        page = site.Click(site.Open(), "BtnTempSaveButton", changes:=Site.Changes("grdResult$ctl02$txtResult", "95"))
        Assert.Contains("Warning: Lab technician not selected !", Site.Messages(page))
        Assert.Equal("N", Site.Query("select tsc_entered from testresult where bmc_slno = 'B1' and tsc_pdcodesub = 'GLU'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub AddingWithNoTestPickedIsRefused()
        ' Updating the grid with no test picked is refused.
        Dim page As String = site.Click(site.Open(), "btnResultUpdateGrid")
        Assert.Contains("Warning: Please select a procedure for result entry", Site.Messages(page))
    End Sub

    <Fact>
    Public Sub HiddenResultsNeedTheRightAndBlockedOnesNeverPrint()
        site.Url = Site.PagePath & "?BmcSlno=B2&bmcCnt=1&PdCode=&Module=LR&TestPdCode=GLU&Edit=Y"
        Dim page As String = site.Open()
        ' With no hidden-results right, printing is refused and viewing previous results finds
        ' nothing. Once tsc_resulthide is N, printing works without that right.
        Assert.Contains("Warning: Sorry you have no permission to view hidden or blocked results", Site.Messages(site.Click(page, "btnPrint")))
        Assert.Contains("Warning: No result found", Site.Messages(site.Click(page, "btnViewpreResult")))
        Site.Execute("update testresult set tsc_resulthide = 'N' where bmc_slno = 'B2'")
        Assert.Contains("PrintPreview('ResultPrintPreview.aspx?Page=ResultPrint');", site.Click(page, "btnPrint"))
    End Sub

    <Fact>
    Public Sub WithoutASignedInSessionThePageSendsToSignIn()
        ' Without a session, page methods answer Session Expired, and opening the page sends the
        ' browser to SignIn.ashx with a ReturnUrl.
        Dim stranger As New Site(signedIn:=False)
        Assert.Contains("Session Expired", stranger.PageMethod("LoadAjax", Site.Changes("Type", "Equipment", "sFilter", "fug", "Ctrl", "txtEq")))
        Dim answer As String = stranger.Open()
        Assert.Contains("/SignIn.ashx?ReturnUrl=", answer)
    End Sub

    <Fact>
    Public Sub SavingAVerifiedOrMissingTestIsRefused()
        Dim page As String = AddResult(0, "txtresultEdit", "95", "cmblabTechnician", "T1")
        ' The row is marked verified after the add, so only the save sees it, and it names the
        ' test in the refusal.
        Site.Execute("update testresult set tsc_checked = 'Y' where bmc_slno = 'B1' and tsc_pdcodesub = 'GLU'")
        Assert.Contains("Warning: Cannot save the result, Glucose is already verified", Site.Messages(site.Click(page, "BtnTempSaveButton")))
        ' When the row is gone, the save reports an error. The last check shows no B1 row was left
        ' marked as entered.
        Site.Execute("delete from testresult where bmc_slno = 'B1' and tsc_pdcodesub = 'GLU'")
        Assert.Contains("Warning: Error on save", Site.Messages(site.Click(page, "BtnTempSaveButton")))
        Assert.Equal(0, Site.Query("select * from testresult where bmc_slno = 'B1' and tsc_entered = 'Y'").Rows.Count)
    End Sub
End Class
