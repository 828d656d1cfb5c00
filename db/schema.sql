-- Tables of the lab result print home. Loading this file drops and creates them all, so it
-- starts an empty database; db/sample.sql then fills it with the sample data set.

DROP TABLE IF EXISTS duplicate_print_log, result_deliveries, patient_calls, display_rooms,
    mobile_app_settings, hospital_settings, scan_locations, outside_attached_files,
    patient_file_categories, print_blocks, bill_tests, bills, patients, lab_parameters,
    procedures, user_procedure_groups, procedure_groups, user_rights, users, hospitals CASCADE;

CREATE TABLE hospitals (
    mh_code     varchar(10) PRIMARY KEY,
    mhc_desc    varchar(100) NOT NULL,
    mhc_alias   varchar(20) NOT NULL
);

CREATE TABLE users (
    us_code     varchar(20) PRIMARY KEY,
    usc_name    varchar(100) NOT NULL
);

-- The menu rights of a user in a module (LR = lab result), by their unique id.
CREATE TABLE user_rights (
    us_code         varchar(20) NOT NULL REFERENCES users,
    cmenu_module    varchar(10) NOT NULL,
    cmenu_uniqueid  varchar(60) NOT NULL,
    PRIMARY KEY (us_code, cmenu_module, cmenu_uniqueid)
);

CREATE TABLE procedure_groups (
    pg_code     varchar(10) PRIMARY KEY,
    pgc_desc    varchar(100) NOT NULL,
    pgn_order   integer NOT NULL DEFAULT 0,
    pgc_module  varchar(10) NOT NULL
);

CREATE TABLE user_procedure_groups (
    us_code     varchar(20) NOT NULL REFERENCES users,
    pg_code     varchar(10) NOT NULL REFERENCES procedure_groups,
    PRIMARY KEY (us_code, pg_code)
);

-- pdc_nabl: Y = NABL accredited. pdc_reptype: the report type (N, X, I and the like).
CREATE TABLE procedures (
    pd_code     varchar(20) PRIMARY KEY,
    pdc_desc    varchar(100) NOT NULL,
    pg_code     varchar(10) NOT NULL REFERENCES procedure_groups,
    pdc_nabl    varchar(1) NOT NULL DEFAULT 'N',
    pdc_reptype varchar(5) NOT NULL DEFAULT 'N',
    pdn_order   integer NOT NULL DEFAULT 0
);

-- One row for a hospital (counter_code NULL) and, where a counter differs, one for it.
CREATE TABLE lab_parameters (
    mh_code                 varchar(10) NOT NULL REFERENCES hospitals,
    counter_code            varchar(10),
    resltdel_inresltprint   varchar(1) NOT NULL DEFAULT 'N',
    call_mode               varchar(10) NOT NULL DEFAULT '',
    call_patient            varchar(1) NOT NULL DEFAULT 'N',
    outside_result_entry    varchar(1) NOT NULL DEFAULT 'N',
    digital_bill            varchar(1) NOT NULL DEFAULT 'N',
    enable_srvceno_search   varchar(1) NOT NULL DEFAULT 'N',
    back_days               integer NOT NULL DEFAULT 0,
    UNIQUE (mh_code, counter_code)
);

-- ptc_pttype: VV = VVIP, VI = VIP, NR = normal. ptc_mlc: Y = medico-legal case.
CREATE TABLE patients (
    pt_no       varchar(10) PRIMARY KEY,
    ptc_name    varchar(100) NOT NULL,
    ptc_pttype  varchar(2) NOT NULL DEFAULT 'NR',
    ptc_mlc     varchar(1) NOT NULL DEFAULT 'N',
    ptc_servno  varchar(20) NOT NULL DEFAULT ''
);

-- bmc_ipop: I = in-patient, O = out-patient. bmc_ptcode: the patient type of the bill.
CREATE TABLE bills (
    bmc_slno    integer PRIMARY KEY,
    bm_no       varchar(6) NOT NULL,
    bmd_date    timestamp NOT NULL,
    pt_no       varchar(10) NOT NULL REFERENCES patients,
    mh_code     varchar(10) NOT NULL REFERENCES hospitals,
    bmc_ipop    varchar(1) NOT NULL,
    bmc_ptcode  varchar(10) NOT NULL DEFAULT '',
    ip_no       varchar(10) NOT NULL DEFAULT '',
    bmc_mobileno varchar(15) NOT NULL DEFAULT '',
    bmc_email   varchar(100)
);

