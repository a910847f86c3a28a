-- Out-patient tables read by the patient-wise visit search.
CREATE TABLE mst_hospital (
    mhc_code        varchar(10) PRIMARY KEY,
    mhc_name        varchar(100) NOT NULL,
    mhc_digitalbill char(1) NOT NULL DEFAULT 'N'   -- 'Y' where the hospital issues digital bills
);

CREATE TABLE mst_doctor (
    doc_code varchar(10) PRIMARY KEY,
    doc_name varchar(100) NOT NULL
);

CREATE TABLE mst_user (
    usc_code  varchar(10) PRIMARY KEY,
    usc_alias varchar(50) NOT NULL
);

CREATE TABLE patient (
    pt_no      varchar(20) PRIMARY KEY,            -- stored trimmed and upper-case
    ptc_ptname varchar(100) NOT NULL,
    ptc_mobile varchar(20),
    ptc_email  varchar(100),
    ptd_date   timestamp NOT NULL,                 -- registration date
    ptc_sex    char(1),                            -- 'M', 'F' or not recorded
    ptd_dob    date NOT NULL,
    ptc_mlc    char(1) NOT NULL DEFAULT 'N'        -- 'Y' for a medico-legal case
);

CREATE TABLE op_visit (
    vsc_slno    varchar(20) PRIMARY KEY,
    pt_no       varchar(20) NOT NULL REFERENCES patient,
    mhc_code    varchar(10) NOT NULL REFERENCES mst_hospital,
    doc_code    varchar(10) NOT NULL REFERENCES mst_doctor,
    usc_code    varchar(10) REFERENCES mst_user,   -- who registered the visit
    vsd_date    timestamp NOT NULL,
    vsd_entered timestamp NOT NULL,
    vsc_fees    numeric(10, 2) NOT NULL,
    bk_slno     varchar(20),                       -- appointment booking, when the visit came from one
    rpc_slno    varchar(20)                        -- bill receipt, when there is one
);
