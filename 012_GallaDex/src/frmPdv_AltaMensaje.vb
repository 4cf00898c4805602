' Maintains the message lines that each point-of-sale terminal shows, stored in PdvMsg. The user
' types a two-digit terminal code, which is checked against PdvPos or accepted as one of the
' special codes "00" and "99". The grid then lists that terminal's lines from vwMsg. Clicking a
' row loads its line number and text, Enter saves the line as an update or an insert, a
' double-click deletes it, and Duplicar replaces another terminal's lines with a copy of these.
' The steps pass state through form fields such as strCve, bolNuevoCdx, bolExistePos, bolErrDup
' and davCdx, and every change is written to the security log.
Imports ControlTextBoxEntero
Imports ControlTextBoxString
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Math


Public Class frmPdv_AltaMensaje
    Inherits System.Windows.Forms.Form

#Region " Variables "

    ''' <summary>
    ''' Three separate connections are used: cnnBDPdv for the grid and for writes, cnnBDPos for
    ''' terminal lookups, and cnnBDMsg for the existence check on a message line. Each routine opens
    ''' its connection and closes it again.
    ''' </summary>
    Private cnnBDPdv As New SqlConnection
    Private cnnBDPos As New SqlConnection
    Private cnnBDMsg As New SqlConnection
    Private frmImprime As New frmPdv_ImpReportes
    Private dapPos As New SqlDataAdapter
    Private cmdPos As New SqlCommand
    Private darPos As SqlDataReader
    Private dasPos As New DataSet
    Private davPos As New DataView
    Private datPos As New DataTable
    Private strPos As String
    Private dapCdx As New SqlDataAdapter
    Private cmdCdx As New SqlCommand
    Private dasCdx As New DataSet
    ''' <summary>
    ''' View of the current terminal's message rows. It is replaced on each Exhibe_Grid and is read
    ''' by the row click, by duplication and by printing.
    ''' </summary>
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private strCdx As String
    Private dapMsg As New SqlDataAdapter
    Private cmdMsg As New SqlCommand
    Private dasMsg As New DataSet
    Private davMsg As New DataView
    Private datMsg As New DataTable
    Private darMsg As SqlDataReader
    Private strMsg As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private intMensaje As Integer
    Private intI As Integer
    Private respuesta As Object
    ''' <summary>
    ''' True when the selected key has no PdvMsg row yet, so Proceso_Grabar inserts instead of
    ''' updating. Leer_Mensaje sets it before every save.
    ''' </summary>
    Private bolNuevoCdx As Boolean
    Private intReg As Integer
    Private strI As String
    Private decTot As Decimal
    Private decRes As Decimal
    Private intJ As Integer
    Private intM As Integer
    Private intL As Integer
    Private intP As Integer
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private strCta1 As String
    Private strNom1 As String
    Private strTot1 As String
    Private strCta2 As String
    Private strNom2 As String
    Private strTot2 As String
    Private strCta As String
    Private strNom As String
    Private strCtaX As String
    Private strNumX As String
    Private strReg1 As String
    Private strReg2 As String
    Private strNum1 As String
    Private strNum2 As String
    Private strFor As String
    Private strFor1 As String
    Private strFor2 As String
    Private strCtaMay As String
    Private strNomMay As String
    Private decSum As Decimal
    Private strSig As String
    Private strFiltro As String
    Private decSubTot(100) As Decimal
    Private decRub(3) As Decimal
    Private decRubro As Decimal
    Private decAct As Decimal
    Private decPas As Decimal
    Private decCap As Decimal
    Private strPlu As String
    Private strPlu2 As String
    Private strPlu3 As String
    Private intSubTot As Integer = 0
    Private intCRI As Integer
    Private bolRegGrd As Boolean
    Private bolExiste As Boolean
    Private bolValFor As Boolean
    Private bolExisteRep As Boolean
    ''' <summary>
    ''' Set by Leer_Pos after each lookup, and read by the TextChanged handlers to decide whether a
    ''' typed code is accepted.
    ''' </summary>
    Private bolExistePos As Boolean
    Private proLoc As New Process
    Private intMax As Integer 'Próximo número de registro
    Private strLinea As String
    Private strNumPlu As String
    Private strNomPlu As String
    Private strNcoPlu As String
    Private strCve As String
    Private strLin As String
    Private strDes As String
    Private strNomPos As String
    Private strCvePos As String
    Private intCon As Integer
    Private intAut As Integer
    Private intMaxOpc As Integer = 1 'Máximo número de opciones
    ''' <summary>
    ''' Menu items gated by user permissions, indexed from 1 to match intJ in Autoriza_Opciones.
    ''' </summary>
    Private ctrlMenu(1) As ToolStripMenuItem
    ''' <summary>
    ''' Stays True while the load handler initialises the controls, so the TextChanged handlers
    ''' ignore the programmatic text changes made then.
    ''' </summary>
    Private bLoad As Boolean = True
    ''' <summary>
    ''' Set by the duplication steps when a delete or insert fails, so the remaining steps are
    ''' skipped.
    ''' </summary>
    Private bolErrDup As Boolean
