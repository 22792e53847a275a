-- The Discharge Summary's department-wise report settings: departments, their specialities and
-- the file names saved for each department and speciality.
CREATE TABLE department (
    dp_code  varchar(10)  PRIMARY KEY,
    dpc_desc varchar(100) NOT NULL
);

CREATE TABLE speciality (
    sp_code  varchar(10)  PRIMARY KEY,
    dp_code  varchar(10)  NOT NULL REFERENCES department,
    spc_desc varchar(100) NOT NULL
);

-- The HTML file name holds 75 characters, as the page's text box does.
CREATE TABLE ds_dep_config (
    dp_code          varchar(10)  NOT NULL REFERENCES department,
    sp_code          varchar(10)  NOT NULL REFERENCES speciality,
    ddc_htmlfilename varchar(75)  NOT NULL DEFAULT '',
    ddc_rptfilename  varchar(100) NOT NULL DEFAULT '',
    PRIMARY KEY (dp_code, sp_code)
);

INSERT INTO department VALUES
    ('MED', 'General Medicine'),
    ('SUR', 'General Surgery'),
    ('PAE', 'Paediatrics');

INSERT INTO speciality VALUES
    ('CARD', 'MED', 'Cardiology'),
    ('NEPH', 'MED', 'Nephrology'),
    ('ORTH', 'SUR', 'Orthopaedics'),
    ('NEUS', 'SUR', 'Neurosurgery'),
    ('NEON', 'PAE', 'Neonatology');

INSERT INTO ds_dep_config VALUES
    ('MED', 'CARD', 'DSCardiology.html', 'DSCardiology.rpt'),
    ('SUR', 'ORTH', '', 'DSOrthopaedics.rpt');
