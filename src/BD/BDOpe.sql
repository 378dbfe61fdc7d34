-- BDOpe: operations database (BDOpe_<licence>_<year>) of the production planning program.
-- SQL Server syntax kept to what MariaDB also reads (the SQL Server stand-in in stubs/SqlServer runs it
-- when a login names a BDOpe database that does not exist yet). Column order and types follow the code
-- (INSERT ... VALUES without a column list and reads by ordinal), see shared survey schema.md.
-- Columns the code never names are called <Table>_C<ordinal>.
-- OpePdp and OpeDoc start with an IDENTITY column that INSERT ... VALUES skips.

CREATE TABLE OpeIns (
  OpeIns_Cve char(6) NOT NULL PRIMARY KEY, OpeIns_Des char(80), OpeIns_Uco char(8), OpeIns_Uan char(8),
  OpeIns_Pco decimal(18,4), OpeIns_Pan decimal(18,4), OpeIns_Fco decimal(18,4), OpeIns_Fec datetime,
  OpeIns_Tip char(1), OpeIns_Img char(60), OpeIns_Prv char(20), OpeIns_Upc varchar(80), OpeIns_Gpo char(3),
  OpeIns_Sel char(100), OpeIns_Iva char(1), OpeIns_C15 decimal(18,4), OpeIns_C16 decimal(18,4), OpeIns_C17 decimal(18,4),
  OpeIns_C18 decimal(18,4), OpeIns_C19 decimal(18,4), OpeIns_C20 decimal(18,4), OpeIns_C21 decimal(18,4),
  OpeIns_C22 decimal(18,4), OpeIns_C23 decimal(18,4), OpeIns_C24 decimal(18,4), OpeIns_C25 decimal(18,4),
  OpeIns_C26 decimal(18,4), OpeIns_C27 decimal(18,4), OpeIns_C28 decimal(18,4), OpeIns_C29 varchar(60),
  OpeIns_C30 decimal(18,4), OpeIns_C31 decimal(18,4), OpeIns_C32 decimal(18,4), OpeIns_C33 decimal(18,4),
  OpeIns_C34 decimal(18,4), OpeIns_C35 decimal(18,4), OpeIns_Tca decimal(18,4), OpeIns_Emp decimal(18,4),
  OpeIns_Uem char(8), OpeIns_C39 char(100), OpeIns_C40 char(100), OpeIns_C41 varchar(60), OpeIns_C42 varchar(60),
  OpeIns_C43 varchar(60), OpeIns_Iesp char(2), OpeIns_C45 decimal(18,4), OpeIns_C46 decimal(18,4), OpeIns_C47 decimal(18,4),
  OpeIns_C48 varchar(60), OpeIns_C49 varchar(60), OpeIns_C50 varchar(60), OpeIns_C51 varchar(60), OpeIns_C52 varchar(60));

CREATE TABLE OpeIfi (
  OpeIfi_Cve char(9) NOT NULL PRIMARY KEY, OpeIfi_C01 decimal(18,4), OpeIfi_C02 decimal(18,4), OpeIfi_C03 decimal(18,4),
  OpeIfi_C04 decimal(18,4), OpeIfi_C05 decimal(18,4), OpeIfi_C06 decimal(18,4), OpeIfi_C07 decimal(18,4),
  OpeIfi_C08 decimal(18,4), OpeIfi_C09 decimal(18,4), OpeIfi_C10 decimal(18,4), OpeIfi_C11 decimal(18,4),
  OpeIfi_C12 decimal(18,4), OpeIfi_C13 decimal(18,4), OpeIfi_Alm char(3), OpeIfi_Ins char(6), OpeIfi_C16 decimal(18,4),
  OpeIfi_C17 decimal(18,4), OpeIfi_C18 decimal(18,4), OpeIfi_C19 decimal(18,4), OpeIfi_C20 decimal(18,4),
  OpeIfi_C21 decimal(18,4), OpeIfi_C22 decimal(18,4), OpeIfi_C23 decimal(18,4), OpeIfi_C24 decimal(18,4),
  OpeIfi_C25 decimal(18,4));

