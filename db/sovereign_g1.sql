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
-- Test schedules (sovereign_g4.sql / _g2.sql): the schedule id and test fee an e-application refers to.
CREATE TABLE IF NOT EXISTS schedules (programcode VARCHAR(25) NOT NULL, testcentrecode VARCHAR(100) NOT NULL,
    testdate DATE NOT NULL, PRIMARY KEY (programcode, testcentrecode, testdate));
ALTER TABLE schedules ADD COLUMN IF NOT EXISTS testname VARCHAR(190) NULL, ADD COLUMN IF NOT EXISTS testfee INT NULL;
ALTER TABLE schedules ADD COLUMN IF NOT EXISTS scheduleid BIGINT NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE registration ADD COLUMN IF NOT EXISTS formno VARCHAR(20) NULL;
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
INSERT INTO feeplandetails (feeplancode, favour, category, insdate, mode, feehead, fee, stax, refundable)
    SELECT 'HYP101FP1', 'FL', 'Course Fee', x.d, x.m, 'CF', x.fee, 18, 'No'
    FROM (SELECT '0' AS d, 'DD' AS m, 40000 AS fee UNION SELECT '90', 'PDC', 35000) x
    WHERE NOT EXISTS (SELECT 1 FROM feeplandetails f WHERE f.feeplancode = 'HYP101FP1' AND f.insdate = x.d);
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

-- sp_getregdetails / sp_getenodetails (escreen1 direct enrolment, RegNrl): sovereign_g2.sql.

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
CREATE PROCEDURE sp_CheckFeePlanCodeRegNoMap(IN RegNo VARCHAR(500), IN FeeplanCode VARCHAR(500))
BEGIN
    INSERT INTO feeplanregmap (regno, feeplancode, mappedon) VALUES (RegNo, FeeplanCode, NOW())
    ON DUPLICATE KEY UPDATE feeplancode = VALUES(feeplancode), mappedon = NOW();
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
            p.formcollectedon = IFNULL(STR_TO_DATE(formcollectedon, '%Y-%m-%d'), CURDATE())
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
-- 3 centre, 4 program, 5 academic year, 6 admin, 7 etm, 8 efm, 9 esm error flags ("1" = to correct), 10 fee plan.
DROP PROCEDURE IF EXISTS sp_currentpendingstatus $$
CREATE PROCEDURE sp_currentpendingstatus(IN regno VARCHAR(25))
BEGIN
    SELECT p.id, DATE_FORMAT(IFNULL(p.formcollectedon, p.createdon), '%d-%b-%Y') AS formdate, p.regno, p.centre, p.program,
           p.say, CAST(p.adminflag AS CHAR) AS admin, CAST(p.etmflag AS CHAR) AS etm, CAST(p.efmflag AS CHAR) AS efm,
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
DROP FUNCTION IF EXISTS g1_hasright $$
CREATE FUNCTION g1_hasright(rights VARCHAR(200), r VARCHAR(10)) RETURNS TINYINT DETERMINISTIC
BEGIN
    RETURN FIND_IN_SET(r, REPLACE(IFNULL(rights, ''), ' ', '')) > 0;
END $$

-- 1 when centre c is one of the user's centres ("*" = all).
DROP FUNCTION IF EXISTS g1_usercentre $$
CREATE FUNCTION g1_usercentre(userid VARCHAR(50), c VARCHAR(10)) RETURNS TINYINT READS SQL DATA
BEGIN
    DECLARE l VARCHAR(500);
    SELECT u.centres INTO l FROM users u WHERE u.userid = SUBSTRING_INDEX(userid, '-', 1);
    RETURN l = '*' OR FIND_IN_SET(c, REPLACE(IFNULL(l, ''), ' ', '')) > 0;
END $$

