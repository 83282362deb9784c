-- The company database that EVNEDOR reads: only the tables and columns its queries name.
-- Load it into an empty database: mariadb enadb2000 < db/schema.sql

-- Session: the company's branches, the projects, and who may view.
CREATE TABLE adbranches (brancode INT PRIMARY KEY, brandesc VARCHAR(60));
CREATE TABLE glprojects (projcode INT PRIMARY KEY, projdesc VARCHAR(60));
CREATE TABLE aduseraccts (userid VARCHAR(20), alowview INT);

-- General ledger.
CREATE TABLE glaccts (
  brancode INT, acctcode VARCHAR(20), acctdesc VARCHAR(60), accttype VARCHAR(40),
  ctrldetl INT, iscancel INT, inactive INT
);
CREATE TABLE glacctgroup (acctgroup VARCHAR(40));
CREATE TABLE glAcctType (AcctType VARCHAR(40));
CREATE TABLE glmast (
  brancode INT, vochtype VARCHAR(10), vochno VARCHAR(20), vochdate DATE,
  prtyname VARCHAR(60), remarks VARCHAR(200), projcode INT, iscancel INT
);
CREATE TABLE gltran (
  brancode INT, vochtype VARCHAR(10), vochno VARCHAR(20), vochdate DATE,
  acctcode VARCHAR(20), drcrtype CHAR(1), amount DECIMAL(18,2), iscancel INT
);
CREATE TABLE opvisatype (brancode INT, vtypecode VARCHAR(20), vtypedesc VARCHAR(60), iscancel INT);

-- Documents that the voucher lookup lists by type.
CREATE TABLE pomast (brancode INT, vochtype VARCHAR(10), vochno VARCHAR(20), vochdate DATE, remarks VARCHAR(200), iscancel INT);
CREATE TABLE icmast (brancode INT, vochtype VARCHAR(10), vochno VARCHAR(20), vochdate DATE, remarks VARCHAR(200), iscancel INT);
CREATE TABLE mopmast (brancode INT, vochtype VARCHAR(10), vochno VARCHAR(20), vochdate DATE, remarks VARCHAR(200), iscancel INT);
CREATE TABLE invcmast (brancode INT, vochtype VARCHAR(10), vochno VARCHAR(20), vochdate DATE, remarks VARCHAR(200), iscancel INT);

-- Inventory.
CREATE TABLE icitems (itemcode VARCHAR(20), itemdesc VARCHAR(60));
CREATE TABLE icitemgroup (itemgroup VARCHAR(40));
CREATE TABLE icitemType (itemType VARCHAR(40));
CREATE TABLE icitemctrl (ctrldesc VARCHAR(60));
CREATE TABLE icloca (brancode INT, locacode VARCHAR(20));
CREATE TABLE ictran (
  brancode INT, locacode VARCHAR(20), vochtype VARCHAR(10), vochno VARCHAR(20), vochdate DATE,
  itemcode VARCHAR(20), qty DECIMAL(18,3), drcrsign INT, costamnt DECIMAL(18,2),
  stcktran INT, iscancel INT
);
