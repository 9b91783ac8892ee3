-- Operations database (BDOpe_<licence>_<year>), MariaDB.
CREATE TABLE IF NOT EXISTS OpeSeguridad (
  OpeSeg_Id INT AUTO_INCREMENT PRIMARY KEY,
  OpeSeg_Fecha DATE NOT NULL,
  OpeSeg_Hora CHAR(8) NOT NULL,
  OpeSeg_Usuario VARCHAR(50) NOT NULL,
  OpeSeg_Tipo CHAR(1) NOT NULL,
  OpeSeg_Actividad VARCHAR(200) NOT NULL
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