CREATE TABLE OpeCif (
  OpeCif_Cve char(9) NOT NULL PRIMARY KEY, OpeCif_C01 decimal(18,4), OpeCif_C02 decimal(18,4), OpeCif_C03 decimal(18,4),
  OpeCif_C04 decimal(18,4), OpeCif_C05 decimal(18,4), OpeCif_C06 decimal(18,4), OpeCif_C07 decimal(18,4),
  OpeCif_C08 decimal(18,4), OpeCif_C09 decimal(18,4), OpeCif_C10 decimal(18,4), OpeCif_C11 decimal(18,4),
  OpeCif_C12 decimal(18,4), OpeCif_C13 decimal(18,4), OpeCif_Alm char(3), OpeCif_Ins char(6));

CREATE TABLE OpeBas (
  OpeBas_Cve char(6) NOT NULL PRIMARY KEY, OpeBas_Des char(80), OpeBas_Uni char(8), OpeBas_Gpo char(3),
  OpeBas_Sel char(100), OpeBas_Img char(60), OpeBas_Pre text, OpeBas_C07 decimal(18,4), OpeBas_C08 char(1),
  OpeBas_Fr decimal(18,4));

CREATE TABLE OpeRec (
  OpeRec_Cve char(6) NOT NULL PRIMARY KEY, OpeRec_Des char(80), OpeRec_Uni char(8), OpeRec_Gpo char(3),
  OpeRec_Sel char(100), OpeRec_Img char(60), OpeRec_Pre text, OpeRec_C07 decimal(18,4), OpeRec_Tip char(1),
  OpeRec_C09 decimal(18,4), OpeRec_Man decimal(18,4), OpeRec_Ven decimal(18,4), OpeRec_Pc1 decimal(18,4),
  OpeRec_Pc2 decimal(18,4), OpeRec_C14 char(1));

CREATE TABLE OpeCdx (
  OpeCdx_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, OpeCdx_Cve varchar(6), OpeCdx_Ins char(6), OpeCdx_Vol decimal(18,4),
  OpeCdx_Pde decimal(18,4));

CREATE TABLE OpePdp (
  OpePdp_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, OpePdp_Cve char(10), OpePdp_Cli char(5), OpePdp_Fec datetime,
  OpePdp_Tca decimal(18,4), OpePdp_Piv decimal(18,4), OpePdp_Iva decimal(18,4), OpePdp_Mon char(1), OpePdp_Tiv char(1),
  OpePdp_Usu char(4), OpePdp_Nom varchar(60), OpePdp_C11 char(1), OpePdp_SubPdp decimal(18,4), OpePdp_IvaPdp decimal(18,4),
  OpePdp_RegSta char(1), OpePdp_RegFol char(8), OpePdp_RegFec datetime);

CREATE TABLE OpeMpp (
  OpeMpp_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, OpeMpp_Cve char(10), OpeMpp_Ins char(6), OpeMpp_Can decimal(18,4),
  OpeMpp_Uni decimal(18,4), OpeMpp_Iva decimal(18,4), OpeMpp_Txt char(250));

CREATE TABLE OpeInc (
  OpeInc_Pdp char(10), OpeInc_Cve char(16) NOT NULL PRIMARY KEY, OpeInc_Ins char(6), OpeInc_Can decimal(18,4),
  OpeInc_Uni decimal(18,4));

CREATE TABLE OpeDoc (
  OpeDoc_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, OpeDoc_Cve char(16), OpeDoc_Tip char(1), OpeDoc_Num char(5),
  OpeDoc_Fac char(8), OpeDoc_Nom varchar(100), OpeDoc_Alo char(3), OpeDoc_Ald char(3), OpeDoc_Fec datetime,
  OpeDoc_Dsc decimal(18,4), OpeDoc_Tca decimal(18,4), OpeDoc_Ies decimal(18,4), OpeDoc_Piv decimal(18,4),
  OpeDoc_Iva decimal(18,4), OpeDoc_Mon char(1), OpeDoc_Ped varchar(60), OpeDoc_Fei datetime, OpeDoc_Adu varchar(60),
  OpeDoc_Tiv char(1), OpeDoc_Pol varchar(60), OpeDoc_C19 varchar(60), OpeDoc_C20 varchar(60), OpeDoc_C21 char(4),
  OpeDoc_C22 char(1), OpeDoc_C23 varchar(60), OpeDoc_C24 varchar(60), OpeDoc_C25 varchar(60), OpeDoc_C26 varchar(60),
  OpeDoc_C27 varchar(60), OpeDoc_C28 varchar(60), OpeDoc_C29 varchar(60), OpeDoc_C30 varchar(60), OpeDoc_C31 varchar(60),
  OpeDoc_C32 varchar(60), OpeDoc_C33 decimal(18,4), OpeDoc_C34 decimal(18,4), OpeDoc_C35 datetime, OpeDoc_C36 varchar(60),
  OpeDoc_C37 varchar(60), OpeDoc_C38 varchar(60), OpeDoc_C39 varchar(60), OpeDoc_C40 varchar(60), OpeDoc_C41 varchar(60),
  OpeDoc_C42 varchar(60), OpeDoc_C43 varchar(60), OpeDoc_C44 varchar(60), OpeDoc_C45 varchar(60), OpeDoc_C46 char(3),
  OpeDoc_C47 char(1), OpeDoc_C48 char(1), OpeDoc_C49 varchar(60), OpeDoc_C50 datetime, OpeDoc_C51 decimal(18,4),
  OpeDoc_C52 decimal(18,4), OpeDoc_C53 decimal(18,4), OpeDoc_C54 char(1), OpeDoc_C55 decimal(18,4));

