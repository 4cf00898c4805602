-- BDOpe_<licence>_<year>: operations back office (ingredients, stock, suppliers, clients, recipes).
-- The database name is the prefix BDOpe_ followed by the licence key, "_" and the year, as the code builds it
-- ("BDOpe_" & licence & "_" & year). Batches are separated by GO.

-- Parameters (one row, '0001'): the invoicing vector is read at ordinal 32.
CREATE TABLE OpePrm (
    OpePrm_Cve char(4) NOT NULL PRIMARY KEY,
    OpePrm_Res01 char(20),
    OpePrm_Res02 char(20),
    OpePrm_Res03 char(20),
    OpePrm_Res04 char(20),
    OpePrm_Res05 char(20),
    OpePrm_Res06 char(20),
    OpePrm_Res07 char(20),
    OpePrm_Res08 char(20),
    OpePrm_Res09 char(20),
    OpePrm_Res10 char(20),
    OpePrm_Res11 char(20),
    OpePrm_Res12 char(20),
    OpePrm_Res13 char(20),
    OpePrm_Res14 char(20),
    OpePrm_Res15 char(20),
    OpePrm_Res16 char(20),
    OpePrm_Res17 char(20),
    OpePrm_Res18 char(20),
    OpePrm_Res19 char(20),
    OpePrm_Res20 char(20),
    OpePrm_Res21 char(20),
    OpePrm_Res22 char(20),
    OpePrm_Res23 char(20),
    OpePrm_Res24 char(20),
    OpePrm_Res25 char(20),
    OpePrm_Res26 char(20),
    OpePrm_Res27 char(20),
    OpePrm_Res28 char(20),
    OpePrm_Res29 char(20),
    OpePrm_Res30 char(20),
    OpePrm_Res31 char(20),
    OpePrm_Vec char(100)
)
GO

-- Warehouses (almacenes).
CREATE TABLE OpeAlm (
    OpeAlm_Clave char(3) NOT NULL PRIMARY KEY,
    OpeAlm_Desc char(40)
)
GO

-- Cities with their state.
CREATE TABLE OpeCiu (
    OpeCiu_Cve char(5) NOT NULL PRIMARY KEY,
    OpeCiu_Ciu char(40),
    OpeCiu_Edo char(40)
)
GO

-- Movement types.
CREATE TABLE OpeTip (
    OpeTip_Cve char(1) NOT NULL PRIMARY KEY,
    OpeTip_Des char(40)
)
GO

-- Selections (ingredient classes).
CREATE TABLE OpeSel (
    OpeSel_Clave char(3) NOT NULL PRIMARY KEY,
    OpeSel_Desc char(40)
)
GO

-- Ingredients / articles (53 columns, positional INSERTs).
CREATE TABLE OpeIns (
    OpeIns_Cve char(20) NOT NULL PRIMARY KEY,
    OpeIns_Des char(150),
    OpeIns_Uco char(10),
    OpeIns_Uan char(10),
    OpeIns_Pco decimal(18, 4),
    OpeIns_Pan decimal(18, 4),
    OpeIns_Fco decimal(18, 4),
    OpeIns_Fec datetime,
    OpeIns_Cla char(3),
    OpeIns_Img char(80),
    OpeIns_Prv char(20),
    OpeIns_Upc char(20),
    OpeIns_Gpo char(3),
    OpeIns_Sel char(100),
    OpeIns_Iva char(1),
    OpeIns_Spo decimal(18, 4),
    OpeIns_Vcr decimal(18, 4),
    OpeIns_Min decimal(18, 4),
    OpeIns_Max decimal(18, 4),
    OpeIns_Pve decimal(18, 4),
    OpeIns_Pre decimal(18, 4),
    OpeIns_Pes decimal(18, 4),
    OpeIns_Pr4 decimal(18, 4),
    OpeIns_Pr5 decimal(18, 4),
    OpeIns_Pov decimal(18, 4),
    OpeIns_Por decimal(18, 4),
    OpeIns_Poe decimal(18, 4),
    OpeIns_Po4 decimal(18, 4),
    OpeIns_Po5 decimal(18, 4),
    OpeIns_Ped char(20),
    OpeIns_Cd0 decimal(18, 4),
    OpeIns_Pd1 decimal(18, 4),
    OpeIns_Pd2 decimal(18, 4),
    OpeIns_Pd3 decimal(18, 4),
    OpeIns_Pd4 decimal(18, 4),
    OpeIns_Pd5 decimal(18, 4),
    OpeIns_Tca decimal(18, 4),
    OpeIns_Emp decimal(18, 4),
    OpeIns_Uem char(10),
    OpeIns_Aci char(100),
    OpeIns_Acc char(100),
    OpeIns_CtaCntCom char(30),
    OpeIns_CtaCntVta char(30),
    OpeIns_Fam char(20),
    OpeIns_Iesp char(2),
    OpeIns_PorCms1 decimal(18, 4),
    OpeIns_PorCms2 decimal(18, 4),
    OpeIns_PorCms3 decimal(18, 4),
    OpeIns_CatSat char(20),
    OpeIns_UniSat char(10),
    OpeIns_CveSatDes char(150),
    OpeIns_UniSatDes char(80),
    OpeIns_CtaPredial char(30)
)
GO

