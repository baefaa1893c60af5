-- Tables and procedures of the screens issue 7 (part B) adds or joins: enrolment approval's
-- DenyRequest, enrscr1's Bank MIS Vs Payments (Insids1), Tax Collection Ack. (strcollection), the
-- TAB options (TAB1) and Collect Additional (Additional; also the transfer's UpgADfee). Each is
-- written from its caller: the parameters it passes and the columns it reads.
-- enrollment, payments: sovereign_g4.sql (g4_next there numbers instruments and receipts);
-- neftdetails: sovereign_formsA.sql; feecalct, feecalcrequest: sovereign_g1.sql.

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
        SET r = CONCAT('RT', LPAD(g4_next('receipt'), 8, '0'));
        INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, category, favour, enteredby, enteredon,
                              paydate, centre, receiptno)
        VALUES (CONCAT(IFNULL(c, ''), 'I', LPAD(g4_next('insid'), 8, '0')), eno, mode, insno,
                IFNULL(STR_TO_DATE(insdate, '%Y-%m-%d'), CURDATE()), bank, amount, CONCAT(feehead, ' - ', category),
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
