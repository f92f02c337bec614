-- The tables and columns that the sales invoice screen and GLModule read and write.
CREATE TABLE glmast (
  brancode INT NOT NULL,
  vochtype VARCHAR(10) NOT NULL,
  vochno VARCHAR(20) NOT NULL,
  vochdate DATE,
  corrcode VARCHAR(15),
  prtyname VARCHAR(100),
  refno VARCHAR(25),
  refdate DATE,
  remarks VARCHAR(100),
  sordno VARCHAR(25),
  sinvno VARCHAR(25),
  invctype VARCHAR(20),
  projcode INT,
  staxinvno VARCHAR(25),
  staxinvnumber DECIMAL(18,0),
  srbinvno VARCHAR(25),
  srbinvnumber DECIMAL(18,0),
  cartcode VARCHAR(15),
  cartamnt DECIMAL(18,2),
  footer1 VARCHAR(100),
  footer2 VARCHAR(100),
  footer3 VARCHAR(100),
  footer4 VARCHAR(100),
  footer5 VARCHAR(100),
  iscancel INT,
  cancuser VARCHAR(25),
  cancdate DATETIME,
  PRIMARY KEY (brancode, vochtype, vochno)
);

CREATE TABLE ictran (
  brancode INT NOT NULL,
  vochtype VARCHAR(10) NOT NULL,
  vochno VARCHAR(20) NOT NULL,
  tranno INT NOT NULL,
  locacode INT,
  itemcode VARCHAR(25),
  remarks VARCHAR(100),
  qty DECIMAL(18,4),
  rate DECIMAL(18,4),
  amount DECIMAL(18,2),
  discpct DECIMAL(18,4),
  discamnt DECIMAL(18,2),
  staxpct DECIMAL(18,4),
  staxamnt DECIMAL(18,2),
  netamnt DECIMAL(18,2),
  iscancel INT,
  PRIMARY KEY (brancode, vochtype, vochno, tranno)
);

CREATE TABLE gltran (
  brancode INT NOT NULL,
  vochtype VARCHAR(10) NOT NULL,
  vochno VARCHAR(20) NOT NULL,
  vochdate DATE,
  acctcode VARCHAR(15),
  drcrtype CHAR(1),
  drcrsign INT,
  amount DECIMAL(18,2),
  projcode INT,
  iscancel INT
);

CREATE TABLE glaccts (
  brancode INT NOT NULL,
  acctcode VARCHAR(15) NOT NULL,
  acctdesc VARCHAR(100),
  ctrldetl INT,
  openamnt DECIMAL(18,2),
  address VARCHAR(200),
  telno VARCHAR(50),
  strno VARCHAR(50),
  ntnno VARCHAR(50),
  srbno VARCHAR(50),
  iscancel INT,
  PRIMARY KEY (brancode, acctcode)
);

CREATE TABLE icitems (
  itemcode VARCHAR(25) NOT NULL PRIMARY KEY,
  itemdesc VARCHAR(100),
  packsize DECIMAL(18,4),
  pkngunit VARCHAR(20),
  iscancel INT,
  inactive INT
);

CREATE TABLE icloca (
  brancode INT NOT NULL,
  locacode INT NOT NULL,
  locadesc VARCHAR(100),
  iscancel INT,
  inactive INT,
  PRIMARY KEY (brancode, locacode)
);

CREATE TABLE glprojects (
  projcode INT NOT NULL PRIMARY KEY,
  projdesc VARCHAR(100)
);

CREATE TABLE glacctgroup (
  acctgroup VARCHAR(50) NOT NULL PRIMARY KEY
);

CREATE TABLE glAcctType (
  AcctType VARCHAR(50) NOT NULL PRIMARY KEY
);
