' Deletes the current Upc/Sku after user confirmation, logs the deletion through the security
' register, and resets the form. It also handles lookup dialogs, reads the IVA table and enables
' menu options from a permissions string. Shared fields carry data between steps: strDatos holds
' the SQL that the Actualiza_datos* methods run, and strMsg is built by Asignar_VecSeg before
' Registra_seguridad records it. The *Seg snapshot fields are compared with the current values to
' find what changed. Lookup dialogs return their choice through shared fields (mCvePlu, mCveSku,
' mTabIva) that the handlers read after the dialog closes.
Imports System.Data.SqlClient
Imports GallaDex.My.Resources

Partial Public Class frmPdv_AltaSku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only Actualiza_datos writes this flag. It is True when its last statement threw, and
    ''' Proceso_Borrar reads it to stop before the second delete and the logging.
    ''' </summary>
    Private bolErrActualiza As Boolean

#Region "Borrar Sku..."
    Private Sub Proceso_Borrar()
        Beep()
        ' The prompt shows the code and trimmed description on separate lines. Button2 makes No
        ' the default, so pressing Enter cancels.
        Respuesta = MessageBox.Show("¿ Desea borrar el Upc/Sku " & Chr(13) & txtCve.Text & " " & txtNomL.Text.Trim & " ?" & Chr(13) & Chr(13) & "Confirmar...", _
        "Borrar Upc/Sku...", _
        MessageBoxButtons.YesNo, _
        MessageBoxIcon.Question, _
        MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            ' PreparaStr trims and quotes the code. A blank code becomes NULL, and under the
            ' default ANSI_NULLS setting "= NULL" matches no row.
            strSku = "DELETE PdvSku WHERE PdvSku_Cve = " & PreparaStr(txtCve.Text)
            dapSku.DeleteCommand = New SqlCommand(strSku, cnnBDSku)
            strDatos = strSku
            ' Actualiza_datos runs the text in strDatos, not DeleteCommand, on cnnBDPdv. Errors
            ' are shown, and a failed delete skips the steps below.
            Actualiza_datos()
            If bolErrActualiza Then
                Exit Sub
            End If
            ' When mCnxBdRfc is 1, the same code is also deleted from RfcSku, reusing the strDatos
            ' hand-off.
            If mCnxBdRfc = 1 Then                             ' 2018-07-17.2
                strSku = "DELETE RfcSku WHERE RfcSku_Cve = " & PreparaStr(txtCve.Text)
                dapSku.DeleteCommand = New SqlCommand(strSku, cnnBDSku)
                strDatos = strSku
                Actualiza_datosRFC()
            End If
            ' This must run before Registra_seguridad because it builds strMsg. strMsg starts as
            ' the code and is rebuilt when a change is detected.
            strMsg = txtCve.Text
            Asignar_VecSeg()             '2018-10-04
            ' strTipo and strActividad must be set before Registra_seguridad, which copies them
            ' into claRegSeg.
            strTipo = "B"
            strActividad = "Borrar Upc / Sku:  " & strMsg     '2018-10-04
            Registra_seguridad()   '2018-09-20
            Beep()
        End If
        ' The fields are cleared whether or not the user confirmed, unless the delete failed.
        Inicializar_Campos()
    End Sub
    ''' <summary>
    ''' Each call resets the connection string, opens cnnBDPdv, runs strDatos, then closes and
    ''' disposes the connection. Setting the string first is needed because the previous call
    ''' disposed the connection. The flag is cleared first so that it only reflects this statement.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolErrActualiza = False
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            bolErrActualiza = True
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strDatos on cnnBDPdv as it stands, with no open or close. The caller must have the
    ''' connection open, and errors are shown but not flagged.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as Actualiza_datos2 but on cnnBDSku. The connection must already be open.
    ''' </summary>
    Private Sub Actualiza_datosPdv()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDSku)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern on cnnBDIns. The connection must already be open.
    ''' </summary>
    Private Sub Actualiza_datosOpe()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDIns)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' A description is rejected if it is empty or its first character is a space. For example, "
    ''' Leche" fails but "Leche " passes. Success clears any earlier error mark.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        'INICIO   2 
        If txtNomL.Text = "" Or Len(txtNomL.Text) = 0 Or Mid(txtNomL.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtNomL, "Debe ingresar una descripción")
            Return False
        Else
            ErrorProv.SetError(txtNomL, "")
        End If
        'FIN      2 -------> PARA VALIDAR UN VALOR EN UN TEXTBOX CON ERRORPROV Y LA PROPIEDAD POPER -------
        Return True
    End Function


    ''' <summary>
    ''' Returns the form to its entry state: every value and error mark is cleared, editing fields
    ''' are disabled, and only txtCve is left enabled for a new code. Save and cut buttons are
    ''' disabled until a code is loaded.
    ''' </summary>
    Private Sub Inicializar_Campos()
        lblIva.Text = ""
        lblIesp.Text = ""
        txtCve.Text = ""
        txtNomL.Text = ""
        txtNomC.Text = ""
        txtPre.Text = ""
        txtPreT.Text = ""        '2018-06-20
        txtCanEp1.Text = ""      '2018-06-20
        txtCanEp2.Text = ""      '2018-06-20
        txtCanEp3.Text = ""      '2018-06-20
        txtPreEp1.Text = ""      '2018-06-20
        txtPreEp2.Text = ""      '2018-06-20
        txtPreEp3.Text = ""      '2018-06-20
        txtTabIva.Text = ""
        txtIeps.Text = ""
        txtInv.Text = ""
        txtPlu.Text = ""         '2018-07-05
        txtCveAlt.Text = ""      '2018-07-05
        chkSolPesBas.Checked = False
        chkSolIde.Checked = False
        txtCve.Enabled = True
        ActivarInactivar_Campos(False)
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtNomL, "")
        ErrorProv.SetError(txtNomC, "")
        ErrorProv.SetError(txtPre, "")
        ErrorProv.SetError(txtCanEp1, "")
        ErrorProv.SetError(txtCanEp2, "")
        ErrorProv.SetError(txtCanEp3, "")
        ErrorProv.SetError(txtPreEp1, "")
        ErrorProv.SetError(txtPreEp2, "")
        ErrorProv.SetError(txtPreEp3, "")
        ErrorProv.SetError(txtTabIva, "")
        ErrorProv.SetError(txtIeps, "")
        ErrorProv.SetError(txtInv, "")
        ErrorProv.SetError(txtPlu, "")      '2018-07-05
        ErrorProv.SetError(txtCveAlt, "")     '2018-07-05
        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False
        ' Export, import and the logo are also disabled only in mode 4.
        If mMet = 4 Then
            ExportarToolStripButton.Enabled = False
            ImportarToolStripButton.Enabled = False
            PicLogo.Enabled = False
        End If
    End Sub

#End Region
#Region "Consultar Plus..."
    'INICIO  5 -------> PARA CONSULTAR UN CODIGO PLU ------- 
    Private Sub ConsultarPlusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPlusToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim frmPdv_ConsultarPlu As New frmPdv_ConsultarPlu()
        frmPdv_ConsultarPlu.ShowDialog()

        frmPdv_ConsultarPlu.Dispose()

        ' An empty mCvePlu after the dialog closes means nothing was chosen, so focus returns to
        ' the field unchanged.
        If mCvePlu = "" Then
            txtPlu.Focus()
        Else
            txtPlu.Text = mCvePlu
        End If
        Cursor.Current = Cursors.Default
    End Sub
    'FIN     5 
    'INICIO   1 -------> PARA CONSULTAR UN CODIGO ------- 
    Private Sub mnuConSku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConSku.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPdv_ConsultarSku As New frmPdv_ConsultarSku()
        frmPdv_ConsultarSku.ShowDialog()
        frmPdv_ConsultarSku.Dispose()

        If mCveSku = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = mCveSku
            ' Selecting a main code runs Proceso_Cve so that the record loads. The alternate-code
            ' lookup below only fills txtCveAlt.
            Proceso_Cve()
        End If
        Cursor.Current = Cursors.Default
    End Sub
    'FIN      1 
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPdv_ConsultarSku As New frmPdv_ConsultarSku()
        frmPdv_ConsultarSku.ShowDialog()
        frmPdv_ConsultarSku.Dispose()

        If mCveSku = "" Then
            txtCveAlt.Focus()
        Else
            ' The same Sku dialog serves the alternate code, but the chosen value is only copied,
            ' not processed.
            txtCveAlt.Text = mCveSku
        End If
        Cursor.Current = Cursors.Default
    End Sub

#End Region
#Region "Proceso_Cve..."
    ''' <summary>
    ''' Apostrophes are doubled and the result is trimmed and quoted. For example, " O'Hara " gives
    ''' 'O''Hara', and "   " gives the bare word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Esta funcion sustituye un apostrofe por dos para evitar errores en /
        'los inserts o updates en la base de datos
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function
    ''' <summary>
    ''' Same as PreparaStr except surrounding spaces are kept inside the quotes, so " a " gives ' a
    ''' '.
    ''' </summary>
    Private Function PreparaStr2(ByVal strValor As String) As String
        'Esta funcion sustituye un apostrofe por dos para evitar errores en /
        'los inserts o updates en la base de datos
        If strValor.Trim = "" Then
            PreparaStr2 = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr2 = "'" + strValor + "'"
        End If
    End Function
    ''' <summary>
    ''' Clears the snapshot values that Verificar_CambiosSeg and Asignar_VecSeg compare against, and
    ''' fills strVecSku with 100 "0" characters.
    ''' </summary>
    Private Sub Inicializar_VariablesSeg()    '2018-07-05
        strNomLSeg = ""
        strNomCSeg = ""
        decpreSeg = 0
        decPreTSeg = 0
        strTabIvaSeg = ""
        strIepsSeg = ""
        intInvSeg = 0
        strPluSeg = ""
        strCveAltSeg = ""

        strVecSku = StrDup(100, "0")
    End Sub

    ''' <summary>
    ''' Builds strMsg only when Verificar_CambiosSeg finds a difference. Each changed field appends
    ''' a label and its new value. For example, code ABC with the price moving from 10 to 12.5 gives
    ''' "ABC Precio:12.50".
    ''' </summary>
    Private Sub Asignar_VecSeg()      '2018-07-05
        Verificar_CambiosSeg()
        If bolCamSeg = True Then
            ' Starting again from the code keeps labels from an earlier call from piling up.
            strMsg = txtCve.Text                          '2018-07-09.1
            'INICIO      2
            If strNomLSeg <> strNomLx Then
                strMsg = strMsg & " NomSkuL:" & strNomLx
            End If
            'FIN         2
            'INICIO      3
            If strNomCSeg <> strNomCx Then
                strMsg = strMsg & " NomSkuC:" & strNomCx
            End If
            'FIN         3
            'INICIO      4
            If decpreSeg <> decPre Then
                ' "##0.00" always shows two decimals and at least one integer digit, so 5 gives
                ' 5.00 and 1234.5 gives 1234.50.
                strMsg = strMsg & " Precio:" & Format(decPre, "##0.00").ToString
            End If
            'FIN         4
            'INICIO      5
            If strTabIvaSeg <> strTabIva Then
                strMsg = strMsg & " TabIva:" & strTabIva
            End If
            'FIN         5
            'INICIO      6
            If strIepsSeg <> strIeps Then
                strMsg = strMsg & " TabIeps:" & strIeps
            End If
            'FIN         6
            'INICIO      7
            If intInvSeg <> intInv Then
                ' The test compares intInv, but the text appended is strInvx.
                strMsg = strMsg & " InvIni:" & strInvx
            End If
            'FIN         7
            'INICIO      8
            If strPluSeg <> strCvePlu Then
                strMsg = strMsg & " Plu:" & strCvePlu
            End If
            'FIN         8

            'INICIO      9
            If strCveAltSeg <> strCveAlt Then
                strMsg = strMsg & " CveAlt:" & strCveAlt
            End If

            'INICIO     10
            If decPreTSeg <> decPreT Then              '2018-06-20
                strMsg = strMsg & " PrecioT:" & Format(decPreT, "##0.00").ToString
            End If

            ' Characters 1 to 3 of strVecSku and strVecSeg hold the three flags. Only these three
            ' positions are compared, and each new character is logged.
            If Mid(strVecSku, 1, 1) <> Mid(strVecSeg, 1, 1) Then
                strMsg = strMsg & " SoloPersonalAutorizado:" & Mid(strVecSku, 1, 1)
            End If
            If Mid(strVecSku, 2, 1) <> Mid(strVecSeg, 2, 1) Then
                strMsg = strMsg & " SolicitaPesoBascula:" & Mid(strVecSku, 2, 1)
            End If
            If Mid(strVecSku, 3, 1) <> Mid(strVecSeg, 3, 1) Then
                strMsg = strMsg & " SolicitarIdentificacionCliente:" & Mid(strVecSku, 3, 1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs the same comparisons as Asignar_VecSeg but only sets bolCamSeg. The two lists must stay
    ''' in step, or a change could be detected without being described, or described without being
    ''' detected.
    ''' </summary>
    Private Sub Verificar_CambiosSeg()
        bolCamSeg = False
        'INICIO      2
        If strNomLSeg <> strNomLx Then
            bolCamSeg = True
        End If
        'FIN         2
        'INICIO      3
        If strNomCSeg <> strNomCx Then
            bolCamSeg = True
        End If
        'FIN         3
        'INICIO      4
        If decpreSeg <> decPre Then
            bolCamSeg = True
        End If
        'FIN         4
        'INICIO      5
        If strTabIvaSeg <> strTabIva Then
            bolCamSeg = True
        End If
        'FIN         5
        'INICIO      6
        If strIepsSeg <> strIeps Then
            bolCamSeg = True
        End If
        'FIN         6
        'INICIO      7
        If intInvSeg <> intInv Then
            bolCamSeg = True
        End If
        'FIN         7
        'INICIO      8
        If strPluSeg <> strCvePlu Then
            bolCamSeg = True
        End If
        'FIN         8

        'INICIO      9
        If strCveAltSeg <> strCveAlt Then
            bolCamSeg = True
        End If

        'INICIO     10
        If decPreTSeg <> decPreT Then              '2018-06-20
            bolCamSeg = True
        End If
        If Mid(strVecSku, 1, 1) <> Mid(strVecSeg, 1, 1) Then
            bolCamSeg = True
        End If
        If Mid(strVecSku, 2, 1) <> Mid(strVecSeg, 2, 1) Then
            bolCamSeg = True
        End If
        If Mid(strVecSku, 3, 1) <> Mid(strVecSeg, 3, 1) Then
            bolCamSeg = True
        End If
    End Sub