-- One result of a bill line (bmc_cnt). A test of a group test has the group's code in
-- tsc_main_pdcodesub; a test on its own has its own code there.
-- tsc_urgent: H = high priority, L = normal. tsc_entered: Y/J = entered, N = not entered.
-- tsc_checked: Y = verified, N = not verified, P = provisional, O = other.
-- tsc_printed: N = pending, Y = printed, B = print blocked. tsc_normtype: C = text result.
CREATE TABLE bill_tests (
    bmc_slno            integer NOT NULL REFERENCES bills,
    bmc_cnt             integer NOT NULL,
    pd_code             varchar(20) NOT NULL REFERENCES procedures,
    tsc_pdcodesub       varchar(20) NOT NULL,
    tsc_main_pdcodesub  varchar(20) NOT NULL,
    smc_slno            varchar(20),
    tgn_no              integer NOT NULL DEFAULT 0,
    tsc_laboutlet       varchar(10) NOT NULL,
    tsc_frlaboutlet     varchar(10) NOT NULL,
    tsc_urgent          varchar(1) NOT NULL DEFAULT 'L',
    tsc_entered         varchar(1) NOT NULL DEFAULT 'N',
    tsc_checked         varchar(1) NOT NULL DEFAULT 'N',
    tsc_verifydate      timestamp,
    tsc_printed         varchar(1) NOT NULL DEFAULT 'N',
    tsc_resulthide      varchar(1) NOT NULL DEFAULT 'N',
    tsc_normtype        varchar(1) NOT NULL DEFAULT 'N',
    tsc_result          text,
    tsn_result          numeric,
    tsc_testoutside     varchar(1) NOT NULL DEFAULT 'N',
    tsc_testoutsideremarks text,
    bdc_docattached     varchar(1) NOT NULL DEFAULT 'N',
    PRIMARY KEY (bmc_slno, bmc_cnt, pd_code, tsc_pdcodesub)
);

CREATE TABLE print_blocks (
    bmc_slno        integer NOT NULL,
    bmc_cnt         integer NOT NULL,
    pd_code         varchar(20) NOT NULL,
    tsc_pdcodesub   varchar(20) NOT NULL,
    rbc_reason      text,
    us_code         varchar(20) REFERENCES users
);

-- phy_type E: the category of reports attached from outside labs.
CREATE TABLE patient_file_categories (
    phy_slno    integer PRIMARY KEY,
    phy_desc    varchar(50) NOT NULL,
    phy_type    varchar(1) NOT NULL
);

CREATE TABLE outside_attached_files (
    bmc_slno        integer NOT NULL,
    bmc_cnt         integer NOT NULL,
    pd_code         varchar(20) NOT NULL,
    tsc_pdcodesub   varchar(20) NOT NULL,
    phy_slno        integer NOT NULL REFERENCES patient_file_categories,
    ftp_filename    varchar(200) NOT NULL
);

-- Where a patient's scanned files are kept, when it is not the hospital's own place.
CREATE TABLE scan_locations (
    pt_no               varchar(10) PRIMARY KEY REFERENCES patients,
    sfc_ftppath         varchar(200),
    sfc_ftppathusname   varchar(50),
    sfc_ftppathpwd      varchar(50),
    sfc_httppath        varchar(200)
);

CREATE TABLE hospital_settings (
    ftp_image_path  varchar(200) NOT NULL DEFAULT '',
    ftp_user_name   varchar(50) NOT NULL DEFAULT '',
    ftp_password    varchar(50) NOT NULL DEFAULT '',
    web_image_path  varchar(200) NOT NULL DEFAULT ''
);

CREATE TABLE mobile_app_settings (
    msc_hostipaddress   varchar(200) NOT NULL,
    msc_chatbotsendurl  varchar(200) NOT NULL
);

CREATE TABLE display_rooms (
    trn_slno    integer PRIMARY KEY,
    mh_code     varchar(10) NOT NULL REFERENCES hospitals,
    trc_desc    varchar(50) NOT NULL
);

-- A patient called to a display room's screen.
CREATE TABLE patient_calls (
    pt_no       varchar(10) NOT NULL,
    bmc_slno    integer NOT NULL,
    trn_slno    integer NOT NULL REFERENCES display_rooms,
    called_at   timestamp NOT NULL DEFAULT now()
);

CREATE TABLE result_deliveries (
    bmc_slno        integer NOT NULL,
    bmc_cnt         integer NOT NULL,
    pg_code         varchar(10) NOT NULL,
    pd_codesub      varchar(20) NOT NULL,
    pd_code         varchar(20) NOT NULL,
    delivered_by    varchar(20) NOT NULL,
    delivered_to    varchar(100) NOT NULL,
    delivered_time  timestamp NOT NULL,
    tsc_transmode   varchar(1) NOT NULL,
    tsc_type        varchar(10) NOT NULL
);

-- One row for each test printed again.
CREATE TABLE duplicate_print_log (
    bmc_slno        integer NOT NULL,
    bmc_cnt         integer NOT NULL,
    pd_code         varchar(20) NOT NULL,
    tsc_pdcodesub   varchar(20) NOT NULL,
    printed_at      timestamp NOT NULL DEFAULT now()
);
