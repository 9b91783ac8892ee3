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

-- Accumulated sales of previous days (frmAud_ManAcuDiaAnt) and the tables the sales forms read.
-- Per location (1-9): the AnvVtaTot columns plus the location.
CREATE TABLE IF NOT EXISTS AnvVtaLoc (
  AnvVtaLoc_Fecha DATE NOT NULL,
  AnvVtaLoc_Loc CHAR(1) NOT NULL,
  AnvVtaLoc_Importe DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaLoc_Iva DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaLoc_Unidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaLoc_PlusDif INT NOT NULL DEFAULT 0,
  AnvVtaLoc_PlusTotal INT NOT NULL DEFAULT 0,
  AnvVtaLoc_AjustesImporte DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaLoc_AjustesRegistros INT NOT NULL DEFAULT 0,
  AnvVtaLoc_Cuentas INT NOT NULL DEFAULT 0,
  AnvVtaLoc_Notas INT NOT NULL DEFAULT 0,
  AnvVtaLoc_Personas INT NOT NULL DEFAULT 0,
  AnvVtaLoc_CancImporte DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaLoc_CancUnidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaLoc_CancRegistros INT NOT NULL DEFAULT 0,
  AnvVtaLoc_Propina DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaLoc_Abierto DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaLoc_Tarjetas DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaLoc_TarNum INT NOT NULL DEFAULT 0,
  AnvVtaLoc_Efectivo DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaLoc_EfeNum INT NOT NULL DEFAULT 0,
  AnvVtaLoc_Otros DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaLoc_ProNum INT NOT NULL DEFAULT 0,
  PRIMARY KEY (AnvVtaLoc_Fecha, AnvVtaLoc_Loc)
);

-- Per menu type (A, B, O): sales and units; PlusDif = different PLUs sold, PlusTotal = PLUs on the menu.
CREATE TABLE IF NOT EXISTS AnvTipTot (
  AnvTipTot_Fecha DATE NOT NULL,
  AnvTipTot_Tipo CHAR(1) NOT NULL,
  AnvTipTot_Venta DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTipTot_Plus DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTipTot_PlusDif INT NOT NULL DEFAULT 0,
  AnvTipTot_PlusTotal INT NOT NULL DEFAULT 0,
  PRIMARY KEY (AnvTipTot_Fecha, AnvTipTot_Tipo)
);

CREATE TABLE IF NOT EXISTS AnvTipLoc (
  AnvTipLoc_Fecha DATE NOT NULL,
  AnvTipLoc_Loc CHAR(1) NOT NULL,
  AnvTipLoc_Tipo CHAR(1) NOT NULL,
  AnvTipLoc_Venta DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTipLoc_Plus DECIMAL(18,4) NOT NULL DEFAULT 0,
  PRIMARY KEY (AnvTipLoc_Fecha, AnvTipLoc_Loc, AnvTipLoc_Tipo)
);

-- AnvVtaPlu per location (key PLU + yyyymmdd + location).
CREATE TABLE IF NOT EXISTS AnvVtaPluLoc (
  AnvVtaPluLoc_PluFechaLoc CHAR(14) NOT NULL PRIMARY KEY,
  AnvVtaPluLoc_Plu CHAR(5) NOT NULL,
  AnvVtaPluLoc_Fecha DATE NOT NULL,
  AnvVtaPluLoc_Loc CHAR(1) NOT NULL,
  AnvVtaPluLoc_NombLar VARCHAR(24) NOT NULL DEFAULT '',
  AnvVtaPluLoc_NombCor VARCHAR(12) NOT NULL DEFAULT '',
  AnvVtaPluLoc_NomSup VARCHAR(24) NOT NULL DEFAULT '',
  AnvVtaPluLoc_NomCat VARCHAR(24) NOT NULL DEFAULT '',
  AnvVtaPluLoc_NomSub VARCHAR(24) NOT NULL DEFAULT '',
  AnvVtaPluLoc_VtaImporte DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaPluLoc_Iva DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaPluLoc_VtaUnidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaPluLoc_CancImporte DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaPluLoc_CancUnidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaPluLoc_CancRegs INT NOT NULL DEFAULT 0,
  KEY (AnvVtaPluLoc_Fecha)
);

