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
