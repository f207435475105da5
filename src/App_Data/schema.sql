-- The ward database: hospitals' parameters, users, rooms and beds, patients, their admissions,
-- and which admission holds which bed from when until its release.
DROP TABLE IF EXISTS bed_occupancy, ip_admission, patient, package, bed, room, room_type, room_group,
    room_category, speciality, app_user, hospital_param;

CREATE TABLE hospital_param (
    ho_code     varchar(10) PRIMARY KEY,
    ipc_bed     char(1) NOT NULL DEFAULT 'N',
    grace_hours int NOT NULL DEFAULT 0          -- how far back a release may be dated
);
CREATE TABLE app_user (user_id varchar(20) PRIMARY KEY, user_name varchar(100) NOT NULL);
CREATE TABLE speciality (spe_id int PRIMARY KEY, spe_name varchar(100) NOT NULL, is_main char(1) NOT NULL DEFAULT 'N');
CREATE TABLE room_category (cat_id int PRIMARY KEY, cat_name varchar(100) NOT NULL);
CREATE TABLE room_group (rmg_slno int PRIMARY KEY, rmg_name varchar(100) NOT NULL);
CREATE TABLE room_type (rt_code varchar(10) PRIMARY KEY, rt_desc varchar(100) NOT NULL);
CREATE TABLE room (
    rmc_slno int PRIMARY KEY,
    rmc_desc varchar(100),
    rmg_slno int NOT NULL REFERENCES room_group,
    cat_id   int NOT NULL REFERENCES room_category,
    rt_code  varchar(10) NOT NULL REFERENCES room_type
);
CREATE TABLE bed (bd_code int PRIMARY KEY, bed_no varchar(20) NOT NULL, rmc_slno int NOT NULL REFERENCES room);
CREATE TABLE package (pk_code varchar(10) PRIMARY KEY, pkc_desc varchar(100) NOT NULL);
CREATE TABLE patient (pt_no varchar(20) PRIMARY KEY, ptc_ptname varchar(100) NOT NULL, gender varchar(10) NOT NULL, birth_date date NOT NULL);
CREATE TABLE ip_admission (
    ip_no           varchar(20) PRIMARY KEY,
    pt_no           varchar(20) NOT NULL REFERENCES patient,
    ho_code         varchar(10) NOT NULL REFERENCES hospital_param,
    admission_date  timestamp NOT NULL,
    doctor_name     varchar(100) NOT NULL,
    nursing_station varchar(100) NOT NULL,
    pk_code         varchar(10) REFERENCES package,
    discharge_date  timestamp
);
CREATE TABLE bed_occupancy (
    rm_slno         serial PRIMARY KEY,
    ip_no           varchar(20) NOT NULL REFERENCES ip_admission,
    bd_code         int NOT NULL REFERENCES bed,
    rmc_occupby     char(1) NOT NULL CHECK (rmc_occupby IN ('P', 'B')),   -- patient or by-stander
    rmd_occupdate   timestamp NOT NULL,
    rmd_releasedate timestamp,
    released_by     varchar(20),
    upd_module      varchar(20),
    ipc_bed         char(1)
);
