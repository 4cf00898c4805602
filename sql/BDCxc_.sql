-- BDCxc_<licence>_<year>: accounts receivable (credit sales and their payments). The database name is the prefix BDCxc_ followed by
-- the licence key, "_" and the year, as the code builds it ("BDCxc_" & licence & "_" & year).
-- Batches are separated by GO.
-- Documents (one per credit sale): amount, issue and due dates.
CREATE TABLE CxcDoc (
    CxcDoc_Cve char(20),
    CxcDoc_Doc char(20),
    CxcDoc_Par char(2),
    CxcDoc_Cli char(12),
    CxcDoc_Nom char(200),
    CxcDoc_Imp decimal(18, 2),
    CxcDoc_Abo decimal(18, 2),
    CxcDoc_Fec datetime,
    CxcDoc_Ven datetime,
    CxcDoc_Tca decimal(18, 4),
    CxcDoc_Car char(10),
    CxcDoc_Ref char(20),
    CxcDoc_Ori char(10),
    CxcDoc_Sta int
)
GO
-- Movements of each document: charges (Deb) and payments (Hab; CxcCdx_Cve 'Pago').
CREATE TABLE CxcCdx (
    CxcCdx_Cve char(20),
    CxcCdx_Doc char(20),
    CxcCdx_Par char(2),
    CxcCdx_Cli char(12),
    CxcCdx_Nom char(200),
    CxcCdx_Nat char(1),
    CxcCdx_Deb decimal(18, 2),
    CxcCdx_Hab decimal(18, 2),
    CxcCdx_Fec datetime,
    CxcCdx_Ven datetime,
    CxcCdx_Des char(150),
    CxcCdx_Tca decimal(18, 4),
    CxcCdx_Tip char(2),
    CxcCdx_Ref1 char(20),
    CxcCdx_Ref2 char(20),
    CxcCdx_Fol int
)
GO
-- Documents with what was paid and what is owed.
CREATE VIEW vwDoc AS SELECT CxcDoc.CxcDoc_Cve AS aCve, CxcDoc.CxcDoc_Cli AS aCli, CxcDoc.CxcDoc_Doc AS aDoc, CxcDoc.CxcDoc_Nom AS aNom, CxcDoc.CxcDoc_Fec AS aFec, CxcDoc.CxcDoc_Ven AS aVen, CxcDoc.CxcDoc_Imp AS aImp, ISNULL((SELECT SUM(CxcCdx.CxcCdx_Hab) FROM CxcCdx WHERE CxcCdx.CxcCdx_Doc = CxcDoc.CxcDoc_Doc AND CxcCdx.CxcCdx_Cli = CxcDoc.CxcDoc_Cli), 0) AS aAbo, CxcDoc.CxcDoc_Imp - ISNULL((SELECT SUM(CxcCdx.CxcCdx_Hab) FROM CxcCdx WHERE CxcCdx.CxcCdx_Doc = CxcDoc.CxcDoc_Doc AND CxcCdx.CxcCdx_Cli = CxcDoc.CxcDoc_Cli), 0) AS aSal, 0.00 AS aPago FROM CxcDoc
GO
