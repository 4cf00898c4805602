' Closes a cashier's shift at the point-of-sale form. Fin_DeTurno refuses to go on while the
' employee still has open accounts, optionally shows the weekly schedule and fingerprint dialogs,
' and asks for confirmation. It then loads the cashier's open accounts, payments and attendance
' rows into shared DataViews, stamps worked hours on pending attendance rows, and picks a report
' layout. ForPag and Asignar_ForPag build the payment-form summary, after which the report form is
' shown and the form closes. Each query string (strCdx, strPag, strEys, strForPag) is assigned
' just before the routine that uses it, so that order must be kept.
#Region " IMPORTACION DE ESPACIOS DE NOMBRES "
Imports System
Imports System.Math
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
#End Region

Partial Public Class frmPos_Cuenta
    Inherits System.Windows.Forms.Form

#Region " DECLARACION DE VARIABLES "

#End Region

#Region " RUTINAS LOCALES "

    ''' <summary>
    ''' Steps run in a fixed order. Any failed check jumps to SalirCta, which leaves the form open
    ''' and skips Desactivar_Emp, the reports and Me.Close.
    ''' </summary>
    Private Sub Fin_DeTurno()
        Dim frmPos_HorarioSemana01 As frmPos_HorarioSemana
        Dim frmPos_AccesoHd01 As frmPos_AccesoHd
        Dim frmPos_ImpReportes01 As frmPos_ImpReportes
        Dim frmPos_AltaArqueo01 As frmPos_AltaArqueo

        ' Builds the exchange-rate label with two decimals, e.g. mdecTc = 17.5 gives "TC:  17.50".
        mTc = "TC:  " & Format(mdecTc, "##0.00").ToString
        ' intCta is read right after this call, and the shift end stops when it is above zero.
        Verificar_Cuenta()

        '-----------------02 Ago 2006----------------
        If intCta > 0 Then
            ' Chooses singular or plural wording, e.g. intCta = 3 gives "Tiene  3  cuentas
            ' abiertas".
            Select Case intCta
                Case 1
                    mMsg1 = "Tiene  " & intCta.ToString & "  cuenta abierta"
                Case Else
                    mMsg1 = "Tiene  " & intCta.ToString & "  cuentas abiertas"
            End Select
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            GoTo SalirCta
        End If

        ' Mid is 1-based, so this tests character 112 of the employee flag string mVecEmp; only
        ' "1" opens the weekly schedule dialog.
        If Mid(mVecEmp, 112, 1) = "1" Then
            '   Horario semana
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            frmPos_HorarioSemana01 = New frmPos_HorarioSemana()
            frmPos_HorarioSemana01.ShowDialog()
            frmPos_HorarioSemana01.Dispose()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Else
            '   Saltar Horario semana
        End If

        ' The shift end goes on only if mintBtnRes is 1 or mbolSalEmp is True; any other answer
        ' exits without changes.
        mMsg1 = "¿ Desea darse salida ?"
        mMsg1Aut = "CONFIRMAR FIN DE TURNO"
        Exhibir_Confirmacion()
        If mintBtnRes <> 1 AndAlso mbolSalEmp = False Then
            GoTo SalirCta
        End If

        '-----------------23 Ago 2006----------------
        If Mid(mVecPdv, 68, 1) = "1" And mMasOpc <> "5" Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            frmPos_AccesoHd01 = New frmPos_AccesoHd()
            frmPos_AccesoHd01.ShowDialog()
            frmPos_AccesoHd01.Dispose()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' mBolHd and mEmpHd are read after the dialog closes. A wrong employee or a failed
            ' read both clear the typed key, refocus txtCve and exit.
            If mBolHd = True Then
                If mEmpHd <> mEmp Then
                    mMsg1 = "La huella no es del empleado " & mEmp
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    strCve = ""
                    txtCve.Text = ""
                    txtCve.Focus()
                    GoTo SalirCta
                End If
            Else
                '-----------------
                mMsg1 = "Error en lectura de huella digital"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                strCve = ""
                txtCve.Text = ""
                txtCve.Focus()
                GoTo SalirCta
                '-----------------
            End If
        End If

        ' Reached only after every check passed; no later step jumps to SalirCta.
        Desactivar_Emp()

        ' mCaj holds the employee key and filters every query below; near the end it is extended
        ' with the employee name.
        mCaj = mEmp

        ' Open accounts (aStaAbi = '1') of this cashier, leaving out cash-in, cash-out, advance
        ' and certificate-sale records, sorted by aFolTxt.
        strCdx = "SELECT TOP (100) PERCENT aCon, aHor, aFec, aPos, aCta, aPer, aNot, aAbr, " & _
                 "aCla, aCli, aSub, aIva, aCre, aCam, aCaj, aFol, aLoc, aHrc, aStaCta, aNomL, " & _
                 "aNomC, aStaEmp, aEnv, aNomCta, aMinEsp, aNumImp, aTipVxt, aStaAbi, aFolTxt, " & _
                 "aDia, aPro, a91, a92, a93, a94, a95, a96, a97, a98, a99, aVtaTot, aVtaNet, " & _
                 "aEfeNet, aTip, aDesTip, aHom, aMuj, aFwd, aNota, aStaEsEfe, aNumPro, aSubCalc, " & _
                 "aIvaCalc, aStaWeb, aFecImp, aTarCer, aSalCer, aPagCer, aTarPun, aSalPun, aStaMan, aHorTot, aIepsCalc, aDscCalc " & _
                 "FROM vwCta " & _
                 "WHERE (aStaAbi = '1') AND (aCaj = " & PreparaStr(mCaj) & ") AND " & _
                 "(NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'VtaCer' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe')) " & _
                 "ORDER BY aFolTxt"
        Carga_Ctas()

        ' mCtas keeps the number of open accounts loaded into davCdx.
        mCtas = davCdx.Count

        'VENTAS EXENTAS
        mdecVtaTot = 0
        ' Sums aVtaTot over the accounts; a null or unconvertible value counts as 0. Example: 100,
        ' DBNull and 50 give mdecVtaTot = 150.
        For intI = 0 To davCdx.Count - 1
            Try
                decImp = davCdx(intI)("aVtaTot")
            Catch errReg As Exception
                decImp = 0
            End Try
            mdecVtaTot = mdecVtaTot + decImp
        Next
        'VENTAS EXENTAS

        strPag = "SELECT TOP (100) PERCENT vwPag.aPlu, vwPag.aNomL, " & _
           "COUNT(vwPag.aPlu) AS aCan, 0.00 AS aNet, 0.00 AS aDls, " & _
           "SUM(vwPag.aImp) AS aImp, SUM(vwCta.aCam) AS aCam, " & _
           "SUM(vwPag.aTca) AS aTca, " & _
           "SUBSTRING(vwPag.aPlu, 1, 3) AS Expr1, vwPag.aCaj " & _
           "FROM   vwPag INNER JOIN vwCta ON " & _
           "vwPag.aPtr = vwCta.aCon " & _
           "WHERE (NOT (vwCta.aFolTxt = 'EntEfe' OR " & _
           "vwCta.aFolTxt = 'Antici' OR " & _
           "vwCta.aFolTxt = 'Certif' OR " & _
           "vwCta.aFolTxt = 'Cancel')) " & _
           "GROUP BY vwPag.aPlu, vwPag.aNomL, " & _
           "SUBSTRING(vwPag.aPlu, 1, 3), vwPag.aCaj " & _
           "HAVING (NOT (SUM(vwPag.aImp) = '0')) AND " & _
           "(NOT (SUBSTRING(vwPag.aPlu, 1, 3) = '929')) AND " & _
           "(vwPag.aCaj = " & PreparaStr(mCaj) & ") " & _
           "ORDER BY vwPag.aPlu"

        'Carga el DataView de Formas de Pago Usados
        Leer_Pag()

        'Carga los usados en el tablero
        Exhibe_Pagos()

        ' int15 is 1 only for the Calcular_Pagos call and is set back to 0 right after it.
        intTip = 0
        'En la rutina están excluidas las cuentas 
        'de EntEfe y Antici
        int15 = 1 'Calcular y asignar pagos

        intInd = 1
        Calcular_Pagos()
        int15 = 0

        'Inserta pagos si existe propina y anticipos
        If mdecPagos > 0 Then
            ' When mdecPagos is positive, appends a "   Propinas" row to davPag carrying mdecPro
            ' in aNet. A failure is ignored silently.
            Try
                Dim davPag01 As DataRowView
                davPag01 = davPag.AddNew
                davPag01.BeginEdit()
                davPag01("aPlu") = ""
                davPag01("aNoml") = "   Propinas"
                davPag01("aCan") = 0
                davPag01("aNet") = mdecPro
                davPag01("aDls") = 0
                davPag01("aCaj") = mCaj
                davPag01("aImp") = 0
                davPag01("aCam") = 0
                davPag01("aTca") = 0
                davPag01.EndEdit()
            Catch errReg As Exception
            End Try
        End If

        ' A "   Cambio" row with mdecCam is always appended. Unlike the Propinas row it leaves
        ' aCaj unset, and errors are shown.
        Try
            Dim davPag01 As DataRowView
            davPag01 = davPag.AddNew
            davPag01.BeginEdit()
            davPag01("aPlu") = ""
            davPag01("aNoml") = "   Cambio"
            davPag01("aCan") = 0
            davPag01("aNet") = mdecCam
            davPag01("aDls") = 0
            davPag01("aImp") = 0
            davPag01("aCam") = 0
            davPag01("aTca") = 0
            davPag01.EndEdit()
        Catch errReg As Exception
            MessageBox.Show(errReg.Message.ToString)
        End Try

        ' Attendance rows of this cashier.
        strEys = "SELECT * FROM vwEys WHERE aCve = " & PreparaStr(mCaj)
        Leer_Eys()

        ' Each field falls back when unreadable: aCon to 0, aFecE to Now, aTrab to "".
        For intI = 0 To davEys.Count - 1
            Try
                intCon = davEys(intI)("aCon")
            Catch errReg As Exception
                intCon = 0
            End Try
            Try
                datFec1 = davEys(intI)("aFecE")
            Catch errReg As Exception
                datFec1 = Now
            End Try
            Try
                strTrab = davEys(intI)("aTrab")
            Catch errReg As Exception
                strTrab = ""
            End Try
            ' Only when mTur is "1" and a row has no worked time yet. Minutes from entry to now
            ' become "HH:mm", e.g. 135 minutes gives decHor 2, decMin 15 and "02:15".
            If mTur = "1" Then
                If strTrab = "" Then
                    decTem = DateDiff(DateInterval.Minute, datFec1, Now)
                    decHor = Int(decTem / 60)
                    decMin = decTem - (decHor * 60)
                    ' With 100 or more hours StrDup gets a negative count and throws, so strTrab
                    ' falls back to "00:00".
                    Try
                        strTrab = _
                            StrDup(2 - Len(decHor.ToString.Trim), "0") & decHor.ToString.Trim & _
                            ":" & StrDup(2 - Len(decMin.ToString.Trim), "0") & decMin.ToString.Trim
                    Catch errReg As Exception
                        strTrab = "00:00"
                    End Try
                    ' strHor and strFechaG carry the current time for Actualizar_Eys.
                    strHor = Now.ToString("HH:mm")
                    strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString

                    Actualizar_Eys()
                End If
            End If

        Next

        ' Attendance is read again after Fecha_Salida, so the loop below sees the updated rows.
        Fecha_Salida()

        strEys = "SELECT * FROM vwEys WHERE aCve = " & PreparaStr(mCaj)
        Leer_Eys()

        'asignar fecha modificada
        For intI = 0 To davEys.Count - 1
            Try
                strTrab = davEys(intI)("aTrab")
            Catch errReg As Exception
                strTrab = ""
            End Try
            ' aFecS2 stays blank for rows without worked time; otherwise it shows the exit time
            ' aFecS as HH:mm:ss.
            If strTrab = "" Then
                davEys(intI)("aFecS2") = ""
            Else
                davEys(intI)("aFecS2") = Format(davEys(intI)("aFecS"), "HH:mm:ss")
            End If
        Next
        ' intI is left equal to the attendance row count.
        intI = davEys.Count

        ' modRep and mTip are set before Asignar_mNomTip runs.
        modRep = 8
        mTip = 2
        Asignar_mNomTip()

        'Suma total del encabezado seleccionada
        mdecTotCta = 0
        ' Unreadable aVtaTot values are skipped, which gives the same total as the zero fallback
        ' above.
        For intI = 0 To davCdx.Count - 1
            Try
                mdecTotCta = mdecTotCta + davCdx(intI)("aVtaTot")
            Catch errReg As Exception
            End Try
        Next

        'Suma total de los pagos seleccionados
        mdecTotCob = 0
        ' This total includes the Propinas and Cambio rows added above; ForPag later assigns
        ' mdecTotCob again.
        For intI = 0 To davPag.Count - 1
            Try
                mdecTotCob = mdecTotCob + davPag(intI)("aNet")
            Catch errReg As Exception
            End Try
        Next

        'inicia modificación para reimpresión de reportes 20140610
        If mdecPagos > 0 Then
            ' Layout from mVecEmp flags: flag 126 gives 5. Otherwise, with flag 70 and flag 71
            ' both off it is 1, only 71 gives 2, only 70 gives 3, and both give 4.
            If Mid(mVecEmp, 126, 1) = "1" Then
                mtipRep = 5
            Else
                '     Estructura y Detalle de Cuenta Reportes
                If Mid(mVecEmp, 70, 1) <> "1" Then
                    If Mid(mVecEmp, 71, 1) <> "1" Then
                        '     Estructura-Detalle y Formas de Pago Reportes
                        '1. Reimprimir Estructura y Detalle de Cuenta
                        'Reportes
                        mtipRep = 1
                        modDataView = davCdx
                        modDataViewPag = davPag
                    Else
                        '     Estructura
                        '	Reimprime solo Estructura de Cuenta

                        '2. Reimprimir solo Estructura de Cuentas (sin detalle ni pagos)
                        '(de cuenta)
                        mtipRep = 2
                        modDataView = davCdx
                        ' Reloads davPag filtered to the literal key 'xxxxxx', so the report gets
                        ' that result instead of the grouped payments.
                        strPag = "SELECT * FROM vwPag WHERE aCta = " & PreparaStr("xxxxxx")
                        Leer_Pag()
                        modDataViewPag = davPag
                        '------------------
                    End If
                Else
                    '	Solo Estructura de Cuentas Reportes
                    If Mid(mVecEmp, 71, 1) <> "1" Then
                        '	Sin desglose de formas de pago
                        '	Reimprime la Estructura y el Detalle de la Cuenta

                        '3. Reimprimir Estructura y Detalle de Cuenta menos
                        'Pájaros (Reimprimir estructura y detalle(venta  de
                        'cuenta))
                        mtipRep = 3
                        ' Same literal-key filter for accounts; Exhibe_Ctas reloads davCdx before
                        ' it is handed to modDataView.
                        strCdx = "SELECT * FROM vwCta WHERE aCta = " & PreparaStr("xxxxxx")
                        Exhibe_Ctas()
                        modDataView = davCdx
                        modDataViewPag = davPag
                    Else
                        '	Con desglose de formas de pago
                        '	Reimprime la Estructura y No el Detalle de la Cuenta
                        '4. Reimprimir solo Estatura de cuentas menos pájaros
                        '(con desgloce de pagos)
                        mtipRep = 4
                        strCdx = "SELECT * FROM vwCta WHERE aCta = " & PreparaStr("xxxxxx")
                        Exhibe_Ctas()
                        modDataView = davCdx
                        strPag = "SELECT * FROM vwPag WHERE aCta = " & PreparaStr("xxxxxx")
                        Leer_Pag()
                        modDataViewPag = davPag
                    End If
                End If

            End If

            modDataViewEys = davEys
            ' Flag 81 opens the cash-count dialog, after modDataViewEys already points to the
            ' attendance rows.
            If Mid(mVecEmp, 81, 1) = "1" Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                frmPos_AltaArqueo01 = New frmPos_AltaArqueo()
                frmPos_AltaArqueo01.ShowDialog()
                frmPos_AltaArqueo01.Dispose()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If

        Else
            ' With no positive mdecPagos only layout 5 is chosen, and modDataView and
            ' modDataViewPag are not assigned here.
            mtipRep = 5
            modDataViewEys = davEys
        End If

        'fin de modificación para reimpresión de reportes 20140610

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        ' A separate connection serves only the card-sum query and is closed before ForPag.
        cnnBDSum.Open()

        ' Sums aImp of this cashier's payments whose aPlu starts with "92"; the cashier is passed
        ' as a parameter.
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("92") & " AND aCaj = @aCaj"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@aCaj", mCaj)
        Try
            ' If the scalar cannot be converted, for example when no row matches, decTotTar
            ' becomes 0.
            decTotTar = cmdSum.ExecuteScalar
        Catch errReg As Exception
            decTotTar = 0
        End Try

        ' Discount amount is the absolute tip times the commission percentage, e.g. mdecPro 200
        ' and mdecCmsDsc 3 give 6.
        mdecImpDsc = Abs((mdecPro) * (mdecCmsDsc / 100))

        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' ForPag builds the summary, then Asigna_Variables and EntSalEfe run in that order.
        ForPag()

        Asigna_Variables()
        EntSalEfe()

        '20120113
        '2012013 modificación se mueve la asignación de la hora
        '          antes de imprimir el reporte
        For intI = 0 To davEys.Count - 1
            Try
                strTrab = davEys(intI)("aTrab")
            Catch errReg As Exception
                strTrab = ""
            End Try
            ' Repeats the aFecS2 assignment after EntSalEfe, just before printing; per-row errors
            ' are ignored.
            If strTrab = "" Then
                Try
                    davEys(intI)("aFecS2") = ""
                Catch errReg As Exception
                End Try
            Else
                Try
                    Try
                        davEys(intI)("aFecS2") = Format(davEys(intI)("aFecS"), "HH:mm:ss").ToString
                    Catch errReg As Exception
                    End Try
                Catch errReg As Exception
                End Try
            End If
        Next

        'llenar strcaj verificar para check
        If mMasOpc = "5" Then
            ' For mMasOpc "5", Leer_Emp runs before mNomEmpL is joined to the cashier key.
            Leer_Emp()
        End If
        ' mCaj becomes "key name", and Asigna_Variables runs a second time after this change.
        mCaj = mCaj + " " + mNomEmpL
        Asigna_Variables()

        If mMasOpc = "5" Then
            ' For mMasOpc "5", mEmp and mNomEmpL take the mEmp5 and mNom5 values before the
            ' reports form opens.
            mEmp = mEmp5
            mNomEmpL = mNom5
        End If

        ' The reports form opens modally and is disposed when it closes.
        frmPos_ImpReportes01 = New frmPos_ImpReportes()
        frmPos_ImpReportes01.ShowDialog()
        frmPos_ImpReportes01.Dispose()

        '*****************************************************
        ' Registro Inicio
        '*****************************************************
        mMsg1 = "Fin de turno  " & Now.ToShortDateString & "  " & _
                Now.ToShortTimeString
        mMsg1Aut = "AUTORIZADO"
        mintMsgAut = 1
        Exhibir_Mensaje()

        ' After the authorized message, mPan and mSalirCta are set to 1 before Sub_Ordenar, and
        ' the form then closes.
        Verificar_tmrOrd()

        '-----------20 Jun 2006---------------
        mPan = 1
        mSalirCta = 1
        Sub_Ordenar()


        Me.Close()

