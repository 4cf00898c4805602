' Builds the cancellations, cash entries/exits and payment-method sections of the point-of-sale
' report. It queries summary views and appends rows to data views. Every row is staged in shared
' form fields (strNomLx, decCan, decTot, strTot, strSta) and then copied into davCan, davEse or
' davForPag by an Asignar_* routine, so each field must be set before its Asignar call. The query
' routines open cnnBDSum and read scalar results into module fields such as mdecCanc or dec91e,
' using zero when a query fails. EntSalEfe calls Calcular_9192 partway through and ends with
' Asigna_Variables, which rewrites several of the fields it has just reported.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs three scalar queries over the same vwCdx row set: voided rows (aVod 'V', aMod '0')
    ''' whose aPlu does not start with '889'. They give the cancelled amount, the number of distinct
    ''' accounts, and the cancelled quantity.
    ''' </summary>
    Private Sub Calcular_Cancelaciones()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()


        strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aVod = 'V' AND aMod = '0' AND NOT SUBSTRING(aPlu, 1, 3) = '889'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        ' With no matching rows, SUM returns NULL, and converting DBNull to a number throws, so
        ' the Catch also covers the empty case and leaves 0.
        Try
            mdecCanc = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecCanc = 0
        End Try

        strSum = "SELECT COUNT(DISTINCT(aCta)) FROM vwCdx WHERE aVod = 'V' AND aMod = '0' AND NOT SUBSTRING(aPlu, 1, 3) = '889'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintCancCta = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mintCancCta = 0
        End Try

        strSum = "SELECT SUM(aCan) FROM vwCdx WHERE aVod = 'V' AND aMod = '0' AND NOT SUBSTRING(aPlu, 1, 3) = '889'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintCancPlu = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mintCancPlu = 0
        End Try

        cnnBDSum.Close()

        cnnBDSum.Dispose()

    End Sub


    ''' <summary>
    ''' Adds three lines to davCan. The heading carries the cancelled amount, and the two indented
    ''' lines carry counts. The text goes in aPlu while aCan stays 0.
    ''' </summary>
    Private Sub CtaPerCan()

        strNomLx = "CANCELACIONES"
        decCan = 0
        decTot = mdecCanc
        ' The "00" forces two integer digits and the grouping separator applies above 999. For
        ' example, 5.5 becomes "05.50" and 1234.5 becomes "1,234.50".
        strTot = Format(decTot, "#,##00.00").ToString
        strSta = "1"
        Asignar_Can()

        strNomLx = "  En cuentas"
        decCan = 0
        decTot = mintCancCta
        strTot = Format(decTot, "#0").ToString
        strSta = "0"
        Asignar_Can()


        strNomLx = "  Plus cancelados"
        decCan = 0
        decTot = mintCancPlu
        strTot = Format(decTot, "#0").ToString
        strSta = "0"
        Asignar_Can()

    End Sub

    ''' <summary>
    ''' Copies the staged fields into a new davCan row: the label to aDes, the quantity to aCan, the
    ''' formatted text to aPlu and the flag to aVod. Errors are shown to the user instead of being
    ''' raised.
    ''' </summary>
    Private Sub Asignar_Can()

        Try
            Dim drNew As DataRowView = davCan.AddNew
            drNew.BeginEdit()
            drNew.Item("aDes") = strNomLx
            drNew.Item("aCan") = decCan
            drNew.Item("aPlu") = strTot
            drNew.Item("aVod") = strSta
            drNew.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    Private Sub EntSalEfe()

        ' This query yields a single row that only fixes the column names and types (aDes, aCan,
        ' aTot, aVod) for Leer_Ese.
        strEse = "SELECT  '-' As aDes, 0.00 AS aCan, 0.00 AS aTot, '-' AS aVod "
        Leer_Ese()

        ' Row 0 is deleted before any line is added, and a failure here is ignored.
        Try
            davEse.Delete(0)
        Catch ex As Exception

        End Try

        Cursor.Current = Cursors.WaitCursor

        ' A blank separator line is added only when the fund total is non-zero.
        If mdec97 <> 0 Then
            Insertar_LineaEnBlanco()

        End If

        strNomLx = "E/S FONDOS"
        decCan = 0
        decTot = 0
        strSta = "1"
        Asignar_Ese()

        strNomLx = "Ent Efectivo"
        decCan = intNumEntEfe
        decTot = mdecEntEfe
        strSta = "0"
        Asignar_Ese()

        strNomLx = "Vta certificados"
        decCan = intNumVtaCer
        decTot = mdecVtaCer
        strSta = "0"
        Asignar_Ese()

        strNomLx = "Anticipos"
        decCan = intNumAnticip
        decTot = mdecAnticip
        strSta = "0"
        Asignar_Ese()

        strNomLx = "Sal Efectivo"
        decCan = intNumSalEfe
        decTot = mdecSalEfe
        strSta = "0"
        Asignar_Ese()

        ' This line shows mdec97 as it stands before Asigna_Variables recomputes it at the end of
        ' this routine.
        strNomLx = "Tot E/S fondos"
        decCan = 0
        decTot = mdec97
        strSta = "1"
        Asignar_Ese()

        ' This value is computed only to decide on the separator. It is recomputed after
        ' Calcular_9192 for the actual line.
        decTot = mdecEfeCob - Math.Abs(mdecCam) - Math.Abs(mdecPro)

        If decTot > 0 Then
            Insertar_LineaEnBlanco()
        End If

        ' Must run before the lines below, because it fills dec91e, dec91s and dec92e.
        Calcular_9192()

        strNomLx = "Efectivo Neto"
        decCan = 0
        ' Net cash is cash collected minus the absolute values of mdecCam and mdecPro. For
        ' example, 1000 − |−50| − |20| = 930.
        decTot = mdecEfeCob - Math.Abs(mdecCam) - Math.Abs(mdecPro)
        decTotx = decTot
        strSta = "0"
        Asignar_Ese()

        strNomLx = "E/S Efectivo"
        decCan = 0
        decTot = dec91e + dec91s

        strSta = "0"
        Asignar_Ese()

        strNomLx = "TOT Efectivo"
        decCan = 0
        ' decTotE and decTotT hold the cash and card totals so they can be added into "TOTAL en
        ' caja" below.
        decTot = decTotx + dec91e + dec91s
        decTotE = decTot
        strSta = "1"
        Asignar_Ese()

        If mdec92 > 0 Then

            Insertar_LineaEnBlanco()
        End If

        strNomLx = "Tarjetas"
        decCan = 0
        decTot = mdec92
        strSta = "0"
        Asignar_Ese()

        strNomLx = "E/S Tarjetas"
        decCan = 0
        decTot = dec92e
        strSta = "0"
        Asignar_Ese()

        strNomLx = "TOT tarjetas"
        decCan = 0
        decTot = mdec92 + dec92e
        decTotT = decTot
        strSta = "1"
        Asignar_Ese()

        decTot = decTotE + decTotT
        If decTot > 0 Then
            Insertar_LineaEnBlanco()
        End If

        strNomLx = "TOTAL en caja"
        decCan = 0
        decTot = decTotE + decTotT
        strSta = "1"
        Asignar_Ese()

        ' Asigna_Variables flips the signs of the movement amounts, so calling it twice undoes the
        ' flip.
        Asigna_Variables()

    End Sub

    ''' <summary>
    ''' Zeroes the cash-entry and cash-exit amounts and counts, mdec97, and the three sums filled by
    ''' Calcular_9192. The certificate and advance totals are not touched.
    ''' </summary>
    Private Sub Iniciar_VariablesES()

        mdecEntEfe = 0
        intNumEntEfe = 0
        mdecSalEfe = 0
        intNumSalEfe = 0
        mdec97 = 0
        dec91e = 0
        dec91s = 0
        dec92e = 0
    End Sub

    ''' <summary>
    ''' Sums the cash column a91 and the card column a92 in vwCta for fund-entry rows (Antici,
    ''' Certif, EntEfe) and the a91 column for SalEfe rows. The sums are limited to one register
    ''' when mCaj is set.
    ''' </summary>
    Private Sub Calcular_9192()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        Dim inCaja As String
        Try
            ' Only the first four characters of mCaj are used. For example, "0012345" becomes
            ' "0012".
            inCaja = Mid(mCaj, 1, 4)
        Catch ex As Exception
            inCaja = ""
        End Try

        ' An empty register code drops the aCaj condition, so the sums cover every register.
        If inCaja = "" Then
            strSum = "SELECT SUM(a91) FROM vwCta " _
            & " WHERE (aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = 'EntEfe')"
        Else
            strSum = "SELECT SUM(a91) FROM vwCta " _
            & " WHERE (aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = 'EntEfe') " _
            & " AND aCaj = " & PreparaStr(inCaja)
        End If

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            dec91e = cmdSum.ExecuteScalar()
        Catch ex As Exception
            dec91e = 0
        End Try


        If inCaja = "" Then
            strSum = "SELECT SUM(a91) FROM vwCta " _
            & " WHERE aFolTxt = 'SalEfe'"
        Else
            strSum = "SELECT SUM(a91) FROM vwCta " _
            & " WHERE aFolTxt = 'SalEfe' " _
            & " AND aCaj = " & PreparaStr(inCaja)
        End If

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            dec91s = cmdSum.ExecuteScalar()
        Catch ex As Exception
            dec91s = 0
        End Try

        If mCaj = "" Then
            strSum = "SELECT SUM(a92) FROM vwCta " _
            & " WHERE (aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = 'EntEfe')"
        Else
            strSum = "SELECT SUM(a92) FROM vwCta " _
            & " WHERE (aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = 'EntEfe') " _
            & " AND aCaj = " & PreparaStr(inCaja)
        End If

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            dec92e = cmdSum.ExecuteScalar()
        Catch ex As Exception
            dec92e = 0
        End Try

        cnnBDSum.Close()

        cnnBDSum.Dispose()

    End Sub

    ''' <summary>
    ''' Adds the document tenders, the subtotal and the collection totals to davForPag, then
    ''' publishes the view through modDataViewForPag.
    ''' </summary>
    Private Sub ForPag()

        ' The aCan column is typed as an integer here (0) and not as 0.00 as in the cash section.
        strForPag = "SELECT  '-' As aDes, 0 AS aCan, 0.00 AS aTot, '-' AS aVod "
        Leer_ForPag()

        Cursor.Current = Cursors.WaitCursor

        strNomLx = "CREDITO"
        decCan = 0
        decTot = mdec93
        strSta = "0"
        Asignar_ForPag()

        strNomLx = "CORT/DESC"
        decCan = 0
        decTot = mdec94
        strSta = "0"
        Asignar_ForPag()

        strNomLx = "CERTIFICADOS"
        decCan = 0
        decTot = mdec95
        strSta = "0"
        Asignar_ForPag()

        strNomLx = "RECOMPENSAS"
        decCan = 0
        decTot = mdec96
        strSta = "0"
        Asignar_ForPag()

        strNomLx = "CUARTOS"
        decCan = 0
        decTot = mdec98
        strSta = "0"
        Asignar_ForPag()

        strNomLx = "VALES"
        decCan = 0
        decTot = mdec99
        strSta = "0"
        Asignar_ForPag()

        ' mdec97 is left out of this sum. The "DOCUMENTOS" subtotal line appears only when the sum
        ' is non-zero.
        mdecPagos = mdec93 + mdec94 + mdec95 + mdec96 + mdec98 + mdec99
        If mdecPagos <> 0 Then


            strNomLx = "   DOCUMENTOS"
            decCan = 0
            decTot = mdecPagos
            strSta = "1"
            Asignar_ForPag()


        End If

        ' Worked example: mdec91 1000, mdecPro 0, mdec92 500 and mdecPagos 200 (with mdec94 50)
        ' give a total collected of 1700 and a net sale of 1650.
        mdecTotCob = mdec91 + mdecPro + mdec92 + mdecPagos
        If mdecTotCob <> 0 Then
            ' Insertar_Linea only clears the staged fields, so the Asignar_ForPag call after it
            ' writes an empty row.
            Insertar_Linea()
            Asignar_ForPag()

            strNomLx = "TOTAL COBRADO"
            decCan = 0
            decTot = mdecTotCob
            strSta = "1"
            Asignar_ForPag()

            strNomLx = " Cortesias"
            decCan = 0
            ' Courtesies are written as a negative amount because they are subtracted to get the
            ' net sale.
            decTot = -mdec94
            strSta = "0"
            Asignar_ForPag()

            mdecTotVta = mdecTotCob - mdec94
            strNomLx = "VENTA NETA"
            decCan = 0
            decTot = mdecTotVta
            strSta = "1"
            Asignar_ForPag()

        End If

        ' Unlike EntSalEfe, this routine removes row 0 only after all lines are added, and a
        ' failure here is ignored.
        Try
            davForPag.Delete(0)
        Catch ex As Exception

        End Try

        modDataViewForPag = davForPag
    End Sub

    Private Sub Insertar_Linea()
        strNomLx = ""
        decCan = 0
        decTot = 0
        strSta = "0"
    End Sub


    ''' <summary>
    ''' Negates the four movement amounts, makes their counts positive, and rebuilds mdec97 from the
    ''' negated amounts. For example, entries −500 and exits 200 become 500 and −200, so mdec97 =
    ''' 300.
    ''' </summary>
    Private Sub Asigna_Variables()

        mdecEntEfe = -1 * mdecEntEfe
        mdecVtaCer = -1 * mdecVtaCer
        mdecAnticip = -1 * mdecAnticip
        mdecSalEfe = -1 * mdecSalEfe

        mintEntEfe = Math.Abs(mintEntEfe)
        mintVtaCer = Math.Abs(mintVtaCer)
        mintAntici = Math.Abs(mintAntici)
        mintSalEfe = Math.Abs(mintSalEfe)

        mdec97 = mdecEntEfe + mdecVtaCer + mdecAnticip + mdecSalEfe

        ' Each call adds mdecPro to mdec91 again, so the calling order decides how many times
        ' mdecPro is counted.
        mdec91 = mdec91 + mdecPro

    End Sub
End Class
