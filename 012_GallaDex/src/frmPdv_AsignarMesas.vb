' Maintains point-of-sale zones (PdvZon) and the mesas assigned to each zone (PdvZonCdx) from two
' grids and a set of text boxes. Loading fills the zone grid, and the current or clicked zone's
' key, held in strCveZon, drives Exhibe_Mesas. A full-length key typed in txtCve is looked up by
' Leer_Zona, which sets bolExiste so that Proceso_grabar later chooses UPDATE or INSERT. Every
' write puts its SQL text in strDatos and runs it through Actualiza_datos, and a
' Registra_seguridad audit entry follows only when bolErrDatos stayed False. Mesas are added from
' txtMesa or txtMesaA through Grabar_Mesa and removed by double-clicking the mesa grid.
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient

Public Class frmPdv_AsignarMesas

    'Define variables para establecer conexión a la base de datos
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDMot As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim cnnBDMes As New SqlConnection

    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String

    Dim cmdSum As New SqlCommand
    Dim strSum As String

    Dim dapMot As New SqlDataAdapter
    Dim cmdMot As New SqlCommand
    Dim darMot As SqlDataReader
    Dim dasMot As New DataSet
    Dim davMot As New DataView
    Dim datMot As New DataTable
    Dim strMot As String

    Dim dapMes As New SqlDataAdapter
    Dim cmdMes As New SqlCommand
    Dim darMes As SqlDataReader
    Dim dasMes As New DataSet
    Dim davMes As New DataView
    Dim datMes As New DataTable
    Dim strMes As String

    ''' <summary>
    ''' strDatos carries the SQL text from whichever method builds it to Actualiza_datos, and
    ''' bolErrDatos carries back whether it failed.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim bolErrDatos As Boolean

    Dim Respuesta As Object
    ''' <summary>
    ''' This flag is shared. Leer_Zona sets it for the typed zone and Proceso_grabar reads it to
    ''' choose between UPDATE and INSERT. Grabar_Mesa reuses it for its duplicate check and then
    ''' restores the value it had.
    ''' </summary>
    Dim bolExiste As Boolean
    Dim intI As Integer
    Dim intK As Integer
    Dim intSum As Integer

    Dim strCveBtn As String
    Dim strPanX As String
    Dim strMotX As String
    Dim strBtnX As String
    Dim strPluX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim strCveZon As String
    Dim strCveMes As String
    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer
    Dim intCRI As Integer

    ''' <summary>
    ''' bLoad stays True until the first grid load ends, so text changes made during Load do not
    ''' start a zone lookup.
    ''' </summary>
    Dim bLoad As Boolean = True
    '---------------------------------------
    Private Sub frmPdv_AltaMotivosCanc_Load(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles MyBase.Load

        Inicializar_Campos()
        Exhibe_grid()

        ' bLoad is cleared only after Inicializar_Campos and Exhibe_grid, because clearing txtCve
        ' during load would otherwise run txtCve_TextChanged.
        bLoad = False
        Dim claResForm As claseResizeForm
        'ajustar los objetos del form según la resolución
        If mRes = 1 Then
            claResForm = New claseResizeForm
            claResForm.ResizeForm(Me, mWidht, mHeight)
            ' The mesa grid is not passed to ResizeGrid here; only grdMot is handed over through
            ' mGrd.
            mGrd = grdMot
            claResForm.ResizeGrid()
            Me.CenterToScreen()
        End If

        'manda traer el logo
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' A missing logo or icon is ignored so the form still opens.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try
        ' The character at position 59 of mVecPdv selects which mesa box is shown, and Grabar_Mesa
        ' reads the same flag to put its error on the visible box.
        If Mid(mVecPdv, 59, 1) = "1" Then
            txtMesaA.Visible = True
            txtMesa.Visible = False
        Else
            txtMesaA.Visible = False
            txtMesa.Visible = True
        End If
        txtCve.Focus()
    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)

    End Sub
    ''' <summary>
    ''' Only runs the lookup when the key reaches MaxLength, so partial typing does nothing. After
    ''' the lookup the key is locked and the delete button is enabled only for an existing zone, so
    ''' a new key can only be saved, not deleted.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad Then
            Exit Sub
        End If
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Leer_Zona()
            If bolExiste Then
                CortarToolStripButton.Enabled = True
            Else
                CortarToolStripButton.Enabled = False
            End If
            txtCve.Enabled = False
            txtDes.Enabled = True
            txtDes.Focus()
        End If
    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Left-pads the key to two digits, e.g. "5" becomes "05". A two-digit key gets StrDup(0),
        ' so it is unchanged. The new text fires txtCve_TextChanged, which starts the lookup when
        ' that length equals MaxLength.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) Then
                txtCve.Text = StrDup(2 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed so they add no character. Digits and other control
        ' keys such as Backspace pass through, and every other character is rejected.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Setting txtCve.Text goes through txtCve_TextChanged, so a full-length key from the grid also
    ''' runs Leer_Zona and locks the key box. strCveZon is then taken from the same row to refresh
    ''' the mesa grid.
    ''' </summary>
    Private Sub grdMot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMot.Click
        If grdMot.CurrentRowIndex = -1 Then
            Exit Sub
        End If
        grdMot.Select(grdMot.CurrentRowIndex)

        txtCve.Text = davMot.Item(grdMot.CurrentRowIndex)("aCve").ToString.Trim
        Try
            ' An empty key leaves strCveZon as "", and the mesa grid is then left as it was.
            strCveZon = davMot.Item(grdMot.CurrentRowIndex)("aCve")
        Catch ex As Exception
            strCveZon = ""
        End Try
        If strCveZon = "" Then
        Else
            Exhibe_Mesas()
        End If

        txtCve.Focus()
    End Sub
    ''' <summary>
    ''' Rebuilds the zone grid from a fresh DataSet each time, so any earlier selection is lost, and
    ''' the callers that save restore it afterwards. It then loads the mesas of whichever row is
    ''' current.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDMot.ConnectionString = modstrcnnBDPdv
            cnnBDMot.Open()
            strMot = "SELECT PdvZon_Cve AS aCve, " _
                   & "PdvZon_Des AS aDes " _
                   & "FROM   PdvZon " _
                   & "WHERE LEN(PdvZon_Cve) > " & PreparaStr(0) & " " _
                   & "ORDER BY PdvZon_Cve "
            dapMot.SelectCommand = New SqlClient.SqlCommand(strMot, cnnBDMot)
            dasMot = New DataSet
            dapMot.Fill(dasMot, "tabMca")
            datMot = dasMot.Tables("tabMca")
            If Not dasMot Is Nothing Then
                davMot = New DataView
                davMot = dasMot.Tables("tabMca").DefaultView
                grdMot.DataSource = davMot
            End If
        Catch expExc As Exception
            MessageBox.Show(expExc.Message.ToString, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMot.Dispose()
            dasMot.Dispose()
            cnnBDMot.Close()
            cnnBDMot.Dispose()
        End Try
        ' This runs after the Finally block, so after a failed query it still reports the count of
        ' the previous view.
        lblReg.Text = davMot.Count.ToString
        Try
            ' With an empty grid CurrentRowIndex is -1, the lookup throws, and strCveZon becomes
            ' "", so the mesa grid is not reloaded.
            strCveZon = davMot.Item(grdMot.CurrentRowIndex)("aCve")
        Catch ex As Exception
            strCveZon = ""
        End Try
        If strCveZon = "" Then
        Else
            Exhibe_Mesas()
        End If
    End Sub
    ''' <summary>
    ''' Lists only the mesas of strCveZon, so callers must set that key first. Grabar_Mesa checks
    ''' for duplicates against the davMes view built here.
    ''' </summary>
    Private Sub Exhibe_Mesas()
        Try
            cnnBDMes.ConnectionString = modstrcnnBDPdv
            cnnBDMes.Open()
            strMes = "SELECT PdvZonCdx_Zon AS aZon, " _
                   & "PdvZonCdx_Mes AS aMes " _
                   & "FROM   PdvZonCdx " _
                   & "WHERE PdvZonCdx_Zon = " & PreparaStr(strCveZon) _
                   & "ORDER BY PdvZonCdx_Zon, PdvZonCdx_Mes"

            dapMes.SelectCommand = New SqlClient.SqlCommand(strMes, cnnBDMes)
            dasMes = New DataSet
            dapMes.Fill(dasMes, "tabMes")
            datMes = dasMes.Tables("tabMes")
            If Not dasMes Is Nothing Then
                davMes = New DataView
                davMes = dasMes.Tables("tabMes").DefaultView
                grdMes.DataSource = davMes
            End If
        Catch expExc As Exception
            MessageBox.Show(expExc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMes.Dispose()
            dasMes.Dispose()
            cnnBDMes.Close()
            cnnBDMes.Dispose()
        End Try
        lblReg2.Text = davMes.Count.ToString
    End Sub
    ''' <summary>
    ''' Resets bolExiste and the description before querying, so a key that is not found leaves
    ''' bolExiste False and the description empty.
    ''' </summary>
    Private Sub Leer_Zona()
        Try
            bolExiste = False
            txtDes.Text = ""
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * " & _
                     "FROM PdvZon " & _
                     "WHERE PdvZon_Cve = " & PreparaStr(txtCve.Text)
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        ' Column 1 of SELECT * is read as the description; if reading it as a
                        ' string throws, the box is left empty but the zone still counts as
                        ' existing.
                        txtDes.Text = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        txtDes.Text = ""
                    End Try
                    bolExiste = True
                End If
            End If
        Catch expExc As Exception
            MessageBox.Show(expExc.Message.ToString)
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Validation runs first, and on failure focus returns to the description with no write. The
    ''' form is reset at the end whether the write succeeded or not.
    ''' </summary>
    Private Sub Proceso_grabar()
        If ValidaDesc() = False Then
            txtDes.Focus()
            Exit Sub
        End If
        Try
            ' bolExiste comes from the last Leer_Zona or from the lookup menu, and decides between
            ' updating the description and inserting a new key and description pair.
            If bolExiste Then
                strMot = "UPDATE PdvZon SET PdvZon_Des = " & _
                          PreparaStr(txtDes.Text) & " WHERE PdvZon_Cve = " & PreparaStr(txtCve.Text)
                dapMot.UpdateCommand = New SqlClient.SqlCommand(strMot, cnnBDPdv)
                strDatos = strMot
                Actualiza_datos()

                strMsg = txtCve.Text & " " & txtDes.Text
                strTipo = "M"
                strActividad = "Modificación zona:  " & strMsg
                If Not bolErrDatos Then Registra_seguridad()
                Beep()
            Else
                bolExiste = True
                ' The INSERT lists no columns, so it depends on PdvZon having exactly the key and
                ' description columns in that order.
                strMot = "INSERT INTO PdvZon VALUES (" & PreparaStr(txtCve.Text) & "," & PreparaStr(txtDes.Text) & ")"
                dapMot.InsertCommand = New SqlClient.SqlCommand(strMot, cnnBDPdv)
                strDatos = strMot
                Actualiza_datos()

                strMsg = txtCve.Text & " " & txtDes.Text
                strTipo = "A"
                strActividad = "Alta zona:  " & strMsg
                If Not bolErrDatos Then Registra_seguridad()
                Beep()
            End If
        Catch expExc As Exception
            MessageBox.Show(expExc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMot.Dispose()
        End Try
        Inicializar_Campos()
    End Sub
    ''' <summary>
    ''' Deletes the zone first and then its mesas. The second delete runs only if the first
    ''' succeeded, and the audit entry is written only if both succeeded.
    ''' </summary>
    Private Sub Proceso_Borrar()
        Beep()
        Respuesta = MessageBox.Show("¿ Desea borrar la zona " & txtCve.Text & " " & txtDes.Text.Trim & " ?" & Chr(13) & _
                                    "También serán eliminadas las mesas asignadas." & Chr(13) & Chr(13) & _
                                    "Confirmar...", _
                                    "Borrar zona...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                     MessageBoxDefaultButton.Button2)
        ' MessageBox.Show returns a DialogResult, and the comparison with MsgBoxResult.Yes works
        ' because both enumerations use the same number for Yes.
        If Respuesta = MsgBoxResult.Yes Then
            strMot = "DELETE PdvZon WHERE PdvZon_Cve = " & PreparaStr(txtCve.Text)
            dapMot.DeleteCommand = New SqlClient.SqlCommand(strMot, cnnBDMot)
            strDatos = strMot
            Actualiza_datos()

            strMot = "DELETE PdvZonCdx WHERE PdvZonCdx_Zon = " & PreparaStr(txtCve.Text)
            dapMot.DeleteCommand = New SqlClient.SqlCommand(strMot, cnnBDMot)
            strDatos = strMot
            ' If the first delete failed, bolErrDatos is still True here, so this step and the
            ' audit entry are both skipped.
            If Not bolErrDatos Then Actualiza_datos()

            strMsg = txtCve.Text & " " & txtDes.Text
            strTipo = "B"
            strActividad = "Borrar zona:  " & strMsg
            If Not bolErrDatos Then Registra_seguridad()

            Beep()
        End If
        Inicializar_Campos()
        Exhibe_grid()
    End Sub
    ''' <summary>
    ''' Runs whatever strDatos holds, so callers must set it first. Errors are shown in a message
    ''' box and not rethrown; bolErrDatos is set so callers can skip the audit entry.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolErrDatos = False
        Try
            cnnBDMot.ConnectionString = modstrcnnBDPdv
            cnnBDMot.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDMot)
            cmdDatos.ExecuteNonQuery()
        Catch expExc As Exception
            bolErrDatos = True
            MessageBox.Show(expExc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDMot.Close()
            cnnBDMot.Dispose()
        End Try
    End Sub
    Private Function ValidaDesc() As Boolean
        ' Rejects an empty description or one that starts with a space, e.g. " Bar" fails while
        ' "Bar " passes.
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(Me.txtDes, "Debe ingresar una descripción")
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
            Return True
        End If
    End Function
    ''' <summary>
    ''' Puts the form back in key-entry mode: key editable, description locked, errors cleared and
    ''' delete disabled until Leer_Zona finds an existing zone.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtCve.Text = "" : txtDes.Text = ""
        txtCve.Enabled = True : txtDes.Enabled = False
        ErrorProv.SetError(txtCve, "") : ErrorProv.SetError(txtDes, "")

        CortarToolStripButton.Enabled = False
        txtCve.Focus()
    End Sub
    ''' <summary>
    ''' Blank or all-space input becomes the unquoted word NULL. Other input has each single quote
    ''' doubled and is trimmed and quoted, e.g. "O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return ("NULL")
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")
    End Function
    ''' <summary>
    ''' The lookup dialog leaves its choice in mCveMot. A non-empty choice is written to txtCve,
    ''' which fires txtCve_TextChanged, and for a full-length key Leer_Zona recomputes bolExiste.
    ''' </summary>
    Private Sub ConsultarMotivosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarMotivosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPdv_ConsultarMotX As New frmPdv_ConsultarMot
        frmPdv_ConsultarMotX.ShowDialog()
        frmPdv_ConsultarMotX.Dispose()
        If mCveMot = "" Then
            txtCve.Focus()
        Else
            bolExiste = True
            txtCve.Text = mCveMot
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Callers must set strTipo ("A", "M" or "B" in this form) and strActividad first, because both
    ''' are copied unchanged into claRegSeg together with the current user.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub grdMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdMes.Click
        Try
            ' A click on an empty mesa grid has row -1, and the resulting error is ignored.
            grdMes.Select(grdMes.CurrentRowIndex)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes at once, with no confirmation, the pair made of the current zone and the
    ''' double-clicked mesa. The grid is then reloaded so the removed row disappears.
    ''' </summary>
    Private Sub grdMes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMes.DoubleClick
        Try
            ' With no current row the lookup throws and strCveMes becomes "", which PreparaStr
            ' sends as NULL.
            strCveMes = davMes.Item(grdMes.CurrentRowIndex)("aMes")
        Catch ex As Exception
            strCveMes = ""
        End Try

        strMot = "DELETE PdvZonCdx WHERE PdvZonCdx_Zon = " & PreparaStr(strCveZon) & " AND PdvZonCdx_Mes = " & PreparaStr(strCveMes)
        dapMot.DeleteCommand = New SqlClient.SqlCommand(strMot, cnnBDMot)
        strDatos = strMot
        Actualiza_datos()

        strMsg = "Zona " & strCveZon & " " & " Mesa " & strCveMes
        strTipo = "B"
        strActividad = "Borra mesa:  " & strMsg
        If Not bolErrDatos Then Registra_seguridad()
        Beep()
        If strCveZon = "" Then
        Else
            Exhibe_Mesas()
        End If
    End Sub

    Private Sub txtMesa_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMesa.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Left-pads to the six-digit MaxLength, e.g. "12" becomes "000012". An empty box
            ' stays empty, so the empty check in Grabar_Mesa rejects it.
            If Len(txtMesa.Text) > 0 Then txtMesa.Text = StrDup(6 - Len(txtMesa.Text), "0") & txtMesa.Text
            ' The padded text is what Grabar_Mesa both checks for duplicates and inserts.
            strCveMes = txtMesa.Text
            Grabar_Mesa()
        End If
    End Sub
    ''' <summary>
    ''' Takes the mesa from strCveMes and the zone from strCveZon, so callers must set both first.
    ''' It rejects an empty mesa or one already in the displayed grid, and otherwise inserts it,
    ''' audits it, refreshes and clears both input boxes.
    ''' </summary>
    Private Sub Grabar_Mesa()
        If Len(strCveMes) = 0 Then
            Beep()
            If Mid(mVecPdv, 59, 1) = "1" Then
                ErrorProv.SetError(txtMesaA, "Debe asiganr una mesa")
            Else
                ErrorProv.SetError(txtMesa, "Debe asignar una mesa")
            End If
            txtMesa.Focus()
            Exit Sub
        End If

        ' bolExiste is borrowed for the duplicate check, so the zone's value is saved here and put
        ' back at the end. Without this, a later save would pick UPDATE or INSERT from the mesa
        ' result.
        Dim bolZona As Boolean = bolExiste
        bolExiste = False
        For intI = 0 To davMes.Count - 1
            ' The check covers only the rows in davMes, which Exhibe_Mesas loaded for the current
            ' zone. For example, typing "12" in txtMesa is padded to "000012" and matches a stored
            ' "000012", but "12" typed in txtMesaA is not padded and does not.
            If davMes.Item(intI)("aMes") = strCveMes Then
                bolExiste = True
                Exit For
            End If
        Next

        Try
            If bolExiste Then
                If Mid(mVecPdv, 59, 1) = "1" Then
                    ErrorProv.SetError(txtMesaA, "La mesa ya está asignada")
                Else
                    ErrorProv.SetError(txtMesa, "La mesa ya está asignada")
                End If
                txtMesa.Focus()
            Else
                bolExiste = True
                strMot = "INSERT INTO PdvZonCdx VALUES (" & PreparaStr(strCveZon) & "," & PreparaStr(strCveMes) & ")"
                dapMot.InsertCommand = New SqlClient.SqlCommand(strMot, cnnBDPdv)
                strDatos = strMot
                Actualiza_datos()

                strMsg = "Zona " & strCveZon & " " & " Mesa " & strCveMes
                strTipo = "A"
                strActividad = "Asignar mesa:  " & strMsg
                If Not bolErrDatos Then Registra_seguridad()

                ' The grid is reloaded only when a zone key is set, so the new row shows at once
                ' and later duplicate checks see it.
                If strCveZon = "" Then
                Else
                    Exhibe_Mesas()
                End If

                If Mid(mVecPdv, 59, 1) = "1" Then
                    ErrorProv.SetError(txtMesaA, "")
                Else
                    ErrorProv.SetError(txtMesa, "")
                End If
                txtMesa.Text = ""
                txtMesaA.Text = ""
                Beep()
            End If
        Catch expExc As Exception
            MessageBox.Show(expExc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMot.Dispose()
        End Try
        bolExiste = bolZona
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same filter as txtCve_KeyPress: digits and control keys pass, Enter, Tab and Escape are
    ''' swallowed, and everything else is rejected.
    ''' </summary>
    Private Sub txtMesa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMesa.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtMesaA_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMesaA.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Unlike txtMesa, this box's text is passed on as typed, with no padding or character
            ' filter.
            strCveMes = txtMesaA.Text
            Grabar_Mesa()
        End If
    End Sub

    Private Sub txtMesaA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMesaA.KeyPress
    End Sub

    ''' <summary>
    ''' Rejects an empty description before saving, then saves, reloads the zone grid and selects
    ''' the remembered row again.
    ''' </summary>
    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Cursor.Current = Cursors.WaitCursor
            If txtDes.Text = "" Then
                Beep()
                ErrorProv.SetError(txtDes, "Debe indicar una descripción")
                Exit Sub
            End If
            ErrorProv.SetError(txtDes, "")
            Try
                ' The row is remembered before the save, because Exhibe_grid replaces the data
                ' source and resets the grid position.
                intCRI = grdMot.CurrentRowIndex
            Catch ex As Exception
                intCRI = 0
            End Try
            Proceso_grabar()
            Exhibe_grid()
            If grdMot.CurrentRowIndex <> -1 Then
                ' A remembered -1 (no selection) becomes row 0, and any error from an index past
                ' the reloaded rows is ignored.
                If intCRI = -1 Then
                    intCRI = 0
                End If
                Try
                    grdMot.CurrentRowIndex = intCRI
                    grdMot.UnSelect(intCRI)
                    grdMot.Select(intCRI)
                Catch ex As Exception
                End Try
            End If
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Exhibe_grid()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same save and reselect sequence as txtDes_KeyDown, except that the empty check is left to
    ''' ValidaDesc inside Proceso_grabar.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            intCRI = grdMot.CurrentRowIndex
        Catch ex As Exception
            intCRI = 0
        End Try
        Proceso_grabar()
        Exhibe_grid()
        If grdMot.CurrentRowIndex <> -1 Then
            If intCRI = -1 Then
                intCRI = 0
            End If
            Try
                grdMot.CurrentRowIndex = intCRI
                grdMot.UnSelect(intCRI)
                grdMot.Select(intCRI)
            Catch ex As Exception
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Proceso_Borrar asks for confirmation and resets the form itself, and the zone grid is then
    ''' reloaded so deleted rows disappear.
    ''' </summary>
    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        strMotX = txtCve.Text
        Proceso_Borrar()
        Exhibe_grid()
        Cursor.Current = Cursors.Default
    End Sub

End Class
