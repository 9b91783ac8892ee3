-- Operations database (BDOpe_<licence>_<year>), MariaDB.
CREATE TABLE IF NOT EXISTS OpeSeguridad (
  OpeSeg_Id INT AUTO_INCREMENT PRIMARY KEY,
  OpeSeg_Fecha DATE NOT NULL,
  OpeSeg_Hora CHAR(8) NOT NULL,
  OpeSeg_Usuario VARCHAR(50) NOT NULL,
  OpeSeg_Tipo CHAR(1) NOT NULL,
  OpeSeg_Actividad VARCHAR(200) NOT NULL
);

-- Supplies (aTip = position in vwTipos, aSel = '0'/'1' flags by selection number, aGpo = OpeGpo key).
CREATE TABLE IF NOT EXISTS OpeIns (
  OpeIns_Cve VARCHAR(15) NOT NULL PRIMARY KEY,
  OpeIns_Des VARCHAR(60) NOT NULL DEFAULT '',
  OpeIns_Uco VARCHAR(10) NOT NULL DEFAULT '',
  OpeIns_Pco DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeIns_Tip INT NOT NULL DEFAULT 0,
  OpeIns_Sel VARCHAR(100) NOT NULL DEFAULT '',
  OpeIns_Gpo CHAR(3) NOT NULL DEFAULT ''
);

-- Basics (key 4xxxxx), read by ordinal: 1 name, 2 unit, 5 image file, 9 yield factor Fr; OpeBas_Pco is the
-- stored unit cost.
CREATE TABLE IF NOT EXISTS OpeBas (
  OpeBas_Cve CHAR(6) NOT NULL PRIMARY KEY,
  OpeBas_Des VARCHAR(60) NOT NULL DEFAULT '',
  OpeBas_Uni VARCHAR(10) NOT NULL DEFAULT '',
  OpeBas_Gpo CHAR(3) NOT NULL DEFAULT '',
  OpeBas_Sel VARCHAR(100) NOT NULL DEFAULT '',
  OpeBas_Img VARCHAR(100) NOT NULL DEFAULT '',
  OpeBas_Pco DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeBas_Pde DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeBas_Tip INT NOT NULL DEFAULT 0,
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
  OpeRec_Sel VARCHAR(100) NOT NULL DEFAULT '',
  OpeRec_Img VARCHAR(100) NOT NULL DEFAULT '',
  OpeRec_Tip INT NOT NULL DEFAULT 0,
  OpeRec_Pmi DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeRec_Pc2 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeRec_Fr DECIMAL(18,4) NOT NULL DEFAULT 1,
  OpeRec_Obs VARCHAR(100) NOT NULL DEFAULT '',
  OpeRec_Ven DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeRec_Pc1 DECIMAL(18,4) NOT NULL DEFAULT 0
);

