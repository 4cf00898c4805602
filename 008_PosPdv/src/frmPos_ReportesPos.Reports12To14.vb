' Builds and shows three point-of-sale reports: sales by cashier (Rep_12), sales by waiter
' (Rep_13) and partial cash-drawer reports (Rep_14). Each report sets the shared report selectors
' modRep and mtipRep, and may put a SQL text in strCdx. It then loads data into davCdx, points
' modDataView at davCdx and opens frmPos_ImpReportes modally to print. Rep_14 runs first
' Calcular_FoliosCancelados, then Seleccionar_Opcion (unless mCorteGte is 1), then Exhibe_AudCtas.
' It reads mOpc, mSel, mAut and mCaj, which those steps set, to decide whether to go on.
Imports System.Data.SqlClient
Imports System.Math
Imports System.ServiceProcess
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Win32
Imports System.Text.RegularExpressions



Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

#Region "Rep_12 - REPORTE DE VENTAS POR CAJERO"
    ''' <summary>
    ''' Sales by cashier: groups ticket lines by PdvCdx_Abr, keeping non-voided, non-'f' lines whose
    ''' PLU code starts below '88' and whose character 47 of PdvPlu_Vec is '0'.
    ''' </summary>
    Private Sub Rep_12()
        modRep = 11
        mtipRep = 10

        ' aPor is returned as 0.00; the query never computes a percentage here.
        strCdx = "SELECT TOP (100) PERCENT PdvCdx.PdvCdx_Abr AS aCve, PdvEmp.PdvEmp_NomL AS aDes, " & _
            "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, " & _
            "PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_Fwd, " & _
            "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
            "FROM  PdvCdx INNER JOIN " & _
            "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve INNER JOIN " & _
            "PdvEmp ON PdvCdx.PdvCdx_Abr = PdvEmp.PdvEmp_Cve " & _
            "WHERE (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
            "AND (NOT (SUBSTRING(PdvPlu.PdvPlu_Cve, 1, 2) >= '88')) " & _
            "GROUP BY PdvCdx.PdvCdx_Vod, PdvCdx.PdvCdx_Abr, PdvEmp.PdvEmp_NomL, PdvCdx.PdvCdx_Fwd, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
            "HAVING (SUBSTRING(dbo.PdvPlu.PdvPlu_Vec, 47, 1) = '0') " & _
            "ORDER BY aCve"

        Exhibe_Ctas()

        ' CARGAR LOS CAJEROS EN EL GRID
        Cargar_GridEmp()

        Verificar_ImporteCero()

        ' The print form reads modDataView, so it must be set before the form is shown.
        modDataView = davCdx

        Dim frmImpReportes As New frmPos_ImpReportes
        frmImpReportes.ShowDialog()
        frmImpReportes.Dispose()

    End Sub
#End Region

#Region "Rep_13 - REPORTE DE VENTAS POR MESERO"
    ''' <summary>
    ''' Same query and flow as Rep_12, but grouped and joined on PdvCdx_Ord instead of PdvCdx_Abr,
    ''' with mtipRep 11 instead of 10.
    ''' </summary>
    Private Sub Rep_13()
        modRep = 11
        mtipRep = 11

        strCdx = "SELECT TOP (100) PERCENT PdvCdx.PdvCdx_Ord AS aCve, PdvEmp.PdvEmp_NomL AS aDes, " & _
                 "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, " & _
                 "PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_Fwd, " & _
                 "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                 "FROM   PdvCdx INNER JOIN " & _
                 "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve INNER JOIN " & _
                 "PdvEmp ON PdvCdx.PdvCdx_Ord = PdvEmp.PdvEmp_Cve " & _
                 "WHERE (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
                   "AND (NOT (SUBSTRING(PdvPlu.PdvPlu_Cve, 1, 2) >= '88')) " & _
                 "GROUP BY PdvCdx.PdvCdx_Vod, PdvCdx.PdvCdx_Ord, PdvEmp.PdvEmp_NomL, " & _
                     "PdvCdx.PdvCdx_Fwd, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                 "HAVING (SUBSTRING(dbo.PdvPlu.PdvPlu_Vec, 47, 1) = '0') " & _
                 "ORDER BY aCve"


        Exhibe_Ctas()

        Cargar_GridEmp()

        Verificar_ImporteCero()

        modDataView = davCdx

        Dim frmImpReportes As New frmPos_ImpReportes
        frmImpReportes.ShowDialog()
        frmImpReportes.Dispose()
    End Sub
#End Region