-- Stock of an article in a warehouse: OpeIfi_00 is the opening stock, 01 to 12 the months (key = warehouse & article).
CREATE TABLE OpeIfi (
    OpeIfi_Cve char(25),
    OpeIfi_00 decimal(18, 4),
    OpeIfi_01 decimal(18, 4),
    OpeIfi_02 decimal(18, 4),
    OpeIfi_03 decimal(18, 4),
    OpeIfi_04 decimal(18, 4),
    OpeIfi_05 decimal(18, 4),
    OpeIfi_06 decimal(18, 4),
    OpeIfi_07 decimal(18, 4),
    OpeIfi_08 decimal(18, 4),
    OpeIfi_09 decimal(18, 4),
    OpeIfi_10 decimal(18, 4),
    OpeIfi_11 decimal(18, 4),
    OpeIfi_12 decimal(18, 4),
    OpeIfi_Alm char(3),
    OpeIfi_Ins char(20),
    OpeIfi_Cto01 decimal(18, 4),
    OpeIfi_Cto02 decimal(18, 4),
    OpeIfi_Cto03 decimal(18, 4),
    OpeIfi_Cto04 decimal(18, 4),
    OpeIfi_Cto05 decimal(18, 4),
    OpeIfi_Cto06 decimal(18, 4),
    OpeIfi_Cto07 decimal(18, 4),
    OpeIfi_Cto08 decimal(18, 4),
    OpeIfi_Cto09 decimal(18, 4),
    OpeIfi_Cto10 decimal(18, 4)
)
GO

-- Costs of an article in a warehouse, opening and by month.
CREATE TABLE OpeCif (
    OpeCif_Cve char(25),
    OpeCif_00 decimal(18, 4),
    OpeCif_01 decimal(18, 4),
    OpeCif_02 decimal(18, 4),
    OpeCif_03 decimal(18, 4),
    OpeCif_04 decimal(18, 4),
    OpeCif_05 decimal(18, 4),
    OpeCif_06 decimal(18, 4),
    OpeCif_07 decimal(18, 4),
    OpeCif_08 decimal(18, 4),
    OpeCif_09 decimal(18, 4),
    OpeCif_10 decimal(18, 4),
    OpeCif_11 decimal(18, 4),
    OpeCif_12 decimal(18, 4),
    OpeCif_Alm char(3),
    OpeCif_Ins char(20)
)
GO

-- Stock movements: entries have types C E N R I G, exits F S D T V M K P; Alo is the source warehouse.
CREATE TABLE OpeMov (
    OpeMov_Con int IDENTITY(1, 1) NOT NULL PRIMARY KEY,
    OpeMov_Fec datetime,
    OpeMov_Tip char(1),
    OpeMov_Alo char(3),
    OpeMov_Ald char(3),
    OpeMov_Ins char(20),
    OpeMov_Can decimal(18, 4),
    OpeMov_Cto decimal(18, 4),
    OpeMov_Ref char(20)
)
GO

-- Physical count (cuadre) of an article at a position; OpeCua_Can is read at ordinal 5.
CREATE TABLE OpeCua (
    OpeCua_Cve char(30),
    OpeCua_Pos char(2),
    OpeCua_Ins char(20),
    OpeCua_Loc char(1),
    OpeCua_Alm char(3),
    OpeCua_Can decimal(18, 4),
    OpeCua_Imp decimal(18, 4)
)
GO

-- Warehouse of each PLU at each position and branch (the warehouse is read at ordinal 3).
CREATE TABLE OpeIar (
    OpeIar_Plu char(5),
    OpeIar_Pos char(2),
    OpeIar_NumSuc char(4),
    OpeIar_NumAlm char(3)
)
GO

-- Groups of articles.
CREATE TABLE OpeGpo (
    OpeGpo_Clave char(3),
    OpeGpo_Desc char(40),
    OpeGpo_Ins char(20),
    OpeGpo_Can decimal(18, 4),
    OpeGpo_Scv char(3)
)
GO

