-- Small schema for the stand-in's own tests (T-SQL as SQL Server takes it, GO separated).
CREATE TABLE [dbo].[Prod] (
    [Prod_Id] INT IDENTITY(1,1) NOT NULL,
    [Prod_Cve] CHAR(5) NOT NULL PRIMARY KEY,
    [Prod_Des] VARCHAR(40) NULL,
    [Prod_Pre] DECIMAL(18, 2) DEFAULT (0),
    [Prod_Fec] DATETIME DEFAULT getdate() NOT NULL,
    [Prod_Can] SMALLINT,
    [Prod_Big] BIGINT,
    [Prod_Act] BIT,
    [Prod_Tas] FLOAT,
    [Prod_Dia] DATE,
    [Prod_Not] TEXT,
    [Prod_Img] IMAGE
)
GO
CREATE TABLE Vta (Vta_Con INT IDENTITY(0,1) NOT NULL, Vta_Cve CHAR(5), Vta_Can INT, Vta_Imp DECIMAL(18, 2), Vta_Fec DATETIME)
GO
CREATE VIEW vwProd AS SELECT TOP (100) PERCENT Prod_Cve AS aCve, Prod_Des AS aDes, Prod_Pre AS aPre, 0.00 AS aPor, '-' AS aSta, Prod_Fec AS aFec FROM dbo.Prod ORDER BY aDes DESC
GO
CREATE VIEW vwVta AS SELECT Vta.Vta_Cve AS aCve, Prod.Prod_Des AS aDes, SUM(Vta.Vta_Imp) AS aImp, COUNT(*) AS aNum FROM Prod RIGHT OUTER JOIN Vta ON Prod.Prod_Cve = Vta.Vta_Cve GROUP BY Vta.Vta_Cve, Prod.Prod_Des HAVING SUM(Vta.Vta_Can) > 0
GO
CREATE PROCEDURE dbo.sp_SubePre @Cve char(5), @Inc decimal(18,2) AS
UPDATE Prod SET Prod_Pre = Prod_Pre + @Inc WHERE Prod_Cve = @Cve
SELECT Prod_Pre FROM Prod WHERE Prod_Cve = @Cve
GO
INSERT INTO Prod (Prod_Cve, Prod_Des, Prod_Pre, Prod_Fec) VALUES ('A1', 'Taco', 12.50, '20240301 10:15:00')
INSERT INTO Prod (Prod_Cve, Prod_Des, Prod_Pre, Prod_Fec) VALUES ('B2', 'Torta', 30, '20240302')
GO