#End Region

    ''' <summary>
    ''' The combo must be filled before Proceso_inicializar, because that routine sets
    ''' cmbPos.SelectedIndex to 0, which an empty combo rejects.
    ''' </summary>
    Private Sub frmPdv_AltaMensaje_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Cargar combo
        Call Cargar_Combo()

        'Inicializar variables
        Call Proceso_inicializar()
        bLoad = False
        txtCve.Text = ""

        ' Autorización de opciones de usuario
        'Carga arreglo
        Call Carga_controles()

        'Autoriza opciones
        Call Autoriza_Opciones()

        'Autoriza botones
        Call Autoriza_botones()

        'Para redimensionar el formato
        If mRes = 1 Then 'si la resolución es de 1024
            ' The grid is handed over through the module variable mGrd before ResizeGrid is
            ' called, so the resize class can adjust its columns as well.
            Dim c As New claseResizeForm
            c.ResizeForm(Me, mWidht, mHeight)

            mGrd = grdCdx
            c.ResizeGrid()


            Me.CenterToScreen()
        End If

        'Obtiene logo y el ícono
        Dim logo1c As New claseLogoSierra
        logo1c.clase_ExhibeLogo()

        ' If the logo or the icon cannot be loaded, the error is ignored and the form keeps its
        ' design-time image and icon.
        Try
            PicLogo.Image = logo1c.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = logo1c.clase_icon
        Catch ex As Exception

        End Try


        txtCve.Focus()

    End Sub

    ''' <summary>
    ''' Acts only once the code reaches the box's MaxLength. A code found in PdvPos shows that
    ''' terminal's name. If it is not found, "00" (general message, 38 characters) and "99" (price
    ''' screen message, 20 characters) are still accepted, and any other code is flagged. On
    ''' acceptance the code box locks, so the key prefix stays fixed until Nuevo resets the form.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        Dim c As String

        If bLoad = False Then
            If Len(txtCve.Text) = txtCve.MaxLength Then
                strCvePos = txtCve.Text
                Leer_Pos()
                If bolExistePos = True Then
                    txtDes.MaxLength = 38
                    lblCar.Text = "38c"
                    Exhibe_Grid()

                    txtCve.Enabled = False
                    fraDes.Enabled = True
                    txtPosDup.Enabled = True
                    ErrorProv.SetError(txtCve, "")
                    lblDesPos.Text = strNomPos
                    txtDes.Focus()
                Else
                    c = txtCve.Text
                    Select Case c
                        Case "00"
                            txtDes.MaxLength = 38
                            lblCar.Text = "38c"
                            Exhibe_Grid()

                            bolExistePos = True
                            lblDesPos.Text = "MENSAJE GENERAL"
                            txtCve.Enabled = False
                            fraDes.Enabled = True
                            txtPosDup.Enabled = True
                            ErrorProv.SetError(txtCve, "")
                            txtDes.Focus()

                        Case "99"
                            txtDes.MaxLength = 20
                            lblCar.Text = "20c"
                            Exhibe_Grid()

                            bolExistePos = True
                            lblDesPos.Text = "MENSAJE EN PANTALLA DE PRECIOS"
                            txtCve.Enabled = False
                            fraDes.Enabled = True
                            txtPosDup.Enabled = True
                            ErrorProv.SetError(txtCve, "")
                            txtDes.Focus()
                        Case Else
                            Beep()
                            ErrorProv.SetError(txtCve, "No existe la terminal pos")
                            txtCve.Focus()
                    End Select
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Left-pads the code with zeros to two characters so that TextChanged sees a full code, for
    ''' example "5" becomes "05". An empty box just keeps the focus.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) = 0 Then
                txtCve.Focus()
            Else
                txtCve.Text = StrDup(2 - Len(txtCve.Text), "0") & txtCve.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so the box does not beep. Otherwise only digits and
    ''' control keys such as Backspace get through.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the duplication target: it must differ from the source code and must exist in
    ''' PdvPos. The Duplicar button is enabled only when both checks pass. Leer_Pos clears txtDes as
    ''' a side effect, and the terminal name it reads is not shown here.
    ''' </summary>
    Private Sub txtPosDup_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPosDup.TextChanged
        If bLoad = False Then
            If Len(txtPosDup.Text) = txtPosDup.MaxLength Then
                If txtCve.Text = txtPosDup.Text Then
                    Beep()
                    ErrorProv.SetError(txtPosDup, "Debe ser una pos diferente")
                    DuplicarToolStripButton.Enabled = False
                    txtCve.Focus()
                    Exit Sub
                End If


                strCvePos = txtPosDup.Text
                Leer_Pos()
                If bolExistePos = True Then
                    ErrorProv.SetError(txtPosDup, "")
                    Beep()
                    DuplicarToolStripButton.Enabled = True

                    txtPosDup.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtPosDup, "No existe la terminal pos")
                    DuplicarToolStripButton.Enabled = False

                    txtPosDup.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same zero-padding as for the source code, but an empty box sends the focus back to the
    ''' source code box.
    ''' </summary>
    Private Sub txtPosDup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPosDup.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPosDup.Text) = 0 Then
                txtCve.Focus()
            Else
                txtPosDup.Text = StrDup(2 - Len(txtPosDup.Text), "0") & txtPosDup.Text
            End If
        End If
    End Sub

    Private Sub txtPosDup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPosDup.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Grabar()
        End If
    End Sub

    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        Proceso_Clic()
    End Sub

    ''' <summary>
    ''' The row is loaded first so that Proceso_Borrar builds the delete key from that row's line
    ''' number.
    ''' </summary>
    Private Sub grdCdx_DoubleClick1(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick

        Proceso_Clic()
        Proceso_Borrar()

    End Sub

    ''' <summary>
    ''' Copies the clicked row into the editor. aLin is used directly as the combo index, because
    ''' the combo's item n is n padded to three digits; for example aLin "007" selects index 7,
    ''' "007". A bad or missing line number falls back to "000". Clearing bolNuevoCdx here is
    ''' provisional, because Leer_Mensaje decides again at save time.
    ''' </summary>
    Private Sub Proceso_Clic()
        Try
            intCRI = grdCdx.CurrentRowIndex
            grdCdx.CurrentRowIndex = intCRI
        Catch ex As Exception
            intCRI = 0
        End Try
        If Val(davCdx.Count) > 0 Then
            Try
                cmbPos.SelectedIndex = CInt(davCdx.Item(grdCdx.CurrentRowIndex)("aLin"))
            Catch ex As Exception
                cmbPos.SelectedIndex = 0
            End Try
            Try
                txtDes.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aDes").ToString
            Catch ex As Exception
                txtDes.Text = ""
            End Try
            grdCdx.Select(grdCdx.CurrentRowIndex)
            bolNuevoCdx = False
            cmbPos.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Looks up strCvePos in PdvPos. The terminal name is taken from the second column and trimmed,
    ''' with an empty name if that read fails. bolExistePos is reset first, so a failed query leaves
    ''' it False.
    ''' </summary>
    Private Sub Leer_Pos()
        Try
            bolExistePos = False
            txtDes.Text = ""
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " & PreparaStr(strCvePos)
            cmdPos = New SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            darPos = cmdPos.ExecuteReader
            If darPos.HasRows Then
                If darPos.Read Then
                    Try
                        strNomPos = darPos.GetString(1).Trim
                    Catch ex As Exception
                        strNomPos = ""
                    End Try
                    bolExistePos = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPos.Dispose()
            dapPos.Dispose()
            If Not darPos Is Nothing Then darPos.Close()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid with vwMsg rows whose aPos matches the entered code. The dataset is cleared
    ''' first so rows do not pile up across reloads.
    ''' </summary>
    Private Sub Exhibe_Grid()
        Try
            dasCdx.Clear()
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strCdx = "SELECT * FROM vwMsg WHERE aPos = " & PreparaStr(txtCve.Text)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDPdv)
            ' Mono's DataGrid, bound while its table fills, keeps row 0 from then on: it is bound again below.
            grdCdx.DataSource = Nothing
            dapCdx.Fill(dasCdx, "tabCdx")
            If Not dasCdx Is Nothing Then
                grdCdx.DataSource = dasCdx.Tables("tabCdx")
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
        ' The record count is read after the Finally block, so on a query error it shows whatever
        ' davCdx held from the previous load.
        lblReg.Text = davCdx.Count.ToString

        ' Moves the combo two entries past the grid's current row, for example row 0 selects
        ' "002". When that index is past the last item ("999"), it falls back to one past the row.
        If grdCdx.CurrentRowIndex <> -1 Then
            Try
                cmbPos.SelectedIndex = grdCdx.CurrentRowIndex + 2
            Catch ex As Exception
                cmbPos.SelectedIndex = grdCdx.CurrentRowIndex + 1
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Leer_Mensaje runs first so that bolNuevoCdx reflects whether the key exists. The key is the
    ''' two-digit terminal code followed by the three-digit line, for example "05" and "003" give
    ''' "05003". Mid then splits it back into the terminal and line for the log text.
    ''' </summary>
    Private Sub Proceso_Grabar()
        Leer_Mensaje()

        strCve = txtCve.Text & cmbPos.SelectedItem
        Try
            If bolNuevoCdx = False Then
                strCdx = "UPDATE PdvMsg SET PdvMsg_Des = " & "'" & Replace(txtDes.Text, "'", "''") & "' WHERE PdvMsg_Cve = " & PreparaStr(strCve)
                dapCdx.UpdateCommand = New SqlCommand(strCdx, cnnBDPdv)
                strDatos = strCdx
                Call Actualiza_Datos()

                strMsg = "Pos:" & Mid(strCve, 1, 2) & "  Lin:" & Mid(strCve, 3, 3) & " " & txtDes.Text
                strTipo = "M"
                strActividad = "Modificación mensaje:  " & strMsg
                Call Registra_seguridad()
                Beep()
            Else
                ' Values are given by position: composite key, terminal code, line number, then
                ' the text with its single quotes doubled.
                strCdx = "INSERT INTO PdvMsg VALUES (" & PreparaStr(strCve) & "," & PreparaStr(txtCve.Text) & "," & PreparaStr(CStr(cmbPos.SelectedItem)) & ",'" & Replace(txtDes.Text, "'", "''") & "')"
                dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDPdv)
                strDatos = strCdx
                Call Actualiza_Datos()

                strMsg = "Pos:" & Mid(strCve, 1, 2) & "  Lin:" & Mid(strCve, 3, 3) & " " & txtDes.Text
                strTipo = "A"
                strActividad = "Alta mensaje:  " & strMsg
                Call Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
        End Try

        Call Exhibe_Grid()

        txtDes.Text = ""
        txtPosDup.Text = ""
    End Sub

    ''' <summary>
    ''' Does nothing when the grid has no current row. The key is built from the combo, which
    ''' Proceso_Clic has just set to the clicked row's line.
    ''' </summary>
    Private Sub Proceso_Borrar()
        If grdCdx.CurrentRowIndex <> -1 Then

            respuesta = MessageBox.Show("¿ Desea borrar la linea de mensaje " & cmbPos.SelectedItem & " ?", _
            "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            ' MessageBox returns a DialogResult, and comparing it with MsgBoxResult.Yes works
            ' because both enums give Yes the value 6.
            If respuesta = MsgBoxResult.Yes Then
                strCve = txtCve.Text & cmbPos.SelectedItem
                Try
                    strCdx = "DELETE FROM PdvMsg WHERE PdvMsg_Cve = " & PreparaStr(strCve)
                    dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDPdv)
                    strDatos = strCdx
                    Call Actualiza_Datos()

                    strMsg = "Pos:" & Mid(strCve, 1, 2) & "  Lin:" & Mid(strCve, 3, 3)
                    strTipo = "B"
                    strActividad = "Borrar mensaje:  " & strMsg
                    Call Registra_seguridad()
                    Beep()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
                Call Exhibe_Grid()
            End If

            txtDes.Text = ""
            txtPosDup.Text = ""
            txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sets bolNuevoCdx to True, and sets it back to False only when a PdvMsg row with the current
    ''' key is read. Proceso_Grabar uses it to choose between UPDATE and INSERT.
    ''' </summary>
    Private Sub Leer_Mensaje()
        strCve = txtCve.Text & cmbPos.SelectedItem
        Try
            bolNuevoCdx = True
            cnnBDMsg.ConnectionString = modstrcnnBDPdv
            cnnBDMsg.Open()
            strMsg = "SELECT * FROM PdvMsg WHERE PdvMsg_Cve = " & PreparaStr(strCve)
            cmdMsg = New SqlCommand(strMsg, cnnBDMsg)
            dapMsg.SelectCommand = New SqlCommand(strMsg, cnnBDMsg)
            darMsg = cmdMsg.ExecuteReader
            If darMsg.HasRows Then
                If darMsg.Read Then
                    bolNuevoCdx = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdMsg.Dispose()
            dapMsg.Dispose()
            If Not darMsg Is Nothing Then darMsg.Close()
            cnnBDMsg.Close()
            cnnBDMsg.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the SQL left in strDatos by the caller.
    ''' </summary>
    Private Sub Actualiza_Datos()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' Each call opens and disposes its own connection. Errors are passed on to the caller,
            ' which shows them.
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            Throw New Exception("Error al actualizar datos: " & ex.Message, ex)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Variant used inside Duplicar_Mensaje's loop. It reuses the connection the loop already
    ''' opened, and on failure it shows the error and sets bolErrDup instead of throwing, so the
    ''' loop can stop.
    ''' </summary>
    Private Sub Actualiza_Datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolErrDup = True
        Finally
            cmdDatos.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Copies every row of the source terminal's grid view to the target terminal. The key is
    ''' rebuilt from the target code plus each row's line, for example target "07" and line "003"
    ''' give "07003". Rows without a line number are skipped, and the first failed insert stops the
    ''' loop and suppresses the log entry. The logged count is davCdx.Count, including any skipped
    ''' rows.
    ''' </summary>
    Private Sub Duplicar_Mensaje()

        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        bolErrDup = False
        For intI = 0 To davCdx.Count - 1
            ' Moving the grid cursor keeps the grid's current row in step with the row being
            ' copied.
            grdCdx.CurrentRowIndex = intI
            Try
                strLin = davCdx.Item(grdCdx.CurrentRowIndex)("aLin").ToString.Trim
            Catch ex As Exception
                strLin = ""
            End Try
            Try
                strDes = davCdx.Item(grdCdx.CurrentRowIndex)("aDes").ToString.TrimEnd
            Catch ex As Exception
                strDes = ""
            End Try
            If strLin <> "" Then
                strCve = txtPosDup.Text & strLin
                Call Duplicar_Linea()
                If bolErrDup = True Then Exit For
            End If
        Next
        If bolErrDup = False Then
            strMsg = "De Pos:" & txtCve.Text & "  a Pos:" & txtPosDup.Text & "  " & davCdx.Count.ToString & "  Líneas"
            strTipo = "P"
            strActividad = "Duplicar mensaje:  " & strMsg
            Call Registra_seguridad()
        End If
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        If bolErrDup = False Then Beep()


    End Sub

    ''' <summary>
    ''' Inserts one copied line using strCve, strLin and strDes as set by the loop, with the target
    ''' terminal as the terminal column.
    ''' </summary>
    Private Sub Duplicar_Linea()
        strCdx = "INSERT INTO PdvMsg VALUES (" & PreparaStr(strCve) & "," & PreparaStr(txtPosDup.Text) & "," & PreparaStr(strLin) & ",'" & Replace(strDes, "'", "''") & "')"
        dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDPdv)
        strDatos = strCdx
        Call Actualiza_Datos2()
    End Sub

    ''' <summary>
    ''' Deletes all of the target terminal's lines by the PdvMsg_Pos column before the copy, so that
    ''' the duplicate replaces them instead of colliding with existing keys. A failure sets
    ''' bolErrDup so the copy is skipped.
    ''' </summary>
    Private Sub Borrar_MensajePosDes()
        Try
            strCdx = "DELETE FROM PdvMsg WHERE PdvMsg_Pos = " & PreparaStr(txtPosDup.Text)
            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDPdv)
            strDatos = strCdx
            Call Actualiza_Datos()

            strMsg = "Pos:" & txtPosDup.Text
            strTipo = "B"
            strActividad = "Borrar mensaje:  " & strMsg
            Call Registra_seguridad()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            bolErrDup = True
        End Try

    End Sub


    ''' <summary>
    ''' Turns a value into an SQL literal. A blank value gives the unquoted word NULL. Otherwise
    ''' single quotes are doubled, the value is trimmed and it is wrapped in quotes, for example
    ''' "ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Returns the form to its initial state: the code box is unlocked and the editor and target
    ''' box are disabled. With the code box empty, PreparaStr yields NULL, so the grid filter
    ''' becomes aPos = NULL.
    ''' </summary>
    Private Sub Proceso_inicializar()
        lblCar.Text = "38c"
        txtCve.Text = ""
        lblDesPos.Text = ""
        cmbPos.SelectedIndex = 0
        txtDes.Text = ""
        txtPosDup.Text = ""

        txtCve.Enabled = True
        txtPosDup.Enabled = False
        fraDes.Enabled = False
        txtPosDup.Enabled = False
        bolNuevoCdx = True
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtPosDup, "")
        DuplicarToolStripButton.Enabled = False
        Call Exhibe_Grid()
        txtDes.Focus()
    End Sub

    ''' <summary>
    ''' Fills the line combo with "000" to "999", so that each item's index equals its numeric
    ''' value. Proceso_Clic and Exhibe_Grid rely on this.
    ''' </summary>
    Private Sub Cargar_Combo()
        For intI = 0 To 999
            strI = Format(intI, "000").ToString
            cmbPos.Items.Add(strI)
        Next
    End Sub

    ''' <summary>
    ''' Removes single quotes instead of escaping them, and returns the text "NULL" for a blank
    ''' value.
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        Return Replace(strValor, "'", "").Trim
    End Function

    ''' <summary>
    ''' Opens the terminal search dialog. The chosen code comes back through the module variable
    ''' mCvePos, with empty meaning nothing was chosen. Setting txtCve.Text runs the normal
    ''' TextChanged lookup.
    ''' </summary>
    Private Sub ConsultarTerminalesPOSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTerminalesPOSToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor  'Cursor en espera
        Dim fBuscaPos As New frmPdv_ConsultarPos
        fBuscaPos.ShowDialog()
        fBuscaPos.Dispose()
        If mCvePos = "" Then
            txtCve.Focus()
        Else
            bolExistePos = True
            txtCve.Text = mCvePos
        End If

        Cursor.Current = Cursors.Default  'Cursor normal
    End Sub


    ''' <summary>
    ''' Same search dialog, but the chosen code fills the duplication target, so txtPosDup's
    ''' validation runs.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor  'Cursor en espera
        Dim fBuscaPos As New frmPdv_ConsultarPos
        fBuscaPos.ShowDialog()
        fBuscaPos.Dispose()
        If mCvePos = "" Then
            txtPosDup.Focus()
        Else
            bolExistePos = True
            txtPosDup.Text = mCvePos
        End If

        Cursor.Current = Cursors.Default  'Cursor normal
    End Sub

    ''' <summary>
    ''' Copies the current user and the strTipo/strActividad pair set by the caller into claRegSeg
    ''' before logging. The types used in this form are M (modify), A (add), B (delete) and P
    ''' (duplicate).
    ''' </summary>
    Public Sub Registra_seguridad()
        'Registro de seguridad
        'Creación y llenado de datos del objeto 
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso


        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim


        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim

        'Invocación al método
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub Carga_controles()
        ctrlMenu(1) = ConsultarTerminalesPOSToolStripMenuItem
    End Sub

    ''' <summary>
    ''' Loops over the gated menu items. intJ is a field, and Autoriza_opcion uses it as the
    ''' ctrlMenu index, so it must be set before each call.
    ''' </summary>
    Private Sub Autoriza_Opciones()

        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 24 'Menú 1.3.6
                    Call Autoriza_opcion()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' modOpciones holds one flag character per option. The character at position intAut must be
    ''' "1" to enable the item at ctrlMenu(intJ).
    ''' </summary>
    Private Sub Autoriza_opcion()
        'Menú principal
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    Private Sub Autoriza_botones()

    End Sub


    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Call Proceso_inicializar()
    End Sub

    Private Sub LimpiarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimpiarToolStripButton.Click
        txtDes.Text = ""
    End Sub

    ''' <summary>
    ''' The report number and the current grid view are passed to the print form through the module
    ''' variables modRep and modDataView. frmImprime is a single instance, shown again each time.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor  'Cursor en espera
        Try
            modRep = CStr(5)
            modDataView = davCdx
            frmImprime.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Cursor.Current = Cursors.Default  'Cursor normal
    End Sub

    ''' <summary>
    ''' Runs the delete, then the copy, stopping after a step that sets bolErrDup. The target box is
    ''' cleared only after a complete success, which also leaves Duplicar disabled until a new
    ''' target is validated.
    ''' </summary>
    Private Sub DuplicarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuplicarToolStripButton.Click
        Beep()
        respuesta = MessageBox.Show("¿ Desea duplicar las líneas de mensaje " & vbCr & _
                                    "de la terminal pos " & txtCve.Text & " a la " & txtPosDup.Text & " ?." & vbCr & _
                                    "Nota:  Sustituye el mensaje de la pos " & txtPosDup.Text & "." & vbCr & vbCr & _
                                    "Confirmar...", "Duplicar mensaje...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If respuesta = MsgBoxResult.Yes Then
            bolErrDup = False
            Call Borrar_MensajePosDes()
            If bolErrDup = True Then Exit Sub
            Call Duplicar_Mensaje()
            If bolErrDup = True Then Exit Sub
            Beep()
            MessageBox.Show("Mensaje duplicado.  " & vbCr & "De Pos " & txtCve.Text & " a " & txtPosDup.Text, "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)

            txtPosDup.Text = ""
            DuplicarToolStripButton.Enabled = False

        End If
    End Sub

End Class