-- Stock groups.
CREATE TABLE OpeStk (
    OpeStk_Gpo char(3),
    OpeStk_Ins char(20),
    OpeStk_Max decimal(18, 4),
    OpeStk_Pes decimal(18, 4)
)
GO

-- Base recipes (OpeBas_Fr is read at ordinal 9).
CREATE TABLE OpeBas (
    OpeBas_Cve char(20) NOT NULL PRIMARY KEY,
    OpeBas_Des char(150),
    OpeBas_Uni char(10),
    OpeBas_Gpo char(3),
    OpeBas_Sel char(100),
    OpeBas_Img char(80),
    OpeBas_Pre char(20),
    OpeBas_Cto decimal(18, 4),
    OpeBas_Fil char(20),
    OpeBas_Fr decimal(18, 4)
)
GO

-- Recipes.
CREATE TABLE OpeRec (
    OpeRec_Cve char(20) NOT NULL PRIMARY KEY,
    OpeRec_Des char(150),
    OpeRec_Uni char(10),
    OpeRec_Gpo char(3),
    OpeRec_Sel char(100),
    OpeRec_Img char(80),
    OpeRec_Pre char(20),
    OpeRec_Cto decimal(18, 4),
    OpeRec_Tip char(1),
    OpeRec_Dsp decimal(18, 4),
    OpeRec_Man decimal(18, 4),
    OpeRec_Ven decimal(18, 4),
    OpeRec_Co1 decimal(18, 4),
    OpeRec_Co2 decimal(18, 4),
    OpeRec_Fil char(20)
)
GO

-- Recipe lines (article, volume, waste, extended cost).
CREATE TABLE OpeCdx (
    OpeCdx_Con int IDENTITY(1, 1) NOT NULL PRIMARY KEY,
    OpeCdx_Cve char(20),
    OpeCdx_Ins char(20),
    OpeCdx_Vol decimal(18, 4),
    OpeCdx_Pde decimal(18, 4),
    OpeCdx_Ext decimal(18, 4)
)
GO

-- Suppliers (34 columns, positional INSERT).
CREATE TABLE OpePrv (
    OpePrv_Cve char(10) NOT NULL PRIMARY KEY,
    OpePrv_Rfc char(20),
    OpePrv_Nom char(150),
    OpePrv_Dom char(80),
    OpePrv_Col char(40),
    OpePrv_Ciu char(40),
    OpePrv_Cp char(10),
    OpePrv_Tel char(20),
    OpePrv_Fax char(20),
    OpePrv_Ema char(80),
    OpePrv_Fol char(10),
    OpePrv_Cur char(20),
    OpePrv_Gpo char(3),
    OpePrv_Sel char(100),
    OpePrv_Tte char(2),
    OpePrv_Top char(2),
    OpePrv_Cta char(30),
    OpePrv_CtaNom char(80),
    OpePrv_Ct2 char(30),
    OpePrv_Ct2Nom char(80),
    OpePrv_Zon char(3),
    OpePrv_NomCom char(150),
    OpePrv_TabPre char(1),
    OpePrv_Dsc decimal(18, 4),
    OpePrv_Dia int,
    OpePrv_Cre decimal(18, 2),
    OpePrv_Pai char(40),
    OpePrv_Nac char(40),
    OpePrv_CC char(30),
    OpePrv_BcoSat char(10),
    OpePrv_CtaBanSat char(30),
    OpePrv_Fam char(20),
    OpePrv_Ct3 char(30),
    OpePrv_Ct3Nom char(80)
)
GO

-- Clients (39 columns read by ordinal: 22 credit days, 23 monthly limit, 26 number, 30 tax regime, 38 CFDI use).
CREATE TABLE OpeCli (
    OpeCli_Cve char(12) NOT NULL PRIMARY KEY,
    OpeCli_Rfc char(20),
    OpeCli_Nom char(200),
    OpeCli_Dom char(80),
    OpeCli_Col char(40),
    OpeCli_Ciu char(40),
    OpeCli_Cp char(10),
    OpeCli_Tel char(20),
    OpeCli_Fax char(20),
    OpeCli_Ema char(80),
    OpeCli_Res10 char(20),
    OpeCli_Res11 char(20),
    OpeCli_Res12 char(3),
    OpeCli_Vec char(100),
    OpeCli_Res14 char(20),
    OpeCli_Res15 char(20),
    OpeCli_Res16 char(20),
    OpeCli_Res17 char(20),
    OpeCli_Res18 char(20),
    OpeCli_Res19 char(20),
    OpeCli_Res20 decimal(18, 2),
    OpeCli_Res21 decimal(18, 2),
    OpeCli_Dia int,
    OpeCli_Cre decimal(18, 2),
    OpeCli_Res24 char(20),
    OpeCli_Res25 char(20),
    OpeCli_Num char(10),
    OpeCli_Res27 char(20),
    OpeCli_Res28 char(20),
    OpeCli_Res29 char(20),
    OpeCli_RegFis int,
    OpeCli_ForPag int,
    OpeCli_Res32 int,
    OpeCli_Res33 char(20),
    OpeCli_Res34 char(20),
    OpeCli_Res35 char(20),
    OpeCli_Res36 char(20),
    OpeCli_Res37 char(20),
    OpeCli_UsoCfdi int
)
GO