-- A date given as text: dd-MM-yyyy, yyyy-MM-dd, or a number of days from today (fee plan instalment dates).
DROP FUNCTION IF EXISTS g1_insdate $$
CREATE FUNCTION g1_insdate(d VARCHAR(50)) RETURNS DATE DETERMINISTIC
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
           DATE_FORMAT(f.raisedon, '%d-%m-%Y') AS Raised_on, DATE_FORMAT(f.formdate, '%d-%m-%Y') AS Form_collected_on,
           f.say AS Academic_year, f.status AS Status
    FROM feecalcrequest f LEFT JOIN registration r ON r.regno = f.regno
    WHERE g1_usercentre(userid, f.centre)
      AND ((f.status IN ('Waiting for L1 Approval', 'Waiting for L1 Finalise') AND g1_hasright(`right`, 'L1'))
        OR (f.status = 'Waiting for L2 Approval' AND g1_hasright(`right`, 'L2')))
    UNION ALL
    SELECT r.candidatename, p.regno, p.centre, p.program, IFNULL(p.feeplan, ''), p.raisedby,
           DATE_FORMAT(p.createdon, '%d-%m-%Y'), DATE_FORMAT(p.formcollectedon, '%d-%m-%Y'), p.say,
           CASE WHEN p.esmflag = 1 THEN 'Eschedule Error' WHEN p.etmflag = 1 THEN 'Result/Schol Error'
                WHEN p.efmflag = 1 THEN 'Feeplan Error' ELSE 'Registration Error' END
    FROM pendingenr p LEFT JOIN registration r ON r.regno = p.regno
    WHERE p.status = 'Active' AND p.adminflag + p.etmflag + p.efmflag + p.esmflag > 0 AND g1_usercentre(userid, p.centre)
      AND (g1_hasright(`right`, 'L1') OR g1_hasright(`right`, 'L2'));
END $$

-- The approval request summary: how many of each status wait for the approver.
DROP PROCEDURE IF EXISTS sp_getpendingenrs1 $$
CREATE PROCEDURE sp_getpendingenrs1(IN userid VARCHAR(25), IN `right` VARCHAR(25))
BEGIN
    SELECT f.status AS Status, COUNT(*) AS Requests FROM feecalcrequest f
    WHERE g1_usercentre(userid, f.centre)
      AND ((f.status IN ('Waiting for L1 Approval', 'Waiting for L1 Finalise') AND g1_hasright(`right`, 'L1'))
        OR (f.status = 'Waiting for L2 Approval' AND g1_hasright(`right`, 'L2')))
    GROUP BY f.status ORDER BY f.status;
END $$

-- "Correct Error": the pending form's error is cleared (no row = done; a row tells why not).
DROP PROCEDURE IF EXISTS g1_clearflag $$
CREATE PROCEDURE g1_clearflag(IN regno VARCHAR(25), IN flag VARCHAR(10))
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
    CALL g1_clearflag(regno, 'esm');
END $$

DROP PROCEDURE IF EXISTS sp_clearetm $$
CREATE PROCEDURE sp_clearetm(IN regno VARCHAR(25))
BEGIN
    CALL g1_clearflag(regno, 'etm');
END $$

DROP PROCEDURE IF EXISTS sp_clearefm $$
CREATE PROCEDURE sp_clearefm(IN regno VARCHAR(25))
BEGIN
    CALL g1_clearflag(regno, 'efm');
END $$

-- Can the sheet go on: NO1 while the student's web profile is incomplete, NO2 while the TAB opted is unpaid, else OK.
DROP FUNCTION IF EXISTS g1_readiness $$
CREATE FUNCTION g1_readiness(regno VARCHAR(25)) RETURNS VARCHAR(5) READS SQL DATA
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
        SELECT g1_readiness(regno) AS result;
    END IF;
END $$

-- L1 finalise: OK when the sheet is approved and the student is ready (NO1 / NO2 otherwise).
DROP PROCEDURE IF EXISTS sp_finalisecheck1 $$
CREATE PROCEDURE sp_finalisecheck1(IN regno VARCHAR(25))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM feecalcrequest f WHERE f.regno = regno AND f.status = 'Waiting for L1 Finalise') THEN
        SELECT 'Not approved' AS result;
    ELSE
        SELECT g1_readiness(regno) AS result;
    END IF;
