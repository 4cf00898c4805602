' A Windows form for assigning up to five "reproduce" printer codes to each printer listed in the
' point-of-sale database. Exhibe_Grid loads every printer from vwImp into the grid. A grid click
' splits the stored aVecCmd string into five three-digit text boxes. Each code typed is checked
' against PdvImp through Leer_Impresora. Saving or clearing goes through Proceso_Grabar, which
' updates PdvImp_VecCmd, logs the action with Registra_seguridad and reloads the grid. The
' handlers share state through the form's fields (strImpX, strVecCmd, bolExiste, bolError,
' intCRI), so each caller sets the field it needs before calling the routine that reads it.
Imports System
Imports Microsoft.VisualBasic

Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing 'Libreria para accesar las impresoras

Public Class frmPdv_AltaReprodComandas

    Dim cnnBDPdv As New SqlConnection    'Conexion a BD
    Dim cnnBDImp As New SqlConnection    'Conexion a BD
    Dim dapImp As New SqlDataAdapter     'Dataadapter que se utiliza para consultar
    Dim cmdImp As New SqlCommand         'Command que se utiliza para consultar
    Dim darImp As SqlDataReader          ' Datareader
    Dim dasImp As New DataSet            'Dataset
    Dim davImp As New DataView           'Dataview
    Dim datImp As New DataTable          'Datatable

    Dim strImp As String
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' Command vector of the selected printer: a 50-character space-filled string with codes at
    ''' positions 1, 6, 11, 16 and 21, each 3 characters wide and followed by two spaces.
    ''' </summary>
    Dim strVecCmd As String
    ''' <summary>
    ''' Code currently being checked or split out; Leer_Impresora reads it as the key to look up.
    ''' </summary>
    Dim strImpX As String
    Dim strMsg As String

    Dim intI As Integer
    ''' <summary>
    ''' Grid row that was current when saving or clearing started, so Proceso_Finalizar can select
    ''' it again after the reload.
    ''' </summary>
    Dim intCRI As Integer

    ''' <summary>
    ''' Set by Leer_Impresora: True only when a PdvImp row with key strImpX was read.
    ''' </summary>
    Dim bolExiste As Boolean
    ''' <summary>
    ''' Set by Actualiza_datos when the update throws; Proceso_Grabar then skips the log and the
    ''' form reset.
    ''' </summary>
    Dim bolError As Boolean

    ''' <summary>
    ''' While True the TextChanged handlers return at once, so filling the form during Load does not
    ''' start printer lookups; it is cleared at the end of Load.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmPdv_AltaReprodComandas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Inicializa controles
        Inicializar_Campos()

        'Exhibe Grid
        Exhibe_Grid()

        'Para darle formato a la Forma
        If mRes = 1 Then
            Dim resize As New claseResizeForm
            resize.ResizeForm(Me, mWidht, mHeight)
            ' mGrd must point at this grid before ResizeGrid runs, because ResizeGrid takes no
            ' argument.
            mGrd = grdImp
            resize.ResizeGrid()
            Me.CenterToScreen()
        End If
        'Logo
        Dim clsLogoSierra As New claseLogoSierra
        clsLogoSierra.clase_ExhibeLogo()
        ' Logo and icon failures are ignored so the form still opens without them.
        Try
            PicLogo.Image = clsLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = clsLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        bLoad = False

    End Sub
  
    Private Sub frmPdv_AltaReprodComandas_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Writes strVecCmd to the printer whose key is in lblImp. The caller must first set strVecCmd,
    ''' intCRI and strTipo.
    ''' </summary>
    Private Sub Proceso_Grabar()

        strImp = "UPDATE PdvImp SET " & _
                  "PdvImp_VecCmd = @VecCmd" & _
                  " WHERE " & "PdvImp_Cve = @Cve"

        dapImp.UpdateCommand = New SqlCommand(strImp, cnnBDImp)

        ' Actualiza_datos runs the text in strDatos and binds @VecCmd and @Cve itself.
        strDatos = strImp
        Actualiza_datos()
        If bolError Then Exit Sub
        Try
            ' The first 15 characters cover slots 1 to 3 (positions 1, 6 and 11 up to 13), so the
            ' log shows at most the first three codes.
            strMsg = Mid(strVecCmd, 1, 15)
        Catch ex As Exception
            strMsg = ""
        End Try
        strActividad = "Reproducir comandas:  " & lblImp.Text & " - " & strMsg
        Registra_seguridad()
        Proceso_Finalizar()
    End Sub

    ''' <summary>
    ''' Resets the controls and reloads the grid, then puts the selection back on row intCRI.
    ''' Selection errors, such as an index past the reloaded rows, are ignored.
    ''' </summary>
    Private Sub Proceso_Finalizar()
        Beep()
        'Inicializa controles
        Inicializar_Campos()
        'Exhibe Grid
        Exhibe_Grid()
        If grdImp.CurrentRowIndex <> -1 Then
            If intCRI = -1 Then intCRI = 0
            Try                
                grdImp.CurrentRowIndex = intCRI
                grdImp.UnSelect(intCRI)
                grdImp.Select(intCRI)
            Catch ex As Exception
            End Try
        End If
        lblImp.Focus()
    End Sub

    ''' <summary>
    ''' Fills dataset table tabImp from vwImp and binds its DefaultView to the grid. grdImp_Click
    ''' reads columns aCve, aDes and aVecCmd from that view by row index, so the view and the grid
    ''' must keep the same row order.
    ''' </summary>
    Private Sub Exhibe_Grid()
        Try
            '''''''''''''''''''''''''''''''
            '   Tables 
            '       tabImp
            '''''''''''''''''''''''''''''''
            ' Apre la conexión.
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()
            ' Crea el SELECT.
            strImp = "SELECT * FROM vwImp "

            ' Crea nuevo DataAdapter.
            dapImp.SelectCommand = New SqlCommand(strImp, cnnBDImp)

            ' Crea nuevo DataSet para los resultados.
            dasImp = New DataSet

            ' Llena el DataSet.
            dapImp.Fill(dasImp, "tabImp")
            datImp = dasImp.Tables("tabImp")
            If Not dasImp Is Nothing Then

                ' Crea nuevo DataView.
                davImp = New DataView

                ' Pasa el DataView hacia el DefaultView, 
                ' le pasa la propiedad DataSource al DataGrid
                davImp = dasImp.Tables("tabImp").DefaultView
                grdImp.DataSource = davImp
            End If
        Catch exc As Exception
            ' Errors are only shown. davImp keeps its previous view, so the record count below
            ' reflects that view.
            MessageBox.Show(exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cierra la conexión.
            dapImp.Dispose()
            dasImp.Dispose()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
        ' Shows the number of rows in the bound view.
        lblReg.Text = davImp.Count.ToString
    End Sub

    ''' <summary>
    ''' Clears the selection and the five code boxes, then disables them and the save and clear
    ''' buttons until a grid row is clicked.
    ''' </summary>
    Private Sub Inicializar_Campos()        
        lblImp.Text = ""
        lblDes.Text = ""
        txtImp1.Text = ""
        txtImp2.Text = ""
        txtImp3.Text = ""
        txtImp4.Text = ""
        txtImp5.Text = ""
        ErrorProv.SetError(txtImp1, "")
        ErrorProv.SetError(txtImp2, "")
        ErrorProv.SetError(txtImp3, "")
        ErrorProv.SetError(txtImp4, "")
        ErrorProv.SetError(txtImp5, "")
        txtImp1.Enabled = False
        txtImp2.Enabled = False
        txtImp3.Enabled = False
        txtImp4.Enabled = False
        txtImp5.Enabled = False
        CortarToolStripButton.Enabled = False
        GuardarToolStripButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads the clicked printer. Slot i is read from position 5*(i-1)+1, so slot 3 starts at 5*2+1
    ''' = 11, matching where GuardarToolStripButton_Click writes it. Because the stored value is
    ''' trimmed, a short vector such as "001  002" gives "001", "002" and then empty strings for
    ''' slots 3 to 5.
    ''' </summary>
    Private Sub grdImp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdImp.Click
        If grdImp.CurrentRowIndex <> -1 Then
            grdImp.Select(grdImp.CurrentRowIndex)
            lblImp.Text = davImp(grdImp.CurrentRowIndex)("aCve").ToString.Trim
            lblDes.Text = davImp(grdImp.CurrentRowIndex)("aDes").ToString.Trim
            strVecCmd = davImp(grdImp.CurrentRowIndex)("aVecCmd").ToString.Trim

            txtImp1.Enabled = True
            txtImp2.Enabled = True
            txtImp3.Enabled = True
            txtImp4.Enabled = True
            txtImp5.Enabled = True

            CortarToolStripButton.Enabled = True
            GuardarToolStripButton.Enabled = True

            For intI = 1 To 5
                Try
                    strImpX = Mid(strVecCmd, 5 * (intI - 1) + 1, 3)
                Catch ex As Exception
                    strImpX = "   "
                End Try
                ' Whether the boxes are filled depends on mImp, a value kept outside this form.
                If mImp <> "   " Then
                    Select Case intI
                        Case 1
                            txtImp1.Text = strImpX
                        Case 2
                            txtImp2.Text = strImpX
                        Case 3
                            txtImp3.Text = strImpX
                        Case 4
                            txtImp4.Text = strImpX
                        Case 5
                            txtImp5.Text = strImpX
                    End Select
                End If
            Next
            ' Assigning the boxes fires TextChanged, which may already look up each code once it
            ' reaches MaxLength.
            txtImp1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down left-pads the code with zeros to three digits, e.g. "7" becomes "007", and
    ''' moves to the next box. An empty box keeps the focus.
    ''' </summary>
    Private Sub txtImp1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp1.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtImp1.Text) <> 0 Then
                txtImp1.Text = StrDup(3 - Len(txtImp1.Text), "0") & txtImp1.Text
                txtImp2.Focus()
            Else
                txtImp1.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Swallows the Enter, Tab and Escape characters, which KeyDown handles, and any character that
    ''' is neither a digit nor a control key, so only digits reach the box.
    ''' </summary>
    Private Sub txtImp1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp1.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Once the text is as long as MaxLength, the code is looked up at once. A known printer
    ''' advances the focus; an unknown one beeps, marks the box and keeps the focus there.
    ''' </summary>
    Private Sub txtImp1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImp1.TextChanged

        If bLoad = True Then
            Exit Sub
        End If

        If Len(txtImp1.Text) = txtImp1.MaxLength Then
            strImpX = txtImp1.Text

            Leer_Impresora()
            If bolExiste Then
                ErrorProv.SetError(txtImp1, "")
                txtImp2.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtImp1, "No existe impresora")
                txtImp1.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same padding and focus rule as box 1, moving on to box 3.
    ''' </summary>
    Private Sub txtImp2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp2.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtImp2.Text) <> 0 Then
                txtImp2.Text = StrDup(3 - Len(txtImp2.Text), "0") & txtImp2.Text
                txtImp3.Focus()
            Else
                txtImp2.Focus()
            End If
        End If

    End Sub

    Private Sub txtImp2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp2.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same lookup as box 1, advancing to box 3 when the printer exists.
    ''' </summary>
    Private Sub txtImp2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImp2.TextChanged

        If bLoad = True Then
            Exit Sub
        End If

        If Len(txtImp2.Text) = txtImp2.MaxLength Then
            strImpX = txtImp2.Text

            Leer_Impresora()
            If bolExiste Then
                ErrorProv.SetError(txtImp2, "")
                txtImp3.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtImp2, "No existe impresora")
                txtImp2.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same padding and focus rule as box 1, moving on to box 4.
    ''' </summary>
    Private Sub txtImp3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp3.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtImp3.Text) <> 0 Then
                txtImp3.Text = StrDup(3 - Len(txtImp3.Text), "0") & txtImp3.Text
                txtImp4.Focus()
            Else
                txtImp3.Focus()
            End If
        End If

    End Sub

    Private Sub txtImp3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp3.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same lookup as box 1, advancing to box 4 when the printer exists.
    ''' </summary>
    Private Sub txtImp3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImp3.TextChanged

        If bLoad = True Then
            Exit Sub
        End If

        If Len(txtImp3.Text) = txtImp3.MaxLength Then
            strImpX = txtImp3.Text

            Leer_Impresora()
            If bolExiste Then
                ErrorProv.SetError(txtImp3, "")
                txtImp4.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtImp3, "No existe impresora")
                txtImp3.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same padding and focus rule as box 1, moving on to box 5.
    ''' </summary>
    Private Sub txtImp4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp4.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtImp4.Text) <> 0 Then
                txtImp4.Text = StrDup(3 - Len(txtImp4.Text), "0") & txtImp4.Text
                txtImp5.Focus()
            Else
                txtImp4.Focus()
            End If
        End If

    End Sub

    Private Sub txtImp4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp4.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same lookup as box 1, advancing to box 5 when the printer exists.
    ''' </summary>
    Private Sub txtImp4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImp4.TextChanged


        If bLoad = True Then
            Exit Sub
        End If

        If Len(txtImp4.Text) = txtImp4.MaxLength Then
            strImpX = txtImp4.Text

            Leer_Impresora()
            If bolExiste Then
                ErrorProv.SetError(txtImp4, "")
                txtImp5.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtImp4, "No existe impresora")
                txtImp4.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same padding rule as box 1; from the last box the focus wraps back to box 1.
    ''' </summary>
    Private Sub txtImp5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp5.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtImp5.Text) <> 0 Then
                txtImp5.Text = StrDup(3 - Len(txtImp5.Text), "0") & txtImp5.Text
                txtImp1.Focus()
            Else
                txtImp5.Focus()
            End If
        End If

    End Sub

    Private Sub txtImp5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp5.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same lookup as box 1; a valid last code sends the focus back to box 1.
    ''' </summary>
    Private Sub txtImp5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImp5.TextChanged

        If bLoad = True Then
            Exit Sub
        End If

        If Len(txtImp5.Text) = txtImp5.MaxLength Then
            strImpX = txtImp5.Text

            Leer_Impresora()
            If bolExiste Then
                ErrorProv.SetError(txtImp5, "")
                txtImp1.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtImp5, "No existe impresora")
                txtImp5.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets bolExiste by querying PdvImp for key strImpX. The connection is opened, used once and
    ''' closed here, so each call stands alone.
    ''' </summary>
    Private Sub Leer_Impresora()
        Try
            bolExiste = False

            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()
            strImp = "SELECT * FROM PdvImp" & " WHERE PdvImp_Cve = @Cve"

            cmdImp = New SqlCommand(strImp, cnnBDImp)
            ' The key is trimmed, and an empty key is sent as DBNull through PreparaStr.
            cmdImp.Parameters.AddWithValue("@Cve", PreparaStr(strImpX))
            dapImp.SelectCommand = New SqlCommand(strImp, cnnBDImp)

            darImp = cmdImp.ExecuteReader()
            If darImp.HasRows Then
                If darImp.Read Then
                    bolExiste = True
                End If
            End If

            ' Leaving inside Try still runs Finally, so the reader and connection are closed on
            ' success too.
            Exit Sub

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdImp.Dispose()
            dapImp.Dispose()
            If Not darImp Is Nothing Then darImp.Close()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns a blank or all-space string into DBNull and trims anything else. A vector of 50 spaces
    ''' is therefore stored as NULL, and trailing spaces after the last code are dropped.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    Private Sub Actualiza_datos()
        Try
            bolError = False
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDImp)
            cmdDatos.Parameters.AddWithValue("@VecCmd", PreparaStr(strVecCmd))
            cmdDatos.Parameters.AddWithValue("@Cve", PreparaStr(lblImp.Text))
            cmdDatos.ExecuteNonQuery()

            Exit Sub

        Catch exc As Exception
            bolError = True
            MessageBox.Show(exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Passes the user key and name, strTipo ("M" for save, "B" for clear) and strActividad to
    ''' claRegSeg for recording.
    ''' </summary>
    Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' Clears only the five code boxes and focuses the first. The selected printer and the stored
    ''' vector are left unchanged until saved.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

        txtImp1.Text = ""
        txtImp2.Text = ""
        txtImp3.Text = ""
        txtImp4.Text = ""
        txtImp5.Text = ""
        Me.ActiveControl = txtImp1
        txtImp1.Focus()

    End Sub

    ''' <summary>
    ''' Drops any selection and edits, then reloads the printer list.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        'Exhibe Grid
        Exhibe_Grid()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a fresh 50-space vector and writes boxes 1 to 5 into positions 1, 6, 11, 16 and 21,
    ''' each padded to three digits. The first empty box ends the build and saves what was gathered,
    ''' so codes in later boxes are not saved. An unknown code leaves without saving anything.
    ''' Example: boxes "1", "2" and an empty third give "001  002" plus spaces, which is stored
    ''' trimmed.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            intCRI = grdImp.CurrentRowIndex
        Catch ex As Exception
            intCRI = 0
        End Try
        bolError = False
        strVecCmd = StrDup(50, " ")
        Try
            strImpX = txtImp1.Text
        Catch ex As Exception
            strImpX = ""
        End Try
        If strImpX <> "" Then
            strImpX = StrDup(3 - Len(strImpX), "0") & strImpX
            Leer_Impresora()
            If Not bolExiste Then
                bolError = True
                Exit Sub
            End If
            Mid(strVecCmd, 1, 3) = strImpX
        Else
            strTipo = "M"
            Proceso_Grabar()
            Exit Sub
        End If
        Try
            strImpX = txtImp2.Text
        Catch ex As Exception
            strImpX = ""
        End Try
        If strImpX <> "" Then
            strImpX = StrDup(3 - Len(strImpX), "0") & strImpX
            Leer_Impresora()
            If Not bolExiste Then
                bolError = True
                Exit Sub
            End If
            Mid(strVecCmd, 6, 3) = strImpX
        Else
            strTipo = "M"
            Proceso_Grabar()
            Exit Sub
        End If
        Try
            strImpX = txtImp3.Text
        Catch ex As Exception
            strImpX = ""
        End Try
        If strImpX <> "" Then
            strImpX = StrDup(3 - Len(strImpX), "0") & strImpX
            Leer_Impresora()
            If Not bolExiste Then
                bolError = True
                Exit Sub
            End If
            Mid(strVecCmd, 11, 3) = strImpX
        Else
            strTipo = "M"
            Proceso_Grabar()
            Exit Sub
        End If
        Try
            strImpX = txtImp4.Text
        Catch ex As Exception
            strImpX = ""
        End Try
        If strImpX <> "" Then
            strImpX = StrDup(3 - Len(strImpX), "0") & strImpX
            Leer_Impresora()
            If Not bolExiste Then
                bolError = True
                Exit Sub
            End If
            Mid(strVecCmd, 16, 3) = strImpX
        Else
            strTipo = "M"
            Proceso_Grabar()
            Exit Sub
        End If
        Try
            strImpX = txtImp5.Text
        Catch ex As Exception
            strImpX = ""
        End Try
        If strImpX <> "" Then
            strImpX = StrDup(3 - Len(strImpX), "0") & strImpX
            Leer_Impresora()
            If Not bolExiste Then
                bolError = True
                Exit Sub
            End If
            Mid(strVecCmd, 21, 3) = strImpX
        End If
        strTipo = "M"
        Proceso_Grabar()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets a vector of 50 spaces, which PreparaStr turns into NULL, then saves it under log type
    ''' "B", removing every code from the selected printer.
    ''' </summary>
    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        strVecCmd = StrDup(50, " ")
        Try
            intCRI = grdImp.CurrentRowIndex
        Catch ex As Exception
            intCRI = 0
        End Try
        strTipo = "B"
        Proceso_Grabar()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class
