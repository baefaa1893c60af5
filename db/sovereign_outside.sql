-- Database `sovereign`: what the outside-server jobs store (issue 8): the NEFT modification documents sent to
-- the FTP host (NEFTModification, NEFTModificationHistory, NEFTModificationAdmin) and the Paytm status pulls (Paytm).
USE sovereign;

-- One row per uploaded document; FilePath is the path under the FTP host's uploads/ (and docs/) folder.
CREATE TABLE IF NOT EXISTS NEFTModificationUploadedDocuments (
    SNo INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    CC VARCHAR(20) NOT NULL,
    UserID VARCHAR(150) NOT NULL,
    FilePath VARCHAR(850) NOT NULL,
    Category VARCHAR(850) NULL,
    Document VARCHAR(850) NOT NULL,
    Modid VARCHAR(850) NOT NULL,
    UploadedOn DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- A Paytm transaction status as TXNSTATUS gave it.
CREATE TABLE IF NOT EXISTS paytmconfirmation (
    ORDERID VARCHAR(200) NOT NULL PRIMARY KEY,
    TXNID VARCHAR(200) NULL, BANKTXNID VARCHAR(200) NULL, TXNAMOUNT VARCHAR(200) NULL, STATUS VARCHAR(200) NULL,
    TXNTYPE VARCHAR(200) NULL, GATEWAYNAME VARCHAR(200) NULL, RESPCODE VARCHAR(200) NULL, RESPMSG VARCHAR(200) NULL,
    BANKNAME VARCHAR(200) NULL, MID VARCHAR(200) NULL, PAYMENTMODE VARCHAR(200) NULL, REFUNDAMT VARCHAR(200) NULL,
    TXNDATE VARCHAR(200) NULL,
    PulledOn DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

DELIMITER $$

-- Save_NeftMoficationDetails: "Success" when saved; a document already saved for the request "… exists".
DROP PROCEDURE IF EXISTS sp_Insert_NEFTModificationUploadedDocuments$$
CREATE PROCEDURE sp_Insert_NEFTModificationUploadedDocuments(IN CC VARCHAR(20), IN UserID VARCHAR(150),
    IN FilePath VARCHAR(850), IN Category VARCHAR(850), IN Document VARCHAR(850), IN Modid VARCHAR(850))
BEGIN
    IF IFNULL(Modid, '') = '' THEN
        SELECT 'Error: no request ID, save the request first' AS Result;
    ELSEIF EXISTS (SELECT 1 FROM NEFTModificationUploadedDocuments d WHERE d.Modid = Modid AND d.FilePath = FilePath) THEN
        SELECT 'This document already exists for the request' AS Result;
    ELSE
        INSERT INTO NEFTModificationUploadedDocuments (CC, UserID, FilePath, Category, Document, Modid)
        VALUES (CC, UserID, FilePath, Category, Document, Modid);
        SELECT 'Success' AS Result;
    END IF;
END$$

-- The admin's document list for a request: "<document>/<SNo>" (btnDownload_Click takes SNo after the last "/").
DROP PROCEDURE IF EXISTS sp_get_NEFTModificationUploadedDocuments$$
CREATE PROCEDURE sp_get_NEFTModificationUploadedDocuments(IN modid VARCHAR(20))
BEGIN
    SELECT CONCAT(d.Document, '/', d.SNo) AS Document FROM NEFTModificationUploadedDocuments d
    WHERE d.Modid = modid ORDER BY d.SNo;
END$$

-- The FTP path of one document.
DROP PROCEDURE IF EXISTS sp_getFilePath_NEFTModification$$
CREATE PROCEDURE sp_getFilePath_NEFTModification(IN SNo VARCHAR(20))
BEGIN
    IF EXISTS (SELECT 1 FROM NEFTModificationUploadedDocuments d WHERE d.SNo = SNo) THEN
        SELECT d.FilePath FROM NEFTModificationUploadedDocuments d WHERE d.SNo = SNo;
    ELSE
        SELECT 'Error: no such document' AS FilePath;
    END IF;
END$$

-- Paytm.PullToolStripMenuItem_Click: the 14 fields of a TXNSTATUS reply; an unknown order comes back "Invalid …".
DROP PROCEDURE IF EXISTS sp_insertpaytmconfirmation$$
CREATE PROCEDURE sp_insertpaytmconfirmation(IN TXNID VARCHAR(200), IN BANKTXNID VARCHAR(200), IN ORDERID VARCHAR(200),
    IN TXNAMOUNT VARCHAR(200), IN STATUS VARCHAR(200), IN TXNTYPE VARCHAR(200), IN GATEWAYNAME VARCHAR(200),
    IN RESPCODE VARCHAR(200), IN RESPMSG VARCHAR(200), IN BANKNAME VARCHAR(200), IN MID VARCHAR(200),
    IN PAYMENTMODE VARCHAR(200), IN REFUNDAMT VARCHAR(200), IN TXNDATE VARCHAR(200))
BEGIN
    IF IFNULL(ORDERID, '') = '' OR IFNULL(TXNID, '') = '' THEN
        SELECT CONCAT('Invalid Order ID ', IFNULL(ORDERID, '')) AS Result;
    ELSE
        REPLACE INTO paytmconfirmation (ORDERID, TXNID, BANKTXNID, TXNAMOUNT, STATUS, TXNTYPE, GATEWAYNAME, RESPCODE,
            RESPMSG, BANKNAME, MID, PAYMENTMODE, REFUNDAMT, TXNDATE)
        VALUES (ORDERID, TXNID, BANKTXNID, TXNAMOUNT, STATUS, TXNTYPE, GATEWAYNAME, RESPCODE, RESPMSG, BANKNAME, MID,
            PAYMENTMODE, REFUNDAMT, TXNDATE);
        SELECT STATUS AS Result;
    END IF;
END$$

DELIMITER ;