-- Scratch lists of the PLUs sold in the day being accumulated: in all, per location, per waiter.
CREATE TABLE IF NOT EXISTS AnvPlu (
  AnvPlu_Plu CHAR(5) NOT NULL PRIMARY KEY,
  AnvPlu_Tip CHAR(1) NOT NULL
);

CREATE TABLE IF NOT EXISTS AnvPluLoc (
  AnvPluLoc_Plu CHAR(5) NOT NULL,
  AnvPluLoc_Loc CHAR(1) NOT NULL,
  PRIMARY KEY (AnvPluLoc_Plu, AnvPluLoc_Loc)
);

CREATE TABLE IF NOT EXISTS AnvPluMro (
  AnvPluMro_Plu CHAR(5) NOT NULL,
  AnvPluMro_Mro CHAR(4) NOT NULL,
  PRIMARY KEY (AnvPluMro_Plu, AnvPluMro_Mro)
);

-- Waiters (read with SELECT *: 1 long name, 2 short name, 3 classification).
CREATE TABLE IF NOT EXISTS AnvMro (
  AnvMro_Num CHAR(4) NOT NULL PRIMARY KEY,
  AnvMro_NomLar VARCHAR(24) NOT NULL DEFAULT '',
  AnvMro_NomCor VARCHAR(12) NOT NULL DEFAULT '',
  AnvMro_Clasif CHAR(1) NOT NULL DEFAULT '0'
);

-- Sales per waiter and day (key waiter + yyyymmdd).
CREATE TABLE IF NOT EXISTS AnvVtaMro (
  AnvVtaMro_MroFecha VARCHAR(12) NOT NULL PRIMARY KEY,
  AnvVtaMro_Mro CHAR(4) NOT NULL,
  AnvVtaMro_Fecha DATE NOT NULL,
  AnvVtaMro_Importe DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaMro_Unidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaMro_PlusDif INT NOT NULL DEFAULT 0,
  AnvVtaMro_CancImporte DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaMro_CancUnidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaMro_CancRegistros INT NOT NULL DEFAULT 0,
  AnvVtaMro_Tarjetas DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaMro_TarNum INT NOT NULL DEFAULT 0,
  AnvVtaMro_Propina DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaMro_ProNum INT NOT NULL DEFAULT 0,
  AnvVtaMro_Cuentas INT NOT NULL DEFAULT 0,
  AnvVtaMro_Notas INT NOT NULL DEFAULT 0,
  AnvVtaMro_Personas INT NOT NULL DEFAULT 0,
  KEY (AnvVtaMro_Fecha)
);

-- Sales per hour and day (key HH + yyyymmdd), and per location (+ location).
CREATE TABLE IF NOT EXISTS AnvVtaHor (
  AnvVtaHor_HoraFecha VARCHAR(10) NOT NULL PRIMARY KEY,
  AnvVtaHor_Hora CHAR(2) NOT NULL,
  AnvVtaHor_Fecha DATE NOT NULL,
  AnvVtaHor_Importe DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaHor_Unidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaHor_Cuentas INT NOT NULL DEFAULT 0,
  AnvVtaHor_Personas INT NOT NULL DEFAULT 0,
  KEY (AnvVtaHor_Fecha)
);

CREATE TABLE IF NOT EXISTS AnvVtaHorLoc (
  AnvVtaHorLoc_HoraFechaLoc VARCHAR(11) NOT NULL PRIMARY KEY,
  AnvVtaHorLoc_Hora CHAR(2) NOT NULL,
  AnvVtaHorLoc_Fecha DATE NOT NULL,
  AnvVtaHorLoc_Loc CHAR(1) NOT NULL,
  AnvVtaHorLoc_Importe DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaHorLoc_Unidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaHorLoc_Cuentas INT NOT NULL DEFAULT 0,
  AnvVtaHorLoc_Personas INT NOT NULL DEFAULT 0,
  KEY (AnvVtaHorLoc_Fecha)
);

