' Builds point-of-sale report data and opens each report in `frmPdv_ImpReportes`. Every report
' routine follows the same order: set `strCdx`, call `Exhibe_Ctas`, read the result from `davCdx`,
' set `modRep` and `modDataView`, then show the report form modally. Some routines first open an
' assignment dialog and read the values it leaves in shared fields such as `mCaj`, `mSalir` and
' `mOpc`. The cash-count report (`Rep_41`) also totals amounts over the shared `cnnBDSum`
' connection and appends summary rows to several views. When `bolGenRep` is set, the report form
' opens minimized but still blocks until it closes.
Imports System.Data.SqlClient

Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ranks accounts by how many non-cancelled detail rows they have, using two views: one summary
    ''' row per account and the detail rows to fold into it.
    ''' </summary>
    Private Sub Rep_36()

        modRep = "23"

        ' Yields one row per distinct `PdvCta_Cta`, with zeroed counters that the loop below
        ' accumulates into.
        strCdx = "SELECT PdvCta_Cta AS aCta, 0 AS aCan, 0 AS aPer, 0.00 AS aImp, 0.00 AS aPor FROM   PdvCta GROUP BY PdvCta_Cta ORDER BY PdvCta_Cta"
        Exhibe_Ctas()

        ' Only detail rows with `PdvCta_97 = 0` whose `PdvCta_FolTxt` is not 'Cancel' are counted.
        strCdx2 = "SELECT PdvCta_Cta AS aCta, PdvCta_Per AS aPer, PdvCta_Sub AS aImp, PdvCta_97 AS a97, PdvCta_FolTxt AS aFolTxt FROM   PdvCta WHERE (PdvCta_97 = 0) AND (NOT (PdvCta_FolTxt = 'Cancel')) ORDER BY PdvCta_Cta"
        Exhibe_Ctas2()

        ' For each detail row, a linear search finds the matching account row, so the cost grows
        ' as detail rows times accounts. For example, two rows for one account with `aPer` 2 and 3
        ' and `aImp` 100.00 and 50.00 leave that account at `aCan` 2, `aPer` 5 and `aImp` 150.00.
        For intI = 0 To davCdx2.Count - 1
            Try
                ' A null or unreadable account becomes "", which only matches an account row whose
                ' key is also "".
                strCta = davCdx2.Item(intI).Item("aCta")
            Catch exc As Exception
                strCta = ""
            End Try

            Try
                intPer = davCdx2.Item(intI).Item("aPer")
            Catch exc As Exception
                ' A missing period value counts as 1, not 0.
                intPer = 1
            End Try

            Try
                decImp = davCdx2.Item(intI).Item("aImp")
            Catch exc As Exception
                decImp = 0.0
            End Try

            For intJ = 0 To davCdx.Count - 1
                ' `Exit For` stops at the first match, which is enough because the first query
                ' groups by account, so keys are distinct.
                If davCdx.Item(intJ).Item("aCta") = strCta Then
                    davCdx.Item(intJ).Item("aCan") = davCdx.Item(intJ).Item("aCan") + 1
                    davCdx.Item(intJ).Item("aPer") = davCdx.Item(intJ).Item("aPer") + intPer
                    davCdx.Item(intJ).Item("aImp") = davCdx.Item(intJ).Item("aImp") + decImp
                    Exit For
                End If
            Next

        Next intI

        ' `aPor` divides each account's count by the number of account rows, not by the number of
        ' detail rows. With 4 accounts and `aCan` 2, `aPor` is (2 / 4) * 100 = 50.
        For intI = 0 To davCdx.Count - 1
            Try
                davCdx.Item(intI).Item("aPor") = (davCdx.Item(intI).Item("aCan") / davCdx.Count) * 100
            Catch exc As Exception
                davCdx.Item(intI).Item("aPor") = 0
            End Try
        Next intI

        ' Sorting runs after all counts are final, so the report lists the most frequent accounts
        ' first.
        davCdx.Sort = "aCan DESC"

        modDataView = davCdx

        Dim frmPdv_Repor As New frmPdv_ImpReportes()

        ' In batch generation the form is only minimized; `ShowDialog` still waits until it
        ' closes.
        If bolGenRep Then
            frmPdv_Repor.WindowState = FormWindowState.Minimized
        End If
        frmPdv_Repor.ShowDialog()
        ' The dialog form is disposed right after it closes, because a form shown with
        ' `ShowDialog` is not disposed automatically.
        frmPdv_Repor.Dispose()

    End Sub

    Private Sub Rep_37()

        modRep = "24"

        ' Plain listing report: the view's rows pass straight to the report without processing.
        strCdx = "SELECT * FROM vwNotSep"
        Exhibe_Ctas()

        modDataView = davCdx

        Dim frmPdv_Repor As New frmPdv_ImpReportes()
        If bolGenRep Then
            frmPdv_Repor.WindowState = FormWindowState.Minimized
        End If
        frmPdv_Repor.ShowDialog()
        frmPdv_Repor.Dispose()

    End Sub
    Private Sub Rep_38()

        modRep = "25"

        strCdx = "SELECT * FROM vwPsn "
        Exhibe_Ctas()

        modDataView = davCdx

        Dim frmPdv_Repor As New frmPdv_ImpReportes()
        If bolGenRep Then
            frmPdv_Repor.WindowState = FormWindowState.Minimized
        End If
        frmPdv_Repor.ShowDialog()
        frmPdv_Repor.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the certificate form with page mode 2 in `mintCerPag`. No query runs here.
    ''' </summary>
    Private Sub Rep_39()

        Cursor.Current = Cursors.WaitCursor

        mintCerPag = 2
        Dim frmpbj As New frmPdv_Certificado()
        frmpbj.ShowDialog()
        frmpbj.Dispose()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the points form with page mode 2 in `mintPunPag`, mirroring `Rep_39`.
    ''' </summary>
    Private Sub Rep_40()
        Cursor.Current = Cursors.WaitCursor

        mintPunPag = 2
        Dim frmpbj As New frmPdv_Puntos()
        frmpbj.ShowDialog()
        frmpbj.Dispose()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Cash-count report for one cashier: it asks for a cashier and validates it, loads the counted
    ''' amounts by type, computes declared versus collected totals, and appends total and difference
    ''' rows before printing.
    ''' </summary>
    Private Sub Rep_41()

        ' These shared fields are reset before the dialog so that values from an earlier report
        ' cannot leak into this one.
        mCaj = ""
        mSta = 0

        mTipAut = "8"
        mSelProRep = 0

        mSalir = 0
        Cursor.Current = Cursors.WaitCursor
        Dim frmPdv_Cjr As New frmPdv_AsignarCajero()
        frmPdv_Cjr.ShowDialog()
        frmPdv_Cjr.Dispose()
        Cursor.Current = Cursors.Default
        ' An empty cashier number is checked before `mSalir`, so an empty number shows the message
        ' even if the dialog was cancelled.
        If mCaj = "" Then
            mMsg1 = "Debe asignar un número de cajero "
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If
        If mSalir = 1 Then
            Exit Sub
        End If
        ' `Leer_Caj` reports whether the cashier exists through `bolExiste`. Later in this routine
        ' `bolExiste` is reused with another meaning.
        Leer_Caj()

        If Not bolExiste Then
            mMsg1 = "Número de cajero inválido."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            strCve = ""
            Exit Sub
        End If

        mSta = 0

        Cursor.Current = Cursors.WaitCursor

        ' Types 1, 2 and 3 each fill their own view and keep only positive amounts. Types 4 and 5
        ' share `modDataView5` and keep any nonzero amount, so negative amounts stay in.
        strCdx = "SELECT * FROM vwArq WHERE aCaj = " & PreparaStr(mCaj) & " AND aTip = " & PreparaStr("1") & " AND aImp > " & PreparaStr(0)
        Exhibe_Ctas()
        modDataView = davCdx

        strCdx = "SELECT * FROM vwArq WHERE aCaj = " & PreparaStr(mCaj) & " AND aTip = " & PreparaStr("2") & " AND aImp > " & PreparaStr(0)
        Exhibe_Ctas()
        modDataView2 = davCdx

        strCdx = "SELECT * FROM vwArq WHERE aCaj = " & PreparaStr(mCaj) & " AND aTip = " & PreparaStr("3") & " AND aImp > " & PreparaStr(0)
        Exhibe_Ctas()
        modDataView3 = davCdx

        strCdx = "SELECT * FROM vwArq WHERE aCaj = " & PreparaStr(mCaj) & " AND (aTip = " & PreparaStr("4") & " OR aTip = " & PreparaStr("5") & ") AND NOT aImp = " & PreparaStr(0)
        Exhibe_Ctas()
        modDataView5 = davCdx

        ' `cnnBDSum` stays open from here until after `Calcular_Cobrado`, covering the `Calcular_`
        ' calls and the `SUM` commands in between.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        Calcular_CobPes()
        Calcular_DecPes()
        Calcular_CobDls()
        Calcular_DecDls()
        Calcular_DecESe()

        ' Dollar amounts are converted with `decTc`. With `decDecPes` 1000, `decDecDls` 50 and
        ' `decTc` 20, the declared cash is 2000; with `decCobPes` 900 and `decCobDls` 50, the
        ' collected cash is 1900, so the difference is +100.
        decCobEfe = decCobPes + decCobDls * decTc
        decDecEfe = decDecPes + decDecDls * decTc
        decDifEfe = decDecEfe - decCobEfe

        ' Filtering on a fixed cashier value gives a view with the `vwArq` columns, to which only
        ' the computed cash difference row is added.
        strCdx = "SELECT * FROM vwArq WHERE aCaj = " & PreparaStr("xxxx")
        Exhibe_Ctas()
        modDataView4 = davCdx
        If Not decDifEfe = 0 Then

            Try
                Dim drwNew As DataRowView = modDataView4.AddNew()
                drwNew.BeginEdit()

                drwNew.Item("aDes") = "      Diferencia"
                drwNew.Item("aImp") = decDifEfe

                drwNew.EndEdit()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString())
            End Try
        End If

        strSum = "SELECT SUM(aImp) FROM vwArq WHERE aCaj = " & PreparaStr(mCaj) & " AND aTip = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' `SUM` over no rows returns `DBNull`, and assigning that to a `Decimal` throws. The
            ' `Catch` block turns that case, and any query failure, into 0.
            decTotMn = cmdSum.ExecuteScalar()
        Catch exc As Exception
            decTotMn = 0.0
        End Try

        strSum = "SELECT SUM(aImp) FROM vwArq WHERE aCaj = " & PreparaStr(mCaj) & " AND aTip = " & PreparaStr("2")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decTotDl = cmdSum.ExecuteScalar()
        Catch exc As Exception
            decTotDl = 0.0
        End Try

        strSum = "SELECT SUM(aImp) FROM vwArq WHERE aCaj = " & PreparaStr(mCaj) & " AND aTip = " & PreparaStr("3")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decTotDocs = cmdSum.ExecuteScalar()
        Catch exc As Exception
            decTotDocs = 0.0
        End Try

        Calcular_CobDoc()
        Calcular_DecDoc()
        decDif = decDecDoc - decCobDoc

        ' The declared total adds pesos, dollars times `mdecTc`, and documents. With 500, 10, 18
        ' and 200 this gives 500 + 180 + 200 = 880.
        mdecTotPesos = decTotMn + (decTotDl * mdecTc)
        mCanPes = intCanMn + intCanDl
        mdecTotDeclarado = decTotMn + (decTotDl * mdecTc) + decTotDocs
        Calcular_Cobrado()
        mdecTotCobrado = decCobPes + (decCobDls * mdecTc) + decCobDoc

        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' From here `bolExiste` means that at least one section has a positive total. It no longer
        ' means the cashier was found.
        bolExiste = False

        ' Each total row is appended to the end of its own type's view, so it follows the detail
        ' rows in that section.
        If decTotMn > 0 Then
            bolExiste = True
            Try
                Dim drwNew As DataRowView = modDataView.AddNew()
                drwNew.BeginEdit()

                drwNew.Item("aDes") = "PESOS"
                drwNew.Item("aCan") = intCanMn
                drwNew.Item("aImp") = decTotMn

                drwNew.EndEdit()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString())
            End Try
        End If

        If decTotDl > 0 Then
            bolExiste = True
            Try
                Dim drwNew As DataRowView = modDataView2.AddNew()
                drwNew.BeginEdit()

                drwNew.Item("aDes") = "DOLARES"
                drwNew.Item("aCan") = intCanDl
                drwNew.Item("aImp") = decTotDl

                drwNew.EndEdit()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString())
            End Try
        End If

        If decTotDocs > 0 Then
            bolExiste = True

            Try
                Dim drwNew As DataRowView = modDataView3.AddNew()
                drwNew.BeginEdit()
                drwNew.Item("aDes") = "      DOCUMENTOS"
                drwNew.Item("aCan") = intCanDoc
                drwNew.Item("aImp") = decTotDocs
                drwNew.EndEdit()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString())
            End Try


            ' The document difference row is added only when documents were counted at all and
            ' declared documents differ from collected ones.
            If Not decDif = 0 Then
                Try
                    Dim drwNew_x As DataRowView = modDataView3.AddNew()
                    drwNew_x.BeginEdit()
                    drwNew_x.Item("aDes") = "      Diferencia"
                    drwNew_x.Item("aImp") = decDif
                    drwNew_x.EndEdit()

                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString())
                End Try

            End If
        End If

        If decDecEse > 0 Then
            bolExiste = True
            Try
                Dim drwNew As DataRowView = modDataView5.AddNew()
                drwNew.BeginEdit()

                drwNew.Item("aDes") = "      E/S EFECTIVO"
                drwNew.Item("aCan") = intCanEs
                drwNew.Item("aImp") = decDecEse

                drwNew.EndEdit()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString())
            End Try
        End If


        ' With nothing counted in any section, both grand totals are cleared. The cash difference
        ' rows are blanked rather than removed, so the report prints empty values.
        If Not bolExiste Then
            mdecTotDeclarado = 0.0
            mdecTotCobrado = 0.0
            For intI = 0 To modDataView4.Count - 1
                modDataView4.Item(intI).Item("aDes") = ""
                modDataView4.Item(intI).Item("aImp") = 0
            Next

        End If

        ' `modRep` is set only at the end, right before the report form is created.
        modRep = "41"
        Dim frmPdv_Repor As New frmPdv_ImpReportes()
        If bolGenRep Then
            frmPdv_Repor.WindowState = FormWindowState.Minimized
        End If
        frmPdv_Repor.ShowDialog()
        frmPdv_Repor.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Lists `vwCdx` rows whose `aNomPluC` starts with a literal underscore and whose `aStaAbi` is
    ''' '1'. Because the test uses `substring` equality, the underscore is not a `LIKE` wildcard
    ''' here.
    ''' </summary>
    Private Sub Rep_42()

        modRep = "42"

        strCdx = "SELECT * FROM vwCdx WHERE substring(aNomPluC,1,1) = " & PreparaStr("_") & " AND aStaAbi = " & PreparaStr("1")
        Exhibe_Ctas()

        modDataView = davCdx

        Dim frmPdv_Repor As New frmPdv_ImpReportes()
        If bolGenRep Then
            frmPdv_Repor.WindowState = FormWindowState.Minimized
        End If
        frmPdv_Repor.ShowDialog()
        frmPdv_Repor.Dispose()

    End Sub
    ''' <summary>
    ''' Account report for one promoter. It validates the number, then requires authorization level
    ''' 3 and a '0' at position 84 of `strVecEmp`; `Mid` counts from 1.
    ''' </summary>
    Private Sub Rep_43()

        mCaj = ""
        mSta = 5
        mSelProRep = 0

        mTipAut = "3"

        Dim frmPdv_Cjr As New frmPdv_AsignarCajero()
        frmPdv_Cjr.ShowDialog()
        frmPdv_Cjr.Dispose()

        ' Only the default cursor is restored here; this routine sets no wait cursor before the
        ' dialog.
        Cursor.Current = Cursors.Default

        If mCaj = "" Then
            mMsg1 = "Debe asignar número de promotor "
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If

        Leer_Caj()

        If Not bolExiste Then
            mMsg1 = "Número de promotor inválido."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            strCve = ""
            Exit Sub
        End If

        If strAut = "3" And Mid(strVecEmp, 84, 1) = "0" Then

            mSta = 0
            Cursor.Current = Cursors.WaitCursor

            mtipRep = 1
            modRep = "43"
            Asignar_Opcion()

            ' The value of `mOpc` chosen in the dialog picks the accounts: 0 cancels, 1 selects
            ' `aStaAbi` '0', 2 selects `aStaAbi` '1', and 3 selects all. Any other value leaves
            ' `strCdx` as it was last set.
            Select Case mOpc

                Case 0
                    strCve = ""
                    Exit Sub

                Case 1
                    strCdx = "SELECT * FROM vwCta WHERE aNumPro = " & PreparaStr(mCaj) & " AND aStaAbi = " & PreparaStr("0")

                Case 2
                    strCdx = "SELECT * FROM vwCta WHERE aNumPro = " & PreparaStr(mCaj) & " AND aStaAbi = " & PreparaStr("1")

                Case 3
                    strCdx = "SELECT * FROM vwCta WHERE aNumPro = " & PreparaStr(mCaj)

            End Select

            Exhibe_Ctas()

            modDataView = davCdx

            Dim frmPdv_Repor As New frmPdv_ImpReportes()
            If bolGenRep Then
                frmPdv_Repor.WindowState = FormWindowState.Minimized
            End If
            frmPdv_Repor.ShowDialog()
            frmPdv_Repor.Dispose()

        Else
            mMsg1 = "No es promotor..."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            strCve = ""
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Shows the option dialog. Callers read its choice from `mOpc` after it closes.
    ''' </summary>
    Private Sub Asignar_Opcion()
        Cursor.Current = Cursors.WaitCursor

        Dim frmPdv_Opc As New frmPdv_AsignarOpcion()
        frmPdv_Opc.ShowDialog()
        frmPdv_Opc.Dispose()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Promoter ranking: employees with a '0' at position 84. The sort and the filter are applied
    ''' to the view itself, so the report receives only rows with positive `aSub`, largest first.
    ''' </summary>
    Private Sub Rep_44()

        modRep = "11"
        mtipRep = 14

        strCdx = "SELECT * FROM vwPro  WHERE SUBSTRING(aVecEmp, 84, 1) = " & PreparaStr("0")
        Exhibe_Ctas()

        Cargar_GridPromotor()

        davCdx.Sort = "aSub DESC"
        davCdx.RowFilter = "aSub > 0"

        modDataView = davCdx

        Dim frmPdv_Repor As New frmPdv_ImpReportes()
        If bolGenRep Then
            frmPdv_Repor.WindowState = FormWindowState.Minimized
        End If
        frmPdv_Repor.ShowDialog()
        frmPdv_Repor.Dispose()

    End Sub


    ''' <summary>
    ''' Same flow as `Rep_43`, but for delivery staff: here position 84 must be '1' and `mSelProRep`
    ''' is 1.
    ''' </summary>
    Private Sub Rep_45()

        mCaj = ""
        mSta = 6
        mTipAut = "3"
        mSelProRep = 1

        Dim frmPdv_Cjr As New frmPdv_AsignarCajero()
        frmPdv_Cjr.ShowDialog()
        frmPdv_Cjr.Dispose()

        Cursor.Current = Cursors.Default

        If mCaj = "" Then
            mMsg1 = "Debe asignar número de repartidor "
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If

        Leer_Caj()

        If Not bolExiste Then
            mMsg1 = "Número de repartidor inválido."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            strCve = ""
            Exit Sub
        End If

        If strAut = "3" And Mid(strVecEmp, 84, 1) = "1" Then

            mSta = 0
            Cursor.Current = Cursors.WaitCursor
            mtipRep = 2
            modRep = "43"

            Asignar_Opcion()

            Select Case mOpc

                Case 0
                    strCve = ""
                    Exit Sub

                Case 1
                    strCdx = "SELECT * FROM vwCta WHERE aNumPro = " & PreparaStr(mCaj) & " AND aStaAbi = " & PreparaStr("0")

                Case 2
                    strCdx = "SELECT * FROM vwCta WHERE aNumPro = " & PreparaStr(mCaj) & " AND aStaAbi = " & PreparaStr("1")

                Case 3
                    strCdx = "SELECT * FROM vwCta WHERE aNumPro = " & PreparaStr(mCaj)

            End Select

            Exhibe_Ctas()

            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()

            ' Rows whose `aSub` is zero or null have their `aVtaNet` recomputed from `vwCdx` for
            ' the matching `aCon`/`aPtr` value. Voided lines ('V') and PLUs starting with 88 or 89
            ' are left out. Rows with a nonzero `aSub` keep the loaded `aVtaNet`.
            For intI = 0 To davCdx.Count - 1
                Try
                    decSub = davCdx.Item(intI).Item("aSub")
                Catch exc As Exception
                    decSub = 0.0
                End Try

                If decSub = 0 Then
                    Try
                        intApu = davCdx.Item(intI).Item("aCon")
                    Catch exc As Exception
                        intApu = 0
                    End Try

                    strSum = "SELECT SUM(aSub) FROM vwCdx WHERE NOT aVod = " & PreparaStr("V") & " AND NOT SUBSTRING(aPlu, 1, 2) = " & PreparaStr("88") & " AND NOT SUBSTRING(aPlu, 1, 2) = " & PreparaStr("89") & " AND aPtr = " & PreparaStr(intApu)
                    cmdSum = New SqlCommand(strSum, cnnBDSum)
                    Try
                        decSub = cmdSum.ExecuteScalar()
                    Catch exc As Exception
                        decSub = 0.0
                    End Try

                    davCdx.Item(intI).Item("aVtaNet") = decSub
                End If
            Next

            cnnBDSum.Close()
            cnnBDSum.Dispose()

            modDataView = davCdx

            Dim frmPdv_Repor As New frmPdv_ImpReportes()
            If bolGenRep Then
                frmPdv_Repor.WindowState = FormWindowState.Minimized
            End If
            frmPdv_Repor.ShowDialog()
            frmPdv_Repor.Dispose()
        Else
            mMsg1 = "No es repartidor..."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            strCve = ""
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' Same as `Rep_44`, for employees with a '1' at position 84, with `mtipRep` 15.
    ''' </summary>
    Private Sub Rep_46()

        modRep = "11"
        mtipRep = 15

        strCdx = "SELECT * FROM vwPro  WHERE SUBSTRING(aVecEmp, 84, 1) = " & PreparaStr("1")
        Exhibe_Ctas()

        Cargar_GridPromotor()

        davCdx.Sort = "aSub DESC"
        davCdx.RowFilter = "aSub > 0"

        modDataView = davCdx

        Dim frmPdv_Repor As New frmPdv_ImpReportes()
        If bolGenRep Then
            frmPdv_Repor.WindowState = FormWindowState.Minimized
        End If
        frmPdv_Repor.ShowDialog()
        frmPdv_Repor.Dispose()

    End Sub

    Private Sub Rep_47()

        ' In batch generation the dialog is skipped, so `mOpc` keeps whatever value it already
        ' holds.
        If Not bolGenRep Then
            Dim frmPdv_Opc As New frmPdv_AsignarRepCor()
            frmPdv_Opc.ShowDialog()
            frmPdv_Opc.Dispose()
        End If

        ' Option 1 prints PLUs not starting with '9' as report 44; option 2 prints those starting
        ' with '9' as report 56. Any other nonzero value prints with the previous `modRep` and
        ' `davCdx`.
        Select Case mOpc
            Case 0
                Exit Sub
            Case 1
                modRep = "44"
                strCdx = "SELECT * FROM vwCor WHERE NOT SUBSTRING(aPlu,1,1) = " & PreparaStr("9")
                Exhibe_Ctas()
            Case 2
                modRep = "56"
                strCdx = "SELECT * FROM vwCor WHERE SUBSTRING(aPlu,1,1) = " & PreparaStr("9")
                Exhibe_Ctas()

        End Select

        modDataView = davCdx

        Dim frmPdv_Repor As New frmPdv_ImpReportes()
        If bolGenRep Then
            frmPdv_Repor.WindowState = FormWindowState.Minimized
        End If
        frmPdv_Repor.ShowDialog()
        frmPdv_Repor.Dispose()

    End Sub

    Private Sub Rep_48()

        modRep = "45"

        strCdx = "SELECT * FROM vwRed"
        Exhibe_Ctas()

        modDataView = davCdx

        Dim frmPdv_Repor As New frmPdv_ImpReportes()
        If bolGenRep Then
            frmPdv_Repor.WindowState = FormWindowState.Minimized
        End If
        frmPdv_Repor.ShowDialog()
        frmPdv_Repor.Dispose()
    End Sub

    Private Sub Rep_49()

        modRep = "49"

        ' Rows are ordered by `aFolTxt` in the query itself, not by a sort on the view.
        strCdx = "SELECT * FROM vwCtaCer ORDER BY aFolTxt"
        Exhibe_Ctas()

        modDataView = davCdx

        Dim frmPdv_Repor As New frmPdv_ImpReportes()
        If bolGenRep Then
            frmPdv_Repor.WindowState = FormWindowState.Minimized
        End If
        frmPdv_Repor.ShowDialog()
        frmPdv_Repor.Dispose()

    End Sub

End Class
