-- BDPdv: the point-of-sale database, in the form 010 (dllActualizaBDPdv.claActBDPdv.AutVerPdv) starts from.
-- Every column 010 adds with ALTER TABLE ... ADD comes after the base columns below, and the positional
-- INSERTs and ordinal reads of the programs count on that order (for example PdvPrm_SvrOpe, the first
-- column 010 adds to PdvPrm, is read at ordinal 49). Run it in a new, empty database named BDPdv.
-- Batches are separated by GO. No licence or authorisation value is written here.

-- Cuentas (accounts): identity PdvCta_Con, then 41 columns; 010 adds 12 more.
CREATE TABLE PdvCta (
    PdvCta_Con int IDENTITY(1, 1) NOT NULL PRIMARY KEY,
    PdvCta_Hor char(5),
    PdvCta_Fec datetime,
    PdvCta_Pos char(2),
    PdvCta_Cta char(6),
    PdvCta_Per int,
    PdvCta_Not int,
    PdvCta_Abr char(4),
    PdvCta_Cla char(10),
    PdvCta_Cli char(12),
    PdvCta_Sub decimal(18, 2),
    PdvCta_Iva decimal(18, 2),
    PdvCta_Cre decimal(18, 2),
    PdvCta_Cam decimal(18, 2),
    PdvCta_Caj char(4),
    PdvCta_Fol int,
    PdvCta_Loc char(1),
    PdvCta_Hrc char(5),
    PdvCta_Sta char(1),
    PdvCta_Env int,
    PdvCta_NomCta char(40),
    PdvCta_NumImp int,
    PdvCta_TipVxt char(20),
    PdvCta_StaAbi char(1),
    PdvCta_Pro decimal(18, 2),
    PdvCta_91 decimal(18, 2),
    PdvCta_92 decimal(18, 2),
    PdvCta_93 decimal(18, 2),
    PdvCta_94 decimal(18, 2),
    PdvCta_95 decimal(18, 2),
    PdvCta_96 decimal(18, 2),
    PdvCta_97 decimal(18, 2),
    PdvCta_98 decimal(18, 2),
    PdvCta_99 decimal(18, 2),
    PdvCta_FolTxt char(8),
    PdvCta_Dia int,
    PdvCta_Tip int,
    PdvCta_Hom int,
    PdvCta_Fwd char(1),
    PdvCta_Nota char(10),
    PdvCta_StaEsEfe char(1),
    PdvCta_NumPro char(4)
)
GO

-- Detalle de cuentas (account lines): identity PdvCdx_Cve, then 29 columns; 010 adds 7 more.
CREATE TABLE PdvCdx (
    PdvCdx_Cve int IDENTITY(1, 1) NOT NULL PRIMARY KEY,
    PdvCdx_Ptr int,
    PdvCdx_Hor char(5),
    PdvCdx_Fec datetime,
    PdvCdx_Pos char(2),
    PdvCdx_Cta char(6),
    PdvCdx_Not int,
    PdvCdx_StaEnv char(1),
    PdvCdx_Can decimal(18, 3),
    PdvCdx_Uni decimal(18, 2),
    PdvCdx_Sub decimal(18, 2),
    PdvCdx_Vod char(1),
    PdvCdx_GteCanc char(4),
    PdvCdx_HorCanc char(5),
    PdvCdx_Plu char(5),
    PdvCdx_Iva decimal(18, 4),
    PdvCdx_Abr char(4),
    PdvCdx_Ord char(4),
    PdvCdx_Loc char(1),
    PdvCdx_Mca char(3),
    PdvCdx_Reo char(1),
    PdvCdx_NomL char(150),
    PdvCdx_NomC char(30),
    PdvCdx_VodImp char(1),
    PdvCdx_StaAbi char(1),
    PdvCdx_Fwd char(1),
    PdvCdx_Sku char(20),
    PdvCdx_NumVen char(10),
    PdvCdx_Bono decimal(18, 2),
    PdvCdx_StaCort char(1)
)
GO

-- Pagos (payments): identity PdvPag_Con, then 18 columns.
CREATE TABLE PdvPag (
    PdvPag_Con int IDENTITY(1, 1) NOT NULL PRIMARY KEY,
    PdvPag_Ptr int,
    PdvPag_Hor char(5),
    PdvPag_Fec datetime,
    PdvPag_Pos char(2),
    PdvPag_Cta char(6),
    PdvPag_Not int,
    PdvPag_StaEnv char(1),
    PdvPag_Abr char(4),
    PdvPag_Ord char(4),
    PdvPag_Loc char(1),
    PdvPag_Plu char(5),
    PdvPag_NomL char(150),
    PdvPag_NomC char(30),
    PdvPag_Imp decimal(18, 2),
    PdvPag_Pro decimal(18, 2),
    PdvPag_Tca decimal(18, 4),
    PdvPag_Nota char(10),
    PdvPag_Ext char(20)
)
GO

-- Parametros (one row, '0001'): 49 columns read by ordinal; 010 adds 45 more from ordinal 49 on.
-- PdvPrm_ResNN are positions no program reads, kept so the later ordinals stay where the code reads them.
CREATE TABLE PdvPrm (
    PdvPrm_Cve char(4) NOT NULL PRIMARY KEY,
    PdvPrm_Tca decimal(18, 4),
    PdvPrm_VecPdv char(250),
    PdvPrm_SvrSmtp char(80),
    PdvPrm_CveSmtp char(80),
    PdvPrm_SegSmtp char(10),
    PdvPrm_PtoSmtp char(10),
    PdvPrm_DeEmi char(80),
    PdvPrm_PswEmi char(80),
    PdvPrm_AsuEmi char(80),
    PdvPrm_MsgEmi char(250),
    PdvPrm_Copia char(80),
    PdvPrm_Pac int,
    PdvPrm_Usuario char(80),
    PdvPrm_PswUsuario char(80),
    PdvPrm_Res15 char(20),
    PdvPrm_Res16 char(20),
    PdvPrm_CtaAut int,
    PdvPrm_VecSup char(50),
    PdvPrm_Res19 char(20),
    PdvPrm_CobExc decimal(18, 2),
    PdvPrm_FecVta datetime,
    PdvPrm_Res22 char(20),
    PdvPrm_Res23 char(20),
    PdvPrm_VerSvr char(20),
    PdvPrm_ImpSvr char(80),
    PdvPrm_StaFecVta char(1),
    PdvPrm_Min1 int,
    PdvPrm_Min2 int,
    PdvPrm_CmsGrl decimal(18, 4),
    PdvPrm_Res30 char(20),
    PdvPrm_Res31 char(20),
    PdvPrm_Res32 char(20),
    PdvPrm_CmsDsc decimal(18, 4),
    PdvPrm_Suc char(4),
    PdvPrm_SvrCer char(80),
    PdvPrm_SvrRec char(80),
    PdvPrm_CodSeg char(20),
    PdvPrm_PunReq int,
    PdvPrm_MetCanjPun char(1),
    PdvPrm_MetAcumPun char(1),
    PdvPrm_Lic char(90),
    PdvPrm_SvrRfc char(80),
    PdvPrm_Res43 char(20),
    PdvPrm_Res44 char(20),
    PdvPrm_Res45 char(20),
    PdvPrm_Res46 char(20),
    PdvPrm_Res47 char(20),
    PdvPrm_Res48 char(20)
)
GO

-- Empleados: 10 columns; 010 adds 5 more.
CREATE TABLE PdvEmp (
    PdvEmp_Cve char(4) NOT NULL PRIMARY KEY,
    PdvEmp_NomL char(40),
    PdvEmp_NomC char(15),
    PdvEmp_Sta char(1),
    PdvEmp_Aut char(10),
    PdvEmp_Vec char(200),
    PdvEmp_Psw char(10),
    PdvEmp_UltCta int,
    PdvEmp_Turno char(1),
    PdvEmp_Email char(80)
)
GO

