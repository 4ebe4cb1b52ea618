-- An example hospital H1 with one booking (number 1, patient P1), for trying the page by hand.
INSERT INTO surgery_type VALUES ('ST1', 'Major');
INSERT INTO surgery VALUES ('S1', 'Appendectomy', 'ST1', 'H1'), ('S2', 'Cholecystectomy', 'ST1', 'H1');
INSERT INTO anaesthesia_type VALUES ('A1', 'General'), ('A2', 'Spinal');
INSERT INTO icd_code VALUES ('K35.8', '10', 'Acute appendicitis'), ('K80.2', '10', 'Gallstone without cholecystitis');
INSERT INTO doctor VALUES ('D1', 'Dr. Rao', 'General Surgery'), ('D2', 'Dr. Iyer', 'General Surgery'), ('D3', 'Dr. Shah', 'Anaesthesia');
INSERT INTO nurse VALUES ('N1', 'Mary'), ('N2', 'Anita'), ('N3', 'Leela');
INSERT INTO designation VALUES ('DS1', 'Technician'), ('DS2', 'Attendant');
INSERT INTO employee VALUES ('E1', 'Ravi Kumar', 'DS1', 'Ravi');
INSERT INTO app_user VALUES ('U1', 'Suresh', 'DS2', 'Suri');
INSERT INTO equipment VALUES ('EQ1', 'Diathermy', 'Electrical'), ('EQ2', 'Suction', 'General'), ('EQ3', 'Laparoscope', 'Optical');
INSERT INTO equipment_template VALUES (1, 'Laparoscopy set');
INSERT INTO equipment_template_item VALUES (1, 'EQ3', 1), (1, 'EQ1', 2);
INSERT INTO theatre_booking (TB_SLNO, HO_CODE, SR_SLNO, SR_CODE, AN_CODE, TH_CODE, OT_CODE, DO_CODE, SRC_PRIORITY, DURATION, BOOK_DATE, SCH_END_TIME, REMARKS)
    VALUES (1, 'H1', 'R1', 'S1', 'A1', 'TH1', 'OT1', 'D1', 'E', 90, '2026-12-14 09:00', '2026-12-14 10:30', 'Booked');
INSERT INTO booking_diagnosis VALUES (1, 'K35.8', '10', '1', '1', 'S1', 'R1', 'P1');
INSERT INTO booking_staff VALUES (1, 'SR', 'D1', NULL, NULL, NULL, NULL, 'CHEIFSURG', 1), (1, 'AN', 'D3', NULL, NULL, NULL, NULL, 'FIRSTANAS', 1),
    (1, 'SN', NULL, 'N1', NULL, NULL, NULL, NULL, 1), (1, 'CN', NULL, 'N2', NULL, NULL, NULL, NULL, 1), (1, 'OT', NULL, NULL, 'U1', 'DS2', 'Suri', NULL, NULL);
INSERT INTO booking_equipment VALUES (1, 'EQ2', 1);
