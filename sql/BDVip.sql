-- BDVip: loyalty cards (tarjetas de puntos) and their movements. Opened by 008 and 012 (modstrBDVip = "BDVip").
-- Batches are separated by GO.

-- Card holders: read by ordinal 1 (category), 2 (name), 8 (phone) and 10 (e-mail).
CREATE TABLE VipCli (
    VipCli_Cve char(20) NOT NULL PRIMARY KEY,
    VipCli_Cat char(3),
    VipCli_Nom char(80),
    VipCli_Dom char(80),
    VipCli_Col char(40),
    VipCli_Ciu char(40),
    VipCli_Cp char(10),
    VipCli_Fec datetime,
    VipCli_Tel char(20),
    VipCli_Cel char(20),
    VipCli_Ema char(80),
    VipCli_Vec char(100)
)
GO

-- Points movements: charge (Car) or payment (Abo) at a branch, account and folio.
CREATE TABLE VipCdx (
    VipCdx_Cve char(20),
    VipCdx_Fec datetime,
    VipCdx_Suc char(4),
    VipCdx_Cta char(6),
    VipCdx_Emp char(4),
    VipCdx_Fol char(8),
    VipCdx_Car decimal(18, 2),
    VipCdx_Abo decimal(18, 2),
    VipCdx_Sta char(1)
)
GO
