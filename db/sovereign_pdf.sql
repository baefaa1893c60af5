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
-- the tax at the dues' rate and the grand total.
DROP PROCEDURE IF EXISTS sp_getduesreport1 $$
CREATE PROCEDURE sp_getduesreport1(IN eno VARCHAR(25))
BEGIN
    WITH d AS (SELECT du.*, COALESCE(cp.companycode, ce.companycode) AS cn FROM dues du
               LEFT JOIN companies cp ON cp.companycode = du.favour
               LEFT JOIN enrollment e ON e.eno = du.eno LEFT JOIN centres ce ON ce.centre = e.cstudy
               WHERE du.eno = eno)
    SELECT CONCAT(IFNULL(NULLIF(d.feecategory, ''), d.feehead), IFNULL(CONCAT(' (due ', DATE_FORMAT(d.duedate, '%d-%m-%Y'), ')'), '')) AS particulars,
           FORMAT(d.amount, 0) AS amount, d.cn, CONCAT('1', IFNULL(DATE_FORMAT(d.duedate, '%Y%m%d'), ''), IFNULL(d.feehead, '')) AS feehead1
    FROM d
    UNION ALL SELECT 'Total', FORMAT(SUM(d.amount), 0), d.cn, '2' FROM d GROUP BY d.cn
    UNION ALL SELECT CONCAT('GST @ ', TRIM(TRAILING '.' FROM TRIM(TRAILING '0' FROM MAX(IFNULL(d.strate, 0)))), '%'), FORMAT(SUM(d.amount * IFNULL(d.strate, 0) / 100), 0), d.cn, '3' FROM d GROUP BY d.cn
    UNION ALL SELECT 'Grand Total', FORMAT(SUM(d.amount * (1 + IFNULL(d.strate, 0) / 100)), 0), d.cn, '4' FROM d GROUP BY d.cn;
END $$

-- The enrolment's details by position: 0 eno, 1 regno, 2 student id, 3 fee plan, 4 enrolment date,
-- 5 enrolled by, 6 centre, 7 programme, 8 batch, 9 induction, 10 course commencement, 11 status,
-- 12 bill date, 13 name, 14 father, 15 mother, 16 address, 17 birth date, 18 sex, 19 mobile,
-- 20 e-mail, 21 exit option, 22 rank, 23 '100' (date from column 4), 24 package, 25 its payment, 26 record id.
DROP PROCEDURE IF EXISTS sp_getenoreport $$
CREATE PROCEDURE sp_getenoreport(IN eno VARCHAR(25))
BEGIN
    SELECT e.eno, e.regno, IFNULL(e.sid, r.sid) AS sid, e.feeplancode, e.enrdate, e.enrby, e.cstudy, e.cprogram,
           e.batchcode, '' AS induction, '' AS commencement, e.status, e.billdate, r.candidatename, r.fathername,
           r.mothername, CONCAT_WS(' / ', IFNULL(r.address, ''), IFNULL(r.address2, ''), IFNULL(r.city, ''), IFNULL(r.state, ''), IFNULL(r.pin, '')) AS address,
           r.dateofbirth, IF(r.sex IN ('1', 'M', 'Male', 'True', 'true'), 'Male', IF(IFNULL(r.sex, '') = '', '', 'Female')) AS sex,
           r.candidatemobile, r.candidatemailid, IFNULL(e.exitoption, '') AS exitoption, '' AS srank, '100' AS dateflag,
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
