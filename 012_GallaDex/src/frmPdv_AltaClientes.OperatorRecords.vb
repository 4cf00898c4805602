' Saves and loads the client record the form edits, with form-level fields as the shared state
' between the routines. Leer_CliOpe reads one OpeCli row keyed by txtCve into fields such as
' strNom, strRfc and intDias, and sets bolExiCliOpe when a row is found. The two Grabar_ routines
' then read the text boxes again and choose an UPDATE when that flag is True and an INSERT
' otherwise. Each save builds its SQL as one string with PreparaStr, assigns it to a dapCli
' command and copies it to strDatos before calling Actualiza_datosOpe. The remaining handlers
' filter the grid by key length and keep the NIP box to digits padded to four places.
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Text

Imports System.Data
Imports System.Data.SqlClient

Partial Public Class frmPdv_AltaClientes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes the form's client data to OpeCli. Each field is read in its own Try, so one failing
    ''' read falls back to an empty string or zero without stopping the others. The save then relies
    ''' on bolExiCliOpe, as Leer_CliOpe left it, to choose between updating the row for strCve and
    ''' inserting a new one. strRfc and strCve are not read here, so they must already hold the
    ''' client's values.
    ''' </summary>
    Private Sub Grabar_ClienteCxc()

        Try
            strNom = txtNom.Text.Trim
        Catch ex As Exception
            strNom = ""
        End Try
        Try
            strDom = txtDom.Text.Trim
        Catch ex As Exception
            strDom = ""
        End Try
        Try
            strCol = txtCol.Text.Trim
        Catch ex As Exception
            strCol = ""
        End Try
        Try
            strCp = txtCP.Text.Trim
        Catch ex As Exception
            strCp = ""
        End Try
        Try
            strTel = txtTel.Text.Trim
        Catch ex As Exception
            strTel = ""
        End Try
        Try
            strCel = txtCel.Text.Trim
        Catch ex As Exception
            strCel = ""
        End Try
        Try
            strEma = txtEma.Text.Trim
        Catch ex As Exception
            strEma = ""
        End Try
        ' If the trimmed text cannot be converted to intDias's type, for example "abc" or an empty
        ' box, the exception is caught and 0 days is used; decLimCreMes below falls back to 0.0
        ' the same way.
        Try
            intDias = txtDias.Text.Trim
        Catch ex As Exception
            intDias = 0
        End Try
        Try
            decLimCreMes = txtLimCreMes.Text.Trim
        Catch ex As Exception
            decLimCreMes = 0.0
        End Try
        Try
            strNum = txtNum.Text.Trim
        Catch ex As Exception
            strNum = ""
        End Try
        Try
            strCveCiu = txtCveCiu.Text.Trim
        Catch ex As Exception
            strCveCiu = ""
        End Try

        Try

            ' bolExiCliOpe is True only after Leer_CliOpe has read an OpeCli row for the key, so a
            ' client that was never loaded takes the INSERT branch.
            If bolExiCliOpe = True Then

                ' The cell phone text goes into OpeCli_Fax. OpeCli_RegFis and OpeCli_UsoCfdi store
                ' the combo boxes' SelectedIndex, so the meaning of those columns depends on the
                ' order of the combo items.
                strCli = "UPDATE OpeCli SET OpeCli_Nom = " & PreparaStr(strNom) & " " &
                         ",OpeCli_Dom = " & PreparaStr(strDom) & " " &
                         ",OpeCli_Col = " & PreparaStr(strCol) & " " &
                         ",OpeCli_Cp = " & PreparaStr(strCp) & " " &
                         ",OpeCli_Tel = " & PreparaStr(strTel) & " " &
                         ",OpeCli_Fax = " & PreparaStr(strCel) & " " &
                         ",OpeCli_Ema = " & PreparaStr(strEma) & " " &
                         ",OpeCli_Dia = " & PreparaStr(intDias) & " " &
                         ",OpeCli_Cre = " & PreparaStr(decLimCreMes) & " " &
                         ",OpeCli_Rfc = " & PreparaStr(strRfc) & " " &
                         ",OpeCli_RegFis = " & PreparaStr(cmbRegFis.SelectedIndex) & " " &
                         ",OpeCli_UsoCfdi = " & PreparaStr(cmbUsoCfdi.SelectedIndex) & " " &
                         ",OpeCli_Ciu = " & PreparaStr(strCveCiu) & " " &
                         ",OpeCli_Num = " & PreparaStr(strNum) & " " &
                         "WHERE OpeCli_Cve = " & PreparaStr(strCve) & ""
                dapCli.UpdateCommand = New SqlCommand(strCli, cnnBDCli)
                strDatos = strCli
                Actualiza_datosOpe()
                Beep()
            Else
                ' The INSERT lists no columns, so its 39 values must follow the table's column
                ' order exactly. The positions match the ordinals Leer_CliOpe reads back: value 2
                ' is strRfc (GetString(1)), value 23 the days (GetInt32(22)), value 24 the monthly
                ' limit (GetDecimal(23)), value 27 strNum (GetString(26)), value 31 the regime
                ' index (GetInt32(30)) and value 39 the use index (GetInt32(38)). Value 14 is a
                ' run of 100 zeros, the same shape Leer_CliOpe gives mVecCli.
                strCli = "INSERT INTO OpeCli VALUES (" & PreparaStr(strCve) & "," &
                                              PreparaStr(strRfc) & "," &
                                              PreparaStr(strNom) & "," &
                                              PreparaStr(strDom) & "," &
                                              PreparaStr(strCol) & "," &
                                              PreparaStr(strCveCiu) & "," &
                                              PreparaStr(strCp) & "," &
                                              PreparaStr(strTel) & "," &
                                              PreparaStr(strCel) & "," &
                                              PreparaStr(strEma) & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr(StrDup(100, "0")) & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr(0) & "," &
                                              PreparaStr(0) & "," &
                                              PreparaStr(intDias) & "," &
                                              PreparaStr(decLimCreMes) & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr(strNum) & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr(cmbRegFis.SelectedIndex) & "," &
                                              PreparaStr(0) & "," &
                                              PreparaStr(0) & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr("") & "," &
                                              PreparaStr(cmbUsoCfdi.SelectedIndex) & ")"
                dapCli.InsertCommand = New SqlCommand(strCli, cnnBDOpe)
                strDatos = strCli
                Actualiza_datosOpe()
                Beep()
            End If

        Catch ex As Exception
            ' Err.Number and Err.Description describe the caught exception, so the user sees one
            ' message and the method returns without writing anything further.
            MessageBox.Show("Error al grabar cliente: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCli.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Writes the client to RfcClientes using the same field reads and the same bolExiCliOpe switch
    ''' as Grabar_ClienteCxc, but with a different set of columns. Here the regime is stored as the
    ''' text strRegFis rather than an index, and no credit limit is written. The method also derives
    ''' intDias and strTip for the row and copies intDias to mintDiasCred.
    ''' </summary>
    Private Sub Grabar_ClienteRfc()
        Dim bolEsCedis As Boolean = True
        Try
            strNom = txtNom.Text.Trim
        Catch ex As Exception
            strNom = ""
        End Try
        Try
            strDom = txtDom.Text.Trim
        Catch ex As Exception
            strDom = ""
        End Try
        Try
            strCol = txtCol.Text.Trim
        Catch ex As Exception
            strCol = ""
        End Try
        Try
            strCp = txtCP.Text.Trim
        Catch ex As Exception
            strCp = ""
        End Try
        Try
            strTel = txtTel.Text.Trim
        Catch ex As Exception
            strTel = ""
        End Try
        Try
            strCel = txtCel.Text.Trim
        Catch ex As Exception
            strCel = ""
        End Try
        Try
            strEma = txtEma.Text.Trim
        Catch ex As Exception
            strEma = ""
        End Try
        ' When mBolCedis is False, the days come from the three characters at positions 94–96 of
        ' mVecCli; after Leer_CliOpe that string is 100 zeros, so "000" gives 0. The second case
        ' compares against bolEsCedis, which is always True, so a True mBolCedis leaves intDias
        ' with whatever value was last stored in it.
        Select Case mBolCedis
            Case False
                Try
                    intDias = CInt(Mid(mVecCli, 94, 3))
                Catch ex As Exception
                    intDias = 0
                End Try
            Case bolEsCedis

        End Select
        mintDiasCred = intDias
        ' strTip comes from the length of strRfc: 12 characters gives "0" and 13 gives "1", while
        ' any other length leaves strTip as it was before.
        Select Case Len(strRfc) - 12
            Case 0
                strTip = "0"
            Case 1
                strTip = "1"
        End Select

        Try

            ' The UPDATE matches on RfcClientes_Cli, the client key, so it can also rewrite the
            ' stored strRfc value.
            If bolExiCliOpe = True Then

                strCli = "UPDATE RfcClientes SET RfcClientes_ClaveRfc = " & PreparaStr(strRfc) & " " &
                          ",RfcClientes_Nombre = " & PreparaStr(strNom) & " " &
                          ",RfcClientes_Domicilio = " & PreparaStr(strDom) & " " &
                          ",RfcClientes_Colonia = " & PreparaStr(strCol) & " " &
                          ",RfcClientes_Cp = " & PreparaStr(strCp) & " " &
                          ",RfcClientes_Telefono = " & PreparaStr(strTel) & " " &
                          ",RfcClientes_Fax = " & PreparaStr(strCel) & " " &
                          ",RfcClientes_ClaveCiudad = " & PreparaStr(strCveCiu) & " " &
                          ",RfcClientes_Email = " & PreparaStr(strEma) & " " &
                          ",RfcClientes_RegFis = " & PreparaStr(strRegFis) & " " &
                          ",RfcClientes_Num = " & PreparaStr(strNum) & " " &
                          "WHERE RfcClientes_Cli = " & PreparaStr(strCve) & ""
                dapCli.UpdateCommand = New SqlCommand(strCli, cnnBDCli)
                strDatos = strCli
                Actualiza_datosOpe()
                Beep()

            Else

                ' A positional INSERT of 27 values. Value 12 is strTip, and the fixed "0" and
                ' "000" fill the next two columns, so the list must stay aligned with the table's
                ' column order.
                strCli = "INSERT INTO RfcClientes VALUES (" & PreparaStr(strCve) & "," &
                               PreparaStr(strRfc) & "," &
                               PreparaStr("") & "," &
                               PreparaStr(strNom) & "," &
                               PreparaStr(strDom) & "," &
                               PreparaStr(strCol) & "," &
                               PreparaStr(strCp) & "," &
                               PreparaStr(strTel) & "," &
                               PreparaStr(strCel) & "," &
                               PreparaStr(strCveCiu) & "," &
                               PreparaStr("") & "," &
                               PreparaStr(strTip) & "," &
                               PreparaStr("0") & "," &
                               PreparaStr("000") & "," &
                               PreparaStr(strEma) & "," &
                               PreparaStr(strNum) & "," &
                               PreparaStr("") & "," &
                               PreparaStr("") & "," &
                               PreparaStr("") & "," &
                               PreparaStr("") & "," &
                               PreparaStr("") & "," &
                               PreparaStr("") & "," &
                               PreparaStr("") & "," &
                               PreparaStr("") & "," &
                               PreparaStr("") & "," &
                               PreparaStr("") & "," &
                               PreparaStr(strRegFis) & ")"
                dapCli.InsertCommand = New SqlCommand(strCli, cnnBDCli)
                strDatos = strCli
                Actualiza_datosOpe()
                ' Only the insert path sets bolExiCliOpePri; the update path leaves it as it was.
                bolExiCliOpePri = True
                Beep()

            End If

        Catch ex As Exception
            MessageBox.Show("Error al grabar cliente: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Any exception ends this save with a message; the adapter is disposed either way.
            dapCli.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Index 0 selects every row of vwCli, index 1 only rows whose keys are ten characters long,
    ''' and index 2 only rows whose keys are five characters long. Any other index leaves strCli as
    ''' it was before Exhibe_grid is called.
    ''' </summary>
    Private Sub cmbCli_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbCli.SelectedIndexChanged

        Select Case cmbCli.SelectedIndex
            Case 0
                strCli = "SELECT * FROM vwCli "
            Case 1
                strCli = "SELECT * FROM vwCli WHERE LEN(aCve) = " & PreparaStr(10)
            Case 2
                strCli = "SELECT * FROM vwCli WHERE LEN(aCve) = " & PreparaStr(5)
        End Select
        Exhibe_grid()

    End Sub

    ''' <summary>
    ''' On Enter or Down, a non-empty NIP is left-padded with zeros to four characters, so "7"
    ''' becomes "0007", and a value that pads to "0000" clears the box. The padded value is kept
    ''' only in strNip; the box still shows what was typed. An empty box instead moves focus to
    ''' txtLimCreDia.
    ''' </summary>
    Private Sub txtNip_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNip.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Len returns the character count, and any non-zero count is taken as True.
            If Len(txtNip.Text) Then
                Try
                    strNip = txtNip.Text.Trim
                Catch ex As Exception
                    strNip = "0000"
                End Try
                strNip = StrDup(4 - Len(strNip), "0") & strNip
                If strNip = "0000" Then
                    txtNip.Text = ""
                End If
            Else
                txtLimCreDia.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they add nothing to the text. Of the remaining
    ''' characters, only digits and control characters such as Backspace get through.
    ''' </summary>
    Private Sub txtNip_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNip.KeyPress

        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Or
           e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Or
           e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the OpeCli row whose OpeCli_Cve equals txtCve, on a connection opened here and closed
    ''' and disposed in the Finally. bolExiCliOpe becomes True whenever a row is read, but the
    ''' fields are filled only when bolExiCliPdv is False; otherwise they keep their existing
    ''' values.
    ''' </summary>
    Private Sub Leer_CliOpe()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' The flag is reset before the query so that a key with no row leaves it False, and
            ' the next save then inserts.
            bolExiCliOpe = False

            strCli = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " & PreparaStr(txtCve.Text)
            cmdCli = New SqlCommand(strCli, cnnBDOpe)
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDOpe)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows Then
                If darCli.Read Then

                    If bolExiCliPdv = False Then

                        Try
                            strNom = darCli.GetString(2).Trim
                        Catch Exc As Exception
                            txtNom.Text = ""
                        End Try
                        Try
                            strDom = darCli.GetString(3).Trim
                        Catch Exc As Exception
                            strDom = ""
                        End Try
                        Try
                            strCol = darCli.GetString(4).Trim
                        Catch Exc As Exception
                            strCol = ""
                        End Try
                        Try
                            strCveCiu = darCli.GetString(5).Trim
                        Catch Exc As Exception
                            strCveCiu = ""
                        End Try
                        ' Leer_Ciudad is called once strCveCiu is set. strCiu and strEdo are then
                        ' joined with ", ", so "A" and "B" give "A, B".
                        Leer_Ciudad()
                        strCiu = strCiu & ", " & strEdo
                        Try
                            strNum = darCli.GetString(26).Trim
                        Catch Exc As Exception
                            strNum = ""
                        End Try
                        Try
                            strCp = darCli.GetString(6).Trim
                        Catch Exc As Exception
                            strCp = ""
                        End Try
                        Try
                            strEma = darCli.GetString(9).Trim
                        Catch Exc As Exception
                            strEma = ""
                        End Try
                        Try
                            strTel = darCli.GetString(7).Trim
                        Catch Exc As Exception
                            strTel = ""
                        End Try
                        Try
                            strCel = darCli.GetString(8).Trim
                        Catch Exc As Exception
                            strCel = ""
                        End Try
                        ' mVecCli becomes 100 zeros and the NIP is cleared. Grabar_ClienteRfc
                        ' later reads its days from positions 94–96 of this string, which gives 0.
                        mVecCli = StrDup(100, "0")
                        strNip = ""
                        Try
                            intDias = darCli.GetInt32(22)
                        Catch Exc As Exception
                            intDias = 0
                        End Try

                        txtLin1.Text = ""
                        txtLin2.Text = ""
                        txtLin3.Text = ""
                        txtLin4.Text = ""

                        ' strStaCre is fixed at "1", so only the second case runs: credit shows as
                        ' enabled and both limit boxes are editable. The daily limit is reset to
                        ' 0, and only the monthly limit comes from the row.
                        strStaCre = "1"
                        Select Case strStaCre
                            Case "0"
                                chkHabCre.Checked = False
                                txtLimCreDia.Enabled = False
                                txtLimCreMes.Enabled = False
                            Case "1"
                                chkHabCre.Checked = True
                                txtLimCreDia.Enabled = True
                                txtLimCreMes.Enabled = True
                        End Select
                        decLimCreDia = 0
                        Try
                            decLimCreMes = darCli.GetDecimal(23)
                        Catch Exc As Exception
                            decLimCreMes = 0
                        End Try

                        Try
                            strRfc = darCli.GetString(1).Trim
                        Catch ex As Exception
                            strRfc = ""
                        End Try
                        Try
                            intRegFis = darCli.GetInt32(30)
                        Catch ex As Exception
                            intRegFis = 0
                        End Try
                        ' strRegFis and strUsoCfdi take the first four characters of the combo's
                        ' current item, trimmed, rather than the indexes just read from the row.
                        Try
                            strRegFis = Mid(cmbRegFis.SelectedItem, 1, 4).Trim
                        Catch ex As Exception
                            strRegFis = ""
                        End Try
                        Try
                            intUsoCfdi = darCli.GetInt32(38)
                        Catch ex As Exception
                            intUsoCfdi = 0
                        End Try
                        Try
                            strUsoCfdi = Mid(cmbUsoCfdi.SelectedItem, 1, 4).Trim
                        Catch ex As Exception
                            strUsoCfdi = ""
                        End Try
                        Try
                            intTabIva = 0
                        Catch ex As Exception
                            intTabIva = 0
                        End Try

                    End If

                    bolExiCliOpe = True

                End If
            End If

        Catch ex As Exception
            ' Any failure while opening or reading shows only the exception message, and the
            ' Finally still closes the reader and the connection.
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

End Class