-- Views read by 008 and 012.
CREATE VIEW vwAlm AS SELECT OpeAlm_Clave AS aCve, OpeAlm_Desc AS aDes FROM OpeAlm
GO
CREATE VIEW vwIns AS SELECT OpeIns_Cve AS aCve, OpeIns_Des AS aDes, OpeIns_Upc AS aUpc, OpeIns_Prv AS aPrv, OpeIns_Prv AS aPlu, OpeIns_Iva AS aIva, OpeIns_Iesp AS aIesp, OpeIns_Pve AS aPve FROM OpeIns
GO
CREATE VIEW vwGpo AS SELECT OpeGpo_Clave AS aCve, OpeGpo_Desc AS aDes, OpeGpo_Ins AS aIns, OpeGpo_Can AS aCan, OpeGpo_Scv AS aScv FROM OpeGpo
GO
CREATE VIEW vwStk AS SELECT OpeStk_Gpo AS aGpo, OpeStk_Ins AS aIns, OpeStk_Max AS aMax, OpeStk_Pes AS aPes FROM OpeStk
GO
CREATE VIEW vwPrv AS SELECT OpePrv_Cve AS aCve, OpePrv_Rfc AS aRfc, OpePrv_Nom AS aNom, OpePrv_Dom AS aDom, OpePrv_Col AS aCol, OpePrv_Ciu AS aCiu, OpePrv_Cp AS aCp, OpePrv_Tel AS aTel, OpePrv_Fax AS aFax, OpePrv_Ema AS aEma, OpePrv_Fol AS aFol, OpePrv_Cur AS aCur, OpePrv_Gpo AS aGpo, OpePrv_Sel AS aSel, OpePrv_Tte AS aTte, OpePrv_Top AS aTop, OpePrv_Cta AS aCta, OpePrv_CtaNom AS aNoc, OpePrv_Ct2 AS aCt2, OpePrv_Ct2Nom AS aNo2, OpePrv_Zon AS aZon, OpePrv_NomCom AS aNomCom, OpePrv_TabPre AS aTabPre, OpePrv_Dsc AS aDsc, OpePrv_Dia AS aDia, OpePrv_Cre AS aCre, OpePrv_Pai AS aPai, OpePrv_Nac AS aNac, OpePrv_CC AS aCC, OpePrv_BcoSat AS aBcoSat, OpePrv_CtaBanSat AS aCtaBanSat, OpePrv_Fam AS aFam, OpePrv_Ct3 AS aCt3, OpePrv_Ct3Nom AS aNo3 FROM OpePrv
GO
CREATE VIEW vwMov AS SELECT OpeMov_Con AS aCon, OpeMov_Fec AS aFec, OpeMov_Tip AS aTip, OpeMov_Alo AS aAlo, OpeMov_Ald AS aAld, OpeMov_Ins AS aIns, OpeMov_Can AS aCan, OpeMov_Cto AS aCto FROM OpeMov
GO
-- Physical count with the article's units, factor and cost.
CREATE VIEW vwCua AS SELECT OpeCua.OpeCua_Alm AS aAlm, OpeCua.OpeCua_Ins AS aIns, OpeIns.OpeIns_Des AS aDin, OpeCua.OpeCua_Can AS aCan, OpeIns.OpeIns_Uco AS aUni, OpeCua.OpeCua_Imp AS aImp, OpeIns.OpeIns_Pco AS aUco, OpeIns.OpeIns_Fco AS aFco FROM OpeCua LEFT OUTER JOIN OpeIns ON OpeCua.OpeCua_Ins = OpeIns.OpeIns_Cve
GO

INSERT INTO OpePrm (OpePrm_Cve, OpePrm_Vec) VALUES ('0001', REPLICATE('0', 100))
GO
