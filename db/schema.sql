-- The tables of the CLABSI entry page; start.sh applies this file to a new database.

-- The admission's diagnoses, entered by the larger program.
CREATE TABLE ip_diagnosis (
    id serial PRIMARY KEY,
    pt_no text NOT NULL,
    ip_no text NOT NULL,
    icd_code text,
    icd_desc text,
    icc_orgicdcode text
);

CREATE TABLE clabsi_form (
    cfn_slno serial PRIMARY KEY,
    pt_no text NOT NULL,
    ip_no text NOT NULL,
    do_code text,
    cfc_diagnosis text,
    devicedate timestamp NOT NULL,
    cfc_deviceplace text NOT NULL,
    cfn_centrallinedays text,
    eventdate timestamp,
    cfc_patienthistory text
);

CREATE TABLE clabsi_detail (
    id serial PRIMARY KEY,
    cfn_slno integer NOT NULL REFERENCES clabsi_form ON DELETE CASCADE,
    clabsidetldate timestamp,
    tlc text,
    fever text,
    specimen text,
    culturereport text
);

CREATE TABLE clabsi_antibiotic (
    id serial PRIMARY KEY,
    cfn_slno integer NOT NULL REFERENCES clabsi_form ON DELETE CASCADE,
    abdate timestamp,
    abstartedon timestamp,
    abstoppedon timestamp,
    noofdays text
);
