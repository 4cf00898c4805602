' Produces sales reports for the point of sale, one routine per report: by terminal or across
' terminals, by location, by card (alone or with a group) and two general product rankings. Each
' routine follows the same path. It puts a SQL statement in the shared field strCdx and calls
' Exhibe_Ctas, after which the rows are read from davCdx. It then adjusts those rows in memory,
' sets modRep and mtipRep, assigns davCdx to modDataView and opens frmPos_ImpReportes modally.
' Input comes through modal dialogs that leave their result in shared fields such as mOpc and
' mCaj, so each field must be cleared or set before its dialog is shown and read only after the
' dialog closes.
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Report 07 has two options chosen in frmPos_AsignarVtaPos through mOpc. Option 1 gives either
    ''' an account summary for every terminal (input "0") or a product report for one terminal.
    ''' Option 2 gives totals by terminal and by aAbr. Any other mOpc value leaves the routine
    ''' without doing anything.
    ''' </summary>
    Private Sub Rep_07()

        Cursor.Current = Cursors.WaitCursor

        ' The wait cursor covers only the creation and display of the option dialog; it is reset
        ' before any query runs.
        Dim oFrm As New frmPos_AsignarVtaPos
        oFrm.ShowDialog()
        oFrm.Dispose()

        Cursor.Current = Cursors.Default

        Select Case mOpc

            Case 1 'POR TERMINAL
                ' mCaj is cleared first so that a dialog closed without input leaves "" and the
                ' "must assign" message is shown. With mSta at 2, the value typed in the dialog is
                ' taken as the terminal number.
                mCaj = ""
                mSta = 2
                Dim oFrmAsignarCajero As New frmPos_AsignarCajero
                oFrmAsignarCajero.ShowDialog()
                oFrmAsignarCajero.Dispose()

                mNumPos = mCaj

                If mNumPos = "" Then

                    mMsg1 = "Debe asignar un número de terminal"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Call Exhibir_Mensaje()

                Else
                    Select Case mNumPos
                        ' Input "0" is not looked up with Leer_Pos. It produces one row per
                        ' terminal from PdvCta, with the number of accounts in aCan and the summed
                        ' subtotal in aSub. aVod and aPor are placeholders ('-' and 0.00) that the
                        ' two loops below fill in.
                        Case Is = "0" 'Reporte general
                            modRep = 12
                            mtipRep = 4
                            'Armar query
                            strCdx = "SELECT PdvCta.PdvCta_Pos AS aCve, '-' AS aVod, PdvPos.PdvPos_Des AS aDes, " & _
                                        "COUNT(PdvCta.PdvCta_Cta) AS aCan, SUM(PdvCta.PdvCta_Sub) AS aSub, 0.00 AS aPor, " & _
                                        "PdvPos.PdvPos_Vec AS aVec " & _
                                        "FROM   PdvCta INNER JOIN " & _
                                        "PdvPos ON PdvCta.PdvCta_Pos = PdvPos.PdvPos_Cve " & _
                                        "GROUP BY PdvCta.PdvCta_Pos, PdvPos.PdvPos_Des, PdvPos.PdvPos_Vec"

                            Call Exhibe_Ctas()
                            'Obtener el total
                            decTotVta = 0
                            ' The first pass adds up aSub into decTotVta and sets aVod. The total
                            ' has to be complete before any percentage can be computed, which is
                            ' why the percentages need a second loop.
                            For intI = 0 To davCdx.Count - 1
                                Try
                                    ' A null aSub throws on the addition; the empty Catch skips
                                    ' that row, so it adds nothing to the total.
                                    decTotVta += davCdx(intI).Item("aSub")
                                Catch ex As Exception

                                End Try
                                Try
                                    strVecPos = davCdx(intI).Item("aVec")
                                Catch ex As Exception
                                    ' A null aVec is replaced by 200 zeros, so the character read
                                    ' below is "0" and the row gets "P".
                                    strVecPos = StrDup(200, "0")
                                End Try
                                ' Only the character at position 72 of aVec is read: "0" gives P,
                                ' "1" gives T and "2" gives C. Any other character, or an aVec
                                ' shorter than 72 characters (Mid then returns ""), leaves the '-'
                                ' from the query.
                                Select Case Mid(strVecPos, 72, 1)
                                    Case Is = "0"
                                        davCdx(intI).Item("aVod") = "P"
                                    Case Is = "1"
                                        davCdx(intI).Item("aVod") = "T"
                                    Case Is = "2"
                                        davCdx(intI).Item("aVod") = "C"
                                End Select
                            Next intI
                            'Calcular el porcentaje
                            For intI = 0 To davCdx.Count - 1
                                Try
                                    decTot = CDec(davCdx(intI).Item("aSub"))
                                Catch ex As Exception
                                    decTot = 0
                                End Try
                                ' Each row's share of the total is stored as a percentage. For
                                ' example, aSub 300 with decTotVta 1200 gives 25. When the total
                                ' is 0, every row gets 0 instead of a division by zero.
                                If decTotVta <> 0 Then
                                    davCdx(intI).Item("aPor") = (decTot / decTotVta) * 100
                                Else
                                    davCdx(intI).Item("aPor") = 0
                                End If
                            Next intI
                            ' The percentages are already set when Verificar_ImporteCero runs, and
                            ' the report window opens only after modDataView holds the finished
                            ' view.
                            Call Verificar_ImporteCero()
                            modDataView = davCdx
                            Dim oFrm1 As New frmPos_ImpReportes
                            oFrm1.ShowDialog()
                            oFrm1.Dispose()
                        Case Else
                            ' Leer_Pos validates the terminal number and reports the result
                            ' through bolExiste.
                            Call Leer_Pos()

                            If bolExiste = False Then

                                mMsg1 = "Número de terminal inválido."
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Call Exhibir_Mensaje()

                                strCve = ""
                            Else
                                modRep = 12
                                ' The query groups sales lines by the first five characters of the
                                ' PLU. It leaves out PLUs whose first two characters sort at or
                                ' above '88', lines whose Vod is 'V', and lines whose Fwd is 'f'.
                                ' It keeps only PLUs whose aVec has '0' at position 47, and it is
                                ' limited to the chosen terminal through PdvCdx_Pos.
                                mtipRep = 2
                                'Armar query
                                strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                                                "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                                                "FROM   PdvCdx INNER JOIN " & _
                                                "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
                                                "WHERE (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f'))  AND (PdvCdx.PdvCdx_Pos = " & PreparaStr(mNumPos) & ")" &
                                                "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                                                "HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') " & _
                                                "ORDER BY aCve"

                                Call Exhibe_Ctas()
                                Call Cargar_GridSel()
                                ' The filter is applied after Cargar_GridSel, so only rows with a
                                ' positive quantity reach Reasignar_NombreLargo and the report.
                                davCdx.RowFilter = "aCan > 0"
                                Call Reasignar_NombreLargo()
                                ' These lines are inside the Else, so the report window opens
                                ' only for a valid terminal.
                                Call Verificar_ImporteCero()
                                modDataView = davCdx
                                Dim oFrm1 As New frmPos_ImpReportes
                                oFrm1.ShowDialog()
                                oFrm1.Dispose()
                            End If
                    End Select
                End If

            ' Option 2 asks for a terminal in the same way, but here "0" means all terminals. A
            ' number above 0 only narrows the view through RowFilter later on; the SQL itself is
            ' never limited to one terminal.
            Case 2
                'POR TODAS LAS TERMINALES 08/08/2005
                mCaj = ""
                mSta = 2
                Dim oFrmAsignarCajero As New frmPos_AsignarCajero
                oFrmAsignarCajero.ShowDialog()
                oFrmAsignarCajero.Dispose()

                mNumPos = mCaj

                If mNumPos = "" Then

                    mMsg1 = "Debe asignar un número de terminal"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Call Exhibir_Mensaje()

                Else
                    modRep = 12
                    mtipRep = 6

                    'Armar query
                    strCdx = "SELECT PdvCdx.PdvCdx_Pos AS aPos, PdvPos.PdvPos_Des AS aNomPos, PdvCdx.PdvCdx_Abr AS aAbr, " & _
                            "PdvEmp.PdvEmp_NomL AS aNomAbr, SUM(PdvCdx.PdvCdx_Sub) AS aTot, PdvCdx.PdvCdx_Vod AS aVod, " & _
                            "0 AS aCan, 0.00 AS aPor " & _
                            "FROM   PdvCdx INNER JOIN " & _
                            "PdvEmp ON PdvCdx.PdvCdx_Abr = PdvEmp.PdvEmp_Cve INNER JOIN " & _
                            "PdvPos ON PdvCdx.PdvCdx_Pos = PdvPos.PdvPos_Cve " & _
                            "GROUP BY PdvCdx.PdvCdx_Pos, PdvCdx.PdvCdx_Abr, PdvEmp.PdvEmp_NomL, PdvCdx.PdvCdx_Vod, PdvPos.PdvPos_Des, PdvCdx.PdvCdx_Fwd " & _
                            "HAVING (NOT (dbo.PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (dbo.PdvCdx.PdvCdx_Fwd = '1'))"

                    Call Exhibe_Ctas()

                    'Obtener el total
                    cnnBDSum.ConnectionString = modstrcnnBDPdv
                    ' One connection is opened here and reused by every scalar query, including
                    ' those inside the loop. It is closed and disposed only after the loop ends.
                    cnnBDSum.Open()
                    strSum = "SELECT SUM(PdvCdx_Sub) FROM PdvCdx WHERE NOT PdvCdx_Vod = 'V' AND NOT PdvCdx_Fwd = '1' AND NOT SUBSTRING(PdvCdx_Plu,1,2) = " & PreparaStr("88")
                    cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDSum)
                    decTotVta = 0
                    Try
                        ' SUM over no rows returns NULL, and CDec fails on that. The catch turns
                        ' it into 0, so an empty table gives a total of 0.
                        decTotVta = CDec(cmdSum.ExecuteScalar)
                    Catch ex As Exception
                        decTotVta = 0
                    End Try

                    For intI = 0 To davCdx.Count - 1

                        Try
                            strPos = davCdx(intI).Item("aPos")
                        Catch ex As Exception
                            strPos = ""
                        End Try
                        Try
                            strAbr = davCdx(intI).Item("aAbr")
                        Catch ex As Exception
                            strAbr = ""
                        End Try

                        Try
                            decTot = CDec(davCdx(intI).Item("aTot"))
                        Catch ex As Exception
                            decTot = 0
                        End Try

                        ' aTot is recalculated as the sum for the row's terminal and aAbr. This
                        ' sum also leaves out PLUs starting with "88", which the grouped query
                        ' above did not. Every row with the same terminal and aAbr receives the
                        ' same value.
                        strSum = "SELECT SUM(PdvCdx_Sub) FROM PdvCdx WHERE PdvCdx_Pos = " & PreparaStr(strPos) & " AND PdvCdx_Abr = " & PreparaStr(strAbr) & " AND NOT PdvCdx_Vod = 'V' AND NOT PdvCdx_Fwd = '1' AND NOT SUBSTRING(PdvCdx_Plu,1,2) = " & PreparaStr("88")
                        cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDSum)

                        Try
                            decTotCan = CDec(cmdSum.ExecuteScalar)
                        Catch ex As Exception
                            decTotCan = 0
                        End Try

                        decTot = decTotCan

                        Try
                            davCdx(intI).Item("aTot") = decTot
                        Catch ex As Exception

                        End Try

                        ' The terminal total uses the same exclusions and serves as the
                        ' denominator. For example, aAbr total 150 out of terminal total 600 gives
                        ' aPor 25. A terminal total of 0 gives aPor 0.
                        strSum = "SELECT SUM(PdvCdx_Sub) FROM PdvCdx WHERE PdvCdx_Pos = " & PreparaStr(strPos) & " AND NOT PdvCdx_Vod = 'V' AND NOT PdvCdx_Fwd = '1' AND NOT SUBSTRING(PdvCdx_Plu,1,2) = " & PreparaStr("88")
                        cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDSum)

                        Try
                            decTotCan = CDec(cmdSum.ExecuteScalar)
                        Catch ex As Exception
                            decTotCan = 0
                        End Try

                        If decTotCan <> 0 Then
                            davCdx(intI).Item("aPor") = (decTot / decTotCan) * 100
                        Else
                            davCdx(intI).Item("aPor") = 0
                        End If

                    Next intI
                    cnnBDSum.Close()
                    cnnBDSum.Dispose()

                    ' decTotVta holds the grand total across all terminals, and it is copied to
                    ' mdecTotVta before the report window opens. It plays no part in the per-row
                    ' percentages.
                    mdecTotVta = decTotVta

                    If mNumPos > 0 Then
                        'Filtrar por terminal
                        davCdx.RowFilter = "aPos = " & mNumPos
                    End If

                    Try
                        ' The positive-total condition is added to any terminal filter. Terminal
                        ' "3" gives "aPos = 3 AND aTot > 0"; "0" gives "aTot > 0" alone. If
                        ' setting the filter throws, the earlier filter stays in place.
                        davCdx.RowFilter = If(mNumPos > 0, davCdx.RowFilter & " AND ", "") & "aTot > 0"
                    Catch ex As Exception

                    End Try

                    Try
                        ' Rows are ordered by terminal, and within each terminal from the largest
                        ' total down.
                        davCdx.Sort = "aPos, aTot DESC"
                    Catch ex As Exception

                    End Try
                    Call Verificar_ImporteCero()
                    modDataView = davCdx
                    Dim oFrm1 As New frmPos_ImpReportes
                    oFrm1.ShowDialog()
                    oFrm1.Dispose()
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Report 08 is the single-terminal product report of option 1 above, limited by location
    ''' instead of terminal. It uses the same PLU exclusions and the same post-processing.
    ''' </summary>
    Private Sub Rep_08()

        mCaj = ""

        Cursor.Current = Cursors.WaitCursor

        ' With mSta at 3, the value entered in the dialog is read as a location number and copied
        ' into mNumLoc.
        mSta = 3
        Dim oFrmAsignarCajero As New frmPos_AsignarCajero
        oFrmAsignarCajero.ShowDialog()
        oFrmAsignarCajero.Dispose()

        Cursor.Current = Cursors.Default

        mNumLoc = mCaj

        If mNumLoc = "" Then

            mMsg1 = "Debe asignar un número de localización"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()

        Else
            ' Leer_Loc validates the location and sets bolExiste. When it is false, the message is
            ' shown and nothing else happens.
            Call Leer_Loc()

            If bolExiste = False Then

                mMsg1 = "Número de terminal Localización."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()

                strCve = ""

            Else

                ' The wait cursor is set again here because it was reset after the dialog. It is
                ' restored only after the report window closes.
                Cursor.Current = Cursors.WaitCursor
                modRep = 12
                mtipRep = 3
                'Armar query
                strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                                "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                                "FROM   PdvCdx INNER JOIN " & _
                                "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
                                "WHERE (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f'))  AND (PdvCdx.PdvCdx_Loc = " & PreparaStr(mNumLoc) & ")" &
                                "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC, SUBSTRING(dbo.PdvPlu.PdvPlu_Vec, 47, 1) " & _
                                "HAVING (SUBSTRING(dbo.PdvPlu.PdvPlu_Vec, 47, 1) = '0') " & _
                                "ORDER BY aCve"

                ' The same grouped PLU query as in report 07 is run, with PdvCdx_Loc in the filter
                ' instead of PdvCdx_Pos.
                Call Exhibe_Ctas()
                Call Cargar_GridSel()
                davCdx.RowFilter = "aCan > 0"
                Call Reasignar_NombreLargo()
                Call Verificar_ImporteCero()
                modDataView = davCdx
                Dim oFrm1 As New frmPos_ImpReportes
                oFrm1.ShowDialog()
                oFrm1.Dispose()
                Cursor.Current = Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Report 09 lets frmPos_AsignarTarGpoPlu set mOpc. Option 1 lists the products sold for one
    ''' card number. Option 2 lists them for a card together with a group chosen in a second dialog.
    ''' </summary>
    Private Sub Rep_09()
        Dim oFrmAsignarTarGpoPlu As New frmPos_AsignarTarGpoPlu
        oFrmAsignarTarGpoPlu.ShowDialog()
        oFrmAsignarTarGpoPlu.Dispose()

        Select Case mOpc

            Case 1 'POR TARJETA
                mCaj = ""
                ' mSta 1 and mTipAut "8" are set before the card dialog opens. mSelProRep and
                ' mSalir are cleared so that values left from an earlier dialog are not read back.
                mSta = 1
                mTipAut = "8"
                mSelProRep = 0
                mSalir = 0
                Dim oFrmAsignarCajero As New frmPos_AsignarCajero
                oFrmAsignarCajero.ShowDialog()
                oFrmAsignarCajero.Dispose()

                If mCaj = "" Then

                    mMsg1 = "Debe asignar un numero de tarjeta "
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Call Exhibir_Mensaje()

                Else

                    ' A dialog that sets mSalir to 1 ends the routine quietly, with no message and
                    ' no report. This check is made only once mCaj is non-empty.
                    If mSalir = 1 Then
                        Exit Sub
                    End If

                    ' Leer_Caj validates mCaj as a card and sets bolExiste.
                    Call Leer_Caj()

                    If bolExiste = False Then

                        mMsg1 = "Número de tarjeta inválido."
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Call Exhibir_Mensaje()

                        strCve = ""

                    Else
                        modRep = 12
                        ' The query matches the terminal and location versions but is limited
                        ' through PdvCdx_Abr to the card. This path does not call
                        ' Verificar_ImporteCero before opening the report.
                        mtipRep = 1
                        'Armar query
                        strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                                        "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                                        "FROM   PdvCdx INNER JOIN " & _
                                        "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
                                        "WHERE (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f'))  AND (PdvCdx.PdvCdx_Abr = " & PreparaStr(mCaj) & ")" &
                                        "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                                        "HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') " & _
                                        "ORDER BY aCve"

                        Call Exhibe_Ctas()
                        Call Cargar_GridSel()
                        davCdx.RowFilter = "aCan > 0"
                        Call Reasignar_NombreLargo()
                        modDataView = davCdx
                        Dim oFrm1 As New frmPos_ImpReportes
                        oFrm1.ShowDialog()
                        oFrm1.Dispose()
                    End If
                End If

            Case 2
                ' Only when mAut is 9 does the user choose the card in the dialog. Otherwise mEmp
                ' is used as the card directly, without a dialog.
                If mAut = 9 Then
                    mCaj = ""
                    mSta = 1
                    mTipAut = "8"
                    mSelProRep = 0
                    mSalir = 0
                    Dim oFrmAsignarCajero As New frmPos_AsignarCajero
                    oFrmAsignarCajero.ShowDialog()
                    oFrmAsignarCajero.Dispose()
                Else
                    mCaj = mEmp
                End If

                If mCaj = "" Then

                    mMsg1 = "Debe asignar un numero de tarjeta "
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Call Exhibir_Mensaje()

                Else
                    ' The card is saved in strCaj because mCaj is reused as the output of the
                    ' group dialog below, and the query needs the card.
                    strCaj = mCaj

                    If mSalir = 1 Then
                        Exit Sub
                    End If

                    Call Leer_Caj()
                    ' mCajSel is built from mCaj and mNomCaj right after Leer_Caj. This happens
                    ' before bolExiste is checked.
                    mCajSel = mCaj & "  " & mNomCaj

                    If bolExiste = False Then

                        mMsg1 = "Número de tarjeta inválido."
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Call Exhibir_Mensaje()

                        strCve = ""

                    Else

                        mCaj = ""
                        ' With mSta at 10, the second dialog asks for a group number. mCaj and
                        ' mSalir are cleared again so that the card values do not carry over.
                        mSta = 10
                        mTipAut = "8"
                        mSelProRep = 0
                        mSalir = 0
                        Dim oFrmAsignarCajero As New frmPos_AsignarCajero
                        oFrmAsignarCajero.ShowDialog()
                        oFrmAsignarCajero.Dispose()

                        If mCaj = "" Then

                            mMsg1 = "Debe asignar un numero de grupo "
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Call Exhibir_Mensaje()

                        Else

                            If mSalir = 1 Then
                                Exit Sub
                            End If

                            ' The group number is copied to mGpo before Leer_Gpo, and Leer_Gpo
                            ' then sets bolExiste.
                            mGpo = mCaj
                            Call Leer_Gpo()

                            If bolExiste = False Then

                                mMsg1 = "Número de grupo inválido."
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Call Exhibir_Mensaje()

                                strCve = ""

                            Else

                                modRep = 12
                                mtipRep = 7
                                'Armar query
                                strCdx = "SELECT TOP (100) PERCENT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                                                "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1), " & _
                                                "0 as aSta, PdvCdx.PdvCdx_Abr AS aAbr " & _
                                                "FROM   PdvCdx INNER JOIN " & _
                                                "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
                                                "WHERE (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) AND (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') " &
                                                "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC, PdvCdx.PdvCdx_Abr " & _
                                                "HAVING PdvCdx.PdvCdx_Abr = " & PreparaStr(strCaj) & "ORDER BY aCve"


                                Call Exhibe_Ctas()
                                ' Unlike the other single-selection reports, this one uses
                                ' Cargar_Grid, and it uses Asignar_Gpo instead of
                                ' Reasignar_NombreLargo. Asignar_Gpo runs after the aCan > 0
                                ' filter, so it sees only rows with a positive quantity.
                                Call Cargar_Grid()
                                davCdx.RowFilter = "aCan > 0"
                                Call Asignar_Gpo()

                                ' When position 152 of mVecPdv is "1", aSub and aPor are set to 0
                                ' on every row visible through the filter. The report then still
                                ' shows quantities but no amounts.
                                If Mid(mVecPdv, 152, 1) = "1" Then
                                    For intI = 0 To davCdx.Count - 1
                                        davCdx(intI).Item("aSub") = 0
                                        davCdx(intI).Item("aPor") = 0
                                    Next intI
                                End If

                                modDataView = davCdx
                                Dim oFrm1 As New frmPos_ImpReportes
                                oFrm1.ShowDialog()
                                oFrm1.Dispose()
                            End If
                        End If
                    End If
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Report 10 groups all non-excluded sales by PLU prefix, with no terminal, location or card
    ''' limit. The rows are ordered by aPor, highest first.
    ''' </summary>
    Private Sub Rep_10()

        modRep = 11
        mtipRep = 5
        'Armar query
        strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                        "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                        "FROM   PdvCdx INNER JOIN " & _
                        "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
                        "WHERE (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
                        "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                        "HAVING (SUBSTRING(dbo.PdvPlu.PdvPlu_Vec, 47, 1) = '0')"

        Call Exhibe_Ctas()
        Call Cargar_Grid()
        davCdx.RowFilter = "aCan > 0"
        Call Reasignar_NombreLargo()
        Call Verificar_ImporteCero()
        ' Sorting by aPor assumes that the earlier calls have filled it in, since the query
        ' returns 0.00 in every row.
        davCdx.Sort = "aPor DESC"
        modDataView = davCdx
        Dim oFrm1 As New frmPos_ImpReportes
        ' When mCorteGte is 1, the report window opens minimized. It is still modal, so this
        ' routine waits until it closes.
        If mCorteGte = 1 Then
            oFrm1.WindowState = FormWindowState.Minimized
        End If
        oFrm1.ShowDialog()
        oFrm1.Dispose()
    End Sub

    ''' <summary>
    ''' Report 11 uses the same query and steps as report 10, but sets mtipRep 6 and orders the rows
    ''' by quantity sold, largest first.
    ''' </summary>
    Private Sub Rep_11()
        modRep = 11
        mtipRep = 6
        'Armar query
        strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                        "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                        "FROM   PdvCdx INNER JOIN " & _
                        "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
                        "WHERE (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
                        "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                        "HAVING (SUBSTRING(dbo.PdvPlu.PdvPlu_Vec, 47, 1) = '0')"

        Call Exhibe_Ctas()
        Call Cargar_Grid()
        ' Here the sort is set before the filter. The order makes no difference, because a
        ' DataView applies both to the same rows.
        davCdx.Sort = "aCan DESC"
        davCdx.RowFilter = "aCan > 0"
        Call Reasignar_NombreLargo()
        Call Verificar_ImporteCero()
        modDataView = davCdx
        Dim oFrm1 As New frmPos_ImpReportes
        If mCorteGte = 1 Then
            oFrm1.WindowState = FormWindowState.Minimized
        End If
        oFrm1.ShowDialog()
        oFrm1.Dispose()
        Exit Sub
    End Sub

End Class
