-- Sample data for a first run: a few departments, organs and follow-up data heads.

INSERT INTO department (dp_code, dpc_desc) VALUES
    ('GS', 'General Surgery'),
    ('ORTHO', 'Orthopaedics'),
    ('URO', 'Urology');

INSERT INTO organ (oc_code, orc_name) VALUES
    ('LIV', 'Liver'),
    ('KID', 'Kidney'),
    ('KNE', 'Knee');

INSERT INTO followup_datahead (tf_dp_code, tf_oc_code, tfc_datahead) VALUES
    ('GS', 'LIV', 'Wound healing'),
    ('GS', 'LIV', 'Liver function test'),
    ('GS', 'KID', 'Drain output'),
    ('ORTHO', 'KNE', 'Range of motion'),
    ('ORTHO', 'KNE', 'Pain score'),
    ('URO', 'KID', 'Serum creatinine'),
    ('URO', 'KID', 'Urine output');
