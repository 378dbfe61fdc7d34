-- BDCnt: accounting database (BDCnt_<licence>_<year>) as far as the production planning program uses it.
-- SQL Server syntax kept to what MariaDB also reads (run by the SQL Server stand-in in stubs/SqlServer).
-- CntPrm ordinal 2 is the vector of audited months, one character per month.

CREATE TABLE CntPrm (CntPrm_Cve char(4) NOT NULL PRIMARY KEY, CntPrm_Nom varchar(60), CntPrm_MesAud char(12), CntPrm_Fol int);

INSERT INTO CntPrm VALUES ('0001', '', '000000000000', 0);
GO
-- Folio of the next accounting document (CntPrm row 0001), returned as a one-row result.
CREATE PROCEDURE FolioCnt AS BEGIN
  UPDATE CntPrm SET CntPrm_Fol = CntPrm_Fol + 1 WHERE CntPrm_Cve = '0001';
  SELECT CntPrm_Fol FROM CntPrm WHERE CntPrm_Cve = '0001';
END
GO
