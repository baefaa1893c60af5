-- Tables and procedures of the screens reached from Home's menus that issue 7 (part A) adds:
-- transfer forward/approval, exports (full details, transfers, school details), NEFT followups,
-- new admin batches, coupons, fee plan / result / scholarship uploads, communications, A/c to Eno.
-- Each procedure is written from its caller: the parameters it passes and the columns it reads.
-- registration, enrollment, schools, AdminBatches, feeplandetails, SMSDeliveryStatus: sovereign_g4.sql;
-- TestResultsNew: sovereign_reports.sql.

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
DROP FUNCTION IF EXISTS fa_incentres $$
CREATE FUNCTION fa_incentres(centres VARCHAR(500), c VARCHAR(50)) RETURNS INT DETERMINISTIC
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
    WHERE DATE(r.regdate) BETWEEN date1 AND date2 AND fa_incentres(centres, r.regcentre)
    ORDER BY r.regcentre, r.regno;
END $$

DROP PROCEDURE IF EXISTS sp_getneftfollow $$
CREATE PROCEDURE sp_getneftfollow(IN date1 VARCHAR(10), IN date2 VARCHAR(10), IN centres VARCHAR(200))
BEGIN
    SELECT regno, sheetno, category, programcode, amount, validtill, accountno, prefmobile, prefmailid, centre
    FROM neftdetails WHERE received = 0 AND validtill BETWEEN date1 AND date2 AND fa_incentres(centres, centre)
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
    FROM transferrequest WHERE status = 'Raised' AND (fa_incentres(centres, scentre) OR fa_incentres(centres, dcentre))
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
    FROM transferrequest WHERE status = 'Forwarded' AND (fa_incentres(centres, scentre) OR fa_incentres(centres, dcentre))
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
    WHERE fa_incentres(centres, CentreCode) ORDER BY CentreCode, ProgramCode, Years, BatchName;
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
