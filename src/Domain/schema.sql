-- The lab result-entry database: the tables and columns that the page's SQL names.
create or replace function nvl(text, text) returns text language sql immutable as 'select coalesce($1, $2)';

create table hospital (ho_code varchar(10) primary key, hoc_name varchar(100) not null);
create table users (us_code varchar(20) primary key, usc_name varchar(100) not null);
create table usermenu (ho_code varchar(10) not null, us_code varchar(20) not null, cmenu_module varchar(10) not null,
    cmenu_type char(1) not null default 'S', cmenu_parent varchar(50), cmenu_uniqueid varchar(50) not null);
create table labparameter (ho_code varchar(10) not null, lb_code varchar(10) not null,
    lpc_shwpanicalert char(1) not null default 'N', lpc_worklistrequired char(1) not null default 'N',
    lpc_screquired char(1) not null default 'Y', lpc_allowmachineresult char(1) not null default 'N',
    lpc_outsideresultentry char(1) not null default 'N', lpc_showinterpretation char(1) not null default 'N',
    lpc_agerequired char(1) not null default 'Y', lpc_resultverification char(1) not null default 'Y',
    primary key (ho_code, lb_code));
create table labtechnician (lt_code varchar(10) primary key, ltc_desc varchar(100) not null, us_code varchar(20),
    ltc_status char(1) not null default 'Y');
create table labsymbol (lsc_symbol varchar(5) primary key);
create table proceduregroup (pg_code varchar(10) primary key, pgc_desc varchar(100), pgc_module varchar(10) not null);
create table usergroup (us_code varchar(20) not null, pg_code varchar(10) not null);
create table procedure (pd_code varchar(10) primary key, pdc_desc varchar(200) not null, pg_code varchar(10),
    pdc_unit varchar(20), pdc_viewinchecking varchar(1) not null default '', pdc_formula varchar(200),
    pdc_resultremark varchar(500), pdc_resultround char(1) not null default 'N', pdn_resultround integer not null default 0,
    pdc_interpretation char(1) not null default 'N', pdc_interpretation_multi char(1) not null default 'N',
    pdc_groupinterpretation char(1) not null default 'N', pdn_duration integer not null default 0);
create table doctor (do_code varchar(10) primary key, doc_name varchar(100) not null);
create table patient (pt_no varchar(20) primary key, sac_alias varchar(10), ptc_name varchar(100) not null,
    ptc_sex char(1) not null, ptn_yearage integer not null default 0, ptn_monthage integer not null default 0,
    ptn_dayage integer not null default 0);
create table billmast (bmc_slno varchar(20) primary key, bm_no varchar(20) not null, pt_no varchar(20) not null,
    do_code varchar(10), bmc_ipop char(1) default 'O', ip_no varchar(20), ttc_pttype varchar(2) not null default 'GN');
create table equipment (eq_code varchar(10) primary key, eq_name varchar(100) not null);
-- One row a test of a bill; the normal and panic bounds are those of the patient when the sample was taken.
create table testresult (ho_code varchar(10) not null, lb_code varchar(10) not null, bmc_slno varchar(20) not null,
    bmc_cnt varchar(5) not null, pd_code varchar(10) not null, tsc_main_pdcodesub varchar(10), tsc_pdcodesub varchar(10) not null,
    tsc_slno integer not null default 0, smc_slno varchar(20), bmd_coll timestamp, tsc_worklistno varchar(20),
    pdc_testreptype char(1) not null default 'N', tsc_normtype char(1) not null default 'N',
    tsn_result numeric, tsc_result varchar(25), tsc_units varchar(20), tsn_from_norm numeric, tsn_to_norm numeric,
    tsc_normal varchar(100), panic_from numeric, panic_to numeric, tsc_resultsymbol varchar(5), lt_code varchar(10),
    tsd_entdate timestamp, tm_code varchar(10), tsc_dfltmthd boolean not null default false, testremarks varchar(500),
    tsc_advice varchar(500), tsc_resulthide char(1) not null default 'N', tsc_checked char(1), tsc_chekuscode varchar(20),
    tsc_provresult_uscode varchar(20), tsc_prepuscode varchar(20), tsc_panic char(1) not null default 'N',
    tsc_abnormal char(1) not null default 'N', tsd_panicinfodate timestamp, tsc_panictowhom varchar(200),
    tsc_testgroupremark varchar(500), tsc_interpretation varchar(500), tsc_interepretation text, tsc_groupinterpretation text,
    tsc_entered char(1) not null default 'N', tsc_testoutside char(1) not null default 'N', tsc_printed char(1) not null default 'N',
    eq_code varchar(10), primary key (bmc_slno, bmc_cnt, pd_code, tsc_pdcodesub));
create table labmethod (pd_code varchar(10) not null, tm_code varchar(10) not null, tsc_method varchar(100) not null,
    tsc_status char(1) not null default 'Y', tsc_default char(1) not null default 'N', tsd_defaultdate timestamp,
    us_code varchar(20), primary key (pd_code, tm_code));
-- Age bands in days; agc_sex is M, F or G (either).
create table agecategory (ag_code varchar(10) primary key, agc_desc varchar(100) not null, agc_sex char(1) not null default 'G',
    agn_fromdays integer not null, agn_todays integer not null);
-- A test's ranges for an age band: tm_code null for the general range, else for that method.
create table normalrange (pd_code varchar(10) not null, ag_code varchar(10) not null, tm_code varchar(10),
    nrn_male_from numeric, nrn_male_to numeric, nrn_fema_from numeric, nrn_fema_to numeric,
    nrc_male varchar(100), nrc_female varchar(100), panic_male_from numeric, panic_male_to numeric,
    panic_female_from numeric, panic_female_to numeric);
-- A fixed-head test's answers, or an immunology test's ranges (nrc_val for a text answer, else the bounds),
-- with their status: N normal, A abnormal, P panic.
create table normalvaluelist (pd_code varchar(10) not null, nvl_slno integer not null default 0, nvl_desc varchar(100) not null,
    nrc_default char(1) not null default 'N', nrc_gender char(1) not null default 'G', nrc_val varchar(100),
    nrn_val_from numeric, nrn_val_to numeric, nrc_abpanstatus char(1) not null default 'N');
