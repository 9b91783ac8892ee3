-- Sales database (BDAnv_<licence>_<year>), MariaDB.
CREATE TABLE IF NOT EXISTS AnvVtaTot (
  AnvVtaTot_Fecha DATE NOT NULL PRIMARY KEY,
  AnvVtaTot_Importe DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaTot_Iva DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaTot_Unidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaTot_PlusDif INT NOT NULL DEFAULT 0,
  AnvVtaTot_PlusTotal INT NOT NULL DEFAULT 0,
  AnvVtaTot_AjustesImporte DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaTot_AjustesRegistros INT NOT NULL DEFAULT 0,
  AnvVtaTot_Cuentas INT NOT NULL DEFAULT 0,
  AnvVtaTot_Notas INT NOT NULL DEFAULT 0,
  AnvVtaTot_Personas INT NOT NULL DEFAULT 0,
  AnvVtaTot_CancImporte DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaTot_CancUnidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaTot_CancRegistros INT NOT NULL DEFAULT 0,
  AnvVtaTot_Propina DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaTot_Abierto DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaTot_Tarjetas DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaTot_TarNum INT NOT NULL DEFAULT 0,
  AnvVtaTot_Efectivo DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaTot_EfeNum INT NOT NULL DEFAULT 0,
  AnvVtaTot_Otros DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaTot_ProNum INT NOT NULL DEFAULT 0
);

-- Days of one weekday (1 = Monday ... 7 = Sunday) in a date range, with the columns of frmAud_VtaTotDia.
CREATE OR REPLACE PROCEDURE sp_AnvVtaDiaSem(IN FechaIni VARCHAR(8), IN FechaFin VARCHAR(8), IN DiaSem VARCHAR(2))
  SELECT AnvVtaTot_Fecha AS avtFecha, AnvVtaTot_Importe AS avtImp, AnvVtaTot_Unidades AS avtUni, AnvVtaTot_PlusDif AS avtDif,
         AnvVtaTot_PlusTotal AS avtMen, AnvVtaTot_AjustesImporte AS avtAju, AnvVtaTot_AjustesRegistros AS avtAjr,
         AnvVtaTot_Cuentas AS avtCue, AnvVtaTot_Notas AS avtNot, AnvVtaTot_Personas AS avtPer, AnvVtaTot_CancImporte AS avtCai,
         AnvVtaTot_CancUnidades AS avtCau, AnvVtaTot_CancRegistros AS avtCar, AnvVtaTot_Iva AS avtIva, AnvVtaTot_Propina AS avtPro,
         AnvVtaTot_Abierto AS avtAbi, AnvVtaTot_PlusDif / (AnvVtaTot_PlusTotal + .01) AS avtPpd,
         AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva + .01) AS avtPaj,
         AnvVtaTot_Importe / (AnvVtaTot_Cuentas + .01) AS avtPcu, AnvVtaTot_Importe / (AnvVtaTot_Notas + .01) AS avtPno,
         AnvVtaTot_Importe / (AnvVtaTot_Personas + .01) AS avtPpe, AnvVtaTot_Importe + AnvVtaTot_Iva AS avtBru,
         AnvVtaTot_Importe / (AnvVtaTot_Unidades + .01) AS avtPpl, DAY(AnvVtaTot_Fecha) AS avtDia
  FROM AnvVtaTot
  WHERE AnvVtaTot_Fecha BETWEEN FechaIni AND FechaFin AND WEEKDAY(AnvVtaTot_Fecha) + 1 = DiaSem
  ORDER BY AnvVtaTot_Fecha;

