-- Database `sovereign`: the procedures that Home's own menu items call (General, Registration, Enrollment, NEFT
-- and Admin items that run a look-up or a small job themselves rather than opening a screen), written from
-- their callers in Home*.vb. Tables are shared with the other files: only the columns used here.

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
CREATE TABLE IF NOT EXISTS strdt1 (enrollmentno VARCHAR(25) NULL);
ALTER TABLE strdt1 ADD COLUMN IF NOT EXISTS studycentre VARCHAR(20) NULL, ADD COLUMN IF NOT EXISTS difference DECIMAL(12,2) NULL;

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
  WHERE fa_incentres(IFNULL(centres, ''), e.cstudy) AND IFNULL(e.status, '') <> 'Cancelled'
  GROUP BY e.cstudy, e.cprogram ORDER BY e.cstudy, e.cprogram;
END $$

-- Enrollment > Batch Details > Strength: active students per batch of the user's centres
DROP PROCEDURE IF EXISTS sp_getbatchstrength $$
CREATE PROCEDURE sp_getbatchstrength(IN centres VARCHAR(200))
BEGIN
  SELECT e.cstudy AS Centre, e.cprogram AS Program, e.batchcode AS Batch, COUNT(*) AS Strength FROM enrollment e
  WHERE fa_incentres(IFNULL(centres, ''), e.cstudy) AND IFNULL(e.status, '') = 'Active'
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
  SELECT s.* FROM strdt1 s WHERE IFNULL(s.difference, 0) > 0 AND fa_incentres(IFNULL(centre, ''), s.studycentre)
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
