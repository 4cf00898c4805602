' Loads point-of-sale data into form-level DataSets and DataViews, and computes the totals shown
' in a sales analysis report. Each loader takes a SQL string that the caller must put into a form
' field first (strNot, strCdx, strCtaX, strTip, strPag2, strCla, strAnv). It sets the connection
' string from modstrcnnBDPdv, fills a named table and exposes its DefaultView, then closes the
' connection in Finally. Calcular_Analisis runs many scalar queries over one connection and stores
' the results in m-prefixed fields, calling Exhibe_Cla on the way to spread discount sums over
' classes. Two button routines link on-screen buttons to the codes read into davBas7.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs strNot into table "tabNot" of dasNot and points davNot at it. On failure it shows the
    ''' message and sets bolError, so callers can check that flag instead of catching.
    ''' </summary>
    Private Sub Leer_Nota()
        Try
            ' Fill adds rows to an existing table, so the DataSet is cleared first to keep a
            ' reload from stacking rows on top of the last result.
            dasNot.Clear()
            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()
            dapNot.SelectCommand = New SqlCommand(strNot, cnnBDNot)
            dapNot.Fill(dasNot, "tabNot")
            davNot = New DataView
            davNot = dasNot.Tables("tabNot").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolError = True
        Finally
            dapNot.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Selects the vwNot rows whose aPlu equals the prepared literal, then loads them through
    ''' Exhibir_Nota. The result lands in dasCdx and davCdx, not in the Nota fields.
    ''' </summary>
    Private Sub Inicializar_VistaNota()
        strCdx = "SELECT * FROM vwNot " & "WHERE aPlu = " & PreparaStr("sierr")
        Exhibir_Nota()
    End Sub

    ''' <summary>
    ''' Runs whatever query is in strCdx into "tabCdx" and rebinds davCdx. Errors are reported and
    ''' recorded in bolError, as in Leer_Nota.
    ''' </summary>
    Private Sub Exhibir_Nota()
        Try
            dasCdx.Clear()
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dapCdx.Fill(dasCdx, "tabCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolError = True
        Finally
            dapCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strCtaX into a fresh DataSet on each call, so no Clear is needed, and publishes both
    ''' the table (datCta) and its view (davCta). Failures set bolError.
    ''' </summary>
    Private Sub Exhibe_CtasImp()
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            dapCta.SelectCommand = New SqlCommand(strCtaX, cnnBDCta)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")
            If dasCta IsNot Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("tabCta").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolError = True
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Appends one row to davPag2 from the shared fields strPluX, strNomLx, intCanx and decNetx.
    ''' Leer_Pag2 must have run first so that davPag2 exists and has these columns.
    ''' </summary>
    Private Sub Asignar_vista2()
        Try
            Dim drwNvo As DataRowView
            drwNvo = davPag2.AddNew
            drwNvo.BeginEdit()
            drwNvo("aPlu") = strPluX
            drwNvo("aNoml") = strNomLx
            drwNvo("aCan") = intCanx
            drwNvo("aNet") = decNetx
            ' The remaining numeric columns start at zero so the new row carries no nulls into
            ' later totals.
            drwNvo("aDls") = 0
            drwNvo("aImp") = 0
            drwNvo("aCam") = 0
            drwNvo("aTca") = 0
            drwNvo.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row to davAnv only when strNetx holds a non-zero value, and strNetx goes into the
    ''' aPlu column. For example, "0.00" or "0%" is blanked and no row is added, while "15%" adds a
    ''' row with aPlu "15%" and every numeric column at 0.
    ''' </summary>
    Private Sub Asignar_Anv()
        ' These three spellings of zero are treated the same as an empty value, and the blanked
        ' string is left in strNetx for the caller.
        If strNetx = "0" Or strNetx = "0.00" Or strNetx = "0%" Then
            strNetx = ""
        End If
        If Not strNetx = "" Then
            Try
                Dim drwNvo As DataRowView
                drwNvo = davAnv.AddNew
                drwNvo.BeginEdit()
                drwNvo("aCve") = ""
                drwNvo("aPlu") = strNetx
                drwNvo("aDes") = strNomLx
                drwNvo("aCan") = 0
                drwNvo("aSub") = 0
                drwNvo("aVod") = 0
                drwNvo("aTot") = 0
                drwNvo("aPor") = 0
                drwNvo.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads strTip into datTip and davTip with a new DataSet on each call. Unlike the Cta and Nota
    ''' loaders, a failure here only shows the message and does not set bolError.
    ''' </summary>
    Private Sub Exhibe_Tipos()
        Try
            cnnBDTip.ConnectionString = modstrcnnBDPdv
            cnnBDTip.Open()
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDTip)
            dasTip = New DataSet
            dapTip.Fill(dasTip, "tabTip")
            datTip = dasTip.Tables("tabTip")
            If dasTip IsNot Nothing Then
                davTip = New DataView
                davTip = dasTip.Tables("tabTip").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDTip.Close()
            cnnBDTip.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strPag2 into "tabPag2" and rebinds davPag2, which Asignar_vista2 then appends to.
    ''' Errors show a plain message box without setting bolError.
    ''' </summary>
    Private Sub Leer_Pag2()
        Try
            dasPag2.Clear()
            cnnBDPag2.ConnectionString = modstrcnnBDPdv
            cnnBDPag2.Open()
            dapPag2.SelectCommand = New SqlCommand(strPag2, cnnBDPag2)
            dapPag2.Fill(dasPag2, "tabPag2")
            davPag2 = dasPag2.Tables("tabPag2").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPag2.Dispose()
            cnnBDPag2.Close()
            cnnBDPag2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strCla into a new DataSet and exposes datCla and davCla. Calcular_Analisis sets strCla
    ''' just before calling this and then writes subtotals into the view's aSub column.
    ''' </summary>
    Private Sub Exhibe_Cla()
        Try
            cnnBDCla.ConnectionString = modstrcnnBDPdv
            cnnBDCla.Open()
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDCla)
            dasCla = New DataSet
            dapCla.Fill(dasCla, "tabCla")
            datCla = dasCla.Tables("tabCla")
            If dasCla IsNot Nothing Then
                davCla = New DataView
                davCla = dasCla.Tables("tabCla").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCla.Dispose()
            dasCla.Dispose()
            cnnBDCla.Close()
            cnnBDCla.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strAnv into "tabAnv" and rebinds davAnv, the view that Asignar_Anv adds rows to.
    ''' Clearing first keeps a reload from duplicating rows.
    ''' </summary>
    Private Sub Leer_Anv()
        Try
            dasAnv.Clear()
            cnnBDAnv2.ConnectionString = modstrcnnBDPdv
            cnnBDAnv2.Open()
            dapAnv.SelectCommand = New SqlCommand(strAnv, cnnBDAnv2)
            dapAnv.Fill(dasAnv, "tabAnv")
            davAnv = dasAnv.Tables("tabAnv").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapAnv.Dispose()
            cnnBDAnv2.Close()
            cnnBDAnv2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Computes every figure of the analysis into m-prefixed fields over one connection. Each query
    ''' has its own Try, so a failing or empty query leaves that figure at 0 (or at an empty string
    ''' for folios) and the rest still run.
    ''' </summary>
    Private Sub Calcular_Analisis()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        ' The connection is opened before the outer Try, so a failure to open propagates to the
        ' caller and no figure is computed.
        cnnBDSum.Open()
        Try
        ' The five excluded folio texts leave out cash-in, cash-out, cancelled, advance and
        ' certificate records, so the count, MIN and MAX cover ordinary accounts only.
        strSum = "SELECT COUNT(PdvCta_Cta) FROM PdvCta " &
                 "WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR " &
                 "PdvCta_FolTxt = 'Cancel' OR PdvCta_FolTxt = 'Antici' OR " &
                 "PdvCta_FolTxt = 'Certif')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintFol = cmdSum.ExecuteScalar
        Catch ex As Exception
            mintFol = 0
        End Try

        strSum = "SELECT MIN(PdvCta_FolTxt) FROM PdvCta " &
                 "WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR " &
                 "PdvCta_FolTxt = 'Cancel' OR PdvCta_FolTxt = 'Antici' OR " &
                 "PdvCta_FolTxt = 'Certif')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' When no row qualifies, MIN returns a database null, the Trim call throws and the
            ' Catch stores an empty string. The MAX query below works the same way.
            mstrFolIni = cmdSum.ExecuteScalar.Trim
        Catch ex As Exception
            mstrFolIni = ""
        End Try

        strSum = "SELECT MAX(PdvCta_FolTxt) FROM PdvCta " &
                 "WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR " &
                 "PdvCta_FolTxt = 'Cancel' OR PdvCta_FolTxt = 'Antici' OR " &
                 "PdvCta_FolTxt = 'Certif')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mstrFolFin = cmdSum.ExecuteScalar.Trim
        Catch ex As Exception
            mstrFolFin = ""
        End Try

        ' The folio count is the divisor for the average per account.
        mCtas = mintFol
        strSum = "SELECT COUNT(PdvCta_Cta) FROM PdvCta " &
                 "WHERE PdvCta_StaAbi = '0'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintCtaAbi = cmdSum.ExecuteScalar
        Catch ex As Exception
            mintCtaAbi = 0
        End Try

        strSum = "SELECT COUNT(PdvCta_FolTxt) FROM PdvCta " &
                 "WHERE PdvCta_FolTxt = 'Cancel'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintCtaCanc = cmdSum.ExecuteScalar
        Catch ex As Exception
            mintCtaCanc = 0
        End Try

        strSum = "SELECT COUNT(PdvCta_Cta) FROM PdvCta " &
                 "WHERE NOT PdvCta_94 = '0'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintCtaCort = cmdSum.ExecuteScalar
        Catch ex As Exception
            mintCtaCort = 0
        End Try

        ' The sales total leaves out the same records as the folio count except 'Certif', so
        ' certificate accounts add to sales even though they are not counted as accounts.
        strSum = "SELECT SUM(PdvCta_Sub) FROM PdvCta " &
                 "WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR " &
                 "PdvCta_FolTxt = 'Cancel' OR PdvCta_FolTxt = 'Antici')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mVtaTot = cmdSum.ExecuteScalar
        Catch ex As Exception
            mVtaTot = 0
        End Try

        ' The zero check avoids dividing by zero. For example, mVtaTot 1500 over 30 accounts gives
        ' mPromCta 50.
        If mCtas = 0 Then
            mPromCta = 0
        Else
            mPromCta = mVtaTot / mCtas
        End If

        ' The three people sums share one filter: aStaEsEfe is '0', aFwd is not 'f' and the folio
        ' is not cancelled. The average per person below uses the first of them.
        strSum = "SELECT SUM(aPer) AS aCan FROM vwCta " &
                 "WHERE aStaEsEfe = " & PreparaStr("0") & " AND NOT aFwd = " & PreparaStr("f") & " AND NOT aFolTxt = " & PreparaStr("Cancel")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mPers = cmdSum.ExecuteScalar
        Catch ex As Exception
            mPers = 0
        End Try

        strSum = "SELECT SUM(aHom) AS aCan FROM vwCta " &
                 "WHERE aStaEsEfe = " & PreparaStr("0") & " AND NOT aFwd = " & PreparaStr("f") & " AND NOT aFolTxt = " & PreparaStr("Cancel")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mHom = cmdSum.ExecuteScalar
        Catch ex As Exception
            mHom = 0
        End Try

        strSum = "SELECT SUM(aMuj) AS aCan FROM vwCta " &
                 "WHERE aStaEsEfe = " & PreparaStr("0") & " AND NOT aFwd = " & PreparaStr("f") & " AND NOT aFolTxt = " & PreparaStr("Cancel")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mMuj = cmdSum.ExecuteScalar
        Catch ex As Exception
            mMuj = 0
        End Try

        ' For example, mVtaTot 1500 over 60 people gives mPromPer 25. With no people counted, the
        ' average is 0.
        If mPers = 0 Then
            mPromPer = 0
        Else
            mPromPer = mVtaTot / mPers
        End If

        strSum = "SELECT SUM(PdvCta_Not) FROM PdvCta " &
                 "WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR " &
                 "PdvCta_FolTxt = 'Cancel' OR PdvCta_FolTxt = 'Antici')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintNot = cmdSum.ExecuteScalar
        Catch ex As Exception
            mintNot = 0
        End Try

        strSum = "SELECT COUNT(aCta) FROM vwNotSep"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintNotSep = cmdSum.ExecuteScalar
        Catch ex As Exception
            mintNotSep = 0
        End Try

        strSum = "SELECT SUM(aCan) FROM vwPsn "
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintPluSepNot = cmdSum.ExecuteScalar
        Catch ex As Exception
            mintPluSepNot = 0
        End Try

        ' The absolute value shows the cut discount as a positive amount whatever the sign of
        ' mdec94.
        mdecCortDesc = Math.Abs(mdec94)


        ' Every PdvTip row starts with aSub 0.00, and the loop further down fills aSub from
        ' decSubCla.
        strCla = "SELECT PdvTip_Cve AS aCve, PdvTip_Des AS aDes, 0.00 AS aSub FROM PdvTip"
        Exhibe_Cla()
        ' Slots 1 to 5 are reset because decSubCla is a form field and would otherwise keep totals
        ' from an earlier run.
        For intI = 1 To 5
            decSubCla(intI) = 0
        Next intI
        ' Adds up the calculated discount for each leading PLU digit from 1 to 8 and routes it to
        ' a class by the character at that position of mVecSup.
        For intSup = 1 To 8
            strSum = "SELECT SUM(aDscCalc) FROM VwCdx " &
                     "WHERE SUBSTRING(aPlu,1,1) = " & PreparaStr(intSup)
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                decSum = cmdSum.ExecuteScalar
            Catch ex As Exception
                decSum = 0
            End Try

            Try
                ' For example, if the third character of mVecSup is "2", the discounts of PLUs
                ' starting with "3" go to class 2. A character that CInt cannot convert sends the
                ' sum to class 4.
                intCla = CInt(Mid(mVecSup, intSup, 1))
            Catch ex As Exception
                intCla = 4
            End Try

            decSubCla(intCla) += decSum
        Next intSup
        For intI = 0 To davCla.Count - 1
            Try
                davCla.Item(intI).Item("aDes") = davCla.Item(intI).Item("aDes").ToUpper
                ' View rows are numbered from 0 and read decSubCla from slot 1 onward.
                davCla.Item(intI).Item("aSub") = decSubCla(intI + 1)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            ' The first five class rows are also copied into mDsc1 to mDsc5. Rows beyond the fifth
            ' only update the view.
            Select Case intI
                Case 0
                    mDsc1 = davCla.Item(intI).Item("aSub")
                Case 1
                    mDsc2 = davCla.Item(intI).Item("aSub")
                Case 2
                    mDsc3 = davCla.Item(intI).Item("aSub")
                Case 3
                    mDsc4 = davCla.Item(intI).Item("aSub")
                Case 4
                    mDsc5 = davCla.Item(intI).Item("aSub")
            End Select
        Next intI

        ' These three queries measure voided lines (aVod 'V', aMod '0') while leaving out PLUs
        ' whose first three characters are '889': their amount, the number of distinct accounts
        ' and the quantity.
        strSum = "SELECT SUM(aSub) FROM vwCdx " &
                 "WHERE aVod = 'V' AND aMod = '0' AND NOT SUBSTRING(aPlu, 1, 3) = '889'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecCanc = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecCanc = 0
        End Try

        strSum = "SELECT COUNT(DISTINCT(aCta)) FROM vwCdx " &
                 "WHERE aVod = 'V' AND aMod = '0' AND NOT SUBSTRING(aPlu, 1, 3) = '889'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintCancCta = cmdSum.ExecuteScalar
        Catch ex As Exception
            mintCancCta = 0
        End Try

        strSum = "SELECT SUM(aCan) FROM vwCdx " &
                 "WHERE aVod = 'V' AND aMod = '0' AND NOT SUBSTRING(aPlu, 1, 3) = '889'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintCancPlu = cmdSum.ExecuteScalar
        Catch ex As Exception
            mintCancPlu = 0
        End Try

        strSum = "SELECT SUM(aExt) FROM vwTfp"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecTransf = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecTransf = 0
        End Try

        strSum = "SELECT COUNT(aCt1) FROM vwTfc"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintTransfCta = cmdSum.ExecuteScalar
        Catch ex As Exception
            mintTransfCta = 0
        End Try

        strSum = "SELECT SUM(aCan) FROM vwTfp"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintTransfPlu = cmdSum.ExecuteScalar
        Catch ex As Exception
            mintTransfPlu = 0
        End Try

        ' The absolute value of mdecPro is taken as a share of mdec92. For example, mdecPro -50
        ' with mdec92 1000 gives 5, and an mdec92 of 0 gives 0 instead of dividing.
        mdecProEje = Math.Abs(mdecPro)
        If mdec92 = 0 Then
            mdecPorProp = 0
        Else
            mdecPorProp = (mdecProEje / mdec92) * 100
        End If

        ' The amount and the row count both come from vwCtaCer, so a null SUM on an empty view
        ' falls back to 0 through the Catch.
        strSum = "SELECT SUM(aVtaTot) FROM  vwCtaCer"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mImpFolCan = cmdSum.ExecuteScalar
        Catch ex As Exception
            mImpFolCan = 0
        End Try

        strSum = "SELECT COUNT(aVtaTot) FROM  vwCtaCer"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mTotFolCan = cmdSum.ExecuteScalar
        Catch ex As Exception
            mTotFolCan = 0
        End Try

        strSum = "SELECT COUNT(PdvApm_Cta) FROM PdvApm"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintFolMod = cmdSum.ExecuteScalar
        Catch ex As Exception
            mintFolMod = 0
        End Try

        Finally
            ' The shared connection is closed and disposed here even when a step throws, which is
            ' why it lives outside the inner Try blocks.
            cnnBDSum.Close()
            cnnBDSum.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Fills slots 1 and 2 of intB7 with buttons. Exhibir_OtrosBotones relies on these slot numbers
    ''' through intBtn.
    ''' </summary>
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnRepAnt
    End Sub

    ''' <summary>
    ''' Reads the button codes through Leer_BtnBas7 and calls Asignar_Boton once for each recognised
    ''' code, with intBtn set to the matching intB7 slot. Cargar_OtrosBotones must run first so that
    ''' the slots are filled.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            ' Only codes 58 and 51 are acted on. Any other code, or a value that could not be read
            ' (stored as 0), is skipped.
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
                Case 51
                    intBtn = 2
                    Asignar_Boton()
            End Select

        Next intI

    End Sub
End Class
