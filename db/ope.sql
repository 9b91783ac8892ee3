-- Operations database (BDOpe_<licence>_<year>), MariaDB.
CREATE TABLE IF NOT EXISTS OpeSeguridad (
  OpeSeg_Id INT AUTO_INCREMENT PRIMARY KEY,
  OpeSeg_Fecha DATE NOT NULL,
  OpeSeg_Hora CHAR(8) NOT NULL,
  OpeSeg_Usuario VARCHAR(50) NOT NULL,
  OpeSeg_Tipo CHAR(1) NOT NULL,
  OpeSeg_Actividad VARCHAR(200) NOT NULL
);

-- Supplies: raw material (key 1xxxxx), labour (2xxxxx), equipment (3xxxxx). Read by ordinal: 1 = name.
CREATE TABLE IF NOT EXISTS OpeIns (
  OpeIns_Cve CHAR(6) NOT NULL PRIMARY KEY,
  OpeIns_Des VARCHAR(60) NOT NULL DEFAULT '',
  OpeIns_Uco VARCHAR(10) NOT NULL DEFAULT '',
  OpeIns_Pco DECIMAL(18,4) NOT NULL DEFAULT 0
);

-- Basics (key 4xxxxx), read by ordinal: 1 name, 2 unit, 5 image file, 9 yield factor Fr.
CREATE TABLE IF NOT EXISTS OpeBas (
  OpeBas_Cve CHAR(6) NOT NULL PRIMARY KEY,
  OpeBas_Des VARCHAR(60) NOT NULL DEFAULT '',
  OpeBas_Uni VARCHAR(10) NOT NULL DEFAULT '',
  OpeBas_Gpo CHAR(3) NOT NULL DEFAULT '',
  OpeBas_Sel VARCHAR(30) NOT NULL DEFAULT '',
  OpeBas_Img VARCHAR(100) NOT NULL DEFAULT '',
  OpeBas_Pmi DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeBas_Pde DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeBas_Pco DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeBas_Fr DECIMAL(18,4) NOT NULL DEFAULT 1
);

-- Composition lines of recipes (owner 5+PLU) and basics (owner 4xxxxx): supply or basic, quantity, % waste.
CREATE TABLE IF NOT EXISTS OpeCdx (
  OpeCdx_Cve CHAR(6) NOT NULL,
  OpeCdx_Ins CHAR(6) NOT NULL,
  OpeCdx_Vol DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeCdx_Pde DECIMAL(18,4) NOT NULL DEFAULT 0,
  PRIMARY KEY (OpeCdx_Cve, OpeCdx_Ins)
);

