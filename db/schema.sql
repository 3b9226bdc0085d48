-- The tables that the business classes in src/Core read (PostgreSQL).
CREATE TABLE IF NOT EXISTS hospitalsettings (webimagepath varchar(200));

CREATE TABLE IF NOT EXISTS patient (
    pt_no varchar(20) PRIMARY KEY,
    ptc_ptname varchar(100) NOT NULL,
    ptd_dob date,
    ptc_sex char(1) NOT NULL,
    ptn_yearage int NOT NULL,
    ptn_monthage int NOT NULL,
    ptn_dayage int NOT NULL,
    ptc_mobile varchar(50),
    ptc_insurancecompany varchar(100),
    ptc_loadd1 varchar(100),
    ptc_loadd2 varchar(100),
    ptc_loadd3 varchar(100),
    ptc_loadd4 varchar(100),
    ptc_lopin varchar(20),
    occupation varchar(100),
    patientphoto varchar(200));

CREATE TABLE IF NOT EXISTS doctor (
    docode varchar(20) PRIMARY KEY,
    salutation varchar(20),
    docname varchar(100),
    docqualification varchar(100));

CREATE TABLE IF NOT EXISTS scheme (
    schemecode varchar(20) PRIMARY KEY,
    schemedesc varchar(100));

-- A visit holds an insurance company code or a scheme code.
CREATE TABLE IF NOT EXISTS visit (
    visitno varchar(20) PRIMARY KEY,
    pt_no varchar(20) NOT NULL,
    inscode varchar(20),
    schemecode varchar(20) REFERENCES scheme,
    emergency boolean NOT NULL DEFAULT false);

-- A pharmacy bill and its walk-in buyer.
CREATE TABLE IF NOT EXISTS pharmacybill (
    billno varchar(20) PRIMARY KEY,
    hoc_ptname varchar(100) NOT NULL,
    ptc_sex char(1) NOT NULL,
    bmn_yearage int NOT NULL,
    bmn_monthage int NOT NULL,
    bmn_dayage int NOT NULL,
    bmc_mobileno varchar(50),
    bmc_loadd1 varchar(100),
    bmc_loadd2 varchar(100));

CREATE TABLE IF NOT EXISTS menugroup (
    menugroupid int PRIMARY KEY,
    menugroup varchar(100) NOT NULL);

-- module, menutype and page: the codes of the module, menu type and page that show the item ("IN", "D", "DL").
CREATE TABLE IF NOT EXISTS menu (
    menuid int PRIMARY KEY,
    menugroupid int NOT NULL REFERENCES menugroup,
    menuname varchar(100) NOT NULL,
    menuurl varchar(500) NOT NULL,
    module varchar(10) NOT NULL,
    menutype varchar(10) NOT NULL,
    page varchar(10) NOT NULL);

-- The menu items that a user of a hospital has rights to.
CREATE TABLE IF NOT EXISTS usermenuright (
    hocode varchar(20),
    usercode varchar(20),
    menuid int REFERENCES menu,
    PRIMARY KEY (hocode, usercode, menuid));

-- The checklist items that must be recorded for a visit before a menu page (OP or IP) may be opened.
CREATE TABLE IF NOT EXISTS mandatorychecklist (
    menuid int REFERENCES menu,
    opip varchar(2),
    itemname varchar(100),
    PRIMARY KEY (menuid, opip, itemname));

-- The checklist items recorded for a visit and doctor.
CREATE TABLE IF NOT EXISTS checklistrecord (
    visitno varchar(20),
    docode varchar(20),
    itemname varchar(100),
    PRIMARY KEY (visitno, docode, itemname));
