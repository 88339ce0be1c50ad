-- The tables of the EMR database that the Package Approval Status page reads and writes.
-- Patient numbers are stored as 10 digits, padded with zeros.

CREATE TABLE doctor (
    docode      varchar(10) PRIMARY KEY,
    docname     varchar(100) NOT NULL,
    speciality  varchar(100) NOT NULL DEFAULT ''
);

CREATE TABLE patient (
    pt_no         varchar(10) PRIMARY KEY,
    patient_name  varchar(100) NOT NULL,
    birth_date    date,
    gender        varchar(10),
    sfc_httppath  varchar(200)          -- where the patient's scanned documents are kept
);

CREATE TABLE package (
    pkcode   varchar(10) PRIMARY KEY,
    pkgdesc  varchar(200) NOT NULL
);

CREATE TABLE procedure (
    pdc_code  varchar(10) PRIMARY KEY,
    pdc_desc  varchar(200) NOT NULL
);

-- A package billed to a patient by a doctor, and the approval of each of its procedures:
-- approved where the bill status is Y and the package status U.
CREATE TABLE bill_package (
    bmc_slno  varchar(20) NOT NULL,
    pkcode    varchar(10) NOT NULL REFERENCES package,
    pt_no     varchar(10) NOT NULL REFERENCES patient,
    docode    varchar(10) NOT NULL REFERENCES doctor,
    billdate  date NOT NULL,
    PRIMARY KEY (bmc_slno, pkcode)
);

CREATE TABLE bill_package_procedure (
    bmc_slno           varchar(20) NOT NULL,
    pkcode             varchar(10) NOT NULL,
    pdc_code           varchar(10) NOT NULL REFERENCES procedure,
    appr_date          date,
    apprval_bill_stat  char(1),
    apprvl_pkg_status  char(1),
    PRIMARY KEY (bmc_slno, pkcode, pdc_code),
    FOREIGN KEY (bmc_slno, pkcode) REFERENCES bill_package
);

-- An insurance approval request, and each procedure's status: Y approved, N pending, R rejected.
CREATE TABLE insurance_request (
    inc_slno       serial PRIMARY KEY,
    pt_no          varchar(10) NOT NULL REFERENCES patient,
    docode         varchar(10) NOT NULL REFERENCES doctor,
    ins_date       date NOT NULL,
    ins_priority   varchar(20),
    approval_file  varchar(200)         -- the file name under the patient's ProcedureRequest folder
);

CREATE TABLE insurance_request_procedure (
    inc_slno      integer NOT NULL REFERENCES insurance_request,
    pro_code      varchar(10) NOT NULL REFERENCES procedure,
    ins_marked    char(1) NOT NULL DEFAULT 'N',
    approval_rem  varchar(500),
    PRIMARY KEY (inc_slno, pro_code)
);

-- The doctor's view and inform remarks on lab and radiology results.
CREATE TABLE lab_result (
    bill_serial     varchar(20) NOT NULL,
    bmc_count       varchar(10) NOT NULL,
    pro_code        varchar(10) NOT NULL,
    pro_code_sub    varchar(10) NOT NULL,
    view_flag       varchar(5),
    view_remarks    varchar(500),
    inform_flag     varchar(5),
    inform_remarks  varchar(500),
    PRIMARY KEY (bill_serial, bmc_count, pro_code, pro_code_sub)
);

CREATE TABLE radiology_result (
    scan_no         varchar(20) PRIMARY KEY,
    view_flag       varchar(5),
    view_remarks    varchar(500),
    inform_flag     varchar(5),
    inform_remarks  varchar(500)
);

CREATE TABLE op_consult (
    visit_no  varchar(20) NOT NULL,
    pt_no     varchar(10) NOT NULL REFERENCES patient,
    docode    varchar(10) NOT NULL REFERENCES doctor,
    closed    boolean NOT NULL DEFAULT false,
    PRIMARY KEY (visit_no, pt_no, docode)
);

-- One row: the web address that scanned documents are served under.
CREATE TABLE hospital_settings (
    web_image_path  varchar(200) NOT NULL
);
INSERT INTO hospital_settings (web_image_path) VALUES ('/');
