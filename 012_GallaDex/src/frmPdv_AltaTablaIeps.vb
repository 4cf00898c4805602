' Maintains the PdvIeps table of two-digit codes and percentages through a grid, a code box and a
' percentage box, using SQL built as text. Typing or picking a code pads it and reads the row,
' which fills the percentage, sets bolExiste and opens the percentage box. Saving then runs an
' UPDATE if the code was found or an INSERT if not, and deleting first checks PdvPlu and PdvSku
' for references. Each write goes through Actualiza_datos and is logged with Registra_seguridad
' only when it succeeded. Every database method opens and closes its own connection.
Option Explicit On 
Option Strict Off

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports dllActualizaBDPdv

Public Class frmPdv_AltaTablaIeps

    ''' <summary>
    ''' Shared by Exhibe_TabIeps, Leer_TablaIva and Actualiza_datos; each assigns the connection
    ''' string before opening because each closes and disposes the connection in its Finally.
    ''' </summary>
    Dim cnnBDIva As New SqlConnection()
    Dim cnnBDSum As New SqlConnection()
    Dim cnnBDRef As New SqlConnection()
    Private dapIva As New SqlDataAdapter()
    Dim cmdIva As New SqlCommand
    Dim darIva As SqlDataReader
    Private dasIva As New DataSet()
    Private davIva As New DataView()
    Dim datIva As New DataTable()
    Dim strIva As String

    Private dapRef As New SqlDataAdapter()
    Dim cmdRef As New SqlCommand
    Dim darRef As SqlDataReader
    Private dasRef As New DataSet()
    Private davRef As New DataView()
    Dim datRef As New DataTable()
    Dim strRef As String

    Dim cmdSum As New SqlCommand
    Dim strSum As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' Holds the delete confirmation's DialogResult; with Option Strict Off it is compared directly
    ''' with vbYes.
    ''' </summary>
    Dim Respuesta As Object
    ''' <summary>
    ''' Shared flag with two meanings: Leer_TablaIva sets it when the code's row exists, which
    ''' decides UPDATE versus INSERT, while Leer_Plu and Leer_Sku overwrite it when the code is
    ''' still referenced.
    ''' </summary>
    Dim bolExiste As Boolean
    Dim bolGrabado As Boolean

    Dim intI, intK, intSum As Integer
    Dim strCveBtn As String
    Dim strMsg As String

    Dim strTabX, strCve As String

    ''' <summary>
    ''' Stays True until Load finishes so that clearing txtCve during startup does not trigger a
    ''' lookup.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' Last percentage read or entered; the delete confirmation and log text show it.
    ''' </summary>
    Dim decPor As Decimal

    Private Sub frmPdv_AltaTablaIeps_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Tabla de ieps
        Inicializar_Campos()
        Exhibe_TabIeps()

        ' Enables the TextChanged lookup only after the grid has been filled.
        bLoad = False

        If mRes = 1 Then
            Dim FormSize As New claseResizeForm
            FormSize.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdIva
            FormSize.ResizeGrid()
            Me.CenterToScreen()
        End If

        Dim objLogoSierra As New claseLogoSierra
        objLogoSierra.clase_ExhibeLogo()
        Try
            PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = objLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        txtCve.Focus()
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad Then Exit Sub
        ' The lookup runs only once the code reaches MaxLength. The code is left-padded to two
        ' characters, so "7" becomes "07". A longer trimmed text gives StrDup a negative count,
        ' which throws and falls back to "00".
        If Len(Me.txtCve.Text) = Me.txtCve.MaxLength Then
            Try
                strCve = StrDup(2 - Len(Me.txtCve.Text.Trim), "0") & Me.txtCve.Text.Trim
            Catch ex As Exception
                strCve = "00"
            End Try
            Leer_TablaIva()
            ' Delete is offered only for a code that already exists, while Save is always enabled
            ' so a new code can be added.
            If bolExiste Then
                Me.CortarToolStripButton.Enabled = True
            Else
                Me.CortarToolStripButton.Enabled = False
            End If

            Me.GuardarToolStripButton.Enabled = True

            ' Locks the code until Inicializar_Campos runs after a save, delete or New.
            Me.txtCve.Enabled = False
            txtPor.Enabled = True
            txtPor.Focus()
        End If
    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Enter or Down pads the code to two digits. The new text raises TextChanged, which can
        ' then reach MaxLength and start the lookup.
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            If Len(Me.txtCve.Text) = 0 Then
                Me.txtCve.Focus()
            Else
                Me.txtCve.Text = StrDup(2 - Len(Me.txtCve.Text), "0") & Me.txtCve.Text
            End If
        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed, and so are all other characters except digits and
        ' control keys such as Backspace.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Click and double-click both copy the row's aCve into txtCve. The index is used on davIva
    ''' because the grid is bound to that view, so rows line up with the view's rows.
    ''' </summary>
    Private Sub grdIva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIva.DoubleClick, grdIva.Click
        If Me.grdIva.CurrentRowIndex = -1 Then
        Else
            grdIva.[Select](grdIva.CurrentRowIndex)
            Me.txtCve.Text = (davIva(grdIva.CurrentRowIndex)("aCve").ToString.Trim)
            Me.txtCve.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A code may be deleted only when no PLU and no UPC/SKU refers to it. The checks run in that
    ''' order, and the first hit shows a message and stops.
    ''' </summary>
    Private Function ValidaBaja() As Boolean
        Leer_Plu()
        If bolExiste Then
            Beep()
            MessageBox.Show("La tabla de iva está asignada a un plu.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return False
        End If

        Leer_Sku()
        If bolExiste Then
            Beep()
            MessageBox.Show("La tabla de iva está signada a un upc / sku.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return False
        End If

        Return True

    End Function

    Private Sub Leer_Plu()
        Dim BDPdv As String
        Try
            bolExiste = False

            BDPdv = modstrcnnBDPdv
            cnnBDRef.ConnectionString = BDPdv
            cnnBDRef.Open()
            ' Characters 99 and 100 of PdvPlu_Vec are compared with the code in strTabX, so the
            ' code is stored inside that column.
            strRef = "SELECT * FROM PdvPlu WHERE SUBSTRING(PdvPlu_Vec, 99, 2) = " & PreparaStr(strTabX)

            cmdRef = New SqlCommand(strRef, cnnBDRef)
            dapRef.SelectCommand = New SqlCommand(strRef, cnnBDRef)

            darRef = cmdRef.ExecuteReader()

            If darRef.HasRows Then
                If darRef.Read() Then
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            ' A failed query counts as "referenced", so ValidaBaja blocks the delete instead of
            ' allowing it.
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
        Dim BDPdv As String
        Try
            bolExiste = False

            BDPdv = modstrcnnBDPdv
            cnnBDRef.ConnectionString = BDPdv
            cnnBDRef.Open()
            ' Same check as Leer_Plu, applied to characters 99 and 100 of PdvSku_Vec.
            strRef = "SELECT * FROM PdvSku WHERE SUBSTRING(PdvSku_Vec, 99, 2) = " & PreparaStr(strTabX)

            cmdRef = New SqlCommand(strRef, cnnBDRef)
            dapRef.SelectCommand = New SqlCommand(strRef, cnnBDRef)

            darRef = cmdRef.ExecuteReader()

            If darRef.HasRows Then
                If darRef.Read() Then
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


#Region "Tabla de Iva"
    Private Sub Exhibe_TabIeps()
        Dim BDPdv As String
        Try
            BDPdv = modstrcnnBDPdv
            cnnBDIva.ConnectionString = BDPdv
            cnnBDIva.Open()
            ' The columns are aliased aCve and aPor. grdIva_Click reads "aCve" from the view, so
            ' the aliases must match.
            strIva = "SELECT PdvIeps_Cve AS aCve, PdvIeps_Porc AS aPor FROM PdvIeps"
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDIva)
            dasIva = New DataSet()
            dapIva.Fill(dasIva, "tabIva")
            datIva = dasIva.Tables("tabIva")
            If Not (dasIva Is Nothing) Then
                'aqui controla vistas de 1 campo de la tabla 
                davIva = New DataView()
                davIva = dasIva.Tables("tabIva").DefaultView
                grdIva.DataSource = davIva
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIva.Dispose()
            dasIva.Dispose()
            cnnBDIva.Close()
            cnnBDIva.Dispose()
        End Try

        ' Runs after Finally. If the query failed, davIva is the previous view and the count shown
        ' is the old one.
        lblReg.Text = davIva.Count.ToString
    End Sub

    Private Sub Leer_TablaIva()
        Dim BDPdv As String
        Try
            bolExiste = False
            ' Clears the percentage first so a code that is not found leaves the box empty with
            ' bolExiste False.
            txtPor.Text = ""


            BDPdv = modstrcnnBDPdv
            cnnBDIva.ConnectionString = BDPdv
            cnnBDIva.Open()
            strIva = "SELECT * FROM PdvIeps WHERE PdvIeps_Cve = " & PreparaStr(strCve)
            cmdIva = New SqlCommand(strIva, cnnBDIva)
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDIva)

            darIva = cmdIva.ExecuteReader()

            If darIva.HasRows Then
                If darIva.Read() Then
                    Try
                        ' Reads the second column of SELECT *, which relies on the column order
                        ' code then percentage, the same order the INSERT uses. A NULL or
                        ' non-decimal value is shown as 0.
                        decPor = darIva.GetDecimal(1)
                    Catch ex As Exception
                        decPor = 0
                    End Try
                    ' "#0.00" keeps at least one integer digit and two decimals, so 8 shows as
                    ' "8.00" and 0.5 as "0.50".
                    txtPor.Text = Format(decPor, "#0.00").ToString
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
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
            ' A percentage that cannot be converted is not saved; an empty box is saved as 0.
            decPor = CDec(txtPor.Text)
        Catch ex As Exception
            decPor = 0
            If txtPor.Text.Trim <> "" Then
                MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPor.Focus()
                Exit Sub
            End If
        End Try

        Try
            ' strCve is recomputed here, but the statements below build their WHERE and VALUES
            ' from txtCve.Text.
            strCve = StrDup(2 - Len(Me.txtCve.Text.Trim), "0") & Me.txtCve.Text.Trim
        Catch ex As Exception
            strCve = "00"
        End Try

        Try

            ' bolExiste still holds the result of the last Leer_TablaIva. For code "03" and
            ' percentage 8.5, with a period as decimal separator, the statement is UPDATE PdvIeps
            ' SET PdvIeps_Porc = '8.5' WHERE PdvIeps_Cve = '03'.
            If bolExiste Then
                strIva = "UPDATE PdvIeps SET PdvIeps_Porc = " & PreparaStr(decPor) _
                    & " WHERE PdvIeps_Cve = " & PreparaStr(txtCve.Text)

                ' The adapter's command is only assigned; the statement actually runs through
                ' strDatos in Actualiza_datos.
                dapIva.UpdateCommand = New SqlCommand(strIva, cnnBDIva)
                strDatos = strIva
                Actualiza_datos()

                strMsg = txtCve.Text & "  " & Format(decPor, "#0.00") & "%"
                ' Log type codes used by this form: M for a change, A for an addition, B for a
                ' deletion.
                strTipo = "M"
                strActividad = "Modificación tabla de ieps:  " & strMsg
                If bolGrabado Then Registra_seguridad()
                Beep()
            Else
                ' Set before the INSERT, so a second save without a new lookup would take the
                ' UPDATE branch.
                bolExiste = True
                strIva = "INSERT INTO PdvIeps VALUES (" & PreparaStr(txtCve.Text) & "," _
                & PreparaStr(decPor) & ")"

                dapIva.InsertCommand = New SqlCommand(strIva, cnnBDIva)
                strDatos = strIva
                Actualiza_datos()

                strMsg = txtCve.Text & "  " & Format(decPor, "#0.00") & "%"
                strTipo = "A"
                strActividad = "Alta tabla de ieps:  " & strMsg
                If bolGrabado Then Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIva.Dispose()
        End Try

        Inicializar_Campos()
    End Sub
    Private Sub Proceso_Borrar()
        Beep()
        ' The default button is Button2 (No), so pressing Enter does not delete. The percentage
        ' shown is decPor from the last lookup.
        Respuesta = MessageBox.Show("¿ Desea borrar tabla de ieps " & txtCve.Text & " " & Format(decPor, "#0.00") & " ?" & Chr(13) & Chr(13) & "Confirmar...", "Borrar Tabla de ieps...", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If Respuesta = vbYes Then

            ' T-SQL allows DELETE without FROM, so this removes the row with this code.
            strIva = "DELETE PdvIeps WHERE PdvIeps_Cve = " & PreparaStr(txtCve.Text)

            dapIva.DeleteCommand = New SqlCommand(strIva, cnnBDIva)
            strDatos = strIva
            Actualiza_datos()

            strMsg = txtCve.Text & "  " & Format(decPor, "#0.00") & "%"
            strTipo = "B"
            strActividad = "Borrar tabla de ieps:  " & strMsg
            If bolGrabado Then Registra_seguridad()
            Beep()
        End If

        ' Runs whatever the answer, so even a cancelled delete returns the form to code entry.
        Inicializar_Campos()

    End Sub
    ''' <summary>
    ''' Runs whatever statement is in strDatos on a fresh open of cnnBDIva. bolGrabado is reset
    ''' first so a failure reports False.
    ''' </summary>
    Private Sub Actualiza_datos()
        Dim BDPdv As String

        bolGrabado = False
        Try
            BDPdv = modstrcnnBDPdv
            cnnBDIva.ConnectionString = BDPdv
            cnnBDIva.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDIva)
            cmdDatos.ExecuteNonQuery()
            bolGrabado = True

            ' The GoTo leaves the Try, but Finally still closes the connection. Errors are only
            ' shown, not rethrown; bolGrabado tells callers whether to write the security log.
            GoTo Salida

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDIva.Close()
            cnnBDIva.Dispose()
        End Try
Salida:
    End Sub
    ''' <summary>
    ''' Returns the form to its starting state: both boxes empty, only the code editable, errors
    ''' cleared, and Save and Delete disabled until a code is looked up.
    ''' </summary>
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

#End Region

#Region "Funciones"
    ''' <summary>
    ''' Blank input becomes unquoted NULL. Otherwise single quotes are doubled and the trimmed value
    ''' is wrapped in quotes, so " O'X " becomes 'O''X'. Decimals reach this String parameter
    ''' through Option Strict Off conversion.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If

    End Function

    ''' <summary>
    ''' Copies the user number, the trimmed user name, the type code and the trimmed activity into
    ''' claRegSeg, then has it record the entry.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub
#End Region

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        Inicializar_Campos()
        ' Reloads the grid as well as clearing the fields, picking up changes made elsewhere.
        Exhibe_TabIeps()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Proceso_grabar()
        ' The grid is refreshed even when Proceso_grabar exited early on an invalid percentage.
        Exhibe_TabIeps()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' strTabX carries the code into Leer_Plu and Leer_Sku; it is taken before ValidaBaja runs.
        strTabX = txtCve.Text

        ' When the code is referenced, the handler stops here: the fields are not reset and the
        ' grid is not reloaded.
        If Not ValidaBaja() Then Exit Sub

        Proceso_Borrar()
        Exhibe_TabIeps()

        Cursor.Current = Cursors.Default
    End Sub


End Class