-- PLU sales per waiter (key waiter + PLU + yyyymmdd) and per hour (key HH + PLU + yyyymmdd).
CREATE TABLE IF NOT EXISTS AnvVtaMroPlu (
  AnvVtaMroPlu_Clave VARCHAR(17) NOT NULL PRIMARY KEY,
  AnvVtaMroPlu_Mro CHAR(4) NOT NULL,
  AnvVtaMroPlu_Plu CHAR(5) NOT NULL,
  AnvVtaMroPlu_Fecha DATE NOT NULL,
  AnvVtaMroPlu_Unidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaMroPlu_Importe DECIMAL(18,4) NOT NULL DEFAULT 0,
  KEY (AnvVtaMroPlu_Fecha)
);

CREATE TABLE IF NOT EXISTS AnvVtaHorPlu (
  AnvVtaHorPlu_Clave VARCHAR(15) NOT NULL PRIMARY KEY,
  AnvVtaHorPlu_Hora CHAR(2) NOT NULL,
  AnvVtaHorPlu_Plu CHAR(5) NOT NULL,
  AnvVtaHorPlu_Fecha DATE NOT NULL,
  AnvVtaHorPlu_Unidades DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaHorPlu_Importe DECIMAL(18,4) NOT NULL DEFAULT 0,
  KEY (AnvVtaHorPlu_Fecha)
);

-- Yearly table: one row per indicator, day and month (key rep + dd + mm); INSERT without column list and
-- SELECT * read by ordinal, so the order is: key, rep, day, month, date, months 1-12.
CREATE TABLE IF NOT EXISTS AnvVtaAnu (
  AnvVtaAnu_RepDiaMes CHAR(6) NOT NULL PRIMARY KEY,
  AnvVtaAnu_Rep CHAR(2) NOT NULL,
  AnvVtaAnu_Dia CHAR(2) NOT NULL,
  AnvVtaAnu_Mes CHAR(2) NOT NULL,
  AnvVtaAnu_Fecha DATE,
  AnvVtaAnu_01 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaAnu_02 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaAnu_03 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaAnu_04 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaAnu_05 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaAnu_06 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaAnu_07 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaAnu_08 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaAnu_09 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaAnu_10 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaAnu_11 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvVtaAnu_12 DECIMAL(18,4) NOT NULL DEFAULT 0
);

