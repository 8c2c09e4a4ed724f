insert into hospital values ('H1','Zed Hospital');
insert into users values ('U1','Asha Nair');
insert into usermenu (ho_code,us_code,cmenu_module,cmenu_type,cmenu_uniqueid) values ('H1','U1','LR','S','ALLOW_LABTECH_CHANGE'),('H1','U1','LR','S','ALLOW_EDIT_RESULT_ENTRY_TIME'),('H1','U1','LR','S','TEST_RESULT_SEARCH'),('H1','U1','LR','S','ALLOW_INTERPRETATION_EDIT'),('H1','U1','LR','S','DEFAULTMETHOD_NORMALVALUE');
insert into labparameter (ho_code,lb_code,lpc_showinterpretation) values ('H1','L1','Y');
insert into labtechnician values ('T1','Ravi Kumar','U1','Y'),('T2','Meera Das',null,'Y');
insert into labsymbol values ('+'),('-');
insert into proceduregroup values ('BIO','Biochemistry','LR');
insert into usergroup values ('U1','BIO');
insert into procedure (pd_code,pdc_desc,pg_code,pdc_unit,pdn_duration,pdc_interpretation_multi) values ('GLU','Glucose','BIO','mg/dL',60,'Y'),('CRP','C Reactive Protein','BIO','mg/L',60,'N'),('URC','Urine Colour','BIO',null,60,'N');
insert into doctor values ('D1','Dr. Joseph');
insert into patient values ('P1','Mr','John Mathew','M',45,0,0);
insert into billmast values ('B1','BN-1001','P1','D1','O',null,'GN');
insert into testresult (ho_code,lb_code,bmc_slno,bmc_cnt,pd_code,tsc_main_pdcodesub,tsc_pdcodesub,tsc_slno,smc_slno,bmd_coll,pdc_testreptype,tsc_normtype,tsc_units,tsn_from_norm,tsn_to_norm,panic_from,panic_to)
 values ('H1','L1','B1','1','GLU',null,'GLU',1,'S1', now() - interval '2 hours','N','N','mg/dL',70,110,40,400),
        ('H1','L1','B1','1','CRP',null,'CRP',2,'S1', now() - interval '2 hours','I','N','mg/L',null,null,null,null),
        ('H1','L1','B1','1','URC',null,'URC',3,'S1', now() - interval '2 hours','X','C',null,null,null,null,null);
insert into labmethod values ('GLU','M1','Hexokinase','Y','Y',null,null),('GLU','M2','GOD-POD','Y','N',null,null);
insert into agecategory values ('A1','Adult','G',6570,36500);
insert into normalrange (pd_code,ag_code,tm_code,nrn_male_from,nrn_male_to,nrn_fema_from,nrn_fema_to,panic_male_from,panic_male_to,panic_female_from,panic_female_to) values ('GLU','A1',null,70,110,70,110,40,400,40,400),('GLU','A1','M2',75,115,75,115,45,450,45,450);
insert into normalvaluelist (pd_code,nvl_slno,nvl_desc,nrc_default,nrc_gender,nrc_val,nrn_val_from,nrn_val_to,nrc_abpanstatus) values ('URC',1,'Yellow','Y','G',null,null,null,'N'),('URC',2,'Red','N','G',null,null,null,'P'),('CRP',1,'Negative','N','G',null,0,6,'N'),('CRP',2,'Positive','N','G',null,6.001,100,'A'),('CRP',3,'Very high','N','G',null,100.001,null,'P');
insert into equipment values ('E1','Centrifuge'),('E2','Analyzer');
-- A panel (LFT) whose two tests take a group interpretation.
insert into procedure (pd_code,pdc_desc,pg_code,pdc_unit,pdc_groupinterpretation) values ('LFT','Liver Function Test','BIO',null,'Y'),('SGOT','Sgot','BIO','U/L','N'),('SGPT','Sgpt','BIO','U/L','N');
insert into testresult (ho_code,lb_code,bmc_slno,bmc_cnt,pd_code,tsc_main_pdcodesub,tsc_pdcodesub,tsc_slno,smc_slno,bmd_coll,pdc_testreptype,tsc_normtype,tsc_units,tsn_from_norm,tsn_to_norm)
 values ('H1','L1','B1','1','LFT','LFT','SGOT',4,'S1', now() - interval '2 hours','N','N','U/L',5,40),
        ('H1','L1','B1','1','LFT','LFT','SGPT',5,'S1', now() - interval '2 hours','N','N','U/L',7,56);
insert into normalrange (pd_code,ag_code,tm_code,nrn_male_from,nrn_male_to,nrn_fema_from,nrn_fema_to,panic_male_from,panic_male_to,panic_female_from,panic_female_to) values ('GLU','A1','M1',72,112,72,112,42,420,42,420);
-- Bill B2: entered results, one hidden and one blocked from print.
insert into patient values ('P2','Mrs','Lata Menon','F',30,0,0);
insert into billmast values ('B2','BN-1002','P2','D1','I','IP-7','VI');
insert into testresult (ho_code,lb_code,bmc_slno,bmc_cnt,pd_code,tsc_pdcodesub,tsc_slno,smc_slno,bmd_coll,pdc_testreptype,tsc_normtype,tsn_result,tsc_units,lt_code,tsd_entdate,tsc_entered,tsc_resulthide,tsc_printed)
 values ('H1','L1','B2','1','GLU','GLU',1,'S2', now() - interval '3 hours','N','N',120,'mg/dL','T1', now() - interval '1 hour','Y','Y','N'),
        ('H1','L1','B2','1','CRP','CRP',2,'S2', now() - interval '3 hours','I','N',3,'mg/L','T1', now() - interval '1 hour','Y','N','B');
-- The first patient's earlier glucose result.
insert into billmast values ('B0','BN-0900','P1','D1','O',null,'GN');
insert into testresult (ho_code,lb_code,bmc_slno,bmc_cnt,pd_code,tsc_pdcodesub,tsc_slno,pdc_testreptype,tsc_normtype,tsn_result,tsc_units,tsn_from_norm,tsn_to_norm,tsd_entdate,tsc_entered,tsc_checked)
 values ('H1','L1','B0','1','GLU','GLU',1,'N','N',88,'mg/dL',70,110,'2026-01-05 09:30:00','Y','Y');
