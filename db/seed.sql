-- Seed data: every job of the page can run on it. Times are relative to now.
-- It empties the tables first, so it can be loaded again to start over.
truncate rmall, admission, patient, package_roomtype, package, bed, room, room_type,
    nursing_station, doctor, user_menu, users, hospital restart identity;

insert into hospital values ('H01', 'City General Hospital', 24);
insert into users values ('U01', 'Asha Nurse'), ('U02', 'Ravi Clerk');
-- U01 may add bed allocations and give a bystander more than one bed; U02 may do neither
insert into user_menu values
    ('H01', 'U01', 'IP', 'M', 'BEDALLOCATION', 'Y'),
    ('H01', 'U01', 'NS', 'S', 'BEDALLOCMULTIBYSTNDER', 'N'),
    ('H01', 'U02', 'IP', 'M', 'BEDALLOCATION', 'N'),
    ('H01', 'U02', 'NS', 'S', 'BEDTRANSFER', 'N');
insert into doctor values ('D01', 'Meera Nair'), ('D02', 'Arjun Rao');
insert into nursing_station values ('NS1', 'First Floor Ward', 'H01'), ('NS2', 'ICU Station', 'H01');
insert into room_type values
    ('GEN', 'General Ward', 'GW', 'WARD', 'N'),
    ('PVT', 'Private Room', 'PR', 'ROOM', 'N'),
    ('SHR', 'Shared Room', 'SR', 'ROOM', 'N'),
    ('ICU', 'Intensive Care', 'ICU', 'ICU', 'Y');
insert into room values ('R101', 'Room 101'), ('R102', 'Room 102'), ('R103', 'Room 103');
insert into bed values
    ('B01', 'GW-01', 'NS1', 'GEN', null, 'N', null),
    ('B02', 'GW-02', 'NS1', 'GEN', null, 'N', null),
    ('B03', 'GW-03', 'NS1', 'GEN', null, 'N', 'Y'),
    ('B04', 'PR-101', 'NS1', 'PVT', 'R101', 'N', 'N'),
    ('B05', 'SR-102', 'NS1', 'SHR', 'R102', 'Y', null),
    ('B06', 'ICU-01', 'NS2', 'ICU', null, 'N', null),
    ('B07', 'ICU-02', 'NS2', 'ICU', null, 'N', null),
    ('B08', 'PR-103', 'NS1', 'PVT', 'R103', 'N', null),
    ('B09', 'GW-05', 'NS1', 'GEN', null, 'N', null);
insert into package values (1, 'Maternity Care');
insert into package_roomtype values (1, 'GEN', 3), (1, 'PVT', 2);
insert into patient values
    ('0000001001', 'ANIL KUMAR', 'M', date '1980-05-10'),
    ('0000001002', 'LATHA MENON', 'F', date '1992-11-23'),
    ('0000001003', 'JOSEPH THOMAS', 'M', date '1958-02-01'),
    ('0000001004', 'FATHIMA BEEVI', 'F', date '1975-07-15'),
    ('0000001005', 'SURESH BABU', 'M', date '1969-03-30');
insert into admission values
    ('IP26001', '0000001001', 'H01', 'D01', date_trunc('minute', localtimestamp) - interval '4 days', 1, null),
    ('IP26002', '0000001002', 'H01', 'D02', date_trunc('minute', localtimestamp) - interval '2 days', null, null),
    ('IP26003', '0000001003', 'H01', 'D01', date_trunc('minute', localtimestamp) - interval '2 days', null, null),
    ('IP26004', '0000001004', 'H01', 'D02', date_trunc('minute', localtimestamp) - interval '3 days', null, null),
    ('IP25005', '0000001005', 'H01', 'D02', date_trunc('minute', localtimestamp) - interval '30 days', null,
        date_trunc('minute', localtimestamp) - interval '20 days');
-- each current admission's patient holds a bed; IP26004's bystander holds one too
insert into rmall (rmn_no, ip_no, pt_no, bd_code, rt_code, ns_code, rmc_category, rmc_occupby, rmc_occuptype,
        us_code, rmd_occupdate, rmd_relesedate, rmc_relesetype)
    select 1, ip_no, pt_no, b.bd_code, b.rt_code, b.ns_code, t.rtc_category, 'P', 'N', 'U01',
        ipd_date + interval '1 hour', ipd_discharge, case when ipd_discharge is null then null else 'D' end
    from admission a
    join bed b on b.bd_code = case a.ip_no when 'IP26001' then 'B01' when 'IP26002' then 'B05'
        when 'IP26003' then 'B07' when 'IP26004' then 'B08' else 'B02' end
    join room_type t on t.rt_code = b.rt_code;
insert into rmall (rmn_no, ip_no, pt_no, bd_code, rt_code, ns_code, rmc_category, rmc_occupby, rmc_occuptype,
        us_code, rmd_occupdate)
    values (2, 'IP26004', '0000001004', 'B09', 'GEN', 'NS1', 'WARD', 'B', 'N', 'U01',
        date_trunc('minute', localtimestamp) - interval '3 days' + interval '2 hours');
