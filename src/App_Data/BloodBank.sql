-- The blood bank's tables, as BloodBankBLL reads them. No rows ship with the schema.
CREATE TABLE donors (
    donor_id       varchar(30)  PRIMARY KEY,
    donor_name     varchar(100) NOT NULL,
    donor_type     varchar(30)  NOT NULL DEFAULT '',
    gender         varchar(10)  NOT NULL DEFAULT '',
    blood_group    varchar(5),              -- NULL until the blood group is recorded (A, B, AB, O)
    rh_factor      varchar(5)               -- NULL until the Rh factor is recorded (+ or -)
);

CREATE TABLE bleedings (
    bleeding_code      varchar(30)  PRIMARY KEY,
    donor_id           varchar(30)  NOT NULL REFERENCES donors,
    bleeded_date       timestamp    NOT NULL,
    screening_code     varchar(30)  NOT NULL DEFAULT '',
    screened_date      timestamp,
    whole_blood_bag_no varchar(30)  NOT NULL,
    blood_volume       numeric(8,2) NOT NULL,
    approved_doctor    varchar(100) NOT NULL DEFAULT '',
    specialization     varchar(100) NOT NULL DEFAULT '',
    department         varchar(100) NOT NULL DEFAULT '',
    lab_technician     varchar(100) NOT NULL DEFAULT '',
    rack               varchar(30)  NOT NULL DEFAULT '',
    ho_code            varchar(20)  NOT NULL DEFAULT ''   -- the hospital that bled the donor
);

CREATE TABLE components (
    component_code   serial       PRIMARY KEY,
    process_code     varchar(30)  NOT NULL,          -- one separation process of a bag
    serial_code      varchar(30)  NOT NULL DEFAULT '',
    bleeding_code    varchar(30)  NOT NULL REFERENCES bleedings,
    component        varchar(50)  NOT NULL,
    component_bag_no varchar(30)  NOT NULL,
    blood_volume     numeric(8,2) NOT NULL,
    expiry_date      date,
    remarks          varchar(200) NOT NULL DEFAULT '',
    processed_date   date,
    processed_by     varchar(100) NOT NULL DEFAULT '',
    rack             varchar(30)  NOT NULL DEFAULT ''
);
