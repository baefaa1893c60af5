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

CREATE TABLE IF NOT EXISTS enosearch (enrollmentno VARCHAR(25));
ALTER TABLE enosearch ADD COLUMN IF NOT EXISTS regno VARCHAR(25), ADD COLUMN IF NOT EXISTS sname VARCHAR(100),
  ADD COLUMN IF NOT EXISTS studycentre VARCHAR(10), ADD COLUMN IF NOT EXISTS batchcode VARCHAR(50),
  ADD COLUMN IF NOT EXISTS course VARCHAR(100), ADD COLUMN IF NOT EXISTS totalfee DECIMAL(12,2),
  ADD COLUMN IF NOT EXISTS paid DECIMAL(12,2), ADD COLUMN IF NOT EXISTS due DECIMAL(12,2),
  ADD COLUMN IF NOT EXISTS duedate DATE, ADD COLUMN IF NOT EXISTS status VARCHAR(50),
  ADD COLUMN IF NOT EXISTS canceldate DATE, ADD COLUMN IF NOT EXISTS cancelamount DECIMAL(12,2);

CREATE TABLE IF NOT EXISTS strdt1 (enrollmentno VARCHAR(25));
ALTER TABLE strdt1 ADD COLUMN IF NOT EXISTS sname VARCHAR(100), ADD COLUMN IF NOT EXISTS studycentre VARCHAR(10),
  ADD COLUMN IF NOT EXISTS batchcode VARCHAR(50), ADD COLUMN IF NOT EXISTS feepaid DECIMAL(12,2),
  ADD COLUMN IF NOT EXISTS taxpaid DECIMAL(12,2), ADD COLUMN IF NOT EXISTS taxdue DECIMAL(12,2),
  ADD COLUMN IF NOT EXISTS difference DECIMAL(12,2);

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
  ADD COLUMN IF NOT EXISTS oldinsno VARCHAR(50), ADD COLUMN IF NOT EXISTS newinsno VARCHAR(50),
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

DROP PROCEDURE IF EXISTS rpt_neftdaily $$
CREATE PROCEDURE rpt_neftdaily(IN startdate DATE, IN enddate DATE)
BEGIN
  SELECT p.paydate, p.centre, p.eno, p.insno, p.bank, p.amount, p.receiptno FROM payments p
  WHERE p.mode = 'NEFT' AND p.paydate BETWEEN startdate AND enddate ORDER BY p.paydate, p.centre;
END $$

DROP PROCEDURE IF EXISTS rpt_carddaily $$
CREATE PROCEDURE rpt_carddaily(IN startdate DATE, IN enddate DATE)
BEGIN
  SELECT p.paydate, p.centre, p.eno, p.insno, p.amount, p.receiptno FROM payments p
  WHERE p.mode = 'CARD' AND p.paydate BETWEEN startdate AND enddate ORDER BY p.paydate, p.centre;
END $$

DROP PROCEDURE IF EXISTS rpt_cashdaily $$
CREATE PROCEDURE rpt_cashdaily(IN startdate DATE, IN enddate DATE, IN rc VARCHAR(10))
BEGIN
  SELECT p.paydate, p.centre, p.eno, p.amount, p.receiptno FROM payments p
  WHERE p.mode = 'CASH' AND p.paydate BETWEEN startdate AND enddate AND p.centre = rc ORDER BY p.paydate;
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
-- Enrolled, or All (g4_modeok, sovereign_g4.sql). Online candidates: registered with an online payment.
DROP PROCEDURE IF EXISTS rpt_maindoor_consolidated $$
CREATE PROCEDURE rpt_maindoor_consolidated(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT s.room, COUNT(*) AS candidates, MIN(s.regno) AS fromregno, MAX(s.regno) AS toregno FROM testseating s
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND g4_modeok(s.regno, Mode)
  GROUP BY s.room ORDER BY s.room;
END $$

DROP PROCEDURE IF EXISTS rpt_maindoor_sheets $$
CREATE PROCEDURE rpt_maindoor_sheets(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT s.sname, s.regno, s.room, s.seatno FROM testseating s
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND g4_modeok(s.regno, Mode)
  ORDER BY s.sname;
END $$

DROP PROCEDURE IF EXISTS rpt_roomdoor_sheets $$
CREATE PROCEDURE rpt_roomdoor_sheets(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT s.room, s.seatno, s.regno, s.sname FROM testseating s
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND g4_modeok(s.regno, Mode)
  ORDER BY s.room, s.seatno;
END $$

DROP PROCEDURE IF EXISTS rpt_seat_labels $$
CREATE PROCEDURE rpt_seat_labels(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT s.room, s.seatno, s.regno, s.sname, s.testname, s.testdate FROM testseating s
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND g4_modeok(s.regno, Mode)
  ORDER BY s.room, s.seatno;
END $$

DROP PROCEDURE IF EXISTS rpt_control_sheet $$
CREATE PROCEDURE rpt_control_sheet(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT s.room, COUNT(*) AS candidates, SUM(g4_modeok(s.regno, 'Fresh')) AS fresh, SUM(g4_modeok(s.regno, 'Enrolled')) AS enrolled,
         SUM(r.paymode IN ('Card', 'Paytm', 'UPI', 'NEFT', 'Online')) AS online
  FROM testseating s LEFT JOIN registration r ON r.regno = s.regno
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND g4_modeok(s.regno, Mode)
  GROUP BY s.room ORDER BY s.room;
END $$

DROP PROCEDURE IF EXISTS rpt_attendance_s1 $$
CREATE PROCEDURE rpt_attendance_s1(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT 1 AS session, s.room, s.seatno, s.regno, s.sname, '' AS signature FROM testseating s
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND g4_modeok(s.regno, Mode)
  ORDER BY s.room, s.seatno;
END $$

DROP PROCEDURE IF EXISTS rpt_attendance_s2 $$
CREATE PROCEDURE rpt_attendance_s2(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT 2 AS session, s.room, s.seatno, s.regno, s.sname, '' AS signature FROM testseating s
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND g4_modeok(s.regno, Mode)
  ORDER BY s.room, s.seatno;
END $$

DROP PROCEDURE IF EXISTS rpt_online_candidates $$
CREATE PROCEDURE rpt_online_candidates(IN testdate DATE, IN testcentre VARCHAR(10), IN TestName VARCHAR(100), IN Mode VARCHAR(20))
BEGIN
  SELECT s.regno, s.sname, s.room, s.seatno, r.paymode FROM testseating s JOIN registration r ON r.regno = s.regno
  WHERE s.testdate = testdate AND s.testcentre = testcentre AND (IFNULL(TestName, '') IN ('', 'All') OR s.testname = TestName) AND g4_modeok(s.regno, Mode)
    AND r.paymode IN ('Card', 'Paytm', 'UPI', 'NEFT', 'Online')
  ORDER BY s.regno;
END $$

DELIMITER ;