CREATE TABLE OpeMov (
  OpeMov_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, OpeMov_Cve char(16), OpeMov_Ins char(6), OpeMov_Can decimal(18,4),
  OpeMov_Uni decimal(18,4), OpeMov_Cto decimal(18,4), OpeMov_Iva decimal(18,4), OpeMov_Pes decimal(18,4),
  OpeMov_Txt char(250));

CREATE TABLE OpeStk (
  OpeStk_Alm char(3), OpeStk_Ins char(6), OpeStk_Can decimal(18,4));

CREATE TABLE OpeCli (
  OpeCli_Cve char(5) NOT NULL PRIMARY KEY, OpeCli_Rfc char(13), OpeCli_Nom varchar(100), OpeCli_Dom varchar(100),
  OpeCli_Col varchar(60), OpeCli_Ciu char(3), OpeCli_Cp char(5), OpeCli_C07 varchar(60), OpeCli_C08 varchar(60),
  OpeCli_C09 varchar(60), OpeCli_C10 varchar(60), OpeCli_C11 varchar(60), OpeCli_C12 varchar(60), OpeCli_C13 varchar(60),
  OpeCli_C14 varchar(60), OpeCli_C15 varchar(60), OpeCli_Cta varchar(30), OpeCli_NomCta varchar(60),
  OpeCli_Cta2 varchar(30), OpeCli_NomCta2 varchar(60));

CREATE TABLE OpeCiu (
  OpeCiu_Cve char(3) NOT NULL PRIMARY KEY, OpeCiu_Ciu varchar(60));

CREATE TABLE OpeCon (
  OpeCon_Cve char(10) NOT NULL PRIMARY KEY, OpeCon_Cli char(5), OpeCon_Fec datetime, OpeCon_Tca decimal(18,4),
  OpeCon_Piv decimal(18,4), OpeCon_Iva decimal(18,4), OpeCon_Mon char(1), OpeCon_Tiv char(1));

CREATE TABLE OpeFol (
  OpeFol_Cve char(4) NOT NULL PRIMARY KEY, OpeFol_C01 int, OpeFol_C02 int, OpeFol_C03 int, OpeFol_C04 int,
  OpeFol_C05 int, OpeFol_C06 int, OpeFol_C07 int, OpeFol_C08 int, OpeFol_C09 int, OpeFol_C10 int, OpeFol_C11 int,
  OpeFol_C12 int, OpeFol_Pdp int, OpeFol_Tpp int);

