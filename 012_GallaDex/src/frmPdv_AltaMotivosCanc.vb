' Maintains the cancellation-reason records in table PdvMca through a Windows Forms dialog whose
' grid lists view vwMca. When the key box reaches its maximum length, Leer_Motivos loads the
' description and sets bolExiste. Save uses bolExiste to choose UPDATE or INSERT, and Delete first
' checks PdvCdx for rows that use the key. Both put their SQL text in strDatos and run it through
' Actualiza_datos. That method sets bolGrabado, which gates the audit entry written by
' Registra_seguridad. Each action ends with Inicializar_Campos, and the button handlers then call
' Exhibe_grid to reload the grid.
Imports System.Data.SqlClient

Public Class frmPdv_AltaMotivosCanc

    '   Tabla de Motivos (Canceladas)

    Private cnnBDPdv As New SqlConnection
    ''' <summary>
    ''' Each connection is opened, then closed and disposed inside the single method that uses it,
    ''' so no connection stays open between events.
    ''' </summary>
    Private cnnBDMot As New SqlConnection
    Private cnnBDSum As New SqlConnection
    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As New DataSet
    Private davPdv As New DataView
    Private datPdv As New DataTable
    Private strPdv As String
    Private cmdSum As New SqlCommand
    Private strSum As String

    Private dapMot As New SqlDataAdapter
    Private cmdMot As New SqlCommand
    Private darMot As SqlDataReader
    Private dasMot As New DataSet
    Private davMot As New DataView
    Private datMot As New DataTable
    Private strMot As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    ''' <summary>
    ''' Set to True by Actualiza_datos only after ExecuteNonQuery succeeds; the save and delete
    ''' paths write an audit entry only when it is True.
    ''' </summary>
    Private bolGrabado As Boolean

    ''' <summary>
    ''' bolExiste is True when the current key was found in PdvMca; it selects UPDATE over INSERT
    ''' and enables the delete button.
    ''' </summary>
    Private Respuesta As Object, bolExiste As Boolean

    Private intI As Integer
    Private intK As Integer
    ''' <summary>
    ''' Number of PdvCdx rows that reference the reason; Leer_Ventas sets it to zero when the query
    ''' fails.
    ''' </summary>
    Private intSum As Integer

    Private strCveBtn As String

    'Variables TPV
    Private strPanX As String
    ''' <summary>
    ''' Holds the key being deleted; it is copied from txtCve just before ValidaBaja runs.
    ''' </summary>
    Private strMotX As String
    Private strBtnX As String
    Private strPluX As String
    Private strImgX As String
    Private strTxtX As String
    Private strMsg As String
    Private intNegBlaX As Integer
    Private intNorNegX As Integer
    Private intTamLetX As Integer
    ''' <summary>
    ''' Grid row remembered across a save so the selection can be restored after the grid is
    ''' rebound.
    ''' </summary>
    Private intCRI As Integer
    ''' <summary>
    ''' Stays True while Load clears txtCve, so the TextChanged handler does not run a lookup on the
    ''' empty key.
    ''' </summary>
    Private bLoad As Boolean = True

    Public Sub New()
        MyBase.New()
        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()
        'Agregue cualquier inicialización después de la llamada a InitializeComponent()
    End Sub

    ''' <summary>
    ''' Clears the fields and fills the grid before bLoad is lowered. The form and grid are resized
    ''' only when mRes is 1, and failures loading the logo or icon are ignored.
    ''' </summary>
    Private Sub frmPdv_AltaMotivosCanc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar_Campos()
        Exhibe_grid()
        bLoad = False

        If (mRes = 1) Then
            Dim claFor As New claseResizeForm
            claFor.ResizeForm(Me, mWidht, mHeight)

            ' ResizeGrid takes no argument, so mGrd must point at this grid before it is called.
            mGrd = grdMot
            claFor.ResizeGrid()

            CenterToScreen()
        End If

        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()

        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Icon = claLogo.clase_icon
        Catch ex As Exception

        End Try

        txtCve.Focus()

    End Sub

    ''' <summary>
    ''' Acts only when the key length equals MaxLength. It looks up the key, locks the key box,
    ''' unlocks the description and enables Save, while Delete is enabled only for an existing key.
    ''' Example: if MaxLength is 2, typing "0" does nothing and "05" triggers the lookup.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad Then Return

        If Len(txtCve.Text) = txtCve.MaxLength Then

            Leer_Motivos()

            If bolExiste Then
                CortarToolStripButton.Enabled = True
            Else
                CortarToolStripButton.Enabled = False
            End If

            GuardarToolStripButton.Enabled = True
            txtCve.Enabled = False
            txtDes.Enabled = True
            txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' On Enter or Down, an empty key keeps the focus. Otherwise the key is left-padded with zeros
    ''' to two characters, so "7" becomes "07", and that text change fires TextChanged.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            If Len(txtCve.Text) = 0 Then
                txtCve.Focus()
                Exit Sub
            End If

            txtCve.Text = StrDup(2 - Len(txtCve.Text), "0") & txtCve.Text
        End If
    End Sub

    ''' <summary>
    ''' Swallows the Enter, Tab and Escape characters and accepts digits and other control
    ''' characters such as Backspace. Every other character is rejected.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Exit Sub
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Copies the clicked row's trimmed aCve into the key box, and TextChanged then loads that
    ''' record.
    ''' </summary>
    Private Sub grdMot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMot.Click
        If grdMot.CurrentRowIndex = -1 Then
            Exit Sub
        End If

        grdMot.Select(grdMot.CurrentRowIndex)
        txtCve.Text = davMot.Item(grdMot.CurrentRowIndex).Item("aCve").ToString.Trim
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Allows a deletion only when no sales row references the reason, as counted by Leer_Ventas.
    ''' </summary>
    Private Function ValidaBaja() As Boolean

        Leer_Ventas()

        If intSum > 0 Then
            Beep()
            MessageBox.Show("El motivo de cancelación ya fue registrado en ventas.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Counts PdvCdx rows whose PdvCdx_Mca equals strMotX. A blank key becomes DBNull, and under
    ''' SQL NULL comparison that matches no rows, giving 0. Any exception also leaves intSum at 0.
    ''' </summary>
    Private Sub Leer_Ventas()

        Try
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()

            strSum = "SELECT COUNT(PdvCdx_Con) FROM PdvCdx WHERE PdvCdx_Mca = @Mca"

            cmdSum = New SqlCommand(strSum, cnnBDSum)
            cmdSum.Parameters.AddWithValue("@Mca", PreparaStr(strMotX))

            Dim orsVer As Object = (cmdSum.ExecuteScalar)

            If IsDBNull(orsVer) Then
                intSum = 0
            Else
                intSum = CInt(orsVer)
            End If
        Catch ex As Exception
            intSum = 0
        End Try

        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

    ''' <summary>
    ''' Reloads all of vwMca into a new DataSet and binds its DefaultView to the grid. lblReg is set
    ''' after the Finally block, so after an error it shows the count of the previous view.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try

            cnnBDMot.ConnectionString = modstrcnnBDPdv
            cnnBDMot.Open()

            strMot = "SELECT * FROM vwMca "

            dapMot.SelectCommand = New SqlCommand(strMot, cnnBDMot)
            dasMot = New DataSet

            dapMot.Fill(dasMot, "tabMca")

            datMot = dasMot.Tables("tabMca")

            If Not (dasMot Is Nothing) Then

                davMot = New DataView
                davMot = dasMot.Tables("tabMca").DefaultView

                grdMot.DataSource = davMot
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMot.Dispose()
            dasMot.Dispose()
            cnnBDMot.Close()
            cnnBDMot.Dispose()
        End Try

        lblReg.Text = davMot.Count.ToString
    End Sub

    ''' <summary>
    ''' Clears bolExiste and the description before querying, so a missing key leaves both empty.
    ''' </summary>
    Private Sub Leer_Motivos()

        Try
            bolExiste = False
            txtDes.Text = ""

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            strPdv = "SELECT * FROM PdvMca WHERE PdvMca_Cve = @Cve"

            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            cmdPdv.Parameters.AddWithValue("@Cve", PreparaStr(txtCve.Text))
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)

            darPdv = cmdPdv.ExecuteReader

            If darPdv.HasRows AndAlso darPdv.Read Then
                Try
                    ' The description is the second column. A NULL or non-string value leaves the
                    ' box blank, but the key still counts as existing.
                    txtDes.Text = darPdv.GetString(1).Trim
                Catch ex As Exception
                    txtDes.Text = ""
                End Try

                bolExiste = True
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
    ''' A valid description is required first. The form is reset at the end whether or not the write
    ''' succeeded.
    ''' </summary>
    Private Sub Proceso_grabar()

        If ValidaDesc() = False Then
            txtDes.Focus()
            Exit Sub
        End If

        Try
            If bolExiste Then
                strMot = "UPDATE PdvMca SET PdvMca_Des = @Des" & _
                " WHERE PdvMca_Cve = @Cve"

                dapMot.UpdateCommand = New SqlCommand(strMot, cnnBDPdv)

                strDatos = strMot
                Actualiza_datos()

                strMsg = txtCve.Text & " " & txtDes.Text

                strTipo = "M"
                strActividad = "Modificación motivo de cancelación:  " & strMsg
                If bolGrabado Then Registra_seguridad()

                Beep()
            Else
                ' bolExiste is raised before the INSERT runs, even though the insert may still
                ' fail.
                bolExiste = True

                ' The positional VALUES list requires PdvMca to have exactly the key and the
                ' description as its columns, in that order.
                strMot = "INSERT INTO PdvMca VALUES (@Cve" & _
                    ",@Des)"

                dapMot.InsertCommand = New SqlCommand(strMot, cnnBDPdv)

                strDatos = strMot
                Actualiza_datos()

                strMsg = txtCve.Text & " " & txtDes.Text

                strTipo = "A"
                strActividad = "Alta motivo de cancelación:  " & strMsg
                If bolGrabado Then Registra_seguridad()

                Beep()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMot.Dispose()
        End Try
        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Asks for confirmation with No as the default button; only a Yes deletes the row and logs
    ''' audit type "B".
    ''' </summary>
    Private Sub Proceso_Borrar()

        Beep()
        Respuesta = MessageBox.Show("¿ Desea borrar el motivo de cancelación " & txtCve.Text & " " & txtDes.Text.Trim & " ?" & vbCr & vbCr & "Confirmar...", "Borrar motivo de cancelación...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If Respuesta = vbYes Then

            strMot = "DELETE PdvMca WHERE PdvMca_Cve = @Cve"

            dapMot.DeleteCommand = New SqlCommand(strMot, cnnBDMot)

            strDatos = strMot
            Actualiza_datos()

            strMsg = txtCve.Text & " " & txtDes.Text

            strTipo = "B"
            strActividad = "Borrar motivo de cancelación:  " & strMsg
            If bolGrabado Then Registra_seguridad()

            Beep()
        End If

        Inicializar_Campos()
    End Sub

    Private Sub Actualiza_datos()

        bolGrabado = False
        Try

            cnnBDMot.ConnectionString = modstrcnnBDPdv
            cnnBDMot.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDMot)
            cmdDatos.Parameters.AddWithValue("@Cve", PreparaStr(txtCve.Text))
            cmdDatos.Parameters.AddWithValue("@Des", PreparaStr(txtDes.Text))
            cmdDatos.ExecuteNonQuery()
            bolGrabado = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDMot.Close()
            cnnBDMot.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Rejects an empty description or one that starts with a space and flags the box through the
    ''' ErrorProvider. Example: " abc" is rejected, while "abc " passes.
    ''' </summary>
    Private Function ValidaDesc() As Boolean

        If txtDes.Text = "" Or Len(txtDes.Text) = 0 _
            Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()

            ErrorProv.SetError(Me.txtDes, "Debe ingresar una descripción")

            Return False
        Else
            ErrorProv.SetError(Me.txtDes, "")

            Return True

        End If

    End Function

    ''' <summary>
    ''' Returns the form to key-entry mode: key editable, description locked, error marks cleared,
    ''' and Save and Delete disabled.
    ''' </summary>
    Private Sub Inicializar_Campos()
        'Inicializar Campos
        txtCve.Text = ""
        txtDes.Text = ""
        txtCve.Enabled = True
        txtDes.Enabled = False

        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtDes, "")
        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Trims the value and returns DBNull when nothing is left, so "  " becomes DBNull and " 05 "
    ''' becomes "05".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' Opens the lookup dialog, which leaves the chosen key in mCveMot. Setting txtCve fires
    ''' TextChanged, and Leer_Motivos then recomputes bolExiste.
    ''' </summary>
    Private Sub ConsultarMotivosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarMotivosToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmPdv_ConsultarMot
        frm.ShowDialog()
        frm.Dispose()

        If mCveMot = "" Then
            txtCve.Focus()
        Else
            bolExiste = True
            txtCve.Text = mCveMot
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the signed-in user and the pending strTipo and strActividad into claRegSeg, then
    ''' writes the entry.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Exhibe_grid()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves, reloads the grid and reselects the row that was current before the save, using row 0
    ''' when none was. A row index that no longer exists raises an exception, which is ignored.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        Try
            intCRI = grdMot.CurrentRowIndex
        Catch ex As Exception
            intCRI = 0
        End Try

        Proceso_grabar()

        Exhibe_grid()

        If grdMot.CurrentRowIndex = -1 Then
        Else
            If intCRI = -1 Then intCRI = 0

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
    ''' The key is captured into strMotX before ValidaBaja, because Leer_Ventas queries by that
    ''' field.
    ''' </summary>
    Private Sub CortarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        strMotX = txtCve.Text
        If Not ValidaBaja() Then Exit Sub

        Proceso_Borrar()

        Exhibe_grid()
        Cursor.Current = Cursors.Default
    End Sub

End Class
