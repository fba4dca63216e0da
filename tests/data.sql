-- The tests' own data: it replaces whatever the tables hold.
TRUNCATE diet_assessment, op_visit, diet_admission, doctor, hospital;
INSERT INTO hospital VALUES (1, 'City Hospital'), (2, 'North Clinic');
INSERT INTO doctor VALUES ('D1', 'Dr. Rao', true, 'Consultant: '), ('D2', 'Dr. Mehta', false, '');
INSERT INTO diet_admission VALUES ('IP1', 'P1', '2026-03-01', 'D1', 1), ('IP2', 'P1', '2026-05-10', 'D2', 1),
    ('IP3', 'P2', NULL, NULL, NULL);
INSERT INTO op_visit VALUES ('V1', 'P1', '2026-02-01', 'D1', 1), ('V2', 'P1', '2026-04-01', 'D2', 1);
INSERT INTO diet_assessment (pt_no, opip, visit_ip_no, assessed_on, item, item_value) VALUES
    ('P1', 'IP', 'IP1', '2026-03-02', 'Weight', '62 kg'),
    ('P1', 'IP', 'IP1', '2026-03-01', 'Diet', 'Soft <b>'),
    ('P1', 'IP', 'IP2', '2026-05-10', 'Diet', 'Renal'),
    ('P1', 'OP', 'V1', '2026-02-01', 'Diet', 'Diabetic');