CREATE TABLE OpePrm (
  OpePrm_Cve char(4) NOT NULL PRIMARY KEY, OpePrm_C001 varchar(30), OpePrm_C002 varchar(30), OpePrm_C003 varchar(30),
  OpePrm_C004 varchar(30), OpePrm_C005 varchar(30), OpePrm_C006 varchar(30), OpePrm_Mes char(2), OpePrm_C008 varchar(30),
  OpePrm_Dom varchar(100), OpePrm_Col varchar(60), OpePrm_Ciu varchar(60), OpePrm_Rfc varchar(13), OpePrm_Tca decimal(18,4),
  OpePrm_C014 varchar(30), OpePrm_C015 varchar(30), OpePrm_C016 varchar(30), OpePrm_C017 varchar(30),
  OpePrm_Alc char(3), OpePrm_Alv char(3), OpePrm_Adu varchar(60), OpePrm_CtaIva varchar(30), OpePrm_NomCtaIva varchar(60),
  OpePrm_Tipo varchar(30), OpePrm_CtaComPrv varchar(30), OpePrm_NomComPrv varchar(60), OpePrm_VecCom char(250),
  OpePrm_C027 varchar(30), OpePrm_C028 varchar(30), OpePrm_C029 varchar(30), OpePrm_C030 varchar(30),
  OpePrm_C031 varchar(30), OpePrm_VecFac char(250), OpePrm_C033 varchar(30), OpePrm_C034 varchar(30),
  OpePrm_C035 varchar(30), OpePrm_C036 varchar(30), OpePrm_C037 varchar(30), OpePrm_C038 varchar(30),
  OpePrm_LugExp varchar(60), OpePrm_Mensaje2 varchar(100), OpePrm_C041 varchar(30), OpePrm_CliPub varchar(60),
  OpePrm_C043 varchar(30), OpePrm_C044 varchar(30), OpePrm_C045 varchar(30), OpePrm_C046 varchar(30),
  OpePrm_C047 varchar(30), OpePrm_C048 varchar(30), OpePrm_C049 varchar(30), OpePrm_C050 varchar(30),
  OpePrm_C051 varchar(30), OpePrm_C052 varchar(30), OpePrm_C053 varchar(30), OpePrm_C054 varchar(30),
  OpePrm_C055 varchar(30), OpePrm_C056 varchar(30), OpePrm_C057 varchar(30), OpePrm_C058 varchar(30),
  OpePrm_C059 varchar(30), OpePrm_C060 varchar(30), OpePrm_C061 varchar(30), OpePrm_C062 varchar(30),
  OpePrm_C063 varchar(30), OpePrm_C064 varchar(30), OpePrm_C065 varchar(30), OpePrm_ForPdp char(3), OpePrm_Coment2 char(6),
  OpePrm_C068 varchar(30), OpePrm_C069 varchar(30), OpePrm_C070 varchar(30), OpePrm_C071 varchar(30),
  OpePrm_C072 varchar(30), OpePrm_C073 varchar(30), OpePrm_C074 varchar(30), OpePrm_C075 varchar(30),
  OpePrm_VecRep char(250), OpePrm_C077 varchar(30), OpePrm_C078 varchar(30), OpePrm_C079 varchar(30),
  OpePrm_C080 varchar(30), OpePrm_C081 varchar(30), OpePrm_C082 varchar(30), OpePrm_C083 varchar(30),
  OpePrm_C084 varchar(30), OpePrm_C085 varchar(30), OpePrm_C086 varchar(30), OpePrm_C087 varchar(30),
  OpePrm_C088 varchar(30), OpePrm_C089 varchar(30), OpePrm_C090 varchar(30), OpePrm_C091 varchar(30),
  OpePrm_C092 varchar(30), OpePrm_C093 varchar(30), OpePrm_C094 varchar(30), OpePrm_C095 varchar(30),
  OpePrm_C096 varchar(30), OpePrm_C097 varchar(30), OpePrm_C098 varchar(30), OpePrm_C099 varchar(30),
  OpePrm_C100 varchar(30), OpePrm_C101 varchar(30), OpePrm_C102 varchar(30), OpePrm_Iva0 decimal(18,4),
  OpePrm_Iva1 decimal(18,4), OpePrm_Iva2 decimal(18,4), OpePrm_Iva3 decimal(18,4), OpePrm_C107 varchar(30),
  OpePrm_C108 varchar(30), OpePrm_C109 varchar(30), OpePrm_C110 varchar(30), OpePrm_C111 varchar(30),
  OpePrm_C112 varchar(30), OpePrm_C113 varchar(30), OpePrm_C114 varchar(30), OpePrm_C115 varchar(30),
  OpePrm_RegFis int, OpePrm_ForPag int, OpePrm_MetPag int, OpePrm_NumSuc char(3), OpePrm_C120 varchar(30),
  OpePrm_C121 varchar(30), OpePrm_C122 varchar(30), OpePrm_C123 varchar(30), OpePrm_C124 varchar(30),
  OpePrm_C125 varchar(30), OpePrm_C126 varchar(30), OpePrm_C127 varchar(30), OpePrm_C128 varchar(30),
  OpePrm_C129 varchar(30), OpePrm_C130 varchar(30), OpePrm_C131 varchar(30), OpePrm_C132 varchar(30),
  OpePrm_C133 varchar(30), OpePrm_C134 varchar(30), OpePrm_C135 varchar(30), OpePrm_C136 varchar(30),
  OpePrm_C137 varchar(30), OpePrm_C138 varchar(30), OpePrm_C139 varchar(30), OpePrm_C140 varchar(30),
  OpePrm_C141 varchar(30), OpePrm_C142 varchar(30), OpePrm_C143 varchar(30), OpePrm_C144 varchar(30),
  OpePrm_C145 varchar(30), OpePrm_UsoCfdi int);

