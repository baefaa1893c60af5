-- Database `sovereign` (MariaDB), group 4: exports, imports, MIS, SMS, test schedule, masters, transfers, misc.
-- Each procedure is written from the screens that call it: parameter names are those the program passes
-- without '@', result columns those the screens read. Tables shared with other parts are created only if
-- missing, and the columns used here are added if another file created the table without them.
USE sovereign;

-- ---------------------------------------------------------------- tables
CREATE TABLE IF NOT EXISTS registration (
    regno VARCHAR(25) NOT NULL PRIMARY KEY
);
ALTER TABLE registration
    ADD COLUMN IF NOT EXISTS sid VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS candidatename VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS sname1 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS sname2 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS sname3 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS fathername VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS mothername VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS dateofbirth DATE NULL,
    ADD COLUMN IF NOT EXISTS sex VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS currentclass VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS candidatemobile VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS candidatemailid VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS fathermobile VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS fathermailid VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS mothermobile VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS mothermailid VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS address VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS address2 VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS city VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS state VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS pin VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS country VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS schoolid VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS regcentre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS testcentre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS testdate DATE NULL,
    ADD COLUMN IF NOT EXISTS regdate DATETIME NULL,
    ADD COLUMN IF NOT EXISTS programcode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS testname VARCHAR(190) NULL,
    ADD COLUMN IF NOT EXISTS category VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS result VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS regby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS paymode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL;

CREATE TABLE IF NOT EXISTS enrollment (
    eno VARCHAR(25) NOT NULL PRIMARY KEY
);
ALTER TABLE enrollment
    ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS sid VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS cstudy VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS cprogram VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS batchcode VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS feeplancode VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS enrdate DATETIME NULL,
    ADD COLUMN IF NOT EXISTS billdate DATETIME NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS enrby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS exitoption VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS exitdate DATETIME NULL;

CREATE TABLE IF NOT EXISTS programs (
    programcode VARCHAR(20) NOT NULL PRIMARY KEY
);
ALTER TABLE programs
    ADD COLUMN IF NOT EXISTS programname VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS class VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS years VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS active TINYINT NOT NULL DEFAULT 1;

CREATE TABLE IF NOT EXISTS testcentres (
    tccode VARCHAR(10) NOT NULL PRIMARY KEY
);
ALTER TABLE testcentres
    ADD COLUMN IF NOT EXISTS tcname VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS address VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS city VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS state VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS controlcentre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS capacity INT NULL;

ALTER TABLE centres
    ADD COLUMN IF NOT EXISTS address VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS city VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS state VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS phone VARCHAR(50) NULL;

-- Admission batches: what "Import New Batches" loads (sheet columns by position: CentreCode, ProgramCode, Years,
-- BatchName, StartDate, EndDate, Capacity; the staging table has the importing user after them).
CREATE TABLE IF NOT EXISTS AdminBatches (CentreCode VARCHAR(10) NULL, ProgramCode VARCHAR(20) NULL,
    Years VARCHAR(10) NULL, BatchName VARCHAR(200) NULL);
ALTER TABLE AdminBatches ADD COLUMN IF NOT EXISTS StartDate VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS EndDate VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS Capacity VARCHAR(10) NULL;
ALTER TABLE AdminBatches ADD UNIQUE KEY IF NOT EXISTS ux_adminbatches (CentreCode, ProgramCode, Years, BatchName);
DROP TABLE IF EXISTS AdminBatchesTmp; -- staging table filled by position: always in the column order below
CREATE TABLE IF NOT EXISTS AdminBatchesTmp (CentreCode VARCHAR(10) NULL, ProgramCode VARCHAR(20) NULL,
    Years VARCHAR(10) NULL, BatchName VARCHAR(200) NULL, StartDate VARCHAR(20) NULL, EndDate VARCHAR(20) NULL,
    Capacity VARCHAR(10) NULL, Userid VARCHAR(200) NULL);

-- Fee plans of a centre and program, and their instalments.
CREATE TABLE IF NOT EXISTS feeplans (
    feeplancode VARCHAR(250) NOT NULL PRIMARY KEY
);
ALTER TABLE feeplans
    ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS program VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS feeplanname VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS active TINYINT NOT NULL DEFAULT 1;
CREATE TABLE IF NOT EXISTS feeplandetails (
    id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    feeplancode VARCHAR(250) NOT NULL,
    favour VARCHAR(1000) NULL,
    category VARCHAR(500) NULL,
    insdate VARCHAR(50) NULL,
    mode VARCHAR(15) NULL,
    feehead VARCHAR(15) NULL,
    fee BIGINT NULL,
    stax DECIMAL(15,2) NULL,
    refundable VARCHAR(15) NULL,
    tobe VARCHAR(50) NULL,
    scholtype VARCHAR(500) NULL,
    scholper DECIMAL(10,2) NULL
);
ALTER TABLE feeplandetails ADD COLUMN IF NOT EXISTS id INT NULL,
    ADD COLUMN IF NOT EXISTS feeplancode VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS favour VARCHAR(1000) NULL,
    ADD COLUMN IF NOT EXISTS category VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS insdate VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS feehead VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS fee BIGINT NULL,
    ADD COLUMN IF NOT EXISTS stax DECIMAL(15,2) NULL,
    ADD COLUMN IF NOT EXISTS refundable VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS tobe VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS scholtype VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS scholper DECIMAL(10,2) NULL;

-- Dues of an enrolment (one row an instalment), planned dues of a fee change (pfdues), payments.
CREATE TABLE IF NOT EXISTS dues (
    eno VARCHAR(25) NULL
);
ALTER TABLE dues
    ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS scholtype VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS feehead VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS amount BIGINT NULL,
    ADD COLUMN IF NOT EXISTS strate DECIMAL(15,2) NULL,
    ADD COLUMN IF NOT EXISTS duedate DATE NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS feecategory VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS scholper DECIMAL(10,2) NULL,
    ADD COLUMN IF NOT EXISTS favour VARCHAR(1000) NULL,
    ADD COLUMN IF NOT EXISTS refundable VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS tobe VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS clubid INT NULL,
    ADD COLUMN IF NOT EXISTS splitid INT NULL,
    ADD COLUMN IF NOT EXISTS admin VARCHAR(3) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;
CREATE TABLE IF NOT EXISTS pfdues (
    id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    eno VARCHAR(25) NULL,
    scholtype VARCHAR(500) NULL,
    feehead VARCHAR(15) NULL,
    amount BIGINT NULL,
    strate DECIMAL(15,2) NULL,
    insdate VARCHAR(50) NULL,
    mode VARCHAR(15) NULL,
    feecategory VARCHAR(500) NULL,
    scholper VARCHAR(20) NULL,
    favour VARCHAR(1000) NULL,
    refundable VARCHAR(50) NULL,
    tobe VARCHAR(50) NULL,
    stage VARCHAR(10) NULL,
    createdon DATETIME NULL
);
ALTER TABLE pfdues ADD COLUMN IF NOT EXISTS id INT NULL,
    ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS scholtype VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS feehead VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS amount BIGINT NULL,
    ADD COLUMN IF NOT EXISTS strate DECIMAL(15,2) NULL,
    ADD COLUMN IF NOT EXISTS insdate VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS feecategory VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS scholper VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS favour VARCHAR(1000) NULL,
    ADD COLUMN IF NOT EXISTS refundable VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS tobe VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS stage VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;
CREATE TABLE IF NOT EXISTS payments (
    insid VARCHAR(250) NULL
);
ALTER TABLE payments
    ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS insno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS dated DATE NULL,
    ADD COLUMN IF NOT EXISTS bank VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS paydate DATE NULL,
    ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS receiptno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS insdue BIGINT NULL,
    ADD COLUMN IF NOT EXISTS instax DECIMAL(10,2) NULL,
    ADD COLUMN IF NOT EXISTS category VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS grem VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enteredby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS enteredon DATETIME NULL,
    ADD COLUMN IF NOT EXISTS payid INT NULL,
    ADD COLUMN IF NOT EXISTS splitid INT NULL,
    ADD COLUMN IF NOT EXISTS favour VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS statusdate DATETIME NULL;
-- Payments being entered for a transfer (copied into payments when finalised).
CREATE TABLE IF NOT EXISTS paymentsn LIKE payments;
CREATE TABLE IF NOT EXISTS splits (
    id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    eno VARCHAR(25) NULL,
    dt VARCHAR(25) NULL,
    amt INT NULL,
    mode VARCHAR(10) NULL,
    insid VARCHAR(10) NULL
);
ALTER TABLE splits ADD COLUMN IF NOT EXISTS id INT NULL,
    ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS dt VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS amt INT NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS insid VARCHAR(10) NULL;

CREATE TABLE IF NOT EXISTS banks (
    bankname VARCHAR(200) NOT NULL PRIMARY KEY
);

-- Schools and the towns of a PIN code.
CREATE TABLE IF NOT EXISTS schools (
    schoolid INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    schoolname VARCHAR(500) NOT NULL,
    address VARCHAR(500) NULL,
    city VARCHAR(100) NULL,
    state VARCHAR(100) NULL,
    country VARCHAR(500) NULL,
    pin VARCHAR(10) NULL,
    principal VARCHAR(200) NULL,
    phone VARCHAR(20) NULL,
    board VARCHAR(50) NULL,
    zone VARCHAR(50) NULL
);
ALTER TABLE schools ADD COLUMN IF NOT EXISTS schoolid INT NULL,
    ADD COLUMN IF NOT EXISTS schoolname VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS address VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS city VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS state VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS country VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS pin VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS principal VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS phone VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS board VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS zone VARCHAR(50) NULL;
CREATE TABLE IF NOT EXISTS pincodes (
    pin VARCHAR(10) NOT NULL,
    taluk VARCHAR(150) NOT NULL,
    district VARCHAR(150) NULL,
    state VARCHAR(100) NULL,
    PRIMARY KEY (pin, taluk)
);
ALTER TABLE pincodes ADD COLUMN IF NOT EXISTS pin VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS taluk VARCHAR(150) NULL,
    ADD COLUMN IF NOT EXISTS district VARCHAR(150) NULL,
    ADD COLUMN IF NOT EXISTS state VARCHAR(100) NULL;
CREATE TABLE IF NOT EXISTS gststates (
    state VARCHAR(100) NOT NULL PRIMARY KEY,
    statecode VARCHAR(5) NOT NULL
);
ALTER TABLE gststates ADD COLUMN IF NOT EXISTS state VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS statecode VARCHAR(5) NULL;
-- Study details of a student (Updatedetails): school and teachers.
CREATE TABLE IF NOT EXISTS studentdetails (
    sid VARCHAR(25) NOT NULL PRIMARY KEY,
    principal VARCHAR(200) NULL,
    physics VARCHAR(200) NULL,
    chemistry VARCHAR(200) NULL,
    maths VARCHAR(200) NULL,
    biology VARCHAR(200) NULL,
    updatedby VARCHAR(50) NULL,
    updatedon DATETIME NULL
);
ALTER TABLE studentdetails ADD COLUMN IF NOT EXISTS sid VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS principal VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS physics VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS chemistry VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS maths VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS biology VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS updatedby VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS updatedon DATETIME NULL;

-- Test schedules: test plans, the schedule of a program at a test centre on a date, the staging of an upload.
CREATE TABLE IF NOT EXISTS testplans (
    tpcode VARCHAR(100) NOT NULL PRIMARY KEY,
    tpname VARCHAR(100) NOT NULL,
    details VARCHAR(400) NULL
);
ALTER TABLE testplans ADD COLUMN IF NOT EXISTS tpcode VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS tpname VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS details VARCHAR(400) NULL;
CREATE TABLE IF NOT EXISTS schedules (
    programcode VARCHAR(25) NOT NULL,
    testcentrecode VARCHAR(100) NOT NULL,
    testdate DATE NOT NULL,
    testname VARCHAR(190) NULL,
    tpcode VARCHAR(100) NULL,
    stoponline TINYINT NOT NULL DEFAULT 0,
    stopsovereign TINYINT NOT NULL DEFAULT 0,
    nosample TINYINT NOT NULL DEFAULT 0,
    updatedon DATETIME NULL,
    PRIMARY KEY (programcode, testcentrecode, testdate)
);
ALTER TABLE schedules ADD COLUMN IF NOT EXISTS programcode VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS testcentrecode VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS testdate DATE NULL,
    ADD COLUMN IF NOT EXISTS testname VARCHAR(190) NULL,
    ADD COLUMN IF NOT EXISTS tpcode VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS stoponline TINYINT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS stopsovereign TINYINT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS nosample TINYINT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS updatedon DATETIME NULL;
DROP TABLE IF EXISTS schedules_temp; -- staging table filled by position: always in the column order below
CREATE TABLE IF NOT EXISTS schedules_temp (
    programcode VARCHAR(25) NULL,
    testcentrecode VARCHAR(100) NULL,
    testdate VARCHAR(20) NULL,
    testname VARCHAR(190) NULL,
    tpcode VARCHAR(100) NULL
);
ALTER TABLE schedules_temp ADD COLUMN IF NOT EXISTS programcode VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS testcentrecode VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS testdate VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS testname VARCHAR(190) NULL,
    ADD COLUMN IF NOT EXISTS tpcode VARCHAR(100) NULL;
CREATE TABLE IF NOT EXISTS seatingplan (
    id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    setno INT NOT NULL,
    slno INT NULL,
    capacity INT NULL,
    roomname VARCHAR(250) NULL,
    class5 INT NULL, class6 INT NULL, class7 INT NULL, class8 INT NULL, class9 INT NULL,
    class10 INT NULL, class11 INT NULL, class12 INT NULL, class13 INT NULL,
    allocated INT NULL,
    remaining INT NULL,
    pref VARCHAR(100) NULL,
    pattern VARCHAR(100) NULL,
    omr1 VARCHAR(15) NULL,
    omr2 VARCHAR(15) NULL,
    testdate VARCHAR(10) NULL,
    testcentre VARCHAR(10) NULL,
    testname VARCHAR(190) NULL,
    mode VARCHAR(50) NULL,
    finalised TINYINT NOT NULL DEFAULT 0
);
ALTER TABLE seatingplan ADD COLUMN IF NOT EXISTS id INT NULL,
    ADD COLUMN IF NOT EXISTS setno INT NULL,
    ADD COLUMN IF NOT EXISTS slno INT NULL,
    ADD COLUMN IF NOT EXISTS capacity INT NULL,
    ADD COLUMN IF NOT EXISTS roomname VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS class5 INT NULL,
    ADD COLUMN IF NOT EXISTS class6 INT NULL,
    ADD COLUMN IF NOT EXISTS class7 INT NULL,
    ADD COLUMN IF NOT EXISTS class8 INT NULL,
    ADD COLUMN IF NOT EXISTS class9 INT NULL,
    ADD COLUMN IF NOT EXISTS class10 INT NULL,
    ADD COLUMN IF NOT EXISTS class11 INT NULL,
    ADD COLUMN IF NOT EXISTS class12 INT NULL,
    ADD COLUMN IF NOT EXISTS class13 INT NULL,
    ADD COLUMN IF NOT EXISTS allocated INT NULL,
    ADD COLUMN IF NOT EXISTS remaining INT NULL,
    ADD COLUMN IF NOT EXISTS pref VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS pattern VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS omr1 VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS omr2 VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS testdate VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS testcentre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS testname VARCHAR(190) NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS finalised TINYINT NULL DEFAULT 0;
-- Seats of each student (from "Finalise" or imported from a sheet); the seating reports read it.
CREATE TABLE IF NOT EXISTS testseating (regno VARCHAR(25));
ALTER TABLE testseating ADD COLUMN IF NOT EXISTS sname VARCHAR(100), ADD COLUMN IF NOT EXISTS testdate DATE,
    ADD COLUMN IF NOT EXISTS testcentre VARCHAR(10), ADD COLUMN IF NOT EXISTS testname VARCHAR(100),
    ADD COLUMN IF NOT EXISTS mode VARCHAR(20), ADD COLUMN IF NOT EXISTS room VARCHAR(20),
    ADD COLUMN IF NOT EXISTS seatno INT, ADD COLUMN IF NOT EXISTS slno INT NULL,
    ADD COLUMN IF NOT EXISTS omr VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS omr1 VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS impby VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS smssent DATETIME NULL;
CREATE TABLE IF NOT EXISTS mschedulet (
    slno VARCHAR(20) NULL,
    testcentre VARCHAR(10) NULL,
    testdate VARCHAR(20) NULL,
    regno VARCHAR(25) NULL,
    roomname VARCHAR(250) NULL,
    seatno VARCHAR(20) NULL,
    omr VARCHAR(20) NULL,
    omr1 VARCHAR(20) NULL,
    impby VARCHAR(50) NULL,
    centre VARCHAR(10) NULL
);
ALTER TABLE mschedulet ADD COLUMN IF NOT EXISTS slno VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS testcentre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS testdate VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS roomname VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS seatno VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS omr VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS omr1 VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS impby VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL;

-- SMS: messages queued for sending (campaigns, seating), delivery reports.
CREATE TABLE IF NOT EXISTS smsqueue (
    id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    groupid VARCHAR(50) NULL,
    mobile VARCHAR(15) NULL,
    message VARCHAR(1000) NULL,
    schedtime VARCHAR(50) NULL,
    createdby VARCHAR(50) NULL,
    createdon DATETIME NULL,
    status VARCHAR(20) NULL
);
ALTER TABLE smsqueue ADD COLUMN IF NOT EXISTS id INT NULL,
    ADD COLUMN IF NOT EXISTS groupid VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS mobile VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS message VARCHAR(1000) NULL,
    ADD COLUMN IF NOT EXISTS schedtime VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS createdby VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS createdon DATETIME NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(20) NULL;
CREATE TABLE IF NOT EXISTS smsselection (
    id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    mobile VARCHAR(15) NULL,
    createdon DATETIME NULL
);
ALTER TABLE smsselection ADD COLUMN IF NOT EXISTS id INT NULL,
    ADD COLUMN IF NOT EXISTS mobile VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;
CREATE TABLE IF NOT EXISTS SMSDeliveryStatus (
    DeliveryDate VARCHAR(30) NULL,
    Sender VARCHAR(30) NULL,
    Keyword VARCHAR(20) NULL,
    MobNo VARCHAR(15) NULL,
    DeliveryLink VARCHAR(100) NULL,
    DeliveryMsg VARCHAR(500) NULL
);
ALTER TABLE SMSDeliveryStatus ADD COLUMN IF NOT EXISTS DeliveryDate VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS Sender VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS Keyword VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS MobNo VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS DeliveryLink VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS DeliveryMsg VARCHAR(500) NULL;