#Region "Rep_14 - REPORTES PARCIALES DE CAJA"
    Private Sub Rep_14()

        ' OBTENER IMPORTES DE FOLIOS CANCELADOS
        Calcular_FoliosCancelados()

        ' When mCorteGte is 1 the option dialog is skipped, so mOpc and mSel must already hold
        ' values from earlier code.
        If mCorteGte = 0 Then
            ' VERIFICAR SI ES AUTORIZADO POR SUPERVISOR O GERENTE
            Seleccionar_Opcion()
        End If

        ' mOpc 0 means no option was chosen, so nothing is printed.
        If mOpc = 0 Then Exit Sub

        '*** 08 ABRIL 2010
        'SOLO PODRA IMPRIMIR EL REPORTE SI EL ASISTENTE TIENE FOLIOS ABIERTOS
        If mAut = "9" And mSel = 5 And mCaj = "0" Then
            Exit Sub
        End If

        ' Runs even if Seleccionar_Opcion already called Exhibe_AudCtas for options 1, 4 and 5.
        Exhibe_AudCtas()

        ' mOpc is checked again after loading the accounts.
        If mOpc = 0 Then Exit Sub

        ' Cambiar el signo para el fondo de cambio
        For intI = 0 To davCdx.Count - 1

            ' A missing or null aFolTxt becomes "", so that row is never treated as a cash
            ' withdrawal.
            Try
                strFolTxt = davCdx(intI)("aFolTxt").Trim
            Catch ex As Exception
                strFolTxt = ""
            End Try

            Try
                ' Only positive "SalEfe" amounts are negated, so a second pass leaves them
                ' unchanged: 150 becomes -150, and -150 stays -150.
                If strFolTxt = "SalEfe" Then
                    ' MODIFICAR EL SUBTOTAL
                    If davCdx(intI)("aVtaTot") > 0 Then
                        davCdx(intI)("aVtaTot") = (-1) * davCdx(intI)("aVtaTot")
                    End If
                End If
            Catch ex As Exception
            End Try

        Next

        mtipRep = 0

        ' COLOCAR EL NOMBRE DE LA CAJERA CUANDO LA SELECCION SEA POR CAJERO
        If mSel = 5 Then
            mtipRep = 1
            For intI = 0 To davCdx.Count - 1
                Try
                    If Not davCdx(intI)("aAbr") = davCdx(intI)("aCaj") Then
                        Try
                            strEmp = davCdx(intI)("aCaj")
                        Catch ex As Exception
                            strEmp = ""
                        End Try
                        For intJ = 0 To davEmp.Count - 1
                            If davEmp(intJ)("aCve") = strEmp Then
                                davCdx(intI)("aNomC") = davEmp(intJ)("aNomC")
                            End If
                        Next
                    End If
                Catch ex As Exception
                    davCdx(intI)("aNomC") = ""
                End Try
            Next
        Else
            ' For the other selections, the report uses the logged-in employee as the cashier.
            mCaj = mEmp
            mNomCaj = mNomEmpL
        End If

        ' Calcular subtotales de efectivo y cheque
        If mAut <> "9" Then
            Calcular_TotInd()
        Else
            If mSel = 5 Then
                Calcular_TotInd()
            End If
        End If


        ' Cases 2 and 3 replace strCdx and reload through Exhibe_Ctas. Cases 2, 3 and 4 keep the
        ' mtipRep set above.
        Select Case mSel
            Case 1
                mtipRep = 0 'SALIDA DE CAJA
                modRep = 6
            Case 2
                modRep = 49 'ARQUEO DE CAJAS
                strCdx = "SELECT * FROM vwCtaCer "
                Exhibe_Ctas()
            Case 3
                modRep = 50 'REPORTE DE APARTADOS
                strCdx = "SELECT * FROM vwApm "
                Exhibe_Ctas()
            Case 4
                modRep = 62 'PROPINAS POR CAJA O TODAS LAS CAJAS.
            Case 5
                modRep = 6
                mtipRep = 1
        End Select

        modDataView = davCdx

        Dim frmImpReportes As New frmPos_ImpReportes

        ' During a manager's cut the print form opens minimized, but ShowDialog still blocks until
        ' it closes.
        If mCorteGte = 1 Then
            frmImpReportes.WindowState = FormWindowState.Minimized
        End If

        frmImpReportes.ShowDialog()
        frmImpReportes.Dispose()

    End Sub

    ''' <summary>
    ''' Computes the cashier's totals from vwCta with four scalar queries on cnnBDSum, which is
    ''' opened and disposed within the call. If a query fails or its result can't be stored, that
    ''' value falls back to 0. Example: total 1000, canceled 100, a97 50 gives decTotVta 950.
    ''' Collected 700 + 50 = 750, so open = 200.
    ''' </summary>
    Private Sub Calcular_TotInd()

        Select Case mSel
            Case 1, 4, 5

                ' CALCULAR EL IMPORTE TOTAL DE LA CAJER@
                cnnBDSum.ConnectionString = modstrcnnBDPdv
                cnnBDSum.Open()

                strSum = "SELECT SUM(aVtaTot) AS aSub FROM vwCta WHERE aAbr = " & _
                    PreparaStr(mCaj)

                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)

                Try
                    mdecTotCta = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    mdecTotCta = 0
                End Try

                strSum = "SELECT SUM(aVtaTot) AS aSub FROM vwCta WHERE aAbr = " & _
                    PreparaStr(mCaj) & " AND aFolTxt = 'Cancel'"

                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)

                Try
                    mdecCanc = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    mdecCanc = 0
                End Try

                ' SUMA DE FOLIOS SALEFE
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aAbr = " & _
                    PreparaStr(mCaj)

                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)

                Try
                    mdec97 = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    mdec97 = 0
                End Try


                ' Canceled folios are removed from the total before the a97 amount is added.
                mdecTotCta = mdecTotCta - mdecCanc
                decTotVta = mdecTotCta + mdec97     'VENTA TOTAL

                'COBRADO
                strSum = "SELECT SUM(aVtaTot) FROM vwCta WHERE aStaAbi = " & _
                    PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT aFolTxt = 'Cancel'"

                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)

                Try
                    mdecTotCob = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    mdecTotCob = 0
                End Try

                mdecTotCob = mdecTotCob + mdec97 ' COBRADO = COBRADO + SALEFE

                ' Open amount is whatever of the total sale has not been collected.
                mdecTotAbi = decTotVta - mdecTotCob  'ABIERTO


                cnnBDSum.Close()
                cnnBDSum.Dispose()
        End Select

    End Sub


