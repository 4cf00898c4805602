' Brings an existing point-of-sale SQL Server database up to the current schema by running
' numbered upgrade blocks in a fixed order, one per character position 2 through 56 of a stored
' update vector. Before each block Leer_TablaVersion is called again, and the block runs only when
' bolError is False and its character is not "1". Each statement goes into the shared field
' strVersion and is sent alone through Actualiza_BDPdv; a few blocks also open cnnBDPdv around
' row-level helpers. Each block ends by setting its character to "1" and writing the vector to
' PdvVersion, and Validar_Version runs once last.
Option Explicit On
Imports System.Data.SqlClient

Partial Public Class claActBDPdv

#Region "Versiones"
    ''' <summary>
    ''' Takes no arguments and returns nothing: its input is the vector read from PdvVersion and its
    ''' output is the changed schema plus the rewritten vector. A block's flag is written only as
    ''' its last step, so a block that stops part way keeps a character other than "1" and is tried
    ''' again from its first statement on the next call. Statements that already succeeded are then
    ''' sent a second time. This method checks no status between statements, so whether a failing
    ''' statement ends the run depends on what Actualiza_BDPdv does with it.
    ''' </summary>
    Public Sub Verifica_Version()

        ' The vector is read again before every block rather than kept from the first read, so
        ' each test sees the flags as stored, including the one the previous block has just
        ' written.
        Leer_TablaVersion()
        ' When the read reports an error, this block is skipped and writes nothing; the next block
        ' calls Leer_TablaVersion again, so one failed read skips only the block it guards.
        If bolError = False Then
            ' The Mid function returns an empty string when the vector is shorter than the
            ' position asked for, so a short vector makes this test true and the block runs. For
            ' example, with a 10-character vector every block from position 11 onward treats
            ' itself as not yet applied.
            If Mid(strVector, 2, 1) <> "1" Then
                'Crear tabla PdvBmp para los imagenes de los PLU
                strVersion = "CREATE TABLE PdvBmp (PdvBmp_Plu char(5) NOT NULL, PdvBmp_Img char(80), PRIMARY KEY (PdvBmp_Plu))"
                Actualiza_BDPdv()
                'Ampliar el campo de imagen de los PLU a 80 caracteres
                strVersion = "ALTER TABLE PdvBmp ALTER COLUMN PdvBmp_Img char(80)"
                Actualiza_BDPdv()
                'Agregar el campo de clave alterna de las impresoras en la tabla de impresoras
                strVersion = "ALTER TABLE PdvImp ADD PdvImp_Alt char(3)"
                Actualiza_BDPdv()
                'Actualizar vista de impresoras
                strVersion = "DROP VIEW vwImp"
                Actualiza_BDPdv()
                ' SQL Server requires CREATE VIEW to be the only statement in its batch, which is
                ' why each view definition goes through its own Actualiza_BDPdv call. The new aAlt
                ' column is appended after the existing aliases, which stay as they were.
                strVersion = "CREATE VIEW vwImp AS SELECT PdvImp_Cve AS aCve, PdvImp_Des AS aDes, PdvImp_Url AS aUrl, PdvImp_Env AS aEnv, PdvImp_Vec AS aVec, PdvImp_TipImp AS aTipImp, PdvImp_Min AS aMin, PdvImp_Fmt AS aFmt, PdvImp_Alt AS aAlt FROM PdvImp"
                Actualiza_BDPdv()

                ' The printer rows are loaded before the connection is opened; the loop below
                ' walks davImp, so this call must come first.
                Leer_imp()
                ' ConnectionString can only be assigned while the connection is closed. Every
                ' block that opens cnnBDPdv closes it again before the next block reassigns
                ' it.
                cnnBDPdv.ConnectionString = _connectionString
                ' The connection is opened once around the whole loop rather than once per printer
                ' and stays open until the loop has finished.
                cnnBDPdv.Open()
                ' Walks the loaded printers by position from 0 to Count - 1; with no printers the
                ' body never runs and only the open and close happen. The counter is the class
                ' field _index, not a local, which is why it needs the reset further down.
                For _index = 0 To davImp.Count - 1
                    ' The printer key is the value the UPDATE below both writes and filters on.
                    strCve = davImp(_index).Item("aCve")
                    ' Keeps the row already loaded in davImp in step with the value the
                    ' UPDATE below writes to the database.
                    davImp(_index).Item("aAlt") = strCve
                    ' Copies each printer's own key into its alternate key, so after the loop
                    ' PdvImp_Alt equals PdvImp_Cve on every printer row that was loaded. For a
                    ' printer keyed 002 the statement sets PdvImp_Alt to 002 where PdvImp_Cve is
                    ' 002. Each value passes through PreparaStr before being joined into the SQL
                    ' text.
                    strImp = "UPDATE PdvImp SET PdvImp_Alt = " & PreparaStr(strCve) & " WHERE PdvImp_Cve = " & PreparaStr(strCve)
                    ' The adapter's UpdateCommand gets this statement on cnnBDImp, and the same
                    ' text is also copied into strDatos before Actualiza_datos2 is called.
                    dapImp.UpdateCommand = New SqlClient.SqlCommand(strImp, cnnBDImp)
                    strDatos = strImp
                    Actualiza_datos2()
                Next
                ' cmdDatos is disposed while cnnBDPdv is still open, and the connection is then
                ' closed so that the next block can assign its ConnectionString again.
                cmdDatos.Dispose()
                cnnBDPdv.Close()

                cnnBDPdv.ConnectionString = _connectionString
                cnnBDPdv.Open()
                ' Adds sale type 6 before the rename loop, whose last pass updates the row keyed
                ' 6. The INSERT has no column list, so its two values match PdvTpo only while the
                ' table has just its key and description columns. It must therefore stay ahead of
                ' the ALTER further down in this block that adds PdvTpo_Tab.
                strDatos = "INSERT INTO PdvTpo VALUES (" & PreparaStr(6) & "," & PreparaStr("Uber eats") & ")"
                ' The adapter command is built from strPdv, while the statement text itself
                ' travels to Actualiza_datos2 in strDatos.
                dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
                Actualiza_datos2()
                ' _index is a shared field that the For loop above leaves at
                ' davImp.Count, hence the explicit reset to 1.
                _index = 1
                ' Rewrites the descriptions of sale types 1 through 6, and the loop stops once
                ' _index reaches 7. Trace for _index = 4: the Select picks A domicilio and the
                ' UPDATE targets the row whose PdvTpo_Cve equals PreparaStr(4).
                Do While _index <= 6
                    ' The loop bounds keep _index between 1 and 6, so one of the six cases always
                    ' matches and strDes always holds a value set on the same pass.
                    Select Case _index
                        Case 1
                            strDes = "Comedor"
                        Case 2
                            strDes = "Para llevar"
                        Case 3
                            strDes = "Mostrador"
                        Case 4
                            strDes = "A domicilio"
                        Case 5
                            strDes = "En auto"
                        Case 6
                            strDes = "Uber eats"
                    End Select
                    ' An UPDATE only changes rows that already exist; a key with no PdvTpo row
                    ' stays missing instead of being created, which is why key 6 is inserted
                    ' before the loop.
                    strVersion = "UPDATE PdvTpo SET PdvTpo_Des = " & PreparaStr(strDes) & " WHERE PdvTpo_Cve = " & PreparaStr(_index)
                    ' As above, the adapter command is built from strPdv while the statement text
                    ' is handed on through strDatos.
                    dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
                    strDatos = strVersion
                    Actualiza_datos2()
                    ' Do While does not advance its counter, so this increment is what ends the
                    ' loop; without it the loop would run key 1 forever.
                    _index = _index + 1
                Loop
                ' Closing here lets the DDL that follows run through Actualiza_BDPdv rather than
                ' on this open connection, and lets later blocks set ConnectionString again.
                cmdDatos.Dispose()
                cnnBDPdv.Close()

                'Crear tabla de redundancia PdvRed
                strVersion = "CREATE TABLE PdvRed (PdvRed_Con int NOT NULL, PdvRed_Num char(4), PdvRed_Hor char(5), PdvRed_Fec date, PdvRed_Pos char(2), PdvRed_Loc char(1), PdvRed_Imp char(3), PdvRed_Alt char(3) PRIMARY KEY (PdvRed_Con))"
                ' In this first form PdvRed_Con is a plain int key, so each insert must supply its
                ' own value; position 4 later drops the table and recreates it with an IDENTITY
                ' key.
                Actualiza_BDPdv()
                'Crear Vista de redundancia vwRed
                strVersion = "CREATE VIEW vwRed AS SELECT PdvRed.PdvRed_Num AS aNum, PdvEmp.PdvEmp_NomL AS aNomE, PdvRed.PdvRed_Hor AS aHor, PdvRed.PdvRed_Fec AS aFec, PdvRed.PdvRed_Pos AS aPos, PdvRed.PdvRed_Loc AS aLoc, PdvRed.PdvRed_Imp AS aImp, PdvImp.PdvImp_Des AS aDimp, PdvRed.PdvRed_Alt AS aAlt, '-' AS aDalt FROM   PdvRed INNER JOIN PdvEmp ON PdvRed.PdvRed_Num = PdvEmp.PdvEmp_Cve INNER JOIN PdvImp ON PdvRed.PdvRed_Imp = PdvImp.PdvImp_Cve"
                ' Both joins are INNER, so a redundancy row appears in vwRed only when its
                ' employee number matches PdvEmp and its printer key matches PdvImp. aDalt is a
                ' constant dash rather than a stored value.
                Actualiza_BDPdv()

                'Actualizar vista de referencias
                strVersion = "DROP VIEW vwRef"
                Actualiza_BDPdv()
                ' LEFT OUTER JOINs keep every reference row even when its PLU, printer or position
                ' has no match, and the looked-up descriptions then come back as NULL. aImp2Des is
                ' a constant dash.
                strVersion = "CREATE VIEW vwRef AS SELECT  PdvRef.PdvRef_Cve AS aCve, PdvRef.PdvRef_Pos AS aPos, PdvPos.PdvPos_Des AS aPosDes, PdvRef.PdvRef_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aPluDes, PdvRef.PdvRef_Imp AS aImp, PdvImp.PdvImp_Des AS aImpDes, PdvImp.PdvImp_Url AS aUrl, PdvRef.PdvRef_Imp2 AS aImp2, PdvRef.PdvRef_Sta AS aSta, '-' AS aImp2Des, PdvPlu.PdvPlu_Vec AS aVec FROM PdvRef LEFT OUTER JOIN PdvPlu ON PdvRef.PdvRef_Plu = PdvPlu.PdvPlu_Cve LEFT OUTER JOIN PdvImp ON PdvRef.PdvRef_Imp = PdvImp.PdvImp_Cve LEFT OUTER JOIN PdvPos ON PdvRef.PdvRef_Pos = PdvPos.PdvPos_Cve"
                Actualiza_BDPdv()

                'Modificacion a las parametricas para las versiones (Septiembre 2020)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_SvrOpe char(80)"
                ' Each new parameter column is added in its own statement. With no default given,
                ' existing PdvPrm rows hold NULL in each new column until something writes to it.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_SvrBak char(80)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_Hor1 char(5)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_Hor2 char(5)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_Fue char(30)"
                Actualiza_BDPdv()

                'Modificacion a la vista de RotMes para tener los datos de las cuentas abiertas (Oct 2020)
                strVersion = "DROP VIEW vwRotMes"
                Actualiza_BDPdv()
                ' Groups accounts by number together with their open status, column 97 and Fwd,
                ' then keeps only groups that are open, have 97 equal to 0 and whose Fwd is not f.
                ' For three rows of one account with Per 2, 3 and 1 and Sub 100, 50 and 30, the
                ' view shows aCan 3, aPer 6 and aImp 180. aPor is a fixed 0.00. TOP (100) PERCENT
                ' is what lets SQL Server accept an ORDER BY inside a view definition.
                strVersion = "CREATE VIEW vwRotMes AS SELECT TOP (100) PERCENT PdvCta_Cta AS aCta, COUNT(PdvCta_Cta) AS aCan, SUM(PdvCta_Per) AS aPer, SUM(PdvCta_Sub) AS aImp, PdvCta_97 AS a97, PdvCta_StaAbi AS aAbi, 0.00 AS aPor, PdvCta_Fwd AS aFwd FROM PdvCta GROUP BY PdvCta_Cta, PdvCta_StaAbi, PdvCta_97, PdvCta_Fwd HAVING (PdvCta_StaAbi = " & PreparaStr("1") & ") AND (PdvCta_97 = " & PreparaStr(0) & ") AND (NOT (PdvCta_Fwd = " & PreparaStr("f") & ")) ORDER BY aCan DESC, aImp DESC"
                Actualiza_BDPdv()

                'Modificacion a la tabla de comanda y a su vista para las versiones (Noviembre 2020)
                strVersion = "ALTER TABLE PdvCmc ADD PdvCmc_FecBor datetime"
                ' The three comanda columns are added before vwCmc is rebuilt below, because the
                ' new view definition selects all of them.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCmc ADD PdvCmc_Sta char(1)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCmc ADD PdvCmc_Hor char(8)"
                Actualiza_BDPdv()
                'Actualizamos la vista de la comanda
                strVersion = "DROP VIEW vwCmc"
                Actualiza_BDPdv()
                ' The rebuilt view repeats every earlier column and appends aFecBor, aSta and
                ' aHor; a column left out of a CREATE VIEW simply disappears from the view.
                strVersion = "CREATE VIEW vwCmc AS SELECT PdvCmc_Cve AS aCve, PdvCmc_Cta AS aCta, PdvCmc_Pos AS aPos, PdvCmc_Imp AS aImp, PdvCmc_Fec AS aFec, PdvCmc_FecBor AS aFecBor, PdvCmc_Sta AS aSta, PdvCmc_Hor AS aHor FROM PdvCmc"
                Actualiza_BDPdv()

                'Modificacion a la tabla de detalle de las cuentas, su vista y vista de ventas a detalle para manejar el IVA por concepto(Dic 2020)
                strVersion = "ALTER TABLE PdvCdx ADD PdvCdx_TabIva char(1)"
                ' These per-line tax columns must exist before vwCdx is recreated further down,
                ' since the new definition selects all four of them.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCdx ADD PdvCdx_SubCalc decimal(18, 4)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCdx ADD PdvCdx_IvaCalc decimal(18, 4)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCdx ADD PdvCdx_DscCalc decimal(18, 4)"
                Actualiza_BDPdv()
                'Actualizamos la vista de detalle de cuentas
                strVersion = "DROP VIEW vwCdx"
                Actualiza_BDPdv()
                ' PdvTpo INNER JOIN PdvCta followed by RIGHT OUTER JOIN PdvCdx keeps every detail
                ' line, even when its account or that account's sale type is missing; mark,
                ' employee and PLU data are then added with LEFT JOINs. aStaCms is the 19th
                ' character of the PLU vector, since SQL SUBSTRING counts from 1, so a vector
                ' whose 19th character is 1 gives aStaCms 1.
                strVersion = "CREATE VIEW vwCdx AS SELECT PdvCdx.PdvCdx_Cve AS aCve, PdvCdx.PdvCdx_Ptr AS aPtr, PdvCdx.PdvCdx_Hor AS aHor, PdvCdx.PdvCdx_Fec AS aFec, PdvCdx.PdvCdx_Pos AS aPos, PdvCdx.PdvCdx_Cta AS aCta, PdvCdx.PdvCdx_Not AS aNot, PdvCdx.PdvCdx_StaEnv AS aStaEnv, PdvCdx.PdvCdx_Can AS aCan, PdvCdx.PdvCdx_Uni AS aUni, PdvCdx.PdvCdx_Sub AS aSub, PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_GteCanc AS aGteCanc, PdvCdx.PdvCdx_HorCanc AS aHorCanc, PdvCdx.PdvCdx_Plu AS aPlu, PdvCdx.PdvCdx_Iva AS aIva, PdvCdx.PdvCdx_Abr AS aAbr, PdvCdx.PdvCdx_Ord AS aOrd, PdvCdx.PdvCdx_Loc AS aLoc, PdvEmp.PdvEmp_NomL AS aNomEmpL, PdvEmp.PdvEmp_NomC AS aNomEmpC, PdvEmp.PdvEmp_Aut AS aAut, PdvCdx.PdvCdx_NomL AS aNomPluL, PdvCdx.PdvCdx_NomC AS aNomPluC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvPlu.PdvPlu_Pre1 AS aPre1, PdvPlu.PdvPlu_Tab AS aTab, PdvPlu.PdvPlu_Mod AS aMod, PdvPlu.PdvPlu_Pre2 AS aPre2, PdvPlu.PdvPlu_Pre3 AS aPre3, PdvPlu.PdvPlu_Pre4 AS aPre4, PdvPlu.PdvPlu_Pre5 AS aPre5, PdvPlu.PdvPlu_Pre6 AS aPre6, PdvPlu.PdvPlu_Pre7 AS aPre7, PdvPlu.PdvPlu_Pre8 AS aPre8, PdvPlu.PdvPlu_Pre9 AS aPre9, PdvEmp.PdvEmp_Vec AS aVec, PdvCdx.PdvCdx_Mca AS aMca, PdvMca.PdvMca_Des AS aMcaDes, PdvCdx.Pdvcdx_Reo AS aReo, PdvCdx.PdvCdx_VodImp AS aVodImp, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCdx.PdvCdx_StaAbi AS aStaAbiCdx, PdvCta.PdvCta_Fwd AS aFwd, PdvCdx.PdvCdx_Fwd AS aFwdCdx, PdvCdx.PdvCdx_Sku AS aSku, PdvPlu.PdvPlu_Vec AS aVecPlu, PdvCdx.PdvCdx_NumVen AS aNumVen, PdvCdx.PdvCdx_Bono AS aBono, SUBSTRING(PdvPlu.PdvPlu_Vec, 19, 1) AS aStaCms, PdvCdx.PdvCdx_StaCort AS aStaCort, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, PdvCdx.PdvCdx_TabIva AS aTabIva,  PdvCdx.PdvCdx_SubCalc AS aSubCalc, PdvCdx.PdvCdx_IvaCalc AS aIvaCalc, PdvCdx.PdvCdx_DscCalc AS aDscCalc FROM PdvTpo INNER JOIN PdvCta ON PdvTpo.PdvTpo_Cve = PdvCta.PdvCta_Tip RIGHT OUTER JOIN PdvCdx ON PdvCta.PdvCta_Con = PdvCdx.PdvCdx_Ptr LEFT OUTER JOIN PdvMca ON PdvCdx.PdvCdx_Mca = PdvMca.PdvMca_Cve LEFT OUTER JOIN PdvEmp ON PdvCdx.PdvCdx_Abr = PdvEmp.PdvEmp_Cve LEFT OUTER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve"
                Actualiza_BDPdv()
                'Modificacion a la tabla de las cuentas y su vista para manejar el IVA por concepto (Enero 2021)
                strVersion = "ALTER TABLE PdvCta ADD PdvCta_SubCalc decimal(18, 4)"
                ' Account-level computed subtotal and tax are added before vwCta is rebuilt,
                ' because the new view ends with aSubCalc and aIvaCalc.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCta ADD PdvCta_IvaCalc decimal(18, 4)"
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwCta"
                Actualiza_BDPdv()
                ' Several columns are computed rather than stored. With Sub 100, Iva 16 and column
                ' 94 equal to 10, aVtaTot is 116 and aVtaNet is 106; aEfeNet is column 91 plus
                ' Cam, and with Per 5 and Hom 2, aMuj is 3. The INNER JOIN to PdvTpo drops
                ' accounts whose type has no PdvTpo row, while the LEFT JOIN keeps accounts with
                ' no matching employee.
                strVersion = "CREATE VIEW vwCta AS SELECT PdvCta.PdvCta_Con AS aCon, PdvCta.PdvCta_Hor AS aHor, PdvCta.PdvCta_Fec AS aFec, PdvCta.PdvCta_Pos AS aPos, PdvCta.PdvCta_Cta AS aCta, PdvCta.PdvCta_Per AS aPer, PdvCta.PdvCta_Not AS aNot, PdvCta.PdvCta_Abr AS aAbr, PdvCta.PdvCta_Cla AS aCla, PdvCta.PdvCta_Cli AS aCli, PdvCta.PdvCta_Sub AS aSub, PdvCta.PdvCta_Iva AS aIva, PdvCta.PdvCta_Cre AS aCre, PdvCta.PdvCta_Cam AS aCam, PdvCta.PdvCta_Caj AS aCaj, PdvCta.PdvCta_Fol AS aFol, PdvCta.PdvCta_Loc AS aLoc, PdvCta.PdvCta_Hrc AS aHrc, PdvCta.PdvCta_Sta AS aStaCta, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvCta.PdvCta_Env AS aEnv, PdvCta.PdvCta_NomCta AS aNomCta, '-' AS aMinEsp, PdvCta.PdvCta_NumImp AS aNumImp, PdvCta.PdvCta_TipVxt AS aTipVxt, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCta.PdvCta_Dia AS aDia, PdvCta.PdvCta_Pro AS aPro, PdvCta.PdvCta_91 AS a91, PdvCta.PdvCta_92 AS a92, PdvCta.PdvCta_93 AS a93, PdvCta.PdvCta_94 AS a94, PdvCta.PdvCta_95 AS a95, PdvCta.PdvCta_96 AS a96, PdvCta.PdvCta_97 AS a97, PdvCta.PdvCta_98 AS a98, PdvCta.PdvCta_99 AS a99, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva AS aVtaTot, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aVtaNet, PdvCta.PdvCta_91 + PdvCta.PdvCta_Cam AS aEfeNet, PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCta.PdvCta_Hom AS aHom, PdvCta.PdvCta_Per - PdvCta.PdvCta_Hom AS aMuj, PdvCta.PdvCta_Fwd AS aFwd, PdvCta.PdvCta_Nota AS aNota, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, PdvCta.PdvCta_NumPro AS aNumPro, PdvCta.PdvCta_SubCalc AS aSubCalc, PdvCta.PdvCta_IvaCalc AS aIvaCalc FROM PdvCta INNER JOIN PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve LEFT OUTER JOIN PdvEmp ON PdvCta.PdvCta_Abr = PdvEmp.PdvEmp_Cve"
                Actualiza_BDPdv()

                'Agregar el campo de Iva en la tabla de Parametricas
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_Iva decimal(18, 4)"
                ' Adds a parameter-level tax rate field with four decimal places; existing rows
                ' get NULL.
                Actualiza_BDPdv()

                ' Modificar tabla de Tipos de venta para ver manejar los tabs de venta (Sep 2018)
                'Agregamos el campo del tab de ventas numerico
                strVersion = "ALTER TABLE PdvTpo ADD PdvTpo_Tab int"
                ' From here on PdvTpo has three columns, which is why the two-value INSERT of sale
                ' type 6 earlier in this block has to run before this ALTER.
                Actualiza_BDPdv()
                'Modificamos la vista
                strVersion = "DROP VIEW vwTpo"
                Actualiza_BDPdv()
                ' aCan, aSub and aPor are literal zeros, so the view supplies those columns
                ' without reading any stored value; only key, description and the new tab number
                ' come from PdvTpo.
                strVersion = "CREATE VIEW vwTpo AS SELECT PdvTpo_Cve AS aCve, PdvTpo_Des AS aDes, 0.00 AS aCan, 0.00 AS aSub, 0.00 AS aPor, PdvTpo_Tab AS aTab FROM PdvTpo"
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwCmx"
                Actualiza_BDPdv()
                ' The INNER JOIN yields one row per PdvCmx line, so a comanda with no lines does
                ' not appear in vwCmx. aCan2 is a constant dash.
                strVersion = "CREATE VIEW vwCmx AS SELECT PdvCmc.PdvCmc_Cve AS aCve, PdvCmc.PdvCmc_Cta AS aCta, PdvCmc.PdvCmc_Pos AS aPos, PdvCmc.PdvCmc_Imp AS aImp, PdvCmc.PdvCmc_Fec AS aFec, PdvCmx.PdvCmx_Can AS aCan, PdvCmx.PdvCmx_Plu AS aPlu, PdvCmx.PdvCmx_NomL AS aNomL, '-' AS aCan2 FROM PdvCmc INNER JOIN PdvCmx ON PdvCmc.PdvCmc_Cve = PdvCmx.PdvCmx_Cve"
                Actualiza_BDPdv()

                'Modificar la vista de productos (Octubre 2018) para que se vean todos los PLU
                strVersion = "DROP VIEW vwPlu"
                Actualiza_BDPdv()
                ' Its LEFT JOIN keeps every PLU even when its tab has no PdvTbt row. aLen uses
                ' LEN, which ignores trailing blanks, so a char(5) key stored as 12 followed by
                ' three spaces gives aLen 2. The ORDER BY is allowed only because of TOP (100)
                ' PERCENT.
                strVersion = "CREATE VIEW vwPlu AS SELECT TOP (100) PERCENT PdvPlu.PdvPlu_Cve AS aCve, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvPlu.PdvPlu_Tab AS aTab, PdvTbt.PdvTbt_Des AS aTabDes, PdvPlu.PdvPlu_Mod AS aMod, PdvPlu.PdvPlu_Pre1 AS aPre1, PdvPlu.PdvPlu_Pre2 AS aPre2, PdvPlu.PdvPlu_Pre3 AS aPre3, PdvPlu.PdvPlu_Pre4 AS aPre4, PdvPlu.PdvPlu_Pre5 AS aPre5, PdvPlu.PdvPlu_Pre6 AS aPre6, PdvPlu.PdvPlu_Pre7 AS aPre7, PdvPlu.PdvPlu_Pre8 AS aPre8, PdvPlu.PdvPlu_Pre9 AS aPre9, LEN(PdvPlu.PdvPlu_Cve) AS aLen, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_Inv AS aInv, PdvPlu.PdvPlu_TabIva AS aTabIva, PdvPlu.PdvPlu_Prk1 AS aPrk1, PdvPlu.PdvPlu_Prk2 AS aPrk2, PdvPlu.PdvPlu_Prk3 AS aPrk3, PdvPlu.PdvPlu_Prk4 AS aPrk4, PdvPlu.PdvPlu_Prk5 AS aPrk5, PdvPlu.PdvPlu_Prk6 AS aPrk6, PdvPlu.PdvPlu_Prk7 AS aPrk7, PdvPlu.PdvPlu_Prk8 AS aPrk8, PdvPlu.PdvPlu_Prk9 AS aPrk9 FROM         PdvPlu LEFT OUTER JOIN PdvTbt ON PdvPlu.PdvPlu_Tab = PdvTbt.PdvTbt_Cve ORDER BY aCve"
                Actualiza_BDPdv()

                ' Crear tabla de control de impresiones de factura
                strVersion = "CREATE TABLE PdvCon (PdvCon_Cve char(12), PdvCon_Fol int, PdvCon_Fec datetime, PdvCon_Imp decimal(18, 2))"
                ' PdvCon has no primary key or unique constraint, so the database accepts repeated
                ' rows for the same key and folio.
                Actualiza_BDPdv()

                'Crear vista
                strVersion = "CREATE VIEW vwCon AS SELECT TOP (100) PERCENT PdvCon_Cve AS aCve, PdvCon_Fol AS aFol, PdvCon_Fec AS aFec, PdvCon_Imp AS aImp FROM PdvCon ORDER BY aCve, aFec DESC"
                ' The view lists control rows by key, newest date first within each key, with
                ' ORDER BY again made legal by TOP (100) PERCENT.
                Actualiza_BDPdv()

                ' Agregar campos de Ticket en la tabla de parametricas
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_Tkt int"
                ' Adds an integer ticket field to the parameters; existing rows get NULL.
                Actualiza_BDPdv()

                ' Five separate 15-character fields are added one statement at a time; each starts
                ' as NULL on existing parameter rows.
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_Ps1 char(15)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_Ps2 char(15)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_Ps3 char(15)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_Ps4 char(15)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_Ps5 char(15)"
                Actualiza_BDPdv()

                'Actualizar la vista de turnos del personal (Octubre2018)
                strVersion = "DROP VIEW vwEys"
                Actualiza_BDPdv()
                ' Both INNER JOINs tie shifts to employees, so a shift whose employee key has no
                ' PdvEmp row does not appear. aFecS2 is a constant dash.
                strVersion = "CREATE VIEW vwEys AS SELECT PdvEys.PdvEys_Con AS aCon, PdvEys.PdvEys_Cve AS aCve, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvEys.PdvEys_FecE AS aFecE, PdvEys.PdvEys_HorE AS aHorE, PdvEys.PdvEys_PosE AS aPosE, PdvEys.PdvEys_FecS AS aFecS, PdvEys.PdvEys_HorS AS aHorS, PdvEys.PdvEys_PosS AS aPosS, PdvEys.PdvEys_Trab AS aTrab, PdvEys.PdvEys_Sta AS aSta, PdvEmp.PdvEmp_Aut AS aAut, '-' AS aFecS2 FROM PdvEys INNER JOIN PdvEmp ON PdvEys.PdvEys_Cve = PdvEmp.PdvEmp_Cve"
                Actualiza_BDPdv()

                'Alta de campo para autorizacion de cancelacion desde el PDV
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_AutPdv char(50)"
                ' Adds a 50-character field to the parameters for cancel authorization from the
                ' point of sale; it starts as NULL.
                Actualiza_BDPdv()

                ' Modificar tabla de Folios (Enero 2020) para manejar folios por tabs
                strVersion = "ALTER TABLE PdvFol ADD PdvFol_FolTab int"
                ' The new per-tab folio column starts as NULL on every PdvFol row, and the UPDATE
                ' right after it sets a starting value.
                Actualiza_BDPdv()

                ' With no WHERE clause this sets the per-tab folio to zero on every PdvFol row, so
                ' the procedure below starts counting from zero.
                strVersion = "UPDATE PdvFol SET PdvFol_FolTab = " & PreparaStr(0)
                Actualiza_BDPdv()
                'Creamos un procedimiento almacenado para manejar a la par de los folios continuos
                strVersion = "CREATE PROCEDURE [dbo].[sp_FolioTab] AS Declare @New_Folio as int SET TRANSACTION ISOLATION LEVEL SERIALIZABLE BEGIN TRANSACTION UPDATE PdvFol SET PdvFol_FolTab =  PdvFol_FolTab+1 SELECT PdvFol_FolTab FROM PdvFol COMMIT TRANSACTION"
                ' sp_FolioTab raises PdvFol_FolTab by one and returns the new value inside one
                ' serializable transaction, so the increment and the read happen together. With
                ' one row in PdvFol starting at 0, successive calls return 1, then 2. The UPDATE
                ' has no WHERE clause, so every PdvFol row is incremented. CREATE PROCEDURE must
                ' also be alone in its batch.
                Actualiza_BDPdv()

                ' Actualizacion para los tabs de venta (Feb 2020)
                ' Crear tabla de tabs de venta por cuenta
                strVersion = "CREATE TABLE PdvCtaTab (PdvCtaTab_Cve int NOT NULL, PdvCtaTab_Cta char(6), PdvCtaTab_Emp char(4), PdvCtaTab_Per int, PdvCtaTab_Not int, PdvCtaTab_Pos char(2), PdvCtaTab_Tip int, PdvCtaTab_Sta char(1) PRIMARY KEY (PdvCtaTab_Cve))"
                ' PdvCtaTab_Cve is a plain int key with no IDENTITY, so inserts must supply unique
                ' keys themselves.
                Actualiza_BDPdv()
                'Crear vista de cuentas para los tabs
                strVersion = "CREATE VIEW vwCtaTab AS SELECT PdvCtaTab.PdvCtaTab_Cve AS aCve, PdvCtaTab.PdvCtaTab_Cta AS aCta, PdvCtaTab.PdvCtaTab_Emp AS aEmp, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvCtaTab.PdvCtaTab_Per AS aPer, PdvCtaTab.PdvCtaTab_Not AS aNot, PdvCtaTab.PdvCtaTab_Pos AS aPos, PdvCtaTab.PdvCtaTab_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCtaTab.PdvCtaTab_Sta AS aSta FROM  PdvCtaTab INNER JOIN PdvEmp ON PdvCtaTab.PdvCtaTab_Emp = PdvEmp.PdvEmp_Cve INNER JOIN PdvTpo ON PdvCtaTab.PdvCtaTab_Tip = PdvTpo.PdvTpo_Cve"
                ' Both joins are INNER, so a tab account shows only when its employee and its sale
                ' type both exist; position 26 later changes the sale-type join to LEFT OUTER.
                Actualiza_BDPdv()
                ' PdvCdxTab_Con is an IDENTITY key, so the database numbers tab detail rows and
                ' inserts do not provide it.
                strVersion = "CREATE TABLE PdvCdxTab (PdvCdxTab_Con int PRIMARY KEY IDENTITY, PdvCdxTab_Cve int, PdvCdxTab_Plu char(5), PdvCdxTab_Can int)"
                Actualiza_BDPdv()
                'Crear vista de cuentas por tabs (cuenta temporal)
                strVersion = "CREATE VIEW vwCdxTab AS SELECT PdvCdxTab.PdvCdxTab_Cve AS aCve, PdvCdxTab.PdvCdxTab_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aNomL, PdvCdxTab.PdvCdxTab_Can AS aCan, PdvPlu.PdvPlu_Mod AS aMod FROM   PdvCdxTab INNER JOIN PdvPlu ON PdvCdxTab.PdvCdxTab_Plu = PdvPlu.PdvPlu_Cve"
                ' In this first form aNomL comes from the PLU catalogue through an INNER JOIN, so
                ' a detail whose PLU is missing is dropped; position 6 later takes the name from
                ' PdvCdxTab itself.
                Actualiza_BDPdv()

                'Alta de claves especiales de licencias en la tabla de sucursales
                strVersion = "ALTER TABLE PdvSuc ADD PdvSuc_Lic char(6)"
                ' The license column must exist before vwSuc is recreated below, since the new
                ' view selects it as aLic.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwSuc"
                Actualiza_BDPdv()
                ' The rebuilt branch view repeats the four earlier columns and adds aLic at the
                ' end.
                strVersion = "CREATE VIEW vwSuc AS SELECT PdvSuc_Cve AS aCve, PdvSuc_Des AS aDes, PdvSuc_Url AS aUrl, PdvSuc_Psw AS aPsw, PdvSuc_Lic AS aLic FROM PdvSuc"
                Actualiza_BDPdv()

                'Modificaciones a la tabla de botones base para el PDV
                '1. Aumentar el texto del botón
                strVersion = "ALTER TABLE PdvTbc ALTER COLUMN PdvTbc_Txt char(150)"
                ' Widens the base button text to 150 characters; widening a char column keeps the
                ' existing values.
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 2, 1) = "1"
                ' The Mid statement just above replaces one character of strVector in place
                ' without changing its length, and the whole vector is then written back. Because
                ' this write is the block's last step, the block counts as applied only once all
                ' its statements have been sent.
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        ' Position 3 repeats the same read, error check and flag test as position 2, on a fresh
        ' copy of the vector.
        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 3, 1) <> "1" Then
                ' Modificar la vista de notas para ambos lados y convertirlas al mismo estandar desde aquí
                strVersion = "DROP VIEW vwNot"
                Actualiza_BDPdv()
                ' vwNot has no FROM clause, so it returns a single row of literals. The literals
                ' fix each column's type: a dash gives a one-character string, 0 an integer, 0.000
                ' a decimal with three places, and '0' a one-character string for aTabIva.
                strVersion = "CREATE VIEW vwNot AS SELECT '-' AS aCan2, '-' AS aNomL, '-' AS aExt2, '-' AS aStaEnv, '-' AS aHor, '-' AS aPlu, '-' AS aVod, '-' AS aMotCanc, '-' AS aGteCanc, '-' AS aHorCanc, '-' AS aUni2, '-' AS aNot, '-' AS aLoc, '-' AS aPos, '-' AS aAbr, '-' AS aMeo, 0 AS aPtr, 0.000 AS aCan, 0.00 AS aUni, 0.00 AS aExt, '-' AS aNomC, '-' AS aDls, '-' AS aMod, '-' AS aImp, '-' AS aNomImp, '-' AS aStaMod, '-' AS aReo, 0 AS aTabPre, '-' AS aVec, '-' AS aVodImp, 0.0000 AS aPro, '-' AS aSku, '-' AS aNumVen, 0.00 AS aBono, '-' AS aImp2, 0 AS aCve, 0.0000 AS aIva2, '0' AS aTabIva"
                Actualiza_BDPdv()

                strVersion = "DROP VIEW vwNot2"
                Actualiza_BDPdv()
                ' vwNot2 is also a one-row literal view with no table behind it, with a smaller
                ' column set in a different order from vwNot.
                strVersion = "CREATE VIEW vwNot2 AS SELECT 0 AS aPtr, '-' AS aPlu, '-' AS aNomL, 0 AS aCan, 0.00 AS aUni, 0.00 AS aExt, '-' AS aPos, '-' AS aMeo, '-' AS aLoc, '-' AS aNot, '-' AS aVod, '-' AS aStaEnv, '-' AS aNomC, '-' AS aGteCanc, '-' AS aHorCanc, '-' AS aHor, '-' AS aAbr, '-' AS aDls, '-' AS aMod, '-' AS aImp, '-' AS aCan2, '-' AS aUni2, '-' AS aExt2, '-' AS aNomImp, '-' AS aMotCanc, '-' AS aStaMod, '-' AS aSku, 0.00 AS aPro"
                Actualiza_BDPdv()

                ' Modificar tabla de Tipos de venta para ver manejar los tabs de ventas con imagenes (Ene 2021)
                'Agregamos el campo de la imagen de los tabs
                strVersion = "ALTER TABLE PdvTpo ADD PdvTpo_Img char(80)"
                ' The tab image column must exist before the helpers below run and before vwTpo is
                ' rebuilt with aImg.
                Actualiza_BDPdv()
                'Agregamos el campo de tamaño de letra de los tabs
                strVersion = "ALTER TABLE PdvTpo ADD PdvTpo_Let int"
                ' The font size column is exposed later in vwTpo under the alias aTam, not under
                ' its own name.
                Actualiza_BDPdv()
                cnnBDPdv.ConnectionString = _connectionString
                ' The connection is opened only around the two helper calls, which run after both
                ' new PdvTpo columns exist; cmdDatos is disposed and the connection closed before
                ' the view DDL resumes.
                cnnBDPdv.Open()
                'Ahora hay que dar de altas los nuevos tipos de ventas si no existen
                Alta_Tipos()
                Actualizar_Tamaño()
                cmdDatos.Dispose()
                cnnBDPdv.Close()
                'Modificamos la vista
                strVersion = "DROP VIEW vwTpo"
                Actualiza_BDPdv()
                ' The rebuilt view keeps the literal zero columns and the tab number and appends
                ' aImg and aTam.
                strVersion = "CREATE VIEW vwTpo AS SELECT PdvTpo_Cve AS aCve, PdvTpo_Des AS aDes, 0.00 AS aCan, 0.00 AS aSub, 0.00 AS aPor, PdvTpo_Tab AS aTab, PdvTpo_Img AS aImg, PdvTpo_Let AS aTam FROM PdvTpo"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 3, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 4, 1) <> "1" Then
                'Recreacion de la tabla de redundancia
                strVersion = "DROP TABLE PdvRed"
                Actualiza_BDPdv()
                ' The new PdvRed numbers its rows itself through IDENTITY, so inserts no longer
                ' supply PdvRed_Con.
                strVersion = "CREATE TABLE PdvRed (PdvRed_Con int PRIMARY KEY IDENTITY, PdvRed_Num char(4), PdvRed_Hor char(5), PdvRed_Fec date, PdvRed_Pos char(2), PdvRed_Loc char(1), PdvRed_Imp char(3), PdvRed_Alt char(3)) "
                Actualiza_BDPdv()
                'Crear Vista de redundancia vwRed
                strVersion = "DROP VIEW vwRed"
                ' vwRed is dropped and recreated after the table is replaced so the view
                ' definition is created against the new PdvRed.
                Actualiza_BDPdv()
                strVersion = "CREATE VIEW vwRed AS SELECT PdvRed.PdvRed_Num AS aNum, PdvEmp.PdvEmp_NomL AS aNomE, PdvRed.PdvRed_Hor AS aHor, PdvRed.PdvRed_Fec AS aFec, PdvRed.PdvRed_Pos AS aPos, PdvRed.PdvRed_Loc AS aLoc, PdvRed.PdvRed_Imp AS aImp, PdvImp.PdvImp_Des AS aDimp, PdvRed.PdvRed_Alt AS aAlt, '-' AS aDalt FROM   PdvRed INNER JOIN PdvEmp ON PdvRed.PdvRed_Num = PdvEmp.PdvEmp_Cve INNER JOIN PdvImp ON PdvRed.PdvRed_Imp = PdvImp.PdvImp_Cve"
                Actualiza_BDPdv()

                cnnBDPdv.ConnectionString = _connectionString
                ' The connection is opened only around Actualizar_UberEats, which runs after
                ' PdvRed and vwRed have been rebuilt.
                cnnBDPdv.Open()
                'Ahora hay que modificar las teclas de Uber eats si existen
                Actualizar_UberEats()
                cmdDatos.Dispose()
                cnnBDPdv.Close()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 4, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            ' Position 5 carries no schema change: when its flag is not yet 1 the block only marks
            ' it applied and writes the vector back.
            If Mid(strVector, 5, 1) <> "1" Then
                'Actualizamos el vector de actualizadores
                Mid(strVector, 5, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 6, 1) <> "1" Then
                'Actualizamos la tabla de notas para el concepto de comanda para grabar las comandas en la misma tabla principal (Jul 2021)
                strVersion = "ALTER TABLE PdvCmc ADD PdvCmc_Tip int "
                ' The comanda type column has to exist before vwCmc is rebuilt below with aTip.
                Actualiza_BDPdv()
                'Actualiamos la vista de la comanda
                strVersion = "DROP VIEW vwCmc"
                Actualiza_BDPdv()
                ' The rebuilt vwCmc repeats every column of the previous version and appends aTip.
                strVersion = "CREATE VIEW vwCmc AS SELECT PdvCmc_Cve AS aCve, PdvCmc_Cta AS aCta, PdvCmc_Pos AS aPos, PdvCmc_Imp AS aImp, PdvCmc_Fec AS aFec, PdvCmc_FecBor AS aFecBor, PdvCmc_Sta AS aSta, PdvCmc_Hor AS aHor, PdvCmc_Tip AS aTip FROM PdvCmc"
                Actualiza_BDPdv()

                'Actualizamos la tabla de detalle de tabs con el nombre largo (Jul 2021, jun y Ago 2022)
                strVersion = "ALTER TABLE PdvCdxTab ADD PdvCdxTab_NomL char(150) "
                ' The long name goes into the tab detail row itself, 150 characters wide, so the
                ' view below no longer needs the PLU catalogue for it.
                Actualiza_BDPdv()
                'Actualiamos la vista del detalle de tabs
                strVersion = "DROP VIEW vwCdxTab"
                Actualiza_BDPdv()
                ' aNomL now comes from PdvCdxTab_NomL instead of PdvPlu_NomL, while the INNER JOIN
                ' to PdvPlu stays for aMod, so rows with no matching PLU are still excluded.
                strVersion = "CREATE VIEW vwCdxTab AS SELECT PdvCdxTab.PdvCdxTab_Cve AS aCve, PdvCdxTab.PdvCdxTab_Plu AS aPlu, PdvCdxTab.PdvCdxTab_Can AS aCan, PdvCdxTab.PdvCdxTab_NomL AS aNomL, PdvPlu.PdvPlu_Mod AS aMod FROM PdvCdxTab INNER JOIN PdvPlu ON PdvCdxTab.PdvCdxTab_Plu = PdvPlu.PdvPlu_Cve"
                Actualiza_BDPdv()

                'Actualizamos la vista de la comanda
                strVersion = "DROP VIEW vwCmx"
                Actualiza_BDPdv()
                ' vwCmx keeps one row per comanda line and appends the comanda type as aTip.
                strVersion = "CREATE VIEW vwCmx AS SELECT PdvCmc.PdvCmc_Cve AS aCve, PdvCmc.PdvCmc_Cta AS aCta, PdvCmc.PdvCmc_Pos AS aPos, PdvCmc.PdvCmc_Imp AS aImp, PdvCmc.PdvCmc_Fec AS aFec, PdvCmx.PdvCmx_Can AS aCan, PdvCmx.PdvCmx_Plu AS aPlu, PdvCmx.PdvCmx_NomL AS aNomL, '-' AS aCan2, PdvCmc.PdvCmc_Tip AS aTip FROM PdvCmc INNER JOIN PdvCmx ON PdvCmc.PdvCmc_Cve = PdvCmx.PdvCmx_Cve"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 6, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 7, 1) <> "1" Then
                'Actualizar tabla de control de impresiones de factura y la vista con el ticket (Ene 2022)
                strVersion = "ALTER TABLE PdvCon ADD PdvCon_Tkt char(8) "
                ' The ticket column is added before vwCon is rebuilt with aTkt.
                Actualiza_BDPdv()
                'Actualizar la vista de la impresiones de factura
                strVersion = "DROP VIEW vwCon"
                Actualiza_BDPdv()
                ' Same ordering as before, by key and then newest date, with aTkt appended as the
                ' last column.
                strVersion = "CREATE VIEW vwCon AS SELECT TOP (100) PERCENT PdvCon_Cve AS aCve, PdvCon_Fol AS aFol, PdvCon_Fec AS aFec, PdvCon_Imp AS aImp, PdvCon_Tkt AS aTkt FROM PdvCon ORDER BY aCve, aFec DESC"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 7, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 8, 1) <> "1" Then
                'Actualizar tabla parametricas para saber la fecha de la ultima actualizacion (Feb 2022)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_FecVersion datetime "
                ' Adds a datetime field for the last update date; existing parameter rows get
                ' NULL.
                Actualiza_BDPdv()
                'Actualizamos el vector de actualizadores
                Mid(strVector, 8, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            ' Like position 5, position 9 has no statements of its own and is only marked applied.
            If Mid(strVector, 9, 1) <> "1" Then
                'Actualizamos el vector de actualizadores
                Mid(strVector, 9, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 10, 1) <> "1" Then
                'Actualizamos la tabla de comanda para registrar los sonidos y las imagenes (Mar 2022)
                strVersion = "ALTER TABLE PdvCmc ADD PdvCmc_Son1 int "
                ' Sound and file columns are both added before vwCmc is rebuilt to expose them as
                ' aSon1 and aArc1.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCmc ADD PdvCmc_Arc1 char(80) "
                Actualiza_BDPdv()
                'Actualiamos la vista de la comanda
                strVersion = "DROP VIEW vwCmc"
                Actualiza_BDPdv()
                ' Each vwCmc rebuild restates the whole column list; this one adds aSon1 and aArc1
                ' after aTip.
                strVersion = "CREATE VIEW vwCmc AS SELECT PdvCmc_Cve AS aCve, PdvCmc_Cta AS aCta, PdvCmc_Pos AS aPos, PdvCmc_Imp AS aImp, PdvCmc_Fec AS aFec, PdvCmc_FecBor AS aFecBor, PdvCmc_Sta AS aSta, PdvCmc_Hor AS aHor, PdvCmc_Tip AS aTip, PdvCmc_Son1 AS aSon1, PdvCmc_Arc1 AS aArc1 FROM PdvCmc"
                Actualiza_BDPdv()

                'Modificar tabla de Tipos de venta para poder asignar impresoras en los tabs de venta
                'Agregamos el campo de la impresoras de los tabs
                strVersion = "ALTER TABLE PdvTpo ADD PdvTpo_Imp char(3) "
                ' Adds a three-character printer key to each sale type; it starts as NULL on
                ' existing rows.
                Actualiza_BDPdv()
                'Agregamos el campo de la nueva etiqueta de los tabs
                strVersion = "ALTER TABLE PdvTpo ADD PdvTpo_Nva char(80) "
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwTpo"
                Actualiza_BDPdv()
                ' vwTpo now ends with aImp and aNva, after the aImg and aTam columns added at
                ' position 3.
                strVersion = "CREATE VIEW vwTpo AS SELECT PdvTpo_Cve AS aCve, PdvTpo_Des AS aDes, 0.00 AS aCan, 0.00 AS aSub, 0.00 AS aPor, PdvTpo_Tab AS aTab, PdvTpo_Img AS aImg, PdvTpo_Let AS aTam, PdvTpo_Imp AS aImp, PdvTpo_Nva AS aNva FROM PdvTpo"
                Actualiza_BDPdv()

                'Actualizamos la tabla de impresoras para ver la conversion de texto (Abril 2022)
                strVersion = "ALTER TABLE PdvImp ADD PdvImp_Rec char(80) "
                ' The conversion column is added before vwImp is rebuilt with aRec.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwImp"
                Actualiza_BDPdv()
                ' vwImp keeps aAlt from position 2 and appends aRec.
                strVersion = "CREATE VIEW vwImp AS SELECT PdvImp_Cve AS aCve, PdvImp_Des AS aDes, PdvImp_Url AS aUrl, PdvImp_Env AS aEnv, PdvImp_Vec AS aVec, PdvImp_TipImp AS aTipImp, PdvImp_Min AS aMin, PdvImp_Fmt AS aFmt, PdvImp_Alt AS aAlt, PdvImp_Rec AS aRec FROM PdvImp"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 10, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 11, 1) <> "1" Then
                'Crear tabla con los botones base del sistema en nueva tabla
                strVersion = "CREATE TABLE PdvBas (PdvBas_Tab int, PdvBas_Btn int, PdvBas_Txt char(40), PdvBas_Img char(80), PdvBas_ExhTxt int)"
                ' PdvBas has no primary key, so the table itself does not stop two rows sharing a
                ' tab and button number; the inserts at position 43 check for an existing row
                ' before writing.
                Actualiza_BDPdv()
                cnnBDPdv.ConnectionString = _connectionString
                cnnBDPdv.Open()
                ' Alta_TablerosBase runs on the open connection after PdvBas exists and before
                ' vwBas is created.
                Alta_TablerosBase()
                cmdDatos.Dispose()
                cnnBDPdv.Close()
                ' vwBas lists base buttons by tab and then button number; ORDER BY is allowed by
                ' TOP (100) PERCENT.
                strVersion = "CREATE VIEW vwBas AS SELECT TOP (100) PERCENT PdvBas_Tab AS aTab, PdvBas_Btn AS aBtn, PdvBas_Txt AS aTxt, PdvBas_Img AS aImg, PdvBas_ExhTxt AS aExhTxt FROM PdvBas ORDER BY aTab, aBtn"
                Actualiza_BDPdv()

                'Creamos campos para guardar el monto de corte en cajera para las propinas/tarjetas (Jul 2022)
                strVersion = "ALTER TABLE PdvEmp ADD PdvEmp_MaxEfe decimal(18, 2) "
                ' Three employee columns are added one at a time before vwEmp is rebuilt to expose
                ' them.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvEmp ADD PdvEmp_EfeCaj decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvEmp ADD PdvEmp_VecEmpPos char(100) "
                Actualiza_BDPdv()
                'Actualizamos la vista de los Empleados
                strVersion = "DROP VIEW vwEmp"
                Actualiza_BDPdv()
                ' The rebuilt vwEmp repeats the earlier employee columns and appends aMaxEfe,
                ' aEfeCaj and aVecEmpPos.
                strVersion = "CREATE VIEW vwEmp AS SELECT PdvEmp_Cve AS aCve, PdvEmp_NomL AS aNomL, PdvEmp_NomC AS aNomC, PdvEmp_Sta AS aSta, PdvEmp_Aut AS aAut, PdvEmp_Vec AS aVec, PdvEmp_Psw AS aPsw, PdvEmp_UltCta AS aUltCta, PdvEmp_Turno AS aTur, PdvEmp_Email AS aEmail, PdvEmp_MaxEfe AS aMaxEfe, PdvEmp_EfeCaj AS aEfeCaj, PdvEmp_VecEmpPos AS aVecEmpPos FROM PdvEmp"
                Actualiza_BDPdv()
                ' StrDup(100, "0") yields a run of 100 zero characters, exactly the width of
                ' PdvEmp_VecEmpPos, and with no WHERE clause every existing employee row receives
                ' it.
                strVersion = "UPDATE PdvEmp SET PdvEmp_VecEmpPos = " & PreparaStr(StrDup(100, "0"))
                Actualiza_BDPdv()

                'Crear tablas para el corte de cierre
                cnnBDSum.ConnectionString = _connectionString
                ' The copy tables are made on a separate connection, cnnBDSum, through direct
                ' SqlCommand calls rather than through Actualiza_BDPdv.
                cnnBDSum.Open()
                ' Each copy sits in its own Try with an empty Catch, so an exception such as the
                ' table already existing on a re-run is dropped and the next copy is still tried.
                ' Nothing records that a copy failed.
                Try
                    ' SELECT INTO with WHERE 1 = 2 creates PdvCtaCer with PdvCta's columns and
                    ' types but no rows, because the condition is false for every row. Only
                    ' columns PdvCta has at this moment are copied, including PdvCta_SubCalc and
                    ' PdvCta_IvaCalc from position 2, which vwCtaCer2 below relies on.
                    strSum = "SELECT * Into PdvCtaCer From PdvCta WHERE 1 = 2"
                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                    cmdSum.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                Try
                    strSum = "SELECT * Into PdvCdxCer From PdvCdx WHERE 1 = 2"
                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                    cmdSum.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                ' The same empty-copy pattern builds PdvPagCer from PdvPag, which vwPagCer2 reads
                ' further down.
                Try
                    strSum = "SELECT * Into PdvPagCer From PdvPag WHERE 1 = 2"
                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                    cmdSum.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                cnnBDSum.Close()
                ' cnnBDSum is closed and disposed here and is not used again in this method.
                cnnBDSum.Dispose()

                'Crear vistas para el corte
                '1. Vista de PdvCtaCer donde caen las cuentas para el corte
                strVersion = "CREATE VIEW vwCtaCer2 AS SELECT PdvCtaCer.PdvCta_Con AS aCon, PdvCtaCer.PdvCta_Hor AS aHor, PdvCtaCer.PdvCta_Fec AS aFec, PdvCtaCer.PdvCta_Pos AS aPos, PdvCtaCer.PdvCta_Cta AS aCta, PdvCtaCer.PdvCta_Per AS aPer, PdvCtaCer.PdvCta_Not AS aNot, PdvCtaCer.PdvCta_Abr AS aAbr, PdvCtaCer.PdvCta_Cla AS aCla, PdvCtaCer.PdvCta_Cli AS aCli, PdvCtaCer.PdvCta_Sub AS aSub, PdvCtaCer.PdvCta_Iva AS aIva, PdvCtaCer.PdvCta_Cre AS aCre, PdvCtaCer.PdvCta_Cam AS aCam, PdvCtaCer.PdvCta_Caj AS aCaj, PdvCtaCer.PdvCta_Fol AS aFol, PdvCtaCer.PdvCta_Loc AS aLoc, PdvCtaCer.PdvCta_Hrc AS aHrc, PdvCtaCer.PdvCta_Sta AS aSta, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvCtaCer.PdvCta_Env AS aEnv, PdvCtaCer.PdvCta_NomCta AS aNomCta, '-' AS aMinEsp, PdvCtaCer.PdvCta_NumImp AS aNumImp, PdvCtaCer.PdvCta_TipVxt AS aTipVxt, PdvCtaCer.PdvCta_StaAbi AS aStaAbi, PdvCtaCer.PdvCta_FolTxt AS aFoltxt, PdvCtaCer.PdvCta_Dia AS aDia, PdvCtaCer.PdvCta_Pro AS aPro, PdvCtaCer.PdvCta_91 AS a91, PdvCtaCer.PdvCta_92 AS a92, PdvCtaCer.PdvCta_93 AS a93, PdvCtaCer.PdvCta_94 AS a94, PdvCtaCer.PdvCta_95 AS a95, PdvCtaCer.PdvCta_96 AS a96, PdvCtaCer.PdvCta_97 AS a97, PdvCtaCer.PdvCta_98 AS a98, PdvCtaCer.PdvCta_99 AS a99, PdvCtaCer.PdvCta_Sub + PdvCtaCer.PdvCta_Iva AS aVtaTot, PdvCtaCer.PdvCta_Sub + PdvCtaCer.PdvCta_Iva - PdvCtaCer.PdvCta_94 AS aVtaNet, PdvCtaCer.PdvCta_91 + PdvCtaCer.PdvCta_Cam AS aEfeNet, PdvCtaCer.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCtaCer.PdvCta_Hom AS aHom, PdvCtaCer.PdvCta_Per - PdvCtaCer.PdvCta_Hom AS aMuj, PdvCtaCer.PdvCta_Fwd AS aFwd, PdvCtaCer.PdvCta_Nota AS aNota, PdvCtaCer.PdvCta_StaEsEfe AS aStaEsEfe, PdvCtaCer.PdvCta_NumPro AS aNumPro, PdvCtaCer.PdvCta_SubCalc AS aSubCalc, PdvCtaCer.PdvCta_IvaCalc AS aIvaCalc FROM      PdvCtaCer INNER JOIN PdvEmp ON PdvCtaCer.PdvCta_Abr = PdvEmp.PdvEmp_Cve INNER JOIN PdvTpo ON PdvCtaCer.PdvCta_Tip = PdvTpo.PdvTpo_Cve"
                ' vwCtaCer2 reads the PdvCtaCer copy with INNER JOINs to both PdvEmp and PdvTpo,
                ' so an account appears only when its employee and sale type exist. It computes
                ' aVtaTot, aVtaNet, aEfeNet and aMuj the same way vwCta does.
                Actualiza_BDPdv()

                '2. Vista de conceptos para el corte
                strVersion = "CREATE VIEW vwCdxCer2 AS SELECT PdvCdx.PdvCdx_Cve AS aCve, PdvCdx.PdvCdx_Ptr AS aptr, PdvCdx.PdvCdx_Hor AS aHor, PdvCdx.PdvCdx_Fec AS aFec, PdvCdx.PdvCdx_Pos AS aPos, PdvCdx.PdvCdx_Cta AS aCta, PdvCdx.PdvCdx_Not AS aNot, PdvCdx.PdvCdx_StaEnv AS aStaEnv, PdvCdx.PdvCdx_Can AS aCan, PdvCdx.PdvCdx_Uni AS aUni, PdvCdx.PdvCdx_Sub AS aSub, PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_GteCanc AS aGteCanc, PdvCdx.PdvCdx_HorCanc AS aHorCanc, PdvCdx.PdvCdx_Plu AS aPlu, PdvCdx.PdvCdx_Iva AS aIva, PdvCdx.PdvCdx_Abr AS aAbr, PdvCdx.PdvCdx_Ord AS aOrd, PdvCdx.PdvCdx_Loc AS aLoc, PdvEmp.PdvEmp_NomL AS aNomEmpL, PdvEmp.PdvEmp_NomC AS aNomEmpC, PdvEmp.PdvEmp_Aut AS aAut, PdvCdx.PdvCdx_NomL AS aNomPluL, PdvCdx.PdvCdx_NomC AS aNomPluC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvPlu.PdvPlu_Pre1 AS aPre1, PdvPlu.PdvPlu_Tab AS aTab, PdvPlu.PdvPlu_Mod AS aMod, PdvPlu.PdvPlu_Pre2 AS aPre2, PdvPlu.PdvPlu_Pre3 AS aPre3, PdvPlu.PdvPlu_Pre4 AS aPre4, PdvPlu.PdvPlu_Pre5 AS aPre5, PdvPlu.PdvPlu_Pre6 AS aPre6, PdvPlu.PdvPlu_Pre7 AS aPre7, PdvPlu.PdvPlu_Pre8 AS aPre8, PdvPlu.PdvPlu_Pre9 AS aPre9, PdvEmp.PdvEmp_Vec AS aVec, PdvCdx.PdvCdx_Mca AS aMca, PdvMca.PdvMca_Des AS aMcaDes, PdvCdx.Pdvcdx_Reo AS aReo, PdvCdx.PdvCdx_VodImp AS aVodImp, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCdx.PdvCdx_StaAbi AS aStaAbiCdx, PdvCta.PdvCta_Fwd AS aFwd, PdvCdx.PdvCdx_Fwd AS aFwdCdx, PdvCdx.PdvCdx_Sku AS aSku, PdvPlu.PdvPlu_Vec AS aVecPlu, PdvCdx.PdvCdx_NumVen AS aNumVen, PdvCdx.PdvCdx_Bono AS aBono, SUBSTRING(PdvPlu.PdvPlu_Vec, 19, 1) AS aStaCms, PdvCdx.PdvCdx_StaCort AS aStaCort, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, PdvCdx.PdvCdx_TabIva AS aTabIva, PdvCdx.PdvCdx_SubCalc AS aSubCalc, PdvCdx.PdvCdx_IvaCalc AS aIvaCalc, PdvCdx.PdvCdx_DscCalc AS aDscCalc FROM  PdvCdx INNER JOIN PdvEmp ON PdvCdx.PdvCdx_Abr = PdvEmp.PdvEmp_Cve INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve INNER JOIN PdvMca ON PdvCdx.PdvCdx_Mca = PdvMca.PdvMca_Cve INNER JOIN PdvCta ON PdvCdx.PdvCdx_Ptr = PdvCta.PdvCta_Con INNER JOIN PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve"
                ' vwCdxCer2 reads PdvCdx itself rather than the PdvCdxCer copy, and all of its
                ' joins are INNER, so a detail line appears only when its employee, PLU, mark,
                ' account and sale type all match.
                Actualiza_BDPdv()

                '3. Vista de pagos para el corte
                strVersion = "CREATE VIEW vwPagCer2 AS SELECT PdvPagCer.PdvPag_Con AS aCon, PdvPagCer.PdvPag_Ptr AS aPtr, PdvPagCer.PdvPag_Hor AS aHor, PdvPagCer.PdvPag_Fec AS aFec, PdvPagCer.PdvPag_Pos AS aPos, PdvPagCer.PdvPag_Cta AS aCta, PdvPagCer.PdvPag_Not AS aNot, PdvPagCer.PdvPag_StaEnv AS aStaEnv, PdvPagCer.PdvPag_Abr AS aAbr, PdvPagCer.PdvPag_Ord AS aOrd, PdvPagCer.PdvPag_Loc AS aLoc, PdvPagCer.PdvPag_Plu AS aPlu, PdvPagCer.PdvPag_NomL AS aNomL, PdvPagCer.PdvPag_NomC AS aNomC, PdvPagCer.PdvPag_Imp AS aImp, PdvPagCer.PdvPag_Pro AS aPro, PdvPagCer.PdvPag_Tca AS aTca, PdvPagCer.PdvPag_Nota AS aNota, PdvPagCer.PdvPag_Ext AS aExt FROM  PdvPagCer"
                ' vwPagCer2 reads the PdvPagCer copy alone with no joins, one row per payment row
                ' in that copy.
                Actualiza_BDPdv()

                'Crear campos para calcular la propina en el corte de cierre en la tabla parametricas (Jul 2022)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_PropDes char(40) "
                ' Adds a 40-character description and a two-decimal percentage for the tip, both
                ' NULL on existing parameter rows.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_PropPorc decimal(18, 2) "
                Actualiza_BDPdv()

                cnnBDPdv.ConnectionString = _connectionString
                cnnBDPdv.Open()
                ' Both button helpers run on the reopened connection after PdvBas has been created
                ' and filled by Alta_TablerosBase earlier in this block.
                Modificar_TablerosBase()
                Alta_TablerosBase2()
                cmdDatos.Dispose()
                cnnBDPdv.Close()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 11, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 12, 1) <> "1" Then
                'Actualizamos la tabla de parametricas para los servidores externos (Ago 2022, jun y sep 2023)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_SvrNom char(80) "
                ' Each server field is 80 characters wide and is added in its own statement.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_SvrAvt char(80) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_SvrAnv char(80) "
                Actualiza_BDPdv()
                ' Adds an integer day count for backups; existing parameter rows get NULL.
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_DiaBak int "
                Actualiza_BDPdv()
                'Actualizamos el vector de actualizadores
                Mid(strVector, 12, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 13, 1) <> "1" Then
                'Crear Vista de cuentas para el corte
                strVersion = "CREATE VIEW vwCtaCer AS SELECT PdvCta_FolTxt AS aFolTxt, PdvCta_Cta AS aCta, PdvCta_Hor AS aHor, PdvCta_Abr AS aAbr, PdvCta_Caj AS aCaj, PdvCta_NumPro AS aGte, PdvCta_Sub AS aSub, PdvCta_Iva AS aIva, PdvCta_Sub + PdvCta_Iva AS aVtaTot, PdvCta_Loc AS aLoc, PdvCta_Pos AS aPos, PdvCta_Per AS aPer, PdvCta_Hrc AS aHrc FROM  PdvCtaCer"
                ' vwCtaCer reads only PdvCtaCer, with no joins, and exposes PdvCta_NumPro under
                ' the alias aGte; aVtaTot is subtotal plus tax, so 100 and 16 give 116.
                Actualiza_BDPdv()
                'Actualizamos el vector de actualizadores
                Mid(strVector, 13, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 14, 1) <> "1" Then
                'Crear tabla de AutPaq
                strVersion = "CREATE TABLE PdvApm (PdvApm_Con int NOT NULL, PdvApm_Fol int, PdvApm_Cta char(6), PdvApm_Pos char(2), PdvApm_Loc char(2), PdvApm_Fec datetime, PdvApm_Hor char(5), PdvApm_Abr char(4), PdvApm_Caj char(4), PdvApm_Gte char(4), PdvApm_Plu1 char(5), PdvApm_No1 char(30), PdvApm_Plu2 char(4), PdvApm_No2 char(4), PdvApm_Imp decimal (18, 2), PdvApm_FolTxt char(8), PdvApm_Per int, PRIMARY KEY (PdvApm_Con))"
                ' PdvApm_Con is a plain int primary key, so each insert supplies its own unique
                ' number.
                Actualiza_BDPdv()
                'Crear vista AutPaq
                strVersion = "CREATE VIEW vwApm AS SELECT PdvApm_Con, PdvApm_Fol, PdvApm_Cta, PdvApm_Pos, PdvApm_Loc, PdvApm_Fec, PdvApm_Hor, PdvApm_Abr, PdvApm_Caj, PdvApm_Gte, PdvApm_Plu1, PdvApm_No1, PdvApm_Plu2, PdvApm_No2, PdvApm_Imp, PdvApm_FolTxt, PdvApm_Per FROM PdvApm"
                ' Unlike the other views, vwApm keeps the table's own column names instead of
                ' a-prefixed aliases.
                Actualiza_BDPdv()

                cnnBDPdv.ConnectionString = _connectionString
                cnnBDPdv.Open()
                ' Tab, button, text and image fields are set just before Modificar_TabBas runs on
                ' the open connection, targeting tab 1, button 8.
                intTab = 1
                intBtn = 8
                strTxt = "Más Opciones"
                ' The image path starts from the first two characters of the current directory,
                ' its drive; with a current directory of E:\Apps\Pos the path begins E: and
                ' continues with the fixed folder path ending in MasOpciones.png.
                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\MasOpciones.png"
                Modificar_TabBas()
                cmdDatos.Dispose()
                cnnBDPdv.Close()

                'Agregar campos para el credito en la tabla de clientes, su vista y su consulta (mar 2023)
                strVersion = "ALTER TABLE PdvCli ADD PdvCli_MaxCreDia decimal(18, 2) "
                ' Three credit limit columns with two decimals are added before vwCli is rebuilt
                ' to expose them.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCli ADD PdvCli_MaxCreMes decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCli ADD PdvCli_MaxCreAno decimal(18, 2) "
                Actualiza_BDPdv()

                'Actualizar la vista de clientes
                strVersion = "DROP VIEW vwCli"
                Actualiza_BDPdv()
                ' The rebuilt client view repeats the earlier columns and adds the day, month and
                ' year credit limits at the end.
                strVersion = "CREATE VIEW vwCli AS SELECT PdvCli_Cve AS aCve, PdvCli_Nom AS aNom, PdvCli_Dom AS aDom, PdvCli_Col AS aCol, PdvCli_Ciu AS aCiu, PdvCli_Cp AS aCp, PdvCli_Email AS aEma, PdvCli_Tel AS aTel, PdvCli_Cel AS aCel, PdvCli_Vec AS aVec, PdvCli_FecAlt AS aFecAlt, PdvCli_Lin1 AS aLin1, PdvCli_Lin2 AS aLin2, PdvCli_Lin3 AS aLin3, PdvCli_Lin4 AS aLin4, PdvCli_StaCre AS aStaCre, PdvCli_MaxCreDia as aMaxCreDia, PdvCli_MaxCreMes AS aMaxCreMes, PdvCli_MaxCreAno AS aMaxCreAno FROM PdvCli"
                Actualiza_BDPdv()

                'Crear la tabla con los turnos (mar 2023)
                strVersion = "CREATE TABLE PdvTur (PdvTur_Num char(4), PdvTur_Dia int, PdvTur_Hr1 char(5), PdvTur_Hr2 char(5), PdvTur_Fec datetime)"
                ' PdvTur has no key, so an employee may have several rows; the rows carry no
                ' constraint per day.
                Actualiza_BDPdv()
                'Crear la vista de la tabla de turnos
                strVersion = "CREATE VIEW vwTur AS SELECT PdvTur.PdvTur_Num AS aNum, PdvEmp.PdvEmp_NomL AS aNomL, PdvTur.PdvTur_Dia AS aDia, PdvTur.PdvTur_Hr1 AS aHr1, PdvTur.PdvTur_Hr2 AS aHr2, PdvTur.PdvTur_Fec AS aFec FROM   PdvTur INNER JOIN PdvEmp ON PdvTur.PdvTur_Num = PdvEmp.PdvEmp_Cve"
                ' The INNER JOIN to PdvEmp keeps only shifts whose employee number exists and adds
                ' the employee's long name.
                Actualiza_BDPdv()

                'Actualizamos la tabla parametros y la de posiciones (May 2023, jun y sep 2023, Mar 2024)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_SvrCxc char(80) "
                ' Adds one more 80-character server field to the parameters.
                Actualiza_BDPdv()
                ' Position records gain a two-decimal account limit and two four-character cashier
                ' keys, added before vwPos is rebuilt.
                strVersion = "ALTER TABLE PdvPos ADD PdvPos_limCta decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPos ADD PdvPos_Caj1 char(4) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPos ADD PdvPos_Caj2 char(4) "
                Actualiza_BDPdv()

                'Actualizamos la vista de posiciones
                strVersion = "DROP VIEW vwPos"
                Actualiza_BDPdv()
                ' vwPos keeps every position through LEFT JOINs to location and tab, then appends
                ' aLimCta, aCaj1 and aCaj2.
                strVersion = "CREATE VIEW vwPos AS SELECT PdvPos.PdvPos_Cve AS aCve, PdvPos.PdvPos_Des AS aDes, PdvPos.PdvPos_Sta AS aSta, PdvPos.PdvPos_TabIni AS aTabIni, PdvTbt.PdvTbt_Des AS aDesTab, PdvPos.PdvPos_Vec AS aVec, PdvPos.PdvPos_Loc AS aLoc, PdvLoc.PdvLoc_Des AS aDesLoc, PdvPos.PdvPos_NomCom AS aNomCom, PdvPos.PdvPos_TabPag AS aTabPag, PdvPos.PdvPos_Url AS aUrl, PdvPos.PdvPos_ForNot AS aForNot, PdvPos.PdvPos_PanPre AS aPanPre, PdvPos.PdvPos_Bascula AS aBascula, PdvPos.PdvPos_EstPre AS aEstPre, PdvPos.PdvPos_Ip AS aIp, PdvPos.PdvPos_Sec AS aSec, PdvPos.PdvPos_ModeloBascula AS aModBas, PdvPos.PdvPos_limCta AS aLimCta, PdvPos.PdvPos_Caj1 AS aCaj1, PdvPos.PdvPos_Caj2 AS aCaj2 FROM PdvPos LEFT OUTER JOIN PdvLoc ON PdvPos.PdvPos_Loc = PdvLoc.PdvLoc_Cve LEFT OUTER JOIN PdvTbt ON PdvPos.PdvPos_TabIni = PdvTbt.PdvTbt_Cve"
                Actualiza_BDPdv()

                'Crear columna para registro del tamaño de la letra del boton base
                strVersion = "ALTER TABLE PdvBas ADD PdvBas_Let int "
                ' The button font column must exist before vwBas is rebuilt and before the UPDATE
                ' below fills it.
                Actualiza_BDPdv()
                'Actualizar la vista de los botones base
                strVersion = "DROP VIEW vwBas"
                Actualiza_BDPdv()
                ' vwBas repeats its earlier columns in the same order and appends aLet.
                strVersion = "CREATE VIEW vwBas AS SELECT TOP (100) PERCENT PdvBas_Tab AS aTab, PdvBas_Btn AS aBtn, PdvBas_Txt AS aTxt, PdvBas_Img AS aImg, PdvBas_ExhTxt AS aExhTxt, PdvBas_Let AS aLet FROM PdvBas ORDER BY aTab, aBtn"
                Actualiza_BDPdv()
                ' With no WHERE clause this sets the font value to 1 on every base button present
                ' now; rows added later are not touched by it.
                strVersion = "UPDATE PdvBas SET PdvBas_Let = " & PreparaStr(1)
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 14, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 15, 1) <> "1" Then
                'Nuevos campos para el control de versiones (Sep 2023)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_UltVer char(11) "
                ' Version text and date fields are added to the parameters and start as NULL.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_UltFec datetime "
                Actualiza_BDPdv()

                'Ahora hay que ampliar la vista de la tabla de turnos (Sept 2023)
                strVersion = "ALTER TABLE PdvTur ADD PdvTur_Seg int "
                ' PdvTur_Seg has to exist before vwTur is rebuilt below with aSeg.
                Actualiza_BDPdv()

                strVersion = "DROP VIEW vwTur"
                Actualiza_BDPdv()
                ' vwTur keeps the INNER JOIN to PdvEmp and appends aSeg.
                strVersion = "CREATE VIEW vwTur AS SELECT PdvTur.PdvTur_Num AS aNum, PdvEmp.PdvEmp_NomL AS aNomL, PdvTur.PdvTur_Dia AS aDia, PdvTur.PdvTur_Hr1 AS aHr1, PdvTur.PdvTur_Hr2 AS aHr2, PdvTur.PdvTur_Fec AS aFec, PdvTur.PdvTur_Seg AS aSeg FROM   PdvTur INNER JOIN PdvEmp ON PdvTur.PdvTur_Num = PdvEmp.PdvEmp_Cve"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 15, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 16, 1) <> "1" Then
                'Actualizamos la tabla parametricas con las claves de las tarjetas (Mayo 2024, Jul 2024)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_CveCar char(3) "
                ' Adds two three-character keys for charge and payment to the parameters.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_CveAbo char(3) "
                Actualiza_BDPdv()
                'Crear tabla de tarjetas
                strVersion = "CREATE TABLE PdvTar (PdvTar_Cve char(20) NOT NULL, PdvTar_Nom char(80), PdvTar_Ema char(80), PdvTar_Fea datetime, PdvTar_Feu datetime, PdvTar_Num int, PdvTar_Vec char(100), PRIMARY KEY (PdvTar_Cve))"
                ' PdvTar is keyed by a 20-character code, so each card code can appear only once.
                Actualiza_BDPdv()
                strVersion = "CREATE VIEW vwTar AS SELECT PdvTar_Cve AS aCve, PdvTar_Nom AS aNom, PdvTar_Ema AS aEma, PdvTar_Fea AS aFea, PdvTar_Feu AS aFeu, PdvTar_Num AS aNum, PdvTar_Vec AS aVec FROM PdvTar"
                Actualiza_BDPdv()

                'Actualizamos la vista de productos (Sep 2024) para que envie la imagen
                strVersion = "ALTER TABLE PdvPlu ADD PdvPlu_Img char(80) "
                ' The PLU image column is added before vwPlu is rebuilt with aImg.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwPlu"
                Actualiza_BDPdv()
                ' vwPlu repeats the prior column list and appends aImg, keeping the LEFT JOIN,
                ' aLen and ordering by key.
                strVersion = "CREATE VIEW vwPlu AS SELECT TOP (100) PERCENT PdvPlu.PdvPlu_Cve AS aCve, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvPlu.PdvPlu_Tab AS aTab, PdvTbt.PdvTbt_Des AS aTabDes, PdvPlu.PdvPlu_Mod AS aMod, PdvPlu.PdvPlu_Pre1 AS aPre1, PdvPlu.PdvPlu_Pre2 AS aPre2, PdvPlu.PdvPlu_Pre3 AS aPre3, PdvPlu.PdvPlu_Pre4 AS aPre4, PdvPlu.PdvPlu_Pre5 AS aPre5, PdvPlu.PdvPlu_Pre6 AS aPre6, PdvPlu.PdvPlu_Pre7 AS aPre7, PdvPlu.PdvPlu_Pre8 AS aPre8, PdvPlu.PdvPlu_Pre9 AS aPre9, LEN(PdvPlu.PdvPlu_Cve) AS aLen, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_Inv AS aInv, PdvPlu.PdvPlu_TabIva AS aTabIva, PdvPlu.PdvPlu_Prk1 AS aPrk1, PdvPlu.PdvPlu_Prk2 AS aPrk2, PdvPlu.PdvPlu_Prk3 AS aPrk3, PdvPlu.PdvPlu_Prk4 AS aPrk4, PdvPlu.PdvPlu_Prk5 AS aPrk5, PdvPlu.PdvPlu_Prk6 AS aPrk6, PdvPlu.PdvPlu_Prk7 AS aPrk7, PdvPlu.PdvPlu_Prk8 AS aPrk8, PdvPlu.PdvPlu_Prk9 AS aPrk9, PdvPlu.PdvPlu_Img AS aImg FROM   PdvPlu LEFT OUTER JOIN PdvTbt ON PdvPlu.PdvPlu_Tab = PdvTbt.PdvTbt_Cve ORDER BY aCve"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 16, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 17, 1) <> "1" Then
                'Actualizamos la tabla de tabs por cuentas para la integración del crm (Julio 2024)
                strVersion = "ALTER TABLE PdvCtaTab ADD PdvCtaTab_Cli char(12) "
                ' The client key is added to tab accounts before vwCtaTab is rebuilt with aCli.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwCtaTab"
                Actualiza_BDPdv()
                ' vwCtaTab keeps both INNER JOINs and appends aCli.
                strVersion = "CREATE VIEW vwCtaTab AS SELECT PdvCtaTab.PdvCtaTab_Cve AS aCve, PdvCtaTab.PdvCtaTab_Cta AS aCta, PdvCtaTab.PdvCtaTab_Emp AS aEmp, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvCtaTab.PdvCtaTab_Per AS aPer, PdvCtaTab.PdvCtaTab_Not AS aNot, PdvCtaTab.PdvCtaTab_Pos AS aPos, PdvCtaTab.PdvCtaTab_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCtaTab.PdvCtaTab_Sta AS aSta, PdvCtaTab.PdvCtaTab_Cli AS aCli FROM PdvCtaTab INNER JOIN PdvEmp ON PdvCtaTab.PdvCtaTab_Emp = PdvEmp.PdvEmp_Cve INNER JOIN PdvTpo ON PdvCtaTab.PdvCtaTab_Tip = PdvTpo.PdvTpo_Cve"
                Actualiza_BDPdv()

                'Actualizamos la tabla de cuentas para la integración web (Sep 2024, Ene 2025, Mar 2025)
                strVersion = "ALTER TABLE PdvCta ADD PdvCta_StaWeb int "
                ' The web status column is added before vwCta is rebuilt with aStaWeb.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwCta"
                Actualiza_BDPdv()
                ' This vwCta restates every earlier column, keeps the INNER JOIN to PdvTpo, and
                ' appends aStaWeb.
                strVersion = "CREATE VIEW vwCta AS SELECT PdvCta.PdvCta_Con AS aCon, PdvCta.PdvCta_Hor AS aHor, PdvCta.PdvCta_Fec AS aFec, PdvCta.PdvCta_Pos AS aPos, PdvCta.PdvCta_Cta AS aCta, PdvCta.PdvCta_Per AS aPer, PdvCta.PdvCta_Not AS aNot, PdvCta.PdvCta_Abr AS aAbr, PdvCta.PdvCta_Cla AS aCla, PdvCta.PdvCta_Cli AS aCli, PdvCta.PdvCta_Sub AS aSub, PdvCta.PdvCta_Iva AS aIva, PdvCta.PdvCta_Cre AS aCre, PdvCta.PdvCta_Cam AS aCam, PdvCta.PdvCta_Caj AS aCaj, PdvCta.PdvCta_Fol AS aFol, PdvCta.PdvCta_Loc AS aLoc, PdvCta.PdvCta_Hrc AS aHrc, PdvCta.PdvCta_Sta AS aStaCta, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvCta.PdvCta_Env AS aEnv, PdvCta.PdvCta_NomCta AS aNomCta, '-' AS aMinEsp, PdvCta.PdvCta_NumImp AS aNumImp, PdvCta.PdvCta_TipVxt AS aTipVxt, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCta.PdvCta_Dia AS aDia, PdvCta.PdvCta_Pro AS aPro, PdvCta.PdvCta_91 AS a91, PdvCta.PdvCta_92 AS a92, PdvCta.PdvCta_93 AS a93, PdvCta.PdvCta_94 AS a94, PdvCta.PdvCta_95 AS a95, PdvCta.PdvCta_96 AS a96, PdvCta.PdvCta_97 AS a97, PdvCta.PdvCta_98 AS a98, PdvCta.PdvCta_99 AS a99, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva AS aVtaTot, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aVtaNet, PdvCta.PdvCta_91 + PdvCta.PdvCta_Cam AS aEfeNet, PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCta.PdvCta_Hom AS aHom, PdvCta.PdvCta_Per - PdvCta.PdvCta_Hom AS aMuj, PdvCta.PdvCta_Fwd AS aFwd, PdvCta.PdvCta_Nota AS aNota, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, PdvCta.PdvCta_NumPro AS aNumPro, PdvCta.PdvCta_SubCalc AS aSubCalc, PdvCta.PdvCta_IvaCalc AS aIvaCalc, PdvCta.PdvCta_StaWeb AS aStaWeb FROM PdvCta INNER JOIN PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve LEFT OUTER JOIN PdvEmp ON PdvCta.PdvCta_Abr = PdvEmp.PdvEmp_Cve "
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 17, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 18, 1) <> "1" Then
                'Actualiza la tabla parametricas con el minimo de impresiones por cuenta (Ago 2024)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_MinImp int "
                ' Adds an integer minimum number of prints per account to the parameters.
                Actualiza_BDPdv()
                'Actualiza la tabla de cuentas para manejar la fecha de ultima impresión de la cuenta(Ago 2024)
                strVersion = "ALTER TABLE PdvCta ADD PdvCta_FecImp datetime "
                ' The last print date is added to accounts before vwCta is rebuilt with aFecImp.
                Actualiza_BDPdv()
                'Modificamos la vista de cuentas
                strVersion = "DROP VIEW vwCta"
                Actualiza_BDPdv()
                ' vwCta appends aFecImp after aStaWeb; all computed columns stay as before.
                strVersion = "CREATE VIEW vwCta AS SELECT PdvCta.PdvCta_Con AS aCon, PdvCta.PdvCta_Hor AS aHor, PdvCta.PdvCta_Fec AS aFec, PdvCta.PdvCta_Pos AS aPos, PdvCta.PdvCta_Cta AS aCta, PdvCta.PdvCta_Per AS aPer, PdvCta.PdvCta_Not AS aNot, PdvCta.PdvCta_Abr AS aAbr, PdvCta.PdvCta_Cla AS aCla, PdvCta.PdvCta_Cli AS aCli, PdvCta.PdvCta_Sub AS aSub, PdvCta.PdvCta_Iva AS aIva, PdvCta.PdvCta_Cre AS aCre, PdvCta.PdvCta_Cam AS aCam, PdvCta.PdvCta_Caj AS aCaj, PdvCta.PdvCta_Fol AS aFol, PdvCta.PdvCta_Loc AS aLoc, PdvCta.PdvCta_Hrc AS aHrc, PdvCta.PdvCta_Sta AS aStaCta, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvCta.PdvCta_Env AS aEnv, PdvCta.PdvCta_NomCta AS aNomCta, '-' AS aMinEsp, PdvCta.PdvCta_NumImp AS aNumImp, PdvCta.PdvCta_TipVxt AS aTipVxt, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCta.PdvCta_Dia AS aDia, PdvCta.PdvCta_Pro AS aPro, PdvCta.PdvCta_91 AS a91, PdvCta.PdvCta_92 AS a92, PdvCta.PdvCta_93 AS a93, PdvCta.PdvCta_94 AS a94, PdvCta.PdvCta_95 AS a95, PdvCta.PdvCta_96 AS a96, PdvCta.PdvCta_97 AS a97, PdvCta.PdvCta_98 AS a98, PdvCta.PdvCta_99 AS a99, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva AS aVtaTot, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aVtaNet, PdvCta.PdvCta_91 + PdvCta.PdvCta_Cam AS aEfeNet, PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCta.PdvCta_Hom AS aHom, PdvCta.PdvCta_Per - PdvCta.PdvCta_Hom AS aMuj, PdvCta.PdvCta_Fwd AS aFwd, PdvCta.PdvCta_Nota AS aNota, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, PdvCta.PdvCta_NumPro AS aNumPro, PdvCta.PdvCta_SubCalc AS aSubCalc, PdvCta.PdvCta_IvaCalc AS aIvaCalc, PdvCta.PdvCta_StaWeb AS aStaWeb, PdvCta.PdvCta_FecImp AS aFecImp FROM PdvCta INNER JOIN PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve LEFT OUTER JOIN PdvEmp ON PdvCta.PdvCta_Abr = PdvEmp.PdvEmp_Cve "
                Actualiza_BDPdv()
                'Crearemos una nueva tabla de impresiones programadas
                strVersion = "CREATE TABLE PdvPrgImp (PdvPrgImp_Dia char(1), PdvPrgImp_Hor char(5), PdvPrgImp_Imp1 char(3), PdvPrgImp_Imp2 char(3))"
                ' PdvPrgImp has no key; it stores day, time and two printer keys per row.
                Actualiza_BDPdv()
                strVersion = "CREATE VIEW vwPrgImp AS SELECT PdvPrgImp.PdvPrgImp_Dia AS aDia, PdvPrgImp.PdvPrgImp_Hor AS aHor, PdvPrgImp.PdvPrgImp_Imp1 AS aImp1, PdvPrgImp.PdvPrgImp_Imp2 AS aImp2 FROM PdvPrgImp "
                Actualiza_BDPdv()

                'Actualizamos la vista de detalle de pagos
                strVersion = "DROP VIEW vwPag"
                Actualiza_BDPdv()
                ' vwPag now joins each payment to its account through an INNER JOIN, so a payment
                ' whose pointer matches no account is left out; it adds the account's folio text
                ' and cashier.
                strVersion = "CREATE VIEW vwPag AS SELECT PdvPag.PdvPag_Con AS aCon, PdvPag.PdvPag_Ptr AS aPtr, PdvPag.PdvPag_Hor AS aHor, PdvPag.PdvPag_Fec AS aFec, PdvPag.PdvPag_Pos AS aPos, PdvPag.PdvPag_Cta AS aCta, PdvPag.PdvPag_Not AS aNot, PdvPag.PdvPag_StaEnv AS aStaEnv, PdvPag.PdvPag_Abr AS aAbr, PdvPag.PdvPag_Ord AS aOrd, PdvPag.PdvPag_Loc AS aLoc, PdvPag.PdvPag_Plu AS aPlu, PdvPag.PdvPag_NomL AS aNomL, PdvPag.PdvPag_NomC AS aNomC, PdvPag.PdvPag_Imp AS aImp, PdvPag.PdvPag_Pro AS aPro, PdvPag.PdvPag_Tca AS aTca, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvPag.PdvPag_Nota AS aNota, PdvPag.PdvPag_Ext AS aExt, PdvCta.PdvCta_Caj AS aCaj FROM PdvPag INNER JOIN PdvCta ON PdvPag.PdvPag_Ptr = PdvCta.PdvCta_Con"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 18, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 19, 1) <> "1" Then
                'Recreamos las vistas de impresiones programadas y de detalle de pagos
                strVersion = "DROP VIEW vwPrgImp"
                ' Both views are dropped and recreated with definitions matching the ones created
                ' at position 18.
                Actualiza_BDPdv()
                strVersion = "CREATE VIEW vwPrgImp AS SELECT PdvPrgImp.PdvPrgImp_Dia AS aDia, PdvPrgImp.PdvPrgImp_Hor AS aHor, PdvPrgImp.PdvPrgImp_Imp1 AS aImp1, PdvPrgImp.PdvPrgImp_Imp2 AS aImp2 FROM PdvPrgImp "
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwPag"
                Actualiza_BDPdv()
                strVersion = "CREATE VIEW vwPag AS SELECT PdvPag.PdvPag_Con AS aCon, PdvPag.PdvPag_Ptr AS aPtr, PdvPag.PdvPag_Hor AS aHor, PdvPag.PdvPag_Fec AS aFec, PdvPag.PdvPag_Pos AS aPos, PdvPag.PdvPag_Cta AS aCta, PdvPag.PdvPag_Not AS aNot, PdvPag.PdvPag_StaEnv AS aStaEnv, PdvPag.PdvPag_Abr AS aAbr, PdvPag.PdvPag_Ord AS aOrd, PdvPag.PdvPag_Loc AS aLoc, PdvPag.PdvPag_Plu AS aPlu, PdvPag.PdvPag_NomL AS aNomL, PdvPag.PdvPag_NomC AS aNomC, PdvPag.PdvPag_Imp AS aImp, PdvPag.PdvPag_Pro AS aPro, PdvPag.PdvPag_Tca AS aTca, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvPag.PdvPag_Nota AS aNota, PdvPag.PdvPag_Ext AS aExt, PdvCta.PdvCta_Caj AS aCaj FROM PdvPag INNER JOIN PdvCta ON PdvPag.PdvPag_Ptr = PdvCta.PdvCta_Con"
                Actualiza_BDPdv()

                'Hay que actualizar la vista de la consulta de propinas o atención
                strVersion = "DROP VIEW vwProp"
                Actualiza_BDPdv()
                ' vwProp reads payments joined to their accounts and computes aNet as subtotal
                ' plus tax minus column 94, so 100, 16 and 10 give 106.
                strVersion = "CREATE VIEW vwProp AS SELECT     PdvPag.PdvPag_Plu AS aPlu, PdvPag.PdvPag_NomL AS aDes, PdvPag.PdvPag_Cta AS aCta, PdvCta.PdvCta_FolTxt AS aFol, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aNet, PdvPag.PdvPag_Pro AS aPro, PdvPag.PdvPag_Abr AS aAbr, PdvCta.PdvCta_Caj AS aCaj FROM  PdvPag INNER JOIN PdvCta ON PdvPag.PdvPag_Ptr = PdvCta.PdvCta_Con"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 19, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 20, 1) <> "1" Then
                'Reajustamos la descripcion del rango de horas (Oct 2024)
                strVersion = "UPDATE PdvHor SET PdvHor_Des = " & PreparaStr("19-20") & " WHERE PdvHor_Cve = " & PreparaStr(19)
                ' Only the row whose key is 19 has its description changed; other hour ranges are
                ' untouched.
                Actualiza_BDPdv()
                'Actualizamos el vector de actualizadores
                Mid(strVector, 20, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 21, 1) <> "1" Then
                ' Actualizar consulta de PdvCtaTab para manejar la venta y poder anular las ventas desde tabs (Nov 2024)
                ' Actualizar tabla de cuentas de tab para agregar campo de venta
                strVersion = "DROP TABLE PdvCtaTab"
                ' Dropping PdvCtaTab deletes every tab account row before the table is recreated
                ' with the new sale column.
                Actualiza_BDPdv()
                ' The recreated PdvCtaTab keeps the plain int key and the client column from
                ' position 17 and adds PdvCtaTab_Vta.
                strVersion = "CREATE TABLE PdvCtaTab (PdvCtaTab_Cve int NOT NULL, PdvCtaTab_Cta char(6), PdvCtaTab_Emp char(4), PdvCtaTab_Per int, PdvCtaTab_Not int, PdvCtaTab_Pos char(2), PdvCtaTab_Tip int, PdvCtaTab_Sta char(1), PdvCtaTab_Cli char(12), PdvCtaTab_Vta int PRIMARY KEY (PdvCtaTab_Cve))"
                Actualiza_BDPdv()

                strVersion = "DROP VIEW vwCtaTab"
                Actualiza_BDPdv()
                ' vwCtaTab is rebuilt against the new table and appends aVta.
                strVersion = "CREATE VIEW vwCtaTab AS SELECT PdvCtaTab.PdvCtaTab_Cve AS aCve, PdvCtaTab.PdvCtaTab_Cta AS aCta, PdvCtaTab.PdvCtaTab_Emp AS aEmp, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvCtaTab.PdvCtaTab_Per AS aPer, PdvCtaTab.PdvCtaTab_Not AS aNot, PdvCtaTab.PdvCtaTab_Pos AS aPos, PdvCtaTab.PdvCtaTab_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCtaTab.PdvCtaTab_Sta AS aSta, PdvCtaTab.PdvCtaTab_Cli AS aCli, PdvCtaTab.PdvCtaTab_Vta AS aVta FROM  PdvCtaTab INNER JOIN PdvEmp ON PdvCtaTab.PdvCtaTab_Emp = PdvEmp.PdvEmp_Cve INNER JOIN PdvTpo ON PdvCtaTab.PdvCtaTab_Tip = PdvTpo.PdvTpo_Cve"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 21, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 22, 1) <> "1" Then
                ' Actualizar consulta de PdvCdxTab para manejar la venta y poder anular las ventas desde tabs (Nov 2024)
                strVersion = "ALTER TABLE PdvCdxTab ADD PdvCdxTab_Vod char(1) "
                ' A one-character void mark is added to tab detail lines before vwCdxTab is
                ' rebuilt with aVod.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwCdxTab"
                Actualiza_BDPdv()
                ' vwCdxTab keeps the long name from PdvCdxTab and the INNER JOIN to PdvPlu, and
                ' appends aVod.
                strVersion = "CREATE VIEW vwCdxTab AS SELECT PdvCdxTab.PdvCdxTab_Cve AS aCve, PdvCdxTab.PdvCdxTab_Plu AS aPlu, PdvCdxTab.PdvCdxTab_Can AS aCan, PdvCdxTab.PdvCdxTab_NomL AS aNomL, PdvPlu.PdvPlu_Mod AS aMod, PdvCdxTab.PdvCdxTab_Vod AS aVod FROM PdvCdxTab INNER JOIN PdvPlu ON PdvCdxTab.PdvCdxTab_Plu = PdvPlu.PdvPlu_Cve"
                Actualiza_BDPdv()
                'Actualizamos el vector de actualizadores
                Mid(strVector, 22, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 23, 1) <> "1" Then
                ' Actualizar tabla del detalle de tabs para guardar las solicitudes (Nov 2024)
                strVersion = "ALTER TABLE PdvCdxTab ADD PdvCdxTab_Not int "
                ' The integer note column is added before vwCdxTab is rebuilt with aNot.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwCdxTab"
                Actualiza_BDPdv()
                strVersion = "CREATE VIEW vwCdxTab AS SELECT PdvCdxTab.PdvCdxTab_Cve AS aCve, PdvCdxTab.PdvCdxTab_Plu AS aPlu, PdvCdxTab.PdvCdxTab_Can AS aCan, PdvCdxTab.PdvCdxTab_NomL AS aNomL, PdvPlu.PdvPlu_Mod AS aMod, PdvCdxTab.PdvCdxTab_Vod AS aVod, PdvCdxTab.PdvCdxTab_Not AS aNot FROM PdvCdxTab INNER JOIN PdvPlu ON PdvCdxTab.PdvCdxTab_Plu = PdvPlu.PdvPlu_Cve"
                Actualiza_BDPdv()

                ' Actualizamos la tabla de posiciones para marcar a cuales se le configura el tab 3 para detalles (Dic 2024)
                strVersion = "ALTER TABLE PdvPos ADD PdvPos_Tpo int "
                ' The integer sale-type column is added to positions before vwPos is rebuilt with
                ' aTpo.
                Actualiza_BDPdv()
                'Actualizamos la vista de posiciones
                strVersion = "DROP VIEW vwPos"
                Actualiza_BDPdv()
                ' vwPos keeps its LEFT JOINs and the columns added at position 14, and appends
                ' aTpo.
                strVersion = "CREATE VIEW vwPos AS SELECT PdvPos.PdvPos_Cve AS aCve, PdvPos.PdvPos_Des AS aDes, PdvPos.PdvPos_Sta AS aSta, PdvPos.PdvPos_TabIni AS aTabIni, PdvTbt.PdvTbt_Des AS aDesTab, PdvPos.PdvPos_Vec AS aVec, PdvPos.PdvPos_Loc AS aLoc, PdvLoc.PdvLoc_Des AS aDesLoc, PdvPos.PdvPos_NomCom AS aNomCom, PdvPos.PdvPos_TabPag AS aTabPag, PdvPos.PdvPos_Url AS aUrl, PdvPos.PdvPos_ForNot AS aForNot, PdvPos.PdvPos_PanPre AS aPanPre, PdvPos.PdvPos_Bascula AS aBascula, PdvPos.PdvPos_EstPre AS aEstPre, PdvPos.PdvPos_Ip AS aIp, PdvPos.PdvPos_Sec AS aSec, PdvPos.PdvPos_ModeloBascula AS aModBas, PdvPos.PdvPos_limCta AS aLimCta, PdvPos.PdvPos_Caj1 AS aCaj1, PdvPos.PdvPos_Caj2 AS aCaj2, PdvPos.PdvPos_Tpo AS aTpo FROM PdvPos LEFT OUTER JOIN PdvLoc ON PdvPos.PdvPos_Loc = PdvLoc.PdvLoc_Cve LEFT OUTER JOIN PdvTbt ON PdvPos.PdvPos_TabIni = PdvTbt.PdvTbt_Cve"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 23, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 24, 1) <> "1" Then
                ' Actualizamos la tabla de impresoras para que manejen la marca de la comanda (Ene 2025)
                strVersion = "ALTER TABLE PdvImp ADD PdvImp_VecCmd char(50) "
                ' The 50-character comanda vector is added before vwImp is rebuilt with aVecCmd.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwImp"
                Actualiza_BDPdv()
                strVersion = "CREATE VIEW vwImp AS SELECT PdvImp_Cve AS aCve, PdvImp_Des AS aDes, PdvImp_Url AS aUrl, PdvImp_Env AS aEnv, PdvImp_Vec AS aVec, PdvImp_TipImp AS aTipImp, PdvImp_Min AS aMin, PdvImp_Fmt AS aFmt, PdvImp_Alt AS aAlt, PdvImp_Rec AS aRec, PdvImp_VecCmd AS aVecCmd FROM PdvImp"
                Actualiza_BDPdv()
                'Actualizamos la tabla de botones base con el SKU (Jun 2025, Oct 2025)
                strVersion = "ALTER TABLE PdvTbc ADD PdvTbc_Sku char(20) "
                ' Adds a 20-character SKU to the base button table; vwTbc exposes it from position
                ' 45 on.
                Actualiza_BDPdv()
                'Actualizamos la tabla de almacen en PdvLoc (Agosto 2025)
                strVersion = "ALTER TABLE PdvLoc ADD PdvLoc_Alm char(3) "
                ' The warehouse key is added to locations before vwLoc is rebuilt with aAlm.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwLoc"
                Actualiza_BDPdv()
                ' vwLoc exposes only key, description and the new warehouse field.
                strVersion = "CREATE VIEW vwLoc AS SELECT PdvLoc_Cve AS aCve, PdvLoc_Des AS aDes, PdvLoc_Alm AS aAlm FROM PdvLoc"
                Actualiza_BDPdv()
                'Actualizamos el vector de actualizadores
                Mid(strVector, 24, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 25, 1) <> "1" Then
                ' Tabla de autorizaciones (Ene 2025)
                strVersion = "CREATE TABLE PdvAut (PdvAut_Ptr int, PdvAut_Hor char(5), PdvAut_Fec date, PdvAut_Pos char(2), PdvAut_Loc char(1), PdvAut_Cta char(6), PdvAut_Not int, PdvAut_Can decimal(18, 2), PdvAut_Uni decimal(18, 2), PdvAut_Ext decimal(18, 2), PdvAut_Plu char(5), PdvAut_Nol char(150), PdvAut_Noc char(4), PdvAut_Abr char(4), PdvAut_Ord char(4), PdvAut_Sku char(150), PdvAut_Tb1 char(1), PdvAut_Tb2 char(1))"
                ' PdvAut has no key and stores one authorization line per row, with a
                ' 150-character SKU field.
                Actualiza_BDPdv()
                ' vwAut reads PdvAut alone and renames every column with an a prefix.
                strVersion = "CREATE VIEW vwAut AS SELECT PdvAut_Ptr AS aPtr, PdvAut_Hor AS aHor, PdvAut_Fec AS aFec, PdvAut_Pos AS aPos, PdvAut_Loc AS aLoc, PdvAut_Cta AS aCta, PdvAut_Not AS aNot, PdvAut_Can AS aCan, PdvAut_Uni AS aUni, PdvAut_Ext AS aExt, PdvAut_Plu AS aPlu, PdvAut_Nol AS aNol, PdvAut_Noc AS aNoc, PdvAut_Abr AS aAbr, PdvAut_Ord AS aOrd, PdvAut_Sku AS aSku, PdvAut_Tb1 AS aTb1, PdvAut_Tb2 AS aTb2 FROM   PdvAut"
                Actualiza_BDPdv()
                'Corte de empleados
                strVersion = "CREATE TABLE PdvCor (PdvCor_Ptr int, PdvCor_Hor char(5), PdvCor_Fec date, PdvCor_Pos char(2), PdvCor_Loc char(1), PdvCor_Cta char(6), PdvCor_Not int, PdvCor_Can decimal(18, 2), PdvCor_Uni decimal(18, 2), PdvCor_Ext decimal(18, 2), PdvCor_Plu char(5), PdvCor_Nol char(150), PdvCor_Noc char(4), PdvCor_Abr char(4), PdvCor_Ord char(4), PdvCor_Sku char(20))"
                ' PdvCor has no key; position 29 later widens PdvCor_Noc and changes PdvCor_Fec to
                ' datetime.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwCor"
                Actualiza_BDPdv()
                ' The INNER JOIN matches PdvCor_Ord to the employee key, so only rows whose Ord
                ' value is a known employee appear, with that employee's names.
                strVersion = "CREATE VIEW vwCor AS SELECT PdvCor.PdvCor_Ptr AS aPtr, PdvCor.PdvCor_Hor AS aHor, PdvCor.PdvCor_Fec AS aFec, PdvCor.PdvCor_Pos AS aPos, PdvCor.PdvCor_Loc AS aLoc, PdvCor.PdvCor_Cta AS aCta, PdvCor.PdvCor_Not AS aNot, PdvCor.PdvCor_Can AS aCan, PdvCor.PdvCor_Uni AS aUni, PdvCor.PdvCor_Ext AS aExt, PdvCor.PdvCor_Plu AS aPlu, PdvCor.PdvCor_Nol AS aNol, PdvCor.PdvCor_Noc AS aNoc, PdvCor.PdvCor_Abr AS aAbr, PdvCor.PdvCor_Ord AS aOrd, PdvCor.PdvCor_Sku AS aSku, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC FROM   PdvCor INNER JOIN PdvEmp ON PdvCor.PdvCor_Ord = PdvEmp.PdvEmp_Cve "
                Actualiza_BDPdv()
                ' Ahora hay que registrar en la tabla PdvTfc el precio de las extras (Feb 2025)
                strVersion = "ALTER TABLE PdvTfc ADD PdvTfc_Ext decimal(18, 4) "
                ' The extras price column is added before vwTfc is rebuilt with aExt.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwTfc"
                Actualiza_BDPdv()
                ' vwTfc reads PdvTfc alone and appends aExt.
                strVersion = "CREATE VIEW vwTfc AS SELECT PdvTfc_Hrt AS aHrt, PdvTfc_Gte AS aGte, PdvTfc_Ct1 AS aCt1, PdvTfc_Me1 AS aMe1, PdvTfc_Ct2 AS aCt2, PdvTfc_Me2 AS aMe2, PdvTfc_Plu AS aPlu, PdvTfc_Pos AS aPos, PdvTfc_Loc AS aLoc, PdvTfc_Tip AS aTip, PdvTfc_Ext AS aExt FROM PdvTfc"
                Actualiza_BDPdv()
                ' Ahora hay que registrar en la tabla PdvTfp los precios de las extras (Feb 2025)
                strVersion = "ALTER TABLE PdvTfp ADD PdvTfp_Ext decimal(18, 4) "
                ' The extras price column is added to PdvTfp before vwTfp is rebuilt with aExt.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwTfp"
                Actualiza_BDPdv()
                ' vwTfp keeps only rows whose PLU exists in PdvPlu, adds its long and short names,
                ' and appends aExt.
                strVersion = "CREATE VIEW vwTfp AS SELECT PdvTfp.PdvTfp_Hrt AS aHrt, PdvTfp.PdvTfp_Gte AS aGte, PdvTfp.PdvTfp_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvTfp.PdvTfp_Ct1 AS aCt1, PdvTfp.PdvTfp_Me1 AS aMe1, PdvTfp.PdvTfp_Ct2 AS aCt2, PdvTfp.PdvTfp_Me2 AS aMe2, PdvTfp.PdvTfp_Pos AS aPos, PdvTfp.PdvTfp_Loc AS aLoc, PdvTfp.PdvTfp_Tip AS aTip, PdvTfp.PdvTfp_Can AS aCan, PdvTfp.PdvTfp_Ext AS aExt FROM    PdvTfp INNER JOIN PdvPlu ON PdvTfp.PdvTfp_Plu = PdvPlu.PdvPlu_Cve"
                Actualiza_BDPdv()
                ' Actualizamos la vista de PdvTfc
                strVersion = "DROP VIEW vwTfc"
                Actualiza_BDPdv()
                strVersion = "CREATE VIEW vwTfc AS SELECT PdvTfc_Hrt AS aHrt, PdvTfc_Gte AS aGte, PdvTfc_Ct1 AS aCt1, PdvTfc_Me1 AS aMe1, PdvTfc_Ct2 AS aCt2, PdvTfc_Me2 AS aMe2, PdvTfc_Plu AS aPlu, PdvTfc_Pos AS aPos, PdvTfc_Loc AS aLoc, PdvTfc_Tip AS aTip, PdvTfc_Ext AS aExt FROM PdvTfc"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 25, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 26, 1) <> "1" Then
                ' Actualizamos la vista de cuentas por tab para que muestre las cuentas sin tipo de venta (Mar 2025)
                strVersion = "DROP VIEW vwCtaTab"
                Actualiza_BDPdv()

                ' The sale-type join is now LEFT OUTER, so tab accounts with no matching PdvTpo
                ' row appear with a NULL aDesTip instead of being dropped; the employee join stays
                ' INNER.
                strVersion = "CREATE VIEW vwCtaTab AS SELECT PdvCtaTab.PdvCtaTab_Cve AS aCve, PdvCtaTab.PdvCtaTab_Cta AS aCta, PdvCtaTab.PdvCtaTab_Emp AS aEmp, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvCtaTab.PdvCtaTab_Per AS aPer, PdvCtaTab.PdvCtaTab_Not AS aNot, PdvCtaTab.PdvCtaTab_Pos AS aPos, PdvCtaTab.PdvCtaTab_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCtaTab.PdvCtaTab_Sta AS aSta, PdvCtaTab.PdvCtaTab_Cli AS aCli, PdvCtaTab.PdvCtaTab_Vta AS aVta FROM PdvCtaTab INNER JOIN PdvEmp ON PdvCtaTab.PdvCtaTab_Emp = PdvEmp.PdvEmp_Cve LEFT OUTER JOIN PdvTpo ON PdvCtaTab.PdvCtaTab_Tip = PdvTpo.PdvTpo_Cve"
                Actualiza_BDPdv()

                'Quitamos la restriccion en la vista de cuentas (Mar 2025)
                strVersion = "DROP VIEW vwCta"
                Actualiza_BDPdv()
                ' vwCta now LEFT JOINs PdvTpo too, so accounts whose type has no PdvTpo row are
                ' listed with a NULL aDesTip; all computed columns are unchanged.
                strVersion = "CREATE VIEW vwCta AS SELECT PdvCta.PdvCta_Con AS aCon, PdvCta.PdvCta_Hor AS aHor, PdvCta.PdvCta_Fec AS aFec, PdvCta.PdvCta_Pos AS aPos, PdvCta.PdvCta_Cta AS aCta, PdvCta.PdvCta_Per AS aPer, PdvCta.PdvCta_Not AS aNot, PdvCta.PdvCta_Abr AS aAbr, PdvCta.PdvCta_Cla AS aCla, PdvCta.PdvCta_Cli AS aCli, PdvCta.PdvCta_Sub AS aSub, PdvCta.PdvCta_Iva AS aIva, PdvCta.PdvCta_Cre AS aCre, PdvCta.PdvCta_Cam AS aCam, PdvCta.PdvCta_Caj AS aCaj, PdvCta.PdvCta_Fol AS aFol, PdvCta.PdvCta_Loc AS aLoc, PdvCta.PdvCta_Hrc AS aHrc, PdvCta.PdvCta_Sta AS aStaCta, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvCta.PdvCta_Env AS aEnv, PdvCta.PdvCta_NomCta AS aNomCta, '-' AS aMinEsp, PdvCta.PdvCta_NumImp AS aNumImp, PdvCta.PdvCta_TipVxt AS aTipVxt, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCta.PdvCta_Dia AS aDia, PdvCta.PdvCta_Pro AS aPro, PdvCta.PdvCta_91 AS a91, PdvCta.PdvCta_92 AS a92, PdvCta.PdvCta_93 AS a93, PdvCta.PdvCta_94 AS a94, PdvCta.PdvCta_95 AS a95, PdvCta.PdvCta_96 AS a96, PdvCta.PdvCta_97 AS a97, PdvCta.PdvCta_98 AS a98, PdvCta.PdvCta_99 AS a99, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva AS aVtaTot, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aVtaNet, PdvCta.PdvCta_91 + PdvCta.PdvCta_Cam AS aEfeNet, PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCta.PdvCta_Hom AS aHom, PdvCta.PdvCta_Per - PdvCta.PdvCta_Hom AS aMuj, PdvCta.PdvCta_Fwd AS aFwd, PdvCta.PdvCta_Nota AS aNota, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, PdvCta.PdvCta_NumPro AS aNumPro, PdvCta.PdvCta_SubCalc AS aSubCalc, PdvCta.PdvCta_IvaCalc AS aIvaCalc, PdvCta.PdvCta_StaWeb AS aStaWeb, PdvCta.PdvCta_FecImp AS aFecImp FROM PdvCta LEFT OUTER JOIN PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve LEFT OUTER JOIN PdvEmp ON PdvCta.PdvCta_Abr = PdvEmp.PdvEmp_Cve"
                Actualiza_BDPdv()

                'Actualizamos la tabla de referencias de productos por posicion para el reenvio de extras (Mar 2025)
                strVersion = "ALTER TABLE PdvRef ADD PdvRef_VecImp char(50) "
                ' The printer vector is added to references before vwRef is rebuilt with aVecImp.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwRef"
                Actualiza_BDPdv()
                ' vwRef keeps its three LEFT JOINs and appends aVecImp.
                strVersion = "CREATE VIEW vwRef AS SELECT PdvRef.PdvRef_Cve AS aCve, PdvRef.PdvRef_Pos AS aPos, PdvPos.PdvPos_Des AS aPosDes, PdvRef.PdvRef_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aPluDes, PdvRef.PdvRef_Imp AS aImp, PdvImp.PdvImp_Des AS aImpDes, PdvImp.PdvImp_Url AS aUrl, PdvRef.PdvRef_Imp2 AS aImp2, PdvRef.PdvRef_Sta AS aSta, '-' AS aImp2Des, PdvPlu.PdvPlu_Vec AS aVec, PdvRef.PdvRef_VecImp AS aVecImp FROM     PdvRef LEFT OUTER JOIN PdvPlu ON PdvRef.PdvRef_Plu = PdvPlu.PdvPlu_Cve LEFT OUTER JOIN PdvImp ON PdvRef.PdvRef_Imp = PdvImp.PdvImp_Cve LEFT OUTER JOIN PdvPos ON PdvRef.PdvRef_Pos = PdvPos.PdvPos_Cve"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 26, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 27, 1) <> "1" Then
                'Crear la tabla de reportes de pago (Abr 2025, oct 2025)
                strVersion = "CREATE TABLE PdvRep (PdvRep_Con int NOT NULL, PdvRep_Abr char(4), PdvRep_Cta char(6), PdvRep_Fec datetime, PdvRep_Hor char(5), PdvRep_Tot decimal(18, 2), PdvRep_Pag decimal(18, 2), PdvRep_Cam decimal(18, 2), PdvRep_Rep char(4), PdvRep_Sta char(1), PdvRep_FecAsi datetime, PdvRep_FecCob datetime, PdvRep_Fol char(8) PRIMARY KEY (PdvRep_Con))"
                ' In this first form PdvRep_Con is a plain int key; position 28 replaces the table
                ' with an IDENTITY key.
                Actualiza_BDPdv()
                ' The INNER JOIN matches PdvRep_Rep to an employee, so a report whose Rep has no
                ' employee row is left out; several columns are constant dashes.
                strVersion = "CREATE VIEW vwRep AS SELECT PdvRep.PdvRep_Con AS aCon, PdvRep.PdvRep_Abr AS aAbr, '-' AS aNomLAbr, '-' AS aNomCAbr, PdvRep.PdvRep_Cta AS aCta, PdvRep.PdvRep_Fec AS aFec, PdvRep.PdvRep_Hor AS aHor, PdvRep.PdvRep_Tot AS aTot, PdvRep.PdvRep_Pag AS aPag, PdvRep.PdvRep_Cam AS aCam, PdvRep.PdvRep_Rep AS aRep, PdvEmp.PdvEmp_NomL AS aNomLrep, PdvEmp.PdvEmp_NomC AS aNomCrep, PdvRep.PdvRep_Sta AS aSta, PdvRep.PdvRep_FecAsi AS aFecAsi, PdvRep.PdvRep_FecCob AS aFecCob, '-' AS aTieAbr, '-' AS aTieRep, PdvRep.PdvRep_Fol AS aFol FROM PdvRep INNER JOIN PdvEmp ON PdvRep.PdvRep_Rep = PdvEmp.PdvEmp_Cve"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 27, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If
        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 28, 1) <> "1" Then
                'Actualizar la tabla de reportes de pago (Oct 2025)
                strVersion = "DROP TABLE PdvRep"
                ' Dropping PdvRep deletes every report row stored under the earlier definition.
                Actualiza_BDPdv()
                ' The new PdvRep numbers its rows through IDENTITY, with the same other columns as
                ' before.
                strVersion = "CREATE TABLE PdvRep (PdvRep_Con int PRIMARY KEY IDENTITY, PdvRep_Abr char(4), PdvRep_Cta char(6), PdvRep_Fec datetime, PdvRep_Hor char(5), PdvRep_Tot decimal(18, 2), PdvRep_Pag decimal(18, 2), PdvRep_Cam decimal(18, 2), PdvRep_Rep char(4), PdvRep_Sta char(1), PdvRep_FecAsi datetime, PdvRep_FecCob datetime, PdvRep_Fol char(8)) "
                Actualiza_BDPdv()

                strVersion = "DROP VIEW vwRep"
                Actualiza_BDPdv()
                ' vwRep is recreated with the same definition so it is built against the new
                ' PdvRep.
                strVersion = "CREATE VIEW vwRep AS SELECT PdvRep.PdvRep_Con AS aCon, PdvRep.PdvRep_Abr AS aAbr, '-' AS aNomLAbr, '-' AS aNomCAbr, PdvRep.PdvRep_Cta AS aCta, PdvRep.PdvRep_Fec AS aFec, PdvRep.PdvRep_Hor AS aHor, PdvRep.PdvRep_Tot AS aTot, PdvRep.PdvRep_Pag AS aPag, PdvRep.PdvRep_Cam AS aCam, PdvRep.PdvRep_Rep AS aRep, PdvEmp.PdvEmp_NomL AS aNomLrep, PdvEmp.PdvEmp_NomC AS aNomCrep, PdvRep.PdvRep_Sta AS aSta, PdvRep.PdvRep_FecAsi AS aFecAsi, PdvRep.PdvRep_FecCob AS aFecCob, '-' AS aTieAbr, '-' AS aTieRep, PdvRep.PdvRep_Fol AS aFol FROM PdvRep INNER JOIN PdvEmp ON PdvRep.PdvRep_Rep = PdvEmp.PdvEmp_Cve"
                Actualiza_BDPdv()

                'Actualizamos la tabla de parametricas con el campo nuevo para almacenar el codigo de licencia (Mar 2025)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_VecLic char(90) "
                ' Adds a 90-character license field to the parameters.
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 28, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If
        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 29, 1) <> "1" Then
                'Actualizar la tabla PdvCor (Abr 2025)
                strVersion = "ALTER TABLE PdvCor ALTER COLUMN PdvCor_Noc char(40)"
                ' Widens PdvCor_Noc from 4 to 40 characters; existing values are kept.
                Actualiza_BDPdv()
                ' Converting PdvCor_Fec from date to datetime keeps each stored day and sets its
                ' time to midnight.
                strVersion = "ALTER TABLE PdvCor ALTER COLUMN PdvCor_Fec datetime"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 29, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 30, 1) <> "1" Then
                ' Actualizamos la tabla de parametros para la impresion (Jun 2025)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_Pos char(2) "
                ' Adds a two-character position key to the parameters.
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 30, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 31, 1) <> "1" Then
                ' Creamos la tabla de impresiones por cuenta (Jun 2025)
                strVersion = "CREATE TABLE PdvImpTab (PdvImpTab_Ptr int, PdvImpTab_Pos char(4), PdvImpTab_Emp char(6), PdvImpTab_Sta char(8)) "
                ' PdvImpTab has no key; position 32 narrows three of its columns and adds
                ' PdvImpTab_Not.
                Actualiza_BDPdv()
                strVersion = "CREATE VIEW vwImpTab AS SELECT PdvImpTab_Ptr AS aPtr, PdvImpTab_Pos AS aPos, PdvImpTab_Emp AS aEmp, PdvImpTab_Sta AS aSta FROM PdvImpTab "
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 31, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If
        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 32, 1) <> "1" Then
                'Actualizar la tabla de impresiones por cuenta (Jun 2025)
                strVersion = "ALTER TABLE PdvImpTab ALTER COLUMN PdvImpTab_Pos char(2)"
                ' Narrowing a char column fails in SQL Server when a stored value would be cut, so
                ' these three changes go through only while existing values fit 2, 4 and 1
                ' characters.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvImpTab ALTER COLUMN PdvImpTab_Emp char(4)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvImpTab ALTER COLUMN PdvImpTab_Sta char(1)"
                Actualiza_BDPdv()
                ' The note column is added before vwImpTab is rebuilt with aNot.
                strVersion = "ALTER TABLE PdvImpTab ADD PdvImpTab_Not char(1) "
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwImpTab"
                Actualiza_BDPdv()
                ' vwImpTab reads PdvImpTab alone and appends aNot.
                strVersion = "CREATE VIEW vwImpTab AS SELECT PdvImpTab_Ptr AS aPtr, PdvImpTab_Pos AS aPos, PdvImpTab_Emp AS aEmp, PdvImpTab_Sta AS aSta, PdvImpTab_Not AS aNot FROM PdvImpTab "
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 32, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If
        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 33, 1) <> "1" Then
                ' Creamos la tabla de pagos cancelados (Jun 2025, Nov 2025)
                strVersion = "CREATE TABLE PdvPagCan (PdvPagCan_Ptr int, PdvPagCan_Hor char(5), PdvPagCan_Fec date, PdvPagCan_Pos char(2), PdvPagCan_Loc char(1), PdvPagCan_Cta char(6), PdvPagCan_Not int, PdvPagCan_Can decimal(18, 2), PdvPagCan_Uni decimal(18, 2), PdvPagCan_Ext decimal(18, 2), PdvPagCan_Plu char(5), PdvPagCan_Nol char(150), PdvPagCan_Noc char(4), PdvPagCan_Abr char(4), PdvPagCan_Ord char(4), PdvPagCan_Sku char(20))"
                ' PdvPagCan has no key and mirrors the PdvCor column layout, including a
                ' 20-character SKU.
                Actualiza_BDPdv()
                ' As in vwCor, the INNER JOIN matches PdvPagCan_Ord to the employee key, so rows
                ' with no such employee are excluded.
                strVersion = "CREATE VIEW vwPagCan AS SELECT PdvPagCan.PdvPagCan_Ptr AS aPtr, PdvPagCan.PdvPagCan_Hor AS aHor, PdvPagCan.PdvPagCan_Fec AS aFec, PdvPagCan.PdvPagCan_Pos AS aPos, PdvPagCan.PdvPagCan_Loc AS aLoc, PdvPagCan.PdvPagCan_Cta AS aCta, PdvPagCan.PdvPagCan_Not AS aNot, PdvPagCan.PdvPagCan_Can AS aCan, PdvPagCan.PdvPagCan_Uni AS aUni, PdvPagCan.PdvPagCan_Ext AS aExt, PdvPagCan.PdvPagCan_Plu AS aPlu, PdvPagCan.PdvPagCan_Nol AS aNol, PdvPagCan.PdvPagCan_Noc AS aNoc, PdvPagCan.PdvPagCan_Abr AS aAbr, PdvPagCan.PdvPagCan_Ord AS aOrd, PdvPagCan.PdvPagCan_Sku AS aSku, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC FROM   PdvPagCan INNER JOIN PdvEmp ON PdvPagCan.PdvPagCan_Ord = PdvEmp.PdvEmp_Cve "
                Actualiza_BDPdv()

                'Actualizar la tabla de cuentas con los datos de las tarjetas (jul 2025)
                strVersion = "ALTER TABLE PdvCta ADD PdvCta_TarCer char(20) "
                ' These six card fields are added to PdvCta only; PdvCtaCer, copied from PdvCta at
                ' position 11, does not receive them.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCta ADD PdvCta_SalCer decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCta ADD PdvCta_PagCer decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCta ADD PdvCta_TarPun char(20) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCta ADD PdvCta_SalPun decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCta ADD PdvCta_StaMan char(1) "
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwCta"
                Actualiza_BDPdv()
                ' vwCta keeps both LEFT JOINs from position 26 and appends the six card columns in
                ' the order they were added.
                strVersion = "CREATE VIEW vwCta AS SELECT PdvCta.PdvCta_Con AS aCon, PdvCta.PdvCta_Hor AS aHor, PdvCta.PdvCta_Fec AS aFec, PdvCta.PdvCta_Pos AS aPos, PdvCta.PdvCta_Cta AS aCta, PdvCta.PdvCta_Per AS aPer, PdvCta.PdvCta_Not AS aNot, PdvCta.PdvCta_Abr AS aAbr, PdvCta.PdvCta_Cla AS aCla, PdvCta.PdvCta_Cli AS aCli, PdvCta.PdvCta_Sub AS aSub, PdvCta.PdvCta_Iva AS aIva, PdvCta.PdvCta_Cre AS aCre, PdvCta.PdvCta_Cam AS aCam, PdvCta.PdvCta_Caj AS aCaj, PdvCta.PdvCta_Fol AS aFol, PdvCta.PdvCta_Loc AS aLoc, PdvCta.PdvCta_Hrc AS aHrc, PdvCta.PdvCta_Sta AS aStaCta, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvCta.PdvCta_Env AS aEnv, PdvCta.PdvCta_NomCta AS aNomCta, '-' AS aMinEsp, PdvCta.PdvCta_NumImp AS aNumImp, PdvCta.PdvCta_TipVxt AS aTipVxt, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCta.PdvCta_Dia AS aDia, PdvCta.PdvCta_Pro AS aPro, PdvCta.PdvCta_91 AS a91, PdvCta.PdvCta_92 AS a92, PdvCta.PdvCta_93 AS a93, PdvCta.PdvCta_94 AS a94, PdvCta.PdvCta_95 AS a95, PdvCta.PdvCta_96 AS a96, PdvCta.PdvCta_97 AS a97, PdvCta.PdvCta_98 AS a98, PdvCta.PdvCta_99 AS a99, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva AS aVtaTot, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aVtaNet, PdvCta.PdvCta_91 + PdvCta.PdvCta_Cam AS aEfeNet, PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCta.PdvCta_Hom AS aHom, PdvCta.PdvCta_Per - PdvCta.PdvCta_Hom AS aMuj, PdvCta.PdvCta_Fwd AS aFwd, PdvCta.PdvCta_Nota AS aNota, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, PdvCta.PdvCta_NumPro AS aNumPro, PdvCta.PdvCta_SubCalc AS aSubCalc, PdvCta.PdvCta_IvaCalc AS aIvaCalc, PdvCta.PdvCta_StaWeb AS aStaWeb, PdvCta.PdvCta_FecImp AS aFecImp, PdvCta.PdvCta_TarCer AS aTarCer, PdvCta.PdvCta_SalCer AS aSalCer, PdvCta.PdvCta_PagCer AS aPagCer, PdvCta.PdvCta_TarPun AS aTarPun, PdvCta.PdvCta_SalPun AS aSalPun, PdvCta.PdvCta_StaMan AS aStaMan FROM    PdvCta LEFT OUTER JOIN PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve LEFT OUTER JOIN PdvEmp ON PdvCta.PdvCta_Abr = PdvEmp.PdvEmp_Cve"
                Actualiza_BDPdv()

                'Actualizamos la tabla de productos para una nueva alternativa para evitar botones masivos en venta a detalle
                strVersion = "ALTER TABLE PdvPlu ADD PdvPlu_CanPlu int "
                ' Two PLU columns are added before vwPlu is rebuilt, which exposes PdvPlu_CanPlu
                ' under the alias aCan.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPlu ADD PdvPlu_TxtPlu char(40) "
                Actualiza_BDPdv()

                strVersion = "DROP VIEW vwPlu"
                Actualiza_BDPdv()
                ' vwPlu appends aCan and aTxtPlu after aImg and still orders by key under TOP
                ' (100) PERCENT.
                strVersion = "CREATE VIEW vwPlu AS SELECT TOP (100) PERCENT PdvPlu.PdvPlu_Cve AS aCve, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvPlu.PdvPlu_Tab AS aTab, PdvTbt.PdvTbt_Des AS aTabDes, PdvPlu.PdvPlu_Mod AS aMod, PdvPlu.PdvPlu_Pre1 AS aPre1, PdvPlu.PdvPlu_Pre2 AS aPre2, PdvPlu.PdvPlu_Pre3 AS aPre3, PdvPlu.PdvPlu_Pre4 AS aPre4, PdvPlu.PdvPlu_Pre5 AS aPre5, PdvPlu.PdvPlu_Pre6 AS aPre6, PdvPlu.PdvPlu_Pre7 AS aPre7, PdvPlu.PdvPlu_Pre8 AS aPre8, PdvPlu.PdvPlu_Pre9 AS aPre9, LEN(PdvPlu.PdvPlu_Cve) AS aLen, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_Inv AS aInv, PdvPlu.PdvPlu_TabIva AS aTabIva, PdvPlu.PdvPlu_Prk1 AS aPrk1, PdvPlu.PdvPlu_Prk2 AS aPrk2, PdvPlu.PdvPlu_Prk3 AS aPrk3, PdvPlu.PdvPlu_Prk4 AS aPrk4, PdvPlu.PdvPlu_Prk5 AS aPrk5, PdvPlu.PdvPlu_Prk6 AS aPrk6, PdvPlu.PdvPlu_Prk7 AS aPrk7, PdvPlu.PdvPlu_Prk8 AS aPrk8, PdvPlu.PdvPlu_Prk9 AS aPrk9, PdvPlu.PdvPlu_Img AS aImg, PdvPlu.PdvPlu_CanPlu AS aCan, PdvPlu.PdvPlu_TxtPlu AS aTxtPlu FROM    PdvPlu LEFT OUTER JOIN PdvTbt ON PdvPlu.PdvPlu_Tab = PdvTbt.PdvTbt_Cve ORDER BY aCve"
                Actualiza_BDPdv()

                'Actualizamos la tabla de empleados para poder manejar una cantidad maxima de cuentas que puedan abrir (Sep 2025)
                strVersion = "ALTER TABLE PdvEmp ADD PdvEmp_MaxCta int "
                ' The account limit is added to employees before vwEmp is rebuilt with aMaxCta.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwEmp"
                Actualiza_BDPdv()
                ' vwEmp appends aMaxCta after the columns from position 11.
                strVersion = "CREATE VIEW vwEmp AS SELECT PdvEmp_Cve AS aCve, PdvEmp_NomL AS aNomL, PdvEmp_NomC AS aNomC, PdvEmp_Sta AS aSta, PdvEmp_Aut AS aAut, PdvEmp_Vec AS aVec, PdvEmp_Psw AS aPsw, PdvEmp_UltCta AS aUltCta, PdvEmp_Turno AS aTur, PdvEmp_Email AS aEmail, PdvEmp_MaxEfe AS aMaxEfe, PdvEmp_EfeCaj AS aEfeCaj, PdvEmp_VecEmpPos AS aVecEmpPos, PdvEmp_MaxCta AS aMaxCta FROM PdvEmp"
                Actualiza_BDPdv()

                'Alta de la tabla de programacion de impresiones (Sep 2025)
                strVersion = "DROP TABLE PdvPrgImp"
                ' Dropping PdvPrgImp deletes any scheduled print rows before the table is
                ' recreated with a position column first.
                Actualiza_BDPdv()
                ' PdvPrgImp_Pos is NOT NULL, so every schedule row must name a position; there is
                ' still no primary key.
                strVersion = "CREATE TABLE PdvPrgImp (PdvPrgImp_Pos char(2) NOT NULL, PdvPrgImp_Dia char(1), PdvPrgImp_Hor char(5), PdvPrgImp_Imp1 char(3), PdvPrgImp_Imp2 char(3)) "
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwPrgImp"
                Actualiza_BDPdv()
                ' vwPrgImp is rebuilt against the new table and now starts with aPos.
                strVersion = "CREATE VIEW vwPrgImp AS SELECT PdvPrgImp_Pos AS aPos, PdvPrgImp_Dia AS aDia, PdvPrgImp_Hor AS aHor, PdvPrgImp_Imp1 AS aImp1, PdvPrgImp_Imp2 AS aImp2 FROM   PdvPrgImp"
                Actualiza_BDPdv()

                'Alta de la tabla de programacion de puntos de equilibrio (Sep 2025)
                strVersion = "CREATE TABLE PdvEstPun (PdvEstPun_Pos char(2) NOT NULL, PdvEstPun_Dia char(1), PdvEstPun_Hor1 char(5), PdvEstPun_Hor2 char(5)) "
                ' PdvEstPun requires a position on each row and stores a day and two hours; it has
                ' no key.
                Actualiza_BDPdv()
                strVersion = "CREATE VIEW vwEstPun AS SELECT PdvEstPun_Pos AS aPos, PdvEstPun_Dia AS aDia, PdvEstPun_Hor1 AS aHor1, PdvEstPun_Hor2 AS aHor2 FROM   PdvEstPun"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 33, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If
        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 34, 1) <> "1" Then
                'Actualizamos la tabla parametricas para almacenar los importes de ventas recientes  (Sep 2025)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_VtaUltDia decimal(18, 2) "
                ' Four two-decimal sales totals are added one at a time to the parameters.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_VtaUltSem decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_VtaUltMes decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_VtaUltAno decimal(18, 2) "
                Actualiza_BDPdv()
                ' The integer field is added in the middle of the sales totals; ADD places each
                ' column at the end, so table order follows this statement order.
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_MaxPer int "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_VtaUltAno2 decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_VtaUltAno3 decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_VtaUltAno4 decimal(18, 2) "
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 34, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 35, 1) <> "1" Then
                'Crear las tablas de apoyo (Oct 2025)
                cnnBDPdv.ConnectionString = _connectionString
                ' The connection stays open across all 45 Crear_Tabla calls made by the nested
                ' loops.
                cnnBDPdv.Open()
                ' The outer loop sets strSec to 1 through 5 and the inner loop sets strAlfa to A
                ' through I, so Crear_Tabla is called once per pair; for intSec 3 and intAlfa 2 it
                ' runs with strSec 3 and strAlfa B.
                For intSec = 1 To 5
                    strSec = intSec.ToString
                    For intAlfa = 1 To 9
                        ' Each case assigns the letter matching intAlfa and then calls
                        ' Crear_Tabla, so the two fields are always set before the call.
                        Select Case intAlfa
                            Case 1
                                strAlfa = "A"
                                Crear_Tabla()
                            Case 2
                                strAlfa = "B"
                                Crear_Tabla()
                            Case 3
                                strAlfa = "C"
                                Crear_Tabla()
                            Case 4
                                strAlfa = "D"
                                Crear_Tabla()
                            Case 5
                                strAlfa = "E"
                                Crear_Tabla()
                            Case 6
                                strAlfa = "F"
                                Crear_Tabla()
                            Case 7
                                strAlfa = "G"
                                Crear_Tabla()
                            Case 8
                                strAlfa = "H"
                                Crear_Tabla()
                            Case 9
                                strAlfa = "I"
                                Crear_Tabla()
                        End Select
                    Next
                Next
                cnnBDPdv.Close()
                ' Close and then Dispose end this block's use of cnnBDPdv; the next block that
                ' needs it sets its ConnectionString first.
                cnnBDPdv.Dispose()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 35, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 36, 1) <> "1" Then
                'Actualizamos la tabla parametros para manejar el apartado de la imagen del codigo QR (Mar 2026)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_QRCode char(80) "
                ' Adds an 80-character field for the QR image to the parameters.
                Actualiza_BDPdv()
                '1. Tamaño campo nombre del plu
                strVersion = "ALTER TABLE PdvPlu ALTER COLUMN PdvPlu_NomL char(150)"
                ' Widens the PLU long name to 150 characters; existing names are kept.
                Actualiza_BDPdv()
                '2. Tamaño campo nombre largo en el detalle de cuentas
                strVersion = "ALTER TABLE PdvCdx ALTER COLUMN PdvCdx_NomL text"
                ' Changes the detail long name from a fixed-width char column to the text
                ' large-object type.
                Actualiza_BDPdv()
                '3. Claves de licencia adicionales (Dic 2025)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_LicCer char(6)"
                ' Two six-character license fields are added to the parameters.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_LicPun char(6)"
                Actualiza_BDPdv()
                ' Widens the second cashier key on positions from 4 to 5 characters.
                strVersion = "ALTER TABLE PdvPos ALTER COLUMN PdvPos_Caj2 char(5)"
                Actualiza_BDPdv()
                ' Adds a 15-character field to positions.
                strVersion = "ALTER TABLE PdvPos ADD PdvPos_Prop char(15)"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 36, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 37, 1) <> "1" Then
                'Reservas y zonas (Mar 2026)
                strVersion = "CREATE TABLE PdvRes (PdvRes_Cve char(6), PdvRes_Num char(4), PdvRes_Hor char(5))"
                ' PdvRes has no key and stores a six-character code, a four-character number and
                ' an hour per row.
                Actualiza_BDPdv()

                ' PdvZon holds two-character zone keys with 15-character descriptions and no key
                ' constraint.
                strVersion = "CREATE TABLE PdvZon (PdvZon_Cve char(2), PdvZon_Des char(15))"
                Actualiza_BDPdv()

                'Tabla para controlar los consumos de las cuentas por zona
                strVersion = "CREATE TABLE PdvZonCdx (PdvZonCdx_Zon char(2), PdvZonCdx_Mes char(6))"
                ' PdvZonCdx links a zone key to a six-character month value, one row per pair.
                Actualiza_BDPdv()

                'Actualizar el tamaño del vector en las tablas
                strVersion = "ALTER TABLE PdvPos ALTER COLUMN PdvPos_Vec char(200)"
                ' Widens the position vector to 200 characters before Actualizar_PdvPos is called.
                Actualiza_BDPdv()
                ' Actualizar_PdvPos runs right after the ALTER, so the position vector is already
                ' 200 characters wide when it is called.
                Actualizar_PdvPos()
                strVersion = "ALTER TABLE PdvPlu ALTER COLUMN PdvPlu_Vec char(200)"
                Actualiza_BDPdv()
                ' Actualizar_PdvPlu likewise runs only after the PLU vector has been widened to
                ' 200 characters.
                Actualizar_PdvPlu()

                'Tabla para registrar las reservaciones
                strVersion = "CREATE TABLE PdvRsv (PdvRsv_Con int PRIMARY KEY IDENTITY, PdvRsv_Fec datetime, PdvRsv_Fev datetime, PdvRsv_Ref char(80), PdvRsv_Hor char(80), PdvRsv_Per int, PdvRsv_Nom char(80), PdvRsv_Tel char(80), PdvRsv_Imp decimal(18, 2), PdvRsv_Des char(250)) "
                ' PdvRsv numbers reservations through IDENTITY; position 38 adds deposit and
                ' status columns to it.
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 37, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 38, 1) <> "1" Then
                'Servidor web para las integraciones (Abr 2026)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_SvrWeb char(80) "
                ' Adds an 80-character web server field to the parameters.
                Actualiza_BDPdv()
                'Alta de campos para los anticipos de las reservaciones (Mayo 2026)
                strVersion = "ALTER TABLE PdvRsv ADD PdvRsv_Ant decimal(18, 2) "
                ' Deposit and status are added to reservations before vwRsv is recreated to expose
                ' them.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvRsv ADD PdvRsv_Sta char(1) "
                Actualiza_BDPdv()

                'Actualizar la vista de reservaciones
                strVersion = "DROP VIEW vwRsv"
                Actualiza_BDPdv()
                ' vwRsv exposes every PdvRsv column, ending with aAnt and aSta.
                strVersion = "CREATE VIEW vwRsv AS SELECT PdvRsv_Con AS aCon, PdvRsv_Fec AS aFec, PdvRsv_Fev AS aFev, PdvRsv_Ref AS aRef, PdvRsv_Hor AS aHor, PdvRsv_Per AS aPer, PdvRsv_Nom AS aNom, PdvRsv_Tel AS aTel, PdvRsv_Imp AS aImp, PdvRsv_Des AS aDes, PdvRsv_Ant AS aAnt, PdvRsv_Sta AS aSta FROM PdvRsv"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 38, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 39, 1) <> "1" Then
                'Modificacion de tamaño y estilo de letra por botón (Mayo 2026)
                strVersion = "ALTER TABLE PdvBas ADD PdvBas_TamLet int "
                ' Font size and style columns are added to base buttons before vwBas is rebuilt
                ' with them.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvBas ADD PdvBas_NorNeg int "
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwBas"
                Actualiza_BDPdv()
                ' vwBas keeps its order by tab and button and appends aTamLet and aNorNeg; from
                ' here PdvBas has eight columns, which the INSERTs at position 43 depend on.
                strVersion = "CREATE VIEW vwBas AS SELECT TOP (100) PERCENT PdvBas_Tab AS aTab, PdvBas_Btn AS aBtn, PdvBas_Txt AS aTxt, PdvBas_Img AS aImg, PdvBas_ExhTxt AS aExhTxt, PdvBas_Let AS aLet, PdvBas_TamLet AS aTamLet, PdvBas_NorNeg AS aNorNeg FROM PdvBas ORDER BY aTab, aBtn"
                Actualiza_BDPdv()

                ' The connection is opened around the six button and sale-type helpers, which run
                ' after PdvBas has its eight columns.
                cnnBDPdv.ConnectionString = _connectionString
                cnnBDPdv.Open()

                'Alta de la tabla base del teclado numerico para el tablero de cobro (Mayo 2025)
                Alta_TecladoNumerico()

                'Alta de los tipos de venta
                Alta_TipoVenta()

                'Alta de los botones para mas opciones de cuentas
                Alta_MasOpcCta()

                'Alta de los botones para mas opciones de ordenes
                Alta_MasOpcOrd()

                'Alta de los botones de otros
                Alta_OtrosBotones()

                'PA - Punto de atencion
                Alta_BotonPA()

                ' After the helpers, cmdDatos and the connection are released before the vector is
                ' written through Actualiza_BDPdv.
                cmdDatos.Dispose()
                cnnBDPdv.Dispose()
                cnnBDPdv.Close()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 39, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 40, 1) <> "1" Then
                'Punto de equilibrio (Feb 2026)
                strVersion = "CREATE TABLE PdvPunPor (PdvPunPor_Cve char(1) NOT NULL, PdvPunPor_Pun int, PdvPunPor_Por decimal(18, 4) PRIMARY KEY (PdvPunPor_Cve))"
                ' PdvPunPor is keyed by a one-character code, so each code appears once, with an
                ' integer and a four-decimal percentage.
                Actualiza_BDPdv()
                ' vwPunPor renames the three columns to aCve, aPun and aPor.
                strVersion = "CREATE VIEW vwPunPor AS SELECT PdvPunPor_Cve AS aCve, PdvPunPor_Pun AS aPun, PdvPunPor_Por AS aPor FROM PdvPunPor"
                Actualiza_BDPdv()

                'Manejar el numero de impresora en los tabs (Feb 2026)
                'Creamos la tabla que extiende la actual para añadir nuevos campos (NO modificamos la original)
                strVersion = "CREATE TABLE PdvCtaTabX (PdvCtaTabX_PtrTab int, PdvCtaTabX_PtrCta int, PdvCtaTabX_NumImp int)"
                ' PdvCtaTabX adds fields alongside PdvCtaTab rather than changing it: each row
                ' links a tab pointer to an account pointer with a printer number.
                Actualiza_BDPdv()
                'Actualizamos la vista para que tome en cuenta la nueva tabla y el nuevo campo
                strVersion = "DROP VIEW vwCtaTabX"
                Actualiza_BDPdv()
                ' The nested join first links PdvCtaTab, PdvCtaTabX, PdvCta and PdvEmp, then
                ' attaches PdvTpo through the final ON. All joins are INNER, so a row appears only
                ' when the tab, its extension row, the account, the employee and the sale type all
                ' match.
                strVersion = "CREATE VIEW vwCtaTabX AS SELECT PdvCtaTab.PdvCtaTab_Cve AS aCve, PdvCtaTab.PdvCtaTab_Cta AS aCta, PdvCtaTab.PdvCtaTab_Emp AS aEmp, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvCtaTab.PdvCtaTab_Per AS aPer, PdvCtaTab.PdvCtaTab_Not AS aNot, PdvCtaTab.PdvCtaTab_Pos AS aPos, PdvCtaTab.PdvCtaTab_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCtaTab.PdvCtaTab_Sta AS aSta, PdvCtaTab.PdvCtaTab_Cli AS aCli, PdvCtaTab.PdvCtaTab_Vta AS aVta, PdvCta.PdvCta_StaAbi AS aStaAbi FROM  PdvTpo INNER JOIN PdvCtaTab INNER JOIN PdvCtaTabX ON PdvCtaTab.PdvCtaTab_Cve = PdvCtaTabX.PdvCtaTabX_PtrTab INNER JOIN PdvCta ON PdvCtaTabX.PdvCtaTabX_PtrCta = PdvCta.PdvCta_Con INNER JOIN PdvEmp ON PdvCtaTab.PdvCtaTab_Emp = PdvEmp.PdvEmp_Cve ON PdvTpo.PdvTpo_Cve = PdvCtaTab.PdvCtaTab_Tip"
                Actualiza_BDPdv()

                'Alta de la tabla del reenvio automatico de extras (Abr 2026)
                strVersion = "CREATE TABLE PdvReEnv (PdvReEnv_Con int PRIMARY KEY IDENTITY, PdvReEnv_Hor char(5), PdvReEnv_Gte char(4), PdvReEnv_Mro char(4), PdvReEnv_Cta char(6), PdvReEnv_Can decimal (18, 4), PdvReEnv_Plu char(5), PdvReEnv_Pos char(2), PdvReEnv_Loc char(1))"
                ' PdvReEnv numbers resend rows through IDENTITY and stores quantities with four
                ' decimals.
                Actualiza_BDPdv()
                ' The INNER JOIN to PdvPlu keeps only resend rows whose PLU exists and adds its
                ' long and short names.
                strVersion = "CREATE VIEW vwReEnv AS SELECT PdvReEnv.PdvReEnv_Con AS aCon, PdvReEnv.PdvReEnv_Hor AS aHor, PdvReEnv.PdvReEnv_Gte AS aGte, PdvReEnv.PdvReEnv_Mro AS aMro, PdvReEnv.PdvReEnv_Cta AS aCta, PdvReEnv.PdvReEnv_Can AS aCan, PdvReEnv.PdvReEnv_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvReEnv.PdvReEnv_Pos AS aPos, PdvReEnv.PdvReEnv_Loc AS aLoc FROM PdvReEnv INNER JOIN PdvPlu ON PdvReEnv.PdvReEnv_Plu = PdvPlu.PdvPlu_Cve"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 40, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 41, 1) <> "1" Then
                'Actualiza la tabla de tableros de botones para indicar si esta activo o no (Feb y Mar 2026)
                strVersion = "ALTER TABLE PdvTbt ADD PdvTbt_Sta char(1) "
                ' The board status column is added and then set right away, so existing boards do
                ' not keep NULL.
                Actualiza_BDPdv()
                ' With no WHERE clause every board row gets status 0.
                strVersion = "UPDATE PdvTbt SET PdvTbt_Sta = " & PreparaStr("0")
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwTbt"
                Actualiza_BDPdv()
                ' vwTbt repeats the existing board columns and appends aSta.
                strVersion = " CREATE VIEW vwTbt AS SELECT PdvTbt_Cve AS aCve, PdvTbt_Des AS aDes, PdvTbt_Exh AS aExh, PdvTbt_Cua AS aCua, PdvTbt_Sta AS aSta FROM PdvTbt"
                Actualiza_BDPdv()

                'Kiosko
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_Kio int "
                ' The integer kiosk field is added and then set on every parameter row by the
                ' UPDATE below.
                Actualiza_BDPdv()
                ' With no WHERE clause every PdvPrm row gets the value 10.
                strVersion = "UPDATE PdvPrm SET PdvPrm_Kio = " & PreparaStr(10)
                Actualiza_BDPdv()

                'Clave de operador
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_Psw char(10) "
                Actualiza_BDPdv()
                ' With no WHERE clause every PdvPrm row receives the same fixed initial operator
                ' key from the code.
                strVersion = "UPDATE PdvPrm SET PdvPrm_Psw = " & PreparaStr(1234)
                Actualiza_BDPdv()

                'Actualiza nota
                strVersion = "DROP VIEW vwNot"
                Actualiza_BDPdv()
                ' vwNot stays a one-row literal view; it keeps every earlier column and appends
                ' aImg, aTxt, aNegBla, aNorNeg and aTamLet.
                strVersion = " CREATE VIEW vwNot AS SELECT  '-' AS aCan2, '-' AS aNomL, '-' AS aExt2, '-' AS aStaEnv, '-' AS aHor, '-' AS aPlu, '-' AS aVod, '-' AS aMotCanc, '-' AS aGteCanc, '-' AS aHorCanc, '-' AS aUni2, '-' AS aNot, '-' AS aLoc, '-' AS aPos, '-' AS aAbr, '-' AS aMeo, 0 AS aPtr, 0.000 AS aCan, 0.00 AS aUni, 0.00 AS aExt, '-' AS aNomC, '-' AS aDls, '-' AS aMod, '-' AS aImp, '-' AS aNomImp, '-' AS aStaMod, '-' AS aReo, 0 AS aTabPre, '-' AS aVec, '-' AS aVodImp, 0.0000 AS aPro, '-' AS aSku, '-' AS aNumVen, 0.00 AS aBono, '-' AS aImp2, 0 AS aCve, 0.0000 AS aIva2, '0' AS aTabIva, '-' AS aImg, '-' AS aTxt, 0 AS aNegBla, 0 AS aNorNeg, 0 AS aTamLet"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 41, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 42, 1) <> "1" Then
                ' Modificamos la vista del numero de envios (Mar y Abr 2026)
                strVersion = "ALTER TABLE PdvCtaTabX ADD PdvCtaTabX_NumEnv int "
                ' The send count is added to PdvCtaTabX before vwNumEnv is rebuilt to filter on
                ' it.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwNumEnv"
                Actualiza_BDPdv()
                ' vwNumEnv lists only accounts whose open status is 0 and whose extension row has
                ' a send count of exactly 1, joined through the account pointer.
                strVersion = " CREATE VIEW vwNumEnv AS SELECT PdvCtaTabX.PdvCtaTabX_PtrCta AS aPtrCta, PdvCtaTabX.PdvCtaTabX_NumEnv AS aNumEnv, PdvCta.PdvCta_Cta AS aCta, PdvCta.PdvCta_StaAbi AS aStaAbi FROM  PdvCtaTabX INNER JOIN PdvCta ON PdvCtaTabX.PdvCtaTabX_PtrCta = PdvCta.PdvCta_Con WHERE (PdvCta.PdvCta_StaAbi = '0') AND (PdvCtaTabX.PdvCtaTabX_NumEnv = 1)"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 42, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 43, 1) <> "1" Then
                'Crear las tablas de apoyo restantes (May 2026)
                cnnBDPdv.ConnectionString = _connectionString
                cnnBDPdv.Open()
                ' Same nested loops as position 35, with letters J through Z: 5 times 17 gives 85
                ' Crear_Tabla calls, so positions 35 and 43 together cover every letter A to Z for
                ' each of 1 to 5.
                For intSec = 1 To 5
                    strSec = intSec.ToString
                    ' intAlfa runs from 10 to 26, and each case maps it to the letter at that
                    ' place in the alphabet; for 10 the letter is J, for 26 it is Z.
                    For intAlfa = 10 To 26
                        Select Case intAlfa
                            Case 10
                                strAlfa = "J"
                                Crear_Tabla()
                            Case 11
                                strAlfa = "K"
                                Crear_Tabla()
                            Case 12
                                strAlfa = "L"
                                Crear_Tabla()
                            Case 13
                                strAlfa = "M"
                                Crear_Tabla()
                            Case 14
                                strAlfa = "N"
                                Crear_Tabla()
                            Case 15
                                strAlfa = "O"
                                Crear_Tabla()
                            Case 16
                                strAlfa = "P"
                                Crear_Tabla()
                            Case 17
                                strAlfa = "Q"
                                Crear_Tabla()
                            Case 18
                                strAlfa = "R"
                                Crear_Tabla()
                            Case 19
                                strAlfa = "S"
                                Crear_Tabla()
                            Case 20
                                strAlfa = "T"
                                Crear_Tabla()
                            Case 21
                                strAlfa = "U"
                                Crear_Tabla()
                            Case 22
                                strAlfa = "V"
                                Crear_Tabla()
                            Case 23
                                strAlfa = "W"
                                Crear_Tabla()
                            Case 24
                                strAlfa = "X"
                                Crear_Tabla()
                            Case 25
                                strAlfa = "Y"
                                Crear_Tabla()
                            Case 26
                                strAlfa = "Z"
                                Crear_Tabla()
                        End Select
                    Next
                Next
                ' Alta del color del boton PA (Jun 2026)
                strPdv = "SELECT * FROM PdvBas WHERE PdvBas_Tab = '8' AND PdvBas_Btn = '2'"
                ' strPdv is set to a lookup for one tab and button just before Leer_ColorPA is
                ' called, and bolExiste is read right after; the same pattern guards each of the
                ' four inserts below.
                Leer_ColorPA()
                ' Inserting only when no matching row was found keeps a re-run of this block from
                ' adding a second button row for the same tab and button.
                If bolExiste = False Then
                    ' The INSERT has no column list, so its eight values follow PdvBas column
                    ' order: tab 8, button 2, empty text, image Blue, ExhTxt 0, Let 0, TamLet 4
                    ' and NorNeg 0. This matches only the eight-column PdvBas left by positions
                    ' 11, 14 and 39.
                    strPdv = "INSERT INTO PdvBas VALUES (" & PreparaStr(8) & "," & PreparaStr(2) & "," & PreparaStr("") & "," & PreparaStr("Blue") & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(4) & "," & PreparaStr(0) & ")"
                    ' The adapter's InsertCommand is built from the same text that strDatos then
                    ' carries to Actualiza_datos2.
                    dapPdv.InsertCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
                    strDatos = strPdv
                    Actualiza_datos2()
                End If
                'Alta del boton de la eliminacion de PA
                strPdv = "SELECT * FROM PdvBas WHERE PdvBas_Tab = '6' AND PdvBas_Btn = '25'"
                Leer_ColorPA()
                If bolExiste = False Then
                    ' Tab 6, button 25 gets the text Gerente, a fixed image path, ExhTxt 0, Let 1,
                    ' TamLet 4 and NorNeg 0, in the same eight-column order.
                    strPdv = "INSERT INTO PdvBas VALUES (" & PreparaStr(6) & "," & PreparaStr(25) & "," & PreparaStr("Gerente") & "," & PreparaStr("C:\SybeDex\Pdv\Botones\Base\BaseSistema\MimeTia_BotonC20.png") & "," & PreparaStr(0) & "," & PreparaStr(1) & "," & PreparaStr(4) & "," & PreparaStr(0) & ")"
                    dapPdv.InsertCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
                    strDatos = strPdv
                    Actualiza_datos2()
                End If

                'Agregamos el boton para gestión de SKUs (1. Tab 5 de ventas apoyo y ofertas)
                strPdv = "SELECT * FROM PdvBas WHERE PdvBas_Tab = '5' AND PdvBas_Btn = '13'"
                Leer_ColorPA()
                If bolExiste = False Then
                    ' Tab 5, button 13 gets the SKU management text and image with the same
                    ' trailing values as the Gerente button.
                    strPdv = "INSERT INTO PdvBas VALUES (" & PreparaStr(5) & "," & PreparaStr(13) & "," & PreparaStr("Alta de UPCs/SKUs") & "," & PreparaStr("C:\SybeDex\Pdv\Botones\Base\BaseSistema\MimeTia_BotonC12.png") & "," & PreparaStr(0) & "," & PreparaStr(1) & "," & PreparaStr(4) & "," & PreparaStr(0) & ")"
                    dapPdv.InsertCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
                    strDatos = strPdv
                    Actualiza_datos2()

                End If
                '2. Tab 6 para configuraciones
                strPdv = "SELECT * FROM PdvBas WHERE PdvBas_Tab = '6' AND PdvBas_Btn = '26'"
                Leer_ColorPA()
                If bolExiste = False Then
                    ' The same text and image are also placed at tab 6, button 26, behind their
                    ' own existence check.
                    strPdv = "INSERT INTO PdvBas VALUES (" & PreparaStr(6) & "," & PreparaStr(26) & "," & PreparaStr("Alta de UPCs/SKUs") & "," & PreparaStr("C:\SybeDex\Pdv\Botones\Base\BaseSistema\MimeTia_BotonC12.png") & "," & PreparaStr(0) & "," & PreparaStr(1) & "," & PreparaStr(4) & "," & PreparaStr(0) & ")"
                    dapPdv.InsertCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
                    strDatos = strPdv
                    Actualiza_datos2()

                End If
                ' cmdDatos and the connection are released after all four guarded inserts and
                ' before the vector write.
                cmdDatos.Dispose()
                cnnBDPdv.Close()
                'Actualizamos el vector de actualizadores
                Mid(strVector, 43, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 44, 1) <> "1" Then
                'Actualizamos el detalle de cuentas para manejar el descuento del plu (Mayo 2026)
                strVersion = "ALTER TABLE PdvCdx ADD PdvCdx_DscPlu decimal (18, 4)"
                ' The PLU discount and its four-character authorization are added before vwCdx is
                ' rebuilt with both.
                Actualiza_BDPdv()
                'Actualizamos la tabla para registrar la autorizacion del descuento
                strVersion = "ALTER TABLE PdvCdx ADD PdvCdx_AutDsc char(4)"
                Actualiza_BDPdv()
                'Actualizamos la vista de detalle de cuentas
                strVersion = "DROP VIEW vwCdx"
                Actualiza_BDPdv()
                ' vwCdx keeps the RIGHT OUTER JOIN structure, so every detail line still appears,
                ' and appends aDscPlu and aAutDsc.
                strVersion = " CREATE VIEW vwCdx AS SELECT PdvCdx.PdvCdx_Cve AS aCve, PdvCdx.PdvCdx_Ptr AS aPtr, PdvCdx.PdvCdx_Hor AS aHor, PdvCdx.PdvCdx_Fec AS aFec, PdvCdx.PdvCdx_Pos AS aPos, PdvCdx.PdvCdx_Cta AS aCta, PdvCdx.PdvCdx_Not AS aNot, PdvCdx.PdvCdx_StaEnv AS aStaEnv, PdvCdx.PdvCdx_Can AS aCan, PdvCdx.PdvCdx_Uni AS aUni, PdvCdx.PdvCdx_Sub AS aSub, PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_GteCanc AS aGteCanc, PdvCdx.PdvCdx_HorCanc AS aHorCanc, PdvCdx.PdvCdx_Plu AS aPlu, PdvCdx.PdvCdx_Iva AS aIva, PdvCdx.PdvCdx_Abr AS aAbr, PdvCdx.PdvCdx_Ord AS aOrd, PdvCdx.PdvCdx_Loc AS aLoc, PdvEmp.PdvEmp_NomL AS aNomEmpL, PdvEmp.PdvEmp_NomC AS aNomEmpC, PdvEmp.PdvEmp_Aut AS aAut, PdvCdx.PdvCdx_NomL AS aNomPluL, PdvCdx.PdvCdx_NomC AS aNomPluC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvPlu.PdvPlu_Pre1 AS aPre1, PdvPlu.PdvPlu_Tab AS aTab, PdvPlu.PdvPlu_Mod AS aMod, PdvPlu.PdvPlu_Pre2 AS aPre2, PdvPlu.PdvPlu_Pre3 AS aPre3, PdvPlu.PdvPlu_Pre4 AS aPre4, PdvPlu.PdvPlu_Pre5 AS aPre5, PdvPlu.PdvPlu_Pre6 AS aPre6, PdvPlu.PdvPlu_Pre7 AS aPre7, PdvPlu.PdvPlu_Pre8 AS aPre8, PdvPlu.PdvPlu_Pre9 AS aPre9, PdvEmp.PdvEmp_Vec AS aVec, PdvCdx.PdvCdx_Mca AS aMca, PdvMca.PdvMca_Des AS aMcaDes, PdvCdx.Pdvcdx_Reo AS aReo, PdvCdx.PdvCdx_VodImp AS aVodImp, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCdx.PdvCdx_StaAbi AS aStaAbiCdx, PdvCta.PdvCta_Fwd AS aFwd, PdvCdx.PdvCdx_Fwd AS aFwdCdx, PdvCdx.PdvCdx_Sku AS aSku, PdvPlu.PdvPlu_Vec AS aVecPlu, PdvCdx.PdvCdx_NumVen AS aNumVen, PdvCdx.PdvCdx_Bono AS aBono, SUBSTRING(PdvPlu.PdvPlu_Vec, 19, 1) AS aStaCms, PdvCdx.PdvCdx_StaCort AS aStaCort, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, PdvCdx.PdvCdx_TabIva AS aTabIva, PdvCdx.PdvCdx_SubCalc AS aSubCalc, PdvCdx.PdvCdx_IvaCalc AS aIvaCalc, PdvCdx.PdvCdx_DscCalc AS aDscCalc, PdvCdx.PdvCdx_DscPlu AS aDscPlu, PdvCdx.PdvCdx_AutDsc AS aAutDsc  FROM PdvTpo INNER JOIN PdvCta ON PdvTpo.PdvTpo_Cve = PdvCta.PdvCta_Tip RIGHT OUTER JOIN PdvCdx ON PdvCta.PdvCta_Con = PdvCdx.PdvCdx_Ptr LEFT OUTER JOIN PdvMca ON PdvCdx.PdvCdx_Mca = PdvMca.PdvMca_Cve LEFT OUTER JOIN PdvEmp ON PdvCdx.PdvCdx_Abr = PdvEmp.PdvEmp_Cve LEFT OUTER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 44, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 45, 1) <> "1" Then
                'Ampliamos el nombre largo de los SKU (Jun 2026)
                strVersion = "ALTER TABLE PdvSku ALTER COLUMN PdvSku_NomL char(150)"
                ' Widens the SKU long name to 150 characters, matching the PLU long name width set
                ' at position 36.
                Actualiza_BDPdv()

                'Modificamos la vista  para que nos pueda dar la descripcion del PLU en TablerosBase si no tiene el SKU
                strVersion = "DROP VIEW vwTbc"
                Actualiza_BDPdv()
                ' The two RIGHT OUTER JOINs keep every PdvTbc button, even one with no PLU; PLU
                ' and board columns are then NULL, while aSku comes from the button row itself.
                strVersion = "CREATE VIEW vwTbc AS SELECT PdvTbc.PdvTbc_Cve AS aCve, PdvTbc.PdvTbc_Tab AS aTab, PdvTbc.PdvTbc_Btn AS aBtn, PdvTbc.PdvTbc_Plu AS aPlu, PdvTbc.PdvTbc_Txt AS aTxt, PdvTbc.PdvTbc_Img AS aImg, PdvTbc.PdvTbc_NegBla AS aNegBla, PdvTbc.PdvTbc_TamLet AS aTamLet, PdvTbc.PdvTbc_NorNeg AS aNorNeg, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvPlu.PdvPlu_Pre1 AS aPre1, PdvPlu.PdvPlu_Tab AS aTabAlt, PdvTbt.PdvTbt_Des AS aTabDes, '-' AS aImp, PdvTbc.PdvTbc_Mod AS aMod, PdvPlu.PdvPlu_Mod AS aModPlu, PdvPlu.PdvPlu_Pre2 AS aPre2, PdvPlu.PdvPlu_Pre3 AS aPre3, PdvPlu.PdvPlu_Pre4 AS aPre4, PdvPlu.PdvPlu_Pre5 AS aPre5, PdvPlu.PdvPlu_Pre6 AS aPre6, PdvPlu.PdvPlu_Pre7 AS aPre7, PdvPlu.PdvPlu_Pre8 AS aPre8, PdvPlu.PdvPlu_Pre9 AS aPre9, PdvPlu.PdvPlu_Vec AS aVecPlu, PdvPlu.PdvPlu_Inv AS aInv, PdvPlu.PdvPlu_TabIva AS aTabIva, '-' AS aImp2, PdvTbc.PdvTbc_Sku AS aSku FROM PdvTbt RIGHT OUTER JOIN PdvPlu ON PdvTbt.PdvTbt_Cve = PdvPlu.PdvPlu_Tab RIGHT OUTER JOIN PdvTbc ON PdvPlu.PdvPlu_Cve = PdvTbc.PdvTbc_Plu"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 45, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 46, 1) <> "1" Then
                'Servidores de cuentas por pagar y contabilidad
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_SvrCxp char(80)"
                ' Two 80-character server fields are added to the parameters.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_SvrCnt char(80)"
                Actualiza_BDPdv()
                'Tabla de porcentajes de IEPS
                strVersion = "DROP TABLE PdvIeps"
                ' Dropping PdvIeps removes any rates stored before it is recreated.
                Actualiza_BDPdv()
                ' PdvIeps is keyed by a two-character code, so each code holds one four-decimal
                ' percentage.
                strVersion = "CREATE TABLE PdvIeps (PdvIeps_Cve char(2) NOT NULL, PdvIeps_Porc decimal (18, 4), PRIMARY KEY (PdvIeps_Cve))"
                Actualiza_BDPdv()
                'Campos calculados de IEPS y descuento en cuentas y detalle de cuentas
                strVersion = "ALTER TABLE PdvCta ADD PdvCta_IepsCalc decimal (18 ,4)"
                ' These computed columns go into PdvCta and PdvCdx only; the copy tables made at
                ' position 11 do not receive them.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCta ADD PdvCta_DscCalc decimal (18 ,4)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCdx ADD PdvCdx_IepsCalc decimal (18 ,4)"
                Actualiza_BDPdv()
                'Actualizamos la vista de cuentas
                strVersion = "DROP VIEW vwCta"
                Actualiza_BDPdv()
                ' vwCta keeps every column from position 33, adds a constant dash as aHorTot, and
                ' appends aIepsCalc and aDscCalc.
                strVersion = "CREATE VIEW vwCta AS SELECT PdvCta.PdvCta_Con AS aCon, PdvCta.PdvCta_Hor AS aHor, PdvCta.PdvCta_Fec AS aFec, PdvCta.PdvCta_Pos AS aPos, PdvCta.PdvCta_Cta AS aCta, PdvCta.PdvCta_Per AS aPer, PdvCta.PdvCta_Not AS aNot, PdvCta.PdvCta_Abr AS aAbr, PdvCta.PdvCta_Cla AS aCla, PdvCta.PdvCta_Cli AS aCli, PdvCta.PdvCta_Sub AS aSub, PdvCta.PdvCta_Iva AS aIva, PdvCta.PdvCta_Cre AS aCre, PdvCta.PdvCta_Cam AS aCam, PdvCta.PdvCta_Caj AS aCaj, PdvCta.PdvCta_Fol AS aFol, PdvCta.PdvCta_Loc AS aLoc, PdvCta.PdvCta_Hrc AS aHrc, PdvCta.PdvCta_Sta AS aStaCta, PdvEmp.PdvEmp_NomL AS aNomL, PdvEmp.PdvEmp_NomC AS aNomC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvCta.PdvCta_Env AS aEnv, PdvCta.PdvCta_NomCta AS aNomCta, '-' AS aMinEsp, PdvCta.PdvCta_NumImp AS aNumImp, PdvCta.PdvCta_TipVxt AS aTipVxt, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCta.PdvCta_Dia AS aDia, PdvCta.PdvCta_Pro AS aPro, PdvCta.PdvCta_91 AS a91, PdvCta.PdvCta_92 AS a92, PdvCta.PdvCta_93 AS a93, PdvCta.PdvCta_94 AS a94, PdvCta.PdvCta_95 AS a95, PdvCta.PdvCta_96 AS a96, PdvCta.PdvCta_97 AS a97, PdvCta.PdvCta_98 AS a98, PdvCta.PdvCta_99 AS a99, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva AS aVtaTot, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aVtaNet, PdvCta.PdvCta_91 + PdvCta.PdvCta_Cam AS aEfeNet, PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCta.PdvCta_Hom AS aHom, PdvCta.PdvCta_Per - PdvCta.PdvCta_Hom AS aMuj, PdvCta.PdvCta_Fwd AS aFwd, PdvCta.PdvCta_Nota AS aNota, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, PdvCta.PdvCta_NumPro AS aNumPro, PdvCta.PdvCta_SubCalc AS aSubCalc, PdvCta.PdvCta_IvaCalc AS aIvaCalc, PdvCta.PdvCta_StaWeb AS aStaWeb, PdvCta.PdvCta_FecImp AS aFecImp, PdvCta.PdvCta_TarCer AS aTarCer, PdvCta.PdvCta_SalCer AS aSalCer, PdvCta.PdvCta_PagCer AS aPagCer, PdvCta.PdvCta_TarPun AS aTarPun, PdvCta.PdvCta_SalPun AS aSalPun, PdvCta.PdvCta_StaMan AS aStaMan, '-' AS aHorTot, PdvCta.PdvCta_IepsCalc AS aIepsCalc, PdvCta.PdvCta_DscCalc AS aDscCalc FROM    PdvCta LEFT OUTER JOIN PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve LEFT OUTER JOIN PdvEmp ON PdvCta.PdvCta_Abr = PdvEmp.PdvEmp_Cve"
                Actualiza_BDPdv()
                'Actualizamos la vista de detalle de cuentas
                strVersion = "DROP VIEW vwCdx"
                Actualiza_BDPdv()
                ' vwCdx keeps its RIGHT OUTER JOIN structure and appends aIepsCalc after the
                ' discount columns from position 44.
                strVersion = "CREATE VIEW vwCdx AS SELECT PdvCdx.PdvCdx_Cve AS aCve, PdvCdx.PdvCdx_Ptr AS aPtr, PdvCdx.PdvCdx_Hor AS aHor, PdvCdx.PdvCdx_Fec AS aFec, PdvCdx.PdvCdx_Pos AS aPos, PdvCdx.PdvCdx_Cta AS aCta, PdvCdx.PdvCdx_Not AS aNot, PdvCdx.PdvCdx_StaEnv AS aStaEnv, PdvCdx.PdvCdx_Can AS aCan, PdvCdx.PdvCdx_Uni AS aUni, PdvCdx.PdvCdx_Sub AS aSub, PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_GteCanc AS aGteCanc, PdvCdx.PdvCdx_HorCanc AS aHorCanc, PdvCdx.PdvCdx_Plu AS aPlu, PdvCdx.PdvCdx_Iva AS aIva, PdvCdx.PdvCdx_Abr AS aAbr, PdvCdx.PdvCdx_Ord AS aOrd, PdvCdx.PdvCdx_Loc AS aLoc, PdvEmp.PdvEmp_NomL AS aNomEmpL, PdvEmp.PdvEmp_NomC AS aNomEmpC, PdvEmp.PdvEmp_Aut AS aAut, PdvCdx.PdvCdx_NomL AS aNomPluL, PdvCdx.PdvCdx_NomC AS aNomPluC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvPlu.PdvPlu_Pre1 AS aPre1, PdvPlu.PdvPlu_Tab AS aTab, PdvPlu.PdvPlu_Mod AS aMod, PdvPlu.PdvPlu_Pre2 AS aPre2, PdvPlu.PdvPlu_Pre3 AS aPre3, PdvPlu.PdvPlu_Pre4 AS aPre4, PdvPlu.PdvPlu_Pre5 AS aPre5, PdvPlu.PdvPlu_Pre6 AS aPre6, PdvPlu.PdvPlu_Pre7 AS aPre7, PdvPlu.PdvPlu_Pre8 AS aPre8, PdvPlu.PdvPlu_Pre9 AS aPre9, PdvEmp.PdvEmp_Vec AS aVec, PdvCdx.PdvCdx_Mca AS aMca, PdvMca.PdvMca_Des AS aMcaDes, PdvCdx.Pdvcdx_Reo AS aReo, PdvCdx.PdvCdx_VodImp AS aVodImp, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCdx.PdvCdx_StaAbi AS aStaAbiCdx, PdvCta.PdvCta_Fwd AS aFwd, PdvCdx.PdvCdx_Fwd AS aFwdCdx, PdvCdx.PdvCdx_Sku AS aSku, PdvPlu.PdvPlu_Vec AS aVecPlu, PdvCdx.PdvCdx_NumVen AS aNumVen, PdvCdx.PdvCdx_Bono AS aBono, SUBSTRING(PdvPlu.PdvPlu_Vec, 19, 1) AS aStaCms, PdvCdx.PdvCdx_StaCort AS aStaCort, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, PdvCdx.PdvCdx_TabIva AS aTabIva, PdvCdx.PdvCdx_SubCalc AS aSubCalc, PdvCdx.PdvCdx_IvaCalc AS aIvaCalc, PdvCdx.PdvCdx_DscCalc AS aDscCalc, PdvCdx.PdvCdx_DscPlu AS aDscPlu, PdvCdx.PdvCdx_AutDsc AS aAutDsc, PdvCdx.PdvCdx_IepsCalc AS aIepsCalc FROM    PdvTpo INNER JOIN PdvCta ON PdvTpo.PdvTpo_Cve = PdvCta.PdvCta_Tip RIGHT OUTER JOIN PdvCdx ON PdvCta.PdvCta_Con = PdvCdx.PdvCdx_Ptr LEFT OUTER JOIN PdvMca ON PdvCdx.PdvCdx_Mca = PdvMca.PdvMca_Cve LEFT OUTER JOIN PdvEmp ON PdvCdx.PdvCdx_Abr = PdvEmp.PdvEmp_Cve LEFT OUTER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve"
                Actualiza_BDPdv()
                'Empleado y nombre corto en la comanda
                strVersion = "ALTER TABLE PdvCmc ADD PdvCmc_Emp char(4)"
                ' Employee key and short name are added to comandas before vwCmc is rebuilt with
                ' aEmp and aNomC.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCmc ADD PdvCmc_NomC char(80)"
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwCmc"
                Actualiza_BDPdv()
                ' vwCmc restates every earlier column and appends aEmp and aNomC.
                strVersion = "CREATE VIEW vwCmc AS SELECT PdvCmc_Cve AS aCve, PdvCmc_Cta AS aCta, PdvCmc_Pos AS aPos, PdvCmc_Imp AS aImp, PdvCmc_Fec AS aFec, PdvCmc_FecBor AS aFecBor, PdvCmc_Sta AS aSta, PdvCmc_Hor AS aHor, PdvCmc_Tip AS aTip, PdvCmc_Son1 AS aSon1, PdvCmc_Arc1 AS aArc1, PdvCmc_Emp AS aEmp, PdvCmc_NomC AS aNomC FROM PdvCmc"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 46, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 47, 1) <> "1" Then
                'Alta de los datos fiscales del cliente (razon social, RFC, regimen y uso de CFDI)
                strVersion = "ALTER TABLE PdvCli ADD PdvCli_Rfc char(20)"
                ' Nine client columns are added one at a time before vwCli is rebuilt to expose
                ' them.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCli ADD PdvCli_Rf int"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCli ADD PdvCli_RegFis char(10)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCli ADD PdvCli_Uc int"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCli ADD PdvCli_UsoCfdi char(10)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCli ADD PdvCli_TabIva int"
                Actualiza_BDPdv()
                ' Widens the client name to 200 characters; existing names are kept.
                strVersion = "ALTER TABLE PdvCli ALTER COLUMN PdvCli_Nom char(200)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCli ADD PdvCli_Num char(10)"
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvCli ADD PdvCli_CveCiu char(5)"
                Actualiza_BDPdv()
                'Actualizar la vista de clientes
                strVersion = "DROP VIEW vwCli"
                Actualiza_BDPdv()
                ' vwCli restates all earlier client columns and appends the fiscal, tax, number
                ' and city key columns.
                strVersion = "CREATE VIEW vwCli AS SELECT PdvCli_Cve AS aCve, PdvCli_Nom AS aNom, PdvCli_Dom AS aDom, PdvCli_Col AS aCol, PdvCli_Ciu AS aCiu, PdvCli_Cp AS aCp, PdvCli_Email AS aEma, PdvCli_Tel AS aTel, PdvCli_Cel AS aCel, PdvCli_Vec AS aVec, PdvCli_FecAlt AS aFecAlt, PdvCli_Lin1 AS aLin1, PdvCli_Lin2 AS aLin2, PdvCli_Lin3 AS aLin3, PdvCli_Lin4 AS aLin4, PdvCli_StaCre AS aStaCre, PdvCli_MaxCreDia AS aMaxCreDia, PdvCli_MaxCreMes AS aMaxCreMes, PdvCli_MaxCreAno AS aMaxCreAno, PdvCli_Rfc AS aRfc, PdvCli_Rf AS aRf, PdvCli_RegFis AS aRegFis, PdvCli_Uc AS aUc, PdvCli_UsoCfdi AS aUsoCfdi, PdvCli_TabIva AS aTabIva, PdvCli_Num AS aNum, PdvCli_CveCiu AS aCveCiu FROM PdvCli"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 47, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 48, 1) <> "1" Then
                'Servidor adicional en la tabla de parametricas (Jun 2026)
                strVersion = "ALTER TABLE PdvPrm ADD PdvPrm_SvrPdvC char(80)"
                ' Adds one more 80-character server field to the parameters.
                Actualiza_BDPdv()
                'Alta de los Adicionales en PdvPlu
                strVersion = "ALTER TABLE PdvPlu ADD PdvPlu_Adi1 decimal(18, 2) "
                ' Nine two-decimal extra amounts are added to PLUs, one per statement, before
                ' vwPlu and vwTbc are rebuilt with them.
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPlu ADD PdvPlu_Adi2 decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPlu ADD PdvPlu_Adi3 decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPlu ADD PdvPlu_Adi4 decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPlu ADD PdvPlu_Adi5 decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPlu ADD PdvPlu_Adi6 decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPlu ADD PdvPlu_Adi7 decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPlu ADD PdvPlu_Adi8 decimal(18, 2) "
                Actualiza_BDPdv()
                strVersion = "ALTER TABLE PdvPlu ADD PdvPlu_Adi9 decimal(18, 2) "
                Actualiza_BDPdv()
                'Actualizamos la vista de PdvPlu con los adicionales
                strVersion = "DROP VIEW vwPlu"
                Actualiza_BDPdv()
                ' This vwPlu has no TOP and no ORDER BY, unlike its earlier definitions, and
                ' appends aAdi1 through aAdi9.
                strVersion = "CREATE VIEW vwPlu AS SELECT PdvPlu.PdvPlu_Cve AS aCve, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvPlu.PdvPlu_Tab AS aTab, PdvTbt.PdvTbt_Des AS aTabDes, PdvPlu.PdvPlu_Mod AS aMod, PdvPlu.PdvPlu_Pre1 AS aPre1, PdvPlu.PdvPlu_Pre2 AS aPre2, PdvPlu.PdvPlu_Pre3 AS aPre3, PdvPlu.PdvPlu_Pre4 AS aPre4, PdvPlu.PdvPlu_Pre5 AS aPre5, PdvPlu.PdvPlu_Pre6 AS aPre6, PdvPlu.PdvPlu_Pre7 AS aPre7, PdvPlu.PdvPlu_Pre8 AS aPre8, PdvPlu.PdvPlu_Pre9 AS aPre9, LEN(PdvPlu.PdvPlu_Cve) AS aLen, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_Inv AS aInv, PdvPlu.PdvPlu_TabIva AS aTabIva, PdvPlu.PdvPlu_Prk1 AS aPrk1, PdvPlu.PdvPlu_Prk2 AS aPrk2, PdvPlu.PdvPlu_Prk3 AS aPrk3, PdvPlu.PdvPlu_Prk4 AS aPrk4, PdvPlu.PdvPlu_Prk5 AS aPrk5, PdvPlu.PdvPlu_Prk6 AS aPrk6, PdvPlu.PdvPlu_Prk7 AS aPrk7, PdvPlu.PdvPlu_Prk8 AS aPrk8, PdvPlu.PdvPlu_Prk9 AS aPrk9, PdvPlu.PdvPlu_Img AS aImg, PdvPlu.PdvPlu_CanPlu AS aCan, PdvPlu.PdvPlu_TxtPlu AS aTxtPlu, PdvPlu.PdvPlu_Adi1 AS aAdi1, PdvPlu.PdvPlu_Adi2 AS aAdi2, PdvPlu.PdvPlu_Adi3 AS aAdi3, PdvPlu.PdvPlu_Adi4 AS aAdi4, PdvPlu.PdvPlu_Adi5 AS aAdi5, PdvPlu.PdvPlu_Adi6 AS aAdi6, PdvPlu.PdvPlu_Adi7 AS aAdi7, PdvPlu.PdvPlu_Adi8 AS aAdi8, PdvPlu.PdvPlu_Adi9 AS aAdi9 FROM   PdvPlu LEFT OUTER JOIN PdvTbt ON PdvPlu.PdvPlu_Tab = PdvTbt.PdvTbt_Cve "
                Actualiza_BDPdv()
                'Actualizamos la vista vwTbc con los datos del PLU
                strVersion = "DROP VIEW vwTbc"
                Actualiza_BDPdv()
                ' vwTbc keeps its RIGHT OUTER JOINs and adds the PLU perks, image as aImg2,
                ' quantity as aCanPlu, text and the nine extras.
                strVersion = "CREATE VIEW vwTbc AS SELECT PdvTbc.PdvTbc_Cve AS aCve, PdvTbc.PdvTbc_Tab AS aTab, PdvTbc.PdvTbc_Btn AS aBtn, PdvTbc.PdvTbc_Plu AS aPlu, PdvTbc.PdvTbc_Txt AS aTxt, PdvTbc.PdvTbc_Img AS aImg, PdvTbc.PdvTbc_NegBla AS aNegBla, PdvTbc.PdvTbc_TamLet AS aTamLet, PdvTbc.PdvTbc_NorNeg AS aNorNeg, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvPlu.PdvPlu_Pre1 AS aPre1, PdvPlu.PdvPlu_Tab AS aTabAlt, PdvTbt.PdvTbt_Des AS aTabDes, '-' AS aImp, PdvTbc.PdvTbc_Mod AS aMod, PdvPlu.PdvPlu_Mod AS aModPlu, PdvPlu.PdvPlu_Pre2 AS aPre2, PdvPlu.PdvPlu_Pre3 AS aPre3, PdvPlu.PdvPlu_Pre4 AS aPre4, PdvPlu.PdvPlu_Pre5 AS aPre5, PdvPlu.PdvPlu_Pre6 AS aPre6, PdvPlu.PdvPlu_Pre7 AS aPre7, PdvPlu.PdvPlu_Pre8 AS aPre8, PdvPlu.PdvPlu_Pre9 AS aPre9, PdvPlu.PdvPlu_Vec AS aVecPlu, PdvPlu.PdvPlu_Inv AS aInv, PdvPlu.PdvPlu_TabIva AS aTabIva, '-' AS aImp2, PdvTbc.PdvTbc_Sku AS aSku, PdvPlu.PdvPlu_Prk1 AS aPrk1, PdvPlu.PdvPlu_Prk2 AS aPrk2, PdvPlu.PdvPlu_Prk3 AS aPrk3, PdvPlu.PdvPlu_Prk4 AS aPrk4, PdvPlu.PdvPlu_Prk5 AS aPrk5, PdvPlu.PdvPlu_Prk6 AS aPrk6, PdvPlu.PdvPlu_Prk7 AS aPrk7, PdvPlu.PdvPlu_Prk8 AS aPrk8, PdvPlu.PdvPlu_Prk9 AS aPrk9, PdvPlu.PdvPlu_Img AS aImg2, PdvPlu.PdvPlu_CanPlu AS aCanPlu, PdvPlu.PdvPlu_TxtPlu AS aTxtPlu, PdvPlu.PdvPlu_Adi1 AS aAdi1, PdvPlu.PdvPlu_Adi2 AS aAdi2, PdvPlu.PdvPlu_Adi3 AS aAdi3, PdvPlu.PdvPlu_Adi4 AS aAdi4, PdvPlu.PdvPlu_Adi5 AS aAdi5, PdvPlu.PdvPlu_Adi6 AS aAdi6, PdvPlu.PdvPlu_Adi7 AS aAdi7, PdvPlu.PdvPlu_Adi8 AS aAdi8, PdvPlu.PdvPlu_Adi9 AS aAdi9 FROM    PdvTbt RIGHT OUTER JOIN PdvPlu ON PdvTbt.PdvTbt_Cve = PdvPlu.PdvPlu_Tab RIGHT OUTER JOIN PdvTbc ON PdvPlu.PdvPlu_Cve = PdvTbc.PdvTbc_Plu"
                Actualiza_BDPdv()
                'Alta de una nueva tabla para definir la visibilidad del tablero que estamos editando (Feb 2026)
                strVersion = "CREATE TABLE PdvEpt (PdvEpt_Con int PRIMARY KEY IDENTITY, PdvEpt_Tpo int, PdvEpt_Pos char(2), PdvEpt_Dia char(1), PdvEpt_Hr1 char(5), PdvEpt_Hr2 char(5), PdvEpt_Tab char(1)) "
                ' PdvEpt numbers its rows through IDENTITY and stores type, position, day, two
                ' hours and a tab per row.
                Actualiza_BDPdv()
                ' Creamos la vista de PdvEpt para poder validar la informacion
                strVersion = "DROP VIEW vwEpt"
                Actualiza_BDPdv()
                ' vwEpt reads PdvEpt alone and renames each column with an a prefix.
                strVersion = "CREATE VIEW vwEpt AS SELECT PdvEpt_Con AS aCon, PdvEpt_Tpo AS aTpo, PdvEpt_Pos AS aPos, PdvEpt_Dia AS aDia, PdvEpt_Hr1 AS aHr1, PdvEpt_Hr2 AS aHr2, PdvEpt_Tab AS aTab FROM  PdvEpt"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 48, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 49, 1) <> "1" Then
                'Tabla de disponibilidad de productos por posicion, dia y horario (Jun 2026)
                strVersion = "CREATE TABLE PdvTna (PdvTna_Con int PRIMARY KEY IDENTITY, PdvTna_Pos char(2), PdvTna_Plu char(5), PdvTna_Dia char(1), PdvTna_Hr1 char(5), PdvTna_Hr2 char(5)) "
                ' PdvTna numbers its rows through IDENTITY; each row gives a position, PLU, day
                ' and time window.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwTna"
                Actualiza_BDPdv()
                ' vwTna reads PdvTna alone with a-prefixed aliases.
                strVersion = "CREATE VIEW vwTna AS SELECT PdvTna_Con AS aCon, PdvTna_Pos AS aPos, PdvTna_Plu AS aPlu, PdvTna_Dia AS aDia, PdvTna_Hr1 AS aHr1, PdvTna_Hr2 AS aHr2 FROM  PdvTna"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 49, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 50, 1) <> "1" Then
                'Modificaciones a la tabla de la comanda y a la vista vwCmc (Nov 2025)
                strVersion = "ALTER TABLE PdvCmc ADD PdvCmc_NomCta char(40)"
                ' The account name is added to comandas before vwCmc is rebuilt with aNomCta.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwCmc"
                Actualiza_BDPdv()
                strVersion = "CREATE VIEW vwCmc AS SELECT PdvCmc_Cve AS aCve, PdvCmc_Cta AS aCta, PdvCmc_Pos AS aPos, PdvCmc_Imp AS aImp, PdvCmc_Fec AS aFec, PdvCmc_FecBor AS aFecBor, PdvCmc_Sta AS aSta, PdvCmc_Hor AS aHor, PdvCmc_Tip AS aTip, PdvCmc_Son1 AS aSon1, PdvCmc_Arc1 AS aArc1, PdvCmc_Emp AS aEmp, PdvCmc_NomC AS aNomC, PdvCmc_NomCta as aNomCta FROM   PdvCmc"
                Actualiza_BDPdv()

                'Nueva tabla para almacenar los productos que se cobran por fuera
                strVersion = "CREATE TABLE PdvTel (PdvTel_Cve char(12), PdvTel_Plu char(5), PdvTel_Can decimal(18, 2), PdvTel_Imp decimal(18, 2), PdvTel_Fec datetime, PdvTel_Ano char(4), PdvTel_Tip char(1))"
                ' PdvTel has no key and stores a client code, PLU, quantity, amount, date, year
                ' and type per row.
                Actualiza_BDPdv()
                'Actualizamos la vista para validar la información
                strVersion = "DROP VIEW vwTel"
                Actualiza_BDPdv()
                ' Every PdvTel row is kept: PdvCli is LEFT JOINed on the client key, and the outer
                ' RIGHT JOIN to PdvPlu adds PLU names and vector, which are NULL when the PLU is
                ' missing. aNum is a constant 0.
                strVersion = "CREATE VIEW vwTel AS SELECT PdvTel.PdvTel_Cve AS aCve, PdvTel.PdvTel_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aNomP, PdvTel.PdvTel_Can AS aCan, PdvTel.PdvTel_Imp AS aImp, PdvTel.PdvTel_Fec AS aFec, 0 as aNum, PdvTel.PdvTel_Ano AS aAno, dbo.PdvPlu.PdvPlu_Vec AS aVec, dbo.PdvPlu.PdvPlu_NomC AS aNomC, dbo.PdvTel.PdvTel_Tip AS aTip FROM   PdvPlu RIGHT OUTER JOIN PdvTel LEFT OUTER JOIN PdvCli ON PdvTel.PdvTel_Cve = PdvCli.PdvCli_Cve ON PdvPlu.PdvPlu_Cve = PdvTel.PdvTel_Plu"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 50, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 51, 1) <> "1" Then
                'Creamos la tabla de impresiones y la vista por cuenta para cambiar el Orden por Cocina
                strVersion = "CREATE TABLE PdvImpTabC (PdvImpTabC_Ptr int, PdvImpTabC_Pos char(2), PdvImpTabC_Emp char(4), PdvImpTabC_Sta char(1), PdvImpTabC_Not char(1)) "
                ' PdvImpTabC repeats the final PdvImpTab layout from position 32 under new column
                ' names, with no key.
                Actualiza_BDPdv()
                ' vwImpTabC reads the new table alone with the same aliases as vwImpTab.
                strVersion = "CREATE VIEW vwImpTabC AS SELECT PdvImpTabC_Ptr AS aPtr, PdvImpTabC_Pos AS aPos, PdvImpTabC_Emp AS aEmp, PdvImpTabC_Sta AS aSta, PdvImpTabC_Not AS aNot FROM PdvImpTabC "
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 51, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 52, 1) <> "1" Then
                'Actualizamos la tabla de empleados para almacenar el DeviceId (Oct 2025)
                strVersion = "ALTER TABLE PdvEmp ADD PdvEmp_DeviceId char(255) "
                ' The 255-character device id is added to employees before vwEmp is rebuilt with
                ' aDeviceId.
                Actualiza_BDPdv()
                'Actualizamos la vista de empleados para poder enviar el mensaje de Push
                strVersion = "DROP VIEW vwEmp"
                Actualiza_BDPdv()
                ' This vwEmp appends aDeviceId but does not list aMaxCta from position 33;
                ' position 54 rebuilds the view with both.
                strVersion = "CREATE VIEW vwEmp AS SELECT PdvEmp_Cve AS aCve, PdvEmp_NomL AS aNomL, PdvEmp_NomC AS aNomC, PdvEmp_Sta AS aSta, PdvEmp_Aut AS aAut, PdvEmp_Vec AS aVec, PdvEmp_Psw AS aPsw, PdvEmp_UltCta AS aUltCta, PdvEmp_Turno AS aTur, PdvEmp_Email AS aEmail, PdvEmp_MaxEfe AS aMaxEfe, PdvEmp_EfeCaj AS aEfeCaj, PdvEmp_VecEmpPos AS aVecEmpPos, PdvEmp_DeviceId AS aDeviceId FROM PdvEmp"
                Actualiza_BDPdv()
                'Actualizamos el vector de actualizadores
                Mid(strVector, 52, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 53, 1) <> "1" Then
                'Actualizamos la tabla de comanda para regresar el ticket de comanda (Nov 2025)
                strVersion = "ALTER TABLE PdvCmc ADD PdvCmc_Ptr int"
                ' The integer pointer is added to comandas before vwCmc is rebuilt with aPtr.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwCmc"
                Actualiza_BDPdv()
                ' vwCmc restates every earlier column and appends aPtr at the end.
                strVersion = "CREATE VIEW vwCmc AS SELECT PdvCmc_Cve AS aCve, PdvCmc_Cta AS aCta, PdvCmc_Pos AS aPos, PdvCmc_Imp AS aImp, PdvCmc_Fec AS aFec, PdvCmc_FecBor AS aFecBor, PdvCmc_Sta AS aSta, PdvCmc_Hor AS aHor, PdvCmc_Tip AS aTip, PdvCmc_Son1 AS aSon1, PdvCmc_Arc1 AS aArc1, PdvCmc_Emp AS aEmp, PdvCmc_NomC AS aNomC, PdvCmc_NomCta as aNomCta, PdvCmc_Ptr AS aPtr FROM   PdvCmc"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 53, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 54, 1) <> "1" Then
                'Actualizamos la vista de empleados con el maximo de cuentas y el DeviceId (Nov 2025)
                strVersion = "DROP VIEW vwEmp"
                Actualiza_BDPdv()
                ' vwEmp now lists aMaxCta and then aDeviceId after the position 11 columns, so
                ' both the position 33 and position 52 columns are exposed.
                strVersion = "CREATE VIEW vwEmp AS SELECT PdvEmp_Cve AS aCve, PdvEmp_NomL AS aNomL, PdvEmp_NomC AS aNomC, PdvEmp_Sta AS aSta, PdvEmp_Aut AS aAut, PdvEmp_Vec AS aVec, PdvEmp_Psw AS aPsw, PdvEmp_UltCta AS aUltCta, PdvEmp_Turno AS aTur, PdvEmp_Email AS aEmail, PdvEmp_MaxEfe AS aMaxEfe, PdvEmp_EfeCaj AS aEfeCaj, PdvEmp_VecEmpPos AS aVecEmpPos, PdvEmp_MaxCta AS aMaxCta, PdvEmp_DeviceId AS aDeviceId FROM PdvEmp"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 54, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 55, 1) <> "1" Then
                'Creamos la tabla y la vista de grupos por posicion (Feb 2026)
                strVersion = "CREATE TABLE PdvGpp (PdvGpp_Gpo char(3), PdvGpp_Pos char(2)) "
                ' PdvGpp links a three-character group to a two-character position, with no key.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwGpp"
                Actualiza_BDPdv()
                ' vwGpp exposes the two columns as aGpo and aPos.
                strVersion = "CREATE VIEW vwGpp AS SELECT PdvGpp_Gpo AS aGpo, PdvGpp_Pos AS aPos FROM PdvGpp"
                Actualiza_BDPdv()

                'Actualizamos la tabla de SKUs (Jul 2026)
                strVersion = "ALTER TABLE PdvSku ADD PdvSku_PreT decimal(18, 2)"
                ' The two-decimal price is added to SKUs before vwSku is rebuilt with aPreT.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwSku"
                Actualiza_BDPdv()
                ' The LEFT JOIN keeps every SKU and adds the PLU long name as aNomPlu, which is
                ' NULL when the SKU's PLU has no match; aPreT is the last column.
                strVersion = "CREATE VIEW vwSku AS SELECT PdvSku.PdvSku_Cve AS aCve, PdvSku.PdvSku_NomL AS aNomL, PdvSku.PdvSku_NomC AS aNomC, PdvSku.PdvSku_Pre AS aPre, PdvSku.PdvSku_CanEp1 AS aCanEp1, PdvSku.PdvSku_CanEp2 AS aCanEp2, PdvSku.PdvSku_CanEp3 AS aCanEp3, PdvSku.PdvSku_PreEp1 AS aPreEp1, PdvSku.PdvSku_PreEp2 AS aPreEp2, PdvSku.PdvSku_PreEp3 AS aPreEp3, PdvSku.PdvSku_TabIva AS aTabIva, PdvSku.PdvSku_Vec AS aVec, PdvSku.PdvSku_Inv AS aInv, PdvSku.PdvSku_Plu AS aPlu, PdvSku.PdvSku_CveAlt AS aCveAlt, PdvPlu.PdvPlu_NomL AS aNomPlu, PdvSku.PdvSku_PreT AS aPreT FROM   PdvSku LEFT OUTER JOIN PdvPlu ON PdvSku.PdvSku_Plu = PdvPlu.PdvPlu_Cve"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 55, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 56, 1) <> "1" Then
                'Tabla para almacenar los mensajes de error que se envian por Email (Jul 2026)
                strVersion = "CREATE TABLE PdvMsgErr (PdvMsgErr_Con int PRIMARY KEY IDENTITY, PdvMsgErr_Fec datetime, PdvMsgErr_Pos char(2), PdvMsgErr_Emp char(4), PdvMsgErr_Cta char(6), PdvMsgErr_Msg char(250)) "
                ' PdvMsgErr numbers stored error messages through IDENTITY, with a date, position,
                ' employee, account and a 250-character text per row.
                Actualiza_BDPdv()
                strVersion = "CREATE TABLE PdvMsgErr (PdvMsgErr_Con int PRIMARY KEY IDENTITY, PdvMsgErr_Fec datetime, PdvMsgErr_Pos char(2), PdvMsgErr_Emp char(4), PdvMsgErr_Cta char(6), PdvMsgErr_Msg char(250)) "
                Actualiza_BDPdv()
                'Comision por instancia (Jul 2026)
                strVersion = "ALTER TABLE PdvTpo ADD PdvTpo_Cms decimal(18, 4)"
                ' The commission rate is added to sale types before vwTpo is rebuilt with aCms.
                Actualiza_BDPdv()
                strVersion = "DROP VIEW vwTpo"
                Actualiza_BDPdv()
                ' vwTpo appends aCms from PdvTpo_Cms and aImpCms as a literal 0.00, so the
                ' commission amount column carries no stored value.
                strVersion = "CREATE VIEW vwTpo AS SELECT PdvTpo_Cve AS aCve, PdvTpo_Des AS aDes, 0.00 AS aCan, 0.00 AS aSub, 0.00 AS aPor, PdvTpo_Tab AS aTab, PdvTpo_Img AS aImg, PdvTpo_Let AS aTam, PdvTpo_Imp AS aImp, PdvTpo_Nva AS aNva, PdvTpo_Cms AS aCms, 0.00 AS aImpCms FROM PdvTpo"
                Actualiza_BDPdv()

                'Actualizamos el vector de actualizadores
                Mid(strVector, 56, 1) = "1"
                strVersion = "UPDATE PdvVersion SET PdvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDPdv()
            End If
        End If


        ' Validar_Version is called once after the last block whether or not any block ran or any
        ' vector read failed.
        Validar_Version()
    End Sub
#End Region

End Class
