' Recalculates the stored totals of web sales accounts and their line items, and writes account,
' discount, payment and promotion rows to the web tables. Every statement is built as SQL text and
' passed through the shared dapDatos adapter to Actualiza_datosWeb. Actualizar_Tablas drives the
' work: it loads the accounts for strFolCta, then for each account reads its promotions and
' payments, rebuilds the amount breakdown and payment method list, and updates WebCta. It then
' reprices each WebCdx line using the discount ratio that Leer_Fol reads back from WebCta. The
' methods share form-level fields instead of parameters, so strFol, strDatos and the connections
' must be set or opened before each helper runs.
Imports System.Data.SqlClient

Partial Public Class frmPos_Ordenar_K
    Inherits Form

    ''' <summary>
    ''' strFolCta must be set first, since Cargar_Cuentas uses it as its only filter. The WebCta
    ''' pass must finish before the WebCdx pass, because Leer_Fol reads back the WebCta_Sub2 and
    ''' WebCta_Dsc2 values that the first pass writes.
    ''' </summary>
    Private Sub Actualizar_Tablas()

        'Trae cuentas
        cnnBDCta.ConnectionString = modstrcnnBDWeb
        ' Cargar_Cuentas fills its dataset through cnnBDCta, so the connection is opened here and
        ' released once davCta holds the rows.
        cnnBDCta.Open()
        Cargar_Cuentas() 'davCta
        cnnBDCta.Close()
        cnnBDCta.Dispose()

        ' cnnBDWeb stays open for the rest of the procedure; the queries, Cargar_Pagos and every
        ' Actualiza_datosWeb call below run on it.
        cnnBDWeb.ConnectionString = modstrcnnBDWeb
        cnnBDWeb.Open()

        'Sección 3. Actualizar cuentas
        Dim intI As Integer = 0

        'Revisa cuentas
        For intI = 0 To davCta.Count - 1
            ' An exception not handled inside this block, including one rethrown by Cargar_Pagos,
            ' silently skips the remaining steps for this account, and the loop moves on to the
            ' next one.
            Try
                '    'Carga registro
                Try
                    ' Each field falls back to a neutral value (empty text, today or zero) when
                    ' the column is missing or DBNull, so a partial row still produces an update.
                    strFol = davCta.Item(intI).Item("aFol").Trim
                Catch ex As Exception
                    strFol = ""
                End Try
                Try
                    strPtr = davCta.Item(intI).Item("aPtr")
                Catch ex As Exception
                    strPtr = ""
                End Try
                Try
                    datFec = davCta.Item(intI).Item("aFec")
                Catch ex As Exception
                    datFec = Today.Date
                End Try
                strfecG = Format(datFec.Date, "yyyyMMdd")
                Try
                    decSub = davCta.Item(intI).Item("aSub")
                Catch ex As Exception
                    decSub = 0
                End Try
                Try
                    decCam = davCta.Item(intI).Item("aCam")
                Catch ex As Exception
                    decCam = 0
                End Try
                Try
                    decDsc = davCta.Item(intI).Item("aDsc")
                Catch ex As Exception
                    decDsc = 0
                End Try

                strDatos = "SELECT SUM(WebPro_Imp) FROM WebPro WHERE WebPro_Fol = " & PreparaStr(strFol)
                cmdDatos = New SqlCommand(strDatos, cnnBDWeb)
                Try
                    ' SUM over no rows returns NULL, which fails the Decimal conversion and lands
                    ' in the catch, so an account without promotions gets decPro = 0.
                    decPro = cmdDatos.ExecuteScalar
                Catch ex As Exception
                    decPro = 0
                End Try
                ' decSub2 and decDsc2 keep the amounts as loaded, before the tax-included branch
                ' rewrites decSub and decDsc. They are stored as WebCta_Sub2 and WebCta_Dsc2, and
                ' later give Leer_Fol its discount ratio.
                decSub2 = decSub
                decDsc2 = decDsc

                If decDsc2 > 0 Then
                    decPorDsc = decSub2 / decDsc2
                Else
                    decPorDsc = 0
                End If

                ' With strIvaInc = "1" the loaded amounts include tax, so net and tax are split
                ' out of the total. Example with decPorIva 16, decSub 116 and decDsc 11.6: decTot
                ' 104.4, decNet 90, decIva 14.4, decSub becomes 100 and decDsc becomes 10, the
                ' pre-tax discount.
                If strIvaInc = "1" Then
                    decTot = decSub - decDsc
                    decNet = decTot / (1 + decPorIva / 100)
                    decNet = Math.Round(decNet, 4)
                    decIva = decTot - decNet
                    decBru = decTot + decPro
                    decSub = decSub / (1 + decPorIva / 100)
                    decSub = Math.Round(decSub, 4)
                    decDsc = decSub - decNet
                Else
                    ' Otherwise the amounts are pre-tax, and the tax already stored on WebCta is
                    ' reused: net = sub − dsc, total = net + tax, and decBru adds the promotions
                    ' on top.
                    strDatos = "SELECT WebCta_Iva FROM WebCta WHERE WebCta_Fol = " & PreparaStr(strFol)
                    cmdDatos = New SqlCommand(strDatos, cnnBDWeb)
                    Try
                        decIva = cmdDatos.ExecuteScalar
                    Catch ex As Exception
                        decIva = 0
                    End Try

                    decNet = decSub - decDsc
                    decTot = decNet + decIva
                    decBru = decTot + decPro
                End If

                'Trae pagos del ticket
                strMetPag = ""
                ' davPag is reloaded for each account; Cargar_Pagos rethrows its errors, which
                ' ends this account's processing at the outer catch.
                Cargar_Pagos() 'davPag
                cnnBDMpa.ConnectionString = modstrcnnBDWeb
                cnnBDMpa.Open()
                ' The method catalogue is reloaded for every account, so the aImp totals
                ' accumulated below start again from the view's values instead of carrying the
                ' previous account's sums.
                Cargar_VistaMpa() 'Sección xx.3 MPA davMpa
                cnnBDMpa.Close()
                cnnBDMpa.Dispose()

                Dim intK As Integer = 0
                Dim intL As Integer = 0
                strMp = ""
                intEfe = 0

                ' Each payment's amount is added to the catalogue row whose aCve equals its method
                ' code, and a code with no catalogue row is not counted. An unreadable code is
                ' treated as cash "01".
                For intL = 0 To davPag.Count - 1
                    Try
                        strMp = davPag.Item(intL).Item("aMetPag").ToString.Trim
                    Catch ex As Exception
                        strMp = "01"
                    End Try
                    If strMp = "01" Then
                        intEfe += 1
                    End If
                    Try
                        decImp = davPag.Item(intL).Item("aImp")
                    Catch ex As Exception
                        decImp = 0
                    End Try
                    For intK = 0 To davMpa.Count - 1
                        Try
                            strCve = davMpa.Item(intK).Item("aCve").ToString.Trim
                        Catch ex As Exception
                            strCve = "01"
                        End Try
                        If strCve = strMp Then
                            Try
                                decImpA = davMpa.Item(intK).Item("aImp")
                            Catch ex As Exception
                                decImpA = 0
                            End Try
                            ' intEfe has already been incremented for this payment, so only the
                            ' first cash payment also absorbs decCam. Example: cash payments of
                            ' 200 and 50 with change 30 add 230 and then 50 to the "01" row.
                            If strMp = "01" Then
                                If intEfe = 1 Then
                                    davMpa.Item(intK).Item("aImp") = decImpA + decImp + decCam
                                Else
                                    davMpa.Item(intK).Item("aImp") = decImpA + decImp
                                End If
                            Else
                                davMpa.Item(intK).Item("aImp") = decImpA + decImp
                            End If
                            Exit For
                        End If
                    Next
                Next
                ' Sorting by amount, largest first, sets the order of the codes in strMetPag.
                davMpa.Sort = "aImp DESC"

                'Obtiene Metodos de pago
                strMetPag = ""
                If davMpa.Count = 0 Then
                    strMetPag = "01"
                End If
                ' Codes are joined with commas until the first zero amount; because of the sort,
                ' no later row holds a larger amount. Example: card "04" at 300 and cash "01" at
                ' 100 give "04,01". If the catalogue is empty, or its first amount is zero, the
                ' result is "01".
                For intK = 0 To davMpa.Count - 1
                    'Revisa registros
                    Try
                        strCve = davMpa.Item(intK).Item("aCve").ToString.Trim
                    Catch ex As Exception
                        strCve = "01"
                    End Try
                    Try
                        decImp = davMpa.Item(intK).Item("aImp")
                    Catch ex As Exception
                        decImp = 0
                    End Try
                    If decImp = 0 Then
                        If strMetPag = "" Then strMetPag = "01"
                        Exit For
                    End If
                    If strMetPag = "" Then
                        strMetPag = strCve
                    Else
                        strMetPag = strMetPag & "," & strCve
                    End If
                Next intK

                'WebCta actualiza sub
                strDatos = "UPDATE WebCta SET WebCta_Sub = " & PreparaStr(decSub) & _
                                      " ,WebCta_Dsc = " & PreparaStr(decDsc) & _
                                      " ,WebCta_Net = " & PreparaStr(decNet) & _
                                      " ,WebCta_Iva = " & PreparaStr(decIva) & _
                                      " ,WebCta_Tot = " & PreparaStr(decTot) & _
                                      " ,WebCta_Pro = " & PreparaStr(decPro) & _
                                      " ,WebCta_Bru = " & PreparaStr(decBru) & _
                                      " ,WebCta_Sub2 = " & PreparaStr(decSub2) & _
                                      " ,WebCta_Dsc2 = " & PreparaStr(decDsc2) & _
                                      " ,WebCta_MetPag = " & PreparaStr(strMetPag) & _
                                      " WHERE WebCta_Fol = " & PreparaStr(strFol)
                ' The statement goes through the shared adapter's UpdateCommand to
                ' Actualiza_datosWeb, the same path used by every write in this file.
                dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDWeb)
                Actualiza_datosWeb()
            Catch ex As Exception
            End Try
        Next intI
        '    'Termina seccion 1.8.1 WebCta agrega sub

        'Trae transacciones
        Cargar_Transacciones() 'davDatos

        'Agrega descuentos unitarios
        For intJ = 0 To davDatos.Count - 1
            Try
                '    '5.3.3.6 Trae registro en secuencia
                dr1 = dasDatos.Tables("tabCdx").Rows(intJ)
                '    '5.3.3.7 Carga registro
                Try
                    strFol = dr1.Item("aFol")
                Catch ex As Exception
                    strFol = ""
                End Try
                Try
                    strRcd = dr1.Item("aReg")
                Catch ex As Exception
                    strRcd = ""
                End Try
                Try
                    decCan = dr1.Item("aCan")
                Catch ex As Exception
                    decCan = 0
                End Try
                Try
                    decUni = dr1.Item("aUni")
                Catch ex As Exception
                    decUni = 0
                End Try
                '    'Busca la cuenta en WebCta por folio
                strDatos = "SELECT * FROM WebCta WHERE WebCta_Fol = " & PreparaStr(strFol)
                ' Leer_Fol runs the WebCta query now in strDatos and leaves the stored ratio
                ' WebCta_Dsc2 / WebCta_Sub2 in decPorDsc, or 0 when the account is not found.
                Leer_Fol() 'decPorDsc calcula el porcentaje de descuento

                ' Unit prices are brought to pre-tax when tax is included, then reduced by the
                ' account's discount ratio. Example: decUni 116, decPorIva 16, decPorDsc 0.1 and
                ' decCan 2 give decUniSiv 100, decUniNet 90 and decDscUni 20.
                If strIvaInc = "1" Then
                    decUniNet = decUni / (1 + decPorIva / 100)
                    decUniSiv = decUniNet
                    decUniNet = decUniNet * (1 - decPorDsc)
                    decDscUni = (decUniSiv - decUniNet) * decCan
                Else
                    decUniNet = decUni
                    decUniSiv = decUni
                    decUniNet = decUniNet * (1 - decPorDsc)
                    decDscUni = (decUniSiv - decUniNet) * decCan
                End If
                ' Rounding happens after decDscUni is computed, so the line discount comes from
                ' the unrounded unit prices.
                decUniNet = Math.Round(decUniNet, 4)
                decUniSiv = Math.Round(decUniSiv, 4)
                decDscUni = Math.Round(decDscUni, 4)

                'WebCdx actualiza precios
                strDatos = "UPDATE WebCdx SET WebCdx_UniNet = " & PreparaStr(decUniNet) & _
                                      " ,WebCdx_Uni2 = " & PreparaStr(decUniSiv) & _
                                      " ,WebCdx_Dsc2 = " & PreparaStr(decDscUni) & _
                                      " WHERE WebCdx_Fol = " & PreparaStr(strFol) & _
                                      " AND WebCdx_Reg = " & PreparaStr(strRcd)
                dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDWeb)
                Actualiza_datosWeb()
                '    'Termina seccion 5.3.3.5.4.1 WebCdx actualiza precios
            Catch ex As Exception
            End Try
        Next intJ

        ' strFol here holds the folio of the last row read by the loops above, so only that
        ' folio's WebCta and WebCdx rows are marked with status "1".
        strDatos = "UPDATE WebCta SET WebCta_Sta = " & PreparaStr("1") & " WHERE WebCta_Fol = " & PreparaStr(strFol)
        dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDWeb)
        Actualiza_datosWeb()

        strDatos = "UPDATE WebCdx SET WebCdx_Sta = " & PreparaStr("1") & " WHERE WebCdx_Fol = " & PreparaStr(strFol)
        dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDWeb)
        Actualiza_datosWeb()
        cnnBDWeb.Close()
        cnnBDWeb.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the vwCta rows for strFolCta into davCta through cnnBDCta. Errors are swallowed, which
    ''' leaves davCta as it was before the call.
    ''' </summary>
    Private Sub Cargar_Cuentas()
        Try
            'Cargar información de WebCta de Cuentas
            strCta = "SELECT * FROM vwCta " & _
                         " WHERE aFol = " & PreparaStr(strFolCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")
            If dasCta Is Nothing Then
                'Do nothing
            Else
                davCta = New DataView
                davCta = dasCta.Tables("tabCta").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the loading pattern of Cargar_Cuentas, but reads the payments of strFol on cnnBDWeb,
    ''' and it rethrows errors so that the caller abandons the account.
    ''' </summary>
    Private Sub Cargar_Pagos()
        Try
            'Cargar información de pagos
            strPag = "SELECT * FROM vwPag " & _
                         " WHERE aFol = " & PreparaStr(strFol)
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDWeb)
            dasPag = New DataSet
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            If dasPag Is Nothing Then
                'Do nothing
            Else
                davPag = New DataView
                davPag = dasPag.Tables("tabPag").DefaultView
            End If
        Catch ex As Exception
            Throw
        Finally
            dapPag.Dispose()
            dasPag.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The INSERT gives its values by position with no column list, so their order must match
    ''' WebCta's columns. Sub2 and Dsc2 sit at positions 10 and 11, counting from 0, which are the
    ''' ordinals Leer_Fol reads. This insert runs on cnnBDCta, not cnnBDWeb.
    ''' </summary>
    Private Sub Grabar_CtaWeb()
        Try
            strDatos = "INSERT INTO WebCta VALUES (" & _
                  PreparaStr(strPtr) & "," & _
                  PreparaStr(strFol) & "," & _
                  PreparaStr(strFechaG) & "," & _
                  PreparaStr(decSub) & "," & _
                  PreparaStr(decDsc) & "," & _
                  PreparaStr(decNet) & "," & _
                  PreparaStr(decIva) & "," & _
                  PreparaStr(decTot) & "," & _
                  PreparaStr(decPro) & "," & _
                  PreparaStr(decBru) & "," & _
                  PreparaStr(decSub2) & "," & _
                  PreparaStr(decDsc2) & "," & _
                  PreparaStr("0") & "," & _
                  PreparaStr("") & "," & _
                  PreparaStr(decCam) & "," & _
                  PreparaStr(strLoc) & ")"
            dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDCta)
            Actualiza_datosWeb()
        Catch ex As Exception
        Finally
            dapDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' strNol is cut to its first 8 characters before insertion. The row carries strFolCta, not
    ''' strFol.
    ''' </summary>
    Private Sub Grabar_DscWeb()
        Try
            If Len(strNol) > 8 Then
                strNol = Mid(strNol, 1, 8)
            End If
        Catch ex As Exception
        End Try
        Try
            strDatos = "INSERT INTO WebDsc VALUES (" & _
                     PreparaStr(strPtr) & "," & _
                     PreparaStr(strFolCta) & "," & _
                     PreparaStr(strFechaG) & "," & _
                     PreparaStr(strPlu) & "," & _
                     PreparaStr(strNol) & "," & _
                     PreparaStr(decDsc) & "," & _
                     PreparaStr(strRcd) & ")"
            dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDWeb)
            Actualiza_datosWeb()
        Catch ex As Exception
        Finally
            dapDatos.Dispose()
        End Try
    End Sub

    Private Sub Grabar_PagWeb()
        ' strMetPag is written as the row's last value after Leer_strMetPag has run. The other
        ' values come from the shared fields as the caller left them.
        Leer_strMetPag() 'Buscar strMetPag
        Try
            If Len(strNol) > 8 Then
                strNol = Mid(strNol, 1, 8)
            End If
        Catch ex As Exception
        End Try
        Try
            strDatos = "INSERT INTO WebPag VALUES (" & _
                         PreparaStr(strPtr) & "," & _
                         PreparaStr(strFolCta) & "," & _
                         PreparaStr(strFechaG) & "," & _
                         PreparaStr(strPlu) & "," & _
                         PreparaStr(strNol) & "," & _
                         PreparaStr(decPag) & "," & _
                         PreparaStr(strRcd) & "," & _
                         PreparaStr(strMetPag) & ")"
            dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDWeb)
            Actualiza_datosWeb()
        Catch ex As Exception
        Finally
            dapDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' WebPro rows are the ones Actualizar_Tablas totals per folio into decPro through
    ''' SUM(WebPro_Imp).
    ''' </summary>
    Private Sub Grabar_PropWeb()
        Try
            If Len(strNol) > 8 Then
                strNol = Mid(strNol, 1, 8)
            End If
        Catch ex As Exception
        End Try
        Try
            strDatos = "INSERT INTO WebPro VALUES (" & _
                         PreparaStr(strPtr) & "," & _
                         PreparaStr(strFolCta) & "," & _
                         PreparaStr(strFechaG) & "," & _
                         PreparaStr(strPlu) & "," & _
                         PreparaStr(strNol) & "," & _
                         PreparaStr(decPro) & "," & _
                         PreparaStr(strRcd) & ")"
            dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDWeb)
            Actualiza_datosWeb()
        Catch ex As Exception
        Finally
            dapDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query in strSku on cnnBDSku, which must already be open, and takes the second
    ''' column of the first row as the trimmed description. bolExiste tells whether a row was found.
    ''' </summary>
    Private Sub Leer_Des()
        'Leer descripcion
        Try
            strDes = ""
            bolExiste = False
            cmdSku = New SqlCommand(strSku, cnnBDSku)
            dapSku.SelectCommand = New SqlCommand(strSku, cnnBDSku)
            darSku = cmdSku.ExecuteReader
            If darSku.HasRows Then
                If darSku.Read Then
                    Try
                        strDes = darSku.GetString(1).Trim()
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception
        Finally
            cmdSku.Dispose()
            dapSku.Dispose()
            ' Closing the reader frees the connection for its next command, since a connection
            ' serves one open reader at a time unless multiple active result sets are enabled.
            If Not darSku Is Nothing Then darSku.Close()
        End Try
    End Sub

    ''' <summary>
    ''' decPorDsc is reset before the query, so a missing account or a failure yields no discount
    ''' instead of the previous account's ratio. strDatos must hold a WebCta SELECT that returns the
    ''' table's full column order, because columns are read by ordinal.
    ''' </summary>
    Private Sub Leer_Fol()
        decPorDsc = 0
        Try
            'Buscar fol
            bolExisteFol = False
            cmdDatos = New SqlCommand(strDatos, cnnBDWeb)
            dapDatos.SelectCommand = New SqlCommand(strDatos, cnnBDWeb)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                If darDatos.Read Then
                    Try
                        decSub2 = darDatos.GetDecimal(10)
                    Catch ex As Exception
                        decSub2 = 0
                    End Try
                    Try
                        decDsc2 = darDatos.GetDecimal(11)
                    Catch ex As Exception
                        decDsc2 = 0
                    End Try

                    If decSub2 > 0 Then
                        ' Example: Sub2 of 200 and Dsc2 of 20 give 0.1, the fraction that
                        ' Actualizar_Tablas removes from each unit price.
                        decPorDsc = decDsc2 / decSub2
                    Else
                        decPorDsc = 0
                    End If
                    bolExisteFol = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
            dapDatos.Dispose()
            ' The reader is closed here because the caller runs its UPDATE on the same cnnBDWeb
            ' connection right after.
            If Not darDatos Is Nothing Then darDatos.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the whole vwMpa catalogue into a new DataSet on each call, so davMpa's aImp values
    ''' start fresh. cnnBDMpa is opened and closed by the caller.
    ''' </summary>
    Private Sub Cargar_VistaMpa()
        Try
            'Cargar información de métodos de pago
            strMpa = "SELECT * FROM vwMpa "
            dapMpa.SelectCommand = New SqlCommand(strMpa, cnnBDMpa)
            dasMpa = New DataSet
            dapMpa.Fill(dasMpa, "tabMpa")
            datMpa = dasMpa.Tables("tabMpa")
            If dasMpa Is Nothing Then
                ' Do nothing
            Else
                davMpa = New DataView
                davMpa = dasMpa.Tables("tabMpa").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapMpa.Dispose()
            dasMpa.Dispose()
        End Try
    End Sub

End Class
