-- Database `sovereign` (MariaDB), group 3: NEFT / UPI, collections, cancellations, deposits, bank statements,
-- replacements, wallet, approvals, admin. Each procedure is written from the screens that call it: parameter
-- names are those the program passes without '@', result columns those the screens read (mostly by position).
-- Tables of other parts (dues, payments, paymentsn, splits, duesm, neftdetails, neftmodify, depositslip …)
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

-- Shared tables of other parts (sovereign_g4.sql and others) with the columns used here.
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

-- The parts selected instruments are split into (sp_insertsplit1); the ids this part hands out.
CREATE TABLE IF NOT EXISTS splits1 (id INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE splits1 ADD COLUMN IF NOT EXISTS eno VARCHAR(25) NULL, ADD COLUMN IF NOT EXISTS dt VARCHAR(25) NULL,
    ADD COLUMN IF NOT EXISTS amt INT NULL, ADD COLUMN IF NOT EXISTS mode VARCHAR(10) NULL;
CREATE TABLE IF NOT EXISTS g3_counters (name VARCHAR(20) NOT NULL PRIMARY KEY, value BIGINT NOT NULL);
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

-- Tables of other parts used here (columns added when missing).
CREATE TABLE IF NOT EXISTS replacements (enrollmentno VARCHAR(25));
ALTER TABLE replacements ADD COLUMN IF NOT EXISTS sname VARCHAR(100), ADD COLUMN IF NOT EXISTS rdate DATE,
  ADD COLUMN IF NOT EXISTS oldinsno VARCHAR(50), ADD COLUMN IF NOT EXISTS newinsno VARCHAR(50),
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

-- Online payments (sovereign_g2.sql) and Paytm status pulls (sovereign_outside.sql), used by Paytm View / Merge.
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
DROP FUNCTION IF EXISTS g3_date $$
CREATE FUNCTION g3_date(s VARCHAR(50)) RETURNS DATE DETERMINISTIC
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
DROP FUNCTION IF EXISTS g3_nefttype $$
CREATE FUNCTION g3_nefttype(category VARCHAR(50), actype VARCHAR(50)) RETURNS INT DETERMINISTIC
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
      AND IFNULL(n.company, '') NOT IN ('USA', 'UQ') AND g3_nefttype(n.category, actype)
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
      AND IFNULL(n.company, '') IN ('USA', 'UQ') AND g3_nefttype(n.category, actype)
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
DROP PROCEDURE IF EXISTS g3_applyneftmodify $$
CREATE PROCEDURE g3_applyneftmodify(IN m BIGINT, IN user VARCHAR(50))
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
        CALL g3_applyneftmodify(modid, user);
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
        CALL g3_applyneftmodify(modid, user);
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
      AND DATE(m.raisedon) BETWEEN IFNULL(g3_date(date1), '1900-01-01')
                               AND IFNULL(g3_date(date2), '2999-12-31')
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
    DECLARE d DATE DEFAULT g3_date(Dates);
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
-- Dues already split into parts: one row a (club, split); none → Collectdues asks sp_collectdues.
DROP PROCEDURE IF EXISTS sp_collectdues1 $$
CREATE PROCEDURE sp_collectdues1(IN eno VARCHAR(50))
BEGIN
    SELECT MIN(d.feecategory) AS Category, MIN(d.favour) AS Favour, DATE_FORMAT(MIN(d.duedate), '%d-%m-%Y') AS Insdate,
           MIN(d.mode) AS Mode, MAX(IFNULL(d.strate, 0)) AS stax, SUM(IFNULL(d.amount, 0)) AS Fee, MIN(d.refundable) AS Refundable,
           d.clubid, d.splitid
    FROM dues d
    WHERE d.eno = eno AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled')
      AND EXISTS (SELECT 1 FROM dues x WHERE x.eno = eno AND IFNULL(x.splitid, 0) > 0 AND IFNULL(x.status, '') NOT IN ('Paid', 'Cancelled'))
    GROUP BY d.clubid, d.splitid ORDER BY MIN(d.duedate);
END $$

-- The unpaid dues, one row a club: Category, Favour, Insdate, Mode, stax, Fee, Refundable, clubid, splitid.
DROP PROCEDURE IF EXISTS sp_collectdues $$
CREATE PROCEDURE sp_collectdues(IN eno VARCHAR(50))
BEGIN
    SELECT MIN(d.feecategory) AS Category, MIN(d.favour) AS Favour, DATE_FORMAT(MIN(d.duedate), '%d-%m-%Y') AS Insdate,
           MIN(d.mode) AS Mode, MAX(IFNULL(d.strate, 0)) AS stax, SUM(IFNULL(d.amount, 0)) AS Fee, MIN(d.refundable) AS Refundable,
           d.clubid, MAX(IFNULL(d.splitid, 0)) AS splitid
    FROM dues d WHERE d.eno = eno AND IFNULL(d.status, '') NOT IN ('Paid', 'Cancelled')
    GROUP BY d.clubid ORDER BY MIN(d.duedate);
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
        VALUES (regno, scholtype, feehead, amount, strate,
            IFNULL(g3_date(insdate), CURDATE()),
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
    DELETE FROM duesm WHERE duesm.eno = eno;
    SELECT ROW_COUNT() AS deleted;
END $$

-- Splits: the ticked instruments (splits, sp_insertsplit) and the parts they are split into (splits1).
DROP PROCEDURE IF EXISTS sp_getsplitmode $$
CREATE PROCEDURE sp_getsplitmode(IN eno VARCHAR(25))
BEGIN
    SELECT DISTINCT s.mode FROM splits s WHERE s.eno = eno AND IFNULL(s.mode, '') <> '';
END $$

DROP PROCEDURE IF EXISTS sp_getsplitdate $$
CREATE PROCEDURE sp_getsplitdate(IN eno VARCHAR(25))
BEGIN
    SELECT DISTINCT s.dt FROM splits s WHERE s.eno = eno AND IFNULL(s.dt, '') <> '' ORDER BY s.id;
END $$

DROP PROCEDURE IF EXISTS sp_deletesplits1 $$
CREATE PROCEDURE sp_deletesplits1(IN eno VARCHAR(25))
BEGIN
    DELETE FROM splits1 WHERE splits1.eno = eno;
    SELECT ROW_COUNT() AS deleted;
END $$

DROP PROCEDURE IF EXISTS sp_insertsplit1 $$
CREATE PROCEDURE sp_insertsplit1(IN eno VARCHAR(25), IN dt VARCHAR(25), IN amt INT, IN mode VARCHAR(10))
BEGIN
    INSERT INTO splits1 (eno, dt, amt, mode) VALUES (eno, dt, amt, mode);
    SELECT LAST_INSERT_ID() AS id;
END $$

-- A message when the parts do not add up to the instruments split; empty when they do.
DROP PROCEDURE IF EXISTS sp_checksplit $$
CREATE PROCEDURE sp_checksplit(IN eno VARCHAR(25))
BEGIN
    DECLARE a, b BIGINT;
    SELECT IFNULL(SUM(s.amt), 0) INTO a FROM splits s WHERE s.eno = eno;
    SELECT IFNULL(SUM(s.amt), 0) INTO b FROM splits1 s WHERE s.eno = eno;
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
    SELECT s.dt, s.mode, s.amt FROM splits1 s WHERE s.eno = eno ORDER BY s.id;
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
    INSERT INTO g3_counters (name, value) VALUES ('insid', 1) ON DUPLICATE KEY UPDATE value = value + 1;
    SELECT CONCAT(IFNULL(ccode, ''), '/MEGA/',
                  DATE_FORMAT(IFNULL(g3_date(Insdated), CURDATE()), '%Y%m%d'),
                  '/', LPAD((SELECT c.value FROM g3_counters c WHERE c.name = 'insid'), 6, '0')) AS insid;
END $$

DROP PROCEDURE IF EXISTS sp_generatereceiptid_Mega $$
CREATE PROCEDURE sp_generatereceiptid_Mega(IN ccode VARCHAR(25))
BEGIN
    INSERT INTO g3_counters (name, value) VALUES ('receipt', 1) ON DUPLICATE KEY UPDATE value = value + 1;
    SELECT CONCAT(IFNULL(ccode, ''), 'RM', LPAD((SELECT c.value FROM g3_counters c WHERE c.name = 'receipt'), 8, '0')) AS receiptid;
END $$

-- One instrument collected: a payment row; the due of that date is paid.
DROP PROCEDURE IF EXISTS sp_insertpayments_Mega $$
CREATE PROCEDURE sp_insertpayments_Mega(IN eno VARCHAR(25), IN mode VARCHAR(10), IN insno VARCHAR(10), IN dated VARCHAR(50),
    IN drawnfrom VARCHAR(200), IN insamount BIGINT, IN insdue BIGINT, IN instax INT, IN cat VARCHAR(200), IN grem VARCHAR(200),
    IN eby VARCHAR(100), IN ccode VARCHAR(10), IN enteron VARCHAR(10), IN payid VARCHAR(50), IN splitid VARCHAR(50),
    IN fav VARCHAR(200), IN insid VARCHAR(200), IN ReceiptID VARCHAR(200), IN DueAmt VARCHAR(200), IN DueDate VARCHAR(200),
    IN ScholAmt INT, IN ScholPer VARCHAR(50))
BEGIN
    DECLARE dd DATE DEFAULT g3_date(DueDate);
    IF IFNULL(insamount, 0) <= 0 THEN
        SELECT 'Error: amount missing' AS result;
    ELSE
        INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, instax, category, grem, enteredby, centre,
            paydate, enteredon, payid, splitid, favour, receiptno, status)
        VALUES (insid, eno, mode, insno, IFNULL(g3_date(dated), CURDATE()),
            drawnfrom, insamount, insdue, instax, cat, grem, eby, ccode,
            IFNULL(g3_date(enteron), CURDATE()), NOW(), CAST(NULLIF(payid, '') AS INT),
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
DROP FUNCTION IF EXISTS g3_accountname $$
CREATE FUNCTION g3_accountname(favour VARCHAR(200), category VARCHAR(200)) RETURNS VARCHAR(200) DETERMINISTIC
    RETURN COALESCE(NULLIF(favour, ''), NULLIF(category, ''), 'FEE') $$

-- Instruments (cheques, DDs, PDCs due) of the centres ("HY,C1,"), dated between the dates, not deposited yet.
DROP PROCEDURE IF EXISTS sp_getfdues $$
CREATE PROCEDURE sp_getfdues(IN centres VARCHAR(1000), IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT p.insid, p.eno, r.candidatename AS name, p.mode, p.insno, DATE_FORMAT(p.dated, '%Y-%m-%d') AS insdate, p.bank,
           p.amount, p.category, g3_accountname(p.favour, p.category) AS Accountname, p.centre
    FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = IFNULL(e.regno, p.eno)
    WHERE FIND_IN_SET(p.centre, centres) > 0 AND p.mode IN ('CDC', 'DD', 'PDC', 'CHQ', 'Cheque')
      AND p.dated BETWEEN g3_date(date1) AND g3_date(date2)
      AND IFNULL(p.insid, '') <> '' AND IFNULL(p.status, '') NOT IN ('Deposited', 'Cancelled', 'Replaced')
      AND NOT EXISTS (SELECT 1 FROM depositslipins i WHERE i.insid = p.insid)
    ORDER BY p.dated, p.insid;
END $$

-- The accounts those instruments go to (the screen's filter list).
DROP PROCEDURE IF EXISTS sp_get_DS_filter $$
CREATE PROCEDURE sp_get_DS_filter(IN centres VARCHAR(1000), IN date1 VARCHAR(10), IN date2 VARCHAR(10))
BEGIN
    SELECT DISTINCT g3_accountname(p.favour, p.category) AS Accountname
    FROM payments p
    WHERE FIND_IN_SET(p.centre, centres) > 0 AND p.mode IN ('CDC', 'DD', 'PDC', 'CHQ', 'Cheque')
      AND p.dated BETWEEN g3_date(date1) AND g3_date(date2)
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
      AND d.depositdate BETWEEN IFNULL(g3_date(date1), '1900-01-01')
                            AND IFNULL(g3_date(date2), '2999-12-31')
    ORDER BY d.depositdate, d.slipno;
END $$

-- A new slip of the centre (slip numbers are unique per centre).
DROP PROCEDURE IF EXISTS sp_savefdepositslip1 $$
CREATE PROCEDURE sp_savefdepositslip1(IN slipno VARCHAR(20), IN centre VARCHAR(10), IN date VARCHAR(10))
BEGIN
    IF EXISTS (SELECT 1 FROM depositslip d WHERE d.slipno = slipno AND d.centre = centre) THEN
        SELECT CONCAT('Error: slip number ', slipno, ' already used') AS result;
    ELSE
        INSERT INTO depositslip (slipno, centre, depositdate) VALUES (slipno, centre, g3_date(date));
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
               g3_accountname(p.favour, p.category)
        FROM payments p LEFT JOIN enrollment e ON e.eno = p.eno LEFT JOIN registration r ON r.regno = IFNULL(e.regno, p.eno)
        WHERE p.insid = insid LIMIT 1;
        UPDATE payments p SET p.status = 'Deposited', p.statusdate = g3_date(date) WHERE p.insid = insid;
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
        VALUES (slipno, centre, g3_date(date), user);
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
                g3_date(date),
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
    DECLARE v DATE DEFAULT g3_date(valuedate);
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
    DECLARE v DATE DEFAULT g3_date(valuedate);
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
    DECLARE s DATE DEFAULT g3_date(statementdate);
    DECLARE v DATE DEFAULT g3_date(valuedate);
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
    FROM dues d WHERE d.eno = eno AND IFNULL(d.status, '') <> 'Cancelled' AND d.refundable IN ('Yes', 'Y', 'Refundable')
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
      AND EXISTS (SELECT 1 FROM dues d WHERE d.eno = eno AND d.feecategory = p.category AND d.refundable IN ('Yes', 'Y', 'Refundable'))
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

-- Admin approves: the requested dues and payments are cancelled.
DROP PROCEDURE IF EXISTS delduepay_t $$
CREATE PROCEDURE delduepay_t(IN eno VARCHAR(25), IN user VARCHAR(25), IN rem VARCHAR(50))
BEGIN
    DECLARE nd, np INT;
    UPDATE dues d JOIN cancelduesreq r ON r.eno = d.eno AND r.status = 'Requested' AND r.feecategory <=> d.feecategory
        AND r.amount <=> d.amount AND r.duedate = DATE_FORMAT(d.duedate, '%Y-%m-%d')
    SET d.status = 'Cancelled' WHERE d.eno = eno;
    SET nd = ROW_COUNT();
    UPDATE payments p JOIN cancelpayreq r ON r.insid = p.insid AND r.status = 'Requested'
    SET p.status = 'Cancelled', p.statusdate = NOW() WHERE r.eno = eno;
    SET np = ROW_COUNT();
    UPDATE cancelduesreq r SET r.status = 'Approved', r.reqremark = CONCAT(IFNULL(r.reqremark, ''), ' / ', rem)
    WHERE r.eno = eno AND r.status = 'Requested';
    UPDATE cancelpayreq r SET r.status = 'Approved', r.reqremark = CONCAT(IFNULL(r.reqremark, ''), ' / ', rem)
    WHERE r.eno = eno AND r.status = 'Requested';
    SELECT CONCAT(nd, ' dues and ', np, ' payments cancelled for ', eno) AS result;
END $$

-- ---------------------------------------------------------------- tax difference (CollectTaxDiffInstwise, strcoll, strcollection2)
-- The company an instrument's favour belongs to: FL (SOLRENOR), ED (Zaldedor) or USA (UQ).
DROP FUNCTION IF EXISTS g3_company $$
CREATE FUNCTION g3_company(favour VARCHAR(200)) RETURNS VARCHAR(10) DETERMINISTIC
    RETURN CASE WHEN UPPER(favour) IN ('USA', 'UQ') OR favour LIKE '%UQ%' OR favour LIKE '%USA%' THEN 'USA'
                WHEN UPPER(favour) IN ('ED', 'ZALDEDOR') OR favour LIKE '%Zaldedor%' OR favour LIKE '% ED %' OR favour LIKE 'ED %'
                     OR favour LIKE '% ED' THEN 'ED'
                ELSE 'FL' END $$

-- Tax still owed on an instrument paid at a lower rate (rate in instax) than today's.
DROP FUNCTION IF EXISTS g3_taxdiff $$
CREATE FUNCTION g3_taxdiff(amount DECIMAL(12,2), rate DECIMAL(10,2)) RETURNS BIGINT DETERMINISTIC
    RETURN GREATEST(0, ROUND(amount * ((SELECT CAST(s.value AS DECIMAL(10,2)) FROM settings s WHERE s.name = 'strate') - rate)
                             / (100 + rate), 0)) $$

DROP FUNCTION IF EXISTS g3_refundable $$
CREATE FUNCTION g3_refundable(e VARCHAR(25), category VARCHAR(200)) RETURNS INT READS SQL DATA
    RETURN IFNULL((SELECT MAX(d.refundable IN ('Yes', 'Y', 'Refundable')) FROM dues d WHERE d.eno = e AND d.feecategory = category), 0) $$

-- Tax difference still owed to a company (FL / ED / USA) on the refundable (R), non-refundable (N) or all (A)
-- instruments, less what was collected as "Tax Difference" for the company.
DROP FUNCTION IF EXISTS g3_taxbalance $$
CREATE FUNCTION g3_taxbalance(e VARCHAR(25), company VARCHAR(10), kind VARCHAR(1)) RETURNS BIGINT READS SQL DATA
    RETURN GREATEST(0,
           IFNULL((SELECT SUM(g3_taxdiff(p.amount, p.instax)) FROM payments p
                   WHERE p.eno = e AND p.instax IS NOT NULL AND p.instax < 100 AND IFNULL(p.category, '') <> 'Tax Difference'
                     AND IFNULL(p.status, '') NOT IN ('Bounced', 'Cancelled', 'Replaced') AND g3_company(p.favour) = company
                     AND (kind = 'A' OR g3_refundable(e, p.category) = (kind = 'R'))), 0)
         - IFNULL((SELECT SUM(p.amount) FROM payments p WHERE p.eno = e AND p.category = 'Tax Difference'
                     AND IFNULL(p.status, '') NOT IN ('Bounced', 'Cancelled') AND g3_company(p.favour) = company), 0)) $$

-- Instrumentid, insdate, balance, company (SOLRENOR / ZALDEDOR / USA), then the totals: Balance FL/ED/USA and Already Paid FL/ED/USA.
DROP PROCEDURE IF EXISTS sp_ToCollectTaxDiffInstrumentwise $$
CREATE PROCEDURE sp_ToCollectTaxDiffInstrumentwise(IN eno VARCHAR(1000))
BEGIN
    SELECT p.insid AS Instrumentid, DATE_FORMAT(p.dated, '%Y-%m-%d') AS insdate, g3_taxdiff(p.amount, p.instax) AS balance,
           CASE g3_company(p.favour) WHEN 'FL' THEN 'SOLRENOR' WHEN 'ED' THEN 'ZALDEDOR' ELSE 'USA' END AS company,
           g3_taxbalance(eno, 'FL', 'A') AS BalanceFL, g3_taxbalance(eno, 'ED', 'A') AS BalanceED, g3_taxbalance(eno, 'USA', 'A') AS BalanceUSA,
           (SELECT IFNULL(SUM(x.amount), 0) FROM payments x WHERE x.eno = eno AND x.category = 'Tax Difference' AND g3_company(x.favour) = 'FL') AS PaidFL,
           (SELECT IFNULL(SUM(x.amount), 0) FROM payments x WHERE x.eno = eno AND x.category = 'Tax Difference' AND g3_company(x.favour) = 'ED') AS PaidED,
           (SELECT IFNULL(SUM(x.amount), 0) FROM payments x WHERE x.eno = eno AND x.category = 'Tax Difference' AND g3_company(x.favour) = 'USA') AS PaidUSA
    FROM payments p
    WHERE p.eno = eno AND p.instax IS NOT NULL AND p.instax < 100 AND IFNULL(p.category, '') <> 'Tax Difference'
      AND IFNULL(p.status, '') NOT IN ('Bounced', 'Cancelled', 'Replaced') AND g3_taxdiff(p.amount, p.instax) > 0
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
        INSERT INTO g3_counters (name, value) VALUES ('insid', 1) ON DUPLICATE KEY UPDATE value = value + 1;
        INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, instax, category, enteredby, centre, paydate,
            enteredon, favour, receiptno, status)
        VALUES (CONCAT(IFNULL(ccode, ''), '/STD/', LPAD((SELECT c.value FROM g3_counters c WHERE c.name = 'insid'), 6, '0')),
            eno, mode, insno,
            IFNULL(g3_date(dated), CURDATE()),
            drawnfrom, insamount, insdue, instax, 'Tax Difference', eby, ccode, CURDATE(), NOW(),
            g3_companykey(company),
            CONCAT('STD', LPAD((SELECT c.value FROM g3_counters c WHERE c.name = 'insid'), 8, '0')), IF(mode = 'PDC', 'Pending', NULL));
        SELECT 'Saved' AS result;
    END IF;
END $$

DROP PROCEDURE IF EXISTS sp_insertpaymentsnst $$
CREATE PROCEDURE sp_insertpaymentsnst(IN eno VARCHAR(25), IN mode VARCHAR(10), IN insno VARCHAR(10), IN dated VARCHAR(50),
    IN drawnfrom VARCHAR(200), IN insamount BIGINT, IN insdue BIGINT, IN instax DECIMAL(10,2), IN eby VARCHAR(200), IN ccode VARCHAR(10))
BEGIN
    CALL sp_insertpaymentsnstr(eno, mode, insno, dated, drawnfrom, insamount, insdue, instax, eby, ccode,
        (SELECT g3_company(p.favour) FROM payments p WHERE p.eno = eno AND IFNULL(p.category, '') <> 'Tax Difference'
         ORDER BY p.dated DESC LIMIT 1));
END $$

-- strcoll: the companies the student owes tax difference to, and the balance due to one (SOLRENOR, USA, ZALDEDOR) on
-- the refundable (nr), non-refundable (nn) or all (n) instruments.
DROP FUNCTION IF EXISTS g3_companykey $$
CREATE FUNCTION g3_companykey(company VARCHAR(50)) RETURNS VARCHAR(10) DETERMINISTIC
    RETURN CASE UPPER(IFNULL(company, '')) WHEN 'SOLRENOR' THEN 'FL' WHEN 'ZALDEDOR' THEN 'ED' WHEN 'USA' THEN 'USA'
                WHEN '' THEN 'FL' ELSE g3_company(company) END $$

DROP PROCEDURE IF EXISTS spn_strcomp $$
CREATE PROCEDURE spn_strcomp(IN eno VARCHAR(25))
BEGIN
    SELECT x.company FROM (SELECT 'SOLRENOR' AS company UNION ALL SELECT 'ZALDEDOR' UNION ALL SELECT 'USA') x
    WHERE g3_taxbalance(eno, g3_companykey(x.company), 'A') > 0;
END $$

DROP PROCEDURE IF EXISTS spn_strdetail2nr $$
CREATE PROCEDURE spn_strdetail2nr(IN eno VARCHAR(25), IN company VARCHAR(25))
BEGIN
    SELECT g3_taxbalance(eno, g3_companykey(company), 'R') AS balance;
END $$

DROP PROCEDURE IF EXISTS spn_strdetail2nn $$
CREATE PROCEDURE spn_strdetail2nn(IN eno VARCHAR(25), IN company VARCHAR(25))
BEGIN
    SELECT g3_taxbalance(eno, g3_companykey(company), 'N') AS balance;
END $$

DROP PROCEDURE IF EXISTS spn_strdetail2n $$
CREATE PROCEDURE spn_strdetail2n(IN eno VARCHAR(25), IN company VARCHAR(25))
BEGIN
    SELECT g3_taxbalance(eno, g3_companykey(company), 'A') AS balance;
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
DROP PROCEDURE IF EXISTS g3_replaceins $$
CREATE PROCEDURE g3_replaceins(IN eno VARCHAR(1000), IN elnotor INT)
BEGIN
    SELECT p.category AS Category, p.favour AS Favour, DATE_FORMAT(p.dated, '%Y-%m-%d') AS Insdate, p.mode AS Mode,
           CAST(ROUND(p.amount - IFNULL(p.insdue, p.amount)) AS SIGNED) AS stax,
           CAST(ROUND(IFNULL(p.insdue, p.amount)) AS SIGNED) AS Fee,
           IFNULL((SELECT MIN(d.refundable) FROM dues d WHERE d.eno = p.eno AND d.feecategory = p.category), 'No') AS Refundable,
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
    CALL g3_replaceins(eno, 0);
END $$

DROP PROCEDURE IF EXISTS sp_replaceins_elnotor $$
CREATE PROCEDURE sp_replaceins_elnotor(IN eno VARCHAR(1000))
BEGIN
    CALL g3_replaceins(eno, 1);
END $$

-- "Prepaid": an instrument the student has already given for this amount and not allocated:
-- amount, mode, date, number, bank, its id.
DROP PROCEDURE IF EXISTS sp_getminstruments $$
CREATE PROCEDURE sp_getminstruments(IN eno VARCHAR(20), IN amt INT)
BEGIN
    SELECT p.amount, p.mode, DATE_FORMAT(p.dated, '%Y-%m-%d') AS dated, p.insno, p.bank, p.insid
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
            g3_date(dated),
            drawnfrom, insamount, insdue, instax, cat, grem, eby, ccode, IFNULL(g3_date(enteron), CURDATE()),
            NOW(), CAST(NULLIF(payid, '') AS INT), CAST(NULLIF(splitid, '') AS INT), fav, IF(IFNULL(insid, '') <> '', 'Prepaid', NULL));
        SELECT 'Saved' AS result;
    END IF;
END $$

-- The replacement: the replaced instruments (same payid, not yet cleared) are marked Replaced; the new ones get ids and a
-- receipt and go into payments (a prepaid instrument is taken over); each pair is recorded for the acknowledgement.
DROP PROCEDURE IF EXISTS sp_insertpaymentsnr2 $$
CREATE PROCEDURE sp_insertpaymentsnr2(IN eno VARCHAR(25))
BEGIN
    DECLARE n INT;
    DECLARE rc VARCHAR(50);
    SELECT COUNT(*) INTO n FROM paymentsn p WHERE p.eno = eno;
    IF n = 0 THEN
        SELECT 'Error: no replacing instruments' AS result;
    ELSE
        INSERT INTO g3_counters (name, value) VALUES ('receipt', 1) ON DUPLICATE KEY UPDATE value = value + 1;
        SELECT CONCAT('RR', LPAD(c.value, 8, '0')) INTO rc FROM g3_counters c WHERE c.name = 'receipt';
        INSERT INTO replacements (enrollmentno, sname, rdate, oldinsno, newinsno, newmode, bank, amount, receiptno)
        SELECT n1.eno, r.candidatename, CURDATE(),
               (SELECT GROUP_CONCAT(o.insno) FROM payments o WHERE o.eno = n1.eno AND o.payid = n1.payid
                  AND o.mode IN ('PDC', 'CDC', 'DD') AND IFNULL(o.status, '') IN ('', 'Pending', 'Bounced')),
               n1.insno, n1.mode, n1.bank, n1.amount, rc
        FROM paymentsn n1 LEFT JOIN enrollment e ON e.eno = n1.eno LEFT JOIN registration r ON r.regno = IFNULL(e.regno, n1.eno)
        WHERE n1.eno = eno;
        UPDATE payments o JOIN (SELECT DISTINCT x.payid FROM paymentsn x WHERE x.eno = eno) k ON k.payid = o.payid
        SET o.status = 'Replaced', o.statusdate = NOW()
        WHERE o.eno = eno AND o.mode IN ('PDC', 'CDC', 'DD') AND IFNULL(o.status, '') IN ('', 'Pending', 'Bounced');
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
        VALUES (user, who, mode, insno, g3_date(insdate), drawn, amt,
            g3_date(vtill), usedfor, centre, acc, splfee, refno, amt, NOW());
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

-- Approve (offline sheet): on to the L1 finalise; col 0 the new status, "Error" when the sheet is not waiting.
DROP PROCEDURE IF EXISTS sp_updatefeecalct1 $$
CREATE PROCEDURE sp_updatefeecalct1(IN slno BIGINT, IN reason VARCHAR(1000))
BEGIN
    UPDATE feecalcrequest f SET f.status = 'Waiting for L1 Finalise', f.reason = reason, f.actionon = NOW()
    WHERE f.slno = slno AND f.status IN ('Waiting for L1 Approval', 'Waiting for L2 Approval');
    SELECT IF(ROW_COUNT() > 0, 'Waiting for L1 Finalise', 'Error') AS result;
END $$

-- Deny: col 0 "Denied", "Error" when the sheet is not open.
DROP PROCEDURE IF EXISTS sp_updatefeecalct $$
CREATE PROCEDURE sp_updatefeecalct(IN slno BIGINT, IN reason VARCHAR(1000))
BEGIN
    UPDATE feecalcrequest f SET f.status = 'Denied', f.reason = reason, f.actionon = NOW()
    WHERE f.slno = slno AND IFNULL(f.status, '') NOT IN ('Finalised', 'Denied');
    SELECT IF(ROW_COUNT() > 0, 'Denied', 'Error') AS result;
END $$

DROP PROCEDURE IF EXISTS sp_onlineapprove $$
CREATE PROCEDURE sp_onlineapprove(IN regno VARCHAR(50), IN sheetno INT, IN user VARCHAR(50), IN remark VARCHAR(500), IN centre VARCHAR(50))
BEGIN
    UPDATE feecalcrequest f SET f.status = 'Waiting for L1 Finalise', f.reason = remark, f.actionby = user, f.actionon = NOW()
    WHERE f.regno = regno AND (sheetno IS NULL OR f.sheetno = sheetno) AND IFNULL(f.status, '') NOT IN ('Finalised', 'Denied');
    SELECT IF(ROW_COUNT() > 0, 'Success', 'Error: no open sheet found') AS result;
END $$

-- ---------------------------------------------------------------- Admin: name changes, registration cancellation
DROP PROCEDURE IF EXISTS sp_getnames $$
CREATE PROCEDURE sp_getnames()
BEGIN
    SELECT n.id, n.centre, n.regno, n.oname1, n.nname1, n.oname2, n.nname2, n.oname3, n.nname3,
           CONCAT(IFNULL(n.ruser, ''), ' ', DATE_FORMAT(n.ron, '%d-%m-%Y')) AS requested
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
    WHERE p.paydate BETWEEN g3_date(startdate) AND g3_date(enddate)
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
    WHERE DATE(q.Req_dt_time) BETWEEN g3_date(startdate) AND g3_date(enddate)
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
    WHERE a.credit_date BETWEEN g3_date(date1) AND g3_date(date2) AND FIND_IN_SET(a.pickup_point, pic) > 0
    ORDER BY 1;
END $$

DROP PROCEDURE IF EXISTS readaxisbtxn $$
CREATE PROCEDURE readaxisbtxn(IN crdate1 VARCHAR(10), IN crdate2 VARCHAR(10), IN dataflag VARCHAR(100), IN filter VARCHAR(200),
    IN pickups VARCHAR(4000))
BEGIN
    SELECT a.pickup_point, a.pickup_location, a.pickup_date, a.deposit_slip_no, a.deposit_date, a.deposit_amount, a.instrument_no, a.instrument_date, a.instrument_amount, a.drawee_bank, a.drawee_branch, a.drawer_name, a.credit_date, a.credit_amount, a.return_date, a.return_reason, a.clearing_type, a.clearing_location, a.product_code, a.client_code, a.client_name, a.account_no, a.ifsc, a.micr, a.enrichment01, a.enrichment02, a.enrichment03, a.enrichment04, a.enrichment05, a.enrichment06, a.enrichment07, a.enrichment08, a.enrichment09, a.enrichment10, a.enrichment11, a.enrichment12, a.enrichment13, a.enrichment14, a.enrichment15, a.enrichment16, a.enrichment17, a.enrichment18, a.enrichment19, a.enrichment20, a.enrichment21, a.enrichment22, a.enrichment23, a.enrichment24, a.enrichment25, a.enrichment26, a.enrichment27, a.enrichment28, a.enrichment29, a.enrichment30, a.ains, a.instrument_id, a.reversal_flag, a.reversal_date, a.utr_no, a.sender_name, a.sender_account, a.sender_ifsc, a.remitter_info, a.narration, a.value_date, a.posting_date, a.branch_code, a.batch_no, a.sequence_no, a.manual_remarks, a.approved_by, a.match_status, a.axisb_txn_id, a.data_flag, a.approved_on
    FROM axisbtxn a
    WHERE a.credit_date BETWEEN g3_date(crdate1) AND g3_date(crdate2)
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
