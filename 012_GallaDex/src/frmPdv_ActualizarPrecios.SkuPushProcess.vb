' Copies the central item catalog into the item table of each branch database, writing every
' problem to a text log, and a button handler prepares and starts the exchange-rate run on a
' worker thread. Inicia_ProcesoSku walks the branches in davLoc. For each branch it opens
' cnnBDPluS and loads that branch's items with Cargar_Skus into davPluS. Then, for every central
' row in davPlu, it calls Leer_Sku and Existe_SkuEnSuc and builds an INSERT or UPDATE. davPlu is
' read but not reloaded by the run, so it must already hold the central items. Cargar_Sku and
' Cargar_Cli share davPlu, and Cargar_Skus and Carga_Cli share davPluS, so the last loader called
' decides what each view holds.
Partial Public Class frmPdv_ActualizarPrecios
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "SKUs"

    ''' <summary>
    ''' The run ends early, through Finalizar_Proceso and Exit Sub, in four cases: a branch with no
    ''' address, a branch with no reachable database, a failed read of branch items, or any
    ''' exception. In each case the later branches are not touched. The totals go to
    ''' Registra_seguridad only when every branch finishes.
    ''' </summary>
    Private Sub Inicia_ProcesoSku()
        ' Reused as the catch variables of the three field reads below. Their values are never
        ' read.
        Dim ex1, ex2, ex3 As Exception

        ' The log opens on file number 1 at the path in strArch. Output mode replaces any earlier
        ' content of that file.
        FileOpen(1, strArch, OpenMode.Output)
        Try
        strLinea = "ERRORES DURANTE EL PROCESO DE ACTUALIZACION DE PRECIOS..."
        Actualizar_Linea()
        ' The central connection is opened from modstrcnnBDPdv. The item rows themselves come from
        ' davPlu, which this method does not reload.
        cnnBDPlu.ConnectionString = modstrcnnBDPdv

        cnnBDPlu.Open()

        For intSuc = 0 To davLoc.Count - 1
            Controles(Sub() pBar1.PerformStep())
            ' A missing column or a null value leaves the field empty instead of raising. A row
            ' without aUrl therefore falls into the no-instance error below.
            Try : strSuc = davLoc(intSuc).Item("aCve").ToString.Trim : Catch ex1 : strSuc = "" : End Try
            Try : strDes = davLoc(intSuc).Item("aDes").ToString.Trim : Catch ex2 : strDes = "" : End Try
            Try : strUrl = davLoc(intSuc).Item("aUrl").ToString.Trim : Catch ex3 : strUrl = "" : End Try

            Controles(Sub() lblMsg.Text = "Actualizando...  " & strSuc & "  " & strDes)
            strLinea = "   SUCURSAL  " & strSuc & "  " & strDes
            Actualizar_Linea()

            If strUrl <> "" Then
                ' Each branch gets its own connection string, built from its aUrl and the shared
                ' catalog name. With pooling off, each Open makes a fresh physical connection.
                Me.strcnnBDPdv = ("Data Source=" & strUrl & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE")
                ' When the branch address equals mSvrPdv, Mismo_Servidor handles it instead. The
                ' method then returns at once, so branches after this one in davLoc are not
                ' visited by this loop.
                If mSvrPdv = strUrl Then
                    Mismo_Servidor()
                    Exit Sub
                End If
                ' An empty string from PruebaConexion_BDPdv is taken as a working connection. Any
                ' other text sends the run to the no-connection error below.
                If PruebaConexion_BDPdv("", "", "") = "" Then
                    cnnBDPluS.ConnectionString = strcnnBDPdv
                    cnnBDPluS.Open()

                    ' Cargar_Skus sets davPluS to Nothing only on failure. This check uses that to
                    ' tell a failed read from a branch that simply has no items.
                    Cargar_Skus()
                    If davPluS Is Nothing Then
                        strLinea = "      Error: No se pudieron leer los SKUs de la sucursal  " & strSuc & " " & strDes
                        Actualizar_Linea()
                        intErr = intErr + 1
                        cnnBDPluS.Close()
                        cnnBDPluS.Dispose()
                        Finalizar_Proceso()
                        Exit Sub
                    End If
                    ' The item bar spans the central item count and is set again for every branch.
                    intMax = davPlu.Count
                    Parametros_ProgressBar()

                    For intPlu = 0 To davPlu.Count - 1
                        Controles(Sub() PBar.PerformStep())

                        ' Leer_Sku fills the shared fields from row intPlu of davPlu.
                        ' Existe_SkuEnSuc then compares strCve from those fields, so the two calls
                        ' must stay in this order.
                        Leer_Sku()
                        Existe_SkuEnSuc()
                        ' The version check compares each numeric part of the version as a
                        ' number. Newer branches take this path and also get PdvSku_PreT as a
                        ' sixteenth value. Other branches jump to vs1 and get fifteen values.
                        If mVer <> "" AndAlso New Version(mVer) > New Version("1.4.5.10720") Then ' NUEVA VERSION PARA DECLARAR DIFERENTES PRECIOS PARA EMPAQUES 1, 2 Y 3
                            Select Case bolExistePlu
                                Case False
                                    bolalta = True
                                    ' VALUES is positional with no column list, so the order of
                                    ' values here must match the column order of PdvSku in the
                                    ' branch database.
                                    Me.strPlu = "INSERT INTO PdvSku " &
                                                "VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNomLx) & "," &
                                                PreparaStr(strNomCx) & "," & PreparaStr(decPre) & "," &
                                                PreparaStr(decCanEp1) & "," & PreparaStr(decCanEp2) & "," & PreparaStr(decCanEp3) & "," &
                                                PreparaStr(decPreEp1) & "," & PreparaStr(decPreEp2) & "," & PreparaStr(decPreEp3) & "," &
                                                PreparaStr(strTabIva) & "," & PreparaStr(strVecSku) & "," & PreparaStr(intInv) & "," &
                                                PreparaStr(strCvePlu) & "," & PreparaStr(strCveAlt) & "," & PreparaStr(decPreT) & ")"

                                    ' The statement is stored on dapPlu, bound to the branch
                                    ' connection cnnBDPluS, and its text is also passed in
                                    ' strDatos before Actualiza_datos2 runs. bolalta, set above,
                                    ' marks it as an insert.
                                    dapPlu.InsertCommand = New SqlClient.SqlCommand(strPlu, cnnBDPluS)
                                    strDatos = strPlu
                                    Actualiza_datos2()

                                Case True
                                    bolalta = False

                                    ' Rows are matched by PdvSku_Cve alone, so every branch row
                                    ' with that key receives the central values, including
                                    ' PdvSku_PreT on this path.
                                    Me.strPlu = "UPDATE PdvSku SET " &
                                                "PdvSku_NomL = " & PreparaStr(strNomLx) & " ," &
                                                "PdvSku_NomC = " & PreparaStr(strNomCx) & " ," &
                                                "PdvSku_Pre = " & PreparaStr(decPre) & " ," &
                                                "PdvSku_CanEp1 = " & PreparaStr(decCanEp1) & " ," &
                                                "PdvSku_CanEp2 = " & PreparaStr(decCanEp2) & " ," &
                                                "PdvSku_CanEp3 = " & PreparaStr(decCanEp3) & " ," &
                                                "PdvSku_PreEp1 = " & PreparaStr(decPreEp1) & " ," &
                                                "PdvSku_PreEp2 = " & PreparaStr(decPreEp2) & " ," &
                                                "PdvSku_PreEp3 = " & PreparaStr(decPreEp3) & " ," &
                                                "PdvSku_TabIva = " & PreparaStr(strTabIva) & " ," &
                                                "PdvSku_Vec = " & PreparaStr(strVecSku) & " ," &
                                                "PdvSku_Inv = " & PreparaStr(intInv) & " ," &
                                                "PdvSku_Plu = " & PreparaStr(strCvePlu) & " ," &
                                                "PdvSku_CveAlt = " & PreparaStr(strCveAlt) & " ," &
                                                "PdvSku_PreT = " & PreparaStr(decPreT) & " " &
                                                "WHERE PdvSku_Cve = " & PreparaStr(strCve)
                                    dapPlu.UpdateCommand = New SqlClient.SqlCommand(strPlu, cnnBDPluS)
                                    strDatos = strPlu
                                    Actualiza_datos2()

                            End Select
                        Else : GoTo vs1
                        End If
                        ' Skips the older-version block so each item gets exactly one statement.
                        Continue For
vs1:
                        ' Same insert or update as above, but without the PreT value. An empty
                        ' mVer also lands here.
                        Select Case bolExistePlu
                            Case False
                                bolalta = True

                                Me.strPlu = "INSERT INTO PdvSku " &
                                            "VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNomLx) & "," & PreparaStr(strNomCx) & "," & PreparaStr(decPre) & "," &
                                            PreparaStr(decCanEp1) & "," & PreparaStr(decCanEp2) & "," & PreparaStr(decCanEp3) & "," &
                                            PreparaStr(decPreEp1) & "," & PreparaStr(decPreEp2) & "," & PreparaStr(decPreEp3) & "," &
                                            PreparaStr(strTabIva) & "," & PreparaStr(strVecSku) & "," & PreparaStr(intInv) & "," & PreparaStr(strCvePlu) & "," & PreparaStr(strCveAlt) & ")"
                                dapPlu.InsertCommand = New SqlClient.SqlCommand(strPlu, cnnBDPluS)
                                strDatos = strPlu
                                Actualiza_datos2()

                            Case True
                                bolalta = False

                                Me.strPlu = "UPDATE PdvSku SET PdvSku_NomL = " & PreparaStr(strNomLx) & " ," &
                                            "PdvSku_NomC = " & PreparaStr(strNomCx) & " ," &
                                            "PdvSku_Pre = " & PreparaStr(decPre) & " ," &
                                            "PdvSku_CanEp1 = " & PreparaStr(decCanEp1) & " ," &
                                            "PdvSku_CanEp2 = " & PreparaStr(decCanEp2) & " ," &
                                            "PdvSku_CanEp3 = " & PreparaStr(decCanEp3) & " ," &
                                            "PdvSku_PreEp1 = " & PreparaStr(decPreEp1) & " ," &
                                            "PdvSku_PreEp2 = " & PreparaStr(decPreEp2) & " ," &
                                            "PdvSku_PreEp3 = " & PreparaStr(decPreEp3) & " ," &
                                            "PdvSku_TabIva = " & PreparaStr(strTabIva) & " ," &
                                            "PdvSku_Vec = " & PreparaStr(strVecSku) & " ," &
                                            "PdvSku_Inv = " & PreparaStr(intInv) & " ," &
                                            "PdvSku_Plu = " & PreparaStr(strCvePlu) & " ," &
                                            "PdvSku_CveAlt = " & PreparaStr(strCveAlt) & " " &
                                            "WHERE PdvSku_Cve = " & PreparaStr(strCve)
                                dapPlu.UpdateCommand = New SqlClient.SqlCommand(strPlu, cnnBDPluS)
                                strDatos = strPlu
                                Actualiza_datos2()

                        End Select
                    Next
                    ' The branch connection is released after its last item. The next branch sets
                    ' ConnectionString again before Open, so cnnBDPluS can be reused.
                    cnnBDPluS.Close()
                    cnnBDPluS.Dispose()
                    Controles(Sub() PBar.Visible = False)
                Else
                    strLinea = "      Error: No hay conexión a Base de Datos  " & strSuc & " " & strDes
                    Actualizar_Linea()
                    intErr = intErr + 1
                    Finalizar_Proceso()
                    Exit Sub
                End If
            Else
                strLinea = "      Error: No tiene instancia asignada... " & strSuc & " " & strDes
                Actualizar_Linea()
                intErr = intErr + 1
                Finalizar_Proceso()
                Exit Sub
            End If
        Next
        ' The totals come from intAltas and intModif as they stand after the last branch. strTipo
        ' and strActividad are the values Registra_seguridad receives through the form's fields.
        strMsg = intAltas.ToString & " Altas y " & intModif.ToString & " modificaciones"
        strTipo = "P"
        strActividad = "Actualizar SKUs / UPCs en sucursales:  " & strMsg
        Registra_seguridad()
        Finalizar_Proceso()
        Catch ex As Exception
            ' Any exception from any branch ends the whole run here. Closing cnnBDPluS is harmless
            ' even if it never opened, because Close on a closed SqlConnection does nothing.
            strLinea = "      Error: " & ex.Message
            Actualizar_Linea()
            intErr = intErr + 1
            cnnBDPluS.Close()
            Finalizar_Proceso()
        End Try
    End Sub

#End Region

#Region "Procedimientos"

    ''' <summary>
    ''' Loads the central items into davPlu. Any error is shown in a message and leaves davPlu empty, not
    ''' as it was before the call. The connection string is set again on every call because the connection is
    ''' disposed in Finally.
    ''' </summary>
    Private Sub Cargar_Sku()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            Me.strPlu = "SELECT * FROM vwSku"
            Me.dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            Me.dasPlu = New DataSet

            dapPlu.Fill(dasPlu, "tabPlu")
            ' datPlu keeps the table and davPlu gets its default view, so both refer to the same
            ' rows.
            datPlu = dasPlu.Tables("tabPlu")

            If dasPlu IsNot Nothing Then
                Me.davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
            End If

        Catch ex As Exception
            Me.davPlu = New DataView
            MessageBox.Show(ex.Message, "Error al leer SKUs...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Disposing the DataSet does not empty the table the view still refers to, so davPlu
            ' stays usable after the call.
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads vwCli into the same davPlu and datPlu fields that Cargar_Sku uses, so calling one
    ''' replaces what the other loaded. On error, davPlu becomes an empty view and a message box
    ''' shows the error.
    ''' </summary>
    Private Sub Cargar_Cli()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            Me.strPlu = "SELECT * FROM vwCli"
            Me.dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            Me.dasPlu = New DataSet

            dapPlu.Fill(dasPlu, "tabCli")
            datPlu = dasPlu.Tables("tabCli")

            If dasPlu IsNot Nothing Then
                Me.davPlu = New DataView
                davPlu = dasPlu.Tables("tabCli").DefaultView
            End If

        Catch ex As Exception
            Me.davPlu = New DataView
            MessageBox.Show(ex.Message, "Error al leer clientes...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses cnnBDPluS, which the caller has already opened, and leaves it open. The caller owns it
    ''' and closes it after the item loop. On error davPluS is set to Nothing.
    ''' </summary>
    Private Sub Cargar_Skus()
        Try
            Me.strPluS = "SELECT * FROM vwSku"
            Me.dapPluS.SelectCommand = New SqlClient.SqlCommand(strPluS, cnnBDPluS)
            Me.dasPluS = New DataSet

            dapPluS.Fill(dasPluS, "tabPluS")
            datPluS = dasPluS.Tables("tabPluS")

            If dasPluS IsNot Nothing Then
                Me.davPluS = New DataView
                davPluS = dasPluS.Tables("tabPluS").DefaultView
            End If

        Catch ex As Exception
            ' Nothing, rather than an empty view, lets the caller tell a failed read from a branch
            ' that returns zero rows. With zero rows, every central item becomes an insert.
            Me.davPluS = Nothing
        Finally
            dapPluS.Dispose()
            dasPluS.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works like Cargar_Skus but reads vwCli over the already opened cnnBDPluS. It rethrows errors
    ''' instead of setting davPluS to Nothing, so the caller must catch them. It shares davPluS with
    ''' Cargar_Skus.
    ''' </summary>
    Private Sub Carga_Cli()
        Try
            Me.strPluS = "SELECT * FROM vwCli"
            Me.dapPluS.SelectCommand = New SqlClient.SqlCommand(strPluS, cnnBDPluS)
            Me.dasPluS = New DataSet

            dapPluS.Fill(dasPluS, "tabCliS")
            datPluS = dasPluS.Tables("tabCliS")

            If dasPluS IsNot Nothing Then
                Me.davPluS = New DataView
                davPluS = dasPluS.Tables("tabCliS").DefaultView
            End If

        Catch ex As Exception
            Throw
        Finally
            dapPluS.Dispose()
            dasPluS.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each field is read in its own Try, so a missing column or a value that cannot convert falls
    ''' back to a default for that field alone. For example, a null aPre gives decPre = 0 while the
    ''' other fields keep their row values. The names are trimmed, but aVec, aPlu and aCveAlt are
    ''' taken as they are.
    ''' </summary>
    Private Sub Leer_Sku()
        Try : strCve = davPlu(intPlu).Item("aCve").ToString.Trim : Catch ex As Exception : strCve = "" : End Try
        Try : strNomLx = davPlu(intPlu).Item("aNomL").ToString.Trim : Catch ex As Exception : strNomLx = "" : End Try
        Try : strNomCx = davPlu(intPlu).Item("aNomC").ToString.Trim : Catch ex As Exception : strNomCx = "" : End Try
        Try : decPre = davPlu(intPlu).Item("aPre") : Catch ex As Exception : decPre = 0 : End Try

        Try : decCanEp1 = davPlu(intPlu).Item("aCanEp1") : Catch ex As Exception : decCanEp1 = 0 : End Try
        Try : decCanEp2 = davPlu(intPlu).Item("aCanEp2") : Catch ex As Exception : decCanEp2 = 0 : End Try
        Try : decCanEp3 = davPlu(intPlu).Item("aCanEp3") : Catch ex As Exception : decCanEp3 = 0 : End Try

        Try : decPreEp1 = davPlu(intPlu).Item("aPreEp1") : Catch ex As Exception : decPreEp1 = 0 : End Try
        Try : decPreEp2 = davPlu(intPlu).Item("aPreEp2") : Catch ex As Exception : decPreEp2 = 0 : End Try
        Try : decPreEp3 = davPlu(intPlu).Item("aPreEp3") : Catch ex As Exception : decPreEp3 = 0 : End Try

        Try : strTabIva = davPlu(intPlu).Item("aTabIva").ToString.Trim : Catch ex As Exception : strTabIva = "0" : End Try
        ' The fallback is one hundred "0" characters.
        Try : strVecSku = davPlu(intPlu).Item("aVec") : Catch ex As Exception : strVecSku = StrDup(100, "0") : End Try
        Try : intInv = davPlu(intPlu).Item("aInv") : Catch ex As Exception : intInv = 0 : End Try
        Try : strCvePlu = davPlu(intPlu).Item("aPlu") : Catch ex As Exception : strCvePlu = "" : End Try
        Try : strCveAlt = davPlu(intPlu).Item("aCveAlt") : Catch ex As Exception : strCveAlt = "" : End Try
        Try : decPreT = davPlu(intPlu).Item("aPreT") : Catch ex As Exception : decPreT = 0 : End Try
    End Sub

    ''' <summary>
    ''' Linear scan of the branch view for a trimmed aCve equal to strCve, so a full run makes about
    ''' central count times branch count comparisons. bolExistePlu is reset first, so the previous
    ''' item's result never carries over. The first match stops the scan.
    ''' </summary>
    Private Sub Existe_SkuEnSuc()
        bolExistePlu = False
        For intK = 0 To davPluS.Count - 1
            If davPluS(intK).Item("aCve").Trim = strCve Then
                bolExistePlu = True
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "Botones"

#End Region

#Region "USED"
    ''' <summary>
    ''' Confirms with No as the default button, resets the counters, deletes the old log and starts
    ''' Inicia_ProcesoTc on a separate thread. With no branches it warns and stops before asking.
    ''' </summary>
    Private Sub btnTc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTc.Click
        Beep()
        intOpc = 1
        Select Case davLoc.Count
            Case 0
                Beep()
                MessageBox.Show("No hay sucursales asignadas", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            ' The one-branch and many-branch prompts differ only in singular or plural wording.
            Case 1
                Me.Respuesta = MessageBox.Show("¿ Desea actualizar tipo de cambio en " & davLoc.Count.ToString & " sucursal ? " & vbCr &
                   "" & vbCr &
                   "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & vbCr &
                   "1. Actualiza el tipo de cambio en el momento." & vbCr &
                   "2. Se recomienda no hacerlo si la sucursal está en operación." & vbCr &
                   "" & vbCr &
                   "Confirmar...", "Actualizar tipo de cambio.", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            Case Else
                Me.Respuesta = MessageBox.Show("¿ Desea actualizar tipo de cambio en " & davLoc.Count.ToString & " sucursales ? " & vbCr &
                   "" & vbCr &
                   "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & vbCr &
                   "1. Actualiza el tipo de cambio en el momento." & vbCr &
                   "2. Se recomienda no hacerlo si la sucursal está en operación." & vbCr &
                   "" & vbCr &
                   "Confirmar...", "Actualizar tipo de cambio.", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        End Select

        If Respuesta = vbYes Then
            Me.btnActEmp.Enabled = False
            intErr = 0
            intAltas = 0
            intModif = 0
            lblMsg.Visible = True
            lblMsg.Text = ""
            Inhabilitar_Botones()

            ' Mid(CurDir(), 1, 2) keeps only the drive, for example "C:" from "C:\Apps", so the
            ' log path becomes "C:\SybeDex\Bitacoras\Pdv\Bitacora_ActTc.log".
            strArch = Mid(CurDir(), 1, 2) & "\SybeDex\Bitacoras\Pdv\Bitacora_ActTc.log"
            ' Kill raises when the file does not exist. The empty Catch lets a first run go on.
            Try : Kill(strArch) : Catch ex As Exception : End Try
            ' intMax is set to the item count just before Parametros_ProgressBar and to the branch
            ' count just before Parametros_ProgressBar1. Each setup call follows the value set
            ' right before it, so this order decides which range each bar gets.
            intMax = davPlu.Count
            Parametros_ProgressBar()

            intMax = davLoc.Count
            Parametros_ProgressBar1()
            ' The update runs on its own thread so the click handler returns while the branches
            ' are processed.
            Dim procesos As Threading.Thread
            procesos = New Threading.Thread(AddressOf Inicia_ProcesoTc)
            procesos.Start()
        End If
    End Sub

#End Region

End Class
