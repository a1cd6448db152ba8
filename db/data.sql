INSERT INTO hospital VALUES ('H1', 'Main Pharmacy', 2), ('H2', 'City Clinic Pharmacy', 0);

INSERT INTO users VALUES ('U1', 'Asha Pharmacist', 'H1'), ('U2', 'Ravi Viewer', 'H1');

INSERT INTO user_rights VALUES ('U1', 'PS', 'ALLOW_ADD_DO0CTORRECOMMEDMEDICINE');

INSERT INTO doctor VALUES
    ('D1', 'DR ANIL MENON', 'Y', 'H1'),
    ('D2', 'DR BEENA THOMAS', 'Y', 'H1'),
    ('D3', 'DR ANAND RAO', 'N', 'H1'),
    ('D4', 'DR ANITA DAS', 'Y', 'H2');

INSERT INTO doctor_recommend (dod_addeddt, us_code, mh_code, do_code, medicine, generic, qty, status) VALUES
    (now() - interval '2 days', 'U1', 'H1', 'D1', 'Paracetamol 500mg Tab', 'Paracetamol', 10, 'Y'),
    (now() - interval '10 days', 'U1', 'H1', 'D2', 'Amoxicillin 250mg Cap', 'Amoxicillin', 15.5, 'Y'),
    (now() - interval '20 days', 'U2', 'H1', 'D1', 'Cetirizine 10mg Tab', 'Cetirizine', 5, 'N'),
    (now() - interval '3 months', 'U1', 'H1', 'D2', 'Omeprazole 20mg Cap', 'Omeprazole', 30, 'Y');