END $$

-- The enrolment number (centre, academic year, serial: 13 characters) for the approved sheet; the enrolment is
-- made and the sheet's dues (kept under the registration number in dues or duesm, else the fee plan's instalments)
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
                          LPAD(g4_next('eno'), 9, '0')) INTO e FROM feecalcrequest f WHERE f.slno = t;
            INSERT INTO enrollment (eno, regno, sid, cstudy, cprogram, batchcode, feeplancode, enrdate, billdate, status, enrby, say)
            SELECT e, f.regno, r.sid, f.centre, f.program, f.batch, f.feeplan, NOW(), NOW(), 'Active', f.raisedby, f.say
            FROM feecalcrequest f LEFT JOIN registration r ON r.regno = f.regno WHERE f.slno = t;
            UPDATE dues d SET d.eno = e WHERE d.eno = regno;
            IF NOT EXISTS (SELECT 1 FROM dues d WHERE d.eno = e) THEN
                INSERT INTO dues (eno, amount, strate, duedate, mode, feecategory, favour, clubid, splitid, status, createdon)
                SELECT e, m.amt, m.st, g1_insdate(m.dt), m.mode, m.feecat, m.fav, m.clubid, m.splitid, 'Due', NOW()
                FROM duesm m WHERE m.eno = regno;
            END IF;
            IF NOT EXISTS (SELECT 1 FROM dues d WHERE d.eno = e) THEN
                INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, refundable, status, createdon)
                SELECT e, x.feehead, x.fee, x.stax, g1_insdate(x.insdate), x.mode, x.category, x.favour, x.refundable, 'Due', NOW()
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
        SET r = CONCAT('RT', LPAD(g4_next('receipt'), 8, '0'));
        UPDATE paymentsn p SET p.receiptno = r WHERE p.eno = regno AND IFNULL(p.receiptno, '') = '';
    END IF;
    SELECT p.eno, 'Error: no receipt id' AS descr FROM paymentsn p WHERE p.eno = regno AND IFNULL(p.receiptno, '') = '';
END $$

-- The sheet's instruments become the enrolment's payments.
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
    UPDATE pendingenr p SET p.status = 'Closed', p.closedon = NOW() WHERE p.regno = regno AND p.status <> 'Closed';
    SELECT 'OK' AS result;
END $$

-- sp_getonlinefeecalc1 (enrapp1 Online Sheet, approvalscreen): sovereign_g3.sql.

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
DROP PROCEDURE IF EXISTS g1_finalisetransfer $$
CREATE PROCEDURE g1_finalisetransfer(IN eno VARCHAR(25), IN what VARCHAR(10))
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
    CALL g1_finalisetransfer(eno, 'centre');
END $$

DROP PROCEDURE IF EXISTS sp_finaliseprog $$
CREATE PROCEDURE sp_finaliseprog(IN eno VARCHAR(25))
BEGIN
    CALL g1_finalisetransfer(eno, 'prog');
END $$

DROP PROCEDURE IF EXISTS sp_finalisebatch $$
CREATE PROCEDURE sp_finalisebatch(IN eno VARCHAR(25))
BEGIN
    CALL g1_finalisetransfer(eno, 'batch');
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

