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
