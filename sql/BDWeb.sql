-- BDWeb: accounts sent to the web integration (invoicing portal). Opened by 008 (modstrBDWeb = "BDWeb").
-- Batches are separated by GO.

-- Payment method of each payment PLU (WebTab_MetPag is read at ordinal 1, "01" when missing).
CREATE TABLE WebTab (
    WebTab_Plu char(5) NOT NULL PRIMARY KEY,
    WebTab_MetPag char(2)
)
GO

-- Account header.
CREATE TABLE WebCta (
    WebCta_Ptr int,
    WebCta_Fol char(8),
    WebCta_Fec datetime,
    WebCta_Sub decimal(18, 2),
    WebCta_Dsc decimal(18, 2),
    WebCta_Net decimal(18, 2),
    WebCta_Iva decimal(18, 2),
    WebCta_Tot decimal(18, 2),
    WebCta_Pro decimal(18, 2),
    WebCta_Bru decimal(18, 2),
    WebCta_Sub2 decimal(18, 2),
    WebCta_Dsc2 decimal(18, 2),
    WebCta_Sta char(1),
    WebCta_MetPag char(2),
    WebCta_Cam decimal(18, 2),
    WebCta_Loc char(1)
)
GO

-- Account lines, with their SAT product and unit keys.
CREATE TABLE WebCdx (
    WebCdx_Ptr int,
    WebCdx_Fol char(8),
    WebCdx_Fec datetime,
    WebCdx_Plu char(5),
    WebCdx_Nol char(150),
    WebCdx_Can decimal(18, 3),
    WebCdx_Uni decimal(18, 4),
    WebCdx_UniNet decimal(18, 4),
    WebCdx_Med char(10),
    WebCdx_Reg char(10),
    WebCdx_Car char(10),
    WebCdx_StaSku char(1),
    WebCdx_CveSat char(20),
    WebCdx_UniSat char(10),
    WebCdx_TabIva char(1),
    WebCdx_PorcIva decimal(18, 4),
    WebCdx_CveSatDes char(150),
    WebCdx_UniSatDes char(80),
    WebCdx_Sku char(20),
    WebCdx_Sta char(1),
    WebCdx_Uni2 decimal(18, 4),
    WebCdx_Dsc2 decimal(18, 4)
)
GO

-- Payments, tips and discounts of an account.
CREATE TABLE WebPag (
    WebPag_Ptr int,
    WebPag_Fol char(8),
    WebPag_Fec datetime,
    WebPag_Plu char(5),
    WebPag_Nol char(150),
    WebPag_Imp decimal(18, 2),
    WebPag_Reg char(10),
    WebPag_MetPag char(2)
)
GO

CREATE TABLE WebPro (
    WebPro_Ptr int,
    WebPro_Fol char(8),
    WebPro_Fec datetime,
    WebPro_Plu char(5),
    WebPro_Nol char(150),
    WebPro_Imp decimal(18, 2),
    WebPro_Reg char(10)
)
GO

CREATE TABLE WebDsc (
    WebDsc_Ptr int,
    WebDsc_Fol char(8),
    WebDsc_Fec datetime,
    WebDsc_Plu char(5),
    WebDsc_Nol char(150),
    WebDsc_Imp decimal(18, 2),
    WebDsc_Reg char(10)
)
GO

-- Payment methods with the amount paid by each, for the account being sent.
CREATE VIEW vwMpa AS SELECT WebPag_MetPag AS aCve, SUM(WebPag_Imp) AS aImp FROM WebPag GROUP BY WebPag_MetPag
GO
