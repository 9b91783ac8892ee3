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