' Target of every early exit above.
SalirCta:

    End Sub

    ''' <summary>
    ''' Fills davForPag with summary lines, each appended through Asignar_ForPag.
    ''' </summary>
    Private Sub ForPag()
        ' A one-row seed query gives davForPag its columns aDes, aCan, aTot and aVod; that seed
        ' row is deleted at the end.
        strForPag = "SELECT  '-' As aDes, 0 AS aCan, 0.00 AS aTot, '-' AS aVod "
        Leer_ForPag()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' With character 155 of mVecPdv set to "1", only nonzero lines are written, and nothing at
        ' all when all six totals are zero. Otherwise all six lines are written even when zero.
        If Mid(mVecPdv, 155, 1) = "1" Then
            If mdec93 = 0 And Abs(mdec94) = 0 And mdec95 = 0 And mdec96 = 0 And _
                            mdec98 = 0 And mdec99 = 0 Then
            Else

                If mdec93 <> 0 Then
                    strNomLx = "CREDITO"
                    decCan = 0
                    decTot = mdec93
                    strSta = "0"
                    Asignar_ForPag()
                End If

                If mdec94 <> 0 Then
                    strNomLx = "CORT/DESC"
                    decCan = 0
                    decTot = mdec94
                    strSta = "0"
                    Asignar_ForPag()
                End If

                If mdec95 <> 0 Then
                    strNomLx = "CERTIFICADOS"
                    decCan = 0
                    decTot = mdec95
                    strSta = "0"
                    Asignar_ForPag()
                End If

                If mdec96 <> 0 Then
                    strNomLx = "RECOMPENSAS"
                    decCan = 0
                    decTot = mdec96
                    strSta = "0"
                    Asignar_ForPag()
                End If

                If mdec98 <> 0 Then
                    strNomLx = "CUARTOS"
                    decCan = 0
                    decTot = mdec98
                    strSta = "0"
                    Asignar_ForPag()
                End If

                If mdec99 <> 0 Then
                    strNomLx = "VALES"
                    decCan = 0
                    decTot = mdec99
                    strSta = "0"
                    Asignar_ForPag()
                End If


                ' mdecPagos is recomputed here as the sum of the six document totals.
                mdecPagos = mdec93 + mdec94 + mdec95 + mdec96 + mdec98 + mdec99

                ' "   DOCUMENTOS" is a subtotal line, so strSta is "1".
                If mdecPagos <> 0 Then
                    strNomLx = "   DOCUMENTOS"
                    decCan = 0
                    decTot = mdecPagos
                    strSta = "1"
                    Asignar_ForPag()
                End If

                ' Example: mdec91 1000, mdecPro 100, mdec92 500, mdec93 150 and mdec94 50 give
                ' documents 200 and total 1800; VENTA NETA is then 1800 − 50 = 1750.
                mdecTotCob = mdec91 + mdecPro + mdec92 + mdecPagos

                If mdecTotCob <> 0 Then
                    ' Insertar_Linea runs before an extra Asignar_ForPag call, which appends a row
                    ' from the current strNomLx, decCan, decTot and strSta.
                    Insertar_Linea()
                    Asignar_ForPag()
                    strNomLx = "TOTAL COBRADO"
                    decCan = 0
                    decTot = mdecTotCob
                    strSta = "1"
                    Asignar_ForPag()

                    ' In this branch the Cort/Desc deduction and VENTA NETA appear only when
                    ' mdec94 is nonzero; the other branch always writes them.
                    If mdec94 <> 0 Then
                        strNomLx = " Cort/Desc"
                        decCan = 0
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
                End If
            End If
        Else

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

            mdecPagos = mdec93 + mdec94 + mdec95 + mdec96 + mdec98 + mdec99

            If mdecPagos <> 0 Then
                strNomLx = "   DOCUMENTOS"
                decCan = 0
                decTot = mdecPagos
                strSta = "1"
                Asignar_ForPag()

            End If

            mdecTotCob = mdec91 + mdecPro + mdec92 + mdecPagos

            If mdecTotCob <> 0 Then
                Insertar_Linea()
                Asignar_ForPag()
                strNomLx = "TOTAL COBRADO"
                decCan = 0
                decTot = mdecTotCob
                strSta = "1"
                Asignar_ForPag()

                strNomLx = " Cort/Desc"
                decCan = 0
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
        End If
        ' AddNew appends rows, so index 0 is still the seed row; on an empty view the error is
        ' ignored.
        Try
            davForPag.Delete(0)
        Catch errReg As Exception
        End Try
        ' The finished view is handed to modDataViewForPag for the report.
        modDataViewForPag = davForPag
    End Sub

    ''' <summary>
    ''' Reads the four shared fields strNomLx, decCan, decTot and strSta, so callers must set all
    ''' four before each call. A failure shows a message and no row is added.
    ''' </summary>
    Private Sub Asignar_ForPag()
        Try
            Dim drwCam As DataRowView
            drwCam = davForPag.AddNew
            drwCam.BeginEdit()
            drwCam("aDes") = strNomLx
            drwCam("aCan") = decCan
            drwCam("aTot") = decTot
            drwCam("aVod") = strSta
            drwCam.EndEdit()
        Catch errReg As Exception
            MessageBox.Show(errReg.Message.ToString)
        End Try
    End Sub
#End Region

End Class
