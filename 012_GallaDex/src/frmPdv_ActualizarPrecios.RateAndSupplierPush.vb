' Pushes central data to every branch server listed in davLoc. Inicia_ProcesoTc writes the
' exchange rate mdecTc into each branch's point-of-sale database. Inicia_ProcesoPrv runs on a
' worker thread started by btnPrv_Click and inserts or updates each central vwPrv supplier in each
' branch's OpePrv table. Both runs write their error log to file number 1 at strArch through
' Actualizar_Linea, change controls only through Controles, and finish with Registra_seguridad and
' Finalizar_Proceso. Form fields such as intErr, intMax, strDatos and the branch strings carry
' state between methods, so Cargar_Prv must fill davPrv before the worker starts, and Cargar_PrvS
' needs cnnBDPrvS already open.
Option Strict Off
Option Explicit On

Imports System.Threading
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class frmPdv_ActualizarPrecios
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the exchange-rate push: for each davLoc row it reads the branch code, name and server,
    ''' connects to that server's point-of-sale database and writes mdecTc in two places. The first
    ''' branch that has no server, fails the connection test or matches mSvrPdv ends the whole run,
    ''' so the branches after it are not updated.
    ''' </summary>
    Private Sub Inicia_ProcesoTc()

        'Errores del Proceso
        FileOpen(1, strArch, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        ' FileOpen sits before this Try, so a failure opening the log is not handled here; errors
        ' after it are logged, counted in intErr and still followed by Finalizar_Proceso.
        Try
        strLinea = "ERRORES DURANTE EL PROCESO DE ACTUALIZACION DE TIPO DE CAMBIO..."
        Actualizar_Linea()

        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()

        Dim errGen As Exception
        Dim errDes As Exception
        Dim errUrl As Exception

        ' pBar1 advances at the top of each iteration, before any check, so a run that stops early
        ' leaves the bar partway.
        For intSuc = 0 To davLoc.Count - 1
            Controles(Sub() pBar1.PerformStep())
            'Validar que el nombre no electrónico no venga en blanco o nulo
            Try
                ' Each column is read in its own Try so a missing or unreadable value becomes an
                ' empty string and the loop carries on; the caught exception is only kept in a
                ' local.
                strSuc = davLoc(intSuc).Item("aCve").ToString.Trim
            Catch exErrGen As System.Exception
                errGen = exErrGen
                strSuc = ""
            End Try
            'Validar que el nombre comercial no venga en blanco o nulo
            Try
                strDes = davLoc(intSuc).Item("aDes").ToString.Trim
            Catch exErrGen As System.Exception
                errDes = exErrGen
                strDes = ""
            End Try
            'Validar que el nombre distintivo no venga en blanco o nulo
            Try
                strUrl = davLoc(intSuc).Item("aUrl").ToString.Trim
            Catch exErrGen As System.Exception
                errUrl = exErrGen
                strUrl = ""
            End Try

            Controles(Sub() lblMsg.Text = "Actualizando...  " & strSuc & "  " & strDes)
            strLinea = "   SUCURSAL  " & strSuc & "  " & strDes
            Actualizar_Linea()

            'Validar que no me venga en blanco la instancia
            If strUrl <> "" Then

                ' Logs in as sa to the database named by modstrBDPdv on the branch server;
                ' POOLING=FALSE makes every Open a new physical connection that Close really ends.
                strcnnBDPdv = "Data Source=" & strUrl & ";User ID=sa;Password=" & modPswSql _
                            & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"

                'Valida si es SERVIDOR
                If mSvrPdv = strUrl Then
                    'Termina el proceso en este programa y ejecuta el otro
                    Mismo_Servidor()
                    ' Leaving here skips the remaining branches, Registra_seguridad and the
                    ' Finalizar_Proceso call made at the end of a full run.
                    Exit Sub
                Else

                    'Validar que pueda conectarse a SQL
                    If PruebaConexion_BDPdv("", "", "") = "" Then

                        ' Reached only when PruebaConexion_BDPdv returned an empty string, which
                        ' the code treats as a successful test.
                        cnnBDPluS.ConnectionString = strcnnBDPdv
                        cnnBDPluS.Open()

                        'Plus
                        strPlu = "UPDATE PdvPrm SET PdvPrm_Tca = " & PreparaStr(mdecTc) & " WHERE PdvPrm_Cve = " & PreparaStr("0001")
                        ' The statement is attached to dapPlu, and strDatos is set to the same
                        ' text before Actualiza_datos2 runs; key 0001 picks the parameter row
                        ' whose PdvPrm_Tca holds the rate.
                        dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPluS)
                        strDatos = strPlu
                        Actualiza_datos2()

                        ' The same rate is also written as the first price of item key 91102, so
                        ' that item's price always equals the current rate.
                        strPlu = "UPDATE PdvPlu SET PdvPlu_Pre1 = " & PreparaStr(mdecTc) & " WHERE PdvPlu_Cve = " & PreparaStr("91102")
                        dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPluS)
                        strDatos = strPlu
                        Actualiza_datos2()

                        ' The branch connection is closed and disposed in each iteration and
                        ' opened again with the next branch's connection string.
                        cnnBDPluS.Close()
                        cnnBDPluS.Dispose()
                        Controles(Sub() PBar.Visible = False)

                    Else
                        strLinea = "      Error: No hay conexión a Base de Datos  " & strSuc & " " & strDes
                        Actualizar_Linea()
                        ' One unreachable branch counts as an error and aborts the run, unlike the
                        ' per-column read failures above, which are absorbed.
                        intErr += 1
                        Finalizar_Proceso()
                        Exit Sub
                    End If

                End If

            Else
                strLinea = "      Error: No tiene instancia asignada... " & strSuc & " " & strDes
                Actualizar_Linea()
                intErr += 1
                Finalizar_Proceso()
                Exit Sub
            End If

        Next intSuc

        ' Format "##0.00" always gives two decimals and at least one integer digit, for example
        ' 17.5 becomes 17.50 and 1234.5 becomes 1234.50.
        strMsg = Format(mdecTc, "##0.00").ToString
        strTipo = "P"
        strActividad = "Actualizar tipo de cambio en sucursales:  " & strMsg

        ' Reached only after every branch was processed, so a run cut short leaves no security
        ' entry.
        Registra_seguridad()

        Finalizar_Proceso()
        Catch ex As Exception
            strLinea = "      Error: " & ex.Message
            Actualizar_Linea()
            intErr = intErr + 1
            ' Close on an already closed SqlConnection does nothing, so this is harmless when the
            ' failure came before or after the branch connection was open.
            cnnBDPluS.Close()
            Finalizar_Proceso()
        End Try

    End Sub

    ''' <summary>
    ''' Inserts a positional OpeIfi row of 26 values: the joined key strJ &amp; strCve, thirteen
    ''' zeros, strJ and strCve on their own, then ten zeros. With no column list, the count and
    ''' order must match the table's columns. The text is also set as dapIns.InsertCommand on
    ''' cnnBDIns, but it is Actualiza_datosOpe that executes strDatos, and any exception raised
    ''' while building it is swallowed here.
    ''' </summary>
    Private Sub Grabar_Ifi()

        Try
            strIns = "INSERT INTO OpeIfi VALUES (" _
                    & PreparaStr(strJ & strCve) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(strJ) & "," _
                    & PreparaStr(strCve) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & _
                    ")"
            dapIns.InsertCommand = New SqlCommand(strIns, cnnBDIns)
            strDatos = strIns
            Actualiza_datosOpe()
        Catch ex As Exception

        Finally
            ' dapIns is disposed after every call, whether or not the insert ran.
            dapIns.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as Grabar_Ifi with a 16-value OpeCif row: the joined key strJ &amp; strCve,
    ''' thirteen zeros, then strJ and strCve; the order must match the table's columns.
    ''' </summary>
    Private Sub Grabar_Cif()

        Try
            strIns = "INSERT INTO OpeCif VALUES (" _
                    & PreparaStr(strJ & strCve) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(0) & "," _
                    & PreparaStr(strJ) & "," _
                    & PreparaStr(strCve) & _
                    ")"
            dapIns.InsertCommand = New SqlCommand(strIns, cnnBDIns)
            strDatos = strIns
            Actualiza_datosOpe()
        Catch ex As Exception

        Finally
            dapIns.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDPluS, the branch's BDOpe that received the new supply, which must
    ''' already be open. A failing statement adds to intErr without a log line.
    ''' </summary>
    Private Sub Actualiza_datosOpe()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPluS)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' The exception is not rethrown, so callers go on as if the statement had succeeded
            ' and only the intErr count records the failure.
            intErr += 1
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Confirms the supplier push, resets the counters, log file and progress bars on the UI
    ''' thread, then starts Inicia_ProcesoPrv on a new thread and returns without waiting for it.
    ''' </summary>
    Private Sub btnPrv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnActPrv.Click

        Beep()
        ' intOpc is set before any check, so it stays 2 even when there are no branches or the
        ' user answers No.
        intOpc = 2

        Select Case davLoc.Count
            Case 0
                Beep()
                MessageBox.Show("No hay sucursales asignadas", "No autorizado...", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            ' The single-branch and multi-branch prompts differ only in "sucursal" versus
            ' "sucursales"; Button2 makes No the default answer.
            Case 1
                Respuesta = MessageBox.Show("¿ Desea actualizar proveedores en " & davLoc.Count.ToString & " sucursal ? " & Chr(13) _
                                & "Recuerde que son bases de datos espejo." & Chr(13) _
                                & Chr(13) _
                                & "Este proceso:" & Chr(13) _
                                & "1. Actualiza los proveedores en cada sucursal." & Chr(13) _
                                & "2. Alta de nuevos proveedores." & Chr(13) _
                                & Chr(13) _
                                & "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & Chr(13) _
                                & "1. Actualiza los proveedores de la sucursal en el momento." & Chr(13) _
                                & "2. Se recomienda no hacerlo si la sucursal está en operación." & Chr(13) _
                                & Chr(13) _
                                & "Confirmar...", _
                                "Actualizar proveedores...", _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            Case Else
                Respuesta = MessageBox.Show("¿ Desea actualizar proveedores en " & davLoc.Count.ToString & " sucursales ? " & Chr(13) _
                                & "Recuerde que son bases de datos espejo." & Chr(13) _
                                & Chr(13) _
                                & "Este proceso:" & Chr(13) _
                                & "1. Actualiza los proveedores en cada sucursal." & Chr(13) _
                                & "2. Alta de nuevos proveedores." & Chr(13) _
                                & Chr(13) _
                                & "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & Chr(13) _
                                & "1. Actualiza los proveedores de la sucursal en el momento." & Chr(13) _
                                & "2. Se recomienda no hacerlo si la sucursal está en operación." & Chr(13) _
                                & Chr(13) _
                                & "Confirmar...", _
                                "Actualizar proveedores...", _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End Select

        ' DialogResult.Yes and MsgBoxResult.Yes share the value 6, so comparing the MessageBox
        ' result to MsgBoxResult.Yes works under Option Strict Off.
        If Respuesta = MsgBoxResult.Yes Then

            Inhabilitar_Botones()
            intErr = 0
            intAltas = 0
            intModif = 0

            'Inicializar etiqueta de mensaje
            lblMsg.Visible = True
            lblMsg.Text = ""

            ' The first two characters of CurDir are the drive, so "C:\App" gives
            ' "C:\SybeDex\Bitacoras\Pdv\Bitacora_ActPrv.log".
            strArch = Mid(CurDir, 1, 2) & "\SybeDex\Bitacoras\Pdv\Bitacora_ActPrv.log"
            Try
                ' Deletes the previous log; the error when it does not exist is ignored, and the
                ' worker reopens the path in Output mode anyway.
                Kill(strArch)
            Catch ex As Exception

            End Try

            'Cargar datos de proveedores
            Cargar_Prv()

            'Parametros de la primera barra de progreso
            intMax = davPrv.Count
            ' intMax is one shared field, so it is set just before each Parametros_ call: first
            ' the central supplier count, then the branch count.
            Parametros_ProgressBar()

            'Parametros de la segunda barra de progreso
            intMax = davLoc.Count
            Parametros_ProgressBar1()

            ' Cargar_Prv has already run on the UI thread, so davPrv is filled before the worker
            ' reads it; the thread is never joined.
            Dim Proceso_PdvHil As New System.Threading.Thread(AddressOf Inicia_ProcesoPrv)
            Proceso_PdvHil.Start()

        End If


    End Sub
    ''' <summary>
    ''' Runs the supplier push: for each branch it opens that branch's operator database, loads its
    ''' suppliers, then for each central supplier updates the matching row or inserts a new one. The
    ''' same early-exit rules as the rate push apply, and any exception, including one rethrown by
    ''' Cargar_PrvS, ends the whole run through the outer Catch.
    ''' </summary>
    Private Sub Inicia_ProcesoPrv()

        Dim bolAbierto As Boolean = True

        'Errores del Proceso
        FileOpen(1, strArch, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        Try
        strLinea = "ERRORES DURANTE EL PROCESO DE ACTUALIZACION DE PROVEEDORES..."
        Actualizar_Linea()

        ' cnnBDPlu and cnnBDIns stay open for the whole run and are closed only after the last
        ' branch.
        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()
        cnnBDIns.ConnectionString = modstrcnnBDOpe
        cnnBDIns.Open()

        Dim errGen As Exception
        Dim errDes As Exception
        Dim errUrl As Exception
        Dim errLic As Exception

        For intSuc = 0 To davLoc.Count - 1
            Controles(Sub() pBar1.PerformStep())
            'Validar que el nombre no electrónico no venga en blanco o nulo
            Try
                strSuc = davLoc(intSuc).Item("aCve").ToString.Trim
            Catch exErrGen As System.Exception
                errGen = exErrGen
                strSuc = ""
            End Try
            'Validar que el nombre comercial no venga en blanco o nulo
            Try
                strDes = davLoc(intSuc).Item("aDes").ToString.Trim
            Catch exErrGen As System.Exception
                errDes = exErrGen
                strDes = ""
            End Try
            'Validar que el nombre distintivo no venga en blanco o nulo
            Try
                strUrl = davLoc(intSuc).Item("aUrl").ToString.Trim
            Catch exErrGen As System.Exception
                errUrl = exErrGen
                strUrl = ""
            End Try
            'Validar que la Licencia no esté vacía
            Try
                ' aLic supplies the licence part of the branch's operator database name built
                ' below.
                strLicBD = davLoc(intSuc).Item("aLic").ToString.Trim
            Catch exErrGen As System.Exception
                errLic = exErrGen
                strLicBD = ""
            End Try

            Controles(Sub() lblMsg.Text = "Actualizando...  " & strSuc & "  " & strDes)
            strLinea = "   SUCURSAL  " & strSuc & "  " & strDes
            Actualizar_Linea()

            'Validar que no me venga en blanco la instancia
            If strUrl <> "" Then

                'Nombre de la base de datos del Operador
                strBdOpe = "BDOpe_" & strLicBD & "_" & modAno
                ' The catalog name joins the licence and modAno, for example strLicBD 0007 and
                ' modAno 25 give BDOpe_0007_25.
                strcnnSuc = "Data Source=" & strUrl & ";User ID=sa;Password=" & modPswSql _
                            & ";Initial Catalog=" & strBdOpe & ";POOLING=FALSE"

                ' Compared against mSvrOpe rather than mSvrPdv because the target here is the
                ' operator database; a match ends the run as in the rate push.
                If mSvrOpe = strUrl Then
                    'Termina el proceso en este programa y ejecuta el otro
                    Mismo_Servidor()
                    Exit Sub
                Else

                    'Validar que pueda conectarse a SQL
                    If PruebaConexion_BDOpe("", "", "") = "" Then

                        ' Reached only when PruebaConexion_BDOpe returned an empty string.
                        cnnBDPrvS.ConnectionString = strcnnSuc
                        cnnBDPrvS.Open()

                        ' Cargar_PrvS reads over the connection just opened and rethrows on
                        ' failure, which lands in the outer Catch and stops all remaining
                        ' branches.
                        Cargar_PrvS()
                        ' intMax now holds the branch's supplier count davPrvS.Count, while the
                        ' loop below runs over the central count davPrv.Count, so the two can
                        ' differ.
                        intMax = davPrvS.Count
                        Parametros_ProgressBar()
                        For intPrv = 0 To davPrv.Count - 1
                            Controles(Sub() PBar.PerformStep())
                            'Buscar el proveedor en cada sucursal
                            Leer_Prv()
                            ' Leer_Prv and Existe_PrvEnSuc run in this order for each central row,
                            ' and the bolExistePrv they leave decides between insert and update.
                            Existe_PrvEnSuc()

                            Select Case bolExistePrv
                                Case False
                                    ' bolalta records that this supplier is new before
                                    ' Actualiza_datosPrv runs; the INSERT below has 34 values and
                                    ' no column list, so their order must match OpePrv's columns,
                                    ' with the key strCve first.
                                    bolalta = True
                                    'Alta del proveedor
                                    strPrvX = "INSERT INTO OpePrv VALUES (" _
                                            & PreparaStr(strCve) & "," _
                                            & PreparaStr(strRfc) & "," _
                                            & PreparaStr(strNomL) & "," _
                                            & PreparaStr(strDom) & "," _
                                            & PreparaStr(strCol) & "," _
                                            & PreparaStr(strCiu) & "," _
                                            & PreparaStr(strCp) & "," _
                                            & PreparaStr(strTel) & "," _
                                            & PreparaStr(strFax) & "," _
                                            & PreparaStr(strEma) & "," _
                                            & PreparaStr(strFol) & "," _
                                            & PreparaStr(strCur) & "," _
                                            & PreparaStr(strGpo) & "," _
                                            & PreparaStr(strVec) & "," _
                                            & PreparaStr(strTipTer) & "," _
                                            & PreparaStr(strTipOpe) & "," _
                                            & PreparaStr(strCtaContab) & "," _
                                            & PreparaStr(strDescContab) & "," _
                                            & PreparaStr(strCtaCompDlls) & "," _
                                            & PreparaStr(strDescCompDlls) & "," _
                                            & PreparaStr(strZon) & "," _
                                            & PreparaStr(strNomCom) & "," _
                                            & PreparaStr(strTabPre) & "," _
                                            & PreparaStr(decDsc) & "," _
                                            & PreparaStr(intDias) & "," _
                                            & PreparaStr(decCre) & "," _
                                            & PreparaStr(strPai) & "," _
                                            & PreparaStr(strNac) & "," _
                                            & PreparaStr(strCC) & "," _
                                            & PreparaStr(strBcoSat) & "," _
                                            & PreparaStr(strCtaBanSat) & "," _
                                            & PreparaStr(strFam) & "," _
                                            & PreparaStr(strCtaCompEuro) & "," _
                                            & PreparaStr(strDescCompEuro) & _
                                            ")"
                                    dapPrv.InsertCommand = New SqlCommand(strPrvX, cnnBDPrvS)
                                    strDatos = strPrvX
                                    Actualiza_datosPrv()
                                Case True
                                    ' bolalta is cleared for the update path; the UPDATE writes 33
                                    ' columns matched on OpePrv_Cve, so the branch row is fully
                                    ' overwritten, with strVec going to OpePrv_Sel.
                                    bolalta = False
                                    'Actualizar datos
                                    strPrvX = "UPDATE OpePrv " _
                                            & "SET OpePrv_Rfc = " & PreparaStr(strRfc) _
                                            & " ,OpePrv_Nom = " & PreparaStr(strNomL) _
                                            & " ,OpePrv_Dom = " & PreparaStr(strDom) _
                                            & " ,OpePrv_Col = " & PreparaStr(strCol) _
                                            & " ,OpePrv_Ciu = " & PreparaStr(strCiu) _
                                            & " ,OpePrv_Cp = " & PreparaStr(strCp) _
                                            & " ,OpePrv_Tel = " & PreparaStr(strTel) _
                                            & " ,OpePrv_Fax = " & PreparaStr(strFax) _
                                            & " ,OpePrv_Ema = " & PreparaStr(strEma) _
                                            & " ,OpePrv_Fol = " & PreparaStr(strFol) _
                                            & " ,OpePrv_Cur = " & PreparaStr(strCur) _
                                            & " ,OpePrv_Gpo = " & PreparaStr(strGpo) _
                                            & " ,OpePrv_Sel = " & PreparaStr(strVec) _
                                            & " ,OpePrv_Tte = " & PreparaStr(strTipTer) _
                                            & " ,OpePrv_Top = " & PreparaStr(strTipOpe) _
                                            & " ,OpePrv_Cta = " & PreparaStr(strCtaContab) _
                                            & " ,OpePrv_CtaNom = " & PreparaStr(strDescContab) _
                                            & " ,OpePrv_Ct2 = " & PreparaStr(strCtaCompDlls) _
                                            & " ,OpePrv_Ct2Nom = " & PreparaStr(strDescCompDlls) _
                                            & " ,OpePrv_Zon = " & PreparaStr(strZon) _
                                            & " ,OpePrv_NomCom = " & PreparaStr(strNomCom) _
                                            & " ,OpePrv_TabPre = " & PreparaStr(strTabPre) _
                                            & " ,OpePrv_Dsc = " & PreparaStr(decDsc) _
                                            & " ,OpePrv_Dia = " & PreparaStr(intDias) _
                                            & " ,OpePrv_Cre = " & PreparaStr(decCre) _
                                            & " ,OpePrv_Pai = " & PreparaStr(strPai) _
                                            & " ,OpePrv_Nac = " & PreparaStr(strNac) _
                                            & " ,OpePrv_CC = " & PreparaStr(strCC) _
                                            & " ,OpePrv_BcoSat = " & PreparaStr(strBcoSat) _
                                            & " ,OpePrv_CtaBanSat = " & PreparaStr(strCtaBanSat) _
                                            & " ,OpePrv_Fam = " & PreparaStr(strFam) _
                                            & " ,OpePrv_Ct3 = " & PreparaStr(strCtaCompEuro) _
                                            & " ,OpePrv_Ct3Nom = " & PreparaStr(strDescCompEuro) _
                                            & " WHERE OpePrv_Cve = " & PreparaStr(strCve)
                                    dapPrv.UpdateCommand = New SqlCommand(strPrvX, cnnBDPrvS)
                                    strDatos = strPrvX
                                    Actualiza_datosPrv()
                            End Select

                        Next intPrv

                        ' The branch connection and PBar are reset per branch; the next iteration
                        ' reopens cnnBDPrvS with that branch's string.
                        Controles(Sub() PBar.Visible = False)
                        cnnBDPrvS.Close()
                        cnnBDPrvS.Dispose()

                    Else
                        strLinea = "      Error: No hay conexión a Base de Datos  " & strSuc & " " & strDes
                        Actualizar_Linea()
                        intErr += 1
                        Finalizar_Proceso()
                        Exit Sub
                    End If

                End If

            Else
                strLinea = "      Error: No tiene instancia asignada... " & strSuc & " " & strDes
                Actualizar_Linea()
                intErr += 1
                Finalizar_Proceso()
                Exit Sub
            End If

        Next intSuc

        Controles(Sub() pBar1.Visible = False)
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
        cnnBDIns.Close()
        cnnBDIns.Dispose()

        ' intAltas and intModif were zeroed in btnPrv_Click; values of 3 and 12 give "3 Altas y 12
        ' modificaciones".
        strMsg = intAltas.ToString & " Altas y " & intModif.ToString & " modificaciones"
        strTipo = "P"
        strActividad = "Actualizar proveedores en sucursales:  " & strMsg

        Registra_seguridad()

        Finalizar_Proceso()
        Catch ex As Exception
            strLinea = "      Error: " & ex.Message
            Actualizar_Linea()
            intErr = intErr + 1
            ' Only cnnBDPrvS is closed on this path, and Close on an already closed SqlConnection
            ' does nothing.
            cnnBDPrvS.Close()
            Finalizar_Proceso()
        End Try

    End Sub

    ''' <summary>
    ''' Loads all vwPrv rows from the central operator database into davPrv, using its own
    ''' connection cnnBDPrv, which it opens here and closes in Finally.
    ''' </summary>
    Private Sub Cargar_Prv()

        Try
            cnnBDPrv.ConnectionString = modstrcnnBDOpe
            cnnBDPrv.Open()

            strPrv = "SELECT * FROM vwPrv"
            dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDPrv)

            dasPrv = New DataSet
            ' On failure davPrv is left empty and intErr is increased.
            dapPrv.Fill(dasPrv, "tabPrv")
            datPrv = dasPrv.Tables("tabPrv")

            ' dasPrv was just created, so this test always passes and davPrv becomes the table's
            ' DefaultView.
            If Not dasPrv Is Nothing Then
                davPrv = New DataView
                davPrv = dasPrv.Tables("tabPrv").DefaultView
            End If

        Catch ex As Exception
            ' An empty DataView gives davPrv.Count zero, so the push loop then processes no
            ' suppliers for any branch.
            davPrv = New DataView
            intErr += 1
        Finally
            dapPrv.Dispose()
            If Not dasPrv Is Nothing Then dasPrv.Dispose()
            cnnBDPrv.Close()
            cnnBDPrv.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Reads the branch's vwPrv into davPrvS over cnnBDPrvS, which the caller must already have
    ''' opened and which this method leaves open.
    ''' </summary>
    Private Sub Cargar_PrvS()
        Try
            strPrvS = "SELECT * FROM vwPrv"
            dapPrvS.SelectCommand = New SqlCommand(strPrvS, cnnBDPrvS)

            dasPrvS = New DataSet
            dapPrvS.Fill(dasPrvS, "tabPrvS")
            datPrvS = dasPrvS.Tables("tabPrvS")

            If Not dasPrvS Is Nothing Then
                davPrvS = New DataView
                davPrvS = dasPrvS.Tables("tabPrvS").DefaultView
            End If

        Catch ex As Exception
            ' Rethrown after Finally runs, so the caller's handler receives the original error.
            Throw
        Finally
            dapPrvS.Dispose()
            dasPrvS.Dispose()
        End Try
    End Sub

End Class
