-- BDAnv_<licence>_<year>: yearly sales totals by day. The database name is the prefix BDAnv_ followed by
-- the licence key, "_" and the year, as the code builds it ("BDAnv_" & licence & "_" & year).
-- Batches are separated by GO. 004 reads AnvPrm '0001' and takes the location number at ordinal 4.

CREATE TABLE AnvPrm (
    AnvPrm_Clave char(4) NOT NULL PRIMARY KEY,
    AnvPrm_Res01 char(80),
    AnvPrm_Res02 char(80),
    AnvPrm_Res03 char(80),
    AnvPrm_NumLoc char(3)
)
GO

-- Daily totals of the year: amount, units, accounts (Cue), notes, persons and the rest of the day's figures.
CREATE TABLE AnvVtaTot (
    AnvVtaTot_Fecha datetime NOT NULL PRIMARY KEY,
    AnvVtaTot_Importe decimal(18, 2),
    AnvVtaTot_Uni decimal(18, 2),
    AnvVtaTot_Dif decimal(18, 2),
    AnvVtaTot_Men decimal(18, 2),
    AnvVtaTot_Aju decimal(18, 2),
    AnvVtaTot_Ajr decimal(18, 2),
    AnvVtaTot_Cue int,
    AnvVtaTot_Not int,
    AnvVtaTot_Per int,
    AnvVtaTot_Cai decimal(18, 2),
    AnvVtaTot_Cau decimal(18, 2),
    AnvVtaTot_Car decimal(18, 2),
    AnvVtaTot_Iva decimal(18, 2),
    AnvVtaTot_Pro decimal(18, 2),
    AnvVtaTot_Abi decimal(18, 2),
    AnvVtaTot_Ppd decimal(18, 2),
    AnvVtaTot_Paj decimal(18, 2),
    AnvVtaTot_Pcu decimal(18, 2),
    AnvVtaTot_Pno decimal(18, 2),
    AnvVtaTot_Ppe decimal(18, 2),
    AnvVtaTot_Bru decimal(18, 2),
    AnvVtaTot_Ppl decimal(18, 2),
    AnvVtaTot_Dia int
)
GO

-- Read by 008 and 012 as avt<Column>; avtImp is the day's amount.
CREATE VIEW vwAnvVtaTot AS SELECT AnvVtaTot_Fecha AS avtFecha, AnvVtaTot_Importe AS avtImp, AnvVtaTot_Uni AS avtUni, AnvVtaTot_Dif AS avtDif, AnvVtaTot_Men AS avtMen, AnvVtaTot_Aju AS avtAju, AnvVtaTot_Ajr AS avtAjr, AnvVtaTot_Cue AS avtCue, AnvVtaTot_Not AS avtNot, AnvVtaTot_Per AS avtPer, AnvVtaTot_Cai AS avtCai, AnvVtaTot_Cau AS avtCau, AnvVtaTot_Car AS avtCar, AnvVtaTot_Iva AS avtIva, AnvVtaTot_Pro AS avtPro, AnvVtaTot_Abi AS avtAbi, AnvVtaTot_Ppd AS avtPpd, AnvVtaTot_Paj AS avtPaj, AnvVtaTot_Pcu AS avtPcu, AnvVtaTot_Pno AS avtPno, AnvVtaTot_Ppe AS avtPpe, AnvVtaTot_Bru AS avtBru, AnvVtaTot_Ppl AS avtPpl, AnvVtaTot_Dia AS avtDia FROM AnvVtaTot
GO

INSERT INTO AnvPrm (AnvPrm_Clave, AnvPrm_NumLoc) VALUES ('0001', '')
GO
