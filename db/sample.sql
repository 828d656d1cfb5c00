-- A small data set with which every job of the print home can be tried. Bill dates are
-- relative to the day the file is loaded. Sign in as LABADMIN (every right) or LABTECH (none),
-- hospital MH01, counter C01, lab outlet LB01.

INSERT INTO hospitals VALUES
    ('MH01', 'Main Hospital', 'MAIN'),
    ('MH02', 'City Clinic', 'CITY');

INSERT INTO users VALUES
    ('LABADMIN', 'Lab Admin'),
    ('LABTECH', 'Lab Technician');

INSERT INTO user_rights (us_code, cmenu_module, cmenu_uniqueid) VALUES
    ('LABADMIN', 'LR', 'RESULT_PRINT_IP'),
    ('LABADMIN', 'LR', 'RESULT_PRINT_OP'),
    ('LABADMIN', 'LR', 'DUPLICATE_RESULT_PRINT'),
    ('LABADMIN', 'LR', 'ALLOW_VVIP_LABRESULT'),
    ('LABADMIN', 'LR', 'ALLOW_PROVI_RESULT_PRNT'),
    ('LABADMIN', 'LR', 'ALLOW_TO_VIEW_HIDDEN_RESU'),
    ('LABADMIN', 'LR', 'ALLOW_TO_VIEW_UNVERIFIED_RESULT_IN_PRINT_HOME');

INSERT INTO procedure_groups VALUES
    ('01', 'BIOCHEMISTRY', 1, 'LR'),
    ('02', 'HAEMATOLOGY', 2, 'LR'),
    ('03', 'MICROBIOLOGY', 3, 'LR');

INSERT INTO user_procedure_groups VALUES
    ('LABADMIN', '01'), ('LABADMIN', '02'), ('LABADMIN', '03'),
    ('LABTECH', '01'), ('LABTECH', '02');

INSERT INTO procedures (pd_code, pdc_desc, pg_code, pdc_nabl, pdc_reptype, pdn_order) VALUES
    ('GLU', 'Glucose Fasting', '01', 'Y', 'N', 1),
    ('UREA', 'Blood Urea', '01', 'Y', 'N', 2),
    ('LIPID', 'Lipid Profile', '01', 'Y', 'N', 3),
    ('CHOL', 'Total Cholesterol', '01', 'Y', 'N', 4),
    ('TG', 'Triglycerides', '01', 'N', 'N', 5),
    ('TSH', 'Thyroid Stimulating Hormone', '01', 'N', 'I', 6),
    ('HB', 'Haemoglobin', '02', 'Y', 'N', 1),
    ('ESR', 'ESR', '02', 'N', 'N', 2),
    ('CULT', 'Urine Culture', '03', 'N', 'X', 1);

INSERT INTO lab_parameters (mh_code, counter_code, resltdel_inresltprint, call_mode, call_patient,
                            outside_result_entry, digital_bill, enable_srvceno_search, back_days) VALUES
    ('MH01', NULL, 'N', 'TV', 'Y', 'N', 'Y', 'Y', 7),
    ('MH02', NULL, 'N', 'TV', 'N', 'N', 'N', 'N', 3);

INSERT INTO patients (pt_no, ptc_name, ptc_pttype, ptc_mlc, ptc_servno) VALUES
    ('0000001001', 'ARUN KUMAR', 'NR', 'N', ''),
    ('0000001002', 'BEENA THOMAS', 'VI', 'N', ''),
    ('0000001003', 'CHANDRAN PILLAI', 'NR', 'Y', ''),
    ('0000001004', 'DEEPA MENON', 'VV', 'N', 'SRV4411'),
    ('0000001005', 'ELDHO JOSEPH', 'NR', 'N', '');

INSERT INTO bills (bmc_slno, bm_no, bmd_date, pt_no, mh_code, bmc_ipop, bmc_ptcode, ip_no, bmc_mobileno, bmc_email) VALUES
    (101, '000101', date_trunc('hour', now()) - interval '1 day',  '0000001001', 'MH01', 'O', 'GEN', '', '9847000001', 'arun.kumar@example.com'),
    (102, '000102', date_trunc('hour', now()) - interval '2 days', '0000001002', 'MH01', 'I', 'INS', '2100034', '9847000002', 'beena.thomas@invalid'),
    (103, '000103', date_trunc('hour', now()) - interval '1 day',  '0000001003', 'MH01', 'O', 'GEN', '', '9847000003', NULL),
    (104, '000104', date_trunc('hour', now()) - interval '3 days', '0000001004', 'MH02', 'I', 'GEN', '2100051', '9847000004', 'deepa.menon@example.com'),
    (105, '000105', date_trunc('hour', now()) - interval '20 days', '0000001001', 'MH01', 'O', 'GEN', '', '9847000001', 'arun.kumar@example.com'),
    (106, '000106', date_trunc('hour', now()) - interval '1 day',  '0000001005', 'MH02', 'O', 'GEN', '', '9847000005', NULL);

