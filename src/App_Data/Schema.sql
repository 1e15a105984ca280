-- The hospital records that the visit summary page reads (SQLite).
-- start.sh makes App_Data/EMR.db from this file when it is missing; web.config's "EMR" connection string names it.
CREATE TABLE Hospital (
    HospitalName TEXT NOT NULL,
    HospitalAddress1 TEXT,
    HospitalAddress2 TEXT,
    HospitalAddress3 TEXT,
    HospitalAddress4 TEXT,
    HospitalPhone TEXT,
    HospitalEmail TEXT
);

CREATE TABLE Doctor (
    do_code TEXT PRIMARY KEY,
    doc_name TEXT NOT NULL,
    dp_code TEXT NOT NULL
);

-- Each department's summary template, in OTC_SLNO order: the OpVisitSummary column a row shows,
-- its heading, and its text type ('D' for a date, shown as dd/MM/yyyy).
CREATE TABLE OpSumTemplate (
    OTC_SLNO INTEGER PRIMARY KEY,
    OTC_DPCODE TEXT NOT NULL,
    OTC_DBCOLUMNNAME TEXT NOT NULL,
    OTC_DISPLAYDESC TEXT NOT NULL,
    OTC_TEXTTYPE TEXT NOT NULL DEFAULT 'T'
);

CREATE TABLE Patient (
    PT_NO TEXT PRIMARY KEY,
    Salutation TEXT,
    PTC_PTNAME TEXT,
    PTC_SEX TEXT,
    PTC_DOB DATE,
    PTC_LOPHONE TEXT,
    PTC_MOBILE TEXT,
    PTC_LOADD1 TEXT,
    PTC_LOADD2 TEXT,
    PTC_LOADD3 TEXT
);

-- One summary a visit and doctor, with a column for each template row.
CREATE TABLE OpVisitSummary (
    Osn_slno INTEGER PRIMARY KEY,
    Osn_PtNo TEXT NOT NULL,
    Osn_VisitNo TEXT NOT NULL,
    Osn_DoCode TEXT NOT NULL,
    Osn_Complaints TEXT,
    Osn_Examination TEXT,
    Osn_Diagnosis TEXT,
    Osn_Treatment TEXT,
    Osn_Advice TEXT,
    Osn_ReviewDate DATE,
    UNIQUE (Osn_PtNo, Osn_VisitNo, Osn_DoCode)
);

-- The results recorded for a visit, read by the page's GetOPLabResults and GetOPRadiologyResults.
CREATE TABLE LabResult (
    Lr_SlNo INTEGER PRIMARY KEY,
    Lr_PtNo TEXT NOT NULL,
    Lr_VisitNo TEXT NOT NULL,
    Lr_DoCode TEXT NOT NULL,
    Lr_TestName TEXT NOT NULL,
    Lr_Result TEXT,
    Lr_Unit TEXT,
    Lr_NormalRange TEXT
);

CREATE TABLE RadiologyReport (
    Rr_SlNo INTEGER PRIMARY KEY,
    Rr_PtNo TEXT NOT NULL,
    Rr_VisitNo TEXT NOT NULL,
    Rr_DoCode TEXT NOT NULL,
    Rr_StudyName TEXT NOT NULL,
    Rr_Report TEXT
);
