-- Demo rows: every part of the page can be tried with them (the tests read them too).
INSERT INTO hospitalsettings VALUES ('../Img');

INSERT INTO doctor VALUES ('D01', 'ANITA RAO', 'MBBS, MD'), ('D02', 'VIKRAM SHAH', NULL);
INSERT INTO doctorsettings VALUES ('D01', 1), ('D02', 3);

INSERT INTO menugroup VALUES (1, 'Discharge Summary'), (2, 'Reports');
INSERT INTO menu VALUES
    (11, 1, 'Summary Entry', '../DischargeSummary/DSEntry.aspx', 'DS', 'E', 'PM'),
    (12, 1, 'Medication', '../DischargeSummary/DSMedication.aspx?Mode=E', 'DS', 'E', 'PM'),
    (21, 2, 'Lab Reports', '../Reports/exturl.aspx?pt=@pt_no&user=@usercode', 'DS', 'E', 'PM'),
    (22, 2, 'OP Notes', '../OP/Notes.aspx', 'OP', 'E', 'PM');
INSERT INTO usermenurights VALUES ('H1', 'U01', 11), ('H1', 'U01', 12), ('H1', 'U01', 21), ('H1', 'U01', 22);

INSERT INTO patient VALUES
    ('P1001', 'RAMESH KUMAR', 'M', 45, 3, 0, '9876543210', 'STAR HEALTH', '12 MG ROAD', 'INDIRANAGAR', NULL, 'BANGALORE', '560038',
     'DIABETIC, ON INSULIN', 'TEACHER', NULL, '1981-09-10'),
    ('P1002', 'LATHA MENON', 'F', 62, 0, 5, NULL, NULL, 'ROSE VILLA', NULL, NULL, 'KOCHI', NULL, NULL, NULL, 'P1002.png', '1964-12-10'),
    ('P1003', 'ARJUN DAS', 'M', 0, 7, 12, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL);
INSERT INTO ipadmission VALUES ('IP01', 'P1001', 'W1-04', '2026-12-01'), ('IP02', 'P1002', 'W2-11', '2026-12-10'),
    ('IP03', 'P1003', 'ICU-2', '2026-12-12');
INSERT INTO ipinsurancescheme VALUES ('IP01', 7, NULL, 'STAR GOLD PLAN'), ('IP02', NULL, 'SC9', 'STATE HEALTH SCHEME');

INSERT INTO patientallergy (pt_no, entrytype, genericname, medicineitem, algytype, otherallergy) VALUES
    ('P1001', 'D', 'AMOXICILLIN', 'MOXCLAV 625', NULL, NULL),
    ('P1001', 'D', 'ASPIRIN', NULL, NULL, NULL),
    ('P1001', 'X', NULL, NULL, 'FOOD', 'PEANUTS'),
    ('P1002', '', NULL, NULL, NULL, 'NKA');

INSERT INTO dsopenuser (pt_no, ipno, cvslno, usercode) VALUES ('P1001', 'IP01', '1', 'U01'), ('P1001', 'IP01', '1', 'U02');
