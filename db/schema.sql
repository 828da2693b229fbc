-- Bed allocation schema (PostgreSQL). Codes are text; times are local, without time zone.
create table hospital (
    ho_code varchar(10) primary key,
    hoc_name varchar(100) not null,
    hon_gracehours int not null default 24   -- how far back an occupied date may go
);
create table users (
    us_code varchar(10) primary key,
    usc_name varchar(60) not null
);
-- a user's menu items per hospital and module, with the Add right
create table user_menu (
    ho_code varchar(10) not null references hospital,
    us_code varchar(10) not null references users,
    cmc_module varchar(10) not null,
    cmc_menutype varchar(1) not null,
    cmenu_uniqueid varchar(40) not null,
    umc_add varchar(1) not null default 'N',
    primary key (ho_code, us_code, cmc_module, cmenu_uniqueid)
);
create table doctor (
    do_code varchar(10) primary key,
    doc_name varchar(60) not null
);
create table nursing_station (
    ns_code varchar(10) primary key,
    nsc_desc varchar(60) not null,
    ho_code varchar(10) not null references hospital
);
create table room_type (
    rt_code varchar(10) primary key,
    rtc_desc varchar(60) not null,
    rtc_alias varchar(20) not null,
    rtc_category varchar(20) not null,
    rtc_icu varchar(1) not null default 'N'
);
create table room (
    rm_code varchar(10) primary key,
    rmc_desc varchar(60) not null
);
create table bed (
    bd_code varchar(10) primary key,
    bdc_no varchar(20) not null unique,
    ns_code varchar(10) not null references nursing_station,
    rt_code varchar(10) not null references room_type,
    rm_code varchar(10) references room,
    bdc_multioccup varchar(1) not null default 'N',
    bdc_allowcatgchange varchar(1)
);
create table package (
    pk_code int primary key,
    pkc_desc varchar(60) not null
);
-- the room types a package covers, and for how many days
create table package_roomtype (
    pk_code int not null references package,
    rt_code varchar(10) not null references room_type,
    pkn_days int not null,
    primary key (pk_code, rt_code)
);
create table patient (
    pt_no varchar(10) primary key,
    ptc_ptname varchar(100) not null,
    ptc_sex varchar(1) not null,
    ptd_dob date not null
);
create table admission (
    ip_no varchar(12) primary key,
    pt_no varchar(10) not null references patient,
    ho_code varchar(10) not null references hospital,
    do_code varchar(10) not null references doctor,
    ipd_date timestamp not null,
    pk_code int references package,
    ipd_discharge timestamp
);
-- bed allocations: held while rmd_relesedate is null
create table rmall (
    rm_slno serial primary key,
    rmn_no int not null,
    ip_no varchar(12) not null references admission,
    pt_no varchar(10) not null references patient,
    bd_code varchar(10) not null references bed,
    rt_code varchar(10) not null references room_type,
    ns_code varchar(10) not null references nursing_station,
    rmc_category varchar(20),
    pk_code int,
    rmc_occupby varchar(1) not null,      -- P patient, B bystander
    rmc_occuptype varchar(1) not null,    -- N new, M shared
    us_code varchar(10) not null references users,
    rmd_occupdate timestamp not null,
    rmd_relesedate timestamp,
    rmc_relesetype varchar(1),            -- S shifted, D discharged
    rmc_rlno int,                         -- the allocation that released it
    rmc_insmodule varchar(20),
    rmc_updmodule varchar(20)
);
