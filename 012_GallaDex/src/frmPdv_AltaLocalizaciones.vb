''' <summary>
''' Maintains the PdvLoc table of locations and lists them from the vwLoc view in a grid. Each
''' location has a one-character key, a description and a warehouse code. Completing the key starts
''' a lookup that sets bolExiste, which decides whether Save inserts or updates and whether Delete
''' is offered. Picking a grid row or a result from the query dialog follows the same path by
''' setting the key text. Every write builds a SQL string with PreparaStr and runs it through
''' Actualiza_datos; on success it logs a security entry, resets the fields and reloads the grid,
''' and deletion is refused when vwCdx shows sales for the location.
''' </summary>
Public Class frmPdv_AltaLocalizaciones

    ''' <summary>
    ''' Three connections are kept apart: cnnBDPdv for the single-key lookup, cnnBDLoc for the grid
    ''' load and every executed write, and cnnBDSum for the sales count; each is opened, closed and
    ''' disposed inside the method that uses it.
    ''' </summary>
    Dim cnnBDPdv As New SqlClient.SqlConnection
    Dim cnnBDLoc As New SqlClient.SqlConnection
    Dim cnnBDSum As New SqlClient.SqlConnection

    Dim dapPdv As New SqlClient.SqlDataAdapter
    Dim cmdPdv As New SqlClient.SqlCommand
    Dim darPdv As SqlClient.SqlDataReader
    Dim dasPdv As New DataSet()
    Dim davPdv As New DataView
    Dim datPdv As New DataTable

    Dim strPdv As String

    Dim cmdSum As New SqlClient.SqlCommand
    Dim strSum As String

    Dim dapLoc As New SqlClient.SqlDataAdapter
    Dim cmdLoc As New SqlClient.SqlCommand
    Dim darLoc As SqlClient.SqlDataReader
    Dim dasLoc As New DataSet()
    Dim davLoc As New DataView
    Dim datLoc As New DataTable

    Dim strLoc As String

    ''' <summary>
    ''' SQL text of the pending INSERT, UPDATE or DELETE; callers set it before calling
    ''' Actualiza_datos, which executes it.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' Set by Actualiza_datos only when the statement ran without an exception; callers stop before
    ''' logging when it is False.
    ''' </summary>
    Dim bolActualizado As Boolean

    Dim Respuesta

    ''' <summary>
    ''' True when the current key was found in PdvLoc; it selects UPDATE rather than INSERT in
    ''' Proceso_grabar and enables the delete button.
    ''' </summary>
    Dim bolExiste As Boolean
    Dim intI, intK As Integer
    ''' <summary>
    ''' Number of sales rows Leer_Ventas finds for strLocX; any value above zero blocks deletion.
    ''' </summary>
    Dim intSum As Integer
    Dim strCveBtn As String
    Dim strPanX As String
    ''' <summary>
    ''' Key of the location being deleted, copied from txtCve before ValidaBaja so that Leer_Ventas
    ''' can query it.
    ''' </summary>
    Dim strLocX As String
    Dim strBtnX As String
    Dim strPluX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim strAlm As String
    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer

    Dim intAut As Integer
    Dim intJ As Integer
    ''' <summary>
    ''' Number of permission-controlled menu options; Autoriza_Opciones loops from 1 to this value.
    ''' </summary>
    Dim intMaxOpc As Integer = 1
    ''' <summary>
    ''' Menu items indexed from 1 to match the option numbers in Autoriza_Opciones; element 0 is not
    ''' used.
    ''' </summary>
    Dim ctrlMenu(1) As ToolStripMenuItem

    ''' <summary>
    ''' While True, the TextChanged handlers of txtCve and txtAlm do nothing, so the field clearing
    ''' done during Load does not start a lookup.
    ''' </summary>
    Dim bLoad As Boolean = True

    ''' <summary>
    ''' The fields are reset and the grid filled before bLoad is cleared; Carga_controles must run
    ''' before Autoriza_Opciones, because the latter reads ctrlMenu(1), which is Nothing until it is
    ''' assigned.
    ''' </summary>
    Private Sub frmPdv_AltaLocalizaciones_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Inicializar_Campos()
        Exhibe_Loc()
        bLoad = False

        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()

        ' When mRes is 1, the form and the grid passed through mGrd are scaled to mWidht by
        ' mHeight and then recentred.
        If mRes = 1 Then
            Dim frm_resize As New claseResizeForm
            frm_resize.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdLoc
            frm_resize.ResizeGrid()
            Me.CenterToScreen()
        End If

        Dim LogoSierra As New claseLogoSierra
        LogoSierra.clase_ExhibeLogo()
        ' A failure while loading the logo image or the icon is swallowed, so the form opens
        ' without them.
        Try
            PicLogo.Image = LogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = LogoSierra.clase_icon
        Catch ex As Exception
        End Try

        txtCve.Focus()

    End Sub

    ''' <summary>
    ''' When the key reaches MaxLength, the record is read first and the character is checked
    ''' against the pattern after that; an invalid key leaves the field editable and shows an error.
    ''' A valid key is locked, the description and warehouse fields are opened and Save is enabled,
    ''' while Delete is enabled only if Leer_Localizacion found the row.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If Not bLoad Then
            If Len(txtCve.Text) = txtCve.MaxLength Then
                Leer_Localizacion()
                ' The key must be a single digit from 0 to 9 or a letter from A to U.
                If Not (txtCve.Text Like "[0-9A-U]") Then
                    Beep()
                    ErrorProv.SetError(txtCve, "Valor inválido.  Permitido sólo de 0-9 y A-U")
                    txtCve.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtCve, "")
                End If
                txtCve.Enabled = False
                txtDes.Focus()
                If bolExiste Then
                    CortarToolStripButton.Enabled = True
                Else
                    CortarToolStripButton.Enabled = False
                End If
                GuardarToolStripButton.Enabled = True
                txtCve.Enabled = False
                txtDes.Enabled = True
                txtAlm.Enabled = True
                txtDes.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                ' StrDup pads on the left up to one character, so a one-character key such as 7
                ' gets a zero count and stays 7.
                txtCve.Text = StrDup(1 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
    End Sub

    ''' <summary>
    ''' Setting txtCve first raises TextChanged, which looks the key up in PdvLoc and locks it; the
    ''' description and warehouse are then overwritten with the grid row's values. The grid row
    ''' index is used directly as an index into davLoc, the view the grid is bound to.
    ''' </summary>
    Private Sub grdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdLoc.Click, grdLoc.DoubleClick
        If grdLoc.CurrentRowIndex <> -1 Then
            grdLoc.Select(grdLoc.CurrentRowIndex)
            txtCve.Text = Me.davLoc.Item(grdLoc.CurrentRowIndex)("aCve").ToString.Trim
            txtDes.Text = Me.davLoc.Item(grdLoc.CurrentRowIndex)("aDes").ToString.Trim
            txtAlm.Text = Me.davLoc.Item(grdLoc.CurrentRowIndex)("aAlm").ToString.Trim
            txtCve.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Returns False and shows a warning when Leer_Ventas counts at least one sale for strLocX;
    ''' CortarToolStripButton_Click sets strLocX beforehand.
    ''' </summary>
    Private Function ValidaBaja() As Boolean
        Leer_Ventas()
        If intSum > 0 Then
            Beep()
            MessageBox.Show("Ya se registró venta con esta localización.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub Leer_Ventas()
        Try
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            strSum = "SELECT COUNT(aCon) FROM vwCdx WHERE aLoc = " & PreparaStr(strLocX)
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
            ' ExecuteScalar returns the count as an Object, which is converted implicitly to
            ' Integer; if the connection or the query fails, intSum becomes 0, the same value as
            ' no sales.
            intSum = cmdSum.ExecuteScalar
        Catch ex As Exception
            intSum = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a new DataSet on each call and binds the grid to the table's default view; on failure
    ''' the error is shown and davLoc keeps its previous view, so lblReg shows that view's count.
    ''' </summary>
    Private Sub Exhibe_Loc()
        Try
            cnnBDLoc.ConnectionString = modstrcnnBDPdv
            cnnBDLoc.Open()
            strLoc = "SELECT * FROM vwLoc "
            dapLoc.SelectCommand = New SqlClient.SqlCommand(strLoc, cnnBDLoc)
            dasLoc = New DataSet
            dapLoc.Fill(dasLoc, "tabLoc")
            datLoc = dasLoc.Tables("tabLoc")
            If Not dasLoc Is Nothing Then
                davLoc = New DataView
                davLoc = dasLoc.Tables("tabLoc").DefaultView
                grdLoc.DataSource = (davLoc)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapLoc.Dispose()
            dasLoc.Dispose()
            cnnBDLoc.Close()
            cnnBDLoc.Dispose()
        End Try
        lblReg.Text = davLoc.Count.ToString
    End Sub

    ''' <summary>
    ''' Clears bolExiste and both text fields before querying, so a key that is not in PdvLoc leaves
    ''' them empty and False. Columns are read by position, 1 as the description and 2 as the
    ''' warehouse; a NULL or non-string value falls back to an empty string.
    ''' </summary>
    Private Sub Leer_Localizacion()
        Try
            bolExiste = False
            txtDes.Text = ""
            txtAlm.Text = ""
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvLoc WHERE PdvLoc_Cve = " & PreparaStr(txtCve.Text)
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        txtDes.Text = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        txtDes.Text = ""
                    End Try
                    Try
                        txtAlm.Text = darPdv.GetString(2).Trim
                    Catch ex As Exception
                        txtAlm.Text = ""
                    End Try
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' An invalid description is rejected before the database is touched. On a failed write the
    ''' method exits inside Try, so Inicializar_Campos is skipped and the typed values stay on
    ''' screen for correction.
    ''' </summary>
    Private Sub Proceso_grabar()
        If Not ValidaDesc() Then
            txtDes.Focus()
            Exit Sub
        End If
        Try
            If bolExiste Then
                ' Assigning the adapter command does not run it; the statement executes through
                ' strDatos in Actualiza_datos.
                strLoc = "UPDATE PdvLoc SET PdvLoc_Des = " & PreparaStr(txtDes.Text) & " ,PdvLoc_Alm = " & PreparaStr(txtAlm.Text) & " WHERE PdvLoc_Cve = " & PreparaStr(txtCve.Text)
                dapLoc.UpdateCommand = New SqlClient.SqlCommand(strLoc, cnnBDPdv)
                strDatos = strLoc
                Call Actualiza_datos()
                If Not bolActualizado Then Exit Sub
                strMsg = txtCve.Text & "  " & txtDes.Text & "   Alm:" & txtAlm.Text
                strTipo = "M"
                strActividad = "Modificación Localización:  " & strMsg
                Call Registra_seguridad()        'Registra en la bitácora de seguridad
                Beep()
            Else
                ' The flag is set before the insert and cleared again if the insert fails.
                bolExiste = True
                ' VALUES is positional, so key, description and warehouse must follow the table's
                ' column order. Example: key 5, description Pasillo and an empty warehouse give
                ' INSERT INTO PdvLoc VALUES ('5','Pasillo',NULL).
                strLoc = "INSERT INTO PdvLoc VALUES (" & PreparaStr(txtCve.Text) & "," & PreparaStr(txtDes.Text.Trim) & "," & PreparaStr(txtAlm.Text) & ")"
                dapLoc.InsertCommand = New SqlClient.SqlCommand(strLoc, cnnBDPdv)
                strDatos = strLoc
                Call Actualiza_datos()
                If Not bolActualizado Then
                    bolExiste = False
                    Exit Sub
                End If
                strMsg = txtCve.Text & "  " & txtDes.Text & "   Alm:" & txtAlm.Text
                strTipo = "A"
                strActividad = "Alta Localización:  " & strMsg
                Call Registra_seguridad()        'Registra en la bitácora de seguridad
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapLoc.Dispose()
        End Try
        Call Inicializar_Campos()
    End Sub

    Private Sub Proceso_Borrar()
        Beep()
        ' The confirmation defaults to No, the second button. Inicializar_Campos also runs after a
        ' No, but not after a failed delete.
        Respuesta = MessageBox.Show("¿ Desea borrar la localización " & txtCve.Text & " " & txtDes.Text.Trim & " ?" & Chr(13) & Chr(13) & "Confirmar...", "Borrar localización...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            strLoc = "DELETE PdvLoc WHERE PdvLoc_Cve = " & PreparaStr(txtCve.Text)
            dapLoc.DeleteCommand = New SqlClient.SqlCommand(strLoc, cnnBDLoc)

            strDatos = strLoc
            Call Actualiza_datos()
            If Not bolActualizado Then Exit Sub
            strMsg = txtCve.Text & "  " & txtDes.Text
            strTipo = "B"
            strActividad = "Borrar Localización:  " & strMsg
            Call Registra_seguridad()        'Registra en la bitácora de seguridad
            Beep()
        End If
        Call Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' bolActualizado starts False and becomes True only after ExecuteNonQuery returns; any error,
    ''' a constraint violation included, is shown and leaves it False.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolActualizado = False
        Try
            cnnBDLoc.ConnectionString = modstrcnnBDPdv
            cnnBDLoc.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDLoc)
            cmdDatos.ExecuteNonQuery()
            bolActualizado = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDLoc.Close()
            cnnBDLoc.Dispose()
        End Try
    End Sub

    Private Function ValidaDesc() As Boolean
        ' A description that is empty or starts with a space is rejected, so " Bodega" fails while
        ' "Bodega " passes; the first two tests check the same condition.
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, "Debe ingresar una descripción")
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns the form to the key-entry state: only txtCve is editable, Save and Delete are
    ''' disabled and all error marks are cleared.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtCve.Text = ""
        txtDes.Text = ""
        txtAlm.Text = ""
        txtCve.Enabled = True
        txtDes.Enabled = False
        txtAlm.Enabled = False
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtAlm, "")
        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or whitespace-only input becomes an unquoted NULL;
    ''' otherwise single quotes are doubled and the trimmed text is quoted, so "ab'c " becomes
    ''' 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub ConsultarLocalizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarLocalizacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPdv_ConsultarLoc As New frmPdv_ConsultarLoc()
        frmPdv_ConsultarLoc.ShowDialog()
        frmPdv_ConsultarLoc.Dispose()
        ' The dialog reports its choice through mCveLoc. Assigning that value to txtCve raises
        ' TextChanged, which reruns the lookup and resets bolExiste from the database when the key
        ' has full length.
        If mCveLoc = "" Then
            txtCve.Focus()
        Else
            bolExiste = True
            txtCve.Text = mCveLoc
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sends the current user, together with the strTipo and strActividad pair set by the caller,
    ''' to claRegSeg; this form uses A, M and B for insert, update and delete.
    ''' </summary>
    Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub Carga_controles()
        ctrlMenu(1) = ConsultarLocalizacionesToolStripMenuItem
    End Sub

    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    ' Option 1 is controlled by position 23 of modOpciones.
                    intAut = 23
                    Call Autoriza_opcion()
            End Select
        Next
    End Sub

    Private Sub Autoriza_opcion()
        ' intAut is a 1-based position in modOpciones and intJ is the menu index. For example, a 1
        ' at position 23 enables ctrlMenu(1); any other character, or a string shorter than 23
        ' characters (Mid then returns empty), disables it.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Autoriza_botones()
    End Sub

    Private Sub txtAlm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtAlm.Text) <> 0 Then
                ' Pads the warehouse to three digits on the left, so 7 becomes 007 and 42 becomes
                ' 042.
                txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") & txtAlm.Text
            Else
                txtAlm.Focus()
            End If
        End If
    End Sub

    Private Sub txtAlm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress
        ' Enter, Tab and Escape are swallowed so they insert nothing. Other control keys such as
        ' Backspace, and any character Char.IsNumber accepts, pass through; every other key is
        ' rejected.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtAlm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.LostFocus
        ' Applies the same three-digit padding when the field loses focus; an empty field calls
        ' Focus on itself again instead.
        If Len(txtAlm.Text) <> 0 Then
            txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") & txtAlm.Text
        Else
            txtAlm.Focus()
        End If
    End Sub

    Private Sub txtAlm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged
        If Not bLoad Then
            If Len(txtAlm.Text) = txtAlm.MaxLength Then
                txtAlm.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Discards the current entry and reloads the grid from vwLoc.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        Call Inicializar_Campos()
        Call Exhibe_Loc()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Call Proceso_grabar()
        ' The grid is reloaded whether or not the save succeeded.
        Call Exhibe_Loc()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        ' The key is captured before ValidaBaja because Leer_Ventas reads strLocX rather than the
        ' text box; if sales exist, the method exits before Proceso_Borrar.
        strLocX = txtCve.Text
        If Not ValidaBaja() Then
            Exit Sub
        End If
        Call Proceso_Borrar()
        Call Exhibe_Loc()

        Cursor.Current = Cursors.Default
    End Sub

End Class