CREATE TABLE OpeAlm (
  OpeAlm_Clave char(3) NOT NULL PRIMARY KEY, OpeAlm_Nom varchar(60), OpeAlm_Cta varchar(30));

CREATE TABLE OpeGpo (
  OpeGpo_Clave char(3) NOT NULL PRIMARY KEY, OpeGpo_Des varchar(60));

CREATE TABLE OpeSel (
  OpeSel_Clave char(3) NOT NULL PRIMARY KEY, OpeSel_Des varchar(60));

CREATE TABLE OpeIva (
  OpeIva_Clave char(1) NOT NULL PRIMARY KEY, OpeIva_Tasa decimal(18,4));

CREATE TABLE OpeIesp (
  OpeIesp_Cve char(2) NOT NULL PRIMARY KEY, OpeIesp_Tasa decimal(18,4));

CREATE TABLE OpeRef (OpeRef_Cve char(36) NOT NULL, OpeRef_Des char(150), OpeRef_Rec char(6), OpeRef_Alm char(3), PRIMARY KEY (OpeRef_Cve));

CREATE TABLE OpePlu (
  OpePlu_Plu varchar(5), OpePlu_Nom varchar(24), OpePlu_Nco varchar(12), OpePlu_Pr1 decimal(18,4), OpePlu_Pr2 decimal(18,4),
  OpePlu_Pr3 decimal(18,4), OpePlu_Tip char(1));

CREATE TABLE OpePlu2 (
  OpePlu2_Plu varchar(5), OpePlu2_Nom varchar(24), OpePlu2_Nco varchar(12), OpePlu2_Pr1 decimal(18,4),
  OpePlu2_Pr2 decimal(18,4), OpePlu2_Pr3 decimal(18,4), OpePlu2_Tip char(1));

CREATE TABLE OpeTip (
  OpeTip_Cve char(1) NOT NULL PRIMARY KEY, OpeTip_Des varchar(30));

CREATE TABLE OpeRag (
  OpeRag_Con int IDENTITY(1,1) NOT NULL PRIMARY KEY, OpeRag_Cve varchar(10), OpeRag_Rec char(6), OpeRag_Can decimal(18,4));

INSERT INTO OpeFol VALUES ('0001', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0);
INSERT INTO OpePrm (OpePrm_Cve, OpePrm_Mes, OpePrm_Dom, OpePrm_Col, OpePrm_Ciu, OpePrm_Rfc, OpePrm_Tca, OpePrm_Alc, OpePrm_Alv,
  OpePrm_Adu, OpePrm_CtaIva, OpePrm_NomCtaIva, OpePrm_Tipo, OpePrm_CtaComPrv, OpePrm_NomComPrv, OpePrm_VecCom, OpePrm_VecFac,
  OpePrm_LugExp, OpePrm_Mensaje2, OpePrm_CliPub, OpePrm_ForPdp, OpePrm_Coment2, OpePrm_VecRep, OpePrm_Iva0, OpePrm_Iva1,
  OpePrm_Iva2, OpePrm_Iva3, OpePrm_RegFis, OpePrm_ForPag, OpePrm_MetPag, OpePrm_NumSuc, OpePrm_UsoCfdi)
  VALUES ('0001', '01', '', '', '', '', 1, '001', '001', '', '', '', '', '', '', '0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000', '0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000',
  '', '', '', '001', '', '0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000', 16, 11, 0, 0, 0, 0, 0, '000', 0);
