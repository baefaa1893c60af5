-- Database `sovereign` (MariaDB), group 2: registration (RegNrl, RegNrlT and its look-ups), follow-ups,
-- registration counts/search/cancel, m-registration, fee calculators, fee plans, AD and transfer fees.
-- Each procedure is written from the screens that call it: parameter names are those the program passes
-- without '@', result columns those the screens read. Tables shared with other parts are created only if
-- missing, and the columns used here are added if another file created the table without them.
USE sovereign;

-- ---------------------------------------------------------------- tables
CREATE TABLE IF NOT EXISTS g2_counters (name VARCHAR(60) NOT NULL PRIMARY KEY, value BIGINT NOT NULL);
INSERT IGNORE INTO g2_counters (name, value) VALUES ('sid', 500000000), ('regid', 0), ('invoice', 0);

CREATE TABLE IF NOT EXISTS registration (regno VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE registration
    ADD COLUMN IF NOT EXISTS sid VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS candidatename VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS sname1 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS sname2 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS sname3 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS fname1 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS fname2 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS fname3 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS fathername VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS mothername VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS dateofbirth DATE NULL,
    ADD COLUMN IF NOT EXISTS sex VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS nationality VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS category VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS currentclass VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS ay VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS candidatemobile VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS candidatemailid VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS fathermobile VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS fathermailid VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS mothermobile VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS mothermailid VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS prefmobile VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS prefmobileof VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS prefmailid VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS prefmailof VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS address VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS address2 VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS city VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS state VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS pin VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS country VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS aadhaar VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS schoolid VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS previous TINYINT NULL,
    ADD COLUMN IF NOT EXISTS pregnos VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS enrolled TINYINT NULL,
    ADD COLUMN IF NOT EXISTS enos VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS percent VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS regcentre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS studycentre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS testcentre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS testdate DATE NULL,
    ADD COLUMN IF NOT EXISTS regdate DATETIME NULL,
    ADD COLUMN IF NOT EXISTS programcode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS testname VARCHAR(190) NULL,
    ADD COLUMN IF NOT EXISTS scheduleid BIGINT NULL,
    ADD COLUMN IF NOT EXISTS regid VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS formno VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS regby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS paymode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS testfee DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS billno VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS drawnfrom VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS insno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS insdate VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS appno VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS remark VARCHAR(150) NULL,
    ADD COLUMN IF NOT EXISTS hallticket DATETIME NULL,
    ADD COLUMN IF NOT EXISTS cancelreason VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS cancelledon DATETIME NULL;

-- A student's profile (SID), as RegNrlT keeps it before a registration.
CREATE TABLE IF NOT EXISTS students (sid VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE students
    ADD COLUMN IF NOT EXISTS firstname VARCHAR(150) NULL, ADD COLUMN IF NOT EXISTS middlename VARCHAR(150) NULL,
    ADD COLUMN IF NOT EXISTS lastname VARCHAR(150) NULL, ADD COLUMN IF NOT EXISTS ffirstname VARCHAR(150) NULL,
    ADD COLUMN IF NOT EXISTS fmiddlename VARCHAR(150) NULL, ADD COLUMN IF NOT EXISTS flastname VARCHAR(150) NULL,
    ADD COLUMN IF NOT EXISTS mfirstname VARCHAR(150) NULL, ADD COLUMN IF NOT EXISTS mmiddlename VARCHAR(150) NULL,
    ADD COLUMN IF NOT EXISTS mlastname VARCHAR(150) NULL, ADD COLUMN IF NOT EXISTS dateofbirth DATE NULL,
    ADD COLUMN IF NOT EXISTS sex VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS cmobile VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS cmail VARCHAR(150) NULL, ADD COLUMN IF NOT EXISTS fmobile VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS fmail VARCHAR(150) NULL, ADD COLUMN IF NOT EXISTS mmobile VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS mmail VARCHAR(150) NULL, ADD COLUMN IF NOT EXISTS address1 VARCHAR(150) NULL,
    ADD COLUMN IF NOT EXISTS address2 VARCHAR(150) NULL, ADD COLUMN IF NOT EXISTS city VARCHAR(150) NULL,
    ADD COLUMN IF NOT EXISTS country VARCHAR(150) NULL, ADD COLUMN IF NOT EXISTS state VARCHAR(150) NULL,
    ADD COLUMN IF NOT EXISTS pin VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS aadhaar VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS schoolid VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS aystartedin VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS prefmobile VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS prefmobileof VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS prefmail VARCHAR(150) NULL, ADD COLUMN IF NOT EXISTS prefmailof VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS updatedon DATETIME NULL;

-- A registration asked for (RegNrlT "RegID"): the test chosen and its fee, before it is paid and numbered.
CREATE TABLE IF NOT EXISTS regrequests (regid VARCHAR(20) NOT NULL PRIMARY KEY);
ALTER TABLE regrequests
    ADD COLUMN IF NOT EXISTS sid VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS sflag VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS class VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS programcode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS studycentre VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS regcentre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS testcentre VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS testdate DATE NULL,
    ADD COLUMN IF NOT EXISTS cdate DATE NULL, ADD COLUMN IF NOT EXISTS coupon VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS testfee DECIMAL(12,2) NULL, ADD COLUMN IF NOT EXISTS regnooreno VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS remarks VARCHAR(150) NULL, ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;

-- Test schedules (also sovereign_g4.sql): the id and test fee a registration takes.
CREATE TABLE IF NOT EXISTS schedules (
    programcode VARCHAR(25) NOT NULL,
    testcentrecode VARCHAR(100) NOT NULL,
    testdate DATE NOT NULL,
    PRIMARY KEY (programcode, testcentrecode, testdate)
);
ALTER TABLE schedules ADD COLUMN IF NOT EXISTS testname VARCHAR(190) NULL,
    ADD COLUMN IF NOT EXISTS stopsovereign TINYINT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS testfee INT NULL;
ALTER TABLE schedules ADD COLUMN IF NOT EXISTS scheduleid BIGINT NOT NULL AUTO_INCREMENT UNIQUE;

CREATE TABLE IF NOT EXISTS programs (programcode VARCHAR(20) NOT NULL PRIMARY KEY);
ALTER TABLE programs ADD COLUMN IF NOT EXISTS programname VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS class VARCHAR(10) NULL;
CREATE TABLE IF NOT EXISTS testcentres (tccode VARCHAR(10) NOT NULL PRIMARY KEY);
ALTER TABLE testcentres ADD COLUMN IF NOT EXISTS tcname VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS controlcentre VARCHAR(10) NULL;
CREATE TABLE IF NOT EXISTS banks (bankname VARCHAR(200) NOT NULL PRIMARY KEY);
CREATE TABLE IF NOT EXISTS schools (schoolid INT NOT NULL AUTO_INCREMENT PRIMARY KEY, schoolname VARCHAR(500) NOT NULL);
ALTER TABLE schools ADD COLUMN IF NOT EXISTS city VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS pin VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS eligibleclasses VARCHAR(100) NULL;

-- Wallets (sovereign_g3.sql: money given in advance), their use, online payments awaiting use, e-mails queued.
CREATE TABLE IF NOT EXISTS wallet (walletid BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE wallet ADD COLUMN IF NOT EXISTS who VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS insno VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS insdate DATE NULL, ADD COLUMN IF NOT EXISTS drawn VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS usedfor VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS category VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS refno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS amount BIGINT NULL, ADD COLUMN IF NOT EXISTS validtill DATE NULL,
    ADD COLUMN IF NOT EXISTS splfee INT NULL, ADD COLUMN IF NOT EXISTS balance BIGINT NULL;
CREATE TABLE IF NOT EXISTS walletused (id BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE walletused ADD COLUMN IF NOT EXISTS wcode BIGINT NULL, ADD COLUMN IF NOT EXISTS amt BIGINT NULL,
    ADD COLUMN IF NOT EXISTS code VARCHAR(30) NULL, ADD COLUMN IF NOT EXISTS usedby VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS usedon DATETIME NULL;
CREATE TABLE IF NOT EXISTS onlinepayments (orderid VARCHAR(100) NOT NULL PRIMARY KEY);
ALTER TABLE onlinepayments ADD COLUMN IF NOT EXISTS kind VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS mobile VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS amount BIGINT NULL, ADD COLUMN IF NOT EXISTS usedfor VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS usedby VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS usedon DATETIME NULL;
CREATE TABLE IF NOT EXISTS emailqueue (id BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE emailqueue ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS strno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS wac VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS sendto VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS type VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;
-- Card payment links asked for a registration (RegNrl "Card").
CREATE TABLE IF NOT EXISTS regurls (id BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE regurls ADD COLUMN IF NOT EXISTS mobno BIGINT NULL, ADD COLUMN IF NOT EXISTS amt BIGINT NULL,
    ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;
-- Pre-registrations made online with an OTP (RegNrlT "Pre OTP").
CREATE TABLE IF NOT EXISTS preotp (otp VARCHAR(20) NOT NULL PRIMARY KEY);
ALTER TABLE preotp ADD COLUMN IF NOT EXISTS prefmobile VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS prefmail VARCHAR(150) NULL;
-- M-registrations paid in cash at a centre (mreg).
CREATE TABLE IF NOT EXISTS mreg (passcode VARCHAR(20) NOT NULL PRIMARY KEY);
ALTER TABLE mreg ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS amount INT NULL,
    ADD COLUMN IF NOT EXISTS amountc INT NULL, ADD COLUMN IF NOT EXISTS regby VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS regcentre VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS paidon DATETIME NULL;

INSERT IGNORE INTO banks (bankname) VALUES ('Axis Bank'), ('HDFC Bank'), ('ICICI Bank'), ('State Bank of India');
INSERT IGNORE INTO settings (name, value) VALUES ('testfee', '500');

-- ---------------------------------------------------------------- helpers
DELIMITER $$

DROP FUNCTION IF EXISTS g2_next $$
CREATE FUNCTION g2_next(n VARCHAR(60)) RETURNS BIGINT MODIFIES SQL DATA
BEGIN
    DECLARE v BIGINT;
    INSERT INTO g2_counters (name, value) VALUES (n, 1) ON DUPLICATE KEY UPDATE value = value + 1;
    SELECT c.value INTO v FROM g2_counters c WHERE c.name = n;
    RETURN v;
END $$

-- The test fee of a schedule (the schedule's own, else the installation's).
DROP FUNCTION IF EXISTS g2_testfee $$
CREATE FUNCTION g2_testfee(sid BIGINT) RETURNS INT READS SQL DATA
BEGIN
    DECLARE f INT;
    SELECT s.testfee INTO f FROM schedules s WHERE s.scheduleid = sid;
    IF f IS NULL THEN
        SELECT CAST(x.value AS UNSIGNED) INTO f FROM settings x WHERE x.name = 'testfee';
    END IF;
    RETURN IFNULL(f, 0);
END $$

-- A registration number: "04" + test date yyMMdd + test centre (3) + program (4) + running number (4) = 19.
DROP FUNCTION IF EXISTS g2_regnopart1 $$
CREATE FUNCTION g2_regnopart1(sid BIGINT) RETURNS VARCHAR(20) READS SQL DATA
BEGIN
    DECLARE p VARCHAR(20);
    SELECT CONCAT('#', DATE_FORMAT(s.testdate, '%y%m%d'), RIGHT(LPAD(s.testcentrecode, 3, '0'), 3),
                  RIGHT(LPAD(s.programcode, 4, '0'), 4))
    INTO p FROM schedules s WHERE s.scheduleid = sid;
    RETURN p;
END $$

DROP FUNCTION IF EXISTS g2_newregno $$
CREATE FUNCTION g2_newregno(sid BIGINT, servercode VARCHAR(10)) RETURNS VARCHAR(25) MODIFIES SQL DATA
BEGIN
    DECLARE p VARCHAR(25);
    SET p = REPLACE(g2_regnopart1(sid), '#', IFNULL(servercode, '04'));
    RETURN CONCAT(p, LPAD(g2_next(CONCAT('regno', p)), 4, '0'));
END $$

DELIMITER ;

-- ---------------------------------------------------------------- RegNrlT (Registration > New)
DELIMITER $$

DROP PROCEDURE IF EXISTS sp_getbanks $$
CREATE PROCEDURE sp_getbanks()
BEGIN
    SELECT b.bankname FROM banks b ORDER BY b.bankname;
END $$

-- Makes sure a student profile exists for a SID that so far has only registrations.
DROP PROCEDURE IF EXISTS g2_profilefromreg $$
CREATE PROCEDURE g2_profilefromreg(IN psid VARCHAR(25))
BEGIN
    IF psid IS NOT NULL AND NOT EXISTS (SELECT 1 FROM students s WHERE s.sid = psid) THEN
        INSERT INTO students (sid, firstname, middlename, lastname, ffirstname, fmiddlename, flastname, mfirstname,
            dateofbirth, sex, cmobile, cmail, fmobile, fmail, mmobile, mmail, address1, address2, city, country, state,
            pin, aadhaar, schoolid, prefmobile, prefmobileof, prefmail, prefmailof, updatedon)
        SELECT r.sid, IFNULL(r.sname1, r.candidatename), r.sname2, r.sname3, IFNULL(r.fname1, r.fathername), r.fname2,
            r.fname3, r.mothername, r.dateofbirth, r.sex, r.candidatemobile, r.candidatemailid, r.fathermobile,
            r.fathermailid, r.mothermobile, r.mothermailid, r.address, r.address2, r.city, r.country, r.state, r.pin,
            r.aadhaar, r.schoolid, r.prefmobile, r.prefmobileof, r.prefmailid, r.prefmailof, NOW()
        FROM registration r WHERE r.sid = psid ORDER BY r.regdate DESC LIMIT 1;
    END IF;
END $$

-- The profile of a student found by registration no. (Option 2), enrolment no. (3), SID (4) or RegID (5):
-- cols 0-21 the profile, 22 the RegID (5) or the last registration/enrolment no., 23-28 the RegID's test.
DROP PROCEDURE IF EXISTS SR_P1 $$
CREATE PROCEDURE SR_P1(IN `Option` VARCHAR(10), IN `Input` VARCHAR(120))
BEGIN
    DECLARE vsid VARCHAR(25);
    DECLARE vrid VARCHAR(20);
    IF `Option` = '2' THEN
        SELECT r.sid INTO vsid FROM registration r WHERE r.regno = `Input` LIMIT 1;
    ELSEIF `Option` = '3' THEN
        SELECT IFNULL(e.sid, r.sid) INTO vsid FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
        WHERE e.eno = `Input` LIMIT 1;
    ELSEIF `Option` = '4' THEN
        SET vsid = `Input`;
    ELSEIF `Option` = '5' THEN
        SELECT q.sid, q.regid INTO vsid, vrid FROM regrequests q WHERE q.regid = `Input` LIMIT 1;
    END IF;
    CALL g2_profilefromreg(vsid);
    IF vsid IS NULL OR NOT EXISTS (SELECT 1 FROM students s WHERE s.sid = vsid) THEN
        SELECT CONCAT('INVALID ', CASE `Option` WHEN '2' THEN 'Registration No.' WHEN '3' THEN 'Enrollment No.'
                      WHEN '5' THEN 'RegID' ELSE 'SID' END, ': ', IFNULL(`Input`, '')) AS msg;
    ELSE
        SELECT s.firstname, s.cmobile, s.cmail, s.ffirstname, s.fmobile, s.fmail, s.mfirstname, s.mmobile, s.mmail,
               DATE_FORMAT(s.dateofbirth, '%d%m%Y') AS dob, s.sex, s.address1, s.address2, s.city, s.state, s.country,
               s.pin, s.schoolid, s.sid, s.aadhaar, s.prefmail, s.prefmobile,
               IF(`Option` = '5', q.regid,
                  IFNULL((SELECT e.eno FROM enrollment e WHERE e.sid = s.sid ORDER BY e.enrdate DESC LIMIT 1),
                         (SELECT r.regno FROM registration r WHERE r.sid = s.sid ORDER BY r.regdate DESC LIMIT 1))) AS regnooreno,
               DATE_FORMAT(q.testdate, '%d%m%Y') AS testdate, q.testcentre, q.programcode, q.studycentre,
               CAST(q.testfee AS SIGNED) AS testfee, q.class
        FROM students s LEFT JOIN regrequests q ON q.regid = vrid
        WHERE s.sid = vsid;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SR_P1_ForEMail $$
CREATE PROCEDURE SR_P1_ForEMail(IN EMailID VARCHAR(150))
BEGIN
    SELECT s.sid AS SID, CONCAT_WS(' ', s.firstname, NULLIF(s.middlename, ''), NULLIF(s.lastname, '')) AS Candidatename,
           CONCAT_WS(' ', s.ffirstname, NULLIF(s.flastname, '')) AS fathername,
           DATE_FORMAT(s.dateofbirth, '%d-%m-%Y') AS Dateofbirth
    FROM students s
    WHERE EMailID IN (s.prefmail, s.cmail, s.fmail, s.mmail)
    ORDER BY s.sid;
END $$

DROP PROCEDURE IF EXISTS SR_P1_ForMobile $$
CREATE PROCEDURE SR_P1_ForMobile(IN MobileNo VARCHAR(15))
BEGIN
    SELECT s.sid AS SID, CONCAT_WS(' ', s.firstname, NULLIF(s.middlename, ''), NULLIF(s.lastname, '')) AS Candidatename,
           CONCAT_WS(' ', s.ffirstname, NULLIF(s.flastname, '')) AS fathername,
           DATE_FORMAT(s.dateofbirth, '%d-%m-%Y') AS Dateofbirth
    FROM students s
    WHERE MobileNo IN (s.prefmobile, s.cmobile, s.fmobile, s.mmobile)
    ORDER BY s.sid;
END $$

-- The preferred mobile and e-mail given with an online pre-registration OTP.
DROP PROCEDURE IF EXISTS SR_P2 $$
CREATE PROCEDURE SR_P2(IN PreOTP VARCHAR(20))
BEGIN
    IF EXISTS (SELECT 1 FROM preotp p WHERE p.otp = PreOTP) THEN
        SELECT 'OK' AS status, p.prefmobile, p.prefmail FROM preotp p WHERE p.otp = PreOTP;
    ELSE
        SELECT 'Error: No pre-registration for this OTP.' AS status, '' AS prefmobile, '' AS prefmail;
    END IF;
END $$

-- Creates (Mode 0) or updates (other modes) a student profile; col0 the SID or an error text.
DROP PROCEDURE IF EXISTS SR_P3 $$
CREATE PROCEDURE SR_P3(IN `Mode` VARCHAR(20), IN PreferredMobileNo VARCHAR(20), IN PreferredEMailID VARCHAR(150),
    IN DateOfBirth VARCHAR(20), IN Sex VARCHAR(20), IN FirstName VARCHAR(150), IN MiddleName VARCHAR(150),
    IN LastName VARCHAR(150), IN FatherFirstName VARCHAR(150), IN FatherMiddleName VARCHAR(150),
    IN FatherLastName VARCHAR(150), IN MotherFirstName VARCHAR(150), IN MotherMiddleName VARCHAR(150),
    IN MotherLastName VARCHAR(150), IN CandidateMobileNo1 VARCHAR(150), IN CandidateEmailID1 VARCHAR(150),
    IN FatherMobileNo1 VARCHAR(150), IN FatherEmailID1 VARCHAR(150), IN MotherMobileNo1 VARCHAR(150),
    IN MotherEmailID1 VARCHAR(150), IN CRaddress1 VARCHAR(150), IN CRaddress2 VARCHAR(150), IN CRcity VARCHAR(150),
    IN CRcountry VARCHAR(150), IN CRstate VARCHAR(150), IN CRpin VARCHAR(150), IN Aadhar VARCHAR(150),
    IN SchoolId VARCHAR(150), IN AYStartedin VARCHAR(150), IN PreOTP VARCHAR(150), IN MobileNoPreferedFor VARCHAR(150),
    IN EMailIDPreferedFor VARCHAR(150), IN SID VARCHAR(20))
BEGIN
    DECLARE vsid VARCHAR(25);
    DECLARE other VARCHAR(25);
    IF IFNULL(`Mode`, '0') = '0' OR IFNULL(SID, '') = '' THEN
        SET vsid = CAST(g2_next('sid') AS CHAR);
    ELSE
        SET vsid = SID;
        CALL g2_profilefromreg(vsid);
    END IF;
    IF IFNULL(Aadhar, '') <> '' THEN
        SELECT s.sid INTO other FROM students s WHERE s.aadhaar = Aadhar AND s.sid <> vsid LIMIT 1;
    END IF;
    IF other IS NOT NULL THEN
        SELECT CONCAT('Aadhar number already belongs to SID ', other) AS sid;
    ELSEIF IFNULL(FirstName, '') = '' OR IFNULL(PreferredMobileNo, '') = '' THEN
        SELECT 'Error: Candidate first name and preferred mobile are required.' AS sid;
    ELSE
        INSERT INTO students (sid) VALUES (vsid) ON DUPLICATE KEY UPDATE sid = sid;
        UPDATE students s SET s.firstname = FirstName, s.middlename = MiddleName, s.lastname = LastName,
            s.ffirstname = FatherFirstName, s.fmiddlename = FatherMiddleName, s.flastname = FatherLastName,
            s.mfirstname = MotherFirstName, s.mmiddlename = MotherMiddleName, s.mlastname = MotherLastName,
            s.dateofbirth = CAST(DateOfBirth AS DATE), s.sex = Sex, s.cmobile = CandidateMobileNo1,
            s.cmail = CandidateEmailID1, s.fmobile = FatherMobileNo1, s.fmail = FatherEmailID1,
            s.mmobile = MotherMobileNo1, s.mmail = MotherEmailID1, s.address1 = CRaddress1, s.address2 = CRaddress2,
            s.city = CRcity, s.country = CRcountry, s.state = CRstate, s.pin = CRpin,
            s.aadhaar = IFNULL(NULLIF(Aadhar, ''), s.aadhaar), s.schoolid = SchoolId,
            s.aystartedin = IFNULL(s.aystartedin, AYStartedin), s.prefmobile = PreferredMobileNo,
            s.prefmobileof = MobileNoPreferedFor, s.prefmail = PreferredEMailID, s.prefmailof = EMailIDPreferedFor,
            s.updatedon = NOW()
        WHERE s.sid = vsid;
        SELECT vsid AS sid;
    END IF;
END $$

-- The schedule of a program at a test centre on a date ('' when none).
DROP FUNCTION IF EXISTS g2_schedule $$
CREATE FUNCTION g2_schedule(pc VARCHAR(25), tc VARCHAR(100), td DATE) RETURNS BIGINT READS SQL DATA
BEGIN
    DECLARE v BIGINT;
    SELECT s.scheduleid INTO v FROM schedules s
    WHERE s.programcode = pc AND s.testcentrecode = tc AND s.testdate = td LIMIT 1;
    RETURN v;
END $$

-- col0: 1 no open schedule for the class/program/centre/date, 3 the class is not eligible, 0 eligible.
DROP PROCEDURE IF EXISTS SR_checkeligibility $$
CREATE PROCEDURE SR_checkeligibility(IN class VARCHAR(20), IN PgmCode VARCHAR(20), IN TestCentre VARCHAR(20),
    IN TestDate VARCHAR(20), IN ay VARCHAR(20))
BEGIN
    DECLARE sch BIGINT;
    DECLARE pclass VARCHAR(10);
    SET sch = g2_schedule(PgmCode, TestCentre, CAST(TestDate AS DATE));
    SELECT p.class INTO pclass FROM programs p WHERE p.programcode = PgmCode;
    IF sch IS NULL OR EXISTS (SELECT 1 FROM schedules s WHERE s.scheduleid = sch AND IFNULL(s.stopsovereign, 0) = 1) THEN
        SELECT 1 AS ec;
    ELSEIF IFNULL(pclass, '') <> '' AND CAST(pclass AS UNSIGNED) <> CAST(class AS UNSIGNED) THEN
        SELECT 3 AS ec;
    ELSE
        SELECT 0 AS ec;
    END IF;
END $$

-- A registration request (RegID) for the SID's test; col0 the RegID ("NA" when already registered for the
-- test) or an error, col1 the test fee.
DROP PROCEDURE IF EXISTS SR_P4 $$
CREATE PROCEDURE SR_P4(IN sflag VARCHAR(20), IN cDate VARCHAR(20), IN Username VARCHAR(20), IN SID VARCHAR(20),
    IN Testdate VARCHAR(20), IN programcode VARCHAR(20), IN studycentre VARCHAR(20), IN regcentre VARCHAR(20),
    IN Coupon VARCHAR(20), IN testcentre VARCHAR(20), IN Class VARCHAR(20), IN RegNoOrEno VARCHAR(30),
    IN Remarks VARCHAR(150))
BEGIN
    DECLARE sch BIGINT;
    DECLARE fee INT;
    DECLARE disc DECIMAL(12,2) DEFAULT 0;
    DECLARE rid VARCHAR(20);
    SET sch = g2_schedule(programcode, testcentre, CAST(Testdate AS DATE));
    IF sch IS NULL THEN
        SELECT 'Error: No test schedule for this program, test centre and date.' AS regid, '' AS testfee;
    ELSEIF NOT EXISTS (SELECT 1 FROM students s WHERE s.sid = SID) THEN
        SELECT 'Error: SID not found.' AS regid, '' AS testfee;
    ELSEIF EXISTS (SELECT 1 FROM registration r WHERE r.sid = SID AND r.scheduleid = sch AND IFNULL(r.status, '') <> 'Cancelled') THEN
        SELECT 'NA' AS regid, '' AS testfee;
    ELSE
        SET fee = g2_testfee(sch);
        IF IFNULL(Coupon, '') <> '' THEN
            SELECT IFNULL(c.Discount, 0) INTO disc FROM RCoupon c
            WHERE c.CouponCode = Coupon AND IFNULL(c.Status, 'Valid') = 'Valid' AND (c.ValidTill IS NULL OR c.ValidTill >= CURDATE());
            SET fee = GREATEST(fee - disc, 0);
        END IF;
        SET rid = CAST(g2_next('regid') AS CHAR);
        INSERT INTO regrequests (regid, sid, sflag, class, programcode, studycentre, regcentre, testcentre, testdate,
            cdate, coupon, testfee, regnooreno, remarks, createdon)
        VALUES (rid, SID, sflag, Class, programcode, studycentre, regcentre, testcentre, CAST(Testdate AS DATE),
            CAST(cDate AS DATE), Coupon, fee, RegNoOrEno, Remarks, NOW());
        SELECT rid AS regid, CAST(fee AS CHAR) AS testfee;
    END IF;
END $$

-- An unused Paytm payment of the amount from one of the mobiles: col0 its id or "NA".
DROP PROCEDURE IF EXISTS SR_P4_Paytm $$
CREATE PROCEDURE SR_P4_Paytm(IN MobileNo VARCHAR(120), IN TxnAmount VARCHAR(50))
BEGIN
    SELECT IFNULL((SELECT o.orderid FROM onlinepayments o
                   WHERE o.kind = 'Paytm' AND o.usedfor IS NULL AND o.amount = CAST(TxnAmount AS DECIMAL(12,2))
                     AND FIND_IN_SET(o.mobile, REPLACE(REPLACE(MobileNo, ' ', ''), '''', '')) > 0
                   ORDER BY o.orderid LIMIT 1), 'NA') AS txnid;
END $$

DROP PROCEDURE IF EXISTS sp_SR_CheckPayTM $$
CREATE PROCEDURE sp_SR_CheckPayTM(IN Mob1 VARCHAR(120), IN Mob2 VARCHAR(120), IN Mob3 VARCHAR(120), IN Mob4 VARCHAR(120),
    IN walletTxnId_Or_OrderID VARCHAR(120), IN RegID VARCHAR(120), IN TestFee VARCHAR(120))
BEGIN
    IF EXISTS (SELECT 1 FROM onlinepayments o WHERE o.kind = 'Paytm' AND o.orderid = walletTxnId_Or_OrderID
               AND o.usedfor IS NULL AND o.amount = CAST(TestFee AS DECIMAL(12,2)) AND o.mobile IN (Mob1, Mob2, Mob3, Mob4)) THEN
        UPDATE onlinepayments o SET o.usedfor = RegID, o.usedon = NOW() WHERE o.orderid = walletTxnId_Or_OrderID;
        SELECT 'Success' AS status;
    ELSE
        SELECT 'Failed' AS status;
    END IF;
END $$

-- Pays and numbers a RegID: the registration row with its number (col1) and invoice (col2).
DROP PROCEDURE IF EXISTS SR_P5 $$
CREATE PROCEDURE SR_P5(IN Regid VARCHAR(20), IN regcentre VARCHAR(20), IN paymentmethod VARCHAR(20),
    IN TestFee VARCHAR(20), IN Insdated VARCHAR(20), IN Bank VARCHAR(20), IN InsNo VARCHAR(20), IN Regby VARCHAR(20))
BEGIN
    DECLARE sch BIGINT;
    DECLARE rno VARCHAR(25);
    DECLARE inv VARCHAR(30);
    DECLARE pmode VARCHAR(20);
    SELECT g2_schedule(q.programcode, q.testcentre, q.testdate) INTO sch FROM regrequests q WHERE q.regid = Regid;
    IF NOT EXISTS (SELECT 1 FROM regrequests q WHERE q.regid = Regid) THEN
        SELECT 'Error: RegID not found.' AS status, '' AS regno, '' AS invoiceno;
    ELSEIF EXISTS (SELECT 1 FROM regrequests q WHERE q.regid = Regid AND q.regno IS NOT NULL) THEN
        SELECT 'Success' AS status, q.regno, r.billno FROM regrequests q JOIN registration r ON r.regno = q.regno
        WHERE q.regid = Regid;
    ELSEIF sch IS NULL THEN
        SELECT 'Error: The test schedule of this RegID no longer exists.' AS status, '' AS regno, '' AS invoiceno;
    ELSE
        SET pmode = CASE paymentmethod WHEN '8' THEN 'Cash' WHEN '9' THEN 'Paytm' WHEN '7' THEN 'NEFT'
            WHEN '10' THEN 'Wallet' WHEN '11' THEN 'DD' WHEN '12' THEN 'Coupon' ELSE IFNULL(paymentmethod, 'Cash') END;
        SET rno = g2_newregno(sch, '04');
        SET inv = CONCAT(IFNULL(regcentre, ''), '/', DATE_FORMAT(CURDATE(), '%Y'), '/', LPAD(g2_next('invoice'), 6, '0'));
        INSERT INTO registration (regno, sid, candidatename, sname1, sname2, sname3, fname1, fname2, fname3, fathername,
            mothername, dateofbirth, sex, currentclass, ay, candidatemobile, candidatemailid, fathermobile, fathermailid,
            mothermobile, mothermailid, prefmobile, prefmobileof, prefmailid, prefmailof, address, address2, city, state,
            pin, country, aadhaar, schoolid, regcentre, studycentre, testcentre, testdate, regdate, programcode, testname,
            scheduleid, regid, status, regby, paymode, testfee, amount, billno, drawnfrom, insno, insdate)
        SELECT rno, s.sid, CONCAT_WS(' ', s.firstname, NULLIF(s.middlename, ''), NULLIF(s.lastname, '')), s.firstname,
            s.middlename, s.lastname, s.ffirstname, s.fmiddlename, s.flastname,
            CONCAT_WS(' ', s.ffirstname, NULLIF(s.fmiddlename, ''), NULLIF(s.flastname, '')),
            CONCAT_WS(' ', s.mfirstname, NULLIF(s.mmiddlename, ''), NULLIF(s.mlastname, '')), s.dateofbirth, s.sex, q.class,
            s.aystartedin, s.cmobile, s.cmail, s.fmobile, s.fmail, s.mmobile, s.mmail, s.prefmobile, s.prefmobileof,
            s.prefmail, s.prefmailof, s.address1, s.address2, s.city, s.state, s.pin, s.country, s.aadhaar, s.schoolid,
            IFNULL(regcentre, q.regcentre), q.studycentre, q.testcentre, q.testdate, IFNULL(q.cdate, NOW()), q.programcode,
            (SELECT x.testname FROM schedules x WHERE x.scheduleid = sch), sch, q.regid, 'Registered', Regby, pmode,
            q.testfee, CAST(IFNULL(NULLIF(TestFee, ''), q.testfee) AS DECIMAL(12,2)), inv, Bank, InsNo, Insdated
        FROM regrequests q JOIN students s ON s.sid = q.sid WHERE q.regid = Regid;
        UPDATE regrequests q SET q.regno = rno WHERE q.regid = Regid;
        SELECT 'Success' AS status, rno AS regno, inv AS invoiceno;
    END IF;
END $$

-- The hall ticket of a registration is issued (RegNrlT "Print"): col0 "Success" or an error.
DROP PROCEDURE IF EXISTS SR_P6 $$
CREATE PROCEDURE SR_P6(IN rno VARCHAR(20), IN invoiceno VARCHAR(20), IN CurrentClass VARCHAR(20), IN CYear VARCHAR(20),
    IN RegID VARCHAR(20))
BEGIN
    DECLARE vr VARCHAR(25);
    SELECT r.regno INTO vr FROM registration r
    WHERE (IFNULL(rno, '') <> '' AND r.regno = rno) OR (IFNULL(rno, '') = '' AND r.regid = RegID) LIMIT 1;
    IF vr IS NULL THEN
        SELECT 'Error: Registration not found.' AS status;
    ELSE
        UPDATE registration r SET r.hallticket = NOW(), r.currentclass = IFNULL(NULLIF(CurrentClass, ''), r.currentclass),
            r.ay = IFNULL(NULLIF(CYear, ''), r.ay) WHERE r.regno = vr;
        SELECT 'Success' AS status;
    END IF;
END $$

-- Reprint: col0 "2" when the registration has no hall ticket to print.
DROP PROCEDURE IF EXISTS SR_P6_Reprint $$
CREATE PROCEDURE SR_P6_Reprint(IN RNo VARCHAR(120))
BEGIN
    SELECT IF(EXISTS (SELECT 1 FROM registration r WHERE r.regno = RNo AND IFNULL(r.status, '') <> 'Cancelled'), '1', '2') AS status;
END $$

-- E-mails the hall ticket (queued for the mail sender): col0 "NA" when there is no mail id, else a message.
DROP PROCEDURE IF EXISTS SR_P7 $$
CREATE PROCEDURE SR_P7(IN rno VARCHAR(20), IN invoiceno VARCHAR(20), IN CurrentClass VARCHAR(20), IN CYear VARCHAR(20),
    IN RegID VARCHAR(20))
BEGIN
    DECLARE vr VARCHAR(25);
    DECLARE mail VARCHAR(250);
    SELECT r.regno, COALESCE(NULLIF(r.prefmailid, ''), NULLIF(r.candidatemailid, ''), NULLIF(r.fathermailid, ''))
    INTO vr, mail FROM registration r
    WHERE (IFNULL(rno, '') <> '' AND r.regno = rno) OR (IFNULL(rno, '') = '' AND r.regid = RegID) LIMIT 1;
    IF vr IS NULL THEN
        SELECT 'ERROR' AS status;
    ELSEIF mail IS NULL THEN
        SELECT 'NA' AS status;
    ELSE
        INSERT INTO emailqueue (regno, strno, wac, sendto, type, createdon) VALUES (vr, invoiceno, RegID, mail, 'H', NOW());
        SELECT CONCAT('Hall ticket mailed to ', mail) AS status;
    END IF;
END $$

-- A wallet for a payment. Registration (RegNrl, RegNrlT): col0 balance, col1 whose, col2 the fee to charge (its
-- special fee, else the amount asked), col3 its mode (CASH wallets are paid as cash). Enrollment (feecalc5):
-- 0 id, 2 whose, 4 mode, 5 ins. no, 6 ins. date, 7 bank, 8 amount, 9 balance, 11 valid till, 12 usable for,
-- 13 category, 14 centre, 15 reference, 16 special fee.
DROP PROCEDURE IF EXISTS sp_getwalletN $$
CREATE PROCEDURE sp_getwalletN(IN wcode BIGINT, IN amt BIGINT, IN trantype VARCHAR(50), IN `user` VARCHAR(50),
    IN rno VARCHAR(50), IN tdate VARCHAR(10), IN Infavour VARCHAR(250), IN duedate VARCHAR(25))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM wallet w WHERE w.walletid = wcode) THEN
        SELECT CONCAT('Error: no wallet ', IFNULL(wcode, '')) AS msg;
    ELSEIF IFNULL(trantype, '') = 'Registration' THEN
        SELECT IFNULL(w.balance, 0) AS balance, w.who, IFNULL(NULLIF(w.splfee, 0), amt) AS fee,
               UPPER(IFNULL(w.mode, 'WALLET')) AS wallmode
        FROM wallet w WHERE w.walletid = wcode;
    ELSE
        SELECT w.walletid, amt AS amt, w.who, trantype AS trantype, w.mode, w.insno, DATE_FORMAT(w.insdate, '%d-%m-%Y') AS insdate,
               w.drawn, w.amount, IFNULL(w.balance, 0) AS balance, rno AS rno, DATE_FORMAT(w.validtill, '%d-%m-%Y') AS validtill,
               w.usedfor, w.category, w.centre, w.refno, IFNULL(w.splfee, 0) AS splfee
        FROM wallet w WHERE w.walletid = wcode;
    END IF;
END $$

DELIMITER ;

-- ---------------------------------------------------------------- RegNrl (Registration - Normal)
DELIMITER $$

-- The schedule of a program at a test centre on a date: col0 id, col1 test name, col2 closed for the centres,
-- col3 closed (the date has passed). The back-dated form lets a past date through.
DROP PROCEDURE IF EXISTS sp_getscheduleyn1 $$
CREATE PROCEDURE sp_getscheduleyn1(IN programcode VARCHAR(10), IN testcentrecode VARCHAR(10), IN testdate VARCHAR(10))
BEGIN
    SELECT s.scheduleid, s.testname, IF(IFNULL(s.stopsovereign, 0) = 1, 'True', 'False') AS closed,
           IF(s.testdate < CURDATE(), 'True', 'False') AS passed
    FROM schedules s
    WHERE s.programcode = programcode AND s.testcentrecode = testcentrecode AND s.testdate = CAST(testdate AS DATE);
END $$

DROP PROCEDURE IF EXISTS sp_getbdscheduleyn1 $$
CREATE PROCEDURE sp_getbdscheduleyn1(IN programcode VARCHAR(10), IN testcentrecode VARCHAR(10), IN testdate VARCHAR(10))
BEGIN
    SELECT s.scheduleid, s.testname, IF(IFNULL(s.stopsovereign, 0) = 1, 'True', 'False') AS closed, 'False' AS passed
    FROM schedules s
    WHERE s.programcode = programcode AND s.testcentrecode = testcentrecode AND s.testdate = CAST(testdate AS DATE);
END $$

DROP PROCEDURE IF EXISTS sp_gettestfee $$
CREATE PROCEDURE sp_gettestfee(IN scheduleid BIGINT, IN sflag VARCHAR(10), IN centre VARCHAR(10))
BEGIN
    IF EXISTS (SELECT 1 FROM schedules s WHERE s.scheduleid = scheduleid) THEN
        SELECT g2_testfee(scheduleid) AS testfee;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_getbdtestfee $$
CREATE PROCEDURE sp_getbdtestfee(IN scheduleid BIGINT, IN sflag VARCHAR(10), IN cdate VARCHAR(10))
BEGIN
    IF EXISTS (SELECT 1 FROM schedules s WHERE s.scheduleid = scheduleid) THEN
        SELECT g2_testfee(scheduleid) AS testfee;
    END IF;
END $$

-- "Not Eligible" when the class is not the class of the schedule's program.
DROP PROCEDURE IF EXISTS sp_checkeligibilityN $$
CREATE PROCEDURE sp_checkeligibilityN(IN schid BIGINT, IN class INT, IN ay INT)
BEGIN
    SELECT IF(EXISTS (SELECT 1 FROM schedules s JOIN programs p ON p.programcode = s.programcode
                      WHERE s.scheduleid = schid AND IFNULL(p.class, '') <> '' AND CAST(p.class AS UNSIGNED) <> class),
              'Not Eligible', 'Eligible') AS eligible;
END $$

-- The registration number: part 1 ("#" for the server code) and the running number of that part.
DROP PROCEDURE IF EXISTS sp_getregnopart1 $$
CREATE PROCEDURE sp_getregnopart1(IN scheduleid BIGINT)
BEGIN
    IF EXISTS (SELECT 1 FROM schedules s WHERE s.scheduleid = scheduleid) THEN
        SELECT g2_regnopart1(scheduleid) AS part1;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_createregno $$
CREATE PROCEDURE sp_createregno(IN scheduleid BIGINT, IN servercode VARCHAR(10))
BEGIN
    SELECT g2_next(CONCAT('regno', REPLACE(g2_regnopart1(scheduleid), '#', IFNULL(servercode, '04')))) AS runno;
END $$

-- The bill (invoice) number of a registration: GST number / year / running number.
DROP PROCEDURE IF EXISTS sp_createbno $$
CREATE PROCEDURE sp_createbno(IN stregno VARCHAR(50), IN fy VARCHAR(10))
BEGIN
    SELECT CONCAT(RIGHT(IFNULL(stregno, ''), 4), '/', IFNULL(fy, ''), '/',
                  LPAD(g2_next(CONCAT('bill', IFNULL(stregno, ''), IFNULL(fy, ''))), 6, '0')) AS billno;
END $$

DROP PROCEDURE IF EXISTS sp_insertadhaar $$
CREATE PROCEDURE sp_insertadhaar(IN adhaarno VARCHAR(20), IN regno VARCHAR(20))
BEGIN
    INSERT INTO registration (regno, aadhaar) VALUES (regno, adhaarno) ON DUPLICATE KEY UPDATE aadhaar = adhaarno;
    SELECT 'Success' AS status;
END $$

-- The test and fee of a registration (the row is made by whichever part comes first).
DROP PROCEDURE IF EXISTS sp_insertpart1 $$
CREATE PROCEDURE sp_insertpart1(IN regno VARCHAR(20), IN scheduleid BIGINT, IN studycentre VARCHAR(10), IN class VARCHAR(2),
    IN ay VARCHAR(4), IN regcentre VARCHAR(2), IN regby VARCHAR(20), IN formno VARCHAR(20), IN testfee INT, IN amount INT,
    IN `mode` VARCHAR(10), IN billno VARCHAR(20))
BEGIN
    INSERT INTO registration (regno) VALUES (regno) ON DUPLICATE KEY UPDATE regno = regno;
    UPDATE registration r LEFT JOIN schedules s ON s.scheduleid = scheduleid
    SET r.scheduleid = scheduleid, r.studycentre = studycentre, r.currentclass = class, r.ay = ay,
        r.regcentre = regcentre, r.regby = regby, r.formno = formno, r.testfee = testfee, r.amount = amount,
        r.paymode = `mode`, r.billno = billno, r.regdate = IFNULL(r.regdate, NOW()), r.status = 'Registered',
        r.programcode = s.programcode, r.testcentre = s.testcentrecode, r.testdate = s.testdate, r.testname = s.testname
    WHERE r.regno = regno;
    SELECT 'Success' AS status;
END $$

-- The payment instrument of a registration.
DROP PROCEDURE IF EXISTS sp_insertpart8 $$
CREATE PROCEDURE sp_insertpart8(IN regno VARCHAR(20), IN rc VARCHAR(10), IN drawn VARCHAR(100), IN insno VARCHAR(50),
    IN insdate VARCHAR(10), IN appno VARCHAR(10), IN remark VARCHAR(150), IN field5 VARCHAR(50), IN tregno VARCHAR(10))
BEGIN
    INSERT INTO registration (regno) VALUES (regno) ON DUPLICATE KEY UPDATE regno = regno;
    UPDATE registration r SET r.regcentre = IFNULL(r.regcentre, rc), r.drawnfrom = drawn, r.insno = insno,
        r.insdate = insdate, r.appno = appno, r.remark = remark
    WHERE r.regno = regno;
    SELECT 'Success' AS status;
END $$

DROP PROCEDURE IF EXISTS sp_updatewalletused $$
CREATE PROCEDURE sp_updatewalletused(IN wcode VARCHAR(50), IN amt BIGINT, IN code VARCHAR(30), IN `user` VARCHAR(30))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM wallet w WHERE w.walletid = wcode AND w.balance >= amt) THEN
        SELECT 'Error: Insufficient wallet balance.' AS status;
    ELSE
        UPDATE wallet w SET w.balance = w.balance - amt WHERE w.walletid = wcode;
        INSERT INTO walletused (wcode, amt, code, usedby, usedon) VALUES (wcode, amt, code, `user`, NOW());
        SELECT 'Success' AS status;
    END IF;
END $$

-- Online payments (Paytm order ids / NEFT UTRs, comma separated): their total must cover the amount.
DROP PROCEDURE IF EXISTS g2_onlinecheck $$
CREATE PROCEDURE g2_onlinecheck(IN k VARCHAR(10), IN orderid VARCHAR(2000), IN reqamt INT)
BEGIN
    DECLARE total BIGINT;
    SELECT SUM(o.amount) INTO total FROM onlinepayments o
    WHERE o.kind = k AND o.usedfor IS NULL AND FIND_IN_SET(o.orderid, REPLACE(orderid, ' ', '')) > 0;
    IF total IS NULL THEN
        SELECT CONCAT('No Valid ', k, ' payment found.') AS status;
    ELSEIF total < reqamt THEN
        SELECT CONCAT('In Sufficient amount: ', total) AS status;
    ELSE
        SELECT CAST(total AS CHAR) AS status;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_getPaytmamount $$
CREATE PROCEDURE sp_getPaytmamount(IN orderid VARCHAR(2000), IN reqamt INT)
BEGIN
    CALL g2_onlinecheck('Paytm', orderid, reqamt);
END $$

DROP PROCEDURE IF EXISTS sp_getNEFTamount $$
CREATE PROCEDURE sp_getNEFTamount(IN orderid VARCHAR(2000), IN reqamt INT)
BEGIN
    CALL g2_onlinecheck('NEFT', orderid, reqamt);
END $$

DROP PROCEDURE IF EXISTS sp_updatePaytmid $$
CREATE PROCEDURE sp_updatePaytmid(IN orderid VARCHAR(2000), IN reqamt INT, IN regno VARCHAR(20), IN `user` VARCHAR(100))
BEGIN
    UPDATE onlinepayments o SET o.usedfor = regno, o.usedby = `user`, o.usedon = NOW()
    WHERE o.kind = 'Paytm' AND o.usedfor IS NULL AND FIND_IN_SET(o.orderid, REPLACE(orderid, ' ', '')) > 0;
    SELECT 'Success' AS status;
END $$

DROP PROCEDURE IF EXISTS sp_updateNEFTid $$
CREATE PROCEDURE sp_updateNEFTid(IN orderid VARCHAR(2000), IN reqamt INT, IN regno VARCHAR(20), IN `user` VARCHAR(100))
BEGIN
    UPDATE onlinepayments o SET o.usedfor = regno, o.usedby = `user`, o.usedon = NOW()
    WHERE o.kind = 'NEFT' AND o.usedfor IS NULL AND FIND_IN_SET(o.orderid, REPLACE(orderid, ' ', '')) > 0;
    SELECT 'Success' AS status;
END $$

-- A card payment request: col0 its id.
DROP PROCEDURE IF EXISTS sp_insertregurl $$
CREATE PROCEDURE sp_insertregurl(IN mobno BIGINT, IN amt BIGINT)
BEGIN
    INSERT INTO regurls (mobno, amt, createdon) VALUES (mobno, amt, NOW());
    SELECT LAST_INSERT_ID() AS id;
END $$

DROP PROCEDURE IF EXISTS sp_insertpart2Q $$
CREATE PROCEDURE sp_insertpart2Q(IN regno VARCHAR(20), IN fathername VARCHAR(100), IN fathermobile VARCHAR(20),
    IN fathermail VARCHAR(250))
BEGIN
    INSERT INTO registration (regno) VALUES (regno) ON DUPLICATE KEY UPDATE regno = regno;
    UPDATE registration r SET r.fathername = IFNULL(NULLIF(fathername, ''), r.fathername), r.fathermobile = fathermobile,
        r.fathermailid = fathermail WHERE r.regno = regno;
    SELECT 'Success' AS status;
END $$

DROP PROCEDURE IF EXISTS sp_insertpart3Q1 $$
CREATE PROCEDURE sp_insertpart3Q1(IN regno VARCHAR(20), IN mothermobile VARCHAR(20), IN mothermail VARCHAR(250),
    IN mothername VARCHAR(250))
BEGIN
    INSERT INTO registration (regno) VALUES (regno) ON DUPLICATE KEY UPDATE regno = regno;
    UPDATE registration r SET r.mothername = mothername, r.mothermobile = mothermobile, r.mothermailid = mothermail
    WHERE r.regno = regno;
    SELECT 'Success' AS status;
END $$

DROP PROCEDURE IF EXISTS sp_insertpart4 $$
CREATE PROCEDURE sp_insertpart4(IN regno VARCHAR(20), IN cfname VARCHAR(150), IN cmname VARCHAR(50), IN clname VARCHAR(150),
    IN ffname VARCHAR(150), IN fmname VARCHAR(50), IN flname VARCHAR(150), IN dob VARCHAR(10), IN sex BIT,
    IN nationality VARCHAR(20), IN sid VARCHAR(50), IN cat VARCHAR(50), IN previous BIT, IN pregnos VARCHAR(250),
    IN enrolled BIT, IN enos VARCHAR(250), IN percent VARCHAR(50))
BEGIN
    INSERT INTO registration (regno) VALUES (regno) ON DUPLICATE KEY UPDATE regno = regno;
    UPDATE registration r SET r.sname1 = cfname, r.sname2 = cmname, r.sname3 = clname,
        r.candidatename = CONCAT_WS(' ', cfname, NULLIF(cmname, ''), NULLIF(clname, '')),
        r.fname1 = ffname, r.fname2 = fmname, r.fname3 = flname,
        r.fathername = CONCAT_WS(' ', ffname, NULLIF(fmname, ''), NULLIF(flname, '')),
        r.dateofbirth = COALESCE(STR_TO_DATE(dob, '%Y-%m-%d'), STR_TO_DATE(dob, '%d%m%Y'), STR_TO_DATE(dob, '%d-%m-%Y')),
        r.sex = IF(sex = 1, 'Male', 'Female'), r.nationality = nationality, r.sid = sid, r.category = cat,
        r.previous = previous, r.pregnos = pregnos, r.enrolled = enrolled, r.enos = enos, r.percent = percent
    WHERE r.regno = regno;
    SELECT 'Success' AS status;
END $$

DROP PROCEDURE IF EXISTS sp_insertpart5Q1 $$
CREATE PROCEDURE sp_insertpart5Q1(IN regno VARCHAR(20), IN cmobile VARCHAR(20), IN cmail VARCHAR(250), IN ma1 VARCHAR(500),
    IN ma2 VARCHAR(500), IN mcity VARCHAR(500), IN mstate VARCHAR(500), IN mpin VARCHAR(6), IN mcountry VARCHAR(500))
BEGIN
    INSERT INTO registration (regno) VALUES (regno) ON DUPLICATE KEY UPDATE regno = regno;
    UPDATE registration r SET r.candidatemobile = cmobile, r.candidatemailid = cmail, r.address = ma1, r.address2 = ma2,
        r.city = mcity, r.state = mstate, r.pin = mpin, r.country = mcountry
    WHERE r.regno = regno;
    SELECT 'Success' AS status;
END $$

DROP PROCEDURE IF EXISTS sp_insertpart7Q $$
CREATE PROCEDURE sp_insertpart7Q(IN regno VARCHAR(20), IN schid VARCHAR(50))
BEGIN
    INSERT INTO registration (regno) VALUES (regno) ON DUPLICATE KEY UPDATE regno = regno;
    UPDATE registration r SET r.schoolid = schid WHERE r.regno = regno;
    SELECT 'Success' AS status;
END $$

DROP PROCEDURE IF EXISTS sp_insertpart11 $$
CREATE PROCEDURE sp_insertpart11(IN regno VARCHAR(20), IN pmobile VARCHAR(20), IN pmobileof VARCHAR(50),
    IN pmail VARCHAR(250), IN pmailof VARCHAR(50))
BEGIN
    INSERT INTO registration (regno) VALUES (regno) ON DUPLICATE KEY UPDATE regno = regno;
    UPDATE registration r SET r.prefmobile = pmobile, r.prefmobileof = pmobileof, r.prefmailid = pmail,
        r.prefmailof = pmailof WHERE r.regno = regno;
    SELECT 'Success' AS status;
END $$

-- The registration is complete: its student's profile is kept up to date from it.
DROP PROCEDURE IF EXISTS sp_fillregistration $$
CREATE PROCEDURE sp_fillregistration(IN rno VARCHAR(20))
BEGIN
    DECLARE vsid VARCHAR(25);
    SELECT r.sid INTO vsid FROM registration r WHERE r.regno = rno;
    IF NOT EXISTS (SELECT 1 FROM registration r WHERE r.regno = rno AND r.scheduleid IS NOT NULL AND r.candidatename IS NOT NULL) THEN
        SELECT 'Error: the registration is incomplete.' AS status;
    ELSE
        IF IFNULL(vsid, '') <> '' THEN
            DELETE FROM students WHERE sid = vsid;
            CALL g2_profilefromreg(vsid);
        END IF;
        SELECT 'Success' AS status;
    END IF;
END $$

-- Online account of a SID: 1 none, 2 one account, 3 several SIDs share its user name.
DROP PROCEDURE IF EXISTS sp_getonlineacdet $$
CREATE PROCEDURE sp_getonlineacdet(IN sid VARCHAR(20))
BEGIN
    DECLARE n INT DEFAULT 0;
    DECLARE u VARCHAR(50);
    IF EXISTS (SELECT 1 FROM information_schema.tables t WHERE t.table_schema = DATABASE() AND t.table_name = 'onlineusers') THEN
        SELECT o.username INTO u FROM onlineusers o WHERE o.sid = sid LIMIT 1;
        IF u IS NOT NULL THEN
            SELECT COUNT(*) INTO n FROM onlineusers o WHERE o.username = u;
        END IF;
    END IF;
    SELECT CASE WHEN u IS NULL THEN '1' WHEN n > 1 THEN '3' ELSE '2' END AS status;
END $$

DROP PROCEDURE IF EXISTS sp_insertemails $$
CREATE PROCEDURE sp_insertemails(IN regno VARCHAR(20), IN strno VARCHAR(50), IN wac VARCHAR(100), IN sendto VARCHAR(500),
    IN type VARCHAR(500))
BEGIN
    INSERT INTO emailqueue (regno, strno, wac, sendto, type, createdon) VALUES (regno, strno, wac, sendto, type, NOW());
END $$

-- An earlier registration / enrolment of a student: RegNrl reads it by position (0 name, 1 father's first name,
-- 3 SID, 4-15 contacts and address, 18 CRP/NCRP), escreen1 (sovereign_g1.sql's first form) by column name.
DROP PROCEDURE IF EXISTS g2_studentrow $$
CREATE PROCEDURE g2_studentrow(IN rno VARCHAR(25), IN crp VARCHAR(10), IN eno VARCHAR(25))
BEGIN
    SELECT r.candidatename, IFNULL(r.fname1, r.fathername) AS ffirstname, DATE_FORMAT(r.dateofbirth, '%d%m%Y') AS dateofbirth,
           IFNULL((SELECT e.sid FROM enrollment e WHERE e.eno = eno), r.sid) AS studid, r.candidatemobile,
           r.candidatemailid, r.fathermobile, r.fathermailid AS fathermail, r.mothermobile, r.mothermailid AS mothermail,
           r.mothername, r.address AS mailingaddress1, r.address2 AS mailingaddress2, r.city AS mailingcity, r.state,
           r.pin AS mailingpin, r.country, r.schoolid, crp AS crp, r.fathername, r.sex, r.currentclass AS class, r.regno
    FROM registration r WHERE r.regno = rno;
END $$

DROP PROCEDURE IF EXISTS sp_getregdetails $$
CREATE PROCEDURE sp_getregdetails(IN regno VARCHAR(25))
BEGIN
    CALL g2_studentrow(regno, 'NCRP', NULL);
END $$

DROP PROCEDURE IF EXISTS sp_getenodetails $$
CREATE PROCEDURE sp_getenodetails(IN eno VARCHAR(25))
BEGIN
    DECLARE rno VARCHAR(25);
    DECLARE st VARCHAR(50);
    SELECT e.regno, e.status INTO rno, st FROM enrollment e WHERE e.eno = eno;
    CALL g2_studentrow(rno, IF(IFNULL(st, '') LIKE '%cancel%', 'NCRP', 'CRP'), eno);
END $$

DELIMITER ;

-- ---------------------------------------------------------------- follow-ups, search, counts, m-registration, cancel
CREATE TABLE IF NOT EXISTS payments (insid VARCHAR(250) NULL);
ALTER TABLE payments ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS insno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS dated DATE NULL,
    ADD COLUMN IF NOT EXISTS bank VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS category VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(30) NULL, ADD COLUMN IF NOT EXISTS statusdate DATETIME NULL,
    ADD COLUMN IF NOT EXISTS depositdate DATE NULL, ADD COLUMN IF NOT EXISTS returnreason VARCHAR(200) NULL;
CREATE TABLE IF NOT EXISTS enrollment (eno VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE enrollment ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS sid VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS cstudy VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS cprogram VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS feeplancode VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS enrdate DATETIME NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL;
-- Follow-up remarks on a returned instrument (fmode "D" = no more follow-up).
CREATE TABLE IF NOT EXISTS insfollowup (id BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE insfollowup ADD COLUMN IF NOT EXISTS instrumentid VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS fmode VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS fremark VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS fby VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS fon DATETIME NULL;

DELIMITER $$

-- Online registrations (RegIDs) not yet paid and numbered, for a test date at the centres a centre controls.
DROP PROCEDURE IF EXISTS nav_regfollow $$
CREATE PROCEDURE nav_regfollow(IN testdate VARCHAR(50), IN controlcentre VARCHAR(50))
BEGIN
    SELECT q.regid AS RegID, q.sid AS SID,
           CONCAT_WS(' ', s.firstname, NULLIF(s.middlename, ''), NULLIF(s.lastname, '')) AS Candidate,
           s.prefmobile AS Mobile, s.prefmail AS EMail, q.programcode AS Program, q.testcentre AS TestCentre,
           DATE_FORMAT(q.testdate, '%d-%m-%Y') AS TestDate, q.class AS Class, q.testfee AS TestFee,
           q.createdon AS RequestedOn
    FROM regrequests q LEFT JOIN students s ON s.sid = q.sid LEFT JOIN testcentres t ON t.tccode = q.testcentre
    WHERE q.regno IS NULL AND q.testdate = CAST(testdate AS DATE)
      AND (IFNULL(controlcentre, '') = '' OR t.controlcentre = controlcentre OR q.regcentre = controlcentre)
    ORDER BY q.createdon;
END $$

-- Registrations of a test date per test centre and program, by mode of payment; col10 the unpaid RegIDs.
DROP PROCEDURE IF EXISTS nav_regcount_split $$
CREATE PROCEDURE nav_regcount_split(IN testdate VARCHAR(50), IN controlcentre VARCHAR(50))
BEGIN
    SELECT x.tc AS TestCentre, t.tcname AS CentreName, x.pc AS Program, x.tn AS TestName,
           SUM(x.m = 'CASH') AS Cash, SUM(x.m IN ('CASH', 'DD', 'WALLET', 'CARD', 'COUPON')) AS Offline,
           SUM(x.m = 'PAYTM') AS Paytm, SUM(x.m = 'NEFT') AS NEFT, SUM(x.m IN ('PAYTM', 'NEFT')) AS Online,
           SUM(x.m <> 'PENDING') AS Registered, SUM(x.m = 'PENDING') AS Pending
    FROM (SELECT r.testcentre AS tc, r.programcode AS pc, r.testname AS tn, UPPER(IFNULL(r.paymode, 'CASH')) AS m, r.regcentre AS rc
          FROM registration r WHERE r.testdate = CAST(testdate AS DATE) AND IFNULL(r.status, '') <> 'Cancelled'
          UNION ALL
          SELECT q.testcentre, q.programcode, NULL, 'PENDING', q.regcentre FROM regrequests q
          WHERE q.regno IS NULL AND q.testdate = CAST(testdate AS DATE)) x
    LEFT JOIN testcentres t ON t.tccode = x.tc
    GROUP BY x.tc, t.tcname, x.pc
    HAVING IFNULL(controlcentre, '') = '' OR MAX(t.controlcentre) = controlcentre OR SUM(x.rc = controlcentre) > 0
    ORDER BY x.tc, x.pc;
END $$

-- Registrations by registration no., SID, mobile, e-mail or name: 0 name, 1 father, 2 mobile, 3 mail,
-- 4 SID, 5 other contacts, 6 registration no.
DROP PROCEDURE IF EXISTS sp_findregdet $$
CREATE PROCEDURE sp_findregdet(IN tsearch VARCHAR(20))
BEGIN
    SELECT r.candidatename, r.fathername, IFNULL(r.prefmobile, r.candidatemobile) AS mobile,
           IFNULL(r.prefmailid, r.candidatemailid) AS mail, r.sid,
           CONCAT_WS(' / ', NULLIF(r.candidatemobile, ''), NULLIF(r.fathermobile, ''), NULLIF(r.mothermobile, '')) AS contact,
           r.regno
    FROM registration r
    WHERE IFNULL(tsearch, '') <> ''
      AND (r.regno = tsearch OR r.sid = tsearch OR tsearch IN (r.candidatemobile, r.fathermobile, r.mothermobile, r.prefmobile)
           OR tsearch IN (r.candidatemailid, r.fathermailid, r.mothermailid, r.prefmailid)
           OR r.candidatename LIKE CONCAT('%', tsearch, '%'))
    ORDER BY r.regdate DESC, r.regno;
END $$

-- The cash of an m-registration (made on the mobile app with a passcode) is taken at a centre.
DROP PROCEDURE IF EXISTS Mreg_Sovereigncash $$
CREATE PROCEDURE Mreg_Sovereigncash(IN passcode VARCHAR(20), IN Amount INT)
BEGIN
    IF NOT EXISTS (SELECT 1 FROM mreg m WHERE m.passcode = passcode) THEN
        SELECT 'Invalid passcode.' AS status;
    ELSEIF EXISTS (SELECT 1 FROM mreg m WHERE m.passcode = passcode AND m.paidon IS NOT NULL) THEN
        SELECT 'Payment already collected for this passcode.' AS status;
    ELSEIF NOT EXISTS (SELECT 1 FROM mreg m WHERE m.passcode = passcode AND m.amount = Amount) THEN
        SELECT CONCAT('Amount mismatch: ', (SELECT m.amount FROM mreg m WHERE m.passcode = passcode)) AS status;
    ELSE
        UPDATE mreg m SET m.paidon = NOW() WHERE m.passcode = passcode;
        SELECT CONCAT('Completed ', m.regno) AS status FROM mreg m WHERE m.passcode = passcode;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_insertmreg $$
CREATE PROCEDURE sp_insertmreg(IN passcode VARCHAR(20), IN regno VARCHAR(20), IN amountc INT, IN regby VARCHAR(20),
    IN regcentre VARCHAR(20))
BEGIN
    UPDATE mreg m SET m.amountc = amountc, m.regby = regby, m.regcentre = regcentre WHERE m.passcode = passcode;
    UPDATE registration r SET r.paymode = 'Cash', r.amount = amountc, r.regby = IFNULL(r.regby, regby),
        r.regcentre = IFNULL(r.regcentre, regcentre), r.regdate = IFNULL(r.regdate, NOW())
    WHERE r.regno = regno;
    SELECT 'Success' AS status;
END $$

-- Look-up (reason NULL): 0 name, 1 date, 2 billed by, 3 amount, 4 GSTIN, 5 status; with a reason, cancels.
DROP PROCEDURE IF EXISTS gst_fillhalltickets_cancel $$
CREATE PROCEDURE gst_fillhalltickets_cancel(IN rno VARCHAR(20), IN reason VARCHAR(50))
BEGIN
    IF reason IS NULL THEN
        SELECT r.candidatename, DATE_FORMAT(r.regdate, '%d-%m-%Y') AS regdate, r.regby, r.amount, c.strno,
               CASE WHEN IFNULL(r.status, '') = 'Cancelled' THEN CONCAT('Already cancelled: ', IFNULL(r.cancelreason, ''))
                    WHEN r.testdate < CURDATE() THEN 'Invalid: the test date has passed'
                    ELSE 'Valid' END AS status
        FROM registration r LEFT JOIN centres c ON c.centre = r.regcentre
        WHERE r.regno = rno;
    ELSEIF NOT EXISTS (SELECT 1 FROM registration r WHERE r.regno = rno AND IFNULL(r.status, '') <> 'Cancelled' AND r.testdate >= CURDATE()) THEN
        SELECT CONCAT('No valid registration ', IFNULL(rno, '')) AS status;
    ELSE
        UPDATE registration r SET r.cancelledon = NOW(), r.cancelreason = reason, r.status = 'Cancelled'
        WHERE r.regno = rno;
        SELECT CONCAT('Registration ', rno, ' cancelled; invoice reversed.') AS status;
    END IF;
END $$

-- Returned instruments of the centres between the dates still followed up: 0 eno, 1 name, 2 father, 3 mobile,
-- 4 mail, 5 instrument id, 6 mode, 7 number, 8 dated, 9 bank, 10 amount, 11 category, 12 deposited,
-- 13 reason, 14 last follow-up.
DROP PROCEDURE IF EXISTS sp_getinsfollow $$
CREATE PROCEDURE sp_getinsfollow(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(500))
BEGIN
    SELECT p.eno, r.candidatename, r.fathername, IFNULL(r.prefmobile, r.candidatemobile) AS mobile,
           IFNULL(r.prefmailid, r.candidatemailid) AS mail, p.insid, p.mode, p.insno,
           DATE_FORMAT(p.dated, '%d-%m-%Y') AS dated, p.bank, p.amount, p.category,
           DATE_FORMAT(p.depositdate, '%d-%m-%Y') AS deposited, p.returnreason,
           (SELECT CONCAT(DATE_FORMAT(f.fon, '%d-%m-%Y'), ' ', f.fmode, ': ', f.fremark) FROM insfollowup f
            WHERE f.instrumentid = p.insid ORDER BY f.fon DESC, f.id DESC LIMIT 1) AS followup
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE p.status IN ('Returned', 'Bounced')
      AND DATE(p.statusdate) BETWEEN CAST(date1 AS DATE) AND CAST(date2 AS DATE)
      AND (IFNULL(centres, '') IN ('', '*') OR FIND_IN_SET(IFNULL(p.centre, e.cstudy), REPLACE(REPLACE(centres, ' ', ''), '''', '')) > 0)
      AND NOT EXISTS (SELECT 1 FROM insfollowup f WHERE f.instrumentid = p.insid AND f.fmode = 'D')
    ORDER BY p.statusdate, p.eno;
END $$

DROP PROCEDURE IF EXISTS sp_inserfollowup $$
CREATE PROCEDURE sp_inserfollowup(IN instrumentid VARCHAR(200), IN fmode VARCHAR(100), IN fremark VARCHAR(500), IN fby VARCHAR(50))
BEGIN
    IF IFNULL(instrumentid, '') = '' THEN
        SELECT 'Error: no instrument.' AS status;
    ELSE
        INSERT INTO insfollowup (instrumentid, fmode, fremark, fby, fon) VALUES (instrumentid, fmode, fremark, fby, NOW());
        SELECT 'Saved' AS status;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_insernomorefollowup $$
CREATE PROCEDURE sp_insernomorefollowup(IN instrumentid VARCHAR(200), IN fmode VARCHAR(100), IN fremark VARCHAR(500), IN fby VARCHAR(50))
BEGIN
    IF IFNULL(instrumentid, '') = '' THEN
        SELECT 'Error: no instrument.' AS status;
    ELSE
        INSERT INTO insfollowup (instrumentid, fmode, fremark, fby, fon) VALUES (instrumentid, 'D', fremark, fby, NOW());
        SELECT 'Saved' AS status;
    END IF;
END $$

DELIMITER ;

-- ---------------------------------------------------------------- fee calculators (feecalc2, feecalc2Mega, feecalc3, feecalc5)
-- Configured concessions / scholarships / waivers (the Scholarship master of sovereign_formsA.sql): per row the
-- fee heads it applies to and their values (comma lists), PER(cent) or AMT, and the programs and centres ("*" all).
CREATE TABLE IF NOT EXISTS Scholarship (ScholarshipName VARCHAR(200) NOT NULL);
ALTER TABLE Scholarship ADD COLUMN IF NOT EXISTS ScholType VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS FeeHeads VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS SValue VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS ValidFrom DATE NULL,
    ADD COLUMN IF NOT EXISTS ValidTill DATE NULL, ADD COLUMN IF NOT EXISTS ValueType VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS Programs VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS Centres VARCHAR(500) NULL;
CREATE TABLE IF NOT EXISTS duesm (id INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE duesm ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS amt BIGINT NULL,
    ADD COLUMN IF NOT EXISTS st DECIMAL(10,6) NULL, ADD COLUMN IF NOT EXISTS dt VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS feecat VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS fav VARCHAR(300) NULL, ADD COLUMN IF NOT EXISTS clubid INT NULL;
CREATE TABLE IF NOT EXISTS dues (eno VARCHAR(25) NULL);
ALTER TABLE dues ADD COLUMN IF NOT EXISTS scholtype VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS feehead VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS amount BIGINT NULL, ADD COLUMN IF NOT EXISTS strate DECIMAL(15,2) NULL,
    ADD COLUMN IF NOT EXISTS duedate DATE NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS feecategory VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS favour VARCHAR(1000) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(30) NULL, ADD COLUMN IF NOT EXISTS createdon DATETIME NULL,
    ADD COLUMN IF NOT EXISTS clubid INT NULL;
ALTER TABLE payments ADD COLUMN IF NOT EXISTS paydate DATE NULL, ADD COLUMN IF NOT EXISTS receiptno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS insdue BIGINT NULL, ADD COLUMN IF NOT EXISTS instax DECIMAL(10,2) NULL,
    ADD COLUMN IF NOT EXISTS grem VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS enteredby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS enteredon DATETIME NULL, ADD COLUMN IF NOT EXISTS payid INT NULL,
    ADD COLUMN IF NOT EXISTS splitid INT NULL, ADD COLUMN IF NOT EXISTS favour VARCHAR(200) NULL;
CREATE TABLE IF NOT EXISTS paymentsn LIKE payments;
ALTER TABLE paymentsn ADD COLUMN IF NOT EXISTS insid VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS insno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS dated DATE NULL, ADD COLUMN IF NOT EXISTS bank VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS category VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS status VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS paydate DATE NULL, ADD COLUMN IF NOT EXISTS receiptno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS insdue BIGINT NULL, ADD COLUMN IF NOT EXISTS instax DECIMAL(10,2) NULL,
    ADD COLUMN IF NOT EXISTS grem VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS enteredby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS enteredon DATETIME NULL, ADD COLUMN IF NOT EXISTS payid INT NULL,
    ADD COLUMN IF NOT EXISTS splitid INT NULL, ADD COLUMN IF NOT EXISTS favour VARCHAR(200) NULL;
CREATE TABLE IF NOT EXISTS feeplanregmap (regno VARCHAR(25) NOT NULL PRIMARY KEY, feeplancode VARCHAR(250) NULL, mappedon DATETIME NULL);
CREATE TABLE IF NOT EXISTS feecalcrequest (slno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE feecalcrequest ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS reason VARCHAR(1000) NULL, ADD COLUMN IF NOT EXISTS raisedby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS raisedon DATETIME NULL, ADD COLUMN IF NOT EXISTS exits INT NULL;
CREATE TABLE IF NOT EXISTS feeplans (feeplancode VARCHAR(250) NOT NULL PRIMARY KEY);
ALTER TABLE feeplans ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS program VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS feeplanname VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS validfrom DATE NULL,
    ADD COLUMN IF NOT EXISTS validtill DATE NULL;
CREATE TABLE IF NOT EXISTS feeplandetails (id INT NOT NULL AUTO_INCREMENT PRIMARY KEY, feeplancode VARCHAR(250) NOT NULL);
ALTER TABLE feeplandetails ADD COLUMN IF NOT EXISTS favour VARCHAR(1000) NULL, ADD COLUMN IF NOT EXISTS category VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS insdate VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS feehead VARCHAR(15) NULL, ADD COLUMN IF NOT EXISTS fee BIGINT NULL,
    ADD COLUMN IF NOT EXISTS stax DECIMAL(15,2) NULL, ADD COLUMN IF NOT EXISTS refundable VARCHAR(15) NULL;
CREATE TABLE IF NOT EXISTS transferrequest (slno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE transferrequest ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS adfee BIGINT NULL;

DELIMITER $$

DROP FUNCTION IF EXISTS g2_inlist $$
CREATE FUNCTION g2_inlist(c VARCHAR(100), list VARCHAR(1000)) RETURNS TINYINT DETERMINISTIC
BEGIN
    RETURN IFNULL(TRIM(list), '') IN ('', '*') OR FIND_IN_SET(c, REPLACE(list, ' ', '')) > 0;
END $$

DROP PROCEDURE IF EXISTS e_getschol $$
CREATE PROCEDURE e_getschol(IN scholtype VARCHAR(50))
BEGIN
    SELECT DISTINCT s.ScholarshipName FROM Scholarship s
    WHERE s.ScholType = scholtype AND (s.ValidFrom IS NULL OR s.ValidFrom <= CURDATE())
      AND (s.ValidTill IS NULL OR s.ValidTill >= CURDATE())
    ORDER BY s.ScholarshipName;
END $$

-- The heads and values of a configured one: 0 heads, 1 PER / AMT, 2 values, 3 programs, 4 centres.
DROP PROCEDURE IF EXISTS e_getschol1 $$
CREATE PROCEDURE e_getschol1(IN scholtype VARCHAR(50), IN scholgroup VARCHAR(250))
BEGIN
    SELECT s.FeeHeads, IFNULL(s.ValueType, 'PER') AS ValueType, s.SValue, IFNULL(NULLIF(s.Programs, ''), '*') AS Programs,
           IFNULL(NULLIF(s.Centres, ''), '*') AS Centres
    FROM Scholarship s
    WHERE s.ScholType = scholtype AND s.ScholarshipName = scholgroup
      AND (s.ValidFrom IS NULL OR s.ValidFrom <= CURDATE()) AND (s.ValidTill IS NULL OR s.ValidTill >= CURDATE());
END $$

DROP PROCEDURE IF EXISTS e_getschol_Mega $$
CREATE PROCEDURE e_getschol_Mega(IN scholtype VARCHAR(50), IN CurrentProg VARCHAR(50))
BEGIN
    SELECT DISTINCT s.ScholarshipName FROM Scholarship s
    WHERE s.ScholType = scholtype AND g2_inlist(CurrentProg, s.Programs)
      AND (s.ValidFrom IS NULL OR s.ValidFrom <= CURDATE()) AND (s.ValidTill IS NULL OR s.ValidTill >= CURDATE())
    ORDER BY s.ScholarshipName;
END $$

DROP PROCEDURE IF EXISTS e_getschol1_Mega $$
CREATE PROCEDURE e_getschol1_Mega(IN scholtype VARCHAR(50), IN scholgroup VARCHAR(250))
BEGIN
    CALL e_getschol1(scholtype, scholgroup);
END $$

-- A sibling's enrolment must exist and be active.
DROP PROCEDURE IF EXISTS sp_SiblingVerification $$
CREATE PROCEDURE sp_SiblingVerification(IN ENo BIGINT)
BEGIN
    IF EXISTS (SELECT 1 FROM enrollment e WHERE e.eno = CAST(ENo AS CHAR) AND IFNULL(e.status, '') NOT LIKE '%cancel%') THEN
        SELECT 'Verified' AS status;
    ELSE
        SELECT CONCAT('Error: sibling enrolment ', IFNULL(ENo, ''), ' not found or not active.') AS status;
    END IF;
END $$

-- Fee advice: 0 name, 1 regno, 2 study centre, 3 program, 4 fee plan, 5 prepared by, 6 prepared on, 7 feeplan name,
-- 8 instalments, 9 3 when part of the fee is left for later (the balance schedule is printed).
DROP PROCEDURE IF EXISTS sp_getfeecalcdet $$
CREATE PROCEDURE sp_getfeecalcdet(IN regno VARCHAR(20))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM registration r WHERE r.regno = regno) THEN
        SELECT CONCAT('Error: registration ', IFNULL(regno, ''), ' not found.') AS msg;
    ELSE
        SELECT r.candidatename, r.regno, IFNULL(f.centre, r.studycentre) AS studycentre, IFNULL(f.program, r.programcode) AS program,
               m.feeplancode, IFNULL((SELECT q.raisedby FROM feecalcrequest q WHERE q.regno = r.regno ORDER BY q.slno DESC LIMIT 1), r.regby) AS preparedby,
               DATE_FORMAT(IFNULL(m.mappedon, NOW()), '%Y-%m-%d') AS preparedon, f.feeplanname,
               (SELECT COUNT(*) FROM duesm d WHERE d.eno = r.regno) AS instalments,
               IF(EXISTS (SELECT 1 FROM dues d WHERE d.eno = r.regno AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled')), 3, 1) AS balance
        FROM registration r LEFT JOIN feeplanregmap m ON m.regno = r.regno LEFT JOIN feeplans f ON f.feeplancode = m.feeplancode
        WHERE r.regno = regno;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_getpcname $$
CREATE PROCEDURE sp_getpcname(IN pc VARCHAR(20))
BEGIN
    SELECT p.programname FROM programs p WHERE p.programcode = pc;
END $$

-- Instruments collected for a registration: SNo, Amount, Ins. Dt., In favour of, Inst. No., Mode, Drawn from.
DROP PROCEDURE IF EXISTS sp_getinsts $$
CREATE PROCEDURE sp_getinsts(IN regno VARCHAR(20))
BEGIN
    SELECT ROW_NUMBER() OVER (ORDER BY x.dated, x.insno) AS SNo, x.amount, DATE_FORMAT(x.dated, '%d-%m-%Y') AS insdate,
           x.favour, x.insno, x.mode, x.bank
    FROM (SELECT p.amount, p.dated, p.favour, p.insno, p.mode, p.bank FROM paymentsn p WHERE p.eno = regno
          UNION ALL
          SELECT p.amount, p.dated, p.favour, p.insno, p.mode, p.bank FROM payments p WHERE p.eno = regno
            AND IFNULL(p.status, '') NOT IN ('Bounced', 'Cancelled')) x;
END $$

-- Instruments still to be given (the confirmed dues): same columns, the amount with its tax.
DROP PROCEDURE IF EXISTS sp_getinsts1 $$
CREATE PROCEDURE sp_getinsts1(IN regno VARCHAR(20))
BEGIN
    SELECT ROW_NUMBER() OVER (ORDER BY d.id) AS SNo, ROUND(d.amt * (1 + IFNULL(d.st, 0) / 100)) AS amount, d.dt AS insdate,
           d.fav AS favour, '' AS insno, d.mode, '' AS bank
    FROM duesm d WHERE d.eno = regno ORDER BY d.id;
END $$

-- The balance schedule: SNo, Ins. Dt., In favour of, Mode, Amount; the last row carries the note (col 2).
DROP PROCEDURE IF EXISTS sp_getbalance $$
CREATE PROCEDURE sp_getbalance(IN eno VARCHAR(25))
BEGIN
    SELECT x.SNo, x.insdate, x.favour, x.mode, x.amount
    FROM (SELECT ROW_NUMBER() OVER (ORDER BY d.duedate) AS SNo, DATE_FORMAT(d.duedate, '%d-%m-%Y') AS insdate, d.favour,
                 d.mode, CAST(ROUND(d.amount * (1 + IFNULL(d.strate, 0) / 100)) AS CHAR) AS amount, 0 AS k
          FROM dues d WHERE d.eno = eno AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled')
          UNION ALL
          SELECT NULL, '', 'Balance to be paid as per the above schedule.', '', '', 1) x
    ORDER BY x.k, x.SNo;
END $$

-- feecalc5 "Submit" with an exit plan: the fee sheet records the exit reason and option.
DROP PROCEDURE IF EXISTS sp_updatefeecalct4 $$
CREATE PROCEDURE sp_updatefeecalct4(IN regno VARCHAR(50), IN reason VARCHAR(100), IN xits INT)
BEGIN
    UPDATE feecalcrequest q SET q.reason = reason, q.exits = xits
    WHERE q.regno = regno AND q.slno = (SELECT MAX(x.slno) FROM (SELECT * FROM feecalcrequest) x WHERE x.regno = regno);
END $$

-- Collect dues: the entered instruments go into payments (and their dues are paid).
DROP PROCEDURE IF EXISTS sp_copypaymentsCD $$
CREATE PROCEDURE sp_copypaymentsCD(IN regno VARCHAR(50))
BEGIN
    INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, instax, category, grem, enteredby, centre,
        paydate, enteredon, payid, splitid, favour, receiptno, status)
    SELECT p.insid, p.eno, p.mode, p.insno, p.dated, p.bank, p.amount, p.insdue, p.instax, p.category, p.grem, p.enteredby,
           p.centre, IFNULL(p.paydate, CURDATE()), p.enteredon, p.payid, p.splitid, p.favour, p.receiptno, p.status
    FROM paymentsn p WHERE p.eno = regno;
    UPDATE dues d JOIN duesm m ON m.eno = d.eno AND m.clubid = d.clubid SET d.status = 'Paid'
    WHERE d.eno = regno AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled');
    DELETE FROM paymentsn WHERE paymentsn.eno = regno;
    DELETE FROM duesm WHERE duesm.eno = regno;
END $$

DROP PROCEDURE IF EXISTS sp_updatewalletusedE $$
CREATE PROCEDURE sp_updatewalletusedE(IN wcode VARCHAR(50), IN amt BIGINT, IN code VARCHAR(30), IN `user` VARCHAR(30))
BEGIN
    UPDATE wallet w SET w.balance = IFNULL(w.balance, 0) - amt WHERE w.walletid = wcode;
    INSERT INTO walletused (wcode, amt, code, usedby, usedon) VALUES (wcode, amt, code, `user`, NOW());
END $$

-- Edit mode of feecalc5: the instruments of an enrolment and a correction of one.
DROP PROCEDURE IF EXISTS sp_Egetpaymentsn $$
CREATE PROCEDURE sp_Egetpaymentsn(IN eno VARCHAR(25))
BEGIN
    SELECT p.insid AS InsID, p.amount AS Amount, p.mode AS Mode, DATE_FORMAT(p.dated, '%d-%m-%Y') AS Dated, p.insno AS InsNo,
           p.bank AS DrawnFrom, p.favour AS Favour, p.category AS Category, p.status AS Status
    FROM payments p WHERE p.eno = eno ORDER BY p.dated, p.insid;
END $$

DROP PROCEDURE IF EXISTS sp_Eupdatepaymentsn $$
CREATE PROCEDURE sp_Eupdatepaymentsn(IN insid VARCHAR(100), IN eno VARCHAR(25), IN `mode` VARCHAR(10), IN insno VARCHAR(10),
    IN drawn VARCHAR(200))
BEGIN
    UPDATE payments p SET p.mode = `mode`, p.insno = insno, p.bank = drawn WHERE p.insid = insid AND p.eno = eno;
    SELECT IF(ROW_COUNT() > 0, 'Updated', CONCAT('Error: instrument ', IFNULL(insid, ''), ' not found.')) AS status;
END $$

-- ---------------------------------------------------------------- fee plans (v_feeplan)
-- Fee plans (with their instalments) of the centres, program, code, valid on a test date / validity date.
DROP PROCEDURE IF EXISTS sp_getfeedetails $$
CREATE PROCEDURE sp_getfeedetails(IN centres VARCHAR(200), IN testdate VARCHAR(10), IN feeplancode VARCHAR(500),
    IN validity VARCHAR(10), IN programcode VARCHAR(500))
BEGIN
    SELECT f.feeplancode AS FeePlanCode, f.feeplanname AS FeePlanName, f.centre AS Centre, f.program AS Program,
           DATE_FORMAT(f.validfrom, '%d-%m-%Y') AS ValidFrom, DATE_FORMAT(f.validtill, '%d-%m-%Y') AS ValidTill,
           d.category AS Category, d.favour AS Favour, d.insdate AS InsDate, d.mode AS Mode, d.feehead AS FeeHead,
           d.fee AS Fee, d.stax AS STax, ROUND(d.fee * (1 + IFNULL(d.stax, 0) / 100)) AS Total, d.refundable AS Refundable
    FROM feeplans f LEFT JOIN feeplandetails d ON d.feeplancode = f.feeplancode
    WHERE (IFNULL(centres, '') = '' OR g2_inlist(f.centre, centres))
      AND (IFNULL(feeplancode, '') = '' OR f.feeplancode LIKE CONCAT('%', feeplancode, '%'))
      AND (IFNULL(programcode, '') = '' OR f.program = programcode)
      AND (IFNULL(testdate, '') = '' OR ((f.validfrom IS NULL OR f.validfrom <= CAST(testdate AS DATE))
                                        AND (f.validtill IS NULL OR f.validtill >= CAST(testdate AS DATE))))
      AND (IFNULL(validity, '') = '' OR f.validtill IS NULL OR f.validtill >= CAST(validity AS DATE))
    ORDER BY f.feeplancode, IFNULL(d.insdate, '') <> 'On Admission',
             COALESCE(STR_TO_DATE(d.insdate, '%d-%m-%Y'), STR_TO_DATE(d.insdate, '%Y-%m-%d')), d.id;
END $$

-- ---------------------------------------------------------------- AD fee of a transfer, transfer fee (UpgADfee, Transferfee)
DROP PROCEDURE IF EXISTS sp_updttranschol $$
CREATE PROCEDURE sp_updttranschol(IN transrequest BIGINT, IN transfee BIGINT)
BEGIN
    UPDATE transferrequest t SET t.adfee = transfee WHERE t.slno = transrequest;
    SELECT ROW_COUNT() AS updated;
END $$

DROP PROCEDURE IF EXISTS sp_inserttransferdue $$
CREATE PROCEDURE sp_inserttransferdue(IN eno VARCHAR(25), IN scholtype VARCHAR(50), IN feehead VARCHAR(25), IN amt INT,
    IN st DECIMAL(12,2), IN duedate VARCHAR(20), IN `mode` VARCHAR(20), IN feecategory VARCHAR(50))
BEGIN
    INSERT INTO dues (eno, scholtype, feehead, amount, strate, duedate, mode, feecategory, favour, status, createdon)
    VALUES (eno, scholtype, feehead, amt, st,
            COALESCE(STR_TO_DATE(duedate, '%Y-%m-%d'), STR_TO_DATE(duedate, '%d-%m-%Y'), STR_TO_DATE(duedate, '%d%m%Y'), CURDATE()),
            `mode`, feecategory, 'FEE FL DBS', 'Due', NOW());
    SELECT 'Saved' AS status;
END $$

-- The transfer fee's instrument, paid at once (payments) against its due.
DROP PROCEDURE IF EXISTS sp_insertpaymentsn_trans $$
CREATE PROCEDURE sp_insertpaymentsn_trans(IN eno VARCHAR(25), IN `mode` VARCHAR(50), IN insno VARCHAR(25), IN dated VARCHAR(10),
    IN drawnfrom VARCHAR(100), IN insamount INT, IN insdue INT, IN instax INT, IN cat VARCHAR(50), IN grem VARCHAR(50),
    IN eby VARCHAR(50), IN ccode VARCHAR(50), IN enteron VARCHAR(10), IN payid VARCHAR(50), IN splitid VARCHAR(50),
    IN fav VARCHAR(50))
BEGIN
    INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, instax, category, grem, enteredby, centre,
        paydate, enteredon, payid, splitid, favour, status)
    VALUES (CONCAT(IFNULL(ccode, ''), 'T', LPAD(g2_next('transins'), 8, '0')), eno, `mode`, insno,
            COALESCE(STR_TO_DATE(dated, '%Y-%m-%d'), STR_TO_DATE(dated, '%d-%m-%Y'), STR_TO_DATE(dated, '%d%m%Y')), drawnfrom,
            insamount, insdue, instax, cat, grem, eby, ccode, CURDATE(), NOW(), CAST(payid AS SIGNED), CAST(splitid AS SIGNED),
            fav, IF(`mode` = 'PDC', 'Pending', NULL));
    UPDATE dues d SET d.status = 'Paid'
    WHERE d.eno = eno AND d.feehead = 'AD' AND d.scholtype LIKE '%Transfer Fee%' AND IFNULL(d.status, '') = 'Due';
    SELECT 'Saved' AS status;
END $$

DELIMITER ;
