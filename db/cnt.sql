-- Accounting database (BDCnt_<licence>_<year>), MariaDB.

-- Parameters, one row (CntPrm_Cve = '0001'). The forms read it with SELECT * by column position, so the
-- column order is part of the contract. Columns named CntPrm_ResNN are not read by the program.
CREATE TABLE IF NOT EXISTS CntPrm (
  CntPrm_Cve      VARCHAR(4)    NOT NULL PRIMARY KEY,           -- 0
  CntPrm_MesOpe   VARCHAR(2)    NOT NULL DEFAULT '1',           -- 1 operating month, "1".."12"
  CntPrm_VecAud   VARCHAR(20)   NOT NULL DEFAULT '0000000000',  -- 2
  CntPrm_FolDia   INT           NOT NULL DEFAULT 0,             -- 3 folio of the journal book
  CntPrm_FolMay   INT           NOT NULL DEFAULT 0,             -- 4 folio of the ledger
  CntPrm_Res05    VARCHAR(20)   NULL,                           -- 5
  CntPrm_Dom      VARCHAR(100)  NULL,                           -- 6 address
  CntPrm_Col      VARCHAR(60)   NULL,                           -- 7
  CntPrm_Ciu      VARCHAR(60)   NULL,                           -- 8
  CntPrm_Rfc      VARCHAR(15)   NULL,                           -- 9
  CntPrm_CtaRes   VARCHAR(9)    NULL,                           -- 10 result account "MMMM SSSS"
  CntPrm_Res11    VARCHAR(20)   NULL,                           -- 11
  CntPrm_Tc01     DECIMAL(12,4) NOT NULL DEFAULT 1,             -- 12..23 dollar rate of each month
  CntPrm_Tc02     DECIMAL(12,4) NOT NULL DEFAULT 1,
  CntPrm_Tc03     DECIMAL(12,4) NOT NULL DEFAULT 1,
  CntPrm_Tc04     DECIMAL(12,4) NOT NULL DEFAULT 1,
  CntPrm_Tc05     DECIMAL(12,4) NOT NULL DEFAULT 1,
  CntPrm_Tc06     DECIMAL(12,4) NOT NULL DEFAULT 1,
  CntPrm_Tc07     DECIMAL(12,4) NOT NULL DEFAULT 1,
  CntPrm_Tc08     DECIMAL(12,4) NOT NULL DEFAULT 1,
  CntPrm_Tc09     DECIMAL(12,4) NOT NULL DEFAULT 1,
  CntPrm_Tc10     DECIMAL(12,4) NOT NULL DEFAULT 1,
  CntPrm_Tc11     DECIMAL(12,4) NOT NULL DEFAULT 1,
  CntPrm_Tc12     DECIMAL(12,4) NOT NULL DEFAULT 1,
  CntPrm_Res24    VARCHAR(20)   NULL,                           -- 24
  CntPrm_ExhPol   VARCHAR(10)   NOT NULL DEFAULT '0',           -- 25
  CntPrm_CtaAju   VARCHAR(9)    NULL,                           -- 26
  CntPrm_PolCheck VARCHAR(10)   NOT NULL DEFAULT '0',           -- 27
  CntPrm_Res28    VARCHAR(20)   NULL,                           -- 28
  CntPrm_PathUrl  VARCHAR(200)  NULL,                           -- 29
  CntPrm_Iva      VARCHAR(10)   NOT NULL DEFAULT '0',           -- 30
  CntPrm_DecIva   DECIMAL(12,4) NOT NULL DEFAULT 1,             -- 31
  CntPrm_VecSup   VARCHAR(20)   NOT NULL DEFAULT '0000000000',  -- 32
  CntPrm_ConVta   VARCHAR(10)   NOT NULL DEFAULT '0',           -- 33
  CntPrm_SelCarp  VARCHAR(1)    NULL DEFAULT '0',               -- 34 "0" = standard sales folders
  CntPrm_Res35    VARCHAR(20)   NULL,                           -- 35
  CntPrm_Res36    VARCHAR(20)   NULL,                           -- 36
  CntPrm_VecCnt   VARCHAR(20)   NOT NULL DEFAULT '0000000000',  -- 37
  CntPrm_ResIng   VARCHAR(3)    NULL,                           -- 38..41 aOrd of the income, cost,
  CntPrm_ResCto   VARCHAR(3)    NULL,                           --        expense and result lines
  CntPrm_ResGto   VARCHAR(3)    NULL,                           --        of vwResAnual
  CntPrm_ResRes   VARCHAR(3)    NULL,
  CntPrm_Iva0     DECIMAL(6,2)  NOT NULL DEFAULT 16,            -- 42..45 VAT rates
  CntPrm_Iva1     DECIMAL(6,2)  NOT NULL DEFAULT 11,
  CntPrm_Iva2     DECIMAL(6,2)  NOT NULL DEFAULT 0,
  CntPrm_Iva3     DECIMAL(6,2)  NOT NULL DEFAULT 0
);