-- The tax difference still to be paid: the enrolment's instruments taxed below today's rate.
DROP PROCEDURE IF EXISTS spn_strdetail2 $$
CREATE PROCEDURE spn_strdetail2(IN eno VARCHAR(25))
BEGIN
    DECLARE r DECIMAL(10,2);
    SELECT CAST(s.value AS DECIMAL(10,2)) INTO r FROM settings s WHERE s.name = 'strate';
    SELECT IFNULL(SUM(ROUND(p.amount * (r - p.instax) / (100 + p.instax), 0)), 0) AS taxdue
    FROM payments p
    WHERE p.eno = eno AND p.instax IS NOT NULL AND p.instax < r AND IFNULL(p.status, '') <> 'Bounced';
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
    WITH d AS (SELECT du.*, COALESCE(cp.companycode, ce.companycode) AS cn FROM dues du
               LEFT JOIN companies cp ON cp.companycode = du.favour
               LEFT JOIN enrollment e ON e.eno = du.eno LEFT JOIN centres ce ON ce.centre = e.cstudy
               WHERE du.eno = eno AND IFNULL(du.status, '') <> 'Cancelled')
    SELECT CONCAT(IFNULL(NULLIF(d.feecategory, ''), d.feehead), IFNULL(CONCAT(' (due ', DATE_FORMAT(d.duedate, '%d-%m-%Y'), ')'), '')) AS particulars,
           FORMAT(d.amount, 2) AS amount, d.cn, CONCAT('1', IFNULL(DATE_FORMAT(d.duedate, '%Y%m%d'), ''), IFNULL(d.feehead, '')) AS feehead1
    FROM d
    UNION ALL SELECT 'Total', FORMAT(SUM(d.amount), 2), d.cn, '2' FROM d GROUP BY d.cn
    UNION ALL SELECT CONCAT('GST @ ', FORMAT(MAX(IFNULL(d.strate, 0)), 2), '%'), FORMAT(SUM(d.amount * IFNULL(d.strate, 0) / 100), 2), d.cn, '3' FROM d GROUP BY d.cn
    UNION ALL SELECT 'Grand Total', FORMAT(SUM(d.amount * (1 + IFNULL(d.strate, 0) / 100)), 2), d.cn, '4' FROM d GROUP BY d.cn;
END $$

-- Zaldedor (company MP) pages: the enrolment's payments and dues in favour of MP, as the SOLRENOR report's.
DROP PROCEDURE IF EXISTS sp_getpayreport_Zaldedor $$
CREATE PROCEDURE sp_getpayreport_Zaldedor(IN eno VARCHAR(25))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM payments p WHERE p.eno = eno AND p.favour = 'MP') THEN
        SELECT '100' AS `S.No`, '' AS Mode, '' AS Dated, '' AS `DD/Chq. No`, '' AS Bank, '' AS Amount, '' AS Ref, 'MP' AS cn;
    ELSE
        SELECT x.sno AS `S.No`, x.mode AS Mode, x.dated AS Dated, x.insno AS `DD/Chq. No`, x.bank AS Bank, x.amount AS Amount,
               x.ref AS Ref, 'MP' AS cn
        FROM (SELECT CAST(ROW_NUMBER() OVER (ORDER BY p.dated, p.insno) AS CHAR) AS sno, p.mode, DATE_FORMAT(p.dated, '%d-%m-%Y') AS dated,
                     p.insno, p.bank, FORMAT(p.amount, 2) AS amount, IFNULL(p.receiptno, '') AS ref, 0 AS k, p.dated AS d
              FROM payments p WHERE p.eno = eno AND p.favour = 'MP'
              UNION ALL SELECT '', '', '', '', 'Total', FORMAT(SUM(p.amount), 2), '', 1, NULL FROM payments p WHERE p.eno = eno AND p.favour = 'MP') x
        ORDER BY x.k, x.d, x.sno;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_getduesreport1_Zaldedor_Lockdown $$
CREATE PROCEDURE sp_getduesreport1_Zaldedor_Lockdown(IN eno VARCHAR(25))
BEGIN
    WITH d AS (SELECT * FROM dues x WHERE x.eno = eno AND x.favour = 'MP' AND IFNULL(x.status, '') <> 'Cancelled')
    SELECT CONCAT(IFNULL(NULLIF(d.feecategory, ''), d.feehead), IFNULL(CONCAT(' (due ', DATE_FORMAT(d.duedate, '%d-%m-%Y'), ')'), '')) AS particulars,
           FORMAT(d.amount, 2) AS amount, 'MP' AS cn, CONCAT('1', IFNULL(DATE_FORMAT(d.duedate, '%Y%m%d'), ''), IFNULL(d.feehead, '')) AS feehead1
    FROM d
    UNION ALL SELECT 'Total', FORMAT(SUM(d.amount), 2), 'MP', '2' FROM d HAVING COUNT(*) > 0
    UNION ALL SELECT CONCAT('GST @ ', FORMAT(MAX(IFNULL(d.strate, 0)), 2), '%'), FORMAT(SUM(d.amount * IFNULL(d.strate, 0) / 100), 2), 'MP', '3' FROM d HAVING COUNT(*) > 0
    UNION ALL SELECT 'Grand Total', FORMAT(SUM(d.amount * (1 + IFNULL(d.strate, 0) / 100)), 2), 'MP', '4' FROM d HAVING COUNT(*) > 0;
