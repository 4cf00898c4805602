' Handles the employee form's key filters, checkbox links, toolbar buttons and a CSV import of
' employees. Importar_Empleados chooses the file, and Calcular_Registros counts its lines.
' Registrar_Empleados checks each row: rejected rows go to file number 2 through Crear_ArchivoTxt,
' and new employees are inserted through Leer_Emp and Grabar_Empleado over one open connection.
' Registra_seguridad then logs the totals, and Exhibe_Errores opens the results. Once a key of
' MaxLength characters is typed, txtDup checks whether that employee exists and enables saving
' only for a new key.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmPdv_AltaEmpleados
    Inherits System.Windows.Forms.Form

    '----------------
    '-----------------------

    Private Sub txtDup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDup.KeyPress
        'acepta numeros y backspace
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then 'enter / tab / esc
            ' Enter, Tab and Esc are swallowed. Digits and other control keys such as Backspace
            ' pass through, and every other key is blocked.
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                'es un numero o una tecla de control
            Else
                'cualquier otro caracter
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDup_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDup.TextChanged
        ' bLoad is set while the form loads, so filling the box at that time does not trigger a
        ' lookup.
        If bLoad = True Then
            Exit Sub 'acaba de cargar el formulario
        End If
        ' The lookup runs only when the text length equals the box's MaxLength, so a partly typed
        ' key is never checked.
        If Len(txtDup.Text) = txtDup.MaxLength Then
            strCveEmp = txtDup.Text
            Leer_Empleado()
            ' If the key exists, an error is shown, focus stays in the box and Save and Cut keep
            ' their state. For a new key the buttons are enabled and the long name is cleared.
            If bolExisteEmp Then
                Beep()
                ErrorProv.SetError(txtDup, "El empleado " & strCveEmp & " ya existe...")
                txtDup.Focus()
                Exit Sub
            Else
                GuardarToolStripButton.Enabled = True
                CortarToolStripButton.Enabled = True
                ErrorProv.SetError(txtDup, "")
                txtNomL.Text = ""
                txtNomL.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checking the box enters duplicate mode: txtDup appears, and the grid, Save and Cut are
    ''' disabled until txtDup_TextChanged accepts a new key. Unchecking restores them. bolExisteEmp
    ''' is set True when leaving this mode and False when entering it.
    ''' </summary>
    Private Sub chkDup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDup.CheckedChanged
        Select Case chkDup.Checked
            Case False
                txtDup.Text = ""
                PicDup.Visible = False
                txtDup.Visible = False
                grdEmp.Enabled = True
                GuardarToolStripButton.Enabled = True
                CortarToolStripButton.Enabled = True
                bolExisteEmp = True
                txtNomL.Focus()
            Case True
                txtDup.Text = ""
                PicDup.Visible = True
                txtDup.Visible = True
                grdEmp.Enabled = False
                GuardarToolStripButton.Enabled = False
                CortarToolStripButton.Enabled = False
                bolExisteEmp = False
                txtDup.Focus()
        End Select
    End Sub

    Private Sub txtMaxCta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaxCta.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtMaxEfe.Focus()
        End If
    End Sub
    Private Sub txtMaxCta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxCta.KeyPress
        'acepta numeros y backspace
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then 'enter / tab / esc
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                'es un numero o una tecla de control
            Else
                'cualquier otro caracter
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handler and chkCaj2's make the two boxes mutually exclusive. Unchecking one does not
    ''' check the other, so both may be off.
    ''' </summary>
    Private Sub chkCaj1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCaj1.CheckedChanged
        If chkCaj1.Checked Then
            chkCaj2.Checked = False
        End If
    End Sub

    Private Sub chkCaj2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCaj2.CheckedChanged
        If chkCaj2.Checked Then
            chkCaj1.Checked = False
        End If
    End Sub
    Private Sub Importar_Empleados()
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPath
        opfExplorador.Filter = "csv files (CatalogoEmpleados.csv)|*.csv|All files (CatalogoEmpleados.csv)|CatalogoEmpleados.csv"
        ' Index 2 selects the second filter, which lists only files named CatalogoEmpleados.csv.
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                stmRuta = opfExplorador.OpenFile()
            Catch ex As Exception
                Beep()
                MessageBox.Show("El archivo " & opfExplorador.FileName.Trim & " está en uso", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
            If stmRuta IsNot Nothing Then
                strTxt = opfExplorador.FileName.Trim
                stmRuta.Close()
                Calcular_Registros()
                ' A count of 0 is raised to 1, but intMax stays 0.
                If intReg = 0 Then
                    intReg = 1
                End If
                ' intMax leaves out the header line, so a file of 6 lines offers 5 employees.
                Respuesta = MessageBox.Show("Desea importar los " & intMax.ToString & "  Empleados ?" & Chr(13) _
                & "del archivo " & strTxt & Chr(13) _
                & "NOTA: Sólo se registran empleados nuevos de 4 dígitos y con nombre." & Chr(13) & Chr(13) _
                & "La estructura del archivo CSV es: " & Chr(13) _
                & "   0  Número empleado " & Chr(13) _
                & "   1  Nombre largo " & Chr(13) _
                & "   2  Nombre corto " & Chr(13) _
                & "   3  Autorización " _
                & Chr(13) & Chr(13) & "Confirmar...", "Confirmar!",
                                          MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                If Respuesta = vbYes Then
                    Cursor.Current = Cursors.WaitCursor
                    Registrar_Empleados()
                    strTipo = "P"
                    strActividad = "Proceso automático: Se registraron " & intNvo.ToString & " de " & intMax.ToString & " empleados"
                    ' The activity text is cut to 200 characters before it is logged.
                    If Len(strActividad) > 200 Then
                        strActividad = Mid(strActividad, 1, 200)
                    End If
                    Registra_seguridad()
                    If intKont > 0 Then
                        Beep()
                        MessageBox.Show("Se detectaron " & intKont.ToString & " empleados incorrectos. " & Chr(13), "Status...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exhibe_Errores()
                    End If
                    Inicializar_Campos()
                    MessageBox.Show("Fueron registrados " & intNvo.ToString & " nuevos empleados.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Cursor.Current = Cursors.Default
                Else
                End If
            Else
            End If
        End If
    End Sub
    ''' <summary>
    ''' Counts lines with file number 2 and keeps the partial count if reading fails. Finally closes
    ''' the file even if the open failed, and the first line is not counted as a record.
    ''' </summary>
    Private Sub Calcular_Registros()
        'contar los registros que contiene el archivo de excel csv
        intReg = 0
        Try
            FileOpen(2, strTxt, OpenMode.Input)
            Do While Not EOF(2)
                strLinea = LineInput(2)
                intReg = intReg + 1
            Loop
        Catch ex As Exception

        Finally
            FileClose(2)
        End Try
        If intReg > 1 Then
            intMax = intReg - 1
        Else
            intMax = 0
        End If
    End Sub
    ''' <summary>
    ''' Writes one rejected row to file 2. Keys shorter than 4 are right-aligned with spaces, so
    ''' "12" becomes "  12", while longer keys are written unchanged. The long name is padded to 80
    ''' characters and the short name to 40, followed by the authorization.
    ''' </summary>
    Private Sub Crear_ArchivoTxt()
        strLinea2 = ""
        If Len(strCveEmp) = 0 Then
            strCveEmp = StrDup(4, " ")
        ElseIf Len(strCveEmp) < 4 Then
            strCveEmp = StrDup(4 - Len(strCveEmp), " ") & strCveEmp
        End If
        strLinea2 = strLinea2 & strCveEmp
        Try
            ' A name longer than its width makes StrDup raise an error on a negative count. The
            ' empty Catch then leaves that name and its padding out of the record.
            strLinea2 = strLinea2 & strNomL & StrDup(80 - Len(strNomL), " ")
        Catch ex As Exception
        End Try
        Try
            strLinea2 = strLinea2 & strNomC & StrDup(40 - Len(strNomC), " ")
        Catch ex As Exception
        End Try
        Try
            strLinea2 = strLinea2 & strAut
        Catch ex As Exception
        End Try
        Try
            ' Write errors are ignored, and PrintLine still ends the line.
            Print(2, strLinea2)
        Catch ex As Exception
        End Try
        PrintLine(2)
    End Sub
    Private Sub Exhibe_Errores()
        Try
            proLoc = New System.Diagnostics.Process
            proLoc.StartInfo.FileName = strPF & strDirUti & "\Utilerias de Base de Datos SQL\notepad.exe"
            proLoc.StartInfo.Arguments = strArch
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub Registrar_Empleados()
        strArch = "C:\VortexDocs\Pdv\ResultadoPdv.csv"
        Try
            Kill(strArch)
        Catch ex As Exception
        End Try
        ' intKont and intErr count rejects, intLinea counts rows passed to Grabar_Empleado, and
        ' intNvo counts rows actually inserted.
        intLinea = 0 : intKont = 0 : intErr = 0 : intNvo = 0
        strVecEmp = StrDup(100, "0")
        Cursor.Current = Cursors.WaitCursor
        Try
        FileOpen(1, strTxt, OpenMode.Input) 'archivo de entrada
        FileOpen(2, strArch, OpenMode.Output) 'archivo de salida
        cnnBDEmp.ConnectionString = modstrcnnBDPdv
        cnnBDEmp.Open()
        Do Until EOF(1)
            strLinea = LineInput(1)
            Dim strCampo() As String
            ' Column 0 is the employee key, 1 the long name, 2 the short name and 3 the
            ' authorization. Fields are split on every comma.
            strCampo = Split(strLinea, ",")
            Try
                strCveEmp = strCampo(0).Trim
            Catch ex As Exception
                strCveEmp = ""
            End Try
            ' A non-numeric key, including a header row, is rejected with whichever columns are
            ' present.
            If Not IsNumeric(strCveEmp) Then
                strNomL = If(strCampo.Length > 1, strCampo(1).Trim, "") : strNomC = If(strCampo.Length > 2, strCampo(2).Trim, "") : strAut = If(strCampo.Length > 3, strCampo(3).Trim, "")
                Crear_ArchivoTxt() : intKont = intKont + 1 : intErr = intErr + 1
            Else
                Try
                    strNomL = strCampo(1).Trim
                Catch ex As Exception
                    strNomL = ""
                End Try
                If strNomL = "" Then
                    Crear_ArchivoTxt() : intKont = intKont + 1 : intErr = intErr + 1
                Else
                    ' The long name is cut to 80 characters and the short name to 40 before the
                    ' insert.
                    If Len(strNomL) > 80 Then
                        strNomL = Mid(strNomL, 1, 80)
                    End If
                    Try
                        strNomC = strCampo(2).Trim
                    Catch ex As Exception
                        strNomC = ""
                    End Try
                    If Len(strNomC) > 40 Then
                        strNomC = Mid(strNomC, 1, 40)
                    End If
                    Try
                        strAut = strCampo(3).Trim
                    Catch ex As Exception
                        ' When the authorization column is missing, the employee is saved with
                        ' "0".
                        strAut = "0"
                    End Try
                    ' Only keys of exactly 4 characters are saved. "0123" passes, while "123" is
                    ' rejected and written as " 123".
                    If Len(strCveEmp) <> 4 Then
                        Crear_ArchivoTxt() : intKont = intKont + 1 : intErr = intErr + 1
                    Else
                        Grabar_Empleado()
                        intLinea = intLinea + 1
                    End If
                End If
            End If
        Loop
        Finally
        ' Runs even if a row throws, closing the connection and both files.
        cnnBDEmp.Close()
        cnnBDEmp.Dispose()
        FileClose(1) : FileClose(2)
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Grabar_Empleado()
        ' Leer_Emp sets bolExiste. Keys already in PdvEmp are skipped and not counted as rejects.
        Leer_Emp()
        If bolExiste = True Then
            Exit Sub
        End If
        ' Values are given by position, so their order must match the column order of PdvEmp.
        ' mVecEmp and mVecEmpPos are the all-"0" strings Leer_Emp just set, and intMaxCta takes
        ' whatever the form currently holds.
        strEmp = "INSERT INTO PdvEmp VALUES (" & PreparaStr(strCveEmp) & "," & PreparaStr(strNomL) _
        & "," & PreparaStr(strNomC) & "," & PreparaStr("0") & "," & PreparaStr(strAut) _
        & "," & PreparaStr(mVecEmp) & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr("0") _
        & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(mVecEmpPos) _
        & "," & PreparaStr(intMaxCta) _
        & "," & PreparaStr("") & ")"
        dapEmp.InsertCommand = New SqlCommand(strEmp, cnnBDEmp)
        strDatos = strEmp
        Actualiza_datos2()
        intNvo = intNvo + 1
    End Sub
    Private Sub Leer_Emp()
        ' Both vectors are reset before the lookup, even when the employee turns out to exist.
        mVecEmp = StrDup(200, "0") : mVecEmpPos = StrDup(100, "0")
        Try
            bolExiste = False
            strEmp = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = " & PreparaStr(strCveEmp)
            cmdEmp = New SqlCommand(strEmp, cnnBDEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            If Not darEmp Is Nothing Then darEmp.Close()
        End Try
    End Sub
    Private Sub chkNoTur_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNoTur.CheckedChanged
        ' Turning chkNoTur on also checks the two related boxes. Turning it off leaves them as
        ' they are.
        If chkNoTur.Checked Then
            chkNoExhCta.Checked = True
            chkNoExhPluPag.Checked = True
        End If
    End Sub

    Private Sub chkRep27_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkRep27.CheckedChanged
        Verifica_Opc27()
    End Sub
    Private Sub Verifica_Opc27()
        If chkRep27.Checked Then
            chkSolCms.Visible = True
            ' chkSolCms appears whenever chkRep27 is checked; the two sales boxes appear only when
            ' strAut is "9" or "5". strAut is the same field the import writes, so after an import
            ' it holds the last row's value.
            If strAut = "9" Or strAut = "5" Then
                chkVtaTot.Visible = True : chkVtaEmp.Visible = True
            End If
        Else
            chkVtaTot.Checked = False
            chkVtaEmp.Checked = False
            chkSolCms.Checked = False
            chkVtaTot.Visible = False
            chkVtaEmp.Visible = False
            chkSolCms.Visible = False
        End If
    End Sub
    Private Sub chkRep40_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRep40.CheckedChanged
        ' Unchecking hides chkConPun and also clears it, so no hidden checked state remains.
        Select Case chkRep40.Checked
            Case False
                chkConPun.Visible = False : chkConPun.Checked = False
            Case True
                chkConPun.Visible = True
        End Select
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Remembers the selected row before saving. After the save, selection is restored if
            ' the grid still has a current row, with -1 mapped to row 0, and any errors are
            ' ignored.
            intCRI = grdEmp.CurrentRowIndex
        Catch ex As Exception
            intCRI = 0
        End Try
        Proceso_grabar()
        If grdEmp.CurrentRowIndex = -1 Then
        Else
            If intCRI = -1 Then
                intCRI = 0
            End If
            Try
                grdEmp.CurrentRowIndex = intCRI
                grdEmp.UnSelect(intCRI) : grdEmp.Select(intCRI)
            Catch ex As Exception
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CortarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Only the single-employee delete runs, and only when ValidaBaja allows it. With
        ' chkBorTodo checked, no action is taken.
        Select Case chkBorTodo.Checked
            Case False
                strEmpX = strCveEmp
                If ValidaBaja() = False Then
                    Exit Sub
                End If
                Proceso_Borrar()
            Case True
        End Select
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub CalendarioToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CalendarioToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmX As New GallaDex.frmPdv_Horario
        frmX.ShowDialog()
        frmX.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub EstadisticaToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EstadisticaToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            ' mEmpleado is set to the key, two spaces and the trimmed long name before the report
            ' form opens.
            mEmpleado = txtCve.Text & "  " & txtNomL.Text.Trim
        Catch ex As Exception
            mEmpleado = txtCve.Text
        End Try
        Dim frmX As New GallaDex.frmPdv_RepVtaAud
        frmX.ShowDialog()
        frmX.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub HuellaToolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HuellaToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmX As New GallaDex.frmPdv_AltaHuellas
        frmX.ShowDialog()
        frmX.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ImportarToolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportarToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Importar_Empleados()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PicLogo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PicLogo.Click
        strPsw = InputBox("Para uso exclusivo de Vortex...", "Clave de acceso...")
        Select Case strPsw
            Case (Now.Year + Now.Month + Now.Day + 1991).ToString
            Case Else
                Beep() : MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
        End Select
        ' Only a matching entry reaches this line and makes the import button visible. Any other
        ' entry beeps and leaves the button hidden.
        ImportarToolStripButton1.Visible = True
    End Sub
End Class