INSERT INTO OpeAlm VALUES ('001', 'ALMACEN GENERAL', '');
INSERT INTO OpeIva VALUES ('0', 16);
INSERT INTO OpeIva VALUES ('1', 11);
INSERT INTO OpeIva VALUES ('2', 0);
INSERT INTO OpeIva VALUES ('3', 0);
INSERT INTO OpeTip VALUES ('0', 'Tipo 0');
INSERT INTO OpeTip VALUES ('1', 'Tipo 1');
INSERT INTO OpeTip VALUES ('2', 'Tipo 2');
INSERT INTO OpeTip VALUES ('3', 'Tipo 3');
INSERT INTO OpeTip VALUES ('4', 'Tipo 4');
GO
-- vwInc exactly as frmPdp_MenuPrincipal.4.vb creates it at every start.
CREATE VIEW vwInc AS SELECT OpeInc.OpeInc_Pdp AS aPdp, OpeInc.OpeInc_Cve AS aCve, SUBSTRING(OpeInc.OpeInc_Cve, 5, 6) AS aFac, OpeInc.OpeInc_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeInc.OpeInc_Can AS aCan, OpeIns.OpeIns_Uan AS aUan, OpeInc.OpeInc_Uni AS aUnit, OpeInc.OpeInc_Can * OpeInc.OpeInc_Uni AS aExt, OpeIns.OpeIns_Uco AS aUco, OpeIns.OpeIns_Pco AS aPco, OpeIns.OpeIns_Fco AS aFco, OpeInc.OpeInc_Can / OpeIns.OpeIns_Fco AS aCanC, ROUND(OpeInc.OpeInc_Can / OpeIns.OpeIns_Fco + .49, 0) AS aCanA, ROUND(OpeInc.OpeInc_Can / OpeIns.OpeIns_Fco + .49, 0) * OpeIns.OpeIns_Pco AS aExtA, OpePdp.OpePdp_Fec AS aFec, OpePdp.OpePdp_Tca AS aTca, OpePdp.OpePdp_Cli AS aCli, OpeCli.OpeCli_Rfc AS aRfc, OpeCli.OpeCli_Nom AS aNom, OpeCli.OpeCli_Dom AS aDom, OpeCli.OpeCli_Col AS aCol, OpeCli.OpeCli_Ciu AS aCiu, OpeCli.OpeCli_Cp AS aCp, OpePdp.OpePdp_Cve AS aFol FROM OpeInc INNER JOIN OpeIns ON OpeInc.OpeInc_Ins = OpeIns.OpeIns_Cve INNER JOIN OpePdp ON OpeInc.OpeInc_Pdp = OpePdp.OpePdp_Cve INNER JOIN OpeCli ON OpePdp.OpePdp_Cli = OpeCli.OpeCli_Cve
GO
CREATE VIEW vwMpp AS SELECT OpeMpp.OpeMpp_Con AS aCon, OpeMpp.OpeMpp_Cve AS aCve, SUBSTRING(OpeMpp.OpeMpp_Cve, 5, 6) AS aFac,
  OpeMpp.OpeMpp_Ins AS aIns, OpeRec.OpeRec_Des AS aDes, OpeMpp.OpeMpp_Can AS aCan, OpeRec.OpeRec_Uni AS aUco,
  OpeMpp.OpeMpp_Uni AS aUni, OpeMpp.OpeMpp_Iva AS aIva, OpeMpp.OpeMpp_Can * OpeMpp.OpeMpp_Uni AS aExt, OpePdp.OpePdp_Tiv AS aTiv,
  SUBSTRING(OpeMpp.OpeMpp_Cve, 5, 6) AS aFol, OpePdp.OpePdp_Cli AS aCli, OpePdp.OpePdp_Fec AS aFec, OpeCli.OpeCli_Rfc AS aRfc,
  OpeCli.OpeCli_Nom AS aNom, OpeCli.OpeCli_Dom AS aDom, OpeCli.OpeCli_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpeCli.OpeCli_Cp AS aCp,
  OpePdp.OpePdp_Tca AS aTca, OpeMpp.OpeMpp_Txt AS aTxt, 0.0000 AS aCto
  FROM OpeMpp LEFT OUTER JOIN OpeRec ON OpeMpp.OpeMpp_Ins = OpeRec.OpeRec_Cve
  INNER JOIN OpePdp ON OpeMpp.OpeMpp_Cve = OpePdp.OpePdp_Cve
  LEFT OUTER JOIN OpeCli ON OpePdp.OpePdp_Cli = OpeCli.OpeCli_Cve LEFT OUTER JOIN OpeCiu ON OpeCli.OpeCli_Ciu = OpeCiu.OpeCiu_Cve
