' Pushes the central PLU catalogue, and optionally the touch boards and their buttons, to each
' branch's point-of-sale database, logging progress and errors through Actualizar_Linea.
' Inicia_Proceso walks the branches in davLoc and connects to each from its aUrl. It inserts every
' PLU missing at the branch and updates every one already there; when chkActTab is checked it then
' rebuilds PdvTbt and PdvTbc through cnnBDTbtSuc, either wholesale or board by board. The helpers
' take no parameters and read form-level fields (strDatos, strTbt, strCve, bolError, intErr), so
' each SQL text must be assigned just before its helper runs. Once the log is open, every exit
' from Inicia_Proceso except the same-server one goes through Finalizar_Proceso, which closes the
' log and connections, shows the counts and opens the log when intErr is nonzero.
Imports System.Data.SqlClient
Imports Microsoft.Win32.TaskScheduler

Partial Public Class frmPdv_ActualizarPrecios
    Inherits System.Windows.Forms.Form

    Private Sub Inicia_Proceso()
        ' Serves as the label of the second Select Case below, so that case matches when
        ' bolExistePlu is True.
        Dim bolVerdadero As Boolean = True
        ' Output mode creates or overwrites the log as file number 1, and Finalizar_Proceso closes
        ' it by that number. The call sits outside the Try, so a failure to open it goes straight
        ' to the caller.
        FileOpen(1, strArch, OpenMode.Output)
        Try
        strLinea = "ERRORES DURANTE EL PROCESO DE ACTUALIZACION DE PRECIOS..."
        Actualizar_Linea()
        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()
        ' pBar1 advances once per branch, while PBar is resized and reused for each inner loop.
        For intSuc = 0 To davLoc.Count - 1
            Controles(Sub() pBar1.PerformStep())
            ' Each column is read in its own Try, so a missing or unreadable value becomes ""
            ' instead of aborting the run. An empty aUrl then takes the "no instance assigned"
            ' path.
            Try
                strSuc = CStr(davLoc.Item(intSuc).Item("aCve").ToString.Trim)
            Catch ex As Exception
                strSuc = ""
            End Try
            Try
                strDes = CStr(davLoc.Item(intSuc).Item("aDes").ToString.Trim)
            Catch ex As Exception
                strDes = ""
            End Try
            Try
                strUrl = davLoc.Item(intSuc).Item("aUrl").ToString.Trim
            Catch ex As Exception
                strUrl = ""
            End Try
            Controles(Sub() lblMsg.Text = "Actualizando...  " & strSuc & "  " & strDes)
            strLinea = "   SUCURSAL  " & strSuc & "  " & strDes
            Actualizar_Linea()
            If strUrl <> "" Then
                ' POOLING=FALSE makes each Open create a physical connection, so the Close after
                ' each branch really releases it.
                strcnnBDPdv = "Data Source=" & strUrl & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
                ' When the branch lives on the same server as mSvrPdv, Inicia_Proceso returns
                ' right after Mismo_Servidor, so later branches and the summary below are not
                ' reached.
                If mSvrPdv = strUrl Then
                    Mismo_Servidor()
                    Exit Sub
                End If
                ' The branch connections are opened only when PruebaConexion_BDPdv returns an
                ' empty string.
                If PruebaConexion_BDPdv("", "", "") = "" Then
                    cnnBDPluS.ConnectionString = strcnnBDPdv
                    cnnBDPluS.Open()
                    Cargar_PlusS()
                    ' The board connections stay open from the previous branch. They are closed
                    ' first because a SqlConnection rejects a new ConnectionString while open.
                    If chkActTab.Checked Then
                        cnnBDTbtSuc.Close()
                        cnnBDTbtSuc.ConnectionString = strcnnBDPdv
                        cnnBDTbtSuc.Open()
                        cnnBDTbcSuc.Close()
                        cnnBDTbcSuc.ConnectionString = strcnnBDPdv
                        cnnBDTbcSuc.Open()
                    End If
                    ' Each Parametros_ProgressBar call here comes right after intMax is set to the
                    ' count of the loop that follows.
                    intMax = davPlu.Count
                    Parametros_ProgressBar()
                    For intPlu = 0 To davPlu.Count - 1
                        Controles(Sub() PBar.PerformStep())
                        Leer_Plu()
                        Existe_PluEnSuc()
                        ' bolExistePlu comes from Existe_PluEnSuc for the PLU just read by
                        ' Leer_Plu.
                        Select Case bolExistePlu
                            Case False
                                bolalta = True
                                ' Builds 38 values. The first 26 are key, names, nine prices,
                                ' board, modifier, Vec, Inv, TabIva and nine Prk prices; positions
                                ' 27–29 are "", 0, "" and 30–38 are zeros.
                                strPlu = "INSERT INTO PdvPlu VALUES (" _
                                & PreparaStr(strCve) & "," _
                                & PreparaStr(strNomL) & "," _
                                & PreparaStr(strNomC) & "," _
                                & PreparaStr(decPre1) & "," _
                                & PreparaStr(strTabMod) & "," _
                                & PreparaStr(strMod) & "," _
                                & PreparaStr(decPre2) & "," _
                                & PreparaStr(decPre3) & "," _
                                & PreparaStr(decPre4) & "," _
                                & PreparaStr(decPre5) & "," _
                                & PreparaStr(decPre6) & "," _
                                & PreparaStr(decPre7) & "," _
                                & PreparaStr(decPre8) & "," _
                                & PreparaStr(decPre9) & "," _
                                & PreparaStr(StrVecPlu) & "," _
                                & PreparaStr(intInv) & "," _
                                & PreparaStr(strTabIva) & "," _
                                & PreparaStr(decPrk1) & "," _
                                & PreparaStr(decPrk2) & "," _
                                & PreparaStr(decPrk3) & "," _
                                & PreparaStr(decPrk4) & "," _
                                & PreparaStr(decPrk5) & "," _
                                & PreparaStr(decPrk6) & "," _
                                & PreparaStr(decPrk7) & "," _
                                & PreparaStr(decPrk8) & "," _
                                & PreparaStr(decPrk9) & "," _
                                & PreparaStr("") & "," _
                                & PreparaStr(0) & "," _
                                & PreparaStr("") & "," _
                                & PreparaStr(0) & "," _
                                & PreparaStr(0) & "," _
                                & PreparaStr(0) & "," _
                                & PreparaStr(0) & "," _
                                & PreparaStr(0) & "," _
                                & PreparaStr(0) & "," _
                                & PreparaStr(0) & "," _
                                & PreparaStr(0) & "," _
                                & PreparaStr(0) & ")"
                                dapPlu.InsertCommand = New SqlCommand(strPlu, cnnBDPluS)
                                strDatos = strPlu
                                Actualiza_datos2()
                                ' If the 38-value insert set bolError, the same row is retried
                                ' with only the first 29 values, dropping the nine trailing zeros.
                                If bolError = True Then
                                    strPlu = "INSERT INTO PdvPlu VALUES (" _
                                    & PreparaStr(strCve) & "," _
                                    & PreparaStr(strNomL) & "," _
                                    & PreparaStr(strNomC) & "," _
                                    & PreparaStr(decPre1) & "," _
                                    & PreparaStr(strTabMod) & "," _
                                    & PreparaStr(strMod) & "," _
                                    & PreparaStr(decPre2) & "," _
                                    & PreparaStr(decPre3) & "," _
                                    & PreparaStr(decPre4) & "," _
                                    & PreparaStr(decPre5) & "," _
                                    & PreparaStr(decPre6) & "," _
                                    & PreparaStr(decPre7) & "," _
                                    & PreparaStr(decPre8) & "," _
                                    & PreparaStr(decPre9) & "," _
                                    & PreparaStr(StrVecPlu) & "," _
                                    & PreparaStr(intInv) & "," _
                                    & PreparaStr(strTabIva) & "," _
                                    & PreparaStr(decPrk1) & "," _
                                    & PreparaStr(decPrk2) & "," _
                                    & PreparaStr(decPrk3) & "," _
                                    & PreparaStr(decPrk4) & "," _
                                    & PreparaStr(decPrk5) & "," _
                                    & PreparaStr(decPrk6) & "," _
                                    & PreparaStr(decPrk7) & "," _
                                    & PreparaStr(decPrk8) & "," _
                                    & PreparaStr(decPrk9) & "," _
                                    & PreparaStr("") & "," _
                                    & PreparaStr(0) & "," _
                                    & PreparaStr("") & ")"
                                    dapPlu.InsertCommand = New SqlCommand(strPlu, cnnBDPluS)
                                    strDatos = strPlu
                                    Actualiza_datos2()
                                End If
                            Case bolVerdadero
                                bolalta = False
                                ' Updates leave the Prk prices and all trailing columns as they
                                ' are at the branch. Only names, board, modifier, the nine prices,
                                ' Vec, Inv and TabIva are overwritten.
                                strPlu = "UPDATE PdvPlu SET PdvPlu_NomL = " & PreparaStr(strNomL) & " " _
                                & ",PdvPlu_NomC = " & PreparaStr(strNomC) & " " _
                                & ",PdvPlu_Tab = " & PreparaStr(strTabMod) & " " _
                                & ",PdvPlu_Mod = " & PreparaStr(strMod) & " " _
                                & ",PdvPlu_Pre1 = " & PreparaStr(decPre1) & " " _
                                & ",PdvPlu_Pre2 = " & PreparaStr(decPre2) & " " _
                                & ",PdvPlu_Pre3 = " & PreparaStr(decPre3) & " " _
                                & ",PdvPlu_Pre4 = " & PreparaStr(decPre4) & " " _
                                & ",PdvPlu_Pre5 = " & PreparaStr(decPre5) & " " _
                                & ",PdvPlu_Pre6 = " & PreparaStr(decPre6) & " " _
                                & ",PdvPlu_Pre7 = " & PreparaStr(decPre7) & " " _
                                & ",PdvPlu_Pre8 = " & PreparaStr(decPre8) & " " _
                                & ",PdvPlu_Pre9 = " & PreparaStr(decPre9) & " " _
                                & ",PdvPlu_Vec = " & PreparaStr(StrVecPlu) & " " _
                                & ",PdvPlu_Inv = " & PreparaStr(intInv) & " " _
                                & ",PdvPlu_TabIva = " & PreparaStr(strTabIva) & " " _
                                & "WHERE PdvPlu_Cve = " & PreparaStr(strCve)
                                dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPluS)
                                strDatos = strPlu
                                Actualiza_datos2()
                        End Select
                    Next
                    Controles(Sub() PBar.Visible = False)
                    cnnBDPluS.Close()
                    cnnBDPluS.Dispose()
                Else
                    ' A branch that fails the connection test ends the whole run, so later
                    ' branches are not processed.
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
        ' This runs once per branch, after its items, so it writes through cnnBDTbtSuc and
        ' strcnnBDPdv as this branch set them.
        If chkActTab.Checked Then
            ' Mid is 1-based, so this tests the 147th character of mVecPdv. A "1" empties both
            ' branch tables and reloads them in full.
            If Mid(mVecPdv, 147, 1) = "1" Then
                strPdv = "TRUNCATE TABLE PdvTbt"
                Borrar_TableroSuc()
                ' Borrar_TableroSuc runs whatever strPdv holds at the call, so strPdv is set
                ' before each call.
                strPdv = "TRUNCATE TABLE PdvTbc "
                Borrar_TableroSuc()
                intMax = davTbtCed.Count
                Parametros_ProgressBar()
                For intTab = 0 To davTbtCed.Count - 1
                    Controles(Sub() PBar.PerformStep())
                    Leer_TbtCed()
                    ' strDes and strCve here are the board's values after Leer_TbtCed, overwriting
                    ' the branch description read above for the rest of this branch.
                    strTbt = "INSERT INTO PdvTbt VALUES (" _
                    & PreparaStr(strCve) & "," _
                    & PreparaStr(strDes) & "," _
                    & PreparaStr(strExh) & "," _
                    & PreparaStr(strCua) & "," _
                    & PreparaStr("0") & ")"
                    dapTbt.InsertCommand = New SqlCommand(strTbt, cnnBDTbtSuc)
                    Actualiza_TbtSuc()
                Next
                Controles(Sub() PBar.Visible = False)
                Actualizar_Tbc()
            Else
                ' Without the flag, boards are replaced one at a time. Only boards present in
                ' davTbtCed are touched, and the rest at the branch stay.
                Cargar_TbtSuc()
                Cargar_TbcSuc()
                intMax = davTbtCed.Count
                Parametros_ProgressBar()
                ' cnnBDTab is opened only on this path, and it is the connection Actualiza_datos3
                ' executes on.
                cnnBDTab.ConnectionString = strcnnBDPdv
                cnnBDTab.Open()
                cnnBDPdv.ConnectionString = modstrcnnBDPdv
                cnnBDPdv.Open()
                For intTab = 0 To davTbtCed.Count - 1
                    Controles(Sub() PBar.PerformStep())
                    Leer_TbtCed()
                    Existe_TbtEnSuc()
                    If bolExisteTab = True Then
                        ' An existing board is deleted together with its buttons (PdvTbc_Tab =
                        ' board key) before the insert, so the new row does not meet the old key.
                        strPdv = "DELETE PdvTbt WHERE PdvTbt_Cve = " & PreparaStr(strCve)
                        Borrar_TableroSuc()
                        strPdv = "DELETE PdvTbc WHERE PdvTbc_Tab = " & PreparaStr(strCve)
                        Borrar_TableroSuc()
                        bolExisteTab = False
                    End If
                    strTbt = "INSERT INTO PdvTbt VALUES (" _
                    & PreparaStr(strCve) & "," _
                    & PreparaStr(strDes) & "," _
                    & PreparaStr(strExh) & "," _
                    & PreparaStr(strCua) & "," _
                    & PreparaStr("0") & ")"
                    dapTbt.InsertCommand = New SqlCommand(strTbt, cnnBDTbtSuc)
                    Actualiza_TbtSuc()
                Next
                Actualizar_Tbc()
                cnnBDTab.Close()
                cnnBDTab.Dispose()
                cnnBDPdv.Close()
                cnnBDPdv.Dispose()
                Controles(Sub() PBar.Visible = False)
            End If
        End If
        Next
        ' Summary for the security log. strTipo "P" and strActividad are set before
        ' Registra_seguridad reads them.
        strMsg = intAltas.ToString & " Altas y " & intModif.ToString & " modificaciones"
        If chkActTab.Checked Then
            strMsg = strMsg & ". Se solicitó actualizar tableros."
        End If
        strTipo = "P"
        strActividad = "Actualizar precios y plus en sucursales:  " & strMsg
        Registra_seguridad()
        Finalizar_Proceso()
        Catch ex As Exception
            ' Any exception not caught per item ends the whole run here, after one error line and
            ' one added to intErr.
            strLinea = "      Error: " & ex.Message
            Actualizar_Linea()
            intErr = intErr + 1
            cnnBDPluS.Close()
            Finalizar_Proceso()
        End Try
    End Sub
    ''' <summary>
    ''' Inserts every button in davTbcCed into the branch PdvTbc, 11 values each. It is called after
    ''' the boards so buttons go in once their boards are written.
    ''' </summary>
    Private Sub Actualizar_Tbc()
        intMax = davTbcCed.Count
        Parametros_ProgressBar()
        For intTab = 0 To davTbcCed.Count - 1
            Controles(Sub() PBar.PerformStep())
            Leer_TbcCed()
            ' strPlu is the same field that held PLU SQL text earlier, so the value inserted here
            ' is whatever it holds after Leer_TbcCed.
            strTbt = "INSERT INTO PdvTbc VALUES (" _
            & PreparaStr(strCve) & "," _
            & PreparaStr(strTab) & "," _
            & PreparaStr(strBtn) & "," _
            & PreparaStr(strPlu) & "," _
            & PreparaStr(strTxt) & "," _
            & PreparaStr(strImg) & "," _
            & PreparaStr(intNegBla) & "," _
            & PreparaStr(intTamLet) & "," _
            & PreparaStr(intNorNeg) & "," _
            & PreparaStr(strMod) & "," _
            & PreparaStr(strSku) & ")"
            dapTbt.InsertCommand = New SqlCommand(strTbt, cnnBDTbtSuc)
            strDatos = strTbt
            ' A failed button insert is logged and counted, and the loop goes on with the next
            ' button.
            Actualiza_TbtSuc()
        Next
        Controles(Sub() pBar1.Visible = False)
    End Sub
    ''' <summary>
    ''' Runs strPdv against the branch board connection through Actualiza_datosPdv. Any exception
    ''' outside it is swallowed, so a failed delete never stops the board loop.
    ''' </summary>
    Private Sub Borrar_TableroSuc()
        Try
            dapPdv.DeleteCommand = New SqlCommand(strPdv, cnnBDTbtSuc)
            strDatos = strPdv
            Actualiza_datosPdv()
        Catch ex As Exception
        Finally
            dapPdv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' bolError is cleared at entry and set only when the statement throws, so callers can test it
    ''' right after the call.
    ''' </summary>
    Private Sub Actualiza_datosPdv()
        bolError = False
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDTbtSuc)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            intErr = intErr + 1
            ' The log line uses strCve and strNomL as they stand, which during a TRUNCATE are
            ' whatever the last read item left.
            strLinea = "      Error: al actualizar tablero " & strCve & " " & strNomL
            Actualizar_Linea()
            bolError = True
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Writes a button row whose text, image and PLU are empty, with fixed style values 0, 4, 0 and
    ''' "0". Does nothing when strTabX is "".
    ''' </summary>
    Private Sub Grabar_Boton()
        If strTabX = "" Then
            Exit Sub
        End If
        strTab = "INSERT INTO PdvTbc VALUES (" _
        & PreparaStr(strCveBtn) & "," _
        & PreparaStr(strTabX) & "," _
        & PreparaStr(strBtnX) & "," _
        & PreparaStr("") & "," _
        & PreparaStr("") & "," _
        & PreparaStr("") & "," _
        & PreparaStr(0) & "," _
        & PreparaStr(4) & "," _
        & PreparaStr(0) & "," _
        & PreparaStr("0") & "," _
        & PreparaStr("") & ")"
        dapTab.InsertCommand = New SqlCommand(strTab, cnnBDTbtSuc)
        strDatos = strTab
        ' Actualiza_datos3 runs on cnnBDTab, so that connection must already be open.
        Actualiza_datos3()
    End Sub
    ''' <summary>
    ''' Errors are swallowed without touching intErr or the log, so a failed button insert here goes
    ''' unreported.
    ''' </summary>
    Private Sub Actualiza_datos3()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDTab)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Shared end of the run. It releases the log and the connections and reports the result, then
    ''' calls Habilitar_Botones.
    ''' </summary>
    Private Sub Finalizar_Proceso()
        FileClose(1)
        Controles(Sub() PBar.Visible = False)
        Controles(Sub() pBar1.Visible = False)
        Controles(Sub() lblMsg.Text = "")
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
        cnnBDIns.Close()
        cnnBDIns.Dispose()
        ' The board connections are closed only when chkActTab was checked, matching where
        ' Inicia_Proceso opened them.
        If chkActTab.Checked Then
            cnnBDTbtSuc.Close()
            cnnBDTbtSuc.Dispose()
            cnnBDTbcSuc.Close()
            cnnBDTbcSuc.Dispose()
        End If
        Beep()
        intTot = intAltas + intModif
        If intErr > 0 Then
            ' Each count is left-padded to six digits, so 42 becomes "000042". A count above
            ' 999999 gives StrDup a negative length, which raises ArgumentException.
            MessageBox.Show("ERRORES AL ACTUALIZAR: " & vbCr _
            & StrDup(6 - Len(intAltas.ToString.Trim), "0") & intAltas.ToString.Trim & "  Altas" & vbCr _
            & StrDup(6 - Len(intModif.ToString.Trim), "0") & intModif.ToString.Trim & "  Modificaciones" & vbCr _
            & StrDup(6 - Len(intTot.ToString.Trim), "0") & intTot.ToString.Trim & "  Total  ", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Runs only when intErr is nonzero, after the message is dismissed.
            Exhibe_Errores()
        Else
            MessageBox.Show("ACTUALIZACION COMPLETA: " & vbCr _
            & StrDup(6 - Len(intAltas.ToString.Trim), "0") & intAltas.ToString.Trim & "  Altas" & vbCr _
            & StrDup(6 - Len(intModif.ToString.Trim), "0") & intModif.ToString.Trim & "  Modificaciones" & vbCr _
            & StrDup(6 - Len(intTot.ToString.Trim), "0") & intTot.ToString.Trim & "  Total  ", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Habilitar_Botones()
    End Sub
    ''' <summary>
    ''' A failed board or button insert is added to intErr and written to the log with its key.
    ''' </summary>
    Private Sub Actualiza_TbtSuc()
        ' Copies strTbt into strDatos, so callers only need to build strTbt.
        strDatos = strTbt
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDTbtSuc)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            intErr = intErr + 1
            strLinea = "      Error: al actualizar tablero " & strCve & " " & ex.Message
            Actualizar_Linea()
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Copies each of the nine base prices into its Prk price when that Prk price is zero. For
    ''' example, decPrk3 = 0 with decPre3 = 25.5 gives decPrk3 = 25.5, while a nonzero decPrk3 is
    ''' kept.
    ''' </summary>
    Private Sub Validar_Cero()
        If decPrk1 = 0 Then
            decPrk1 = decPre1
        End If
        If decPrk2 = 0 Then
            decPrk2 = decPre2
        End If
        If decPrk3 = 0 Then
            decPrk3 = decPre3
        End If
        If decPrk4 = 0 Then
            decPrk4 = decPre4
        End If
        If decPrk5 = 0 Then
            decPrk5 = decPre5
        End If
        If decPrk6 = 0 Then
            decPrk6 = decPre6
        End If
        If decPrk7 = 0 Then
            decPrk7 = decPre7
        End If
        If decPrk8 = 0 Then
            decPrk8 = decPre8
        End If
        If decPrk9 = 0 Then
            decPrk9 = decPre9
        End If
    End Sub
    ''' <summary>
    ''' Opens the log strArch in the notepad.exe under strPF &amp; strDirUti and waits for it to
    ''' exit, so the caller blocks until the window closes. Errors launching it are ignored.
    ''' </summary>
    Private Sub Exhibe_Errores()
        Try
            proLoc = New Process()
            proLoc.StartInfo.FileName = strPF & strDirUti & "\Utilerias de Base de Datos SQL\notepad.exe"
            proLoc.StartInfo.Arguments = strArch
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
