CREATE TABLE hospital (
    mh_code varchar(10) PRIMARY KEY,
    outletname varchar(100) NOT NULL,
    hon_decimal integer NOT NULL
);

CREATE TABLE users (
    us_code varchar(20) PRIMARY KEY,
    username varchar(100) NOT NULL,
    mh_code varchar(10) NOT NULL REFERENCES hospital
);

CREATE TABLE user_rights (
    us_code varchar(20) NOT NULL REFERENCES users,
    module varchar(10) NOT NULL,
    cmenu_uniqueid varchar(100) NOT NULL,
    PRIMARY KEY (us_code, module, cmenu_uniqueid)
);

CREATE TABLE doctor (
    do_code varchar(20) PRIMARY KEY,
    doc_name varchar(100) NOT NULL,
    doc_status char(1) NOT NULL,
    mh_code varchar(10) NOT NULL REFERENCES hospital
);

CREATE TABLE doctor_recommend (
    dod_slno serial PRIMARY KEY,
    dod_addeddt timestamp NOT NULL,
    us_code varchar(20) NOT NULL REFERENCES users,
    mh_code varchar(10) NOT NULL REFERENCES hospital,
    do_code varchar(20) NOT NULL REFERENCES doctor,
    medicine varchar(200) NOT NULL,
    generic varchar(200),
    qty numeric,
    status char(1) NOT NULL
);
