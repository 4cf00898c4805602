Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports System.Math
Partial Public Class frmPdv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills aPor for each row in tabCdx as its aSub share of decTotVta, and calls Leer_Plu for
    ''' each row. With an empty view it opens no connection and changes nothing.
    ''' </summary>
    Private Sub Cargar_GridEmp()
        'Carga el grid con la informacion
        Dim ex, ex1, ex2, ex3 As Exception   'Variables exception

        If davCdx.Count > 0 Then
            'Abre la conexión a la base de datos
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            'Calcula total
            Calcular_Totales()

            ' decTotVta must be set before this loop, because every row divides by it. Both
            ' connections stay open until the loop ends.
            For intI = 0 To davCdx.Count - 1
                Try
                    ' Rows are read from the table by position up to the view's count, so the view
                    ' must not hold more rows than the table.
                    dr1 = dasCdx.Tables("tabCdx").Rows(intI)

                    Try
                        Try
                            ' A missing or null aCve leaves strCve empty instead of stopping the
                            ' row.
                            strCve = dr1.Item("aCve").Trim
                        Catch ex
                            strCve = ""     'Maneja el error
                        End Try

                        Try
                            ' A null aSub cannot convert to Decimal, so the row counts as 0 and
                            ' gets an aPor of 0.
                            decTot = dr1.Item("aSub")
                        Catch ex1
                            decTot = 0      'Maneja el error
                        End Try

                        If decTotVta <> 0 Then
                            ' Example: aSub 250 against a total of 1000 gives aPor 25.
                            dr1.Item("aPor") = (decTot / decTotVta) * 100   '% de participación
                        Else
                            dr1.Item("aPor") = 0    'Maneja el error de división por cero
                        End If

                        'Lee descripción del plu
                        Leer_Plu()
                    Catch ex2
                        ' Any other failure in a row is shown, and the loop goes on with the next
                        ' row.
                        MessageBox.Show(ex2.Message.ToString)
                    End Try
                Catch ex3
                    MessageBox.Show(ex3.Message.ToString)
                End Try
            Next intI

            'Cierra las conexiones a la base de datos
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Works like Cargar_GridEmp, but the total is the sum of aPro in vwPag, and Leer_Plu is not
    ''' called.
    ''' </summary>
    Private Sub Cargar_GridPro()
        'Carga el grid con la informacion
        Dim ex, ex1, ex2, ex3, ex4 As Exception   'Variables exception

        If davCdx.Count > 0 Then
            'Abre la conexión a la base de datos
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            'Calcula total
            strSum = "SELECT SUM(aPro) FROM vwPag "
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                ' SUM over no rows returns DBNull, which cannot convert to Decimal. The catch
                ' turns that into 0, and then every aPor is 0.
                decTotVta = cmdSum.ExecuteScalar()
            Catch ex
                decTotVta = 0   'Maneja el error
            End Try

            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows(intI)

                    Try
                        Try
                            strCve = dr1.Item("aCve").Trim
                        Catch ex1
                            strCve = ""     'Maneja el error
                        End Try

                        Try
                            decTot = dr1.Item("aSub")
                        Catch ex2
                            decTot = 0      'Maneja el error
                        End Try

                        If decTotVta <> 0 Then
                            dr1.Item("aPor") = (decTot / decTotVta) * 100   '% de participación
                        Else
                            dr1.Item("aPor") = 0    'Maneja el error de división por cero
                        End If
                    Catch ex3
                        MessageBox.Show(ex3.Message.ToString)
                    End Try
                Catch ex4
                    MessageBox.Show(ex4.Message.ToString)
                End Try
            Next intI

            'Cierra las conexiones a la base de datos
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Row i of tabCdx receives the totals for type code i + 1, so the rows must be ordered by type
    ''' starting at 1 with no gaps.
    ''' </summary>
    Private Sub Cargar_GridTpo()
        'Carga el grid con la informacion
        Dim ex, ex1, ex3 As Exception   'Variables exception

        If davCdx.Count > 0 Then
            'Abre la conexión a la base de datos
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            'Calcula total
            Calcular_Totales()

            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                Catch ex3
                    MessageBox.Show(ex3.Message.ToString)
                End Try

                'Para todos los tipos
                strSum = "SELECT SUM(aCan) FROM vwCdx WHERE aTip = " + PreparaStr(intI + 1) + " AND NOT aVod = " + PreparaStr("V")
                ' Rows whose aVod is "V" are left out of both sums.
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTot = cmdSum.ExecuteScalar()
                Catch ex
                    decTot = 0  'Maneja el error
                End Try
                ' A type with no rows gets 0 in aCan, aSub and aPor.
                dr1.Item("aCan") = decTot

                strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aTip = " + PreparaStr(intI + 1) + " AND NOT aVod = " + PreparaStr("V")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTot = cmdSum.ExecuteScalar()
                Catch ex1
                    decTot = 0  'Maneja el error
                End Try
                dr1.Item("aSub") = decTot

                If decTot <> 0 Then
                    dr1.Item("aPor") = (decTot / decTotVta) * 100   '% de participación
                Else
                    dr1.Item("aPor") = 0    'Maneja el error de división por cero
                End If
            Next intI

            'Cierra las conexiones a la base de datos
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Sums each payment column of vwCta for rows with aStaAbi "1". intTip 0 limits them to
    ''' register mCaj, and intTip 1 takes the whole store. Each sum falls back to 0 when it has no
    ''' rows or fails.
    ''' </summary>
    Private Sub Calcular_Pagos()

        'Abre la conexión a la base de datos
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        ' Every query below runs on this connection, which is disposed at the end of the method.
        cnnBDSum.Open()
        'Calcula la suma de los pagos
        Dim ex191, ex192, ex193, ex194, ex195, ex196, ex197, ex198, ex199 As Exception
        Dim ex As Exception
        'Efectivo Neto
        Select Case intTip
            Case 0
                strSum = "SELECT SUM(aEfeNet) FROM vwCta WHERE aStaAbi = " + PreparaStr("1") + " AND aCaj = " + PreparaStr(mCaj)
            Case 1
                strSum = "SELECT SUM(aEfeNet) FROM vwCta WHERE aStaAbi = " + PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec91 = cmdSum.ExecuteScalar()
        Catch ex191
            mdec91 = 0   'Maneja el error
        End Try
        'Cheques
        Select Case intTip
            Case 0
                strSum = "SELECT SUM(a92) FROM vwCta WHERE aStaAbi = " + PreparaStr("1") + " AND aCaj = " + PreparaStr(mCaj)
            Case 1
                strSum = "SELECT SUM(a92) FROM vwCta WHERE aStaAbi = " + PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec92 = cmdSum.ExecuteScalar()
        Catch ex192
            mdec92 = 0   'Maneja el error
        End Try
        'Tarjetas de Credito
        Select Case intTip
            Case 0
                strSum = "SELECT SUM(a93) FROM vwCta WHERE aStaAbi = " + PreparaStr("1") + " AND aCaj = " + PreparaStr(mCaj)
            Case 1
                strSum = "SELECT SUM(a93) FROM vwCta WHERE aStaAbi = " + PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec93 = cmdSum.ExecuteScalar()
        Catch ex193
            mdec93 = 0   'Maneja el error
        End Try
        'Tarjetas Visa
        Select Case intTip
            Case 0
                strSum = "SELECT SUM(a94) FROM vwCta WHERE aStaAbi = " + PreparaStr("1") + " AND aCaj = " + PreparaStr(mCaj)
            Case 1
                strSum = "SELECT SUM(a94) FROM vwCta WHERE aStaAbi = " + PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec94 = cmdSum.ExecuteScalar()
        Catch ex194
            mdec94 = 0   'Maneja el error
        End Try
        'Vales
        Select Case intTip
            Case 0
                strSum = "SELECT SUM(a95) FROM vwCta WHERE aStaAbi = " + PreparaStr("1") + " AND aCaj = " + PreparaStr(mCaj)
            Case 1
                strSum = "SELECT SUM(a95) FROM vwCta WHERE aStaAbi = " + PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec95 = cmdSum.ExecuteScalar()
        Catch ex195
            mdec95 = 0   'Maneja el error
        End Try
        'Gift Card Falabella
        Select Case intTip
            Case 0
                strSum = "SELECT SUM(a96) FROM vwCta WHERE aStaAbi = " + PreparaStr("1") + " AND aCaj = " + PreparaStr(mCaj)
            Case 1
                strSum = "SELECT SUM(a96) FROM vwCta WHERE aStaAbi = " + PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec96 = cmdSum.ExecuteScalar()
        Catch ex196
            mdec96 = 0   'Maneja el error
        End Try
        'Vale Tarjetas Solo Falabella
        Select Case intTip
            Case 0
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " + PreparaStr("1") + " AND aCaj = " + PreparaStr(mCaj)
            Case 1
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " + PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec97 = cmdSum.ExecuteScalar()
        Catch ex197
            mdec97 = 0   'Maneja el error
        End Try
        'Puntos
        Select Case intTip
            Case 0
                strSum = "SELECT SUM(a98) FROM vwCta WHERE aStaAbi = " + PreparaStr("1") + " AND aCaj = " + PreparaStr(mCaj)
            Case 1
                strSum = "SELECT SUM(a98) FROM vwCta WHERE aStaAbi = " + PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec98 = cmdSum.ExecuteScalar()
        Catch ex198
            mdec98 = 0   'Maneja el error
        End Try
        'Xpress Points
        Select Case intTip
            Case 0
                strSum = "SELECT SUM(a99) FROM vwCta WHERE aStaAbi = " + PreparaStr("1") + " AND aCaj = " + PreparaStr(mCaj)
            Case 1
                strSum = "SELECT SUM(a99) FROM vwCta WHERE aStaAbi = " + PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec99 = cmdSum.ExecuteScalar()
        Catch ex199
            mdec99 = 0   'Maneja el error
        End Try
        'Propinas
        Select Case intTip
            Case 0
                strSum = "SELECT SUM(aPro) FROM vwCta WHERE aStaAbi = " + PreparaStr("1") + " AND aCaj = " + PreparaStr(mCaj)
            Case 1
                strSum = "SELECT SUM(aPro) FROM vwCta WHERE aStaAbi = " + PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecPro = cmdSum.ExecuteScalar()
        Catch ex
            mdecPro = 0   'Maneja el error
        End Try
        ' Tips are subtracted from the payments total, and mdecPro keeps the negative value after
        ' this method. Example: 900 in cash plus 100 in cards with 50 in tips gives mdecPagos 950.
        mdecPro = -mdecPro
        mdecPagos = mdec91 + mdec92 + mdec93 + mdec94 + mdec95 + mdec96 + mdec97 + mdec98 + mdec99 + mdecPro

        'Cierra las conexiones a la base de datos
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub
    ''' <summary>
    ''' Works like Cargar_GridEmp, but the total covers only rows with an aSku, and Leer_Plu is not
    ''' called.
    ''' </summary>
    Private Sub Cargar_GridSku()
        'Carga el grid con la informacion
        Dim ex, ex1, ex2, ex3 As Exception   'Variables exception

        If davCdx.Count > 0 Then
            'Abre la conexión a la base de datos
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            'Calcula total
            Calcular_TotalesSku()

            ' Calcular_TotalesSku runs its queries on cnnBDSum, so it must come after the open
            ' above.
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows(intI)

                    Try
                        Try
                            strCve = dr1.Item("aCve").Trim
                        Catch ex
                            strCve = ""     'Maneja el error
                        End Try

                        Try
                            decTot = dr1.Item("aSub")
                        Catch ex1
                            decTot = 0      'Maneja el error
                        End Try

                        If decTotVta <> 0 Then
                            dr1.Item("aPor") = (decTot / decTotVta) * 100   '% de participación
                        Else
                            dr1.Item("aPor") = 0    'Maneja el error de división por cero
                        End If

                    Catch ex2
                        MessageBox.Show(ex2.Message.ToString)
                    End Try
                Catch ex3
                    MessageBox.Show(ex3.Message.ToString)
                End Try
            Next intI

            'Cierra las conexiones a la base de datos
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Sets aPor for each row as its aSub share of the net sales of all of vwCta, with no filter on
    ''' register or shift.
    ''' </summary>
    Private Sub Cargar_Porc()
        'Carga el grid con la informacion
        Dim ex1, ex2, ex3 As Exception   'Variables exception

        If davCdx.Count > 0 Then
            'Abre la conexión a la base de datos
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()

            'Calcula total
            Calcular_TotalCobros()

            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                    Try
                        'Venta neta
                        Try
                            decVtaNet = dr1.Item("aSub")
                        Catch ex1
                            decVtaNet = 0   'Maneja el error
                        End Try
                        If decTotPag <> 0 Then
                            ' Example: a sale with aSub 120 against 2400 in net sales gives aPor
                            ' 5.
                            dr1.Item("aPor") = (decVtaNet / decTotPag) * 100   '% de participación
                        Else
                            dr1.Item("aPor") = 0    'Maneja el error de división por cero
                        End If
                    Catch ex2
                        MessageBox.Show(ex2.Message.ToString)
                    End Try
                Catch ex3
                    MessageBox.Show(ex3.Message.ToString)
                End Try

            Next intI
            'Cierra las conexiones a la base de datos
            cnnBDSum.Close()
            cnnBDSum.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Both sums skip rows whose aVod is "V" and rows with no aSku. decTotCan and decTotVta fall
    ''' back to 0 when there are no rows or the query fails. cnnBDSum must already be open.
    ''' </summary>
    Private Sub Calcular_TotalesSku()

        Dim ex1, ex2 As Exception

        'Calcula la suma de las cantidades
        strSum = "SELECT SUM(aCan) FROM vwCdx WHERE NOT aVod = " + PreparaStr("V") + " AND NOT aSku IS  NULL"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decTotCan = cmdSum.ExecuteScalar()
        Catch ex1
            decTotCan = 0   'Maneja el error
        End Try

        'Calcula la suma de los subtotales
        strSum = "SELECT SUM(aSub) FROM vwCdx WHERE NOT aVod = " + PreparaStr("V") + " AND NOT aSku IS  NULL"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decTotVta = cmdSum.ExecuteScalar()
        Catch ex2
            decTotVta = 0   'Maneja el error
        End Try
    End Sub
    ''' <summary>
    ''' decTotPag falls back to 0 when there are no rows or the query fails, which makes Cargar_Porc
    ''' write 0 in every aPor. cnnBDSum must already be open.
    ''' </summary>
    Private Sub Calcular_TotalCobros()
        Dim ex As Exception
        'Calcula la suma de las ventas netas
        strSum = "SELECT SUM(aVtaNet) FROM vwCta "
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decTotPag = cmdSum.ExecuteScalar()
        Catch ex
            decTotPag = 0   'Maneja el error
        End Try
    End Sub
End Class
