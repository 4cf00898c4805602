-- BDRfc_<licence>_<year>: electronic invoicing (clients, SAT catalogues, invoiced tickets). The database name is the prefix BDRfc_ followed by
-- the licence key, "_" and the year, as the code builds it ("BDRfc_" & licence & "_" & year).
-- Batches are separated by GO.
-- Invoicing clients (27 columns, positional INSERTs; the name is read at ordinal 3).
CREATE TABLE RfcClientes (
    RfcClientes_Cli char(12) NOT NULL PRIMARY KEY,
    RfcClientes_ClaveRfc char(20),
    RfcClientes_Res02 char(20),
    RfcClientes_Nombre char(200),
    RfcClientes_Domicilio char(80),
    RfcClientes_Colonia char(40),
    RfcClientes_Cp char(10),
    RfcClientes_Telefono char(20),
    RfcClientes_Fax char(20),
    RfcClientes_ClaveCiudad char(5),
    RfcClientes_Res10 char(20),
    RfcClientes_Tip char(1),
    RfcClientes_Res12 char(1),
    RfcClientes_Res13 char(3),
    RfcClientes_Email char(80),
    RfcClientes_Num char(10),
    RfcClientes_Res16 char(20),
    RfcClientes_Res17 char(20),
    RfcClientes_Res18 char(20),
    RfcClientes_Res19 char(20),
    RfcClientes_Res20 char(20),
    RfcClientes_Res21 char(20),
    RfcClientes_Res22 char(20),
    RfcClientes_Res23 char(20),
    RfcClientes_Res24 char(20),
    RfcClientes_Res25 char(20),
    RfcClientes_RegFis char(10)
)
GO
-- SAT keys of each PLU.
CREATE TABLE RfcPlu (
    RfcPlu_Cve char(5) NOT NULL PRIMARY KEY,
    RfcPlu_Des char(150),
    RfcPlu_CveSat char(20),
    RfcPlu_UniSat char(10),
    RfcPlu_TabIva char(1)
)
GO
-- SAT keys of each SKU.
CREATE TABLE RfcSku (
    RfcSku_Cve char(20) NOT NULL PRIMARY KEY,
    RfcSku_Des char(150),
    RfcSku_CveSat char(20),
    RfcSku_UniSat char(10),
    RfcSku_TabIva char(1)
)
GO
-- Invoice concepts; concept '0000' gives the SAT product and unit keys at ordinals 4 and 5.
CREATE TABLE RfcConceptos (
    RfcConceptos_ClaveConcepto char(4) NOT NULL PRIMARY KEY,
    RfcConceptos_Des char(150),
    RfcConceptos_Res02 char(20),
    RfcConceptos_Res03 char(20),
    RfcConceptos_CveSat char(20),
    RfcConceptos_UniSat char(10)
)
GO
-- SAT product catalogue.
CREATE TABLE RfcCatSat (
    RfcCatSat_Cve char(20) NOT NULL PRIMARY KEY,
    RfcCatSat_Des char(150)
)
GO
-- SAT unit catalogue.
CREATE TABLE RfcUniSat (
    RfcUniSat_Cve char(10) NOT NULL PRIMARY KEY,
    RfcUniSat_Des char(80)
)
GO
-- Tickets already invoiced, with the invoice (global invoice number in RfcTkt_Fac).
CREATE TABLE RfcTkt (
    RfcTkt_Tkt int,
    RfcTkt_Suc char(4),
    RfcTkt_Fec datetime,
    RfcTkt_Rfc char(20),
    RfcTkt_Cli char(12),
    RfcTkt_Nom char(200),
    RfcTkt_Fac int
)
GO
-- Read by ordinal: 2 date, 3 RFC, 4 client, 5 name, 6 invoice number.
CREATE VIEW vwTkt AS SELECT RfcTkt_Tkt AS aTkt, RfcTkt_Suc AS aSuc, RfcTkt_Fec AS aFec, RfcTkt_Rfc AS aRfc, RfcTkt_Cli AS aCli, RfcTkt_Nom AS aNom, RfcTkt_Fac AS aFac FROM RfcTkt
GO
