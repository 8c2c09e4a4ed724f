Imports System.Globalization
Imports Cylaza.Mediware.CAS.Core
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Reads and writes a bill's lab results. Column aliases are quoted so that each result set
    ''' carries the names its callers read.
    ''' </summary>
    Public Class LabResultBLL

        ''' <summary>
        ''' Maps the first labparameter row for the hospital and lab onto the DTO, one column to
        ''' each flag. Each mapped column must hold a value, because a DBNull cannot be assigned to
        ''' a String property.
        ''' </summary>
        Public Function GetLabParameter(ByVal hoCode As String, ByVal lbCode As String) As LABParameterSettingDTO
            Dim dto As New LABParameterSettingDTO
            ' select * is read by column name below, so the table must carry these lpc_ columns;
            ' their order does not matter.
            Dim dt As DataTable = DataAccess.Query("select * from labparameter where ho_code = @p0 and lb_code = @p1", hoCode, lbCode)
            ' Only the first row is used; any further row for the same hospital and lab is not
            ' read.
            If dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)
                dto.ShwPanicAlert = row("lpc_shwpanicalert")
                dto.WorkListRequired = row("lpc_worklistrequired")
                dto.SCRequired = row("lpc_screquired")
                dto.AllowMachineResultForEntryUser = row("lpc_allowmachineresult")
                dto.OutsideResultEntry = row("lpc_outsideresultentry")
                dto.ShowInterpretation = row("lpc_showinterpretation")
                dto.AgeRequired = row("lpc_agerequired")
                dto.ResultVerification = row("lpc_resultverification")
            End If
            ' A DTO is returned in every case, so callers can read its flags without a Nothing
            ' check.
            Return dto
        End Function

        ''' <summary>Active technicians; a code or a part of the name narrows the list.</summary>
        Public Function GetLabTechnician(ByVal ltCode As String, ByVal filter As String) As DataTable
            ' An empty ltCode makes @p0 = '' true and lists every active technician. The filter is
            ' wrapped in % for a case-insensitive substring match, so an empty filter matches
            ' every name; e.g. ltCode "" and filter "ra" lists active technicians whose name holds
            ' "ra" or "RA", sorted by name. A Nothing in either argument becomes NULL and matches
            ' no row.
            Return DataAccess.Query("select lt_code as ""LT_CODE"", ltc_desc as ""LTC_DESC"" from labtechnician where ltc_status = 'Y' and (@p0 = '' or lt_code = @p0) and ltc_desc ilike '%' || @p1 || '%' order by ltc_desc", ltCode, filter)
        End Function

        Public Function GetDefaultLabTechnician(ByVal userCode As String) As DataTable
            ' Finds the active technician linked to the user; the table is empty when the user has
            ' none, and holds several rows if several active technicians share the user.
            Return DataAccess.Query("select lt_code as ""LT_CODE"" from labtechnician where ltc_status = 'Y' and us_code = @p0", userCode)
        End Function

        Public Function GetSymbol() As DataTable
            ' The column is not aliased, so callers read it as lsc_symbol in lower case.
            Return DataAccess.Query("select lsc_symbol from labsymbol order by lsc_symbol")
        End Function

        ''' <summary>The procedure groups of a module that the user works in.</summary>
        Public Function GetProcedureGroups(ByVal moduleCode As String, ByVal userCode As String) As DataTable
            ' The join through usergroup keeps only the groups assigned to the user; a group
            ' assigned twice to the same user appears twice.
            Return DataAccess.Query("select g.pg_code as ""PG_CODE"" from proceduregroup g join usergroup u on u.pg_code = g.pg_code where g.pgc_module = @p0 and u.us_code = @p1 order by g.pg_code", moduleCode, userCode)
        End Function

        ''' <summary>
        ''' The bill's test rows with the patient's header. pgCodes is a quoted list of procedure
        ''' groups ('A','B'); pdCode and bmcCnt, when given, keep one procedure of one bill count;
        ''' strWhere is appended to the conditions as given.
        ''' </summary>
        Public Function GetNormalValueResult(ByVal bmcSlno As String, ByVal pgCodes As String, ByVal lbCode As String, ByVal hoCode As String, ByVal pdCode As String, ByVal bmcCnt As String, ByVal verified As String, ByVal strWhere As String) As DataTable
            ' One row per test result of the bill, with the patient, doctor, hospital and
            ' equipment repeated on each row. Doctor, hospital and equipment are left joins, so
            ' their columns are NULL when missing, while a result whose procedure, bill or patient
            ' is missing is dropped by the inner joins. ActElapsetime is the minutes since
            ' collection, rounded by the cast; Elapsetime shows floored hours and leftover
            ' minutes, e.g. 7500 seconds after bmd_coll gives 125 and '2h 5m'.
            Dim sql As String = "select (select pdc_desc from procedure m where m.pd_code = testresult.pd_code) as ""MainProcedure"", " &
                "(select pdc_desc from procedure s where s.pd_code = testresult.tsc_main_pdcodesub) as ""SubProcedure"", procedure.pdc_desc as ""Test"", " &
                "testresult.tsn_result as ""TSN_RESULT"", testresult.tsc_units as ""TSC_UNITS"", testresult.tsn_from_norm as ""TSN_FROM_NORM"", testresult.tsn_to_norm as ""TSN_TO_NORM"", " &
                "testresult.bmc_cnt as ""BMC_CNT"", testresult.bmc_slno as ""bmc_slno"", testresult.tsc_resultsymbol as ""TSC_RESULTSYMBOL"", testresult.lt_code as ""LT_CODE"", " &
                "testresult.tsd_entdate as ""TSD_ENTDATE"", testresult.tm_code as ""TM_CODE"", testresult.testremarks as ""testremarks"", testresult.tsc_advice as ""TSC_ADVICE"", " &
                "testresult.tsc_resulthide as ""TSC_RESULTHIDE"", testresult.tsc_checked as ""tsc_checked"", testresult.pd_code as ""pd_code"", testresult.tsc_main_pdcodesub as ""tsc_main_pdcodesub"", " &
                "testresult.tsc_pdcodesub as ""tsc_pdcodesub"", testresult.panic_from as ""PANIC_FROM"", testresult.panic_to as ""PANIC_TO"", testresult.tsc_normtype as ""TSC_NORMTYPE"", " &
                "testresult.tsc_result as ""TSC_RESULT"", procedure.pdc_resultremark as ""PDC_RESULTREMARK"", testresult.tsc_panic as ""TSC_PANIC"", testresult.tsc_testgroupremark as ""TSC_TESTGROUPREMARK"", " &
                "testresult.tsc_interpretation as ""TSC_INTERPRETATION"", testresult.bmd_coll as ""bmd_coll"", testresult.tsc_entered as ""TSC_ENTERED"", testresult.tsc_dfltmthd as ""DfltMthd"", " &
                "procedure.pdc_interpretation as ""PDC_INTERPRETATION"", testresult.tsc_normal as ""TSC_NORMAL"", testresult.smc_slno as ""SMC_SLNO"", testresult.pdc_testreptype as ""pdc_reptype"", " &
                "procedure.pdc_viewinchecking as ""pdc_viewinchecking"", procedure.pdc_resultround as ""PDC_RESULTROUND"", procedure.pdn_resultround as ""PDN_RESULTROUND"", procedure.pdc_formula as ""PDC_FORMULA"", " &
                "procedure.pdc_interpretation_multi as ""PDC_INTERPRETATION_MULTI"", testresult.tsc_interepretation as ""tsc_interepretation"", " &
                "(select pdc_groupinterpretation from procedure m where m.pd_code = testresult.pd_code) as ""GroupInterPretationView"", testresult.tsc_groupinterpretation as ""GroupInterpretation"", " &
                "testresult.tsc_abnormal as ""TSC_ABNORMAL"", testresult.tsd_panicinfodate as ""TSD_PANICINFODATE"", testresult.tsc_panictowhom as ""TSC_PANICTOWHOM"", " &
                "equipment.eq_name as ""EQ_NAME"", testresult.eq_code as ""EQ_CODE"", testresult.tsc_worklistno as ""TSC_WORKLISTNO"", procedure.pdn_duration as ""Pdn_Duration"", " &
                "cast(extract(epoch from now() - testresult.bmd_coll) / 60 as integer) as ""ActElapsetime"", " &
                "cast(floor(extract(epoch from now() - testresult.bmd_coll) / 3600) as integer) || 'h ' || mod(cast(floor(extract(epoch from now() - testresult.bmd_coll) / 60) as integer), 60) || 'm' as ""Elapsetime"", " &
                "billmast.bm_no as ""BM_NO"", billmast.bmc_ipop as ""BMC_IPOP"", billmast.ip_no as ""IP_NO"", billmast.do_code as ""DO_CODE"", billmast.pt_no as ""PT_NO"", billmast.ttc_pttype as ""ttc_pttype"", " &
                "doctor.doc_name as ""DOC_NAME"", patient.sac_alias as ""Sac_Alias"", patient.ptc_name as ""PTC_NAME"", patient.ptc_sex as ""PTC_SEX"", " &
                "patient.ptn_yearage as ""PTN_YEARAGE"", patient.ptn_monthage as ""PTN_MONTHAGE"", patient.ptn_dayage as ""PTN_dAYAGE"", hospital.hoc_name as ""HospitalName"" " &
                "from testresult join procedure on procedure.pd_code = testresult.tsc_pdcodesub " &
                "join billmast on billmast.bmc_slno = testresult.bmc_slno join patient on patient.pt_no = billmast.pt_no " &
                "left join doctor on doctor.do_code = billmast.do_code left join hospital on hospital.ho_code = testresult.ho_code " &
                "left join equipment on equipment.eq_code = testresult.eq_code " &
                "where testresult.bmc_slno = @p0 and testresult.lb_code = @p1 and testresult.ho_code = @p2 and (@p3 = '' or testresult.pd_code = @p3) and (@p4 = '' or testresult.bmc_cnt = @p4) "
            ' pgCodes goes into the IN list as written, so it must already be quoted codes, e.g.
            ' 'A','B' gives pg_code in ('A','B'); a blank or whitespace value adds no group
            ' condition.
            If pgCodes.Trim.Length > 0 Then sql &= " and procedure.pg_code in (" & pgCodes & ") "
            ' strWhere follows the fixed conditions directly, so it must be empty or begin with
            ' and; the sort keeps each bill count's tests together in tsc_slno order.
            sql &= strWhere & " order by testresult.bmc_cnt, testresult.tsc_slno"
            ' Nothing for pdCode or bmcCnt is turned into "" so that the @p3 = '' and @p4 = ''
            ' tests switch those filters off; a NULL there would make both tests NULL and drop
            ' every row.
            Return DataAccess.Query(sql, bmcSlno, lbCode, hoCode, If(pdCode, ""), If(bmcCnt, ""))
        End Function

        ''' <summary>
        ''' The stored interpretation text: with groupWise "Y" the group's (of mainPdCode), else the
        ''' one test's. The last two flags are passed as "N" by every caller.
        ''' </summary>
        Public Function GetInterPretation(ByVal bmcSlno As String, ByVal bmcCnt As String, ByVal mainPdCode As String, ByVal pdCode As String, ByVal groupWise As Char, ByVal flag As Char, ByVal mode As String) As DataTable
            ' Group mode reads the group text from a row of the main procedure on that bill count;
            ' limit 1 returns a single non-null text even when several rows of the group carry
            ' one.
            If groupWise = "Y"c Then
                Return DataAccess.Query("select tsc_groupinterpretation as ""interepretation"" from testresult where bmc_slno = @p0 and bmc_cnt = @p1 and pd_code = @p2 and tsc_groupinterpretation is not null limit 1", bmcSlno, bmcCnt, mainPdCode)
            End If
            ' Otherwise the single sub-test's own text is read, under the same column name as the
            ' group text, so callers read both modes through "interepretation".
            Return DataAccess.Query("select tsc_interepretation as ""interepretation"" from testresult where bmc_slno = @p0 and bmc_cnt = @p1 and pd_code = @p2 and tsc_pdcodesub = @p3", bmcSlno, bmcCnt, mainPdCode, pdCode)
        End Function

        ''' <summary>The test methods; strWhere is appended to the conditions as given.</summary>
        Public Function GetLabMethod(ByVal strWhere As String) As DataTable
            ' 1 = 1 lets strWhere be empty or begin with and. The left join keeps methods with no
            ' user, whose USC_NAME is then NULL.
            Return DataAccess.Query("select labmethod.tm_code as ""TM_CODE"", labmethod.tsc_method as ""TSC_METHOD"", labmethod.tsc_default as ""TSC_DEFAULT"", " &
                                    "labmethod.tsd_defaultdate as ""TSD_DEFAULTDATE"", users.usc_name as ""USC_NAME"" from labmethod left join users on users.us_code = labmethod.us_code " &
                                    "where 1 = 1 " & strWhere & " order by labmethod.tsc_method")
        End Function

        ''' <summary>The answers a fixed-head test may take.</summary>
        Public Function GetFixedHeadValues(ByVal pdCode As String) As DataTable
            ' The answers are returned in nvl_slno order, each with its NRC_DEFAULT flag.
            Return DataAccess.Query("select nvl_desc as ""NVL_DESC"", nrc_default as ""NRC_DEFAULT"" from normalvaluelist where pd_code = @p0 order by nvl_slno", pdCode)
        End Function

        ''' <summary>
        ''' The age category of the test's normal ranges that holds a patient of that sex and age;
        ''' empty when none does.
        ''' </summary>
        Public Function GetAgeCategory(ByVal pdCode As String, ByVal sex As Char, ByVal years As Integer, ByVal months As Integer, ByVal days As Integer) As String
            ' Age is turned into approximate days, years × 365 plus months × 30 plus days, and
            ' matched inclusively against the category's day bounds. Categories for the patient's
            ' sex sort before 'G' ones, because false sorts before true, and within each the
            ' narrowest span wins; e.g. 2 years 3 months 4 days gives 730 + 90 + 4 = 824 days, and
            ' an 'M' category of 0–1000 beats a 'G' category of 730–900.
            Dim dt As DataTable = DataAccess.Query("select agecategory.ag_code from agecategory join normalrange on normalrange.ag_code = agecategory.ag_code " &
                                                   "where normalrange.pd_code = @p0 and agecategory.agc_sex in (@p1, 'G') and @p2 between agecategory.agn_fromdays and agecategory.agn_todays " &
                                                   "order by agecategory.agc_sex = 'G', agecategory.agn_todays - agecategory.agn_fromdays limit 1",
                                                   pdCode, CStr(sex), years * 365 + months * 30 + days)
            ' The ag_code comes back as text, or "" when no category of the test spans the age.
            Return If(dt.Rows.Count > 0, CStr(dt.Rows(0)(0)), "")
        End Function

        ''' <summary>
        ''' Shared select list of the two range lookups below; it ends with from normalrange and a
        ''' space, so each caller appends its where clause straight after.
        ''' </summary>
        Private Const NormalRangeColumns As String = "nrn_male_from as ""NRN_MALE_FROM"", nrn_male_to as ""NRN_MALE_TO"", nrn_fema_from as ""NRN_FEMA_FROM"", nrn_fema_to as ""NRN_FEMA_TO"", " &
            "nrc_male as ""NRC_MALE"", nrc_female as ""NRC_FEMALE"", panic_male_from as ""PANIC_MALE_FROM"", panic_male_to as ""PANIC_MALE_TO"", " &
            "panic_female_from as ""PANIC_FEMALE_FROM"", panic_female_to as ""PANIC_FEMALE_TO"" from normalrange "

        ''' <summary>The normal and panic range of the test by one method for an age category.</summary>
        Public Function GetMethodWiseNormalRange(ByVal categoryId As String, ByVal pdCode As String, ByVal tmCode As String) As DataTable
            ' Zero rows means the method has no ranges of its own for that age category;
            ' GetNormalRange gives the ranges that belong to no method. A Nothing tmCode matches
            ' no row.
            Return DataAccess.Query("select " & NormalRangeColumns & "where ag_code = @p0 and pd_code = @p1 and tm_code = @p2", categoryId, pdCode, tmCode)
        End Function

        ''' <summary>The normal and panic range of the test, whatever the method, for an age category.</summary>
        Public Function GetNormalRange(ByVal categoryId As String, ByVal pdCode As String) As DataTable
            ' tm_code is null keeps only the ranges that belong to no method, so this lookup and
            ' GetMethodWiseNormalRange never return the same row.
            Return DataAccess.Query("select " & NormalRangeColumns & "where ag_code = @p0 and pd_code = @p1 and tm_code is null", categoryId, pdCode)
        End Function

        ''' <summary>The test's units; a unit, when given, keeps only that one.</summary>
        Public Function GetProcedureUnits(ByVal pdCode As String, ByVal unit As String) As DataTable
            ' An empty unit returns the test's unit when it has one; a given unit comes back only
            ' when it equals the stored one, so an empty table means it differs. A Nothing unit
            ' matches no row, because both sides of the or are then NULL.
            Return DataAccess.Query("select pdc_unit from procedure where pd_code = @p0 and pdc_unit is not null and (@p1 = '' or pdc_unit = @p1)", pdCode, unit)
        End Function

        ''' <summary>The test's general normal and panic ranges, one row an age category.</summary>
        Public Function GetNormalValueList(ByVal pdCode As String) As DataTable
            ' For each age category the male and female columns hold the text value when set, else
            ' the numeric bounds joined by a hyphen, e.g. 4 and 10 give '4-10'; if either bound is
            ' NULL that column is NULL too. Only ranges that belong to no method are listed,
            ' youngest category first.
            Return DataAccess.Query("select procedure.pdc_desc, agecategory.agc_desc, " &
                                    "coalesce(nrc_male, nrn_male_from || '-' || nrn_male_to) as ""NMale"", coalesce(nrc_female, nrn_fema_from || '-' || nrn_fema_to) as ""NFemale"", " &
                                    "panic_male_from as ""PaMaleFrm"", panic_male_to as ""PaMaleTo"", panic_female_from as ""PaFemaleFrm"", panic_female_to as ""PaFemaleTo"" " &
                                    "from normalrange join agecategory on agecategory.ag_code = normalrange.ag_code join procedure on procedure.pd_code = normalrange.pd_code " &
                                    "where normalrange.pd_code = @p0 and normalrange.tm_code is null order by agecategory.agn_fromdays", pdCode)
        End Function

        ''' <summary>The answers or ranges of an immunology or fixed-head test, with their gender.</summary>
        Public Function GetImmunologyNormalValues(ByVal bmcSlno As String, ByVal bmcCnt As String, ByVal pdCode As String, ByVal filter As String) As DataTable
            ' TYPE spells out M and F and turns every other gender code, NULL included, into
            ' General; missing numeric bounds read as 0. A Nothing filter is passed as "" and
            ' lists every answer of the test.
            Return DataAccess.Query("select procedure.pdc_desc, nvl_desc as ""NVL_DESC"", case nrc_gender when 'M' then 'Male' when 'F' then 'Female' else 'General' end as ""TYPE"", " &
                                    "nrc_val as ""NRC_VAL"", coalesce(nrn_val_from, 0) as ""NRN_VAL_FROM"", coalesce(nrn_val_to, 0) as ""NRN_VAL_TO"" " &
                                    "from normalvaluelist join procedure on procedure.pd_code = normalvaluelist.pd_code " &
                                    "where normalvaluelist.pd_code = @p0 and nvl_desc ilike '%' || @p1 || '%' order by nvl_slno", pdCode, If(filter, ""))
        End Function

        ''' <summary>
        ''' The immunology range that a result falls in, for the gender (M, F, or G for any): a
        ''' number is held against the bounds, a text against the answer's text.
        ''' </summary>
        Public Function GetImmunologyNormValue(ByVal result As String, ByVal pdCode As String, ByVal gender As String, ByVal bmcSlno As String, ByVal bmcCnt As String) As DataTable
            Dim number As Double
            ' Both branches share this head: rows of the test for the given gender or 'G'. Each
            ' branch sorts gender-specific rows first, then by nvl_slno, so row 0 is the closest
            ' match.
            Dim sql As String = "select nrc_abpanstatus as ""NRC_ABPANSTATUS"" from normalvaluelist where pd_code = @p0 and nrc_gender in (@p1, 'G') and "
            ' A result that parses as an invariant-culture number, e.g. "5.2", is checked against
            ' the numeric bands; "5,2" or a word fails the parse and goes to the text match below.
            If Double.TryParse(result, NumberStyles.Float, CultureInfo.InvariantCulture, number) Then
                ' Only rows without a text answer take part; a missing bound is open and both
                ' bounds are inclusive, so a band from 5 with no upper bound holds 5 and 5.2 and
                ' anything higher. The Double goes through CDec, which throws for a value beyond
                ' Decimal's range.
                Return DataAccess.Query(sql & "nrc_val is null and (nrn_val_from is null or nrn_val_from <= @p2) and (nrn_val_to is null or @p2 <= nrn_val_to) order by nrc_gender = 'G', nvl_slno",
                                        pdCode, gender, CDec(number))
            End If
            ' Text results are trimmed and compared without case, so " positive " matches
            ' 'POSITIVE'.
            Return DataAccess.Query(sql & "upper(nrc_val) = upper(@p2) order by nrc_gender = 'G', nvl_slno", pdCode, gender, result.Trim)
        End Function

        ''' <summary>The panic or abnormal status of a fixed-head answer.</summary>
        Public Function LoadPanicNormVal(ByVal pdCode As String, ByVal answer As String) As DataTable
            ' The answer must equal nvl_desc exactly, case and spaces included, unlike the
            ' trimmed, case-free text match of GetImmunologyNormValue.
            Return DataAccess.Query("select nrc_abpanstatus as ""NRC_ABPANSTATUS"" from normalvaluelist where pd_code = @p0 and nvl_desc = @p1", pdCode, answer)
        End Function

        ''' <summary>The patient's entered results of the test, newest first.</summary>
        Public Function GetPreviousNormalValueResults(ByVal ptNo As String, ByVal pdCode As String, ByVal counterCode As String) As DataTable
            ' The join through billmast takes the results from every bill of the patient, not only
            ' the current one; only rows marked entered and with an entry date are kept.
            ' tsd_entdate is not aliased and keeps its lower-case name.
            Return DataAccess.Query("select testresult.tsd_entdate, testresult.tsc_normtype as ""TSC_NORMTYPE"", testresult.tsn_result as ""TSN_RESULT"", testresult.tsc_result as ""TSC_RESULT"", " &
                                    "testresult.tsc_resultsymbol as ""TSC_RESULTSYMBOL"", testresult.tsc_units as ""TSC_UNITS"", testresult.tsn_from_norm as ""TSN_FROM_NORM"", testresult.tsn_to_norm as ""TSN_TO_NORM"" " &
                                    "from testresult join billmast on billmast.bmc_slno = testresult.bmc_slno " &
                                    "where billmast.pt_no = @p0 and testresult.tsc_pdcodesub = @p1 and testresult.tsc_entered = 'Y' and testresult.tsd_entdate is not null " &
                                    "order by testresult.tsd_entdate desc", ptNo, pdCode)
        End Function

        ''' <summary>
        ''' Shared select list of the two print queries. PDC_REPTYPE and PDC_TESTREPTYPE carry the
        ''' same column, as do tsc_resulthide and tsc_resulthideParam, so callers may read either
        ''' name.
        ''' </summary>
        Private Const PrintColumns As String = "testresult.bmc_slno as ""BMC_SLNO"", testresult.bmc_cnt as ""BMC_CNT"", billmast.bm_no as ""BM_NO"", testresult.pd_code as ""PD_CODE"", " &
            "testresult.tsc_pdcodesub as ""TSC_PDCODESUB"", testresult.pdc_testreptype as ""PDC_REPTYPE"", testresult.pdc_testreptype as ""PDC_TESTREPTYPE"", procedure.pg_code as ""PG_CODE"", " &
            "testresult.smc_slno as ""SMC_SLNO"", nvl(testresult.tsc_printed, 'N') as ""tsc_printed"", nvl(testresult.tsc_resulthide, 'N') as ""tsc_resulthide"", nvl(testresult.tsc_resulthide, 'N') as ""tsc_resulthideParam"" " &
            "from testresult join billmast on billmast.bmc_slno = testresult.bmc_slno join procedure on procedure.pd_code = testresult.tsc_pdcodesub "

        ''' <summary>
        ''' The bill's results in a lab for verification and print; strWhere is appended to the
        ''' conditions as given. The other arguments are left empty or False by every caller.
        ''' </summary>
        Public Function GetResultVerification(ByVal ptNo As String, ByVal lbCode As String, ByVal strWhere As String, ByVal hoCode As String, ByVal bmcSlno As String, ByVal pdCode As String,
                                              ByVal verifiedOnly As Boolean, ByVal printedOnly As Boolean, ByVal outsideOnly As Boolean, ByVal fromDate As String) As DataTable
            ' Only the lab, hospital and bill are bound as parameters; strWhere follows them
            ' directly and must be empty or begin with and.
            Return DataAccess.Query("select " & PrintColumns & "where testresult.lb_code = @p0 and testresult.ho_code = @p1 and testresult.bmc_slno = @p2 " & strWhere &
                                    " order by testresult.bmc_cnt, testresult.tsc_slno", lbCode, hoCode, bmcSlno)
        End Function

        ''' <summary>The bill's entered results, for the preview before verification.</summary>
        Public Function GetSelectedResultForTempPrint(ByVal bmcSlno As String) As DataTable
            ' Unlike GetResultVerification this takes no lab or hospital condition; rows entered
            ' as 'Y' or 'J' are both included.
            Return DataAccess.Query("select " & PrintColumns &
                                    "where testresult.bmc_slno = @p0 and testresult.tsc_entered in ('Y', 'J') order by testresult.bmc_cnt, testresult.tsc_slno", bmcSlno)
        End Function

        ''' <summary>
        ''' Writes each row's result into its test row, all or none. Answers "T" when saved; "C|"
        ''' and the test's name when a row is already verified; "F" when a row is not found.
        ''' </summary>
        Public Function SaveResultEntry(ByVal rows As List(Of NormalValueResultEntryDTO)) As String
            ' One connection and one transaction cover the whole list, so an early Return leaves
            ' the Using blocks to dispose the transaction uncommitted and none of the batch's
            ' updates is kept.
            Using connection As NpgsqlConnection = DataAccess.OpenConnection()
                Using transaction As NpgsqlTransaction = connection.BeginTransaction()
                    ' An empty list updates nothing but still commits and answers "T".
                    For Each dto As NormalValueResultEntryDTO In rows
                        ' The four key parts bind to @p0 to @p3 in both the check and the update
                        ' below, so their order must stay the same in both statements.
                        Dim key() As Object = {dto.BMC_SLNO, dto.BMC_CNT, dto.PD_CODE, dto.TSC_PDCODESUB}
                        ' for update of testresult locks the matched result row until the
                        ' transaction ends, so a concurrent update of that row waits between this
                        ' check and the update below. The inner join to procedure means a row
                        ' whose sub-procedure is missing counts as not found.
                        Dim current As DataTable = DataAccess.Query(connection, transaction, "select nvl(testresult.tsc_checked, 'N') as tsc_checked, procedure.pdc_desc from testresult " &
                                                                    "join procedure on procedure.pd_code = testresult.tsc_pdcodesub where bmc_slno = @p0 and bmc_cnt = @p1 and testresult.pd_code = @p2 and tsc_pdcodesub = @p3 for update of testresult", key)
                        ' The first missing row ends the loop, and the updates already made for
                        ' earlier rows go with the uncommitted transaction.
                        If current.Rows.Count = 0 Then Return "F"
                        ' A single verified row stops the whole batch; the answer is "C|" followed
                        ' by that test's pdc_desc.
                        If current.Rows(0)("tsc_checked") = "Y" Then Return "C|" & current.Rows(0)("pdc_desc")
                        ' A text-type ("C") test stores a NULL numeric result; for others the
                        ' result, normal bounds and panic bounds go through CDec, and any value it
                        ' can't convert throws and leaves the batch uncommitted. An empty normtype
                        ' keeps the stored one, and empty technician, method, checked flag,
                        ' checker, provisional user and equipment codes are stored as NULL. A
                        ' panic date of Date.MinValue is stored as NULL. Each interpretation is
                        ' overwritten only when its flag is "Y", else the stored text stays.
                        DataAccess.Execute(connection, transaction, "update testresult set tsn_result = @p4, tsc_result = @p5, tsc_normtype = coalesce(nullif(@p6, ''), tsc_normtype), tsc_units = @p7, " &
                            "tsn_from_norm = @p8, tsn_to_norm = @p9, tsc_normal = @p10, panic_from = @p11, panic_to = @p12, tsc_panic = @p13, tsc_abnormal = @p14, tsd_panicinfodate = @p15, " &
                            "tsc_panictowhom = @p16, tsc_resultsymbol = @p17, lt_code = nullif(@p18, ''), tsd_entdate = @p19, tm_code = nullif(@p20, ''), tsc_dfltmthd = @p21, testremarks = @p22, " &
                            "tsc_advice = @p23, tsc_resulthide = @p24, tsc_prepuscode = @p25, tsc_testgroupremark = @p26, tsc_interpretation = @p27, tsc_checked = nullif(@p28, ''), " &
                            "tsc_chekuscode = nullif(@p29, ''), tsc_provresult_uscode = nullif(@p30, ''), tsc_entered = @p31, eq_code = nullif(@p32, ''), " &
                            "tsc_interepretation = case when @p33 = 'Y' then @p34 else tsc_interepretation end, tsc_groupinterpretation = case when @p35 = 'Y' then @p36 else tsc_groupinterpretation end " &
                            "where bmc_slno = @p0 and bmc_cnt = @p1 and pd_code = @p2 and tsc_pdcodesub = @p3",
                            dto.BMC_SLNO, dto.BMC_CNT, dto.PD_CODE, dto.TSC_PDCODESUB, If(dto.TSC_NORMTYPE = "C", Nothing, CObj(CDec(dto.TSN_RESULT))), dto.TSC_RESULT, dto.TSC_NORMTYPE, dto.TSC_UNITS,
                            CDec(dto.TSN_FROM_NORM), CDec(dto.TSN_TO_NORM), dto.TSC_NORMAL, CDec(dto.PANIC_FROM), CDec(dto.PANIC_TO), dto.TSC_PANIC, dto.TSC_ABNORMAL,
                            If(dto.TSD_PANICINFODATE = Date.MinValue, Nothing, CObj(dto.TSD_PANICINFODATE)), dto.TSC_PANICTOWHOM, dto.TSC_RESULTSYMBOL, dto.LT_CODE, dto.TSD_ENTDATE, dto.TM_CODE,
                            dto.Defaultmethod, dto.TESTREMARKS, dto.TSC_ADVICE, dto.TSC_RESULTHIDE, dto.TSC_PREPUSCODE, dto.TSC_TESTGROUPREMARK, dto.TSC_INTERPRETATION, If(dto.tsc_checked, ""),
                            If(dto.tsc_chekuscode, ""), If(dto.tsc_provresult_uscode, ""), dto.TSC_ENTERED, dto.EQ_CODE,
                            dto.ProIntrpretation, dto.SProcedureInterpretation, dto.ProGroupIntrpretation, dto.SProcedureGroupInterpretation)
                        ' When the entry is marked as the default method, that method becomes the
                        ' test's only default: its row gets 'Y', now() and the user, and any
                        ' method that held 'Y' is set to 'N'. The where clause touches only those
                        ' two kinds of row, and a former default keeps its date and user.
                        If dto.Defaultmethod AndAlso dto.TM_CODE.Length > 0 Then
                            DataAccess.Execute(connection, transaction, "update labmethod set tsc_default = case when tm_code = @p1 then 'Y' else 'N' end, " &
                                               "tsd_defaultdate = case when tm_code = @p1 then now() else tsd_defaultdate end, us_code = case when tm_code = @p1 then @p2 else us_code end " &
                                               "where pd_code = @p0 and (tm_code = @p1 or tsc_default = 'Y')", dto.TSC_PDCODESUB, dto.TM_CODE, dto.UserCode)
                        End If
                    Next
                    ' Commit is reached only when every row passed both checks and was updated;
                    ' the rows are written in list order.
                    transaction.Commit()
                    Return "T"
                End Using
            End Using
        End Function

        ''' <summary>Equipment whose name holds the filter.</summary>
        Public Function GetLabEquipments(ByVal filter As String) As DataTable
            ' Case-insensitive substring match on the name; an empty filter lists all equipment,
            ' while Nothing becomes NULL and lists none.
            Return DataAccess.Query("select eq_code as ""EQ_CODE"", eq_name as ""EQ_NAME"" from equipment where eq_name ilike '%' || @p0 || '%' order by eq_name", filter)
        End Function

        ''' <summary>The patient, the test and its remarks on the bill.</summary>
        Public Function GetProcedureremarks(ByVal bmcSlno As String, ByVal ptNo As String, ByVal pdCode As String) As DataTable
            ' Remarks entered on the result come first, else the procedure's default result
            ' remark; limit 1 returns a single row even when the bill holds the sub-test more than
            ' once.
            Return DataAccess.Query("select patient.ptc_name as ""PATIENT"", procedure.pdc_desc as ""TEST"", coalesce(testresult.testremarks, procedure.pdc_resultremark) as ""REMARKS"" " &
                                    "from testresult join billmast on billmast.bmc_slno = testresult.bmc_slno join patient on patient.pt_no = billmast.pt_no " &
                                    "join procedure on procedure.pd_code = testresult.tsc_pdcodesub where testresult.bmc_slno = @p0 and billmast.pt_no = @p1 and testresult.tsc_pdcodesub = @p2 limit 1",
                                    bmcSlno, ptNo, pdCode)
        End Function

    End Class

End Namespace
