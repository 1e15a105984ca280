-- Sample rows to try the page with: sqlite3 src/App_Data/EMR.db < src/App_Data/Sample.sql
-- Visit V1 has a summary, two lab results and a radiology report; visit V2 has a summary and no results; visit V3 has nothing.
INSERT INTO Hospital VALUES ('City General Hospital', '12 Park Road', NULL, 'Springfield', '600001', '044 1234567', 'info@citygeneral.example');
INSERT INTO Doctor VALUES ('D01', 'Anita Rao', 'GEN');
INSERT INTO OpSumTemplate (OTC_SLNO, OTC_DPCODE, OTC_DBCOLUMNNAME, OTC_DISPLAYDESC, OTC_TEXTTYPE) VALUES
    (1, 'GEN', 'Osn_Complaints', 'Presenting Complaints', 'T'),
    (2, 'GEN', 'Osn_Advice', 'Advice', 'T'),
    (3, 'GEN', 'Osn_ReviewDate', 'Next Review', 'D');
INSERT INTO Patient VALUES ('P001', 'Mr.', 'John Mathew', 'M', '1980-05-14', '044 7654321', '98765 43210', '4 Lake View', 'Anna Nagar', 'Springfield');
INSERT INTO OpVisitSummary (Osn_slno, Osn_PtNo, Osn_VisitNo, Osn_DoCode, Osn_Complaints, Osn_ReviewDate) VALUES
    (7, 'P001', 'V1', 'D01', 'Fever for three days', '2026-12-23'),
    (8, 'P001', 'V2', 'D01', 'Follow-up, no fever', NULL);
INSERT INTO LabResult (Lr_PtNo, Lr_VisitNo, Lr_DoCode, Lr_TestName, Lr_Result, Lr_Unit, Lr_NormalRange) VALUES
    ('P001', 'V1', 'D01', 'Haemoglobin', '13.5', 'g/dL', '13 - 17'),
    ('P001', 'V1', 'D01', 'WBC count', '11200', 'cells/uL', '4000 - 11000');
INSERT INTO RadiologyReport (Rr_PtNo, Rr_VisitNo, Rr_DoCode, Rr_StudyName, Rr_Report) VALUES
    ('P001', 'V1', 'D01', 'Chest X-ray PA view', 'No active lung lesion.');