END $$

-- Transfer report: the date of the enrolment's latest finalised (else approved) transfer, yyyy-MM-dd.
DROP PROCEDURE IF EXISTS sp_gettransdate $$
CREATE PROCEDURE sp_gettransdate(IN eno VARCHAR(25))
BEGIN
    SELECT DATE_FORMAT(IFNULL(t.aon, t.ron), '%Y-%m-%d') AS transdate FROM transferrequest t
    WHERE t.eno = eno AND t.status = 'Approved' ORDER BY t.finalised DESC, t.slno DESC LIMIT 1;
END $$

-- Payments before / from the transfer date (S.No, Mode, Dated, DD/Chq. No, Bank, Amount, Ref, cn).
DROP PROCEDURE IF EXISTS g1_payreport $$
CREATE PROCEDURE g1_payreport(IN eno VARCHAR(25), IN d1 DATE, IN d2 DATE)
BEGIN
    WITH q AS (SELECT p.*, COALESCE(cp.companycode, ce.companycode) AS cn FROM payments p
               LEFT JOIN companies cp ON cp.companycode = p.favour
               LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN centres ce ON ce.centre = e.cstudy
               WHERE p.eno = eno AND IFNULL(p.paydate, p.dated) >= d1 AND IFNULL(p.paydate, p.dated) < d2)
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
    CALL g1_payreport(eno, '1900-01-01', IFNULL(STR_TO_DATE(NULLIF(`date`, ''), '%Y-%m-%d'), '2999-12-31'));
END $$

DROP PROCEDURE IF EXISTS sp_getpayreport3 $$
CREATE PROCEDURE sp_getpayreport3(IN eno VARCHAR(25), IN `date` VARCHAR(10))
BEGIN
    CALL g1_payreport(eno, IFNULL(STR_TO_DATE(NULLIF(`date`, ''), '%Y-%m-%d'), '1900-01-01'), '2999-12-31');
END $$

-- Dues paid or made before the transfer (particulars, amount).
DROP PROCEDURE IF EXISTS sp_getduesold $$
CREATE PROCEDURE sp_getduesold(IN eno VARCHAR(25))
BEGIN
    DECLARE td DATETIME;
    SELECT IFNULL(t.aon, t.ron) INTO td FROM transferrequest t WHERE t.eno = eno AND t.status = 'Approved' ORDER BY t.slno DESC LIMIT 1;
    SELECT CONCAT(IFNULL(NULLIF(d.feecategory, ''), d.feehead), IFNULL(CONCAT(' (due ', DATE_FORMAT(d.duedate, '%d-%m-%Y'), ')'), '')) AS particulars,
           FORMAT(d.amount, 2) AS amount
    FROM dues d WHERE d.eno = eno AND (d.status = 'Paid' OR td IS NULL OR IFNULL(d.createdon, '1900-01-01') < td)
    ORDER BY d.duedate;
END $$

