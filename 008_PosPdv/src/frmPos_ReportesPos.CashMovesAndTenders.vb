' Builds the rows of two sections of a point-of-sale report: cash entries and exits with the
' resulting cash and card totals, and the payment-form and net-sale summary. It also fills payment
' amounts, computes the employee share and commission queries, and reads the tax table. Each view
' starts from a one-row literal query that fixes its columns (aDes, aCan, aTot, aVod), and that
' seed row is then deleted. The form-level fields strNomLx, decCan, decTot and strSta act as a
' one-line buffer: set all four, then call Asignar_Ese or Asignar_ForPag to append a row.
' Calcular_9192 must run before its dec91e, dec91s and dec92e sums are shown, and Asigna_Variables
' changes shared totals, so the order of calls matters.
#Region " Options "
Option Strict Off
Option Explicit On
#End Region
Imports System.Math
Imports System.Data.SqlClient

Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    Private Sub EntSalEfe()
        ' The literal SELECT returns one row only to give davEse its columns; aCan and aTot are
        ' typed from the 0.00 literals.
        strEse = "SELECT  '-' As aDes, " _
                    & "0.00 AS aCan, " _
                    & "0.00 AS aTot, " _
                    & "'-' AS aVod "
        Leer_Ese()
        Try
            ' Removes the seed row so only the lines added below remain; if Leer_Ese failed and
            ' the view is empty, the error is ignored.
            davEse.Delete(0)
        Catch ex As Exception
        End Try
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' A blank separator row is added only when the entry/exit total is nonzero.
        If Not mdec97 = 0 Then
            Insertar_LineaEnBlanco()
        End If
        strNomLx = "E/S FONDOS"
        decCan = 0.0
        decTot = 0.0
        ' strSta is written to aVod and is "1" on heading and total lines and "0" on detail lines,
        ' here and below.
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
        strNomLx = "Tot E/S fondos"
        decCan = 0.0
        decTot = mdec97
        strSta = "1"
        Asignar_Ese()
        ' Computed only to decide whether a separator goes first; Insertar_LineaEnBlanco resets
        ' decTot to 0, so the same value is computed again before the "Efectivo Neto" row.
        decTot = mdecEfeCob - Math.Abs(mdecCam) - System.Math.Abs(mdecPro)
        If decTot > 0.0 Then
            Insertar_LineaEnBlanco()
        End If
        ' Fills dec91e, dec91s and dec92e from the database; the rows below depend on it running
        ' first.
        Calcular_9192()
        strNomLx = "Efectivo Neto"
        decCan = 0.0
        decTot = mdecEfeCob - Math.Abs(mdecCam) - System.Math.Abs(mdecPro)
        ' Net cash is kept in decTotx because decTot is reused for the next rows.
        decTotx = decTot
        strSta = "0"
        Asignar_Ese()

        strNomLx = "E/S Efectivo"
        decCan = 0.0
        decTot = dec91e + dec91s
        strSta = "0"
        Asignar_Ese()

        strNomLx = "TOT Efectivo"
        decCan = 0.0
        ' Example: mdecEfeCob 1000, mdecCam -50, mdecPro 20 give net cash 930; with dec91e 200 and
        ' dec91s -80 the total cash row is 930 + 120 = 1050.
        decTot = decTotx + dec91e + dec91s
        decTotE = decTot
        strSta = "1"
        Asignar_Ese()
        If mdec92 > 0.0 Then
            Insertar_LineaEnBlanco()
        End If
        strNomLx = "Tarjetas"
        decCan = 0.0
        decTot = mdec92
        strSta = "0"
        Asignar_Ese()

        strNomLx = "E/S Tarjetas"
        decCan = 0.0
        decTot = dec92e
        strSta = "0"
        Asignar_Ese()
        strNomLx = "TOT tarjetas"
        decCan = 0.0
        ' Example: cards 300 plus card entries 40 give 340, which is kept in decTotT for the grand
        ' total.
        decTot = mdec92 + dec92e
        decTotT = decTot
        strSta = "1"
        Asignar_Ese()

        decTot = decTotE + decTotT
        If decTot > 0.0 Then
            Insertar_LineaEnBlanco()
        End If
        strNomLx = "TOTAL en caja"
        decCan = 0.0
        ' Recomputed because the separator call may have set decTot to 0; with the figures above
        ' the result is 1050 + 340 = 1390.
        decTot = decTotE + decTotT
        strSta = "1"
        Asignar_Ese()

        ' Runs after all rows are added, so the rows above show the amounts before
        ' Asigna_Variables flips their signs.
        Asigna_Variables()
    End Sub
    ''' <summary>
    ''' Zeroes the entry and exit amounts and counts, mdec97 and the three sums that Calcular_9192
    ''' fills; certificate and advance values are left unchanged.
    ''' </summary>
    Private Sub Iniciar_VariablesES()
        mdecEntEfe = 0.0
        intNumEntEfe = 0
        mdecSalEfe = 0.0
        intNumSalEfe = 0
        mdec97 = 0.0
        dec91e = 0.0
        dec91s = 0.0
        dec92e = 0.0
    End Sub
    ''' <summary>
    ''' Runs three scalar SUM queries over vwCta on one connection and stores the results in dec91e
    ''' (a91 for advance, certificate and cash-entry folios), dec91s (a91 for cash-exit folios) and
    ''' dec92e (a92 for the entry folios).
    ''' </summary>
    Private Sub Calcular_9192()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        Dim strStaCaj As String
        Try
            ' The register filter uses the first four characters of mCaj; an empty result means no
            ' filter, so the sums cover every register.
            strStaCaj = Mid(mCaj, 1, 4)
        Catch ex As Exception
            strStaCaj = ""
        End Try
        If strStaCaj = "" Then
            strSum = "SELECT SUM(a91) " _
                    & "FROM vwCta  " _
                    & "WHERE (aFolTxt = " & "'Antici'" _
                    & " OR aFolTxt = " & "'Certif'" _
                    & " OR aFolTxt = " & "'EntEfe')"
        Else
            strSum = "SELECT SUM(a91) " _
                    & "FROM vwCta  " _
                    & "WHERE (aFolTxt = " & "'Antici'" _
                    & " OR aFolTxt = " & "'Certif'" _
                    & " OR aFolTxt = " & "'EntEfe') " _
                    & " AND aCaj = " & PreparaStr(strStaCaj)
        End If
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' SUM over no rows returns DBNull, which cannot be converted to a decimal; the catch
            ' then stores 0.
            dec91e = cmdSum.ExecuteScalar
        Catch ex As Exception
            dec91e = 0.0
        End Try
        If strStaCaj = "" Then
            strSum = "SELECT SUM(a91) " _
                    & "FROM vwCta  " _
                    & "WHERE aFolTxt = " & "'SalEfe'"
        Else
            strSum = "SELECT SUM(a91) " _
                    & "FROM vwCta  " _
                    & "WHERE aFolTxt = " & "'SalEfe' " _
                    & " AND aCaj = " & PreparaStr(strStaCaj)
        End If
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            dec91s = cmdSum.ExecuteScalar
        Catch ex As Exception
            dec91s = 0.0
        End Try
        If mCaj = "" Then
            strSum = "SELECT SUM(a92) " _
                    & "FROM vwCta  " _
                    & "WHERE (aFolTxt = " & "'Antici'" _
                    & " OR aFolTxt = " & "'Certif'" _
                    & " OR aFolTxt = " & "'EntEfe')"
        Else
            strSum = "SELECT SUM(a92) " _
                    & "FROM vwCta  " _
                    & "WHERE (aFolTxt = " & "'Antici'" _
                    & " OR aFolTxt = " & "'Certif'" _
                    & " OR aFolTxt = " & "'EntEfe') " _
                    & " AND aCaj = " & PreparaStr(strStaCaj)
        End If
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            dec92e = cmdSum.ExecuteScalar
        Catch ex As Exception
            dec92e = 0.0
        End Try
        ' The connection is closed and disposed here; the next user sets ConnectionString again
        ' before opening it.
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub
    ''' <summary>
    ''' Builds the payment-form section in davForPag and publishes it through modDataViewForPag.
    ''' </summary>
    Private Sub ForPag()
        ' Seed query for the view's columns; unlike the entry/exit section, aCan comes from an
        ' integer literal.
        strForPag = "SELECT  '-' As aDes, " _
                    & "0 AS aCan, " _
                    & "0.00 AS aTot, " _
                    & "'-' AS aVod "
        Leer_ForPag()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        strNomLx = "CREDITO"
        decCan = 0.0
        decTot = mdec93
        strSta = "0"
        Asignar_ForPag()
        strNomLx = "CORT/DESC"
        decCan = 0.0
        decTot = mdec94
        strSta = "0"
        Asignar_ForPag()
        strNomLx = "CERTIFICADOS"
        decCan = 0.0
        decTot = mdec95
        strSta = "0"
        Asignar_ForPag()
        strNomLx = "RECOMPENSAS"
        decCan = 0.0
        decTot = mdec96
        strSta = "0"
        Asignar_ForPag()
        strNomLx = "CUARTOS"
        decCan = 0.0
        decTot = mdec98
        strSta = "0"
        Asignar_ForPag()
        strNomLx = "VALES"
        decCan = 0.0
        decTot = mdec99
        strSta = "0"
        Asignar_ForPag()
        ' mdec97 is left out because it holds the entry/exit total, not a payment form.
        mdecPagos = mdec93 + mdec94 + mdec95 + mdec96 + mdec98 + mdec99
        If mdecPagos <> 0 Then
            strNomLx = "   DOCUMENTOS"
            decCan = 0.0
            decTot = mdecPagos
            strSta = "1"
            Asignar_ForPag()
        End If
        ' Example: mdec91 500, mdecPro 20, mdec92 300 and documents 180 (mdec94 30) give total
        ' collected 1000 and net sale 1000 - 30 = 970.
        mdecTotCob = mdec91 + mdecPro + mdec92 + mdecPagos
        If mdecTotCob <> 0 Then
            ' Insertar_Linea only clears the buffer fields; the following Asignar_ForPag is what
            ' appends the blank row.
            Insertar_Linea()
            Asignar_ForPag()
            strNomLx = "TOTAL COBRADO"
            decCan = 0.0
            decTot = mdecTotCob
            strSta = "1"
            Asignar_ForPag()
            strNomLx = " Cortesias"
            decCan = 0.0
            decTot = -mdec94
            strSta = "0"
            Asignar_ForPag()
            mdecTotVta = mdecTotCob - mdec94
            strNomLx = "VENTA NETA"
            decCan = 0.0
            decTot = mdecTotVta
            strSta = "1"
            Asignar_ForPag()
        End If
        ' The seed row is removed only after all lines are added, unlike in EntSalEfe.
        Try
            davForPag.Delete(0)
        Catch ex As Exception
        End Try
        modDataViewForPag = davForPag
    End Sub
    ''' <summary>
    ''' Sets the row buffer to an empty line with zero amounts and status "0"; it adds no row
    ''' itself.
    ''' </summary>
    Private Sub Insertar_Linea()
        strNomLx = ""
        decCan = 0.0
        decTot = 0.0
        strSta = "0"
    End Sub
    ''' <summary>
    ''' Turns the four entry/exit amounts negative-for-positive, makes the counts positive and
    ''' rebuilds mdec97 from the flipped amounts, then adds mdecPro to mdec91. A second call flips
    ''' the signs back and adds mdecPro again.
    ''' </summary>
    Private Sub Asigna_Variables()
        mdecEntEfe = -mdecEntEfe
        mdecVtaCer = -mdecVtaCer
        mdecAnticip = -mdecAnticip
        mdecSalEfe = -mdecSalEfe
        mintEntEfe = Math.Abs(mintEntEfe)
        mintVtaCer = Math.Abs(mintVtaCer)
        mintAntici = Math.Abs(mintAntici)
        mintSalEfe = Math.Abs(mintSalEfe)
        mdec97 = mdecEntEfe + mdecVtaCer + mdecAnticip + mdecSalEfe
        mdec91 += mdecPro
    End Sub
    ''' <summary>
    ''' Appends one row to davEse from the four buffer fields; any error is shown in a message box
    ''' and no row is added.
    ''' </summary>
    Private Sub Asignar_Ese()
        Try
            Dim drvNew As DataRowView = davEse.AddNew
            drvNew.BeginEdit()
            drvNew("aDes") = strNomLx
            drvNew("aCan") = decCan
            drvNew("aTot") = decTot
            drvNew("aVod") = strSta
            drvNew.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the buffer and appends it as an empty row, leaving decTot at 0 for the caller.
    ''' </summary>
    Private Sub Insertar_LineaEnBlanco()
        Insertar_Linea()
        Try
            Dim drvNew As DataRowView = davEse.AddNew
            drvNew.BeginEdit()
            drvNew("aDes") = strNomLx
            drvNew("aCan") = decCan
            drvNew("aTot") = decTot
            drvNew("aVod") = strSta
            drvNew.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    Private Sub Asignar_ForPag()
        ' Rows are added to the payment-form view only when character 155 of mVecPdv is "1"; when
        ' it is, both branches append the same row, so zero amounts appear too.
        If Mid(mVecPdv, 155, 1) = "1" Then
            If Not decTot = 0.0 Then
                Try
                    Dim drvNew As DataRowView = davForPag.AddNew
                    drvNew.BeginEdit()
                    drvNew("aDes") = strNomLx
                    drvNew("aCan") = decCan
                    drvNew("aTot") = decTot
                    drvNew("aVod") = strSta
                    drvNew.EndEdit()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Else
                Try
                    Dim drvNew As DataRowView = davForPag.AddNew
                    drvNew.BeginEdit()
                    drvNew("aDes") = strNomLx
                    drvNew("aCan") = decCan
                    drvNew("aTot") = decTot
                    drvNew("aVod") = strSta
                    drvNew.EndEdit()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Replaces the contents of dasEse with the result of strEse and points davEse at its default
    ''' view; errors are shown in a message box.
    ''' </summary>
    Private Sub Leer_Ese()
        Try
            dasEse.Clear()
            cnnBDEse.ConnectionString = modstrcnnBDPdv
            cnnBDEse.Open()
            dapEse.SelectCommand = New SqlCommand(strEse, cnnBDEse)
            dapEse.Fill(dasEse, "tabEse")
            davEse = dasEse.Tables("tabEse").DefaultView
            If Not dasEse Is Nothing Then
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The adapter and connection are released even when the fill fails.
            dapEse.Dispose()
            cnnBDEse.Close()
            cnnBDEse.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sets mCorteEmp to the employee's share text, or leaves it empty when there is no employee or
    ''' the base is not positive.
    ''' </summary>
    Private Sub Calcular_Corte()
        mCorteEmp = ""
        If Not mEmpleado = "" Then
            ' When character 128 of mVecPdv is "1", courtesies (mdec94) are left out of the base.
            If Mid(mVecPdv, 128, 1) = "1" Then
                decCorte = mdec91 + mdec92 + mdecPro
            Else
                decCorte = mdec91 + mdec92 + mdecPro + mdec94
            End If
            If decCorte > 0.0 Then
                ' Example: base 1000 with mPropPorc 5 gives 50, shown as mPropDes, four spaces and
                ' "50.00".
                decPago = decCorte * (mPropPorc / 100)
                If decPago = 0.0 Then
                    mCorteEmp = ""
                Else
                    mCorteEmp = mPropDes & "    " & Format(decPago, "##0.00").ToString
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' For each row of davPag, works out the net amount (aNet) and a foreign-currency amount (aDls)
    ''' from the payment code, amount and change, using one open connection for the rate lookups.
    ''' </summary>
    Private Sub Exhibe_Pagos()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        ' Each column read has its own fallback, so a missing or null value yields an empty code,
        ' zero amounts or a rate of 1 instead of stopping the loop.
        For intI = 0 To davPag.Count - 1
            decNet = 0.0
            DecDls = 0.0
            Try
                strPluX = davPag(intI).Item("aPlu")
            Catch ex As Exception
                strPluX = ""
            End Try
            Try
                decImp = davPag(intI).Item("aImp")
            Catch ex As Exception
                decImp = 0.0
            End Try
            Try
                decCam = davPag(intI).Item("aCam")
            Catch ex As Exception
                decCam = 0.0
            End Try
            Try
                decTca = davPag(intI).Item("aTca")
            Catch ex As Exception
                decTca = 1.0
            End Try
            If Not strPluX = "" Then
                DecDls = 0.0
                decNet = decImp
                ' The net is the amount by default; code 91103 adds the change, codes starting
                ' with 912 subtract it, and codes starting with 92 to 99 keep the plain amount.
                Select Case strPluX
                    Case "91101", "91102"
                        decNet = decImp
                    Case "91102"
                        decNet = decImp
                    Case "91103"
                        decNet = decImp + decCam
                End Select
                If Mid(strPluX, 1, 3) = "912" Then
                    decNet = decImp - decCam
                End If
                Select Case Mid(strPluX, 1, 2)
                    Case "92", "93", "94", "95", "96", "97", "98", "99"
                        decNet = decImp
                End Select
            Else
                ' With no code both figures stay 0, and the "91" test below cannot match an empty
                ' string.
                decNet = 0.0
                DecDls = 0.0
            End If
            If Not Mid(strPluX, 1, 3) = "912" Then
                If Mid(strPluX, 1, 2) = "91" Then
                    ' For codes starting with 91 but not 912, the rate is the PdvPlu_Pre1 sum for
                    ' that code; DBNull becomes 0.
                    strSum = "SELECT SUM(PdvPlu_Pre1) FROM PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(strPluX)
                    cmdSum = New SqlCommand(strSum, cnnBDSum)
                    Try
                        Dim objTc As Object = cmdSum.ExecuteScalar
                        If IsDBNull(objTc) Then
                            decTc = 0.0
                        Else
                            decTc = objTc
                        End If
                        Try
                            ' Math.Round gives a whole number, rounding halves to even; for
                            ' example 1850 / 18.5 = 100. A division error is caught and leaves 0.
                            DecDls = Math.Round(decNet / decTc)
                        Catch ex As Exception
                            DecDls = 0.0
                        End Try
                    Catch ex As Exception
                        DecDls = 0.0
                    End Try
                End If
            Else
                DecDls = 0.0
            End If
            davPag(intI).Item("aNet") = decNet
            ' For code 91102 the rounded value is replaced by the sum that Calcular_Dolares
            ' computes row by row.
            If strPluX = "91102" Then
                Calcular_Dolares()
            End If
            davPag(intI).Item("aDls") = DecDls
        Next
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub
    ''' <summary>
    ''' Loads the rows into davPagD through Leer_PagDls and sums amount divided by rate for each
    ''' one; for example 370/18.5 + 185/18.5 = 30.
    ''' </summary>
    Private Sub Calcular_Dolares()
        Leer_PagDls()
        DecDls = 0.0

        For intJ = 0 To davPagD.Count - 1
            Try
                ' A row whose division fails is skipped and does not stop the sum.
                DecDls += davPagD(intJ).Item("aImp") / davPagD(intJ).Item("aTca")
            Catch ex As Exception
            End Try
        Next intJ
    End Sub
    ''' <summary>
    ''' Builds one of four commission queries over vwCdx into strCms, then calls Exhibe_Cms and
    ''' Cargar_Cms in that order.
    ''' </summary>
    Private Sub Calcular_Comision()
        ' When character 31 of mVecPdv is "1", aBon is the sum of aCan times aPre9 and aPre9 is
        ' summed; otherwise aBon is the literal 0.00.
        If Mid(mVecPdv, 31, 1) = "1" Then
            ' When character 23 of mVecPdv is "1", aStaCort is grouped and only rows with aStaCort
            ' "0" are kept.
            If Mid(mVecPdv, 23, 1) = "1" Then
                ' Each variant keeps groups with aStaCms "1", aVod not "V" and aFwd not "f"; these
                ' columns are in GROUP BY, so HAVING can filter on them.
                strCms = "SELECT aAbr, " _
                    & "aNomEmpL," _
                    & " aNomEmpC, " _
                    & "SUM(aCan) AS aCan, " _
                    & "SUM(aSub) AS aSub, " _
                    & "0.00 AS aCms, " _
                    & "SUM(aCan * aPre9) AS aBon, " _
                    & "aStaCms, " _
                    & "SUM(aPre9) AS aPre9, " _
                    & "aStaCort, " _
                    & "aVod, " _
                    & "aFwd " _
                    & "FROM vwCdx " _
                    & "GROUP BY aAbr, " _
                    & "aNomEmpL, " _
                    & "aNomEmpC, " _
                    & "aStaCms, " _
                    & "aStaCort, " _
                    & "aVod, " _
                    & "aFwd " _
                    & "HAVING aStaCms = " & PreparaStr("1") _
                    & " AND aStaCort = " & PreparaStr("0") _
                    & " AND NOT aVod = " & PreparaStr("V") _
                    & " AND (NOT aFwd = " & PreparaStr("f") & ")"
            Else
                strCms = "SELECT aAbr, " _
                    & "aNomEmpL, " _
                    & "aNomEmpC, " _
                    & "SUM(aCan) AS aCan, " _
                    & "SUM(aSub) AS aSub, " _
                    & "0.00 AS aCms, " _
                    & "SUM(aCan * aPre9) AS aBon, " _
                    & "aStaCms, " _
                    & "SUM(aPre9) AS aPre9, " _
                    & "aVod, " _
                    & "aFwd " _
                    & "FROM vwCdx " _
                    & "GROUP BY aAbr, " _
                    & "aNomEmpL, " _
                    & "aNomEmpC, " _
                    & "aStaCms, " _
                    & "aVod, " _
                    & "aFwd " _
                    & "HAVING aStaCms = " & PreparaStr("1") _
                    & " AND NOT aVod = " & PreparaStr("V") _
                    & " AND (NOT aFwd = " & PreparaStr("f") & ")"
            End If
        Else
            If Mid(mVecPdv, 23, 1) = "1" Then
                strCms = "SELECT aAbr, " _
                    & "aNomEmpC, " _
                    & "aNomEmpL," _
                    & " SUM(aCan) AS aCan, " _
                    & "SUM(aSub) AS aSub, " _
                    & "aStaCms, " _
                    & "aStaCort, " _
                    & "0.00 AS aBon, " _
                    & "0.00 AS aCms, " _
                    & "aVod, " _
                    & "aFwd " _
                    & "FROM vwCdx " _
                    & "GROUP BY aAbr, " _
                    & "aNomEmpC, " _
                    & "aNomEmpL, " _
                    & "aStaCms, " _
                    & "aStaCort, " _
                    & "aVod, " _
                    & "aFwd " _
                    & "HAVING aStaCms = " & PreparaStr("1") _
                    & " AND aStaCort = " & PreparaStr("0") _
                    & " AND NOT aVod = " & PreparaStr("V") _
                    & " AND (NOT aFwd = " & PreparaStr("f") & ")"
            Else
                strCms = "SELECT aAbr, " _
                    & "aNomEmpC, " _
                    & "aNomEmpL, " _
                    & "SUM(aCan) AS aCan, " _
                    & "SUM(aSub) AS aSub, " _
                    & "aStaCms, " _
                    & "0.00 AS aBon, " _
                    & "0.00 AS aCms, " _
                    & "aVod, " _
                    & "aFwd " _
                    & "FROM vwCdx " _
                    & "GROUP BY aAbr, " _
                    & "aNomEmpC, " _
                    & "aNomEmpL, " _
                    & "aStaCms, " _
                    & "aVod, " _
                    & "aFwd " _
                    & "HAVING aStaCms = " & PreparaStr("1") _
                    & " AND NOT aVod = " & PreparaStr("V") _
                    & " AND (NOT aFwd = " & PreparaStr("f") & ")"
            End If
        End If
        Exhibe_Cms()
        Cargar_Cms()
    End Sub
    ''' <summary>
    ''' Fills dasIva from strIva and points davIva at its default view; unlike Leer_Ese, errors are
    ''' ignored without a message.
    ''' </summary>
    Private Sub Leer_Iva()
        Try
            dasIva.Clear()
            cnnBDIva.ConnectionString = modstrcnnBDPdv
            cnnBDIva.Open()
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDIva)
            dapIva.Fill(dasIva, "tabIva")
            davIva = dasIva.Tables("tabIva").DefaultView
            If Not dasIva Is Nothing Then
            End If
        Catch ex As Exception
        Finally
            dapIva.Dispose()
            cnnBDIva.Close()
            cnnBDIva.Dispose()
        End Try
    End Sub
End Class
