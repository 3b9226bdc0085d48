-- Test data; the tests load it, and it serves the README's example URLs. It empties the tables first.
TRUNCATE hospitalsettings, patient, doctor, scheme, visit, pharmacybill, menugroup, menu, usermenuright, mandatorychecklist, checklistrecord;
INSERT INTO hospitalsettings VALUES ('../Img');
INSERT INTO patient VALUES
  ('P1', 'JOHN SMITH', '1980-05-06', 'M', 45, 3, 0, '9876543210', 'STAR HEALTH', '12 MG ROAD', 'NEAR CITY PARK', 'BANGALORE', 'KARNATAKA', '560001', 'CLERK', 'p1.jpg'),
  ('P2', 'MARY JONES', NULL, 'F', 30, 0, 5, NULL, NULL, 'HILL STREET', NULL, NULL, NULL, NULL, NULL, NULL);
INSERT INTO doctor VALUES ('D1', 'Dr.', 'A Rao', 'MD');
INSERT INTO scheme VALUES ('S1', 'STATE HEALTH SCHEME');
INSERT INTO visit VALUES ('V1', 'P1', 'INS1', NULL, true), ('V3', 'P2', NULL, 'S1', false);
INSERT INTO pharmacybill VALUES ('PB9', 'RAVI KUMAR', 'M', 30, 2, 0, '9000000001', 'LANE 4', 'OLD TOWN');
INSERT INTO menugroup VALUES (2, 'Orders'), (1, 'Consultation');
INSERT INTO menu VALUES
  (4, 1, 'Diagnosis', 'Diagnosis.aspx?Mode=1', 'IN', 'D', 'DL'),
  (3, 1, 'Complaints', 'Complaints.aspx', 'IN', 'D', 'DL'),
  (2, 2, 'Lab Report', 'Report.aspx?exturl=1&vd=@visitdate&pt=@pt_no&dc=@docode&vn=@visitno&uc=@usercode&un=@username&ho=@HoCode', 'IN', 'D', 'DL'),
  (1, 2, 'Prescription', 'Prescription.aspx', 'IN', 'D', 'DL'),
  (5, 1, 'Billing', 'Billing.aspx', 'IN', 'D', 'BL');
INSERT INTO usermenuright VALUES ('H1', 'U1', 4), ('H1', 'U1', 3), ('H1', 'U1', 2), ('H1', 'U1', 1), ('H1', 'U1', 5), ('H2', 'U2', 3);
INSERT INTO mandatorychecklist VALUES (1, 'OP', 'Vitals'), (1, 'OP', 'Allergies'), (1, 'IP', 'Consent');