INSERT INTO bill_tests (bmc_slno, bmc_cnt, pd_code, tsc_pdcodesub, tsc_main_pdcodesub, smc_slno, tgn_no, tsc_laboutlet, tsc_frlaboutlet,
                        tsc_urgent, tsc_entered, tsc_checked, tsc_verifydate, tsc_printed, tsc_resulthide, tsc_normtype, tsc_result, tsn_result,
                        tsc_testoutside, tsc_testoutsideremarks, bdc_docattached) VALUES
    -- An out-patient bill: two verified tests pending print and one printed, in two samples.
    (101, 1, 'GLU', 'GLU', 'GLU', '10101', 1, 'LB01', 'LB01', 'L', 'Y', 'Y', now() - interval '20 hours', 'N', 'N', 'N', NULL, 92, 'N', NULL, 'N'),
    (101, 2, 'UREA', 'UREA', 'UREA', '10101', 2, 'LB01', 'LB01', 'L', 'Y', 'Y', now() - interval '20 hours', 'N', 'N', 'N', NULL, 28, 'N', NULL, 'N'),
    (101, 3, 'HB', 'HB', 'HB', '10102', 3, 'LB01', 'LB01', 'L', 'Y', 'Y', now() - interval '20 hours', 'Y', 'N', 'N', NULL, 13.5, 'N', NULL, 'N'),
    -- A VIP in-patient's urgent bill: a group test, verified, and an ESR not yet verified.
    (102, 1, 'CHOL', 'CHOL', 'LIPID', '10201', 1, 'LB01', 'LB01', 'H', 'Y', 'Y', now() - interval '40 hours', 'N', 'N', 'N', NULL, 182, 'N', NULL, 'N'),
    (102, 1, 'TG', 'TG', 'LIPID', '10201', 2, 'LB01', 'LB01', 'H', 'Y', 'Y', now() - interval '40 hours', 'N', 'N', 'N', NULL, 140, 'N', NULL, 'N'),
    (102, 2, 'ESR', 'ESR', 'ESR', '10202', 3, 'LB01', 'LB01', 'H', 'Y', 'N', NULL, 'N', 'N', 'N', NULL, 18, 'N', NULL, 'N'),
    -- An MLC patient: provisional, not entered, a hidden verified result and a blocked one.
    (103, 1, 'GLU', 'GLU', 'GLU', '10301', 1, 'LB01', 'LB01', 'L', 'Y', 'P', NULL, 'N', 'N', 'N', NULL, 210, 'N', NULL, 'N'),
    (103, 2, 'UREA', 'UREA', 'UREA', '10301', 2, 'LB01', 'LB01', 'L', 'N', 'N', NULL, 'N', 'N', 'N', NULL, NULL, 'N', NULL, 'N'),
    (103, 3, 'HB', 'HB', 'HB', '10301', 3, 'LB01', 'LB01', 'L', 'Y', 'Y', now() - interval '10 hours', 'N', 'Y', 'N', NULL, 9.8, 'N', NULL, 'N'),
    (103, 4, 'ESR', 'ESR', 'ESR', '10301', 4, 'LB01', 'LB01', 'L', 'Y', 'Y', now() - interval '10 hours', 'B', 'N', 'N', NULL, 35, 'N', NULL, 'N'),
    -- A VVIP in-patient of the other hospital: a text result and an outside test with its report,
    -- done by outlet LB02 for LB01.
    (104, 1, 'CULT', 'CULT', 'CULT', '10401', 1, 'LB01', 'LB01', 'L', 'Y', 'Y', now() - interval '60 hours', 'N', 'N', 'C', 'No growth after 48 hours', NULL, 'N', NULL, 'N'),
    (104, 2, 'TSH', 'TSH', 'TSH', '10401', 2, 'LB02', 'LB01', 'L', 'Y', 'Y', now() - interval '60 hours', 'N', 'N', 'N', NULL, 2.4, 'Y', 'Done at partner lab', 'Y'),
    -- Billed before the back-days, verified two days ago.
    (105, 1, 'GLU', 'GLU', 'GLU', '10501', 1, 'LB01', 'LB01', 'L', 'Y', 'Y', now() - interval '2 days', 'N', 'N', 'N', NULL, 101, 'N', NULL, 'N'),
    -- A test of the other lab outlet only.
    (106, 1, 'HB', 'HB', 'HB', '10601', 1, 'LB02', 'LB02', 'L', 'Y', 'Y', now() - interval '20 hours', 'N', 'N', 'N', NULL, 12.1, 'N', NULL, 'N');

INSERT INTO print_blocks VALUES (103, 4, 'ESR', 'ESR', 'Sample haemolysed, recollect', 'LABADMIN');

INSERT INTO patient_file_categories VALUES (1, 'OutsideReports', 'E');

INSERT INTO outside_attached_files VALUES (104, 2, 'TSH', 'TSH', 1, 'tsh_report.txt');

INSERT INTO hospital_settings VALUES ('/srv/scans', '', '', '/scans');

INSERT INTO mobile_app_settings VALUES ('http://127.0.0.1:8080/', 'http://127.0.0.1:8080/ChatbotGateway.ashx');

INSERT INTO display_rooms VALUES (1, 'MH01', 'Lab Waiting Hall');