GO
CREATE VIEW vwPdp AS SELECT OpePdp.OpePdp_Cve AS aCve, OpePdp.OpePdp_Fec AS aFec, SUBSTRING(OpePdp.OpePdp_Cve, 5, 6) AS aFac,
  OpePdp.OpePdp_Cli AS aCli, OpeCli.OpeCli_Nom AS aNom, OpePdp.OpePdp_SubPdp AS aSub, OpePdp.OpePdp_IvaPdp AS aIva,
  OpePdp.OpePdp_SubPdp + OpePdp.OpePdp_IvaPdp AS aTot, OpePdp.OpePdp_RegSta AS aStr, OpePdp.OpePdp_RegFol AS aFor,
  OpePdp.OpePdp_RegFec AS aFer, 0.0000 AS aCto, 0.0000 AS aDif, 0.0000 AS aPor
  FROM OpePdp LEFT OUTER JOIN OpeCli ON OpePdp.OpePdp_Cli = OpeCli.OpeCli_Cve
GO
CREATE VIEW vwCdx AS SELECT OpeCdx.OpeCdx_Cve AS aCve, OpeCdx.OpeCdx_Con AS aCon, OpeCdx.OpeCdx_Ins AS aIns, OpeIns.OpeIns_Des AS aDes,
  OpeCdx.OpeCdx_Vol AS aVol, OpeIns.OpeIns_Uan AS aUni, OpeIns.OpeIns_Pan AS aPan, OpeCdx.OpeCdx_Pde AS aPde,
  OpeCdx.OpeCdx_Vol * OpeIns.OpeIns_Pan AS aExt
  FROM OpeCdx LEFT OUTER JOIN OpeIns ON OpeCdx.OpeCdx_Ins = OpeIns.OpeIns_Cve
GO
CREATE VIEW vwRec AS SELECT OpeRec_Cve AS aCve, OpeRec_Des AS aDes, OpeRec_Uni AS aUni, OpeRec_Gpo AS aGpo, OpeRec_Sel AS aSel,
  OpeRec_Img AS aImg, OpeRec_Tip AS aTip, OpeRec_Man AS aPmi, OpeRec_Ven AS aVen, OpeRec_Pc1 AS aPc1, OpeRec_Pc2 AS aPc2,
  '0' AS aFil, CAST(NULL AS binary(1)) AS aJpg, 0.0000 AS aCmp, 0.0000 AS aCmo, 0.0000 AS aCeq, 0.0000 AS aCdi, 0.0000 AS aCmi,
  0.0000 AS aCuh, 0.0000 AS aCin, 0.0000 AS aCun, 0.0000 AS aPoc, 0.0000 AS aVei, 0.0000 AS aVi1, 0.0000 AS aVi2
  FROM OpeRec
GO
CREATE VIEW vwRecRec AS SELECT OpeRec.OpeRec_Cve AS aRec, OpeRec.OpeRec_Des AS aDes, OpeRec.OpeRec_Uni AS aUni,
  OpeRec.OpeRec_Gpo AS aGpo, OpeRec.OpeRec_Sel AS aSel, OpeRec.OpeRec_Img AS aImg, OpeRec.OpeRec_Tip AS aTip,
  OpeCdx.OpeCdx_Ins AS aIns, OpeCdx.OpeCdx_Vol AS aVol, OpeIns.OpeIns_Pan AS aPan, OpeCdx.OpeCdx_Pde AS aPde,
  OpeIns.OpeIns_Des AS aDin, OpeIns.OpeIns_Uan AS aUin, '0' AS aFil, 0.0000 AS aPoc, CAST(NULL AS binary(1)) AS aJpg
  FROM OpeRec INNER JOIN OpeCdx ON OpeCdx.OpeCdx_Cve = OpeRec.OpeRec_Cve LEFT OUTER JOIN OpeIns ON OpeCdx.OpeCdx_Ins = OpeIns.OpeIns_Cve
GO
CREATE VIEW vwBas AS SELECT OpeBas_Cve AS aCve, OpeBas_Des AS aDes, OpeBas_Uni AS aUni, OpeBas_Fr AS aFr, OpeBas_Gpo AS aGpo,
  OpeBas_Sel AS aSel, OpeBas_Img AS aImg, 0.0000 AS aCto, '0' AS aFil, CAST(NULL AS binary(1)) AS aJpg
  FROM OpeBas
