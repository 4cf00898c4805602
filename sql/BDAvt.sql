-- BDAvt: parameters of the sales-notice service. Opened by 004 and 012 (modstrBDAvt = "BDAvt").
-- Batches are separated by GO. 004 reads AvtPrm '0001' and takes the location number at ordinal 8.

CREATE TABLE AvtPrm (
    AvtPrm_Cve char(4) NOT NULL PRIMARY KEY,
    AvtPrm_Res01 char(80),
    AvtPrm_Res02 char(80),
    AvtPrm_Res03 char(80),
    AvtPrm_Res04 char(80),
    AvtPrm_Res05 char(80),
    AvtPrm_Res06 char(80),
    AvtPrm_Res07 char(80),
    AvtPrm_NumLoc char(3)
)
GO

INSERT INTO AvtPrm (AvtPrm_Cve, AvtPrm_NumLoc) VALUES ('0001', '')
GO
