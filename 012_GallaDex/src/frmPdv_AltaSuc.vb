' Maintains branch records in the PdvSuc table: the user types a numeric key, the form looks that
' key up, enables the detail fields, and the toolbar either saves the row (insert or update) or
' deletes it, writing an audit entry after each change that succeeds. The grid lists the vwSuc
' view, and clicking a row copies its columns into the fields. Form-level fields carry state
' between routines: bolExiste says whether the current key was found and so picks UPDATE over
' INSERT, strDatos carries the SQL text into Actualiza_datos, and bolErrorDatos reports back
' whether it failed. After each save or delete, Inicializar_Campos returns the form to the
' key-entry state, and Exhibe_Suc reloads the grid.
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient

Public Class frmPdv_AltaSuc

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Every routine that uses one of these connections assigns its connection string just before
    ''' Open, then closes and disposes it before returning.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDLoc As New SqlConnection
    Dim cnnBDSum As New SqlConnection

    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String

    Dim cmdSum As New SqlCommand
    Dim strSum As String

    Dim dapLoc As New SqlDataAdapter
    Dim cmdLoc As New SqlCommand
    Dim darLoc As SqlDataReader
    Dim dasLoc As New DataSet
    Dim davLoc As New DataView
    Dim datLoc As New DataTable
    Dim strLoc As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    Dim Respuesta As Object
    Dim bolExiste As Boolean
    Dim bolErrorDatos As Boolean

    Dim intI, intK, intSum As Integer
    Dim strCveBtn, strPanX, strLocX, strBtnX, strPluX, strImgX, strTxtX, strMsg As String
    Dim intNegBlaX, intNorNegX, intTamLetX As Integer
    ''' <summary>
    ''' Stays True until Exhibe_Suc has run in Load, so the TextChanged handlers do nothing while
    ''' the form is first being filled.
    ''' </summary>
    Dim bLoad As Boolean = True

    Dim intAut, intJ As Integer
    ''' <summary>
    ''' ctrlMenu is indexed from 1, and element 0 is never assigned; intMaxOpc is the highest slot
    ''' that Autoriza_Opciones walks.
    ''' </summary>
    Dim intMaxOpc As Integer = 1
    Dim ctrlMenu(1) As ToolStripMenuItem

    ''' <summary>
    ''' Cached copies of the detail fields; Proceso_grabar overwrites them from the text boxes
    ''' before it builds any SQL.
    ''' </summary>
    Dim strDes, strUrl, strPsw, strLic As String

#End Region

    ''' <summary>
    ''' The order matters: the fields are cleared and the grid is filled while bLoad is still True,
    ''' and only then are key edits allowed to trigger lookups and menu permissions applied.
    ''' </summary>
    Private Sub frmPdv_AltaSuc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Inicializar_Campos()
        Exhibe_Suc()
        bLoad = False
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()
        '// ** Para resolución de pantalla 1024 x 768
        If mRes = 1 Then
            Dim frm As New claseResizeForm
            frm.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdLoc
            frm.ResizeGrid()
            Me.CenterToScreen()
        End If
        '//

        '//Logo
        Dim frmLogoSierra As New claseLogoSierra
        frmLogoSierra.clase_ExhibeLogo()
        ' Each image assignment has its own empty Catch, so a failure to get the logo or icon
        ' leaves that part of the form as it was, and Load goes on.
        Try
            PicLogo.Image = frmLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = frmLogoSierra.clase_icon
        Catch ex As Exception
        End Try
        txtCve.Focus()
        '//

    End Sub

    ''' <summary>
    ''' Runs the lookup only once the key reaches MaxLength, and before the range check, so
    ''' bolExiste and the detail fields are already set when the branch below enables the controls.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad Then Exit Sub
        If Len(txtCve.Text) <> txtCve.MaxLength Then Exit Sub
        Leer_Sucursal()

        ' This is a text comparison; a three-digit key such as "045" sorts between "000" and "999"
        ' and takes the Else branch.
        If txtCve.Text < "000" Or txtCve.Text > "999" Then
            Beep()
            ErrorProv.SetError(txtCve, "Valor inválido.  Permitido sólo de 000 a 999")
            txtCve.Focus()
        Else
            ErrorProv.SetError(txtCve, "")
            txtCve.Enabled = False
            txtDes.Focus()
            ' Delete is offered only when Leer_Sucursal found an existing row for the key.
            If bolExiste Then CortarToolStripButton.Enabled = True Else CortarToolStripButton.Enabled = False
            GuardarToolStripButton.Enabled = True
            txtCve.Enabled = False
            txtLic.Enabled = True
            txtDes.Enabled = True
            txtUrl.Enabled = True
            txtPsw.Enabled = True

            txtLic.Focus()
        End If

    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) = 0 Then
                txtCve.Focus()
            Else
                ' Left-pads with zeros to three characters, e.g. "7" becomes "007"; the change
                ' raises TextChanged, which performs the lookup once the length equals MaxLength.
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") + txtCve.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they insert no character; digits and control
    ''' characters such as Backspace pass, and everything else is dropped.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtLic_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLic.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtLic.Text) = 0 Then
                txtLic.Focus()
            Else
                ' Left-pads the licence to six characters, e.g. "42" becomes "000042", and caches
                ' it in strLic.
                txtLic.Text = StrDup(6 - Len(txtLic.Text), "0") + txtLic.Text
                strLic = CType(txtLic.Text, String)
            End If
        End If
    End Sub

    Private Sub txtLic_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLic.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtLic_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLic.TextChanged
        If bLoad Then Exit Sub
        ' A full-length licence only moves focus on; it triggers no lookup.
        If Len(txtLic.Text) <> txtLic.MaxLength Then Exit Sub
        txtDes.Focus()
        Exit Sub
    End Sub

#Region " Grid "

    ''' <summary>
    ''' CurrentRowIndex is -1 when the grid has no current row. Setting txtCve first can raise
    ''' txtCve_TextChanged, which runs Leer_Sucursal and enables the fields; the view's columns then
    ''' overwrite whatever that lookup loaded.
    ''' </summary>
    Private Sub grdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdLoc.Click, grdLoc.DoubleClick
        If grdLoc.CurrentRowIndex <> -1 Then

            grdLoc.Select(grdLoc.CurrentRowIndex)

            txtCve.Text = davLoc.Item(grdLoc.CurrentRowIndex)("aCve").ToString.Trim
            txtDes.Text = davLoc.Item(grdLoc.CurrentRowIndex)("aDes").ToString.Trim
            strDes = txtDes.Text
            txtUrl.Text = davLoc.Item(grdLoc.CurrentRowIndex)("aUrl").ToString.Trim
            strUrl = txtUrl.Text
            txtPsw.Text = davLoc.Item(grdLoc.CurrentRowIndex)("aPsw").ToString.Trim
            strPsw = txtPsw.Text
            txtLic.Text = davLoc.Item(grdLoc.CurrentRowIndex)("aLic").ToString.Trim
            strLic = txtLic.Text

            bolExiste = True
            txtCve.Focus()

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Always returns True, so a delete request always reaches the confirmation prompt in
    ''' Proceso_Borrar.
    ''' </summary>
    Private Function ValidaBaja() As Boolean

        Return True

    End Function

    ''' <summary>
    ''' Counts the vwCdx rows whose aLoc matches strLocX and stores the result in intSum; a NULL
    ''' result or any exception leaves intSum at 0.
    ''' </summary>
    Private Sub Leer_Ventas()
        Try
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()

            strSum = "SELECT COUNT(aCon) FROM vwCdx WHERE aLoc = " + PreparaStr(strLocX)
            cmdSum = New SqlCommand(strSum, cnnBDSum)

            Dim objSum As Object = cmdSum.ExecuteScalar()
            If IsDBNull(objSum) Then
                intSum = 0
                Exit Try
            Else
                intSum = CType(objSum, Integer)
            End If

        Catch ex As Exception
            intSum = 0
        End Try

        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

    ''' <summary>
    ''' Reloads every vwSuc row and binds the table's DefaultView to the grid. If loading fails, the
    ''' error is shown, and lblReg reports the count of whatever view davLoc still refers to.
    ''' </summary>
    Private Sub Exhibe_Suc()
        Try
            cnnBDLoc.ConnectionString = modstrcnnBDPdv
            cnnBDLoc.Open()

            strLoc = "SELECT * FROM vwSuc "
            dapLoc.SelectCommand = New SqlCommand(strLoc, cnnBDLoc)

            dasLoc = New DataSet
            dapLoc.Fill(dasLoc, "tabLoc")
            datLoc = dasLoc.Tables("tabLoc")
            If Not dasLoc Is Nothing Then
                davLoc = New DataView
                davLoc = dasLoc.Tables("tabLoc").DefaultView
                grdLoc.DataSource = davLoc
            End If

        Catch eEnviar As Exception
            MessageBox.Show(eEnviar.Message.ToString(), "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapLoc.Dispose()
            dasLoc.Dispose()
            cnnBDLoc.Close()
            cnnBDLoc.Dispose()

        End Try

        Me.lblReg.Text = davLoc.Count.ToString

    End Sub

    ''' <summary>
    ''' Clears the fields and the cached values first, so a key that is not found leaves everything
    ''' empty and bolExiste False.
    ''' </summary>
    Private Sub Leer_Sucursal()
        Try
            bolExiste = False
            txtDes.Text = ""
            txtUrl.Text = ""
            txtPsw.Text = ""
            txtLic.Text = ""

            strDes = ""
            strUrl = ""
            strPsw = ""
            strLic = ""

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            ' The key goes through PreparaStr, so it arrives as a quoted literal with any single
            ' quotes doubled.
            strPdv = "SELECT * FROM PdvSuc WHERE PdvSuc_Cve = " + PreparaStr(txtCve.Text)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader

            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        ' Columns are read by position 1 to 4 as description, URL, password and
                        ' licence. Each read has its own Try because GetString throws on a NULL
                        ' column, so only that one field ends up empty.
                        txtDes.Text = CType(darPdv.GetString(1), String).Trim
                    Catch ex As Exception
                        txtDes.Text = ""
                    End Try
                    strDes = txtDes.Text
                    Try
                        txtUrl.Text = CType(darPdv.GetString(2), String).Trim
                    Catch ex As Exception
                        txtUrl.Text = ""
                    End Try
                    strUrl = txtUrl.Text
                    Try
                        txtPsw.Text = CType(darPdv.GetString(3), String).Trim
                    Catch ex As Exception
                        txtPsw.Text = ""
                    End Try
                    strPsw = txtPsw.Text
                    Try
                        txtLic.Text = CType(darPdv.GetString(4), String).Trim
                    Catch ex As Exception
                        txtLic.Text = ""
                    End Try
                    strLic = txtLic.Text
                    bolExiste = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())

        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            ' The reader is closed before its connection.
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Stops with focus on the description if ValidaDesc fails. On success both branches jump to
    ''' Salida and reset the form; when Actualiza_datos reports an error, Exit Sub skips the reset
    ''' so the user's input stays on screen.
    ''' </summary>
    Private Sub Proceso_grabar()

        If Not ValidaDesc() Then txtDes.Focus() : Exit Sub

        Try
            strDes = CType(txtDes.Text, String).Trim
        Catch ex As Exception
            strDes = ""
        End Try
        Try
            strUrl = CType(txtUrl.Text, String).Trim
        Catch ex As Exception
            strUrl = ""
        End Try
        Try
            strPsw = CType(txtPsw.Text, String).Trim
        Catch ex As Exception
            strPsw = ""
        End Try
        Try
            strLic = CType(txtLic.Text, String).Trim
        Catch ex As Exception
            strPsw = ""
        End Try

        Try
            ' Update.
            If bolExiste Then
                ' Blank fields reach the database as NULL because PreparaStr returns the bare word
                ' NULL for them.
                strLoc = "UPDATE PdvSuc SET PdvSuc_Des = " + PreparaStr(strDes) +
                    " ,PdvSuc_Url = " + PreparaStr(strUrl) +
                    " ,PdvSuc_Psw = " + PreparaStr(strPsw) +
                    " ,PdvSuc_Lic = " + PreparaStr(strLic) +
                    " WHERE PdvSuc_Cve = " + PreparaStr(txtCve.Text)
                ' The statement actually runs through strDatos in Actualiza_datos; the adapter
                ' command is only assigned.
                dapLoc.UpdateCommand = New SqlCommand(strLoc, cnnBDPdv)
                strDatos = strLoc
                ' Actualiza_datos catches its own errors and sets bolErrorDatos, so the audit entry
                ' below is written only when the statement succeeded.
                Actualiza_datos()
                If bolErrorDatos Then Exit Sub
                strMsg = txtCve.Text + "  " + strDes + "  " + strUrl
                strTipo = "M"
                strActividad = "Modificación Sucursal:  " + strMsg
                Registra_seguridad()
                Beep()
                GoTo Salida
            Else
                ' Set before the insert and restored to False if the insert fails, so a retry
                ' again takes the INSERT path.
                bolExiste = True
                ' There is no column list, so the five values are matched to PdvSuc's columns by
                ' position: key, description, URL, password, licence.
                strLoc = "INSERT INTO PdvSuc VALUES (" + PreparaStr(txtCve.Text) + "," + PreparaStr(strDes) + "," + PreparaStr(strUrl) + "," + PreparaStr(strPsw) + "," + PreparaStr(strLic) + ")"
                dapLoc.InsertCommand = New SqlCommand(strLoc, cnnBDPdv)
                strDatos = strLoc
                Actualiza_datos()
                If bolErrorDatos Then bolExiste = False : Exit Sub
                strMsg = txtCve.Text + "  " + strDes + "  " + strUrl + "  " + strLic
                strTipo = "A"
                strActividad = "Alta Sucursal:  " + strMsg
                Registra_seguridad()
                Beep()
                GoTo Salida
            End If

        Catch eUpdate As Exception
            MessageBox.Show(eUpdate.Message.ToString(), "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapLoc.Dispose()
        End Try
Salida:
        Inicializar_Campos()

    End Sub

    Private Sub Proceso_Borrar()

        Beep()
        ' Defaults to No. The DialogResult is compared with MsgBoxResult.Yes; both enums give Yes
        ' the value 6.
        Respuesta = System.Windows.Forms.MessageBox.Show("¿ Desea borrar la sucursal " + txtCve.Text + " " + txtDes.Text + " ?" + Chr(13) + Chr(13) + "Confirmar...", "Borrar sucusal...", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then

            ' Delete
            strLoc = "DELETE PdvSuc WHERE PdvSuc_Cve = " + PreparaStr(txtCve.Text)
            dapLoc.DeleteCommand = New SqlCommand(strLoc, cnnBDLoc)
            strDatos = strLoc
            Actualiza_datos()
            If bolErrorDatos Then Exit Sub
            strMsg = txtCve.Text + "  " + txtDes.Text
            strTipo = "B"
            strActividad = "Borrar Sucursal:  " + strMsg
            Registra_seguridad()
            Beep()
        End If

        ' Reached after a successful delete or when the user declines; a failed delete exits above
        ' and keeps the fields.
        Inicializar_Campos()

    End Sub

    ''' <summary>
    ''' Runs strDatos as a single non-query on a freshly opened cnnBDLoc. bolErrorDatos is cleared
    ''' first so an earlier failure does not carry over; callers check it to decide whether to audit
    ''' and reset.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolErrorDatos = False
        Try
            cnnBDLoc.ConnectionString = modstrcnnBDPdv
            cnnBDLoc.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDLoc)
            cmdDatos.ExecuteNonQuery()

        Catch eUpdate As Exception
            bolErrorDatos = True
            MessageBox.Show(eUpdate.Message.ToString(), "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            cmdDatos.Dispose()
            cnnBDLoc.Close()
            cnnBDLoc.Dispose()

        End Try
    End Sub

    Private Function ValidaDesc() As Boolean
        ' Rejects an empty description or one that starts with a space: " Centro" fails, while
        ' "Centro " passes and is trimmed later.
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, "Debe ingresar una descripción")
            Return False
        End If
        ErrorProv.SetError(txtDes, "")
        Return True
    End Function

    ''' <summary>
    ''' Returns the form to key entry: only txtCve is enabled, Save and Delete are off, and
    ''' bolExiste is False. Clearing txtCve raises TextChanged, but an empty key cannot equal a
    ''' nonzero MaxLength, so no lookup runs.
    ''' </summary>
    Private Sub Inicializar_Campos()

        txtCve.Text = ""
        txtDes.Text = ""
        txtUrl.Text = ""
        txtPsw.Text = ""
        txtLic.Text = ""

        txtCve.Enabled = True
        txtDes.Enabled = False
        txtUrl.Enabled = False
        txtPsw.Enabled = False
        txtLic.Enabled = False

        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtUrl, "")
        ErrorProv.SetError(txtPsw, "")

        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False
        bolExiste = False

        txtCve.Focus()

    End Sub

    ''' <summary>
    ''' Builds a SQL literal. Blank or whitespace-only input becomes unquoted NULL; anything else
    ''' has its single quotes doubled and is trimmed and wrapped, e.g. "O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" + CType(strValor, String).Trim + "'")
        End If
    End Function

    ''' <summary>
    ''' Callers must set strTipo ("A" for insert, "M" for update, "B" for delete) and strActividad
    ''' first; the current user's number and name are added here.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim()
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub Carga_controles()
        ' Puts the menu item in slot 1, the slot that Autoriza_Opciones checks.
        ctrlMenu(1) = ConsultarLocalizacionesToolStripMenuItem
    End Sub

    Private Sub Autoriza_Opciones()
        ' For each slot intJ, sets intAut to the position in modOpciones that governs it (slot 1
        ' reads position 23); Autoriza_opcion then reads both shared fields.
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 23
                    Call Autoriza_opcion()
            End Select
        Next
    End Sub

    Private Sub Autoriza_opcion()
        ' Only a "1" at that position enables the item. Any other character, or a position past
        ' the end of modOpciones where Mid returns an empty string, disables it.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Autoriza_botones()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Clears the entry fields and refreshes the grid without saving anything.
        Inicializar_Campos()
        Exhibe_Suc()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Proceso_grabar()
        ' The grid is reloaded whether or not the save succeeded.
        Exhibe_Suc()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' strLocX is the value that Leer_Ventas filters vwCdx on.
        strLocX = txtCve.Text
        If Not ValidaBaja() Then Exit Sub
        Proceso_Borrar()
        Exhibe_Suc()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
