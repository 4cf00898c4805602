' Copies one ticket, the one keyed by mPtr, from the point-of-sale database (modstrcnnBDPdv) to
' the database reached through modstrcnnBDWeb. Account totals, payments and sold items are each
' read through a view into a DataView, and each row is normalised into form-level fields. The
' Grabar_* routines then consume those fields. The work is coordinated through shared fields
' rather than parameters: decPorDsc, computed per account, is later applied to item prices. Errors
' mostly set bolErrWeb instead of propagating.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Text

Imports DPFP
Imports DPFP.Capture
Imports DPFP.Verification
Imports DPFP.Verification.Verification


Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

#Region " CUENTAS "



    ''' <summary>
    ''' Each account row of the ticket is sent on only when its subtotal aSub is positive; rows that
    ''' fail to convert fall back to zero or empty defaults.
    ''' </summary>
    Private Sub Registrar_CuentasPdv()

        ' Lee las Cuentas

        Leer_Cuenta()

        ' Any failure here, including a Nothing davCta left by Leer_Cuenta (NullReferenceException
        ' on Count), ends the loop and only raises bolErrWeb.
        Try

            cnnBDWeb.ConnectionString = modstrcnnBDWeb
            cnnBDWeb.Open()

            ' All row values go into shared fields that Grabar_CtaWeb reads, so they must all be
            ' set before it is called.
            For intJ = 0 To davCta.Count - 1
                Try
                    strPtr = davCta(intJ).Item("aCon").ToString.Trim ' PC-Facturar
                Catch ex As Exception
                    strPtr = "0"
                End Try
                Try
                    ' Left-pads with zeros to five characters, e.g. "42" becomes "00042"; a value
                    ' longer than five gives StrDup a negative count, which throws, and strPtr
                    ' becomes empty.
                    strPtr = StrDup(5 - Len(strPtr), "0") & strPtr
                Catch ex As Exception
                    strPtr = ""
                End Try

                Try
                    strFol = davCta(intJ).Item("aFol").ToString.Trim ' Cuenta
                Catch ex As Exception
                    strFol = ""
                End Try
                Try
                    ' Same padding to six characters, e.g. "1234" becomes "001234".
                    strFol = StrDup(6 - Len(strFol), "0") & strFol
                Catch ex As Exception
                    strFol = ""
                End Try

                ' Sub Total
                Try
                    decSub = CType(davCta(intJ).Item("aSub"), Decimal)
                Catch ex As Exception
                    decSub = 0
                End Try
                Try
                    decDsc = CType(davCta(intJ).Item("a94"), Decimal)
                Catch ex As Exception
                    decDsc = 0
                End Try
                Try
                    decIva = CType(davCta(intJ).Item("aIva"), Decimal)
                Catch ex As Exception
                    decIva = 0
                End Try

                Try
                    decPro = CType(davCta(intJ).Item("aPro"), Decimal)
                Catch ex As Exception
                    decPro = 0
                End Try

                Try
                    decCam = CType(davCta(intJ).Item("aCam"), Decimal)
                Catch ex As Exception
                    decCam = 0
                End Try

                Try
                    strLoc = davCta(intJ).Item("aLoc").ToString.Trim ' Corte de Caja
                Catch ex As Exception
                    strLoc = "1"
                End Try

                ' The discount is measured against subtotal plus IVA, not the bare subtotal.
                decSub2 = (decSub + decIva)
                decDsc2 = decDsc
    
                ' % de Descuento
                If decSub2 > 0 Then
                    Try
                        ' Example: aSub 100, aIva 16, a94 11.6 gives 11.6 / 116 = 0.10, a fraction
                        ' rather than a percentage, used later as (1 - decPorDsc) on item prices.
                        decPorDsc = decDsc2 / decSub2
                    Catch ex As Exception
                        decPorDsc = 0
                    End Try
                Else
                    decPorDsc = 0
                End If

                ' Pasa a Internet

                If decSub > 0 Then
                    ' A zero or negative subtotal skips the upload for this account but the
                    ' discount fraction above is still kept.
                    Grabar_CtaWeb()
                End If
            Next intJ

            cnnBDWeb.Close()
            cnnBDWeb.Dispose()

        Catch ex As Exception
            ' Close in Finally runs even after the Dispose above; errors are signalled only
            ' through bolErrWeb.
            bolErrWeb = True
        Finally
            cnnBDWeb.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the account rows for mPtr into davCta, which Registrar_CuentasPdv iterates.
    ''' </summary>
    Private Sub Leer_Cuenta()

        Try

            ' Abre la Tabla
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()

            ' Primero
            strCta = "SELECT * FROM vwCta WHERE aCon = " & PreparaStr(mPtr)


            ' Llena el Data Set
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            ' The DataSet is freshly created, so the Nothing check below never takes its empty
            ' branch once Fill succeeds.
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")

            If dasCta Is Nothing Then
            Else
                davCta = New DataView
                davCta = dasCta.Tables("tabCta").DefaultView
            End If

        Catch ex As Exception
            ' On failure davCta is cleared so the caller cannot process a previous ticket's
            ' accounts.
            davCta = Nothing
            bolErrWeb = True
        Finally
            ' The connection is closed and disposed here, so davCta is read later without any open
            ' connection.
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try

    End Sub

#End Region

#Region " TRANSACCIONES "

    Private Sub Registrar_TransaccionesPdv()

        ' Lee los Pagos

        strCdx = "SELECT * FROM vwPag WHERE aPtr = " & PreparaStr(mPtr)
        ' Leer_TransaccionesPdv reads strCdx, so the query must be assigned before each call;
        ' davCdx is replaced each time.
        Leer_TransaccionesPdv()

        Try

            ' Abre la conexión a la web
            cnnBDWeb.ConnectionString = modstrcnnBDWeb
            cnnBDWeb.Open()

            ' First pass: payments. cnnBDWeb must already be open because Leer_strMetPag queries
            ' through it.
            For intJ = 0 To davCdx.Count - 1

                Try
                    strPtr = davCdx(intJ).Item("aPtr").ToString.Trim ' PC-Facturar
                Catch ex As Exception
                    strPtr = "0"
                End Try
                Try
                    strPtr = StrDup(5 - Len(strPtr), "0") & strPtr
                Catch ex As Exception
                    strPtr = ""
                End Try
                Try
                    strFolCta = davCdx(intJ).Item("aFolTxt").ToString.Trim ' Cuenta
                Catch ex As Exception
                    strFolCta = ""
                End Try
                Try
                    strFol = StrDup(6 - Len(strFol), "0") & strFol
                Catch ex As Exception
                    strFol = ""
                End Try

                Try
                    strPlu = davCdx(intJ).Item("aPlu").ToString.Trim
                Catch ex As Exception
                    strPlu = ""
                End Try

                Try
                    strNol = davCdx(intJ).Item("aNomL").ToString.Trim
                Catch ex As Exception
                    strNol = ""
                End Try

                ' Importe
                Try
                    decPag = CType(davCdx(intJ).Item("aImp"), Decimal)
                Catch ex As Exception
                    decPag = 0
                End Try
                ' Propina
                Try
                    decPro = CType(davCdx(intJ).Item("aPro"), Decimal)
                Catch ex As Exception
                    decPro = 0
                End Try
   
                Try
                    strRcd = davCdx(intJ).Item("aCon").ToString.Trim
                Catch ex As Exception
                    strRcd = "0"
                End Try
                Try
                    strRcd = StrDup(5 - Len(strRcd), "0") & strRcd
                Catch ex As Exception
                    strRcd = ""
                End Try
                ' Zero or negative amounts are skipped entirely, including any tip on that row.
                If decPag > 0 Then
                    ' Lee Forma de Pago
                    Leer_strMetPag()

                    ' Descuento, Paga, Propina

                    Select Case Mid(strPlu, 1, 2)
                        ' PLUs starting with "94" are discounts: the amount is sent as a discount
                        ' and no payment or tip is written.
                        Case "94" ' Descuentos
                            decDsc = decPag
                            Grabar_DscWeb()
                        ' Any other PLU is a payment; a tip is written only when positive, after
                        ' the payment.
                        Case Else
                            Grabar_PagWeb()
                            If decPro > 0 Then
                                Grabar_PropWeb()
                            End If
                    End Select

                End If

            Next intJ

            ' Second pass: sold items; this reload overwrites davCdx with the item view.
            strCdx = "SELECT * FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr)
            Leer_TransaccionesPdv()

            ' cnnBDSku is opened here because the catalogue lookups below run against
            ' modstrcnnBDRfc.
            cnnBDSku.ConnectionString = modstrcnnBDRfc
            cnnBDSku.Open()

            For intJ = 0 To davCdx.Count - 1

                Try
                    strPtr = davCdx(intJ).Item("aPtr").ToString.Trim ' PC-Facturar
                Catch ex As Exception
                    strPtr = "0"
                End Try
                Try
                    strPtr = StrDup(5 - Len(strPtr), "0") & strPtr
                Catch ex As Exception
                    strPtr = ""
                End Try
                Try
                    strFolCta = davCdx(intJ).Item("aFolTxt").ToString.Trim ' Cuenta
                Catch ex As Exception
                    strFolCta = ""
                End Try
                Try
                    strFol = StrDup(6 - Len(strFol), "0") & strFol
                Catch ex As Exception
                    strFol = ""
                End Try

                Try
                    strPlu = davCdx(intJ).Item("aPlu").ToString.Trim
                Catch ex As Exception
                    strPlu = ""
                End Try
                Try
                    strNol = davCdx(intJ).Item("aNomPluL").ToString.Trim
                Catch ex As Exception
                    strNol = ""
                End Try
                Try
                    decCan = CType(davCdx(intJ).Item("aCan"), Decimal)
                Catch ex As Exception
                    decCan = 0
                End Try
                Try
                    decUni = CType(davCdx(intJ).Item("aUni"), Decimal)
                Catch ex As Exception
                    decUni = 0
                End Try

                Try
                    strRcd = davCdx(intJ).Item("aCve").ToString.Trim ' Lote
                Catch ex As Exception
                    strRcd = ""
                End Try
                Try
                    strRcd = StrDup(5 - Len(strRcd), "0") & strRcd
                Catch ex As Exception
                    strRcd = ""
                End Try
                strCarX = ""

                ' Lee Status

                strStaSku = "1"

                Try
                    strTabIva = davCdx(intJ).Item("aTabIva").ToString.Trim
                Catch ex As Exception
                    strTabIva = ""
                End Try

                ' PLU
                strSku = "SELECT * FROM RfcPlu WHERE RfcPlu_Cve = " & PreparaStr(strPlu)
                ' Looks up the PLU in RfcPlu before the SAT lookups are built.
                Leer_SkuWeb()

                ' Cve SAT
                strSku = "SELECT * FROM RfcCatSat WHERE RfcCatSat_Cve = " & PreparaStr(strCveSat)
                ' These two queries are built after Leer_SkuWeb, so they use whatever strCveSat
                ' and strUniSat hold at that point; each description is copied out of strDes
                ' before the next Leer_Des overwrites it.
                Leer_Des()
                strCveSatDes = strDes

                strSku = "SELECT * FROM RfcUniSat WHERE RfcUniSat_Cve = " & PreparaStr(strUniSat)
                Leer_Des()
                strUniSatDes = strDes

                ' Lee el Tipo de Impuesto

                If strTabIva = "" Then
                    ' An empty tax table code is treated as "0" before Leer_Iva.
                    strTabIva = "0"
                End If
                Leer_Iva()

                Try
                    strSkuX = davCdx(intJ).Item("aSku").ToString.Trim ' SKU
                Catch ex As Exception
                    strSkuX = ""
                End Try

                ' Lee el Folio de Cuenta
                strDatos = "SELECT * FROM WebCta WHERE WebCta_Fol = " & PreparaStr(strFolCta)
                ' The account folio lookup runs before pricing, so it precedes the IVA and
                ' discount arithmetic below.
                Leer_Fol()

                ' Obtiene el IVA

                If strIvaInc = "1" Then ' Iva Incluido

                    ' With IVA included, tax is removed first, e.g. aUni 116 at 16% gives 100;
                    ' with decPorDsc 0.10 the net is 90, and for aCan 2 the discount is (100 - 90)
                    ' * 2 = 20.
                    decUniNet = decUni / (1 + (decPorIva / 100))
                    decUniSiv = decUniNet
                    decUniNet = decUniNet * (1 - decPorDsc)
                    decDscUni = (decUniSiv - decUniNet) * decCan

                Else

                    ' Without included IVA the price is already net of tax, e.g. 100 becomes 90 at
                    ' a 0.10 discount.
                    decUniNet = decUni
                    decUniSiv = decUni
                    decUniNet = decUniNet * (1 - decPorDsc)
                    decDscUni = (decUniSiv - decUniNet) * decCan

                End If

                ' All three values are rounded to four decimals only after the discount total has
                ' been computed from the unrounded figures.
                decUniNet = Math.Round(decUniNet, 4)
                decUniSiv = Math.Round(decUniSiv, 4)
                decDscUni = Math.Round(decDscUni, 4)

                ' Pasa a Internet
                If decUniNet > 0 Then
                    ' Items whose net price is zero, e.g. a full discount (decPorDsc 1), are not
                    ' written.
                    Grabar_CdxWeb()
                End If

            Next intJ

            cnnBDWeb.Close()
            cnnBDWeb.Dispose()

            cnnBDSku.Close()
            cnnBDSku.Dispose()

        Catch ex As Exception
            bolErrWeb = True
        Finally
            cnnBDWeb.Close()
            cnnBDSku.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Fills davCdx from the query in strCdx. Errors are swallowed without setting bolErrWeb, and
    ''' davCdx then keeps the view it held before.
    ''' </summary>
    Private Sub Leer_TransaccionesPdv()

        Try

            ' Abre la Tabla
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()

            ' Llena el Data Set
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

            If dasCdx Is Nothing Then
            Else
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If

        Catch ex As Exception
        Finally
            ' The source connection is released immediately; the DataView is then read
            ' disconnected.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sets strMetPag from the WebTab row for the current strPlu, using the already open cnnBDWeb.
    ''' </summary>
    Private Sub Leer_strMetPag()

        ' "01" is the default when no row exists, the read fails, or the column is not a string.
        strMetPag = "01"

        Try

            strDatos = "SELECT * FROM WebTab WHERE WebTab_Plu = " & PreparaStr(strPlu)

            ' Llena el tabla
            cmdDatos = New SqlCommand(strDatos, cnnBDWeb)
            dapDatos.SelectCommand = New SqlCommand(strDatos, cnnBDWeb)
            darDatos = cmdDatos.ExecuteReader

            ' Lee el registro
            If darDatos.HasRows Then
                If darDatos.Read Then
                    Try
                        ' Reads the second column by position, so column order in WebTab matters.
                        strMetPag = darDatos.GetString(1)
                    Catch ex As Exception
                        strMetPag = "01"
                    End Try
                End If
            End If

        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
            dapDatos.Dispose()
            ' The reader must be closed because cnnBDWeb stays open across the payment loop and a
            ' later ExecuteReader on it would fail while this reader is open.
            If Not darDatos Is Nothing Then darDatos.Close()
        End Try

    End Sub

#End Region

End Class
