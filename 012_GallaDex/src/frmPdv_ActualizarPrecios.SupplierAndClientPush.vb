' Pushes supplier and client records from the head office database out to each branch database.
' Leer_Prv copies the current supplier row into form-level fields, and Existe_PrvEnSuc then looks
' that key up in the branch's supplier list, so the two must run in that order for the same row.
' The client button asks for confirmation, resets the log and progress bars, and then starts
' Inicia_ProcesoCli on a separate thread. That routine walks the branches in order and, for each
' client, either inserts a new row or updates the existing one by key. Counters, connections and
' the current record all live in fields shared by these methods.
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports ZipForge

Partial Public Class frmPdv_ActualizarPrecios
    Inherits System.Windows.Forms.Form

#Region " Variables publicas "
#End Region

    ''' <summary>
    ''' Loads the row at position intPrv of davPrv into shared fields. Each column has its own Try,
    ''' so a missing or unreadable column only resets that one field and the remaining columns are
    ''' still read.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            ' Text columns are trimmed, so a key such as " A1 " compares equal to "A1" later in
            ' Existe_PrvEnSuc.
            strCve = davPrv(intPrv).Item("aCve").ToString.Trim
        Catch ex As Exception
            strCve = ""
        End Try
        Try
            strRfc = davPrv(intPrv).Item("aRfc").ToString.Trim
        Catch ex As Exception
            strRfc = ""
        End Try
        Try
            strNomL = davPrv(intPrv).Item("aNom").ToString.Trim
        Catch ex As Exception
            strNomL = ""
        End Try
        Try
            strDom = davPrv(intPrv).Item("aDom").ToString.Trim
        Catch ex As Exception
            strDom = ""
        End Try
        Try
            strCol = davPrv(intPrv).Item("aCol").ToString.Trim
        Catch ex As Exception
            strCol = ""
        End Try
        Try
            strCiu = davPrv(intPrv).Item("aCiu").ToString.Trim
        Catch ex As Exception
            strCiu = ""
        End Try
        Try
            strCp = davPrv(intPrv).Item("aCp").ToString.Trim
        Catch ex As Exception
            strCp = ""
        End Try
        Try
            strTel = davPrv(intPrv).Item("aTel").ToString.Trim
        Catch ex As Exception
            strTel = ""
        End Try
        Try
            strFax = davPrv(intPrv).Item("aFax").ToString.Trim
        Catch ex As Exception
            ' Fax falls back to "0" rather than an empty string, unlike the other text fields.
            strFax = "0"
        End Try
        Try
            strEma = davPrv(intPrv).Item("aEma").ToString.Trim
        Catch ex As Exception
            strEma = ""
        End Try
        Try
            strFol = davPrv(intPrv).Item("aFol").ToString.Trim
        Catch ex As Exception
            strFol = ""
        End Try
        Try
            strCur = davPrv(intPrv).Item("aCur").ToString.Trim
        Catch ex As Exception
            strCur = ""
        End Try
        Try
            ' Taken as the cell text, so leading zeros and the full length are kept. For example
            ' "007" stays "007".
            strVec = CStr(davPrv(intPrv).Item("aSel")).Trim
        Catch ex As Exception
            ' On failure the selection field becomes a run of 100 "0" characters, so later code
            ' always gets a fixed-length value.
            strVec = StrDup(100, "0")
        End Try
        Try
            strTipTer = davPrv(intPrv).Item("aTte").ToString.Trim
        Catch ex As Exception
            strTipTer = ""
        End Try
        Try
            strTipOpe = davPrv(intPrv).Item("aTop").ToString.Trim
        Catch ex As Exception
            strTipOpe = ""
        End Try
        Try
            strCtaContab = davPrv(intPrv).Item("aCta").ToString.Trim
        Catch ex As Exception
            strCtaContab = ""
        End Try
        Try
            strDescContab = davPrv(intPrv).Item("aNoc").ToString.Trim
        Catch ex As Exception
            strDescContab = ""
        End Try
        Try
            ' These two account columns are converted with CStr and are not trimmed, so trailing
            ' spaces from the database are kept.
            strCtaCompDlls = CStr(davPrv(intPrv).Item("aCt2"))
        Catch ex As Exception
            strCtaCompDlls = ""
        End Try
        Try
            strDescCompDlls = CStr(davPrv(intPrv).Item("aNo2"))
        Catch ex As Exception
            strDescCompDlls = ""
        End Try
        Try
            strZon = davPrv(intPrv).Item("aZon").ToString.Trim
        Catch ex As Exception
            strZon = ""
        End Try
        Try
            strNomCom = davPrv(intPrv).Item("aNomCom").ToString.Trim
        Catch ex As Exception
            strNomCom = ""
        End Try
        Try
            strTabPre = davPrv(intPrv).Item("aTabPre").ToString.Trim
        Catch ex As Exception
            strTabPre = ""
        End Try
        Try
            strPai = davPrv(intPrv).Item("aPai").ToString.Trim
        Catch ex As Exception
            strPai = ""
        End Try
        Try
            strNac = davPrv(intPrv).Item("aNac").ToString.Trim
        Catch ex As Exception
            strNac = ""
        End Try
        Try
            strCC = davPrv(intPrv).Item("aCC").ToString.Trim
        Catch ex As Exception
            strCC = ""
        End Try
        Try
            strBcoSat = davPrv(intPrv).Item("aBcoSat").ToString.Trim
        Catch ex As Exception
            strBcoSat = ""
        End Try
        Try
            strCtaBanSat = davPrv(intPrv).Item("aCtaBanSat").ToString.Trim
        Catch ex As Exception
            strCtaBanSat = ""
        End Try
        Try
            strCtaCompEuro = davPrv(intPrv).Item("aCt3").ToString.Trim
        Catch ex As Exception
            strCtaCompEuro = ""
        End Try
        Try
            strDescCompEuro = davPrv(intPrv).Item("aNo3").ToString.Trim
        Catch ex As Exception
            strDescCompEuro = ""
        End Try
        Try
            ' Numeric columns are assigned as they come. A null or non-numeric value raises an
            ' error and falls back to 0.
            decDsc = davPrv(intPrv).Item("aDsc")
        Catch ex As Exception
            decDsc = 0
        End Try
        Try
            decCre = davPrv(intPrv).Item("aCre")
        Catch ex As Exception
            decCre = 0
        End Try
        Try
            intDias = davPrv(intPrv).Item("aDia")
        Catch ex As Exception
            intDias = 0
        End Try
        Try
            strFam = davPrv(intPrv).Item("aFam").ToString.Trim
        Catch ex As Exception
            strFam = ""
        End Try
        Try
            strGpo = davPrv(intPrv).Item("aGpo").ToString.Trim
        Catch ex As Exception
            strGpo = ""
        End Try

    End Sub

    ''' <summary>
    ''' Linear search of the branch supplier list for strCve, so Leer_Prv must have filled strCve
    ''' first. It stops at the first match and leaves bolExistePrv False when the list is empty.
    ''' </summary>
    Private Sub Existe_PrvEnSuc()
        bolExistePrv = False
        For intK = 0 To davPrvS.Count - 1
            Try
                ' A null key raises an error here and is treated as an empty key, which can only
                ' match when strCve is also empty.
                strCveX = davPrvS(intK).Item("aCve").Trim
            Catch ex As Exception
                strCveX = ""
            End Try
            If strCveX = strCve Then
                bolExistePrv = True
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sets intOpc to 2 and runs the client push only after the user confirms. The long-running
    ''' work is handed to a background thread so the form keeps responding.
    ''' </summary>
    Private Sub btnActCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActCli.Click
        Beep()
        intOpc = 2
        ' The one-branch and many-branch prompts differ only in singular or plural wording. No is
        ' the default button, so pressing Enter cancels.
        Select Case davLoc.Count
            Case 0
                Beep()
                MessageBox.Show("No hay sucursales asignadas", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            Case 1
                Respuesta = MessageBox.Show("¿ Desea actualizar clientes en " & davLoc.Count.ToString & " sucursal ? " & vbCr & "Recuerde que son bases de datos espejo." & vbCr & vbCr & "Este proceso:" & vbCr & "1. Actualiza los clientes en cada sucursal." & vbCr & "2. Alta de nuevos clientes." & vbCr & vbCr & "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & vbCr & "1. Actualiza los clientes de la sucursal en el momento." & vbCr & "2. Se recomienda no hacerlo si la sucursal está en operación." & vbCr & vbCr & "Confirmar...", "Actualizar clientes...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            Case Else
                Respuesta = MessageBox.Show("¿ Desea actualizar clientes en " & davLoc.Count.ToString & " sucursales ? " & vbCr & "Recuerde que son bases de datos espejo." & vbCr & vbCr & "Este proceso:" & vbCr & "1. Actualiza los clientes en cada sucursal." & vbCr & "2. Alta de nuevos clientes." & vbCr & vbCr & "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & vbCr & "1. Actualiza los clientes de la sucursal en el momento." & vbCr & "2. Se recomienda no hacerlo si la sucursal está en operación." & vbCr & vbCr & "Confirmar...", "Actualizar clientes...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End Select
        ' Counters are reset before the thread starts because the worker and the logging code add
        ' to them.
        If Respuesta = vbYes Then
            btnActEmp.Enabled = False
            intErr = 0
            intAltas = 0
            intModif = 0

            lblMsg.Visible = True
            lblMsg.Text = ""

            Inhabilitar_Botones()

            ' Mid(CurDir, 1, 2) takes the drive part of the current directory, for example "C:",
            ' so the log sits on the same drive the program runs from.
            strArch = Mid(CurDir, 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_ActCli.log"
            ' The previous log is deleted, and any error is ignored, including when the file does
            ' not exist yet.
            Try
                Kill(strArch)
            Catch ex As Exception

            End Try
            ' intMax is shared, so it is set right before each progress-bar setup: first to the
            ' client count for PBar, then to the branch count for pBar1.
            Cargar_Cli()
            intMax = davPlu.Count
            Parametros_ProgressBar()
            intMax = davLoc.Count
            Parametros_ProgressBar1()

            ' The thread is started and not joined. Buttons stay disabled until the worker's
            ' finishing code re-enables them.
            Dim Tarea As New System.Threading.Thread(AddressOf Inicia_ProcesoCli)
            Tarea.Start()

        End If

    End Sub

    ''' <summary>
    ''' Worker for the client push. Every log line goes through strLinea and Actualizar_Linea into
    ''' file number 1, which stays open until the process finishes.
    ''' </summary>
    Private Sub Inicia_ProcesoCli()
        Dim bolSi As Boolean = True
        FileOpen(1, strArch, OpenMode.Output)
        strLinea = "ERRORES DURANTE EL PROCESO DE ACTUALIZACION DE CLIENTES..."
        Actualizar_Linea()

        Try
        ' cnnBDPlu is the head office connection and stays open across all branches. cnnBDPluS is
        ' reopened once for each branch.
        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()
        For intSuc = 0 To davLoc.Count - 1
            ' UI controls are touched only through Controles with a lambda, because this code runs
            ' off the UI thread.
            Controles(Sub() pBar1.PerformStep())
            Try
                strSuc = davLoc(intSuc).Item("aCve").ToString.Trim
            Catch ex As Exception
                strSuc = ""
            End Try
            Try
                strDes = davLoc(intSuc).Item("aDes").ToString.Trim
            Catch ex As Exception
                strDes = ""
            End Try
            Try
                strUrl = davLoc(intSuc).Item("aUrl").ToString.Trim
            Catch ex As Exception
                strUrl = ""
            End Try
            Controles(Sub() lblMsg.Text = "Actualizando...  " & strSuc & "  " & strDes)
            strLinea = "   SUCURSAL  " & strSuc & "  " & strDes
            Actualizar_Linea()
            'Va a obtener los datos de la sucursal 
            If Not strUrl = "" Then
                'Modifica la conxion para que apunte a la sucursal
                strcnnBDPdv = "Data Source=" & strUrl & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
                'Prueba que la config sea diferente al matriz
                If mSvrPdv = strUrl Then
                    ' Stops the whole run if a branch URL points to the head office server, so the
                    ' head office data is never written onto itself.
                    Beep()
                    MessageBox.Show("El URL indicado es del mismo servidor." & vbCr & strUrl, "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    cnnBDPluS.Close()
                    cnnBDPluS.Dispose()
                    FileClose(1)
                    Controles(Sub() PBar.Visible = False)
                    Controles(Sub() pBar1.Visible = False)
                    Controles(Sub() lblMsg.Text = "")
                    cnnBDPlu.Close()
                    cnnBDPlu.Dispose()
                    Habilitar_Botones()
                    Exit Sub
                End If
                'Prueba que haya conexión con la sucursal 
                If PruebaConexion_BDPdv("", "", "") = "" Then
                    ' strcnnBDPdv was just rebuilt for this branch with pooling turned off, so
                    ' each branch gets a fresh physical connection.
                    cnnBDPluS.ConnectionString = strcnnBDPdv
                    cnnBDPluS.Open()
                    ' The client list is reloaded here and PBar is resized to its count for this
                    ' branch.
                    Carga_Cli()
                    intMax = davPlu.Count
                    Parametros_ProgressBar()
                    For intPlu = 0 To davPlu.Count - 1
                        Controles(Sub() PBar.PerformStep())
                        Leer_Cli()
                        Existe_CliEnSuc()
                        ' The date is formatted as year, month and day in eight digits and is
                        ' written only on insert. An update leaves the stored date unchanged.
                        strFechaG = Format(datFecA.Date, "yyyyMMdd").ToString
                        ' bolSi is always True, so the second case matches existing clients and
                        ' the two cases cover both outcomes.
                        Select Case bolExistePlu
                            Case False
                                bolalta = True
                                ' INSERT lists values by position with no column names, so their
                                ' order must match the PdvCli column order exactly. The 19th value
                                ' is a fixed 0.
                                strPlu = "INSERT INTO PdvCli VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & "," & PreparaStr(strDom) & "," & PreparaStr(strCol) & "," & PreparaStr(strCiu) & "," & PreparaStr(strCp) & "," & PreparaStr(strEma) & "," & PreparaStr(strTel) & "," & PreparaStr(strCel) & "," & PreparaStr(strVec) & "," _
                                & PreparaStr(strFechaG) & "," & PreparaStr(strLin1) & "," & PreparaStr(strLin2) & "," & PreparaStr(strLin3) & "," & PreparaStr(strLin4) & "," & PreparaStr(strSta) & "," & PreparaStr(CStr(decMaxDia)) & "," & PreparaStr(CStr(decMaxMes)) & "," & PreparaStr(CStr(0)) & "," & PreparaStr(strRfc) & "," _
                                & PreparaStr(CStr(intRf)) & "," & PreparaStr(strRegFis) & "," & PreparaStr(CStr(intUc)) & "," & PreparaStr(strUsoCfdi) & "," & PreparaStr(CStr(intTabIva)) & "," & PreparaStr(strNum) & "," & PreparaStr(strCveCiu) & ")"
                                dapPlu.InsertCommand = New SqlCommand(strPlu, cnnBDPluS)
                                strDatos = strPlu
                                Actualiza_datos2()
                            Case bolSi
                                bolalta = False
                                ' Every field except the key and the date is overwritten, matched
                                ' on PdvCli_Cve. The statement is passed on through strDatos, and
                                ' bolalta records whether it is an insert or an update.
                                strPlu = "UPDATE PdvCli SET PdvCli_Nom = " & PreparaStr(strNom) & " ,PdvCli_Dom = " & PreparaStr(strDom) & " ,PdvCli_Col = " & PreparaStr(strCol) & " ,PdvCli_Ciu = " & PreparaStr(strCiu) & " ,PdvCli_Cp = " & PreparaStr(strCp) & " ,PdvCli_Email = " & PreparaStr(strEma) & " ,PdvCli_Tel = " _
                                & PreparaStr(strTel) & " ,PdvCli_Cel = " & PreparaStr(strCel) & " ,PdvCli_Vec = " & PreparaStr(strVec) & " ,PdvCli_Lin1 = " & PreparaStr(strLin1) & " ,PdvCli_Lin2 = " & PreparaStr(strLin2) & " ,PdvCli_Lin3 = " & PreparaStr(strLin3) & " ,PdvCli_Lin4 = " & PreparaStr(strLin4) & " ,PdvCli_StaCre = " & PreparaStr(strSta) & " ,PdvCli_MaxCreDia = " & PreparaStr(CStr(decMaxDia)) & " ,PdvCli_MaxCreMes = " _
                                & PreparaStr(CStr(decMaxMes)) & " ,PdvCli_Rfc = " & PreparaStr(strRfc) & " ,PdvCli_Rf = " & PreparaStr(CStr(intRf)) & " ,PdvCli_RegFis = " & PreparaStr(strRegFis) & " ,PdvCli_Uc = " & PreparaStr(CStr(intUc)) & " ,PdvCli_UsoCfdi = " & PreparaStr(strUsoCfdi) & " ,PdvCli_TabIva = " & PreparaStr(CStr(intTabIva)) & " ,PdvCli_Num = " _
                                & PreparaStr(strNum) & " ,PdvCli_CveCiu = " & PreparaStr(strCveCiu) & " WHERE PdvCli_Cve = " & PreparaStr(strCve)
                                dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPluS)
                                strDatos = strPlu
                                Actualiza_datos2()
                        End Select
                    Next
                    ' Closed and disposed per branch, and reopened for the next one with its new
                    ' connection string.
                    cnnBDPluS.Close()
                    cnnBDPluS.Dispose()
                    Controles(Sub() PBar.Visible = False)
                Else
                    ' A branch that cannot be reached ends the whole run. Branches after it are
                    ' not processed.
                    strLinea = "      Error: No hay conexión a Base de Datos  " & strSuc & " " & strDes
                    Actualizar_Linea()
                    intErr = intErr + 1
                    Finalizar_Proceso()
                    Exit Sub
                End If

            Else
                ' A branch with no URL also ends the run, after one error is logged and counted.
                strLinea = "      Error: No tiene instancia asignada... " & strSuc & " " & strDes
                Actualizar_Linea()
                intErr = intErr + 1
                Finalizar_Proceso()
                Exit Sub
            End If
        Next
        ' Reached only when every branch was processed. The insert and update totals are written
        ' to the security log as activity type "P".
        strMsg = intAltas.ToString & " Altas y " & intModif.ToString & " modificaciones"
        strTipo = "P"
        strActividad = "Actualizar clientes en sucursales:  " & strMsg
        Registra_seguridad()
        Finalizar_Proceso()
        Catch ex As Exception
            ' Any unexpected error is logged with its message and closes the branch connection
            ' before the normal finishing steps run.
            strLinea = "      Error: " & ex.Message
            Actualizar_Linea()
            intErr = intErr + 1
            cnnBDPluS.Close()
            Finalizar_Proceso()
        End Try
    End Sub

End Class