GO
CREATE VIEW vwBasRec AS SELECT OpeBas.OpeBas_Cve AS aCve, OpeBas.OpeBas_Des AS aDes, OpeBas.OpeBas_Uni AS aUni,
  OpeBas.OpeBas_Gpo AS aGpo, OpeBas.OpeBas_Sel AS aSel, OpeBas.OpeBas_Img AS aImg, OpeBas.OpeBas_Fr AS aFr,
  OpeCdx.OpeCdx_Ins AS aIns, OpeCdx.OpeCdx_Vol AS aVol, OpeIns.OpeIns_Des AS aDin, OpeIns.OpeIns_Uan AS aUin,
  OpeIns.OpeIns_Pan AS aPan, '0' AS aFil, CAST(NULL AS binary(1)) AS aJpg
  FROM OpeBas INNER JOIN OpeCdx ON OpeCdx.OpeCdx_Cve = OpeBas.OpeBas_Cve LEFT OUTER JOIN OpeIns ON OpeCdx.OpeCdx_Ins = OpeIns.OpeIns_Cve
GO
CREATE VIEW vwSel AS SELECT OpeSel_Clave AS aCve, OpeSel_Des AS aDes FROM OpeSel
GO
CREATE VIEW vwTipos AS SELECT OpeTip_Cve AS aCve, OpeTip_Des AS aDes FROM OpeTip
GO
CREATE VIEW vwAlm AS SELECT OpeAlm_Clave AS aCve, OpeAlm_Nom AS aDes FROM OpeAlm
GO
CREATE VIEW vwMov AS SELECT OpeMov.OpeMov_Con AS aCon, OpeMov.OpeMov_Cve AS aCve, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Alo AS aAlo,
  OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMov.OpeMov_Can AS aCan, OpeIns.OpeIns_Uco AS aUco,
  OpeMov.OpeMov_Uni AS aUni, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS aExt, OpeMov.OpeMov_Iva AS aIva, OpeMov.OpeMov_Pes AS aPes
  FROM OpeMov LEFT OUTER JOIN OpeDoc ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeMov.OpeMov_Ins = OpeIns.OpeIns_Cve
GO
CREATE VIEW vwStk AS SELECT OpeStk.OpeStk_Alm AS aAlm, OpeStk.OpeStk_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Gpo AS aGpo,
  OpeStk.OpeStk_Can AS aCan
  FROM OpeStk INNER JOIN OpeIns ON OpeStk.OpeStk_Ins = OpeIns.OpeIns_Cve
GO
CREATE VIEW vwIfi2 AS SELECT OpeIfi_Cve AS aCve, OpeIfi_Alm AS aAlm, OpeIfi_Ins AS aIns, OpeIfi_C01 AS Ini FROM OpeIfi
GO
CREATE VIEW VwRag AS SELECT OpeRag.OpeRag_Cve AS aCve, OpeRag.OpeRag_Rec AS aRec, OpeRec.OpeRec_Des AS aDes, OpeRag.OpeRag_Can AS aCan,
  OpeRec.OpeRec_Uni AS aUni
  FROM OpeRag LEFT OUTER JOIN OpeRec ON OpeRag.OpeRag_Rec = OpeRec.OpeRec_Cve
GO
CREATE VIEW vwPlu AS SELECT OpePlu_Plu AS aPlu, OpePlu_Nom AS aNom, OpePlu_Nco AS aNoc, OpePlu_Pr1 AS aPr1, OpePlu_Pr2 AS aPr2,
  OpePlu_Pr3 AS aPr3, LEN(OpePlu_Plu) AS aLen, SUBSTRING(OpePlu_Plu, 2, 1) AS aMo1, SUBSTRING(OpePlu_Plu, 3, 1) AS aMo2,
  SUBSTRING(OpePlu_Plu, 1, 1) AS aSup, SUBSTRING(OpePlu_Plu, 1, 2) AS aCat, SUBSTRING(OpePlu_Plu, 1, 3) AS aSub, 0 AS aSta,
  OpePlu_Tip AS aTip, '' AS aDes
  FROM OpePlu
GO
-- Folio of the next production program (OpeFol row 0001, ordinal 13), returned as a one-row result.
CREATE PROCEDURE sp_FolioPdp AS BEGIN
  UPDATE OpeFol SET OpeFol_Pdp = OpeFol_Pdp + 1 WHERE OpeFol_Cve = '0001';
  SELECT OpeFol_Pdp FROM OpeFol WHERE OpeFol_Cve = '0001';
END
GO
-- Folio of the next transfer (traspaso) document (OpeFol row 0001, ordinal 14).
CREATE PROCEDURE sp_FolioTpp AS BEGIN
  UPDATE OpeFol SET OpeFol_Tpp = OpeFol_Tpp + 1 WHERE OpeFol_Cve = '0001';
  SELECT OpeFol_Tpp FROM OpeFol WHERE OpeFol_Cve = '0001';
END
GO
