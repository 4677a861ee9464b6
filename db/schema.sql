-- Tables behind the discharge-summary consult page.
SET client_min_messages = warning;
DROP TABLE IF EXISTS usermenurights, menu, menugroup, dsopenuser, patientinfoaccess, patientallergy,
    ipinsurancescheme, ipadmission, patient, doctorsettings, doctor, hospitalsettings;

CREATE TABLE hospitalsettings (webimagepath text NOT NULL);

CREATE TABLE doctor (docode text PRIMARY KEY, docname text NOT NULL, docqualification text);
CREATE TABLE doctorsettings (docode text PRIMARY KEY REFERENCES doctor, fixedconsultpanel int NOT NULL DEFAULT 0);

CREATE TABLE menugroup (menugroupid int PRIMARY KEY, menugroup text NOT NULL);
CREATE TABLE menu (
    menuid int PRIMARY KEY, menugroupid int NOT NULL REFERENCES menugroup, menuname text NOT NULL, menuurl text NOT NULL,
    module text NOT NULL, apptype text NOT NULL, menutype text NOT NULL);
CREATE TABLE usermenurights (hocode text, usercode text, menuid int REFERENCES menu, PRIMARY KEY (hocode, usercode, menuid));

CREATE TABLE patient (
    pt_no text PRIMARY KEY, ptc_ptname text NOT NULL, ptc_sex char(1), ptn_yearage int NOT NULL DEFAULT 0,
    ptn_monthage int NOT NULL DEFAULT 0, ptn_dayage int NOT NULL DEFAULT 0, ptc_mobile text, ptc_insurancecompany text,
    ptc_loadd1 text, ptc_loadd2 text, ptc_loadd3 text, ptc_loadd4 text, ptc_lopin text,
    ptalertremarks text, occupation text, patientphoto text, ptd_dob date);
CREATE TABLE ipadmission (ipno text PRIMARY KEY, pt_no text NOT NULL REFERENCES patient, bedno text, admitdate date);
CREATE TABLE ipinsurancescheme (ipno text PRIMARY KEY REFERENCES ipadmission, insurslno int, sccode text, schemedesc text);

-- entrytype: D coded drug allergy, X codeless allergy, '' the allergy declaration (NKA and the like).
CREATE TABLE patientallergy (
    allergyid serial PRIMARY KEY, pt_no text NOT NULL REFERENCES patient, entrytype text NOT NULL,
    genericname text, medicineitem text, algytype text, otherallergy text);

CREATE TABLE dsopenuser (pt_no text, ipno text, cvslno text, usercode text, openedon timestamp NOT NULL DEFAULT now(),
    PRIMARY KEY (pt_no, ipno, cvslno, usercode));
CREATE TABLE patientinfoaccess (docode text, usercode text, pt_no text, ipno text, accessedon timestamp NOT NULL DEFAULT now());
