-- Database `solrenor_azure` (MariaDB): the online accounts whose student photos the program reads by text SQL,
-- [solrenor_azure].[dbo].userpersonaldetails / usermaster (enrapp.EnrolmentReport.vb), and unprefixed on the sovereign
-- connection (enrscr1.ZaldedorReportPage.vb, enrscr1.MegacosmReportPage.vb): there the sovereign views below stand for SQL Server synonyms.
CREATE DATABASE IF NOT EXISTS solrenor_azure;
USE solrenor_azure;

CREATE TABLE IF NOT EXISTS usermaster (
    username VARCHAR(100) NOT NULL PRIMARY KEY,
    sid VARCHAR(25) NULL
);

CREATE TABLE IF NOT EXISTS userpersonaldetails (
    username VARCHAR(100) NOT NULL PRIMARY KEY,
    photo LONGBLOB NULL
);

CREATE DATABASE IF NOT EXISTS sovereign;
CREATE OR REPLACE VIEW sovereign.usermaster AS SELECT * FROM solrenor_azure.usermaster;
CREATE OR REPLACE VIEW sovereign.userpersonaldetails AS SELECT * FROM solrenor_azure.userpersonaldetails;
