-- Database `sovereign` (MariaDB): what the program's start and login call. Loaded first by scripts/services.sh;
-- the other db/sovereign_<part>.sql files add their own tables and procedures after it.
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
