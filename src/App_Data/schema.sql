-- Business-hours calendars and their working days.
CREATE TABLE IF NOT EXISTS crm_businesshours (
    bh_slno serial PRIMARY KEY,
    bhc_name varchar(50) NOT NULL,
    bhc_desc varchar(250),
    bhc_type varchar(3) NOT NULL,
    bhc_active char(1) NOT NULL,
    bhc_usercode varchar(50)
);

CREATE TABLE IF NOT EXISTS crm_businesshours_days (
    bd_slno serial PRIMARY KEY,
    bh_slno integer NOT NULL REFERENCES crm_businesshours ON DELETE CASCADE,
    bdc_day varchar(3) NOT NULL,
    bdd_startinghour timestamp NOT NULL,
    bdd_endinghour timestamp NOT NULL,
    bdn_durationhrs integer NOT NULL,
    bdn_durationmins integer NOT NULL
);
