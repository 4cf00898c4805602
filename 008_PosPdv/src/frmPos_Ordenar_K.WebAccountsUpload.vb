' Moves the rows selected by mPtr from the point-of-sale database into the web database.
' Registrar_CuentasPdv reads vwCta rows, works out a discount fraction for each, and passes each
' row with a positive subtotal to Grabar_CtaWeb. Registrar_TransaccionesPdv then loads vwPag and
' vwCdx through the shared loader Leer_TransaccionesPdv and routes each row to a Grabar_* writer.
' Row values move between steps in form-level fields, not arguments. The item pass prices lines
' with decPorDsc, which Registrar_CuentasPdv assigns, and System.Math is imported so Round can be
' called unqualified.
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Leer_Cuenta must fill davCta before the loop runs. cnnBDWeb stays open for the whole loop,
    ''' so every Grabar_CtaWeb call shares one connection.
    ''' </summary>
    Private Sub Registrar_CuentasPdv()
        Leer_Cuenta()

        ' The connection string is set again before each Open because the same connection objects
        ' are closed and disposed after every use in this class.
        cnnBDWeb.ConnectionString = modstrcnnBDWeb
        cnnBDWeb.Open()

        For intJ = 0 To davCta.Count - 1
            Try
                ' A missing or unreadable column falls back to a default instead of stopping the
                ' loop. The same pattern repeats for every field below.
                strPtr = davCta.Item(intJ).Item("aCon").ToString.Trim
            Catch ex As Exception
                strPtr = "0"
            End Try
            Try
                ' Left-pads with zeros to five characters, so "37" becomes "00037". A value
                ' already five long gets StrDup(0) and is unchanged. A six-character value makes
                ' StrDup get -1, which throws, so the result is "".
                strPtr = StrDup(5 - Len(strPtr), "0") & strPtr
            Catch ex As Exception
                strPtr = ""
            End Try
            Try
                strFol = davCta.Item(intJ).Item("aFol").ToString.Trim
            Catch ex As Exception
                strFol = ""
            End Try
            Try
                strFol = StrDup(6 - Len(strFol), "0") & strFol
            Catch ex As Exception
                strFol = ""
            End Try
            Try
                ' A DBNull or non-numeric value fails conversion to the decimal field and is
                ' replaced by 0.
                decSub = davCta.Item(intJ).Item("aSub")
            Catch ex As Exception
                decSub = 0
            End Try
            Try
                decDsc = davCta.Item(intJ).Item("a94")
            Catch ex As Exception
                decDsc = 0
            End Try
            Try
                decIva = davCta.Item(intJ).Item("aIva")
            Catch ex As Exception
                decIva = 0
            End Try
            Try
                decPro = davCta.Item(intJ).Item("aPro")
            Catch ex As Exception
                decPro = 0
            End Try
            Try
                decCam = davCta.Item(intJ).Item("aCam")
            Catch ex As Exception
                decCam = 0
            End Try
            Try
                strLoc = davCta.Item(intJ).Item("aLoc").ToString.Trim
            Catch ex As Exception
                strLoc = "1"
            End Try

            ' The discount is taken as a fraction of subtotal plus tax. For example, aSub 100,
            ' aIva 16 and a94 11.6 give 11.6 / 116 = 0.1. The check on decSub2 prevents division
            ' by zero.
            decSub2 = decSub + decIva
            decDsc2 = decDsc
            If decSub2 > 0 Then
                Try
                    decPorDsc = decDsc2 / decSub2
                Catch ex As Exception
                    decPorDsc = 0
                End Try
            Else
                decPorDsc = 0
            End If

            ' Rows whose subtotal is zero or negative are not written. Because values are held in
            ' shared fields, every assignment above must happen before Grabar_CtaWeb is called.
            If decSub > 0 Then
                Grabar_CtaWeb()
            End If

        Next

        cnnBDWeb.Close()
        cnnBDWeb.Dispose()
    End Sub

    ''' <summary>
    ''' Runs a query on the point-of-sale connection and exposes the result through davCta. Any
    ''' exception is swallowed, so the caller gets no error signal. The rows are loaded into memory
    ''' by Fill, which is why the connection can be closed in Finally while the view is read
    ''' afterward.
    ''' </summary>
    Private Sub Leer_Cuenta()
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()

            strCta = "SELECT * FROM vwCta " _
                & "WHERE aCon = " & PreparaStr(mPtr)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")

            If Not dasCta Is Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("tabCta").DefaultView
            End If

        Catch ex As Exception

        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs two passes over one shared view, davCdx. The first pass handles vwPag rows, the second
    ''' handles vwCdx rows. cnnBDWeb stays open across both passes and is closed only at the end.
    ''' </summary>
    Private Sub Registrar_TransaccionesPdv()
        strCdx = "SELECT * FROM vwPag " _
            & "WHERE aPtr = " & PreparaStr(mPtr)
        ' Leer_TransaccionesPdv runs whatever SQL is in strCdx, so the query must be assigned just
        ' before each call.
        Leer_TransaccionesPdv()

        cnnBDWeb.ConnectionString = modstrcnnBDWeb
        cnnBDWeb.Open()

        For intJ = 0 To davCdx.Count - 1
            Try
                strPtr = davCdx.Item(intJ).Item("aPtr").ToString.Trim
            Catch ex As Exception
                strPtr = "0"
            End Try
            Try
                strPtr = StrDup(5 - Len(strPtr), "0") & strPtr
            Catch ex As Exception
                strPtr = ""
            End Try
            Try
                strFolCta = davCdx.Item(intJ).Item("aFolTxt").ToString.Trim
            Catch ex As Exception
                strFolCta = ""
            End Try
            Try
                strFol = StrDup(6 - Len(strFol), "0") & strFol
            Catch ex As Exception
                strFol = ""
            End Try
            Try
                strPlu = davCdx.Item(intJ).Item("aPlu").ToString.Trim
            Catch ex As Exception
                strPlu = ""
            End Try
            Try
                strNol = davCdx.Item(intJ).Item("aNomL").ToString.Trim
            Catch ex As Exception
                strNol = ""
            End Try
            Try
                decPag = davCdx.Item(intJ).Item("aImp")
            Catch ex As Exception
                decPag = 0
            End Try
            Try
                decPro = davCdx.Item(intJ).Item("aPro")
            Catch ex As Exception
                decPro = 0
            End Try
            Try
                strRcd = davCdx.Item(intJ).Item("aCon").ToString.Trim
            Catch ex As Exception
                strRcd = "0"
            End Try
            Try
                strRcd = StrDup(5 - Len(strRcd), "0") & strRcd
            Catch ex As Exception
                strRcd = ""
            End Try

            ' Only positive amounts are processed. Mid on an empty strPlu returns "", which falls
            ' to Case Else. A PLU beginning "94" is sent to Grabar_DscWeb with its amount in
            ' decDsc. Every other PLU is written as a payment, and Grabar_PropWeb runs only when
            ' decPro is positive.
            If decPag > 0 Then
                Leer_strMetPag()
                Select Case Mid(strPlu, 1, 2)
                    Case "94"
                        decDsc = decPag
                        Grabar_DscWeb()
                    Case Else
                        Grabar_PagWeb()
                        If decPro > 0 Then
                            Grabar_PropWeb()
                        End If
                End Select
            End If
        Next

        ' Reloading replaces the payment rows in davCdx, so the first pass must be finished before
        ' this point.
        strCdx = "SELECT * FROM vwCdx " _
            & "WHERE aPtr = " & PreparaStr(mPtr)
        Leer_TransaccionesPdv()

        ' cnnBDSku serves the lookups that follow. It is opened once for the whole item loop.
        cnnBDSku.ConnectionString = modstrcnnBDRfc
        cnnBDSku.Open()

        For intJ = 0 To davCdx.Count - 1
            Try
                strPtr = davCdx.Item(intJ).Item("aPtr").ToString.Trim
            Catch ex As Exception
                strPtr = "0"
            End Try
            Try
                strPtr = StrDup(5 - Len(strPtr), "0") & strPtr
            Catch ex As Exception
                strPtr = ""
            End Try
            Try
                strFolCta = davCdx.Item(intJ).Item("aFolTxt").ToString.Trim
            Catch ex As Exception
                strFolCta = ""
            End Try
            Try
                strFol = StrDup(6 - Len(strFol), "0") & strFol
            Catch ex As Exception
                strFol = ""
            End Try
            Try
                strPlu = davCdx.Item(intJ).Item("aPlu").ToString.Trim
            Catch ex As Exception
                strPlu = ""
            End Try
            Try
                strNol = davCdx.Item(intJ).Item("aNomPluL").ToString.Trim
            Catch ex As Exception
                strNol = ""
            End Try
            Try
                decCan = davCdx.Item(intJ).Item("aCan")
            Catch ex As Exception
                decCan = 0
            End Try
            Try
                decUni = davCdx.Item(intJ).Item("aUni")
            Catch ex As Exception
                decUni = 0
            End Try
            Try
                strRcd = davCdx.Item(intJ).Item("aCve").ToString.Trim
            Catch ex As Exception
                strRcd = ""
            End Try
            Try
                strRcd = StrDup(5 - Len(strRcd), "0") & strRcd
            Catch ex As Exception
                strRcd = ""
            End Try
            strCarX = ""
            strStaSku = "1"
            Try
                strTabIva = davCdx.Item(intJ).Item("aTabIva").ToString.Trim
            Catch ex As Exception
                strTabIva = ""
            End Try
            ' Leer_SkuWeb runs first. The next two lookups are keyed on strCveSat and strUniSat as
            ' they stand after it. Each lookup copies strDes immediately, because the next
            ' Leer_Des call overwrites it.
            strSku = "SELECT * FROM RfcPlu" _
                        & " WHERE RfcPlu_Cve = " + PreparaStr(strPlu)
            Leer_SkuWeb()
            strSku = "SELECT * FROM RfcCatSat" _
                        & " WHERE RfcCatSat_Cve = " + PreparaStr(strCveSat)
            Leer_Des()
            strCveSatDes = strDes
            strSku = "SELECT * FROM RfcUniSat" _
                        & " WHERE RfcUniSat_Cve = " + PreparaStr(strUniSat)
            Leer_Des()
            strUniSatDes = strDes

            ' An empty tax-table code is passed to Leer_Iva as "0".
            If strTabIva = "" Then
                strTabIva = "0"
            End If

            Leer_Iva()
            Try
                strSkuX = davCdx.Item(intJ).Item("aSku").ToString.Trim
            Catch ex As Exception
                strSkuX = ""
            End Try
            strDatos = "SELECT * FROM WebCta" _
                & " WHERE WebCta_Fol = " + PreparaStr(strFolCta)
            ' Leer_Fol runs before pricing, keyed by the row's aFolTxt value, and the pricing
            ' below reads strIvaInc.
            Leer_Fol()
            ' When the price includes tax, tax is removed first. For example, decUni 116 with
            ' decPorIva 16 gives 100. With decPorDsc 0.1 the net price is 90, and with decCan 2
            ' decDscUni is (100 - 90) * 2 = 20. Otherwise decUni is used as the pre-tax price.
            If strIvaInc = "1" Then
                decUniNet = decUni / (1 + (decPorIva / 100))
                decUniSiv = decUniNet
                decUniNet = decUniNet * (1 - decPorDsc)
                decDscUni = (decUniSiv - decUniNet) * decCan
            Else
                decUniNet = decUni
                decUniSiv = decUni
                decUniNet = decUniNet * (1 - decPorDsc)
                decDscUni = (decUniSiv - decUniNet) * decCan
            End If
            ' Values are rounded to four decimals after the discount total is computed, so
            ' decDscUni comes from unrounded prices.
            decUniNet = Round(decUniNet, 4)
            decUniSiv = Round(decUniSiv, 4)
            decDscUni = Round(decDscUni, 4)
            ' Lines with a zero net price are skipped. This includes a full discount, where
            ' decPorDsc is 1.
            If decUniNet > 0 Then
                Grabar_CdxWeb()
            End If
        Next

        cnnBDWeb.Close()
        cnnBDWeb.Dispose()

        cnnBDSku.Close()
        cnnBDSku.Dispose()

    End Sub

    ''' <summary>
    ''' Fills davCdx from whatever query is in strCdx, using the point-of-sale database. Errors are
    ''' swallowed, and the view is read after the connection is closed.
    ''' </summary>
    Private Sub Leer_TransaccionesPdv()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If

        Catch ex As Exception

        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Sets strMetPag to the second column of the first WebTab row matching strPlu. It keeps "01"
    ''' when no row matches or the value cannot be read as a string. It runs on cnnBDWeb, so that
    ''' connection must already be open.
    ''' </summary>
    Private Sub Leer_strMetPag()
        strMetPag = "01"

        Try
            strDatos = "SELECT * FROM WebTab" _
                & " WHERE WebTab_Plu = " + PreparaStr(strPlu)
            cmdDatos = New SqlCommand(strDatos, cnnBDWeb)
            dapDatos.SelectCommand = New SqlCommand(strDatos, cnnBDWeb)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows = True Then
                If darDatos.Read = True Then
                    Try
                        strMetPag = darDatos.GetString(1)
                    Catch ex As Exception
                        strMetPag = "01"
                    End Try
                End If
            End If

        Catch ex As Exception

        Finally
            ' The reader is closed so cnnBDWeb can run the next command. A SqlConnection accepts
            ' only one open reader at a time unless multiple active result sets are enabled.
            With Me
                .cmdDatos.Dispose()
                .dapDatos.Dispose()
                .darDatos.Close()
            End With
        End Try
    End Sub

End Class
