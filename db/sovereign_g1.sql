-- Database `sovereign` (MariaDB), group 1: enrolment home (enrscr1), approvals (enrapp, enrapp1, App_exception,
-- App_exception1), the enrolment input screens (escreen1, escreen1A2, escreen4, escrren3, FGS_escreen1) and
-- eApplication. Each procedure is written from the screens that call it: parameter names are those the program
-- passes without '@', result columns those the screens read. Tables shared with other parts are created only if
-- missing, and the columns used here are added if another file created the table without them.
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

-- ---------------------------------------------------------------- tables shared with other parts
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
CREATE TABLE IF NOT EXISTS g4_counters (name VARCHAR(30) NOT NULL PRIMARY KEY, value BIGINT NOT NULL);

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

-- ---------------------------------------------------------------- tables of this part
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
-- Fee plan chosen for a registration before its fee sheet (escreen4 "Proceed").
CREATE TABLE IF NOT EXISTS feeplanregmap (regno VARCHAR(25) NOT NULL PRIMARY KEY, feeplancode VARCHAR(250) NULL,
    mappedon DATETIME NULL);
CREATE TABLE IF NOT EXISTS blacklist (eno VARCHAR(25) NOT NULL PRIMARY KEY, blacklistedby VARCHAR(50) NULL,
    blacklistedon DATETIME NULL);
-- Online e-applications (eApplication): the web user, programme, test centre and date, its schedule and a flag
-- ('RR' while a registration from it is half done); the test fee of a schedule.
CREATE TABLE IF NOT EXISTS eapplications (eappsno VARCHAR(20) NOT NULL PRIMARY KEY, username VARCHAR(100) NULL,
    programcode VARCHAR(20) NULL, testcentre VARCHAR(10) NULL, testdate DATE NULL, scheduleid BIGINT NULL,
    flag VARCHAR(10) NULL, regno VARCHAR(25) NULL);
CREATE TABLE IF NOT EXISTS testfees (scheduleid BIGINT NOT NULL, sflag VARCHAR(10) NOT NULL DEFAULT '',
    fee INT NOT NULL, PRIMARY KEY (scheduleid, sflag));
-- FGS schools, their classes and fee plans.
CREATE TABLE IF NOT EXISTS fgsfeeplans (schoolcode VARCHAR(20) NOT NULL, class VARCHAR(20) NOT NULL,
    feeplancode VARCHAR(250) NOT NULL, PRIMARY KEY (schoolcode, class, feeplancode));

-- ---------------------------------------------------------------- seed (what a first run of the screens needs)
INSERT IGNORE INTO programs (programcode, programname, class, years) VALUES ('P101', 'Foundation Class 9', '09', '2'),
    ('P201', 'Engineering Class 11', '11', '2');
INSERT IGNORE INTO pendingreasons (reason, sortorder) VALUES ('Registration details incorrect', 1),
    ('Test result not found', 2), ('Scholarship not updated', 3), ('Feeplan related issues', 4),
    ('Enrolment Schedule closed', 5);
INSERT IGNORE INTO feeplans (feeplancode, centre, program, feeplanname, validfrom, validto)
    VALUES ('HYP101FP1', 'HY', 'P101', 'Foundation Class 9 - two instalments', '2020-01-01', '2099-12-31');
INSERT IGNORE INTO feeplandetails (id, feeplancode, favour, category, insdate, mode, feehead, fee, stax, refundable)
    VALUES (9101, 'HYP101FP1', 'FL', 'Course Fee', '0', 'DD', 'CF', 40000, 18, 'No'),
           (9102, 'HYP101FP1', 'FL', 'Course Fee', '90', 'PDC', 'CF', 35000, 18, 'No');
INSERT INTO AdminBatches (CentreCode, ProgramCode, Years, BatchName, StartDate, EndDate, Capacity)
    SELECT 'HY', 'P101', y.y, CONCAT('HY-P101-', y.y, '-A'), NULL, NULL, '60'
    FROM (SELECT RIGHT(YEAR(CURDATE()) - 1, 2) AS y UNION SELECT RIGHT(YEAR(CURDATE()), 2) UNION SELECT RIGHT(YEAR(CURDATE()) + 1, 2)) y
    WHERE NOT EXISTS (SELECT 1 FROM AdminBatches a WHERE a.CentreCode = 'HY' AND a.ProgramCode = 'P101' AND a.Years = y.y);
INSERT IGNORE INTO eschedules (centre, programcode, say, lastdate)
    SELECT 'HY', 'P101', CAST(YEAR(CURDATE()) + n AS CHAR), '2099-12-31' FROM (SELECT -1 AS n UNION SELECT 0 UNION SELECT 1) x;
INSERT IGNORE INTO fgsfeeplans (schoolcode, class, feeplancode) VALUES ('FGS01', '09', 'FGS01-09-FP1'), ('FGS01', '10', 'FGS01-10-FP1');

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
    SET d = IFNULL(STR_TO_DATE(NULLIF(validon, ''), '%Y-%m-%d'), CURDATE());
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

-- Direct enrolment of a registered / enrolled student: the details by column name.
DROP PROCEDURE IF EXISTS sp_getregdetails $$
CREATE PROCEDURE sp_getregdetails(IN regno VARCHAR(25))
BEGIN
    SELECT r.candidatename, r.sid AS studid, r.fathername, r.sex, DATE_FORMAT(r.dateofbirth, '%d%m%Y') AS dateofbirth,
           r.currentclass AS class, r.candidatemobile, r.fathermobile, r.mothermobile, r.candidatemailid,
           r.fathermailid AS fathermail, r.mothermailid AS mothermail, r.address AS mailingaddress1,
           r.address2 AS mailingaddress2, r.city AS mailingcity, r.pin AS mailingpin
    FROM registration r WHERE r.regno = regno;
END $$

DROP PROCEDURE IF EXISTS sp_getenodetails $$
CREATE PROCEDURE sp_getenodetails(IN eno VARCHAR(25))
BEGIN
    SELECT r.regno, r.candidatename, IFNULL(e.sid, r.sid) AS studid, r.fathername, r.sex,
           DATE_FORMAT(r.dateofbirth, '%d%m%Y') AS dateofbirth, r.currentclass AS class, r.candidatemobile, r.fathermobile,
           r.mothermobile, r.candidatemailid, r.fathermailid AS fathermail, r.mothermailid AS mothermail,
           r.address AS mailingaddress1, r.address2 AS mailingaddress2, r.city AS mailingcity, r.pin AS mailingpin
    FROM enrollment e JOIN registration r ON r.regno = e.regno WHERE e.eno = eno;
END $$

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

DROP PROCEDURE IF EXISTS sp_checkexitplan $$
CREATE PROCEDURE sp_checkexitplan(IN fpcode VARCHAR(500))
BEGIN
    SELECT f.exitplan FROM feeplans f WHERE f.feeplancode = fpcode AND IFNULL(f.exitplan, '') <> '';
END $$

DROP PROCEDURE IF EXISTS sp_CheckFeePlanCodeRegNoMap $$
CREATE PROCEDURE sp_CheckFeePlanCodeRegNoMap(IN RegNo VARCHAR(500), IN FeeplanCode VARCHAR(500))
BEGIN
    INSERT INTO feeplanregmap (regno, feeplancode, mappedon) VALUES (RegNo, FeeplanCode, NOW())
    ON DUPLICATE KEY UPDATE feeplancode = VALUES(feeplancode), mappedon = NOW();
    SELECT 'OK' AS result;
END $$

DELIMITER ;