-- Posiciones (terminals): 16 columns; 010 adds 5 more.
CREATE TABLE PdvPos (
    PdvPos_Cve char(2) NOT NULL PRIMARY KEY,
    PdvPos_Des char(40),
    PdvPos_TabIni char(3),
    PdvPos_Sta char(1),
    PdvPos_Vec char(100),
    PdvPos_Loc char(1),
    PdvPos_NomCom char(40),
    PdvPos_TabPag char(3),
    PdvPos_Url char(80),
    PdvPos_ForNot char(3),
    PdvPos_PanPre int,
    PdvPos_Bascula int,
    PdvPos_EstPre char(700),
    PdvPos_Ip char(20),
    PdvPos_Sec int,
    PdvPos_ModeloBascula int
)
GO

-- Productos (PLUs): 26 columns; 010 adds 12 more.
CREATE TABLE PdvPlu (
    PdvPlu_Cve char(5) NOT NULL PRIMARY KEY,
    PdvPlu_NomL char(60),
    PdvPlu_NomC char(30),
    PdvPlu_Pre1 decimal(18, 2),
    PdvPlu_Tab char(3),
    PdvPlu_Mod char(1),
    PdvPlu_Pre2 decimal(18, 2),
    PdvPlu_Pre3 decimal(18, 2),
    PdvPlu_Pre4 decimal(18, 2),
    PdvPlu_Pre5 decimal(18, 2),
    PdvPlu_Pre6 decimal(18, 2),
    PdvPlu_Pre7 decimal(18, 2),
    PdvPlu_Pre8 decimal(18, 2),
    PdvPlu_Pre9 decimal(18, 2),
    PdvPlu_Vec char(100),
    PdvPlu_Inv int,
    PdvPlu_TabIva char(1),
    PdvPlu_Prk1 decimal(18, 2),
    PdvPlu_Prk2 decimal(18, 2),
    PdvPlu_Prk3 decimal(18, 2),
    PdvPlu_Prk4 decimal(18, 2),
    PdvPlu_Prk5 decimal(18, 2),
    PdvPlu_Prk6 decimal(18, 2),
    PdvPlu_Prk7 decimal(18, 2),
    PdvPlu_Prk8 decimal(18, 2),
    PdvPlu_Prk9 decimal(18, 2)
)
GO

-- SKUs / UPCs: 15 columns; 010 adds PdvSku_PreT.
CREATE TABLE PdvSku (
    PdvSku_Cve char(20) NOT NULL PRIMARY KEY,
    PdvSku_NomL char(60),
    PdvSku_NomC char(30),
    PdvSku_Pre decimal(18, 2),
    PdvSku_CanEp1 decimal(18, 2),
    PdvSku_CanEp2 decimal(18, 2),
    PdvSku_CanEp3 decimal(18, 2),
    PdvSku_PreEp1 decimal(18, 2),
    PdvSku_PreEp2 decimal(18, 2),
    PdvSku_PreEp3 decimal(18, 2),
    PdvSku_TabIva char(1),
    PdvSku_Vec char(100),
    PdvSku_Inv int,
    PdvSku_Plu char(5),
    PdvSku_CveAlt char(20)
)
GO

-- Clientes: 16 columns; 010 adds 11 more.
CREATE TABLE PdvCli (
    PdvCli_Cve char(12) NOT NULL PRIMARY KEY,
    PdvCli_Nom char(100),
    PdvCli_Dom char(80),
    PdvCli_Col char(40),
    PdvCli_Ciu char(40),
    PdvCli_Cp char(10),
    PdvCli_Email char(80),
    PdvCli_Tel char(20),
    PdvCli_Cel char(20),
    PdvCli_Vec char(100),
    PdvCli_FecAlt datetime,
    PdvCli_Lin1 char(80),
    PdvCli_Lin2 char(80),
    PdvCli_Lin3 char(80),
    PdvCli_Lin4 char(80),
    PdvCli_StaCre char(1)
)
GO

-- Comandas (kitchen tickets) and their lines; 010 adds 10 columns to PdvCmc.
CREATE TABLE PdvCmc (
    PdvCmc_Cve int,
    PdvCmc_Cta char(6),
    PdvCmc_Pos char(2),
    PdvCmc_Imp char(3),
    PdvCmc_Fec datetime
)
GO

CREATE TABLE PdvCmx (
    PdvCmx_Cve int,
    PdvCmx_Plu char(5),
    PdvCmx_Can decimal(18, 3),
    PdvCmx_NomL char(150)
)
GO

-- Datos de la empresa (one row, '0001').
CREATE TABLE PdvDat (
    PdvDat_Cve char(4) NOT NULL PRIMARY KEY,
    PdvDat_Nom char(80),
    PdvDat_Dom char(80),
    PdvDat_Col char(40),
    PdvDat_Ciu char(40),
    PdvDat_Rfc char(20),
    PdvDat_NomCom char(80)
)
GO

-- Bitacora de envios de correo.
CREATE TABLE PdvEnv (
    PdvEnv_Con int IDENTITY(1, 1) NOT NULL PRIMARY KEY,
    PdvEnv_Fec datetime,
    PdvEnv_Sta char(1),
    PdvEnv_Emp char(4),
    PdvEnv_Nom char(40),
    PdvEnv_Email char(80),
    PdvEnv_Rep char(80),
    PdvEnv_Msg char(250)
)
GO

-- Entradas y salidas del personal.
CREATE TABLE PdvEys (
    PdvEys_Con int IDENTITY(1, 1) NOT NULL PRIMARY KEY,
    PdvEys_Cve char(4),
    PdvEys_FecE datetime,
    PdvEys_HorE char(8),
    PdvEys_PosE char(2),
    PdvEys_FecS datetime,
    PdvEys_HorS char(8),
    PdvEys_PosS char(2),
    PdvEys_Trab char(8),
    PdvEys_Sta char(1)
)
GO

-- Huellas (fingerprint templates), one image column per finger.
CREATE TABLE PdvFgr (
    PdvFgr_Cve int NOT NULL PRIMARY KEY,
    PdvFgr_f1 varbinary(max),
    PdvFgr_f2 varbinary(max),
    PdvFgr_f3 varbinary(max),
    PdvFgr_f4 varbinary(max),
    PdvFgr_f5 varbinary(max),
    PdvFgr_f6 varbinary(max),
    PdvFgr_f7 varbinary(max),
    PdvFgr_f8 varbinary(max),
    PdvFgr_f9 varbinary(max),
    PdvFgr_f10 varbinary(max)
)
GO

-- Folios (one row, '0001'): account, cover-note and kitchen-ticket counters; 010 adds PdvFol_FolTab.
CREATE TABLE PdvFol (
    PdvFol_Cve char(4) NOT NULL PRIMARY KEY,
    PdvFol_FolCta int,
    PdvFol_FolSat int,
    PdvFol_FolCmd int
)
GO

CREATE TABLE PdvGpo (
    PdvGpo_Cve char(3) NOT NULL PRIMARY KEY,
    PdvGpo_Des char(40)
)
GO

CREATE TABLE PdvGpl (
    PdvGpl_Gpo char(3),
    PdvGpl_Plu char(5)
)
GO

-- Rangos de horas del reporte por hora (0 to 23).
CREATE TABLE PdvHor (
    PdvHor_Cve int NOT NULL PRIMARY KEY,
    PdvHor_Des char(10)
)
GO

