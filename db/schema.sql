-- The tables behind the Diet Assessment Summary page.
CREATE TABLE hospital (
    mhc_id serial PRIMARY KEY,
    mhc_desc text NOT NULL
);

CREATE TABLE doctor (
    docode text PRIMARY KEY,
    docname text NOT NULL,
    enable_text_selection boolean NOT NULL DEFAULT false,
    default_doc_label text NOT NULL DEFAULT ''
);

CREATE TABLE op_visit (
    visitslno text PRIMARY KEY,
    pt_no text NOT NULL,
    visitdate timestamp,
    docode text REFERENCES doctor,
    mhc_id integer REFERENCES hospital
);

CREATE TABLE diet_admission (
    ip_no text PRIMARY KEY,
    pt_no text NOT NULL,
    admitdate timestamp,
    docode text REFERENCES doctor,
    mhc_id integer REFERENCES hospital
);

-- One row an assessed item, for an outpatient visit (opip OP, visit_ip_no the visit serial number)
-- or a diet admission (opip IP, visit_ip_no the IP number).
CREATE TABLE diet_assessment (
    id serial PRIMARY KEY,
    pt_no text NOT NULL,
    opip text NOT NULL,
    visit_ip_no text NOT NULL,
    assessed_on timestamp NOT NULL,
    item text NOT NULL,
    item_value text
);
