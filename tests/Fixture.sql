-- Test patients PT1001..PT1020, each admitted to NS01 as IP1001..IP1020, so that each test has its own admission.
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 20)
INSERT INTO Patient SELECT 'PT' || (1000 + i), 'TEST PATIENT ' || i, 'F', 30, 2, 5 FROM n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 20)
INSERT INTO Admission SELECT 'IP' || (1000 + i), 'PT' || (1000 + i), '2026-12-01 08:00:00', 'NS01', 'Deluxe', 'R' || i,
    'B-' || i, 'BD' || i, 'SC1', 'RC1', '1' FROM n;
