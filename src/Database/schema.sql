-- BeldeLia database schema for MySQL / MariaDB (myDatabasetype 2), utf8mb4, InnoDB.
-- Table names are spelled as the code writes them (case matters on Linux).

CREATE TABLE IF NOT EXISTS Company (
  Companyname VARCHAR(200) NOT NULL DEFAULT '',
  Companyshortname VARCHAR(200) NOT NULL DEFAULT '',
  Companybranchcode VARCHAR(30) NOT NULL DEFAULT '',
  Companyaddr1 VARCHAR(200) NOT NULL DEFAULT '',
  Companyaddr2 VARCHAR(200) NOT NULL DEFAULT '',
  Companytel VARCHAR(200) NOT NULL DEFAULT '',
  Companyfax VARCHAR(200) NOT NULL DEFAULT '',
  Companymail VARCHAR(200) NOT NULL DEFAULT '',
  Companyweb VARCHAR(200) NOT NULL DEFAULT '',
  Companytax VARCHAR(50) NOT NULL DEFAULT '',
  Companyreg VARCHAR(50) NOT NULL DEFAULT '',
  Datebegin DATE NOT NULL,
  Levelcalc INT NOT NULL DEFAULT 1,
  Drawingacc VARCHAR(30) NOT NULL DEFAULT '',
  Profitclose VARCHAR(30) NOT NULL DEFAULT '',
  Equityclose VARCHAR(30) NOT NULL DEFAULT '',
  Cleartext CHAR(1) NOT NULL DEFAULT 'Y',
  Seekauto CHAR(1) NOT NULL DEFAULT 'Y',
  Formcolor CHAR(1) NOT NULL DEFAULT '3'
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS Usercode (
  Usercode VARCHAR(30) NOT NULL PRIMARY KEY,
  Usertitle VARCHAR(50) NOT NULL DEFAULT '',
  Username VARCHAR(100) NOT NULL DEFAULT '',
  Usernickname VARCHAR(100) NOT NULL DEFAULT '',
  Depart VARCHAR(150) NOT NULL DEFAULT '',
  Positions VARCHAR(150) NOT NULL DEFAULT '',
  Useraddr1 VARCHAR(200) NOT NULL DEFAULT '',
  Useraddr2 VARCHAR(200) NOT NULL DEFAULT '',
  Usertel VARCHAR(200) NOT NULL DEFAULT '',
  Userfax VARCHAR(200) NOT NULL DEFAULT '',
  Usermail VARCHAR(200) NOT NULL DEFAULT '',
  Userwebsite VARCHAR(200) NOT NULL DEFAULT '',
  Prguser CHAR(1) NOT NULL DEFAULT 'Y',
  Passwords VARCHAR(30) COLLATE utf8mb4_bin NOT NULL DEFAULT '',
  Userpicture LONGBLOB NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS Permission (
  Usercode VARCHAR(30) NOT NULL,
  Formname VARCHAR(50) NOT NULL,
  Canopen CHAR(1) NOT NULL DEFAULT 'Y',
  Canadd CHAR(1) NOT NULL DEFAULT 'Y',
  Canedit CHAR(1) NOT NULL DEFAULT 'Y',
  Candelete CHAR(1) NOT NULL DEFAULT 'Y',
  Canprint CHAR(1) NOT NULL DEFAULT 'Y',
  Candesign CHAR(1) NOT NULL DEFAULT 'Y',
  PRIMARY KEY (Usercode, Formname)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS Acccode (
  Acccode VARCHAR(30) NOT NULL PRIMARY KEY,
  Accdes VARCHAR(200) NOT NULL DEFAULT '',
  Accgroup CHAR(1) NOT NULL DEFAULT '1',
  Acclevel INT NOT NULL DEFAULT 1,
  Accworktype CHAR(1) NOT NULL DEFAULT 'C',
  Accmaincode VARCHAR(30) NOT NULL DEFAULT '',
  Accmaindes VARCHAR(200) NOT NULL DEFAULT ''
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS Depreciation (
  ID INT NOT NULL PRIMARY KEY,
  Srcacccode VARCHAR(30) NOT NULL DEFAULT '',
  Srcaccdes VARCHAR(200) NOT NULL DEFAULT '',
  Srcaccgroup CHAR(1) NOT NULL DEFAULT '',
  Desacccode VARCHAR(30) NOT NULL DEFAULT '',
  Desaccdes VARCHAR(200) NOT NULL DEFAULT '',
  Desaccgroup CHAR(1) NOT NULL DEFAULT ''
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS Mapdrawing (
  ID INT NOT NULL PRIMARY KEY,
  Srcacccode VARCHAR(30) NOT NULL DEFAULT '',
  Srcaccdes VARCHAR(200) NOT NULL DEFAULT '',
  Srcaccgroup CHAR(1) NOT NULL DEFAULT '',
  Desacccode VARCHAR(30) NOT NULL DEFAULT '',
  Desaccdes VARCHAR(200) NOT NULL DEFAULT '',
  Desaccgroup CHAR(1) NOT NULL DEFAULT ''
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS Mapcodehead (
  Mapcode VARCHAR(30) NOT NULL PRIMARY KEY,
  Description1 VARCHAR(200) NOT NULL DEFAULT '',
  Description2 VARCHAR(200) NOT NULL DEFAULT '',
  Singleacc CHAR(1) NOT NULL DEFAULT 'N'
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS Mapcodedetail (
  Mapcode VARCHAR(30) NOT NULL,
  Acccode VARCHAR(30) NOT NULL DEFAULT '',
  Accdes VARCHAR(200) NOT NULL DEFAULT '',
  Accgroup CHAR(1) NOT NULL DEFAULT '',
  Accmaincode VARCHAR(30) NOT NULL DEFAULT '',
  Accmaindes VARCHAR(200) NOT NULL DEFAULT '',
  Acctype CHAR(1) NOT NULL DEFAULT 'D'
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS GJhead (
  ID INT NOT NULL PRIMARY KEY,
  Days DATE NOT NULL,
  Times VARCHAR(20) NOT NULL DEFAULT '',
  Mapcode VARCHAR(30) NOT NULL DEFAULT '',
  Description1 VARCHAR(200) NOT NULL DEFAULT '',
  Description2 VARCHAR(200) NOT NULL DEFAULT '',
  Sourcedoc VARCHAR(100) NOT NULL DEFAULT '',
  Refdoc VARCHAR(30) NOT NULL DEFAULT '',
  Beginacc CHAR(1) NOT NULL DEFAULT 'T',
  Totaldabit DECIMAL(18,2) NOT NULL DEFAULT 0,
  Totalcredit DECIMAL(18,2) NOT NULL DEFAULT 0,
  Usercode VARCHAR(30) NOT NULL DEFAULT ''
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS GJdetail (
  ID INT NOT NULL,
  Item INT NOT NULL DEFAULT 0,
  Acccode VARCHAR(30) NOT NULL DEFAULT '',
  Accdes VARCHAR(200) NOT NULL DEFAULT '',
  Accgroup CHAR(1) NOT NULL DEFAULT '',
  Accmaincode VARCHAR(30) NOT NULL DEFAULT '',
  Accmaindes VARCHAR(200) NOT NULL DEFAULT '',
  Acctype CHAR(1) NOT NULL DEFAULT '',
  Comments VARCHAR(255) NOT NULL DEFAULT '',
  Dabit DECIMAL(18,2) NOT NULL DEFAULT 0,
  Credit DECIMAL(18,2) NOT NULL DEFAULT 0,
  KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS GL (
  ID INT NOT NULL,
  Item INT NOT NULL DEFAULT 0,
  Days DATE NOT NULL,
  Times VARCHAR(20) NOT NULL DEFAULT '',
  Acccode VARCHAR(30) NOT NULL DEFAULT '',
  Accdes VARCHAR(200) NOT NULL DEFAULT '',
  Accgroup CHAR(1) NOT NULL DEFAULT '',
  Accmaincode VARCHAR(30) NOT NULL DEFAULT '',
  Accmaindes VARCHAR(200) NOT NULL DEFAULT '',
  Acctype CHAR(1) NOT NULL DEFAULT '',
  Booksrc VARCHAR(10) NOT NULL DEFAULT '',
  Sourcedoc VARCHAR(100) NOT NULL DEFAULT '',
  Refdoc VARCHAR(30) NOT NULL DEFAULT '',
  Beginacc CHAR(1) NOT NULL DEFAULT 'T',
  Accpart VARCHAR(30) NOT NULL DEFAULT '',
  Part VARCHAR(200) NOT NULL DEFAULT '',
  Dabit DECIMAL(18,2) NOT NULL DEFAULT 0,
  Credit DECIMAL(18,2) NOT NULL DEFAULT 0,
  KEY (ID),
  KEY (Acccode, Days)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS GJtemphead (
  ID INT NOT NULL PRIMARY KEY,
  Days DATE NOT NULL,
  Times VARCHAR(20) NOT NULL DEFAULT '',
  Mapcode VARCHAR(30) NOT NULL DEFAULT '',
  Description1 VARCHAR(200) NOT NULL DEFAULT '',
  Description2 VARCHAR(200) NOT NULL DEFAULT '',
  Sourcedoc VARCHAR(100) NOT NULL DEFAULT '',
  Refdoc VARCHAR(30) NOT NULL DEFAULT '',
  Beginacc CHAR(1) NOT NULL DEFAULT 'T',
  Totaldabit DECIMAL(18,2) NOT NULL DEFAULT 0,
  Totalcredit DECIMAL(18,2) NOT NULL DEFAULT 0,
  Usercode VARCHAR(30) NOT NULL DEFAULT '',
  Postdata CHAR(1) NOT NULL DEFAULT 'N'
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS GJtempdetail (
  ID INT NOT NULL,
  Item INT NOT NULL DEFAULT 0,
  Acccode VARCHAR(30) NOT NULL DEFAULT '',
  Accdes VARCHAR(200) NOT NULL DEFAULT '',
  Accgroup CHAR(1) NOT NULL DEFAULT '',
  Accmaincode VARCHAR(30) NOT NULL DEFAULT '',
  Accmaindes VARCHAR(200) NOT NULL DEFAULT '',
  Acctype CHAR(1) NOT NULL DEFAULT '',
  Comments VARCHAR(255) NOT NULL DEFAULT '',
  Dabit DECIMAL(18,2) NOT NULL DEFAULT 0,
  Credit DECIMAL(18,2) NOT NULL DEFAULT 0,
  KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- One row per add, edit, delete, print or design, written by SaveLog* in the caller's transaction.
CREATE TABLE IF NOT EXISTS Logdata (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Logdate DATETIME NOT NULL,
  Usercode VARCHAR(30) NOT NULL DEFAULT '',
  Formtext VARCHAR(200) NOT NULL DEFAULT '',
  Formname VARCHAR(50) NOT NULL DEFAULT '',
  Keydata VARCHAR(100) NOT NULL DEFAULT '',
  Action CHAR(1) NOT NULL DEFAULT '',
  Detail VARCHAR(255) NOT NULL DEFAULT ''
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE OR REPLACE VIEW View_gjtemp AS
  SELECT h.ID, h.Days, h.Times, h.Mapcode, h.Description1, h.Description2, h.Sourcedoc, h.Refdoc, h.Beginacc,
         h.Totaldabit, h.Totalcredit, h.Usercode, h.Postdata,
         d.Item, d.Acccode, d.Accdes, d.Accgroup, d.Accmaincode, d.Accmaindes, d.Acctype, d.Comments, d.Dabit, d.Credit
  FROM GJtemphead h JOIN GJtempdetail d ON d.ID = h.ID;

CREATE OR REPLACE VIEW View_mapcode AS
  SELECT h.Mapcode, h.Description1, h.Description2, h.Singleacc,
         d.Acccode, d.Accdes, d.Accgroup, d.Accmaincode, d.Accmaindes, d.Acctype
  FROM Mapcodehead h JOIN Mapcodedetail d ON d.Mapcode = h.Mapcode;

INSERT INTO Company (Companyname, Companyshortname, Datebegin, Levelcalc, Cleartext, Seekauto, Formcolor)
  SELECT 'บริษัท ตัวอย่าง จำกัด', 'ตัวอย่าง', '2026-01-01', 1, 'Y', 'Y', '3' FROM DUAL
  WHERE NOT EXISTS (SELECT * FROM Company);

-- The first user, so that a new install can log in: ADMIN, password admin.
INSERT INTO Usercode (Usercode, Username, Prguser, Passwords)
  SELECT 'ADMIN', 'ผู้ดูแลระบบ', 'Y', 'admin' FROM DUAL
  WHERE NOT EXISTS (SELECT * FROM Usercode);
