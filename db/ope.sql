-- Operations database (BDOpe_<licence>_<year>), MariaDB.
CREATE TABLE IF NOT EXISTS OpeSeguridad (
  OpeSeg_Id INT AUTO_INCREMENT PRIMARY KEY,
  OpeSeg_Fecha DATE NOT NULL,
  OpeSeg_Hora CHAR(8) NOT NULL,
  OpeSeg_Usuario VARCHAR(50) NOT NULL,
  OpeSeg_Tipo CHAR(1) NOT NULL,
  OpeSeg_Actividad VARCHAR(200) NOT NULL
);