-- Composition lines with the supply's or basic's name, unit and unit cost (a basic's stored OpeBas_Pco).
CREATE OR REPLACE VIEW vwCdx AS
  SELECT OpeCdx_Cve AS aCve, OpeCdx_Ins AS aIns, COALESCE(OpeIns_Des, OpeBas_Des) AS aDes, OpeCdx_Vol AS aVol,
         COALESCE(OpeIns_Uco, OpeBas_Uni) AS aUni, COALESCE(OpeIns_Pco, OpeBas_Pco) AS aPan, OpeCdx_Pde AS aPde,
         OpeCdx_Vol * (1 + OpeCdx_Pde / 100) * COALESCE(OpeIns_Pco, OpeBas_Pco) AS aExt,
         COALESCE(OpeBas_Img, '') AS aImg
  FROM OpeCdx LEFT JOIN OpeIns ON OpeIns_Cve = OpeCdx_Ins LEFT JOIN OpeBas ON OpeBas_Cve = OpeCdx_Ins;

-- Recipes (key "5" + PLU), read by ordinal: 11 sale price, 12 ideal cost %.
CREATE TABLE IF NOT EXISTS OpeRec (
  OpeRec_Cve CHAR(6) NOT NULL PRIMARY KEY,
  OpeRec_Des VARCHAR(60) NOT NULL DEFAULT '',
  OpeRec_Uni VARCHAR(10) NOT NULL DEFAULT '',
  OpeRec_Gpo CHAR(3) NOT NULL DEFAULT '',
  OpeRec_Sel VARCHAR(30) NOT NULL DEFAULT '',
  OpeRec_Img VARCHAR(100) NOT NULL DEFAULT '',
  OpeRec_Pmi DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeRec_Pde DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeRec_Pco DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeRec_Fr DECIMAL(18,4) NOT NULL DEFAULT 1,
  OpeRec_Tip INT NOT NULL DEFAULT 0,
  OpeRec_Ven DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeRec_Pc1 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeRec_Pc2 DECIMAL(18,4) NOT NULL DEFAULT 0
);

-- Operation parameters, one row per key ('0001'), read by ordinal: 1 tool use %, 2 overheads %, 3 IVA %,
-- 4 IVA included ('0'/'1'), 5/6 min/max variance %, 7 operating month, 13 exchange rate, 18-25 stores and
-- accounts, 26 VecCom, 32 VecFac. Unnamed positions are kept as OpePrm_nn.
CREATE TABLE IF NOT EXISTS OpePrm (
  OpePrm_Cve CHAR(4) NOT NULL PRIMARY KEY,
  OpePrm_UsoHer DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpePrm_Ind DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpePrm_Iva DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpePrm_IvaInc CHAR(1) NOT NULL DEFAULT '0',
  OpePrm_PctoMin DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpePrm_PctoMax DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpePrm_MesOpe VARCHAR(2) NOT NULL DEFAULT '01',
  OpePrm_08 VARCHAR(50) NULL, OpePrm_09 VARCHAR(50) NULL, OpePrm_10 VARCHAR(50) NULL,
  OpePrm_11 VARCHAR(50) NULL, OpePrm_12 VARCHAR(50) NULL,
  OpePrm_Tca DECIMAL(18,4) NOT NULL DEFAULT 1,
  OpePrm_14 VARCHAR(50) NULL, OpePrm_15 VARCHAR(50) NULL, OpePrm_16 VARCHAR(50) NULL, OpePrm_17 VARCHAR(50) NULL,
  OpePrm_AlmCom CHAR(3) NOT NULL DEFAULT '001',
  OpePrm_AlmVta CHAR(3) NOT NULL DEFAULT '001',
  OpePrm_Adu VARCHAR(50) NOT NULL DEFAULT '',
  OpePrm_CtaIva VARCHAR(20) NOT NULL DEFAULT '',
  OpePrm_NomCtaIva VARCHAR(60) NOT NULL DEFAULT '',
  OpePrm_Tipo VARCHAR(10) NOT NULL DEFAULT '',
  OpePrm_CtaComPrv VARCHAR(20) NOT NULL DEFAULT '',
  OpePrm_NomComPrv VARCHAR(60) NOT NULL DEFAULT '',
  OpePrm_VecCom VARCHAR(100) NOT NULL DEFAULT '',
  OpePrm_27 VARCHAR(50) NULL, OpePrm_28 VARCHAR(50) NULL, OpePrm_29 VARCHAR(50) NULL,
  OpePrm_30 VARCHAR(50) NULL, OpePrm_31 VARCHAR(50) NULL,
  OpePrm_VecFac VARCHAR(100) NOT NULL DEFAULT ''
);

-- Recipe costs (frmAud_Recetario, frmAud_Auditar): production groups, PLUs, recipe types and the views.

-- Production groups: OpeGpo_Ins is the supply the group produces, OpeStk its stock lines.
CREATE TABLE IF NOT EXISTS OpeGpo (
  OpeGpo_Clave CHAR(3) NOT NULL PRIMARY KEY,
  OpeGpo_Desc VARCHAR(60),
  OpeGpo_Ins CHAR(6),
  OpeGpo_Can DECIMAL(18,4)
);

CREATE TABLE IF NOT EXISTS OpeStk (
  OpeStk_Gpo CHAR(3) NOT NULL,
  OpeStk_Ins CHAR(6) NOT NULL,
  OpeStk_Max DECIMAL(18,4),
  OpeStk_Pes DECIMAL(18,4),
  PRIMARY KEY (OpeStk_Gpo, OpeStk_Ins)
);

-- PLUs sold (the Auditar counts those without a recipe).
CREATE TABLE IF NOT EXISTS OpePlu (
  OpePlu_Plu VARCHAR(5) NOT NULL PRIMARY KEY,
  OpePlu_Des VARCHAR(60),
  OpePlu_Mo1 DECIMAL(18,4),
  OpePlu_Mo2 DECIMAL(18,4)
);

-- Recipe types, in the order of the type combo (aTip = position).
CREATE TABLE IF NOT EXISTS OpeTip (
  OpeTip_Cve INT NOT NULL PRIMARY KEY,
  OpeTip_Des VARCHAR(30)
);
INSERT IGNORE INTO OpeTip VALUES (0, 'Alimentos'), (1, 'Bebidas'), (2, 'Vinos y licores'), (3, 'Postres'), (4, 'Otros');

CREATE OR REPLACE VIEW vwTipos AS
  SELECT OpeTip_Cve AS aTip, OpeTip_Des AS aDes FROM OpeTip ORDER BY OpeTip_Cve;

CREATE OR REPLACE VIEW vwIns AS
  SELECT OpeIns_Cve AS aCve, OpeIns_Des AS aDes, OpeIns_Uco AS aUni, OpeIns_Pco AS aPan,
         CAST(LEFT(OpeIns_Cve, 1) AS INT) AS aSup
  FROM OpeIns;

CREATE OR REPLACE VIEW vwBas AS
  SELECT OpeBas_Cve AS aCve, OpeBas_Des AS aDes, OpeBas_Uni AS aUni, OpeBas_Fr AS aFr
  FROM OpeBas;

-- Recipes with the columns the forms fill in (costs, percentages, aFil).
CREATE OR REPLACE VIEW vwRec AS
  SELECT OpeRec_Cve AS aCve, OpeRec_Des AS aDes, OpeRec_Uni AS aUni, OpeRec_Gpo AS aGpo, OpeRec_Sel AS aSel,
         OpeRec_Tip AS aTip, COALESCE(OpeRec_Img, '') AS aImg, OpeRec_Pmi AS aPmi, OpeRec_Ven AS aVen,
         OpeRec_Pc1 AS aPc1, OpeRec_Pc2 AS aPc2,
         CAST(0 AS DECIMAL(18,4)) AS aCmp, CAST(0 AS DECIMAL(18,4)) AS aCmo, CAST(0 AS DECIMAL(18,4)) AS aCeq,
         CAST(0 AS DECIMAL(18,4)) AS aCdi, CAST(0 AS DECIMAL(18,4)) AS aCmi, CAST(0 AS DECIMAL(18,4)) AS aCuh,
         CAST(0 AS DECIMAL(18,4)) AS aCin, CAST(0 AS DECIMAL(18,4)) AS aCun, CAST(0 AS DECIMAL(18,4)) AS aPoc,
         CAST(0 AS DECIMAL(18,4)) AS aVei, CAST(0 AS DECIMAL(18,4)) AS aVi1, CAST(0 AS DECIMAL(18,4)) AS aVi2,
         CAST('0' AS CHAR(1)) AS aFil
  FROM OpeRec;

-- One row per recipe line with the recipe's name, group, selection and picture, for the printout.
CREATE OR REPLACE VIEW vwRecRec AS
  SELECT OpeRec_Cve AS aRec, OpeRec_Des AS aDre, OpeRec_Uni AS aUre, OpeRec_Gpo AS aGpo, OpeRec_Sel AS aSel,
         OpeRec_Img AS aImg, aIns, aDes, aVol, aUni, aPan, aPde,
         CAST(NULL AS CHAR(60)) AS aDin, CAST(NULL AS CHAR(10)) AS aUin, CAST(NULL AS BINARY(1)) AS aJpg
  FROM OpeRec INNER JOIN vwCdx ON aCve = OpeRec_Cve;

CREATE OR REPLACE VIEW vwBasRec AS
  SELECT OpeCdx_Cve AS aBas, OpeCdx_Ins AS aIns FROM OpeCdx WHERE OpeCdx_Cve LIKE '4%';

CREATE OR REPLACE VIEW vwPlu AS
  SELECT OpePlu_Plu AS aPlu, OpePlu_Des AS aDes, LEFT(OpePlu_Plu, 1) AS aSup, LENGTH(TRIM(OpePlu_Plu)) AS aLen,
         OpePlu_Mo1 AS aMo1, OpePlu_Mo2 AS aMo2
  FROM OpePlu;