-- Dues after the transfer, per company, as sp_getduesreport1.
DROP PROCEDURE IF EXISTS sp_getduesreport3 $$
CREATE PROCEDURE sp_getduesreport3(IN eno VARCHAR(25))
BEGIN
    DECLARE td DATETIME;
    SELECT IFNULL(t.aon, t.ron) INTO td FROM transferrequest t WHERE t.eno = eno AND t.status = 'Approved' ORDER BY t.slno DESC LIMIT 1;
    WITH d AS (SELECT du.*, COALESCE(cp.companycode, ce.companycode) AS cn FROM dues du
               LEFT JOIN companies cp ON cp.companycode = du.favour
               LEFT JOIN enrollment e ON e.eno = du.eno LEFT JOIN centres ce ON ce.centre = e.cstudy
               WHERE du.eno = eno AND IFNULL(du.status, '') NOT IN ('Paid', 'Cancelled') AND (td IS NULL OR IFNULL(du.createdon, td) >= td))
    SELECT CONCAT(IFNULL(NULLIF(d.feecategory, ''), d.feehead), IFNULL(CONCAT(' (due ', DATE_FORMAT(d.duedate, '%d-%m-%Y'), ')'), '')) AS particulars,
           FORMAT(d.amount, 2) AS amount, d.cn, CONCAT('1', IFNULL(DATE_FORMAT(d.duedate, '%Y%m%d'), ''), IFNULL(d.feehead, '')) AS feehead1
    FROM d
    UNION ALL SELECT 'Total', FORMAT(SUM(d.amount), 2), d.cn, '2' FROM d GROUP BY d.cn
    UNION ALL SELECT CONCAT('GST @ ', FORMAT(MAX(IFNULL(d.strate, 0)), 2), '%'), FORMAT(SUM(d.amount * IFNULL(d.strate, 0) / 100), 2), d.cn, '3' FROM d GROUP BY d.cn
    UNION ALL SELECT 'Grand Total', FORMAT(SUM(d.amount * (1 + IFNULL(d.strate, 0) / 100)), 2), d.cn, '4' FROM d GROUP BY d.cn;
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

-- enrscr1 Status of / Details of Cancel Dues: the latest cancellation request of the enrolment (sovereign_g3.sql's
-- cancelduesreq), as "Pending" or "Approved" text.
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

-- sp_getbanks (eApplication bank list): sovereign_g2.sql.

-- The registration made from an e-application: its test and fee, as a counter registration (sp_insertpart1 of
-- sovereign_g2.sql); col 0 its status ("Error..." on failure).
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
    DECLARE t BIGINT;
    SELECT m.feeplancode INTO fp FROM feeplanregmap m WHERE m.regno = RegNo;
    IF fp IS NULL THEN
        SELECT CONCAT('Error: no fee plan chosen for ', IFNULL(RegNo, '')) AS result;
    ELSE
        DELETE FROM feecalct WHERE feecalct.regno = RegNo AND feecalct.eno IS NULL;
        IF EXISTS (SELECT 1 FROM duesm m WHERE m.eno = RegNo) THEN
            INSERT INTO feecalct (regno, sname, course, installment, feehead, amount, tax, total, duedate, status)
            SELECT RegNo, r.candidatename, f.program, ROW_NUMBER() OVER (ORDER BY g1_insdate(m.dt), m.id), m.feecat, m.amt,
                   ROUND(m.amt * IFNULL(m.st, 0) / 100, 2), ROUND(m.amt * (1 + IFNULL(m.st, 0) / 100), 2), g1_insdate(m.dt),
                   'Waiting for L1 Approval'
            FROM duesm m JOIN feeplans f ON f.feeplancode = fp LEFT JOIN registration r ON r.regno = RegNo WHERE m.eno = RegNo;
        ELSE
            INSERT INTO feecalct (regno, sname, course, installment, feehead, amount, tax, total, duedate, status)
            SELECT RegNo, r.candidatename, f.program, ROW_NUMBER() OVER (ORDER BY g1_insdate(x.insdate), x.id),
                   CONCAT_WS(' - ', x.feehead, x.category), x.fee, ROUND(x.fee * IFNULL(x.stax, 0) / 100, 2),
                   ROUND(x.fee * (1 + IFNULL(x.stax, 0) / 100), 2), g1_insdate(x.insdate), 'Waiting for L1 Approval'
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
        SET q.status = 'Waiting for L1 Approval', q.centre = f.centre, q.program = f.program, q.feeplan = fp,
            q.say = COALESCE((SELECT p.say FROM pendingenr p WHERE p.regno = RegNo ORDER BY p.id DESC LIMIT 1),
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
