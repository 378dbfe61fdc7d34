-- BDSeg: security database (years of operation, user options, security log) of the production planning program.
-- SQL Server syntax kept to what MariaDB also reads (run by the SQL Server stand-in in stubs/SqlServer).

CREATE TABLE SegAnos (SegAnos_Clave char(4) NOT NULL PRIMARY KEY, SegAnos_Vector char(200));
CREATE TABLE SegOpciones (SegOpciones_ClaveUsuarioSistema char(6) NOT NULL PRIMARY KEY, SegOpciones_Nombre varchar(60),
  SegOpciones_Vector char(100));
CREATE TABLE SegBitacora (SegBitacora_Usu char(4), SegBitacora_Nom varchar(60), SegBitacora_Tip char(1), SegBitacora_Act varchar(200),
  SegBitacora_Fec datetime);
-- Users that sign in (frmPdp_Acceso): key of 4 characters, name, password as typed. No rows are shipped.
CREATE TABLE SegUsuarios (SegUsuarios_Clave char(4) NOT NULL PRIMARY KEY, SegUsuarios_Nombre varchar(60),
  SegUsuarios_Password varchar(10));

-- Year of operation of each of the 50 systems, 4 characters each (system 22 at position 85).
INSERT INTO SegAnos VALUES ('0001', '20262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026');
GO
