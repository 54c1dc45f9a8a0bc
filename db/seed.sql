INSERT INTO department (dept_code, dept_name) VALUES
    ('CAR', 'Cardiology'), ('ORT', 'Orthopaedics'), ('PED', 'Paediatrics'), ('GEN', 'General Medicine');

INSERT INTO sub_menu (sub_menu_id, module, sub_menu_name) VALUES
    (1, 'WE', 'Consultation'), (2, 'WE', 'Orders'),
    (3, 'WI', 'Admission'), (4, 'WI', 'Discharge'),
    (5, 'NS', 'Nursing Care');
SELECT setval('sub_menu_sub_menu_id_seq', 5);

INSERT INTO web_menu (web_menu_id, sub_menu_id, page_label, unique_id) VALUES
    (1, 1, 'Case Sheet', 'WE-CASE'), (2, 1, 'Prescription', 'WE-PRESC'), (3, 1, 'Referral Letter', NULL),
    (4, 2, 'Lab Orders', 'WE-LAB'),
    (5, 3, 'Admission Notes', 'WI-ADM'), (6, 4, 'Discharge Summary', 'WI-DIS'),
    (7, 5, 'Vital Signs', 'NS-VITAL'), (8, 5, 'Care Plan', '');
SELECT setval('web_menu_web_menu_id_seq', 8);

INSERT INTO check_list_page (ck_code, ck_name) VALUES
    ('CK01', 'Allergy Assessment'), ('CK02', 'Pain Score'), ('CK03', 'Fall Risk'), ('CK04', 'Consent Form');

INSERT INTO mandatory_page_lock (ddc_type, ddc_dp_code, ddc_ck_code, ddc_status) VALUES
    ('WE-CASE', 'CAR', 'CK01', 'Y'), ('WE-CASE', 'CAR', 'CK02', 'N'), ('WI-DIS', 'CAR', 'CK04', 'Y'),
    ('WE-CASE', 'ORT', 'CK01', 'Y');
