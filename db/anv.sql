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

-- Annual indicators by day: one row per indicator, day and month (key rep+day+month); only the month's
-- own slot holds a value. frmAud_ManAcuDiaAnt inserts by position: key, rep, day, month, date, months 1-12.
CREATE TABLE IF NOT EXISTS AnvVtaAnu (
  AnvVtaAnu_RepDiaMes CHAR(6) NOT NULL PRIMARY KEY,
  AnvVtaAnu_Rep CHAR(2) NOT NULL,
  AnvVtaAnu_Dia CHAR(2) NOT NULL,
  AnvVtaAnu_Mes CHAR(2) NOT NULL,
  AnvVtaAnu_Fecha DATE NULL,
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

-- Concentrated annual indicators of all locations: one row per indicator (rep), its monthly values,
-- display name ("-" = separator row), display order, shown when _Sel = '1', _SinDec = 1 shows no decimals.
CREATE TABLE IF NOT EXISTS AnvTit (
  AnvTit_Rep CHAR(2) NOT NULL PRIMARY KEY,
  AnvTit_Nom VARCHAR(60) NOT NULL DEFAULT '',
  AnvTit_NomL VARCHAR(100) NOT NULL DEFAULT '',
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

-- The same indicators per location (key rep+location, as strRepLoc in frmAud_ManAcuDiaAnt); the name
-- and the decimals flag come from AnvTit.
CREATE TABLE IF NOT EXISTS AnvTitConc (
  AnvTitConc_RepLoc CHAR(3) NOT NULL PRIMARY KEY,
  AnvTitConc_Rep CHAR(2) NOT NULL,
  AnvTitConc_Loc CHAR(1) NOT NULL,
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
  AnvTitConc_12 DECIMAL(18,4) NOT NULL DEFAULT 0,
  AnvTitConc_Ord INT NOT NULL DEFAULT 0,
  AnvTitConc_Sel CHAR(1) NOT NULL DEFAULT '1'
);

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
