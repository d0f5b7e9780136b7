-- Schema of the Surgery Follow-Up Data View (PostgreSQL).

CREATE TABLE department (
    dp_code  varchar(20)  PRIMARY KEY,
    dpc_desc varchar(100) NOT NULL
);

CREATE TABLE organ (
    oc_code  varchar(20)  PRIMARY KEY,
    orc_name varchar(100) NOT NULL
);

-- The follow-up data heads defined for a department and an organ.
CREATE TABLE followup_datahead (
    tf_slno      serial       PRIMARY KEY,
    tf_dp_code   varchar(20)  NOT NULL REFERENCES department,
    tf_oc_code   varchar(20)  NOT NULL REFERENCES organ,
    tfc_datahead varchar(200) NOT NULL
);

-- The fixed columns: the keys are the IDs of the page's column buttons, the captions their values.
CREATE TABLE report_fixed_column (
    rf_key      varchar(40)  PRIMARY KEY,
    rfc_caption varchar(100) NOT NULL
);

INSERT INTO report_fixed_column (rf_key, rfc_caption) VALUES
    ('PATIENTID', 'Patient ID'),
    ('PATIENTNAME', 'Patient Name'),
    ('SURGERYNAME', 'Surgery'),
    ('SURGERYDATE', 'Surgery Date'),
    ('FOLLOWUPDATE', 'Follow-up Date'),
    ('SURGEONS', 'Surgeons'),
    ('CHIEFSURGEON', 'Chief Surgeon'),
    ('GUESTSURGEON', 'Guest Surgeon'),
    ('DIAGNOSIS', 'Diagnosis'),
    ('SURGERYTYPE', 'Surgery Type'),
    ('ANESTHESIATYPE', 'Anesthesia Type'),
    ('ANESTHESIOLOGISTS', 'Anesthesiologists'),
    ('FIRSTANESTHESIOLOGIST', 'First Anesthesiologist'),
    ('SECONDANESTHESIOLOGIST', 'Second Anesthesiologist');

CREATE TABLE report_template (
    tr_repno       serial       PRIMARY KEY,
    trc_reportname varchar(200) NOT NULL,
    trc_status     varchar(1)   NOT NULL DEFAULT 'Y'
);

-- A template's columns: type 'S' names a fixed column, type 'D' a data head.
CREATE TABLE report_template_column (
    trd_slno  serial  PRIMARY KEY,
    tr_repno  integer NOT NULL REFERENCES report_template ON DELETE CASCADE,
    trd_order integer NOT NULL,
    trd_type  varchar(1) NOT NULL CHECK (trd_type IN ('S', 'D')),
    rf_key    varchar(40) REFERENCES report_fixed_column,
    tf_slno   integer REFERENCES followup_datahead,
    CHECK ((trd_type = 'S' AND rf_key IS NOT NULL) OR (trd_type = 'D' AND tf_slno IS NOT NULL))
);
