''' <summary>
''' Reports 15 to 19 of the POS reports (buttons "15  Corte de Cajero", "16  Cortesías y Descuentos",
''' "17  Cancelaciones", "18  Transferencias", "19  Propinas"), which no piece of 012 holds: from their twins in
''' 008's frmPos_ReportesPos.Reports15To19.vb (with the helpers they call and 012 lacks: Calcular_Corte, Leer_Eys,
''' Cargar_GridPro, Calcular_Pagos27B), the till's dialogs and viewer read as 012's (frmPdv_*).
''' </summary>
Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

#Region "REPORTE 15 CORTE DE CAJA"


    ''' <summary>
    ''' Cashier cut: asks for a cashier key and checks it, then loads that cashier's open accounts
    ''' and grouped payments and appends tip and change rows. It then picks one of five layouts and
    ''' hands the views and totals to frmPdv_ImpReportes through the mod* fields.
    ''' </summary>
    Private Sub Rep_15()

        ' mOpc is set to 2 for the whole cut and put back to 0 at the end. The two GoTo jmpsalir
        ' exits jump past that reset, so after those exits mOpc keeps whatever value it holds at
        ' that moment.
        mOpc = 2
        ' The fixed "TC:  " caption plus the rate with two decimals, e.g. mdecTc = 17.5 gives "TC:
        ' 17.50".
        mTc = "TC:  " & Format(mdecTc, "##0.00").ToString
        ' mCaj and mSalir are cleared before the cashier dialog opens, because the code after the
        ' dialog decides from these two values: an mCaj that is still empty means no cashier was
        ' given, and mSalir = 1 means leave without a report.
        mCaj = ""
        mSta = 0
        mTipAut = "8"
        mSelProRep = 0
        mSalir = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmPos_AsignarCajero_2 As New frmPdv_AsignarCajero
        frmPos_AsignarCajero_2.ShowDialog()
        frmPos_AsignarCajero_2.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' The empty-cashier test comes before the mSalir test, so a dialog that returns with no
        ' cashier shows the "NO  AUTORIZADO" message even when mSalir is 1.
        If mCaj = "" Then
            mMsg1 = "Debe asignar un numero de cajero "
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        Else
            If mSalir = 1 Then
                GoTo jmpsalir
            End If

            ' Leer_Caj is judged only through bolExiste. A false value stops the report here,
            ' before any query runs, and clears strCve.
            Leer_Caj()
            If bolExiste = False Then
                mMsg1 = "Número de cajero inválido."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                strCve = ""
            Else

                ' Detail query: every listed column of vwCta for this cashier's accounts with
                ' aStaAbi = '1', sorted by aFolTxt. Rows whose aFolTxt is EntEfe, Certif, Antici
                ' or SalEfe are left out.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ''''''''''''''''''''''''''''''''''''''''''''''STRING DETALLE
                strCdx = "SELECT TOP (100) PERCENT aCon, aHor, aFec, aPos, aCta, aPer, aNot, aAbr, aCla, aCli, aSub, " & _
                 "aIva, aCre, aCam, aCaj, aFol, aLoc, aHrc, aStaCta, aNomL, aNomC, aStaEmp, aEnv, aNomCta, aMinEsp, aNumImp, " & _
                 "aTipVxt, aStaAbi, aFolTxt, aDia, aPro, a91, a92, a93, a94, a95, a96, a97, a98, a99, aVtaTot, aVtaNet, aEfeNet, " & _
                 "aTip, aDesTip, aHom, aMuj, aFwd, aNota, aStaEsEfe, aNumPro, aSubCalc, aIvaCalc, aStaWeb, aFecImp, aTarCer, " & _
                 "aSalCer, aPagCer, aTarPun, aSalPun, aStaMan, aHorTot, aIepsCalc, aDscCalc " & _
                 "FROM vwCta WHERE (aStaAbi = '1') AND (aCaj = " & PreparaStr(mCaj) & ") AND (NOT (aFolTxt = 'EntEfe' OR " & _
                 "aFolTxt = 'Certif' OR " & _
                 "aFolTxt = 'Antici' OR " & _
                 "aFolTxt = 'SalEfe')) " & _
                 "ORDER BY aFolTxt"
                ' Exhibe_Ctas runs strCdx. The code after it reads the rows both through davCdx
                ' and through table "tabCdx" of dasCdx, indexing the two by the same position.
                Exhibe_Ctas()

                'CALCULA EL TOTAL DE CXC
                mCtas = davCdx.Count
                mdecVtaTot = 0
                ' mdecVtaTot adds aVtaTot over the rows. A null or non-numeric aVtaTot throws on
                ' assignment and counts as 0, so rows of 100, null and 50 give 150.
                For intI = 0 To davCdx.Count - 1
                    Try
                        dr1 = dasCdx.Tables("tabCdx").Rows.Item(intI)
                    Catch ex As Exception

                    End Try
                    Try
                        decImp = dr1("aVtaTot")
                    Catch ex As Exception
                        decImp = 0
                    End Try
                    mdecVtaTot = mdecVtaTot + decImp
                Next

                ''''''''''''''''''''''''''''''''''''''''''''''STRING PAGOS
                strPag = "SELECT TOP (100) PERCENT vwPag.aPlu, vwPag.aNomL, COUNT(vwPag.aPlu) AS aCan, 0.00 AS aNet, 0.00 AS aDls, " & _
                "SUM(vwPag.aImp) AS aImp, SUM(vwCta.aCam) AS aCam, SUM(vwPag.aTca) AS aTca, " & _
                "SUBSTRING(vwPag.aPlu, 1, 3) AS Expr1, vwPag.aCaj " & _
                "FROM   vwPag INNER JOIN vwCta ON vwPag.aPtr = vwCta.aCon " & _
                "WHERE (NOT (vwCta.aFolTxt = 'EntEfe' OR vwCta.aFolTxt = 'Antici' OR vwCta.aFolTxt = 'Certif' OR vwCta.aFolTxt = 'Cancel')) " & _
                "GROUP BY vwPag.aPlu, " & _
                "vwPag.aNomL, SUBSTRING(vwPag.aPlu, 1, 3), vwPag.aCaj " & _
                "HAVING (NOT (SUM(vwPag.aImp) = '0')) AND (NOT (SUBSTRING(vwPag.aPlu, 1, 3) = '929')) AND (vwPag.aCaj = " & PreparaStr(mCaj) & ")" & _
                " ORDER BY vwPag.aPlu"

                ' strPag groups this cashier's payments by aPlu, long name and cashier, counting
                ' rows in aCan and summing aImp, aCam and aTca. It leaves out payments on EntEfe,
                ' Antici, Certif and Cancel accounts, drops groups whose aImp sum is zero or whose
                ' aPlu starts with "929", and returns aNet and aDls as 0.00 columns. The code
                ' after Leer_Pag and Exhibe_Pagos works on davPag.
                Leer_Pag()
                Exhibe_Pagos()

                ' mCorteEmp is emptied here so it only carries a line when the block below fills
                ' it through Calcular_Corte.
                mCorteEmp = ""

                ' With a nonzero mPropPorc, Calcular_Pagos runs once with int15 = 0 before
                ' Calcular_Corte, which reads mEmpleado, mdec91, mdec92, mdecPro and mdec94. With
                ' mPropPorc = 0 no cut line is built.
                If mPropPorc <> 0 Then
                    int15 = 0
                    Calcular_Pagos()
                    Calcular_Corte()
                End If

                ' The second Calcular_Pagos call runs with int15 = 1, intInd = 1 and intTip = 0.
                ' int15 is set back to 0 right after, and mdecPagos, mdecPro and mdecCam are read
                ' from this point on.
                intTip = 0
                int15 = 1
                intInd = 1

                Calcular_Pagos()

                mCtas = davCdx.Count
                int15 = 0
                ' When mdecPagos is positive, a "   Propinas" row with aNet = mdecPro and this
                ' cashier in aCaj is appended to davPag. An error while adding the row shows its
                ' message, and the cut continues without the row.
                If mdecPagos > 0 Then
                    Try
                        Dim ddr As DataRowView
                        ddr = davPag.AddNew
                        ddr.BeginEdit()
                        ddr("aPlu") = ""
                        ddr("aNoml") = "   Propinas"
                        ddr("aCan") = 0
                        ddr("aNet") = mdecPro
                        ddr("aDls") = 0
                        ddr("aCaj") = mCaj
                        ddr("aImp") = 0
                        ddr("aCam") = 0
                        ddr("aTca") = 0
                        ddr.EndEdit()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                End If

                ' The "   Cambio" row with aNet = mdecCam is appended whatever mdecPagos is, and
                ' unlike the Propinas row it sets no aCaj.
                Try
                    Dim ddr As DataRowView
                    ddr = davPag.AddNew
                    ddr.BeginEdit()
                    ddr("aPlu") = ""
                    ddr("aNoml") = "   Cambio"
                    ddr("aCan") = 0
                    ddr("aNet") = mdecCam
                    ddr("aDls") = 0
                    ddr("aImp") = 0
                    ddr("aCam") = 0
                    ddr("aTca") = 0
                    ddr.EndEdit()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

                ' Entry/exit rows for this cashier come from vwEys, keyed by aCve; Leer_Eys fills
                ' davEys.
                strEys = "SELECT * FROM vwEys WHERE aCve = " & PreparaStr(mCaj)
                Leer_Eys()

                ' No entry/exit row ends the cut: the message is shown, strCve is cleared, and the
                ' jump skips the viewer and the mOpc reset.
                If davEys.Count = 0 Then
                    mMsg1 = "Número de cajero inválido."
                    mMsg1Aut = "NO  AUTORIZADO  -  Sin regsitro de entrada o salida"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    strCve = ""
                    GoTo jmpsalir
                End If

                intI = davEys.Count
                ' modRep = 8 and mTip = 1 are set ahead of the viewer; mtipRep is chosen below.
                modRep = 8
                mTip = 1

                ' mdecTotCta sums aVtaTot through davCdx. It is taken before any layout below
                ' reloads davCdx, so layouts 3 and 4 still carry the real total. Nulls are skipped
                ' by the empty Catch.
                mdecTotCta = 0
                For intI = 0 To davCdx.Count - 1
                    Try
                        mdecTotCta = mdecTotCta + CDec(davCdx.Item(intI).Item("aVtaTot"))
                    Catch
                    End Try
                Next

                ' mdecTotCob sums aNet over davPag after the Propinas and Cambio rows were
                ' appended, so both count. With Propinas 50, Cambio 20 and every grouped row at
                ' aNet 0.00, it is 70.
                mdecTotCob = 0
                For intI = 0 To davPag.Count - 1
                    Try
                        mdecTotCob = mdecTotCob + CDec(davPag.Item(intI).Item("aNet"))
                    Catch
                    End Try
                Next

                ' The layout comes from characters 70 and 71 of mVecEmp. Neither being "1" gives
                ' mtipRep 1 with detail and payments; only 71 gives 2 and reloads davPag from a
                ' query on aCta = "xxxxxx"; only 70 gives 3 and reloads davCdx the same way; both
                ' give 4 and reload both. An mdecPagos of zero or less gives 5, which sets only
                ' the entry/exit view.
                If mdecPagos > 0 Then
                    If Mid(mVecEmp, 70, 1) <> "1" Then
                        If Mid(mVecEmp, 71, 1) <> "1" Then
                            mtipRep = 1
                            modDataView = davCdx
                            modDataViewPag = davPag
                        Else
                            mtipRep = 2
                            modDataView = davCdx
                            strPag = "SELECT * FROM vwPag WHERE aCta = " & PreparaStr("xxxxxx")
                            Leer_Pag()
                            modDataViewPag = davPag
                        End If
                    Else
                        If Mid(mVecEmp, 71, 1) <> "1" Then
                            mtipRep = 3
                            strCdx = "SELECT * FROM vwCta WHERE aCta = " & PreparaStr("xxxxxx")
                            Exhibe_Ctas()
                            modDataView = davCdx
                            modDataViewPag = davPag
                        Else
                            mtipRep = 4
                            strCdx = "SELECT * FROM vwCta WHERE aCta = " & PreparaStr("xxxxxx")
                            Exhibe_Ctas()
                            modDataView = davCdx
                            strPag = "SELECT * FROM vwPag WHERE aCta = " & PreparaStr("xxxxxx")
                            Leer_Pag()
                            modDataViewPag = davPag
                        End If
                    End If

                    modDataViewEys = davEys
                Else
                    mtipRep = 5
                    modDataViewEys = davEys
                End If

                ' cnnBDSum is opened here for the single aImp query and closed right after
                ' mdecImpDsc is worked out.
                cnnBDSum.ConnectionString = modstrcnnBDPdv
                cnnBDSum.Open()

                ' Sums aImp over payments whose aPlu starts with "92" for this cashier, passed as
                ' the @aCaj parameter. It must run before mCaj gets the name appended below. A
                ' failed query, or a result that cannot be stored in decTotTar, leaves decTotTar
                ' at 0.
                strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("92") & " AND aCaj = @aCaj"
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                cmdSum.Parameters.AddWithValue("@aCaj", mCaj)
                Try
                    decTotTar = cmdSum.ExecuteScalar
                Catch excl As Exception
                    decTotTar = 0
                End Try

                ' mdecImpDsc is the absolute value of mdecPro times mdecCmsDsc percent, e.g.
                ' mdecPro = -200 and mdecCmsDsc = 3 give 6.
                mdecImpDsc = System.Math.Abs(mdecPro * (mdecCmsDsc / 100))

                cnnBDSum.Close()
                cnnBDSum.Dispose()

                ' From here mCaj holds the key, a space and mNomCaj. Every query filtered on the
                ' bare key has already run, and ForPag, Asigna_Variables and EntSalEfe see the
                ' combined value.
                mCaj = mCaj & " " & mNomCaj
                ForPag()
                Asigna_Variables()

                EntSalEfe()

                ' For each entry/exit row with a non-empty aTrab, aFecS2 gets the time part of
                ' aFecS as "HH:mm:ss", e.g. 14:05:09. Otherwise it gets an empty string, and a
                ' null aTrab reads as empty. A failure on a row is ignored and leaves that row's
                ' aFecS2 as it was.
                For intI = 0 To davEys.Count - 1
                    Try
                        strTrab = davEys.Item(intI).Item("aTrab")
                    Catch ex As Exception
                        strTrab = ""
                    End Try
                    If strTrab = "" Then
                        Try
                            davEys.Item(intI).Item("aFecS2") = ""
                        Catch ex As Exception

                        End Try
                    Else
                        Try
                            Try
                                davEys.Item(intI).Item("aFecS2") = Format(davEys.Item(intI).Item("aFecS"), "HH:mm:ss").ToString
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception

                        End Try
                    End If

                Next

                ' davEse is handed to the viewer as it stands after the calls above.
                modDataViewEsEfe = davEse

                ' The viewer opens modally with the views and totals set above, and the wait
                ' cursor is reset only after it closes.
                Dim frmPos_ImpReportes_2 As New frmPdv_ImpReportes
                frmPos_ImpReportes_2.ShowDialog()
                frmPos_ImpReportes_2.Dispose()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        End If
        mOpc = 0
jmpsalir:
    End Sub
#End Region

#Region "REPORTE 16 PROPINAS"
    ''' <summary>
    ''' Builds one of two listings chosen in frmPdv_AsignarProp through mOpc, with mTip = 1 set
    ''' first; Rep_19 opens the same dialog with mTip = 0.
    ''' </summary>
    Private Sub Rep_16()

        mTip = 1

        Dim frmPos_AsignarProp_1 As New frmPdv_AsignarProp
        frmPos_AsignarProp_1.ShowDialog()
        frmPos_AsignarProp_1.Dispose()

        ' mOpc 0 leaves without a report, and values other than 0, 1 and 2 produce no report
        ' either.
        Select Case mOpc
            Case 0
                Exit Sub
            Case 1
                modRep = 9
                mtipRep = 0

                ' Option 1 lists vwPag rows whose aPlu starts with "94", ordered by aHor, loaded
                ' through Exhibe_Ctas so they land in davCdx.
                strCdx = "SELECT * FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & "ORDER BY aHor"
                Exhibe_Ctas()
                modDataView = davCdx

                Dim frmPos_ImpReportes As New frmPdv_ImpReportes
                frmPos_ImpReportes.ShowDialog()
                frmPos_ImpReportes.Dispose()
            Case 2
                modRep = 9
                mtipRep = 1
                ' Option 2 lists vwCdx rows with aDscPlu above '0', leaving out rows with aVod 'V'
                ' or aFwd 'f'.
                strCdx = "SELECT * from vwCdx where aDscPlu > '0' AND NOT aVod = 'V' AND NOT aFwd ='f'"

                Exhibe_Ctas()
                modDataView = davCdx

                Dim frmPos_ImpReportes As New frmPdv_ImpReportes
                frmPos_ImpReportes.ShowDialog()
                frmPos_ImpReportes.Dispose()
        End Select
    End Sub
#End Region

#Region "REPORTE 17 CANCELACIONES"
    ''' <summary>
    ''' Cancellation report: frmPdv_AsignarCanc chooses through mOpc between a listing sorted by
    ''' aCve and one sorted by aGteCanc with names filled in.
    ''' </summary>
    Private Sub Rep_17()

        ' modRep is 22 while the dialog is open, with the vwMca list sorted by aCve in
        ' modDataViewCan. It turns to 10 once the dialog closes, before the option is read.
        modRep = 22
        strCdx = "SELECT * FROM vwMca  ORDER BY aCve"
        Exhibe_Ctas()
        modDataViewCan = davCdx

        Dim frmPos_AsignarCanc_1 As New frmPdv_AsignarCanc
        frmPos_AsignarCanc_1.ShowDialog()
        frmPos_AsignarCanc_1.Dispose()

        modRep = 10

        ' mOpc 0 ends with no report. Any value other than 1 and 2 falls through to the viewer
        ' with davCdx still holding the vwMca list.
        Select Case mOpc
            Case 0
                Exit Sub
            Case 1
                mtipRep = 0
                ' Takes vwCdx lines with aVod 'V' and aMod '0', leaving out any aPlu starting with
                ' "889". Option 1 sorts by aCve and option 2 by aGteCanc, then aHor.
                strCdx = "SELECT * FROM vwCdx WHERE aVod = " & PreparaStr("V") & _
                " AND aMod = " & PreparaStr("0") & " AND NOT SUBSTRING(aPlu, 1, 3) = " & PreparaStr("889") & " ORDER BY aCve"
                Exhibe_Ctas()
            Case 2
                mtipRep = 1
                strCdx = "SELECT * FROM vwCdx WHERE aVod = " & PreparaStr("V") & _
                " AND aMod = " & PreparaStr("0") & " AND NOT SUBSTRING(aPlu, 1, 3) = " & PreparaStr("889") & " ORDER BY aGteCanc, aHor"
                Exhibe_Ctas()
                ' Each row gets aNomEmpL from the davEmp row whose aCve equals its aGteCanc,
                ' scanning all of davEmp for every row. A key with several matches takes the last
                ' one, and a key with none keeps aNomEmpL as loaded. davEmp is read as it stands.
                For intI = 0 To davCdx.Count - 1
                    strEmp = davCdx.Item(intI).Item("aGteCanc")
                    For intJ = 0 To davEmp.Count - 1
                        If strEmp = davEmp.Item(intJ).Item("aCve") Then
                            davCdx.Item(intI).Item("aNomEmpL") = davEmp.Item(intJ).Item("aNomL")
                        End If
                    Next
                Next
        End Select
        modDataView = davCdx

        Dim frmPos_ImpReportes As New frmPdv_ImpReportes
        frmPos_ImpReportes.ShowDialog()
        frmPos_ImpReportes.Dispose()

    End Sub
#End Region

#Region "REPORTE 18 TARJETCAS DE FIDELIDAD"
    Private Sub Rep_18()
        ' modRep = 19 with every row of vwTfc, unfiltered.
        modRep = 19
        strCdx = "SELECT * FROM vwTfc"

        Exhibe_Ctas()

        modDataView = davCdx

        Dim frmPos_ImpReportes As New frmPdv_ImpReportes
        frmPos_ImpReportes.ShowDialog()
        frmPos_ImpReportes.Dispose()
    End Sub
#End Region

#Region "REPORTE 19 PARTICIPACIONES POR PROPINAS"
    ''' <summary>
    ''' Per-employee aPro report: option 1 shows each employee's recorded aPro as a share of the
    ''' total, and option 2 shows a share computed from that employee's payment totals.
    ''' </summary>
    Private Sub Rep_19()

        ' mdecImpDsc is zeroed before the dialog, so a cancelled dialog and option 2 leave it at
        ' 0. Option 1 can set it again through Cargar_GridPro.
        mdecImpDsc = 0

        mTip = 0

        Dim frmPos_AsignarProp_1 As New frmPdv_AsignarProp
        frmPos_AsignarProp_1.ShowDialog()
        frmPos_AsignarProp_1.Dispose()

        Select Case mOpc
            Case 0
                Exit Sub
            Case 1

                ' Six totals of aPro over all of vwPag, by aPlu prefix: "91" to mdecProEfe, "92"
                ' to mdecProTar, "93" to mdecProCre, "95" to mdecProCer, "929" to mdecProInc and
                ' "98" to mdecProCua. None filters by cashier, and any aPlu starting with "929"
                ' also counts in the "92" total.
                mdecProEfe = 0
                mdecProTar = 0
                mdecProCre = 0
                mdecProCer = 0
                mdecProCua = 0
                mdecProInc = 0
                mdecImpDsc = 0

                ' One connection stays open across all six queries. Each total falls back to 0
                ' when its query or conversion fails, including a null sum.
                cnnBDSum.ConnectionString = modstrcnnBDPdv
                cnnBDSum.Open()

                strSum = "SELECT SUM(aPro) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("91")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    mdecProEfe = cmdSum.ExecuteScalar
                Catch excl As Exception
                    mdecProEfe = 0
                End Try

                strSum = "SELECT SUM(aPro) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("92")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    mdecProTar = cmdSum.ExecuteScalar
                Catch excl As Exception
                    mdecProTar = 0
                End Try

                strSum = "SELECT SUM(aPro) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("93")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    mdecProCre = cmdSum.ExecuteScalar
                Catch excl As Exception
                    mdecProCre = 0
                End Try

                strSum = "SELECT SUM(aPro) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("95")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    mdecProCer = cmdSum.ExecuteScalar
                Catch excl As Exception
                    mdecProCer = 0
                End Try

                strSum = "SELECT SUM(aPro) FROM vwPag WHERE SUBSTRING(aPlu,1,3) = " & PreparaStr("929")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    mdecProInc = cmdSum.ExecuteScalar
                Catch excl As Exception
                    mdecProInc = 0
                End Try

                strSum = "SELECT SUM(aPro) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("98")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    mdecProCua = cmdSum.ExecuteScalar
                Catch excl As Exception
                    mdecProCua = 0
                End Try

                cnnBDSum.Close()
                cnnBDSum.Dispose()

                ' Per-employee query: PdvPag_Pro is summed per PdvPag_Abr, joined to PdvEmp on
                ' PdvEmp_Cve and returned as aCve, aDes and aSub, with aPor as a 0.00 column for
                ' Cargar_GridPro to fill. Payments whose abr has no employee row drop out of the
                ' inner join.
                modRep = 13

                strCdx = "SELECT PdvPag.PdvPag_Abr AS aCve, PdvEmp.PdvEmp_NomL AS aDes, SUM(PdvPag.PdvPag_Pro) AS aSub, 0.00 AS aPor " & _
                         "FROM   PdvPag INNER JOIN PdvEmp ON PdvPag.PdvPag_Abr = PdvEmp.PdvEmp_Cve GROUP BY PdvEmp.PdvEmp_NomL, PdvPag.PdvPag_Abr "

                Exhibe_Ctas()

                Cargar_GridPro()

                modDataView = davCdx

                Dim frmPos_ImpReportes As New frmPdv_ImpReportes
                frmPos_ImpReportes.ShowDialog()
                frmPos_ImpReportes.Dispose()

            Case 2

                ' Option 2 uses modRep = 65 and the same grouping, but Cargar_GridProRet
                ' overwrites aSub with each employee's computed share before the percentages are
                ' worked out.
                modRep = 65

                strCdx = "SELECT PdvPag.PdvPag_Abr AS aCve, PdvEmp.PdvEmp_NomL AS aDes, SUM(PdvPag.PdvPag_Pro) AS aSub, 0.00 AS aPor " & _
                         "FROM   PdvPag INNER JOIN PdvEmp ON PdvPag.PdvPag_Abr = PdvEmp.PdvEmp_Cve GROUP BY PdvEmp.PdvEmp_NomL, PdvPag.PdvPag_Abr "

                Exhibe_Ctas()

                Cargar_GridProRet()

                modDataView = davCdx

                Dim frmPos_ImpReportes As New frmPdv_ImpReportes
                frmPos_ImpReportes.ShowDialog()
                frmPos_ImpReportes.Dispose()

        End Select
    End Sub
#End Region

#Region "[ CARGA PARTICIPACIONES POR PROPINAS ]"

    ''' <summary>
    ''' Works in two passes over davCdx: the first replaces each aSub with the employee's share, and
    ''' the second sets aPor to that share as a percentage of their sum. cnnBDSum is opened once
    ''' around the first pass because Calcular_Pagos27B uses it without opening it.
    ''' </summary>
    Private Sub Cargar_GridProRet()

        decTotVta = 0

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        For intI = 0 To davCdx.Count - 1
            ' mCaj is overwritten with each row's aCve and is left holding the last row's key when
            ' the method ends.
            mCaj = davCdx.Item(intI).Item("aCve")

            Calcular_Pagos27B()

            ' Uses the same base as Calcular_Corte: mdec91 + mdec92 + mdecPro, plus mdec94 unless
            ' character 128 of mVecPdv is "1". With 800, 200, 50 and 100 the base is 1150, and
            ' mPropPorc = 3 gives 34.50.
            If Mid(mVecPdv, 128, 1) = "1" Then
                decCorte = mdec91 + mdec92 + mdecPro
            Else
                decCorte = mdec91 + mdec92 + mdecPro + mdec94
            End If

            decPago = decCorte * (mPropPorc / 100)
            decTotVta = decTotVta + decPago
            davCdx.Item(intI).Item("aSub") = decPago

        Next

        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' Two rows with aSub 34.50 and 15.50 make decTotVta 50, giving aPor 69 and 31. With
        ' decTotVta zero every aPor is 0. A failure on a row shows its message, and the next row
        ' is still handled.
        For intI = 0 To davCdx.Count - 1
            Try
                strCve = davCdx.Item(intI).Item("aCve").Trim
            Catch ex As Exception
                strCve = ""
            End Try
            Try
                decTot = davCdx.Item(intI).Item("aSub")
            Catch ex As Exception
                decTot = 0
            End Try
            Try
                If Not decTotVta = 0 Then
                    davCdx.Item(intI).Item("aPor") = (decTot / decTotVta) * 100
                Else
                    davCdx.Item(intI).Item("aPor") = 0
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next

    End Sub


#End Region


    ' From its twin in frmPos_ReportesPos.CashMovesAndTenders.vb.
    Private Sub Calcular_Corte()
        ' Builds mCorteEmp as mPropDes, four spaces and the amount with two decimals. It stays
        ' empty when mEmpleado is empty, when the base is zero or less, or when the amount is
        ' zero. For example, 1000 + 500 + 100 with the flag "1" and mPropPorc 2 gives 1600 and "
        ' 32.00" after mPropDes.
        mCorteEmp = ""
        If Not mEmpleado = "" Then
            If Mid(mVecPdv, 128, 1) = "1" Then
                decCorte = mdec91 + mdec92 + mdecPro
            Else
                decCorte = mdec91 + mdec92 + mdecPro + mdec94
            End If
            If decCorte > 0.0 Then
                decPago = decCorte * (mPropPorc / 100)
                If decPago = 0.0 Then
                    mCorteEmp = ""
                Else
                    mCorteEmp = mPropDes & "    " & Format(decPago, "##0.00").ToString
                End If
            End If
        End If
    End Sub

    ' From its twin in frmPos_ReportesPos.Reports01To06.vb.
    Private Sub Leer_Eys()
        ' Clears dasEys, fills table "tabEys" from strEys on a fresh connection and points davEys
        ' at its default view. Any error is swallowed, and the Finally disposes the adapter and
        ' closes the connection either way; Rep_15 judges the result only by davEys.Count.
        Try

            dasEys.Clear()
            cnnBDEys.ConnectionString = modstrcnnBDPdv
            cnnBDEys.Open()
            dapEys.SelectCommand = New SqlCommand(strEys, cnnBDEys)
            dapEys.Fill(dasEys, "tabEys")
            davEys = dasEys.Tables("tabEys").DefaultView
            If dasEys Is Nothing Then
                ' si esta vacia la tabla 
            End If
        Catch ex As Exception

        Finally
            dapEys.Dispose()
            cnnBDEys.Close()
            cnnBDEys.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReportesPos.GridHelpers.vb.
    Private Sub Cargar_GridPro()
        ' Does nothing on an empty davCdx. Otherwise each row's aPor is its aSub as a percentage
        ' of the total aPro over all of vwPag, e.g. aSub 120 of 480 gives 25, and a zero total
        ' sets every aPor to 0. Rows are read from table "tabCdx" by position, and a failing row
        ' is skipped.
        If davCdx.Count > 0 Then
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strSum = "SELECT SUM(aPro) FROM vwPag "
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
            Try
                decTotVta = cmdSum.ExecuteScalar
            Catch ExcepError As Exception
                decTotVta = 0
            End Try
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows.Item(intI)
                    Try
                        Try
                            strCve = dr1("aCve").Trim
                        Catch ExcepError As Exception
                            strCve = ""
                        End Try
                        Try
                            decTot = dr1("aSub")
                        Catch ExcepError As Exception
                            decTot = 0
                        End Try
                        If decTotVta <> 0 Then
                            dr1("aPor") = (decTot / decTotVta) * 100
                        Else
                            dr1("aPor") = 0
                        End If
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            ' Then sets decTotTar from the "92" aImp sum and mdecImpDsc from mdecPro and
            ' mdecCmsDsc, with the same formulas Rep_15 uses but without a cashier filter.
            strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("92")
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
            Try
                decTotTar = cmdSum.ExecuteScalar
            Catch ExcepError As Exception
                decTotTar = 0
            End Try
            mdecImpDsc = System.Math.Abs(mdecPro * (mdecCmsDsc / 100))
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ' From its twin in frmPos_ReportesPos.Report27BTotals.vb.
    ''' <summary>
    ''' Runs its queries on cnnBDSum without opening it, so cnnBDSum must already be open when this
    ''' is called.
    ''' </summary>
    Private Sub Calcular_Pagos27B()
        ' Each vwCta total is a SUM over rows with aStaAbi '1' and aAbr equal to mCaj. A null sum
        ' or a failed query gives 0, and bolPag turns true as soon as any of mdec91 to mdec99 is
        ' above 0.
        bolPag = False
        strSum = "SELECT SUM(aEfeNet) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec91 = 0
            Else
                mdec91 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec91 = 0
        End Try
        If mdec91 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a92) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec92 = 0
            Else
                mdec92 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec92 = 0
        End Try
        If mdec92 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a93) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec93 = 0
            Else
                mdec93 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec93 = 0
        End Try
        If mdec93 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a94) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec94 = 0
            Else
                mdec94 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec94 = 0
        End Try
        'Le saco valor absoluto porque si mete una devolución resulta negativo.
        'Cuando saco la absoluta, me arroja el total de dólares correcto
        mdec94 = System.Math.Abs(mdec94)
        If mdec94 > 0 Then
            bolPag = True
        End If
        ' When the absolute mdec94 is below mdec91, it is taken out of mdec91: 900 and 100 leave
        ' mdec91 at 800. When mdec94 is equal or larger, mdec91 stays as it was.
        If mdec94 < mdec91 Then
            mdec91 = mdec91 - mdec94
        End If
        strSum = "SELECT SUM(a95) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec95 = 0
            Else
                mdec95 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec95 = 0
        End Try
        If mdec95 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a96) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec96 = 0
            Else
                mdec96 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec96 = 0
        End Try
        If mdec96 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a97) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec97 = 0
            Else
                mdec97 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec97 = 0
        End Try
        If mdec97 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a98) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec98 = 0
            Else
                mdec98 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec98 = 0
        End Try
        If mdec98 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a99) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec99 = 0
            Else
                mdec99 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec99 = 0
        End Try
        If mdec99 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(aPro) FROM vwCta " & _
        "WHERE aStaAbi = " & PreparaStr("1") & " " & _
        "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdecPro = 0
            Else
                mdecPro = CDec(intNum)
            End If
        Catch exc As Exception
            mdecPro = 0
        End Try
        ' aPro is stored with its sign flipped, so a sum of -300 gives mdecPro = 300.
        mdecPro = -1 * mdecPro
        'El aPro en negativo ya trae incluida la suma del predeposito 
        'del mismo turno. Se le resta para que no lo tome doble al momento de arqueo
        strSum = "SELECT SUM(aPro) FROM vwPag " & _
        "WHERE aAbr = " & PreparaStr(mCaj) & " AND " & _
        "SUBSTRING(aPlu, 1, 3) = " & PreparaStr("929")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdecPro929 = 0
            Else
                mdecPro929 = CDec(intNum)
            End If
        Catch exc As Exception
            mdecPro929 = 0
        End Try
        ' mdecPro929 is the flipped aPro sum over vwPag rows with this aAbr and an aPlu starting
        ' with "929".
        mdecPro929 = -1 * mdecPro929
        ' mdecPagos adds the nine amounts as adjusted above plus mdecPro, without mdecPro929. With
        ' mdec91 800, mdec92 200, mdec94 100, mdecPro 50 and the rest 0, it is 1150.
        mdecPagos = mdec91 + mdec92 + mdec93 + mdec94 + mdec95 + mdec96 + mdec97 + mdec98 + mdec99 + mdecPro
        ' mdecEfeCob sums aImp over vwPag rows with prefix "91" for this aAbr, without the aStaAbi
        ' filter that the vwCta totals use.
        strSum = "SELECT SUM(aImp) FROM vwPag " & _
        "WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("91") & " " & _
        "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdecEfeCob = 0
            Else
                mdecEfeCob = CDec(intNum)
            End If
        Catch exc As Exception
            mdecEfeCob = 0
        End Try
        ' mdecCam is the aCam sum over the same open vwCta rows of this aAbr.
        strSum = "SELECT SUM(aCam) FROM vwCta " & _
        "WHERE aStaAbi = " & PreparaStr("1") & " " & _
        "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdecCam = 0
            Else
                mdecCam = CDec(intNum)
            End If
        Catch exc As Exception
            mdecCam = 0
        End Try
    End Sub

End Class
