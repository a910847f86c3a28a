-- Sample data: two hospitals, a few patients, visits from 2 to 5 November 2026.
INSERT INTO mst_hospital VALUES
    ('H01', 'City General Hospital', 'Y'),
    ('H02', 'Riverside Clinic', 'N');

INSERT INTO mst_doctor VALUES
    ('D01', 'Dr. Anita Rao'),
    ('D02', 'Dr. Vikram Shah'),
    ('D03', 'Dr. Meera Nair');

INSERT INTO mst_user VALUES
    ('U01', 'reception1'),
    ('U02', 'frontdesk2');

INSERT INTO patient VALUES
    ('P1001', 'Ravi Kumar', '9876543210', 'ravi.kumar@example.com', '2025-01-10 10:00', 'M', '1980-04-12', 'N'),
    ('P1002', 'Lakshmi Devi', '9123456780', 'lakshmi@example.com', '2026-02-14 09:00', 'F', '1992-09-03', 'Y'),
    ('P1003', 'Baby of Sunita', '9000012345', NULL, current_date - 160, NULL, current_date - interval '5 months 12 days', 'N');

INSERT INTO op_visit VALUES
    ('V0001', 'P1001', 'H01', 'D01', 'U01', '2026-11-02 09:30', '2026-11-02 09:25', 300, 'BK101', 'RC5001'),
    ('V0002', 'P1001', 'H01', 'D02', 'U02', '2026-11-03 10:15', '2026-11-03 10:10', 250, NULL, 'RC5002'),
    ('V0003', 'P1001', 'H01', 'D01', 'U01', '2026-11-04 23:30', '2026-11-04 23:20', 300, NULL, NULL),
    ('V0004', 'P1001', 'H01', 'D03', 'U02', '2026-11-05 08:00', '2026-11-05 07:50', 400, NULL, 'RC5003'),
    ('V0005', 'P1001', 'H02', 'D02', 'U01', '2026-11-03 11:00', '2026-11-03 10:55', 200, NULL, 'RC6001'),
    ('V0006', 'P1002', 'H02', 'D03', 'U01', '2026-11-04 12:00', '2026-11-04 11:45', 350, 'BK201', 'RC6002'),
    ('V0007', 'P1002', 'H01', 'D02', 'U02', '2026-11-04 16:00', '2026-11-04 15:55', 250, NULL, 'RC5004'),
    ('V0008', 'P1003', 'H01', 'D01', 'U01', '2026-11-05 09:00', '2026-11-05 08:55', 150, NULL, NULL);
