-- Sample rows, dated from now: run after schema.sql, or again to start over.
TRUNCATE bed_occupancy, ip_admission, patient, package, bed, room, room_type, room_group,
    room_category, speciality, app_user, hospital_param RESTART IDENTITY;

INSERT INTO hospital_param VALUES ('H1', 'Y', 48);
INSERT INTO app_user VALUES ('U1', 'Ward Nurse');
INSERT INTO speciality VALUES (1, 'General Medicine', 'Y');
INSERT INTO room_category VALUES (1, 'General Ward'), (2, 'Private');
INSERT INTO room_group VALUES (1, 'First Floor');
INSERT INTO room_type VALUES ('GW', 'General'), ('PR', 'Private Room');
INSERT INTO room VALUES (101, 'Ward A', 1, 1, 'GW'), (102, 'Ward B', 1, 1, 'GW'), (201, 'Room 201', 1, 2, 'PR');
INSERT INTO bed VALUES (1, 'A-1', 101), (2, 'A-2', 101), (3, 'A-3', 101), (4, 'A-4', 101),
    (5, 'B-1', 102), (6, 'B-2', 102), (7, 'B-3', 102), (8, 'B-4', 102), (9, '201-1', 201);
INSERT INTO package VALUES ('PK1', 'Standard Stay');
INSERT INTO patient VALUES
    ('P001', 'JOHN SMITH', 'Male', '1970-04-12'),     -- one bed
    ('P002', 'MARY JONES', 'Female', '1985-09-30'),   -- one by-stander bed
    ('P003', 'RAVI KUMAR', 'Male', '1962-01-05'),     -- two by-stander beds
    ('P004', 'ANNA LEE', 'Female', '1990-07-21'),     -- discharged
    ('P005', 'OMAR FARUK', 'Male', '2001-02-14');     -- another category

CREATE TEMP TABLE t AS SELECT date_trunc('second', localtimestamp) AS now;
INSERT INTO ip_admission SELECT 'IP001', 'P001', 'H1', now - interval '30 hours', 'Alan Grant', 'Station 1', 'PK1', NULL FROM t;
INSERT INTO ip_admission SELECT 'IP002', 'P002', 'H1', now - interval '10 hours', 'Ellie Sattler', 'Station 1', NULL, NULL FROM t;
INSERT INTO ip_admission SELECT 'IP003', 'P003', 'H1', now - interval '20 hours', 'Alan Grant', 'Station 2', 'PK1', NULL FROM t;
INSERT INTO ip_admission SELECT 'IP004', 'P004', 'H1', now - interval '5 days', 'Ian Malcolm', 'Station 2', NULL, now - interval '1 day' FROM t;
INSERT INTO ip_admission SELECT 'IP005', 'P005', 'H1', now - interval '2 hours', 'Ian Malcolm', 'Station 3', NULL, NULL FROM t;
INSERT INTO bed_occupancy (ip_no, bd_code, rmc_occupby, rmd_occupdate, rmd_releasedate) SELECT v.* FROM t, LATERAL (VALUES
    ('IP001', 1, 'P', now - interval '30 hours', NULL::timestamp),
    ('IP002', 2, 'P', now - interval '10 hours', NULL),
    ('IP002', 3, 'B', now - interval '5 hours', NULL),
    ('IP003', 4, 'P', now - interval '20 hours', NULL),
    ('IP003', 5, 'B', now - interval '6 hours', NULL),
    ('IP003', 6, 'B', now - interval '4 hours', NULL),
    ('IP004', 7, 'P', now - interval '5 days', now - interval '1 day'),
    ('IP005', 9, 'P', now - interval '2 hours', NULL)) AS v;
DROP TABLE t;