-- Impresoras: 8 columns (PdvImp_Env is the printer's folio, see sp_FolioImp); 010 adds 3 more.
CREATE TABLE PdvImp (
    PdvImp_Cve char(3) NOT NULL PRIMARY KEY,
    PdvImp_Des char(40),
    PdvImp_Url char(80),
    PdvImp_Env int,
    PdvImp_Vec char(50),
    PdvImp_TipImp int,
    PdvImp_Min int,
    PdvImp_Fmt int
)
GO

CREATE TABLE PdvIva (
    PdvIva_Cve char(1) NOT NULL PRIMARY KEY,
    PdvIva_Porc decimal(18, 4)
)
GO

CREATE TABLE PdvLoc (
    PdvLoc_Cve char(1) NOT NULL PRIMARY KEY,
    PdvLoc_Des char(40)
)
GO

-- Motivos de cancelacion.
CREATE TABLE PdvMca (
    PdvMca_Cve char(3) NOT NULL PRIMARY KEY,
    PdvMca_Des char(40)
)
GO

-- Mesas (tables of the floor map).
CREATE TABLE PdvMes (
    PdvMes_Cve char(4) NOT NULL PRIMARY KEY,
    PdvMes_Sta char(1),
    PdvMes_Sec char(1),
    PdvMes_Mes char(3),
    PdvMes_Px int,
    PdvMes_Py int
)
GO

-- Mensajes impresos en las notas, por posicion.
CREATE TABLE PdvMsg (
    PdvMsg_Cve char(5),
    PdvMsg_Pos char(2),
    PdvMsg_Lin char(3),
    PdvMsg_Des char(250)
)
GO

-- Cambios de nota.
CREATE TABLE PdvNot (
    PdvNot_Hor char(5),
    PdvNot_Emp char(4),
    PdvNot_Pos char(2),
    PdvNot_Per int,
    PdvNot_Cta char(6),
    PdvNot_Abr char(4),
    PdvNot_NotAnt int,
    PdvNot_Not int
)
GO

-- Estructuras de precios por posicion, dia y horario.
CREATE TABLE PdvPep (
    PdvPep_Cve char(4),
    PdvPep_Pos char(2),
    PdvPep_Dia char(1),
    PdvPep_Num char(2),
    PdvPep_Hr1 char(5),
    PdvPep_Hr2 char(5),
    PdvPep_TabPre char(1)
)
GO

-- Porcentajes por categoria de cliente.
CREATE TABLE PdvPor (
    PdvPor_Cve char(3) NOT NULL PRIMARY KEY,
    PdvPor_Porc decimal(18, 4)
)
GO

-- Referencias de productos por posicion (printer routing); 010 adds PdvRef_VecImp.
CREATE TABLE PdvRef (
    PdvRef_Cve char(10),
    PdvRef_Pos char(2),
    PdvRef_Plu char(5),
    PdvRef_Imp char(3),
    PdvRef_Imp2 char(3),
    PdvRef_Sta char(1)
)
GO

-- Secciones del mapa de mesas.
CREATE TABLE PdvSec (
    PdvSec_Cve int NOT NULL PRIMARY KEY,
    PdvSec_Des char(40)
)
GO

-- Bitacora de seguridad (identity reseeded by the programs).
CREATE TABLE PdvSeguridad (
    PdvSeguridad_Con int IDENTITY(1, 1) NOT NULL PRIMARY KEY,
    PdvSeguridad_Num char(4),
    PdvSeguridad_Nom char(40),
    PdvSeguridad_Fecha datetime,
    PdvSeguridad_Hor char(30),
    PdvSeguridad_Tip char(40),
    PdvSeguridad_Act char(250)
)
GO

-- Opciones de menu por usuario y vector de anos (the code reads them through modstrcnnBDSeg, which 012
-- points at BDPdv): key, name, options vector; key, years vector.
CREATE TABLE SegOpciones (
    SegOpciones_ClaveUsuarioSistema char(4) NOT NULL PRIMARY KEY,
    SegOpciones_Nombre char(40),
    SegOpciones_VectorOpciones char(100)
)
GO
CREATE TABLE SegAnos (
    SegAnos_Clave char(4) NOT NULL PRIMARY KEY,
    SegAnos_Vector char(100)
)
GO

-- Sucursales; 010 adds PdvSuc_Lic.
CREATE TABLE PdvSuc (
    PdvSuc_Cve char(4) NOT NULL PRIMARY KEY,
    PdvSuc_Des char(40),
    PdvSuc_Url char(80),
    PdvSuc_Psw char(20)
)
GO

-- Botones de los tableros; 010 adds PdvTbc_Sku and widens PdvTbc_Txt.
CREATE TABLE PdvTbc (
    PdvTbc_Cve char(10) NOT NULL PRIMARY KEY,
    PdvTbc_Tab char(3),
    PdvTbc_Btn char(3),
    PdvTbc_Plu char(5),
    PdvTbc_Txt char(40),
    PdvTbc_Img char(80),
    PdvTbc_NegBla int,
    PdvTbc_TamLet int,
    PdvTbc_NorNeg int,
    PdvTbc_Mod char(1)
)
GO

-- Tableros; 010 adds PdvTbt_Sta.
CREATE TABLE PdvTbt (
    PdvTbt_Cve char(3) NOT NULL PRIMARY KEY,
    PdvTbt_Des char(40),
    PdvTbt_Exh char(100),
    PdvTbt_Cua char(100)
)
GO

-- Transferencias de conceptos entre cuentas (PdvTfc) y de productos (PdvTfp); 010 adds *_Ext to both.
CREATE TABLE PdvTfc (
    PdvTfc_Hrt char(5),
    PdvTfc_Gte char(4),
    PdvTfc_Ct1 char(6),
    PdvTfc_Me1 char(4),
    PdvTfc_Ct2 char(6),
    PdvTfc_Me2 char(4),
    PdvTfc_Plu int,
    PdvTfc_Pos char(2),
    PdvTfc_Loc char(1),
    PdvTfc_Tip char(1)
)
GO

CREATE TABLE PdvTfp (
    PdvTfp_Hrt char(5),
    PdvTfp_Gte char(4),
    PdvTfp_Plu char(5),
    PdvTfp_Ct1 char(6),
    PdvTfp_Me1 char(4),
    PdvTfp_Ct2 char(6),
    PdvTfp_Me2 char(4),
    PdvTfp_Pos char(2),
    PdvTfp_Loc char(1),
    PdvTfp_Tip char(1),
    PdvTfp_Can decimal(18, 3)
)
GO

-- Tipos de cliente (report of sales by client type).
CREATE TABLE PdvTip (
    PdvTip_Cve char(3) NOT NULL PRIMARY KEY,
    PdvTip_Des char(40)
)
GO

-- Tokens (codes printed on a note for later use).
CREATE TABLE PdvTkn (
    PdvTkn_Con int IDENTITY(1, 1) NOT NULL PRIMARY KEY,
    PdvTkn_Cta char(6),
    PdvTkn_Fec datetime,
    PdvTkn_CodBar char(40),
    PdvTkn_Trn char(40),
    PdvTkn_ImpGen decimal(18, 2),
    PdvTkn_Can int,
    PdvTkn_Ref1 char(40),
    PdvTkn_Ref2 char(40),
    PdvTkn_Ref3 char(40),
    PdvTkn_ImpUso decimal(18, 2),
    PdvTkn_Ref4 char(40),
    PdvTkn_Sta char(1)
)
GO

-- Tipos de venta (sale types); 010 adds 6 columns.
CREATE TABLE PdvTpo (
    PdvTpo_Cve int NOT NULL PRIMARY KEY,
    PdvTpo_Des char(40)
)
GO

-- Vector of the applied upgrade steps of 010 (position 1 is the base itself).
CREATE TABLE PdvVersion (
    PdvVersion_Vector char(100)
)
GO

-- Views as they stand before 010 runs; 010 drops and rebuilds each of them.
-- vwImp: as 010 first builds it, without the columns 010 adds later (aAlt)
CREATE VIEW vwImp AS SELECT PdvImp_Cve AS aCve, PdvImp_Des AS aDes, PdvImp_Url AS aUrl, PdvImp_Env AS aEnv, PdvImp_Vec AS aVec, PdvImp_TipImp AS aTipImp, PdvImp_Min AS aMin, PdvImp_Fmt AS aFmt FROM PdvImp
GO

-- vwRef: as 010 first builds it, without the columns 010 adds later
CREATE VIEW vwRef AS SELECT PdvRef.PdvRef_Cve AS aCve, PdvRef.PdvRef_Pos AS aPos, PdvPos.PdvPos_Des AS aPosDes, PdvRef.PdvRef_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aPluDes, PdvRef.PdvRef_Imp AS aImp, PdvImp.PdvImp_Des AS aImpDes, PdvImp.PdvImp_Url AS aUrl, PdvRef.PdvRef_Imp2 AS aImp2, PdvRef.PdvRef_Sta AS aSta, '-' AS aImp2Des, PdvPlu.PdvPlu_Vec AS aVec FROM PdvRef LEFT OUTER JOIN PdvPlu ON PdvRef.PdvRef_Plu = PdvPlu.PdvPlu_Cve LEFT OUTER JOIN PdvImp ON PdvRef.PdvRef_Imp = PdvImp.PdvImp_Cve LEFT OUTER JOIN PdvPos ON PdvRef.PdvRef_Pos = PdvPos.PdvPos_Cve
GO

-- vwRotMes: as 010 first builds it, without the columns 010 adds later
CREATE VIEW vwRotMes AS SELECT TOP (100) PERCENT PdvCta_Cta AS aCta, COUNT(PdvCta_Cta) AS aCan, SUM(PdvCta_Per) AS aPer, SUM(PdvCta_Sub) AS aImp, PdvCta_97 AS a97, PdvCta_StaAbi AS aAbi, 0.00 AS aPor, PdvCta_Fwd AS aFwd FROM PdvCta GROUP BY PdvCta_Cta, PdvCta_StaAbi, PdvCta_97, PdvCta_Fwd HAVING (PdvCta_StaAbi = '1') AND (PdvCta_97 = 0) AND (NOT (PdvCta_Fwd = 'f')) ORDER BY aCan DESC, aImp DESC
GO

-- vwCmc: as 010 first builds it, without the columns 010 adds later (aFecBor, aSta, aHor)
CREATE VIEW vwCmc AS SELECT PdvCmc_Cve AS aCve, PdvCmc_Cta AS aCta, PdvCmc_Pos AS aPos, PdvCmc_Imp AS aImp, PdvCmc_Fec AS aFec FROM PdvCmc
GO

-- vwCdx: as 010 first builds it, without the columns 010 adds later (aTabIva, aSubCalc, aIvaCalc, aDscCalc)
CREATE VIEW vwCdx AS SELECT PdvCdx.PdvCdx_Cve AS aCve, PdvCdx.PdvCdx_Ptr AS aPtr, PdvCdx.PdvCdx_Hor AS aHor, PdvCdx.PdvCdx_Fec AS aFec, PdvCdx.PdvCdx_Pos AS aPos, PdvCdx.PdvCdx_Cta AS aCta, PdvCdx.PdvCdx_Not AS aNot, PdvCdx.PdvCdx_StaEnv AS aStaEnv, PdvCdx.PdvCdx_Can AS aCan, PdvCdx.PdvCdx_Uni AS aUni, PdvCdx.PdvCdx_Sub AS aSub, PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_GteCanc AS aGteCanc, PdvCdx.PdvCdx_HorCanc AS aHorCanc, PdvCdx.PdvCdx_Plu AS aPlu, PdvCdx.PdvCdx_Iva AS aIva, PdvCdx.PdvCdx_Abr AS aAbr, PdvCdx.PdvCdx_Ord AS aOrd, PdvCdx.PdvCdx_Loc AS aLoc, PdvEmp.PdvEmp_NomL AS aNomEmpL, PdvEmp.PdvEmp_NomC AS aNomEmpC, PdvEmp.PdvEmp_Aut AS aAut, PdvCdx.PdvCdx_NomL AS aNomPluL, PdvCdx.PdvCdx_NomC AS aNomPluC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvPlu.PdvPlu_Pre1 AS aPre1, PdvPlu.PdvPlu_Tab AS aTab, PdvPlu.PdvPlu_Mod AS aMod, PdvPlu.PdvPlu_Pre2 AS aPre2, PdvPlu.PdvPlu_Pre3 AS aPre3, PdvPlu.PdvPlu_Pre4 AS aPre4, PdvPlu.PdvPlu_Pre5 AS aPre5, PdvPlu.PdvPlu_Pre6 AS aPre6, PdvPlu.PdvPlu_Pre7 AS aPre7, PdvPlu.PdvPlu_Pre8 AS aPre8, PdvPlu.PdvPlu_Pre9 AS aPre9, PdvEmp.PdvEmp_Vec AS aVec, PdvCdx.PdvCdx_Mca AS aMca, PdvMca.PdvMca_Des AS aMcaDes, PdvCdx.Pdvcdx_Reo AS aReo, PdvCdx.PdvCdx_VodImp AS aVodImp, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCdx.PdvCdx_StaAbi AS aStaAbiCdx, PdvCta.PdvCta_Fwd AS aFwd, PdvCdx.PdvCdx_Fwd AS aFwdCdx, PdvCdx.PdvCdx_Sku AS aSku, PdvPlu.PdvPlu_Vec AS aVecPlu, PdvCdx.PdvCdx_NumVen AS aNumVen, PdvCdx.PdvCdx_Bono AS aBono, SUBSTRING(PdvPlu.PdvPlu_Vec, 19, 1) AS aStaCms, PdvCdx.PdvCdx_StaCort AS aStaCort, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe FROM PdvTpo INNER JOIN PdvCta ON PdvTpo.PdvTpo_Cve = PdvCta.PdvCta_Tip RIGHT OUTER JOIN PdvCdx ON PdvCta.PdvCta_Con = PdvCdx.PdvCdx_Ptr LEFT OUTER JOIN PdvMca ON PdvCdx.PdvCdx_Mca = PdvMca.PdvMca_Cve LEFT OUTER JOIN PdvEmp ON PdvCdx.PdvCdx_Abr = PdvEmp.PdvEmp_Cve LEFT OUTER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve
GO

-- vwCta: as 010 first builds it, without the columns 010 adds later (aSubCalc, aIvaCalc)
CREATE VIEW vwCta AS SELECT PdvCta.PdvCta_Con AS aCon, PdvCta.PdvCta_Hor AS aHor, PdvCta.PdvCta_Fec AS aFec, PdvCta.PdvCta_Pos AS aPos, PdvCta.PdvCta_Cta AS aCta, PdvCta.PdvCta_Per AS aPer, PdvCta.PdvCta_Not AS aNot, PdvCta.PdvCta_Abr AS aAbr, PdvCta.PdvCta_Cla AS aCla, PdvCta.PdvCta_Cli AS aCli, PdvCta.PdvCta_Sub AS aSub, PdvCta.PdvCta_Iva AS aIva, PdvCta.PdvCta_Cre AS aCre, PdvCta.PdvCta_Cam AS aCam, PdvCta.PdvCta_Caj AS aCaj, PdvCta.PdvCta_Fol AS aFol, PdvCta.PdvCta_Loc AS aLoc, PdvCta.PdvCta_Hrc AS aHrc, PdvCta.PdvCta_Sta AS aStaCta, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvCta.PdvCta_Env AS aEnv, PdvCta.PdvCta_NomCta AS aNomCta, '-' AS aMinEsp, PdvCta.PdvCta_NumImp AS aNumImp, PdvCta.PdvCta_TipVxt AS aTipVxt, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCta.PdvCta_Dia AS aDia, PdvCta.PdvCta_Pro AS aPro, PdvCta.PdvCta_91 AS a91, PdvCta.PdvCta_92 AS a92, PdvCta.PdvCta_93 AS a93, PdvCta.PdvCta_94 AS a94, PdvCta.PdvCta_95 AS a95, PdvCta.PdvCta_96 AS a96, PdvCta.PdvCta_97 AS a97, PdvCta.PdvCta_98 AS a98, PdvCta.PdvCta_99 AS a99, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva AS aVtaTot, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aVtaNet, PdvCta.PdvCta_91 + PdvCta.PdvCta_Cam AS aEfeNet, PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCta.PdvCta_Hom AS aHom, PdvCta.PdvCta_Per - PdvCta.PdvCta_Hom AS aMuj, PdvCta.PdvCta_Fwd AS aFwd, PdvCta.PdvCta_Nota AS aNota, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, PdvCta.PdvCta_NumPro AS aNumPro FROM PdvCta INNER JOIN PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve LEFT OUTER JOIN PdvEmp ON PdvCta.PdvCta_Abr = PdvEmp.PdvEmp_Cve
GO

-- vwTpo: as 010 first builds it, without the columns 010 adds later (aTab)
CREATE VIEW vwTpo AS SELECT PdvTpo_Cve AS aCve, PdvTpo_Des AS aDes, 0.00 AS aCan, 0.00 AS aSub, 0.00 AS aPor FROM PdvTpo
GO

-- vwCmx: as 010 first builds it, without the columns 010 adds later
CREATE VIEW vwCmx AS SELECT PdvCmc.PdvCmc_Cve AS aCve, PdvCmc.PdvCmc_Cta AS aCta, PdvCmc.PdvCmc_Pos AS aPos, PdvCmc.PdvCmc_Imp AS aImp, PdvCmc.PdvCmc_Fec AS aFec, PdvCmx.PdvCmx_Can AS aCan, PdvCmx.PdvCmx_Plu AS aPlu, PdvCmx.PdvCmx_NomL AS aNomL, '-' AS aCan2 FROM PdvCmc INNER JOIN PdvCmx ON PdvCmc.PdvCmc_Cve = PdvCmx.PdvCmx_Cve
GO

-- vwPlu: as 010 first builds it, without the columns 010 adds later
CREATE VIEW vwPlu AS SELECT TOP (100) PERCENT PdvPlu.PdvPlu_Cve AS aCve, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvPlu.PdvPlu_Tab AS aTab, PdvTbt.PdvTbt_Des AS aTabDes, PdvPlu.PdvPlu_Mod AS aMod, PdvPlu.PdvPlu_Pre1 AS aPre1, PdvPlu.PdvPlu_Pre2 AS aPre2, PdvPlu.PdvPlu_Pre3 AS aPre3, PdvPlu.PdvPlu_Pre4 AS aPre4, PdvPlu.PdvPlu_Pre5 AS aPre5, PdvPlu.PdvPlu_Pre6 AS aPre6, PdvPlu.PdvPlu_Pre7 AS aPre7, PdvPlu.PdvPlu_Pre8 AS aPre8, PdvPlu.PdvPlu_Pre9 AS aPre9, LEN(PdvPlu.PdvPlu_Cve) AS aLen, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_Inv AS aInv, PdvPlu.PdvPlu_TabIva AS aTabIva, PdvPlu.PdvPlu_Prk1 AS aPrk1, PdvPlu.PdvPlu_Prk2 AS aPrk2, PdvPlu.PdvPlu_Prk3 AS aPrk3, PdvPlu.PdvPlu_Prk4 AS aPrk4, PdvPlu.PdvPlu_Prk5 AS aPrk5, PdvPlu.PdvPlu_Prk6 AS aPrk6, PdvPlu.PdvPlu_Prk7 AS aPrk7, PdvPlu.PdvPlu_Prk8 AS aPrk8, PdvPlu.PdvPlu_Prk9 AS aPrk9 FROM PdvPlu LEFT OUTER JOIN PdvTbt ON PdvPlu.PdvPlu_Tab = PdvTbt.PdvTbt_Cve ORDER BY aCve
GO

-- vwEys: as 010 first builds it, without the columns 010 adds later
CREATE VIEW vwEys AS SELECT PdvEys.PdvEys_Con AS aCon, PdvEys.PdvEys_Cve AS aCve, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvEys.PdvEys_FecE AS aFecE, PdvEys.PdvEys_HorE AS aHorE, PdvEys.PdvEys_PosE AS aPosE, PdvEys.PdvEys_FecS AS aFecS, PdvEys.PdvEys_HorS AS aHorS, PdvEys.PdvEys_PosS AS aPosS, PdvEys.PdvEys_Trab AS aTrab, PdvEys.PdvEys_Sta AS aSta, PdvEmp.PdvEmp_Aut AS aAut, '-' AS aFecS2 FROM PdvEys INNER JOIN PdvEmp ON PdvEys.PdvEys_Cve = PdvEmp.PdvEmp_Cve
GO

-- vwSuc: as 010 first builds it, without the columns 010 adds later (aLic)
CREATE VIEW vwSuc AS SELECT PdvSuc_Cve AS aCve, PdvSuc_Des AS aDes, PdvSuc_Url AS aUrl, PdvSuc_Psw AS aPsw FROM PdvSuc
GO

-- vwNot: as 010 first builds it, without the columns 010 adds later
CREATE VIEW vwNot AS SELECT '-' AS aCan2, '-' AS aNomL, '-' AS aExt2, '-' AS aStaEnv, '-' AS aHor, '-' AS aPlu, '-' AS aVod, '-' AS aMotCanc, '-' AS aGteCanc, '-' AS aHorCanc, '-' AS aUni2, '-' AS aNot, '-' AS aLoc, '-' AS aPos, '-' AS aAbr, '-' AS aMeo, 0 AS aPtr, 0.000 AS aCan, 0.00 AS aUni, 0.00 AS aExt, '-' AS aNomC, '-' AS aDls, '-' AS aMod, '-' AS aImp, '-' AS aNomImp, '-' AS aStaMod, '-' AS aReo, 0 AS aTabPre, '-' AS aVec, '-' AS aVodImp, 0.0000 AS aPro, '-' AS aSku, '-' AS aNumVen, 0.00 AS aBono, '-' AS aImp2, 0 AS aCve, 0.0000 AS aIva2, '0' AS aTabIva 
GO

-- vwNot2: as 010 first builds it, without the columns 010 adds later
CREATE VIEW vwNot2 AS SELECT 0 AS aPtr, '-' AS aPlu, '-' AS aNomL, 0 AS aCan, 0.00 AS aUni, 0.00 AS aExt, '-' AS aPos, '-' AS aMeo, '-' AS aLoc, '-' AS aNot, '-' AS aVod, '-' AS aStaEnv, '-' AS aNomC, '-' AS aGteCanc, '-' AS aHorCanc, '-' AS aHor, '-' AS aAbr, '-' AS aDls, '-' AS aMod, '-' AS aImp, '-' AS aCan2, '-' AS aUni2, '-' AS aExt2, '-' AS aNomImp, '-' AS aMotCanc, '-' AS aStaMod, '-' AS aSku, 0.00 AS aPro 
GO

-- vwEmp: as 010 first builds it, without the columns 010 adds later (aMaxEfe, aEfeCaj, aVecEmpPos)
CREATE VIEW vwEmp AS SELECT PdvEmp_Cve AS aCve, PdvEmp_NomL AS aNomL, PdvEmp_NomC AS aNomC, PdvEmp_Sta AS aSta, PdvEmp_Aut AS aAut, PdvEmp_Vec AS aVec, PdvEmp_Psw AS aPsw, PdvEmp_UltCta AS aUltCta, PdvEmp_Turno AS aTur, PdvEmp_Email AS aEmail FROM PdvEmp
GO

-- vwCli: as 010 first builds it, without the columns 010 adds later (PdvCli_MaxCreDia as aMaxCreDia, aMaxCreMes, aMaxCreAno)
CREATE VIEW vwCli AS SELECT PdvCli_Cve AS aCve, PdvCli_Nom AS aNom, PdvCli_Dom AS aDom, PdvCli_Col AS aCol, PdvCli_Ciu AS aCiu, PdvCli_Cp AS aCp, PdvCli_Email AS aEma, PdvCli_Tel AS aTel, PdvCli_Cel AS aCel, PdvCli_Vec AS aVec, PdvCli_FecAlt AS aFecAlt, PdvCli_Lin1 AS aLin1, PdvCli_Lin2 AS aLin2, PdvCli_Lin3 AS aLin3, PdvCli_Lin4 AS aLin4, PdvCli_StaCre AS aStaCre FROM PdvCli
GO

-- vwPos: as 010 first builds it, without the columns 010 adds later (aLimCta, aCaj1, aCaj2)
CREATE VIEW vwPos AS SELECT PdvPos.PdvPos_Cve AS aCve, PdvPos.PdvPos_Des AS aDes, PdvPos.PdvPos_Sta AS aSta, PdvPos.PdvPos_TabIni AS aTabIni, PdvTbt.PdvTbt_Des AS aDesTab, PdvPos.PdvPos_Vec AS aVec, PdvPos.PdvPos_Loc AS aLoc, PdvLoc.PdvLoc_Des AS aDesLoc, PdvPos.PdvPos_NomCom AS aNomCom, PdvPos.PdvPos_TabPag AS aTabPag, PdvPos.PdvPos_Url AS aUrl, PdvPos.PdvPos_ForNot AS aForNot, PdvPos.PdvPos_PanPre AS aPanPre, PdvPos.PdvPos_Bascula AS aBascula, PdvPos.PdvPos_EstPre AS aEstPre, PdvPos.PdvPos_Ip AS aIp, PdvPos.PdvPos_Sec AS aSec, PdvPos.PdvPos_ModeloBascula AS aModBas FROM PdvPos LEFT OUTER JOIN PdvLoc ON PdvPos.PdvPos_Loc = PdvLoc.PdvLoc_Cve LEFT OUTER JOIN PdvTbt ON PdvPos.PdvPos_TabIni = PdvTbt.PdvTbt_Cve
GO

-- vwPag: as 010 first builds it, without the columns 010 adds later
CREATE VIEW vwPag AS SELECT PdvPag.PdvPag_Con AS aCon, PdvPag.PdvPag_Ptr AS aPtr, PdvPag.PdvPag_Hor AS aHor, PdvPag.PdvPag_Fec AS aFec, PdvPag.PdvPag_Pos AS aPos, PdvPag.PdvPag_Cta AS aCta, PdvPag.PdvPag_Not AS aNot, PdvPag.PdvPag_StaEnv AS aStaEnv, PdvPag.PdvPag_Abr AS aAbr, PdvPag.PdvPag_Ord AS aOrd, PdvPag.PdvPag_Loc AS aLoc, PdvPag.PdvPag_Plu AS aPlu, PdvPag.PdvPag_NomL AS aNomL, PdvPag.PdvPag_NomC AS aNomC, PdvPag.PdvPag_Imp AS aImp, PdvPag.PdvPag_Pro AS aPro, PdvPag.PdvPag_Tca AS aTca, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvPag.PdvPag_Nota AS aNota, PdvPag.PdvPag_Ext AS aExt, PdvCta.PdvCta_Caj AS aCaj FROM PdvPag INNER JOIN PdvCta ON PdvPag.PdvPag_Ptr = PdvCta.PdvCta_Con
GO

-- vwProp: as 010 first builds it, without the columns 010 adds later
CREATE VIEW vwProp AS SELECT PdvPag.PdvPag_Plu AS aPlu, PdvPag.PdvPag_NomL AS aDes, PdvPag.PdvPag_Cta AS aCta, PdvCta.PdvCta_FolTxt AS aFol, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aNet, PdvPag.PdvPag_Pro AS aPro, PdvPag.PdvPag_Abr AS aAbr, PdvCta.PdvCta_Caj AS aCaj FROM PdvPag INNER JOIN PdvCta ON PdvPag.PdvPag_Ptr = PdvCta.PdvCta_Con
GO

-- vwLoc: as 010 first builds it, without the columns 010 adds later (aAlm)
CREATE VIEW vwLoc AS SELECT PdvLoc_Cve AS aCve, PdvLoc_Des AS aDes FROM PdvLoc
GO

-- vwTfc: as 010 first builds it, without the columns 010 adds later (aExt)
CREATE VIEW vwTfc AS SELECT PdvTfc_Hrt AS aHrt, PdvTfc_Gte AS aGte, PdvTfc_Ct1 AS aCt1, PdvTfc_Me1 AS aMe1, PdvTfc_Ct2 AS aCt2, PdvTfc_Me2 AS aMe2, PdvTfc_Plu AS aPlu, PdvTfc_Pos AS aPos, PdvTfc_Loc AS aLoc, PdvTfc_Tip AS aTip FROM PdvTfc
GO

-- vwTfp: as 010 first builds it, without the columns 010 adds later (aExt)
CREATE VIEW vwTfp AS SELECT PdvTfp.PdvTfp_Hrt AS aHrt, PdvTfp.PdvTfp_Gte AS aGte, PdvTfp.PdvTfp_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvTfp.PdvTfp_Ct1 AS aCt1, PdvTfp.PdvTfp_Me1 AS aMe1, PdvTfp.PdvTfp_Ct2 AS aCt2, PdvTfp.PdvTfp_Me2 AS aMe2, PdvTfp.PdvTfp_Pos AS aPos, PdvTfp.PdvTfp_Loc AS aLoc, PdvTfp.PdvTfp_Tip AS aTip, PdvTfp.PdvTfp_Can AS aCan FROM PdvTfp INNER JOIN PdvPlu ON PdvTfp.PdvTfp_Plu = PdvPlu.PdvPlu_Cve
GO

-- vwTbc: as 010 first builds it, without the columns 010 adds later (aSku)
CREATE VIEW vwTbc AS SELECT PdvTbc.PdvTbc_Cve AS aCve, PdvTbc.PdvTbc_Tab AS aTab, PdvTbc.PdvTbc_Btn AS aBtn, PdvTbc.PdvTbc_Plu AS aPlu, PdvTbc.PdvTbc_Txt AS aTxt, PdvTbc.PdvTbc_Img AS aImg, PdvTbc.PdvTbc_NegBla AS aNegBla, PdvTbc.PdvTbc_TamLet AS aTamLet, PdvTbc.PdvTbc_NorNeg AS aNorNeg, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvPlu.PdvPlu_Pre1 AS aPre1, PdvPlu.PdvPlu_Tab AS aTabAlt, PdvTbt.PdvTbt_Des AS aTabDes, '-' AS aImp, PdvTbc.PdvTbc_Mod AS aMod, PdvPlu.PdvPlu_Mod AS aModPlu, PdvPlu.PdvPlu_Pre2 AS aPre2, PdvPlu.PdvPlu_Pre3 AS aPre3, PdvPlu.PdvPlu_Pre4 AS aPre4, PdvPlu.PdvPlu_Pre5 AS aPre5, PdvPlu.PdvPlu_Pre6 AS aPre6, PdvPlu.PdvPlu_Pre7 AS aPre7, PdvPlu.PdvPlu_Pre8 AS aPre8, PdvPlu.PdvPlu_Pre9 AS aPre9, PdvPlu.PdvPlu_Vec AS aVecPlu, PdvPlu.PdvPlu_Inv AS aInv, PdvPlu.PdvPlu_TabIva AS aTabIva, '-' AS aImp2 FROM PdvTbt RIGHT OUTER JOIN PdvPlu ON PdvTbt.PdvTbt_Cve = PdvPlu.PdvPlu_Tab RIGHT OUTER JOIN PdvTbc ON PdvPlu.PdvPlu_Cve = PdvTbc.PdvTbc_Plu
GO

-- vwTbt: as 010 first builds it, without the columns 010 adds later (aSta)
CREATE VIEW vwTbt AS SELECT PdvTbt_Cve AS aCve, PdvTbt_Des AS aDes, PdvTbt_Exh AS aExh, PdvTbt_Cua AS aCua FROM PdvTbt
GO

-- vwSku: as 010 first builds it, without the columns 010 adds later (aPreT)
CREATE VIEW vwSku AS SELECT PdvSku.PdvSku_Cve AS aCve, PdvSku.PdvSku_NomL AS aNomL, PdvSku.PdvSku_NomC AS aNomC, PdvSku.PdvSku_Pre AS aPre, PdvSku.PdvSku_CanEp1 AS aCanEp1, PdvSku.PdvSku_CanEp2 AS aCanEp2, PdvSku.PdvSku_CanEp3 AS aCanEp3, PdvSku.PdvSku_PreEp1 AS aPreEp1, PdvSku.PdvSku_PreEp2 AS aPreEp2, PdvSku.PdvSku_PreEp3 AS aPreEp3, PdvSku.PdvSku_TabIva AS aTabIva, PdvSku.PdvSku_Vec AS aVec, PdvSku.PdvSku_Inv AS aInv, PdvSku.PdvSku_Plu AS aPlu, PdvSku.PdvSku_CveAlt AS aCveAlt, PdvPlu.PdvPlu_NomL AS aNomPlu FROM PdvSku LEFT OUTER JOIN PdvPlu ON PdvSku.PdvSku_Plu = PdvPlu.PdvPlu_Cve
GO
-- Views the programs read and 010 never creates.
-- Cash count (frmPos_AltaArqueo): one row per denomination or document a cashier (PdvArq_Caj) declares;
-- aTip 1 pesos, 2 dollars, 3 documents, 4/5 cash in/out; aImp = aCan * aVal (or the amount keyed when aVal is 0).
-- The rows of no cashier (PdvArq_Caj = '') are the denominations each cashier's count starts from.
CREATE TABLE PdvArq (
    PdvArq_Cve int IDENTITY(1, 1) NOT NULL PRIMARY KEY,
    PdvArq_Plu char(5),
    PdvArq_Tip char(1),
    PdvArq_Caj char(4),
    PdvArq_Can int,
    PdvArq_Des varchar(40),
    PdvArq_Val decimal(18, 2),
    PdvArq_Imp decimal(18, 2)
)
GO
CREATE VIEW vwArq AS SELECT PdvArq_Cve AS aCve, PdvArq_Plu AS aPlu, PdvArq_Tip AS aTip, PdvArq_Caj AS aCaj, PdvArq_Can AS aCan, PdvArq_Des AS aDes, PdvArq_Val AS aVal, PdvArq_Imp AS aImp FROM PdvArq
GO
CREATE VIEW vwCla AS SELECT '-' AS aPlu, '-' AS aNomL, 0.000 AS aCan, '-' AS aDes, '-' AS aDls, 0.00 AS aExt, 0.0000 AS aIva, 0.0000 AS aPro, '0' AS aTabIva, '-' AS aTot, '-' AS aPor
GO
CREATE VIEW vwCliGrl AS SELECT '-' AS aPlu, '-' AS aNomL, 0.000 AS aCan, '-' AS aDes, '-' AS aDls, 0.00 AS aExt, 0.0000 AS aIva, 0.0000 AS aPro, '0' AS aTabIva
GO
CREATE VIEW vwProSug AS SELECT '-' AS aPlu, '-' AS aNomL, 0.000 AS aCan, '-' AS aDes, '-' AS aDls, 0.00 AS aExt, 0.0000 AS aIva, 0.0000 AS aPro, '0' AS aTabIva, '-' AS aTot
GO
CREATE VIEW vwSalCert AS SELECT '-' AS aPlu, '-' AS aNomL, 0.000 AS aCan, '-' AS aDes, '-' AS aDls, 0.00 AS aExt, 0.0000 AS aIva, 0.0000 AS aPro, '0' AS aTabIva
GO
CREATE VIEW vwSalPun AS SELECT '-' AS aPlu, '-' AS aNomL, 0.000 AS aCan, '-' AS aDes, '-' AS aDls, 0.00 AS aExt, 0.0000 AS aIva, 0.0000 AS aPro, '0' AS aTabIva
GO
CREATE VIEW vwTarjCre AS SELECT '-' AS aPlu, '-' AS aNomL, 0.000 AS aCan, '-' AS aDes, '-' AS aDls, 0.00 AS aExt, 0.0000 AS aIva, 0.0000 AS aPro, '0' AS aTabIva
GO
CREATE VIEW vwCodBar AS SELECT '-' AS aCve, CAST(NULL AS varbinary(max)) AS aCodBar
GO
CREATE VIEW vwFirma AS SELECT '-' AS aDes
GO
CREATE VIEW vwUno AS SELECT '-' AS aCan, '-' AS aNomL
GO
CREATE VIEW vwEnv AS SELECT PdvEnv_Fec AS aFec, PdvEnv_Sta AS aSta, PdvEnv_Emp AS aCve, PdvEnv_Nom AS aNom, PdvEnv_Email AS aEma, PdvEnv_Rep AS aAsu, PdvEnv_Msg AS aMsg FROM PdvEnv
GO
CREATE VIEW vwFgr AS SELECT PdvFgr_Cve AS aCve, PdvFgr_f1 AS af1, PdvFgr_f2 AS af2, PdvFgr_f3 AS af3, PdvFgr_f4 AS af4, PdvFgr_f5 AS af5, PdvFgr_f6 AS af6, PdvFgr_f7 AS af7, PdvFgr_f8 AS af8, PdvFgr_f9 AS af9, PdvFgr_f10 AS af10 FROM PdvFgr
GO
CREATE VIEW vwHor AS SELECT TOP (100) PERCENT PdvHor_Cve AS aCve, PdvHor_Des AS aDes, 0.000 AS aCan, 0.00 AS aSub, 0.00 AS aPor FROM PdvHor ORDER BY aCve
GO
CREATE VIEW vwIva AS SELECT PdvIva_Cve AS aCve, PdvIva_Porc AS aPor FROM PdvIva
GO
CREATE VIEW vwMca AS SELECT PdvMca_Cve AS aCve, PdvMca_Des AS aDes FROM PdvMca
GO
CREATE VIEW vwMes AS SELECT PdvMes_Cve AS aCve, PdvMes_Sta AS aSta, PdvMes_Sec AS aSec, PdvMes_Mes AS aMes, PdvMes_Px AS aPx, PdvMes_Py AS aPy FROM PdvMes
GO
CREATE VIEW vwMsg AS SELECT PdvMsg_Cve AS aCve, PdvMsg_Pos AS aPos, PdvMsg_Lin AS aLin, PdvMsg_Des AS aDes FROM PdvMsg
GO
-- Accounts split into more than one note, and the products on those notes.
CREATE VIEW vwNotSep AS SELECT PdvCta_Cta AS aCta, PdvCta_NomCta AS aDes, PdvCta_Not AS aNot, PdvCta_Sub AS aSub FROM PdvCta WHERE PdvCta_Not > 1
GO
CREATE VIEW vwPsn AS SELECT PdvCdx_Plu AS aPlu, PdvCdx_NomC AS aDes, SUM(PdvCdx_Can) AS aCan, SUM(PdvCdx_Sub) AS aSub FROM PdvCdx WHERE PdvCdx_Not > 1 GROUP BY PdvCdx_Plu, PdvCdx_NomC
GO
CREATE VIEW vwPep AS SELECT PdvPep_Cve AS aCve, PdvPep_Pos AS aPos, PdvPep_Dia AS aDia, PdvPep_Num AS aNum, PdvPep_Hr1 AS aHr1, PdvPep_Hr2 AS aHr2, PdvPep_TabPre AS aTab FROM PdvPep
GO
-- PLU catalogue for the sold-out screen; aPluAgo is filled in by that screen.
CREATE VIEW vwPluCat AS SELECT PdvPlu_Cve AS aCve, PdvPlu_NomL AS aNomL, PdvPlu_NomC AS aNomC, PdvPlu_Mod AS aMod, PdvPlu_Vec AS aVec, ' ' AS aPluAgo FROM PdvPlu
GO
-- Tips (PdvCta_Pro) of each account with its opener's vector.
CREATE VIEW vwPro AS SELECT PdvCta.PdvCta_Abr AS aCve, PdvEmp.PdvEmp_NomL AS aNomL, PdvCta.PdvCta_Cta AS aCta, PdvCta.PdvCta_Sub AS aSub, PdvCta.PdvCta_Pro AS aPro, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvEmp.PdvEmp_Vec AS aVecEmp FROM PdvCta INNER JOIN PdvEmp ON PdvCta.PdvCta_Abr = PdvEmp.PdvEmp_Cve
GO
-- Point levels (none in a new installation).
CREATE VIEW vwPun AS SELECT 0 AS aPun, 0.00 AS aImp, 0.0000 AS aPor WHERE 1 = 0
GO
CREATE VIEW vwTip AS SELECT PdvTip_Cve AS aCve, PdvTip_Des AS aDes, '-' AS aPlu, '-' AS aNoml, 0.000 AS aCan, 0.00 AS aSub, 0.00 AS aImp, 0.00 AS aNet, 0.00 AS aCms, 0.0000 AS aTca, 0.00 AS aCam, '-' AS aDls FROM PdvTip
GO

-- Folio procedures (each returns the new number, read with ExecuteScalar), in the shape of 010's sp_FolioTab.
CREATE PROCEDURE sp_FolioCta AS
SET TRANSACTION ISOLATION LEVEL SERIALIZABLE
BEGIN TRANSACTION
UPDATE PdvFol SET PdvFol_FolCta = PdvFol_FolCta + 1 WHERE PdvFol_Cve = '0001'
SELECT PdvFol_FolCta FROM PdvFol WHERE PdvFol_Cve = '0001'
COMMIT TRANSACTION
GO
CREATE PROCEDURE sp_FolioSat AS
SET TRANSACTION ISOLATION LEVEL SERIALIZABLE
BEGIN TRANSACTION
UPDATE PdvFol SET PdvFol_FolSat = PdvFol_FolSat + 1 WHERE PdvFol_Cve = '0001'
SELECT PdvFol_FolSat FROM PdvFol WHERE PdvFol_Cve = '0001'
COMMIT TRANSACTION
GO
CREATE PROCEDURE sp_FolioCmd AS
SET TRANSACTION ISOLATION LEVEL SERIALIZABLE
BEGIN TRANSACTION
UPDATE PdvFol SET PdvFol_FolCmd = PdvFol_FolCmd + 1 WHERE PdvFol_Cve = '0001'
SELECT PdvFol_FolCmd FROM PdvFol WHERE PdvFol_Cve = '0001'
COMMIT TRANSACTION
GO
-- Folio of one printer (EXEC dbo.sp_FolioImp '<printer>').
CREATE PROCEDURE sp_FolioImp @Imp char(3) AS
SET TRANSACTION ISOLATION LEVEL SERIALIZABLE
BEGIN TRANSACTION
UPDATE PdvImp SET PdvImp_Env = ISNULL(PdvImp_Env, 0) + 1 WHERE PdvImp_Cve = @Imp
SELECT PdvImp_Env FROM PdvImp WHERE PdvImp_Cve = @Imp
COMMIT TRANSACTION
GO
-- Sends of one open account (EXEC dbo.sp_FolioEnv '<account>').
CREATE PROCEDURE sp_FolioEnv @Cta char(6) AS
SET TRANSACTION ISOLATION LEVEL SERIALIZABLE
BEGIN TRANSACTION
UPDATE PdvCta SET PdvCta_Env = ISNULL(PdvCta_Env, 0) + 1 WHERE PdvCta_Cta = @Cta AND PdvCta_StaAbi = '0'
SELECT MAX(PdvCta_Env) FROM PdvCta WHERE PdvCta_Cta = @Cta AND PdvCta_StaAbi = '0'
COMMIT TRANSACTION
GO
-- Times the note of one account was printed (EXEC dbo.sp_ImpNot <PdvCta_Con>).
CREATE PROCEDURE sp_ImpNot @Ptr int AS
SET TRANSACTION ISOLATION LEVEL SERIALIZABLE
BEGIN TRANSACTION
UPDATE PdvCta SET PdvCta_NumImp = ISNULL(PdvCta_NumImp, 0) + 1 WHERE PdvCta_Con = @Ptr
SELECT PdvCta_NumImp FROM PdvCta WHERE PdvCta_Con = @Ptr
COMMIT TRANSACTION
GO
-- On-line inventory of a PLU (EXEC dbo.sp_SumarInv <quantity>, '<plu>'); both return the new stock.
CREATE PROCEDURE sp_SumarInv @Can int, @Plu char(5) AS
SET TRANSACTION ISOLATION LEVEL SERIALIZABLE
BEGIN TRANSACTION
UPDATE PdvPlu SET PdvPlu_Inv = ISNULL(PdvPlu_Inv, 0) + @Can WHERE PdvPlu_Cve = @Plu
SELECT PdvPlu_Inv FROM PdvPlu WHERE PdvPlu_Cve = @Plu
COMMIT TRANSACTION
GO
CREATE PROCEDURE sp_RestarInv @Can int, @Plu char(5) AS
SET TRANSACTION ISOLATION LEVEL SERIALIZABLE
BEGIN TRANSACTION
UPDATE PdvPlu SET PdvPlu_Inv = ISNULL(PdvPlu_Inv, 0) - @Can WHERE PdvPlu_Cve = @Plu
SELECT PdvPlu_Inv FROM PdvPlu WHERE PdvPlu_Cve = @Plu
COMMIT TRANSACTION
GO

-- Start rows of a new installation. PdvPrm carries no licence or authorisation value
-- (PdvPrm_Lic and the columns 010 adds for licences stay empty).
INSERT INTO PdvVersion (PdvVersion_Vector) VALUES ('1' + REPLICATE('0', 99))
GO
INSERT INTO PdvPrm (PdvPrm_Cve, PdvPrm_Tca, PdvPrm_VecPdv, PdvPrm_Pac, PdvPrm_CtaAut, PdvPrm_VecSup, PdvPrm_CobExc, PdvPrm_FecVta, PdvPrm_StaFecVta, PdvPrm_Min1, PdvPrm_Min2, PdvPrm_CmsGrl, PdvPrm_CmsDsc, PdvPrm_PunReq)
VALUES ('0001', 1, REPLICATE('0', 250), 0, 1000, REPLICATE('4', 8), 1000, CONVERT(date, GETDATE()), '0', 60, 120, 0, 0, 0)
GO
INSERT INTO PdvFol (PdvFol_Cve, PdvFol_FolCta, PdvFol_FolSat, PdvFol_FolCmd) VALUES ('0001', 0, 0, 0)
GO
INSERT INTO PdvTpo (PdvTpo_Cve, PdvTpo_Des) VALUES (1, 'Comedor')
INSERT INTO PdvTpo (PdvTpo_Cve, PdvTpo_Des) VALUES (2, 'Llevar')
INSERT INTO PdvTpo (PdvTpo_Cve, PdvTpo_Des) VALUES (3, 'Mostrador')
INSERT INTO PdvTpo (PdvTpo_Cve, PdvTpo_Des) VALUES (4, 'Domicilio')
INSERT INTO PdvTpo (PdvTpo_Cve, PdvTpo_Des) VALUES (5, 'Auto')
GO
INSERT INTO PdvDat (PdvDat_Cve, PdvDat_Nom, PdvDat_Dom, PdvDat_Col, PdvDat_Ciu, PdvDat_Rfc, PdvDat_NomCom) VALUES ('0001', '', '', '', '', '', '')
GO
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (0, '00-01')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (1, '01-02')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (2, '02-03')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (3, '03-04')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (4, '04-05')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (5, '05-06')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (6, '06-07')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (7, '07-08')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (8, '08-09')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (9, '09-10')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (10, '10-11')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (11, '11-12')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (12, '12-13')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (13, '13-14')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (14, '14-15')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (15, '15-16')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (16, '16-17')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (17, '17-18')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (18, '18-19')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (19, '19-20')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (20, '20-21')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (21, '21-22')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (22, '22-23')
INSERT INTO PdvHor (PdvHor_Cve, PdvHor_Des) VALUES (23, '23-00')
GO
-- The denominations every cash count starts from (frmPos_AltaArqueo copies them for each cashier).
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '1', '', 0, '$ 1000.00', 1000.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '1', '', 0, '$ 500.00', 500.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '1', '', 0, '$ 200.00', 200.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '1', '', 0, '$ 100.00', 100.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '1', '', 0, '$ 50.00', 50.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '1', '', 0, '$ 20.00', 20.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '1', '', 0, '$ 10.00', 10.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '1', '', 0, '$ 5.00', 5.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '1', '', 0, '$ 2.00', 2.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '1', '', 0, '$ 1.00', 1.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '1', '', 0, '$ 0.50', 0.50, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91102', '2', '', 0, 'DLS 100.00', 100.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91102', '2', '', 0, 'DLS 50.00', 50.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91102', '2', '', 0, 'DLS 20.00', 20.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91102', '2', '', 0, 'DLS 10.00', 10.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91102', '2', '', 0, 'DLS 5.00', 5.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91102', '2', '', 0, 'DLS 1.00', 1.00, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91103', '3', '', 0, 'CREDITOS', 0, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('92000', '3', '', 0, 'VALES', 0, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('93000', '3', '', 0, 'CANJES', 0, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('94000', '3', '', 0, 'CARTAS', 0, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('95000', '3', '', 0, 'BOUCHER', 0, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('96000', '3', '', 0, 'TARJETAS REPOSICION', 0, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('98000', '3', '', 0, 'OTROS DOCUMENTOS', 0, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '4', '', 0, 'ENTRADAS EFECTIVO', 0, 0)
INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '5', '', 0, 'SALIDAS EFECTIVO', 0, 0)
GO
