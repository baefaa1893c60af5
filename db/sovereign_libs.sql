-- The data of the program's own libraries: the hall ticket (hallticket.hallclass) and the SGC contract
-- (SGCContract.SGC). Database `sovereign`. Tables shared with other files: the columns used here.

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