-- Sales per PLU per day. The PLU's first 1/2/3 characters are its super-category/category/sub-category,
-- whose names travel on each row (from the POS's PLU file).
CREATE TABLE IF NOT EXISTS AnvVtaPlu (
  AnvVtaPlu_PluFecha CHAR(13) NOT NULL PRIMARY KEY,
  AnvVtaPlu_Plu CHAR(5) NOT NULL,
  AnvVtaPlu_Fecha DATE NOT NULL,
  AnvVtaPlu_NombLar VARCHAR(24) NOT NULL DEFAULT '',
  AnvVtaPlu_NombCor VARCHAR(12) NOT NULL DEFAULT '',
  AnvVtaPlu_NomSup VARCHAR(24) NOT NULL DEFAULT '',
  AnvVtaPlu_NomCat VARCHAR(24) NOT NULL DEFAULT '',
  AnvVtaPlu_NomSub VARCHAR(24) NOT NULL DEFAULT '',
  AnvVtaPlu_VtaImporte DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaPlu_Iva DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaPlu_VtaUnidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaPlu_CancImporte DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaPlu_CancUnidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaPlu_CancRegs INT NOT NULL DEFAULT 0,
  KEY (AnvVtaPlu_Fecha)
);

-- Catalogue lookups (frmAud_ConsultarSup/Cat/Sub/Plus): the codes and names found in AnvVtaPlu.
CREATE OR REPLACE VIEW vwSup AS
  SELECT LEFT(AnvVtaPlu_Plu, 1) AS aPlu, MAX(AnvVtaPlu_NomSup) AS aNol FROM AnvVtaPlu GROUP BY LEFT(AnvVtaPlu_Plu, 1) ORDER BY aPlu;
CREATE OR REPLACE VIEW vwCat AS
  SELECT LEFT(AnvVtaPlu_Plu, 2) AS aPlu, MAX(AnvVtaPlu_NomCat) AS aNol FROM AnvVtaPlu GROUP BY LEFT(AnvVtaPlu_Plu, 2) ORDER BY aPlu;
CREATE OR REPLACE VIEW vwSub AS
  SELECT LEFT(AnvVtaPlu_Plu, 3) AS aPlu, MAX(AnvVtaPlu_NomSub) AS aNol FROM AnvVtaPlu GROUP BY LEFT(AnvVtaPlu_Plu, 3) ORDER BY aPlu;
CREATE OR REPLACE VIEW vwPlus AS
  SELECT AnvVtaPlu_Plu AS aPlu, MAX(AnvVtaPlu_NombLar) AS aNol, MAX(AnvVtaPlu_NombCor) AS aNoc FROM AnvVtaPlu GROUP BY AnvVtaPlu_Plu ORDER BY aPlu;

-- Sales of a date range ('yyyyMMdd', both ends included) per super-category, category and sub-category.
CREATE OR REPLACE PROCEDURE sp_AnvFecSup(IN FechaIni VARCHAR(8), IN FechaFin VARCHAR(8))
  SELECT LEFT(AnvVtaPlu_Plu, 1) AS aPlu, MAX(AnvVtaPlu_NomSup) AS aNol, SUM(AnvVtaPlu_VtaImporte) AS aImp,
         SUM(AnvVtaPlu_Iva) AS aIva, SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS aTot, SUM(AnvVtaPlu_VtaUnidades) AS aCan,
         AVG((AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) / (AnvVtaPlu_VtaUnidades + .0001)) AS aPrp,
         SUM(AnvVtaPlu_CancImporte) AS aCai, SUM(AnvVtaPlu_CancUnidades) AS aCau, SUM(AnvVtaPlu_CancRegs) AS aCar
  FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha BETWEEN FechaIni AND FechaFin
  GROUP BY LEFT(AnvVtaPlu_Plu, 1) ORDER BY aPlu;
CREATE OR REPLACE PROCEDURE sp_AnvFecCat(IN FechaIni VARCHAR(8), IN FechaFin VARCHAR(8))
  SELECT LEFT(AnvVtaPlu_Plu, 2) AS aPlu, MAX(AnvVtaPlu_NomCat) AS aNol, SUM(AnvVtaPlu_VtaImporte) AS aImp,
         SUM(AnvVtaPlu_Iva) AS aIva, SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS aTot, SUM(AnvVtaPlu_VtaUnidades) AS aCan,
         AVG((AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) / (AnvVtaPlu_VtaUnidades + .0001)) AS aPrp,
         SUM(AnvVtaPlu_CancImporte) AS aCai, SUM(AnvVtaPlu_CancUnidades) AS aCau, SUM(AnvVtaPlu_CancRegs) AS aCar
  FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha BETWEEN FechaIni AND FechaFin
  GROUP BY LEFT(AnvVtaPlu_Plu, 2) ORDER BY aPlu;
CREATE OR REPLACE PROCEDURE sp_AnvFecSub(IN FechaIni VARCHAR(8), IN FechaFin VARCHAR(8))
  SELECT LEFT(AnvVtaPlu_Plu, 3) AS aPlu, MAX(AnvVtaPlu_NomSub) AS aNol, SUM(AnvVtaPlu_VtaImporte) AS aImp,
         SUM(AnvVtaPlu_Iva) AS aIva, SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS aTot, SUM(AnvVtaPlu_VtaUnidades) AS aCan,
         AVG((AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) / (AnvVtaPlu_VtaUnidades + .0001)) AS aPrp,
         SUM(AnvVtaPlu_CancImporte) AS aCai, SUM(AnvVtaPlu_CancUnidades) AS aCau, SUM(AnvVtaPlu_CancRegs) AS aCar
  FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha BETWEEN FechaIni AND FechaFin
  GROUP BY LEFT(AnvVtaPlu_Plu, 3) ORDER BY aPlu;