-- Chart of accounts: main accounts "MMMM" and sub-accounts "MMMM SSSS". The first digit is the class:
-- 1 assets, 2 liabilities, 3 equity, 4 income, 5 costs and expenses.
CREATE TABLE IF NOT EXISTS CntCta (
  CntCta_Cta VARCHAR(9)  NOT NULL PRIMARY KEY,
  CntCta_Nom VARCHAR(60) NOT NULL
);

-- Journal: entry headers (month "01".."12"; keys starting with PA are opening entries) and their lines.
CREATE TABLE IF NOT EXISTS CntPol (
  CntPol_Cve VARCHAR(10)  NOT NULL PRIMARY KEY,
  CntPol_Mes CHAR(2)      NOT NULL,
  CntPol_Con VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS CntMov (
  CntMov_Id  INT           NOT NULL AUTO_INCREMENT PRIMARY KEY,
  CntMov_Cve VARCHAR(10)   NOT NULL,
  CntMov_Cta VARCHAR(9)    NOT NULL,
  CntMov_Deb DECIMAL(18,2) NOT NULL DEFAULT 0,
  CntMov_Hab DECIMAL(18,2) NOT NULL DEFAULT 0,
  KEY (CntMov_Cve),
  KEY (CntMov_Cta)
);

-- Layout of the balance sheet (two columns per line; aReg 0 account, 1 formula of accounts, 2 formula of
-- subtotals, 3 blank) and of the annual income statement (aCon groups the lines for the bar chart).
CREATE TABLE IF NOT EXISTS CntEfi (
  CntEfi_Ord  VARCHAR(3)   NOT NULL PRIMARY KEY,
  CntEfi_Reg1 VARCHAR(1)   NULL,
  CntEfi_Cta1 VARCHAR(9)   NULL,
  CntEfi_Nom1 VARCHAR(60)  NULL,
  CntEfi_Num1 VARCHAR(2)   NULL,
  CntEfi_For1 VARCHAR(100) NULL,
  CntEfi_Reg2 VARCHAR(1)   NULL,
  CntEfi_Cta2 VARCHAR(9)   NULL,
  CntEfi_Nom2 VARCHAR(60)  NULL,
  CntEfi_Num2 VARCHAR(2)   NULL,
  CntEfi_For2 VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS CntEdr (
  CntEdr_Ord  VARCHAR(3)   NOT NULL PRIMARY KEY,
  CntEdr_Con  INT          NOT NULL DEFAULT 0,
  CntEdr_Reg1 VARCHAR(1)   NULL,
  CntEdr_Cta1 VARCHAR(9)   NULL,
  CntEdr_Nom1 VARCHAR(60)  NULL,
  CntEdr_Num1 VARCHAR(2)   NULL,
  CntEdr_For1 VARCHAR(100) NULL
);

-- Journal lines with their entry's key and month.
CREATE OR REPLACE VIEW vwDiaGrl AS
  SELECT p.CntPol_Cve AS aCve, p.CntPol_Mes AS aMes, m.CntMov_Cta AS aCta, m.CntMov_Deb AS aDeb, m.CntMov_Hab AS aHab
  FROM CntMov m JOIN CntPol p ON p.CntPol_Cve = m.CntMov_Cve;

-- Each account with the debits and credits of the year (a main account adds up its sub-accounts).
CREATE OR REPLACE VIEW CntCdx AS
  SELECT c.CntCta_Cta AS CntCdx_Cta, c.CntCta_Nom AS CntCdx_Nom,
         COALESCE(SUM(m.CntMov_Deb), 0) AS CntCdx_Deb, COALESCE(SUM(m.CntMov_Hab), 0) AS CntCdx_Hab
  FROM CntCta c LEFT JOIN CntMov m ON LEFT(m.CntMov_Cta, LENGTH(c.CntCta_Cta)) = c.CntCta_Cta
  GROUP BY c.CntCta_Cta, c.CntCta_Nom;

-- Sub-accounts for the catalogue lookup.
CREATE OR REPLACE VIEW vwSubCta AS
  SELECT CntCta_Cta AS aCta, CntCta_Nom AS aNom FROM CntCta WHERE LENGTH(CntCta_Cta) = 9;

CREATE OR REPLACE VIEW vwEfi AS
  SELECT CntEfi_Ord AS aOrd,
         CntEfi_Reg1 AS aReg1, CntEfi_Cta1 AS aCta1, CntEfi_Nom1 AS aNom1, CntEfi_Num1 AS aNum1, CntEfi_For1 AS aFor1,
         CAST(0 AS DECIMAL(18,2)) AS aTot1,
         CntEfi_Reg2 AS aReg2, CntEfi_Cta2 AS aCta2, CntEfi_Nom2 AS aNom2, CntEfi_Num2 AS aNum2, CntEfi_For2 AS aFor2,
         CAST(0 AS DECIMAL(18,2)) AS aTot2
  FROM CntEfi;

CREATE OR REPLACE VIEW vwResAnual AS
  SELECT CntEdr_Ord AS aOrd, CntEdr_Con AS aCon,
         CntEdr_Reg1 AS aReg1, CntEdr_Cta1 AS aCta1, CntEdr_Nom1 AS aNom1, CntEdr_Num1 AS aNum1, CntEdr_For1 AS aFor1,
         CAST(0 AS DECIMAL(18,2)) AS Ene, CAST(0 AS DECIMAL(18,2)) AS Feb, CAST(0 AS DECIMAL(18,2)) AS Mar,
         CAST(0 AS DECIMAL(18,2)) AS Abr, CAST(0 AS DECIMAL(18,2)) AS May, CAST(0 AS DECIMAL(18,2)) AS Jun,
         CAST(0 AS DECIMAL(18,2)) AS Jul, CAST(0 AS DECIMAL(18,2)) AS Ago, CAST(0 AS DECIMAL(18,2)) AS Sep,
         CAST(0 AS DECIMAL(18,2)) AS Oct, CAST(0 AS DECIMAL(18,2)) AS Nov, CAST(0 AS DECIMAL(18,2)) AS Dic,
         CAST(0 AS DECIMAL(18,2)) AS Tot
  FROM CntEdr;

-- Slices of the pie charts, in the order the forms fill them by position.
CREATE OR REPLACE VIEW vwGsf AS
            SELECT 1 AS aOrd, 'Activo' AS aNom, CAST(0 AS DECIMAL(18,2)) AS aTot
  UNION ALL SELECT 2, 'Pasivo', 0
  UNION ALL SELECT 3, 'Capital', 0
  UNION ALL SELECT 4, 'Resultado', 0;

CREATE OR REPLACE VIEW vwGre AS
            SELECT 1 AS aOrd, 'Ingresos' AS aNom, CAST(0 AS DECIMAL(18,2)) AS aTot
  UNION ALL SELECT 2, 'Costo', 0
  UNION ALL SELECT 3, 'Gastos', 0
  UNION ALL SELECT 4, 'Resultado', 0;

-- Name of an account ("MMMM SSSS" or "MMMM"); no row when it does not exist.
CREATE OR REPLACE PROCEDURE sp_NomSub(IN pCta VARCHAR(9))
  SELECT CntCta_Nom AS aNom FROM CntCta WHERE CntCta_Cta = pCta;

CREATE OR REPLACE PROCEDURE sp_Mayor(IN pCta VARCHAR(9))
  SELECT CntCta_Cta AS aCta, CntCta_Nom AS aNom FROM CntCta WHERE CntCta_Cta = pCta AND LENGTH(CntCta_Cta) = 4;

CREATE OR REPLACE PROCEDURE sp_SubCta(IN pCta VARCHAR(9))
  SELECT CntCta_Cta AS aCta, CntCta_Nom AS aNom FROM CntCta WHERE CntCta_Cta = pCta AND LENGTH(CntCta_Cta) = 9;

-- Balance at the end of month pMes (opening entries included) of each main account of class pRub,
-- as pSig * (debits - credits).
CREATE OR REPLACE PROCEDURE sp_BalGrlRub(IN pRub VARCHAR(1), IN pMes CHAR(2), IN pSig INT)
  SELECT c.CntCta_Cta AS aCta, c.CntCta_Nom AS aNom,
         CAST(pSig * COALESCE(SUM(d.aDeb - d.aHab), 0) AS DECIMAL(18,2)) AS aTot
  FROM CntCta c LEFT JOIN vwDiaGrl d ON LEFT(d.aCta, 4) = c.CntCta_Cta AND d.aMes <= pMes
  WHERE LENGTH(c.CntCta_Cta) = 4 AND LEFT(c.CntCta_Cta, 1) = pRub
  GROUP BY c.CntCta_Cta, c.CntCta_Nom
  ORDER BY c.CntCta_Cta;

-- The same balance for the accounts starting with pCta; always one row.
CREATE OR REPLACE PROCEDURE sp_BalGrlRubCta(IN pCta VARCHAR(9), IN pMes CHAR(2), IN pSig INT)
  SELECT pCta AS aCta,
         COALESCE((SELECT CntCta_Nom FROM CntCta WHERE CntCta_Cta = pCta), '') AS aNom,
         CAST(pSig * COALESCE(SUM(aDeb - aHab), 0) AS DECIMAL(18,2)) AS aTot
  FROM vwDiaGrl WHERE LEFT(aCta, LENGTH(pCta)) = pCta AND aMes <= pMes;

-- Movement of the month pMes only (opening entries left out, as in the statement) of the accounts
-- starting with pRub, as pSig * (debits - credits).
CREATE OR REPLACE PROCEDURE sp_ResMes(IN pRub VARCHAR(9), IN pMes CHAR(2), IN pSig INT)
  SELECT CAST(pSig * COALESCE(SUM(aDeb - aHab), 0) AS DECIMAL(18,2)) AS aTot
  FROM vwDiaGrl WHERE LEFT(aCta, LENGTH(pRub)) = pRub AND aMes = pMes AND LEFT(aCve, 2) <> 'PA';
