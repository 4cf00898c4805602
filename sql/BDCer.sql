-- BDCer: gift certificates (certificados) shared by the branches. Opened by 008 (modstrBDCer = "BDCer").
-- Batches are separated by GO.

-- Certificates: CerCer_Ema is read at ordinal 4 and CerCer_Nip at ordinal 7.
CREATE TABLE CerCer (
    CerCer_Cve char(20) NOT NULL PRIMARY KEY,
    CerCer_Des char(40),
    CerCer_Fec datetime,
    CerCer_Nom char(80),
    CerCer_Ema char(80),
    CerCer_Vec char(100),
    CerCer_Sal decimal(18, 2),
    CerCer_Nip char(10)
)
GO

-- Movements of a certificate: charge (Car) or payment (Abo) at a branch, account and folio.
CREATE TABLE CerCdx (
    CerCdx_Cve char(20),
    CerCdx_Fec datetime,
    CerCdx_Suc char(4),
    CerCdx_Cta char(6),
    CerCdx_Emp char(4),
    CerCdx_Fol char(8),
    CerCdx_Car decimal(18, 2),
    CerCdx_Abo decimal(18, 2),
    CerCdx_Sta char(1)
)
GO