-- Catalogues of groups, selections, warehouses, clients and suppliers (the lookup dialogs list the
-- views; the forms read the tables by column position: OpeGpo/OpeAlm/OpeSel 1 = name, OpeCli/OpePrv 2 = name).
CREATE TABLE IF NOT EXISTS OpeGpo (
  OpeGpo_Clave CHAR(3) NOT NULL PRIMARY KEY,
  OpeGpo_Desc VARCHAR(60) NOT NULL DEFAULT '',
  OpeGpo_Scv CHAR(1) NOT NULL DEFAULT '0',
  OpeGpo_Ins VARCHAR(15) NULL,
  OpeGpo_Can DECIMAL(18,4) NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS OpeAlm (
  OpeAlm_Clave CHAR(3) NOT NULL PRIMARY KEY,
  OpeAlm_Nombre VARCHAR(60) NOT NULL DEFAULT '',
  OpeAlm_Scv CHAR(1) NOT NULL DEFAULT '0'
);
CREATE TABLE IF NOT EXISTS OpeSel (
  OpeSel_Clave CHAR(3) NOT NULL PRIMARY KEY,
  OpeSel_Desc VARCHAR(60) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS OpeCli (
  OpeCli_Cve CHAR(5) NOT NULL PRIMARY KEY,
  OpeCli_Rfc VARCHAR(15) NOT NULL DEFAULT '',
  OpeCli_Nom VARCHAR(60) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS OpePrv (
  OpePrv_Cve CHAR(5) NOT NULL PRIMARY KEY,
  OpePrv_Rfc VARCHAR(15) NOT NULL DEFAULT '',
  OpePrv_Nom VARCHAR(60) NOT NULL DEFAULT ''
);
CREATE OR REPLACE VIEW vwGpo AS SELECT OpeGpo_Clave AS aCve, OpeGpo_Desc AS aDes, OpeGpo_Scv AS aScv FROM OpeGpo;
CREATE OR REPLACE VIEW vwAlm AS SELECT OpeAlm_Clave AS aCve, OpeAlm_Nombre AS aDes, OpeAlm_Scv AS aScv FROM OpeAlm;
CREATE OR REPLACE VIEW vwSel AS SELECT OpeSel_Clave AS aCve, OpeSel_Desc AS aDes FROM OpeSel;
CREATE OR REPLACE VIEW vwCli AS SELECT OpeCli_Cve AS aCve, OpeCli_Nom AS aDes FROM OpeCli;
CREATE OR REPLACE VIEW vwPrv AS SELECT OpePrv_Cve AS aCve, OpePrv_Nom AS aDes FROM OpePrv;

-- Operating parameters: one row, key '0001', read by column position (see the forms' Leer_Parametros):
-- 1-6 FecPlu; 7 MesOpe, 13 Tca, 18-26, 32 VecFac, 69 VecSup, 71 PathUrl, 103-106 IVA rates. OpePrm_Xnnn
-- are positions no form reads.
CREATE TABLE IF NOT EXISTS OpePrm (
  OpePrm_Cve CHAR(4) NOT NULL PRIMARY KEY,
  OpePrm_UsoHer DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpePrm_Ind DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpePrm_Iva DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpePrm_IvaInc VARCHAR(1) NOT NULL DEFAULT '0',
  OpePrm_PctoMin DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpePrm_PctoMax DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpePrm_MesOpe VARCHAR(2) NOT NULL DEFAULT '01',
  OpePrm_X008 VARCHAR(10) NULL,
  OpePrm_X009 VARCHAR(10) NULL,
  OpePrm_X010 VARCHAR(10) NULL,
  OpePrm_X011 VARCHAR(10) NULL,
  OpePrm_X012 VARCHAR(10) NULL,
  OpePrm_Tca DECIMAL(18,4) NOT NULL DEFAULT 1,
  OpePrm_X014 VARCHAR(10) NULL,
  OpePrm_X015 VARCHAR(10) NULL,
  OpePrm_X016 VARCHAR(10) NULL,
  OpePrm_X017 VARCHAR(10) NULL,
  OpePrm_AlmCom VARCHAR(3) NOT NULL DEFAULT '001',
  OpePrm_AlmVta VARCHAR(3) NOT NULL DEFAULT '001',
  OpePrm_Adu VARCHAR(50) NOT NULL DEFAULT '',
  OpePrm_CtaIva VARCHAR(30) NOT NULL DEFAULT '',
  OpePrm_NomCtaIva VARCHAR(60) NOT NULL DEFAULT '',
  OpePrm_Tipo VARCHAR(10) NOT NULL DEFAULT '',
  OpePrm_CtaComPrv VARCHAR(30) NOT NULL DEFAULT '',
  OpePrm_NomComPrv VARCHAR(60) NOT NULL DEFAULT '',
  OpePrm_VecCom VARCHAR(100) NOT NULL DEFAULT '',
  OpePrm_X027 VARCHAR(10) NULL,
  OpePrm_X028 VARCHAR(10) NULL,
  OpePrm_X029 VARCHAR(10) NULL,
  OpePrm_X030 VARCHAR(10) NULL,
  OpePrm_X031 VARCHAR(10) NULL,
  OpePrm_VecFac VARCHAR(100) NOT NULL DEFAULT '',
  OpePrm_X033 VARCHAR(10) NULL,
  OpePrm_X034 VARCHAR(10) NULL,
  OpePrm_X035 VARCHAR(10) NULL,
  OpePrm_X036 VARCHAR(10) NULL,
  OpePrm_X037 VARCHAR(10) NULL,
  OpePrm_X038 VARCHAR(10) NULL,
  OpePrm_X039 VARCHAR(10) NULL,
  OpePrm_X040 VARCHAR(10) NULL,
  OpePrm_X041 VARCHAR(10) NULL,
  OpePrm_X042 VARCHAR(10) NULL,
  OpePrm_X043 VARCHAR(10) NULL,
  OpePrm_X044 VARCHAR(10) NULL,
  OpePrm_X045 VARCHAR(10) NULL,
  OpePrm_X046 VARCHAR(10) NULL,
  OpePrm_X047 VARCHAR(10) NULL,
  OpePrm_X048 VARCHAR(10) NULL,
  OpePrm_X049 VARCHAR(10) NULL,
  OpePrm_X050 VARCHAR(10) NULL,
  OpePrm_X051 VARCHAR(10) NULL,
  OpePrm_X052 VARCHAR(10) NULL,
  OpePrm_X053 VARCHAR(10) NULL,
  OpePrm_X054 VARCHAR(10) NULL,
  OpePrm_X055 VARCHAR(10) NULL,
  OpePrm_X056 VARCHAR(10) NULL,
  OpePrm_X057 VARCHAR(10) NULL,
  OpePrm_X058 VARCHAR(10) NULL,
  OpePrm_X059 VARCHAR(10) NULL,
  OpePrm_X060 VARCHAR(10) NULL,
  OpePrm_X061 VARCHAR(10) NULL,
  OpePrm_X062 VARCHAR(10) NULL,
  OpePrm_X063 VARCHAR(10) NULL,
  OpePrm_X064 VARCHAR(10) NULL,
  OpePrm_X065 VARCHAR(10) NULL,
  OpePrm_X066 VARCHAR(10) NULL,
  OpePrm_X067 VARCHAR(10) NULL,
  OpePrm_X068 VARCHAR(10) NULL,
  OpePrm_VecSup VARCHAR(100) NOT NULL DEFAULT '',
  OpePrm_X070 VARCHAR(10) NULL,
  OpePrm_PathUrl VARCHAR(200) NOT NULL DEFAULT '',
  OpePrm_X072 VARCHAR(10) NULL,
  OpePrm_X073 VARCHAR(10) NULL,
  OpePrm_X074 VARCHAR(10) NULL,
  OpePrm_X075 VARCHAR(10) NULL,
  OpePrm_X076 VARCHAR(10) NULL,
  OpePrm_X077 VARCHAR(10) NULL,
  OpePrm_X078 VARCHAR(10) NULL,
  OpePrm_X079 VARCHAR(10) NULL,
  OpePrm_X080 VARCHAR(10) NULL,
  OpePrm_X081 VARCHAR(10) NULL,
  OpePrm_X082 VARCHAR(10) NULL,
  OpePrm_X083 VARCHAR(10) NULL,
  OpePrm_X084 VARCHAR(10) NULL,
  OpePrm_X085 VARCHAR(10) NULL,
  OpePrm_X086 VARCHAR(10) NULL,
  OpePrm_X087 VARCHAR(10) NULL,
  OpePrm_X088 VARCHAR(10) NULL,
  OpePrm_X089 VARCHAR(10) NULL,
  OpePrm_X090 VARCHAR(10) NULL,
  OpePrm_X091 VARCHAR(10) NULL,
  OpePrm_X092 VARCHAR(10) NULL,
  OpePrm_X093 VARCHAR(10) NULL,
  OpePrm_X094 VARCHAR(10) NULL,
  OpePrm_X095 VARCHAR(10) NULL,
  OpePrm_X096 VARCHAR(10) NULL,
  OpePrm_X097 VARCHAR(10) NULL,
  OpePrm_X098 VARCHAR(10) NULL,
  OpePrm_X099 VARCHAR(10) NULL,
  OpePrm_X100 VARCHAR(10) NULL,
  OpePrm_X101 VARCHAR(10) NULL,
  OpePrm_X102 VARCHAR(10) NULL,
  OpePrm_Iva0 DECIMAL(18,4) NOT NULL DEFAULT 16,
  OpePrm_Iva1 DECIMAL(18,4) NOT NULL DEFAULT 11,
  OpePrm_Iva2 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpePrm_Iva3 DECIMAL(18,4) NOT NULL DEFAULT 0
);

CREATE OR REPLACE VIEW vwTipos AS
  SELECT 0 AS aTip, 'Alimentos' AS aDes UNION ALL SELECT 1, 'Bebidas' UNION ALL SELECT 2, 'Suministros'
  UNION ALL SELECT 3, 'Servicios' UNION ALL SELECT 4, 'Otros';

-- Monthly physical count (OpeIfi) and unit cost (OpeCif) per warehouse + supply (key = warehouse & supply):
-- position 1 is the opening (E00), positions 2-13 the end of January..December.
CREATE TABLE IF NOT EXISTS OpeIfi (
  OpeIfi_Cve VARCHAR(20) NOT NULL PRIMARY KEY,
  OpeIfi_E00 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeIfi_E01 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeIfi_E02 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeIfi_E03 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeIfi_E04 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeIfi_E05 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeIfi_E06 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeIfi_E07 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeIfi_E08 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeIfi_E09 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeIfi_E10 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeIfi_E11 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeIfi_E12 DECIMAL(18,4) NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS OpeCif (
  OpeCif_Cve VARCHAR(20) NOT NULL PRIMARY KEY,
  OpeCif_E00 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeCif_E01 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeCif_E02 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeCif_E03 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeCif_E04 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeCif_E05 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeCif_E06 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeCif_E07 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeCif_E08 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeCif_E09 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeCif_E10 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeCif_E11 DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeCif_E12 DECIMAL(18,4) NOT NULL DEFAULT 0
);
CREATE OR REPLACE VIEW vwIfi2 AS SELECT OpeIfi_Cve AS aCve, OpeIfi_E00 AS Ini, OpeIfi_E01 AS Ene, OpeIfi_E02 AS Feb, OpeIfi_E03 AS Mar, OpeIfi_E04 AS Abr, OpeIfi_E05 AS May, OpeIfi_E06 AS Jun, OpeIfi_E07 AS Jul, OpeIfi_E08 AS Ago, OpeIfi_E09 AS Sep, OpeIfi_E10 AS Oct, OpeIfi_E11 AS Nov, OpeIfi_E12 AS Dic FROM OpeIfi;
CREATE OR REPLACE VIEW vwCif2 AS SELECT OpeCif_Cve AS aCve, OpeCif_E00 AS Ini, OpeCif_E01 AS Ene, OpeCif_E02 AS Feb, OpeCif_E03 AS Mar, OpeCif_E04 AS Abr, OpeCif_E05 AS May, OpeCif_E06 AS Jun, OpeCif_E07 AS Jul, OpeCif_E08 AS Ago, OpeCif_E09 AS Sep, OpeCif_E10 AS Oct, OpeCif_E11 AS Nov, OpeCif_E12 AS Dic FROM OpeCif;
-- Physical inventory valued at cost (count x unit cost) per warehouse and supply, with the supply's group
-- (cost of sales): aE00 at the opening, aE01..aE12 at the end of each month.
CREATE OR REPLACE VIEW vwIfiCif AS
  SELECT LEFT(f.OpeIfi_Cve, 3) AS aAlm, i.OpeIns_Cve AS aIns, i.OpeIns_Gpo AS aGpo,
         f.OpeIfi_E00 * c.OpeCif_E00 AS aE00, f.OpeIfi_E01 * c.OpeCif_E01 AS aE01, f.OpeIfi_E02 * c.OpeCif_E02 AS aE02, f.OpeIfi_E03 * c.OpeCif_E03 AS aE03, f.OpeIfi_E04 * c.OpeCif_E04 AS aE04, f.OpeIfi_E05 * c.OpeCif_E05 AS aE05, f.OpeIfi_E06 * c.OpeCif_E06 AS aE06, f.OpeIfi_E07 * c.OpeCif_E07 AS aE07, f.OpeIfi_E08 * c.OpeCif_E08 AS aE08, f.OpeIfi_E09 * c.OpeCif_E09 AS aE09, f.OpeIfi_E10 * c.OpeCif_E10 AS aE10, f.OpeIfi_E11 * c.OpeCif_E11 AS aE11, f.OpeIfi_E12 * c.OpeCif_E12 AS aE12
  FROM OpeIfi f JOIN OpeCif c ON c.OpeCif_Cve = f.OpeIfi_Cve JOIN OpeIns i ON i.OpeIns_Cve = SUBSTRING(f.OpeIfi_Cve, 4);

-- Inventory documents (OpeDoc: type, folio, date, supplier/client, origin and destination warehouse, IVA)
-- and their lines (OpeMov). Entry types C,E,N,R,I,G; exit types F,S,D,T,V,M,K,P.
CREATE TABLE IF NOT EXISTS OpeDoc (
  OpeDoc_Tip CHAR(1) NOT NULL,
  OpeDoc_Fac VARCHAR(10) NOT NULL,
  OpeDoc_Fec DATE NOT NULL,
  OpeDoc_Num CHAR(5) NOT NULL DEFAULT '',
  OpeDoc_Alo CHAR(3) NOT NULL DEFAULT '',
  OpeDoc_Ald CHAR(3) NOT NULL DEFAULT '',
  OpeDoc_Iva DECIMAL(18,4) NOT NULL DEFAULT 0,
  PRIMARY KEY (OpeDoc_Tip, OpeDoc_Fac)
);
CREATE TABLE IF NOT EXISTS OpeMov (
  OpeMov_Id INT AUTO_INCREMENT PRIMARY KEY,
  OpeMov_Tip CHAR(1) NOT NULL,
  OpeMov_Fac VARCHAR(10) NOT NULL,
  OpeMov_Ins VARCHAR(15) NOT NULL,
  OpeMov_Can DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeMov_Ext DECIMAL(18,4) NOT NULL DEFAULT 0,
  OpeMov_Exc DECIMAL(18,4) NOT NULL DEFAULT 0
);
CREATE OR REPLACE VIEW vwMov AS
  SELECT m.OpeMov_Ins AS aIns, i.OpeIns_Des AS aNom, i.OpeIns_Sel AS aSel, i.OpeIns_Gpo AS aGpo,
         d.OpeDoc_Alo AS aAlo, d.OpeDoc_Ald AS aAld, d.OpeDoc_Tip AS aTip, d.OpeDoc_Fec AS aFec,
         MONTH(d.OpeDoc_Fec) AS aMes, d.OpeDoc_Fac AS aFac, d.OpeDoc_Num AS aNum, m.OpeMov_Can AS aCan, m.OpeMov_Ext AS aExt,
         m.OpeMov_Exc AS aExc
  FROM OpeMov m JOIN OpeDoc d ON d.OpeDoc_Tip = m.OpeMov_Tip AND d.OpeDoc_Fac = m.OpeMov_Fac
  LEFT JOIN OpeIns i ON i.OpeIns_Cve = m.OpeMov_Ins;

-- Annual grids: one row per supply (vwIfi, vwComSug), supplier, group or type; the months are filled by the forms.
CREATE OR REPLACE VIEW vwIfi AS
  SELECT OpeIns_Cve AS aCve, OpeIns_Des AS aDes, OpeIns_Uco AS aUco, OpeIns_Tip AS aTip, OpeIns_Sel AS aSel, OpeIns_Gpo AS aGpo,
         CAST(0 AS DECIMAL(18,4)) AS Ini, CAST(0 AS DECIMAL(18,4)) AS Ene, CAST(0 AS DECIMAL(18,4)) AS Feb, CAST(0 AS DECIMAL(18,4)) AS Mar, CAST(0 AS DECIMAL(18,4)) AS Abr, CAST(0 AS DECIMAL(18,4)) AS May, CAST(0 AS DECIMAL(18,4)) AS Jun, CAST(0 AS DECIMAL(18,4)) AS Jul, CAST(0 AS DECIMAL(18,4)) AS Ago, CAST(0 AS DECIMAL(18,4)) AS Sep, CAST(0 AS DECIMAL(18,4)) AS Oct, CAST(0 AS DECIMAL(18,4)) AS Nov, CAST(0 AS DECIMAL(18,4)) AS Dic, CAST(0 AS DECIMAL(18,4)) AS aTot,
         CAST(0 AS DECIMAL(18,4)) AS a01, CAST(0 AS DECIMAL(18,4)) AS a02, CAST(0 AS DECIMAL(18,4)) AS a03, CAST(0 AS DECIMAL(18,4)) AS a04, CAST(0 AS DECIMAL(18,4)) AS a05, CAST(0 AS DECIMAL(18,4)) AS a06, CAST(0 AS DECIMAL(18,4)) AS a07, CAST(0 AS DECIMAL(18,4)) AS a08, CAST(0 AS DECIMAL(18,4)) AS a09, CAST(0 AS DECIMAL(18,4)) AS a10, CAST(0 AS DECIMAL(18,4)) AS a11, CAST(0 AS DECIMAL(18,4)) AS a12, CAST(0 AS DECIMAL(18,4)) AS aT2
  FROM OpeIns;
CREATE OR REPLACE VIEW vwComSug AS
  SELECT OpeIns_Cve AS aCve, OpeIns_Des AS aDes, OpeIns_Uco AS aUco, OpeIns_Tip AS aTip, OpeIns_Sel AS aSel, OpeIns_Gpo AS aGpo,
         CAST(0 AS DECIMAL(18,4)) AS Ene, CAST(0 AS DECIMAL(18,4)) AS Feb, CAST(0 AS DECIMAL(18,4)) AS Mar, CAST(0 AS DECIMAL(18,4)) AS Abr, CAST(0 AS DECIMAL(18,4)) AS May, CAST(0 AS DECIMAL(18,4)) AS Jun, CAST(0 AS DECIMAL(18,4)) AS Jul, CAST(0 AS DECIMAL(18,4)) AS Ago, CAST(0 AS DECIMAL(18,4)) AS Sep, CAST(0 AS DECIMAL(18,4)) AS Oct, CAST(0 AS DECIMAL(18,4)) AS Nov, CAST(0 AS DECIMAL(18,4)) AS Dic, CAST(0 AS DECIMAL(18,4)) AS aTot,
         CAST(0 AS DECIMAL(18,4)) AS aPrm, CAST(0 AS DECIMAL(18,4)) AS aExi, CAST(0 AS DECIMAL(18,4)) AS aSug
  FROM OpeIns;
CREATE OR REPLACE VIEW vwComPrv AS
  SELECT OpePrv_Cve AS aCve, OpePrv_Nom AS aDes, 5 AS aTip, REPEAT('0', 100) AS aSel, '' AS aGpo,
         CAST(0 AS DECIMAL(18,4)) AS Ene, CAST(0 AS DECIMAL(18,4)) AS Feb, CAST(0 AS DECIMAL(18,4)) AS Mar, CAST(0 AS DECIMAL(18,4)) AS Abr, CAST(0 AS DECIMAL(18,4)) AS May, CAST(0 AS DECIMAL(18,4)) AS Jun, CAST(0 AS DECIMAL(18,4)) AS Jul, CAST(0 AS DECIMAL(18,4)) AS Ago, CAST(0 AS DECIMAL(18,4)) AS Sep, CAST(0 AS DECIMAL(18,4)) AS Oct, CAST(0 AS DECIMAL(18,4)) AS Nov, CAST(0 AS DECIMAL(18,4)) AS Dic, CAST(0 AS DECIMAL(18,4)) AS aTot, CAST(0 AS DECIMAL(18,4)) AS aPrm
  FROM OpePrv;
CREATE OR REPLACE VIEW vwComGpo AS
  SELECT OpeGpo_Clave AS aCve, OpeGpo_Desc AS aDes, 5 AS aTip, REPEAT('0', 100) AS aSel, OpeGpo_Clave AS aGpo,
         CAST(0 AS DECIMAL(18,4)) AS Ene, CAST(0 AS DECIMAL(18,4)) AS Feb, CAST(0 AS DECIMAL(18,4)) AS Mar, CAST(0 AS DECIMAL(18,4)) AS Abr, CAST(0 AS DECIMAL(18,4)) AS May, CAST(0 AS DECIMAL(18,4)) AS Jun, CAST(0 AS DECIMAL(18,4)) AS Jul, CAST(0 AS DECIMAL(18,4)) AS Ago, CAST(0 AS DECIMAL(18,4)) AS Sep, CAST(0 AS DECIMAL(18,4)) AS Oct, CAST(0 AS DECIMAL(18,4)) AS Nov, CAST(0 AS DECIMAL(18,4)) AS Dic, CAST(0 AS DECIMAL(18,4)) AS aTot, CAST(0 AS DECIMAL(18,4)) AS aPrm
  FROM OpeGpo;
CREATE OR REPLACE VIEW vwComTip AS
  SELECT CAST(aTip AS CHAR(1)) AS aCve, aDes, aTip, REPEAT('0', 100) AS aSel, '' AS aGpo,
         CAST(0 AS DECIMAL(18,4)) AS Ene, CAST(0 AS DECIMAL(18,4)) AS Feb, CAST(0 AS DECIMAL(18,4)) AS Mar, CAST(0 AS DECIMAL(18,4)) AS Abr, CAST(0 AS DECIMAL(18,4)) AS May, CAST(0 AS DECIMAL(18,4)) AS Jun, CAST(0 AS DECIMAL(18,4)) AS Jul, CAST(0 AS DECIMAL(18,4)) AS Ago, CAST(0 AS DECIMAL(18,4)) AS Sep, CAST(0 AS DECIMAL(18,4)) AS Oct, CAST(0 AS DECIMAL(18,4)) AS Nov, CAST(0 AS DECIMAL(18,4)) AS Dic, CAST(0 AS DECIMAL(18,4)) AS aTot, CAST(0 AS DECIMAL(18,4)) AS aPrm
  FROM vwTipos;

-- Movements of one month (pMes '1'..'12') of type pTip for a supply, a supplier, a range of groups or of
-- supply types (pCve..pCve2); the forms sum aCan and aExt.
CREATE OR REPLACE PROCEDURE sp_CompraMes(IN pTip VARCHAR(1), IN pCve VARCHAR(15), IN pMes VARCHAR(2))
  SELECT aCan, aExt FROM vwMov WHERE aTip = pTip AND aIns = pCve AND aMes = pMes;
CREATE OR REPLACE PROCEDURE sp_CompraMesPrv(IN pTip VARCHAR(1), IN pCve VARCHAR(15), IN pMes VARCHAR(2))
  SELECT aCan, aExt FROM vwMov WHERE aTip = pTip AND aNum = pCve AND aMes = pMes;
CREATE OR REPLACE PROCEDURE sp_CompraMesGpo(IN pTip VARCHAR(1), IN pCve VARCHAR(15), IN pMes VARCHAR(2), IN pCve2 VARCHAR(15))
  SELECT aCan, aExt FROM vwMov WHERE aTip = pTip AND aGpo BETWEEN pCve AND pCve2 AND aMes = pMes;
CREATE OR REPLACE PROCEDURE sp_CompraMesTip(IN pTip VARCHAR(1), IN pCve VARCHAR(15), IN pMes VARCHAR(2), IN pCve2 VARCHAR(15))
  SELECT m.aCan, m.aExt FROM vwMov m JOIN OpeIns i ON i.OpeIns_Cve = m.aIns
  WHERE m.aTip = pTip AND i.OpeIns_Tip BETWEEN pCve AND pCve2 AND m.aMes = pMes;

-- Recipe costs (frmAud_Recetario, frmAud_Auditar).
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
