' Maintains the PdvIva table of tax keys and percentages: the grid lists the vwIva view, and a key
' typed to full length or picked in the grid is looked up so the user can save or delete it.
' Leer_TablaIva sets bolExiste, which Proceso_grabar then reads to choose between UPDATE and
' INSERT. Leer_Plu and Leer_Sku reuse the same flag to block deleting a key that PdvPlu or PdvSku
' rows still reference. Every write goes through Actualiza_datos, which runs the SQL in strDatos
' with the parameters in prmDatos and sets bolGrabado. Only writes that succeed are logged through
' Registra_seguridad.
Imports System.Data.SqlClient
Public Class frmPdv_AltaTablaIva
    '--- conexiones a la base de datos
    Dim cnnBDIva As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim cnnBDRef As New SqlConnection

    '--- tabla de la clase
    Dim dapIva As New SqlDataAdapter
    Dim cmdIva As New SqlCommand
    ''' <summary>
    ''' Kept as a field so the Finally blocks can close it; it is Nothing until the first lookup
    ''' runs.
    ''' </summary>
    Dim darIva As SqlDataReader
    Dim dasIva As New DataSet
    Dim davIva As New DataView
    Dim datIva As New DataTable
    Dim strIva As String

    '--- tabla relacionadas
    Dim dapRef As New SqlDataAdapter
    Dim cmdRef As New SqlCommand
    Dim darRef As SqlDataReader
    Dim dasRef As New DataSet
    Dim davRef As New DataView
    Dim datRef As New DataTable
    Dim strRef As String

    '--- otras tablas
    Dim cmdSum As New SqlCommand
    Dim strSum As String

    '--- actualizacion de informacion
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim prmDatos() As SqlParameter

    '--- varibles de trabajo
    Dim Respuesta
    ''' <summary>
    ''' Shared result flag: Leer_TablaIva sets it when the key exists, Leer_Plu and Leer_Sku
    ''' overwrite it when a reference exists, and Proceso_grabar reads it to pick UPDATE or INSERT.
    ''' </summary>
    Dim bolExiste As Boolean
    ''' <summary>
    ''' Set by Actualiza_datos only when the command ran without an exception.
    ''' </summary>
    Dim bolGrabado As Boolean
    Dim intI, intK, intSum As Integer
    Dim strCveBtn, strMsg, strTabX As String
    ''' <summary>
    ''' Stays True until Load finishes, so clearing txtCve in Inicializar_Campos does not start a
    ''' lookup.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' Holds the last percentage read or parsed; the delete confirmation and audit text use the
    ''' value left by Leer_TablaIva.
    ''' </summary>
    Dim decPor As Decimal

    Private Sub frmPdv_AltaTablaIva_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Inicializar_Campos()
        Me.Exhibe_TabIva()
        ' Cleared only after the first fill, so field resets made during Load never reach the
        ' TextChanged lookup.
        bLoad = False

        If mRes = 1 Then
            Dim objFormResize As New claseResizeForm
            objFormResize.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdIva
            objFormResize.ResizeGrid()

            ' --- centramos el formulario
            Me.CenterToScreen()
        End If

        ' --- exhibimos el logo
        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        ' A missing logo image or icon is ignored, and the form keeps its defaults.
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception
        End Try

        txtCve.Focus()
    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad Then Exit Sub
        ' The lookup fires only once the key fills the box's MaxLength. After that the key box is
        ' locked, so a different key needs Nuevo, which calls Inicializar_Campos.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Call Leer_TablaIva()
            If bolExiste Then
                CortarToolStripButton.Enabled = True
            Else
                CortarToolStripButton.Enabled = False
            End If
            ' Save is enabled whether or not the key exists, because a missing key is inserted and
            ' an existing one is updated.
            GuardarToolStripButton.Enabled = True
            txtCve.Enabled = False
            txtPor.Enabled = True
            txtPor.Focus()
        End If
    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            ' Len is used as a Boolean here, so any non-zero length counts as True.
            If Len(txtCve.Text) Then
                ' For a one-character key 1 - 1 = 0, so StrDup returns an empty string and the
                ' text is unchanged.
                txtCve.Text = StrDup(1 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Esc are swallowed and non-digits are rejected; other control keys such as
        ' Backspace still pass.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub grdIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdIva.Click, grdIva.DoubleClick
        If grdIva.CurrentRowIndex <> -1 Then
            grdIva.Select(grdIva.CurrentRowIndex)
            ' The grid is bound to davIva, so the current row index addresses the same row in the
            ' view. Setting txtCve.Text fires TextChanged, which loads the record when the aCve
            ' value fills MaxLength.
            txtCve.Text = davIva(grdIva.CurrentRowIndex).Item("aCve").ToString.Trim
            txtCve.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when neither PdvPlu nor PdvSku references strTabX. A query error also
    ''' counts as a reference, so a failed check blocks the delete.
    ''' </summary>
    Private Function ValidaBaja() As Boolean
        Call Leer_Plu()
        If bolExiste Then
            Beep()
            MessageBox.Show("La tabla de iva está asignada a un plu.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ValidaBaja = False
        Else
            ' PdvSku is queried only when PdvPlu had no match.
            Call Leer_Sku()
            If bolExiste Then
                Beep()
                MessageBox.Show("La tabla de iva está signada a un upc / sku.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ValidaBaja = False
            Else
                ValidaBaja = True
            End If
        End If
    End Function

    Private Sub Leer_Plu()
        Try
            bolExiste = False
            cnnBDRef.ConnectionString = modstrcnnBDPdv
            cnnBDRef.Open()
            strRef = "SELECT * FROM PdvPlu WHERE PdvPlu_TabIva = @TabIva"
            cmdRef = New SqlCommand(strRef, cnnBDRef)
            cmdRef.Parameters.AddWithValue("@TabIva", ValorParam(strTabX))
            dapRef.SelectCommand = New SqlCommand(strRef, cnnBDRef)
            darRef = cmdRef.ExecuteReader
            ' Only existence matters, so reading the first row is enough.
            If darRef.HasRows Then
                If darRef.Read Then
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            ' An error is treated as a match so that the delete stays blocked.
            bolExiste = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdRef.Dispose()
            dapRef.Dispose()
            If Not darRef Is Nothing Then darRef.Close()
            cnnBDRef.Close()
            cnnBDRef.Dispose()
        End Try
    End Sub

    Private Sub Leer_Sku()
        Try
            bolExiste = False
            ' The connection string is set again on each call because the Finally block closes and
            ' disposes the shared connection.
            cnnBDRef.ConnectionString = modstrcnnBDPdv
            cnnBDRef.Open()
            strRef = "SELECT * FROM PdvSku WHERE PdvSku_TabIva = @TabIva"
            cmdRef = New SqlCommand(strRef, cnnBDRef)
            cmdRef.Parameters.AddWithValue("@TabIva", ValorParam(strTabX))
            dapRef.SelectCommand = New SqlCommand(strRef, cnnBDRef)
            darRef = cmdRef.ExecuteReader
            If darRef.HasRows Then
                If darRef.Read Then
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            bolExiste = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdRef.Dispose()
            dapRef.Dispose()
            If Not darRef Is Nothing Then darRef.Close()
            cnnBDRef.Close()
            cnnBDRef.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_TabIva()
        Try
            cnnBDIva.ConnectionString = modstrcnnBDPdv
            cnnBDIva.Open()
            strIva = "SELECT * FROM vwIva "
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDIva)
            dasIva = New DataSet
            dapIva.Fill(dasIva, "tabIva")
            datIva = dasIva.Tables("tabIva")

            ' --- checamos si tiene contenido el dataset
            If Not (dasIva Is Nothing) Then
                davIva = New DataView
                davIva = dasIva.Tables("tabIva").DefaultView
                grdIva.DataSource = davIva
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIva.Dispose()
            dasIva.Dispose()
            cnnBDIva.Close()
            cnnBDIva.Dispose()
        End Try
        ' This runs even after a failed fill. In that case davIva still holds the previous view,
        ' or the initial empty one, and the count reflects it.
        lblReg.Text = davIva.Count.ToString
    End Sub

    Private Sub Leer_TablaIva()
        Try
            bolExiste = False
            ' Cleared first so that a key that is not found leaves the box empty.
            txtPor.Text = ""
            cnnBDIva.ConnectionString = modstrcnnBDPdv
            cnnBDIva.Open()
            strIva = "SELECT * FROM PdvIva WHERE PdvIva_Cve = @Cve"
            cmdIva = New SqlCommand(strIva, cnnBDIva)
            cmdIva.Parameters.AddWithValue("@Cve", ValorParam(txtCve.Text))
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDIva)
            darIva = cmdIva.ExecuteReader
            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        ' Ordinal 1 is the percentage column, matching the (@Cve,@Porc) order used
                        ' by the insert. A NULL or non-decimal value throws here, so 0 is shown
                        ' instead.
                        decPor = darIva.GetDecimal(1)
                    Catch ex As Exception
                        decPor = 0
                    End Try
                    ' For example, 16 shows as "16.00" and 0.5 as "0.50".
                    txtPor.Text = Format(decPor, "#0.00").ToString
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            ' bolExiste stays False after an error, so a later save would try an INSERT.
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            If Not darIva Is Nothing Then darIva.Close()
            cnnBDIva.Close()
            cnnBDIva.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        Try
            ' Text that CDec cannot parse under the current culture is not saved; an empty box is
            ' saved as 0.
            decPor = CDec(txtPor.Text)
        Catch ex As Exception
            decPor = 0
            ' Text that is not blank but cannot be parsed returns before any write, leaving the
            ' fields open for correction. A blank box keeps 0 and is saved.
            If txtPor.Text.Trim <> "" Then
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPor.Focus()
                Exit Sub
            End If
        End Try

        Try
            If bolExiste Then
                strIva = "UPDATE PdvIva SET " & _
                    "PdvIva_Porc = @Porc" & _
                    " WHERE PdvIva_Cve = @Cve"
                dapIva.UpdateCommand = New SqlCommand(strIva, cnnBDIva)
                strDatos = strIva
                ' A fresh parameter array is built for each write because a SqlParameter can
                ' belong to only one parameter collection, and Actualiza_datos adds them to a new
                ' command each time.
                prmDatos = {New SqlParameter("@Porc", CObj(decPor)), New SqlParameter("@Cve", ValorParam(txtCve.Text))}
                Call Actualiza_datos()

                ' --- redefinimos el tipo de operación
                strMsg = txtCve.Text & "  " & Format(decPor, "#0.00") & "%"
                strTipo = "M"
                strActividad = "Modificación tabla de iva:  " & strMsg
                ' The audit record is written only when the write succeeded.
                If bolGrabado Then Call Registra_seguridad()
                Beep()
            Else
                bolExiste = True
                ' This positional insert relies on PdvIva having the key and percentage columns in
                ' that order.
                strIva = "INSERT INTO PdvIva VALUES (@Cve,@Porc)"
                dapIva.InsertCommand = New SqlCommand(strIva, cnnBDIva)
                strDatos = strIva
                prmDatos = {New SqlParameter("@Cve", ValorParam(txtCve.Text)), New SqlParameter("@Porc", CObj(decPor))}
                Call Actualiza_datos()

                ' --- redefinimos el tipo de operación
                strMsg = txtCve.Text & "  " & Format(decPor, "#0.00") & "%"
                strTipo = "A"
                strActividad = "Alta tabla de iva:  " & strMsg
                If bolGrabado Then Call Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIva.Dispose()
        End Try

        ' Resetting disables Save and Delete until a new key is looked up.
        Call Inicializar_Campos()
    End Sub

    Private Sub Proceso_Borrar()
        Beep()
        ' Button2 makes No the default answer, so pressing Enter does not delete.
        Respuesta = MessageBox.Show("¿ Desea borrar tabla de iva " & txtCve.Text & " " & Format(decPor, "#0.00") & " ?" & Chr(13) & Chr(13) & "Confirmar...", "Borrar Tabla de iva...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        ' DialogResult.Yes and MsgBoxResult.Yes share the value 6, so this comparison holds.
        If Respuesta = MsgBoxResult.Yes Then
            strIva = "DELETE PdvIva WHERE PdvIva_Cve = @Cve"
            dapIva.DeleteCommand = New SqlCommand(strIva, cnnBDIva)
            strDatos = strIva
            prmDatos = {New SqlParameter("@Cve", ValorParam(txtCve.Text))}
            Call Actualiza_datos()

            ' --- redefinimos el tipo de operación
            strMsg = txtCve.Text & "  " & Format(decPor, "#0.00") & "%"
            strTipo = "B"
            strActividad = "Borrar tabla de iva:  " & strMsg
            If bolGrabado Then Call Registra_seguridad()
            Beep()
        End If
        ' This runs for a No answer as well, so the form is always reset after the prompt.
        Call Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Precondition: the caller must set strDatos and prmDatos before calling.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolGrabado = False
        Try
            cnnBDIva.ConnectionString = modstrcnnBDPdv
            cnnBDIva.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDIva)
            If prmDatos IsNot Nothing Then cmdDatos.Parameters.AddRange(prmDatos)
            ' Failures are shown, not rethrown; bolGrabado tells callers whether the write succeeded.
            cmdDatos.ExecuteNonQuery()
            bolGrabado = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDIva.Close()
            cnnBDIva.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_Campos()
        txtCve.Text = ""
        txtPor.Text = ""
        txtCve.Enabled = True
        txtPor.Enabled = False

        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtPor, "")
        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False

        txtCve.Focus()
    End Sub

    Private Function ValorParam(ByVal strValor As String) As Object
        ' Blank or whitespace-only input becomes DBNull; anything else is trimmed, so " 05 "
        ' becomes "05".
        If strValor.Trim = "" Then
            ValorParam = DBNull.Value
        Else
            ValorParam = strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' Passes the signed-in user and the strTipo and strActividad values set by the caller to
    ''' claRegSeg before calling its Registra_Seguridad.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call Inicializar_Campos()
        Call Exhibe_TabIva()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call Proceso_grabar()
        ' The grid is reloaded after every save attempt, including failed ones.
        Call Exhibe_TabIva()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Copied first because Leer_Plu and Leer_Sku read the key from strTabX, not from the text
        ' box.
        strTabX = txtCve.Text
        ' A blocked delete leaves the fields and buttons as they were, so the record can still be
        ' saved.
        If Not ValidaBaja() Then
            Exit Sub
        End If
        Call Proceso_Borrar()
        Call Exhibe_TabIva()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
