-- Example data: one hospital (HO1) with a nursing station, two labs, containers, doctors, procedures,
-- a template, an admitted and a casualty patient, two users, and a pending microbiology request.
INSERT INTO Lab VALUES ('LAB1', 'Central Laboratory', 'HO1'), ('LAB2', 'Radiology Lab', 'HO1');
INSERT INTO NurseStation VALUES ('NS01', 'General Ward', 'LAB1', 1, 1);
INSERT INTO CACounter VALUES ('CA01', 'HO1', 'CAS1');
INSERT INTO ModuleSetting VALUES ('', 1, NULL), ('CA', 1, NULL), ('ER', 1, 'ER01');
INSERT INTO Container VALUES ('C001', 'Plain Tube', NULL), ('C002', 'EDTA Tube', 'Purple');
INSERT INTO Doctor VALUES ('D001', 'Dr. Asha Menon'), ('D002', 'Dr. Ravi Kumar');
INSERT INTO Procedures VALUES
    ('P001', 'Complete Blood Count', 'CBC', 'L', 'N', 'LAB1', 250, 'C002', 'N'),
    ('P002', 'Blood Culture', 'BCUL', 'L', 'M', 'LAB1', 600, 'C001', 'L'),
    ('P003', 'Tissue Biopsy', 'BIOP', 'L', 'H', 'LAB1', 1200, 'C001', 'D'),
    ('P004', 'Chest X-Ray', 'CXR', 'R', 'N', 'LAB2', 400, NULL, ''),
    ('P005', 'Serum Creatinine', 'CREAT', 'L', 'N', 'LAB1', 180, 'C001', 'N');
INSERT INTO DoctorFavourite VALUES ('D001', 'P001'), ('D001', 'P005');
INSERT INTO ProcTemplate VALUES ('T01', 'Fever Panel');
INSERT INTO ProcTemplateItem VALUES ('T01', 'P001', 1), ('T01', 'P005', 2);
INSERT INTO Patient VALUES ('PT0001', 'JOHN SMITH', 'M', 45, 0, 0), ('PT0002', 'MARY JOSEPH', 'F', 30, 0, 0);
INSERT INTO Admission VALUES ('IP0001', 'PT0001', '2026-12-10 09:30:00', 'NS01', 'General', '101', 'B-101', 'BD101',
    'SC1', 'RC1', '1');
INSERT INTO AppUser VALUES ('nurse1', 'Nurse One', 'HO1'), ('nurse2', 'Nurse Two', 'HO1');
INSERT INTO UserRight VALUES ('nurse1', 'NS', 'PROCNCLAUTH');
INSERT INTO SpecimenRequest (KIND, PT_NO, IP_NO, PD_CODE, DO_CODE, PR_SLNO) VALUES ('M', 'PT0001', 'IP0001', 'P002', 'D001', NULL);
