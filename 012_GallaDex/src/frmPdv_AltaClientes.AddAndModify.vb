' Manages client records for the point-of-sale form. It copies a client found in the operating
' database into the form's controls, reads the edited controls back into shared fields, and writes
' them to PdvCli with an INSERT or an UPDATE. Most loaded values are also kept in a matching field
' ending in Seg, and the security-log routines use these after a successful write. Asignar_Valores
' must run before Alta_Cliente or Modificar_Cliente, because the statements read mVecCli, the
' credit fields and the date it sets. Busca_Disponible and Verificar_Disp pick the lowest unused
' five-digit key from the operating database's client table.
Partial Public Class frmPdv_AltaClientes
    Inherits System.Windows.Forms.Form

    'Conexiones
    'Adaptadores
    'Adaptadores
    'Dasets
    'Vistas
    'Tablas

    Private Sub Leer_Cli_EnOpe()
        'Nos traemos los datos básicos de la operadora en caso de que exista
        Leer_CliOpe()
        ' Fields are copied only when Leer_CliOpe found the client; otherwise the controls keep
        ' what they hold. Each Seg twin is read back from the control, so it matches what is
        ' shown.
        If bolExiCliOpe Then 'Ya existe en la operadora. Mostrar datos y omitir captura
            Try 'Nombre
                txtNom.Text = strNom
            Catch ex As Exception
                txtNom.Text = ""
            End Try
            strNomSeg = txtNom.Text
            Try 'Domicilio
                txtDom.Text = strDom
            Catch ex As Exception
                txtDom.Text = ""
            End Try
            strDomSeg = txtDom.Text
            Try 'Colonia
                txtCol.Text = strCol
            Catch ex As Exception
                txtCol.Text = ""
            End Try
            strColSeg = txtCol.Text
            Try 'Ciudad
                txtCiu.Text = strCiu
            Catch ex As Exception
                txtCiu.Text = ""
            End Try
            strCiuSeg = txtCiu.Text
            Try 'Clave Ciudad
                txtCveCiu.Text = strCveCiu
            Catch ex As Exception
                txtCveCiu.Text = ""
            End Try
            strCveCiuSeg = txtCveCiu.Text
            Try 'Numero 
                txtNum.Text = strNum
            Catch ex As Exception
                txtNum.Text = ""
            End Try
            strCveCiuSeg = txtCveCiu.Text
            Try 'CP
                txtCP.Text = strCp
            Catch ex As Exception
                txtCP.Text = ""
            End Try
            strCpSeg = txtCP.Text
            Try 'Email
                txtEma.Text = strEma
            Catch ex As Exception
                txtEma.Text = ""
            End Try
            strEmaSeg = txtEma.Text
            Try 'Telefono
                txtTel.Text = strTel
            Catch ex As Exception
                txtTel.Text = ""
            End Try
            strTelSeg = txtTel.Text
            Try 'Celular
                txtCel.Text = strCel
            Catch ex As Exception
                txtCel.Text = ""
            End Try
            strCelSeg = txtCel.Text
            Try ' Campo mVec
                ' The packed vector is reset to 100 zeros rather than loaded, so the days and NIP
                ' slots hold zeros until Asignar_Valores writes them.
                mVecCli = StrDup(100, "0")
            Catch ex As Exception
                mVecCli = StrDup(100, "0")
            End Try
            strVecSeg = mVecCli
            Try 'Nip
                txtNip.Text = strNip
            Catch ex As Exception
                txtNip.Text = ""
            End Try
            strNipSeg = strNip
            ' "0000" is what Asignar_Valores stores for an empty NIP, so it is shown as a blank
            ' box. The Seg copy still keeps the raw "0000".
            If strNip = "0000" Then
                txtNip.Text = ""
            End If
            strNipSeg = strNip
            Try
                txtDias.Text = intDias.ToString
            Catch ex As Exception
                ' If the conversion fails, both the field and the box fall back to zero, so the
                ' Seg copy below agrees with them.
                intDias = 0
                txtDias.Text = "0"
            End Try
            intDiasSeg = intDias
            Try 'Linea1 Descuento1
                txtLin1.Text = strLin1
            Catch ex As Exception
                txtLin1.Text = ""
            End Try
            strLin1Seg = txtLin1.Text
            Try 'Linea 2 Descuento 2
                txtLin2.Text = strLin2
            Catch ex As Exception
                txtLin2.Text = ""
            End Try
            strLin2Seg = txtLin2.Text
            Try 'Linea 3 Descuento 3
                txtLin3.Text = strLin3
            Catch ex As Exception
                txtLin3.Text = ""
            End Try
            strLin3Seg = txtLin3.Text
            Try
                txtLin4.Text = strLin4 'Linea 4 Descuento 4
            Catch ex As Exception
                txtLin4.Text = ""
            End Try
            strLin4Seg = txtLin4.Text
            Try
                txtRfc.Text = strRfc
            Catch ex As Exception
                txtRfc.Text = ""
            End Try
            strRfcSeg = txtRfc.Text
            Try
                ' Setting SelectedIndex outside the list's range throws, so a stored index the
                ' combo does not have selects the first entry instead.
                cmbRegFis.SelectedIndex = intRegFis
            Catch ex As Exception
                cmbRegFis.SelectedIndex = 0
            End Try
            intRegFisSeg = cmbRegFis.SelectedIndex
            Try
                cmbUsoCfdi.SelectedIndex = intUsoCfdi
            Catch ex As Exception
                cmbUsoCfdi.SelectedIndex = 0
            End Try
            intUsoCfdiSeg = cmbUsoCfdi.SelectedIndex
            Try 'Status de Credito
                ' Credit status is set to "1" here, so the enabled branch of the Select Case below
                ' is taken and both limit boxes become editable.
                strStaCre = "1"
            Catch ex As Exception
                strStaCre = "0"
            End Try
            Select Case strStaCre
                Case "0" 'Credito deshabilitado
                    chkHabCre.Checked = False
                    txtLimCreDia.Enabled = False
                    txtLimCreMes.Enabled = False
                Case "1" 'Credito Habilitado
                    chkHabCre.Checked = True
                    txtLimCreDia.Enabled = True
                    txtLimCreMes.Enabled = True
            End Select
            bolStaCreSeg = chkHabCre.Checked
            Try 'Limite de credito del dia
                ' The daily limit starts at 0, while the monthly limit keeps whatever value the
                ' field already held.
                decLimCreDia = 0
            Catch ex As Exception
                decLimCreDia = 0
            End Try
            ' The format always shows two decimals, e.g. 1500 becomes "1500.00" and 0 becomes
            ' "0.00".
            txtLimCreDia.Text = Format(decLimCreDia, "##0.00").ToString
            decLimCreDiaSeg = decLimCreDia
            Try 'Limite de credito del mes
                decLimCreMes = decLimCreMes
            Catch ex As Exception
                decLimCreMes = 0
            End Try
            txtLimCreMes.Text = Format(decLimCreMes, "##0.00").ToString
            decLimCreMesSeg = decLimCreMes
        End If
    End Sub
    ''' <summary>
    ''' Reads the edited controls back into the shared fields used by the INSERT and UPDATE
    ''' statements, and packs days and NIP into mVecCli.
    ''' </summary>
    Private Sub Asignar_Valores()
        Dim bolVal As Boolean
        'Aasignación de literales al campo VEC status de credito
        bolVal = True
        ' Case bolVal matches True, so a checked box gives "1" and an unchecked one "0".
        Select Case chkHabCre.Checked
            Case False
                strStaCre = "0"
            Case bolVal
                strStaCre = "1"
        End Select
        Try 'Limite de credito del día
            ' The text is converted implicitly to Decimal; a blank or non-numeric box throws and
            ' the limit becomes 0.
            decLimCreDia = txtLimCreDia.Text
        Catch ex As Exception
            decLimCreDia = 0
        End Try
        Try 'Limite de credito del mes
            decLimCreMes = txtLimCreMes.Text
        Catch ex As Exception
            decLimCreMes = 0
        End Try
        ' Timestamp written with a new row: an eight-digit date, a space, then the 24-hour time.
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        Try 'NIP
            strNip = txtNip.Text.Trim 'Eliminamos espacios
            ' Pads the NIP to four characters, e.g. "7" becomes "0007" and an empty box "0000".
            ' Input longer than four makes StrDup's count negative, so it throws; the catch then
            ' sets strNip to "0000" and leaves mVecCli untouched.
            strNip = StrDup(4 - Len(strNip), "0") & strNip 'Rellenamos con ceros a la izquierda hasta cuatro caracteres
            ' The Mid statement overwrites characters 97 to 100, the last four of the
            ' 100-character vector, in place.
            Mid(mVecCli, 97, 4) = strNip
        Catch ex As Exception
            strNip = "0000"
        End Try
        Try 'Dias
            ' Non-numeric text throws on conversion and leaves intDias at 0.
            intDias = txtDias.Text
        Catch ex As Exception
            intDias = 0
        End Try
        Try 'Dias
            strDia = txtDias.Text.Trim 'Eliminamos espacios
            ' Pads the days to three characters, e.g. "15" becomes "015", and writes them to
            ' positions 94 to 96, just before the NIP.
            strDia = StrDup(3 - Len(strDia), "0") & strDia 'Rellenamos con ceros a la izquierda hasta tres caracteres
            Mid(mVecCli, 94, 3) = strDia
        Catch ex As Exception
            strDia = "000"
        End Try
        Try 'Ciudad
            strCveCiu = txtCveCiu.Text
        Catch ex As Exception
            strCveCiu = ""
        End Try
        Try 'Numero
            strNum = txtNum.Text
        Catch ex As Exception
            strNum = ""
        End Try
    End Sub
    ''' <summary>
    ''' Inserts the client by position, so the value order must match PdvCli's column order. After
    ''' Actualiza_datos reports success, the Seg copies are refreshed and an "A" entry is logged. On
    ''' failure it returns before logging.
    ''' </summary>
    Private Sub Alta_Cliente()
        ' The client is marked as present in PdvCli before the insert runs.
        bolExiCliPdv = True
        'Damos de alta en la base de datos
        strCli = "INSERT INTO PdvCli VALUES (" &
        PreparaStr(strCve) & "," &
        PreparaStr(txtNom.Text) & "," &
        PreparaStr(txtDom.Text) & "," &
        PreparaStr(txtCol.Text) & "," &
        PreparaStr(txtCiu.Text) & "," &
        PreparaStr(txtCP.Text) & "," &
        PreparaStr(txtEma.Text) & "," &
        PreparaStr(txtTel.Text) & "," &
        PreparaStr(txtCel.Text) & "," &
        PreparaStr(mVecCli) & "," &
        PreparaStr(strFechaG) & "," &
        PreparaStr(txtLin1.Text) & "," &
        PreparaStr(txtLin2.Text) & "," &
        PreparaStr(txtLin3.Text) & "," &
        PreparaStr(txtLin4.Text) & "," &
        PreparaStr(strStaCre) & "," &
        PreparaStr(decLimCreDia) & "," &
        PreparaStr(decLimCreMes) & "," &
        PreparaStr(0) & "," &
        PreparaStr(txtRfc.Text) & "," &
        PreparaStr(cmbRegFis.SelectedIndex) & "," &
        PreparaStr(Mid(cmbRegFis.SelectedItem, 1, 4)) & "," &
        PreparaStr(cmbUsoCfdi.SelectedIndex) & "," &
        PreparaStr(Mid(cmbUsoCfdi.SelectedItem, 1, 4)) & "," &
        PreparaStr(0) & "," &
        PreparaStr(txtNum.Text) & "," &
        PreparaStr(txtCveCiu.Text) & ")"
        ' The statement text also reaches Actualiza_datos through strDatos, and bolActualizaOk
        ' reports whether the write worked.
        dapCli.InsertCommand = New SqlClient.SqlCommand(strCli, cnnBDCli)
        strDatos = strCli
        Actualiza_datos()
        If Not bolActualizaOk Then Exit Sub
        Asignar_VecSeg()
        ' A message already set is kept; otherwise the key and name describe the log entry.
        If strMsg = "" Then
            strMsg = txtCve.Text & " " & txtNom.Text
        End If
        strTipo = "A"
        strActividad = "Alta cliente: " & strMsg
        Registra_seguridad()
        Beep()
    End Sub
    ''' <summary>
    ''' Rewrites the editable columns of the row whose PdvCli_Cve equals strCve; the key and the
    ''' stored date are left as they are. The city key and number come from the fields set by
    ''' Asignar_Valores.
    ''' </summary>
    Private Sub Modificar_Cliente()
        strCli = "UPDATE PdvCli SET" & _
        " PdvCli_Nom = " & PreparaStr(txtNom.Text) & _
        " ,PdvCli_Dom = " & PreparaStr(txtDom.Text) & _
        " ,PdvCli_Col = " & PreparaStr(txtCol.Text) & _
        " ,PdvCli_Ciu = " & PreparaStr(txtCiu.Text) & _
        " ,PdvCli_Cp = " & PreparaStr(txtCP.Text) & _
        " ,PdvCli_Email = " & PreparaStr(txtEma.Text) & _
        " ,PdvCli_Tel = " & PreparaStr(txtTel.Text) & _
        " ,PdvCli_Cel = " & PreparaStr(txtCel.Text) & _
        " ,PdvCli_Vec = " & PreparaStr(mVecCli) & _
        " ,PdvCli_Lin1 = " & PreparaStr(txtLin1.Text) & _
        " ,PdvCli_Lin2 = " & PreparaStr(txtLin2.Text) & _
        " ,PdvCli_Lin3 = " & PreparaStr(txtLin3.Text) & _
        " ,PdvCli_Lin4 = " & PreparaStr(txtLin4.Text) & _
        " ,PdvCli_StaCre = " & PreparaStr(strStaCre) & _
        " ,PdvCli_MaxCreDia = " & PreparaStr(decLimCreDia) & _
        " ,PdvCli_MaxCreMes = " & PreparaStr(decLimCreMes) & _
        " ,PdvCli_Rfc = " & PreparaStr(txtRfc.Text) & _
        " ,PdvCli_Rf = " & PreparaStr(cmbRegFis.SelectedIndex) & _
        " ,PdvCli_RegFis = " & PreparaStr(Mid(cmbRegFis.SelectedItem, 1, 4).Trim) & _
        " ,PdvCli_Uc = " & PreparaStr(cmbUsoCfdi.SelectedIndex) & _
        " ,PdvCli_UsoCfdi = " & PreparaStr(Mid(cmbUsoCfdi.SelectedItem, 1, 4).Trim) & _
        " ,PdvCli_TabIva = " & PreparaStr(0) & _
        " ,PdvCli_CveCiu = " & PreparaStr(strCveCiu) & _
        " ,PdvCli_Num = " & PreparaStr(strNum) & _
        " WHERE PdvCli_Cve = " & PreparaStr(strCve)

        dapCli.UpdateCommand = New SqlClient.SqlCommand(strCli, cnnBDCli)
        strDatos = strCli
        Actualiza_datos()
        If Not bolActualizaOk Then Exit Sub
        'Buscamos cambios para actualizar en seguridad
        Verificar_CambiosSeg()
        If bolCamSeg Then
            Asignar_VecSeg()
            If strMsg = "" Then
                strMsg = txtCve.Text & " " & txtNom.Text
            End If
            strTipo = "M"
            strActividad = "Modificación Cliente: " & strMsg
            Registra_seguridad()
        End If
        Beep()
    End Sub
    Private Sub Revisar_BtnCedis()
        ' The consult button is usable only when the mCnxBdOpe flag is "1".
        If mCnxBdOpe = "1" Then
            ConsultarToolStripButton.Enabled = True
        Else
            ConsultarToolStripButton.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Loads every client key of the operating database into davCli2, sorted. It then tries 00001,
    ''' 00002 and so on until Verificar_Disp reports a free key. strCve ends as "FFFFF" when loading
    ''' fails or all 99999 keys are used, so callers must check for it.
    ''' </summary>
    Private Sub Busca_Disponible()
        'Toda la operadora. Buscamos la primera clave disponible.
        Try
            With cnnBDCli2
                .ConnectionString = modstrcnnBDOpe
                .Open()
            End With
            ' Only the key column is read, aliased aCve so the view can sort on it.
            strCli2 = "SELECT OpeCli_Cve AS aCve FROM OpeCli aCve"
            dapCli2.SelectCommand = New SqlClient.SqlCommand(strCli2, cnnBDCli2)
            dasCli2 = New DataSet
            dapCli2.Fill(dasCli2, "tabCli2")
            datCli2 = dasCli2.Tables("tabCli2")
            If Not dasCli2 Is Nothing Then
                davCli2 = New DataView
                davCli2 = (dasCli2.Tables("tabCli2").DefaultView)
                davCli2.Sort = "aCve"
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On a load error the sentinel is set and the key search is skipped entirely.
            strCve = "FFFFF"
            Exit Sub
        Finally
            dapCli2.Dispose()
            dasCli2.Dispose()
            cnnBDCli2.Close()
            cnnBDCli2.Dispose()
        End Try
        For intI = 1 To 99999
            'Componemos la cve con ceros a la izquierda a 5 digitos
            strCve = StrDup(5 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim()
            Verificar_Disp()
            If bolNvaCve Then
                Exit Sub
            End If
        Next
        strCve = "FFFFF"
    End Sub
    ''' <summary>
    ''' Relies on davCli2 being sorted ascending. A match means strCve is taken, and the first
    ''' greater key proves it absent, so the scan stops early. With keys 00001, 00002 and 00004,
    ''' candidate 00001 is taken at the first row, and 00003 is free on reaching 00004. Reaching the
    ''' end with only smaller keys also leaves it free.
    ''' </summary>
    Private Sub Verificar_Disp()
        bolNvaCve = True
        For intJ = 0 To davCli2.Count - 1
            Try
                strCveX = davCli2.Item(intJ).Item("aCve")
            Catch ex As Exception
                strCveX = 0
            End Try
            If strCve = strCveX Then
                'Ya existe. No es nva. cve. abortamos
                bolNvaCve = False
                Exit For
            ElseIf strCveX > strCve Then
                'Encontramos un hueco
                bolNvaCve = True
                Exit For
            Else
                bolNvaCve = True
            End If
        Next
    End Sub
End Class
