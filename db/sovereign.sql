-- Database `sovereign` (MariaDB): the tables, procedures and seed rows of the program. Loaded by scripts/services.sh;
-- first what the start and login call, then the screens' tables and procedures in sections (each headed "===== … =====").
-- Procedures are named as the program calls them; their parameters carry the names the program passes without '@'.
CREATE DATABASE IF NOT EXISTS sovereign;
USE sovereign;

-- Installation-wide values: the service tax rate (sp_getstrate) and the current release (nav_login's "release").
CREATE TABLE IF NOT EXISTS settings (
    name VARCHAR(50) NOT NULL PRIMARY KEY,
    value VARCHAR(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS companies (
    companycode VARCHAR(10) NOT NULL PRIMARY KEY,
    companyname VARCHAR(100) NOT NULL,
    logo LONGBLOB NULL
);

-- A registration centre, its company and its GST registration number (strno).
CREATE TABLE IF NOT EXISTS centres (
    centre VARCHAR(10) NOT NULL PRIMARY KEY,
    centrename VARCHAR(100) NOT NULL,
    companycode VARCHAR(10) NOT NULL,
    strno VARCHAR(20) NOT NULL
);

-- Users: password as SHA-256 hex; actype/centres as nav_login gives them; rights = the special rights list (SPLR);
-- approvals = the approval rights list (sp_Egetspls); adm/fin = 'Yes' for the admissions/finance corporate menus.
CREATE TABLE IF NOT EXISTS users (
    userid VARCHAR(25) NOT NULL PRIMARY KEY,
    username VARCHAR(100) NOT NULL,
    password CHAR(64) NOT NULL,
    actype VARCHAR(10) NOT NULL,
    centres VARCHAR(500) NOT NULL,
    rights VARCHAR(500) NOT NULL DEFAULT '',
    approvals VARCHAR(200) NOT NULL DEFAULT '',
    adm VARCHAR(3) NOT NULL DEFAULT 'No',
    fin VARCHAR(3) NOT NULL DEFAULT 'No',
    active TINYINT NOT NULL DEFAULT 1
);

-- Machines (network adapter address) registered for a centre: nav_login1 lets only these in.
CREATE TABLE IF NOT EXISTS machines (
    machineid VARCHAR(50) NOT NULL,
    centre VARCHAR(10) NOT NULL,
    PRIMARY KEY (machineid, centre)
);

INSERT IGNORE INTO settings (name, value) VALUES ('strate', '18.00'), ('release', '2024-04-01');
INSERT IGNORE INTO companies (companycode, companyname) VALUES ('FL', 'Sovereign Education Pvt Ltd');
INSERT IGNORE INTO centres (centre, centrename, companycode, strno) VALUES ('HY', 'Hyderabad Centre', 'FL', '36ABCDE1234F1Z5');
INSERT IGNORE INTO users (userid, username, password, actype, centres)
    VALUES ('10001', 'Centre Manager', SHA2('sov@123', 256), 'L2', 'HY');

DELIMITER $$

DROP PROCEDURE IF EXISTS sp_getstrate $$
CREATE PROCEDURE sp_getstrate()
BEGIN
    SELECT CAST(s.value AS DECIMAL(5,2)) AS strate FROM settings s WHERE s.name = 'strate';
END $$

-- col0 centres (or "Error: ..."), col1 actype, col2 the user as DEFAULTUSER ("id-name"), "release".
DROP PROCEDURE IF EXISTS nav_login $$
CREATE PROCEDURE nav_login(IN user VARCHAR(50), IN pass VARCHAR(50))
BEGIN
    IF EXISTS (SELECT 1 FROM users u WHERE u.userid = user AND u.password = SHA2(pass, 256) AND u.active = 1) THEN
        SELECT u.centres, u.actype, CONCAT(u.userid, '-', u.username) AS username,
               (SELECT s.value FROM settings s WHERE s.name = 'release') AS `release`
        FROM users u WHERE u.userid = user;
    ELSE
        SELECT 'Error: Invalid user name or password.' AS centres, '' AS actype, '' AS username, '' AS `release`;
    END IF;
END $$

-- This machine must be registered for the centre.
DROP PROCEDURE IF EXISTS nav_login1 $$
CREATE PROCEDURE nav_login1(IN machineid VARCHAR(50), IN centre VARCHAR(50))
BEGIN
    IF EXISTS (SELECT 1 FROM machines m WHERE m.machineid = machineid AND m.centre = centre) THEN
        SELECT 'OK' AS status;
    ELSE
        SELECT CONCAT('Error: This system (', IFNULL(machineid, ''), ') is not registered for centre ',
                      IFNULL(centre, ''), '. Please open a ticket.') AS status;
    END IF;
END $$

DROP PROCEDURE IF EXISTS nav_login2 $$
CREATE PROCEDURE nav_login2(IN user VARCHAR(50))
BEGIN
    SELECT u.rights FROM users u WHERE u.userid = user;
END $$

DROP PROCEDURE IF EXISTS sp_getgstr $$
CREATE PROCEDURE sp_getgstr(IN centre VARCHAR(10))
BEGIN
    SELECT c.strno FROM centres c WHERE c.centre = centre;
END $$

DROP PROCEDURE IF EXISTS gst_company $$
CREATE PROCEDURE gst_company(IN regcentre VARCHAR(10))
BEGIN
    SELECT c.companycode FROM centres c WHERE c.centre = regcentre;
END $$

-- A row (the right) when the user ("id" or "id-name") holds the special right, no row otherwise.
DROP PROCEDURE IF EXISTS sp_checkspl $$
CREATE PROCEDURE sp_checkspl(IN user VARCHAR(25), IN `right` VARCHAR(25))
BEGIN
    SELECT `right` AS spl FROM users u
    WHERE u.userid = SUBSTRING_INDEX(user, '-', 1) AND FIND_IN_SET(`right`, u.rights) > 0;
END $$

DROP PROCEDURE IF EXISTS sp_checkadm $$
CREATE PROCEDURE sp_checkadm(IN user VARCHAR(50))
BEGIN
    SELECT IF(EXISTS (SELECT 1 FROM users u WHERE u.userid = SUBSTRING_INDEX(user, '-', 1) AND u.adm = 'Yes'),
              'Yes', 'No') AS adm;
END $$

DROP PROCEDURE IF EXISTS sp_checkfin $$
CREATE PROCEDURE sp_checkfin(IN user VARCHAR(50))
BEGIN
    SELECT IF(EXISTS (SELECT 1 FROM users u WHERE u.userid = SUBSTRING_INDEX(user, '-', 1) AND u.fin = 'Yes'),
              'Yes', 'No') AS fin;
END $$

-- The user's approval rights list (comma separated) for Enrollment > Approval.
DROP PROCEDURE IF EXISTS sp_Egetspls $$
CREATE PROCEDURE sp_Egetspls(IN userid VARCHAR(20))
BEGIN
    SELECT u.approvals FROM users u WHERE u.userid = userid;
END $$

DELIMITER ;

-- ===================== transfers, exports, NEFT follow-ups, uploads, communications =====================
-- Tables and procedures of these screens reached from Home's menus:
-- transfer forward/approval, exports (full details, transfers, school details), NEFT followups,
-- new admin batches, coupons, fee plan / result / scholarship uploads, communications, A/c to Eno.
-- Each procedure is written from its caller: the parameters it passes and the columns it reads.
-- registration, enrollment, schools, AdminBatches, feeplandetails, SMSDeliveryStatus: under exports, MIS, masters;
-- TestResultsNew: under the typed reports.

-- NEFT advices (sp_insertneftdetails) with the account number given to each
CREATE TABLE IF NOT EXISTS neftdetails (slno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE neftdetails ADD COLUMN IF NOT EXISTS category VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS amount BIGINT NULL, ADD COLUMN IF NOT EXISTS programcode VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS validtill DATE NULL, ADD COLUMN IF NOT EXISTS regno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS prefmailid VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS prefmobile VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS sheetno INT NULL, ADD COLUMN IF NOT EXISTS accountno VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS received BIT NOT NULL DEFAULT 0;

-- transfer requests (sp_savetransfer) and their forward / approval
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
    ADD COLUMN IF NOT EXISTS areason VARCHAR(200) NULL;

CREATE TABLE IF NOT EXISTS RCoupon (CouponCode VARCHAR(20) NOT NULL PRIMARY KEY);
ALTER TABLE RCoupon ADD COLUMN IF NOT EXISTS Discount DECIMAL(12,2) NULL, ADD COLUMN IF NOT EXISTS ValidTill DATE NULL,
    ADD COLUMN IF NOT EXISTS Status VARCHAR(10) NOT NULL DEFAULT 'Valid', ADD COLUMN IF NOT EXISTS StoppedBy VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS StoppedOn DATETIME NULL;

-- upload sheet of fee plan lines (feeplandetails, in the order sp_getfeeplant reads)
CREATE TABLE IF NOT EXISTS feeplan_temp (feeplancode VARCHAR(250) NULL, favour VARCHAR(1000) NULL, category VARCHAR(500) NULL,
    insdate VARCHAR(50) NULL, mode VARCHAR(15) NULL, feehead VARCHAR(15) NULL, fee BIGINT NULL, stax DECIMAL(15,2) NULL,
    refundable VARCHAR(15) NULL, tobe VARCHAR(50) NULL, scholtype VARCHAR(500) NULL, scholper DECIMAL(10,2) NULL);

-- upload sheet of test results (TestResultsNew, read by TestResultReport)
CREATE TABLE IF NOT EXISTS result_temp (regno VARCHAR(25) NULL, sname VARCHAR(100) NULL, testname VARCHAR(100) NULL,
    testdate DATE NULL, subject VARCHAR(50) NULL, marks DECIMAL(8,2) NULL, maxmarks DECIMAL(8,2) NULL, percentile DECIMAL(6,2) NULL);

-- scholarships (View Existing) and their import sheet (sheet columns, then the importing user)
CREATE TABLE IF NOT EXISTS Scholarship (ScholarshipName VARCHAR(200) NOT NULL);
ALTER TABLE Scholarship ADD COLUMN IF NOT EXISTS ScholType VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS FeeHeads VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS SValue VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS ValidFrom DATE NULL,
    ADD COLUMN IF NOT EXISTS ValidTill DATE NULL, ADD COLUMN IF NOT EXISTS ImportedBy VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS ImportedOn DATETIME NULL;
CREATE TABLE IF NOT EXISTS ScholarshipTmp (ScholarshipName VARCHAR(200) NULL, ScholType VARCHAR(100) NULL,
    FeeHeads VARCHAR(200) NULL, SValue VARCHAR(200) NULL, ValidFrom DATE NULL, ValidTill DATE NULL, Userid VARCHAR(200) NULL);

DELIMITER $$

-- CENTRES is "*" or a list holding the centre codes
DROP FUNCTION IF EXISTS holdscentre $$
CREATE FUNCTION holdscentre(centres VARCHAR(500), c VARCHAR(50)) RETURNS INT DETERMINISTIC
    RETURN centres = '*' OR (c IS NOT NULL AND c <> '' AND INSTR(centres, c) > 0) $$

-- Enrollment > New (escreen1) and transfer3: the centres the user may enrol at, one a row
DROP PROCEDURE IF EXISTS sp_Egetcentres $$
CREATE PROCEDURE sp_Egetcentres(IN userid VARCHAR(20))
BEGIN
    SELECT c.centre FROM centres c JOIN users u ON u.userid = userid
    WHERE u.centres = '*' OR FIND_IN_SET(c.centre, REPLACE(u.centres, ' ', '')) > 0 ORDER BY c.centre;
END $$

DROP PROCEDURE IF EXISTS sp_exportfullcor $$
CREATE PROCEDURE sp_exportfullcor(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT r.regno, e.eno, r.candidatename, r.fathername, r.candidatemobile, r.candidatemailid, r.currentclass,
           r.programcode, r.regcentre, r.testdate, r.regdate, e.cstudy, e.cprogram, s.schoolname, s.city AS schoolcity
    FROM registration r LEFT JOIN enrollment e ON e.regno = r.regno LEFT JOIN schools s ON s.schoolid = r.schoolid
    WHERE DATE(r.regdate) BETWEEN date1 AND date2 ORDER BY r.regdate;
END $$

DROP PROCEDURE IF EXISTS sp_exportupgd $$
CREATE PROCEDURE sp_exportupgd(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT slno AS Request_ID, eno AS Enrollment_number, tmode, scentre, dcentre, sprog, dprog, sbatch, dbatch,
           sfeeplan, dfeeplan, treason, rby, ron, status, fby, fon, fremark, aby, aon, areason
    FROM transferrequest WHERE DATE(ron) BETWEEN date1 AND date2 ORDER BY slno;
END $$

DROP PROCEDURE IF EXISTS sp_expIITJEE $$
CREATE PROCEDURE sp_expIITJEE(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200))
BEGIN
    SELECT r.regno, r.candidatename, r.currentclass, r.programcode, r.regcentre, r.testdate, r.schoolid, s.schoolname,
           s.address AS schooladdress, s.city AS schoolcity, s.state AS schoolstate, s.pin AS schoolpin, s.board
    FROM registration r LEFT JOIN schools s ON s.schoolid = r.schoolid
    WHERE DATE(r.regdate) BETWEEN date1 AND date2 AND holdscentre(centres, r.regcentre)
    ORDER BY r.regcentre, r.regno;
END $$

DROP PROCEDURE IF EXISTS sp_getneftfollow $$
CREATE PROCEDURE sp_getneftfollow(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200))
BEGIN
    SELECT regno, sheetno, category, programcode, amount, validtill, accountno, prefmobile, prefmailid, centre
    FROM neftdetails WHERE received = 0 AND validtill BETWEEN date1 AND date2 AND holdscentre(centres, centre)
    ORDER BY validtill, regno;
END $$

DROP PROCEDURE IF EXISTS sp_AcNotoEno $$
CREATE PROCEDURE sp_AcNotoEno(IN AcNo VARCHAR(100))
BEGIN
    SELECT e.eno, n.regno, r.candidatename, COALESCE(e.cstudy, n.centre) AS cstudy, COALESCE(e.cprogram, n.programcode) AS cprogram
    FROM neftdetails n LEFT JOIN registration r ON r.regno = n.regno LEFT JOIN enrollment e ON e.regno = n.regno
    WHERE n.accountno = AcNo ORDER BY n.slno DESC LIMIT 1;
END $$

DROP PROCEDURE IF EXISTS sp_gettransforward $$
CREATE PROCEDURE sp_gettransforward(IN centres VARCHAR(200))
BEGIN
    SELECT slno AS Request_ID, eno AS Enrollment_number, CONCAT_WS('/', scentre, sprog, sbatch, sfeeplan) AS `Current`,
           CONCAT_WS('/', dcentre, dprog, dbatch, dfeeplan) AS Requesting, treason AS Reason, ron AS Raised_on,
           rby AS Raised_by, status AS Status
    FROM transferrequest WHERE status = 'Raised' AND (holdscentre(centres, scentre) OR holdscentre(centres, dcentre))
    ORDER BY slno;
END $$

DROP PROCEDURE IF EXISTS sp_transferforward $$
CREATE PROCEDURE sp_transferforward(IN slno VARCHAR(20), IN fby VARCHAR(100), IN reason VARCHAR(200))
BEGIN
    UPDATE transferrequest t SET t.status = 'Forwarded', t.fby = fby, t.fon = NOW(), t.fremark = reason
    WHERE t.slno = slno AND t.status = 'Raised';
    IF ROW_COUNT() = 0 THEN SELECT 'Error: request not waiting for forward' AS descr;
    ELSE SELECT 'Forwarded' AS descr; END IF;
END $$

-- transapp1 (Transfers > Approval): copies the columns by position into its 8 text columns
DROP PROCEDURE IF EXISTS sp_gettransapprove3 $$
CREATE PROCEDURE sp_gettransapprove3(IN centres VARCHAR(200), IN flag INT)
BEGIN
    SELECT slno AS Request_ID, eno AS Enrollment_number, CONCAT_WS('/', scentre, sprog, sbatch, sfeeplan) AS `Current`,
           CONCAT_WS('/', dcentre, dprog, dbatch, dfeeplan) AS Requesting, treason AS Reason, ron AS Raised_on,
           rby AS Raised_by, status AS Status
    FROM transferrequest WHERE status = 'Forwarded' AND (holdscentre(centres, scentre) OR holdscentre(centres, dcentre))
    ORDER BY slno;
END $$

DROP PROCEDURE IF EXISTS sp_transferapprove $$
CREATE PROCEDURE sp_transferapprove(IN slno VARCHAR(20), IN aby VARCHAR(100), IN reason VARCHAR(200))
BEGIN
    UPDATE transferrequest t SET t.status = 'Approved', t.aby = aby, t.aon = NOW(), t.areason = reason
    WHERE t.slno = slno AND t.status = 'Forwarded';
    SELECT ROW_COUNT() AS updated;
END $$

DROP PROCEDURE IF EXISTS sp_transferdeny1 $$
CREATE PROCEDURE sp_transferdeny1(IN slno VARCHAR(20), IN aby VARCHAR(100), IN reason VARCHAR(200))
BEGIN
    UPDATE transferrequest t SET t.status = 'Denied', t.aby = aby, t.aon = NOW(), t.areason = reason
    WHERE t.slno = slno AND t.status IN ('Raised', 'Forwarded');
    SELECT ROW_COUNT() AS updated;
END $$

DROP PROCEDURE IF EXISTS sp_ViewAdminBatches $$
CREATE PROCEDURE sp_ViewAdminBatches(IN centres VARCHAR(200))
BEGIN
    SELECT * FROM AdminBatches
    WHERE holdscentre(centres, CentreCode) ORDER BY CentreCode, ProgramCode, Years, BatchName;
END $$

DROP PROCEDURE IF EXISTS sp_getCoupons $$
CREATE PROCEDURE sp_getCoupons(IN ViewType VARCHAR(100))
BEGIN
    IF ViewType = 'Stopped' THEN
        SELECT CouponCode, Discount, ValidTill, Status, StoppedBy, StoppedOn FROM RCoupon WHERE Status = 'Stopped' ORDER BY CouponCode;
    ELSE
        SELECT CouponCode, Discount, ValidTill, Status FROM RCoupon
        WHERE Status = 'Valid' AND (ValidTill IS NULL OR ValidTill >= CURDATE()) ORDER BY CouponCode;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_stopCoupon $$
CREATE PROCEDURE sp_stopCoupon(IN CouponCode VARCHAR(20), IN StoppedBy VARCHAR(50))
BEGIN
    UPDATE RCoupon c SET c.Status = 'Stopped', c.StoppedBy = StoppedBy, c.StoppedOn = NOW()
    WHERE c.CouponCode = CouponCode AND c.Status = 'Valid';
    IF ROW_COUNT() = 0 THEN SELECT 'Error: coupon not found or already stopped' AS descr;
    ELSE SELECT 'Stopped' AS descr; END IF;
END $$

DROP PROCEDURE IF EXISTS sp_cleanfeeplantemp $$
CREATE PROCEDURE sp_cleanfeeplantemp()
BEGIN
    DELETE FROM feeplan_temp;
END $$

-- replaces the lines of every fee plan in the sheet; one row per plan with its line count
DROP PROCEDURE IF EXISTS sp_insertfeeplan $$
CREATE PROCEDURE sp_insertfeeplan()
BEGIN
    DELETE FROM feeplandetails WHERE feeplancode IN (SELECT feeplancode FROM feeplan_temp);
    INSERT INTO feeplandetails (feeplancode, favour, category, insdate, mode, feehead, fee, stax, refundable, tobe, scholtype, scholper)
    SELECT feeplancode, favour, category, insdate, mode, feehead, fee, stax, refundable, tobe, scholtype, scholper
    FROM feeplan_temp WHERE feeplancode IS NOT NULL AND feeplancode <> '';
    SELECT feeplancode AS Feeplancode, COUNT(*) AS Lines_uploaded FROM feeplan_temp
    WHERE feeplancode IS NOT NULL AND feeplancode <> '' GROUP BY feeplancode ORDER BY feeplancode;
    DELETE FROM feeplan_temp;
END $$

DROP PROCEDURE IF EXISTS sp_cleanresulttemp $$
CREATE PROCEDURE sp_cleanresulttemp()
BEGIN
    DELETE FROM result_temp;
END $$

DROP PROCEDURE IF EXISTS sp_insertresult $$
CREATE PROCEDURE sp_insertresult()
BEGIN
    DELETE FROM TestResultsNew WHERE regno IN (SELECT regno FROM result_temp);
    INSERT INTO TestResultsNew (regno, sname, testname, testdate, subject, marks, maxmarks, percentile)
    SELECT regno, sname, testname, testdate, subject, marks, maxmarks, percentile FROM result_temp WHERE regno IS NOT NULL AND regno <> '';
    SELECT testname AS Testname, testdate AS Testdate, COUNT(DISTINCT regno) AS Students, COUNT(*) AS Results_uploaded
    FROM result_temp WHERE regno IS NOT NULL AND regno <> '' GROUP BY testname, testdate ORDER BY testdate, testname;
    DELETE FROM result_temp;
END $$

DROP PROCEDURE IF EXISTS sp_checkScholarship $$
CREATE PROCEDURE sp_checkScholarship(IN Userid VARCHAR(200))
BEGIN
    DECLARE n INT;
    SELECT COUNT(*) INTO n FROM ScholarshipTmp t WHERE t.Userid = Userid AND t.ScholarshipName IS NOT NULL AND t.ScholarshipName <> '';
    INSERT INTO Scholarship (ScholarshipName, ScholType, FeeHeads, SValue, ValidFrom, ValidTill, ImportedBy, ImportedOn)
    SELECT ScholarshipName, ScholType, FeeHeads, SValue, ValidFrom, ValidTill, t.Userid, NOW()
    FROM ScholarshipTmp t WHERE t.Userid = Userid AND t.ScholarshipName IS NOT NULL AND t.ScholarshipName <> '';
    DELETE FROM ScholarshipTmp WHERE ScholarshipTmp.Userid = Userid;
    SELECT CONCAT('Successfully Imported ', n, ' scholarship(s)') AS descr;
END $$

-- VeiwScholarship (View Existing)
DROP PROCEDURE IF EXISTS sp_getScholarship $$
CREATE PROCEDURE sp_getScholarship(IN ViewType VARCHAR(100))
BEGIN
    SELECT ScholarshipName, ScholType, FeeHeads, SValue, ValidFrom, ValidTill, ImportedBy, ImportedOn FROM Scholarship
    WHERE (ViewType = 'Expired' AND ValidTill < CURDATE()) OR (ViewType = 'Valid' AND (ValidTill IS NULL OR ValidTill >= CURDATE()))
    ORDER BY ScholarshipName;
END $$

DROP PROCEDURE IF EXISTS sp_getcommunications $$
CREATE PROCEDURE sp_getcommunications(IN MobNo VARCHAR(12))
BEGIN
    SELECT DeliveryDate, Sender, Keyword, s.MobNo, DeliveryMsg, DeliveryLink FROM SMSDeliveryStatus s
    WHERE s.MobNo = MobNo ORDER BY DeliveryDate DESC;
END $$

DELIMITER ;

-- ===================== approval's DenyRequest, Bank MIS, tax collection ack., TAB, collect additional =====================
-- Tables and procedures of these screens: enrolment approval's
-- DenyRequest, enrscr1's Bank MIS Vs Payments (Insids1), Tax Collection Ack. (strcollection), the
-- TAB options (TAB1) and Collect Additional (Additional; also the transfer's UpgADfee). Each is
-- written from its caller: the parameters it passes and the columns it reads.
-- enrollment, payments: under exports, MIS, masters (nextcounter there numbers instruments and receipts);
-- neftdetails: under transfers, exports, NEFT follow-ups; feecalct, feecalcrequest: under enrolment home, approvals.

-- Fee calculation sheets of registrations (feecalct, one row a line) and their approval requests.
CREATE TABLE IF NOT EXISTS feecalct (regno VARCHAR(25));
ALTER TABLE feecalct ADD COLUMN IF NOT EXISTS eno VARCHAR(25), ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS reason VARCHAR(1000) NULL;
CREATE TABLE IF NOT EXISTS feecalcrequest (slno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE feecalcrequest ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS reason VARCHAR(1000) NULL,
    ADD COLUMN IF NOT EXISTS actionby VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS actionon DATETIME NULL;
CREATE TABLE IF NOT EXISTS payments (insid VARCHAR(250) NULL);
ALTER TABLE payments ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS insno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS dated DATE NULL,
    ADD COLUMN IF NOT EXISTS bank VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS paydate DATE NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS receiptno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS category VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS favour VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS enteredby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS enteredon DATETIME NULL, ADD COLUMN IF NOT EXISTS instax DECIMAL(10,2) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(30) NULL;
CREATE TABLE IF NOT EXISTS neftdetails (slno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE neftdetails ADD COLUMN IF NOT EXISTS amount BIGINT NULL, ADD COLUMN IF NOT EXISTS regno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS received BIT NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS txnno VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS usedfor VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS usedforremark VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS usedforamount BIGINT NULL;
CREATE TABLE IF NOT EXISTS tabsales (salesid INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE tabsales ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS tabmodel VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL;

-- Additional fees a company collects (Collect Additional, the transfer's Add AD): one row a company.
CREATE TABLE IF NOT EXISTS additionalfees (company VARCHAR(200) NOT NULL PRIMARY KEY);
ALTER TABLE additionalfees ADD COLUMN IF NOT EXISTS category VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS feehead VARCHAR(50) NULL;
INSERT IGNORE INTO additionalfees (company, category, feehead) SELECT companycode, 'Additional Fee', 'AD' FROM companies;

DELIMITER $$

-- Additional / UpgADfee: col 0 company, 1 category, 2 fee head.
DROP PROCEDURE IF EXISTS sp_getadditional $$
CREATE PROCEDURE sp_getadditional()
BEGIN
    SELECT a.company, a.category, a.feehead FROM additionalfees a ORDER BY a.company;
END $$

-- enrapp, when sp_finalisecheck says NO3 (the sheet's fee plan has expired): the request waiting for
-- approval of the registration is denied with the remark, as App_exception's Deny does by request id.
-- Col 0 "Denied", or "Error..." when none is waiting.
DROP PROCEDURE IF EXISTS sp_denyrequest $$
CREATE PROCEDURE sp_denyrequest(IN regno VARCHAR(25), IN reason VARCHAR(1000), IN `user` VARCHAR(10))
BEGIN
    UPDATE feecalcrequest f SET f.status = 'Denied', f.reason = reason, f.actionby = `user`, f.actionon = NOW()
    WHERE f.regno = regno AND f.status LIKE 'Waiting for%';
    IF ROW_COUNT() = 0 THEN
        SELECT CONCAT('Error: no request of ', IFNULL(regno, ''), ' waiting for approval') AS result;
    ELSE
        UPDATE feecalct c SET c.status = 'Denied', c.reason = reason WHERE c.regno = regno AND c.eno IS NULL;
        SELECT 'Denied' AS result;
    END IF;
END $$

-- Insids1 with "Bank MIS Vs Payments": each electronic payment of the enrolment against the NEFT
-- receipt (bank MIS) whose serial it carries as instrument number.
DROP PROCEDURE IF EXISTS sp_bankmisvspayments $$
CREATE PROCEDURE sp_bankmisvspayments(IN eno VARCHAR(25))
BEGIN
    SELECT p.insid, p.mode, p.insno, p.dated, p.amount AS paid, n.txnno AS banktxn, n.amount AS bankamount,
           CASE WHEN n.slno IS NULL THEN 'Not in bank MIS' WHEN n.amount <> p.amount THEN 'Amount differs'
                ELSE 'Matched' END AS status
    FROM payments p LEFT JOIN neftdetails n ON CAST(n.slno AS CHAR) = p.insno
    WHERE p.eno = eno AND p.mode IN ('NEFT', 'CARD', 'UPI', 'Online')
    ORDER BY p.dated;
END $$

-- TAB1: the TAB models offered at the centre, each as "@model" (the TAB_option form) and its price.
DROP PROCEDURE IF EXISTS sp_gettaboptions $$
CREATE PROCEDURE sp_gettaboptions(IN regno VARCHAR(25), IN centre VARCHAR(20))
BEGIN
    SELECT CONCAT('@', t.tabmodel) AS tab_option, MAX(t.amount) AS amount
    FROM tabsales t WHERE t.tabmodel IS NOT NULL AND (centre IS NULL OR t.centre = centre OR t.centre IS NULL)
    GROUP BY t.tabmodel ORDER BY t.tabmodel;
END $$

-- Additional: one additional fee collected for the enrolment; col 0 the receipt number, or
-- "Error..." (an NEFT receipt already used, or none of that amount).
DROP PROCEDURE IF EXISTS sp_insertadditional $$
CREATE PROCEDURE sp_insertadditional(IN eno VARCHAR(25), IN company VARCHAR(200), IN category VARCHAR(200),
    IN feehead VARCHAR(50), IN mode VARCHAR(10), IN insno VARCHAR(50), IN insdate VARCHAR(10), IN bank VARCHAR(100),
    IN amount BIGINT, IN `user` VARCHAR(50))
BEGIN
    DECLARE c VARCHAR(10);
    DECLARE r VARCHAR(50);
    SELECT e.cstudy INTO c FROM enrollment e WHERE e.eno = eno LIMIT 1;
    IF mode = 'NEFT' AND NOT EXISTS (SELECT 1 FROM neftdetails n WHERE CAST(n.slno AS CHAR) = insno AND n.amount = amount
                                     AND n.received = 0) THEN
        SELECT CONCAT('Error: NEFT ', IFNULL(insno, ''), ' of ', amount, ' not found or already used') AS result;
    ELSE
        IF mode = 'NEFT' THEN
            UPDATE neftdetails n SET n.received = 1, n.usedfor = 'Additional', n.usedforremark = eno, n.usedforamount = amount
            WHERE CAST(n.slno AS CHAR) = insno;
        END IF;
        SET r = CONCAT('RT', LPAD(nextcounter('receipt'), 8, '0'));
        INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, category, favour, enteredby, enteredon,
                              paydate, centre, receiptno)
        VALUES (CONCAT(IFNULL(c, ''), 'I', LPAD(nextcounter('insid'), 8, '0')), eno, mode, insno,
                IFNULL(textdate(insdate), CURDATE()), bank, amount, CONCAT(feehead, ' - ', category),
                company, `user`, NOW(), CURDATE(), c, r);
        SELECT r AS result;
    END IF;
END $$

-- strcollection (Tax Collection Ack.): the instruments of the enrolment taxed below today's rate;
-- col 0 their tax rate, 1 date, 5 the tax difference still to collect, 7 the company.
DROP PROCEDURE IF EXISTS sp_stdiff5 $$
CREATE PROCEDURE sp_stdiff5(IN eno VARCHAR(25))
BEGIN
    DECLARE r DECIMAL(10,2);
    SELECT CAST(s.value AS DECIMAL(10,2)) INTO r FROM settings s WHERE s.name = 'strate';
    SELECT p.instax AS taxrate, DATE_FORMAT(p.dated, '%Y-%m-%d') AS insdate, p.insno, p.amount, r AS newrate,
           ROUND(p.amount * (r - p.instax) / (100 + p.instax), 0) AS difference, p.mode, p.favour AS company
    FROM payments p
    WHERE p.eno = eno AND p.instax IS NOT NULL AND p.instax < r AND IFNULL(p.status, '') <> 'Bounced'
    ORDER BY p.dated;
END $$

DELIMITER ;

-- ===================== enrolment home, approvals, enrolment input screens =====================
-- Database `sovereign` (MariaDB): enrolment home (enrscr1), approvals (enrapp, enrapp1, App_exception,
-- App_exception1), the enrolment input screens (escreen1, escreen1A2, escreen4, escrren3, FGS_escreen1) and
-- eApplication. Each procedure is written from the screens that call it: parameter names are those the program
-- passes without '@', result columns those the screens read. Tables shared with other sections are created only if
-- missing, and the columns used here are added if another section created the table without them.
--
-- The new-enrolment pipeline kept here:
--   pendingenr        a pending form (escrren3 "Save / Print"): the form acknowledgement, its instruments and the
--                     error flags (admin / etm = test-result-scholarship / efm = fee plan / esm = eschedule) that an
--                     approver clears (enrapp "Correct Error").
--   feecalcrequest    a fee calculation sheet of a registration (slno = the request id), its status:
--                     'Waiting for L1 Approval' -> ('Waiting for L2 Approval' when it has exceptions) ->
--                     'Waiting for L1 Finalise' -> 'Finalised' (sp_updateeflags), or 'Denied'.
--   dues / paymentsn  the sheet's dues and instruments, kept under the registration number until the enrolment
--                     number is generated (sp_generateeno moves the dues, sp_copypayments the instruments).
USE sovereign;

-- ---------------------------------------------------------------- tables shared with other sections
CREATE TABLE IF NOT EXISTS registration (regno VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE registration ADD COLUMN IF NOT EXISTS sid VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS candidatename VARCHAR(300) NULL, ADD COLUMN IF NOT EXISTS sname1 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS sname2 VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS sname3 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS fathername VARCHAR(300) NULL, ADD COLUMN IF NOT EXISTS mothername VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS dateofbirth DATE NULL, ADD COLUMN IF NOT EXISTS sex VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS currentclass VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS candidatemobile VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS candidatemailid VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS fathermobile VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS fathermailid VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS mothermobile VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS mothermailid VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS address VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS address2 VARCHAR(300) NULL, ADD COLUMN IF NOT EXISTS city VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS state VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS pin VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS regcentre VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS testcentre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS testdate DATE NULL, ADD COLUMN IF NOT EXISTS regdate DATETIME NULL,
    ADD COLUMN IF NOT EXISTS programcode VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS result VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS regby VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS paymode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL, ADD COLUMN IF NOT EXISTS testname VARCHAR(190) NULL;

CREATE TABLE IF NOT EXISTS enrollment (eno VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE enrollment ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS sid VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS cstudy VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS cprogram VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS batchcode VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS feeplancode VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS enrdate DATETIME NULL, ADD COLUMN IF NOT EXISTS billdate DATETIME NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS enrby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS exitoption VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS exitdate DATETIME NULL,
    ADD COLUMN IF NOT EXISTS say VARCHAR(10) NULL;

CREATE TABLE IF NOT EXISTS programs (programcode VARCHAR(20) NOT NULL PRIMARY KEY);
ALTER TABLE programs ADD COLUMN IF NOT EXISTS programname VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS class VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS years VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS active TINYINT NOT NULL DEFAULT 1;
ALTER TABLE companies ADD COLUMN IF NOT EXISTS address VARCHAR(500) NULL;
ALTER TABLE centres ADD COLUMN IF NOT EXISTS address VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS city VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS state VARCHAR(100) NULL;

-- Fee plans: valid from / to (sp_checkenr8n) and the exit plan code (sp_checkexitplan).
CREATE TABLE IF NOT EXISTS feeplans (feeplancode VARCHAR(250) NOT NULL PRIMARY KEY);
ALTER TABLE feeplans ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS program VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS feeplanname VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS active TINYINT NOT NULL DEFAULT 1,
    ADD COLUMN IF NOT EXISTS validfrom DATE NULL, ADD COLUMN IF NOT EXISTS validto DATE NULL,
    ADD COLUMN IF NOT EXISTS exitplan VARCHAR(50) NULL;
CREATE TABLE IF NOT EXISTS feeplandetails (id INT NOT NULL AUTO_INCREMENT PRIMARY KEY, feeplancode VARCHAR(250) NOT NULL);
ALTER TABLE feeplandetails ADD COLUMN IF NOT EXISTS favour VARCHAR(1000) NULL, ADD COLUMN IF NOT EXISTS category VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS insdate VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS feehead VARCHAR(15) NULL, ADD COLUMN IF NOT EXISTS fee BIGINT NULL,
    ADD COLUMN IF NOT EXISTS stax DECIMAL(15,2) NULL, ADD COLUMN IF NOT EXISTS refundable VARCHAR(15) NULL;

CREATE TABLE IF NOT EXISTS AdminBatches (CentreCode VARCHAR(10) NULL, ProgramCode VARCHAR(20) NULL,
    Years VARCHAR(10) NULL, BatchName VARCHAR(200) NULL);
ALTER TABLE AdminBatches ADD COLUMN IF NOT EXISTS StartDate VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS EndDate VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS Capacity VARCHAR(10) NULL;

CREATE TABLE IF NOT EXISTS dues (eno VARCHAR(25) NULL);
ALTER TABLE dues ADD COLUMN IF NOT EXISTS scholtype VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS feehead VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS amount BIGINT NULL, ADD COLUMN IF NOT EXISTS strate DECIMAL(15,2) NULL,
    ADD COLUMN IF NOT EXISTS duedate DATE NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS feecategory VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS favour VARCHAR(1000) NULL,
    ADD COLUMN IF NOT EXISTS refundable VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS status VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;
CREATE TABLE IF NOT EXISTS payments (insid VARCHAR(250) NULL);
ALTER TABLE payments ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS insno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS dated DATE NULL,
    ADD COLUMN IF NOT EXISTS bank VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS paydate DATE NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS receiptno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS insdue BIGINT NULL,
    ADD COLUMN IF NOT EXISTS instax DECIMAL(10,2) NULL, ADD COLUMN IF NOT EXISTS category VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS grem VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS enteredby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS enteredon DATETIME NULL, ADD COLUMN IF NOT EXISTS payid INT NULL,
    ADD COLUMN IF NOT EXISTS splitid INT NULL, ADD COLUMN IF NOT EXISTS favour VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(30) NULL;
CREATE TABLE IF NOT EXISTS paymentsn LIKE payments;
ALTER TABLE paymentsn ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS insno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS dated DATE NULL,
    ADD COLUMN IF NOT EXISTS bank VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS paydate DATE NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS receiptno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS insdue BIGINT NULL,
    ADD COLUMN IF NOT EXISTS instax DECIMAL(10,2) NULL, ADD COLUMN IF NOT EXISTS category VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS grem VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS enteredby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS enteredon DATETIME NULL, ADD COLUMN IF NOT EXISTS payid INT NULL,
    ADD COLUMN IF NOT EXISTS splitid INT NULL, ADD COLUMN IF NOT EXISTS favour VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(30) NULL;
CREATE TABLE IF NOT EXISTS banks (bankname VARCHAR(200) NOT NULL PRIMARY KEY);
CREATE TABLE IF NOT EXISTS cancelduesreq (id BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE cancelduesreq ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS reqon DATETIME NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(20) NULL;
CREATE TABLE IF NOT EXISTS duesm (id INT NOT NULL AUTO_INCREMENT PRIMARY KEY, eno VARCHAR(25) NULL);
ALTER TABLE duesm ADD COLUMN IF NOT EXISTS amt BIGINT NULL, ADD COLUMN IF NOT EXISTS st DECIMAL(10,6) NULL,
    ADD COLUMN IF NOT EXISTS dt VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS feecat VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS fav VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS clubid INT NULL, ADD COLUMN IF NOT EXISTS splitid INT NULL;
ALTER TABLE dues ADD COLUMN IF NOT EXISTS clubid INT NULL, ADD COLUMN IF NOT EXISTS splitid INT NULL;
CREATE TABLE IF NOT EXISTS counters (name VARCHAR(30) NOT NULL PRIMARY KEY, value BIGINT NOT NULL);

-- The student's web account: usermaster (username of a student id; solrenor_azure.sql) and its profile as the
-- web site keeps it (names, birth date, sex, father, e-mail; profile completed or not).
CREATE TABLE IF NOT EXISTS webprofiles (username VARCHAR(100) NOT NULL PRIMARY KEY, firstname VARCHAR(100) NULL,
    lastname VARCHAR(100) NULL, dateofbirth DATE NULL, sex VARCHAR(10) NULL, fathername VARCHAR(300) NULL,
    email VARCHAR(200) NULL, profilecompleted TINYINT NOT NULL DEFAULT 0);

CREATE TABLE IF NOT EXISTS namechange (id INT NOT NULL AUTO_INCREMENT PRIMARY KEY, regno VARCHAR(30) NULL);
ALTER TABLE namechange ADD COLUMN IF NOT EXISTS ron DATETIME NULL, ADD COLUMN IF NOT EXISTS status VARCHAR(20) NULL DEFAULT 'PENDING';
CREATE TABLE IF NOT EXISTS tabsales (salesid INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE tabsales ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS tabmodel VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS collected DECIMAL(12,2) NULL;
CREATE TABLE IF NOT EXISTS transferrequest (slno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE transferrequest ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS scentre VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS dcentre VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS sprog VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS dprog VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS sfeeplan VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS dfeeplan VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS sbatch VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS dbatch VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS ron DATETIME NULL, ADD COLUMN IF NOT EXISTS status VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS aon DATETIME NULL, ADD COLUMN IF NOT EXISTS finalised TINYINT NOT NULL DEFAULT 0;

-- The fee calculation sheet (one row a line) and the request that carries it through approval.
CREATE TABLE IF NOT EXISTS feecalct (regno VARCHAR(25));
ALTER TABLE feecalct ADD COLUMN IF NOT EXISTS eno VARCHAR(25), ADD COLUMN IF NOT EXISTS feehead VARCHAR(100),
    ADD COLUMN IF NOT EXISTS sname VARCHAR(100), ADD COLUMN IF NOT EXISTS course VARCHAR(100), ADD COLUMN IF NOT EXISTS installment INT,
    ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2), ADD COLUMN IF NOT EXISTS tax DECIMAL(12,2),
    ADD COLUMN IF NOT EXISTS total DECIMAL(12,2), ADD COLUMN IF NOT EXISTS duedate DATE,
    ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS reason VARCHAR(1000) NULL;
CREATE TABLE IF NOT EXISTS feecalcrequest (slno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE feecalcrequest ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS reason VARCHAR(1000) NULL,
    ADD COLUMN IF NOT EXISTS actionby VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS actionon DATETIME NULL,
    ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS program VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS feeplan VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS batch VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS say VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS sheetno INT NULL,
    ADD COLUMN IF NOT EXISTS raisedby VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS raisedon DATETIME NULL,
    ADD COLUMN IF NOT EXISTS formdate DATE NULL, ADD COLUMN IF NOT EXISTS errorcode VARCHAR(1000) NULL,
    ADD COLUMN IF NOT EXISTS exceptioncode VARCHAR(1000) NULL, ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS remarks VARCHAR(2000) NULL;

-- ---------------------------------------------------------------- tables of this section
-- Enrolment window of a programme at a centre for an academic year (escreen1: "eschedule").
CREATE TABLE IF NOT EXISTS eschedules (centre VARCHAR(10) NOT NULL, programcode VARCHAR(20) NOT NULL,
    say VARCHAR(10) NOT NULL, lastdate DATE NULL, PRIMARY KEY (centre, programcode, say));
-- Centres / programmes that need no TAB (sp_tabexception).
CREATE TABLE IF NOT EXISTS tabexceptions (centre VARCHAR(10) NOT NULL, say VARCHAR(10) NOT NULL DEFAULT '*',
    program VARCHAR(20) NOT NULL DEFAULT '*', PRIMARY KEY (centre, say, program));
-- Reasons offered for a pending form; the words Registration / Test / Scholarship / Feeplan / Schedule route them.
CREATE TABLE IF NOT EXISTS pendingreasons (reason VARCHAR(200) NOT NULL PRIMARY KEY, sortorder INT NOT NULL DEFAULT 0);
CREATE TABLE IF NOT EXISTS pendingenr (
    id BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY, regno VARCHAR(25) NOT NULL, centre VARCHAR(10) NULL,
    program VARCHAR(20) NULL, feeplan VARCHAR(250) NULL, inscollected INT NULL, raiser VARCHAR(50) NULL,
    remark VARCHAR(1000) NULL, amount BIGINT NULL, reason VARCHAR(500) NULL, say VARCHAR(10) NULL,
    ndds INT NULL, ddvalue BIGINT NULL, npdcs INT NULL, pdcvalue BIGINT NULL, formcollectedon DATE NULL,
    raisedby VARCHAR(100) NULL, errorcode VARCHAR(1000) NULL, exceptioncode VARCHAR(1000) NULL,
    raiserremark VARCHAR(500) NULL, adminflag TINYINT NOT NULL DEFAULT 0, etmflag TINYINT NOT NULL DEFAULT 0,
    efmflag TINYINT NOT NULL DEFAULT 0, esmflag TINYINT NOT NULL DEFAULT 0,
    status VARCHAR(20) NOT NULL DEFAULT 'Active', createdon DATETIME NULL, closedon DATETIME NULL);
-- Fee plan and batch chosen for a registration before its fee sheet (escreen4 "Proceed").
CREATE TABLE IF NOT EXISTS feeplanregmap (regno VARCHAR(25) NOT NULL PRIMARY KEY, feeplancode VARCHAR(250) NULL,
    mappedon DATETIME NULL);
ALTER TABLE feeplanregmap ADD COLUMN IF NOT EXISTS batch VARCHAR(200) NULL;
CREATE TABLE IF NOT EXISTS blacklist (eno VARCHAR(25) NOT NULL PRIMARY KEY, blacklistedby VARCHAR(50) NULL,
    blacklistedon DATETIME NULL);
-- Online e-applications (eApplication): the web user, programme, test centre and date, its schedule and a flag
-- ('RR' while a registration from it is half done); the test fee of a schedule.
CREATE TABLE IF NOT EXISTS eapplications (eappsno VARCHAR(20) NOT NULL PRIMARY KEY, username VARCHAR(100) NULL,
    programcode VARCHAR(20) NULL, testcentre VARCHAR(10) NULL, testdate DATE NULL, scheduleid BIGINT NULL,
    flag VARCHAR(10) NULL, regno VARCHAR(25) NULL);
-- Test schedules (also under registration and under the test schedule): the schedule id and test fee an e-application refers to.
CREATE TABLE IF NOT EXISTS schedules (programcode VARCHAR(25) NOT NULL, testcentrecode VARCHAR(100) NOT NULL,
    testdate DATE NOT NULL, PRIMARY KEY (programcode, testcentrecode, testdate));
ALTER TABLE schedules ADD COLUMN IF NOT EXISTS testname VARCHAR(190) NULL, ADD COLUMN IF NOT EXISTS testfee INT NULL;
ALTER TABLE schedules ADD COLUMN IF NOT EXISTS scheduleid BIGINT NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE registration ADD COLUMN IF NOT EXISTS formno VARCHAR(20) NULL;
-- FGS schools, their classes and fee plans.
CREATE TABLE IF NOT EXISTS fgsfeeplans (schoolcode VARCHAR(20) NOT NULL, class VARCHAR(20) NOT NULL,
    feeplancode VARCHAR(250) NOT NULL, PRIMARY KEY (schoolcode, class, feeplancode));

-- ---------------------------------------------------------------- seed (what a first run of the screens needs)
INSERT IGNORE INTO programs (programcode, programname, class, years) VALUES ('1001', 'Foundation Class 9', '09', '2'),
    ('1101', 'Engineering Class 11', '11', '2');
INSERT IGNORE INTO pendingreasons (reason, sortorder) VALUES ('Registration details incorrect', 1),
    ('Test result not found', 2), ('Scholarship not updated', 3), ('Feeplan related issues', 4),
    ('Enrolment Schedule closed', 5);
INSERT IGNORE INTO feeplans (feeplancode, centre, program, feeplanname, validfrom, validto)
    VALUES ('HY1001FP1', 'HY', '1001', 'Foundation Class 9 - two instalments', '2020-01-01', '2099-12-31');
INSERT INTO feeplandetails (feeplancode, favour, category, insdate, mode, feehead, fee, stax, refundable)
    SELECT 'HY1001FP1', 'FL', 'Course Fee', x.d, x.m, 'CF', x.fee, 18, NULL
    FROM (SELECT '0' AS d, 'DD' AS m, 40000 AS fee UNION SELECT '90', 'PDC', 35000) x
    WHERE NOT EXISTS (SELECT 1 FROM feeplandetails f WHERE f.feeplancode = 'HY1001FP1' AND f.insdate = x.d);
INSERT INTO AdminBatches (CentreCode, ProgramCode, Years, BatchName, StartDate, EndDate, Capacity)
    SELECT 'HY', '1001', y.y, CONCAT('HY-1001-', y.y, '-A'), NULL, NULL, '60'
    FROM (SELECT RIGHT(YEAR(CURDATE()) - 1, 2) AS y UNION SELECT RIGHT(YEAR(CURDATE()), 2) UNION SELECT RIGHT(YEAR(CURDATE()) + 1, 2)) y
    WHERE NOT EXISTS (SELECT 1 FROM AdminBatches a WHERE a.CentreCode = 'HY' AND a.ProgramCode = '1001' AND a.Years = y.y);
INSERT IGNORE INTO eschedules (centre, programcode, say, lastdate)
    SELECT 'HY', '1001', CAST(YEAR(CURDATE()) + n AS CHAR), '2099-12-31' FROM (SELECT -1 AS n UNION SELECT 0 UNION SELECT 1) x;
INSERT IGNORE INTO fgsfeeplans (schoolcode, class, feeplancode) VALUES ('FGS01', '09', 'FGS01-09-FP1'), ('FGS01', '10', 'FGS01-10-FP1');
-- The companies whose pages and logos the enrolment reports and the E Contract print (ZALDEDOR MP, Elnotor MC,
-- whose rows are in favour of BS), each with a blank placeholder logo (an 8x8 white PNG).
INSERT IGNORE INTO companies (companycode, companyname) VALUES ('MP', 'ZALDEDOR Infotech Private Limited'),
    ('MC', 'Elnotor Cognitions Pvt. Ltd.'), ('FF', 'FF'), ('HC', 'HC'), ('RC', 'RC'), ('SU', 'SU'), ('UQ', 'UQ');
UPDATE companies SET logo = 0x89504E470D0A1A0A0000000D49484452000000080000000808020000004B6D29DC0000000F4944415478DA63F88F03300C2D0900BA1EBF4189E8B6BB0000000049454E44AE426082
    WHERE companycode IN ('FL', 'MP', 'MC', 'FF', 'HC', 'RC', 'SU', 'UQ') AND logo IS NULL;

DELIMITER $$

-- ---------------------------------------------------------------- escreen1: registration number entered
-- Pending forms of registrations that got enrolled are closed (no parameters).
DROP PROCEDURE IF EXISTS sp_updatependingstatusauto $$
CREATE PROCEDURE sp_updatependingstatusauto()
BEGIN
    UPDATE pendingenr p JOIN enrollment e ON e.regno = p.regno SET p.status = 'Closed', p.closedon = NOW()
    WHERE p.status = 'Active';
    SELECT ROW_COUNT() AS closed;
END $$

-- A pending form whose errors were all cleared (status 'Corrected') becomes active again.
DROP PROCEDURE IF EXISTS sp_Update_pending_status_Active $$
CREATE PROCEDURE sp_Update_pending_status_Active(IN regno VARCHAR(25))
BEGIN
    UPDATE pendingenr p SET p.status = 'Active'
    WHERE p.regno = regno AND p.status = 'Corrected' AND p.adminflag = 0 AND p.etmflag = 0 AND p.efmflag = 0 AND p.esmflag = 0;
    SELECT 'OK' AS result;
END $$

-- Where the registration stands in the enrolment process, as the sentence escreen1 routes on.
DROP PROCEDURE IF EXISTS NE_findpendingstatus $$
CREATE PROCEDURE NE_findpendingstatus(IN regno VARCHAR(25))
BEGIN
    DECLARE e VARCHAR(25);
    DECLARE st VARCHAR(50);
    DECLARE rdate DATETIME;
    DECLARE pid BIGINT;
    SELECT x.eno INTO e FROM enrollment x WHERE x.regno = regno ORDER BY x.enrdate DESC LIMIT 1;
    SELECT f.status, f.raisedon INTO st, rdate FROM feecalcrequest f
    WHERE f.regno = regno AND IFNULL(f.status, '') <> 'Finalised' ORDER BY f.slno DESC LIMIT 1;
    SELECT p.id INTO pid FROM pendingenr p WHERE p.regno = regno AND p.status IN ('Active', 'Corrected') ORDER BY p.id DESC LIMIT 1;
    IF e IS NOT NULL THEN
        SELECT CONCAT('Already enrolled with enrollment number ', e,
                      IF(EXISTS (SELECT 1 FROM payments y WHERE y.eno = e AND IFNULL(y.receiptno, '') = ''),
                         ' and receipt not generated', '')) AS status;
    ELSEIF st = 'Denied' THEN
        SELECT CONCAT('Fee calc sheet prepared on ', DATE_FORMAT(rdate, '%d-%b-%Y'), ' Denied') AS status;
    ELSEIF st = 'Waiting for L1 Approval' THEN
        SELECT CONCAT('Fee calc sheet prepared on ', DATE_FORMAT(rdate, '%d-%b-%Y'), ' Waiting for L1 Approval. Redo ') AS status;
    ELSEIF st IS NOT NULL THEN
        SELECT CONCAT('Fee calc sheet prepared on ', DATE_FORMAT(rdate, '%d-%b-%Y'), ' ', st) AS status;
    ELSEIF pid IS NOT NULL THEN
        SELECT CONCAT('-NOFC-Form acknowledgement issued on ', DATE_FORMAT(p.formcollectedon, '%d-%b-%Y'),
                      IF(p.adminflag + p.etmflag + p.efmflag + p.esmflag > 0, '. Waiting for Error correction.', '.')) AS status
        FROM pendingenr p WHERE p.id = pid;
    ELSE
        SELECT 'NOFC NOPE' AS status;
    END IF;
END $$

-- The open pending form: 1 centre, 2 program, 3 fee plan, 4 form date, 5 academic year.
DROP PROCEDURE IF EXISTS NE_getpendingdetails $$
CREATE PROCEDURE NE_getpendingdetails(IN regno VARCHAR(25))
BEGIN
    SELECT p.regno, p.centre, p.program, p.feeplan, DATE_FORMAT(p.formcollectedon, '%Y-%m-%d') AS formdate, p.say
    FROM pendingenr p WHERE p.regno = regno AND p.status IN ('Active', 'Corrected') ORDER BY p.id DESC LIMIT 1;
END $$

-- The open fee calculation sheet: 1 centre, 2 program, 3 fee plan, 4 form date, 5 academic year.
DROP PROCEDURE IF EXISTS NE_getpendingdetails1 $$
CREATE PROCEDURE NE_getpendingdetails1(IN regno VARCHAR(25))
BEGIN
    SELECT f.regno, f.centre, f.program, f.feeplan, DATE_FORMAT(IFNULL(f.formdate, f.raisedon), '%Y-%m-%d') AS formdate, f.say
    FROM feecalcrequest f WHERE f.regno = regno AND IFNULL(f.status, '') <> 'Finalised' ORDER BY f.slno DESC LIMIT 1;
END $$

-- filldetails: 0 name, 1 father, 2 mobile, 3 e-mail, 4 student id, 5 mailing state ("NA" when not known).
DROP PROCEDURE IF EXISTS sp_checkenr9 $$
CREATE PROCEDURE sp_checkenr9(IN regno VARCHAR(25))
BEGIN
    SELECT r.candidatename, r.fathername, IFNULL(r.candidatemobile, '') AS mobile, IFNULL(r.candidatemailid, '') AS email,
           r.sid, IFNULL(NULLIF(r.state, ''), 'NA') AS mailingstate
    FROM registration r WHERE r.regno = regno;
END $$

-- The test result of the registration: SEL / CS (selected) or the result as recorded.
DROP PROCEDURE IF EXISTS sp_checkenr10 $$
CREATE PROCEDURE sp_checkenr10(IN regno VARCHAR(25))
BEGIN
    SELECT IFNULL(r.result, '') AS result FROM registration r WHERE r.regno = regno;
END $$

-- The student's web account name ('' when there is none).
DROP PROCEDURE IF EXISTS sp_checkenr12 $$
CREATE PROCEDURE sp_checkenr12(IN sid VARCHAR(25))
BEGIN
    SELECT IFNULL((SELECT u.username FROM usermaster u WHERE u.sid = sid LIMIT 1), '') AS account;
END $$

-- 'Completed' when the web account's profile is complete ('' otherwise).
DROP PROCEDURE IF EXISTS sp_checkenr13 $$
CREATE PROCEDURE sp_checkenr13(IN sid VARCHAR(25))
BEGIN
    SELECT IF(EXISTS (SELECT 1 FROM usermaster u JOIN webprofiles d ON d.username = u.username
                      WHERE u.sid = sid AND d.profilecompleted = 1), 'Completed', '') AS profile;
END $$

-- TAB status of the registration: 'No TAB', 'TAB Payment not found', or the TAB opted ('TAB opted @model').
DROP PROCEDURE IF EXISTS sp_checktabN2 $$
CREATE PROCEDURE sp_checktabN2(IN regno VARCHAR(25), IN centre VARCHAR(20), IN say INT)
BEGIN
    DECLARE m VARCHAR(100);
    DECLARE c DECIMAL(12,2);
    DECLARE found INT DEFAULT 0;
    SELECT 1, t.tabmodel, t.collected INTO found, m, c FROM tabsales t WHERE t.regno = regno ORDER BY t.salesid DESC LIMIT 1;
    IF found = 0 THEN
        SELECT 'No TAB' AS tabstatus;
    ELSEIF IFNULL(c, 0) = 0 THEN
        SELECT 'TAB Payment not found' AS tabstatus;
    ELSE
        SELECT CONCAT('TAB opted @', m) AS tabstatus;
    END IF;
END $$

-- 'Yes' when the centre (for the year and programme) needs no TAB check.
DROP PROCEDURE IF EXISTS sp_tabexception $$
CREATE PROCEDURE sp_tabexception(IN centre VARCHAR(10), IN say VARCHAR(10), IN program VARCHAR(10))
BEGIN
    SELECT IF(EXISTS (SELECT 1 FROM tabexceptions t WHERE t.centre = centre AND t.say IN ('*', IFNULL(say, ''))
                      AND t.program IN ('*', IFNULL(program, ''))), 'Yes', 'No') AS tabexception;
END $$

DROP PROCEDURE IF EXISTS sp_gettabstudname $$
CREATE PROCEDURE sp_gettabstudname(IN regno VARCHAR(25))
BEGIN
    SELECT r.candidatename FROM registration r WHERE r.regno = regno;
END $$

-- Programmes offered to the registration at the centre: those of its class with a fee plan there; the fee plans'
-- nearest and latest end dates as "Valid upto" / "Next valid upto" (text, yyyy-MM-dd).
DROP PROCEDURE IF EXISTS sp_getprograms3 $$
CREATE PROCEDURE sp_getprograms3(IN regno VARCHAR(25), IN centre VARCHAR(20))
BEGIN
    SELECT CONCAT(p.programcode, ' - ', IFNULL(p.programname, '')) AS Program,
           DATE_FORMAT(MIN(IFNULL(f.validto, '2099-12-31')), '%Y-%m-%d') AS `Valid upto`,
           DATE_FORMAT(MAX(IFNULL(f.validto, '2099-12-31')), '%Y-%m-%d') AS `Next valid upto`,
           COUNT(*) AS `Fee plans`
    FROM programs p JOIN feeplans f ON f.program = p.programcode AND f.centre = centre AND IFNULL(f.active, 1) = 1
    LEFT JOIN registration r ON r.regno = regno
    WHERE IFNULL(p.active, 1) = 1 AND (p.class IS NULL OR r.currentclass IS NULL OR p.class = r.currentclass)
      AND IFNULL(f.validto, '2099-12-31') >= CURDATE()
    GROUP BY p.programcode, p.programname ORDER BY p.programcode;
END $$

-- Enrolment window of the programme at the centre for the academic year: its last date ('' when none).
DROP PROCEDURE IF EXISTS sp_checkenr6 $$
CREATE PROCEDURE sp_checkenr6(IN programcode VARCHAR(20), IN centrecode VARCHAR(20), IN say VARCHAR(10))
BEGIN
    SELECT IFNULL((SELECT DATE_FORMAT(s.lastdate, '%Y-%m-%d') FROM eschedules s
                   WHERE s.centre = centrecode AND s.programcode = programcode AND s.say = say), '') AS lastdate;
END $$

-- Fee plans of the programme at the centre valid on the date: 0 centre, 1 program, 2 fee plan, 3 valid to.
DROP PROCEDURE IF EXISTS sp_checkenr8n $$
CREATE PROCEDURE sp_checkenr8n(IN programcode VARCHAR(20), IN centrecode VARCHAR(20), IN validon VARCHAR(10))
BEGIN
    DECLARE d DATE;
    SET d = IFNULL(textdate(validon), CURDATE());
    SELECT f.centre, f.program, f.feeplancode, DATE_FORMAT(IFNULL(f.validto, '2099-12-31'), '%Y-%m-%d') AS validto
    FROM feeplans f
    WHERE f.centre = centrecode AND f.program = programcode AND IFNULL(f.active, 1) = 1
      AND d BETWEEN IFNULL(f.validfrom, '1900-01-01') AND IFNULL(f.validto, '2099-12-31')
    ORDER BY f.validto, f.feeplancode;
END $$

-- A pending name change stops the fee sheet: its message, or '' when there is none.
DROP PROCEDURE IF EXISTS sp_checknamechange $$
CREATE PROCEDURE sp_checknamechange(IN regno VARCHAR(25))
BEGIN
    SELECT IFNULL((SELECT CONCAT('Name change request ', n.id, ' raised on ', DATE_FORMAT(n.ron, '%d-%m-%Y'),
                                 ' is pending. Fee calculation sheet can be prepared after it is approved.')
                   FROM namechange n WHERE n.regno = regno AND IFNULL(n.status, 'PENDING') = 'PENDING'
                   ORDER BY n.id DESC LIMIT 1), '') AS message;
END $$

-- Direct-enrolment rights (the special right EDR): 0 the user's centres, 1 the programmes ('*').
DROP PROCEDURE IF EXISTS sp_checkedr $$
CREATE PROCEDURE sp_checkedr(IN userid VARCHAR(50))
BEGIN
    SELECT u.centres, '*' AS programs FROM users u
    WHERE u.userid = SUBSTRING_INDEX(userid, '-', 1) AND FIND_IN_SET('EDR', REPLACE(u.rights, ' ', '')) > 0;
END $$

-- NEFT receipts booked against the registration (the NEFT Status grid).
DROP PROCEDURE IF EXISTS sp_checkNEFTstatus1 $$
CREATE PROCEDURE sp_checkNEFTstatus1(IN accinfo VARCHAR(50))
BEGIN
    SELECT n.slno AS `NEFT No`, n.regno AS `Reg. No`, n.amount AS Amount,
           IF(n.received = 1, 'Received', 'Not received') AS Status
    FROM neftdetails n WHERE n.regno = accinfo ORDER BY n.slno;
END $$

-- sp_getregdetails / sp_getenodetails (escreen1 direct enrolment, RegNrl): under registration.

DROP PROCEDURE IF EXISTS sp_geteno $$
CREATE PROCEDURE sp_geteno(IN regno VARCHAR(25))
BEGIN
    SELECT e.eno FROM enrollment e WHERE e.regno = regno ORDER BY e.enrdate DESC LIMIT 1;
END $$

-- escreen1A2: the billing (mailing) state of the student; "Fail" when the registration is not found.
DROP PROCEDURE IF EXISTS sp_UpdateMailingState $$
CREATE PROCEDURE sp_UpdateMailingState(IN RegNo VARCHAR(25), IN sid VARCHAR(25), IN MailingState VARCHAR(25))
BEGIN
    UPDATE registration r SET r.state = MailingState WHERE r.regno = RegNo;
    IF ROW_COUNT() = 0 AND NOT EXISTS (SELECT 1 FROM registration r WHERE r.regno = RegNo AND r.state = MailingState) THEN
        SELECT 'Fail' AS result;
    ELSE
        SELECT 'Success' AS result;
    END IF;
END $$

-- ---------------------------------------------------------------- escreen4
DROP PROCEDURE IF EXISTS sp_Egetbatch $$
CREATE PROCEDURE sp_Egetbatch(IN centre VARCHAR(10), IN program VARCHAR(10), IN years VARCHAR(10))
BEGIN
    SELECT a.BatchName FROM AdminBatches a
    WHERE a.CentreCode = centre AND a.ProgramCode = program
      AND (IFNULL(years, '') = '' OR a.Years = years OR RIGHT(a.Years, 2) = years)
    ORDER BY a.BatchName;
END $$

-- Enrolments in the centre's batches of the programme for the year (escreen4 reads no column).
DROP PROCEDURE IF EXISTS sp_getbatchcount $$
CREATE PROCEDURE sp_getbatchcount(IN centre VARCHAR(10), IN program VARCHAR(10), IN batch VARCHAR(250))
BEGIN
    SELECT a.BatchName, a.Capacity, (SELECT COUNT(*) FROM enrollment e WHERE e.batchcode = a.BatchName) AS enrolled
    FROM AdminBatches a WHERE a.CentreCode = centre AND a.ProgramCode = program
      AND (IFNULL(batch, '') = '' OR a.BatchName = batch OR RIGHT(a.Years, 2) = batch);
END $$

-- The exit-plan rule of the fee plan (YES / APPROVAL / OPTIONAL, or '').
DROP PROCEDURE IF EXISTS sp_checkexitplan $$
CREATE PROCEDURE sp_checkexitplan(IN fpcode VARCHAR(500))
BEGIN
    SELECT IFNULL(f.exitplan, '') AS exitplan FROM feeplans f WHERE f.feeplancode = fpcode;
END $$

DROP PROCEDURE IF EXISTS sp_CheckFeePlanCodeRegNoMap $$
CREATE PROCEDURE sp_CheckFeePlanCodeRegNoMap(IN RegNo VARCHAR(500), IN FeeplanCode VARCHAR(500), IN Batch VARCHAR(500))
BEGIN
    -- another plan chosen now (a sheet redone): the dues copied from the plan chosen before go
    DELETE FROM dues WHERE dues.eno = RegNo AND EXISTS (SELECT 1 FROM feeplanregmap m WHERE m.regno = RegNo AND m.feeplancode <> FeeplanCode);
    INSERT INTO feeplanregmap (regno, feeplancode, batch, mappedon) VALUES (RegNo, FeeplanCode, Batch, NOW())
    ON DUPLICATE KEY UPDATE feeplancode = VALUES(feeplancode), batch = VALUES(batch), mappedon = NOW();
    -- the plan's instalments become the registration's dues, which the fee calculator (feecalc3) lists
    INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, refundable, scholtype, scholper,
        status, createdon)
    SELECT RegNo, x.feehead, x.fee, x.stax, instalmentdate(x.insdate), x.mode, x.category, x.favour, x.refundable, x.scholtype,
           x.scholper, 'Due', NOW()
    FROM feeplandetails x WHERE x.feeplancode = FeeplanCode AND NOT EXISTS (SELECT 1 FROM dues d WHERE d.eno = RegNo);
    SELECT 'OK' AS result;
END $$

DELIMITER ;

DELIMITER $$

-- ---------------------------------------------------------------- escrren3: pending form entry and its acknowledgement
DROP PROCEDURE IF EXISTS sp_getreason $$
CREATE PROCEDURE sp_getreason()
BEGIN
    SELECT r.reason FROM pendingreasons r ORDER BY r.sortorder, r.reason;
END $$

-- global1.checkpreviouspendingentry: 1 when an open pending form exists, 0 when none.
DROP PROCEDURE IF EXISTS sp_checkpnr $$
CREATE PROCEDURE sp_checkpnr(IN regno VARCHAR(25))
BEGIN
    SELECT IF(EXISTS (SELECT 1 FROM pendingenr p WHERE p.regno = regno AND p.status IN ('Active', 'Corrected')), 1, 0) AS pending;
END $$

-- A new pending form (refused while one is open); col 0 its id or "Error...".
DROP PROCEDURE IF EXISTS sp_insertpendingenr $$
CREATE PROCEDURE sp_insertpendingenr(IN regno VARCHAR(25), IN centre VARCHAR(10), IN program VARCHAR(10),
    IN feeplan VARCHAR(200), IN inscollected INT, IN raiser VARCHAR(50), IN remark VARCHAR(1000), IN amount BIGINT,
    IN reason VARCHAR(500), IN say VARCHAR(10))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM registration r WHERE r.regno = regno) THEN
        SELECT CONCAT('Error: registration ', IFNULL(regno, ''), ' not found') AS result;
    ELSEIF EXISTS (SELECT 1 FROM pendingenr p WHERE p.regno = regno AND p.status IN ('Active', 'Corrected')) THEN
        SELECT 'Error: pending request already raised' AS result;
    ELSE
        INSERT INTO pendingenr (regno, centre, program, feeplan, inscollected, raiser, remark, amount, reason, say, createdon)
        VALUES (regno, centre, program, NULLIF(feeplan, ''), inscollected, raiser, remark, amount, reason, say, NOW());
        SELECT LAST_INSERT_ID() AS result;
    END IF;
END $$

-- The instruments collected with the form and the form date.
DROP PROCEDURE IF EXISTS sp_insertpendingenrs1 $$
CREATE PROCEDURE sp_insertpendingenrs1(IN regno VARCHAR(25), IN ndds INT, IN ddvalue BIGINT, IN npdcs INT,
    IN pdcvalue BIGINT, IN formcollectedon VARCHAR(20))
BEGIN
    DECLARE pid BIGINT;
    SELECT MAX(p.id) INTO pid FROM pendingenr p WHERE p.regno = regno AND p.status = 'Active';
    IF pid IS NULL THEN
        SELECT 'Error: no pending request to update' AS result;
    ELSE
        UPDATE pendingenr p SET p.ndds = ndds, p.ddvalue = ddvalue, p.npdcs = npdcs, p.pdcvalue = pdcvalue,
            p.formcollectedon = IFNULL(textdate(formcollectedon), CURDATE())
        WHERE p.id = pid;
        SELECT pid AS result;
    END IF;
END $$

-- The raiser, the error and exception codes; col 0 the status id (the pending form's id).
DROP PROCEDURE IF EXISTS sp_pendingstatusinsert $$
CREATE PROCEDURE sp_pendingstatusinsert(IN regno VARCHAR(25), IN raisedby VARCHAR(50), IN errorcode VARCHAR(1000),
    IN exceptioncode VARCHAR(1000), IN raiserremark VARCHAR(500))
BEGIN
    DECLARE pid BIGINT;
    SELECT MAX(p.id) INTO pid FROM pendingenr p WHERE p.regno = regno AND p.status = 'Active';
    IF pid IS NULL THEN
        SELECT 'Error: no pending request found' AS result;
    ELSE
        UPDATE pendingenr p SET p.raisedby = raisedby, p.errorcode = errorcode, p.exceptioncode = exceptioncode,
            p.raiserremark = raiserremark WHERE p.id = pid;
        SELECT pid AS result;
    END IF;
END $$

-- The error to correct before the fee sheet: registration (admin), test result / scholarship (etm), fee plan (efm),
-- eschedule (esm).
DROP PROCEDURE IF EXISTS sp_pendingadmininsert $$
CREATE PROCEDURE sp_pendingadmininsert(IN statusid BIGINT)
BEGIN
    UPDATE pendingenr p SET p.adminflag = 1 WHERE p.id = statusid;
    SELECT IF(ROW_COUNT() > 0 OR EXISTS (SELECT 1 FROM pendingenr p WHERE p.id = statusid), 'OK', 'Error: status not found') AS result;
END $$

DROP PROCEDURE IF EXISTS sp_pendingetminsert $$
CREATE PROCEDURE sp_pendingetminsert(IN statusid BIGINT)
BEGIN
    UPDATE pendingenr p SET p.etmflag = 1 WHERE p.id = statusid;
    SELECT IF(EXISTS (SELECT 1 FROM pendingenr p WHERE p.id = statusid), 'OK', 'Error: status not found') AS result;
END $$

DROP PROCEDURE IF EXISTS sp_pendingefminsert $$
CREATE PROCEDURE sp_pendingefminsert(IN statusid BIGINT)
BEGIN
    UPDATE pendingenr p SET p.efmflag = 1 WHERE p.id = statusid;
    SELECT IF(EXISTS (SELECT 1 FROM pendingenr p WHERE p.id = statusid), 'OK', 'Error: status not found') AS result;
END $$

DROP PROCEDURE IF EXISTS sp_pendingesminsert $$
CREATE PROCEDURE sp_pendingesminsert(IN statusid BIGINT)
BEGIN
    UPDATE pendingenr p SET p.esmflag = 1 WHERE p.id = statusid;
    SELECT IF(EXISTS (SELECT 1 FROM pendingenr p WHERE p.id = statusid), 'OK', 'Error: status not found') AS result;
END $$

-- global1.checkpreviouspendingentry1: the open pending form: 0 id, 1 form date (dd-MMM-yyyy ...), 2 regno,
-- 3 centre, 4 program, 5 academic year, 6 admin, then the three error flags escrren3 reads ("1" = to correct):
-- 7 registration or result (admin, etm), 8 efm, 9 esm; 10 fee plan.
DROP PROCEDURE IF EXISTS sp_currentpendingstatus $$
CREATE PROCEDURE sp_currentpendingstatus(IN regno VARCHAR(25))
BEGIN
    SELECT p.id, DATE_FORMAT(IFNULL(p.formcollectedon, p.createdon), '%d-%b-%Y') AS formdate, p.regno, p.centre, p.program,
           p.say, CAST(p.adminflag AS CHAR) AS admin, CAST(p.adminflag | p.etmflag AS CHAR) AS etm, CAST(p.efmflag AS CHAR) AS efm,
           CAST(p.esmflag AS CHAR) AS esm, IFNULL(p.feeplan, '') AS feeplan
    FROM pendingenr p WHERE p.regno = regno AND p.status IN ('Active', 'Corrected') ORDER BY p.id DESC LIMIT 1;
END $$

DROP PROCEDURE IF EXISTS sp_getprogram $$
CREATE PROCEDURE sp_getprogram(IN pc VARCHAR(20))
BEGIN
    SELECT CONCAT(p.programcode, ' - ', IFNULL(p.programname, '')) AS program FROM programs p WHERE p.programcode = LEFT(pc, 4)
    UNION ALL SELECT pc FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM programs p WHERE p.programcode = LEFT(pc, 4)) AND IFNULL(pc, '') <> '';
END $$

-- The centre: 0 name, 1 its company, 2 GST number, 3 address.
DROP PROCEDURE IF EXISTS sp_getstudy $$
CREATE PROCEDURE sp_getstudy(IN sc VARCHAR(20))
BEGIN
    SELECT c.centrename, c.companycode, c.strno, IFNULL(c.address, '') AS address FROM centres c WHERE c.centre = LEFT(sc, 2) OR c.centre = sc
    ORDER BY c.centre = sc DESC LIMIT 1;
END $$

DROP PROCEDURE IF EXISTS sp_getemp $$
CREATE PROCEDURE sp_getemp(IN uname VARCHAR(50))
BEGIN
    SELECT u.username FROM users u WHERE u.userid = SUBSTRING_INDEX(uname, '-', 1);
END $$

DROP PROCEDURE IF EXISTS sp_getcname $$
CREATE PROCEDURE sp_getcname(IN code VARCHAR(5))
BEGIN
    SELECT c.companyname FROM companies c WHERE c.companycode = code;
END $$

-- The instruments collected with the pending form: one row a kind (kind, count, value), then their total.
DROP PROCEDURE IF EXISTS sp_pendingcollection2 $$
CREATE PROCEDURE sp_pendingcollection2(IN regno VARCHAR(25))
BEGIN
    DECLARE pid BIGINT;
    SELECT MAX(p.id) INTO pid FROM pendingenr p WHERE p.regno = regno;
    SELECT 'DD' AS kind, IFNULL(p.ndds, 0) AS count, IFNULL(p.ddvalue, 0) AS value FROM pendingenr p WHERE p.id = pid
    UNION ALL
    SELECT 'PDC', IFNULL(p.npdcs, 0), IFNULL(p.pdcvalue, 0) FROM pendingenr p WHERE p.id = pid AND IFNULL(p.npdcs, 0) > 0;
END $$

DROP PROCEDURE IF EXISTS sp_pendingcollection3 $$
CREATE PROCEDURE sp_pendingcollection3(IN regno VARCHAR(25))
BEGIN
    SELECT IFNULL(p.ndds, 0) + IFNULL(p.npdcs, 0) AS count, IFNULL(p.ddvalue, 0) + IFNULL(p.pdcvalue, 0) AS value
    FROM pendingenr p WHERE p.regno = regno ORDER BY p.id DESC LIMIT 1;
END $$

DELIMITER ;

DELIMITER $$

-- ---------------------------------------------------------------- approvals (enrapp, enrapp1, App_exception, App_exception1)
-- 1 when the approval rights list (current_AA, e.g. "L1,L2") holds the right r.
DROP FUNCTION IF EXISTS hasright $$
CREATE FUNCTION hasright(rights VARCHAR(200), r VARCHAR(10)) RETURNS TINYINT DETERMINISTIC
BEGIN
    RETURN FIND_IN_SET(r, REPLACE(IFNULL(rights, ''), ' ', '')) > 0;
END $$

-- 1 when centre c is one of the user's centres ("*" = all).
DROP FUNCTION IF EXISTS isusercentre $$
CREATE FUNCTION isusercentre(userid VARCHAR(50), c VARCHAR(10)) RETURNS TINYINT READS SQL DATA
BEGIN
    DECLARE l VARCHAR(500);
    SELECT u.centres INTO l FROM users u WHERE u.userid = SUBSTRING_INDEX(userid, '-', 1);
    RETURN l = '*' OR FIND_IN_SET(c, REPLACE(IFNULL(l, ''), ' ', '')) > 0;
END $$

-- A date given as text: dd-MM-yyyy, yyyy-MM-dd, or a number of days from today (fee plan instalment dates).
DROP FUNCTION IF EXISTS instalmentdate $$
CREATE FUNCTION instalmentdate(d VARCHAR(50)) RETURNS DATE DETERMINISTIC
BEGIN
    IF d REGEXP '^[0-9]{2}-[0-9]{2}-[0-9]{4}$' THEN RETURN STR_TO_DATE(d, '%d-%m-%Y'); END IF;
    IF d REGEXP '^[0-9]{4}-[0-9]{2}-[0-9]{2}$' THEN RETURN STR_TO_DATE(d, '%Y-%m-%d'); END IF;
    IF d REGEXP '^-?[0-9]+$' THEN RETURN DATE_ADD(CURDATE(), INTERVAL CAST(d AS SIGNED) DAY); END IF;
    RETURN CURDATE();
END $$

-- The approver's pending list: fee sheets waiting for the approver's level and pending forms with errors to
-- correct, of the approver's centres. Columns by position 0-9 (status last), named as enrapp's filter reads them.
DROP PROCEDURE IF EXISTS sp_getpendingenrs $$
CREATE PROCEDURE sp_getpendingenrs(IN userid VARCHAR(25), IN `right` VARCHAR(25))
BEGIN
    SELECT r.candidatename AS Name_of_the_student, f.regno AS Registration_number, f.centre AS Study_centre,
           f.program AS Program_code, f.feeplan AS Feeplan_code, f.raisedby AS Raised_by,
           DATE(f.raisedon) AS Raised_on, DATE(f.formdate) AS Form_collected_on,
           f.say AS Academic_year, f.status AS Status
    FROM feecalcrequest f LEFT JOIN registration r ON r.regno = f.regno
    WHERE isusercentre(userid, f.centre)
      AND ((f.status IN ('Waiting for L1 Approval', 'Waiting for L1 Finalise') AND hasright(`right`, 'L1'))
        OR (f.status = 'Waiting for L2 Approval' AND hasright(`right`, 'L2')))
    UNION ALL
    SELECT r.candidatename, p.regno, p.centre, p.program, IFNULL(p.feeplan, ''), p.raisedby,
           DATE(p.createdon), DATE(p.formcollectedon), p.say,
           CASE WHEN p.esmflag = 1 THEN 'Eschedule Error' WHEN p.etmflag = 1 THEN 'Result/Schol Error'
                WHEN p.efmflag = 1 THEN 'Feeplan Error' ELSE 'Registration Error' END
    FROM pendingenr p LEFT JOIN registration r ON r.regno = p.regno
    WHERE p.status = 'Active' AND p.adminflag + p.etmflag + p.efmflag + p.esmflag > 0 AND isusercentre(userid, p.centre)
      AND (hasright(`right`, 'L1') OR hasright(`right`, 'L2'));
END $$

-- The approval request summary: how many of each status wait for the approver.
DROP PROCEDURE IF EXISTS sp_getpendingenrs1 $$
CREATE PROCEDURE sp_getpendingenrs1(IN userid VARCHAR(25), IN `right` VARCHAR(25))
BEGIN
    SELECT f.status AS Status, COUNT(*) AS Requests FROM feecalcrequest f
    WHERE isusercentre(userid, f.centre)
      AND ((f.status IN ('Waiting for L1 Approval', 'Waiting for L1 Finalise') AND hasright(`right`, 'L1'))
        OR (f.status = 'Waiting for L2 Approval' AND hasright(`right`, 'L2')))
    GROUP BY f.status ORDER BY f.status;
END $$

-- "Correct Error": the pending form's error is cleared (no row = done; a row tells why not).
DROP PROCEDURE IF EXISTS clearpendingflag $$
CREATE PROCEDURE clearpendingflag(IN regno VARCHAR(25), IN flag VARCHAR(10))
BEGIN
    DECLARE pid BIGINT;
    SELECT MAX(p.id) INTO pid FROM pendingenr p WHERE p.regno = regno AND p.status = 'Active';
    IF pid IS NULL THEN
        SELECT CONCAT('Error: no pending request of ', IFNULL(regno, '')) AS result;
    ELSE
        UPDATE pendingenr p SET p.esmflag = IF(flag = 'esm', 0, p.esmflag), p.etmflag = IF(flag = 'etm', 0, p.etmflag),
            p.efmflag = IF(flag = 'efm', 0, p.efmflag) WHERE p.id = pid;
        UPDATE pendingenr p SET p.status = 'Corrected'
        WHERE p.id = pid AND p.adminflag + p.etmflag + p.efmflag + p.esmflag = 0;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_clearesm $$
CREATE PROCEDURE sp_clearesm(IN regno VARCHAR(25))
BEGIN
    CALL clearpendingflag(regno, 'esm');
END $$

DROP PROCEDURE IF EXISTS sp_clearetm $$
CREATE PROCEDURE sp_clearetm(IN regno VARCHAR(25))
BEGIN
    CALL clearpendingflag(regno, 'etm');
END $$

DROP PROCEDURE IF EXISTS sp_clearefm $$
CREATE PROCEDURE sp_clearefm(IN regno VARCHAR(25))
BEGIN
    CALL clearpendingflag(regno, 'efm');
END $$

-- Can the sheet go on: NO1 while the student's web profile is incomplete, NO2 while the TAB opted is unpaid, else OK.
DROP FUNCTION IF EXISTS sheetreadiness $$
CREATE FUNCTION sheetreadiness(regno VARCHAR(25)) RETURNS VARCHAR(5) READS SQL DATA
BEGIN
    IF EXISTS (SELECT 1 FROM registration r JOIN usermaster u ON u.sid = r.sid LEFT JOIN webprofiles w ON w.username = u.username
               WHERE r.regno = regno AND IFNULL(w.profilecompleted, 0) = 0) THEN
        RETURN 'NO1';
    END IF;
    IF EXISTS (SELECT 1 FROM tabsales t WHERE t.regno = regno AND IFNULL(t.collected, 0) = 0) THEN
        RETURN 'NO2';
    END IF;
    RETURN 'OK';
END $$

-- L1 approval: NO when the approver raised the sheet, NO3 when its fee plan is no longer valid, else the readiness.
DROP PROCEDURE IF EXISTS sp_finalisecheck $$
CREATE PROCEDURE sp_finalisecheck(IN regno VARCHAR(25), IN `user` VARCHAR(10))
BEGIN
    DECLARE rb VARCHAR(100);
    DECLARE fp VARCHAR(250);
    DECLARE found INT DEFAULT 0;
    SELECT 1, f.raisedby, f.feeplan INTO found, rb, fp FROM feecalcrequest f
    WHERE f.regno = regno AND f.status LIKE 'Waiting for L_ Approval' ORDER BY f.slno DESC LIMIT 1;
    IF found = 0 THEN
        SELECT 'No request waiting for approval' AS result;
    ELSEIF SUBSTRING_INDEX(IFNULL(rb, ''), '-', 1) = SUBSTRING_INDEX(IFNULL(`user`, ''), '-', 1) THEN
        SELECT 'NO' AS result;
    ELSEIF EXISTS (SELECT 1 FROM feeplans p WHERE p.feeplancode = fp AND IFNULL(p.validto, '2099-12-31') < CURDATE()) THEN
        SELECT 'NO3' AS result;
    ELSE
        SELECT sheetreadiness(regno) AS result;
    END IF;
END $$

-- L1 finalise: OK when the sheet is approved and the student is ready (NO1 / NO2 otherwise).
DROP PROCEDURE IF EXISTS sp_finalisecheck1 $$
CREATE PROCEDURE sp_finalisecheck1(IN regno VARCHAR(25))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM feecalcrequest f WHERE f.regno = regno AND f.status = 'Waiting for L1 Finalise') THEN
        SELECT 'Not approved' AS result;
    ELSE
        SELECT sheetreadiness(regno) AS result;
    END IF;
END $$

-- The enrolment number (centre, academic year, serial: 13 characters) for the approved sheet; the enrolment is
-- made (in the sheet's batch) and the sheet's dues (kept under the registration number in dues or duesm, else the fee plan's instalments)
-- move to it.
-- "0" when there is no approved sheet.
DROP PROCEDURE IF EXISTS sp_generateeno $$
CREATE PROCEDURE sp_generateeno(IN regno VARCHAR(25))
BEGIN
    DECLARE t BIGINT;
    DECLARE e VARCHAR(25);
    SELECT MAX(f.slno) INTO t FROM feecalcrequest f WHERE f.regno = regno AND f.status = 'Waiting for L1 Finalise';
    IF t IS NULL THEN
        SELECT '0' AS eno;
    ELSE
        SELECT f.eno INTO e FROM feecalcrequest f WHERE f.slno = t;
        IF e IS NULL THEN
            SELECT CONCAT(LEFT(IFNULL(f.centre, 'XX'), 2), RIGHT(IFNULL(f.say, YEAR(CURDATE())), 2),
                          LPAD(nextcounter('eno'), 9, '0')) INTO e FROM feecalcrequest f WHERE f.slno = t;
            INSERT INTO enrollment (eno, regno, sid, cstudy, cprogram, batchcode, feeplancode, enrdate, billdate, status, enrby, say)
            SELECT e, f.regno, r.sid, f.centre, f.program, f.batch, f.feeplan, NOW(), NOW(), 'Active', f.raisedby, f.say
            FROM feecalcrequest f LEFT JOIN registration r ON r.regno = f.regno WHERE f.slno = t;
            INSERT INTO batchassociation (eno, batch, cstudy, startedon)
            SELECT e, f.batch, f.centre, NOW() FROM feecalcrequest f WHERE f.slno = t AND IFNULL(f.batch, '') <> '';
            UPDATE dues d SET d.eno = e WHERE d.eno = regno;
            IF NOT EXISTS (SELECT 1 FROM dues d WHERE d.eno = e) THEN
                INSERT INTO dues (eno, amount, strate, duedate, mode, feecategory, favour, clubid, splitid, status, createdon)
                SELECT e, ROUND(m.amt / (1 + IFNULL(m.st, 0) / 100)), m.st, instalmentdate(m.dt), m.mode, m.feecat, m.fav, m.clubid, m.splitid, 'Due', NOW()
                FROM duesm m WHERE m.eno = regno;
            END IF;
            IF NOT EXISTS (SELECT 1 FROM dues d WHERE d.eno = e) THEN
                INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, refundable, status, createdon)
                SELECT e, x.feehead, x.fee, x.stax, instalmentdate(x.insdate), x.mode, x.category, x.favour, x.refundable, 'Due', NOW()
                FROM feeplandetails x JOIN feecalcrequest f ON f.feeplan = x.feeplancode WHERE f.slno = t;
            END IF;
            UPDATE feecalct c SET c.eno = e WHERE c.regno = regno AND c.eno IS NULL;
            UPDATE feecalcrequest f SET f.eno = e WHERE f.slno = t;
        END IF;
        SELECT e AS eno;
    END IF;
END $$

-- Receipt numbers for the sheet's instruments (kept under the registration number): a row only on failure.
DROP PROCEDURE IF EXISTS sp_generatereceiptid $$
CREATE PROCEDURE sp_generatereceiptid(IN regno VARCHAR(25))
BEGIN
    DECLARE r VARCHAR(50);
    IF EXISTS (SELECT 1 FROM paymentsn p WHERE p.eno = regno AND IFNULL(p.receiptno, '') = '') THEN
        SET r = CONCAT('RT', LPAD(nextcounter('receipt'), 8, '0'));
        UPDATE paymentsn p SET p.receiptno = r WHERE p.eno = regno AND IFNULL(p.receiptno, '') = '';
    END IF;
    SELECT p.eno, 'Error: no receipt id' AS descr FROM paymentsn p WHERE p.eno = regno AND IFNULL(p.receiptno, '') = '';
END $$

-- The sheet's instruments become the enrolment's payments, and the sheet's dues are paid (paydues).
DROP PROCEDURE IF EXISTS sp_copypayments $$
CREATE PROCEDURE sp_copypayments(IN regno VARCHAR(25), IN eno VARCHAR(25))
BEGIN
    DECLARE n INT;
    IF NOT EXISTS (SELECT 1 FROM enrollment e WHERE e.eno = eno AND e.regno = regno) THEN
        SELECT CONCAT('Error: enrollment ', IFNULL(eno, ''), ' of ', IFNULL(regno, ''), ' not found') AS result;
    ELSE
        SELECT COUNT(*) INTO n FROM paymentsn p WHERE p.eno = regno;
        INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, instax, category, grem, enteredby, centre,
            paydate, enteredon, payid, splitid, favour, receiptno, status)
        SELECT p.insid, eno, p.mode, p.insno, p.dated, p.bank, p.amount, p.insdue, p.instax, p.category, p.grem, p.enteredby,
               p.centre, p.paydate, p.enteredon, p.payid, p.splitid, p.favour, p.receiptno, p.status
        FROM paymentsn p WHERE p.eno = regno;
        CALL paydues(eno, regno);
        DELETE FROM paymentsn WHERE paymentsn.eno = regno;
        SELECT CONCAT(n, ' instruments copied') AS result;
    END IF;
END $$

-- The sheet is finalised and the pending form closed.
DROP PROCEDURE IF EXISTS sp_updateeflags $$
CREATE PROCEDURE sp_updateeflags(IN regno VARCHAR(25))
BEGIN
    UPDATE feecalcrequest f SET f.status = 'Finalised', f.actionon = NOW()
    WHERE f.regno = regno AND f.status = 'Waiting for L1 Finalise' AND f.eno IS NOT NULL;
    UPDATE feecalct c JOIN feecalcrequest f ON f.eno = c.eno SET c.status = f.status WHERE c.regno = regno;
    UPDATE pendingenr p SET p.status = 'Closed', p.closedon = NOW() WHERE p.regno = regno AND p.status <> 'Closed';
    SELECT 'OK' AS result;
END $$

-- sp_getonlinefeecalc1 (enrapp1 Online Sheet, approvalscreen): under NEFT / UPI, collections.

-- App_exception: what the approver reads about the sheet, one line a row.
DROP PROCEDURE IF EXISTS sp_getfeecalcreason $$
CREATE PROCEDURE sp_getfeecalcreason(IN regno VARCHAR(25))
BEGIN
    DECLARE t BIGINT;
    SELECT MAX(f.slno) INTO t FROM feecalcrequest f WHERE f.regno = regno;
    SELECT x.line FROM (
        SELECT 1 AS k, CONCAT('Fee calculation sheet ', f.slno, ' raised by ', IFNULL(f.raisedby, ''), ' on ',
                              DATE_FORMAT(f.raisedon, '%d-%m-%Y %H:%i'), ' - ', IFNULL(f.status, '')) AS line
        FROM feecalcrequest f WHERE f.slno = t
        UNION ALL SELECT 2, CONCAT('Centre ', IFNULL(f.centre, ''), ', programme ', IFNULL(f.program, ''), ', fee plan ',
                                   IFNULL(f.feeplan, ''), ', batch ', IFNULL(f.batch, ''), ', AY ', IFNULL(f.say, ''))
        FROM feecalcrequest f WHERE f.slno = t
        UNION ALL SELECT 3, CONCAT('Errors: ', f.errorcode) FROM feecalcrequest f WHERE f.slno = t AND IFNULL(f.errorcode, '') <> ''
        UNION ALL SELECT 4, CONCAT('Exceptions: ', f.exceptioncode) FROM feecalcrequest f WHERE f.slno = t AND IFNULL(f.exceptioncode, '') <> ''
        UNION ALL SELECT 5, f.remarks FROM feecalcrequest f WHERE f.slno = t AND IFNULL(f.remarks, '') <> ''
        UNION ALL SELECT 6, CONCAT('Reason: ', f.reason) FROM feecalcrequest f WHERE f.slno = t AND IFNULL(f.reason, '') <> '') x
    ORDER BY x.k;
END $$

-- App_exception Deny: the request is denied with the reason; col 0 "Denied", or "Error" when not found.
DROP PROCEDURE IF EXISTS sp_updatefeecalct2 $$
CREATE PROCEDURE sp_updatefeecalct2(IN slno BIGINT, IN reason VARCHAR(1000))
BEGIN
    UPDATE feecalcrequest f SET f.status = 'Denied', f.reason = reason, f.actionon = NOW()
    WHERE f.slno = slno AND f.status LIKE 'Waiting for%';
    IF ROW_COUNT() = 0 THEN
        SELECT 'Error' AS result;
    ELSE
        UPDATE feecalct c JOIN feecalcrequest f ON f.regno = c.regno AND f.slno = slno SET c.status = 'Denied', c.reason = reason
        WHERE c.eno IS NULL;
        SELECT 'Denied' AS result;
    END IF;
END $$

-- App_exception Approve: L1 approval goes to L2 when the sheet has exceptions (a closed schedule or fee plan, an offer
-- past its date, a programme not offered, no or an incomplete web profile, a direct enrolment), else to L1 finalise;
-- L2 approval to L1 finalise. Col 0 the new status, or "Error".
DROP PROCEDURE IF EXISTS sp_updatefeecalct3 $$
CREATE PROCEDURE sp_updatefeecalct3(IN slno BIGINT, IN reason VARCHAR(1000))
BEGIN
    UPDATE feecalcrequest f
    SET f.status = IF(f.status = 'Waiting for L1 Approval' AND IFNULL(f.exceptioncode, '') REGEXP 'ESX|FPX|V1X|V2X|NOP|OANF|OPNC|ED,',
                      'Waiting for L2 Approval', 'Waiting for L1 Finalise'),
        f.remarks = CONCAT_WS(' | ', NULLIF(f.remarks, ''), CONCAT('Approved: ', reason)), f.actionon = NOW()
    WHERE f.slno = slno AND f.status IN ('Waiting for L1 Approval', 'Waiting for L2 Approval');
    IF ROW_COUNT() = 0 THEN
        SELECT 'Error' AS result;
    ELSE
        UPDATE feecalct c JOIN feecalcrequest f ON f.regno = c.regno AND f.slno = slno SET c.status = f.status WHERE c.eno IS NULL;
        SELECT f.status AS result FROM feecalcrequest f WHERE f.slno = slno;
    END IF;
END $$

-- App_exception1 "Dues Vs Collection": the enrolment's dues (col 5) and collections (col 6), by date.
DROP PROCEDURE IF EXISTS sp_getaccountdetails $$
CREATE PROCEDURE sp_getaccountdetails(IN eno VARCHAR(25))
BEGIN
    SELECT x.`Date`, x.Particulars, x.`Mode`, x.`Ins. No`, x.Favour, x.Dues, x.Collection FROM (
        SELECT d.duedate AS d0, DATE_FORMAT(d.duedate, '%d-%m-%Y') AS `Date`,
               CONCAT(IFNULL(d.feehead, ''), ' ', IFNULL(d.feecategory, '')) AS Particulars, d.mode AS `Mode`,
               '' AS `Ins. No`, d.favour AS Favour,
               CAST(ROUND(d.amount * (1 + IFNULL(d.strate, 0) / 100)) AS CHAR) AS Dues, NULL AS Collection
        FROM dues d WHERE d.eno = eno AND IFNULL(d.status, '') <> 'Cancelled'
        UNION ALL
        SELECT p.dated, DATE_FORMAT(p.dated, '%d-%m-%Y'), CONCAT('Receipt ', IFNULL(p.receiptno, '')), p.mode, p.insno,
               p.favour, NULL, CAST(ROUND(p.amount) AS CHAR)
        FROM payments p WHERE p.eno = eno AND IFNULL(p.status, '') <> 'Bounced') x
    ORDER BY x.d0, x.Collection IS NOT NULL;
END $$

DELIMITER ;

DELIMITER $$

-- ---------------------------------------------------------------- enrscr1 (enrolment home)
-- The latest transfer request of the enrolment not yet finalised: its status in capitals, or NOT FOUND.
DROP PROCEDURE IF EXISTS sp_viewtransferstatus $$
CREATE PROCEDURE sp_viewtransferstatus(IN eno VARCHAR(25))
BEGIN
    SELECT IFNULL((SELECT UPPER(t.status) FROM transferrequest t WHERE t.eno = eno AND IFNULL(t.finalised, 0) = 0
                   AND IFNULL(t.status, '') <> 'Denied' ORDER BY t.slno DESC LIMIT 1), 'NOT FOUND') AS status;
END $$

-- What the approved transfer changes ("1"): 0 centre, 1 (none kept apart), 2 programme, 3 batch only, 4 fee plan.
DROP PROCEDURE IF EXISTS sp_gettransflag $$
CREATE PROCEDURE sp_gettransflag(IN eno VARCHAR(25))
BEGIN
    SELECT IF(IFNULL(t.dcentre, '') <> '' AND t.dcentre <> IFNULL(t.scentre, ''), '1', '0') AS centre, '0' AS other,
           IF(IFNULL(t.dprog, '') <> '' AND t.dprog <> IFNULL(t.sprog, ''), '1', '0') AS program,
           IF(IFNULL(t.dbatch, '') <> '' AND t.dbatch <> IFNULL(t.sbatch, ''), '1', '0') AS batch,
           IF(IFNULL(t.dfeeplan, '') <> '' AND t.dfeeplan <> IFNULL(t.sfeeplan, ''), '1', '0') AS feeplan
    FROM transferrequest t WHERE t.eno = eno AND t.status = 'Approved' AND IFNULL(t.finalised, 0) = 0
    ORDER BY t.slno DESC LIMIT 1;
END $$

-- Finalise an approved transfer: the enrolment takes the new centre / programme / batch.
DROP PROCEDURE IF EXISTS finalisetransfer $$
CREATE PROCEDURE finalisetransfer(IN eno VARCHAR(25), IN what VARCHAR(10))
BEGIN
    DECLARE t BIGINT;
    SELECT MAX(x.slno) INTO t FROM transferrequest x WHERE x.eno = eno AND x.status = 'Approved' AND IFNULL(x.finalised, 0) = 0;
    IF t IS NULL THEN
        SELECT 'Error: no approved transfer request found' AS result;
    ELSE
        UPDATE enrollment e JOIN transferrequest x ON x.slno = t
        SET e.cstudy = IF(what = 'centre', IFNULL(NULLIF(x.dcentre, ''), e.cstudy), e.cstudy),
            e.cprogram = IF(what = 'prog', IFNULL(NULLIF(x.dprog, ''), e.cprogram), e.cprogram),
            e.batchcode = IFNULL(NULLIF(x.dbatch, ''), e.batchcode)
        WHERE e.eno = eno;
        UPDATE transferrequest x SET x.finalised = 1 WHERE x.slno = t;
        SELECT 'Finalised' AS result;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_finalisecentre $$
CREATE PROCEDURE sp_finalisecentre(IN eno VARCHAR(25))
BEGIN
    CALL finalisetransfer(eno, 'centre');
END $$

DROP PROCEDURE IF EXISTS sp_finaliseprog $$
CREATE PROCEDURE sp_finaliseprog(IN eno VARCHAR(25))
BEGIN
    CALL finalisetransfer(eno, 'prog');
END $$

DROP PROCEDURE IF EXISTS sp_finalisebatch $$
CREATE PROCEDURE sp_finalisebatch(IN eno VARCHAR(25))
BEGIN
    CALL finalisetransfer(eno, 'batch');
END $$

-- Blacklist: Q asks ("Not Blacklisted" / "Already Blacklisted"), B blacklists, R removes.
DROP PROCEDURE IF EXISTS sp_blacklist $$
CREATE PROCEDURE sp_blacklist(IN eno VARCHAR(25), IN stat VARCHAR(25), IN `user` VARCHAR(50))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM enrollment e WHERE e.eno = eno) THEN
        SELECT CONCAT('Error: enrollment ', IFNULL(eno, ''), ' not found') AS result;
    ELSEIF stat = 'B' THEN
        INSERT IGNORE INTO blacklist (eno, blacklistedby, blacklistedon) VALUES (eno, `user`, NOW());
        SELECT CONCAT(eno, ' Blacklisted') AS result;
    ELSEIF stat = 'R' THEN
        DELETE FROM blacklist WHERE blacklist.eno = eno;
        SELECT CONCAT(eno, ' Removed from Blacklist') AS result;
    ELSE
        SELECT IF(EXISTS (SELECT 1 FROM blacklist b WHERE b.eno = eno), 'Already Blacklisted', 'Not Blacklisted') AS result;
    END IF;
END $$

-- The tax difference still to be paid: the enrolment's instruments taxed below today's rate, less the tax differences
-- already collected (each company's balance, as strcoll collects it).
DROP PROCEDURE IF EXISTS spn_strdetail2 $$
CREATE PROCEDURE spn_strdetail2(IN eno VARCHAR(25))
BEGIN
    SELECT taxbalance(eno, 'FL', 'A') + taxbalance(eno, 'ED', 'A') + taxbalance(eno, 'USA', 'A') AS taxdue;
END $$

DROP PROCEDURE IF EXISTS sp_getregno4eno $$
CREATE PROCEDURE sp_getregno4eno(IN eno VARCHAR(25))
BEGIN
    SELECT e.regno FROM enrollment e WHERE e.eno = eno;
END $$

-- Caution deposit receipt: 0 name, 1 address, 2 centre, 3 the centre's GSTIN, 4 the text ("Error..." first when none).
DROP PROCEDURE IF EXISTS sp_getDepositReceiverDetails $$
CREATE PROCEDURE sp_getDepositReceiverDetails(IN eno VARCHAR(25))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM enrollment e WHERE e.eno = eno) THEN
        SELECT CONCAT('Error: enrollment ', IFNULL(eno, ''), ' not found') AS name;
    ELSE
        SELECT r.candidatename AS name,
               TRIM(CONCAT_WS(', ', NULLIF(r.address, ''), NULLIF(r.address2, ''), NULLIF(r.city, ''), NULLIF(r.pin, ''))) AS address,
               c.centrename AS centre, c.strno AS gstin,
               CONCAT('Caution fees / security deposit of enrollment ', e.eno) AS text
        FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno LEFT JOIN centres c ON c.centre = e.cstudy
        WHERE e.eno = eno;
    END IF;
END $$

-- Elnotor "New Collection": "No" when nothing of company BS has been paid yet (collection opens), else "Yes".
DROP PROCEDURE IF EXISTS sp_Mega_CheckAvailabiltyInPayments $$
CREATE PROCEDURE sp_Mega_CheckAvailabiltyInPayments(IN eno VARCHAR(25))
BEGIN
    SELECT IF(EXISTS (SELECT 1 FROM payments p WHERE p.eno = eno AND p.favour = 'BS'), 'Yes', 'No') AS available;
END $$

-- The dues still unpaid (exit note of the enrolment report): particulars, amount; total, tax, grand total.
DROP PROCEDURE IF EXISTS sp_getduesreport2 $$
CREATE PROCEDURE sp_getduesreport2(IN eno VARCHAR(25))
BEGIN
    WITH d AS (SELECT * FROM dues x WHERE x.eno = eno AND IFNULL(x.status, '') NOT IN ('Paid', 'Cancelled'))
    SELECT CONCAT(IFNULL(NULLIF(d.feecategory, ''), d.feehead), IFNULL(CONCAT(' (due ', DATE_FORMAT(d.duedate, '%d-%m-%Y'), ')'), '')) AS particulars,
           FORMAT(d.amount, 2) AS amount FROM d
    UNION ALL SELECT 'Total', FORMAT(SUM(d.amount), 2) FROM d HAVING COUNT(*) > 0
    UNION ALL SELECT CONCAT('GST @ ', FORMAT(MAX(IFNULL(d.strate, 0)), 2), '%'), FORMAT(SUM(d.amount * IFNULL(d.strate, 0) / 100), 2) FROM d HAVING COUNT(*) > 0
    UNION ALL SELECT 'Grand Total', FORMAT(SUM(d.amount * (1 + IFNULL(d.strate, 0) / 100)), 2) FROM d HAVING COUNT(*) > 0;
END $$

-- Enrolment report (lockdown): the dues as sp_getduesreport1, without those cancelled.
DROP PROCEDURE IF EXISTS sp_getduesreport1_Lockdown $$
CREATE PROCEDURE sp_getduesreport1_Lockdown(IN eno VARCHAR(25))
BEGIN
    CALL duesreport(eno, NULL, 1);
END $$

-- Zaldedor (company MP) pages: the enrolment's payments and dues in favour of MP, as the SOLRENOR report's.
DROP PROCEDURE IF EXISTS sp_getpayreport_Zaldedor $$
CREATE PROCEDURE sp_getpayreport_Zaldedor(IN eno VARCHAR(25))
BEGIN
    CALL companypayments(eno, 'MP');
END $$

DROP PROCEDURE IF EXISTS sp_getduesreport1_Zaldedor_Lockdown $$
CREATE PROCEDURE sp_getduesreport1_Zaldedor_Lockdown(IN eno VARCHAR(25))
BEGIN
    CALL duesreport(eno, 'MP', 1);
END $$

-- Zaldedor / Elnotor pages of the enrolment report: the dues and payments in favour of the company the page
-- names (MP; the Elnotor rows are in favour of BS, its logo is company MC's), as sp_getduesreport1 and
-- sp_getpayreport_Zaldedor give them.

-- The payments in favour of company c (a numbered list and their total; one row S.No 100 when there are none).
DROP PROCEDURE IF EXISTS companypayments $$
CREATE PROCEDURE companypayments(IN eno VARCHAR(25), IN c VARCHAR(10))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM payments p WHERE p.eno = eno AND p.favour = c) THEN
        SELECT '100' AS `S.No`, '' AS Mode, '' AS Dated, '' AS `DD/Chq. No`, '' AS Bank, '' AS Amount, '' AS Ref, c AS cn;
    ELSE
        SELECT x.sno AS `S.No`, x.mode AS Mode, x.dated AS Dated, x.insno AS `DD/Chq. No`, x.bank AS Bank, x.amount AS Amount,
               x.ref AS Ref, c AS cn
        FROM (SELECT CAST(ROW_NUMBER() OVER (ORDER BY p.dated, p.insno) AS CHAR) AS sno, p.mode, DATE_FORMAT(p.dated, '%d-%m-%Y') AS dated,
                     p.insno, p.bank, FORMAT(p.amount, 0) AS amount, IFNULL(p.receiptno, '') AS ref, 0 AS k, p.dated AS d
              FROM payments p WHERE p.eno = eno AND p.favour = c
              UNION ALL SELECT '', '', '', '', 'Total', FORMAT(SUM(p.amount), 0), '', 1, NULL FROM payments p WHERE p.eno = eno AND p.favour = c) x
        ORDER BY x.k, x.d, x.sno;
    END IF;
END $$

-- The tax on fees whose amounts times their rates (%) sum to t, rounded once, half to even (as the screens' Math.Round).
DROP FUNCTION IF EXISTS roundedtax $$
CREATE FUNCTION roundedtax(t DECIMAL(30,4)) RETURNS BIGINT DETERMINISTIC
    RETURN ROUND(t / 100) - (MOD(t, 200) = 50) $$

-- The dues per company of the enrolment report (sp_getduesreport1), or those in favour of company c only (particulars,
-- amount, cn, feehead1; the tax as enosearch counts it), without those cancelled when lockdown is 1.
DROP PROCEDURE IF EXISTS duesreport $$
CREATE PROCEDURE duesreport(IN eno VARCHAR(25), IN c VARCHAR(10), IN lockdown INT)
BEGIN
    WITH d AS (SELECT du.*, IFNULL(c, COALESCE(cp.companycode, ce.companycode)) AS cn FROM dues du
               LEFT JOIN companies cp ON cp.companycode = du.favour
               LEFT JOIN enrollment e ON e.eno = du.eno LEFT JOIN centres ce ON ce.centre = e.cstudy
               WHERE du.eno = eno AND (c IS NULL OR du.favour = c) AND (lockdown = 0 OR IFNULL(du.status, '') <> 'Cancelled')),
         t AS (SELECT d.cn, SUM(d.amount) AS amount, MAX(IFNULL(d.strate, 0)) AS strate, IF(d.clubid IS NULL,
                      SUM(roundedtax(d.amount * IFNULL(d.strate, 0))), roundedtax(SUM(d.amount * IFNULL(d.strate, 0)))) AS tax FROM d GROUP BY d.cn, d.clubid)
    SELECT CONCAT(IFNULL(NULLIF(d.feecategory, ''), d.feehead), IFNULL(CONCAT(' (due ', DATE_FORMAT(d.duedate, '%d-%m-%Y'), ')'), '')) AS particulars,
           FORMAT(d.amount, 0) AS amount, d.cn, CONCAT('1', IFNULL(DATE_FORMAT(d.duedate, '%Y%m%d'), ''), IFNULL(d.feehead, '')) AS feehead1
    FROM d
    UNION ALL SELECT 'Total', FORMAT(SUM(d.amount), 0), d.cn, '2' FROM d GROUP BY d.cn
    UNION ALL SELECT CONCAT('GST @ ', TRIM(TRAILING '.' FROM TRIM(TRAILING '0' FROM MAX(t.strate))), '%'), FORMAT(SUM(t.tax), 0), t.cn, '3' FROM t GROUP BY t.cn
    UNION ALL SELECT 'Grand Total', FORMAT(SUM(t.amount + t.tax), 0), t.cn, '4' FROM t GROUP BY t.cn;
END $$

DROP PROCEDURE IF EXISTS sp_getduesreport1_Zaldedor $$
CREATE PROCEDURE sp_getduesreport1_Zaldedor(IN eno VARCHAR(25))
BEGIN
    CALL duesreport(eno, 'MP', 0);
END $$

DROP PROCEDURE IF EXISTS sp_getduesreport1_Mega $$
CREATE PROCEDURE sp_getduesreport1_Mega(IN eno VARCHAR(25))
BEGIN
    CALL duesreport(eno, 'BS', 0);
END $$

DROP PROCEDURE IF EXISTS sp_getduesreport1_Mega_Lockdown $$
CREATE PROCEDURE sp_getduesreport1_Mega_Lockdown(IN eno VARCHAR(25))
BEGIN
    CALL duesreport(eno, 'BS', 1);
END $$

DROP PROCEDURE IF EXISTS sp_getpayreport_Megacosm $$
CREATE PROCEDURE sp_getpayreport_Megacosm(IN eno VARCHAR(25))
BEGIN
    CALL companypayments(eno, 'BS');
END $$

-- Details of > Dues and Payments (Insids1) and the E Contract (enrapp.createEcontract): the enrolment's dues
-- per company, as sp_getduesreport1 gives them.
DROP PROCEDURE IF EXISTS sp_getduesreport $$
CREATE PROCEDURE sp_getduesreport(IN eno VARCHAR(25))
BEGIN
    CALL sp_getduesreport1(eno);
END $$

-- E Contract (enrapp.createECtop): the company (0 name, 1 name and registered address).
DROP PROCEDURE IF EXISTS sp_getcompanyaddress1 $$
CREATE PROCEDURE sp_getcompanyaddress1(IN ccode VARCHAR(20))
BEGIN
    SELECT c.companyname, CONCAT(c.companyname, IFNULL(CONCAT(', ', NULLIF(c.address, '')), '')) AS address
    FROM companies c WHERE c.companycode = ccode;
END $$

-- The programme's duration in years.
DROP PROCEDURE IF EXISTS sp_getprogramyears $$
CREATE PROCEDURE sp_getprogramyears(IN pc VARCHAR(20))
BEGIN
    SELECT p.years FROM programs p WHERE p.programcode = pc AND IFNULL(p.years, '') <> '';
END $$

-- The study centre (0 name, 1 GSTIN).
DROP PROCEDURE IF EXISTS sp_getscnamef1 $$
CREATE PROCEDURE sp_getscnamef1(IN sc VARCHAR(20))
BEGIN
    SELECT c.centrename, c.strno FROM centres c WHERE c.centre = sc;
END $$

-- The contract's fee schedule, one instalment (the dues of one due date) after another: its fee heads
-- (0 fee head, 1 actual amount, 2 waiver / scholarship, 3 fee payable, 4 tax, 5 amount to pay, 6 company,
-- 7 instalment date, 8 fee head code, 9 instalment number, 10 '', 11 mode), then its "NET" row (5 the
-- instalment's amount to pay); last the "SUM" row (1-5 the totals). The actual amount is worked back from
-- the due's scholarship %.
DROP PROCEDURE IF EXISTS sp_getecontractdetails $$
CREATE PROCEDURE sp_getecontractdetails(IN eno VARCHAR(25))
BEGIN
    WITH d AS (SELECT IFNULL(NULLIF(x.feecategory, ''), x.feehead) AS head, x.amount AS payable,
                      IF(IFNULL(x.scholper, 0) > 0 AND x.scholper < 100, ROUND(x.amount * 100 / (100 - x.scholper)), x.amount) AS actual,
                      ROUND(x.amount * IFNULL(x.strate, 0) / 100) AS tax, x.favour, x.duedate, x.feehead, x.mode,
                      DENSE_RANK() OVER (ORDER BY x.duedate) AS ins
               FROM dues x WHERE x.eno = eno AND IFNULL(x.status, '') <> 'Cancelled')
    SELECT r.head, r.actual, r.waiver, r.payable, r.tax, r.topay, r.cn, r.insdate, r.feehead, r.ins, r.kind, r.mode
    FROM (SELECT d.head, CAST(d.actual AS CHAR) AS actual, CAST(d.actual - d.payable AS CHAR) AS waiver,
                 CAST(d.payable AS CHAR) AS payable, CAST(d.tax AS CHAR) AS tax, CAST(d.payable + d.tax AS CHAR) AS topay,
                 IFNULL(d.favour, '') AS cn, DATE_FORMAT(d.duedate, '%d-%m-%Y') AS insdate, IFNULL(d.feehead, '') AS feehead,
                 d.ins, '' AS kind, IFNULL(d.mode, '') AS mode, 0 AS k
          FROM d
          UNION ALL
          SELECT '', '', '', '', '', CAST(SUM(d.payable + d.tax) AS CHAR), '', DATE_FORMAT(MIN(d.duedate), '%d-%m-%Y'), '', d.ins, 'NET',
                 IFNULL(GROUP_CONCAT(DISTINCT d.mode SEPARATOR '/'), ''), 1
          FROM d GROUP BY d.ins
          UNION ALL
          SELECT '', CAST(SUM(d.actual) AS CHAR), CAST(SUM(d.actual - d.payable) AS CHAR), CAST(SUM(d.payable) AS CHAR),
                 CAST(SUM(d.tax) AS CHAR), CAST(SUM(d.payable + d.tax) AS CHAR), '', '', '', 999999, 'SUM', '', 2
          FROM d HAVING COUNT(*) > 0) r
    ORDER BY r.ins, r.k, r.feehead;
END $$

-- The date by which an exit must be told (the exit clause): the earliest refund date of the enrolment's dues.
DROP PROCEDURE IF EXISTS sp_getrefunddate $$
CREATE PROCEDURE sp_getrefunddate(IN eno VARCHAR(25))
BEGIN
    SELECT MIN(textdate(d.refundable)) AS refunddate FROM dues d
    WHERE d.eno = eno AND IFNULL(d.status, '') <> 'Cancelled' AND textdate(d.refundable) IS NOT NULL
    HAVING COUNT(*) > 0;
END $$

-- Transfer report: the date of the enrolment's latest finalised (else approved) transfer, yyyy-MM-dd.
DROP PROCEDURE IF EXISTS sp_gettransdate $$
CREATE PROCEDURE sp_gettransdate(IN eno VARCHAR(25))
BEGIN
    SELECT DATE_FORMAT(IFNULL(t.aon, t.ron), '%Y-%m-%d') AS transdate FROM transferrequest t
    WHERE t.eno = eno AND t.status = 'Approved' ORDER BY t.finalised DESC, t.slno DESC LIMIT 1;
END $$

-- The time of the enrolment's latest finalised (else approved) transfer, at which the transfer report splits.
DROP FUNCTION IF EXISTS transfertime $$
CREATE FUNCTION transfertime(eno VARCHAR(25)) RETURNS DATETIME READS SQL DATA
    RETURN (SELECT IFNULL(t.aon, t.ron) FROM transferrequest t WHERE t.eno = eno AND t.status = 'Approved'
            ORDER BY t.finalised DESC, t.slno DESC LIMIT 1) $$

-- Payments entered before / from the transfer date (S.No, Mode, Dated, DD/Chq. No, Bank, Amount, Ref, cn); the
-- transfer's day (sp_gettransdate's) splits at its time, as sp_getduesold.
DROP PROCEDURE IF EXISTS payreport $$
CREATE PROCEDURE payreport(IN eno VARCHAR(25), IN d1 DATE, IN d2 DATE)
BEGIN
    DECLARE td DATETIME DEFAULT transfertime(eno);
    WITH q AS (SELECT p.*, COALESCE(cp.companycode, ce.companycode) AS cn FROM payments p
               LEFT JOIN companies cp ON cp.companycode = p.favour
               LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN centres ce ON ce.centre = e.cstudy
               WHERE p.eno = eno AND COALESCE(p.enteredon, p.paydate, p.dated) >= IF(d1 = DATE(td), td, d1)
                 AND COALESCE(p.enteredon, p.paydate, p.dated) < IF(d2 = DATE(td), td, d2))
    SELECT x.sno AS `S.No`, x.mode AS Mode, x.dated AS Dated, x.insno AS `DD/Chq. No`, x.bank AS Bank, x.amount AS Amount,
           x.ref AS Ref, x.cn
    FROM (SELECT CAST(ROW_NUMBER() OVER (PARTITION BY q.cn ORDER BY q.dated, q.insno) AS CHAR) AS sno, q.mode,
                 DATE_FORMAT(q.dated, '%d-%m-%Y') AS dated, q.insno, q.bank, FORMAT(q.amount, 2) AS amount,
                 IFNULL(q.receiptno, '') AS ref, q.cn, 0 AS k, q.dated AS d FROM q
          UNION ALL SELECT '', '', '', '', 'Total', FORMAT(SUM(q.amount), 2), '', q.cn, 1, NULL FROM q GROUP BY q.cn) x
    ORDER BY x.cn, x.k, x.d, x.sno;
END $$

DROP PROCEDURE IF EXISTS sp_getpayreportold $$
CREATE PROCEDURE sp_getpayreportold(IN eno VARCHAR(25), IN `date` VARCHAR(10))
BEGIN
    CALL payreport(eno, '1900-01-01', IF(`date` = '', '1900-01-01', IFNULL(textdate(`date`), '2999-12-31')));
END $$

DROP PROCEDURE IF EXISTS sp_getpayreport3 $$
CREATE PROCEDURE sp_getpayreport3(IN eno VARCHAR(25), IN `date` VARCHAR(10))
BEGIN
    CALL payreport(eno, IFNULL(textdate(`date`), '1900-01-01'), '2999-12-31');
END $$

-- Dues made before the transfer (sp_gettransdate's; particulars, amount).
DROP PROCEDURE IF EXISTS sp_getduesold $$
CREATE PROCEDURE sp_getduesold(IN eno VARCHAR(25))
BEGIN
    DECLARE td DATETIME DEFAULT transfertime(eno);
    SELECT CONCAT(IFNULL(NULLIF(d.feecategory, ''), d.feehead), IFNULL(CONCAT(' (due ', DATE_FORMAT(d.duedate, '%d-%m-%Y'), ')'), '')) AS particulars,
           FORMAT(d.amount, 2) AS amount
    FROM dues d WHERE d.eno = eno AND (td IS NULL OR IFNULL(d.createdon, '1900-01-01') < td)
    ORDER BY d.duedate;
END $$

-- Dues the transfer made (from its time on, paid or not), per company, as sp_getduesreport1 (the tax as enosearch counts it).
DROP PROCEDURE IF EXISTS sp_getduesreport3 $$
CREATE PROCEDURE sp_getduesreport3(IN eno VARCHAR(25))
BEGIN
    DECLARE td DATETIME DEFAULT transfertime(eno);
    WITH d AS (SELECT du.*, COALESCE(cp.companycode, ce.companycode) AS cn FROM dues du
               LEFT JOIN companies cp ON cp.companycode = du.favour
               LEFT JOIN enrollment e ON e.eno = du.eno LEFT JOIN centres ce ON ce.centre = e.cstudy
               WHERE du.eno = eno AND IFNULL(du.status, '') <> 'Cancelled' AND (td IS NULL OR IFNULL(du.createdon, '1900-01-01') >= td)),
         t AS (SELECT d.cn, SUM(d.amount) AS amount, MAX(IFNULL(d.strate, 0)) AS strate, IF(d.clubid IS NULL,
                      SUM(roundedtax(d.amount * IFNULL(d.strate, 0))), roundedtax(SUM(d.amount * IFNULL(d.strate, 0)))) AS tax FROM d GROUP BY d.cn, d.clubid)
    SELECT CONCAT(IFNULL(NULLIF(d.feecategory, ''), d.feehead), IFNULL(CONCAT(' (due ', DATE_FORMAT(d.duedate, '%d-%m-%Y'), ')'), '')) AS particulars,
           FORMAT(d.amount, 2) AS amount, d.cn, CONCAT('1', IFNULL(DATE_FORMAT(d.duedate, '%Y%m%d'), ''), IFNULL(d.feehead, '')) AS feehead1
    FROM d
    UNION ALL SELECT 'Total', FORMAT(SUM(d.amount), 2), d.cn, '2' FROM d GROUP BY d.cn
    UNION ALL SELECT CONCAT('GST @ ', FORMAT(MAX(t.strate), 2), '%'), FORMAT(SUM(t.tax), 2), t.cn, '3' FROM t GROUP BY t.cn
    UNION ALL SELECT 'Grand Total', FORMAT(SUM(t.amount + t.tax), 2), t.cn, '4' FROM t GROUP BY t.cn;
END $$

-- The transfer report's enrolment details, by position as sp_getenoreport (0-22).
DROP PROCEDURE IF EXISTS sp_getenoreport3 $$
CREATE PROCEDURE sp_getenoreport3(IN eno VARCHAR(25))
BEGIN
    SELECT e.eno, e.regno, IFNULL(e.sid, r.sid) AS sid, e.feeplancode, e.enrdate, e.enrby, e.cstudy, e.cprogram,
           e.batchcode, '' AS induction, '' AS commencement, e.status, e.billdate, r.candidatename, r.fathername,
           r.mothername, CONCAT_WS(' / ', IFNULL(r.address, ''), IFNULL(r.address2, ''), IFNULL(r.city, ''), IFNULL(r.state, ''), IFNULL(r.pin, '')) AS address,
           r.dateofbirth, IF(r.sex IN ('1', 'M', 'Male', 'True', 'true'), 'Male', IF(IFNULL(r.sex, '') = '', '', 'Female')) AS sex,
           r.candidatemobile, r.candidatemailid, IFNULL(e.exitoption, '') AS exitoption, '' AS srank
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE e.eno = eno;
END $$

DELIMITER ;

DELIMITER $$

-- enrscr1 Status of / Details of Cancel Dues: the latest cancellation request of the enrolment
-- (cancelduesreq), as "Pending" or "Approved" text.
DROP PROCEDURE IF EXISTS sp_canceldues9 $$
CREATE PROCEDURE sp_canceldues9(IN eno VARCHAR(25))
BEGIN
    DECLARE st VARCHAR(20);
    DECLARE d DATETIME;
    DECLARE found INT DEFAULT 0;
    SELECT 1, c.status, c.reqon INTO found, st, d FROM cancelduesreq c WHERE c.eno = eno ORDER BY c.id DESC LIMIT 1;
    IF found = 0 THEN
        SELECT 'No cancel dues request found.' AS status;
    ELSEIF st IN ('Approved', 'Done', 'Executed', 'Cancelled') THEN
        SELECT CONCAT('Cancel dues request raised on ', DATE_FORMAT(d, '%d-%m-%Y'), ' is Approved.') AS status;
    ELSEIF st = 'Denied' THEN
        SELECT CONCAT('Cancel dues request raised on ', DATE_FORMAT(d, '%d-%m-%Y'), ' is Denied.') AS status;
    ELSE
        SELECT CONCAT('Cancel dues request raised on ', DATE_FORMAT(d, '%d-%m-%Y'), ' is Pending for approval.') AS status;
    END IF;
END $$

-- ---------------------------------------------------------------- FGS_escreen1
DROP PROCEDURE IF EXISTS sp_FGS_GetSchools $$
CREATE PROCEDURE sp_FGS_GetSchools()
BEGIN
    SELECT DISTINCT f.schoolcode FROM fgsfeeplans f ORDER BY f.schoolcode;
END $$

DROP PROCEDURE IF EXISTS sp_FGS_GetCandidate $$
CREATE PROCEDURE sp_FGS_GetCandidate(IN RegNo VARCHAR(25))
BEGIN
    SELECT r.candidatename FROM registration r WHERE r.regno = RegNo;
END $$

-- Option "Class": the classes of the school; "FeePlanCode": the fee plans of the class.
DROP PROCEDURE IF EXISTS sp_FGS_GetClassAndFeePlanCode $$
CREATE PROCEDURE sp_FGS_GetClassAndFeePlanCode(IN `Option` VARCHAR(100), IN SchoolCode VARCHAR(100), IN Class VARCHAR(100))
BEGIN
    IF `Option` = 'Class' THEN
        SELECT DISTINCT f.class FROM fgsfeeplans f WHERE f.schoolcode = SchoolCode ORDER BY f.class;
    ELSEIF `Option` = 'FeePlanCode' THEN
        SELECT f.feeplancode FROM fgsfeeplans f WHERE f.class = Class AND (SchoolCode IS NULL OR f.schoolcode = SchoolCode)
        ORDER BY f.feeplancode;
    ELSE
        SELECT CONCAT('Error: unknown option ', IFNULL(`Option`, '')) AS result;
    END IF;
END $$

-- ---------------------------------------------------------------- eApplication
-- The e-application: 0 web user, 1 programme, 2 test centre, 3 test date, 4 schedule id, 5 flag ("RR").
DROP PROCEDURE IF EXISTS sp_geteapps $$
CREATE PROCEDURE sp_geteapps(IN eappsno VARCHAR(20))
BEGIN
    SELECT a.username, a.programcode, a.testcentre, DATE_FORMAT(a.testdate, '%Y-%m-%d') AS testdate, a.scheduleid,
           IFNULL(a.flag, '') AS flag
    FROM eapplications a WHERE a.eappsno = eappsno;
END $$

-- The test fee of the schedule.
DROP PROCEDURE IF EXISTS sp_Egettestfee $$
CREATE PROCEDURE sp_Egettestfee(IN scheduleid BIGINT, IN sflag VARCHAR(10))
BEGIN
    SELECT s.testfee FROM schedules s WHERE s.scheduleid = scheduleid AND s.testfee IS NOT NULL;
END $$

-- The web user's profile: 0 first name, 1 last name, 2 birth date, 3 sex, 4 father, 5 e-mail.
DROP PROCEDURE IF EXISTS sp_Egetuserdetails $$
CREATE PROCEDURE sp_Egetuserdetails(IN username VARCHAR(100))
BEGIN
    SELECT w.firstname, w.lastname, DATE_FORMAT(w.dateofbirth, '%Y-%m-%d') AS dateofbirth, w.sex, w.fathername, w.email
    FROM webprofiles w WHERE w.username = username;
END $$

-- sp_getbanks (eApplication bank list): under registration.

-- The registration made from an e-application: its test and fee, as a counter registration (sp_insertpart1 of
-- RegNrl); col 0 its status ("Error..." on failure).
DROP PROCEDURE IF EXISTS sp_Einsertpart1 $$
CREATE PROCEDURE sp_Einsertpart1(IN regno VARCHAR(20), IN scheduleid BIGINT, IN studycentre VARCHAR(10), IN class VARCHAR(2),
    IN ay VARCHAR(4), IN regcentre VARCHAR(2), IN regby VARCHAR(20), IN formno VARCHAR(20), IN testfee INT, IN amount INT,
    IN `mode` VARCHAR(10), IN billno VARCHAR(20))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM eapplications a WHERE a.eappsno = formno) THEN
        SELECT CONCAT('Error: e-application ', IFNULL(formno, ''), ' not found') AS status;
    ELSE
        UPDATE eapplications a SET a.flag = 'RR', a.regno = regno WHERE a.eappsno = formno;
        CALL sp_insertpart1(regno, scheduleid, studycentre, class, ay, regcentre, regby, formno, testfee, amount, `mode`, billno);
    END IF;
END $$

-- The e-application's student (web profile and account) is copied into its registration; the application is done.
DROP PROCEDURE IF EXISTS sp_efillregistration2 $$
CREATE PROCEDURE sp_efillregistration2(IN eapps VARCHAR(20))
BEGIN
    DECLARE rno VARCHAR(25);
    SELECT a.regno INTO rno FROM eapplications a WHERE a.eappsno = eapps;
    IF rno IS NULL OR NOT EXISTS (SELECT 1 FROM registration r WHERE r.regno = rno) THEN
        SELECT CONCAT('Error: no registration made from e-application ', IFNULL(eapps, '')) AS status;
    ELSE
        UPDATE registration r JOIN eapplications a ON a.eappsno = eapps LEFT JOIN webprofiles w ON w.username = a.username
        LEFT JOIN usermaster u ON u.username = a.username
        SET r.candidatename = TRIM(CONCAT_WS(' ', w.firstname, w.lastname)), r.sname1 = w.firstname, r.sname3 = w.lastname,
            r.fathername = w.fathername, r.dateofbirth = w.dateofbirth, r.sex = w.sex, r.candidatemailid = w.email,
            r.sid = IFNULL(r.sid, u.sid), r.programcode = IFNULL(r.programcode, a.programcode),
            r.testcentre = IFNULL(r.testcentre, a.testcentre), r.testdate = IFNULL(r.testdate, a.testdate)
        WHERE r.regno = rno;
        UPDATE eapplications a SET a.flag = 'Done' WHERE a.eappsno = eapps;
        SELECT 'Success' AS status;
    END IF;
END $$

DELIMITER ;

DELIMITER $$

-- feecalc5 "Fee calculation sheet": the sheet's lines (feecalct) are made from the instalments chosen for the
-- registration (duesm, else the mapped fee plan's), and the sheet goes for approval (feecalcrequest 'Waiting for
-- L1 Approval', raised by whoever entered its instruments; a denied or waiting sheet is replaced, i.e. redone).
DROP PROCEDURE IF EXISTS sp_VerifyAndUpdatefeecalct $$
CREATE PROCEDURE sp_VerifyAndUpdatefeecalct(IN RegNo VARCHAR(25))
BEGIN
    DECLARE fp VARCHAR(250);
    DECLARE b VARCHAR(200);
    DECLARE t BIGINT;
    SELECT m.feeplancode, m.batch INTO fp, b FROM feeplanregmap m WHERE m.regno = RegNo;
    IF fp IS NULL THEN
        SELECT CONCAT('Error: no fee plan chosen for ', IFNULL(RegNo, '')) AS result;
    ELSE
        DELETE FROM feecalct WHERE feecalct.regno = RegNo AND feecalct.eno IS NULL;
        IF EXISTS (SELECT 1 FROM duesm m WHERE m.eno = RegNo) THEN
            INSERT INTO feecalct (regno, sname, course, batchcode, installment, feehead, amount, tax, total, duedate, status)
            SELECT RegNo, r.candidatename, f.program, b, ROW_NUMBER() OVER (ORDER BY instalmentdate(m.dt), m.id), m.feecat,
                   ROUND(m.amt / (1 + IFNULL(m.st, 0) / 100), 2), m.amt - ROUND(m.amt / (1 + IFNULL(m.st, 0) / 100), 2), m.amt,
                   instalmentdate(m.dt),
                   'Waiting for L1 Approval'
            FROM duesm m JOIN feeplans f ON f.feeplancode = fp LEFT JOIN registration r ON r.regno = RegNo WHERE m.eno = RegNo;
        ELSE
            INSERT INTO feecalct (regno, sname, course, batchcode, installment, feehead, amount, tax, total, duedate, status)
            SELECT RegNo, r.candidatename, f.program, b, ROW_NUMBER() OVER (ORDER BY instalmentdate(x.insdate), x.id),
                   CONCAT_WS(' - ', x.feehead, x.category), x.fee, ROUND(x.fee * IFNULL(x.stax, 0) / 100, 2),
                   ROUND(x.fee * (1 + IFNULL(x.stax, 0) / 100), 2), instalmentdate(x.insdate), 'Waiting for L1 Approval'
            FROM feeplandetails x JOIN feeplans f ON f.feeplancode = x.feeplancode LEFT JOIN registration r ON r.regno = RegNo
            WHERE x.feeplancode = fp;
        END IF;
        SELECT MAX(f.slno) INTO t FROM feecalcrequest f
        WHERE f.regno = RegNo AND f.status IN ('Waiting for L1 Approval', 'Denied');
        IF t IS NULL THEN
            INSERT INTO feecalcrequest (regno, status) VALUES (RegNo, 'Waiting for L1 Approval');
            SET t = LAST_INSERT_ID();
        END IF;
        UPDATE feecalcrequest q JOIN feeplans f ON f.feeplancode = fp
        SET q.status = 'Waiting for L1 Approval', q.centre = f.centre, q.program = f.program, q.feeplan = fp, q.batch = b,
            q.say = COALESCE((SELECT CONCAT('20', RIGHT(a.Years, 2)) FROM AdminBatches a WHERE a.BatchName = b LIMIT 1),
                             (SELECT p.say FROM pendingenr p WHERE p.regno = RegNo ORDER BY p.id DESC LIMIT 1),
                             CAST(IF(MONTH(CURDATE()) > 8, YEAR(CURDATE()) + 1, YEAR(CURDATE())) AS CHAR)),
            q.raisedby = COALESCE((SELECT n.enteredby FROM paymentsn n WHERE n.eno = RegNo ORDER BY n.enteredon DESC LIMIT 1), q.raisedby),
            q.raisedon = NOW(), q.reason = NULL,
            q.formdate = COALESCE((SELECT p.formcollectedon FROM pendingenr p WHERE p.regno = RegNo ORDER BY p.id DESC LIMIT 1), CURDATE()),
            q.exceptioncode = (SELECT p.exceptioncode FROM pendingenr p WHERE p.regno = RegNo ORDER BY p.id DESC LIMIT 1),
            q.errorcode = (SELECT p.errorcode FROM pendingenr p WHERE p.regno = RegNo ORDER BY p.id DESC LIMIT 1)
        WHERE q.slno = t;
        SELECT CONCAT('Fee calculation sheet ', t, ' waiting for L1 approval') AS result;
    END IF;
END $$

DELIMITER ;

-- ===================== registration, follow-ups, fee calculators, fee plans =====================
-- Database `sovereign` (MariaDB): registration (RegNrl, RegNrlT and its look-ups), follow-ups,
-- registration counts/search/cancel, m-registration, fee calculators, fee plans, AD and transfer fees.
-- Each procedure is written from the screens that call it: parameter names are those the program passes
-- without '@', result columns those the screens read. Tables shared with other sections are created only if
-- missing, and the columns used here are added if another section created the table without them.
USE sovereign;

-- ---------------------------------------------------------------- tables
CREATE TABLE IF NOT EXISTS regcounters (name VARCHAR(60) NOT NULL PRIMARY KEY, value BIGINT NOT NULL);
INSERT IGNORE INTO regcounters (name, value) VALUES ('sid', 500000000), ('regid', 0), ('invoice', 0);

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

-- Test schedules (also under the test schedule): the id and test fee a registration takes.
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

-- Wallets (money given in advance), their use, online payments awaiting use, e-mails queued.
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

DROP FUNCTION IF EXISTS nextregcounter $$
CREATE FUNCTION nextregcounter(n VARCHAR(60)) RETURNS BIGINT MODIFIES SQL DATA
BEGIN
    DECLARE v BIGINT;
    INSERT INTO regcounters (name, value) VALUES (n, 1) ON DUPLICATE KEY UPDATE value = value + 1;
    SELECT c.value INTO v FROM regcounters c WHERE c.name = n;
    RETURN v;
END $$

-- The test fee of a schedule (the schedule's own, else the installation's).
DROP FUNCTION IF EXISTS scheduletestfee $$
CREATE FUNCTION scheduletestfee(sid BIGINT) RETURNS INT READS SQL DATA
BEGIN
    DECLARE f INT;
    SELECT s.testfee INTO f FROM schedules s WHERE s.scheduleid = sid;
    IF f IS NULL THEN
        SELECT CAST(x.value AS UNSIGNED) INTO f FROM settings x WHERE x.name = 'testfee';
    END IF;
    RETURN IFNULL(f, 0);
END $$

-- A registration number: "04" + test date yyMMdd + test centre (3) + program (4) + running number (4) = 19.
DROP FUNCTION IF EXISTS regnoprefix $$
CREATE FUNCTION regnoprefix(sid BIGINT) RETURNS VARCHAR(20) READS SQL DATA
BEGIN
    DECLARE p VARCHAR(20);
    SELECT CONCAT('#', DATE_FORMAT(s.testdate, '%y%m%d'), RIGHT(LPAD(s.testcentrecode, 3, '0'), 3),
                  RIGHT(LPAD(s.programcode, 4, '0'), 4))
    INTO p FROM schedules s WHERE s.scheduleid = sid;
    RETURN p;
END $$

DROP FUNCTION IF EXISTS newregno $$
CREATE FUNCTION newregno(sid BIGINT, servercode VARCHAR(10)) RETURNS VARCHAR(25) MODIFIES SQL DATA
BEGIN
    DECLARE p VARCHAR(25);
    SET p = REPLACE(regnoprefix(sid), '#', IFNULL(servercode, '04'));
    RETURN CONCAT(p, LPAD(nextregcounter(CONCAT('regno', p)), 4, '0'));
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
DROP PROCEDURE IF EXISTS profilefromreg $$
CREATE PROCEDURE profilefromreg(IN psid VARCHAR(25))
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
    CALL profilefromreg(vsid);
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
        SET vsid = CAST(nextregcounter('sid') AS CHAR);
    ELSE
        SET vsid = SID;
        CALL profilefromreg(vsid);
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
DROP FUNCTION IF EXISTS findschedule $$
CREATE FUNCTION findschedule(pc VARCHAR(25), tc VARCHAR(100), td DATE) RETURNS BIGINT READS SQL DATA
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
    SET sch = findschedule(PgmCode, TestCentre, CAST(TestDate AS DATE));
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
    SET sch = findschedule(programcode, testcentre, CAST(Testdate AS DATE));
    IF sch IS NULL THEN
        SELECT 'Error: No test schedule for this program, test centre and date.' AS regid, '' AS testfee;
    ELSEIF NOT EXISTS (SELECT 1 FROM students s WHERE s.sid = SID) THEN
        SELECT 'Error: SID not found.' AS regid, '' AS testfee;
    ELSEIF EXISTS (SELECT 1 FROM registration r WHERE r.sid = SID AND r.scheduleid = sch AND IFNULL(r.status, '') <> 'Cancelled') THEN
        SELECT 'NA' AS regid, '' AS testfee;
    ELSE
        SET fee = scheduletestfee(sch);
        IF IFNULL(Coupon, '') <> '' THEN
            SELECT IFNULL(c.Discount, 0) INTO disc FROM RCoupon c
            WHERE c.CouponCode = Coupon AND IFNULL(c.Status, 'Valid') = 'Valid' AND (c.ValidTill IS NULL OR c.ValidTill >= CURDATE());
            SET fee = GREATEST(fee - disc, 0);
        END IF;
        SET rid = CAST(nextregcounter('regid') AS CHAR);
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

-- Pays and numbers a RegID: the registration row with its number (col1) and invoice (col2). Paid from a wallet
-- (method 10, the wallet id in InsNo) the fee is debited from the wallet and its use recorded.
DROP PROCEDURE IF EXISTS SR_P5 $$
CREATE PROCEDURE SR_P5(IN Regid VARCHAR(20), IN regcentre VARCHAR(20), IN paymentmethod VARCHAR(20),
    IN TestFee VARCHAR(20), IN Insdated VARCHAR(20), IN Bank VARCHAR(20), IN InsNo VARCHAR(20), IN Regby VARCHAR(20))
BEGIN
    DECLARE sch BIGINT;
    DECLARE rno VARCHAR(25);
    DECLARE inv VARCHAR(30);
    DECLARE pmode VARCHAR(20);
    DECLARE fee DECIMAL(12,2);
    SELECT findschedule(q.programcode, q.testcentre, q.testdate), CAST(IFNULL(NULLIF(TestFee, ''), q.testfee) AS DECIMAL(12,2))
    INTO sch, fee FROM regrequests q WHERE q.regid = Regid;
    IF NOT EXISTS (SELECT 1 FROM regrequests q WHERE q.regid = Regid) THEN
        SELECT 'Error: RegID not found.' AS status, '' AS regno, '' AS invoiceno;
    ELSEIF EXISTS (SELECT 1 FROM regrequests q WHERE q.regid = Regid AND q.regno IS NOT NULL) THEN
        SELECT 'Success' AS status, q.regno, r.billno FROM regrequests q JOIN registration r ON r.regno = q.regno
        WHERE q.regid = Regid;
    ELSEIF sch IS NULL THEN
        SELECT 'Error: The test schedule of this RegID no longer exists.' AS status, '' AS regno, '' AS invoiceno;
    ELSEIF paymentmethod = '10' AND NOT EXISTS (SELECT 1 FROM wallet w WHERE w.walletid = InsNo AND IFNULL(w.balance, 0) >= fee) THEN
        SELECT 'Error: Insufficient wallet balance.' AS status, '' AS regno, '' AS invoiceno;
    ELSE
        SET pmode = CASE paymentmethod WHEN '8' THEN 'Cash' WHEN '9' THEN 'Paytm' WHEN '7' THEN 'NEFT'
            WHEN '10' THEN 'Wallet' WHEN '11' THEN 'DD' WHEN '12' THEN 'Coupon' ELSE IFNULL(paymentmethod, 'Cash') END;
        SET rno = newregno(sch, '04');
        SET inv = CONCAT(IFNULL(regcentre, ''), '/', DATE_FORMAT(CURDATE(), '%Y'), '/', LPAD(nextregcounter('invoice'), 6, '0'));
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
            q.testfee, fee, inv, Bank, InsNo, Insdated
        FROM regrequests q JOIN students s ON s.sid = q.sid WHERE q.regid = Regid;
        UPDATE regrequests q SET q.regno = rno WHERE q.regid = Regid;
        IF paymentmethod = '10' THEN
            UPDATE wallet w SET w.balance = w.balance - fee WHERE w.walletid = InsNo;
            INSERT INTO walletused (wcode, amt, code, usedby, usedon) VALUES (InsNo, fee, rno, Regby, NOW());
        END IF;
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
        SELECT scheduletestfee(scheduleid) AS testfee;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_getbdtestfee $$
CREATE PROCEDURE sp_getbdtestfee(IN scheduleid BIGINT, IN sflag VARCHAR(10), IN cdate VARCHAR(10))
BEGIN
    IF EXISTS (SELECT 1 FROM schedules s WHERE s.scheduleid = scheduleid) THEN
        SELECT scheduletestfee(scheduleid) AS testfee;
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
        SELECT regnoprefix(scheduleid) AS part1;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_createregno $$
CREATE PROCEDURE sp_createregno(IN scheduleid BIGINT, IN servercode VARCHAR(10))
BEGIN
    SELECT nextregcounter(CONCAT('regno', REPLACE(regnoprefix(scheduleid), '#', IFNULL(servercode, '04')))) AS runno;
END $$

-- The bill (invoice) number of a registration: GST number / year / running number.
DROP PROCEDURE IF EXISTS sp_createbno $$
CREATE PROCEDURE sp_createbno(IN stregno VARCHAR(50), IN fy VARCHAR(10))
BEGIN
    SELECT CONCAT(RIGHT(IFNULL(stregno, ''), 4), '/', IFNULL(fy, ''), '/',
                  LPAD(nextregcounter(CONCAT('bill', IFNULL(stregno, ''), IFNULL(fy, ''))), 6, '0')) AS billno;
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
DROP PROCEDURE IF EXISTS checkonlinepayments $$
CREATE PROCEDURE checkonlinepayments(IN k VARCHAR(10), IN orderid VARCHAR(2000), IN reqamt INT)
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
    CALL checkonlinepayments('Paytm', orderid, reqamt);
END $$

DROP PROCEDURE IF EXISTS sp_getNEFTamount $$
CREATE PROCEDURE sp_getNEFTamount(IN orderid VARCHAR(2000), IN reqamt INT)
BEGIN
    CALL checkonlinepayments('NEFT', orderid, reqamt);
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
        r.dateofbirth = textdate(dob),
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
            CALL profilefromreg(vsid);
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
-- 3 SID, 4-15 contacts and address, 18 CRP/NCRP), escreen1 (the first enrolment input screen) by column name.
DROP PROCEDURE IF EXISTS studentrow $$
CREATE PROCEDURE studentrow(IN rno VARCHAR(25), IN crp VARCHAR(10), IN eno VARCHAR(25))
BEGIN
    SELECT r.candidatename, IFNULL(r.fname1, r.fathername) AS ffirstname, r.dateofbirth,
           IFNULL((SELECT e.sid FROM enrollment e WHERE e.eno = eno), r.sid) AS studid, r.candidatemobile,
           r.candidatemailid, r.fathermobile, r.fathermailid AS fathermail, r.mothermobile, r.mothermailid AS mothermail,
           r.mothername, r.address AS mailingaddress1, r.address2 AS mailingaddress2, r.city AS mailingcity, r.state,
           r.pin AS mailingpin, r.country, r.schoolid, crp AS crp, r.fathername, r.sex, r.currentclass AS class, r.regno
    FROM registration r WHERE r.regno = rno;
END $$

DROP PROCEDURE IF EXISTS sp_getregdetails $$
CREATE PROCEDURE sp_getregdetails(IN regno VARCHAR(25))
BEGIN
    CALL studentrow(regno, 'NCRP', NULL);
END $$

DROP PROCEDURE IF EXISTS sp_getenodetails $$
CREATE PROCEDURE sp_getenodetails(IN eno VARCHAR(25))
BEGIN
    DECLARE rno VARCHAR(25);
    DECLARE st VARCHAR(50);
    SELECT e.regno, e.status INTO rno, st FROM enrollment e WHERE e.eno = eno;
    CALL studentrow(rno, IF(IFNULL(st, '') LIKE '%cancel%', 'NCRP', 'CRP'), eno);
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
-- Configured concessions / scholarships / waivers (the Scholarship master of the uploads): per row the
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
CREATE TABLE IF NOT EXISTS transferrequest (slno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE transferrequest ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS adfee BIGINT NULL;

DELIMITER $$

DROP FUNCTION IF EXISTS inlist $$
CREATE FUNCTION inlist(c VARCHAR(100), list VARCHAR(1000)) RETURNS TINYINT DETERMINISTIC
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
    WHERE s.ScholType = scholtype AND inlist(CurrentProg, s.Programs)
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
    SELECT ROW_NUMBER() OVER (ORDER BY d.id) AS SNo, d.amt AS amount, d.dt AS insdate,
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

-- A collection's dues are paid as far as what was collected for them covers them (one partly covered keeps the rest Due
-- and the part collected as a Paid row; 10 or less left pays only a due it covers whole, as an excess of 10 on a split
-- part or on a row then merged; a club whose money covers its open Fee+Tax within 10 is Paid whole, but an excess that
-- no instrument of its club equals: the 10 are for rounding, an excess left out stays Due): a club's instruments
-- (paymentsn, kept under src; payid, the admin fee's and a replacement's excess's club is NULL; with no split id, or of
-- a club with a due but an excess) its dues (a club that has none left, as a merge moves an excess added on a merged
-- row, the excess of its sheet row's date, mode and Fee+Tax; instruments of no club, those of one favour and category
-- as a club, the dues of no club of theirs with a sheet row of no club, of their favour, category, date, mode and
-- Fee+Tax: each a row of its own), one equal to an instrument first, concessions with them; the parts of a split
-- (instruments whose club has no due but an excess), a split group (splitid) at a time, the due split: of the parts'
-- favour and category and not on the sheet (duesm), or, of any favour and category, whose club's open dues but an
-- excess (a line and its concessions together; a due of no club itself) are a row the split was made of (splits2 of
-- that split id, while a part of it stands on the sheet at its place: of the date and mode of one of the club's dues:
-- a merged club's dues of later dates are split with it; an excess added on it keeps its club on the sheet): a due of
-- no club or an Excess that is a row of the split first (an excess row split pays its Excess due, of the row's date,
-- mode and Fee+Tax; of such rows, the one of the parts' favour and category first), then the one of a part's date and
-- mode (its sheet row), then the split's, then the one whose Fee+Tax is their sum, then one of the parts' favour and
-- category, then by date (the open dues of no club of one favour and category are one club here and in the cover).
-- An excess (Add excess: in the club of the row it was added on, a part's with its split group) is paid first when an
-- instrument of its club equals it, else last.
-- Each due is paid at its own rate (a merged club may hold dues of one amount and date at two rates), its tax rounded
-- half to even (roundedtax, as enosearch and Collect Dues).
DROP PROCEDURE IF EXISTS paydues $$
CREATE PROCEDURE paydues(IN eno VARCHAR(50), IN src VARCHAR(50))
BEGIN
    DECLARE c, f, a, m, w BIGINT;
    DECLARE k, done INT DEFAULT 0;
    DECLARE q, q0 VARCHAR(500) DEFAULT '';
    DECLARE t DECIMAL(15,2);
    DECLARE s VARCHAR(500);
    DECLARE dt DATE;
    DECLARE o CURSOR FOR SELECT x.q, x.m, d.clubid, d.amount, d.strate, d.scholtype, d.duedate, u.f FROM dues d
        JOIN (SELECT CONCAT('c', IFNULL(p.payid, CONCAT_WS('/', '', MIN(p.favour), MIN(p.category)))) AS q, 0 AS sp, p.payid AS k,
                     SUM(p.amount) AS m, MIN(p.favour) AS fav, MIN(p.category) AS cat
              FROM paymentsn p WHERE p.eno = src AND (IFNULL(p.splitid, 0) = 0 OR EXISTS (SELECT 1 FROM dues x WHERE x.eno = eno
                AND x.clubid <=> p.payid AND IFNULL(x.status, '') NOT IN ('Paid', 'Cancelled') AND IFNULL(x.scholtype, '') NOT LIKE 'Excess%'))
              GROUP BY p.payid, IF(p.payid IS NULL, p.favour, ''), IF(p.payid IS NULL, p.category, '')
              UNION ALL
              SELECT CONCAT('s', p.splitid), 1, p.splitid, SUM(p.amount), MIN(p.favour), MIN(p.category) FROM paymentsn p
              WHERE p.eno = src AND p.splitid > 0 AND NOT EXISTS (SELECT 1 FROM dues x WHERE x.eno = eno AND x.clubid <=> p.payid
                AND IFNULL(x.status, '') NOT IN ('Paid', 'Cancelled') AND IFNULL(x.scholtype, '') NOT LIKE 'Excess%') GROUP BY p.splitid) x
          ON IF(x.sp = 0, d.clubid <=> x.k AND (x.k IS NOT NULL OR d.favour <=> x.fav AND d.feecategory <=> x.cat AND EXISTS (SELECT 1
                  FROM duesm n WHERE n.eno = src AND n.clubid IS NULL AND n.fav <=> d.favour AND n.feecat <=> d.feecategory AND textdate(n.dt) = d.duedate
                  AND n.mode = d.mode AND ABS(n.amt - d.amount - roundedtax(d.amount * IFNULL(d.strate, 0))) <= 1))
                OR d.scholtype LIKE 'Excess%' AND NOT EXISTS (SELECT 1 FROM dues y WHERE y.eno = eno
                  AND y.clubid <=> x.k AND IFNULL(y.status, '') NOT IN ('Paid', 'Cancelled')) AND EXISTS (SELECT 1 FROM duesm n
                  WHERE n.eno = src AND n.clubid <=> x.k AND textdate(n.dt) = d.duedate AND n.mode = d.mode
                  AND ABS(n.amt - d.amount - ROUND(d.amount * IFNULL(d.strate, 0) / 100)) <= 1),
                d.favour <=> x.fav AND d.feecategory <=> x.cat
                AND NOT EXISTS (SELECT 1 FROM duesm n WHERE n.eno = src AND n.clubid <=> d.clubid)
                     AND NOT EXISTS (SELECT 1 FROM paymentsn p WHERE p.eno = src AND p.payid <=> d.clubid)
                     OR EXISTS (SELECT 1 FROM splits2 s WHERE s.eno = src AND s.splitid = x.k AND s.i = 0
                                AND (d.clubid IS NULL AND textdate(s.dt) = d.duedate AND s.mode = d.mode
                                OR EXISTS (SELECT 1 FROM dues y WHERE y.eno = eno AND y.clubid = d.clubid AND y.duedate = textdate(s.dt) AND y.mode = s.mode))
                                AND ABS(s.amt - IF(d.clubid IS NULL, d.amount + roundedtax(d.amount * IFNULL(d.strate, 0)), (SELECT SUM(y.amount)
                                + roundedtax(SUM(y.amount * IFNULL(y.strate, 0))) FROM dues y WHERE y.eno = eno AND y.clubid <=> d.clubid
                                AND IFNULL(y.status, '') NOT IN ('Paid', 'Cancelled') AND IFNULL(y.scholtype, '') NOT LIKE 'Excess%'))) <= 1)
                OR d.scholtype LIKE 'Excess%' AND (EXISTS (SELECT 1 FROM paymentsn p WHERE p.eno = src AND p.splitid = x.k AND p.payid <=> d.clubid)
                   OR EXISTS (SELECT 1 FROM splits2 s WHERE s.eno = src AND s.splitid = x.k AND s.i = 0 AND textdate(s.dt) = d.duedate AND s.mode = d.mode
                   AND ABS(s.amt - d.amount - roundedtax(d.amount * IFNULL(d.strate, 0))) <= 1)))
        JOIN (SELECT u.clubid, SUM(u.amount) + ROUND(SUM(u.amount) * MAX(IFNULL(u.strate, 0)) / 100) AS f, MIN(u.duedate) AS dt,
                     MIN(u.mode) AS mode, MIN(u.favour) AS fav, MIN(u.feecategory) AS cat FROM dues u WHERE u.eno = eno
                     AND IFNULL(u.status, '') NOT IN ('Paid', 'Cancelled') GROUP BY u.clubid, IF(u.clubid IS NULL, CONCAT_WS('/', u.favour, u.feecategory), '')) u
          ON u.clubid <=> d.clubid AND (d.clubid IS NOT NULL OR u.fav <=> d.favour AND u.cat <=> d.feecategory)
        WHERE d.eno = eno AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled')
        ORDER BY x.q, ((d.clubid IS NULL OR IFNULL(d.scholtype, '') LIKE 'Excess%') AND EXISTS (SELECT 1 FROM splits2 s WHERE s.eno = src
                   AND s.splitid = x.k AND s.i = 0 AND textdate(s.dt) = d.duedate AND s.mode = d.mode
                   AND ABS(s.amt - d.amount - roundedtax(d.amount * IFNULL(d.strate, 0))) <= 1)) * (1 + (d.favour <=> x.fav AND d.feecategory <=> x.cat)) DESC,
                 IF(d.scholtype LIKE 'Excess%', 2 - 2 * EXISTS (SELECT 1 FROM paymentsn p WHERE p.eno = src AND p.payid <=> d.clubid
                   AND ABS(p.amount - d.amount - ROUND(d.amount * IFNULL(d.strate, 0) / 100)) <= 10), 1),
                 EXISTS (SELECT 1 FROM duesm n WHERE n.eno = src AND n.splitid = x.k AND textdate(n.dt) = u.dt AND n.mode = u.mode) DESC,
                 EXISTS (SELECT 1 FROM splits2 s WHERE s.eno = src AND s.splitid = x.k AND s.i = 0 AND textdate(s.dt) = u.dt AND s.mode = u.mode
                   AND ABS(s.amt - u.f) <= 1) DESC,
                 ABS(u.f - x.m) <= 10 DESC, x.sp = 0 OR d.favour <=> x.fav AND d.feecategory <=> x.cat DESC,
                 u.dt, d.clubid, d.amount < 0 DESC, EXISTS (SELECT 1 FROM paymentsn p WHERE p.eno = src AND p.payid <=> d.clubid
                   AND ABS(p.amount - d.amount - ROUND(d.amount * IFNULL(d.strate, 0) / 100)) <= 1) DESC, d.duedate;
    DECLARE CONTINUE HANDLER FOR NOT FOUND SET done = 1;
    UPDATE splits2 s SET s.splitid = NULL WHERE s.eno = src AND NOT EXISTS (SELECT 1 FROM (SELECT * FROM splits2) p JOIN duesm n
        ON n.eno = src AND n.dt = p.dt AND n.mode = p.mode AND n.amt = p.amt AND n.splitid = p.splitid AND n.clubid = n.splitid + p.i
        WHERE p.b = s.b AND p.i > 0);
    OPEN o;
    FETCH o INTO q, m, k, a, t, s, dt, w;
    WHILE done = 0 DO
        IF q <> q0 THEN SET c = m, q0 = q; END IF;
        SET f = a + roundedtax(a * IFNULL(t, 0));
        IF c > 10 OR c >= f AND f > 0 OR q LIKE 'c%' AND m + 10 >= w AND (IFNULL(s, '') NOT LIKE 'Excess%'
                OR EXISTS (SELECT 1 FROM paymentsn p WHERE p.eno = src AND p.payid <=> k AND ABS(p.amount - f) <= 10)) THEN
            INSERT INTO dues (eno, scholtype, feehead, amount, strate, duedate, mode, feecategory, scholper, favour, refundable,
                clubid, splitid, status, createdon)
            SELECT d.eno, d.scholtype, d.feehead, d.amount - ROUND(d.amount * (f - c) / f), d.strate, d.duedate, d.mode, d.feecategory,
                   d.scholper, d.favour, d.refundable, d.clubid, d.splitid, 'Paid', NOW()
            FROM dues d WHERE c + 10 < f AND d.eno = eno AND d.clubid <=> k AND d.amount = a AND d.scholtype <=> s AND d.duedate <=> dt
              AND d.strate <=> t AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled') LIMIT 1;
            UPDATE dues d SET d.amount = IF(c + 10 < f, ROUND(d.amount * (f - c) / f), d.amount), d.status = IF(c + 10 < f, d.status, 'Paid')
            WHERE d.eno = eno AND d.clubid <=> k AND d.amount = a AND d.scholtype <=> s AND d.duedate <=> dt
              AND d.strate <=> t AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled') LIMIT 1;
            IF ROW_COUNT() > 0 THEN SET c = c - f; END IF;
        END IF;
        FETCH o INTO q, m, k, a, t, s, dt, w;
    END WHILE;
    CLOSE o;
END $$

-- Collect dues: the entered instruments go into payments, and their dues are paid (paydues).
DROP PROCEDURE IF EXISTS sp_copypaymentsCD $$
CREATE PROCEDURE sp_copypaymentsCD(IN regno VARCHAR(50))
BEGIN
    INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, instax, category, grem, enteredby, centre,
        paydate, enteredon, payid, splitid, favour, receiptno, status)
    SELECT p.insid, p.eno, p.mode, p.insno, p.dated, p.bank, p.amount, p.insdue, p.instax, p.category, p.grem, p.enteredby,
           p.centre, IFNULL(p.paydate, CURDATE()), p.enteredon, p.payid, p.splitid, p.favour, p.receiptno, p.status
    FROM paymentsn p WHERE p.eno = regno;
    CALL paydues(regno, regno);
    DELETE FROM paymentsn WHERE paymentsn.eno = regno;
    DELETE FROM duesm WHERE duesm.eno = regno;
    DELETE FROM splits2 WHERE splits2.eno = regno;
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
           DATE_FORMAT(f.validfrom, '%d-%m-%Y') AS ValidFrom, DATE_FORMAT(f.validto, '%d-%m-%Y') AS ValidTill,
           d.category AS Category, d.favour AS Favour, d.insdate AS InsDate, d.mode AS Mode, d.feehead AS FeeHead,
           d.fee AS Fee, d.stax AS STax, ROUND(d.fee * (1 + IFNULL(d.stax, 0) / 100)) AS Total, d.refundable AS Refundable
    FROM feeplans f LEFT JOIN feeplandetails d ON d.feeplancode = f.feeplancode
    WHERE (IFNULL(centres, '') = '' OR inlist(f.centre, centres))
      AND (IFNULL(feeplancode, '') = '' OR f.feeplancode LIKE CONCAT('%', feeplancode, '%'))
      AND (IFNULL(programcode, '') = '' OR f.program = programcode)
      AND (IFNULL(testdate, '') = '' OR ((f.validfrom IS NULL OR f.validfrom <= CAST(testdate AS DATE))
                                        AND (f.validto IS NULL OR f.validto >= CAST(testdate AS DATE))))
      AND (IFNULL(validity, '') = '' OR f.validto IS NULL OR f.validto >= CAST(validity AS DATE))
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
            IFNULL(textdate(duedate), CURDATE()),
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
    VALUES (CONCAT(IFNULL(ccode, ''), 'T', LPAD(nextregcounter('transins'), 8, '0')), eno, `mode`, insno,
            textdate(dated), drawnfrom,
            insamount, insdue, instax, cat, grem, eby, ccode, CURDATE(), NOW(), CAST(payid AS SIGNED), CAST(splitid AS SIGNED),
            fav, IF(`mode` = 'PDC', 'Pending', NULL));
    UPDATE dues d SET d.status = 'Paid'
    WHERE d.eno = eno AND d.feehead = 'AD' AND d.scholtype LIKE '%Transfer Fee%' AND IFNULL(d.status, '') = 'Due';
    SELECT 'Saved' AS status;
END $$

DELIMITER ;

-- ===================== NEFT / UPI, collections, cancellations, deposits, replacements =====================
-- Database `sovereign` (MariaDB): NEFT / UPI, collections, cancellations, deposits, bank statements,
-- replacements, wallet, approvals, admin. Each procedure is written from the screens that call it: parameter
-- names are those the program passes without '@', result columns those the screens read (mostly by position).
-- Tables of other sections (dues, payments, paymentsn, splits, duesm, neftdetails, neftmodify, depositslip …)
-- are reused; the columns used here are added if missing.
USE sovereign;

-- ---------------------------------------------------------------- tables
-- NEFT credits: a neftdetails row is the account a student pays into; the credit received on it carries
-- the bank's UTR (txnno), its date (recorddt), and what it was used / reserved for or reversed with.
CREATE TABLE IF NOT EXISTS neftdetails (slno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE neftdetails ADD COLUMN IF NOT EXISTS category VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS amount BIGINT NULL, ADD COLUMN IF NOT EXISTS regno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS accountno VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS received BIT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS txnno VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS recorddt DATETIME NULL,
    ADD COLUMN IF NOT EXISTS company VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS usedfor VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS usedforremark VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS usedforamount BIGINT NULL,
    ADD COLUMN IF NOT EXISTS modremark VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS revtremark VARCHAR(200) NULL;

CREATE TABLE IF NOT EXISTS neftmodify (modid BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE neftmodify ADD COLUMN IF NOT EXISTS neftslno VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS raisedby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS centre VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS raisedon DATETIME NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS approvedby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS approvedon DATETIME NULL, ADD COLUMN IF NOT EXISTS denyremarks VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS moredocuments VARCHAR(800) NULL;
CREATE TABLE IF NOT EXISTS neftmodifydetails (modid BIGINT NULL);
ALTER TABLE neftmodifydetails ADD COLUMN IF NOT EXISTS regno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS oldamount BIGINT NULL,
    ADD COLUMN IF NOT EXISTS newamount BIGINT NULL, ADD COLUMN IF NOT EXISTS category VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS remarks VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS raction VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS acno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS ifsc VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS holder VARCHAR(100) NULL;

-- Documents an action of a NEFT modification needs.
CREATE TABLE IF NOT EXISTS neftmodifydocuments (category VARCHAR(200) NOT NULL, document VARCHAR(200) NOT NULL,
    PRIMARY KEY (category, document));
INSERT IGNORE INTO neftmodifydocuments (category, document) VALUES
    ('Trans. to another student (No change in Category)', 'NEFT Modification Form'),
    ('Trans. to another student (No change in Category)', 'Sovereign Screenshot of Correct Student'),
    ('Trans. to another student (No change in Category)', 'Sovereign screenshot of wrong student'),
    ('Trans. to same SID', 'NEFT Modification Form'),
    ('Recommend for Reverse Transfer', 'NEFT Modification Form'),
    ('Recommend for Reverse Transfer', 'Parents bank statement'),
    ('Recommend for Reverse Transfer', 'Cancelled cheque leaf'),
    ('Recommend for Reverse Transfer', 'Hand written request letter from parent');

-- UPI credits confirmed by a centre, and their mapping to an enrolment.
CREATE TABLE IF NOT EXISTS upiconfirmation (id BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE upiconfirmation ADD COLUMN IF NOT EXISTS accountno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS txndate DATE NULL, ADD COLUMN IF NOT EXISTS senderupi VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS refno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS neftslno BIGINT NULL,
    ADD COLUMN IF NOT EXISTS enteredon DATETIME NULL;

-- Shared tables of other sections (exports, MIS, masters and others) with the columns used here.
CREATE TABLE IF NOT EXISTS registration (regno VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE registration ADD COLUMN IF NOT EXISTS sid VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS candidatename VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS sname1 VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS sname2 VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS sname3 VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS fathername VARCHAR(300) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL;
CREATE TABLE IF NOT EXISTS enrollment (eno VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE enrollment ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS feeplancode VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS enrdate DATETIME NULL;
CREATE TABLE IF NOT EXISTS dues (eno VARCHAR(25) NULL);
ALTER TABLE dues ADD COLUMN IF NOT EXISTS scholtype VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS feehead VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS amount BIGINT NULL, ADD COLUMN IF NOT EXISTS strate DECIMAL(15,2) NULL,
    ADD COLUMN IF NOT EXISTS duedate DATE NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(15) NULL,
    ADD COLUMN IF NOT EXISTS feecategory VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS scholper DECIMAL(10,2) NULL,
    ADD COLUMN IF NOT EXISTS favour VARCHAR(1000) NULL, ADD COLUMN IF NOT EXISTS refundable VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS clubid INT NULL, ADD COLUMN IF NOT EXISTS splitid INT NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(30) NULL, ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;
CREATE TABLE IF NOT EXISTS payments (insid VARCHAR(250) NULL);
ALTER TABLE payments ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS insno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS dated DATE NULL,
    ADD COLUMN IF NOT EXISTS bank VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS paydate DATE NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS receiptno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS insdue BIGINT NULL,
    ADD COLUMN IF NOT EXISTS instax DECIMAL(10,2) NULL, ADD COLUMN IF NOT EXISTS category VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS grem VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS enteredby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS enteredon DATETIME NULL, ADD COLUMN IF NOT EXISTS payid INT NULL,
    ADD COLUMN IF NOT EXISTS splitid INT NULL, ADD COLUMN IF NOT EXISTS favour VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(30) NULL, ADD COLUMN IF NOT EXISTS statusdate DATETIME NULL;
CREATE TABLE IF NOT EXISTS paymentsn LIKE payments;
ALTER TABLE paymentsn ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS insno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS dated DATE NULL,
    ADD COLUMN IF NOT EXISTS bank VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS paydate DATE NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS receiptno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS insdue BIGINT NULL,
    ADD COLUMN IF NOT EXISTS instax DECIMAL(10,2) NULL, ADD COLUMN IF NOT EXISTS category VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS grem VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS enteredby VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS enteredon DATETIME NULL, ADD COLUMN IF NOT EXISTS payid INT NULL,
    ADD COLUMN IF NOT EXISTS splitid INT NULL, ADD COLUMN IF NOT EXISTS favour VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(30) NULL, ADD COLUMN IF NOT EXISTS statusdate DATETIME NULL;
CREATE TABLE IF NOT EXISTS splits (id INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE splits ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS dt VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS amt INT NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS insid VARCHAR(10) NULL;
CREATE TABLE IF NOT EXISTS duesm (id INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE duesm ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS amt BIGINT NULL,
    ADD COLUMN IF NOT EXISTS st DECIMAL(10,6) NULL, ADD COLUMN IF NOT EXISTS dt VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS feecat VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS fav VARCHAR(300) NULL, ADD COLUMN IF NOT EXISTS ref VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS clubid INT NULL, ADD COLUMN IF NOT EXISTS splitid INT NULL, ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;

-- Bank accounts of the companies, their daily statements and adjustments (FbankMaster).
CREATE TABLE IF NOT EXISTS fbankmaster (acnumber VARCHAR(50) NOT NULL PRIMARY KEY);
ALTER TABLE fbankmaster ADD COLUMN IF NOT EXISTS company VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS collmode VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS colltype VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS bankname VARCHAR(150) NULL,
    ADD COLUMN IF NOT EXISTS brname VARCHAR(150) NULL;
CREATE TABLE IF NOT EXISTS fdailybankst (acnumber VARCHAR(50) NOT NULL, valuedate DATE NOT NULL, PRIMARY KEY (acnumber, valuedate));
ALTER TABLE fdailybankst ADD COLUMN IF NOT EXISTS openingbal DECIMAL(18,2) NULL, ADD COLUMN IF NOT EXISTS feecredits DECIMAL(18,2) NULL,
    ADD COLUMN IF NOT EXISTS othercredits DECIMAL(18,2) NULL, ADD COLUMN IF NOT EXISTS bankcharges DECIMAL(18,2) NULL,
    ADD COLUMN IF NOT EXISTS transfers DECIMAL(18,2) NULL, ADD COLUMN IF NOT EXISTS closingbal DECIMAL(18,2) NULL,
    ADD COLUMN IF NOT EXISTS enteredon DATETIME NULL;
CREATE TABLE IF NOT EXISTS fbankadjust (id BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE fbankadjust ADD COLUMN IF NOT EXISTS acnumber VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS statementdate DATE NULL,
    ADD COLUMN IF NOT EXISTS valuedate DATE NULL, ADD COLUMN IF NOT EXISTS feecredits DECIMAL(18,2) NULL,
    ADD COLUMN IF NOT EXISTS othercredits DECIMAL(18,2) NULL, ADD COLUMN IF NOT EXISTS bankcharges DECIMAL(18,2) NULL,
    ADD COLUMN IF NOT EXISTS transfers DECIMAL(18,2) NULL, ADD COLUMN IF NOT EXISTS enteredon DATETIME NULL;

-- Cash deposit challans issued (sp_CadhDepositChallan).
CREATE TABLE IF NOT EXISTS cashchallan (challanno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE cashchallan ADD COLUMN IF NOT EXISTS centre VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS user VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS corpcode VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS accountno VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS amount BIGINT NULL, ADD COLUMN IF NOT EXISTS status VARCHAR(1) NULL,
    ADD COLUMN IF NOT EXISTS reason VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;

-- The parts selected instruments are split into (sp_insertsplit1).
CREATE TABLE IF NOT EXISTS splits1 (id INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE splits1 ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS dt VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS amt INT NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(10) NULL;
-- Each split made (sp_checksplit): its ticked rows (i 0) and its parts in order (i 1, 2 …: on the sheet, the club of a part
-- is the split id + i), b the last ticked row's id, splitid the split id Collect Dues gives it (1 + the highest club
-- listed or made in the screen); paydues drops that id when no part of it stands on the sheet under it.
CREATE TABLE IF NOT EXISTS splits2 (id INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE splits2 ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS b INT NULL, ADD COLUMN IF NOT EXISTS i INT NULL,
    ADD COLUMN IF NOT EXISTS dt VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS amt INT NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS splitid INT NULL;
CREATE TABLE IF NOT EXISTS paymentcounters (name VARCHAR(20) NOT NULL PRIMARY KEY, value BIGINT NOT NULL);
CREATE TABLE IF NOT EXISTS feeplans (feeplancode VARCHAR(250) NOT NULL PRIMARY KEY);
ALTER TABLE feeplans ADD COLUMN IF NOT EXISTS exitplan VARCHAR(20) NULL;

-- Dues and payments whose cancellation is requested (canceldues1) until the admin carries it out (Admin).
CREATE TABLE IF NOT EXISTS cancelduesreq (id BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE cancelduesreq ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS scholtype VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS feehead VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS amount BIGINT NULL,
    ADD COLUMN IF NOT EXISTS strate DECIMAL(17,2) NULL, ADD COLUMN IF NOT EXISTS duedate VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS feecategory VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS scholper VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS favour VARCHAR(150) NULL,
    ADD COLUMN IF NOT EXISTS refundable VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS duestatus VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS requser VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS reqremark VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS centre VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS flag INT NULL,
    ADD COLUMN IF NOT EXISTS reqon DATETIME NULL, ADD COLUMN IF NOT EXISTS status VARCHAR(20) NULL;
CREATE TABLE IF NOT EXISTS cancelpayreq (id BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE cancelpayreq ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS insid VARCHAR(150) NULL,
    ADD COLUMN IF NOT EXISTS flag INT NULL, ADD COLUMN IF NOT EXISTS requser VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS reqremark VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS reqon DATETIME NULL, ADD COLUMN IF NOT EXISTS status VARCHAR(20) NULL;

-- Wallets (money given in advance, used later for dues).
CREATE TABLE IF NOT EXISTS wallet (walletid BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE wallet ADD COLUMN IF NOT EXISTS createdby VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS who VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS mode VARCHAR(15) NULL, ADD COLUMN IF NOT EXISTS insno VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS insdate DATE NULL, ADD COLUMN IF NOT EXISTS drawn VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS amount BIGINT NULL, ADD COLUMN IF NOT EXISTS validtill DATE NULL,
    ADD COLUMN IF NOT EXISTS usedfor VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS category VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS splfee INT NULL,
    ADD COLUMN IF NOT EXISTS refno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS balance BIGINT NULL,
    ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;

-- Registrations to cancel, loaded from a sheet by SqlBulkCopy (columns by position).
CREATE TABLE IF NOT EXISTS cancelreg (regno VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE cancelreg ADD COLUMN IF NOT EXISTS reason VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS requestedby VARCHAR(100) NULL;

-- Tables of other sections used here (columns added when missing).
CREATE TABLE IF NOT EXISTS replacements (enrollmentno VARCHAR(25));
ALTER TABLE replacements ADD COLUMN IF NOT EXISTS sname VARCHAR(100), ADD COLUMN IF NOT EXISTS rdate DATE,
  ADD COLUMN IF NOT EXISTS oldinsno VARCHAR(500), ADD COLUMN IF NOT EXISTS newinsno VARCHAR(50),
  ADD COLUMN IF NOT EXISTS newmode VARCHAR(20), ADD COLUMN IF NOT EXISTS bank VARCHAR(250),
  ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2), ADD COLUMN IF NOT EXISTS receiptno VARCHAR(50);
CREATE TABLE IF NOT EXISTS depositslip (sno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE depositslip ADD COLUMN IF NOT EXISTS slipno VARCHAR(20), ADD COLUMN IF NOT EXISTS centre VARCHAR(10),
  ADD COLUMN IF NOT EXISTS depositdate DATE, ADD COLUMN IF NOT EXISTS createdby VARCHAR(100);
CREATE TABLE IF NOT EXISTS depositslipins (sno BIGINT);
ALTER TABLE depositslipins ADD COLUMN IF NOT EXISTS insid VARCHAR(250), ADD COLUMN IF NOT EXISTS eno VARCHAR(250),
  ADD COLUMN IF NOT EXISTS name VARCHAR(250), ADD COLUMN IF NOT EXISTS mode VARCHAR(10),
  ADD COLUMN IF NOT EXISTS insno VARCHAR(20), ADD COLUMN IF NOT EXISTS insdate DATE,
  ADD COLUMN IF NOT EXISTS bank VARCHAR(250), ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2),
  ADD COLUMN IF NOT EXISTS cat VARCHAR(50), ADD COLUMN IF NOT EXISTS accname VARCHAR(50);
CREATE TABLE IF NOT EXISTS namechange (id INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE namechange ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS ruser VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS regno VARCHAR(30) NULL, ADD COLUMN IF NOT EXISTS oname1 VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS oname2 VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS oname3 VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS nname1 VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS nname2 VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS nname3 VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS ron DATETIME NULL,
    ADD COLUMN IF NOT EXISTS status VARCHAR(20) NULL DEFAULT 'PENDING';
CREATE TABLE IF NOT EXISTS feecalcrequest (slno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE feecalcrequest ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS reason VARCHAR(1000) NULL, ADD COLUMN IF NOT EXISTS actionby VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS actionon DATETIME NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS program VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS feeplan VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS say VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS sheetno INT NULL,
    ADD COLUMN IF NOT EXISTS raisedon DATETIME NULL;

-- NEFT notifications the bank sent (Bcollect "Show Misg."): UTR and credited account as received.
CREATE TABLE IF NOT EXISTS neftrequests (Req_id VARCHAR(100) NOT NULL PRIMARY KEY);
ALTER TABLE neftrequests ADD COLUMN IF NOT EXISTS Appl_user_id VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS Req_dtls VARCHAR(1000) NULL,
    ADD COLUMN IF NOT EXISTS Stts_flg VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS Corp_code VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS Err_cd VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS Err_desc VARCHAR(500) NULL,
    ADD COLUMN IF NOT EXISTS Req_dt_time DATETIME NULL, ADD COLUMN IF NOT EXISTS Amount DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS Infosenton DATETIME NULL, ADD COLUMN IF NOT EXISTS Recorddt DATETIME NULL,
    ADD COLUMN IF NOT EXISTS accountno VARCHAR(100) NULL, ADD COLUMN IF NOT EXISTS utr VARCHAR(100) NULL;

-- Online payments (registration) and Paytm status pulls (outside-server jobs), used by Paytm View / Merge.
CREATE TABLE IF NOT EXISTS onlinepayments (orderid VARCHAR(100) NOT NULL PRIMARY KEY);
ALTER TABLE onlinepayments ADD COLUMN IF NOT EXISTS kind VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS amount BIGINT NULL,
    ADD COLUMN IF NOT EXISTS usedfor VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS usedon DATETIME NULL;

-- Axis bank collection MIS lines (VerifyBank): one row a credited instrument, in the bank's column order; col 54 the
-- instrument number matched with the program's instruments, 55 the instrument id found, 71 the match status
-- ("Matched", "Manual", "Approval …"), 72 the bank's transaction id.
CREATE TABLE IF NOT EXISTS axisbtxn (axisb_txn_id VARCHAR(100) NOT NULL PRIMARY KEY);
ALTER TABLE axisbtxn ADD COLUMN IF NOT EXISTS pickup_point VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS pickup_location VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS pickup_date DATE NULL,
    ADD COLUMN IF NOT EXISTS deposit_slip_no VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS deposit_date DATE NULL,
    ADD COLUMN IF NOT EXISTS deposit_amount DECIMAL(14,2) NULL,
    ADD COLUMN IF NOT EXISTS instrument_no VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS instrument_date DATE NULL,
    ADD COLUMN IF NOT EXISTS instrument_amount DECIMAL(14,2) NULL,
    ADD COLUMN IF NOT EXISTS drawee_bank VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS drawee_branch VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS drawer_name VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS credit_date DATE NULL,
    ADD COLUMN IF NOT EXISTS credit_amount DECIMAL(14,2) NULL,
    ADD COLUMN IF NOT EXISTS return_date DATE NULL,
    ADD COLUMN IF NOT EXISTS return_reason VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS clearing_type VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS clearing_location VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS product_code VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS client_code VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS client_name VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS account_no VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS ifsc VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS micr VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment01 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment02 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment03 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment04 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment05 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment06 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment07 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment08 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment09 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment10 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment11 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment12 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment13 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment14 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment15 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment16 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment17 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment18 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment19 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment20 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment21 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment22 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment23 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment24 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment25 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment26 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment27 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment28 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment29 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS enrichment30 VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS ains VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS instrument_id VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS reversal_flag VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS reversal_date DATE NULL,
    ADD COLUMN IF NOT EXISTS utr_no VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS sender_name VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS sender_account VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS sender_ifsc VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS remitter_info VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS narration VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS value_date DATE NULL,
    ADD COLUMN IF NOT EXISTS posting_date DATE NULL,
    ADD COLUMN IF NOT EXISTS branch_code VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS batch_no VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS sequence_no VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS manual_remarks VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS approved_by VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS match_status VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS data_flag VARCHAR(200) NULL,
    ADD COLUMN IF NOT EXISTS approved_on DATETIME NULL;

DELIMITER $$

-- A date the screens send as text: yyyy-MM-dd, dd-MM-yyyy, MM/dd/yyyy (a Date sent as text), ddMMyyyy; else NULL.
DROP FUNCTION IF EXISTS textdate $$
CREATE FUNCTION textdate(s VARCHAR(50)) RETURNS DATE DETERMINISTIC
BEGIN
    DECLARE d VARCHAR(50) DEFAULT SUBSTRING_INDEX(TRIM(IFNULL(s, '')), ' ', 1);
    RETURN CASE WHEN d REGEXP '^[0-9]{4}-[0-9]{1,2}-[0-9]{1,2}$' THEN STR_TO_DATE(d, '%Y-%m-%d')
                WHEN d REGEXP '^[0-9]{1,2}-[0-9]{1,2}-[0-9]{4}$' THEN STR_TO_DATE(d, '%d-%m-%Y')
                WHEN d REGEXP '^[0-9]{1,2}/[0-9]{1,2}/[0-9]{4}$' THEN STR_TO_DATE(d, '%m/%d/%Y')
                WHEN d REGEXP '^[0-9]{8}$' THEN STR_TO_DATE(d, '%d%m%Y') END;
END $$

-- ---------------------------------------------------------------- NEFT
-- The credits a student may use: by application/enrolment number (also those a transfer reserved for it), UTR or
-- account number; "Book", "Edfora"
-- and "fee" (neft_type of the due being paid) pick the credits of that category.
DROP FUNCTION IF EXISTS matchesnefttype $$
CREATE FUNCTION matchesnefttype(category VARCHAR(50), actype VARCHAR(50)) RETURNS INT DETERMINISTIC
    RETURN IFNULL(actype, '') = '' OR (actype = 'Book' AND category LIKE '%Book%')
        OR (actype = 'Edfora' AND category LIKE '%Edfora%')
        OR (actype NOT IN ('Book', 'Edfora') AND IFNULL(category, '') NOT LIKE '%Book%' AND IFNULL(category, '') NOT LIKE '%Edfora%') $$

-- A centre whose credits come into the USA/UQ accounts (company of the centre).
DROP PROCEDURE IF EXISTS NEFT_findcentre $$
CREATE PROCEDURE NEFT_findcentre(IN centre VARCHAR(10))
BEGIN
    SELECT COUNT(*) AS n FROM centres c WHERE c.centre = centre AND c.companycode IN ('USA', 'UQ');
END $$

DROP PROCEDURE IF EXISTS NEFT_find_type $$
CREATE PROCEDURE NEFT_find_type(IN neftdetail VARCHAR(100), IN actype VARCHAR(50))
BEGIN
    SELECT n.amount AS txn_amnt, n.txnno AS txn_nmbr,
           COALESCE(NULLIF(n.usedfor, ''), IF(n.received = 1, 'collection', '')) AS usedfor,
           IFNULL(n.usedforremark, '') AS usedforremark, IFNULL(n.revtremark, '') AS revtremark,
           IFNULL(n.usedforamount, 0) AS usedforamount, n.slno, IFNULL(n.recorddt, NOW()) AS recorddt
    FROM neftdetails n
    WHERE IFNULL(n.txnno, '') <> ''
      AND (n.regno = neftdetail OR n.usedforremark = neftdetail OR n.txnno = neftdetail OR n.accountno = neftdetail)
      AND IFNULL(n.company, '') NOT IN ('USA', 'UQ') AND matchesnefttype(n.category, actype)
    ORDER BY n.recorddt;
END $$

DROP PROCEDURE IF EXISTS NEFT_find_typeUSAUQ $$
CREATE PROCEDURE NEFT_find_typeUSAUQ(IN neftdetail VARCHAR(100), IN actype VARCHAR(50))
BEGIN
    SELECT n.amount AS txn_amnt, n.txnno AS txn_nmbr,
           COALESCE(NULLIF(n.usedfor, ''), IF(n.received = 1, 'collection', '')) AS usedfor,
           IFNULL(n.usedforremark, '') AS usedforremark, IFNULL(n.revtremark, '') AS revtremark,
           IFNULL(n.usedforamount, 0) AS usedforamount, n.slno, IFNULL(n.recorddt, NOW()) AS recorddt
    FROM neftdetails n
    WHERE IFNULL(n.txnno, '') <> ''
      AND (n.regno = neftdetail OR n.usedforremark = neftdetail OR n.txnno = neftdetail OR n.accountno = neftdetail)
      AND IFNULL(n.company, '') IN ('USA', 'UQ') AND matchesnefttype(n.category, actype)
    ORDER BY n.recorddt;
END $$

-- NEFTModification / NEFTCheck "GO": the credits of an account, UTR or application number (col 7 = slno, the
-- request's reference); none → one "Validation" row.
DROP PROCEDURE IF EXISTS sp_NEFTmod1 $$
CREATE PROCEDURE sp_NEFTmod1(IN accinfo VARCHAR(50))
BEGIN
    IF EXISTS (SELECT 1 FROM neftdetails n WHERE IFNULL(n.txnno, '') <> ''
               AND (n.accountno = accinfo OR n.txnno = accinfo OR n.regno = accinfo)) THEN
        SELECT n.txnno AS UTR_Number, IFNULL(n.category, '') AS Category, CAST(n.amount AS DECIMAL(19,4)) AS Amount,
               DATE_FORMAT(n.recorddt, '%d-%m-%Y') AS TransDate,
               COALESCE(NULLIF(n.usedfor, ''), IF(n.received = 1, 'collection', '')) AS Usedfor,
               IFNULL(n.modremark, '') AS ModifyRemark, IFNULL(n.revtremark, '') AS ReversalRemark,
               n.slno AS TechRef, n.regno AS App_Number, IFNULL(n.centre, '') AS Centre, n.accountno AS Account_Number
        FROM neftdetails n
        WHERE IFNULL(n.txnno, '') <> '' AND (n.accountno = accinfo OR n.txnno = accinfo OR n.regno = accinfo)
        ORDER BY n.recorddt;
    ELSE
        SELECT 'Validation: no credit received' AS Status, accinfo AS AccountNumber, '' AS UTRNumber, '' AS StatusFlag,
               '' AS ErrorCode, 'No NEFT credit found for this account / UTR' AS ErrorDescription, '' AS RequestTime,
               '' AS Amount, '' AS ReceivedOn;
    END IF;
END $$

-- A destination account of a modification: "Invalid" when no student holds it, else the holder's number.
DROP PROCEDURE IF EXISTS sp_findneftacvalidity $$
CREATE PROCEDURE sp_findneftacvalidity(IN inp VARCHAR(50))
BEGIN
    IF EXISTS (SELECT 1 FROM neftdetails n WHERE n.accountno = inp) THEN
        SELECT n.regno FROM neftdetails n WHERE n.accountno = inp ORDER BY n.slno DESC LIMIT 1;
    ELSE
        SELECT 'Invalid' AS result;
    END IF;
END $$

-- Same-SID transfer: both accounts must belong to students of one SID.
DROP PROCEDURE IF EXISTS sp_findneftacvalidity1 $$
CREATE PROCEDURE sp_findneftacvalidity1(IN inp1 VARCHAR(50), IN inp2 VARCHAR(50))
BEGIN
    DECLARE s1, s2 VARCHAR(25);
    SELECT IFNULL(r.sid, n.regno) INTO s1 FROM neftdetails n LEFT JOIN registration r ON r.regno = n.regno
        WHERE n.accountno = inp1 ORDER BY n.slno DESC LIMIT 1;
    SELECT IFNULL(r.sid, n.regno) INTO s2 FROM neftdetails n LEFT JOIN registration r ON r.regno = n.regno
        WHERE n.accountno = inp2 ORDER BY n.slno DESC LIMIT 1;
    IF s1 IS NULL OR s2 IS NULL OR s1 <> s2 THEN
        SELECT 'Invalid' AS result;
    ELSE
        SELECT s1 AS sid;
    END IF;
END $$

-- A modification request on one credit; col 0 the new request id.
DROP PROCEDURE IF EXISTS sp_insertneftmodify $$
CREATE PROCEDURE sp_insertneftmodify(IN neftslno VARCHAR(20), IN raisedby VARCHAR(50), IN centre VARCHAR(50))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM neftdetails n WHERE n.slno = neftslno) THEN
        SELECT 'Error: NEFT credit not found' AS modid;
    ELSEIF EXISTS (SELECT 1 FROM neftmodify m WHERE m.neftslno = neftslno AND m.status = 'Raised') THEN
        SELECT 'Error: a request is already pending for this credit' AS modid;
    ELSE
        INSERT INTO neftmodify (neftslno, raisedby, centre, raisedon, status) VALUES (neftslno, raisedby, centre, NOW(), 'Raised');
        SELECT LAST_INSERT_ID() AS modid;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_insertneftmodifydetails $$
CREATE PROCEDURE sp_insertneftmodifydetails(IN modid VARCHAR(20), IN amount BIGINT, IN raction VARCHAR(100),
    IN remarks VARCHAR(200), IN acno VARCHAR(50), IN ifsc VARCHAR(50), IN name VARCHAR(100), IN mode VARCHAR(100))
BEGIN
    INSERT INTO neftmodifydetails (modid, regno, oldamount, newamount, category, mode, remarks, raction, acno, ifsc, holder)
    SELECT m.modid, n.regno, n.amount, amount, n.category, IFNULL(mode, 'NEFT-Check'), remarks, raction, acno, ifsc, name
    FROM neftmodify m LEFT JOIN neftdetails n ON n.slno = m.neftslno WHERE m.modid = modid;
    SELECT IF(ROW_COUNT() > 0, 'Saved', 'Error: request not found') AS result;
END $$

-- The credit carries the request that modifies it.
DROP PROCEDURE IF EXISTS sp_SaveAndUpdateOldNEFTConfirmation $$
CREATE PROCEDURE sp_SaveAndUpdateOldNEFTConfirmation(IN Slno BIGINT, IN NewAmt BIGINT, IN Action VARCHAR(250), IN Modid VARCHAR(50))
BEGIN
    UPDATE neftdetails n SET n.modremark = CONCAT('Modify ', Modid, ': ', IFNULL(Action, ''), ' ', IFNULL(NewAmt, ''))
    WHERE n.slno = Slno;
    SELECT IF(ROW_COUNT() > 0, 'Saved', 'Error: NEFT credit not found') AS result;
END $$

-- Applies an approved request: the request is approved; a transfer line reserves the credit for the student who holds
-- the destination account (usedforremark); a reverse transfer waits for execution (sp_updateneftrev).
DROP PROCEDURE IF EXISTS applyneftmodify $$
CREATE PROCEDURE applyneftmodify(IN m BIGINT, IN user VARCHAR(50))
BEGIN
    UPDATE neftmodify x SET x.status = 'Approved', x.approvedby = user, x.approvedon = NOW() WHERE x.modid = m;
    UPDATE neftdetails n JOIN neftmodify x ON n.slno = x.neftslno
        JOIN neftmodifydetails d ON d.modid = x.modid AND d.raction LIKE 'Trans. to %'
        JOIN neftdetails t ON t.accountno = d.acno
    SET n.usedforremark = t.regno, n.modremark = CONCAT('Modified ', m, ' to ', t.regno)
    WHERE x.modid = m;
END $$

-- Raiser's own step: requests made only of in-place lines are approved at once; others stay for the admin.
DROP PROCEDURE IF EXISTS sp_approveneftmodify1 $$
CREATE PROCEDURE sp_approveneftmodify1(IN modid VARCHAR(20), IN user VARCHAR(50))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM neftmodify m WHERE m.modid = modid) THEN
        SELECT 'Error: request not found' AS result;
    ELSEIF NOT EXISTS (SELECT 1 FROM neftmodifydetails d WHERE d.modid = modid
                       AND d.raction NOT IN ('No Transfer Required', 'Trans. only Category', 'Trans. to same SID')) THEN
        CALL applyneftmodify(modid, user);
        SELECT 'Approved' AS result;
    ELSE
        SELECT 'Raised' AS result;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_denyneftmodify1 $$
CREATE PROCEDURE sp_denyneftmodify1(IN modid VARCHAR(20), IN user VARCHAR(50))
BEGIN
    UPDATE neftmodify m SET m.status = 'Denied', m.approvedby = user, m.approvedon = NOW(),
        m.denyremarks = 'Invalid split' WHERE m.modid = modid;
    SELECT IF(ROW_COUNT() > 0, 'Denied', 'Error: request not found') AS result;
END $$

DROP PROCEDURE IF EXISTS sp_approveneftmodify $$
CREATE PROCEDURE sp_approveneftmodify(IN modid VARCHAR(20), IN user VARCHAR(50), IN ract VARCHAR(200))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM neftmodify m WHERE m.modid = modid AND m.status = 'Raised') THEN
        SELECT 'Error: no pending request with this ID' AS result;
    ELSE
        CALL applyneftmodify(modid, user);
        SELECT 'Approved' AS result;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_denyneftmodify $$
CREATE PROCEDURE sp_denyneftmodify(IN modid VARCHAR(20), IN user VARCHAR(50), IN raction VARCHAR(200), IN DenyRemarks VARCHAR(500))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM neftmodify m WHERE m.modid = modid AND m.status = 'Raised') THEN
        SELECT 'Error: no pending request with this ID' AS result;
    ELSE
        UPDATE neftmodify m SET m.status = 'Denied', m.approvedby = user, m.approvedon = NOW(), m.denyremarks = DenyRemarks
        WHERE m.modid = modid;
        SELECT 'Denied' AS result;
    END IF;
END $$

-- NEFTAdmin: pending requests, one row per line.
DROP PROCEDURE IF EXISTS sp_getneftadmin $$
CREATE PROCEDURE sp_getneftadmin()
BEGIN
    SELECT m.modid AS Request_ID, m.centre AS Centre, m.raisedby AS Request_by, DATE_FORMAT(m.raisedon, '%d-%m-%Y') AS Request_Date,
           d.newamount AS New_Amount, d.raction AS Action_Required, d.remarks AS Remarks_by_raiser,
           CONCAT_WS(' / ', NULLIF(d.acno, ''), NULLIF(d.ifsc, ''), NULLIF(d.holder, '')) AS New_Account_Details
    FROM neftmodify m JOIN neftmodifydetails d ON d.modid = m.modid
    WHERE m.status = 'Raised' ORDER BY m.modid;
END $$

-- NEFTModificationAdmin (@Option: Transfer, Refund, "Refund to " (be processed), "Refund pro" (cessed); cut to
-- 10 characters) and NEFTModificationHistory (@ReqID or all, raised by @ReqRaisedBy; with the request's status).
DROP PROCEDURE IF EXISTS sp_getneftadmin_J $$
CREATE PROCEDURE sp_getneftadmin_J(IN `Option` VARCHAR(10), IN ReqID VARCHAR(500), IN ReqRaisedBy VARCHAR(100))
BEGIN
    IF `Option` IS NOT NULL THEN
        SELECT m.modid AS Request_ID, m.centre AS Centre, m.raisedby AS Request_by, DATE_FORMAT(m.raisedon, '%d-%m-%Y') AS Request_Date,
               d.newamount AS New_Amount, d.raction AS Action_Required, d.remarks AS Remarks_by_raiser,
               CONCAT_WS(' / ', NULLIF(d.acno, ''), NULLIF(d.ifsc, ''), NULLIF(d.holder, '')) AS New_Account_Details,
               IFNULL(m.moredocuments, '') AS MoreDocuments, IFNULL(m.denyremarks, '') AS DenyRemarks
        FROM neftmodify m JOIN neftmodifydetails d ON d.modid = m.modid
        WHERE CASE WHEN `Option` = 'Transfer' THEN m.status = 'Raised' AND d.raction <> 'Recommend for Reverse Transfer'
                   WHEN `Option` = 'Refund' THEN m.status = 'Raised' AND d.raction = 'Recommend for Reverse Transfer'
                   WHEN 'Refund to be processed' LIKE CONCAT(`Option`, '%') THEN m.status = 'Approved' AND d.raction = 'Recommend for Reverse Transfer'
                   ELSE m.status = 'Executed' AND d.raction = 'Recommend for Reverse Transfer' END
        ORDER BY m.modid;
    ELSE
        SELECT m.modid AS Request_ID, m.centre AS Centre, m.raisedby AS Request_by, DATE_FORMAT(m.raisedon, '%d-%m-%Y') AS Request_Date,
               d.newamount AS New_Amount, d.raction AS Action_Required, d.remarks AS Remarks_by_raiser,
               CONCAT_WS(' / ', NULLIF(d.acno, ''), NULLIF(d.ifsc, ''), NULLIF(d.holder, '')) AS New_Account_Details,
               IF(m.status = 'Raised', '', m.status) AS mstatus, IFNULL(m.moredocuments, '') AS MoreDocuments,
               IFNULL(m.denyremarks, '') AS DenyRemarks
        FROM neftmodify m JOIN neftmodifydetails d ON d.modid = m.modid
        WHERE (IFNULL(ReqID, '') = '' OR m.modid = ReqID)
          AND (IFNULL(ReqRaisedBy, '') = '' OR m.raisedby = ReqRaisedBy OR SUBSTRING_INDEX(m.raisedby, '-', 1) = SUBSTRING_INDEX(ReqRaisedBy, '-', 1))
        ORDER BY m.modid;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_Get_NEFTModificationHistory $$
CREATE PROCEDURE sp_Get_NEFTModificationHistory(IN RaisedBy VARCHAR(20))
BEGIN
    SELECT m.modid FROM neftmodify m
    WHERE m.raisedby = RaisedBy OR SUBSTRING_INDEX(m.raisedby, '-', 1) = SUBSTRING_INDEX(RaisedBy, '-', 1)
    ORDER BY m.modid DESC;
END $$

DROP PROCEDURE IF EXISTS sp_getNEFTModifyAction $$
CREATE PROCEDURE sp_getNEFTModifyAction(IN Modid VARCHAR(20))
BEGIN
    SELECT DISTINCT d.raction FROM neftmodifydetails d
    WHERE d.modid = Modid AND d.raction NOT IN ('', 'No Transfer Required');
END $$

DROP PROCEDURE IF EXISTS sp_Proc_Get_NEFTmodify_Documents $$
CREATE PROCEDURE sp_Proc_Get_NEFTmodify_Documents(IN Category VARCHAR(200))
BEGIN
    SELECT d.document FROM neftmodifydocuments d WHERE d.category = Category ORDER BY d.document;
END $$

-- Admin "Verify": the credit and the line being approved.
DROP PROCEDURE IF EXISTS sp_View_neftmodifydetailsForVerify $$
CREATE PROCEDURE sp_View_neftmodifydetailsForVerify(IN ActionRequired VARCHAR(200), IN ModId VARCHAR(50), IN Amt VARCHAR(50))
BEGIN
    SELECT n.accountno AS AccNo, n.txnno AS UTRNo, n.slno AS TxnNo, n.amount AS NEFTAmt,
           DATE_FORMAT(n.recorddt, '%d-%m-%Y') AS RecordDt, n.regno AS AppNo, d.newamount AS TransferAmt,
           CONCAT_WS(' / ', NULLIF(d.acno, ''), NULLIF(d.ifsc, ''), NULLIF(d.holder, '')) AS NEFTDetails, d.remarks AS Remarks
    FROM neftmodify m JOIN neftmodifydetails d ON d.modid = m.modid LEFT JOIN neftdetails n ON n.slno = m.neftslno
    WHERE m.modid = ModId AND (IFNULL(ActionRequired, '') = '' OR d.raction = ActionRequired)
      AND (IFNULL(Amt, '') = '' OR d.newamount = Amt);
END $$

DROP PROCEDURE IF EXISTS sp_Update_NEFTmodifydetailsMoreDocumentForVerify $$
CREATE PROCEDURE sp_Update_NEFTmodifydetailsMoreDocumentForVerify(IN ActionRequired VARCHAR(200), IN ModId VARCHAR(50),
    IN Amt VARCHAR(50), IN MoreDocuments VARCHAR(800))
BEGIN
    UPDATE neftmodify m SET m.moredocuments = MoreDocuments WHERE m.modid = ModId;
    SELECT IF(ROW_COUNT() > 0, 'Success', 'Error: request not found') AS result;
END $$

-- NEFTAdmin "Proceed": reverse transfers approved (to be executed) or executed, requested between the dates.
DROP PROCEDURE IF EXISTS sp_getneftreversal $$
CREATE PROCEDURE sp_getneftreversal(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN status VARCHAR(20))
BEGIN
    SELECT n.txnno, IFNULL(n.company, c.companycode) AS company, n.amount, IFNULL(n.usedfor, '') AS usedfor,
           IFNULL(n.centre, '') AS appcode, n.regno, IFNULL(n.modremark, '') AS modremark, IFNULL(n.revtremark, '') AS revtremark,
           n.category, m.modid, d.newamount, d.remarks, d.acno, d.ifsc, d.holder, n.slno
    FROM neftmodify m JOIN neftmodifydetails d ON d.modid = m.modid AND d.raction = 'Recommend for Reverse Transfer'
         JOIN neftdetails n ON n.slno = m.neftslno LEFT JOIN centres c ON c.centre = m.centre
    WHERE m.status = status
      AND DATE(m.raisedon) BETWEEN IFNULL(textdate(date1), '1900-01-01')
                               AND IFNULL(textdate(date2), '2999-12-31')
    ORDER BY m.modid;
END $$

-- The refund is carried out: the credit gets the reversal remark and the request is executed.
DROP PROCEDURE IF EXISTS sp_updateneftrev $$
CREATE PROCEDURE sp_updateneftrev(IN neftslno VARCHAR(20), IN remark VARCHAR(200), IN modid VARCHAR(20))
BEGIN
    UPDATE neftdetails n SET n.revtremark = IF(IFNULL(remark, '') = '', CONCAT('Reversed ', modid), remark),
        n.usedforamount = 0 WHERE n.slno = neftslno;
    UPDATE neftmodify m SET m.status = 'Executed' WHERE m.modid = modid;
    SELECT 'Updated' AS result;
END $$

-- ---------------------------------------------------------------- UPI
DROP PROCEDURE IF EXISTS sp_UPI_Get_Accountdetails $$
CREATE PROCEDURE sp_UPI_Get_Accountdetails()
BEGIN
    SELECT DISTINCT n.accountno FROM neftdetails n WHERE IFNULL(n.accountno, '') <> '' AND n.category LIKE '%UPI%'
    UNION SELECT b.acnumber FROM fbankmaster b WHERE b.collmode LIKE '%UPI%';
END $$

-- A UPI credit the centre saw: recorded as a credit on the account (a NEFT credit of category UPI).
DROP PROCEDURE IF EXISTS sp_InsertUPIConfirmation $$
CREATE PROCEDURE sp_InsertUPIConfirmation(IN AccountNo VARCHAR(50), IN Amount VARCHAR(50), IN Dates VARCHAR(50),
    IN SenderUPI VARCHAR(50), IN RefNo VARCHAR(50))
BEGIN
    DECLARE d DATE DEFAULT textdate(Dates);
    IF d IS NULL OR Amount NOT REGEXP '^[0-9]+(\\.[0-9]+)?$' THEN
        SELECT 'Error: invalid date or amount' AS result;
    ELSEIF EXISTS (SELECT 1 FROM upiconfirmation u WHERE u.refno = RefNo) THEN
        SELECT CONCAT('Error: reference ', RefNo, ' already confirmed') AS result;
    ELSE
        INSERT INTO neftdetails (category, centre, amount, regno, accountno, txnno, recorddt)
        SELECT 'UPI', n.centre, CAST(Amount AS DECIMAL(12,2)), n.regno, AccountNo, RefNo, d
        FROM (SELECT 1) one LEFT JOIN neftdetails n ON n.accountno = AccountNo ORDER BY n.slno LIMIT 1;
        INSERT INTO upiconfirmation (accountno, amount, txndate, senderupi, refno, neftslno, enteredon)
        VALUES (AccountNo, Amount, d, SenderUPI, RefNo, LAST_INSERT_ID(), NOW());
        SELECT CONCAT('UPI confirmation saved for ', RefNo) AS result;
    END IF;
END $$

-- Map a UPI credit (sender, reference) to the student's NEFT account.
DROP PROCEDURE IF EXISTS sp_UPIMapping $$
CREATE PROCEDURE sp_UPIMapping(IN SenderUPI VARCHAR(50), IN TxnRefNo VARCHAR(50), IN NeftAcNo VARCHAR(50))
BEGIN
    DECLARE r VARCHAR(50);
    SELECT n.regno INTO r FROM neftdetails n WHERE n.accountno = NeftAcNo AND n.regno IS NOT NULL ORDER BY n.slno LIMIT 1;
    IF r IS NULL THEN
        SELECT CONCAT('Error: no student holds account ', NeftAcNo) AS result;
    ELSEIF NOT EXISTS (SELECT 1 FROM upiconfirmation u WHERE u.refno = TxnRefNo AND (IFNULL(SenderUPI, '') = '' OR u.senderupi = SenderUPI)) THEN
        SELECT CONCAT('Error: UPI reference ', TxnRefNo, ' not confirmed') AS result;
    ELSE
        UPDATE neftdetails n JOIN upiconfirmation u ON u.neftslno = n.slno SET n.regno = r, n.accountno = NeftAcNo
        WHERE u.refno = TxnRefNo;
        UPDATE upiconfirmation u SET u.accountno = NeftAcNo WHERE u.refno = TxnRefNo;
        SELECT CONCAT('UPI ', TxnRefNo, ' mapped to ', r) AS result;
    END IF;
END $$

-- ---------------------------------------------------------------- collect dues (Collectdues, collectdues1)
-- The enrolment a number stands for: a registration number that got enrolled gives its enrolment number (the dues,
-- their instruments and splits are kept under it); any other number (an enrolment, a registration not yet enrolled) stays.
DROP FUNCTION IF EXISTS enoof $$
CREATE FUNCTION enoof(n VARCHAR(1000)) RETURNS VARCHAR(1000) READS SQL DATA
    RETURN IFNULL((SELECT e.eno FROM enrollment e WHERE e.regno = n AND NOT EXISTS (SELECT 1 FROM enrollment x WHERE x.eno = n)
                   ORDER BY e.enrdate DESC LIMIT 1), n) $$

-- Dues already split into parts: one row a (club, split), as sp_collectdues; none → Collectdues asks sp_collectdues.
-- A Collect Dues screen opens here: splits kept before it (a screen closed, Replacement, feecalc4) are dropped.
DROP PROCEDURE IF EXISTS sp_collectdues1 $$
CREATE PROCEDURE sp_collectdues1(IN eno VARCHAR(50))
BEGIN
    DELETE FROM splits2 WHERE splits2.eno = enoof(eno);
    SELECT MIN(d.feecategory) AS Category, MIN(d.favour) AS Favour, DATE_FORMAT(MIN(d.duedate), '%Y-%m-%d') AS Insdate,
           MIN(d.mode) AS Mode, IFNULL(IF(roundedtax(SUM(d.amount * IFNULL(d.strate, 0))) = roundedtax(SUM(d.amount) * MAX(IFNULL(d.strate, 0))), MAX(IFNULL(d.strate, 0)),
           roundedtax(SUM(d.amount * IFNULL(d.strate, 0))) * 100 / SUM(d.amount)), MAX(IFNULL(d.strate, 0))) AS stax, SUM(IFNULL(d.amount, 0)) AS Fee, MIN(d.refundable) AS Refundable,
           d.clubid, NULLIF(d.splitid, 0) AS splitid
    FROM (SELECT x.*, ROW_NUMBER() OVER () AS n FROM dues x WHERE x.eno = eno) d
    WHERE IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled')
      AND EXISTS (SELECT 1 FROM dues x WHERE x.eno = eno AND IFNULL(x.splitid, 0) > 0 AND IFNULL(x.status, '') NOT IN ('Paid', 'Cancelled'))
    GROUP BY d.clubid, d.splitid, IF(d.clubid IS NULL, d.n, 0) ORDER BY MIN(d.duedate), d.clubid;
END $$

-- The unpaid dues, one row a club (a due with no club a row of its own), by date then club: Category, Favour, Insdate,
-- Mode, stax, Fee, Refundable, clubid, splitid; stax the rate that gives the tax enosearch counts (the dues' own taxes,
-- rounded once), the highest when that gives it; a due with no amount counts as 0 (a club of such dues: Fee 0 at the
-- highest).
DROP PROCEDURE IF EXISTS sp_collectdues $$
CREATE PROCEDURE sp_collectdues(IN eno VARCHAR(50))
BEGIN
    SELECT MIN(d.feecategory) AS Category, MIN(d.favour) AS Favour, DATE_FORMAT(MIN(d.duedate), '%Y-%m-%d') AS Insdate,
           MIN(d.mode) AS Mode, IFNULL(IF(roundedtax(SUM(d.amount * IFNULL(d.strate, 0))) = roundedtax(SUM(d.amount) * MAX(IFNULL(d.strate, 0))), MAX(IFNULL(d.strate, 0)),
           roundedtax(SUM(d.amount * IFNULL(d.strate, 0))) * 100 / SUM(d.amount)), MAX(IFNULL(d.strate, 0))) AS stax, SUM(IFNULL(d.amount, 0)) AS Fee, MIN(d.refundable) AS Refundable,
           d.clubid, NULLIF(MAX(IFNULL(d.splitid, 0)), 0) AS splitid
    FROM (SELECT x.*, ROW_NUMBER() OVER () AS n FROM dues x WHERE x.eno = eno) d WHERE IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled')
    GROUP BY d.clubid, IF(d.clubid IS NULL, d.n, 0) ORDER BY MIN(d.duedate), d.clubid;
END $$

-- "Add excess payment" / admin fee: a due row added to the enrolment.
DROP PROCEDURE IF EXISTS sp_insertduesco $$
CREATE PROCEDURE sp_insertduesco(IN regno VARCHAR(25), IN scholtype VARCHAR(500), IN feehead VARCHAR(15), IN amount BIGINT,
    IN strate DECIMAL(15,2), IN insdate VARCHAR(50), IN mode VARCHAR(15), IN feecategory VARCHAR(500), IN scholper DECIMAL(10,2),
    IN favour VARCHAR(1000), IN refundable VARCHAR(15), IN clubid INT, IN splitid INT)
BEGIN
    IF amount IS NULL THEN
        SELECT 'Error: amount missing' AS result;
    ELSE
        INSERT INTO dues (eno, scholtype, feehead, amount, strate, duedate, mode, feecategory, scholper, favour, refundable,
            clubid, splitid, status, createdon)
        VALUES (enoof(regno), scholtype, feehead, amount, strate,
            IFNULL(textdate(insdate), CURDATE()),
            mode, feecategory, scholper, favour, refundable, clubid, IFNULL(splitid, 0), 'Due', NOW());
        SELECT 'Saved' AS result;
    END IF;
END $$

-- Replacement's "Add excess": the same row (clubid / splitid may come as text).
DROP PROCEDURE IF EXISTS sp_insertduesRe $$
CREATE PROCEDURE sp_insertduesRe(IN regno VARCHAR(25), IN scholtype VARCHAR(500), IN feehead VARCHAR(15), IN amount BIGINT,
    IN strate DECIMAL(15,2), IN insdate VARCHAR(50), IN mode VARCHAR(15), IN feecategory VARCHAR(500), IN scholper DECIMAL(10,2),
    IN favour VARCHAR(1000), IN refundable VARCHAR(15), IN clubid VARCHAR(50), IN splitid VARCHAR(50))
BEGIN
    CALL sp_insertduesco(regno, scholtype, feehead, amount, strate, insdate, mode, feecategory, scholper, favour, refundable,
        CAST(NULLIF(clubid, '') AS INT), CAST(NULLIF(splitid, '') AS INT));
END $$

DROP PROCEDURE IF EXISTS sp_deleteduesm $$
CREATE PROCEDURE sp_deleteduesm(IN eno VARCHAR(25))
BEGIN
    DELETE FROM duesm WHERE duesm.eno = enoof(eno);
    SELECT ROW_COUNT() AS deleted;
END $$

-- Splits: the ticked instruments (splits, sp_insertsplit) and the parts they are split into (splits1).
DROP PROCEDURE IF EXISTS sp_getsplitmode $$
CREATE PROCEDURE sp_getsplitmode(IN eno VARCHAR(25))
BEGIN
    SELECT DISTINCT s.mode FROM splits s WHERE s.eno = enoof(eno) AND IFNULL(s.mode, '') <> '';
END $$

DROP PROCEDURE IF EXISTS sp_getsplitdate $$
CREATE PROCEDURE sp_getsplitdate(IN eno VARCHAR(25))
BEGIN
    SELECT DISTINCT s.dt FROM splits s WHERE s.eno = enoof(eno) AND IFNULL(s.dt, '') <> '' ORDER BY s.id;
END $$

DROP PROCEDURE IF EXISTS sp_deletesplits1 $$
CREATE PROCEDURE sp_deletesplits1(IN eno VARCHAR(25))
BEGIN
    DELETE FROM splits1 WHERE splits1.eno = enoof(eno);
    SELECT ROW_COUNT() AS deleted;
END $$

DROP PROCEDURE IF EXISTS sp_insertsplit1 $$
CREATE PROCEDURE sp_insertsplit1(IN eno VARCHAR(25), IN dt VARCHAR(25), IN amt INT, IN mode VARCHAR(10))
BEGIN
    INSERT INTO splits1 (eno, dt, amt, mode) VALUES (enoof(eno), dt, amt, mode);
    SELECT LAST_INSERT_ID() AS id;
END $$

-- A message when the parts do not add up to the instruments split; empty when they do, and the split is kept (splits2)
-- under the split id updatesplit gives it: 1 + the highest club of the open dues or of the parts kept before it.
DROP PROCEDURE IF EXISTS sp_checksplit $$
CREATE PROCEDURE sp_checksplit(IN eno VARCHAR(25))
BEGIN
    DECLARE a, b, k, x BIGINT;
    SELECT IFNULL(SUM(s.amt), 0), MAX(s.id) INTO a, k FROM splits s WHERE s.eno = enoof(eno);
    SELECT IFNULL(SUM(s.amt), 0) INTO b FROM splits1 s WHERE s.eno = enoof(eno);
    SELECT 1 + GREATEST(IFNULL(MAX(d.clubid), 0), IFNULL((SELECT MAX(s.splitid + s.i) FROM splits2 s WHERE s.eno = enoof(eno)), 0)) INTO x
    FROM dues d WHERE d.eno = enoof(eno) AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled');
    IF ABS(a - b) <= 10 THEN
        INSERT INTO splits2 (eno, b, i, dt, amt, mode, splitid)
        SELECT s.eno, k, 0, s.dt, s.amt, s.mode, x FROM splits s WHERE s.eno = enoof(eno)
        UNION ALL SELECT s.eno, k, ROW_NUMBER() OVER (ORDER BY s.id), s.dt, s.amt, s.mode, x FROM splits1 s WHERE s.eno = enoof(eno);
    END IF;
    SELECT IF(ABS(a - b) > 10, CONCAT('Split amounts (', b, ') do not match the selected instruments (', a, ')'), '') AS msg;
END $$

DROP PROCEDURE IF EXISTS sp_checksplitr $$
CREATE PROCEDURE sp_checksplitr(IN eno VARCHAR(25))
BEGIN
    CALL sp_checksplit(eno);
END $$

DROP PROCEDURE IF EXISTS sp_getsplits1 $$
CREATE PROCEDURE sp_getsplits1(IN eno VARCHAR(25))
BEGIN
    SELECT s.dt, s.mode, s.amt FROM splits1 s WHERE s.eno = enoof(eno) ORDER BY s.id;
END $$

-- ---------------------------------------------------------------- Elnotor collection (CollectionNew, CollectionNewReplacement)
-- col 1: the enrolment's scholarship %.
DROP PROCEDURE IF EXISTS sp_ToGetSchol_Mega $$
CREATE PROCEDURE sp_ToGetSchol_Mega(IN eno VARCHAR(50))
BEGIN
    SELECT eno AS eno, IFNULL((SELECT MAX(d.scholper) FROM dues d WHERE d.eno = eno), 0) AS scholper;
END $$

-- Unpaid dues: Feeplancode, Amount (fee + tax), insdate.
DROP PROCEDURE IF EXISTS sp_CollectionNew $$
CREATE PROCEDURE sp_CollectionNew(IN eno VARCHAR(50))
BEGIN
    SELECT IFNULL(e.feeplancode, '') AS Feeplancode,
           ROUND(IFNULL(d.amount, 0) + IFNULL(d.amount, 0) * IFNULL(d.strate, 0) / 100) AS Amount,
           DATE_FORMAT(d.duedate, '%Y-%m-%d') AS insdate
    FROM dues d LEFT JOIN enrollment e ON e.eno = d.eno
    WHERE d.eno = eno AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled')
    ORDER BY d.duedate;
END $$

DROP PROCEDURE IF EXISTS sp_GetEnrolledDate $$
CREATE PROCEDURE sp_GetEnrolledDate(IN eno VARCHAR(50))
BEGIN
    SELECT DATE_FORMAT(IFNULL(e.enrdate, NOW()), '%Y-%m-%d') AS enrdate FROM enrollment e WHERE e.eno = eno;
END $$

DROP PROCEDURE IF EXISTS sp_GenerateInsID_Mega $$
CREATE PROCEDURE sp_GenerateInsID_Mega(IN ccode VARCHAR(25), IN Insdated VARCHAR(25))
BEGIN
    INSERT INTO paymentcounters (name, value) VALUES ('insid', 1) ON DUPLICATE KEY UPDATE value = value + 1;
    SELECT CONCAT(IFNULL(ccode, ''), '/MEGA/',
                  DATE_FORMAT(IFNULL(textdate(Insdated), CURDATE()), '%Y%m%d'),
                  '/', LPAD((SELECT c.value FROM paymentcounters c WHERE c.name = 'insid'), 6, '0')) AS insid;
END $$

DROP PROCEDURE IF EXISTS sp_generatereceiptid_Mega $$
CREATE PROCEDURE sp_generatereceiptid_Mega(IN ccode VARCHAR(25))
BEGIN
    INSERT INTO paymentcounters (name, value) VALUES ('receipt', 1) ON DUPLICATE KEY UPDATE value = value + 1;
    SELECT CONCAT(IFNULL(ccode, ''), 'RM', LPAD((SELECT c.value FROM paymentcounters c WHERE c.name = 'receipt'), 8, '0')) AS receiptid;
END $$

-- One instrument collected: a payment row; the due of that date is paid.
DROP PROCEDURE IF EXISTS sp_insertpayments_Mega $$
CREATE PROCEDURE sp_insertpayments_Mega(IN eno VARCHAR(25), IN mode VARCHAR(10), IN insno VARCHAR(10), IN dated VARCHAR(50),
    IN drawnfrom VARCHAR(200), IN insamount BIGINT, IN insdue BIGINT, IN instax INT, IN cat VARCHAR(200), IN grem VARCHAR(200),
    IN eby VARCHAR(100), IN ccode VARCHAR(10), IN enteron VARCHAR(10), IN payid VARCHAR(50), IN splitid VARCHAR(50),
    IN fav VARCHAR(200), IN insid VARCHAR(200), IN ReceiptID VARCHAR(200), IN DueAmt VARCHAR(200), IN DueDate VARCHAR(200),
    IN ScholAmt INT, IN ScholPer VARCHAR(50))
BEGIN
    DECLARE dd DATE DEFAULT textdate(DueDate);
    IF IFNULL(insamount, 0) <= 0 THEN
        SELECT 'Error: amount missing' AS result;
    ELSE
        INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, instax, category, grem, enteredby, centre,
            paydate, enteredon, payid, splitid, favour, receiptno, status)
        VALUES (insid, eno, mode, insno, IFNULL(textdate(dated), CURDATE()),
            drawnfrom, insamount, insdue, instax, cat, grem, eby, ccode,
            IFNULL(textdate(enteron), CURDATE()), NOW(), CAST(NULLIF(payid, '') AS INT),
            CAST(NULLIF(splitid, '') AS INT), fav, ReceiptID, IF(mode = 'PDC', 'Pending', NULL));
        UPDATE dues d SET d.status = 'Paid' WHERE d.eno = eno AND d.duedate = dd AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled');
        SELECT CONCAT('Successfully collected. Receipt ', IFNULL(ReceiptID, '')) AS result;
    END IF;
END $$

-- ---------------------------------------------------------------- deposit slips (DepositSlip, ManualDeposit)
-- The centres a finance user deposits for ("HY - Hyderabad Centre"; callers take the first 2 characters).
DROP PROCEDURE IF EXISTS sp_getfcentres $$
CREATE PROCEDURE sp_getfcentres(IN user VARCHAR(20))
BEGIN
    SELECT CONCAT(c.centre, ' - ', c.centrename) AS centre
    FROM centres c JOIN users u ON u.userid = SUBSTRING_INDEX(user, '-', 1)
    WHERE u.centres = '*' OR FIND_IN_SET(c.centre, REPLACE(u.centres, ' ', '')) > 0 OR INSTR(u.centres, c.centre) > 0
    ORDER BY c.centre;
END $$

-- The account an instrument is deposited into (its favour, else its category).
DROP FUNCTION IF EXISTS depositaccount $$
CREATE FUNCTION depositaccount(favour VARCHAR(200), category VARCHAR(200)) RETURNS VARCHAR(200) DETERMINISTIC
    RETURN COALESCE(NULLIF(favour, ''), NULLIF(category, ''), 'FEE') $$

-- Instruments (cheques, DDs, PDCs due) of the centres ("HY,C1,"), dated between the dates, not deposited yet.
DROP PROCEDURE IF EXISTS sp_getfdues $$
CREATE PROCEDURE sp_getfdues(IN centres VARCHAR(1000), IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT p.insid, p.eno, r.candidatename AS name, p.mode, p.insno, DATE_FORMAT(p.dated, '%Y-%m-%d') AS insdate, p.bank,
           p.amount, p.category, depositaccount(p.favour, p.category) AS Accountname, p.centre
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = IFNULL(e.regno, p.eno)
    WHERE FIND_IN_SET(p.centre, centres) > 0 AND p.mode IN ('CDC', 'DD', 'PDC', 'CHQ', 'Cheque')
      AND p.dated BETWEEN textdate(date1) AND textdate(date2)
      AND IFNULL(p.insid, '') <> '' AND IFNULL(p.status, '') NOT IN ('Deposited', 'Cancelled', 'Replaced')
      AND NOT EXISTS (SELECT 1 FROM depositslipins i WHERE i.insid = p.insid)
    ORDER BY p.dated, p.insid;
END $$

-- The accounts those instruments go to (the screen's filter list).
DROP PROCEDURE IF EXISTS sp_get_DS_filter $$
CREATE PROCEDURE sp_get_DS_filter(IN centres VARCHAR(1000), IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT DISTINCT depositaccount(p.favour, p.category) AS Accountname
    FROM payments p
    WHERE FIND_IN_SET(p.centre, centres) > 0 AND p.mode IN ('CDC', 'DD', 'PDC', 'CHQ', 'Cheque')
      AND p.dated BETWEEN textdate(date1) AND textdate(date2)
      AND IFNULL(p.insid, '') <> '' AND IFNULL(p.status, '') NOT IN ('Deposited', 'Cancelled', 'Replaced')
      AND NOT EXISTS (SELECT 1 FROM depositslipins i WHERE i.insid = p.insid)
    ORDER BY 1;
END $$

-- The slips of a centre deposited between the dates.
DROP PROCEDURE IF EXISTS sp_getfslips $$
CREATE PROCEDURE sp_getfslips(IN centre VARCHAR(10), IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT d.slipno FROM depositslip d
    WHERE d.centre = centre
      AND d.depositdate BETWEEN IFNULL(textdate(date1), '1900-01-01')
                            AND IFNULL(textdate(date2), '2999-12-31')
    ORDER BY d.depositdate, d.slipno;
END $$

-- A new slip of the centre (slip numbers are unique per centre).
DROP PROCEDURE IF EXISTS sp_savefdepositslip1 $$
CREATE PROCEDURE sp_savefdepositslip1(IN slipno VARCHAR(20), IN centre VARCHAR(10), IN date VARCHAR(10))
BEGIN
    IF EXISTS (SELECT 1 FROM depositslip d WHERE d.slipno = slipno AND d.centre = centre) THEN
        SELECT CONCAT('Error: slip number ', slipno, ' already used') AS result;
    ELSE
        INSERT INTO depositslip (slipno, centre, depositdate) VALUES (slipno, centre, textdate(date));
        SELECT LAST_INSERT_ID() AS sno;
    END IF;
END $$

-- One instrument onto the (latest) slip of that number; the payment is marked deposited.
DROP PROCEDURE IF EXISTS sp_savefdepositslip2 $$
CREATE PROCEDURE sp_savefdepositslip2(IN insid VARCHAR(200), IN date VARCHAR(10), IN slip VARCHAR(10))
BEGIN
    DECLARE s BIGINT;
    SELECT MAX(d.sno) INTO s FROM depositslip d WHERE d.slipno = slip;
    IF s IS NULL THEN
        SELECT 'Error: slip not saved' AS result;
    ELSEIF EXISTS (SELECT 1 FROM depositslipins i WHERE i.insid = insid) THEN
        SELECT CONCAT('Error: ', insid, ' is already on a slip') AS result;
    ELSEIF NOT EXISTS (SELECT 1 FROM payments p WHERE p.insid = insid) THEN
        SELECT CONCAT('Error: instrument ', insid, ' not found') AS result;
    ELSE
        INSERT INTO depositslipins (sno, insid, eno, name, mode, insno, insdate, bank, amount, cat, accname)
        SELECT s, p.insid, p.eno, r.candidatename, p.mode, p.insno, p.dated, p.bank, p.amount, p.category,
               depositaccount(p.favour, p.category)
        FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = IFNULL(e.regno, p.eno)
        WHERE p.insid = insid LIMIT 1;
        UPDATE payments p SET p.status = 'Deposited', p.statusdate = textdate(date) WHERE p.insid = insid;
        SELECT 'Saved' AS result;
    END IF;
END $$

-- Manual slip: the header; col 0 its number (sno) for the instruments' ids.
DROP PROCEDURE IF EXISTS sp_savefdepositslipM $$
CREATE PROCEDURE sp_savefdepositslipM(IN slipno VARCHAR(20), IN centre VARCHAR(10), IN date VARCHAR(10), IN user VARCHAR(100))
BEGIN
    IF EXISTS (SELECT 1 FROM depositslip d WHERE d.slipno = slipno AND d.centre = centre) THEN
        SELECT CONCAT('Error: slip number ', slipno, ' already used') AS sno;
    ELSE
        INSERT INTO depositslip (slipno, centre, depositdate, createdby)
        VALUES (slipno, centre, textdate(date), user);
        SELECT LAST_INSERT_ID() AS sno;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_savefdepositslipN $$
CREATE PROCEDURE sp_savefdepositslipN(IN eno VARCHAR(250), IN name VARCHAR(250), IN insid VARCHAR(250), IN mode VARCHAR(10),
    IN date VARCHAR(10), IN amount BIGINT, IN insno VARCHAR(10), IN bank VARCHAR(250), IN cat VARCHAR(50), IN accname VARCHAR(50),
    IN sno BIGINT)
BEGIN
    IF NOT EXISTS (SELECT 1 FROM depositslip d WHERE d.sno = sno) THEN
        SELECT 'Error: slip not saved' AS result;
    ELSE
        INSERT INTO depositslipins (sno, insid, eno, name, mode, insno, insdate, bank, amount, cat, accname)
        VALUES (sno, insid, eno, name, mode, insno,
                textdate(date),
                bank, amount, cat, accname);
        SELECT 'Saved' AS result;
    END IF;
END $$

-- The name of a student by enrolment / application number (or part of a name).
DROP PROCEDURE IF EXISTS sp_findsource $$
CREATE PROCEDURE sp_findsource(IN searchtext VARCHAR(250))
BEGIN
    SELECT IFNULL((SELECT r.candidatename FROM enrollment e JOIN registration r ON r.regno = e.regno WHERE e.eno = searchtext LIMIT 1),
           IFNULL((SELECT r.candidatename FROM registration r WHERE r.regno = searchtext LIMIT 1), '')) AS name;
END $$

-- ---------------------------------------------------------------- cash deposit challan
-- A challan for depositing cash into a student's collection account: col 3 "Y" when the account belongs to
-- the category (corp code = first 4 digits) and the amount is positive, else "N" and col 6 the reason.
DROP PROCEDURE IF EXISTS sp_CadhDepositChallan $$
CREATE PROCEDURE sp_CadhDepositChallan(IN CentCode VARCHAR(50), IN User VARCHAR(50), IN Corp_Code VARCHAR(50),
    IN AccountNo VARCHAR(50), IN Amt VARCHAR(50))
BEGIN
    DECLARE reason VARCHAR(200) DEFAULT '';
    IF IFNULL(Amt, '') NOT REGEXP '^[0-9]+$' OR CAST(Amt AS UNSIGNED) = 0 THEN
        SET reason = ' Amount must be a whole number above zero.';
    ELSEIF LEFT(AccountNo, 4) <> Corp_Code THEN
        SET reason = ' Account does not belong to the category.';
    ELSEIF NOT EXISTS (SELECT 1 FROM neftdetails n WHERE n.accountno = AccountNo)
           AND NOT EXISTS (SELECT 1 FROM fbankmaster b WHERE b.acnumber = AccountNo) THEN
        SET reason = ' Account number not found.';
    END IF;
    INSERT INTO cashchallan (centre, user, corpcode, accountno, amount, status, reason, createdon)
    VALUES (CentCode, User, Corp_Code, AccountNo, IF(Amt REGEXP '^[0-9]+$', Amt, NULL), IF(reason = '', 'Y', 'N'), reason, NOW());
    SELECT CentCode, User, Corp_Code, IF(reason = '', 'Y', 'N') AS Status, AccountNo, Amt, reason AS Reason, LAST_INSERT_ID() AS ChallanNo;
END $$

-- ---------------------------------------------------------------- bank master and statements (FbankMaster)
DROP PROCEDURE IF EXISTS spf_viewbankmaster $$
CREATE PROCEDURE spf_viewbankmaster()
BEGIN
    SELECT b.acnumber, b.company, b.collmode, b.colltype, b.bankname, b.brname FROM fbankmaster b ORDER BY b.company, b.acnumber;
END $$

DROP PROCEDURE IF EXISTS spf_insertbankmaster $$
CREATE PROCEDURE spf_insertbankmaster(IN acnumber VARCHAR(50), IN company VARCHAR(200), IN collmode VARCHAR(50),
    IN colltype VARCHAR(50), IN bankname VARCHAR(150), IN brname VARCHAR(150))
BEGIN
    IF EXISTS (SELECT 1 FROM fbankmaster b WHERE b.acnumber = acnumber) THEN
        SELECT CONCAT('Account ', acnumber, ' already exists') AS result;
    ELSE
        INSERT INTO fbankmaster (acnumber, company, collmode, colltype, bankname, brname)
        VALUES (acnumber, company, collmode, colltype, bankname, brname);
        SELECT CONCAT('Account ', acnumber, ' added') AS result;
    END IF;
END $$

DROP PROCEDURE IF EXISTS spf_getaccno $$
CREATE PROCEDURE spf_getaccno()
BEGIN
    SELECT b.acnumber FROM fbankmaster b ORDER BY b.acnumber;
END $$

-- Opening balance for a value date: "Already Found" when that day is entered ("Delete" removes it first),
-- else the last closing balance and its date, or "New Entry" for a new account.
DROP PROCEDURE IF EXISTS spf_getpreviousbal $$
CREATE PROCEDURE spf_getpreviousbal(IN acnumber VARCHAR(50), IN valuedate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    DECLARE v DATE DEFAULT textdate(valuedate);
    IF flag = 'Delete' THEN
        DELETE FROM fdailybankst WHERE fdailybankst.acnumber = acnumber AND fdailybankst.valuedate = v;
    END IF;
    IF EXISTS (SELECT 1 FROM fdailybankst s WHERE s.acnumber = acnumber AND s.valuedate = v) THEN
        SELECT 'Already Found' AS balance, valuedate AS asof;
    ELSEIF EXISTS (SELECT 1 FROM fdailybankst s WHERE s.acnumber = acnumber AND s.valuedate < v) THEN
        SELECT CAST(s.closingbal AS CHAR) AS balance, DATE_FORMAT(s.valuedate, '%Y-%m-%d') AS asof
        FROM fdailybankst s WHERE s.acnumber = acnumber AND s.valuedate < v ORDER BY s.valuedate DESC LIMIT 1;
    ELSE
        SELECT 'New Entry' AS balance, valuedate AS asof;
    END IF;
END $$

DROP PROCEDURE IF EXISTS spf_insertdailybankst $$
CREATE PROCEDURE spf_insertdailybankst(IN acnumber VARCHAR(50), IN valuedate VARCHAR(10), IN openingbal DECIMAL(18,2),
    IN feecredits DECIMAL(18,2), IN othercredits DECIMAL(18,2), IN bankcharges DECIMAL(18,2), IN transfers DECIMAL(18,2),
    IN flag VARCHAR(10))
BEGIN
    DECLARE v DATE DEFAULT textdate(valuedate);
    IF NOT EXISTS (SELECT 1 FROM fbankmaster b WHERE b.acnumber = acnumber) THEN
        SELECT 'FOREIGN KEY: account not in the bank master' AS result;
    ELSEIF IFNULL(flag, '') <> 'Insert' AND EXISTS (SELECT 1 FROM fdailybankst s WHERE s.acnumber = acnumber AND s.valuedate = v) THEN
        SELECT 'Already Found' AS result;
    ELSE
        DELETE FROM fdailybankst WHERE fdailybankst.acnumber = acnumber AND fdailybankst.valuedate = v;
        INSERT INTO fdailybankst (acnumber, valuedate, openingbal, feecredits, othercredits, bankcharges, transfers, closingbal, enteredon)
        VALUES (acnumber, v, openingbal, feecredits, othercredits, bankcharges, transfers,
                openingbal + feecredits + othercredits - bankcharges - transfers, NOW());
        SELECT CONCAT('Statement saved. Closing balance ', openingbal + feecredits + othercredits - bankcharges - transfers) AS result;
    END IF;
END $$

DROP PROCEDURE IF EXISTS spf_insertAdjustment $$
CREATE PROCEDURE spf_insertAdjustment(IN acnumber VARCHAR(50), IN statementdate VARCHAR(10), IN valuedate VARCHAR(10),
    IN feecredits DECIMAL(18,2), IN othercredits DECIMAL(18,2), IN bankcharges DECIMAL(18,2), IN transfers DECIMAL(18,2),
    IN flag VARCHAR(10))
BEGIN
    DECLARE s DATE DEFAULT textdate(statementdate);
    DECLARE v DATE DEFAULT textdate(valuedate);
    IF NOT EXISTS (SELECT 1 FROM fbankmaster b WHERE b.acnumber = acnumber) THEN
        SELECT 'FOREIGN KEY: account not in the bank master' AS result;
    ELSEIF IFNULL(flag, '') <> 'Insert' AND EXISTS (SELECT 1 FROM fbankadjust a WHERE a.acnumber = acnumber AND a.statementdate = s AND a.valuedate = v) THEN
        SELECT 'Already Found' AS result;
    ELSE
        DELETE FROM fbankadjust WHERE fbankadjust.acnumber = acnumber AND fbankadjust.statementdate = s AND fbankadjust.valuedate = v;
        INSERT INTO fbankadjust (acnumber, statementdate, valuedate, feecredits, othercredits, bankcharges, transfers, enteredon)
        VALUES (acnumber, s, v, feecredits, othercredits, bankcharges, transfers, NOW());
        SELECT 'Adjustment saved' AS result;
    END IF;
END $$

-- The latest statement of each account.
DROP PROCEDURE IF EXISTS spf_viewbankstmt $$
CREATE PROCEDURE spf_viewbankstmt()
BEGIN
    SELECT b.acnumber, b.company, b.bankname, s.valuedate, s.openingbal, s.feecredits, s.othercredits, s.bankcharges,
           s.transfers, s.closingbal
    FROM fbankmaster b JOIN fdailybankst s ON s.acnumber = b.acnumber
    WHERE s.valuedate = (SELECT MAX(x.valuedate) FROM fdailybankst x WHERE x.acnumber = b.acnumber)
    ORDER BY b.acnumber;
END $$

-- ---------------------------------------------------------------- cancel dues / payments (canceldues, canceldues1, Admin)
-- Dues grid (Check column first): eno, scholtype, feehead, amount, st, duedate, mode, feecategory, scholper, favour,
-- refundable, duestatus. M: every live due; R: the refundable ones; S (Admin "Show"): the requested ones.
DROP PROCEDURE IF EXISTS sp_canceldues $$
CREATE PROCEDURE sp_canceldues(IN eno VARCHAR(25))
BEGIN
    SELECT d.eno, d.scholtype, d.feehead, d.amount, d.strate AS st, DATE_FORMAT(d.duedate, '%Y-%m-%d') AS duedate, d.mode,
           d.feecategory, d.scholper, d.favour, d.refundable, IFNULL(d.status, 'Due') AS duestatus
    FROM dues d WHERE d.eno = eno AND IFNULL(d.status, '') <> 'Cancelled' ORDER BY d.duedate;
END $$

DROP PROCEDURE IF EXISTS sp_canceldues7 $$
CREATE PROCEDURE sp_canceldues7(IN eno VARCHAR(25))
BEGIN
    SELECT d.eno, d.scholtype, d.feehead, d.amount, d.strate AS st, DATE_FORMAT(d.duedate, '%Y-%m-%d') AS duedate, d.mode,
           d.feecategory, d.scholper, d.favour, d.refundable, IFNULL(d.status, 'Due') AS duestatus
    FROM dues d WHERE d.eno = eno AND IFNULL(d.status, '') <> 'Cancelled' AND isrefundable(d.refundable)
    ORDER BY d.duedate;
END $$

DROP PROCEDURE IF EXISTS sp_canceldues11 $$
CREATE PROCEDURE sp_canceldues11(IN eno VARCHAR(25))
BEGIN
    SELECT r.eno, r.scholtype, r.feehead, r.amount, r.strate AS st, r.duedate, r.mode, r.feecategory, r.scholper, r.favour,
           r.refundable, r.duestatus, r.reqremark
    FROM cancelduesreq r WHERE r.eno = eno AND r.status = 'Requested' ORDER BY r.id;
END $$

-- Payments grid (Check column first): insid, eno, mode, insno, dated, bank, category, favour, amount, receiptno, status.
DROP PROCEDURE IF EXISTS sp_canceldues1 $$
CREATE PROCEDURE sp_canceldues1(IN eno VARCHAR(25))
BEGIN
    SELECT p.insid, p.eno, p.mode, p.insno, DATE_FORMAT(p.dated, '%Y-%m-%d') AS dated, p.bank, p.category, p.favour,
           p.amount, p.receiptno, IFNULL(p.status, '') AS status
    FROM payments p WHERE p.eno = eno AND IFNULL(p.status, '') NOT IN ('Cancelled', 'Replaced') ORDER BY p.dated;
END $$

DROP PROCEDURE IF EXISTS sp_canceldues8 $$
CREATE PROCEDURE sp_canceldues8(IN eno VARCHAR(25))
BEGIN
    SELECT p.insid, p.eno, p.mode, p.insno, DATE_FORMAT(p.dated, '%Y-%m-%d') AS dated, p.bank, p.category, p.favour,
           p.amount, p.receiptno, IFNULL(p.status, '') AS status
    FROM payments p WHERE p.eno = eno AND IFNULL(p.status, '') NOT IN ('Cancelled', 'Replaced')
      AND EXISTS (SELECT 1 FROM dues d WHERE d.eno = eno AND d.feecategory = p.category AND isrefundable(d.refundable))
    ORDER BY p.dated;
END $$

DROP PROCEDURE IF EXISTS sp_canceldues12 $$
CREATE PROCEDURE sp_canceldues12(IN eno VARCHAR(25))
BEGIN
    SELECT p.insid, p.eno, p.mode, p.insno, DATE_FORMAT(p.dated, '%Y-%m-%d') AS dated, p.bank, p.category, p.favour,
           p.amount, p.receiptno, r.reqremark
    FROM cancelpayreq r JOIN payments p ON p.insid = r.insid WHERE r.eno = eno AND r.status = 'Requested' ORDER BY p.dated;
END $$

-- A new request replaces the student's earlier pending one.
DROP PROCEDURE IF EXISTS sp_canceldues2 $$
CREATE PROCEDURE sp_canceldues2(IN eno VARCHAR(25))
BEGIN
    DELETE FROM cancelduesreq WHERE cancelduesreq.eno = eno AND cancelduesreq.status = 'Requested';
    SELECT 'OK' AS result;
END $$

DROP PROCEDURE IF EXISTS sp_canceldues3 $$
CREATE PROCEDURE sp_canceldues3(IN eno VARCHAR(25), IN scholtype VARCHAR(250), IN feehead VARCHAR(25), IN amt INT,
    IN st DECIMAL(17,2), IN duedate VARCHAR(25), IN mode VARCHAR(25), IN feecategory VARCHAR(25), IN scholper VARCHAR(20),
    IN favour VARCHAR(150), IN refundable VARCHAR(25), IN duestatus VARCHAR(25), IN requser VARCHAR(25), IN reqremark VARCHAR(250),
    IN centre VARCHAR(25), IN flag INT)
BEGIN
    INSERT INTO cancelduesreq (eno, scholtype, feehead, amount, strate, duedate, mode, feecategory, scholper, favour, refundable,
        duestatus, requser, reqremark, centre, flag, reqon, status)
    VALUES (eno, scholtype, feehead, amt, st, duedate, mode, feecategory, scholper, favour, refundable, duestatus, requser,
        reqremark, centre, flag, NOW(), 'Requested');
    SELECT 'Saved' AS result;
END $$

DROP PROCEDURE IF EXISTS sp_canceldues5 $$
CREATE PROCEDURE sp_canceldues5(IN eno VARCHAR(25))
BEGIN
    DELETE FROM cancelpayreq WHERE cancelpayreq.eno = eno AND cancelpayreq.status = 'Requested';
    SELECT 'OK' AS result;
END $$

DROP PROCEDURE IF EXISTS sp_canceldues6 $$
CREATE PROCEDURE sp_canceldues6(IN eno VARCHAR(25), IN insid VARCHAR(150), IN flag INT, IN requser VARCHAR(25),
    IN reqremark VARCHAR(250), IN centre VARCHAR(25))
BEGIN
    INSERT INTO cancelpayreq (eno, insid, flag, requser, reqremark, centre, reqon, status)
    VALUES (eno, insid, flag, requser, reqremark, centre, NOW(), 'Requested');
    SELECT 'Saved' AS result;
END $$

-- Admin "Cancel Dues": pending requests, one row a student (col 4 the enrolment number the buttons use).
DROP PROCEDURE IF EXISTS sp_canceldues10 $$
CREATE PROCEDURE sp_canceldues10()
BEGIN
    SELECT x.centre AS Centre, x.eno AS eno, x.requser AS RequestedBy, DATE_FORMAT(MAX(x.reqon), '%d-%m-%Y') AS RequestedOn,
           x.eno AS Enrollmentno, MAX(x.reqremark) AS Remark, SUM(x.amount) AS Amount
    FROM (SELECT r.centre, r.eno, r.requser, r.reqon, r.reqremark, r.amount FROM cancelduesreq r WHERE r.status = 'Requested'
          UNION ALL
          SELECT r.centre, r.eno, r.requser, r.reqon, r.reqremark, 0 FROM cancelpayreq r WHERE r.status = 'Requested') x
    GROUP BY x.centre, x.eno, x.requser ORDER BY MAX(x.reqon);
END $$

-- Admin approves: the requested dues and payments are cancelled; a "Denied-" remark denies the request, leaving them.
DROP PROCEDURE IF EXISTS delduepay_t $$
CREATE PROCEDURE delduepay_t(IN eno VARCHAR(25), IN user VARCHAR(25), IN rem VARCHAR(50))
BEGIN
    DECLARE nd, np INT;
    DECLARE st VARCHAR(10) DEFAULT IF(rem LIKE 'Denied-%', 'Denied', 'Approved');
    UPDATE dues d JOIN cancelduesreq r ON r.eno = d.eno AND r.status = 'Requested' AND r.feecategory <=> d.feecategory
        AND r.amount <=> d.amount AND r.duedate = DATE_FORMAT(d.duedate, '%Y-%m-%d')
    SET d.status = 'Cancelled' WHERE d.eno = eno AND st = 'Approved';
    SET nd = ROW_COUNT();
    UPDATE payments p JOIN cancelpayreq r ON r.insid = p.insid AND r.status = 'Requested'
    SET p.status = 'Cancelled', p.statusdate = NOW() WHERE r.eno = eno AND st = 'Approved';
    SET np = ROW_COUNT();
    UPDATE cancelduesreq r SET r.status = st, r.reqremark = CONCAT(IFNULL(r.reqremark, ''), ' / ', rem)
    WHERE r.eno = eno AND r.status = 'Requested';
    UPDATE cancelpayreq r SET r.status = st, r.reqremark = CONCAT(IFNULL(r.reqremark, ''), ' / ', rem)
    WHERE r.eno = eno AND r.status = 'Requested';
    SELECT IF(st = 'Denied', CONCAT('Cancel dues request denied for ', eno), CONCAT(nd, ' dues and ', np, ' payments cancelled for ', eno)) AS result;
END $$

-- ---------------------------------------------------------------- tax difference (CollectTaxDiffInstwise, strcoll, strcollection2)
-- The company an instrument's favour belongs to: FL (SOLRENOR), ED (Zaldedor) or USA (UQ).
DROP FUNCTION IF EXISTS favourcompany $$
CREATE FUNCTION favourcompany(favour VARCHAR(200)) RETURNS VARCHAR(10) DETERMINISTIC
    RETURN CASE WHEN UPPER(favour) IN ('USA', 'UQ') OR favour LIKE '%UQ%' OR favour LIKE '%USA%' THEN 'USA'
                WHEN UPPER(favour) IN ('ED', 'ZALDEDOR') OR favour LIKE '%Zaldedor%' OR favour LIKE '% ED %' OR favour LIKE 'ED %'
                     OR favour LIKE '% ED' THEN 'ED'
                ELSE 'FL' END $$

-- Tax still owed on an instrument paid at a lower rate (rate in instax) than today's.
DROP FUNCTION IF EXISTS taxdiff $$
CREATE FUNCTION taxdiff(amount DECIMAL(12,2), rate DECIMAL(10,2)) RETURNS BIGINT DETERMINISTIC
    RETURN GREATEST(0, ROUND(amount * ((SELECT CAST(s.value AS DECIMAL(10,2)) FROM settings s WHERE s.name = 'strate') - rate)
                             / (100 + rate), 0)) $$

-- A fee line's Refundable is the date it is refundable to, as the screens read it (empty when it is not refundable).
DROP FUNCTION IF EXISTS isrefundable $$
CREATE FUNCTION isrefundable(refundable VARCHAR(50)) RETURNS INT DETERMINISTIC
    RETURN textdate(refundable) IS NOT NULL $$

DROP FUNCTION IF EXISTS categoryrefundable $$
CREATE FUNCTION categoryrefundable(e VARCHAR(25), category VARCHAR(200)) RETURNS INT READS SQL DATA
    RETURN IFNULL((SELECT MAX(isrefundable(d.refundable)) FROM dues d WHERE d.eno = e AND d.feecategory = category), 0) $$

-- Tax difference still owed to a company (FL / ED / USA) on the refundable (R), non-refundable (N) or all (A)
-- instruments, less what was collected as "Tax Difference" for the company.
DROP FUNCTION IF EXISTS taxbalance $$
CREATE FUNCTION taxbalance(e VARCHAR(25), company VARCHAR(10), kind VARCHAR(1)) RETURNS BIGINT READS SQL DATA
    RETURN GREATEST(0,
           IFNULL((SELECT SUM(taxdiff(p.amount, p.instax)) FROM payments p
                   WHERE p.eno = e AND p.instax IS NOT NULL AND p.instax < 100 AND IFNULL(p.category, '') <> 'Tax Difference'
                     AND IFNULL(p.status, '') NOT IN ('Bounced', 'Cancelled', 'Replaced') AND favourcompany(p.favour) = company
                     AND (kind = 'A' OR categoryrefundable(e, p.category) = (kind = 'R'))), 0)
         - IFNULL((SELECT SUM(p.amount) FROM payments p WHERE p.eno = e AND p.category = 'Tax Difference'
                     AND IFNULL(p.status, '') NOT IN ('Bounced', 'Cancelled') AND favourcompany(p.favour) = company), 0)) $$

-- Instrumentid, insdate, balance, company (SOLRENOR / ZALDEDOR / USA), then the totals: Balance FL/ED/USA and Already Paid FL/ED/USA.
DROP PROCEDURE IF EXISTS sp_ToCollectTaxDiffInstrumentwise $$
CREATE PROCEDURE sp_ToCollectTaxDiffInstrumentwise(IN eno VARCHAR(1000))
BEGIN
    SELECT p.insid AS Instrumentid, DATE_FORMAT(p.dated, '%Y-%m-%d') AS insdate, taxdiff(p.amount, p.instax) AS balance,
           CASE favourcompany(p.favour) WHEN 'FL' THEN 'SOLRENOR' WHEN 'ED' THEN 'ZALDEDOR' ELSE 'USA' END AS company,
           taxbalance(eno, 'FL', 'A') AS BalanceFL, taxbalance(eno, 'ED', 'A') AS BalanceED, taxbalance(eno, 'USA', 'A') AS BalanceUSA,
           (SELECT IFNULL(SUM(x.amount), 0) FROM payments x WHERE x.eno = eno AND x.category = 'Tax Difference' AND favourcompany(x.favour) = 'FL') AS PaidFL,
           (SELECT IFNULL(SUM(x.amount), 0) FROM payments x WHERE x.eno = eno AND x.category = 'Tax Difference' AND favourcompany(x.favour) = 'ED') AS PaidED,
           (SELECT IFNULL(SUM(x.amount), 0) FROM payments x WHERE x.eno = eno AND x.category = 'Tax Difference' AND favourcompany(x.favour) = 'USA') AS PaidUSA
    FROM payments p
    WHERE p.eno = eno AND p.instax IS NOT NULL AND p.instax < 100 AND IFNULL(p.category, '') <> 'Tax Difference'
      AND IFNULL(p.status, '') NOT IN ('Bounced', 'Cancelled', 'Replaced') AND taxdiff(p.amount, p.instax) > 0
    ORDER BY p.dated;
END $$

-- A tax-difference instrument: a payment of category "Tax Difference" in favour of the company.
DROP PROCEDURE IF EXISTS sp_insertpaymentsnstr $$
CREATE PROCEDURE sp_insertpaymentsnstr(IN eno VARCHAR(25), IN mode VARCHAR(10), IN insno VARCHAR(10), IN dated VARCHAR(50),
    IN drawnfrom VARCHAR(200), IN insamount BIGINT, IN insdue BIGINT, IN instax DECIMAL(10,2), IN eby VARCHAR(200),
    IN ccode VARCHAR(10), IN company VARCHAR(50))
BEGIN
    IF IFNULL(insamount, 0) <= 0 THEN
        SELECT 'Error: amount missing' AS result;
    ELSE
        INSERT INTO paymentcounters (name, value) VALUES ('insid', 1) ON DUPLICATE KEY UPDATE value = value + 1;
        INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, instax, category, enteredby, centre, paydate,
            enteredon, favour, receiptno, status)
        VALUES (CONCAT(IFNULL(ccode, ''), '/STD/', LPAD((SELECT c.value FROM paymentcounters c WHERE c.name = 'insid'), 6, '0')),
            eno, mode, insno,
            IFNULL(textdate(dated), CURDATE()),
            drawnfrom, insamount, insdue, instax, 'Tax Difference', eby, ccode, CURDATE(), NOW(),
            companykey(company),
            CONCAT('STD', LPAD((SELECT c.value FROM paymentcounters c WHERE c.name = 'insid'), 8, '0')), IF(mode = 'PDC', 'Pending', NULL));
        SELECT 'Saved' AS result;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_insertpaymentsnst $$
CREATE PROCEDURE sp_insertpaymentsnst(IN eno VARCHAR(25), IN mode VARCHAR(10), IN insno VARCHAR(10), IN dated VARCHAR(50),
    IN drawnfrom VARCHAR(200), IN insamount BIGINT, IN insdue BIGINT, IN instax DECIMAL(10,2), IN eby VARCHAR(200), IN ccode VARCHAR(10))
BEGIN
    CALL sp_insertpaymentsnstr(eno, mode, insno, dated, drawnfrom, insamount, insdue, instax, eby, ccode,
        (SELECT favourcompany(p.favour) FROM payments p WHERE p.eno = eno AND IFNULL(p.category, '') <> 'Tax Difference'
         ORDER BY p.dated DESC LIMIT 1));
END $$

-- strcoll: the companies the student owes tax difference to, and the balance due to one (SOLRENOR, USA, ZALDEDOR) on
-- the refundable (nr), non-refundable (nn) or all (n) instruments.
DROP FUNCTION IF EXISTS companykey $$
CREATE FUNCTION companykey(company VARCHAR(50)) RETURNS VARCHAR(10) DETERMINISTIC
    RETURN CASE UPPER(IFNULL(company, '')) WHEN 'SOLRENOR' THEN 'FL' WHEN 'ZALDEDOR' THEN 'ED' WHEN 'USA' THEN 'USA'
                WHEN '' THEN 'FL' ELSE favourcompany(company) END $$

DROP PROCEDURE IF EXISTS spn_strcomp $$
CREATE PROCEDURE spn_strcomp(IN eno VARCHAR(25))
BEGIN
    SELECT x.company FROM (SELECT 'SOLRENOR' AS company UNION ALL SELECT 'ZALDEDOR' UNION ALL SELECT 'USA') x
    WHERE taxbalance(eno, companykey(x.company), 'A') > 0;
END $$

DROP PROCEDURE IF EXISTS spn_strdetail2nr $$
CREATE PROCEDURE spn_strdetail2nr(IN eno VARCHAR(25), IN company VARCHAR(25))
BEGIN
    SELECT taxbalance(eno, companykey(company), 'R') AS balance;
END $$

DROP PROCEDURE IF EXISTS spn_strdetail2nn $$
CREATE PROCEDURE spn_strdetail2nn(IN eno VARCHAR(25), IN company VARCHAR(25))
BEGIN
    SELECT taxbalance(eno, companykey(company), 'N') AS balance;
END $$

DROP PROCEDURE IF EXISTS spn_strdetail2n $$
CREATE PROCEDURE spn_strdetail2n(IN eno VARCHAR(25), IN company VARCHAR(25))
BEGIN
    SELECT taxbalance(eno, companykey(company), 'A') AS balance;
END $$

-- The enrolment's final due date (a tax-difference instrument may not be dated after it and today).
DROP PROCEDURE IF EXISTS spn_getlastdt $$
CREATE PROCEDURE spn_getlastdt(IN eno VARCHAR(25))
BEGIN
    SELECT DATE_FORMAT(IFNULL(MAX(d.duedate), CURDATE()), '%Y-%m-%d') AS lastdt FROM dues d WHERE d.eno = eno;
END $$

-- strcollection2: the favour of the tax-difference instrument (the student's company).
DROP PROCEDURE IF EXISTS sp_strdetail4 $$
CREATE PROCEDURE sp_strdetail4(IN eno VARCHAR(20))
BEGIN
    SELECT IFNULL((SELECT p.favour FROM payments p WHERE p.eno = eno AND IFNULL(p.category, '') <> 'Tax Difference'
                   ORDER BY p.dated DESC LIMIT 1), 'FEE FL DBS') AS favour;
END $$

-- ---------------------------------------------------------------- replacements (replacement, ReplacementMega, replacement1/2)
-- A new replacement starts clean: the splits and instruments left from an earlier try are dropped.
DROP PROCEDURE IF EXISTS sp_collection2 $$
CREATE PROCEDURE sp_collection2(IN eno VARCHAR(25))
BEGIN
    DELETE FROM splits WHERE splits.eno = eno;
    DELETE FROM splits1 WHERE splits1.eno = eno;
    DELETE FROM paymentsn WHERE paymentsn.eno = eno;
    SELECT 'OK' AS result;
END $$

-- Instruments that may be replaced (not yet deposited / cleared): Category, Favour, Insdate, Mode, stax (the tax),
-- Fee, Refundable, clubid (the instrument's payid), splitid, Fee+Tax, then enrollmentno, candidatename, fathername.
DROP PROCEDURE IF EXISTS replaceableins $$
CREATE PROCEDURE replaceableins(IN eno VARCHAR(1000), IN elnotor INT)
BEGIN
    SELECT p.category AS Category, p.favour AS Favour, DATE_FORMAT(p.dated, '%Y-%m-%d') AS Insdate, p.mode AS Mode,
           CAST(ROUND(p.amount - IFNULL(p.insdue, p.amount)) AS SIGNED) AS stax,
           CAST(ROUND(IFNULL(p.insdue, p.amount)) AS SIGNED) AS Fee,
           (SELECT MIN(d.refundable) FROM dues d WHERE d.eno = p.eno AND d.feecategory = p.category) AS Refundable,
           IFNULL(p.payid, 0) AS clubid, IFNULL(p.splitid, 0) AS splitid, CAST(ROUND(p.amount) AS SIGNED) AS FeeTax,
           p.eno AS enrollmentno, r.candidatename, r.fathername
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = IFNULL(e.regno, p.eno)
    WHERE p.eno = eno AND p.mode IN ('PDC', 'CDC', 'DD') AND IFNULL(p.status, '') IN ('', 'Pending', 'Bounced')
      AND (elnotor = 0 OR p.category LIKE '%Book%' OR p.favour LIKE '%Elnotor%' OR p.insid LIKE '%/MEGA/%')
    ORDER BY p.dated;
END $$

DROP PROCEDURE IF EXISTS sp_replaceins $$
CREATE PROCEDURE sp_replaceins(IN eno VARCHAR(1000))
BEGIN
    CALL replaceableins(eno, 0);
END $$

DROP PROCEDURE IF EXISTS sp_replaceins_elnotor $$
CREATE PROCEDURE sp_replaceins_elnotor(IN eno VARCHAR(1000))
BEGIN
    CALL replaceableins(eno, 1);
END $$

-- "Prepaid": an instrument the student has already given for this amount and not allocated:
-- amount (whole rupees, as the replacing instrument's amount is sent on), mode, date, number, bank, its id.
DROP PROCEDURE IF EXISTS sp_getminstruments $$
CREATE PROCEDURE sp_getminstruments(IN eno VARCHAR(20), IN amt INT)
BEGIN
    SELECT CAST(ROUND(p.amount) AS SIGNED) AS amount, p.mode, DATE_FORMAT(p.dated, '%Y-%m-%d') AS dated, p.insno, p.bank, p.insid
    FROM payments p WHERE p.eno = eno AND p.status = 'Prepaid' AND ABS(p.amount - amt) <= 10
    ORDER BY p.dated LIMIT 1;
END $$

-- The replacing instruments, held in paymentsn until sp_insertpaymentsnr2.
DROP PROCEDURE IF EXISTS sp_insertpaymentsnr1 $$
CREATE PROCEDURE sp_insertpaymentsnr1(IN eno VARCHAR(25), IN mode VARCHAR(10), IN insno VARCHAR(10), IN dated VARCHAR(50),
    IN drawnfrom VARCHAR(200), IN insamount BIGINT, IN insdue BIGINT, IN instax INT, IN cat VARCHAR(200), IN grem VARCHAR(200),
    IN eby VARCHAR(100), IN ccode VARCHAR(10), IN enteron VARCHAR(10), IN payid VARCHAR(50), IN splitid VARCHAR(50),
    IN fav VARCHAR(200), IN insid VARCHAR(200))
BEGIN
    IF IFNULL(insamount, 0) <= 0 THEN
        SELECT 'Error: amount missing' AS result;
    ELSE
        INSERT INTO paymentsn (insid, eno, mode, insno, dated, bank, amount, insdue, instax, category, grem, enteredby, centre,
            paydate, enteredon, payid, splitid, favour, status)
        VALUES (insid, eno, mode, insno,
            textdate(dated),
            drawnfrom, insamount, insdue, instax, cat, grem, eby, ccode, IFNULL(textdate(enteron), CURDATE()),
            NOW(), CAST(NULLIF(payid, '') AS INT), CAST(NULLIF(splitid, '') AS INT), fav, IF(IFNULL(insid, '') <> '', 'Prepaid', NULL));
        SELECT 'Saved' AS result;
    END IF;
END $$

-- The replacement: each row ticked (splits: date, Fee+Tax, mode, club) marks its instrument (not yet cleared) Replaced or,
-- when it is none, pays an excess of that club ("Excess :" the club) and Fee+Tax; the new ones get ids and a receipt and go
-- into payments (a prepaid instrument is taken over), each recorded for the acknowledgement with the instruments replaced.
DROP PROCEDURE IF EXISTS sp_insertpaymentsnr2 $$
CREATE PROCEDURE sp_insertpaymentsnr2(IN eno VARCHAR(25))
BEGIN
    DECLARE n, k INT;
    DECLARE t DATETIME DEFAULT NOW();
    DECLARE rc VARCHAR(50);
    SELECT COUNT(*) INTO n FROM paymentsn p WHERE p.eno = eno;
    IF n = 0 THEN
        SELECT 'Error: no replacing instruments' AS result;
    ELSE
        INSERT INTO paymentcounters (name, value) VALUES ('receipt', 1) ON DUPLICATE KEY UPDATE value = value + 1;
        SELECT CONCAT('RR', LPAD(c.value, 8, '0')) INTO rc FROM paymentcounters c WHERE c.name = 'receipt';
        SET k = (SELECT MIN(s.id) FROM splits s WHERE s.eno = eno);
        WHILE k IS NOT NULL DO
            UPDATE payments o SET o.status = 'Replaced', o.statusdate = t
            WHERE o.eno = eno AND o.mode IN ('PDC', 'CDC', 'DD') AND IFNULL(o.status, '') IN ('', 'Pending', 'Bounced')
              AND EXISTS (SELECT 1 FROM splits s WHERE s.id = k AND s.insid = IFNULL(o.payid, 0) AND textdate(s.dt) = o.dated
                            AND s.mode = o.mode AND ABS(s.amt - o.amount) <= 1) LIMIT 1;
            IF ROW_COUNT() = 0 THEN
                UPDATE dues d SET d.status = 'Paid' WHERE d.eno = eno AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled')
                  AND EXISTS (SELECT 1 FROM splits s WHERE s.id = k AND d.scholtype = CONCAT('Excess :', s.insid)
                                AND ABS(d.amount + ROUND(d.amount * IFNULL(d.strate, 0) / 100) - s.amt) <= 1) LIMIT 1;
            END IF;
            SET k = (SELECT MIN(s.id) FROM splits s WHERE s.eno = eno AND s.id > k);
        END WHILE;
        INSERT INTO replacements (enrollmentno, sname, rdate, oldinsno, newinsno, newmode, bank, amount, receiptno)
        SELECT n1.eno, r.candidatename, CURDATE(),
               (SELECT GROUP_CONCAT(o.insno) FROM payments o WHERE o.eno = n1.eno AND o.status = 'Replaced' AND o.statusdate = t),
               n1.insno, n1.mode, n1.bank, n1.amount, rc
        FROM paymentsn n1 LEFT JOIN enrollment e ON e.eno = n1.eno LEFT JOIN registration r ON r.regno = IFNULL(e.regno, n1.eno)
        WHERE n1.eno = eno;
        UPDATE payments o JOIN paymentsn x ON x.insid = o.insid AND x.eno = eno
        SET o.status = NULL, o.payid = x.payid, o.splitid = x.splitid, o.receiptno = rc WHERE o.status = 'Prepaid';
        INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, instax, category, grem, enteredby, centre,
            paydate, enteredon, payid, splitid, favour, receiptno, status)
        SELECT CONCAT(IFNULL(x.centre, ''), '/RPL/', DATE_FORMAT(IFNULL(x.dated, CURDATE()), '%Y%m%d'), '/', x.insno, '/',
                      LPAD(ROW_NUMBER() OVER (ORDER BY x.dated), 3, '0'), '/', rc),
               x.eno, x.mode, x.insno, x.dated, x.bank, x.amount, x.insdue, x.instax, x.category, x.grem, x.enteredby, x.centre,
               x.paydate, x.enteredon, x.payid, x.splitid, x.favour, rc, IF(x.mode = 'PDC', 'Pending', NULL)
        FROM paymentsn x WHERE x.eno = eno AND IFNULL(x.insid, '') = '';
        DELETE FROM paymentsn WHERE paymentsn.eno = eno;
        DELETE FROM splits WHERE splits.eno = eno;
        DELETE FROM splits1 WHERE splits1.eno = eno;
        SELECT CONCAT('Replaced. Receipt ', rc) AS result;
    END IF;
END $$

-- ---------------------------------------------------------------- wallet (AddWallet)
-- A wallet: money given in advance (@who the student or "*"); col 0 its id, "Wallet Not Created" for a used reference.
DROP PROCEDURE IF EXISTS sp_insertwallet $$
CREATE PROCEDURE sp_insertwallet(IN user VARCHAR(25), IN who VARCHAR(500), IN mode VARCHAR(15), IN insno VARCHAR(20),
    IN insdate VARCHAR(10), IN drawn VARCHAR(100), IN amt INT, IN vtill VARCHAR(10), IN usedfor VARCHAR(100), IN centre VARCHAR(10),
    IN acc VARCHAR(50), IN splfee INT, IN refno VARCHAR(50))
BEGIN
    IF IFNULL(amt, 0) <= 0 THEN
        SELECT 'Error: amount must be above zero' AS id;
    ELSEIF EXISTS (SELECT 1 FROM wallet w WHERE w.refno = refno) THEN
        SELECT 'Wallet Not Created' AS id;
    ELSE
        INSERT INTO wallet (createdby, who, mode, insno, insdate, drawn, amount, validtill, usedfor, centre, category, splfee, refno,
            balance, createdon)
        VALUES (user, who, mode, insno, IF(insdate = '', '1900-01-01', textdate(insdate)), drawn, amt,
            textdate(vtill), usedfor, centre, acc, splfee, refno, amt, NOW());
        SELECT LAST_INSERT_ID() AS id;
    END IF;
END $$

-- ---------------------------------------------------------------- fee sheet approval (approvalscreen)
-- The registration's open fee sheet: col 3/4 scholarship offered (type, %), 6 year, 7 centre, 8 program, 9 fee plan,
-- 10 the request id.
DROP PROCEDURE IF EXISTS sp_getschol4 $$
CREATE PROCEDURE sp_getschol4(IN regno VARCHAR(25))
BEGIN
    SELECT f.regno, r.candidatename, f.status,
           IFNULL((SELECT MAX(d.scholtype) FROM dues d WHERE d.eno = f.regno AND IFNULL(d.scholtype, '') <> ''), '') AS scholtype,
           IFNULL((SELECT MAX(d.scholper) FROM dues d WHERE d.eno = f.regno), 0) AS scholper,
           f.raisedon, f.say, f.centre, f.program, f.feeplan, f.slno
    FROM feecalcrequest f LEFT JOIN registration r ON r.regno = f.regno
    WHERE f.regno = regno AND IFNULL(f.status, '') NOT IN ('Finalised', 'Denied')
    ORDER BY f.slno DESC LIMIT 1;
END $$

-- The scholarship applied on the sheet's dues.
DROP PROCEDURE IF EXISTS sp_getscholline $$
CREATE PROCEDURE sp_getscholline(IN eno VARCHAR(25))
BEGIN
    SELECT CONCAT(IFNULL(MAX(d.scholtype), ''), ' ', IFNULL(MAX(d.scholper), 0), '%') AS schol FROM dues d
    WHERE d.eno = eno AND IFNULL(d.scholtype, '') <> '';
END $$

-- Instruments collected with the sheet (col 5 the amount).
DROP PROCEDURE IF EXISTS sp_getapprovalaccount $$
CREATE PROCEDURE sp_getapprovalaccount(IN regno VARCHAR(25))
BEGIN
    SELECT x.mode, x.insno, DATE_FORMAT(x.dated, '%d-%m-%Y') AS dated, x.bank, x.category, x.amount, x.favour
    FROM (SELECT p.mode, p.insno, p.dated, p.bank, p.category, p.amount, p.favour FROM paymentsn p WHERE p.eno = regno
          UNION ALL
          SELECT p.mode, p.insno, p.dated, p.bank, p.category, p.amount, p.favour FROM payments p WHERE p.eno = regno) x
    ORDER BY x.dated;
END $$

DROP PROCEDURE IF EXISTS sp_getonlinefeecalc1 $$
CREATE PROCEDURE sp_getonlinefeecalc1(IN regno VARCHAR(25), IN sheetno VARCHAR(25))
BEGIN
    SELECT f.say, f.centre, f.program, f.feeplan, f.slno, f.status FROM feecalcrequest f
    WHERE f.regno = regno AND (IFNULL(sheetno, '') = '' OR f.sheetno = sheetno)
    ORDER BY f.slno DESC LIMIT 1;
END $$

DROP PROCEDURE IF EXISTS sp_getapprovalaccounto $$
CREATE PROCEDURE sp_getapprovalaccounto(IN regno VARCHAR(25), IN sheetno VARCHAR(25))
BEGIN
    CALL sp_getapprovalaccount(regno);
END $$

-- Approval needs instruments: one row each, or an "Error" row.
DROP PROCEDURE IF EXISTS sp_checkpayments $$
CREATE PROCEDURE sp_checkpayments(IN regno VARCHAR(50))
BEGIN
    IF EXISTS (SELECT 1 FROM paymentsn p WHERE p.eno = regno) OR EXISTS (SELECT 1 FROM payments p WHERE p.eno = regno) THEN
        SELECT p.mode, p.amount FROM paymentsn p WHERE p.eno = regno
        UNION ALL SELECT p.mode, p.amount FROM payments p WHERE p.eno = regno;
    ELSE
        SELECT 'Error: no instruments collected for this registration' AS mode, 0 AS amount;
    END IF;
END $$

-- Approve (offline sheet): on to L2 approval when the sheet has exceptions (as sp_updatefeecalct3), else to the L1
-- finalise; col 0 the new status, "Error" when the sheet is not waiting.
DROP PROCEDURE IF EXISTS sp_updatefeecalct1 $$
CREATE PROCEDURE sp_updatefeecalct1(IN slno BIGINT, IN reason VARCHAR(1000))
BEGIN
    UPDATE feecalcrequest f
    SET f.status = IF(f.status = 'Waiting for L1 Approval' AND IFNULL(f.exceptioncode, '') REGEXP 'ESX|FPX|V1X|V2X|NOP|OANF|OPNC|ED,',
                      'Waiting for L2 Approval', 'Waiting for L1 Finalise'), f.reason = reason, f.actionon = NOW()
    WHERE f.slno = slno AND f.status IN ('Waiting for L1 Approval', 'Waiting for L2 Approval');
    IF ROW_COUNT() = 0 THEN
        SELECT 'Error' AS result;
    ELSE
        UPDATE feecalct c JOIN feecalcrequest f ON f.regno = c.regno AND f.slno = slno SET c.status = f.status WHERE c.eno IS NULL;
        SELECT f.status AS result FROM feecalcrequest f WHERE f.slno = slno;
    END IF;
END $$

-- Deny: col 0 "Denied", "Error" when the sheet is not open.
DROP PROCEDURE IF EXISTS sp_updatefeecalct $$
CREATE PROCEDURE sp_updatefeecalct(IN slno BIGINT, IN reason VARCHAR(1000))
BEGIN
    UPDATE feecalcrequest f SET f.status = 'Denied', f.reason = reason, f.actionon = NOW()
    WHERE f.slno = slno AND IFNULL(f.status, '') NOT IN ('Finalised', 'Denied');
    SELECT IF(ROW_COUNT() > 0, 'Denied', 'Error') AS result;
    UPDATE feecalct c JOIN feecalcrequest f ON f.regno = c.regno AND f.slno = slno SET c.status = f.status, c.reason = reason
    WHERE c.eno IS NULL AND f.status = 'Denied';
END $$

DROP PROCEDURE IF EXISTS sp_onlineapprove $$
CREATE PROCEDURE sp_onlineapprove(IN regno VARCHAR(50), IN sheetno INT, IN user VARCHAR(50), IN remark VARCHAR(500), IN centre VARCHAR(50))
BEGIN
    UPDATE feecalcrequest f SET f.status = 'Waiting for L1 Finalise', f.reason = remark, f.actionby = user, f.actionon = NOW()
    WHERE f.regno = regno AND (sheetno IS NULL OR f.sheetno = sheetno) AND IFNULL(f.status, '') NOT IN ('Finalised', 'Denied');
    SELECT IF(ROW_COUNT() > 0, 'Success', 'Error: no open sheet found') AS result;
    UPDATE feecalct c JOIN feecalcrequest f ON f.regno = c.regno SET c.status = f.status
    WHERE c.regno = regno AND c.eno IS NULL AND f.status = 'Waiting for L1 Finalise';
END $$

-- ---------------------------------------------------------------- Admin: name changes, registration cancellation
DROP PROCEDURE IF EXISTS sp_getnames $$
CREATE PROCEDURE sp_getnames()
BEGIN
    SELECT n.centre, n.ruser, n.regno, n.oname1, n.nname1, n.oname2, n.nname2, n.oname3, n.nname3,
           DATE_FORMAT(n.ron, '%d-%m-%Y') AS requested
    FROM namechange n WHERE n.status = 'PENDING' ORDER BY n.id;
END $$

DROP PROCEDURE IF EXISTS sp_namechange $$
CREATE PROCEDURE sp_namechange(IN regno VARCHAR(25), IN newnamef VARCHAR(50), IN newnamem VARCHAR(50), IN newnamel VARCHAR(50))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM namechange n WHERE n.regno = regno AND n.status = 'PENDING') THEN
        SELECT 'Error: no pending name change' AS result;
    ELSE
        UPDATE registration r SET r.sname1 = newnamef, r.sname2 = newnamem, r.sname3 = newnamel,
            r.candidatename = TRIM(CONCAT_WS(' ', NULLIF(newnamef, ''), NULLIF(newnamem, ''), NULLIF(newnamel, '')))
        WHERE r.regno = regno;
        UPDATE namechange n SET n.status = 'APPROVED' WHERE n.regno = regno AND n.status = 'PENDING';
        SELECT 'Approved' AS result;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_namechange1 $$
CREATE PROCEDURE sp_namechange1(IN regno VARCHAR(25))
BEGIN
    UPDATE namechange n SET n.status = 'DENIED' WHERE n.regno = regno AND n.status = 'PENDING';
    SELECT IF(ROW_COUNT() > 0, 'Denied', 'Error: no pending name change') AS result;
END $$

-- The registrations of the loaded sheet (dbo.cancelreg) are cancelled; the cancelled ones are listed.
DROP PROCEDURE IF EXISTS sp_cancelreg $$
CREATE PROCEDURE sp_cancelreg()
BEGIN
    UPDATE registration r JOIN cancelreg c ON c.regno = r.regno SET r.status = 'Cancelled';
    SELECT c.regno, r.candidatename, c.reason, IF(r.regno IS NULL, 'Not found', 'Cancelled') AS result
    FROM cancelreg c LEFT JOIN registration r ON r.regno = c.regno ORDER BY c.regno;
    DELETE FROM cancelreg;
END $$

-- ---------------------------------------------------------------- centres (strdprint, FinanceDNoteMega)
DROP PROCEDURE IF EXISTS sp_getallcentres $$
CREATE PROCEDURE sp_getallcentres()
BEGIN
    SELECT c.centre FROM centres c ORDER BY c.centre;
END $$

-- ---------------------------------------------------------------- bank reconciliation (Bcollect)
-- Per day and centre: what was collected (by mode) against what was deposited on slips.
DROP PROCEDURE IF EXISTS sp_BankReconcilation_J $$
CREATE PROCEDURE sp_BankReconcilation_J(IN startdate VARCHAR(10), IN enddate VARCHAR(10))
BEGIN
    SELECT p.paydate AS CollectedOn, p.centre AS Centre, p.mode AS Mode, COUNT(*) AS Instruments, SUM(p.amount) AS Collected,
           SUM(IF(i.insid IS NULL, 0, p.amount)) AS Deposited, SUM(IF(i.insid IS NULL, p.amount, 0)) AS NotDeposited
    FROM payments p LEFT JOIN depositslipins i ON i.insid = p.insid
    WHERE p.paydate BETWEEN textdate(startdate) AND textdate(enddate)
      AND IFNULL(p.status, '') NOT IN ('Cancelled', 'Replaced')
    GROUP BY p.paydate, p.centre, p.mode ORDER BY p.paydate, p.centre, p.mode;
END $$

-- Bank NEFT notifications that never became a credit here.
DROP PROCEDURE IF EXISTS missingneft $$
CREATE PROCEDURE missingneft(IN startdate VARCHAR(10), IN enddate VARCHAR(10))
BEGIN
    SELECT q.Appl_user_id, q.Req_id, q.Req_dtls, q.Stts_flg, q.Corp_code, q.Err_cd, q.Err_desc, q.Req_dt_time, q.Amount,
           q.Infosenton, q.Recorddt
    FROM neftrequests q
    WHERE DATE(q.Req_dt_time) BETWEEN textdate(startdate) AND textdate(enddate)
      AND NOT EXISTS (SELECT 1 FROM neftdetails n WHERE n.txnno = q.utr)
    ORDER BY q.Req_dt_time;
END $$

-- Import one: the credit is recorded on the account's student; one row back when done.
DROP PROCEDURE IF EXISTS import_missingneft $$
CREATE PROCEDURE import_missingneft(IN Req_id VARCHAR(100))
BEGIN
    INSERT INTO neftdetails (category, centre, amount, regno, accountno, txnno, recorddt, company)
    SELECT a.category, a.centre, q.Amount, a.regno, q.accountno, q.utr, IFNULL(q.Req_dt_time, NOW()), q.Corp_code
    FROM neftrequests q LEFT JOIN neftdetails a ON a.slno = (SELECT MIN(x.slno) FROM neftdetails x WHERE x.accountno = q.accountno)
    WHERE q.Req_id = Req_id AND NOT EXISTS (SELECT 1 FROM neftdetails n WHERE n.txnno = q.utr);
    IF ROW_COUNT() > 0 THEN
        UPDATE neftrequests q SET q.Stts_flg = 'Imported', q.Recorddt = NOW() WHERE q.Req_id = Req_id;
        SELECT LAST_INSERT_ID() AS slno, Req_id AS Req_id;
    END IF;
END $$

-- ---------------------------------------------------------------- bank statement check (VerifyBank)
-- Pickup points "nn$centre": all centres (sp_verify1) or the user's (sp_verify2, "*" = all).
DROP PROCEDURE IF EXISTS sp_verify1 $$
CREATE PROCEDURE sp_verify1()
BEGIN
    SELECT CONCAT(LPAD(ROW_NUMBER() OVER (ORDER BY c.centre), 2, '0'), '$', c.centre) AS pickup FROM centres c ORDER BY c.centre;
END $$

DROP PROCEDURE IF EXISTS sp_verify2 $$
CREATE PROCEDURE sp_verify2(IN study VARCHAR(20))
BEGIN
    SELECT CONCAT(LPAD(ROW_NUMBER() OVER (ORDER BY c.centre), 2, '0'), '$', c.centre) AS pickup FROM centres c
    WHERE study = '*' OR FIND_IN_SET(c.centre, REPLACE(study, ' ', '')) > 0 ORDER BY c.centre;
END $$

-- The data flags of the pickups' lines credited between the dates ("NULL" for lines without one).
DROP PROCEDURE IF EXISTS sp_readdataflag $$
CREATE PROCEDURE sp_readdataflag(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN pic VARCHAR(4000))
BEGIN
    SELECT DISTINCT IFNULL(a.data_flag, 'NULL') AS data_flag FROM axisbtxn a
    WHERE a.credit_date BETWEEN textdate(date1) AND textdate(date2) AND FIND_IN_SET(a.pickup_point, pic) > 0
    ORDER BY 1;
END $$

DROP PROCEDURE IF EXISTS readaxisbtxn $$
CREATE PROCEDURE readaxisbtxn(IN crdate1 VARCHAR(10), IN crdate2 VARCHAR(10), IN dataflag VARCHAR(100), IN filter VARCHAR(200),
    IN pickups VARCHAR(4000))
BEGIN
    SELECT a.pickup_point, a.pickup_location, a.pickup_date, a.deposit_slip_no, a.deposit_date, a.deposit_amount, a.instrument_no, a.instrument_date, a.instrument_amount, a.drawee_bank, a.drawee_branch, a.drawer_name, a.credit_date, a.credit_amount, a.return_date, a.return_reason, a.clearing_type, a.clearing_location, a.product_code, a.client_code, a.client_name, a.account_no, a.ifsc, a.micr, a.enrichment01, a.enrichment02, a.enrichment03, a.enrichment04, a.enrichment05, a.enrichment06, a.enrichment07, a.enrichment08, a.enrichment09, a.enrichment10, a.enrichment11, a.enrichment12, a.enrichment13, a.enrichment14, a.enrichment15, a.enrichment16, a.enrichment17, a.enrichment18, a.enrichment19, a.enrichment20, a.enrichment21, a.enrichment22, a.enrichment23, a.enrichment24, a.enrichment25, a.enrichment26, a.enrichment27, a.enrichment28, a.enrichment29, a.enrichment30, a.ains, a.instrument_id, a.reversal_flag, a.reversal_date, a.utr_no, a.sender_name, a.sender_account, a.sender_ifsc, a.remitter_info, a.narration, a.value_date, a.posting_date, a.branch_code, a.batch_no, a.sequence_no, a.manual_remarks, a.approved_by, a.match_status, a.axisb_txn_id, a.data_flag, a.approved_on
    FROM axisbtxn a
    WHERE a.credit_date BETWEEN textdate(crdate1) AND textdate(crdate2)
      AND (IFNULL(pickups, '') = '' OR FIND_IN_SET(a.pickup_point, pickups) > 0)
      AND (IFNULL(dataflag, '') = '' OR (dataflag = 'NULL' AND a.data_flag IS NULL) OR FIND_IN_SET(a.data_flag, dataflag) > 0)
      AND (IFNULL(filter, '') = '' OR filter IN (a.instrument_no, a.ains, a.instrument_id, a.drawer_name, a.deposit_slip_no, a.utr_no))
    ORDER BY a.credit_date, a.pickup_point;
END $$

-- The instrument id of an instrument number (the newest instrument of that number).
DROP PROCEDURE IF EXISTS sp_getdbsseq $$
CREATE PROCEDURE sp_getdbsseq(IN ains1 VARCHAR(20))
BEGIN
    SELECT p.insid FROM payments p WHERE p.insno = ains1 OR p.insno = LPAD(ains1, 6, '0') ORDER BY p.enteredon DESC LIMIT 1;
END $$

-- A line matched by hand ("Manual": the revised instrument id typed) or approved (with the remark).
DROP PROCEDURE IF EXISTS AxisBMatch_Approvals $$
CREATE PROCEDURE AxisBMatch_Approvals(IN Approvalcode VARCHAR(50), IN AxisbTxnId VARCHAR(100), IN ManualRemarks VARCHAR(100),
    IN login VARCHAR(100), IN RevisedInstrumentid VARCHAR(100))
BEGIN
    UPDATE axisbtxn a SET a.instrument_id = IFNULL(NULLIF(RevisedInstrumentid, ''), a.instrument_id),
        a.manual_remarks = ManualRemarks, a.approved_by = login, a.approved_on = NOW(),
        a.match_status = IF(Approvalcode = 'Manual', 'Manual Matched', 'Approved')
    WHERE a.axisb_txn_id = AxisbTxnId;
END $$

-- ---------------------------------------------------------------- Paytm (View, Merge)
-- An order as pulled from Paytm, one fact a "."-separated part (amounts whole, dates without fractions).
DROP PROCEDURE IF EXISTS sp_searchOrderid $$
CREATE PROCEDURE sp_searchOrderid(IN orderid VARCHAR(200))
BEGIN
    IF EXISTS (SELECT 1 FROM paytmconfirmation p WHERE p.ORDERID = orderid) THEN
        SELECT CONCAT_WS('.', CONCAT('Order ', p.ORDERID), CONCAT('Amount ', CAST(ROUND(p.TXNAMOUNT) AS SIGNED)),
                         CONCAT('Status ', IFNULL(p.STATUS, '')), CONCAT('Txn ', IFNULL(p.TXNID, '')),
                         CONCAT('Date ', LEFT(IFNULL(p.TXNDATE, ''), 19)), CONCAT('Mode ', IFNULL(p.PAYMENTMODE, '')),
                         CONCAT('Used for ', IFNULL(o.usedfor, '-'))) AS details
        FROM paytmconfirmation p LEFT JOIN onlinepayments o ON o.orderid = p.ORDERID WHERE p.ORDERID = orderid;
    ELSE
        SELECT CONCAT('Order ', orderid, ' not found. Pull its status first') AS details;
    END IF;
END $$

-- Unused Paytm payments of the listed orders ("A,B,C") become one: the first holds their total; col 0 that balance.
DROP PROCEDURE IF EXISTS sp_MergeOrderids $$
CREATE PROCEDURE sp_MergeOrderids(IN orderid VARCHAR(200))
BEGIN
    DECLARE firstid VARCHAR(100);
    DECLARE n INT;
    DECLARE total BIGINT;
    SELECT MIN(o.orderid), COUNT(*), SUM(o.amount) INTO firstid, n, total FROM onlinepayments o
    WHERE FIND_IN_SET(o.orderid, REPLACE(orderid, ' ', '')) > 0 AND o.kind = 'Paytm' AND IFNULL(o.usedfor, '') = '';
    IF n < 2 THEN
        SELECT 0 AS balance;
    ELSE
        UPDATE onlinepayments o SET o.amount = IF(o.orderid = firstid, total, 0),
            o.usedfor = IF(o.orderid = firstid, o.usedfor, LEFT(CONCAT('Merged:', firstid), 25)), o.usedon = IF(o.orderid = firstid, o.usedon, NOW())
        WHERE FIND_IN_SET(o.orderid, REPLACE(orderid, ' ', '')) > 0 AND o.kind = 'Paytm' AND IFNULL(o.usedfor, '') = '';
        SELECT total AS balance;
    END IF;
END $$
DELIMITER ;

-- ===================== exports, imports, MIS, SMS, test schedule, masters, transfers =====================
-- Database `sovereign` (MariaDB): exports, imports, MIS, SMS, test schedule, masters, transfers, misc.
-- Each procedure is written from the screens that call it: parameter names are those the program passes
-- without '@', result columns those the screens read. Tables shared with other sections are created only if
-- missing, and the columns used here are added if another section created the table without them.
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
    testdate DATETIME NULL,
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
    ADD COLUMN IF NOT EXISTS testdate DATETIME NULL,
    ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS roomname VARCHAR(250) NULL,
    ADD COLUMN IF NOT EXISTS seatno VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS omr VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS omr1 VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS impby VARCHAR(50) NULL,
    ADD COLUMN IF NOT EXISTS centre VARCHAR(10) NULL;
ALTER TABLE mschedulet MODIFY COLUMN testdate DATETIME NULL;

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
INSERT IGNORE INTO programs (programcode, programname, class, years) VALUES ('1001', 'Foundation Class 9', '09', '2'),
    ('1101', 'Engineering Class 11', '11', '2');
INSERT IGNORE INTO testcentres (tccode, tcname, address, city, state, controlcentre, capacity)
    VALUES ('101', 'Bengaluru Test Centre', 'MG Road', 'Bengaluru', 'Karnataka', 'C001', 200);

-- ---------------------------------------------------------------- helpers
DELIMITER $$

-- 1 when centre code c is in the comma separated list (or the list is '*', empty or NULL).
DROP FUNCTION IF EXISTS incentres $$
CREATE FUNCTION incentres(c VARCHAR(50), list VARCHAR(1000)) RETURNS TINYINT DETERMINISTIC
BEGIN
    IF list IS NULL OR TRIM(list) = '' OR TRIM(list) = '*' THEN RETURN 1; END IF;
    RETURN FIND_IN_SET(c, REPLACE(REPLACE(list, ' ', ''), '''', '')) > 0;
END $$

-- A date parameter sent as text (yyyy-MM-dd); NULL or empty gives the fallback.
DROP FUNCTION IF EXISTS dateparam $$
CREATE FUNCTION dateparam(d VARCHAR(30), fallback DATE) RETURNS DATE DETERMINISTIC
BEGIN
    IF d IS NULL OR TRIM(d) = '' THEN RETURN fallback; END IF;
    IF d REGEXP '^[0-9]{1,2}[-/][0-9]{1,2}[-/][0-9]{4}' THEN RETURN textdate(d); END IF;
    RETURN CAST(d AS DATE);
END $$

DELIMITER ;

-- ---------------------------------------------------------------- exports (each screen writes all the rows and columns)
DELIMITER $$

-- The centres of a user ("id" or "id-name").
DROP FUNCTION IF EXISTS usercentres $$
CREATE FUNCTION usercentres(u VARCHAR(200)) RETURNS VARCHAR(500) READS SQL DATA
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
    WHERE d.duedate BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
      AND incentres(e.cstudy, centres)
    ORDER BY d.duedate, e.eno;
END $$

-- expdues in "Report on Exit" mode: enrolments that took an exit option between the dates.
DROP PROCEDURE IF EXISTS f_exitreportv $$
CREATE PROCEDURE f_exitreportv(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT e.eno, e.regno, r.candidatename, e.cstudy, e.cprogram, e.batchcode, e.exitoption, e.exitdate, e.status
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE e.exitoption IS NOT NULL AND e.exitoption <> ''
      AND DATE(e.exitdate) BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY e.exitdate, e.eno;
END $$

-- expenr: finalised enrolments by enrolment date or bill date (option "Enrollment Date" / "Bill Date").
DROP PROCEDURE IF EXISTS sp_Nexportenocc $$
CREATE PROCEDURE sp_Nexportenocc(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200), IN `option` VARCHAR(200))
BEGIN
    SELECT e.eno, e.regno, e.sid, r.candidatename, r.fathername, r.currentclass, e.cstudy, e.cprogram, e.batchcode,
           e.feeplancode, e.enrdate, e.billdate, e.status, e.enrby
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE incentres(e.cstudy, centres)
      AND DATE(IF(`option` = 'Bill Date', e.billdate, e.enrdate)) BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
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
    WHERE incentres(e.cstudy, centres)
      AND DATE(IF(`option` = 'Bill Date', e.billdate, e.enrdate)) BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY e.cstudy, e.eno;
END $$

-- ExpInstAck (Enrollment Export (Online)): the full student data of the user's centres' enrolments.
DROP PROCEDURE IF EXISTS EX_FullStudentData $$
CREATE PROCEDURE EX_FullStudentData(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN userid VARCHAR(200))
BEGIN
    DECLARE c VARCHAR(500) DEFAULT usercentres(userid);
    SELECT e.eno, e.regno, e.sid, r.candidatename, r.fathername, r.mothername, r.dateofbirth, r.sex, r.currentclass,
           r.candidatemobile, r.candidatemailid, r.fathermobile, r.fathermailid, r.mothermobile, r.mothermailid,
           r.address, r.address2, r.city, r.state, r.pin, r.country, r.schoolid,
           e.cstudy, e.cprogram, e.batchcode, e.feeplancode, e.enrdate, e.billdate, e.status
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE incentres(e.cstudy, c)
      AND DATE(e.enrdate) BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY e.enrdate, e.eno;
END $$

-- ExpInstAck (IAS report): instruments collected between the dates at the centres ("*" = all).
DROP PROCEDURE IF EXISTS sp_InstrumentAcknoledgementReport $$
CREATE PROCEDURE sp_InstrumentAcknoledgementReport(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200))
BEGIN
    SELECT p.insid, p.receiptno, p.eno, r.candidatename, e.cstudy, e.cprogram, p.mode, p.insno, p.dated, p.bank,
           p.amount, p.instax, p.category, p.favour, p.paydate, p.enteredby, p.status
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE incentres(IFNULL(e.cstudy, p.centre), centres)
      AND p.paydate BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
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
      AND p.dated BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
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
      AND DATE(p.statusdate) BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY p.statusdate, p.eno;
END $$

-- ExportConfirmation: NEFT receipts confirmed between the dates.
DROP PROCEDURE IF EXISTS sp_exportconfirmation $$
CREATE PROCEDURE sp_exportconfirmation(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT p.insid, p.eno, r.regno, r.candidatename, e.cstudy, e.cprogram, p.insno AS utr, p.dated, p.bank, p.amount,
           p.category, p.favour, p.paydate AS confirmedon, p.enteredby AS confirmedby
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE p.mode = 'NEFT' AND p.paydate BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY p.paydate, p.eno;
END $$

-- exportdues (Bill Date): the dues of enrolments billed between the dates.
DROP PROCEDURE IF EXISTS sp_exportdues $$
CREATE PROCEDURE sp_exportdues(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT e.eno, r.candidatename, e.cstudy, e.cprogram, e.batchcode, e.billdate, d.feehead, d.feecategory, d.favour,
           d.mode, d.duedate, d.amount, d.strate, ROUND(d.amount * IFNULL(d.strate, 0) / 100) AS tax, d.refundable, d.status
    FROM dues d JOIN enrollment e ON e.eno = d.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE DATE(e.billdate) BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY e.billdate, e.eno, d.duedate;
END $$

-- exportdues (Admin Dues): admission dues and the Administrative Fee (Admin Charges, AF: Collect Dues, Replacement,
-- ReplacementMega, the calculator) falling due between the dates.
DROP PROCEDURE IF EXISTS sp_exportdues_Admin $$
CREATE PROCEDURE sp_exportdues_Admin(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT e.eno, r.candidatename, e.cstudy, e.cprogram, e.batchcode, d.feehead, d.feecategory, d.favour, d.mode,
           d.duedate, d.amount, d.strate, ROUND(d.amount * IFNULL(d.strate, 0) / 100) AS tax, d.status
    FROM dues d JOIN enrollment e ON e.eno = d.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE (d.admin = 'Yes' OR d.feecategory LIKE '%Admission%' OR d.scholtype = 'Admin Charges' AND d.feehead = 'AF')
      AND d.duedate BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY d.duedate, e.eno;
END $$

-- ExportEnrCor: corporate enrolment export by enrolment date (param E) or bill date (B); fee and paid as enosearch counts them.
DROP PROCEDURE IF EXISTS sp_exportenrcor1 $$
CREATE PROCEDURE sp_exportenrcor1(IN tdate1 VARCHAR(10), IN tdate2 VARCHAR(10), IN param VARCHAR(10))
BEGIN
    SELECT e.eno, e.regno, e.sid, r.candidatename, r.fathername, r.currentclass, r.candidatemobile, r.candidatemailid,
           r.regcentre, e.cstudy, e.cprogram, e.batchcode, e.feeplancode, e.enrdate, e.billdate, e.status, s.totalfee, s.paid
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno JOIN enosearch s ON s.enrollmentno = e.eno
    WHERE DATE(IF(param = 'B', e.billdate, e.enrdate)) BETWEEN dateparam(tdate1, '1900-01-01') AND dateparam(tdate2, '2999-12-31')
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
          BETWEEN dateparam(StartDate, '1900-01-01') AND dateparam(EndDate, '2999-12-31')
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
    WHERE p.dated BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY p.dated, p.eno;
END $$

DROP PROCEDURE IF EXISTS sp_exportpayments1 $$
CREATE PROCEDURE sp_exportpayments1(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT p.insid, p.receiptno, p.eno, r.candidatename, e.cstudy, e.cprogram, p.mode, p.insno, p.dated, p.bank,
           p.amount, p.instax, p.category, p.favour, p.paydate, p.enteredby, p.status
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE p.paydate BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY p.paydate, p.eno;
END $$

-- exportreg: registrations of a centre by test date (param "Test") or registration date ("Reg").
DROP PROCEDURE IF EXISTS sp_exportregNC $$
CREATE PROCEDURE sp_exportregNC(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centre VARCHAR(200), IN param VARCHAR(200))
BEGIN
    SELECT r.regno, r.sid, r.candidatename, r.fathername, r.currentclass, r.programcode, r.testname, r.testdate,
           r.testcentre, r.regcentre, r.regdate, r.category, r.status, r.regby
    FROM registration r
    WHERE incentres(r.regcentre, centre)
      AND DATE(IF(param = 'Reg', r.regdate, r.testdate)) BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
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
    WHERE incentres(r.regcentre, centre)
      AND DATE(IF(param = 'Reg', r.regdate, r.testdate)) BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY r.regcentre, r.regno;
END $$

-- exportreg "Count": registrations for a test date at the user's centres, by centre and class.
DROP PROCEDURE IF EXISTS nav_regcount_splitu $$
CREATE PROCEDURE nav_regcount_splitu(IN testdate VARCHAR(10), IN user VARCHAR(50))
BEGIN
    DECLARE c VARCHAR(500) DEFAULT usercentres(user);
    SELECT r.regcentre AS Centre, r.testcentre AS TestCentre, r.currentclass AS Class, COUNT(*) AS Registrations
    FROM registration r
    WHERE r.testdate = dateparam(testdate, CURDATE()) AND incentres(r.regcentre, c)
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
        WHERE DATE(IF(param LIKE 'Reg%', r.regdate, r.testdate)) BETWEEN dateparam(tdate1, '1900-01-01') AND dateparam(tdate2, '2999-12-31')
        ORDER BY r.regcentre, r.regno;
    ELSE
        SELECT r.regno, r.sid, r.candidatename, r.currentclass, r.programcode, r.testname, r.testdate, r.testcentre,
               r.regcentre, r.regdate, r.category, r.result, r.status
        FROM registration r
        WHERE DATE(IF(param LIKE 'Reg%', r.regdate, r.testdate)) BETWEEN dateparam(tdate1, '1900-01-01') AND dateparam(tdate2, '2999-12-31')
        ORDER BY r.regcentre, r.regno;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_exportregcorcount $$
CREATE PROCEDURE sp_exportregcorcount(IN tdate1 VARCHAR(10), IN tdate2 VARCHAR(10), IN param VARCHAR(10))
BEGIN
    SELECT COUNT(*) AS registrations FROM registration r
    WHERE DATE(IF(param LIKE 'Reg%', r.regdate, r.testdate)) BETWEEN dateparam(tdate1, '1900-01-01') AND dateparam(tdate2, '2999-12-31');
END $$

-- ExportRegCor (hidden): registrations of one test date.
DROP PROCEDURE IF EXISTS sp_expcor $$
CREATE PROCEDURE sp_expcor(IN testdate VARCHAR(10))
BEGIN
    SELECT r.regno, r.sid, r.candidatename, r.currentclass, r.programcode, r.testname, r.testdate, r.testcentre,
           r.regcentre, r.regdate, r.category, r.status
    FROM registration r WHERE r.testdate = dateparam(testdate, CURDATE()) ORDER BY r.testcentre, r.regno;
END $$

-- exportresult: test results of the tests held between the dates.
DROP PROCEDURE IF EXISTS sp_exportresults $$
CREATE PROCEDURE sp_exportresults(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT t.*, r.candidatename, r.currentclass, r.regcentre, r.testcentre
    FROM TestResultsNew t LEFT JOIN registration r ON r.regno = t.regno
    WHERE t.testdate BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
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
      AND DATE(p.statusdate) BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY p.statusdate, p.eno;
END $$

-- Export_RPI_MasterData: master data of the enrolments whose number starts with the given digits
-- (Option "Centre": only the user's centres).
DROP PROCEDURE IF EXISTS sp_ExportRPIDetails $$
CREATE PROCEDURE sp_ExportRPIDetails(IN EnrollmentNo VARCHAR(20), IN username VARCHAR(30), IN `Option` VARCHAR(30))
BEGIN
    DECLARE c VARCHAR(500) DEFAULT IF(`Option` = 'Centre', usercentres(username), '*');
    SELECT e.eno, e.regno, e.sid, r.candidatename, r.fathername, r.dateofbirth, r.sex, r.currentclass,
           r.candidatemobile, r.candidatemailid, r.address, r.city, r.state, r.pin,
           e.cstudy, e.cprogram, e.batchcode, e.feeplancode, e.enrdate, e.status
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE e.eno LIKE CONCAT(IFNULL(EnrollmentNo, ''), '%') AND incentres(e.cstudy, c)
    ORDER BY e.eno;
END $$

-- exppay: payments of the centres by instrument date (sp_exportpayc) or by enrolment bill date (sp_exportpayc1).
DROP PROCEDURE IF EXISTS sp_exportpayc $$
CREATE PROCEDURE sp_exportpayc(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200))
BEGIN
    SELECT p.insid, p.receiptno, p.eno, r.candidatename, e.cstudy, e.cprogram, p.mode, p.insno, p.dated, p.bank,
           p.amount, p.instax, p.category, p.favour, p.paydate, p.status
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE incentres(IFNULL(e.cstudy, p.centre), centres)
      AND p.dated BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY p.dated, p.eno;
END $$

DROP PROCEDURE IF EXISTS sp_exportpayc1 $$
CREATE PROCEDURE sp_exportpayc1(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200))
BEGIN
    SELECT p.insid, p.receiptno, p.eno, r.candidatename, e.cstudy, e.cprogram, e.billdate, p.mode, p.insno, p.dated,
           p.bank, p.amount, p.instax, p.category, p.favour, p.paydate, p.status
    FROM payments p JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE incentres(e.cstudy, centres)
      AND DATE(e.billdate) BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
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
      AND incentres(IFNULL(e.cstudy, p.centre), centres)
      AND p.paydate BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY p.paydate, p.eno;
END $$

-- expSNJ: students selected in tests held between the dates who have not enrolled (user's centres).
DROP PROCEDURE IF EXISTS sp_exportsnj $$
CREATE PROCEDURE sp_exportsnj(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN user VARCHAR(200))
BEGIN
    DECLARE c VARCHAR(500) DEFAULT usercentres(user);
    SELECT r.regno, r.sid, r.candidatename, r.fathername, r.candidatemobile, r.candidatemailid, r.currentclass,
           r.programcode, r.testdate, r.testcentre, r.regcentre, r.result
    FROM registration r
    WHERE r.result LIKE 'Selected%' AND incentres(r.regcentre, c)
      AND r.testdate BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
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
    DECLARE d1 DATE DEFAULT dateparam(date1, '1900-01-01');
    DECLARE d2 DATE DEFAULT dateparam(date2, '2999-12-31');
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
    DECLARE c VARCHAR(500) DEFAULT usercentres(Userid);
    IF `Option` = 'Delete' THEN
        DELETE FROM AdminBatchesTmp WHERE AdminBatchesTmp.Userid = Userid;
        SELECT 'Success' AS result;
    ELSEIF NOT EXISTS (SELECT 1 FROM AdminBatchesTmp t WHERE t.Userid = Userid) THEN
        SELECT 'No rows' AS result;
    ELSEIF EXISTS (SELECT 1 FROM AdminBatchesTmp t WHERE t.Userid = Userid
                   AND (t.CentreCode IS NULL OR c = '' OR NOT incentres(t.CentreCode, c))) THEN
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
    DROP TEMPORARY TABLE IF EXISTS movedcoupons;
    CREATE TEMPORARY TABLE movedcoupons AS
        SELECT t.CouponCode, t.Discount, t.ValidTill,
               IF(EXISTS (SELECT 1 FROM RCoupon r WHERE r.CouponCode = t.CouponCode), 'Already exists', 'Created') AS Result
        FROM tmpCoupon t WHERE t.CouponCode IS NOT NULL AND t.CouponCode <> '';
    INSERT IGNORE INTO RCoupon (CouponCode, Discount, ValidTill, Status)
        SELECT CouponCode, CAST(Discount AS DECIMAL(12,2)), dateparam(ValidTill, NULL), 'Valid'
        FROM movedcoupons WHERE Result = 'Created';
    DELETE FROM tmpCoupon;
    SELECT CouponCode, Discount, ValidTill, Result FROM movedcoupons ORDER BY CouponCode;
    DROP TEMPORARY TABLE movedcoupons;
END $$

-- ImportSMSDeliveryStatus: "Already Exists" when the day's report is imported already.
DROP PROCEDURE IF EXISTS sp_Check_SMSDeliveryReport $$
CREATE PROCEDURE sp_Check_SMSDeliveryReport(IN Date1 VARCHAR(30))
BEGIN
    DECLARE d DATE DEFAULT dateparam(LEFT(Date1, 10), CURDATE());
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
    DECLARE d DATE DEFAULT dateparam(date1, CURDATE());
    SELECT s.DeliveryDate, s.Sender, s.Keyword, s.MobNo, s.DeliveryLink, s.DeliveryMsg
    FROM SMSDeliveryStatus s
    WHERE (s.DeliveryDate LIKE CONCAT(DATE_FORMAT(d, '%Y-%m-%d'), '%')
        OR s.DeliveryDate LIKE CONCAT(DATE_FORMAT(d, '%d-%m-%Y'), '%')
        OR s.DeliveryDate LIKE CONCAT(DATE_FORMAT(d, '%d/%m/%Y'), '%'))
      AND (MobNo IS NULL OR MobNo = '' OR s.MobNo = MobNo)
    ORDER BY s.DeliveryDate, s.MobNo;
END $$

-- ---------------------------------------------------------------- MIS (finance)
-- Registration (OTAT) collection by centre for one payment mode: col 0 REG_CENTRE, col 1 the amount. Its drill-down
-- (MISFr's daily reports, rpt_cashdaily ...) lists the same registrations (regcollectionrows).
DROP PROCEDURE IF EXISTS regcollectionbycentre $$
CREATE PROCEDURE regcollectionbycentre(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN modes VARCHAR(100))
BEGIN
    SELECT c.centre AS REG_CENTRE,
           (SELECT IFNULL(SUM(r.amount), 0) FROM registration r
            WHERE r.regcentre = c.centre AND FIND_IN_SET(r.paymode, modes) > 0
              AND DATE(r.regdate) BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')) AS BAMOUNT
    FROM centres c ORDER BY c.centre;
END $$

DROP PROCEDURE IF EXISTS spf_regCashcollection $$
CREATE PROCEDURE spf_regCashcollection(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    CALL regcollectionbycentre(date1, date2, 'Cash');
END $$

DROP PROCEDURE IF EXISTS spf_regInscollection $$
CREATE PROCEDURE spf_regInscollection(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    CALL regcollectionbycentre(date1, date2, 'Wallet,DD,Cheque,Instrument');
END $$

DROP PROCEDURE IF EXISTS spf_regCardcollection $$
CREATE PROCEDURE spf_regCardcollection(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    CALL regcollectionbycentre(date1, date2, 'Card,CARD,Paytm,UPI');
END $$

DROP PROCEDURE IF EXISTS spf_regNEFTcollection $$
CREATE PROCEDURE spf_regNEFTcollection(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    CALL regcollectionbycentre(date1, date2, 'NEFT');
END $$

-- Tab sales (column 12 is the amount) and their collection (column 13 the amount collected).
DROP PROCEDURE IF EXISTS spf_EdforaSales $$
CREATE PROCEDURE spf_EdforaSales(IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT t.salesid, t.regno, t.eno, t.candidatename, t.centre, t.program, t.tabmodel, t.imei, t.salesdate,
           t.invoiceno, t.paymode, t.refno, IFNULL(t.amount, 0) AS amount
    FROM tabsales t WHERE t.salesdate BETWEEN dateparam(date1, '1900-01-01') AND dateparam(date2, '2999-12-31')
    ORDER BY t.salesdate, t.salesid;
END $$

DROP PROCEDURE IF EXISTS spf_tabCollection $$
CREATE PROCEDURE spf_tabCollection(IN startdate VARCHAR(10), IN enddate VARCHAR(10))
BEGIN
    SELECT t.salesid, t.regno, t.eno, t.candidatename, t.centre, t.program, t.tabmodel, t.imei, t.salesdate,
           t.invoiceno, t.paymode, t.refno, t.collectedon, IFNULL(t.collected, 0) AS collected
    FROM tabsales t WHERE t.collectedon BETWEEN dateparam(startdate, '1900-01-01') AND dateparam(enddate, '2999-12-31')
    ORDER BY t.collectedon, t.salesid;
END $$

DROP PROCEDURE IF EXISTS spf_neftmodifydetails $$
CREATE PROCEDURE spf_neftmodifydetails(IN startdate VARCHAR(10), IN enddate VARCHAR(10))
BEGIN
    SELECT m.modid, m.neftslno, m.centre, m.raisedby, m.raisedon, m.status, d.regno, d.category, d.oldamount,
           d.newamount, d.mode, d.remarks
    FROM neftmodify m LEFT JOIN neftmodifydetails d ON d.modid = m.modid
    WHERE DATE(m.raisedon) BETWEEN dateparam(startdate, '1900-01-01') AND dateparam(enddate, '2999-12-31')
    ORDER BY m.modid;
END $$

-- Post-dated instruments due between the dates and their status (flag "Ins": instruments only).
DROP PROCEDURE IF EXISTS pdclist $$
CREATE PROCEDURE pdclist(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN statuses VARCHAR(100))
BEGIN
    SELECT p.insid, p.eno, r.candidatename, e.cstudy, e.cprogram, p.mode, p.insno, p.dated, p.bank, p.amount,
           p.category, p.favour, IFNULL(p.status, 'Pending') AS status, p.statusdate
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = e.regno
    WHERE p.mode IN ('PDC', 'CDC', 'DD', 'Cheque')
      AND (statuses IS NULL OR FIND_IN_SET(IFNULL(p.status, 'Pending'), statuses) > 0)
      AND p.dated BETWEEN dateparam(startdate, '1900-01-01') AND dateparam(enddate, '2999-12-31')
    ORDER BY p.dated, p.eno;
END $$

DROP PROCEDURE IF EXISTS spf_PDCStatus $$
CREATE PROCEDURE spf_PDCStatus(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    CALL pdclist(startdate, enddate, NULL);
END $$

DROP PROCEDURE IF EXISTS spf_PDCStatusRet $$
CREATE PROCEDURE spf_PDCStatusRet(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    CALL pdclist(startdate, enddate, 'Returned');
END $$

DROP PROCEDURE IF EXISTS spf_PDCStatusRR $$
CREATE PROCEDURE spf_PDCStatusRR(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    CALL pdclist(startdate, enddate, 'Bounced,Replaced,Recovered');
END $$

-- Registration collections at the centres (offline) and online.
DROP PROCEDURE IF EXISTS spf_offlineRcol $$
CREATE PROCEDURE spf_offlineRcol(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    SELECT r.regno, r.candidatename, r.regcentre, r.programcode, r.testdate, r.regdate, r.paymode, r.amount, r.regby
    FROM registration r
    WHERE IFNULL(r.paymode, '') NOT IN ('Card', 'CARD', 'Paytm', 'UPI', 'NEFT', 'Online')
      AND DATE(r.regdate) BETWEEN dateparam(startdate, '1900-01-01') AND dateparam(enddate, '2999-12-31')
    ORDER BY r.regcentre, r.regdate;
END $$

DROP PROCEDURE IF EXISTS spf_onlineRcol $$
CREATE PROCEDURE spf_onlineRcol(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    SELECT r.regno, r.candidatename, r.regcentre, r.programcode, r.testdate, r.regdate, r.paymode, r.amount, r.regby
    FROM registration r
    WHERE r.paymode IN ('Card', 'CARD', 'Paytm', 'UPI', 'NEFT', 'Online')
      AND DATE(r.regdate) BETWEEN dateparam(startdate, '1900-01-01') AND dateparam(enddate, '2999-12-31')
    ORDER BY r.regcentre, r.regdate;
END $$

DROP PROCEDURE IF EXISTS spf_enrreport $$
CREATE PROCEDURE spf_enrreport(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    SELECT e.eno, e.regno, r.candidatename, e.cstudy, e.cprogram, e.batchcode, e.feeplancode, e.enrdate, e.billdate,
           s.totalfee, s.paid, e.status
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno JOIN enosearch s ON s.enrollmentno = e.eno
    WHERE DATE(e.enrdate) BETWEEN dateparam(startdate, '1900-01-01') AND dateparam(enddate, '2999-12-31')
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
      AND DATE(t.aon) BETWEEN dateparam(startdate, '1900-01-01') AND dateparam(enddate, '2999-12-31')
    ORDER BY t.aon;
END $$

DROP PROCEDURE IF EXISTS spf_transpp $$
CREATE PROCEDURE spf_transpp(IN startdate VARCHAR(10), IN enddate VARCHAR(10), IN flag VARCHAR(10))
BEGIN
    SELECT t.slno, t.eno, t.scentre, t.sprog, t.dprog, t.sfeeplan, t.dfeeplan, t.tmode, t.treason, t.rby, t.ron,
           t.aby, t.aon, t.status
    FROM transferrequest t
    WHERE IFNULL(t.dprog, '') <> '' AND IFNULL(t.dprog, '') <> IFNULL(t.sprog, '') AND t.status = 'Approved'
      AND DATE(t.aon) BETWEEN dateparam(startdate, '1900-01-01') AND dateparam(enddate, '2999-12-31')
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
    WHERE p.dated BETWEEN dateparam(startdate, '1900-01-01') AND dateparam(enddate, '2999-12-31')
    GROUP BY p.bank, p.dated ORDER BY p.dated, p.bank;
END $$

DELIMITER ;

-- ---------------------------------------------------------------- SMS
DELIMITER $$

-- SMS "Proceed": called first with the filters (comma separated lists; NULL = any) to pick the mobile numbers
-- (count in col 0; no row when none), then with the message and the schedule time to queue the message to the numbers picked.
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
              AND (td1 IS NULL OR r.testdate >= dateparam(td1, '1900-01-01'))
              AND (td2 IS NULL OR r.testdate <= dateparam(td2, '2999-12-31'))
              AND (IFNULL(enrolled, 0) = 0 OR EXISTS (SELECT 1 FROM enrollment e WHERE e.regno = r.regno));
        SELECT COUNT(*) AS mobiles FROM smsselection HAVING COUNT(*) > 0;
    END IF;
END $$

-- SMS "Del. Campaign": removes the messages of a campaign not sent yet.
DROP PROCEDURE IF EXISTS sp_deleteSMS $$
CREATE PROCEDURE sp_deleteSMS(IN groupid VARCHAR(50))
BEGIN
    DELETE FROM smsqueue WHERE smsqueue.groupid = groupid AND smsqueue.status = 'Scheduled';
    SELECT CONCAT(ROW_COUNT(), ' messages deleted') AS result;
END $$

-- SMS2: mobile numbers of the registrations of a result category (count in col 0; no row when none).
DROP PROCEDURE IF EXISTS sp_getmobilesforxml1 $$
CREATE PROCEDURE sp_getmobilesforxml1(IN td1 VARCHAR(10), IN td2 VARCHAR(10), IN centre VARCHAR(500),
    IN class VARCHAR(500), IN category VARCHAR(50))
BEGIN
    DELETE FROM smsselection;
    INSERT INTO smsselection (mobile, createdon)
        SELECT DISTINCT r.candidatemobile, NOW() FROM registration r
        WHERE r.candidatemobile IS NOT NULL AND r.candidatemobile <> ''
          AND r.testdate BETWEEN dateparam(td1, '1900-01-01') AND dateparam(td2, '2999-12-31')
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
    SELECT COUNT(*) AS mobiles FROM smsselection HAVING COUNT(*) > 0;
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
        WHERE s.testdate = dateparam(testdate, CURDATE()) AND s.testcentre = testcentre AND s.smssent IS NULL
          AND r.candidatemobile IS NOT NULL AND r.candidatemobile <> '';
    UPDATE testseating s SET s.smssent = NOW()
    WHERE s.testdate = dateparam(testdate, CURDATE()) AND s.testcentre = testcentre AND s.smssent IS NULL;
END $$

-- scheduleSMS "Schedule SMS": how many seated students will get the seat message.
DROP PROCEDURE IF EXISTS sp_fillseatingsms $$
CREATE PROCEDURE sp_fillseatingsms(IN testdate VARCHAR(20), IN testcentre VARCHAR(20), IN user VARCHAR(50))
BEGIN
    SELECT CONCAT(COUNT(*), ' SMS to be sent') AS result FROM testseating s
    WHERE s.testdate = dateparam(testdate, CURDATE()) AND s.testcentre = testcentre AND s.smssent IS NULL;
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
    WHERE s.testdate = dateparam(testdate, CURDATE()) ORDER BY 1;
END $$

-- Test centres with a schedule on the date (of the control centre): "code - name", the code 3 characters.
DROP PROCEDURE IF EXISTS sp_tsgetcentre1 $$
CREATE PROCEDURE sp_tsgetcentre1(IN testdate VARCHAR(20), IN controlcentre VARCHAR(20), IN TestName VARCHAR(190),
    IN Mode VARCHAR(50))
BEGIN
    SELECT DISTINCT CONCAT(t.tccode, ' - ', IFNULL(t.tcname, '')) AS testcentre
    FROM schedules s JOIN testcentres t ON t.tccode = s.testcentrecode
    WHERE s.testdate = dateparam(testdate, CURDATE())
      AND (TestName IS NULL OR TestName IN ('', 'All') OR IFNULL(s.testname, s.programcode) = TestName)
      AND (IFNULL(t.controlcentre, '') = '' OR controlcentre IS NULL OR t.controlcentre = controlcentre)
    ORDER BY 1;
END $$

-- The registrations to seat: Mode "Fresh" = not enrolled, "Enrolled" = enrolled, else all.
DROP FUNCTION IF EXISTS seatmodeok $$
CREATE FUNCTION seatmodeok(regno VARCHAR(25), Mode VARCHAR(50)) RETURNS TINYINT READS SQL DATA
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
    WHERE r.testdate = dateparam(testdate, CURDATE()) AND r.testcentre = testcentre
      AND (TestName IS NULL OR TestName IN ('', 'All') OR r.testname = TestName)
      AND IFNULL(r.status, '') NOT IN ('Cancelled') AND seatmodeok(r.regno, Mode)
    GROUP BY r.testdate, r.testcentre, LPAD(r.currentclass, 2, '0')
    ORDER BY 3;
END $$

-- Preference "MATRIC": class (col 0) and count (col 1).
DROP PROCEDURE IF EXISTS sp_matric $$
CREATE PROCEDURE sp_matric(IN testdate VARCHAR(20), IN testcentre VARCHAR(20))
BEGIN
    SELECT LPAD(r.currentclass, 2, '0') AS class, COUNT(*) AS registered FROM registration r
    WHERE r.testdate = dateparam(testdate, CURDATE()) AND r.testcentre = testcentre AND IFNULL(r.status, '') NOT IN ('Cancelled')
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
    DELETE FROM testseating WHERE testseating.testdate = dateparam(testdate, CURDATE()) AND testseating.testcentre = testcentre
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
                WHERE r.testdate = dateparam(testdate, CURDATE()) AND r.testcentre = testcentre
                  AND LPAD(r.currentclass, 2, '0') = cls AND IFNULL(r.status, '') NOT IN ('Cancelled')
                  AND (TestName IS NULL OR TestName IN ('', 'All') OR r.testname = TestName) AND seatmodeok(r.regno, Mode)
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
    SELECT COUNT(*) AS seated FROM testseating s WHERE s.testdate = dateparam(testdate, CURDATE()) AND s.testcentre = testcentre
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
            AND s.testdate = IFNULL(DATE(m.testdate), CURDATE());
        INSERT INTO testseating (regno, sname, testdate, testcentre, room, seatno, omr, omr1, impby, centre, slno)
            SELECT m.regno, r.candidatename, IFNULL(DATE(m.testdate), CURDATE()), m.testcentre, LEFT(m.roomname, 20),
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
    WHERE s.testdate = dateparam(testdate, CURDATE()) AND s.testcentre = testcentre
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
            SELECT t.programcode, t.testcentrecode, dateparam(LEFT(t.testdate, 10), NULL), t.testname, t.tpcode, NOW()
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
      AND (testdate IS NULL OR testdate IN ('', '*') OR s.testdate = dateparam(testdate, NULL))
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
      AND (testdate IS NULL OR testdate IN ('', '*') OR s.testdate = dateparam(testdate, NULL));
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
    WHERE s.testdate = dateparam(testdate, CURDATE()) AND (TCC IS NULL OR TCC = '' OR s.testcentrecode = TCC)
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
INSERT IGNORE INTO schedules (programcode, testcentrecode, testdate, testname, tpcode, testfee)
    VALUES ('1001', '101', CURDATE() + INTERVAL 7 DAY, 'Admission Test', 'TP1', 500);

-- ---------------------------------------------------------------- masters: schools, banks, states
CREATE TABLE IF NOT EXISTS counters (name VARCHAR(30) NOT NULL PRIMARY KEY, value BIGINT NOT NULL);
ALTER TABLE counters ADD COLUMN IF NOT EXISTS name VARCHAR(30) NULL,
    ADD COLUMN IF NOT EXISTS value BIGINT NULL;
INSERT IGNORE INTO counters (name, value) VALUES ('sid', 100000000), ('directregno', 0), ('insid', 0), ('receipt', 0);
INSERT IGNORE INTO pincodes (pin, taluk, district, state) VALUES ('560001', 'Bengaluru North', 'Bengaluru Urban', 'Karnataka'),
    ('560001', 'Bengaluru South', 'Bengaluru Urban', 'Karnataka');
INSERT IGNORE INTO schools (schoolid, schoolname, address, city, state, country, pin, board)
    VALUES (1, 'Public School', 'MG Road', 'Bengaluru', 'Karnataka', 'India', '560001', 'CBSE');

DELIMITER $$

DROP FUNCTION IF EXISTS nextcounter $$
CREATE FUNCTION nextcounter(n VARCHAR(30)) RETURNS BIGINT MODIFIES SQL DATA
BEGIN
    DECLARE v BIGINT;
    INSERT INTO counters (name, value) VALUES (n, 1) ON DUPLICATE KEY UPDATE value = value + 1;
    SELECT c.value INTO v FROM counters c WHERE c.name = n;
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
    SELECT CONCAT(DATE_FORMAT(NOW(), '%y%m%d%H%i%s'), LPAD(nextcounter('directregno') MOD 10000000, 7, '0')) AS regno;
END $$

DROP PROCEDURE IF EXISTS sp_createsid $$
CREATE PROCEDURE sp_createsid()
BEGIN
    SELECT CAST(nextcounter('sid') AS CHAR) AS sid;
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
               IF(d.sex = 1, 'Male', 'Female'), textdate(d.dob), d.class,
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

-- Existing student (D2): a new registration for the SID with the details given (the earlier registration's number that
-- Direct holds is not reused); col 0 the regno.
DROP PROCEDURE IF EXISTS sp_insertereg1 $$
CREATE PROCEDURE sp_insertereg1(IN slno BIGINT, IN dc VARCHAR(10), IN regby VARCHAR(50))
BEGIN
    DECLARE r VARCHAR(25);
    SELECT d.regno INTO r FROM edirect d WHERE d.slno = slno;
    IF r IS NULL OR r = '' OR EXISTS (SELECT 1 FROM registration x WHERE x.regno = r) THEN
        SET r = CONCAT(DATE_FORMAT(NOW(), '%y%m%d%H%i%s'), LPAD(nextcounter('directregno') MOD 10000000, 7, '0'));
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
            r.dateofbirth = IFNULL(textdate(dob), r.dateofbirth), r.sex = IF(sex = 1, 'Male', 'Female'),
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
                   IFNULL(textdate(p.insdate), instalmentdate(p.insdate)),
                   p.mode, p.feecategory, CAST(NULLIF(p.scholper, '') AS DECIMAL(10,2)), p.favour, p.refundable, p.tobe, 'Due', NOW()
            FROM pfdues p WHERE p.eno = eno
              AND p.stage = IF(EXISTS (SELECT 1 FROM pfdues q WHERE q.eno = eno AND q.stage = 'C'), 'C', 'P');
            DELETE FROM pfdues WHERE pfdues.eno = eno;
        END IF;
        UPDATE transferrequest x SET x.finalised = 1 WHERE x.slno = t;
        SELECT 'Finalised' AS result;
    END IF;
END $$

-- Dues without a club get one each (by due date), a concession that of its instalment (same date, mode and head, of the
-- same plan), one concession at a time in the order added: a line where feecalc2's rounding (half to even, into an
-- Integer) of the concession's rate of the line's own amount, or of what it has left after the concessions already
-- joined (as feecalc2 takes a second percentage), is the concession, else any; of these the one with the fewest
-- concessions joined, then the closest fit, then the most left; a registration number means its enrolment's.
DROP PROCEDURE IF EXISTS sp_defaultclub $$
CREATE PROCEDURE sp_defaultclub(IN eno VARCHAR(25))
BEGIN
    DECLARE m INT;
    SET eno = enoof(eno);
    SELECT IFNULL(MAX(d.clubid), 0) INTO m FROM dues d WHERE d.eno = eno;
    SET @lastclub = m;
    UPDATE dues d SET d.clubid = (@lastclub := @lastclub + 1)
    WHERE d.eno = eno AND d.clubid IS NULL ORDER BY d.duedate;
    UPDATE dues d SET d.clubid = -d.clubid WHERE d.eno = eno AND d.amount < 0 AND d.clubid > m;
    REPEAT
        UPDATE dues d SET d.clubid = IFNULL((SELECT i.clubid FROM dues i JOIN dues c ON c.eno = i.eno AND c.clubid = i.clubid
            WHERE i.eno = d.eno AND i.duedate = d.duedate AND i.mode = d.mode AND i.amount > 0 AND i.clubid > m
            AND i.feehead = d.feehead AND i.tobe <=> d.tobe GROUP BY i.clubid
            ORDER BY -d.amount IN (roundedtax(i.amount * d.scholper), roundedtax(SUM(c.amount) * d.scholper)) DESC,
                SUM(c.amount < 0), LEAST(0.5, ABS(i.amount * d.scholper / 100 + d.amount),
                ABS(SUM(c.amount) * d.scholper / 100 + d.amount)), SUM(c.amount) DESC LIMIT 1), -d.clubid)
        WHERE d.eno = eno AND d.clubid < -m LIMIT 1;
    UNTIL ROW_COUNT() = 0 END REPEAT;
    SELECT 'OK' AS result;
END $$

-- The dues to collect, one row a club, as sp_collectdues lists them (of its enrolment when given a registration
-- number: escreen1 opens feecalc3 on an enrolled one).
DROP PROCEDURE IF EXISTS sp_collection1 $$
CREATE PROCEDURE sp_collection1(IN eno VARCHAR(1000))
BEGIN
    CALL sp_collectdues(enoof(eno));
END $$

DROP PROCEDURE IF EXISTS sp_updateclubid $$
CREATE PROCEDURE sp_updateclubid(IN eno VARCHAR(25), IN oldclubid INT, IN newclubid INT)
BEGIN
    UPDATE dues d SET d.clubid = newclubid WHERE d.eno = enoof(eno) AND d.clubid = oldclubid;
    SELECT ROW_COUNT() AS updated;
END $$

DROP PROCEDURE IF EXISTS sp_deletesplits $$
CREATE PROCEDURE sp_deletesplits(IN eno VARCHAR(25))
BEGIN
    DELETE FROM splits WHERE splits.eno = enoof(eno);
    SELECT ROW_COUNT() AS deleted;
END $$

DROP PROCEDURE IF EXISTS sp_insertsplit $$
CREATE PROCEDURE sp_insertsplit(IN eno VARCHAR(25), IN dt VARCHAR(25), IN amt INT, IN mode VARCHAR(10), IN insid VARCHAR(10))
BEGIN
    INSERT INTO splits (eno, dt, amt, mode, insid) VALUES (enoof(eno), dt, amt, mode, insid);
    SELECT LAST_INSERT_ID() AS id;
END $$

-- transfer8 "I have Instr. as above": the instruments the dues will be collected in.
DROP PROCEDURE IF EXISTS sp_insertduesm $$
CREATE PROCEDURE sp_insertduesm(IN eno VARCHAR(1000), IN amt BIGINT, IN st DECIMAL(10,6), IN dt VARCHAR(50), IN mode VARCHAR(10),
    IN feecat VARCHAR(200), IN fav VARCHAR(300), IN ref VARCHAR(20), IN clubid INT, IN splitid INT)
BEGIN
    INSERT INTO duesm (eno, amt, st, dt, mode, feecat, fav, ref, clubid, splitid, createdon)
    VALUES (enoof(eno), amt, st, dt, mode, feecat, fav, ref, clubid, splitid, NOW());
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
        textdate(dated),
        drawnfrom, insamount, insdue, instax, cat, grem, eby, ccode, IFNULL(dateparam(NULLIF(enteron, ''), NULL), CURDATE()), NOW(),
        payid, splitid, fav, IF(mode = 'PDC', 'Pending', NULL));
    SELECT 'Saved' AS result;
END $$

-- A row only when an instrument could not get its id.
DROP PROCEDURE IF EXISTS sp_generateinsid $$
CREATE PROCEDURE sp_generateinsid(IN regno VARCHAR(25))
BEGIN
    UPDATE paymentsn p SET p.insid = CONCAT(IFNULL(p.centre, ''), 'I', LPAD(nextcounter('insid'), 8, '0'))
    WHERE p.eno = regno AND IFNULL(p.insid, '') = '';
    SELECT p.eno, 'Error: no instrument id' AS descr FROM paymentsn p WHERE p.eno = regno AND IFNULL(p.insid, '') = '';
END $$

DROP PROCEDURE IF EXISTS sp_generatereceiptidt $$
CREATE PROCEDURE sp_generatereceiptidt(IN regno VARCHAR(25))
BEGIN
    DECLARE r VARCHAR(50);
    IF EXISTS (SELECT 1 FROM paymentsn p WHERE p.eno = regno AND IFNULL(p.receiptno, '') = '') THEN
        SET r = CONCAT('RT', LPAD(nextcounter('receipt'), 8, '0'));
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
        CALL paydues(regno, regno);
        DELETE FROM paymentsn WHERE paymentsn.eno = regno;
        DELETE FROM duesm WHERE duesm.eno = regno;
        SELECT CONCAT(n, ' instruments saved') AS result;
    END IF;
END $$

-- NEFT receipt used for a collection: col 0 "Error..." or "OK", col 2 / 3 the details of a refusal. As on the NEFT
-- screen, the amount may differ by up to 10, and a receipt already marked for this student may be marked again (a
-- save tried once more).
DROP PROCEDURE IF EXISTS NEFT_update_usedforremark $$
CREATE PROCEDURE NEFT_update_usedforremark(IN regno VARCHAR(50), IN amt BIGINT, IN slno BIGINT)
BEGIN
    DECLARE a BIGINT;
    DECLARE rec INT;
    DECLARE u VARCHAR(200);
    SELECT n.amount, n.received, IFNULL(n.usedforremark, '') INTO a, rec, u FROM neftdetails n WHERE n.slno = slno;
    IF a IS NULL THEN
        SELECT 'Error' AS result, slno AS slno, 'NEFT not found' AS reason, CAST(slno AS CHAR) AS detail;
    ELSEIF rec = 1 AND u <> regno THEN
        SELECT 'Error' AS result, slno AS slno, 'NEFT already used' AS reason, CAST(slno AS CHAR) AS detail;
    ELSEIF ABS(a - amt) > 10 THEN
        SELECT 'Error' AS result, slno AS slno, 'Amount mismatch' AS reason, CONCAT(a, ' <> ', amt) AS detail;
    ELSE
        UPDATE neftdetails n SET n.received = 1, n.usedforremark = regno WHERE n.slno = slno;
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
        FROM pfdues p WHERE p.eno = eno AND IF(flag = 3, p.tobe = 'Upgrade', p.stage = 'P') ORDER BY p.id;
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

-- ===================== the program's own libraries: hall ticket, SGC contract =====================
-- The data of the program's own libraries: the hall ticket (hallticket.hallclass) and the SGC contract
-- (SGCContract.SGC). Database `sovereign`. Tables shared with other sections: the columns used here.

CREATE TABLE IF NOT EXISTS registration (regno VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE registration ADD COLUMN IF NOT EXISTS candidatename VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS fathername VARCHAR(300) NULL, ADD COLUMN IF NOT EXISTS dateofbirth DATE NULL,
  ADD COLUMN IF NOT EXISTS currentclass VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS regcentre VARCHAR(10) NULL,
  ADD COLUMN IF NOT EXISTS testcentre VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS testdate DATE NULL,
  ADD COLUMN IF NOT EXISTS testname VARCHAR(190) NULL;

CREATE TABLE IF NOT EXISTS testcentres (tccode VARCHAR(10) NOT NULL PRIMARY KEY);
ALTER TABLE testcentres ADD COLUMN IF NOT EXISTS tcname VARCHAR(200) NULL, ADD COLUMN IF NOT EXISTS address VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS city VARCHAR(100) NULL;

-- seats given by the seating plan
CREATE TABLE IF NOT EXISTS testseating (regno VARCHAR(25));
ALTER TABLE testseating ADD COLUMN IF NOT EXISTS testdate DATE, ADD COLUMN IF NOT EXISTS room VARCHAR(20),
  ADD COLUMN IF NOT EXISTS seatno INT;

CREATE TABLE IF NOT EXISTS enrollment (eno VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE enrollment ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS cstudy VARCHAR(20) NULL,
  ADD COLUMN IF NOT EXISTS cprogram VARCHAR(20) NULL;

CREATE TABLE IF NOT EXISTS programs (programcode VARCHAR(20) NOT NULL PRIMARY KEY);
ALTER TABLE programs ADD COLUMN IF NOT EXISTS programname VARCHAR(200) NULL;

-- registrations under the SGC contract, and when it was made
CREATE TABLE IF NOT EXISTS sgccontract (regno VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE sgccontract ADD COLUMN IF NOT EXISTS contractdate DATE NULL;

DELIMITER $$

-- hallticket.hallclass: the registration's hall ticket
DROP PROCEDURE IF EXISTS sp_hallticket $$
CREATE PROCEDURE sp_hallticket(IN regno VARCHAR(25))
BEGIN
  SELECT r.regno, r.candidatename AS candidate, r.fathername, DATE_FORMAT(r.dateofbirth, '%d-%m-%Y') AS dob,
         r.currentclass AS class, r.testname, DATE_FORMAT(r.testdate, '%d-%m-%Y') AS testdate,
         CONCAT_WS(' - ', r.testcentre, t.tcname) AS testcentre, CONCAT_WS(', ', t.address, t.city) AS centreaddress,
         CONCAT_WS(' / ', s.room, s.seatno) AS seat, CONCAT_WS(' - ', r.regcentre, c.centrename) AS regcentre
  FROM registration r
  LEFT JOIN testcentres t ON t.tccode = r.testcentre
  LEFT JOIN testseating s ON s.regno = r.regno AND s.testdate = r.testdate
  LEFT JOIN centres c ON c.centre = r.regcentre
  WHERE r.regno = regno
  LIMIT 1;
END $$

-- enrscr1 "SGC Contract": Check gives a row when the registration is under the contract;
-- Print (SGCContract.SGC) gives the contract's details, one labelled column each
DROP PROCEDURE IF EXISTS sp_SGCContract $$
CREATE PROCEDURE sp_SGCContract(IN RegNo VARCHAR(50), IN `Option` VARCHAR(50))
BEGIN
  IF `Option` = 'Check' THEN
    SELECT g.regno FROM sgccontract g WHERE g.regno = RegNo;
  ELSE
    SELECT g.regno AS `Registration No.`, e.eno AS `Enrollment No.`, r.candidatename AS `Student Name`,
           r.fathername AS `Father's Name`, CONCAT_WS(' - ', e.cprogram, p.programname) AS `Programme`,
           CONCAT_WS(' - ', e.cstudy, c.centrename) AS `Study Centre`, DATE_FORMAT(g.contractdate, '%d-%m-%Y') AS `Contract Date`
    FROM sgccontract g
    LEFT JOIN registration r ON r.regno = g.regno
    LEFT JOIN enrollment e ON e.regno = g.regno
    LEFT JOIN programs p ON p.programcode = e.cprogram
    LEFT JOIN centres c ON c.centre = e.cstudy
    WHERE g.regno = RegNo
    LIMIT 1;
  END IF;
END $$

DELIMITER ;

-- ===================== Home's own menu items =====================
-- Database `sovereign`: the procedures that Home's own menu items call (General, Registration, Enrollment, NEFT
-- and Admin items that run a look-up or a small job themselves rather than opening a screen), written from
-- their callers in Home*.vb. Tables are shared with the other sections: only the columns used here.

CREATE TABLE IF NOT EXISTS registration (regno VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE registration ADD COLUMN IF NOT EXISTS sid VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS candidatename VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS dateofbirth DATE NULL, ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL,
  ADD COLUMN IF NOT EXISTS hallticket DATETIME NULL;

CREATE TABLE IF NOT EXISTS enrollment (eno VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE enrollment ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS sid VARCHAR(25) NULL,
  ADD COLUMN IF NOT EXISTS cstudy VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS cprogram VARCHAR(20) NULL,
  ADD COLUMN IF NOT EXISTS batchcode VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL;

CREATE TABLE IF NOT EXISTS onlineusers (sid VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE onlineusers ADD COLUMN IF NOT EXISTS username VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS password VARCHAR(50) NULL,
  ADD COLUMN IF NOT EXISTS createdon DATETIME NULL;

CREATE TABLE IF NOT EXISTS neftdetails (slno BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE neftdetails ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS category VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS accountno VARCHAR(50) NULL;

CREATE TABLE IF NOT EXISTS emailqueue (id BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE emailqueue ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS type VARCHAR(500) NULL;

CREATE TABLE IF NOT EXISTS pendingenr (id BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE pendingenr ADD COLUMN IF NOT EXISTS regno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS centre VARCHAR(20) NULL,
  ADD COLUMN IF NOT EXISTS program VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS raisedby VARCHAR(50) NULL,
  ADD COLUMN IF NOT EXISTS errorcode VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS exceptioncode VARCHAR(50) NULL,
  ADD COLUMN IF NOT EXISTS remark VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS status VARCHAR(50) NULL;

-- Admin > Logo Upload: the student's photo (110x140 JPEG), keyed by the enrolment number of its file name

CREATE TABLE IF NOT EXISTS studentphotos (eno VARCHAR(25) NOT NULL PRIMARY KEY, photo LONGBLOB NULL, createdon DATETIME NULL);

DELIMITER $$

-- General > Online A/c Status: the SID of an enrolment, registration or SID; always one row ('' when none)
DROP PROCEDURE IF EXISTS sp_findsource1 $$
CREATE PROCEDURE sp_findsource1(IN searchtext VARCHAR(250))
BEGIN
  SELECT IFNULL(COALESCE((SELECT e.sid FROM enrollment e WHERE e.eno = searchtext LIMIT 1),
                         (SELECT r.sid FROM registration r WHERE r.regno = searchtext LIMIT 1),
                         (SELECT r.sid FROM registration r WHERE r.sid = searchtext LIMIT 1)), '') AS sid;
END $$

-- the SID's online account: 0 user name, 1 password, 2 its course fee A/c
DROP PROCEDURE IF EXISTS sp_getonlineac $$
CREATE PROCEDURE sp_getonlineac(IN sid VARCHAR(20))
BEGIN
  SELECT o.username, o.password,
         IFNULL((SELECT n.accountno FROM neftdetails n JOIN registration r ON r.regno = n.regno
                 WHERE r.sid = o.sid AND IFNULL(n.category, 'Course Fee') = 'Course Fee' ORDER BY n.slno DESC LIMIT 1), '') AS acno
  FROM onlineusers o WHERE o.sid = sid;
END $$

-- Registration > Print Hallticket: "Exists" (issued), "Available" (registered, not yet issued), else why not
DROP PROCEDURE IF EXISTS sp_Check_HallticketAvailability $$
CREATE PROCEDURE sp_Check_HallticketAvailability(IN regno VARCHAR(20))
BEGIN
  SELECT IFNULL((SELECT CASE WHEN IFNULL(r.status, '') = 'Cancelled' THEN 'Registration cancelled'
                             WHEN r.hallticket IS NOT NULL THEN 'Exists' ELSE 'Available' END
                 FROM registration r WHERE r.regno = TRIM(regno)), 'Registration not found') AS status;
END $$

-- "Yes" when the registration's hall ticket has been mailed
DROP PROCEDURE IF EXISTS sp_getemailstat $$
CREATE PROCEDURE sp_getemailstat(IN regno VARCHAR(20))
BEGIN
  SELECT IF(EXISTS (SELECT 1 FROM emailqueue q WHERE q.regno = regno AND q.type = 'H'), 'Yes', 'No') AS mailed;
END $$

-- NEFT AC Details / NEFT A/c From RegNo: 0 regno, 1 name, 2 course fee A/c, 3 Edfora A/c, 4 online user name,
-- 5 SID, 6 Megacosm A/c
DROP PROCEDURE IF EXISTS sp_getdirectdetails $$
CREATE PROCEDURE sp_getdirectdetails(IN regno VARCHAR(20))
BEGIN
  SELECT r.regno, r.candidatename,
         IFNULL((SELECT n.accountno FROM neftdetails n WHERE n.regno = r.regno AND IFNULL(n.category, 'Course Fee') = 'Course Fee'
                 ORDER BY n.slno DESC LIMIT 1), '') AS coursefeeac,
         IFNULL((SELECT n.accountno FROM neftdetails n WHERE n.regno = r.regno AND n.category LIKE '%Edfora%'
                 ORDER BY n.slno DESC LIMIT 1), '') AS edforaac,
         IFNULL((SELECT o.username FROM onlineusers o WHERE o.sid = r.sid), '') AS username, r.sid,
         IFNULL((SELECT n.accountno FROM neftdetails n WHERE n.regno = r.regno AND n.category LIKE '%Megacosm%'
                 ORDER BY n.slno DESC LIMIT 1), '') AS megacosmac
  FROM registration r WHERE r.regno = regno;
END $$

-- Enrollment > Print Form Ack: the open form of the registration: 0 study centre, 1 programme, 2 raised by
DROP PROCEDURE IF EXISTS sp_getpnr $$
CREATE PROCEDURE sp_getpnr(IN regno VARCHAR(20))
BEGIN
  SELECT p.centre, p.program, p.raisedby FROM pendingenr p
  WHERE p.regno = regno AND p.status IN ('Active', 'Corrected') ORDER BY p.id DESC LIMIT 1;
END $$

-- Enrollment > Count: enrolments of the user's centres per centre and programme
DROP PROCEDURE IF EXISTS sp_getecount $$
CREATE PROCEDURE sp_getecount(IN centres VARCHAR(200))
BEGIN
  SELECT e.cstudy AS Centre, e.cprogram AS Program, COUNT(*) AS Enrollments FROM enrollment e
  WHERE holdscentre(IFNULL(centres, ''), e.cstudy) AND IFNULL(e.status, '') <> 'Cancelled'
  GROUP BY e.cstudy, e.cprogram ORDER BY e.cstudy, e.cprogram;
END $$

-- Enrollment > Batch Details > Strength: active students per batch of the user's centres
DROP PROCEDURE IF EXISTS sp_getbatchstrength $$
CREATE PROCEDURE sp_getbatchstrength(IN centres VARCHAR(200))
BEGIN
  SELECT e.cstudy AS Centre, e.cprogram AS Program, e.batchcode AS Batch, COUNT(*) AS Strength FROM enrollment e
  WHERE holdscentre(IFNULL(centres, ''), e.cstudy) AND IFNULL(e.status, '') = 'Active'
  GROUP BY e.cstudy, e.cprogram, e.batchcode ORDER BY e.cstudy, e.cprogram, e.batchcode;
END $$

-- Admin > FPE: the form processing errors of the registration's forms
DROP PROCEDURE IF EXISTS sp_fpeerror $$
CREATE PROCEDURE sp_fpeerror(IN regno VARCHAR(20))
BEGIN
  SELECT p.regno, p.errorcode, p.exceptioncode, p.remark, p.status FROM pendingenr p
  WHERE p.regno = regno AND (IFNULL(p.errorcode, '') <> '' OR IFNULL(p.exceptioncode, '') <> '') ORDER BY p.id;
END $$

-- Admin > Hallticket User Pass: the student's online log-in for the hall ticket (user name = registration
-- number, password = date of birth ddmmyyyy); "Success" or why not
DROP PROCEDURE IF EXISTS sp_ToUpdateHallticketUserNameAndPass $$
CREATE PROCEDURE sp_ToUpdateHallticketUserNameAndPass(IN RegNo VARCHAR(20))
BEGIN
  DECLARE s VARCHAR(25);
  DECLARE pw VARCHAR(50);
  SELECT r.sid, DATE_FORMAT(r.dateofbirth, '%d%m%Y') INTO s, pw FROM registration r WHERE r.regno = RegNo;
  IF IFNULL(s, '') = '' THEN
    SELECT 'Error: Registration not found or without SID' AS status;
  ELSE
    INSERT INTO onlineusers (sid, username, password, createdon) VALUES (s, RegNo, IFNULL(pw, s), NOW())
      ON DUPLICATE KEY UPDATE username = RegNo, password = IFNULL(pw, s);
    SELECT 'Success' AS status;
  END IF;
END $$

-- Admin > Missing Hallticket: issues the hall ticket a registration lacks; col0 the outcome
DROP PROCEDURE IF EXISTS gst_fillhalltickets_missing $$
CREATE PROCEDURE gst_fillhalltickets_missing(IN rno VARCHAR(20))
BEGIN
  IF NOT EXISTS (SELECT 1 FROM registration r WHERE r.regno = rno AND IFNULL(r.status, '') <> 'Cancelled') THEN
    SELECT CONCAT('No valid registration ', IFNULL(rno, '')) AS status;
  ELSEIF EXISTS (SELECT 1 FROM registration r WHERE r.regno = rno AND r.hallticket IS NOT NULL) THEN
    SELECT CONCAT('Hall ticket already issued for ', rno) AS status;
  ELSE
    UPDATE registration r SET r.hallticket = NOW() WHERE r.regno = rno;
    SELECT CONCAT('Hall ticket issued for ', rno) AS status;
  END IF;
END $$

-- Admin > Logo Upload (global1.InsertImage)
DROP PROCEDURE IF EXISTS uspInsertImage $$
CREATE PROCEDURE uspInsertImage(IN image_data LONGBLOB, IN enrollmentno VARCHAR(25))
BEGIN
  INSERT INTO studentphotos (eno, photo, createdon) VALUES (enrollmentno, image_data, NOW())
    ON DUPLICATE KEY UPDATE photo = image_data, createdon = NOW();
END $$

-- Export > Payments Data: the centres where the user holds the right, or "NA" (CENTRES is left as it is)
DROP PROCEDURE IF EXISTS sp_getApplicableCentres $$
CREATE PROCEDURE sp_getApplicableCentres(IN Userid VARCHAR(10), IN Rights VARCHAR(10))
BEGIN
  SELECT IFNULL((SELECT u.centres FROM users u WHERE u.userid = Userid AND INSTR(IFNULL(u.rights, ''), Rights) > 0), 'NA') AS centres;
END $$

-- Export > STR Followup: the tax differences still due in the user's centres
DROP PROCEDURE IF EXISTS sp_strfollow $$
CREATE PROCEDURE sp_strfollow(IN centre VARCHAR(200))
BEGIN
  SELECT s.* FROM strdt1 s WHERE IFNULL(s.difference, 0) > 0 AND holdscentre(IFNULL(centre, ''), s.studycentre)
  ORDER BY s.studycentre, s.enrollmentno;
END $$

-- Admissions > Regn. Analysis: the registrations of a test date (yyyy-mm-dd) per centre and result
DROP PROCEDURE IF EXISTS sp_fillpreresult3 $$
CREATE PROCEDURE sp_fillpreresult3(IN testdate VARCHAR(10))
BEGIN
  SELECT r.regcentre, r.testcentre, IFNULL(r.result, '') AS result, COUNT(*) AS registrations FROM registration r
  WHERE r.testdate = testdate AND IFNULL(r.status, '') <> 'Cancelled'
  GROUP BY r.regcentre, r.testcentre, r.result ORDER BY r.regcentre, r.testcentre;
END $$

DELIMITER ;

-- ===================== outside-server jobs: FTP documents, Paytm status =====================
-- Database `sovereign`: what the outside-server jobs store: the NEFT modification documents sent to
-- the FTP host (NEFTModification, NEFTModificationHistory, NEFTModificationAdmin) and the Paytm status pulls (Paytm).
USE sovereign;

-- One row per uploaded document; FilePath is the path under the FTP host's uploads/ (and docs/) folder.
CREATE TABLE IF NOT EXISTS NEFTModificationUploadedDocuments (
    SNo INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    CC VARCHAR(20) NOT NULL,
    UserID VARCHAR(150) NOT NULL,
    FilePath VARCHAR(850) NOT NULL,
    Category VARCHAR(850) NULL,
    Document VARCHAR(850) NOT NULL,
    Modid VARCHAR(850) NOT NULL,
    UploadedOn DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- A Paytm transaction status as TXNSTATUS gave it.
CREATE TABLE IF NOT EXISTS paytmconfirmation (
    ORDERID VARCHAR(200) NOT NULL PRIMARY KEY,
    TXNID VARCHAR(200) NULL, BANKTXNID VARCHAR(200) NULL, TXNAMOUNT VARCHAR(200) NULL, STATUS VARCHAR(200) NULL,
    TXNTYPE VARCHAR(200) NULL, GATEWAYNAME VARCHAR(200) NULL, RESPCODE VARCHAR(200) NULL, RESPMSG VARCHAR(200) NULL,
    BANKNAME VARCHAR(200) NULL, MID VARCHAR(200) NULL, PAYMENTMODE VARCHAR(200) NULL, REFUNDAMT VARCHAR(200) NULL,
    TXNDATE VARCHAR(200) NULL,
    PulledOn DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

DELIMITER $$

-- Save_NeftMoficationDetails: "Success" when saved; a document already saved for the request "… exists".
DROP PROCEDURE IF EXISTS sp_Insert_NEFTModificationUploadedDocuments$$
CREATE PROCEDURE sp_Insert_NEFTModificationUploadedDocuments(IN CC VARCHAR(20), IN UserID VARCHAR(150),
    IN FilePath VARCHAR(850), IN Category VARCHAR(850), IN Document VARCHAR(850), IN Modid VARCHAR(850))
BEGIN
    IF IFNULL(Modid, '') = '' THEN
        SELECT 'Error: no request ID, save the request first' AS Result;
    ELSEIF EXISTS (SELECT 1 FROM NEFTModificationUploadedDocuments d WHERE d.Modid = Modid AND d.FilePath = FilePath) THEN
        SELECT 'This document already exists for the request' AS Result;
    ELSE
        INSERT INTO NEFTModificationUploadedDocuments (CC, UserID, FilePath, Category, Document, Modid)
        VALUES (CC, UserID, FilePath, Category, Document, Modid);
        SELECT 'Success' AS Result;
    END IF;
END$$

-- The admin's document list for a request: "<document>/<SNo>" (btnDownload_Click takes SNo after the last "/").
DROP PROCEDURE IF EXISTS sp_get_NEFTModificationUploadedDocuments$$
CREATE PROCEDURE sp_get_NEFTModificationUploadedDocuments(IN modid VARCHAR(20))
BEGIN
    SELECT CONCAT(d.Document, '/', d.SNo) AS Document FROM NEFTModificationUploadedDocuments d
    WHERE d.Modid = modid ORDER BY d.SNo;
END$$

-- The FTP path of one document.
DROP PROCEDURE IF EXISTS sp_getFilePath_NEFTModification$$
CREATE PROCEDURE sp_getFilePath_NEFTModification(IN SNo VARCHAR(20))
BEGIN
    IF EXISTS (SELECT 1 FROM NEFTModificationUploadedDocuments d WHERE d.SNo = SNo) THEN
        SELECT d.FilePath FROM NEFTModificationUploadedDocuments d WHERE d.SNo = SNo;
    ELSE
        SELECT 'Error: no such document' AS FilePath;
    END IF;
END$$

-- Paytm.PullToolStripMenuItem_Click: the 14 fields of a TXNSTATUS reply; an unknown order comes back "Invalid …".
DROP PROCEDURE IF EXISTS sp_insertpaytmconfirmation$$
CREATE PROCEDURE sp_insertpaytmconfirmation(IN TXNID VARCHAR(200), IN BANKTXNID VARCHAR(200), IN ORDERID VARCHAR(200),
    IN TXNAMOUNT VARCHAR(200), IN STATUS VARCHAR(200), IN TXNTYPE VARCHAR(200), IN GATEWAYNAME VARCHAR(200),
    IN RESPCODE VARCHAR(200), IN RESPMSG VARCHAR(200), IN BANKNAME VARCHAR(200), IN MID VARCHAR(200),
    IN PAYMENTMODE VARCHAR(200), IN REFUNDAMT VARCHAR(200), IN TXNDATE VARCHAR(200))
BEGIN
    IF IFNULL(ORDERID, '') = '' OR IFNULL(TXNID, '') = '' THEN
        SELECT CONCAT('Invalid Order ID ', IFNULL(ORDERID, '')) AS Result;
    ELSE
        REPLACE INTO paytmconfirmation (ORDERID, TXNID, BANKTXNID, TXNAMOUNT, STATUS, TXNTYPE, GATEWAYNAME, RESPCODE,
            RESPMSG, BANKNAME, MID, PAYMENTMODE, REFUNDAMT, TXNDATE)
        VALUES (ORDERID, TXNID, BANKTXNID, TXNAMOUNT, STATUS, TXNTYPE, GATEWAYNAME, RESPCODE, RESPMSG, BANKNAME, MID,
            PAYMENTMODE, REFUNDAMT, TXNDATE);
        SELECT STATUS AS Result;
    END IF;
END$$

DELIMITER ;

-- ===================== enrolment report PDF =====================
-- Database `sovereign` (MariaDB): what the enrolment report PDF (enrscr1 "Enr. Report > SOLRENOR",
-- createACK with printenrollmentdetails and fillduepay) reads. Each procedure is written from those
-- callers: parameters as the program passes them without '@', columns as they read them by index.
-- A row's company (cn) is the company its favour names, else the company of the enrolment's centre.
USE sovereign;

ALTER TABLE companies ADD COLUMN IF NOT EXISTS address VARCHAR(500) NULL;
ALTER TABLE payments ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(20) NULL,
    ADD COLUMN IF NOT EXISTS insno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS dated DATE NULL,
    ADD COLUMN IF NOT EXISTS bank VARCHAR(250) NULL, ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL,
    ADD COLUMN IF NOT EXISTS receiptno VARCHAR(50) NULL, ADD COLUMN IF NOT EXISTS favour VARCHAR(200) NULL;
ALTER TABLE dues ADD COLUMN IF NOT EXISTS feehead VARCHAR(15) NULL, ADD COLUMN IF NOT EXISTS amount BIGINT NULL,
    ADD COLUMN IF NOT EXISTS strate DECIMAL(15,2) NULL, ADD COLUMN IF NOT EXISTS duedate DATE NULL,
    ADD COLUMN IF NOT EXISTS feecategory VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS favour VARCHAR(1000) NULL;
-- The student's photo: the web account (usermaster) of the registration's student id, and its picture.
CREATE TABLE IF NOT EXISTS usermaster (username VARCHAR(100) NOT NULL PRIMARY KEY, sid VARCHAR(25) NULL);
CREATE TABLE IF NOT EXISTS userpersonaldetails (username VARCHAR(100) NOT NULL PRIMARY KEY, photo LONGBLOB NULL);

DELIMITER $$

-- The note printed (red) under the dues: the enrolment's exit, when it has one.
DROP PROCEDURE IF EXISTS sp_getbalance1 $$
CREATE PROCEDURE sp_getbalance1(IN eno VARCHAR(25))
BEGIN
    SELECT CONCAT('Exit: ', e.exitoption, IFNULL(CONCAT(' on ', DATE_FORMAT(e.exitdate, '%d-%m-%Y')), '')) AS remark
    FROM enrollment e WHERE e.eno = eno AND IFNULL(e.exitoption, '') <> '';
END $$

-- Payments per company (S.No, Mode, Dated, DD/Chq. No, Bank, Amount, Ref, cn), each company's rows
-- followed by its total row (Bank column 'Total'); one row '100' when there is no payment.
DROP PROCEDURE IF EXISTS sp_getpayreport $$
CREATE PROCEDURE sp_getpayreport(IN eno VARCHAR(25))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM payments p WHERE p.eno = eno) THEN
        SELECT '100' AS `S.No`, '' AS Mode, '' AS Dated, '' AS `DD/Chq. No`, '' AS Bank, '' AS Amount, '' AS Ref, '' AS cn;
    ELSE
        WITH q AS (SELECT p.*, COALESCE(cp.companycode, ce.companycode) AS cn FROM payments p
                   LEFT JOIN companies cp ON cp.companycode = p.favour
                   LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN centres ce ON ce.centre = e.cstudy
                   WHERE p.eno = eno)
        SELECT x.sno AS `S.No`, x.mode AS Mode, x.dated AS Dated, x.insno AS `DD/Chq. No`, x.bank AS Bank,
               x.amount AS Amount, x.ref AS Ref, x.cn
        FROM (SELECT CAST(ROW_NUMBER() OVER (PARTITION BY q.cn ORDER BY q.dated, q.insno) AS CHAR) AS sno, q.mode,
                     DATE_FORMAT(q.dated, '%d-%m-%Y') AS dated, q.insno, q.bank, FORMAT(q.amount, 0) AS amount,
                     IFNULL(q.receiptno, '') AS ref, q.cn, 0 AS k, q.dated AS d FROM q
              UNION ALL
              SELECT '', '', '', '', 'Total', FORMAT(SUM(q.amount), 0), '', q.cn, 1, NULL FROM q GROUP BY q.cn) x
        ORDER BY x.cn, x.k, x.d, x.sno;
    END IF;
END $$

-- Dues per company (particulars, amount, cn, feehead1 as the sort key): the fee heads, their total,
-- the tax (as enosearch counts it) and the grand total.
DROP PROCEDURE IF EXISTS sp_getduesreport1 $$
CREATE PROCEDURE sp_getduesreport1(IN eno VARCHAR(25))
BEGIN
    CALL duesreport(eno, NULL, 0);
END $$

-- The enrolment's details by position: 0 eno, 1 regno, 2 student id, 3 fee plan, 4 enrolment date,
-- 5 enrolled by, 6 centre, 7 programme, 8 batch, 9 induction, 10 course commencement, 11 status,
-- 12 bill date, 13 name, 14 father, 15 mother, 16 address, 17 birth date, 18 sex, 19 mobile,
-- 20 e-mail, 21 exit option (a number the E Contract reads, 0 for none), 22 rank, 23 '100' (date from column 4), 24 package, 25 its payment, 26 record id.
DROP PROCEDURE IF EXISTS sp_getenoreport $$
CREATE PROCEDURE sp_getenoreport(IN eno VARCHAR(25))
BEGIN
    SELECT e.eno, e.regno, IFNULL(e.sid, r.sid) AS sid, e.feeplancode, e.enrdate, e.enrby, e.cstudy, e.cprogram,
           e.batchcode, '' AS induction, '' AS commencement, e.status, e.billdate, r.candidatename, r.fathername,
           r.mothername, CONCAT_WS(' / ', IFNULL(r.address, ''), IFNULL(r.address2, ''), IFNULL(r.city, ''), IFNULL(r.state, ''), IFNULL(r.pin, '')) AS address,
           r.dateofbirth, IF(r.sex IN ('1', 'M', 'Male', 'True', 'true'), 'Male', IF(IFNULL(r.sex, '') = '', '', 'Female')) AS sex,
           r.candidatemobile, r.candidatemailid, IFNULL(NULLIF(e.exitoption, ''), '0') AS exitoption, '' AS srank, '100' AS dateflag,
           '' AS packagecode, '' AS packagepayment, e.eno AS recordid
    FROM enrollment e LEFT JOIN registration r ON r.regno = e.regno
    WHERE e.eno = eno;
END $$

DROP PROCEDURE IF EXISTS sp_getscnamef $$
CREATE PROCEDURE sp_getscnamef(IN sc VARCHAR(20))
BEGIN
    SELECT c.centrename FROM centres c WHERE c.centre = sc;
END $$

DROP PROCEDURE IF EXISTS sp_getscname $$
CREATE PROCEDURE sp_getscname(IN sc VARCHAR(20))
BEGIN
    SELECT c.centrename FROM centres c WHERE c.centre = sc;
END $$

DROP PROCEDURE IF EXISTS sp_getpcnamef $$
CREATE PROCEDURE sp_getpcnamef(IN pc VARCHAR(20))
BEGIN
    SELECT p.programname FROM programs p WHERE p.programcode = pc;
END $$

-- The company's name and address printed at the foot of its page.
DROP PROCEDURE IF EXISTS sp_getcompanyaddress $$
CREATE PROCEDURE sp_getcompanyaddress(IN ccode VARCHAR(20))
BEGIN
    SELECT CONCAT(c.companyname, IFNULL(CONCAT(', ', NULLIF(c.address, '')), '')) AS address FROM companies c WHERE c.companycode = ccode;
END $$

DELIMITER ;

-- ===================== typed reports =====================
-- The data sources of the typed reports (src/CrystalReports.vb, src/TestResultReport.vb).
-- Reports with a selection formula read the table it names (TestResultsNew, feecalct, enosearch,
-- strdt1); the others call the rpt_* procedure their class names, with the parameters their callers set.
CREATE DATABASE IF NOT EXISTS sovereign;
USE sovereign;

CREATE TABLE IF NOT EXISTS TestResultsNew (regno VARCHAR(25));
ALTER TABLE TestResultsNew ADD COLUMN IF NOT EXISTS sname VARCHAR(100), ADD COLUMN IF NOT EXISTS testname VARCHAR(100),
  ADD COLUMN IF NOT EXISTS testdate DATE, ADD COLUMN IF NOT EXISTS subject VARCHAR(50),
  ADD COLUMN IF NOT EXISTS marks DECIMAL(8,2), ADD COLUMN IF NOT EXISTS maxmarks DECIMAL(8,2),
  ADD COLUMN IF NOT EXISTS percentile DECIMAL(6,2);

CREATE TABLE IF NOT EXISTS feecalct (regno VARCHAR(25));
ALTER TABLE feecalct ADD COLUMN IF NOT EXISTS eno VARCHAR(25), ADD COLUMN IF NOT EXISTS sname VARCHAR(100),
  ADD COLUMN IF NOT EXISTS course VARCHAR(100), ADD COLUMN IF NOT EXISTS batchcode VARCHAR(50),
  ADD COLUMN IF NOT EXISTS installment INT, ADD COLUMN IF NOT EXISTS feehead VARCHAR(100),
  ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2), ADD COLUMN IF NOT EXISTS tax DECIMAL(12,2),
  ADD COLUMN IF NOT EXISTS total DECIMAL(12,2), ADD COLUMN IF NOT EXISTS duedate DATE;

-- enosearch (the cancel due request and acknowledgement, the batch demand note): one row an enrolment, its
-- dues (totalfee, without those cancelled, a club at a time, a due with no club alone: its summed fee and its dues'
-- taxes at their own rates, summed and rounded once, half to even, as the screens' Math.Round does), paid, still due
-- and the next due date, and its latest cancel dues request (canceldate; the amount asked to be cancelled, counted as
-- totalfee counts it: the dues asked of one club, the club of the due each names, together, one of no club alone;
-- cancelstatus) from cancelduesreq.
DROP TABLE IF EXISTS enosearch;
CREATE OR REPLACE VIEW enosearch AS
SELECT e.eno AS enrollmentno, e.regno, r.candidatename AS sname, e.cstudy AS studycentre, e.batchcode,
       IFNULL(p.programname, e.cprogram) AS course, IFNULL(d.totalfee, 0) AS totalfee, IFNULL(y.paid, 0) AS paid,
       IFNULL(d.totalfee, 0) - IFNULL(y.paid, 0) AS due, d.duedate, e.status,
       DATE(c.reqon) AS canceldate, c.cancelamount, c.status AS cancelstatus
FROM enrollment e
LEFT JOIN registration r ON r.regno = e.regno
LEFT JOIN programs p ON p.programcode = e.cprogram
LEFT JOIN (SELECT x.eno, SUM(x.fee) AS totalfee, MIN(x.duedate) AS duedate
           FROM (SELECT eno, SUM(amount) + IF(clubid IS NULL, SUM(roundedtax(amount * IFNULL(strate, 0))), roundedtax(SUM(amount * IFNULL(strate, 0)))) AS fee,
                        MIN(IF(IFNULL(status, '') IN ('Paid', 'Cancelled'), NULL, duedate)) AS duedate
                 FROM dues WHERE IFNULL(status, '') <> 'Cancelled' GROUP BY eno, clubid) x GROUP BY x.eno) d ON d.eno = e.eno
LEFT JOIN (SELECT x.eno, SUM(x.amount) AS paid FROM payments x
           WHERE IFNULL(x.status, '') NOT IN ('Bounced', 'Cancelled', 'Replaced') GROUP BY x.eno) y ON y.eno = e.eno
LEFT JOIN (SELECT q.eno, q.reqon, q.status, SUM(z.fee) AS cancelamount
           FROM cancelduesreq q
           LEFT JOIN (SELECT z.eno, DATE(z.reqon) AS reqday, IFNULL(z.status, '') AS status, SUM(z.amount) + roundedtax(SUM(z.amount * IFNULL(z.strate, 0))) AS fee
                      FROM (SELECT r.*, (SELECT d.clubid FROM dues d WHERE d.eno = r.eno AND d.feecategory <=> r.feecategory AND d.amount <=> r.amount
                                         AND DATE_FORMAT(d.duedate, '%Y-%m-%d') = r.duedate LIMIT 1) AS clubid FROM cancelduesreq r) z
                      GROUP BY z.eno, DATE(z.reqon), IFNULL(z.status, ''), z.clubid, IF(z.clubid IS NULL, z.id, 0)) z
             ON z.eno = q.eno AND z.reqday = DATE(q.reqon) AND z.status = IFNULL(q.status, '')
           WHERE q.id = (SELECT MAX(w.id) FROM cancelduesreq w WHERE w.eno = q.eno) GROUP BY q.id, q.eno, q.reqon, q.status) c ON c.eno = e.eno;

-- strdt1 (Tax Difference Demand, STR followup, expstr): one row an enrolment with instruments, what they paid
-- (feepaid), the tax difference they still owe at today's rate (taxdue, taxdiff), what was
-- collected of it as "Tax Difference" (taxpaid) and what is left (difference).
DROP TABLE IF EXISTS strdt1;
CREATE OR REPLACE VIEW strdt1 AS
SELECT e.eno AS enrollmentno, r.candidatename AS sname, e.cstudy AS studycentre, e.batchcode,
       t.feepaid, t.taxpaid, t.taxdue, GREATEST(0, t.taxdue - t.taxpaid) AS difference
FROM (SELECT p.eno,
             SUM(IF(IFNULL(p.category, '') <> 'Tax Difference', p.amount, 0)) AS feepaid,
             SUM(IF(p.category = 'Tax Difference', p.amount, 0)) AS taxpaid,
             SUM(IF(IFNULL(p.category, '') <> 'Tax Difference' AND p.instax IS NOT NULL AND p.instax < 100,
                    taxdiff(p.amount, p.instax), 0)) AS taxdue
      FROM payments p WHERE IFNULL(p.status, '') NOT IN ('Bounced', 'Cancelled', 'Replaced') GROUP BY p.eno) t
JOIN enrollment e ON e.eno = t.eno
LEFT JOIN registration r ON r.regno = e.regno;

-- deposit slips (header from sp_savefdepositslip1 / sp_savefdepositslipM, instruments per slip)
CREATE TABLE IF NOT EXISTS depositslip (sno BIGINT AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE depositslip ADD COLUMN IF NOT EXISTS slipno VARCHAR(20), ADD COLUMN IF NOT EXISTS centre VARCHAR(10),
  ADD COLUMN IF NOT EXISTS depositdate DATE, ADD COLUMN IF NOT EXISTS createdby VARCHAR(100);
CREATE TABLE IF NOT EXISTS depositslipins (sno BIGINT);
ALTER TABLE depositslipins ADD COLUMN IF NOT EXISTS insid VARCHAR(250), ADD COLUMN IF NOT EXISTS eno VARCHAR(250),
  ADD COLUMN IF NOT EXISTS name VARCHAR(250), ADD COLUMN IF NOT EXISTS mode VARCHAR(10),
  ADD COLUMN IF NOT EXISTS insno VARCHAR(20), ADD COLUMN IF NOT EXISTS insdate DATE,
  ADD COLUMN IF NOT EXISTS bank VARCHAR(250), ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2),
  ADD COLUMN IF NOT EXISTS cat VARCHAR(50), ADD COLUMN IF NOT EXISTS accname VARCHAR(50);

-- collections: registrations and payments
CREATE TABLE IF NOT EXISTS registration (regno VARCHAR(25) NOT NULL PRIMARY KEY);
ALTER TABLE registration ADD COLUMN IF NOT EXISTS candidatename VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS regcentre VARCHAR(10) NULL, ADD COLUMN IF NOT EXISTS regdate DATETIME NULL,
  ADD COLUMN IF NOT EXISTS testname VARCHAR(190) NULL, ADD COLUMN IF NOT EXISTS paymode VARCHAR(20) NULL,
  ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2) NULL;
CREATE TABLE IF NOT EXISTS payments (insid VARCHAR(250));
ALTER TABLE payments ADD COLUMN IF NOT EXISTS eno VARCHAR(25), ADD COLUMN IF NOT EXISTS centre VARCHAR(10),
  ADD COLUMN IF NOT EXISTS paydate DATE, ADD COLUMN IF NOT EXISTS mode VARCHAR(20),
  ADD COLUMN IF NOT EXISTS insno VARCHAR(50), ADD COLUMN IF NOT EXISTS bank VARCHAR(250),
  ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2), ADD COLUMN IF NOT EXISTS receiptno VARCHAR(50);

CREATE TABLE IF NOT EXISTS transfers (eno VARCHAR(25));
ALTER TABLE transfers ADD COLUMN IF NOT EXISTS sname VARCHAR(100), ADD COLUMN IF NOT EXISTS tdate DATE,
  ADD COLUMN IF NOT EXISTS fromcentre VARCHAR(10), ADD COLUMN IF NOT EXISTS tocentre VARCHAR(10),
  ADD COLUMN IF NOT EXISTS frombatch VARCHAR(50), ADD COLUMN IF NOT EXISTS tobatch VARCHAR(50),
  ADD COLUMN IF NOT EXISTS transferfee DECIMAL(12,2), ADD COLUMN IF NOT EXISTS tax DECIMAL(12,2);

CREATE TABLE IF NOT EXISTS replacements (enrollmentno VARCHAR(25));
ALTER TABLE replacements ADD COLUMN IF NOT EXISTS sname VARCHAR(100), ADD COLUMN IF NOT EXISTS rdate DATE,
  ADD COLUMN IF NOT EXISTS oldinsno VARCHAR(500), ADD COLUMN IF NOT EXISTS newinsno VARCHAR(50),
  ADD COLUMN IF NOT EXISTS newmode VARCHAR(20), ADD COLUMN IF NOT EXISTS bank VARCHAR(250),
  ADD COLUMN IF NOT EXISTS amount DECIMAL(12,2), ADD COLUMN IF NOT EXISTS receiptno VARCHAR(50);

-- test seating (filled by the seating plan; main door, room door, seat labels, control and attendance sheets)
CREATE TABLE IF NOT EXISTS testseating (regno VARCHAR(25));
ALTER TABLE testseating ADD COLUMN IF NOT EXISTS sname VARCHAR(100), ADD COLUMN IF NOT EXISTS testdate DATE,
  ADD COLUMN IF NOT EXISTS testcentre VARCHAR(10), ADD COLUMN IF NOT EXISTS testname VARCHAR(100),
  ADD COLUMN IF NOT EXISTS mode VARCHAR(20), ADD COLUMN IF NOT EXISTS room VARCHAR(20),
  ADD COLUMN IF NOT EXISTS seatno INT;

DELIMITER $$

DROP PROCEDURE IF EXISTS rpt_depositslip $$
CREATE PROCEDURE rpt_depositslip(IN slno VARCHAR(20), IN centre VARCHAR(10))
BEGIN
  SELECT d.slipno, d.centre, d.depositdate, i.insid, i.eno, i.name, i.mode, i.insno, i.insdate, i.bank, i.amount
  FROM depositslip d JOIN depositslipins i ON i.sno = d.sno
  WHERE d.slipno = slno AND d.centre = centre ORDER BY i.insid;
END $$

DROP PROCEDURE IF EXISTS rpt_depositslipm $$
CREATE PROCEDURE rpt_depositslipm(IN slno VARCHAR(20), IN centre VARCHAR(10))
BEGIN
  SELECT d.slipno, d.centre, d.depositdate, i.accname, i.cat, i.eno, i.name, i.mode, i.insno, i.insdate, i.bank, i.amount,
         SUM(i.amount) OVER () AS slipamount
  FROM depositslip d JOIN depositslipins i ON i.sno = d.sno
  WHERE d.slipno = slno AND d.centre = centre ORDER BY i.insid;
END $$

DROP PROCEDURE IF EXISTS rpt_demandnotebatch $$
CREATE PROCEDURE rpt_demandnotebatch(IN studycentre VARCHAR(10), IN Batchcode VARCHAR(50))
BEGIN
  SELECT e.enrollmentno, e.sname, e.course, e.batchcode, e.totalfee, e.paid, e.due, e.duedate
  FROM enosearch e WHERE e.studycentre = studycentre AND e.batchcode = Batchcode AND e.due > 0
  ORDER BY e.enrollmentno;
END $$

-- MIS > Finance > OTAT drill-down: the registrations counted in the figure (regcollectionbycentre's modes), of one centre
-- or of all (rc NULL).
DROP PROCEDURE IF EXISTS regcollectionrows $$
CREATE PROCEDURE regcollectionrows(IN startdate DATE, IN enddate DATE, IN modes VARCHAR(100), IN rc VARCHAR(10))
BEGIN
  SELECT DATE(r.regdate) AS regdate, r.regcentre AS centre, r.regno, r.candidatename, r.paymode, r.amount FROM registration r
  WHERE FIND_IN_SET(r.paymode, modes) > 0 AND DATE(r.regdate) BETWEEN startdate AND enddate AND (rc IS NULL OR r.regcentre = rc)
  ORDER BY r.regdate, r.regcentre, r.regno;
END $$

DROP PROCEDURE IF EXISTS rpt_neftdaily $$
CREATE PROCEDURE rpt_neftdaily(IN startdate DATE, IN enddate DATE)
BEGIN
  CALL regcollectionrows(startdate, enddate, 'NEFT', NULL);
END $$

DROP PROCEDURE IF EXISTS rpt_carddaily $$
CREATE PROCEDURE rpt_carddaily(IN startdate DATE, IN enddate DATE)
BEGIN
  CALL regcollectionrows(startdate, enddate, 'Card,CARD,Paytm,UPI', NULL);
END $$

DROP PROCEDURE IF EXISTS rpt_cashdaily $$
CREATE PROCEDURE rpt_cashdaily(IN startdate DATE, IN enddate DATE, IN rc VARCHAR(10))
BEGIN
  CALL regcollectionrows(startdate, enddate, 'Cash', rc);
END $$

DROP PROCEDURE IF EXISTS rpt_regcollection $$
CREATE PROCEDURE rpt_regcollection(IN startdate DATE, IN enddate DATE, IN centre VARCHAR(10))
BEGIN
  SELECT r.regdate, r.regno, r.candidatename, r.testname, r.paymode, r.amount FROM registration r
  WHERE r.regcentre = centre AND DATE(r.regdate) BETWEEN startdate AND enddate ORDER BY r.regdate, r.regno;
END $$

DROP PROCEDURE IF EXISTS rpt_transferbill $$
CREATE PROCEDURE rpt_transferbill(IN eno VARCHAR(25))
BEGIN
  SELECT t.eno, t.sname, t.tdate, t.fromcentre, t.frombatch, t.tocentre, t.tobatch, t.transferfee, t.tax,
         t.transferfee + t.tax AS total
  FROM transfers t WHERE t.eno = eno ORDER BY t.tdate;
END $$

DROP PROCEDURE IF EXISTS rpt_replacereceipt $$
CREATE PROCEDURE rpt_replacereceipt(IN enrollmentno VARCHAR(25))
BEGIN
  SELECT r.enrollmentno, r.sname, r.rdate, r.oldinsno, r.newinsno, r.newmode, r.bank, r.amount, r.receiptno
  FROM replacements r WHERE r.enrollmentno = enrollmentno ORDER BY r.rdate;
END $$

-- The test sheets: the seating of test TestName on testdate at testcentre; Mode Fresh (not enrolled),
-- Enrolled, or All (seatmodeok). Online candidates: registered with an online payment.
DROP PROCEDURE IF EXISTS rpt_maindoor_consolidated $$
CREATE PROCEDURE rpt_maindoor_consolidated(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT s.room, COUNT(*) AS candidates, MIN(s.regno) AS fromregno, MAX(s.regno) AS toregno FROM testseating s
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND seatmodeok(s.regno, Mode)
  GROUP BY s.room ORDER BY s.room;
END $$

DROP PROCEDURE IF EXISTS rpt_maindoor_sheets $$
CREATE PROCEDURE rpt_maindoor_sheets(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT s.sname, s.regno, s.room, s.seatno FROM testseating s
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND seatmodeok(s.regno, Mode)
  ORDER BY s.sname;
END $$

DROP PROCEDURE IF EXISTS rpt_roomdoor_sheets $$
CREATE PROCEDURE rpt_roomdoor_sheets(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT s.room, s.seatno, s.regno, s.sname FROM testseating s
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND seatmodeok(s.regno, Mode)
  ORDER BY s.room, s.seatno;
END $$

DROP PROCEDURE IF EXISTS rpt_seat_labels $$
CREATE PROCEDURE rpt_seat_labels(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT s.room, s.seatno, s.regno, s.sname, s.testname, s.testdate FROM testseating s
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND seatmodeok(s.regno, Mode)
  ORDER BY s.room, s.seatno;
END $$

DROP PROCEDURE IF EXISTS rpt_control_sheet $$
CREATE PROCEDURE rpt_control_sheet(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT s.room, COUNT(*) AS candidates, SUM(seatmodeok(s.regno, 'Fresh')) AS fresh, SUM(seatmodeok(s.regno, 'Enrolled')) AS enrolled,
         SUM(r.paymode IN ('Card', 'Paytm', 'UPI', 'NEFT', 'Online')) AS online
  FROM testseating s LEFT JOIN registration r ON r.regno = s.regno
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND seatmodeok(s.regno, Mode)
  GROUP BY s.room ORDER BY s.room;
END $$

DROP PROCEDURE IF EXISTS rpt_attendance_s1 $$
CREATE PROCEDURE rpt_attendance_s1(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT 1 AS session, s.room, s.seatno, s.regno, s.sname, '' AS signature FROM testseating s
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND seatmodeok(s.regno, Mode)
  ORDER BY s.room, s.seatno;
END $$

DROP PROCEDURE IF EXISTS rpt_attendance_s2 $$
CREATE PROCEDURE rpt_attendance_s2(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT 2 AS session, s.room, s.seatno, s.regno, s.sname, '' AS signature FROM testseating s
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND seatmodeok(s.regno, Mode)
  ORDER BY s.room, s.seatno;
END $$

DROP PROCEDURE IF EXISTS rpt_online_candidates $$
CREATE PROCEDURE rpt_online_candidates(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT s.regno, s.sname, s.room, s.seatno, r.paymode FROM testseating s JOIN registration r ON r.regno = s.regno
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND seatmodeok(s.regno, Mode)
    AND r.paymode IN ('Card', 'Paytm', 'UPI', 'NEFT', 'Online')
  ORDER BY s.regno;
END $$

DELIMITER ;