-- Yearly indicators, all locations (AnvTit, one row per indicator) and per location (AnvTitConc, key rep + location).
CREATE TABLE IF NOT EXISTS AnvTit (
  AnvTit_Rep CHAR(2) NOT NULL PRIMARY KEY,
  AnvTit_Nom VARCHAR(40) NOT NULL DEFAULT '',
  AnvTit_NomL VARCHAR(80) NOT NULL DEFAULT '',
  AnvTit_01 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTit_02 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTit_03 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTit_04 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTit_05 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTit_06 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTit_07 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTit_08 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTit_09 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTit_10 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTit_11 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTit_12 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTit_Ord INT NOT NULL DEFAULT 0,
  AnvTit_Sel CHAR(1) NOT NULL DEFAULT '1',
  AnvTit_SinDec INT NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS AnvTitConc (
  AnvTitConc_RepLoc CHAR(3) NOT NULL PRIMARY KEY,
  AnvTitConc_Rep CHAR(2) NOT NULL,
  AnvTitConc_Loc CHAR(1) NOT NULL,
  AnvTitConc_Ord INT NOT NULL DEFAULT 0,
  AnvTitConc_Sel CHAR(1) NOT NULL DEFAULT '1',
  AnvTitConc_01 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTitConc_02 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTitConc_03 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTitConc_04 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTitConc_05 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTitConc_06 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTitConc_07 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTitConc_08 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTitConc_09 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTitConc_10 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTitConc_11 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTitConc_12 DECIMAL(18,4) NOT NULL DEFAULT 0
);

-- Days x months of one indicator (frmAud_VtaAnual), one row per day.
CREATE OR REPLACE VIEW vwAnual AS
  SELECT AnvVtaAnu_Rep AS aRep, AnvVtaAnu_Dia AS aDia,
         SUM(AnvVtaAnu_01) AS a01, SUM(AnvVtaAnu_02) AS a02, SUM(AnvVtaAnu_03) AS a03, SUM(AnvVtaAnu_04) AS a04,
         SUM(AnvVtaAnu_05) AS a05, SUM(AnvVtaAnu_06) AS a06, SUM(AnvVtaAnu_07) AS a07, SUM(AnvVtaAnu_08) AS a08,
         SUM(AnvVtaAnu_09) AS a09, SUM(AnvVtaAnu_10) AS a10, SUM(AnvVtaAnu_11) AS a11, SUM(AnvVtaAnu_12) AS a12,
         SUM(AnvVtaAnu_01 + AnvVtaAnu_02 + AnvVtaAnu_03 + AnvVtaAnu_04 + AnvVtaAnu_05 + AnvVtaAnu_06 +
             AnvVtaAnu_07 + AnvVtaAnu_08 + AnvVtaAnu_09 + AnvVtaAnu_10 + AnvVtaAnu_11 + AnvVtaAnu_12) AS aTot
  FROM AnvVtaAnu
  GROUP BY AnvVtaAnu_Rep, AnvVtaAnu_Dia
  ORDER BY AnvVtaAnu_Rep, AnvVtaAnu_Dia;

-- Rows of frmAud_VtaAnualConc's grid, all locations: the AnvTit rows shown, in order, with the months
-- and the annual total as text (the form writes the formatted figures back into them).
CREATE OR REPLACE PROCEDURE sp_AcuTot()
  SELECT AnvTit_Rep AS aRep, AnvTit_Nom AS aNom,
         CAST(AnvTit_01 AS CHAR) AS Ene, CAST(AnvTit_02 AS CHAR) AS Feb, CAST(AnvTit_03 AS CHAR) AS Mar,
         CAST(AnvTit_04 AS CHAR) AS Abr, CAST(AnvTit_05 AS CHAR) AS May, CAST(AnvTit_06 AS CHAR) AS Jun,
         CAST(AnvTit_07 AS CHAR) AS Jul, CAST(AnvTit_08 AS CHAR) AS Ago, CAST(AnvTit_09 AS CHAR) AS Sep,
         CAST(AnvTit_10 AS CHAR) AS Oct, CAST(AnvTit_11 AS CHAR) AS Nov, CAST(AnvTit_12 AS CHAR) AS Dic,
         CAST(AnvTit_01 + AnvTit_02 + AnvTit_03 + AnvTit_04 + AnvTit_05 + AnvTit_06 + AnvTit_07 + AnvTit_08 +
              AnvTit_09 + AnvTit_10 + AnvTit_11 + AnvTit_12 AS CHAR) AS aTot,
         AnvTit_SinDec
  FROM AnvTit
  WHERE AnvTit_Sel = '1'
  ORDER BY AnvTit_Ord;

-- The same for one location (Loc '1'..'9').
CREATE OR REPLACE PROCEDURE sp_AcuTotLoc(IN Loc CHAR(1))
  SELECT AnvTitConc_Rep AS aRep, AnvTit_Nom AS aNom,
         CAST(AnvTitConc_01 AS CHAR) AS Ene, CAST(AnvTitConc_02 AS CHAR) AS Feb, CAST(AnvTitConc_03 AS CHAR) AS Mar,
         CAST(AnvTitConc_04 AS CHAR) AS Abr, CAST(AnvTitConc_05 AS CHAR) AS May, CAST(AnvTitConc_06 AS CHAR) AS Jun,
         CAST(AnvTitConc_07 AS CHAR) AS Jul, CAST(AnvTitConc_08 AS CHAR) AS Ago, CAST(AnvTitConc_09 AS CHAR) AS Sep,
         CAST(AnvTitConc_10 AS CHAR) AS Oct, CAST(AnvTitConc_11 AS CHAR) AS Nov, CAST(AnvTitConc_12 AS CHAR) AS Dic,
         CAST(AnvTitConc_01 + AnvTitConc_02 + AnvTitConc_03 + AnvTitConc_04 + AnvTitConc_05 + AnvTitConc_06 +
              AnvTitConc_07 + AnvTitConc_08 + AnvTitConc_09 + AnvTitConc_10 + AnvTitConc_11 + AnvTitConc_12 AS CHAR) AS aTot,
         AnvTit_SinDec
  FROM AnvTitConc INNER JOIN AnvTit ON AnvTitConc_Rep = AnvTit_Rep
  WHERE AnvTitConc_Sel = '1' AND AnvTitConc_Loc = Loc
  ORDER BY AnvTitConc_Ord;
