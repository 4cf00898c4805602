' Fills the type and hour rows of the report grid with unit and sales sums from the vwCdx view,
' and loads the lookup records and payment lists the report form shows. Cargar_GridTpo and
' Cargar_GridHora open the shared cnnBDSum connection and call Calcular_Totales to set the overall
' totals decTotCan and decTotVta. They then write aCan, aSub and aPor into each row of tabCdx,
' where aPor is a share of decTotVta. The Calcular_Totales variants, Leer_Plu and Leer_Sku need
' their connection already open, while the other Leer lookups open, use and dispose their own.
' Results come back through form fields such as bolExiste, strDes, the mNom fields and the dataset
' views, so callers read those fields right after each call.
Imports System.Data.SqlClient
Imports DPFPGui
Imports DPFPShr
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ZipForge
Imports iTextSharp.xmp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form



#Region "Tipo"

    ''' <summary>
    ''' Row intI of tabCdx stands for type intI + 1, so the grid rows must be in type order starting
    ''' at 1. When davCdx is empty, nothing is opened or queried.
    ''' </summary>
    Private Sub Cargar_GridTpo()

        If davCdx.Count > 0 Then

            ' cnnBDSum must be open before Calcular_Totales and the loop queries run, because none
            ' of them open it themselves.
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()

            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            ' Runs first so that decTotVta holds the overall sales sum before any row's aPor is
            ' computed from it.
            Calcular_Totales()

            ' Each row is matched to its type by position, so row 0 gets type "1" and row 3 gets
            ' type "4".
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                Catch ex As Exception

                End Try

                ' ExecuteScalar returns only the first column, SUM(aCan). The substring column
                ' exists for the GROUP BY/HAVING, which keeps only rows whose aVecPlu has '0' at
                ' position 47. The voided, 'f'-forwarded and four PLU-prefix filters match
                ' Calcular_Totales, so row sums stay comparable with the overall total.
                strSum = "SELECT SUM(aCan), SUBSTRING(aVecPlu, 47, 1) " & _
                         "FROM vwCdx " & _
                         "WHERE aTip = " & PreparaStr(CStr(intI + 1)) & " AND " & _
                         "(NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                         "(NOT aFwdCdx = " & PreparaStr("f") & ") " & _
                         "GROUP BY SUBSTRING(aVecPlu, 47, 1) " & _
                         "HAVING (SUBSTRING(aVecPlu, 47, 1) = '0')"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    ' If no group passes the HAVING, ExecuteScalar returns Nothing, which converts
                    ' to 0. If the query fails, the Catch also stores 0.
                    decTot = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decTot = 0
                End Try
                dr1("aCan") = decTot

                ' Unlike the unit query, the sales sum has no aVecPlu position 47 condition, so it
                ' covers all non-excluded rows of this type.
                strSum = "SELECT SUM(aSub) " & _
                         "FROM vwCdx " & _
                         "WHERE aTip = " & PreparaStr(CStr(intI + 1)) & " AND " & _
                         "(NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                         "(NOT aFwdCdx = " & PreparaStr("f") & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    ' SUM over no matching rows yields DBNull, which cannot convert to Decimal.
                    ' The Catch turns that case into 0.
                    decTot = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decTot = 0
                End Try
                dr1("aSub") = decTot

                ' Percentage of overall sales. For example, a type sum of 250 against a decTotVta
                ' of 1000 gives 25. A zero row sum skips the division and stores 0.
                If decTot <> 0 Then
                    dr1("aPor") = (decTot / decTotVta) * 100
                Else
                    dr1("aPor") = 0
                End If

            Next

            ' The Finally-less close here runs only when every step above completed without an
            ' unhandled exception.
            cnnBDSum.Close()
            cnnBDSum.Dispose()

            cnnBDPlu.Close()
            cnnBDPlu.Dispose()

        End If

    End Sub

#End Region

#Region "Hora"

    ''' <summary>
    ''' Same flow as Cargar_GridTpo, but row intI stands for hour intI, which is matched against the
    ''' first two characters of aHor.
    ''' </summary>
    Private Sub Cargar_GridHora()

        If davCdx.Count > 0 Then

            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()

            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            Calcular_Totales()

            For intI = 0 To davCdx.Count - 1
                ' Pads the index to two digits to match the hour text. For example, 7 has length
                ' 1, so one "0" is prefixed to give "07", while 15 stays "15".
                strHor = StrDup(2 - Len(intI.ToString), "0") & intI.ToString
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                Catch ex As Exception

                End Try

                ' Same filters and position-47 HAVING as the type query, keyed by hour instead of
                ' aTip. A missing group gives Nothing and converts to 0.
                strSum = "SELECT SUM(aCan), SUBSTRING(aVecPlu, 47, 1) " & _
                         "FROM vwCdx " & _
                         "WHERE SUBSTRING(aHor, 1, 2) = " & PreparaStr(strHor) & " AND " & _
                         "(NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                         "(NOT aFwdCdx = " & PreparaStr("f") & ") " & _
                         "GROUP BY SUBSTRING(aVecPlu, 47, 1) " & _
                         "HAVING (SUBSTRING(aVecPlu, 47, 1) = '0')"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTot = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decTot = 0
                End Try
                dr1("aCan") = decTot

                ' The hour sales sum, like the type one, has no position-47 condition.
                strSum = "SELECT SUM(aSub) " & _
                         "FROM vwCdx " & _
                         "WHERE SUBSTRING(aHor, 1, 2) = " & PreparaStr(strHor) & " AND " & _
                         "(NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                         "(NOT aFwdCdx = " & PreparaStr("f") & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTot = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decTot = 0
                End Try
                dr1("aSub") = decTot

                ' aPor is the hour's share of decTotVta from Calcular_Totales, for example 120 of
                ' 480 gives 25.
                If decTot <> 0 Then
                    dr1("aPor") = (decTot / decTotVta) * 100
                Else
                    dr1("aPor") = 0
                End If

            Next

            cnnBDSum.Close()
            cnnBDSum.Dispose()

            cnnBDPlu.Close()
            cnnBDPlu.Dispose()

        End If


    End Sub

#End Region

    ''' <summary>
    ''' Sets decTotCan and decTotVta over the whole view with the same exclusions the per-row
    ''' queries use. The caller must have cnnBDSum open.
    ''' </summary>
    Private Sub Calcular_Totales()

        ' decTotCan counts only rows with '0' at aVecPlu position 47, the same as the per-row aCan
        ' values.
        strSum = "SELECT SUM(aCan), SUBSTRING(aVecPlu, 47, 1) " & _
                 "FROM vwCdx " & _
                 "WHERE (NOT (aVod = 'V')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                 "(NOT aFwdCdx = " & PreparaStr("f") & ") " & _
                 "GROUP BY SUBSTRING(aVecPlu, 47, 1) " & _
                 "HAVING (SUBSTRING(aVecPlu, 47, 1) = '0')"

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decTotCan = cmdSum.ExecuteScalar

        Catch ex As Exception
            decTotCan = 0
        End Try

        ' decTotVta is the denominator of every aPor above, so its filters must stay in step with
        ' the per-row sales query.
        strSum = "SELECT SUM(aSub) " & _
                 "FROM vwCdx " & _
                 "WHERE (NOT (aVod = 'V')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                 "(NOT aFwdCdx = " & PreparaStr("f") & ")"

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decTotVta = cmdSum.ExecuteScalar

        Catch ex As Exception
            decTotVta = 0
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes decTotCan and decTotVta for one selection chosen by mSta. Any mSta other than 1,
    ''' 2 or 3 leaves both totals as they were. Unlike Calcular_Totales, these queries have no
    ''' aFwdCdx or aVecPlu position-47 condition, and cnnBDSum must already be open.
    ''' </summary>
    Private Sub Calcular_TotalesSel()

        Select Case mSta
            Case 1
                ' In SQL, NOT binds tighter than AND, so the final group reads as (NOT prefix
                ' 8898) AND aAbr = mCaj, which filters by cashier.
                strSum = "SELECT SUM(aCan) " & _
                         "FROM vwCdx " & _
                         "WHERE (NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898') AND " & _
                         "aAbr = " & PreparaStr(mCaj) & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTotCan = cmdSum.ExecuteScalar

                Catch ex As Exception
                    decTotCan = 0
                End Try

                strSum = "SELECT SUM(aSub) " & _
                         "FROM vwCdx " & _
                         "WHERE (NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898') AND " & _
                         "aAbr = " & PreparaStr(mCaj) & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTotVta = cmdSum.ExecuteScalar

                Catch ex As Exception
                    decTotVta = 0
                End Try

            ' Selection by point of sale: aPos must equal mNumPos.
            Case 2
                strSum = "SELECT SUM(aCan) " & _
                         "FROM vwCdx " & _
                         "WHERE (NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898') AND " & _
                         "aPos = " & PreparaStr(mNumPos) & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTotCan = cmdSum.ExecuteScalar

                Catch ex As Exception
                    decTotCan = 0
                End Try

                strSum = "SELECT SUM(aSub) " & _
                         "FROM vwCdx " & _
                         "WHERE (NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898') AND " & _
                         "aPos = " & PreparaStr(mNumPos) & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTotVta = cmdSum.ExecuteScalar

                Catch ex As Exception
                    decTotVta = 0
                End Try

            ' Selection by location: aLoc must equal mNumLoc.
            Case 3
                strSum = "SELECT SUM(aCan) " & _
                         "FROM vwCdx " & _
                         "WHERE (NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898') AND " & _
                         "aLoc = " & PreparaStr(mNumLoc) & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTotCan = cmdSum.ExecuteScalar

                Catch ex As Exception
                    decTotCan = 0
                End Try

                strSum = "SELECT SUM(aSub) " & _
                         "FROM vwCdx " & _
                         "WHERE (NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898') AND " & _
                         "aLoc = " & PreparaStr(mNumLoc) & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTotVta = cmdSum.ExecuteScalar

                Catch ex As Exception
                    decTotVta = 0
                End Try

        End Select

    End Sub


#Region "SKU"

    ''' <summary>
    ''' Totals for SKU reports cover every non-voided row that has an aSku, with none of the
    ''' PLU-prefix or forwarding exclusions. cnnBDSum must already be open.
    ''' </summary>
    Private Sub Calcular_TotalesSku()

        strSum = "SELECT SUM(aCan) " & _
                 "FROM vwCdx " & _
                 "WHERE NOT aVod = " & PreparaStr("V") & " AND NOT aSku IS  NULL"

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' An empty set makes SUM return DBNull, and the failed conversion is caught so the
            ' total becomes 0.
            decTotCan = cmdSum.ExecuteScalar

        Catch ex As Exception
            decTotCan = 0
        End Try

        strSum = "SELECT SUM(aSub) " & _
                 "FROM vwCdx " & _
                 "WHERE NOT aVod = " & PreparaStr("V") & " AND NOT aSku IS  NULL"

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decTotVta = cmdSum.ExecuteScalar

        Catch ex As Exception
            decTotVta = 0
        End Try

    End Sub


#End Region
    ''' <summary>
    ''' Looks up the PLU whose key is strCve, using cnnBDPlu, which the caller must have opened.
    ''' bolExiste turns True only after a row is read. strDesC and strVecPlu are not reset at the
    ''' start, so they keep earlier values when no row is found.
    ''' </summary>
    Private Sub Leer_Plu()

        Try
            strDes = ""
            bolExiste = False
            ' SELECT * means the ordinals read below (1, 2, 14) depend on the PdvPlu column order.
            strPlu = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = " & _
                     PreparaStr(strCve)
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            ' Any failure from here on is swallowed by the outer Catch, leaving bolExiste False if
            ' it happens before the read.
            darPlu = cmdPlu.ExecuteReader
            If darPlu.HasRows Then
                If darPlu.Read() Then
                    Try
                        strDes = darPlu.GetString(1).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    Try
                        strDesC = darPlu.GetString(2).Trim
                    Catch ex As Exception
                        strDesC = ""
                    End Try
                    Try
                        strVecPlu = darPlu.GetString(14).Trim
                    Catch ex As Exception
                        ' A null or non-string column 14 falls back to 200 "0" characters, so
                        ' later code indexing into strVecPlu still has a full-length string.
                        strVecPlu = StrDup(200, "0")
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception

        Finally
            ' Closes the reader so cnnBDPlu can run the next command, but leaves the connection
            ' itself open for the caller.
            cmdPlu.Dispose()
            dapPlu.Dispose()
            If Not darPlu Is Nothing Then darPlu.Close()

        End Try

    End Sub
    ''' <summary>
    ''' Same pattern as Leer_Plu for the PdvSku table, setting only strDes and bolExiste. It also
    ''' needs cnnBDPlu already open.
    ''' </summary>
    Private Sub Leer_Sku()

        Try
            strDes = ""
            bolExiste = False
            strPlu = "SELECT * FROM PdvSku WHERE PdvSku_Cve = " & _
                     PreparaStr(strCve)
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            darPlu = cmdPlu.ExecuteReader
            If darPlu.HasRows Then
                If darPlu.Read() Then
                    Try
                        strDes = darPlu.GetString(1).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception

        Finally
            cmdPlu.Dispose()
            dapPlu.Dispose()
            If Not darPlu Is Nothing Then darPlu.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Shows frmPos_Mensaje modally with the wait cursor and restores the default cursor only after
    ''' the dialog closes and is disposed.
    ''' </summary>
    Private Sub Exhibir_Mensaje()

        Cursor.Current = Cursors.WaitCursor
        Dim frmPo_Mensaje As New frmPos_Mensaje

        frmPo_Mensaje.ShowDialog()
        frmPo_Mensaje.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reads the employee keyed by mCaj into mNomCaj, strVecEmp and strAut. strVecEmp and strAut
    ''' are not cleared when no row is found. Errors are swallowed silently.
    ''' </summary>
    Private Sub Leer_Caj()

        Try
            mNomCaj = ""
            bolExiste = False
            ' ConnectionString is assigned on every call because the Finally disposes this shared
            ' connection field, and the next call reuses the same object.
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = " & _
                     PreparaStr(mCaj)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        mNomCaj = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomCaj = ""
                    End Try
                    Try
                        ' Columns are read by position: 1 is the name, 5 the vector and 4 the
                        ' authorization text. A missing vector becomes 200 "0" characters.
                        strVecEmp = darPdv.GetString(5).Trim
                    Catch ex As Exception
                        strVecEmp = StrDup(200, "0")
                    End Try
                    Try
                        strAut = darPdv.GetString(4).Trim
                    Catch ex As Exception
                        strAut = ""
                    End Try

                    bolExiste = True
                End If
            End If

        Catch ex As Exception

        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Reads the group name for mGpo into mNomGpo and sets bolExiste. Unlike the other lookups, it
    ''' shows any error message to the user.
    ''' </summary>
    Private Sub Leer_Gpo()

        Try
            mNomGpo = ""
            bolExiste = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvGpo WHERE PdvGpo_Cve = " & _
                     PreparaStr(mGpo)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        mNomGpo = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomGpo = ""
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Reads the point-of-sale name for mNumPos through its own cnnBDPos connection, which is
    ''' opened and disposed here.
    ''' </summary>
    Private Sub Leer_Pos()

        Try
            mNomPos = ""
            bolExiste = False
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " & _
                     PreparaStr(mNumPos)
            cmdPos = New SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            darPos = cmdPos.ExecuteReader
            If darPos.HasRows Then
                If darPos.Read() Then
                    Try
                        mNomPos = darPos.GetString(1).Trim
                    Catch ex As Exception
                        mNomPos = ""
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception

        Finally
            cmdPos.Dispose()
            dapPos.Dispose()
            If Not darPos Is Nothing Then darPos.Close()
            cnnBDPos.Close()
            cnnBDPos.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Reads the location name for mNumLoc, resetting bolExiste and mNomLoc first so a failed
    ''' lookup reports as not found.
    ''' </summary>
    Private Sub Leer_Loc()

        Try
            bolExiste = False
            mNomLoc = ""
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvLoc WHERE PdvLoc_Cve = " & _
                     PreparaStr(mNumLoc)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        mNomLoc = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomLoc = ""
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception

        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

        End Try

    End Sub


    'Pagos
    Private Sub Leer_Pag()

        ' Runs the query the caller placed in strPag and exposes the result as davPag. Errors are
        ' shown in a message box.
        Try
            ' Clearing first stops Fill from adding the new rows onto those of a previous call.
            dasPag.Clear()

            cnnBDPag.ConnectionString = modstrcnnBDPdv
            cnnBDPag.Open()

            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDPag)
            dapPag.Fill(dasPag, "tabPag")
            davPag = dasPag.Tables("tabPag").DefaultView
            If dasPag IsNot Nothing Then

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPag.Dispose()
            cnnBDPag.Close()
            cnnBDPag.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Loads vwPag rows with aPlu "91102" into tabPagD. When mOpc is 2, the rows are limited to
    ''' cashier mCaj.
    ''' </summary>
    Private Sub Leer_PagDls()

        Try
            dasPagD.Clear()

            cnnBDPagD.ConnectionString = modstrcnnBDPdv
            cnnBDPagD.Open()

            ' Every mOpc other than 2 takes the Case Else branch and returns rows for all
            ' cashiers.
            Select Case mOpc
                Case 2
                    strPagD = "SELECT * FROM vwPag WHERE aPlu = " & _
                    PreparaStr("91102") & " AND " & _
                    "aCaj = " & PreparaStr(mCaj)
                Case Else
                    strPagD = "SELECT * FROM vwPag WHERE aPlu = " & _
                    PreparaStr("91102")

            End Select

            ' Fill runs on the connection already opened above. davPagD gives the caller a view of
            ' the refreshed table.
            dapPagD.SelectCommand = New SqlCommand(strPagD, cnnBDPagD)
            dapPagD.Fill(dasPagD, "tabPagD")
            davPagD = dasPagD.Tables("tabPagD").DefaultView
            If dasPagD IsNot Nothing Then

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPagD.Dispose()
            cnnBDPagD.Close()
            cnnBDPagD.Dispose()

        End Try

    End Sub

End Class
