-- BDPdv: point-of-sale parameters and PLU catalogue read by the production planning program.
-- SQL Server syntax kept to what MariaDB also reads (run by the SQL Server stand-in in stubs/SqlServer).
-- PdvPrm is read by ordinal: 75 licence vector, 91 and 92 server names. Unnamed columns are PdvPrm_C<ordinal>.

CREATE TABLE PdvPrm (
  PdvPrm_Cve char(4) NOT NULL PRIMARY KEY, PdvPrm_C01 varchar(30), PdvPrm_C02 varchar(30), PdvPrm_C03 varchar(30),
  PdvPrm_C04 varchar(30), PdvPrm_C05 varchar(30), PdvPrm_C06 varchar(30), PdvPrm_C07 varchar(30), PdvPrm_C08 varchar(30),
  PdvPrm_C09 varchar(30), PdvPrm_C10 varchar(30), PdvPrm_C11 varchar(30), PdvPrm_C12 varchar(30), PdvPrm_C13 varchar(30),
  PdvPrm_C14 varchar(30), PdvPrm_C15 varchar(30), PdvPrm_C16 varchar(30), PdvPrm_C17 varchar(30), PdvPrm_C18 varchar(30),
  PdvPrm_C19 varchar(30), PdvPrm_C20 varchar(30), PdvPrm_C21 varchar(30), PdvPrm_C22 varchar(30), PdvPrm_C23 varchar(30),
  PdvPrm_C24 varchar(30), PdvPrm_C25 varchar(30), PdvPrm_C26 varchar(30), PdvPrm_C27 varchar(30), PdvPrm_C28 varchar(30),
  PdvPrm_C29 varchar(30), PdvPrm_C30 varchar(30), PdvPrm_C31 varchar(30), PdvPrm_C32 varchar(30), PdvPrm_C33 varchar(30),
  PdvPrm_C34 varchar(30), PdvPrm_C35 varchar(30), PdvPrm_C36 varchar(30), PdvPrm_C37 varchar(30), PdvPrm_C38 varchar(30),
  PdvPrm_C39 varchar(30), PdvPrm_C40 varchar(30), PdvPrm_C41 varchar(30), PdvPrm_C42 varchar(30), PdvPrm_C43 varchar(30),
  PdvPrm_C44 varchar(30), PdvPrm_C45 varchar(30), PdvPrm_C46 varchar(30), PdvPrm_C47 varchar(30), PdvPrm_C48 varchar(30),
  PdvPrm_C49 varchar(30), PdvPrm_C50 varchar(30), PdvPrm_C51 varchar(30), PdvPrm_C52 varchar(30), PdvPrm_C53 varchar(30),
  PdvPrm_C54 varchar(30), PdvPrm_C55 varchar(30), PdvPrm_C56 varchar(30), PdvPrm_C57 varchar(30), PdvPrm_C58 varchar(30),
  PdvPrm_C59 varchar(30), PdvPrm_C60 varchar(30), PdvPrm_C61 varchar(30), PdvPrm_C62 varchar(30), PdvPrm_C63 varchar(30),
  PdvPrm_C64 varchar(30), PdvPrm_C65 varchar(30), PdvPrm_C66 varchar(30), PdvPrm_C67 varchar(30), PdvPrm_C68 varchar(30),
  PdvPrm_C69 varchar(30), PdvPrm_C70 varchar(30), PdvPrm_C71 varchar(30), PdvPrm_C72 varchar(30), PdvPrm_C73 varchar(30),
  PdvPrm_C74 varchar(30), PdvPrm_VecLic char(90), PdvPrm_C76 varchar(30), PdvPrm_C77 varchar(30), PdvPrm_C78 varchar(30),
  PdvPrm_C79 varchar(30), PdvPrm_C80 varchar(30), PdvPrm_C81 varchar(30), PdvPrm_C82 varchar(30), PdvPrm_C83 varchar(30),
  PdvPrm_C84 varchar(30), PdvPrm_C85 varchar(30), PdvPrm_C86 varchar(30), PdvPrm_C87 varchar(30), PdvPrm_C88 varchar(30),
  PdvPrm_C89 varchar(30), PdvPrm_C90 varchar(30), PdvPrm_SvrCxp varchar(60), PdvPrm_SvrCnt varchar(60));

CREATE TABLE PdvPlu (
  PdvPlu_Cve varchar(5) NOT NULL PRIMARY KEY, PdvPlu_NomL varchar(40), PdvPlu_NomC varchar(20), PdvPlu_Pre1 decimal(18,4),
  PdvPlu_Pre2 decimal(18,4), PdvPlu_Pre3 decimal(18,4), PdvPlu_Mod char(1));

INSERT INTO PdvPrm (PdvPrm_Cve, PdvPrm_VecLic, PdvPrm_SvrCxp, PdvPrm_SvrCnt) VALUES ('0001', '', '', '');
GO