-- Tablet (Edfora) sales and their collection.
CREATE TABLE IF NOT EXISTS tabsales (
    salesid INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    regno VARCHAR(25) NULL, eno VARCHAR(25) NULL, candidatename VARCHAR(300) NULL, centre VARCHAR(10) NULL,
    program VARCHAR(20) NULL, tabmodel VARCHAR(100) NULL, imei VARCHAR(50) NULL, salesdate DATE NULL,
    invoiceno VARCHAR(50) NULL, paymode VARCHAR(20) NULL, refno VARCHAR(50) NULL, amount DECIMAL(12,2) NULL,
    collectedon DATE NULL, collected DECIMAL(12,2) NULL
);
ALTER TABLE tabsales ADD COLUMN IF NOT EXISTS salesid INT NULL,
    ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS candidatename VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS program VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS tabmodel VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS imei VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS salesdate DATE NULL,
    ADD COLUMN IF NOT EXISTS invoiceno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS paymode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS refno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS collectedon DATE NULL,
    ADD COLUMN IF NOT EXISTS collected DECIMAL(12,2) NULL;
-- NEFT modification requests (raised on a NEFT receipt, approved or denied) and their lines.
CREATE TABLE IF NOT EXISTS neftmodify (modid BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE neftmodify ADD COLUMN IF NOT EXISTS neftslno VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS raisedby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS centre VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS raisedon DATETIME NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS approvedby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS approvedon DATETIME NULL;
CREATE TABLE IF NOT EXISTS neftmodifydetails (modid BIGINT NULL);
ALTER TABLE neftmodifydetails ADD COLUMN IF NOT EXISTS regno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS oldamount BIGINT NULL,
    ADD COLUMN IF NOT EXISTS newamount BIGINT NULL, ADD COLUMN IF NOT EXISTS category VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS remarks VARCHAR(250) NULL;

-- Transfer requests (status Raised -> Forwarded -> Approved / Denied; finalised when the dues are moved).
CREATE TABLE IF NOT EXISTS transferrequest (slno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE transferrequest ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS scentre VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS dcentre VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS sprog VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS dprog VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS sfeeplan VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS dfeeplan VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS sbatch VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS dbatch VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS treason VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS tmode VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS rby VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS ron DATETIME NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS fby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS fon DATETIME NULL, ADD COLUMN IF NOT EXISTS fremark VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS aby VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS aon DATETIME NULL,
    ADD COLUMN IF NOT EXISTS areason VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS finalised TINYINT NOT NULL DEFAULT 0;

-- Name corrections, SID merges, batch association imports, coupons, scholarships.
CREATE TABLE IF NOT EXISTS namechange (
    id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    centre VARCHAR(10) NULL, ruser VARCHAR(30) NULL, regno VARCHAR(30) NULL,
    oname1 VARCHAR(50) NULL, oname2 VARCHAR(50) NULL, oname3 VARCHAR(50) NULL,
    nname1 VARCHAR(50) NULL, nname2 VARCHAR(50) NULL, nname3 VARCHAR(50) NULL,
    ron DATETIME NULL, status VARCHAR(20) NOT NULL DEFAULT 'PENDING'
);
ALTER TABLE namechange ADD COLUMN IF NOT EXISTS id INT NULL,
    ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS ruser VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS regno VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS oname1 VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS oname2 VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS oname3 VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS nname1 VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS nname2 VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS nname3 VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS ron DATETIME NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(20) NULL DEFAULT 'PENDING';
CREATE TABLE IF NOT EXISTS mergesid (
    id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    usercode VARCHAR(25) NULL, centcode VARCHAR(25) NULL,
    regeno VARCHAR(25) NULL, studid VARCHAR(25) NULL,
    candidatename VARCHAR(300) NULL, dateofbirth DATE NULL, mobile VARCHAR(15) NULL
);
ALTER TABLE mergesid ADD COLUMN IF NOT EXISTS id INT NULL,
    ADD COLUMN IF NOT EXISTS usercode VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS centcode VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS regeno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS studid VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS candidatename VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS dateofbirth DATE NULL,
    ADD COLUMN IF NOT EXISTS mobile VARCHAR(15) NULL;
CREATE TABLE IF NOT EXISTS sidmerges (
    id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    oldsid VARCHAR(25) NULL, newsid VARCHAR(25) NULL, mergedby VARCHAR(25) NULL, mergedon DATETIME NULL
);
ALTER TABLE sidmerges ADD COLUMN IF NOT EXISTS id INT NULL,
    ADD COLUMN IF NOT EXISTS oldsid VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS newsid VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS mergedby VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS mergedon DATETIME NULL;
CREATE TABLE IF NOT EXISTS batchassociation (
    id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    eno VARCHAR(50) NULL, batch VARCHAR(200) NULL, cstudy VARCHAR(20) NULL,
    startedon DATETIME NULL, endedon DATETIME NULL, reason VARCHAR(300) NULL
);
ALTER TABLE batchassociation ADD COLUMN IF NOT EXISTS id INT NULL,
    ADD COLUMN IF NOT EXISTS eno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS batch VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS cstudy VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS startedon DATETIME NULL,
    ADD COLUMN IF NOT EXISTS endedon DATETIME NULL,
    ADD COLUMN IF NOT EXISTS reason VARCHAR(300) NULL;
DROP TABLE IF EXISTS batchassociation_t; -- staging table filled by position: always in the column order below
CREATE TABLE IF NOT EXISTS batchassociation_t (
    eno VARCHAR(50) NULL, batch VARCHAR(200) NULL, cstudy VARCHAR(20) NULL, userid VARCHAR(200) NULL
);
ALTER TABLE batchassociation_t ADD COLUMN IF NOT EXISTS eno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS batch VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS cstudy VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS userid VARCHAR(200) NULL;
DROP TABLE IF EXISTS tmpCoupon; -- staging table filled by position: always in the column order below
CREATE TABLE IF NOT EXISTS tmpCoupon (CouponCode VARCHAR(20) NULL, Discount VARCHAR(20) NULL, ValidTill VARCHAR(20) NULL);
ALTER TABLE tmpCoupon ADD COLUMN IF NOT EXISTS CouponCode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS Discount VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS ValidTill VARCHAR(20) NULL;
CREATE TABLE IF NOT EXISTS RCoupon (CouponCode VARCHAR(20) NOT NULL PRIMARY KEY);
ALTER TABLE RCoupon ADD COLUMN IF NOT EXISTS Discount DECIMAL(12,2) NULL, ADD COLUMN IF NOT EXISTS ValidTill DATE NULL,
    ADD COLUMN IF NOT EXISTS Status VARCHAR(10) NOT NULL DEFAULT 'Valid';

-- Direct (online) enrolments.
CREATE TABLE IF NOT EXISTS edirect (
    slno BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    sname1 VARCHAR(100) NULL, sname2 VARCHAR(100) NULL, sname3 VARCHAR(100) NULL,
    fname1 VARCHAR(100) NULL, fname2 VARCHAR(100) NULL, fname3 VARCHAR(100) NULL,
    sex TINYINT NULL, dob VARCHAR(10) NULL, class VARCHAR(10) NULL, ay VARCHAR(20) NULL,
    smob VARCHAR(10) NULL, fmob VARCHAR(10) NULL, mmob VARCHAR(10) NULL, prefmob INT NULL,
    smail VARCHAR(100) NULL, fmail VARCHAR(100) NULL, mmail VARCHAR(100) NULL, prefmail INT NULL,
    ca1 VARCHAR(200) NULL, ca2 VARCHAR(200) NULL, city VARCHAR(100) NULL, pin VARCHAR(10) NULL,
    eno VARCHAR(20) NULL, regno VARCHAR(20) NULL, sid VARCHAR(20) NULL, country VARCHAR(100) NULL,
    dc VARCHAR(10) NULL, regby VARCHAR(50) NULL, createdon DATETIME NULL
);
ALTER TABLE edirect ADD COLUMN IF NOT EXISTS slno BIGINT NULL,
    ADD COLUMN IF NOT EXISTS sname1 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS sname2 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS sname3 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS fname1 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS fname2 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS fname3 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS sex TINYINT NULL,
    ADD COLUMN IF NOT EXISTS dob VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS class VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS ay VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS smob VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS fmob VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS mmob VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS prefmob INT NULL,
    ADD COLUMN IF NOT EXISTS smail VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS fmail VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS mmail VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS prefmail INT NULL,
    ADD COLUMN IF NOT EXISTS ca1 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS ca2 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS city VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS pin VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS eno VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS regno VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS sid VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS country VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS dc VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS regby VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;
CREATE TABLE IF NOT EXISTS onlineusers (
    sid VARCHAR(25) NOT NULL PRIMARY KEY, username VARCHAR(50) NOT NULL, password VARCHAR(50) NOT NULL,
    createdon DATETIME NULL
);
ALTER TABLE onlineusers ADD COLUMN IF NOT EXISTS sid VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS username VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS password VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;

INSERT IGNORE INTO banks (bankname) VALUES ('Axis Bank'), ('HDFC Bank'), ('ICICI Bank'), ('State Bank of India');
INSERT IGNORE INTO gststates (state, statecode) VALUES ('Karnataka', '29'), ('Telangana', '36'), ('Tamil Nadu', '33'),
    ('Maharashtra', '27'), ('Kerala', '32'), ('Andhra Pradesh', '37'), ('Delhi', '07');
INSERT IGNORE INTO programs (programcode, programname, class, years) VALUES ('P101', 'Foundation Class 9', '09', '2'),
    ('P201', 'Engineering Class 11', '11', '2');
INSERT IGNORE INTO testcentres (tccode, tcname, address, city, state, controlcentre, capacity)
    VALUES ('T01', 'Bengaluru Test Centre', 'MG Road', 'Bengaluru', 'Karnataka', 'C001', 200);

-- ---------------------------------------------------------------- helpers
DELIMITER $$

-- 1 when centre code c is in the comma separated list (or the list is '*', empty or NULL).
DROP FUNCTION IF EXISTS g4_incentres $$
CREATE FUNCTION g4_incentres(c VARCHAR(50), list VARCHAR(1000)) RETURNS TINYINT DETERMINISTIC
BEGIN
    IF list IS NULL OR TRIM(list) = '' OR TRIM(list) = '*' THEN RETURN 1; END IF;
    RETURN FIND_IN_SET(c, REPLACE(REPLACE(list, ' ', ''), '''', '')) > 0;
END $$

-- A date parameter sent as text (yyyy-MM-dd); NULL or empty gives the fallback.
DROP FUNCTION IF EXISTS g4_date $$
CREATE FUNCTION g4_date(d VARCHAR(30), fallback DATE) RETURNS DATE DETERMINISTIC
BEGIN
    IF d IS NULL OR TRIM(d) = '' THEN RETURN fallback; END IF;
    RETURN CAST(d AS DATE);
END $$

DELIMITER ;

-- ---------------------------------------------------------------- exports (each screen writes all the rows and columns)
DELIMITER $$

-- The centres of a user ("id" or "id-name").
DROP FUNCTION IF EXISTS g4_usercentres $$
CREATE FUNCTION g4_usercentres(u VARCHAR(200)) RETURNS VARCHAR(500) READS SQL DATA
BEGIN
    DECLARE c VARCHAR(500);
    SELECT x.centres INTO c FROM users x WHERE x.userid = SUBSTRING_INDEX(u, '-', 1);
    RETURN IFNULL(c, '');
END $$

-- expdues: fee dues falling due between the dates at the centres.
DROP PROCEDURE IF EXISTS sp_exportdues1 $$
CREATE PROCEDURE sp_exportdues1(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200))
BEGIN
    SELECT e.eno, e.regno, r.candidatename, r.candidatemobile, e.cstudy, e.cprogram, e.batchcode, d.feehead,
           d.feecategory, d.favour, d.mode, d.duedate, d.amount, d.strate,
           ROUND(d.amount * IFNULL(d.strate, 0) / 100) AS tax, d.status
    FROM dues d JOIN enrollment e ON e.eno = d.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE d.duedate BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
      AND g4_incentres(e.cstudy, centres)
    ORDER BY d.duedate, e.eno;
END $$

-- expdues in "Report on Exit" mode: enrolments that took an exit option between the dates.
DROP PROCEDURE IF EXISTS f_exitreportv $$
CREATE PROCEDURE f_exitreportv(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT e.eno, e.regno, r.candidatename, e.cstudy, e.cprogram, e.batchcode, e.exitoption, e.exitdate, e.status
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE e.exitoption IS NOT NULL AND e.exitoption <> ''
      AND DATE(e.exitdate) BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY e.exitdate, e.eno;
END $$

-- expenr: finalised enrolments by enrolment date or bill date (option "Enrollment Date" / "Bill Date").
DROP PROCEDURE IF EXISTS sp_Nexportenocc $$
CREATE PROCEDURE sp_Nexportenocc(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200), IN `option` VARCHAR(200))
BEGIN
    SELECT e.eno, e.regno, e.sid, r.candidatename, r.fathername, r.currentclass, e.cstudy, e.cprogram, e.batchcode,
           e.feeplancode, e.enrdate, e.billdate, e.status, e.enrby
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE g4_incentres(e.cstudy, centres)
      AND DATE(IF(`option` = 'Bill Date', e.billdate, e.enrdate)) BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY e.cstudy, e.eno;
END $$

-- expenr for users with all-centre rights (XAO): the same with the contact details.
DROP PROCEDURE IF EXISTS sp_Nexportenoc $$
CREATE PROCEDURE sp_Nexportenoc(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200), IN `option` VARCHAR(200))
BEGIN
    SELECT e.eno, e.regno, e.sid, r.candidatename, r.fathername, r.mothername, r.dateofbirth, r.sex, r.currentclass,
           r.candidatemobile, r.candidatemailid, r.fathermobile, r.address, r.city, r.state, r.pin,
           e.cstudy, e.cprogram, e.batchcode, e.feeplancode, e.enrdate, e.billdate, e.status, e.enrby
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE g4_incentres(e.cstudy, centres)
      AND DATE(IF(`option` = 'Bill Date', e.billdate, e.enrdate)) BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY e.cstudy, e.eno;
END $$

-- ExpInstAck (Enrollment Export (Online)): the full student data of the user's centres' enrolments.
DROP PROCEDURE IF EXISTS EX_FullStudentData $$
CREATE PROCEDURE EX_FullStudentData(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN userid VARCHAR(200))
BEGIN
    DECLARE c VARCHAR(500) DEFAULT g4_usercentres(userid);
    SELECT e.eno, e.regno, e.sid, r.candidatename, r.fathername, r.mothername, r.dateofbirth, r.sex, r.currentclass,
           r.candidatemobile, r.candidatemailid, r.fathermobile, r.fathermailid, r.mothermobile, r.mothermailid,
           r.address, r.address2, r.city, r.state, r.pin, r.country, r.schoolid,
           e.cstudy, e.cprogram, e.batchcode, e.feeplancode, e.enrdate, e.billdate, e.status
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE g4_incentres(e.cstudy, c)
      AND DATE(e.enrdate) BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY e.enrdate, e.eno;
END $$

-- ExpInstAck (IAS report): instruments collected between the dates at the centres ("*" = all).
DROP PROCEDURE IF EXISTS sp_InstrumentAcknoledgementReport $$
CREATE PROCEDURE sp_InstrumentAcknoledgementReport(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200))
BEGIN
    SELECT p.insid, p.receiptno, p.eno, r.candidatename, e.cstudy, e.cprogram, p.mode, p.insno, p.dated, p.bank,
           p.amount, p.instax, p.category, p.favour, p.paydate, p.enteredby, p.status
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE g4_incentres(IFNULL(e.cstudy, p.centre), centres)
      AND p.paydate BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY p.paydate, p.eno;
END $$

-- exportaxisb: electronic receipts (NEFT / card / UPI) credited to the Axis bank account.
DROP PROCEDURE IF EXISTS sp_exportaxisbtxn $$
CREATE PROCEDURE sp_exportaxisbtxn(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT p.insid, p.eno, r.candidatename, e.cstudy, p.mode, p.insno AS transactionid, p.dated, p.bank, p.amount,
           p.category, p.favour, p.paydate, p.receiptno
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE p.mode IN ('NEFT', 'CARD', 'UPI', 'Online') AND p.bank LIKE '%Axis%'
      AND p.dated BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY p.dated, p.eno;
END $$

-- exportbounce: bounced instruments (status set when they bounced) and what was recovered against them.
DROP PROCEDURE IF EXISTS sp_fillbounce $$
CREATE PROCEDURE sp_fillbounce(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT p.insid, p.eno, r.candidatename, r.candidatemobile, e.cstudy, p.mode, p.insno, p.dated, p.bank, p.amount,
           p.statusdate AS bouncedon,
           (SELECT IFNULL(SUM(q.amount), 0) FROM payments q WHERE q.eno = p.eno AND q.grem LIKE CONCAT('%', p.insno, '%')
              AND IFNULL(q.status, '') <> 'Bounced') AS recovered
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE p.status = 'Bounced'
      AND DATE(p.statusdate) BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY p.statusdate, p.eno;
END $$

-- ExportConfirmation: NEFT receipts confirmed between the dates.
DROP PROCEDURE IF EXISTS sp_exportconfirmation $$
CREATE PROCEDURE sp_exportconfirmation(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT p.insid, p.eno, r.regno, r.candidatename, e.cstudy, e.cprogram, p.insno AS utr, p.dated, p.bank, p.amount,
           p.category, p.favour, p.paydate AS confirmedon, p.enteredby AS confirmedby
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE p.mode = 'NEFT' AND p.paydate BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY p.paydate, p.eno;
END $$

-- exportdues (Bill Date): the dues of enrolments billed between the dates.
DROP PROCEDURE IF EXISTS sp_exportdues $$
CREATE PROCEDURE sp_exportdues(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT e.eno, r.candidatename, e.cstudy, e.cprogram, e.batchcode, e.billdate, d.feehead, d.feecategory, d.favour,
           d.mode, d.duedate, d.amount, d.strate, ROUND(d.amount * IFNULL(d.strate, 0) / 100) AS tax, d.refundable, d.status
    FROM dues d JOIN enrollment e ON e.eno = d.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE DATE(e.billdate) BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY e.billdate, e.eno, d.duedate;
END $$

-- exportdues (Admin Dues): admission dues falling due between the dates.
DROP PROCEDURE IF EXISTS sp_exportdues_Admin $$
CREATE PROCEDURE sp_exportdues_Admin(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT e.eno, r.candidatename, e.cstudy, e.cprogram, e.batchcode, d.feehead, d.feecategory, d.favour, d.mode,
           d.duedate, d.amount, d.strate, ROUND(d.amount * IFNULL(d.strate, 0) / 100) AS tax, d.status
    FROM dues d JOIN enrollment e ON e.eno = d.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE (d.admin = 'Yes' OR d.feecategory LIKE '%Admission%')
      AND d.duedate BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY d.duedate, e.eno;
END $$

-- ExportEnrCor: corporate enrolment export by enrolment date (param E) or bill date (B).
DROP PROCEDURE IF EXISTS sp_exportenrcor1 $$
CREATE PROCEDURE sp_exportenrcor1(IN tdate1 VARCHAR(10), IN tdate2 VARCHAR(10), IN param VARCHAR(10))
BEGIN
    SELECT e.eno, e.regno, e.sid, r.candidatename, r.fathername, r.currentclass, r.candidatemobile, r.candidatemailid,
           r.regcentre, e.cstudy, e.cprogram, e.batchcode, e.feeplancode, e.enrdate, e.billdate, e.status,
           (SELECT IFNULL(SUM(d.amount), 0) FROM dues d WHERE d.eno = e.eno) AS totalfee,
           (SELECT IFNULL(SUM(p.amount), 0) FROM payments p WHERE p.eno = e.eno AND IFNULL(p.status, '') <> 'Bounced') AS paid
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE DATE(IF(param = 'B', e.billdate, e.enrdate)) BETWEEN g4_date(tdate1, '1900-01-01') AND g4_date(tdate2, '2999-12-31')
    ORDER BY e.cstudy, e.eno;
END $$

-- ExportFeedetailsCor: registration fee details (NEFT advices) by validity or by test date.
DROP PROCEDURE IF EXISTS sp_FeeDetails_Export $$
CREATE PROCEDURE sp_FeeDetails_Export(IN StartDate VARCHAR(10), IN EndDate VARCHAR(10), IN `Option` VARCHAR(10))
BEGIN
    SELECT n.slno, n.regno, r.candidatename, r.testdate, n.programcode, n.category, n.centre, n.amount, n.validtill,
           n.accountno, n.received
    FROM neftdetails n LEFT JOIN registration r ON r.regno = n.regno
    WHERE IF(`Option` = 'TESTDATE', r.testdate, n.validtill)
          BETWEEN g4_date(StartDate, '1900-01-01') AND g4_date(EndDate, '2999-12-31')
    ORDER BY n.validtill, n.regno;
END $$

-- ExportMaster: the program, test centre or study centre master ("STUDYCENTRES" arrives cut to 10 characters).
DROP PROCEDURE IF EXISTS sp_Masters_Export $$
CREATE PROCEDURE sp_Masters_Export(IN `Option` VARCHAR(10))
BEGIN
    IF `Option` = 'PROGRAM' THEN
        SELECT p.programcode, p.programname, p.class, p.years, p.active FROM programs p ORDER BY p.programcode;
    ELSEIF `Option` = 'TESTCENTRE' THEN
        SELECT t.tccode, t.tcname, t.address, t.city, t.state, t.controlcentre, t.capacity FROM testcentres t ORDER BY t.tccode;
    ELSEIF `Option` LIKE 'STUDYCENTR%' THEN
        SELECT c.centre, c.centrename, c.companycode, c.strno, c.address, c.city, c.state, c.phone FROM centres c ORDER BY c.centre;
    ELSE
        SELECT CONCAT('Error: unknown master ', IFNULL(`Option`, '')) AS descr;
    END IF;
END $$

-- exportpayments: payments by instrument date (sp_exportpayments) or by collection date (sp_exportpayments1).
DROP PROCEDURE IF EXISTS sp_exportpayments $$
CREATE PROCEDURE sp_exportpayments(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT p.insid, p.receiptno, p.eno, r.candidatename, e.cstudy, e.cprogram, p.mode, p.insno, p.dated, p.bank,
           p.amount, p.instax, p.category, p.favour, p.paydate, p.enteredby, p.status
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE p.dated BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY p.dated, p.eno;
END $$

DROP PROCEDURE IF EXISTS sp_exportpayments1 $$
CREATE PROCEDURE sp_exportpayments1(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT p.insid, p.receiptno, p.eno, r.candidatename, e.cstudy, e.cprogram, p.mode, p.insno, p.dated, p.bank,
           p.amount, p.instax, p.category, p.favour, p.paydate, p.enteredby, p.status
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE p.paydate BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY p.paydate, p.eno;
END $$

-- exportreg: registrations of a centre by test date (param "Test") or registration date ("Reg").
DROP PROCEDURE IF EXISTS sp_exportregNC $$
CREATE PROCEDURE sp_exportregNC(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centre VARCHAR(200), IN param VARCHAR(200))
BEGIN
    SELECT r.regno, r.sid, r.candidatename, r.fathername, r.currentclass, r.programcode, r.testname, r.testdate,
           r.testcentre, r.regcentre, r.regdate, r.category, r.status, r.regby
    FROM registration r
    WHERE g4_incentres(r.regcentre, centre)
      AND DATE(IF(param = 'Reg', r.regdate, r.testdate)) BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY r.regcentre, r.regno;
END $$

-- exportreg for users with all-centre rights (XAO): with the contact details.
DROP PROCEDURE IF EXISTS sp_exportregNN $$
CREATE PROCEDURE sp_exportregNN(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centre VARCHAR(200), IN param VARCHAR(200))
BEGIN
    SELECT r.regno, r.sid, r.candidatename, r.fathername, r.mothername, r.dateofbirth, r.sex, r.currentclass,
           r.candidatemobile, r.candidatemailid, r.fathermobile, r.address, r.city, r.state, r.pin, r.schoolid,
           r.programcode, r.testname, r.testdate, r.testcentre, r.regcentre, r.regdate, r.category, r.result,
           r.status, r.regby
    FROM registration r
    WHERE g4_incentres(r.regcentre, centre)
      AND DATE(IF(param = 'Reg', r.regdate, r.testdate)) BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY r.regcentre, r.regno;
END $$

-- exportreg "Count": registrations for a test date at the user's centres, by centre and class.
DROP PROCEDURE IF EXISTS nav_regcount_splitu $$
CREATE PROCEDURE nav_regcount_splitu(IN testdate VARCHAR(10), IN user VARCHAR(50))
BEGIN
    DECLARE c VARCHAR(500) DEFAULT g4_usercentres(user);
    SELECT r.regcentre AS Centre, r.testcentre AS TestCentre, r.currentclass AS Class, COUNT(*) AS Registrations
    FROM registration r
    WHERE r.testdate = g4_date(testdate, CURDATE()) AND g4_incentres(r.regcentre, c)
    GROUP BY r.regcentre, r.testcentre, r.currentclass
    ORDER BY r.regcentre, r.testcentre, r.currentclass;
END $$

-- ExportRegCor: all registrations by test date ("Test"/"TestX") or registration date ("Reg"/"RegX"); the X forms
-- (admissions menu) add the contact details.
DROP PROCEDURE IF EXISTS sp_exportregcor1T $$
CREATE PROCEDURE sp_exportregcor1T(IN tdate1 VARCHAR(10), IN tdate2 VARCHAR(10), IN param VARCHAR(10))
BEGIN
    IF param LIKE '%X' THEN
        SELECT r.regno, r.sid, r.candidatename, r.fathername, r.dateofbirth, r.sex, r.currentclass, r.candidatemobile,
               r.candidatemailid, r.fathermobile, r.city, r.state, r.pin, r.schoolid, r.programcode, r.testname,
               r.testdate, r.testcentre, r.regcentre, r.regdate, r.category, r.result, r.status
        FROM registration r
        WHERE DATE(IF(param LIKE 'Reg%', r.regdate, r.testdate)) BETWEEN g4_date(tdate1, '1900-01-01') AND g4_date(tdate2, '2999-12-31')
        ORDER BY r.regcentre, r.regno;
    ELSE
        SELECT r.regno, r.sid, r.candidatename, r.currentclass, r.programcode, r.testname, r.testdate, r.testcentre,
               r.regcentre, r.regdate, r.category, r.result, r.status
        FROM registration r
        WHERE DATE(IF(param LIKE 'Reg%', r.regdate, r.testdate)) BETWEEN g4_date(tdate1, '1900-01-01') AND g4_date(tdate2, '2999-12-31')
        ORDER BY r.regcentre, r.regno;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_exportregcorcount $$
CREATE PROCEDURE sp_exportregcorcount(IN tdate1 VARCHAR(10), IN tdate2 VARCHAR(10), IN param VARCHAR(10))
BEGIN
    SELECT COUNT(*) AS registrations FROM registration r
    WHERE DATE(IF(param LIKE 'Reg%', r.regdate, r.testdate)) BETWEEN g4_date(tdate1, '1900-01-01') AND g4_date(tdate2, '2999-12-31');
END $$

-- ExportRegCor (hidden): registrations of one test date.
DROP PROCEDURE IF EXISTS sp_expcor $$
CREATE PROCEDURE sp_expcor(IN testdate VARCHAR(10))
BEGIN
    SELECT r.regno, r.sid, r.candidatename, r.currentclass, r.programcode, r.testname, r.testdate, r.testcentre,
           r.regcentre, r.regdate, r.category, r.status
    FROM registration r WHERE r.testdate = g4_date(testdate, CURDATE()) ORDER BY r.testcentre, r.regno;
END $$

-- exportresult: test results of the tests held between the dates.
DROP PROCEDURE IF EXISTS sp_exportresults $$
CREATE PROCEDURE sp_exportresults(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT t.*, r.candidatename, r.currentclass, r.regcentre, r.testcentre
    FROM TestResultsNew t LEFT JOIN registration r ON r.regno = t.regno
    WHERE t.testdate BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY t.testdate, t.regno;
END $$

-- ExportValidation: instruments whose status (cleared / bounced / validated) was set between the dates.
DROP PROCEDURE IF EXISTS sp_exportvalidation $$
CREATE PROCEDURE sp_exportvalidation(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT p.insid, p.eno, r.candidatename, e.cstudy, p.mode, p.insno, p.dated, p.bank, p.amount, p.category,
           p.status, p.statusdate
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE p.status IS NOT NULL
      AND DATE(p.statusdate) BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY p.statusdate, p.eno;
END $$

-- Export_RPI_MasterData: master data of the enrolments whose number starts with the given digits
-- (Option "Centre": only the user's centres).
DROP PROCEDURE IF EXISTS sp_ExportRPIDetails $$
CREATE PROCEDURE sp_ExportRPIDetails(IN EnrollmentNo VARCHAR(20), IN username VARCHAR(30), IN `Option` VARCHAR(30))
BEGIN
    DECLARE c VARCHAR(500) DEFAULT IF(`Option` = 'Centre', g4_usercentres(username), '*');
    SELECT e.eno, e.regno, e.sid, r.candidatename, r.fathername, r.dateofbirth, r.sex, r.currentclass,
           r.candidatemobile, r.candidatemailid, r.address, r.city, r.state, r.pin,
           e.cstudy, e.cprogram, e.batchcode, e.feeplancode, e.enrdate, e.status
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE e.eno LIKE CONCAT(IFNULL(EnrollmentNo, ''), '%') AND g4_incentres(e.cstudy, c)
    ORDER BY e.eno;
END $$

-- exppay: payments of the centres by instrument date (sp_exportpayc) or by enrolment bill date (sp_exportpayc1).
DROP PROCEDURE IF EXISTS sp_exportpayc $$
CREATE PROCEDURE sp_exportpayc(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200))
BEGIN
    SELECT p.insid, p.receiptno, p.eno, r.candidatename, e.cstudy, e.cprogram, p.mode, p.insno, p.dated, p.bank,
           p.amount, p.instax, p.category, p.favour, p.paydate, p.status
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE g4_incentres(IFNULL(e.cstudy, p.centre), centres)
      AND p.dated BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY p.dated, p.eno;
END $$

DROP PROCEDURE IF EXISTS sp_exportpayc1 $$
CREATE PROCEDURE sp_exportpayc1(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200))
BEGIN
    SELECT p.insid, p.receiptno, p.eno, r.candidatename, e.cstudy, e.cprogram, e.billdate, p.mode, p.insno, p.dated,
           p.bank, p.amount, p.instax, p.category, p.favour, p.paydate, p.status
    FROM payments p JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE g4_incentres(e.cstudy, centres)
      AND DATE(e.billdate) BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY e.billdate, p.eno;
END $$

-- expstrc: tax (STR) collected at the centres between the dates.
DROP PROCEDURE IF EXISTS sp_exportpayc2 $$
CREATE PROCEDURE sp_exportpayc2(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200))
BEGIN
    SELECT p.insid, p.receiptno, p.eno, r.candidatename, e.cstudy, p.mode, p.insno, p.dated, p.bank, p.amount,
           p.instax, p.category, p.paydate
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE (p.category LIKE '%Tax%' OR p.category LIKE '%STR%' OR IFNULL(p.instax, 0) > 0)
      AND g4_incentres(IFNULL(e.cstudy, p.centre), centres)
      AND p.paydate BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY p.paydate, p.eno;
END $$

-- expSNJ: students selected in tests held between the dates who have not enrolled (user's centres).
DROP PROCEDURE IF EXISTS sp_exportsnj $$
CREATE PROCEDURE sp_exportsnj(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN user VARCHAR(200))
BEGIN
    DECLARE c VARCHAR(500) DEFAULT g4_usercentres(user);
    SELECT r.regno, r.sid, r.candidatename, r.fathername, r.candidatemobile, r.candidatemailid, r.currentclass,
           r.programcode, r.testdate, r.testcentre, r.regcentre, r.result
    FROM registration r
    WHERE r.result LIKE 'Selected%' AND g4_incentres(r.regcentre, c)
      AND r.testdate BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
      AND NOT EXISTS (SELECT 1 FROM enrollment e WHERE e.regno = r.regno)
    ORDER BY r.testdate, r.regno;
END $$

-- expstr: tax difference still to be collected (demand) / tax difference collected.
DROP PROCEDURE IF EXISTS TaxDifTablev $$
CREATE PROCEDURE TaxDifTablev()
BEGIN
    SELECT s.* FROM strdt1 s WHERE IFNULL(s.difference, 0) > 0 ORDER BY s.studycentre, s.enrollmentno;
END $$

DROP PROCEDURE IF EXISTS sp_taxpaidv $$
CREATE PROCEDURE sp_taxpaidv()
BEGIN
    SELECT s.* FROM strdt1 s WHERE IFNULL(s.taxpaid, 0) > 0 ORDER BY s.studycentre, s.enrollmentno;
END $$

DELIMITER ;

-- ---------------------------------------------------------------- NEFT modifications, imports, SMS delivery
DELIMITER $$

-- ExportNEFTModifyDetails: option 1 the requests, 2 their lines, 3 the NEFT confirmations they modified.
DROP PROCEDURE IF EXISTS sp_ExportNEFTModifyDetails $$
CREATE PROCEDURE sp_ExportNEFTModifyDetails(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN `option` VARCHAR(10))
BEGIN
    DECLARE d1 DATE DEFAULT g4_date(date1, '1900-01-01');
    DECLARE d2 DATE DEFAULT g4_date(date2, '2999-12-31');
    IF IFNULL(`option`, '1') = '1' THEN
        SELECT m.modid, m.neftslno, m.centre, m.raisedby, m.raisedon, m.status, m.approvedby, m.approvedon
        FROM neftmodify m WHERE DATE(m.raisedon) BETWEEN d1 AND d2 ORDER BY m.modid;
    ELSEIF `option` = '2' THEN
        SELECT m.modid, m.neftslno, m.centre, m.status, d.regno, d.category, d.oldamount, d.newamount, d.mode, d.remarks
        FROM neftmodify m JOIN neftmodifydetails d ON d.modid = m.modid
        WHERE DATE(m.raisedon) BETWEEN d1 AND d2 ORDER BY m.modid;
    ELSE
        SELECT m.modid, m.neftslno, n.regno, n.category, n.programcode, n.centre, n.amount, n.accountno, n.received,
               m.status, m.approvedby, m.approvedon
        FROM neftmodify m LEFT JOIN neftdetails n ON n.slno = m.neftslno
        WHERE DATE(m.raisedon) BETWEEN d1 AND d2 ORDER BY m.modid;
    END IF;
END $$

-- ImportAdminBatch: the centres the user may create batches for (right ENM), else "NA".
DROP PROCEDURE IF EXISTS sp_CheckRights $$
CREATE PROCEDURE sp_CheckRights(IN UserID VARCHAR(200))
BEGIN
    SELECT IFNULL((SELECT u.centres FROM users u
                   WHERE u.userid = SUBSTRING_INDEX(UserID, '-', 1) AND FIND_IN_SET('ENM', REPLACE(u.rights, ' ', '')) > 0), 'NA')
           AS centres;
END $$

-- ImportAdminBatch: "Check" = every staged row of the user is for one of the user's centres; "Delete" clears the
-- user's staged rows.
DROP PROCEDURE IF EXISTS sp_checkAdminBatch $$
CREATE PROCEDURE sp_checkAdminBatch(IN Userid VARCHAR(200), IN `Option` VARCHAR(100))
BEGIN
    DECLARE c VARCHAR(500) DEFAULT g4_usercentres(Userid);
    IF `Option` = 'Delete' THEN
        DELETE FROM AdminBatchesTmp WHERE AdminBatchesTmp.Userid = Userid;
        SELECT 'Success' AS result;
    ELSEIF NOT EXISTS (SELECT 1 FROM AdminBatchesTmp t WHERE t.Userid = Userid) THEN
        SELECT 'No rows' AS result;
    ELSEIF EXISTS (SELECT 1 FROM AdminBatchesTmp t WHERE t.Userid = Userid
                   AND (t.CentreCode IS NULL OR c = '' OR NOT g4_incentres(t.CentreCode, c))) THEN
        DELETE FROM AdminBatchesTmp WHERE AdminBatchesTmp.Userid = Userid;
        SELECT 'Centre mismatch' AS result;
    ELSE
        SELECT 'Success' AS result;
    END IF;
END $$

-- ImportCoupon: moves the uploaded coupons into RCoupon; one row a coupon with what happened to it.
DROP PROCEDURE IF EXISTS sp_Move_To_RCoupon $$
CREATE PROCEDURE sp_Move_To_RCoupon()
BEGIN
    DROP TEMPORARY TABLE IF EXISTS g4_coupons;
    CREATE TEMPORARY TABLE g4_coupons AS
        SELECT t.CouponCode, t.Discount, t.ValidTill,
               IF(EXISTS (SELECT 1 FROM RCoupon r WHERE r.CouponCode = t.CouponCode), 'Already exists', 'Created') AS Result
        FROM tmpCoupon t WHERE t.CouponCode IS NOT NULL AND t.CouponCode <> '';
    INSERT IGNORE INTO RCoupon (CouponCode, Discount, ValidTill, Status)
        SELECT CouponCode, CAST(Discount AS DECIMAL(12,2)), g4_date(ValidTill, NULL), 'Valid'
        FROM g4_coupons WHERE Result = 'Created';
    DELETE FROM tmpCoupon;
    SELECT CouponCode, Discount, ValidTill, Result FROM g4_coupons ORDER BY CouponCode;
    DROP TEMPORARY TABLE g4_coupons;
END $$

-- ImportSMSDeliveryStatus: "Already Exists" when the day's report is imported already.
DROP PROCEDURE IF EXISTS sp_Check_SMSDeliveryReport $$
CREATE PROCEDURE sp_Check_SMSDeliveryReport(IN Date1 VARCHAR(30))
BEGIN
    DECLARE d DATE DEFAULT g4_date(LEFT(Date1, 10), CURDATE());
    IF EXISTS (SELECT 1 FROM SMSDeliveryStatus s
               WHERE s.DeliveryDate LIKE CONCAT(DATE_FORMAT(d, '%Y-%m-%d'), '%')
                  OR s.DeliveryDate LIKE CONCAT(DATE_FORMAT(d, '%d-%m-%Y'), '%')
                  OR s.DeliveryDate LIKE CONCAT(DATE_FORMAT(d, '%d/%m/%Y'), '%')) THEN
        SELECT 'Already Exists' AS result;
    ELSE
        SELECT 'Not Found' AS result;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_Export_SMSDeliveryReport $$
CREATE PROCEDURE sp_Export_SMSDeliveryReport(IN date1 VARCHAR(10), IN MobNo VARCHAR(12))
BEGIN
    DECLARE d DATE DEFAULT g4_date(date1, CURDATE());
    SELECT s.DeliveryDate, s.Sender, s.Keyword, s.MobNo, s.DeliveryLink, s.DeliveryMsg
    FROM SMSDeliveryStatus s
    WHERE (s.DeliveryDate LIKE CONCAT(DATE_FORMAT(d, '%Y-%m-%d'), '%')
        OR s.DeliveryDate LIKE CONCAT(DATE_FORMAT(d, '%d-%m-%Y'), '%')
        OR s.DeliveryDate LIKE CONCAT(DATE_FORMAT(d, '%d/%m/%Y'), '%'))
      AND (MobNo IS NULL OR MobNo = '' OR s.MobNo = MobNo)
    ORDER BY s.DeliveryDate, s.MobNo;
END $$

-- ---------------------------------------------------------------- MIS (finance)
-- Registration (OTAT) collection by centre for one payment mode: col 0 REG_CENTRE, col 1 the amount.
DROP PROCEDURE IF EXISTS g4_regcollection $$
CREATE PROCEDURE g4_regcollection(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN modes VARCHAR(100))
BEGIN
    SELECT c.centre AS REG_CENTRE,
           (SELECT IFNULL(SUM(r.amount), 0) FROM registration r
            WHERE r.regcentre = c.centre AND FIND_IN_SET(r.paymode, modes) > 0
              AND DATE(r.regdate) BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')) AS BAMOUNT
    FROM centres c ORDER BY c.centre;
END $$

DROP PROCEDURE IF EXISTS spf_regCashcollection $$
CREATE PROCEDURE spf_regCashcollection(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    CALL g4_regcollection(date1, date2, 'Cash');
END $$

DROP PROCEDURE IF EXISTS spf_regInscollection $$
CREATE PROCEDURE spf_regInscollection(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    CALL g4_regcollection(date1, date2, 'Wallet,DD,Cheque,Instrument');
END $$

DROP PROCEDURE IF EXISTS spf_regCardcollection $$
CREATE PROCEDURE spf_regCardcollection(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    CALL g4_regcollection(date1, date2, 'Card,CARD,Paytm,UPI');
END $$

DROP PROCEDURE IF EXISTS spf_regNEFTcollection $$
CREATE PROCEDURE spf_regNEFTcollection(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    CALL g4_regcollection(date1, date2, 'NEFT');
END $$

-- Tab sales (column 12 is the amount) and their collection (column 13 the amount collected).
DROP PROCEDURE IF EXISTS spf_EdforaSales $$
CREATE PROCEDURE spf_EdforaSales(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT t.salesid, t.regno, t.eno, t.candidatename, t.centre, t.program, t.tabmodel, t.imei, t.salesdate,
           t.invoiceno, t.paymode, t.refno, IFNULL(t.amount, 0) AS amount
    FROM tabsales t WHERE t.salesdate BETWEEN g4_date(date1, '1900-01-01') AND g4_date(date2, '2999-12-31')
    ORDER BY t.salesdate, t.salesid;
END $$

DROP PROCEDURE IF EXISTS spf_tabCollection $$
CREATE PROCEDURE spf_tabCollection(IN startdate VARCHAR(10), IN enddate VARCHAR(10))
BEGIN
    SELECT t.salesid, t.regno, t.eno, t.candidatename, t.centre, t.program, t.tabmodel, t.imei, t.salesdate,
           t.invoiceno, t.paymode, t.refno, t.collectedon, IFNULL(t.collected, 0) AS collected
    FROM tabsales t WHERE t.collectedon BETWEEN g4_date(startdate, '1900-01-01') AND g4_date(enddate, '2999-12-31')
    ORDER BY t.collectedon, t.salesid;
END $$

DROP PROCEDURE IF EXISTS spf_neftmodifydetails $$
CREATE PROCEDURE spf_neftmodifydetails(IN startdate VARCHAR(10), IN enddate VARCHAR(10))
BEGIN
    SELECT m.modid, m.neftslno, m.centre, m.raisedby, m.raisedon, m.status, d.regno, d.category, d.oldamount,
           d.newamount, d.mode, d.remarks
    FROM neftmodify m LEFT JOIN neftmodifydetails d ON d.modid = m.modid
    WHERE DATE(m.raisedon) BETWEEN g4_date(startdate, '1900-01-01') AND g4_date(enddate, '2999-12-31')
    ORDER BY m.modid;
END $$

-- Post-dated instruments due between the dates and their status (flag "Ins": instruments only).
DROP PROCEDURE IF EXISTS g4_pdc $$
CREATE PROCEDURE g4_pdc(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN statuses VARCHAR(100))
BEGIN
    SELECT p.insid, p.eno, r.candidatename, e.cstudy, e.cprogram, p.mode, p.insno, p.dated, p.bank, p.amount,
           p.category, p.favour, IFNULL(p.status, 'Pending') AS status, p.statusdate
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE p.mode IN ('PDC', 'CDC', 'DD', 'Cheque')
      AND (statuses IS NULL OR FIND_IN_SET(IFNULL(p.status, 'Pending'), statuses) > 0)
      AND p.dated BETWEEN g4_date(startdate, '1900-01-01') AND g4_date(enddate, '2999-12-31')
    ORDER BY p.dated, p.eno;
END $$

DROP PROCEDURE IF EXISTS spf_PDCStatus $$
CREATE PROCEDURE spf_PDCStatus(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    CALL g4_pdc(startdate, enddate, NULL);
END $$

DROP PROCEDURE IF EXISTS spf_PDCStatusRet $$
CREATE PROCEDURE spf_PDCStatusRet(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    CALL g4_pdc(startdate, enddate, 'Returned');
END $$

DROP PROCEDURE IF EXISTS spf_PDCStatusRR $$
CREATE PROCEDURE spf_PDCStatusRR(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    CALL g4_pdc(startdate, enddate, 'Bounced,Replaced,Recovered');
END $$

-- Registration collections at the centres (offline) and online.
DROP PROCEDURE IF EXISTS spf_offlineRcol $$
CREATE PROCEDURE spf_offlineRcol(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    SELECT r.regno, r.candidatename, r.regcentre, r.programcode, r.testdate, r.regdate, r.paymode, r.amount, r.regby
    FROM registration r
    WHERE IFNULL(r.paymode, '') NOT IN ('Card', 'CARD', 'Paytm', 'UPI', 'NEFT', 'Online')
      AND DATE(r.regdate) BETWEEN g4_date(startdate, '1900-01-01') AND g4_date(enddate, '2999-12-31')
    ORDER BY r.regcentre, r.regdate;
END $$

DROP PROCEDURE IF EXISTS spf_onlineRcol $$
CREATE PROCEDURE spf_onlineRcol(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    SELECT r.regno, r.candidatename, r.regcentre, r.programcode, r.testdate, r.regdate, r.paymode, r.amount, r.regby
    FROM registration r
    WHERE r.paymode IN ('Card', 'CARD', 'Paytm', 'UPI', 'NEFT', 'Online')
      AND DATE(r.regdate) BETWEEN g4_date(startdate, '1900-01-01') AND g4_date(enddate, '2999-12-31')
    ORDER BY r.regcentre, r.regdate;
END $$

DROP PROCEDURE IF EXISTS spf_enrreport $$
CREATE PROCEDURE spf_enrreport(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    SELECT e.eno, e.regno, r.candidatename, e.cstudy, e.cprogram, e.batchcode, e.feeplancode, e.enrdate, e.billdate,
           (SELECT IFNULL(SUM(d.amount), 0) FROM dues d WHERE d.eno = e.eno) AS totalfee,
           (SELECT IFNULL(SUM(p.amount), 0) FROM payments p WHERE p.eno = e.eno AND IFNULL(p.status, '') <> 'Bounced') AS paid,
           e.status
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE DATE(e.enrdate) BETWEEN g4_date(startdate, '1900-01-01') AND g4_date(enddate, '2999-12-31')
    ORDER BY e.cstudy, e.eno;
END $$

-- Approved centre transfers / program upgrades.
DROP PROCEDURE IF EXISTS spf_transcc $$
CREATE PROCEDURE spf_transcc(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    SELECT t.slno, t.eno, t.scentre, t.dcentre, t.sprog, t.sbatch, t.dbatch, t.tmode, t.treason, t.rby, t.ron,
           t.aby, t.aon, t.status
    FROM transferrequest t
    WHERE IFNULL(t.dcentre, '') <> '' AND IFNULL(t.dcentre, '') <> IFNULL(t.scentre, '') AND t.status = 'Approved'
      AND DATE(t.aon) BETWEEN g4_date(startdate, '1900-01-01') AND g4_date(enddate, '2999-12-31')
    ORDER BY t.aon;
END $$

DROP PROCEDURE IF EXISTS spf_transpp $$
CREATE PROCEDURE spf_transpp(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    SELECT t.slno, t.eno, t.scentre, t.sprog, t.dprog, t.sfeeplan, t.dfeeplan, t.tmode, t.treason, t.rby, t.ron,
           t.aby, t.aon, t.status
    FROM transferrequest t
    WHERE IFNULL(t.dprog, '') <> '' AND IFNULL(t.dprog, '') <> IFNULL(t.sprog, '') AND t.status = 'Approved'
      AND DATE(t.aon) BETWEEN g4_date(startdate, '1900-01-01') AND g4_date(enddate, '2999-12-31')
    ORDER BY t.aon;
END $$

-- Bank reconciliation: instruments of each bank and day, with what cleared and what bounced.
DROP PROCEDURE IF EXISTS spf_BankRC $$
CREATE PROCEDURE spf_BankRC(IN startdate VARCHAR(10), IN enddate VARCHAR(10))
BEGIN
    SELECT p.bank, p.dated, COUNT(*) AS instruments, SUM(IFNULL(p.amount, 0)) AS amount,
           SUM(IF(p.status = 'Cleared', IFNULL(p.amount, 0), 0)) AS cleared,
           SUM(IF(p.status = 'Bounced', IFNULL(p.amount, 0), 0)) AS bounced,
           SUM(IF(p.status IS NULL OR p.status NOT IN ('Cleared', 'Bounced'), IFNULL(p.amount, 0), 0)) AS pending
    FROM payments p
    WHERE p.dated BETWEEN g4_date(startdate, '1900-01-01') AND g4_date(enddate, '2999-12-31')
    GROUP BY p.bank, p.dated ORDER BY p.dated, p.bank;
END $$

DELIMITER ;

-- ---------------------------------------------------------------- SMS
DELIMITER $$

-- SMS "Proceed": called first with the filters (comma separated lists; NULL = any) to pick the mobile numbers
-- (count in col 0), then with the message and the schedule time to queue the message to the numbers picked.
DROP PROCEDURE IF EXISTS sp_getmobilesforxml $$
CREATE PROCEDURE sp_getmobilesforxml(IN class VARCHAR(500), IN centre VARCHAR(500), IN category VARCHAR(500),
    IN program VARCHAR(500), IN enrolled BIT, IN td1 VARCHAR(10), IN td2 VARCHAR(10), IN testcentre VARCHAR(900),
    IN message VARCHAR(1000), IN shedtime VARCHAR(50))
BEGIN
    DECLARE g VARCHAR(50);
    IF message IS NOT NULL THEN
        SET g = CONCAT('C', DATE_FORMAT(NOW(), '%Y%m%d%H%i'));
        INSERT INTO smsqueue (groupid, mobile, message, schedtime, createdon, status)
            SELECT g, s.mobile, message, shedtime, NOW(), 'Scheduled' FROM smsselection s;
        SELECT ROW_COUNT() AS queued, g AS groupid;
    ELSE
        DELETE FROM smsselection;
        INSERT INTO smsselection (mobile, createdon)
            SELECT DISTINCT r.candidatemobile, NOW() FROM registration r
            WHERE r.candidatemobile IS NOT NULL AND r.candidatemobile <> ''
              AND (class IS NULL OR FIND_IN_SET(r.currentclass, REPLACE(class, ' ', '')) > 0
                   OR FIND_IN_SET(TRIM(LEADING '0' FROM r.currentclass), REPLACE(class, ' ', '')) > 0)
              AND (centre IS NULL OR FIND_IN_SET(r.regcentre, REPLACE(centre, ' ', '')) > 0)
              AND (category IS NULL OR FIND_IN_SET(r.category, REPLACE(category, ' ', '')) > 0)
              AND (program IS NULL OR FIND_IN_SET(r.programcode, REPLACE(program, ' ', '')) > 0)
              AND (testcentre IS NULL OR FIND_IN_SET(r.testcentre, REPLACE(testcentre, ' ', '')) > 0)
              AND (td1 IS NULL OR r.testdate >= g4_date(td1, '1900-01-01'))
              AND (td2 IS NULL OR r.testdate <= g4_date(td2, '2999-12-31'))
              AND (IFNULL(enrolled, 0) = 0 OR EXISTS (SELECT 1 FROM enrollment e WHERE e.regno = r.regno));
        SELECT COUNT(*) AS mobiles FROM smsselection;
    END IF;
END $$

-- SMS "Del. Campaign": removes the messages of a campaign not sent yet.
DROP PROCEDURE IF EXISTS sp_deleteSMS $$
CREATE PROCEDURE sp_deleteSMS(IN groupid VARCHAR(50))
BEGIN
    DELETE FROM smsqueue WHERE smsqueue.groupid = groupid AND smsqueue.status = 'Scheduled';
    SELECT CONCAT(ROW_COUNT(), ' messages deleted') AS result;
END $$

-- SMS2: mobile numbers of the registrations of a result category (count in col 0).
DROP PROCEDURE IF EXISTS sp_getmobilesforxml1 $$
CREATE PROCEDURE sp_getmobilesforxml1(IN td1 VARCHAR(10), IN td2 VARCHAR(10), IN centre VARCHAR(500),
    IN class VARCHAR(500), IN category VARCHAR(50))
BEGIN
    DELETE FROM smsselection;
    INSERT INTO smsselection (mobile, createdon)
        SELECT DISTINCT r.candidatemobile, NOW() FROM registration r
        WHERE r.candidatemobile IS NOT NULL AND r.candidatemobile <> ''
          AND r.testdate BETWEEN g4_date(td1, '1900-01-01') AND g4_date(td2, '2999-12-31')
          AND (centre IS NULL OR centre = '' OR FIND_IN_SET(r.regcentre, REPLACE(centre, ' ', '')) > 0)
          AND (class IS NULL OR class = '' OR FIND_IN_SET(r.currentclass, REPLACE(class, ' ', '')) > 0)
          AND CASE category
                WHEN 'Appeared' THEN IFNULL(r.result, '') NOT IN ('', 'Absent', 'Not Appeared')
                WHEN 'Not Appeared' THEN IFNULL(r.result, '') IN ('', 'Absent', 'Not Appeared')
                WHEN 'Selected' THEN r.result LIKE 'Selected%'
                WHEN 'Selected Not Joined' THEN r.result LIKE 'Selected%'
                     AND NOT EXISTS (SELECT 1 FROM enrollment e WHERE e.regno = r.regno)
                WHEN 'Not Selected' THEN r.result = 'Not Selected'
                ELSE 1 END;
    SELECT COUNT(*) AS mobiles FROM smsselection;
END $$

-- scheduleSMS "Send Now": queues to each seated student the seat message of the test date and centre.
DROP PROCEDURE IF EXISTS sp_seatsms1 $$
CREATE PROCEDURE sp_seatsms1(IN testdate VARCHAR(20), IN testcentre VARCHAR(20), IN user VARCHAR(50))
BEGIN
    INSERT INTO smsqueue (groupid, mobile, message, schedtime, createdby, createdon, status)
        SELECT CONCAT('S', DATE_FORMAT(NOW(), '%Y%m%d%H%i')), r.candidatemobile,
               CONCAT('Dear ', IFNULL(r.candidatename, 'Student'), ', your test on ', DATE_FORMAT(s.testdate, '%d-%m-%Y'),
                      ' at ', IFNULL(t.tcname, s.testcentre), ': room ', IFNULL(s.room, ''), ', seat ', IFNULL(s.seatno, ''),
                      ', Reg. No. ', s.regno),
               DATE_FORMAT(NOW(), '%Y%m%d %H:%i'), user, NOW(), 'Scheduled'
        FROM testseating s JOIN registration r ON r.regno = s.regno LEFT JOIN testcentres t ON t.tccode = s.testcentre
        WHERE s.testdate = g4_date(testdate, CURDATE()) AND s.testcentre = testcentre AND s.smssent IS NULL
          AND r.candidatemobile IS NOT NULL AND r.candidatemobile <> '';
    UPDATE testseating s SET s.smssent = NOW()
    WHERE s.testdate = g4_date(testdate, CURDATE()) AND s.testcentre = testcentre AND s.smssent IS NULL;
END $$

-- scheduleSMS "Schedule SMS": how many seated students will get the seat message.
DROP PROCEDURE IF EXISTS sp_fillseatingsms $$
CREATE PROCEDURE sp_fillseatingsms(IN testdate VARCHAR(20), IN testcentre VARCHAR(20), IN user VARCHAR(50))
BEGIN
    SELECT CONCAT(COUNT(*), ' SMS to be sent') AS result FROM testseating s
    WHERE s.testdate = g4_date(testdate, CURDATE()) AND s.testcentre = testcentre AND s.smssent IS NULL;
END $$

-- ---------------------------------------------------------------- test schedule and seating plan
-- Test dates scheduled from today on.
DROP PROCEDURE IF EXISTS sp_tsgetdate $$
CREATE PROCEDURE sp_tsgetdate()
BEGIN
    SELECT DISTINCT DATE_FORMAT(s.testdate, '%Y-%m-%d') AS testdate FROM schedules s
    WHERE s.testdate >= CURDATE() - INTERVAL 30 DAY ORDER BY 1;
END $$

DROP PROCEDURE IF EXISTS sp_getTestDetails $$
CREATE PROCEDURE sp_getTestDetails(IN testdate VARCHAR(20))
BEGIN
    SELECT DISTINCT IFNULL(s.testname, s.programcode) AS testname FROM schedules s
    WHERE s.testdate = g4_date(testdate, CURDATE()) ORDER BY 1;
END $$

-- Test centres with a schedule on the date (of the control centre): "code - name", the code 3 characters.
DROP PROCEDURE IF EXISTS sp_tsgetcentre1 $$
CREATE PROCEDURE sp_tsgetcentre1(IN testdate VARCHAR(20), IN controlcentre VARCHAR(20), IN TestName VARCHAR(190),
    IN Mode VARCHAR(50))
BEGIN
    SELECT DISTINCT CONCAT(t.tccode, ' - ', IFNULL(t.tcname, '')) AS testcentre
    FROM schedules s JOIN testcentres t ON t.tccode = s.testcentrecode
    WHERE s.testdate = g4_date(testdate, CURDATE())
      AND (TestName IS NULL OR TestName IN ('', 'All') OR IFNULL(s.testname, s.programcode) = TestName)
      AND (IFNULL(t.controlcentre, '') = '' OR controlcentre IS NULL OR t.controlcentre = controlcentre)
    ORDER BY 1;
END $$

-- The registrations to seat: Mode "Fresh" = not enrolled, "Enrolled" = enrolled, else all.
DROP FUNCTION IF EXISTS g4_modeok $$
CREATE FUNCTION g4_modeok(regno VARCHAR(25), Mode VARCHAR(50)) RETURNS TINYINT READS SQL DATA
BEGIN
    IF Mode = 'Fresh' THEN RETURN NOT EXISTS (SELECT 1 FROM enrollment e WHERE e.regno = regno); END IF;
    IF Mode = 'Enrolled' THEN RETURN EXISTS (SELECT 1 FROM enrollment e WHERE e.regno = regno); END IF;
    RETURN 1;
END $$

-- Registered students by class ("05".."13" in col 2, count in col 3).
DROP PROCEDURE IF EXISTS sp_pickstudents1 $$
CREATE PROCEDURE sp_pickstudents1(IN testdate VARCHAR(20), IN testcentre VARCHAR(10), IN flag VARCHAR(10),
    IN TestName VARCHAR(190), IN Mode VARCHAR(50))
BEGIN
    SELECT DATE_FORMAT(r.testdate, '%Y-%m-%d') AS testdate, r.testcentre, LPAD(r.currentclass, 2, '0') AS class,
           COUNT(*) AS registered
    FROM registration r
    WHERE r.testdate = g4_date(testdate, CURDATE()) AND r.testcentre = testcentre
      AND (TestName IS NULL OR TestName IN ('', 'All') OR r.testname = TestName)
      AND IFNULL(r.status, '') NOT IN ('Cancelled') AND g4_modeok(r.regno, Mode)
    GROUP BY r.testdate, r.testcentre, LPAD(r.currentclass, 2, '0')
    ORDER BY 3;
END $$

-- Preference "MATRIC": class (col 0) and count (col 1).
DROP PROCEDURE IF EXISTS sp_matric $$
CREATE PROCEDURE sp_matric(IN testdate VARCHAR(20), IN testcentre VARCHAR(20))
BEGIN
    SELECT LPAD(r.currentclass, 2, '0') AS class, COUNT(*) AS registered FROM registration r
    WHERE r.testdate = g4_date(testdate, CURDATE()) AND r.testcentre = testcentre AND IFNULL(r.status, '') NOT IN ('Cancelled')
    GROUP BY LPAD(r.currentclass, 2, '0') ORDER BY 1;
END $$

-- The last plan's set number (0 when none).
DROP PROCEDURE IF EXISTS sp_getsetno $$
CREATE PROCEDURE sp_getsetno(IN testdate VARCHAR(20), IN testcentre VARCHAR(20), IN TestName VARCHAR(190), IN Mode VARCHAR(50))
BEGIN
    SELECT IFNULL(MAX(p.setno), 0) AS setno FROM seatingplan p
    WHERE p.testdate = testdate AND p.testcentre = testcentre AND IFNULL(p.testname, '') = IFNULL(TestName, '')
      AND IFNULL(p.mode, '') = IFNULL(Mode, '');
END $$

DROP PROCEDURE IF EXISTS sp_insertseatingplan $$
CREATE PROCEDURE sp_insertseatingplan(IN slno INT, IN capacity INT, IN roomname VARCHAR(250),
    IN class5 INT, IN class6 INT, IN class7 INT, IN class8 INT, IN class9 INT, IN class10 INT, IN class11 INT,
    IN class12 INT, IN class13 INT, IN allocated INT, IN remaining INT, IN pref VARCHAR(100), IN pattern VARCHAR(100),
    IN testdate VARCHAR(10), IN testcentre VARCHAR(10), IN setno INT, IN omr1 VARCHAR(15), IN omr2 VARCHAR(15),
    IN TestName VARCHAR(190), IN Mode VARCHAR(50))
BEGIN
    INSERT INTO seatingplan (setno, slno, capacity, roomname, class5, class6, class7, class8, class9, class10, class11,
        class12, class13, allocated, remaining, pref, pattern, omr1, omr2, testdate, testcentre, testname, mode)
    VALUES (setno, slno, capacity, roomname, class5, class6, class7, class8, class9, class10, class11,
        class12, class13, allocated, remaining, pref, pattern, omr1, omr2, testdate, testcentre, TestName, Mode);
END $$

-- The rooms of the last plan: col 0 set, cols 1-18 as the board (slno, capacity, room, classes 5-13, allocated,
-- remaining, preference, pattern, OMR 1, OMR 2), then date, centre and test.
DROP PROCEDURE IF EXISTS sp_getseatingplan $$
CREATE PROCEDURE sp_getseatingplan(IN testdate VARCHAR(20), IN testcentre VARCHAR(20), IN TestName VARCHAR(190),
    IN Mode VARCHAR(50))
BEGIN
    SELECT p.setno, p.slno, p.capacity, p.roomname, p.class5, p.class6, p.class7, p.class8, p.class9, p.class10,
           p.class11, p.class12, p.class13, p.allocated, p.remaining, p.pref, p.pattern, p.omr1, p.omr2,
           p.testdate, p.testcentre, p.testname
    FROM seatingplan p
    WHERE p.testdate = testdate AND p.testcentre = testcentre AND IFNULL(p.testname, '') = IFNULL(TestName, '')
      AND IFNULL(p.mode, '') = IFNULL(Mode, '')
      AND p.setno = (SELECT MAX(q.setno) FROM seatingplan q WHERE q.testdate = testdate AND q.testcentre = testcentre
                     AND IFNULL(q.testname, '') = IFNULL(TestName, '') AND IFNULL(q.mode, '') = IFNULL(Mode, ''))
    ORDER BY p.slno;
END $$

-- "Finalise": seats the registered students room by room as the last plan says (per room, per class, the
-- number given), numbering seats and OMR sheets from each room's start numbers.
DROP PROCEDURE IF EXISTS sp_plan2 $$
CREATE PROCEDURE sp_plan2(IN testdate VARCHAR(20), IN testcentre VARCHAR(20), IN TestName VARCHAR(190), IN Mode VARCHAR(50))
BEGIN
    DECLARE done INT DEFAULT 0;
    DECLARE vset INT;
    DECLARE vroom VARCHAR(250);
    DECLARE vomr1, vomr2 VARCHAR(15);
    DECLARE c5, c6, c7, c8, c9, c10, c11, c12, c13 INT;
    DECLARE k, n, seat INT;
    DECLARE cls VARCHAR(2);
    DECLARE vreg VARCHAR(25);
    DECLARE rooms CURSOR FOR
        SELECT p.roomname, p.omr1, p.omr2, IFNULL(p.class5, 0), IFNULL(p.class6, 0), IFNULL(p.class7, 0),
               IFNULL(p.class8, 0), IFNULL(p.class9, 0), IFNULL(p.class10, 0), IFNULL(p.class11, 0),
               IFNULL(p.class12, 0), IFNULL(p.class13, 0)
        FROM seatingplan p WHERE p.testdate = testdate AND p.testcentre = testcentre
          AND IFNULL(p.testname, '') = IFNULL(TestName, '') AND IFNULL(p.mode, '') = IFNULL(Mode, '') AND p.setno = vset
        ORDER BY p.slno;
    DECLARE CONTINUE HANDLER FOR NOT FOUND SET done = 1;

    SELECT MAX(q.setno) INTO vset FROM seatingplan q WHERE q.testdate = testdate AND q.testcentre = testcentre
        AND IFNULL(q.testname, '') = IFNULL(TestName, '') AND IFNULL(q.mode, '') = IFNULL(Mode, '');
    DELETE FROM testseating WHERE testseating.testdate = g4_date(testdate, CURDATE()) AND testseating.testcentre = testcentre
        AND IFNULL(testseating.testname, '') = IFNULL(TestName, '');
    OPEN rooms;
    rl: LOOP
        FETCH rooms INTO vroom, vomr1, vomr2, c5, c6, c7, c8, c9, c10, c11, c12, c13;
        IF done = 1 THEN LEAVE rl; END IF;
        SET seat = 0;
        SET k = 5;
        WHILE k <= 13 DO
            SET n = ELT(k - 4, c5, c6, c7, c8, c9, c10, c11, c12, c13);
            SET cls = LPAD(k, 2, '0');
            WHILE n > 0 DO
                SET vreg = NULL;
                SELECT r.regno INTO vreg FROM registration r
                WHERE r.testdate = g4_date(testdate, CURDATE()) AND r.testcentre = testcentre
                  AND LPAD(r.currentclass, 2, '0') = cls AND IFNULL(r.status, '') NOT IN ('Cancelled')
                  AND (TestName IS NULL OR TestName IN ('', 'All') OR r.testname = TestName) AND g4_modeok(r.regno, Mode)
                  AND NOT EXISTS (SELECT 1 FROM testseating s WHERE s.regno = r.regno AND s.testdate = r.testdate)
                ORDER BY r.regno LIMIT 1;
                SET done = 0;
                IF vreg IS NULL THEN
                    SET n = 0;
                ELSE
                    SET seat = seat + 1;
                    INSERT INTO testseating (regno, sname, testdate, testcentre, testname, mode, room, seatno, omr, omr1, centre)
                    SELECT r.regno, r.candidatename, r.testdate, r.testcentre, TestName, Mode, LEFT(vroom, 20), seat,
                           IF(vomr1 REGEXP '^[0-9]+$', CAST(vomr1 AS UNSIGNED) + seat - 1, vomr1),
                           IF(vomr2 REGEXP '^[0-9]+$', CAST(vomr2 AS UNSIGNED) + seat - 1, vomr2), r.regcentre
                    FROM registration r WHERE r.regno = vreg;
                    SET n = n - 1;
                END IF;
            END WHILE;
            SET k = k + 1;
        END WHILE;
    END LOOP;
    CLOSE rooms;
    UPDATE seatingplan p SET p.finalised = 1 WHERE p.testdate = testdate AND p.testcentre = testcentre AND p.setno = vset
        AND IFNULL(p.testname, '') = IFNULL(TestName, '') AND IFNULL(p.mode, '') = IFNULL(Mode, '');
    SELECT COUNT(*) AS seated FROM testseating s WHERE s.testdate = g4_date(testdate, CURDATE()) AND s.testcentre = testcentre
        AND IFNULL(s.testname, '') = IFNULL(TestName, '');
END $$

-- Seating plan import: the user's staged rows are cleared first, then checked and moved into testseating.
DROP PROCEDURE IF EXISTS sp_cleanmschedulet $$
CREATE PROCEDURE sp_cleanmschedulet(IN user VARCHAR(50))
BEGIN
    DELETE FROM mschedulet WHERE mschedulet.impby = user OR mschedulet.impby IS NULL;
END $$

DROP PROCEDURE IF EXISTS sp_checkmschedulet $$
CREATE PROCEDURE sp_checkmschedulet(IN user VARCHAR(50))
BEGIN
    DECLARE bad INT;
    DECLARE n INT;
    SELECT COUNT(*) INTO bad FROM mschedulet m WHERE m.impby = user
        AND NOT EXISTS (SELECT 1 FROM registration r WHERE r.regno = m.regno);
    SELECT COUNT(*) INTO n FROM mschedulet m WHERE m.impby = user;
    IF n = 0 THEN
        SELECT 'Error: no rows imported' AS result;
    ELSEIF bad > 0 THEN
        SELECT CONCAT('Error: ', bad, ' registration number(s) not found; nothing imported') AS result;
    ELSE
        DELETE s FROM testseating s JOIN mschedulet m ON m.regno = s.regno AND m.impby = user
            AND s.testdate = g4_date(LEFT(m.testdate, 10), CURDATE());
        INSERT INTO testseating (regno, sname, testdate, testcentre, room, seatno, omr, omr1, impby, centre, slno)
            SELECT m.regno, r.candidatename, g4_date(LEFT(m.testdate, 10), CURDATE()), m.testcentre, LEFT(m.roomname, 20),
                   CAST(m.seatno AS UNSIGNED), m.omr, m.omr1, m.impby, m.centre, CAST(m.slno AS UNSIGNED)
            FROM mschedulet m JOIN registration r ON r.regno = m.regno WHERE m.impby = user;
        DELETE FROM mschedulet WHERE mschedulet.impby = user;
        SELECT CONCAT(n, ' seats imported') AS result;
    END IF;
END $$

-- Seating plan export: the seats of the test date and test centre (asked by the control centre `centre`, user `by`).
DROP PROCEDURE IF EXISTS sp_xpschedule $$
CREATE PROCEDURE sp_xpschedule(IN testdate VARCHAR(10), IN testcentre VARCHAR(10), IN centre VARCHAR(10), IN `by` VARCHAR(50))
BEGIN
    SELECT s.slno AS Slno, s.testcentre AS Testcentre, DATE_FORMAT(s.testdate, '%Y-%m-%d') AS Testdate, s.regno AS Regno,
           IFNULL(s.sname, r.candidatename) AS Name, r.currentclass AS Class, s.room AS Roomname, s.seatno AS Seatno,
           s.omr AS Session1OMR, s.omr1 AS Session2OMR, IFNULL(s.centre, r.regcentre) AS Regcentre
    FROM testseating s LEFT JOIN registration r ON r.regno = s.regno
    WHERE s.testdate = g4_date(testdate, CURDATE()) AND s.testcentre = testcentre
    ORDER BY s.room, s.seatno;
END $$

-- Uploadtestschedule: the staging table is cleared, then the uploaded schedules are checked and stored; a row
-- whose test plan is unknown is reported with ":9".
DROP PROCEDURE IF EXISTS sp_cleanschedulestemp $$
CREATE PROCEDURE sp_cleanschedulestemp()
BEGIN
    DELETE FROM schedules_temp;
END $$

DROP PROCEDURE IF EXISTS sp_insertschedule $$
CREATE PROCEDURE sp_insertschedule()
BEGIN
    IF EXISTS (SELECT 1 FROM schedules_temp t WHERE IFNULL(t.tpcode, '') <> ''
               AND NOT EXISTS (SELECT 1 FROM testplans p WHERE p.tpcode = t.tpcode)) THEN
        SELECT CONCAT('Test plan not found :9 ', t.tpcode) AS result, t.programcode, t.testcentrecode, t.testdate
        FROM schedules_temp t
        WHERE IFNULL(t.tpcode, '') <> '' AND NOT EXISTS (SELECT 1 FROM testplans p WHERE p.tpcode = t.tpcode);
    ELSE
        INSERT INTO schedules (programcode, testcentrecode, testdate, testname, tpcode, updatedon)
            SELECT t.programcode, t.testcentrecode, g4_date(LEFT(t.testdate, 10), NULL), t.testname, t.tpcode, NOW()
            FROM schedules_temp t WHERE IFNULL(t.programcode, '') <> '' AND IFNULL(t.testcentrecode, '') <> ''
              AND IFNULL(t.testdate, '') <> ''
        ON DUPLICATE KEY UPDATE testname = VALUES(testname), tpcode = VALUES(tpcode), updatedon = NOW();
        SELECT CONCAT('Saved : ', t.programcode) AS result, t.programcode, t.testcentrecode, t.testdate FROM schedules_temp t;
        DELETE FROM schedules_temp;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_inserttestplan $$
CREATE PROCEDURE sp_inserttestplan(IN tpcode VARCHAR(100), IN tpname VARCHAR(100), IN details VARCHAR(400))
BEGIN
    INSERT INTO testplans (tpcode, tpname, details) VALUES (tpcode, tpname, details)
    ON DUPLICATE KEY UPDATE tpname = VALUES(tpname), details = VALUES(details);
    SELECT CONCAT('Test plan ', tpcode, ' saved') AS result;
END $$

-- ShowSched / showsched2: the schedules and their registration flags; a flag string "abcdef" of 0/1 =
-- stop online, stop Sovereign, no sample, open online, open Sovereign, add sample.
DROP PROCEDURE IF EXISTS sp_getschedulestatus $$
CREATE PROCEDURE sp_getschedulestatus(IN programcode VARCHAR(25), IN testcentrecode VARCHAR(100), IN testdate VARCHAR(10))
BEGIN
    SELECT s.programcode, s.testcentrecode, t.tcname, DATE_FORMAT(s.testdate, '%d-%m-%Y') AS testdate, s.testname,
           IF(s.stoponline = 1, 'Stopped', 'Open') AS online, IF(s.stopsovereign = 1, 'Stopped', 'Open') AS sovereign,
           IF(s.nosample = 1, 'No', 'Yes') AS sample,
           (SELECT COUNT(*) FROM registration r WHERE r.testdate = s.testdate AND r.testcentre = s.testcentrecode
              AND r.programcode = s.programcode) AS registrations
    FROM schedules s LEFT JOIN testcentres t ON t.tccode = s.testcentrecode
    WHERE (programcode IS NULL OR programcode IN ('', '*') OR s.programcode = programcode)
      AND (testcentrecode IS NULL OR testcentrecode IN ('', '*') OR s.testcentrecode = testcentrecode)
      AND (testdate IS NULL OR testdate IN ('', '*') OR s.testdate = g4_date(testdate, NULL))
    ORDER BY s.testdate, s.programcode, s.testcentrecode;
END $$

DROP PROCEDURE IF EXISTS sp_updateschedules $$
CREATE PROCEDURE sp_updateschedules(IN programcode VARCHAR(25), IN testcentrecode VARCHAR(100), IN testdate VARCHAR(10),
    IN controlflag VARCHAR(10))
BEGIN
    DECLARE f VARCHAR(10) DEFAULT RPAD(IFNULL(controlflag, ''), 6, '0');
    UPDATE schedules s
    SET s.stoponline = IF(SUBSTRING(f, 1, 1) = '1', 1, IF(SUBSTRING(f, 4, 1) = '1', 0, s.stoponline)),
        s.stopsovereign = IF(SUBSTRING(f, 2, 1) = '1', 1, IF(SUBSTRING(f, 5, 1) = '1', 0, s.stopsovereign)),
        s.nosample = IF(SUBSTRING(f, 3, 1) = '1', 1, IF(SUBSTRING(f, 6, 1) = '1', 0, s.nosample)),
        s.updatedon = NOW()
    WHERE (programcode IS NULL OR programcode IN ('', '*') OR s.programcode = programcode)
      AND (testcentrecode IS NULL OR testcentrecode IN ('', '*') OR s.testcentrecode = testcentrecode)
      AND (testdate IS NULL OR testdate IN ('', '*') OR s.testdate = g4_date(testdate, NULL));
    SELECT ROW_COUNT() AS updated;
END $$

-- ChkRegSchedule: the schedules of a test date (optionally one test centre) with their registrations.
DROP PROCEDURE IF EXISTS sp_checkscheduleN $$
CREATE PROCEDURE sp_checkscheduleN(IN testdate VARCHAR(50), IN TCC VARCHAR(50))
BEGIN
    SELECT s.programcode AS Program, p.programname AS ProgramName, s.testcentrecode AS TestCentre, t.tcname AS TestCentreName,
           DATE_FORMAT(s.testdate, '%d-%m-%Y') AS TestDate, s.testname AS Test,
           IF(s.stoponline = 1, 'Stopped', 'Open') AS Online, IF(s.stopsovereign = 1, 'Stopped', 'Open') AS Sovereign,
           (SELECT COUNT(*) FROM registration r WHERE r.testdate = s.testdate AND r.testcentre = s.testcentrecode
              AND r.programcode = s.programcode) AS Registrations
    FROM schedules s LEFT JOIN testcentres t ON t.tccode = s.testcentrecode LEFT JOIN programs p ON p.programcode = s.programcode
    WHERE s.testdate = g4_date(testdate, CURDATE()) AND (TCC IS NULL OR TCC = '' OR s.testcentrecode = TCC)
    ORDER BY s.testcentrecode, s.programcode;
END $$

-- testcentres / Studycentres: the masters, filtered on code, name or city.
DROP PROCEDURE IF EXISTS sp_gettestcentres $$
CREATE PROCEDURE sp_gettestcentres(IN filter VARCHAR(200))
BEGIN
    SELECT t.tccode AS Code, t.tcname AS Name, t.address AS Address, t.city AS City, t.state AS State,
           t.controlcentre AS ControlCentre, t.capacity AS Capacity
    FROM testcentres t
    WHERE filter IS NULL OR filter = '' OR t.tccode LIKE CONCAT('%', filter, '%') OR t.tcname LIKE CONCAT('%', filter, '%')
       OR t.city LIKE CONCAT('%', filter, '%')
    ORDER BY t.tccode;
END $$

DROP PROCEDURE IF EXISTS sp_getstudycentres $$
CREATE PROCEDURE sp_getstudycentres(IN filter VARCHAR(200))
BEGIN
    SELECT c.centre AS Code, c.centrename AS Name, c.companycode AS Company, c.address AS Address, c.city AS City,
           c.state AS State, c.phone AS Phone, c.strno AS GSTNo
    FROM centres c
    WHERE filter IS NULL OR filter = '' OR c.centre LIKE CONCAT('%', filter, '%') OR c.centrename LIKE CONCAT('%', filter, '%')
       OR c.city LIKE CONCAT('%', filter, '%')
    ORDER BY c.centre;
END $$

DELIMITER ;

INSERT IGNORE INTO testplans (tpcode, tpname, details) VALUES ('TP1', 'Admission Test', 'Two sessions of 90 minutes');
INSERT IGNORE INTO schedules (programcode, testcentrecode, testdate, testname, tpcode)
    VALUES ('P101', 'T01', CURDATE() + INTERVAL 7 DAY, 'Admission Test', 'TP1');

-- ---------------------------------------------------------------- masters: schools, banks, states
CREATE TABLE IF NOT EXISTS g4_counters (name VARCHAR(30) NOT NULL PRIMARY KEY, value BIGINT NOT NULL);
ALTER TABLE g4_counters ADD COLUMN IF NOT EXISTS name VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS value BIGINT NULL;
INSERT IGNORE INTO g4_counters (name, value) VALUES ('sid', 100000000), ('directregno', 0), ('insid', 0), ('receipt', 0);
INSERT IGNORE INTO pincodes (pin, taluk, district, state) VALUES ('560001', 'Bengaluru North', 'Bengaluru Urban', 'Karnataka'),
    ('560001', 'Bengaluru South', 'Bengaluru Urban', 'Karnataka');
INSERT IGNORE INTO schools (schoolid, schoolname, address, city, state, country, pin, board)
    VALUES (1, 'Public School', 'MG Road', 'Bengaluru', 'Karnataka', 'India', '560001', 'CBSE');

DELIMITER $$

DROP FUNCTION IF EXISTS g4_next $$
CREATE FUNCTION g4_next(n VARCHAR(30)) RETURNS BIGINT MODIFIES SQL DATA
BEGIN
    DECLARE v BIGINT;
    INSERT INTO g4_counters (name, value) VALUES (n, 1) ON DUPLICATE KEY UPDATE value = value + 1;
    SELECT c.value INTO v FROM g4_counters c WHERE c.name = n;
    RETURN v;
END $$

-- Schools found by city, PIN and name (any of them may be empty): col 0 name, col 1 id.
DROP PROCEDURE IF EXISTS sp_getschoolid $$
CREATE PROCEDURE sp_getschoolid(IN scity VARCHAR(200), IN spin VARCHAR(10), IN school VARCHAR(250))
BEGIN
    SELECT s.schoolname AS School, s.schoolid AS SchoolID, s.address AS Address, s.city AS City, s.pin AS PIN,
           s.board AS Board
    FROM schools s
    WHERE (scity IS NULL OR scity = '' OR s.city LIKE CONCAT('%', scity, '%'))
      AND (spin IS NULL OR spin = '' OR s.pin = spin)
      AND (school IS NULL OR school = '' OR s.schoolname LIKE CONCAT('%', school, '%'))
    ORDER BY s.schoolname;
END $$

DROP PROCEDURE IF EXISTS sp_getschoolzone $$
CREATE PROCEDURE sp_getschoolzone(IN spin VARCHAR(150))
BEGIN
    SELECT DISTINCT s.zone FROM schools s WHERE s.pin = spin AND s.zone IS NOT NULL;
END $$

DROP PROCEDURE IF EXISTS sp_getschoolcity $$
CREATE PROCEDURE sp_getschoolcity()
BEGIN
    SELECT DISTINCT s.city FROM schools s WHERE IFNULL(s.city, '') <> '' ORDER BY s.city;
END $$

DROP PROCEDURE IF EXISTS sp_getschoolname $$
CREATE PROCEDURE sp_getschoolname(IN scity VARCHAR(200), IN spin VARCHAR(10))
BEGIN
    SELECT s.schoolname FROM schools s
    WHERE (scity IS NULL OR scity = '' OR s.city = scity) AND (spin IS NULL OR spin = '' OR s.pin = spin)
    ORDER BY s.schoolname;
END $$

-- PIN codes of the schools of a city / name (empty = all).
DROP PROCEDURE IF EXISTS sp_getschoolname1 $$
CREATE PROCEDURE sp_getschoolname1(IN scity VARCHAR(200), IN school VARCHAR(200))
BEGIN
    SELECT DISTINCT s.pin FROM schools s
    WHERE IFNULL(s.pin, '') <> '' AND (scity IS NULL OR scity = '' OR s.city = scity)
      AND (school IS NULL OR school = '' OR s.schoolname = school)
    ORDER BY s.pin;
END $$

-- AddSch: a row when a school of this name (spaces removed) exists at the PIN.
DROP PROCEDURE IF EXISTS sp_checkschool $$
CREATE PROCEDURE sp_checkschool(IN sch VARCHAR(500), IN pin VARCHAR(50))
BEGIN
    SELECT s.schoolid, s.schoolname FROM schools s
    WHERE REPLACE(s.schoolname, ' ', '') = REPLACE(sch, ' ', '') AND (pin IS NULL OR pin = '' OR s.pin = pin);
END $$

-- AddSch: the new school's id (0 = not added).
DROP PROCEDURE IF EXISTS sp_insertschool $$
CREATE PROCEDURE sp_insertschool(IN sch VARCHAR(500), IN `add` VARCHAR(500), IN city VARCHAR(100), IN state VARCHAR(100),
    IN country VARCHAR(500), IN pin VARCHAR(10), IN prince VARCHAR(200), IN phone VARCHAR(20), IN board VARCHAR(50))
BEGIN
    IF sch IS NULL OR TRIM(sch) = '' THEN
        SELECT 0 AS schoolid;
    ELSE
        INSERT INTO schools (schoolname, address, city, state, country, pin, principal, phone, board)
        VALUES (TRIM(sch), `add`, city, state, country, pin, prince, phone, board);
        SELECT LAST_INSERT_ID() AS schoolid;
    END IF;
END $$

-- AddSch: the towns (taluks) of a PIN code.
DROP PROCEDURE IF EXISTS sp_gettaluks $$
CREATE PROCEDURE sp_gettaluks(IN pin VARCHAR(15))
BEGIN
    SELECT p.taluk FROM pincodes p WHERE p.pin = pin
    UNION SELECT DISTINCT s.city FROM schools s WHERE s.pin = pin AND IFNULL(s.city, '') <> ''
    ORDER BY 1;
END $$

DROP PROCEDURE IF EXISTS sp_getbank $$
CREATE PROCEDURE sp_getbank()
BEGIN
    SELECT b.bankname FROM banks b ORDER BY b.bankname;
END $$

-- The GST state code of a state ("" when unknown).
DROP PROCEDURE IF EXISTS gst_getstatecode $$
CREATE PROCEDURE gst_getstatecode(IN state VARCHAR(100))
BEGIN
    SELECT IFNULL((SELECT g.statecode FROM gststates g WHERE g.state = TRIM(SUBSTRING_INDEX(state, '::', 1))), '') AS statecode;
END $$

-- ---------------------------------------------------------------- direct enrolment (Direct)
DROP PROCEDURE IF EXISTS sp_getdirectregno $$
CREATE PROCEDURE sp_getdirectregno()
BEGIN
    SELECT CONCAT(DATE_FORMAT(NOW(), '%y%m%d%H%i%s'), LPAD(g4_next('directregno') MOD 10000000, 7, '0')) AS regno;
END $$

DROP PROCEDURE IF EXISTS sp_createsid $$
CREATE PROCEDURE sp_createsid()
BEGIN
    SELECT CAST(g4_next('sid') AS CHAR) AS sid;
END $$

DROP PROCEDURE IF EXISTS sp_insertedirect $$
CREATE PROCEDURE sp_insertedirect(IN sname1 VARCHAR(100), IN sname2 VARCHAR(100), IN sname3 VARCHAR(100),
    IN fname1 VARCHAR(100), IN fname2 VARCHAR(100), IN fname3 VARCHAR(100), IN sex BIT, IN dob VARCHAR(10),
    IN class VARCHAR(10), IN ay VARCHAR(20), IN smob VARCHAR(10), IN fmob VARCHAR(10), IN mmob VARCHAR(10), IN prefmob INT,
    IN smail VARCHAR(100), IN fmail VARCHAR(100), IN mmail VARCHAR(100), IN prefmail INT, IN ca1 VARCHAR(200),
    IN ca2 VARCHAR(200), IN city VARCHAR(100), IN pin VARCHAR(10), IN eno VARCHAR(20), IN regno VARCHAR(20),
    IN sid VARCHAR(20), IN country VARCHAR(100))
BEGIN
    INSERT INTO edirect (sname1, sname2, sname3, fname1, fname2, fname3, sex, dob, class, ay, smob, fmob, mmob, prefmob,
        smail, fmail, mmail, prefmail, ca1, ca2, city, pin, eno, regno, sid, country, createdon)
    VALUES (sname1, sname2, sname3, fname1, fname2, fname3, sex, dob, class, ay, smob, fmob, mmob, prefmob,
        smail, fmail, mmail, prefmail, ca1, ca2, city, pin, eno, regno, sid, country, NOW());
    SELECT LAST_INSERT_ID() AS slno;
END $$

-- The direct enrolment's registration (new student).
DROP PROCEDURE IF EXISTS sp_insertereg $$
CREATE PROCEDURE sp_insertereg(IN slno BIGINT, IN dc VARCHAR(10), IN regby VARCHAR(50))
BEGIN
    DECLARE r VARCHAR(25);
    SELECT d.regno INTO r FROM edirect d WHERE d.slno = slno;
    IF r IS NULL OR r = '' THEN
        SELECT 'Error: direct enrolment not found' AS result;
    ELSEIF EXISTS (SELECT 1 FROM registration x WHERE x.regno = r) THEN
        SELECT CONCAT('Error: registration ', r, ' exists already') AS result;
    ELSE
        UPDATE edirect d SET d.dc = dc, d.regby = regby WHERE d.slno = slno;
        INSERT INTO registration (regno, sid, candidatename, sname1, sname2, sname3, fathername, sex, dateofbirth,
            currentclass, candidatemobile, candidatemailid, fathermobile, fathermailid, mothermobile, mothermailid,
            address, address2, city, state, pin, country, regcentre, regdate, status, regby)
        SELECT d.regno, d.sid, TRIM(CONCAT_WS(' ', NULLIF(d.sname1, ''), NULLIF(d.sname2, ''), NULLIF(d.sname3, ''))),
               d.sname1, d.sname2, d.sname3, TRIM(CONCAT_WS(' ', NULLIF(d.fname1, ''), NULLIF(d.fname2, ''), NULLIF(d.fname3, ''))),
               IF(d.sex = 1, '1', '0'), STR_TO_DATE(d.dob, '%d%m%Y'), d.class,
               CASE d.prefmob WHEN 2 THEN d.fmob WHEN 3 THEN d.mmob ELSE d.smob END,
               CASE d.prefmail WHEN 2 THEN d.fmail WHEN 3 THEN d.mmail ELSE d.smail END,
               d.fmob, d.fmail, d.mmob, d.mmail, d.ca1, d.ca2, SUBSTRING_INDEX(d.city, '::', 1),
               NULLIF(SUBSTRING_INDEX(d.city, '::', 1), d.city), d.pin, d.country, dc, NOW(), 'Direct', regby
        FROM edirect d WHERE d.slno = slno;
        SELECT r AS regno;
    END IF;
END $$

-- Existing student (D2): how many registrations the SID has.
DROP PROCEDURE IF EXISTS sp_chkd2 $$
CREATE PROCEDURE sp_chkd2(IN sid VARCHAR(50))
BEGIN
    SELECT COUNT(*) AS registrations FROM registration r WHERE r.sid = sid;
END $$

-- Existing student (D2): a new registration for the SID with the details given; col 0 the regno.
DROP PROCEDURE IF EXISTS sp_insertereg1 $$
CREATE PROCEDURE sp_insertereg1(IN slno BIGINT, IN dc VARCHAR(10), IN regby VARCHAR(50))
BEGIN
    DECLARE r VARCHAR(25);
    SELECT d.regno INTO r FROM edirect d WHERE d.slno = slno;
    IF r IS NULL OR r = '' THEN
        SET r = CONCAT(DATE_FORMAT(NOW(), '%y%m%d%H%i%s'), LPAD(g4_next('directregno') MOD 10000000, 7, '0'));
        UPDATE edirect d SET d.regno = r WHERE d.slno = slno;
    END IF;
    CALL sp_insertereg(slno, dc, regby);
END $$

-- The student's online account (created when missing): user name, password, SID.
DROP PROCEDURE IF EXISTS sp_createonlineED $$
CREATE PROCEDURE sp_createonlineED(IN sid VARCHAR(20))
BEGIN
    INSERT IGNORE INTO onlineusers (sid, username, password, createdon)
        VALUES (sid, CONCAT('S', sid), LPAD(FLOOR(RAND() * 1000000), 6, '0'), NOW());
    SELECT o.username, o.password, CONCAT('SID ', o.sid) AS sid FROM onlineusers o WHERE o.sid = sid;
END $$

-- Copies the direct enrolment's details to the student's SID (the registration's details).
DROP PROCEDURE IF EXISTS copyedirect $$
CREATE PROCEDURE copyedirect(IN regno VARCHAR(25), IN stuid VARCHAR(25))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM registration r WHERE r.regno = regno) THEN
        SELECT CONCAT('Error: registration ', IFNULL(regno, ''), ' not found') AS result;
    ELSE
        UPDATE registration r SET r.sid = stuid WHERE r.regno = regno AND IFNULL(stuid, '') <> '';
        SELECT regno AS regno;
    END IF;
END $$

-- ---------------------------------------------------------------- searches and corrections
-- enosearch: enrolments whose name, mobile, mail, SID, regno or eno matches: cols 0 name, 1 father, 2 mobile,
-- 3 mail, 4 SID, 5 contact, 6 regno, 7 eno.
DROP PROCEDURE IF EXISTS sp_findenrdet $$
CREATE PROCEDURE sp_findenrdet(IN tsearch VARCHAR(20))
BEGIN
    SELECT r.candidatename, r.fathername, r.candidatemobile, r.candidatemailid, IFNULL(e.sid, r.sid) AS sid,
           r.fathermobile AS contact, r.regno, e.eno
    FROM registration r LEFT JOIN enrollment e ON e.regno = r.regno
    WHERE r.regno = tsearch OR e.eno = tsearch OR r.sid = tsearch OR e.sid = tsearch OR r.candidatemobile = tsearch
       OR r.fathermobile = tsearch OR r.candidatemailid = tsearch OR r.candidatename LIKE CONCAT('%', tsearch, '%')
    ORDER BY r.regno LIMIT 500;
END $$

-- NameChange: the registration's name parts (first, middle, last).
DROP PROCEDURE IF EXISTS sp_getregname $$
CREATE PROCEDURE sp_getregname(IN regno VARCHAR(25))
BEGIN
    SELECT IFNULL(r.sname1, SUBSTRING_INDEX(r.candidatename, ' ', 1)) AS firstname,
           IFNULL(r.sname2, IF(LENGTH(r.candidatename) - LENGTH(REPLACE(r.candidatename, ' ', '')) >= 2,
                SUBSTRING_INDEX(SUBSTRING_INDEX(r.candidatename, ' ', 2), ' ', -1), '')) AS middlename,
           IFNULL(r.sname3, IF(LOCATE(' ', r.candidatename) > 0, SUBSTRING_INDEX(r.candidatename, ' ', -1), '')) AS lastname
    FROM registration r WHERE r.regno = regno;
END $$

DROP PROCEDURE IF EXISTS sp_insertnamechange $$
CREATE PROCEDURE sp_insertnamechange(IN centre VARCHAR(10), IN ruser VARCHAR(30), IN regno VARCHAR(30),
    IN oname1 VARCHAR(50), IN oname2 VARCHAR(50), IN oname3 VARCHAR(50), IN nname1 VARCHAR(50), IN nname2 VARCHAR(50),
    IN nname3 VARCHAR(50))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM registration r WHERE r.regno = regno) THEN
        SELECT 'Error: registration not found' AS result;
    ELSE
        INSERT INTO namechange (centre, ruser, regno, oname1, oname2, oname3, nname1, nname2, nname3, ron)
        VALUES (centre, ruser, regno, oname1, oname2, oname3, nname1, nname2, nname3, NOW());
        SELECT CONCAT('Name change request saved with ID ', LAST_INSERT_ID()) AS result;
    END IF;
END $$

-- MergeSID1: the user's list of students to merge: RegENo, StudID, date of birth, name, remarks ("Error: ..." when
-- the number added was not found).
DROP PROCEDURE IF EXISTS sp_get_MergeSID1 $$
CREATE PROCEDURE sp_get_MergeSID1(IN CentCode VARCHAR(25), IN UserCode VARCHAR(25))
BEGIN
    SELECT m.regeno AS RegENo, m.studid AS StudID, DATE_FORMAT(m.dateofbirth, '%d-%m-%Y') AS DOB,
           m.candidatename AS Name, CAST(m.id AS CHAR) AS Remarks
    FROM mergesid m WHERE m.usercode = UserCode AND IFNULL(m.centcode, '') = IFNULL(CentCode, '') ORDER BY m.id;
END $$

DROP PROCEDURE IF EXISTS sp_MergeSID1 $$
CREATE PROCEDURE sp_MergeSID1(IN RegENo VARCHAR(25), IN UserCode VARCHAR(25), IN CentCode VARCHAR(25))
BEGIN
    DECLARE r VARCHAR(25);
    SELECT x.regno INTO r FROM (SELECT g.regno FROM registration g WHERE g.regno = RegENo
                                UNION SELECT e.regno FROM enrollment e WHERE e.eno = RegENo) x LIMIT 1;
    IF r IS NULL THEN
        SELECT RegENo AS RegENo, '' AS StudID, '' AS DOB, '' AS Name, 'Error: Registration / Enrollment no. not found' AS Remarks;
    ELSEIF EXISTS (SELECT 1 FROM mergesid m WHERE m.regeno = RegENo AND m.usercode = UserCode) THEN
        SELECT RegENo AS RegENo, '' AS StudID, '' AS DOB, '' AS Name, 'Error: already in the list' AS Remarks;
    ELSE
        INSERT INTO mergesid (usercode, centcode, regeno, studid, candidatename, dateofbirth, mobile)
            SELECT UserCode, CentCode, RegENo, g.sid, g.candidatename, g.dateofbirth, g.candidatemobile
            FROM registration g WHERE g.regno = r;
        CALL sp_get_MergeSID1(CentCode, UserCode);
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_DeleteMergeSID $$
CREATE PROCEDURE sp_DeleteMergeSID(IN UserCode VARCHAR(25), IN CentCode VARCHAR(25), IN RegENo VARCHAR(25), IN `Option` VARCHAR(25))
BEGIN
    IF `Option` = 'Delete' THEN
        DELETE FROM mergesid WHERE mergesid.usercode = UserCode AND mergesid.regeno = RegENo;
    ELSE
        DELETE FROM mergesid WHERE mergesid.usercode = UserCode;
    END IF;
    SELECT ROW_COUNT() AS deleted;
END $$

-- Gives every student of the list the SID to retain ("Mismatch" when the dates of birth differ).
DROP PROCEDURE IF EXISTS sp_MergeAllSIDs $$
CREATE PROCEDURE sp_MergeAllSIDs(IN CentCode VARCHAR(25), IN UserCode VARCHAR(25), IN RetainSID VARCHAR(25))
BEGIN
    IF (SELECT COUNT(DISTINCT IFNULL(m.dateofbirth, '1900-01-01')) FROM mergesid m WHERE m.usercode = UserCode) > 1 THEN
        SELECT 'Mismatch' AS result;
    ELSE
        INSERT INTO sidmerges (oldsid, newsid, mergedby, mergedon)
            SELECT DISTINCT m.studid, RetainSID, UserCode, NOW() FROM mergesid m
            WHERE m.usercode = UserCode AND IFNULL(m.studid, '') <> RetainSID;
        UPDATE registration r JOIN mergesid m ON m.studid = r.sid AND m.usercode = UserCode SET r.sid = RetainSID;
        UPDATE enrollment e JOIN mergesid m ON m.studid = e.sid AND m.usercode = UserCode SET e.sid = RetainSID;
        DELETE FROM mergesid WHERE mergesid.usercode = UserCode;
        SELECT 'Merged' AS result;
    END IF;
END $$

-- ---------------------------------------------------------------- batches
-- batchdet: batch associations of an enrolment (or all of a batch): col 0 eno, 1 batch, 2 study centre.
DROP PROCEDURE IF EXISTS sp_getbatcheno $$
CREATE PROCEDURE sp_getbatcheno(IN text VARCHAR(200))
BEGIN
    SELECT b.eno, b.batch, b.cstudy, b.startedon, b.endedon, b.reason FROM batchassociation b
    WHERE (b.eno = text OR b.batch = text) AND b.endedon IS NULL ORDER BY b.eno, b.id;
END $$

DROP PROCEDURE IF EXISTS sp_endbatch $$
CREATE PROCEDURE sp_endbatch(IN eno VARCHAR(50), IN batch VARCHAR(200), IN cstudy VARCHAR(20), IN reason VARCHAR(200))
BEGIN
    UPDATE batchassociation b SET b.endedon = NOW(), b.reason = reason
    WHERE b.eno = eno AND b.batch = batch AND b.endedon IS NULL;
    IF ROW_COUNT() = 0 THEN SELECT 'Error: no open association found' AS result;
    ELSE SELECT 'Batch ended' AS result; END IF;
END $$

DROP PROCEDURE IF EXISTS sp_insbatch $$
CREATE PROCEDURE sp_insbatch(IN eno VARCHAR(50), IN batch VARCHAR(200), IN cstudy VARCHAR(20))
BEGIN
    IF EXISTS (SELECT 1 FROM batchassociation b WHERE b.eno = eno AND b.batch = batch AND b.endedon IS NULL) THEN
        SELECT 'Error: the enrolment is in this batch already' AS result;
    ELSE
        INSERT INTO batchassociation (eno, batch, cstudy, startedon) VALUES (eno, batch, cstudy, NOW());
        UPDATE enrollment e SET e.batchcode = batch WHERE e.eno = eno;
        SELECT 'Inserted' AS result;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_endbatch1 $$
CREATE PROCEDURE sp_endbatch1(IN batch VARCHAR(200), IN cstudy VARCHAR(20), IN reason VARCHAR(200))
BEGIN
    UPDATE batchassociation b SET b.endedon = NOW(), b.reason = reason
    WHERE b.batch = batch AND b.cstudy = cstudy AND b.endedon IS NULL;
    SELECT CONCAT(ROW_COUNT(), ' enrolments ended') AS result;
END $$

DROP PROCEDURE IF EXISTS sp_deltemp $$
CREATE PROCEDURE sp_deltemp(IN user VARCHAR(200))
BEGIN
    DELETE FROM batchassociation_t WHERE batchassociation_t.userid = user OR batchassociation_t.userid IS NULL;
END $$

-- batchdet import: the user's staged associations are checked (enrolment known) and stored.
DROP PROCEDURE IF EXISTS sp_batchcheck $$
CREATE PROCEDURE sp_batchcheck(IN user VARCHAR(200))
BEGIN
    DECLARE bad INT;
    DECLARE n INT;
    SELECT COUNT(*) INTO n FROM batchassociation_t t WHERE t.userid = user;
    SELECT COUNT(*) INTO bad FROM batchassociation_t t WHERE t.userid = user
        AND NOT EXISTS (SELECT 1 FROM enrollment e WHERE e.eno = t.eno);
    IF n = 0 THEN
        SELECT 'Error: no rows imported' AS result;
    ELSEIF bad > 0 THEN
        SELECT CONCAT('Error: ', bad, ' enrollment number(s) not found; nothing imported') AS result;
    ELSE
        INSERT INTO batchassociation (eno, batch, cstudy, startedon)
            SELECT t.eno, t.batch, t.cstudy, NOW() FROM batchassociation_t t WHERE t.userid = user
              AND NOT EXISTS (SELECT 1 FROM batchassociation b WHERE b.eno = t.eno AND b.batch = t.batch AND b.endedon IS NULL);
        UPDATE enrollment e JOIN batchassociation_t t ON t.eno = e.eno AND t.userid = user SET e.batchcode = t.batch;
        DELETE FROM batchassociation_t WHERE batchassociation_t.userid = user;
        SELECT CONCAT(n, ' associations imported') AS result;
    END IF;
END $$

-- batchdet1: the batches of a centre for a class, and the students of a batch.
DROP PROCEDURE IF EXISTS Sp_getclassbatch $$
CREATE PROCEDURE Sp_getclassbatch(IN centre VARCHAR(50), IN class VARCHAR(20))
BEGIN
    SELECT DISTINCT a.BatchName FROM AdminBatches a LEFT JOIN programs p ON p.programcode = a.ProgramCode
    WHERE a.CentreCode = centre AND (class IS NULL OR class = '' OR p.class = class OR p.class = LPAD(class, 2, '0'))
    ORDER BY a.BatchName;
END $$

DROP PROCEDURE IF EXISTS Sp_getclassbatch1 $$
CREATE PROCEDURE Sp_getclassbatch1(IN centre VARCHAR(50), IN class VARCHAR(20), IN batchcode VARCHAR(200))
BEGIN
    SELECT e.eno, e.regno, e.sid, r.candidatename, r.fathername, r.candidatemobile, r.candidatemailid, r.currentclass,
           e.cprogram, e.batchcode, e.cstudy
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE e.cstudy = centre AND e.batchcode = batchcode
      AND (class IS NULL OR class = '' OR r.currentclass = class OR r.currentclass = LPAD(class, 2, '0'))
    ORDER BY r.candidatename;
END $$

-- ---------------------------------------------------------------- student details (Updatedetails)
DROP PROCEDURE IF EXISTS sp_getstuddetup $$
CREATE PROCEDURE sp_getstuddetup(IN eno VARCHAR(25))
BEGIN
    SELECT r.sid, r.candidatename, DATE_FORMAT(r.dateofbirth, '%Y-%m-%d') AS dob,
           IF(r.sex IN ('1', 'M', 'Male', 'True', 'true'), 1, 0) AS sex, r.fathername, r.mothername,
           r.candidatemobile, r.candidatemailid, r.address, r.address2, r.city, r.state, r.pin, r.fathermobile,
           r.fathermailid, r.mothermobile, r.mothermailid, r.schoolid, d.principal, d.physics, d.chemistry, d.maths,
           d.biology, r.country
    FROM enrollment e JOIN registration r ON r.regno = e.regno LEFT JOIN studentdetails d ON d.sid = r.sid
    WHERE e.eno = eno;
END $$

DROP PROCEDURE IF EXISTS sp_insertstuddet $$
CREATE PROCEDURE sp_insertstuddet(IN studid VARCHAR(25), IN cname VARCHAR(300), IN dob VARCHAR(10), IN sex BIT,
    IN fname VARCHAR(300), IN mname VARCHAR(300), IN cmob VARCHAR(10), IN cmail VARCHAR(300), IN ma1 VARCHAR(300),
    IN ma2 VARCHAR(300), IN mcity VARCHAR(200), IN mstate VARCHAR(100), IN mpin VARCHAR(10), IN fmob VARCHAR(10),
    IN fmail VARCHAR(200), IN mmob VARCHAR(10), IN mmail VARCHAR(200), IN schid VARCHAR(20), IN pname VARCHAR(200),
    IN phyname VARCHAR(200), IN chyname VARCHAR(200), IN maname VARCHAR(200), IN bioname VARCHAR(200),
    IN user VARCHAR(50), IN country VARCHAR(100))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM registration r WHERE r.sid = studid) THEN
        SELECT 'Error: student not found' AS result;
    ELSE
        UPDATE registration r SET r.candidatename = cname,
            r.dateofbirth = IFNULL(STR_TO_DATE(dob, '%d%m%Y'), r.dateofbirth), r.sex = IF(sex = 1, '1', '0'),
            r.fathername = fname, r.mothername = mname, r.candidatemobile = cmob, r.candidatemailid = cmail,
            r.address = ma1, r.address2 = ma2, r.city = mcity, r.state = mstate, r.pin = mpin, r.fathermobile = fmob,
            r.fathermailid = fmail, r.mothermobile = mmob, r.mothermailid = mmail, r.schoolid = schid, r.country = country
        WHERE r.sid = studid;
        INSERT INTO studentdetails (sid, principal, physics, chemistry, maths, biology, updatedby, updatedon)
        VALUES (studid, pname, phyname, chyname, maname, bioname, user, NOW())
        ON DUPLICATE KEY UPDATE principal = VALUES(principal), physics = VALUES(physics), chemistry = VALUES(chemistry),
            maths = VALUES(maths), biology = VALUES(biology), updatedby = VALUES(updatedby), updatedon = NOW();
        SELECT 'Successfully updated' AS result;
    END IF;
END $$

DELIMITER ;

-- ---------------------------------------------------------------- transfers
CREATE TABLE IF NOT EXISTS duesm (
    id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    eno VARCHAR(25) NULL, amt BIGINT NULL, st DECIMAL(10,6) NULL, dt VARCHAR(50) NULL, mode VARCHAR(10) NULL,
    feecat VARCHAR(200) NULL, fav VARCHAR(300) NULL, ref VARCHAR(20) NULL, clubid INT NULL, splitid INT NULL,
    createdon DATETIME NULL
);
ALTER TABLE duesm ADD COLUMN IF NOT EXISTS id INT NULL,
    ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS amt BIGINT NULL,
    ADD COLUMN IF NOT EXISTS st DECIMAL(10,6) NULL,
    ADD COLUMN IF NOT EXISTS dt VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS feecat VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS fav VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS ref VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS clubid INT NULL,
    ADD COLUMN IF NOT EXISTS splitid INT NULL,
    ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;

DELIMITER $$

-- The enrolment's details, by column name.
DROP PROCEDURE IF EXISTS sp_gettransdetails $$
CREATE PROCEDURE sp_gettransdetails(IN eno VARCHAR(50))
BEGIN
    SELECT e.eno, r.candidatename, r.fathername, IFNULL(e.sid, r.sid) AS sid,
           DATE_FORMAT(r.dateofbirth, '%d-%m-%Y') AS dob, DATE_FORMAT(r.dateofbirth, '%d-%m-%Y') AS dateofbirth,
           e.cprogram, e.batchcode, r.candidatemobile, r.candidatemailid,
           TRIM(CONCAT_WS(', ', NULLIF(r.address, ''), NULLIF(r.address2, ''), NULLIF(r.city, ''), NULLIF(r.pin, ''))) AS address,
           IF(r.sex IN ('1', 'M', 'Male', 'True', 'true'), 'Male', IF(r.sex IS NULL OR r.sex = '', '', 'Female')) AS sex,
           e.cstudy, e.feeplancode, e.regno
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE e.eno = eno;
END $$

DROP PROCEDURE IF EXISTS sp_getallprograms $$
CREATE PROCEDURE sp_getallprograms()
BEGIN
    SELECT CONCAT(p.programcode, IF(IFNULL(p.programname, '') = '', '', CONCAT(' - ', p.programname))) AS program
    FROM programs p WHERE IFNULL(p.active, 1) = 1 ORDER BY p.programcode;
END $$

DROP PROCEDURE IF EXISTS sp_getadminbatches $$
-- The batches of the centre and program for the enrolment's years (all the program's batches when none is for them).
CREATE PROCEDURE sp_getadminbatches(IN centre VARCHAR(25), IN program VARCHAR(20), IN years VARCHAR(10))
BEGIN
    SELECT a.BatchName FROM AdminBatches a
    WHERE a.CentreCode = centre AND (a.ProgramCode = program OR program LIKE CONCAT(a.ProgramCode, ' %'))
      AND (years IS NULL OR years = '' OR a.Years = years
           OR NOT EXISTS (SELECT 1 FROM AdminBatches b WHERE b.CentreCode = centre AND b.Years = years
                          AND (b.ProgramCode = program OR program LIKE CONCAT(b.ProgramCode, ' %'))))
    ORDER BY a.BatchName;
END $$

DROP PROCEDURE IF EXISTS sp_getadminbatch $$
CREATE PROCEDURE sp_getadminbatch(IN programcode VARCHAR(20), IN centrecode VARCHAR(20))
BEGIN
    SELECT COUNT(*) AS batches FROM AdminBatches a WHERE a.CentreCode = centrecode AND a.ProgramCode = programcode;
END $$

DROP PROCEDURE IF EXISTS sp_getfeeplanst $$
CREATE PROCEDURE sp_getfeeplanst(IN centre VARCHAR(25), IN program VARCHAR(20))
BEGIN
    SELECT f.feeplancode FROM feeplans f
    WHERE IFNULL(f.active, 1) = 1 AND (centre IS NULL OR f.centre = centre) AND (program IS NULL OR f.program = program)
    ORDER BY f.feeplancode;
END $$

-- transfer3 "Save Request": a new request ("Raised"); refused while another one of the enrolment is open.
DROP PROCEDURE IF EXISTS sp_savetransfer $$
CREATE PROCEDURE sp_savetransfer(IN eno VARCHAR(25), IN scentre VARCHAR(20), IN dcentre VARCHAR(10), IN sprog VARCHAR(20),
    IN dprog VARCHAR(10), IN sfeeplan VARCHAR(500), IN dfeeplan VARCHAR(500), IN sbatch VARCHAR(500), IN dbatch VARCHAR(500),
    IN treason VARCHAR(200), IN tmode VARCHAR(200), IN rby VARCHAR(50))
BEGIN
    DECLARE open_id BIGINT;
    SELECT MAX(t.slno) INTO open_id FROM transferrequest t WHERE t.eno = eno AND t.status IN ('Raised', 'Forwarded');
    IF open_id IS NOT NULL THEN
        SELECT CONCAT('Error , Valid request already found with ID.', open_id) AS result;
    ELSEIF NOT EXISTS (SELECT 1 FROM enrollment e WHERE e.eno = eno) THEN
        SELECT 'Error: enrollment not found' AS result;
    ELSE
        INSERT INTO transferrequest (eno, scentre, dcentre, sprog, dprog, sfeeplan, dfeeplan, sbatch, dbatch, treason, tmode,
            rby, ron, status)
        VALUES (eno, scentre, dcentre, sprog, dprog, sfeeplan, dfeeplan, sbatch, dbatch, treason, tmode, rby, NOW(), 'Raised');
        SELECT LAST_INSERT_ID() AS slno;
    END IF;
END $$

-- transfer3: the requester cancels the open request found.
DROP PROCEDURE IF EXISTS sp_transferdeny $$
CREATE PROCEDURE sp_transferdeny(IN slno VARCHAR(20), IN fby VARCHAR(100))
BEGIN
    UPDATE transferrequest t SET t.status = 'Denied', t.fby = fby, t.fon = NOW(), t.fremark = 'Denied by requester'
    WHERE t.slno = TRIM(slno) AND t.status IN ('Raised', 'Forwarded');
    SELECT ROW_COUNT() AS updated;
END $$

-- transfer4: the new fee plan's lines (Favour, Category, Insdate, Mode, Feehead, Fee, stax, Refundable, tobe,
-- scholtype, scholper).
DROP PROCEDURE IF EXISTS sp_getfeeplant $$
CREATE PROCEDURE sp_getfeeplant(IN feeplancode VARCHAR(250))
BEGIN
    SELECT d.favour AS Favour, d.category AS Category, d.insdate AS Insdate, d.mode AS Mode, d.feehead AS Feehead,
           d.fee AS Fee, d.stax AS stax, d.refundable AS Refundable, d.tobe AS tobe, d.scholtype AS scholtype,
           d.scholper AS scholper
    FROM feeplandetails d WHERE d.feeplancode = feeplancode;
END $$

-- Planned dues of the enrolment's fee change (transfer4 "Save"; transfer7 consolidated).
DROP PROCEDURE IF EXISTS sp_deletepfdues $$
CREATE PROCEDURE sp_deletepfdues(IN eno VARCHAR(25))
BEGIN
    DELETE FROM pfdues WHERE pfdues.eno = eno;
    SELECT ROW_COUNT() AS deleted;
END $$

DROP PROCEDURE IF EXISTS sp_insertpfdues $$
CREATE PROCEDURE sp_insertpfdues(IN regno VARCHAR(25), IN scholtype VARCHAR(500), IN feehead VARCHAR(15), IN amount BIGINT,
    IN strate DECIMAL(15,2), IN insdate VARCHAR(50), IN mode VARCHAR(15), IN feecategory VARCHAR(500), IN scholper DECIMAL(10,2),
    IN favour VARCHAR(1000), IN refundable VARCHAR(15))
BEGIN
    INSERT INTO pfdues (eno, scholtype, feehead, amount, strate, insdate, mode, feecategory, scholper, favour, refundable,
        tobe, stage, createdon)
    VALUES (regno, scholtype, feehead, amount, strate, insdate, mode, feecategory, scholper, favour, refundable, 'New', 'P', NOW());
    SELECT LAST_INSERT_ID() AS id;
END $$

-- transfer7: the enrolment's dues not paid yet (the 11 columns of the fee plan grid, then the row id).
DROP PROCEDURE IF EXISTS sp_getfeedues $$
CREATE PROCEDURE sp_getfeedues(IN eno VARCHAR(25))
BEGIN
    SELECT d.favour AS Favour, d.feecategory AS Category, DATE_FORMAT(d.duedate, '%d-%m-%Y') AS Insdate, d.mode AS Mode,
           d.feehead AS Feehead, d.amount AS Fee, d.strate AS stax, d.refundable AS Refundable, IFNULL(d.tobe, 'Old') AS tobe,
           d.scholtype AS scholtype, d.scholper AS scholper, d.clubid
    FROM dues d WHERE d.eno = eno AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled')
    ORDER BY d.duedate;
END $$

DROP PROCEDURE IF EXISTS sp_insertpfd1 $$
CREATE PROCEDURE sp_insertpfd1(IN eno VARCHAR(25), IN scholtype VARCHAR(200), IN feehead VARCHAR(10), IN amt INT,
    IN st DECIMAL(19,2), IN duedate VARCHAR(50), IN mode VARCHAR(10), IN feecategory VARCHAR(200), IN scholper VARCHAR(20),
    IN favour VARCHAR(200), IN refundable VARCHAR(50), IN trem VARCHAR(50))
BEGIN
    INSERT INTO pfdues (eno, scholtype, feehead, amount, strate, insdate, mode, feecategory, scholper, favour, refundable,
        tobe, stage, createdon)
    VALUES (eno, scholtype, feehead, amt, st, duedate, mode, feecategory, scholper, favour, refundable, trem, 'C', NOW());
END $$

-- transfer8: once the request is approved, the enrolment takes the new centre / program / batch / fee plan and its
-- unpaid dues are replaced by the planned ones (done once; later calls report the state).
DROP PROCEDURE IF EXISTS sp_finalisetransfer1 $$
CREATE PROCEDURE sp_finalisetransfer1(IN eno VARCHAR(25))
BEGIN
    DECLARE t BIGINT;
    SELECT MAX(x.slno) INTO t FROM transferrequest x WHERE x.eno = eno AND x.status = 'Approved';
    IF t IS NULL THEN
        SELECT 'Error: no approved transfer request found' AS result;
    ELSEIF (SELECT x.finalised FROM transferrequest x WHERE x.slno = t) = 1 THEN
        SELECT 'Finalised' AS result;
    ELSE
        UPDATE enrollment e JOIN transferrequest x ON x.slno = t
        SET e.cstudy = IFNULL(NULLIF(x.dcentre, ''), e.cstudy), e.cprogram = IFNULL(NULLIF(x.dprog, ''), e.cprogram),
            e.batchcode = IFNULL(NULLIF(x.dbatch, ''), e.batchcode), e.feeplancode = IFNULL(NULLIF(x.dfeeplan, ''), e.feeplancode)
        WHERE e.eno = eno;
        IF EXISTS (SELECT 1 FROM pfdues p WHERE p.eno = eno) THEN
            DELETE FROM dues WHERE dues.eno = eno AND IFNULL(dues.status, '') NOT IN ('Paid');
            INSERT INTO dues (eno, scholtype, feehead, amount, strate, duedate, mode, feecategory, scholper, favour, refundable,
                tobe, status, createdon)
            SELECT p.eno, p.scholtype, p.feehead, p.amount, p.strate,
                   COALESCE(STR_TO_DATE(p.insdate, '%d-%m-%Y'), STR_TO_DATE(p.insdate, '%Y-%m-%d'), STR_TO_DATE(p.insdate, '%d/%m/%Y'), CURDATE()),
                   p.mode, p.feecategory, CAST(NULLIF(p.scholper, '') AS DECIMAL(10,2)), p.favour, p.refundable, p.tobe, 'Due', NOW()
            FROM pfdues p WHERE p.eno = eno
              AND p.stage = IF(EXISTS (SELECT 1 FROM pfdues q WHERE q.eno = eno AND q.stage = 'C'), 'C', 'P');
            DELETE FROM pfdues WHERE pfdues.eno = eno;
        END IF;
        UPDATE transferrequest x SET x.finalised = 1 WHERE x.slno = t;
        SELECT 'Finalised' AS result;
    END IF;
END $$

-- Dues without a club get one each (by due date).
DROP PROCEDURE IF EXISTS sp_defaultclub $$
CREATE PROCEDURE sp_defaultclub(IN eno VARCHAR(25))
BEGIN
    DECLARE m INT;
    SELECT IFNULL(MAX(d.clubid), 0) INTO m FROM dues d WHERE d.eno = eno;
    SET @g4_club = m;
    UPDATE dues d SET d.clubid = (@g4_club := @g4_club + 1), d.splitid = IFNULL(d.splitid, 0)
    WHERE d.eno = eno AND d.clubid IS NULL ORDER BY d.duedate;
    SELECT 'OK' AS result;
END $$

-- The dues to collect, one row a club: Category, Favour, Insdate, Mode, stax, Fee, Refundable, clubid, splitid.
DROP PROCEDURE IF EXISTS sp_collection1 $$
CREATE PROCEDURE sp_collection1(IN eno VARCHAR(1000))
BEGIN
    SELECT MIN(d.feecategory) AS Category, MIN(d.favour) AS Favour, DATE_FORMAT(MIN(d.duedate), '%d-%m-%Y') AS Insdate,
           MIN(d.mode) AS Mode, MAX(IFNULL(d.strate, 0)) AS stax, SUM(IFNULL(d.amount, 0)) AS Fee, MIN(d.refundable) AS Refundable,
           d.clubid, MAX(IFNULL(d.splitid, 0)) AS splitid
    FROM dues d WHERE d.eno = eno AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled')
    GROUP BY d.clubid ORDER BY MIN(d.duedate);
END $$

DROP PROCEDURE IF EXISTS sp_updateclubid $$
CREATE PROCEDURE sp_updateclubid(IN eno VARCHAR(25), IN oldclubid INT, IN newclubid INT)
BEGIN
    UPDATE dues d SET d.clubid = newclubid WHERE d.eno = eno AND d.clubid = oldclubid;
    SELECT ROW_COUNT() AS updated;
END $$

DROP PROCEDURE IF EXISTS sp_deletesplits $$
CREATE PROCEDURE sp_deletesplits(IN eno VARCHAR(25))
BEGIN
    DELETE FROM splits WHERE splits.eno = eno;
    SELECT ROW_COUNT() AS deleted;
END $$

DROP PROCEDURE IF EXISTS sp_insertsplit $$
CREATE PROCEDURE sp_insertsplit(IN eno VARCHAR(25), IN dt VARCHAR(25), IN amt INT, IN mode VARCHAR(10), IN insid VARCHAR(10))
BEGIN
    INSERT INTO splits (eno, dt, amt, mode, insid) VALUES (eno, dt, amt, mode, insid);
    SELECT LAST_INSERT_ID() AS id;
END $$

-- transfer8 "I have Instr. as above": the instruments the dues will be collected in.
DROP PROCEDURE IF EXISTS sp_insertduesm $$
CREATE PROCEDURE sp_insertduesm(IN eno VARCHAR(1000), IN amt BIGINT, IN st DECIMAL(10,6), IN dt VARCHAR(50), IN mode VARCHAR(10),
    IN feecat VARCHAR(200), IN fav VARCHAR(300), IN ref VARCHAR(20), IN clubid INT, IN splitid INT)
BEGIN
    INSERT INTO duesm (eno, amt, st, dt, mode, feecat, fav, ref, clubid, splitid, createdon)
    VALUES (eno, amt, st, dt, mode, feecat, fav, ref, clubid, splitid, NOW());
    SELECT LAST_INSERT_ID() AS id;
END $$

-- transfer9: the instruments entered for the collection, then their ids, receipts, and the copy into payments.
DROP PROCEDURE IF EXISTS sp_deletepaymentsn $$
CREATE PROCEDURE sp_deletepaymentsn(IN eno VARCHAR(25))
BEGIN
    DELETE FROM paymentsn WHERE paymentsn.eno = eno;
    SELECT ROW_COUNT() AS deleted;
END $$

DROP PROCEDURE IF EXISTS sp_insertpaymentsn $$
CREATE PROCEDURE sp_insertpaymentsn(IN eno VARCHAR(25), IN mode VARCHAR(10), IN insno VARCHAR(10), IN dated VARCHAR(50),
    IN drawnfrom VARCHAR(200), IN insamount BIGINT, IN insdue BIGINT, IN instax DECIMAL(10,2), IN cat VARCHAR(200),
    IN grem VARCHAR(200), IN eby VARCHAR(100), IN ccode VARCHAR(10), IN enteron VARCHAR(10), IN payid INT, IN splitid INT,
    IN fav VARCHAR(200))
BEGIN
    INSERT INTO paymentsn (eno, mode, insno, dated, bank, amount, insdue, instax, category, grem, enteredby, centre, paydate,
        enteredon, payid, splitid, favour, status)
    VALUES (eno, mode, insno,
        COALESCE(STR_TO_DATE(dated, '%d-%m-%Y'), STR_TO_DATE(dated, '%Y-%m-%d'), STR_TO_DATE(dated, '%d/%m/%Y'),
                 STR_TO_DATE(dated, '%d%m%Y')),
        drawnfrom, insamount, insdue, instax, cat, grem, eby, ccode, IFNULL(g4_date(NULLIF(enteron, ''), NULL), CURDATE()), NOW(),
        payid, splitid, fav, IF(mode = 'PDC', 'Pending', NULL));
    SELECT 'Saved' AS result;
END $$

-- A row only when an instrument could not get its id.
DROP PROCEDURE IF EXISTS sp_generateinsid $$
CREATE PROCEDURE sp_generateinsid(IN regno VARCHAR(25))
BEGIN
    UPDATE paymentsn p SET p.insid = CONCAT(IFNULL(p.centre, ''), 'I', LPAD(g4_next('insid'), 8, '0'))
    WHERE p.eno = regno AND IFNULL(p.insid, '') = '';
    SELECT p.eno, 'Error: no instrument id' AS descr FROM paymentsn p WHERE p.eno = regno AND IFNULL(p.insid, '') = '';
END $$

DROP PROCEDURE IF EXISTS sp_generatereceiptidt $$
CREATE PROCEDURE sp_generatereceiptidt(IN regno VARCHAR(25))
BEGIN
    DECLARE r VARCHAR(50);
    IF EXISTS (SELECT 1 FROM paymentsn p WHERE p.eno = regno AND IFNULL(p.receiptno, '') = '') THEN
        SET r = CONCAT('RT', LPAD(g4_next('receipt'), 8, '0'));
        UPDATE paymentsn p SET p.receiptno = r WHERE p.eno = regno AND IFNULL(p.receiptno, '') = '';
    END IF;
    SELECT p.eno, 'Error: no receipt id' AS descr FROM paymentsn p WHERE p.eno = regno AND IFNULL(p.receiptno, '') = '';
END $$

DROP PROCEDURE IF EXISTS sp_copypaymentst $$
CREATE PROCEDURE sp_copypaymentst(IN regno VARCHAR(25))
BEGIN
    DECLARE n INT;
    SELECT COUNT(*) INTO n FROM paymentsn p WHERE p.eno = regno;
    IF n = 0 THEN
        SELECT 'Error: no instruments to save' AS result;
    ELSE
        INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, instax, category, grem, enteredby, centre,
            paydate, enteredon, payid, splitid, favour, receiptno, status)
        SELECT p.insid, p.eno, p.mode, p.insno, p.dated, p.bank, p.amount, p.insdue, p.instax, p.category, p.grem, p.enteredby,
               p.centre, p.paydate, p.enteredon, p.payid, p.splitid, p.favour, p.receiptno, p.status
        FROM paymentsn p WHERE p.eno = regno;
        DELETE FROM paymentsn WHERE paymentsn.eno = regno;
        DELETE FROM duesm WHERE duesm.eno = regno;
        SELECT CONCAT(n, ' instruments saved') AS result;
    END IF;
END $$

-- NEFT receipt used for a collection: col 0 "Error..." or "OK", col 2 / 3 the details of a refusal.
DROP PROCEDURE IF EXISTS NEFT_update_usedforremark $$
CREATE PROCEDURE NEFT_update_usedforremark(IN regno VARCHAR(50), IN amt BIGINT, IN slno BIGINT)
BEGIN
    DECLARE a BIGINT;
    DECLARE rec INT;
    SELECT n.amount, n.received INTO a, rec FROM neftdetails n WHERE n.slno = slno;
    IF a IS NULL THEN
        SELECT 'Error' AS result, slno AS slno, 'NEFT not found' AS reason, CAST(slno AS CHAR) AS detail;
    ELSEIF rec = 1 THEN
        SELECT 'Error' AS result, slno AS slno, 'NEFT already used' AS reason, CAST(slno AS CHAR) AS detail;
    ELSEIF a <> amt THEN
        SELECT 'Error' AS result, slno AS slno, 'Amount mismatch' AS reason, CONCAT(a, ' <> ', amt) AS detail;
    ELSE
        UPDATE neftdetails n SET n.received = 1 WHERE n.slno = slno;
        SELECT 'OK' AS result, slno AS slno, '' AS reason, regno AS detail;
    END IF;
END $$

-- transapp1: the old fee (flag 1), the new planned fee (2) or the upgrade part (3); col 3 the fee, col 11 tobe.
DROP PROCEDURE IF EXISTS sp_getupdues $$
CREATE PROCEDURE sp_getupdues(IN eno VARCHAR(20), IN flag INT)
BEGIN
    IF flag = 1 THEN
        SELECT d.eno, d.favour, d.feecategory AS category, d.amount AS fee, DATE_FORMAT(d.duedate, '%d-%m-%Y') AS insdate,
               d.mode, d.feehead, d.strate AS stax, d.refundable, d.scholtype, d.scholper, IFNULL(d.tobe, 'Old') AS tobe
        FROM dues d WHERE d.eno = eno ORDER BY d.duedate;
    ELSE
        SELECT p.eno, p.favour, p.feecategory AS category, p.amount AS fee, p.insdate, p.mode, p.feehead, p.strate AS stax,
               p.refundable, p.scholtype, p.scholper, p.tobe
        FROM pfdues p WHERE p.eno = eno AND (flag <> 3 OR p.tobe = 'Upgrade') ORDER BY p.id;
    END IF;
END $$

-- transapp1 "Check": the planned dues of the request's enrolment.
DROP PROCEDURE IF EXISTS sp_checkupg $$
CREATE PROCEDURE sp_checkupg(IN sno VARCHAR(20))
BEGIN
    SELECT p.eno, p.favour, p.feecategory AS category, p.amount AS fee, p.insdate, p.mode, p.feehead, p.strate AS stax,
           p.refundable, p.scholtype, p.scholper, p.tobe
    FROM pfdues p JOIN transferrequest t ON t.eno = p.eno WHERE t.slno = sno ORDER BY p.id;
END $$

DELIMITER ;
