' Maintains the point-of-sale groups in PdvGpo and the PLU codes assigned to each group in PdvGpl,
' using the PdvPlu catalog as the source of codes to assign. A three-digit key typed in txtCve is
' looked up by Leer_Gpo, which sets bolExiste; pressing Enter in txtDes then saves through
' Proceso_grabar, choosing UPDATE or INSERT from that flag. Every write builds SQL text into
' strDatos, runs it with Actualiza_datos, and calls Registra_seguridad only when bolGrabado
' reports success. The Exhibe_* loaders refill the three grids from fresh queries after each
' change. Clicking a catalog row assigns that PLU to strCveGpo, and double-clicking an assigned
' row removes it.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports System.Math

Public Class frmPdv_GruposPlu
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDGpo As New SqlConnection
    Dim cnnBDPlu As New SqlConnection
    Dim cnnBDCat As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    ' Zonas
    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String
    ' Gpo
    Dim cmdSum As New SqlCommand
    Dim strSum As String
    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim davGpo As New DataView
    Dim datGpo As New DataTable
    Dim strGpo As String
    ' Plus
    Dim dapPlu As New SqlDataAdapter
    Dim cmdPlu As New SqlCommand
    Dim darPlu As SqlDataReader
    Dim dasPlu As New DataSet
    Dim davPlu As New DataView
    Dim datPlu As New DataTable
    Dim strPlu As String
    ' Catalogo
    Dim dapCat As New SqlDataAdapter
    Dim cmdCat As New SqlCommand
    Dim darCat As SqlDataReader
    Dim dasCat As New DataSet
    Dim davCat As New DataView
    Dim datCat As New DataTable
    Dim strCat As String
    ''' <summary>
    ''' SQL text that Actualiza_datos executes; each write path fills it just before the call.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim Respuesta
    ''' <summary>
    ''' True when the key in txtCve matches a stored group; Proceso_grabar uses it to choose between
    ''' UPDATE and INSERT, and grdCat_Click also reuses it for its duplicate check.
    ''' </summary>
    Dim bolExiste As Boolean
    Dim intI, intK, intSum As Integer
    Private strCveBtn As String
    Private strPanX As String
    Private strGpoX As String
    Private strBtnX As String
    Private strPluX As String
    Private strImgX As String
    Private strTxtX As String
    Dim strMsg As String
    Dim strCveZon, strCveMes As String
    Dim strCveGpo, strCvePlu As String
    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer
    Dim intCRI As Integer
    ''' <summary>
    ''' Starts True so that assignments to txtCve during Load do not trigger the lookup in
    ''' txtCve_TextChanged; Load clears it once the grids are filled.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' Set by Actualiza_datos; callers write an audit record only when it is True.
    ''' </summary>
    Dim bolGrabado As Boolean

    Private Sub frmPdv_GruposPlu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar_Campos()
        Exhibe_grid()
        Exhibe_Cat()
        grdPlu.Enabled = False
        grdCat.Enabled = False
        bLoad = False
        ' When mRes is 1, the form is resized and then each grid in turn, with every grid passed
        ' through the shared mGrd before ResizeGrid is called.
        If mRes = 1 Then
            Dim p = New claseResizeForm()
            p.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdGpo
            p.ResizeGrid()
            mGrd = grdPlu
            p.ResizeGrid()
            mGrd = grdCat
            p.ResizeGrid()
            CenterToScreen()
        End If
        Dim c = New claseLogoSierra()
        c.clase_ExhibeLogo()
        ' A logo or icon that cannot be loaded is ignored, so the form still opens.
        Try
            PicLogo.Image = TryCast(c.clase_picLogo1c, Image)
        Catch ex As Exception
        End Try
        Try
            Icon = c.clase_icon
        Catch ex As Exception
        End Try
        txtCve.Focus()
    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' The lookup starts only once the key reaches full length. With MaxLength 3, typing "7"
        ' does nothing until txtCve_KeyDown pads it to "007".
        If Not bLoad AndAlso Len(txtCve.Text) = txtCve.MaxLength Then
            Leer_Gpo()
            If bolExiste Then
                strCveGpo = txtCve.Text
                Exhibe_Plus()
                CortarToolStripButton.Enabled = True
                grdPlu.Enabled = True
                grdCat.Enabled = True
            Else
                CortarToolStripButton.Enabled = False
            End If
            ' Both outcomes lock the key and move to the description, so one key is edited until
            ' Inicializar_Campos resets the form.
            txtCve.Enabled = False
            txtDes.Enabled = True
            txtDes.Focus()
        End If
    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Len returns an Integer, and any nonzero value counts as True. The key is left-padded
            ' with zeros to three characters, for example "42" becomes "042". Setting Text fires
            ' txtCve_TextChanged, which then runs the lookup.
            If Len(txtCve.Text) Then
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = Chr(13) Or _
           e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            ' Swallowing Enter, Tab and Esc here stops the TextBox from acting on them; KeyDown
            ' has already handled Enter.
            e.Handled = True '  returgne que en caso de presionar enter, se descarte
        Else
            ' Digits and control characters such as Backspace pass through, and every other
            ' character is dropped, so the key stays numeric.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                Return
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.Select(grdGpo.CurrentRowIndex)
            ' Setting the text can fire txtCve_TextChanged and Leer_Gpo when the key has full
            ' length, so the description loads along with the PLU list.
            txtCve.Text = (davGpo.Item(grdGpo.CurrentRowIndex)("aCve").ToString().Trim())
            Try
                ' An empty view or a missing value leaves strCveGpo empty, and the PLU grid then
                ' keeps its previous contents.
                strCveGpo = davGpo.Item(grdGpo.CurrentRowIndex)("aCve")
            Catch ex As Exception
                strCveGpo = ""
            End Try
            If strCveGpo <> "" Then
                Exhibe_Plus()
            End If
            txtCve.Focus()
        End If
    End Sub
    Private Sub Exhibe_grid()
        Try
            ' The connection string is assigned on every call because the Finally block closes and
            ' disposes the connection after each use.
            cnnBDGpo.ConnectionString = modstrcnnBDPdv
            cnnBDGpo.Open()
            ' select data
            strGpo = "SELECT PdvGpo_Cve AS aCve, PdvGpo_Des AS aDes FROM PdvGpo"
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDGpo)

            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "tabGpo")
            datGpo = dasGpo.Tables("tabGpo")
            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("tabGpo").DefaultView
                grdGpo.DataSource = davGpo
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDGpo.Close()
            cnnBDGpo.Dispose()
        End Try
        ' After the reload, the group at the grid's current row becomes strCveGpo. An empty grid
        ' gives CurrentRowIndex -1, the lookup throws, and the PLU list is not refreshed.
        lblReg.Text = davGpo.Count.ToString
        Try
            strCveGpo = davGpo.Item(grdGpo.CurrentRowIndex)("aCve")
        Catch ex As Exception
            strCveGpo = ""
        End Try
        If strCveGpo <> "" Then
            Exhibe_Plus()
        End If
    End Sub
    Private Sub Exhibe_Plus()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            ' Joins the group to its assignments and to the catalog, so an assignment whose PLU
            ' code is missing from PdvPlu does not appear in the list.
            cnnBDPlu.Open()
            ' select data
            strPlu = "SELECT PdvGpo.PdvGpo_Cve AS aCve, PdvGpo.PdvGpo_Des AS aDes, PdvGpl.PdvGpl_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aNomL " & _
                     "FROM   PdvGpo INNER JOIN PdvGpl ON PdvGpo.PdvGpo_Cve = PdvGpl.PdvGpl_Gpo INNER JOIN PdvPlu ON PdvGpl.PdvGpl_Plu = PdvPlu.PdvPlu_Cve " & _
                     "WHERE  PdvGpo.PdvGpo_Cve = " & PreparaStr(strCveGpo) & _
                     "ORDER BY PdvGpo_Cve, PdvGpl_Plu"
            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                grdPlu.DataSource = davPlu
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        ' The count label reads davPlu, so after a failed query it still shows the previous view's
        ' count.
        lblReg2.Text = davPlu.Count.ToString

    End Sub
    Private Sub Exhibe_Cat()
        Try
            cnnBDCat.ConnectionString = modstrcnnBDPdv
            ' Only five-character codes whose first two characters sort below '89' as text are
            ' listed. For example "01234" and "88999" appear, while "89001" and "1234" do not.
            ' aCat holds the first two characters.
            cnnBDCat.Open()
            ' select data
            strCat = "SELECT PdvPlu_Cve AS aCve, PdvPlu_NomL AS aNomL, PdvPlu_NomC AS aNomC, SUBSTRING(PdvPlu_Cve, 1, 2) AS aCat " & _
                     "FROM   PdvPlu " & _
                     "WHERE  (LEN(PdvPlu_Cve) = 5) AND (SUBSTRING(PdvPlu_Cve, 1, 2) < '89') " & _
                     "ORDER BY PdvPlu_Cve"

            dapCat.SelectCommand = New SqlClient.SqlCommand(strCat, cnnBDCat)
            dasCat = New DataSet
            dapCat.Fill(dasCat, "tabCat")
            datCat = dasCat.Tables("tabCat")
            If Not dasCat Is Nothing Then
                davCat = New DataView
                davCat = dasCat.Tables("tabCat").DefaultView
                grdCat.DataSource = davCat
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCat.Dispose()
            dasCat.Dispose()
            cnnBDCat.Close()
            cnnBDCat.Dispose()
        End Try
        lblReg3.Text = davCat.Count.ToString

    End Sub
    Private Sub Leer_Gpo()
        Try
            bolExiste = False
            txtDes.Text = ""
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' Only the key is used to find the row. The description is read from column index 1 of
            ' SELECT *, and a NULL or non-string value there leaves txtDes empty.
            strPdv = "SELECT * FROM PdvGpo WHERE PdvGpo_Cve = " & PreparaStr(txtCve.Text)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            ' bolExiste becomes True only when a row was actually read. A failed query leaves it
            ' False, so a later save inserts.
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        txtDes.Text = darPdv.GetString(1).Trim()
                    Catch ex As Exception
                        txtDes.Text = ""
                    End Try
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub
    Private Sub Proceso_grabar()
        If Not ValidaDesc() Then
            txtDes.Focus()
            Return
        End If
        Try
            Try
                ' The UPDATE and INSERT adapter commands are only built here; the statement that
                ' runs is strDatos, which Actualiza_datos executes on its own connection.
                If bolExiste Then
                    strGpo = "UPDATE PdvGpo SET PdvGpo_Des = " & PreparaStr(txtDes.Text) & _
                       " WHERE PdvGpo_Cve = " & PreparaStr(txtCve.Text)
                    dapGpo.UpdateCommand = New SqlCommand(strGpo, cnnBDPdv)
                    strDatos = strGpo
                    Actualiza_datos()
                    strMsg = txtCve.Text & " " & txtDes.Text
                    ' strTipo records the action type: "M" for a change, "A" for an addition and
                    ' "B" for a deletion, as used throughout this form.
                    strTipo = "M"
                    strActividad = "Modificación grupo:  " & strMsg
                    If bolGrabado Then Registra_seguridad()
                    Beep()
                Else
                    ' The flag is set before the INSERT runs, so a later save of the same key
                    ' updates instead of inserting again.
                    bolExiste = True
                    strGpo = "INSERT INTO PdvGpo VALUES (" & PreparaStr(txtCve.Text) & "," & PreparaStr(txtDes.Text) & ")"
                    dapGpo.InsertCommand = New SqlCommand(strGpo, cnnBDPdv)
                    strDatos = strGpo
                    Actualiza_datos()
                    strMsg = txtCve.Text & " " & txtDes.Text
                    strTipo = "A"
                    strActividad = "Alta grupo:  " & strMsg
                    If bolGrabado Then Registra_seguridad()
                    Beep()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            dapGpo.Dispose()
        End Try
        ' Both branches end by clearing the fields and reloading the group grid, whether or not
        ' the write succeeded.
        Inicializar_Campos()
        Exhibe_grid()
    End Sub
    Private Sub Proceso_Borrar()
        Beep()
        ' The default button is No (Button2), so pressing Enter cancels the deletion.
        Respuesta = MessageBox.Show("¿ Desea borrar el grupo " & txtCve.Text & " " & txtDes.Text.Trim() & " ?" & Chr(13) & _
                                    "También serán eliminados los Plus asignados." & Chr(13) + Chr(13) + _
                                    "Confirmar...", _
                                   "Borrar grupo...", MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        ' DialogResult.Yes and MsgBoxResult.Yes both have the value 6, so the comparison holds.
        If Respuesta = MsgBoxResult.Yes Then
            ' eliminar de pdvGpo
            strGpo = "DELETE PdvGpo WHERE PdvGpo_Cve = " & PreparaStr(txtCve.Text)
            dapGpo.DeleteCommand = New SqlClient.SqlCommand(strGpo, cnnBDGpo)
            strDatos = strGpo
            Actualiza_datos()
            ' The group's PLU assignments are deleted, and the audit record is written, only when
            ' the group row itself was deleted.
            If bolGrabado Then
            ' eliminar de pdvGpl
            strGpo = "DELETE PdvGpl WHERE PdvGpl_Gpo = " & PreparaStr(txtCve.Text)
            dapGpo.DeleteCommand = New SqlClient.SqlCommand(strGpo, cnnBDGpo)
            strDatos = strGpo
            Actualiza_datos()
            strMsg = txtCve.Text & " " & txtDes.Text
            strTipo = "B"
            strActividad = "Borrar grupo:  " & strMsg
            Registra_seguridad()
            Beep()
            End If
        End If
        Inicializar_Campos()
        Exhibe_grid()
    End Sub
    ''' <summary>
    ''' Runs whatever strDatos holds. Errors are shown and not passed on; bolGrabado tells callers
    ''' whether the statement ran, and they reload either way.
    ''' </summary>
    Private Sub Actualiza_datos()
        ' Cleared first so that a failure in Open or in execution reports False rather than the
        ' result of an earlier call.
        bolGrabado = False
        Try
            cnnBDGpo.ConnectionString = modstrcnnBDPdv
            cnnBDGpo.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDGpo)
            cmdDatos.ExecuteNonQuery()
            bolGrabado = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDGpo.Close()
            cnnBDGpo.Dispose()
        End Try
    End Sub
    Private Function ValidaDesc() As Boolean
        ' Rejects an empty description or one that starts with a space. For example, " Bebidas"
        ' fails and "Bebidas " passes. Mid returns "" for empty text, so the check never throws.
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 _
        Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, "Debe ingresar una descripción")
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
            Return True
        End If
    End Function
    ''' <summary>
    ''' Returns the form to key-entry mode: the key is editable, the description is locked, and
    ''' deletion is disabled until an existing group is loaded again.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtCve.Text = ""
        txtDes.Text = ""
        txtCve.Enabled = True
        txtDes.Enabled = False
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtDes, "")
        CortarToolStripButton.Enabled = False
        txtCve.Focus()
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input becomes the SQL literal NULL. Otherwise quotes are doubled and the value is
        ' trimmed and quoted, so "ab'c " becomes 'ab''c'.
        If (strValor.Trim() = "") Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim() & "'"
    End Function
    Sub Registra_seguridad()
        ' Copies the user and the action set by the caller into claRegSeg, so strTipo and
        ' strActividad must be assigned before the call.
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim()
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim()
        claRegSeg.Registra_Seguridad()
    End Sub
    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.Click
        Try
            grdPlu.Select(grdPlu.CurrentRowIndex)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub grdPlu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick
        Try
            ' With no current row the key becomes empty, and PreparaStr writes NULL into the
            ' DELETE condition.
            strCvePlu = davPlu.Item(grdPlu.CurrentRowIndex)("aPlu")
        Catch ex As Exception
            strCvePlu = ""
        End Try
        ' Removes only this pairing of strCveGpo and the PLU. The PLU stays in the catalog and in
        ' any other group.
        strGpo = "DELETE PdvGpl WHERE PdvGpl_Gpo = " & PreparaStr(strCveGpo) & " AND " & _
                 "  PdvGpl_Plu = " & PreparaStr(strCvePlu)
        dapGpo.DeleteCommand = New SqlClient.SqlCommand(strGpo, cnnBDGpo)
        strDatos = strGpo
        Actualiza_datos()
        strMsg = "Grupo " + strCveGpo + "  Plu " + strCvePlu
        strTipo = "B"
        strActividad = "Borra plu:  " & strMsg
        If bolGrabado Then Registra_seguridad()
        Beep()
        If strCveGpo <> "" Then
            Exhibe_Plus()
        End If
    End Sub
    Private Sub grdCat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCat.Click
        Try
            strCvePlu = davCat.Item(grdCat.CurrentRowIndex)("aCve")
        Catch ex As Exception
            strCvePlu = ""
        End Try
        ' validar
        bolExiste = False
        ' The duplicate check looks only at davPlu, the assignments loaded for the current group,
        ' rather than querying the database.
        For intK = 0 To davPlu.Count - 1
            If davPlu.Item(intK)("aPlu") = strCvePlu Then
                bolExiste = True
                Exit For
            End If
        Next intK
        Try
            If Not bolExiste Then
                ' Whichever branch runs, bolExiste ends True, and Proceso_grabar later reads this
                ' same field to choose UPDATE.
                bolExiste = True
                strGpo = "INSERT INTO PdvGpl VALUES (" & _
                         PreparaStr(strCveGpo) & "," & _
                         PreparaStr(strCvePlu) & ")"
                dapGpo.InsertCommand = New SqlClient.SqlCommand(strGpo, cnnBDPdv)
                strDatos = strGpo
                Actualiza_datos()
                strMsg = "Grupo " + strCveGpo + "  Plu " + strCvePlu
                strTipo = "A"
                strActividad = "Asignar Plu:  " & strMsg
                If bolGrabado Then Registra_seguridad()
                If strCveGpo <> "" Then
                    Exhibe_Plus()
                End If
                Beep()
            Else
                Beep()
                MessageBox.Show("El Plu ya está asigando.", "No autorizado..", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub
    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Cursor.Current = Cursors.WaitCursor
            If txtDes.Text = "" Then
                Beep()
                ErrorProv.SetError(txtDes, "Debe indicar una descripción")
                Return
            Else
                ErrorProv.SetError(txtDes, "")
            End If
            Try
                ' The current row is remembered so the selection can be restored after the grid is
                ' rebuilt. A value of -1 is treated as the first row.
                intCRI = grdGpo.CurrentRowIndex
            Catch ex As Exception
                intCRI = 0
            End Try
            ' Proceso_grabar already reloads the grid; the second Exhibe_grid call rebuilds it
            ' again before the selection is restored.
            Proceso_grabar()
            Exhibe_grid()
            If grdGpo.CurrentRowIndex <> -1 Then
                If intCRI = -1 Then intCRI = 0
                Try
                    grdGpo.CurrentRowIndex = intCRI
                    grdGpo.UnSelect(intCRI)
                    grdGpo.Select(intCRI)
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
        ' After a reset no group is loaded, so PLU assignment stays disabled until an existing key
        ' is looked up.
        grdPlu.Enabled = False
        grdCat.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Proceso_Borrar()
        ' The grid is reloaded again after Proceso_Borrar, which has already reloaded it, and the
        ' PLU grids are locked because no group remains selected.
        Exhibe_grid()
        grdPlu.Enabled = False
        grdCat.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub
End Class
