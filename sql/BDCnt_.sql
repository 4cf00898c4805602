-- BDCnt_<licence>_<year>: accounting (policies written from the point of sale). The database name is the prefix BDCnt_ followed by
-- the licence key, "_" and the year, as the code builds it ("BDCnt_" & licence & "_" & year).
-- Batches are separated by GO.
-- Policy lines; a cancelled sale blanks its lines by CntCdx_Clave.
CREATE TABLE CntCdx (
    CntCdx_Clave char(20),
    CntCdx_Nom char(80),
    CntCdx_Des char(150),
    CntCdx_Deb decimal(18, 2),
    CntCdx_Hab decimal(18, 2)
)
GO