#End Region

    ''' <summary>
    ''' Shows frmPos_AsignarAudFolCan, which sets mOpc. The chosen option then picks modRep and, for
    ''' some options, loads data right away.
    ''' </summary>
    Private Sub Seleccionar_Opcion()
        ' SELECCIONAR SI ES AUTORIZADO POR EL SUPERVISOR O GERENTE
        Dim frmAudFolCan As New frmPos_AsignarAudFolCan
        frmAudFolCan.ShowDialog()
        frmAudFolCan.Dispose()

        Select Case mOpc

            Case 1  ' IMPRIMIR O. Z.
                modRep = 6
                Exhibe_AudCtas()

            ' Option 2 only sets the report number; its data is loaded later by Rep_14.
            Case 2  ' IMPRIMIR ARQUEOS DE CAJERO ANTERIOR
                modRep = 49

            Case 3 ' REPORTE DE APARTADOS
                strCdx = "SELECT * FROM vwApm "
                Exhibe_Ctas()
                modRep = 50


            Case 4  ' REPORTE DE PROPINA
                modRep = 62

                ' At authorization 9 the current mCaj is kept; otherwise the report is limited to
                ' the logged-in employee.
                If mAut = 9 Then
                Else
                    mCaj = mEmp
                    mNomCaj = mNomEmpL
                End If

                Exhibe_AudCtas()


            Case 5 ' IMPRIMRI EL REPORTE DE MOVIMIENTOS POR FORMA DE PAGO POR ASISTENTE
                modRep = 6
                ' PREG. A QUE CAJER@ Y TOTAL DE ASISTENTE
                If mAut = 9 Then
                    mSalir = 0
                    Cursor.Current = Cursors.WaitCursor
                    Dim frmAsigCaj As New frmPos_AsignarCajero
                    frmAsigCaj.ShowDialog()
                    frmAsigCaj.Dispose()
                    Cursor.Current = Cursors.Default

                    ' LEER EL ARCHIVO DE CLAVES DE CAJEROS
                    Leer_Caj()

                    ' An unknown cashier shows a rejection message and returns without loading
                    ' accounts. mOpc is left unchanged.
                    If bolExiste = False Then
                        ' DESPLEGAR MENSAJE DE EMPLEADO NO EXISTE
                        mMsg1 = "Número de cajero inválido."
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        strCve = ""
                        Exit Sub
                    End If
                Else
                    mCaj = mEmp
                    mNomCaj = mNomEmpL
                End If

                ' VERIFICAR SI ES CAJERO O ASISTENTE
                Exhibe_AudCtas()
        End Select


    End Sub

#Region "CALCULAR IMPORTES DE FOLIOS CANCELADOS"
    ''' <summary>
    ''' Counts and sums the folios in vwCtaCer and builds mMsgFolCan for display. A null SUM (no
    ''' rows) and any query error both count as 0.
    ''' </summary>
    Private Sub Calcular_FoliosCancelados()

        ' CALCULAR EL IMPORTE TOTAL DE FOLIOS CANCELADOS
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        strSum = "SELECT SUM(aVtaTot) FROM  vwCtaCer"

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)

        Try

            Dim Obj As Object = cmdSum.ExecuteScalar()

            If IsDBNull(Obj) Then
                mImpFolCan = 0
            Else
                mImpFolCan = Obj
            End If

        Catch ex As Exception
            mImpFolCan = 0
        End Try

        strSum = "SELECT COUNT(aVtaTot) FROM  vwCtaCer"

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)

        Try

            Dim Obj As Object = cmdSum.ExecuteScalar()

            If IsDBNull(Obj) Then
                mTotFolCan = 0
            Else
                mTotFolCan = Obj
            End If

        Catch ex As Exception
            mTotFolCan = 0
        End Try


        cnnBDSum.Close()
        cnnBDSum.Dispose()


        ' The message is built only when there are canceled folios. Example: 3 folios totaling
        ' 1234.5 give "Folios Cancelados:     3    /    1234.50", because "##0.00" adds no
        ' thousands separator.
        If mTotFolCan > 0 Then
            mMsgFolCan = "Folios Cancelados:     " & mTotFolCan.ToString & "    /    " & Format(mImpFolCan, ("##0.00")).ToString
        Else
            mMsgFolCan = ""
        End If

    End Sub
#End Region

End Class