#End Region
#Region "Tabla de Iva..."

    ''' <summary>
    ''' Copies the logged-in user and the caller's strTipo and strActividad into claRegSeg, then
    ''' asks it to record the entry. strActividad is trimmed first.
    ''' </summary>
    Public Sub Registra_seguridad()            '2018-09-20
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub
    'INICIO     8 -------> PARA CONSULTAR TABLAS DE IVA -------
    Private Sub ConsultarTablsDeIvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTablsDeIvaToolStripMenuItem.Click
        Dim frmPdv_ConsultarIvas As frmPdv_ConsultarIvas

        frmPdv_ConsultarIvas = New frmPdv_ConsultarIvas()
        frmPdv_ConsultarIvas.ShowDialog()
        frmPdv_ConsultarIvas.Dispose()
        ' An empty mTabIva means no table was picked. Otherwise the choice is validated at once by
        ' Leer_Iva.
        If mTabIva = "" Then
            txtTabIva.Focus()
        Else
            txtTabIva.Text = mTabIva
            Leer_Iva()
            txtTabIva.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Looks up txtTabIva in PdvIva and shows column 1 of the first row as a rate. If no row is
    ''' found, the label keeps "0.00". If the value can't be read as a decimal, the label is
    ''' blanked. Either way bolExisteIva stays False and the field is marked.
    ''' </summary>
    Private Sub Leer_Iva()
        lblIva.Text = "0.00"
        bolExisteIva = False
        Try
            cnnBDPdvIva.ConnectionString = modstrcnnBDPdv       '2018-06-06 strconCorp
            cnnBDPdvIva.Open()
            strIva = "SELECT * FROM PdvIva WHERE PdvIva_Cve = " & PreparaStr(txtTabIva.Text)
            cmdIva = New SqlCommand(strIva, cnnBDPdvIva)
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDPdvIva)
            darIva = cmdIva.ExecuteReader()
            If darIva.HasRows Then
                Do While darIva.Read
                    Try
                        lblIva.Text = Format(darIva.GetDecimal(1), "##0.00").ToString
                        bolExisteIva = True
                    Catch exc As Exception
                        lblIva.Text = ""
                    End Try
                    ' Only the first matching row is used.
                    Exit Do
                Loop
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            ' The reader is closed before the connection. The Nothing check covers an Open or
            ' ExecuteReader that threw before the reader was assigned.
            If Not darIva Is Nothing Then darIva.Close()
            cnnBDPdvIva.Close()                                 '2018-06-06 strconCorp
            cnnBDPdvIva.Dispose()                               '2018-06-06 strconCorp
        End Try
        If Not bolExisteIva Then
            Beep()
            ErrorProv.SetError(txtTabIva, "No existe tabla de iva")
        Else
            ErrorProv.SetError(txtTabIva, "")
        End If
    End Sub

    Private Sub AltaTablasDeIvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaTablasDeIvaToolStripMenuItem.Click
        'INICIO        1
        Cursor.Current = Cursors.WaitCursor
        Dim frmPdv_AltaTablaIva As frmPdv_AltaTablaIva
        frmPdv_AltaTablaIva = New frmPdv_AltaTablaIva()
        frmPdv_AltaTablaIva.ShowDialog()
        frmPdv_AltaTablaIva.Dispose()
        Cursor.Current = Cursors.Default
        'FIN           1
    End Sub
#End Region
#Region "Controles y Seguridad"
    ''' <summary>
    ''' Slots 1 to 5 must match the Case numbers in Autoriza_Opciones, since both refer to the same
    ''' menu item by index.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = ConsultarPlusToolStripMenuItem
        ctrlMenu(2) = mnuConSku
        ctrlMenu(3) = ToolStripMenuItem1
        ctrlMenu(4) = ConsultarTablsDeIvaToolStripMenuItem
        ctrlMenu(5) = AltaTablasDeIvaToolStripMenuItem
    End Sub

    Private Sub Autoriza_Opciones()
        ' Each index is tied to a position in modOpciones through intAut. Indexes outside 1 to 5
        ' fall through the Select and are left unchanged.
        For intJ = 1 To intMaxOpc
            Select Case intJ
                'INICIO     1
                Case 1       'ConsultarPlusToolStripMenuItem 
                    ' intAut is a 1-based character position in modOpciones. For example, a "1" at
                    ' position 20 enables the Plu lookup.
                    intAut = 20
                    Autoriza_opcion()
                'FIN        1
                Case 2, 3     'mnuConSku,ToolStripMenuItem1
                    intAut = 21
                    Autoriza_opcion()
                Case 4       'ConsultarTablsDeIvaToolStripMenuItem
                    Autoriza_opcion()
                Case 5       'AltaTablasDeIvaToolStripMenuItem
                    intAut = 15
                    Autoriza_opcion()
            End Select
        Next
    End Sub

    Private Sub Autoriza_opcion()
        ' Any character other than "1" disables the item. So does a string shorter than intAut,
        ' because Mid then returns an empty string.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Autoriza_botones()

    End Sub

#End Region
End Class
