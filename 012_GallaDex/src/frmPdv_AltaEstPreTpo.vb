' Windows form that keeps the PdvEpt rows which give, for each sale type, POS terminal and
' weekday, a start time, an end time and a table value. The user first picks a type in cmbTpo,
' then a terminal, either typed, clicked in dgvPos or chosen in the lookup dialog, and the
' terminal is checked against PdvPos before the time editors are enabled. dgvHor then lists the
' stored windows read from vwEpt. Saving and deleting copy the editors into the ...X fields
' through Asignar_Valores, open cnnBDPdv for writes and cnnBDHor for lookups, and apply the change
' to one day or, when the day combo's eighth entry is picked, to all seven. Shared flags such as
' bLoad, bolNvo and bolExistePos decide which controls are live at each step.
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Public Class frmPdv_AltaEstPreTpo

    'Conexiones 
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDPos As New SqlConnection
    Dim cnnBDTab As New SqlConnection
    Dim cnnBDTpo As New SqlConnection
    Dim cnnBDEpt As New SqlConnection
    Dim cnnBDHor As New SqlConnection

    ' Objetos ADO .net para manejar la tabla pdvrcr
    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String

    ' Objetos ADO .net para manejar la tabla pdvcdx
    Dim dapEpt As New SqlDataAdapter
    Dim cmdEpt As New SqlCommand
    Dim darEpt As SqlDataReader
    Dim dasEpt As New DataSet
    Dim davEpt As New DataView
    Dim datEpt As New DataTable
    Dim strEpt As String

    ' Objetos ADO .net para manejar la tabla vwhor
    Dim dapHor As New SqlDataAdapter
    Dim cmdHor As New SqlCommand
    Dim darHor As SqlDataReader
    Dim dasHor As New DataSet
    Dim davHor As New DataView
    Dim datHor As New DataTable
    Dim strHor As String

    ' Objetos ADO .net para manejar la tabla pospos
    Dim dapPos As New SqlDataAdapter
    Dim cmdPos As New SqlCommand
    Dim darPos As SqlDataReader
    Dim dasPos As New DataSet
    Dim davPos As New DataView
    Dim datPos As New DataTable
    Dim strPos As String

    ' Objetos ADO .net para manejar la tabla dpvtab
    Dim dapTab As New SqlDataAdapter
    Dim cmdTab As New SqlCommand
    Dim darTab As SqlDataReader
    Dim dasTab As New DataSet
    Dim davTab As New DataView
    Dim datTab As New DataTable
    Dim strTab As String

    ' Objetos ADO .net para manejar la tabla pdvtpo
    Dim dapTpo As New SqlDataAdapter
    Dim cmdTpo As New SqlCommand
    Dim dasTpo As New DataSet
    Dim davTpo As New DataView
    Dim strTpo As String

    ' Objetos ADO .net para manejar grabación
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    'Variables Globales
    Dim Respuesta
    Dim bolExistePos As Boolean
    Dim bolExisteTab As Boolean
    Dim bolExisteLoc As Boolean
    Dim bolExisteReg As Boolean
    Dim bolCamSeg As Boolean
    ''' <summary>
    ''' Flips on every cmbTpo change. While it is True, the next pick locks the combo and enables
    ''' the terminal fields.
    ''' </summary>
    Dim bolNvo As Boolean

    Dim intI As Integer
    Dim intK As Integer
    Dim intD As Integer
    Dim intN As Integer
    Dim intC As Integer
    Dim intE As Integer
    Dim strCveBtn As String
    Dim strPanX As String
    Dim strTabX As String
    Dim strBtnX As String
    Dim strPluX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim strVecSeg As String
    Dim strVecPos As String
    Dim strNomCom As String
    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer
    Dim intPanPre As Integer
    Dim intBascula As Integer
    ''' <summary>
    ''' Stays True until Load has finished setting up the form. Both TextChanged handlers return at
    ''' once while it is set, so clearing the boxes during setup starts no terminal lookup.
    ''' </summary>
    Dim bLoad As Boolean = True

    Dim strCveTab As String
    Dim strNomTab As String
    Dim strLbl As String

    Dim strEstPre As String
    Dim strCve As String
    Dim strHr1 As String
    Dim strHr2 As String
    Dim strTabPre As String
    Dim strCvePos As String
    Dim strDes2 As String

    Dim strTabIniSeg As String
    Dim strTabPagSeg As String
    Dim strLocSeg As String
    Dim strRutSeg As String
    Dim strNomComSeg As String
    Dim strNomPosSeg As String
    Dim strForNotSeg As String
    Dim strHora As String
    Dim intPanPreSeg As Integer
    Dim intBasculaSeg As Integer

    ' Var - x
    Dim intHor As Integer
    Dim intMin As Integer
    Dim intTpo As Integer
    Dim intDiaSem As Integer
    Dim intCon As Integer

    Dim intTpoX As Integer
    Dim strTpoX As String
    Dim strPosX As String
    Dim strDiaX As String
    Dim strHr1X As String
    Dim strHr2X As String

    'Autorización de opciones
    Dim intAut As Integer
    Dim intJ As Integer
    Dim intMaxOpc As Integer = 1
    ''' <summary>
    ''' Menu items that depend on permissions, indexed from 1 to intMaxOpc. Carga_controles fills
    ''' the array and Autoriza_Opciones enables or disables each item.
    ''' </summary>
    Dim ctrlMenu(intMaxOpc) As Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Grabar_Cdx indexes this array as day 1–7, slot 1–5 and field 1–3, where field 1 is the start
    ''' time, 2 the end time and 3 the table. Index 0 of each dimension is never read by that loop.
    ''' </summary>
    Dim lblEp(7, 5, 3) As Windows.Forms.Label


    ''' <summary>
    ''' Order matters: the type combo and the terminal grid are filled first, then the fields are
    ''' reset, and only after that is bLoad cleared, so the reset triggers no lookup. Permissions
    ''' are applied after Carga_controles has filled ctrlMenu, because Autoriza_opcion dereferences
    ''' its entries.
    ''' </summary>
    Private Sub frmPdv_AltaEstPreTpo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bolNvo = True
        Cargar_combo()
        Exhibe_grid()

        ' Exhibe_GrdHor runs whatever query strEpt holds, so the query has to be assigned before
        ' the call.
        strEpt = "SELECT * FROM vwEpt WHERE aPos = " & PreparaStr("AA")
        Exhibe_GrdHor()

        Inicializar_Campos()
        'Ajusta propiedades del grid
        Asignar_PrmGrdCdx()

        bLoad = False

        ' Controles
        Carga_controles()
        ' Autorización de opciones
        Autoriza_Opciones()
        ' Autorización de botones
        Autoriza_botones()
        'Modificación de Centrado si la resolución es diferente a 1024*720
        If mRes = 1 Then
            Dim clase_resize As New claseResizeForm
            clase_resize.ResizeForm(Me, mWidht, mHeight)
            mGrdView = dgvPos
            clase_resize.ResizeGridView(mGrdView)
            mGrdView = dgvHor
            clase_resize.ResizeGridView(mGrdView)
            Me.CenterToScreen()
        End If

        ' Logotipos
        Dim cSegLogo As New claseLogoSierra
        cSegLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = cSegLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        ' Logotipo ventana
        Try
            Me.Icon = cSegLogo.clase_icon
        Catch ex As Exception
        End Try

        cmbTpo.Enabled = True

        ' Campos 
        ActivarInactivar_Campos(False)

        dgvPos.ColumnHeadersDefaultCellStyle.BackColor = Color.DodgerBlue
        dgvPos.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        dgvPos.EnableHeadersVisualStyles = False
        dgvHor.ColumnHeadersDefaultCellStyle.BackColor = Color.DodgerBlue
        dgvHor.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        dgvHor.EnableHeadersVisualStyles = False
        Me.ActiveControl = cmbTpo
        cmbTpo.Focus()
    End Sub


    ''' <summary>
    ''' Returns the form to its starting state: the fields are cleared, both grids are reloaded, and
    ''' the terminal controls stay disabled until a new sale type is picked.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Exhibe_grid()
        strEpt = "SELECT * FROM vwEpt WHERE aPos = " & PreparaStr("AA")
        Exhibe_GrdHor()
        ActivarInactivar_Campos(False)
        ' Nuevo sets bolNvo to False before clearing cmbTpo. The clearing event then flips it back
        ' to True, so the next pick enables the fields. If the selection is already -1, no event
        ' fires, so bolNvo is set to True after the clearing.
        bolNvo = False
        Try
            cmbTpo.SelectedIndex = -1
        Catch ex As Exception
        End Try
        bolNvo = True
        cmbTpo.Enabled = True
        dgvPos.ClearSelection()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Guardar()
    End Sub
    ''' <summary>
    ''' Deletes windows after the user confirms, with No as the default button. For the whole week,
    ''' each day is looked up by type, terminal and start time, and the matching row is deleted. For
    ''' a single day, the row whose key is in intCon is deleted, which is normally the row last
    ''' clicked in dgvHor.
    ''' </summary>
    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Beep()
        strPosX = strCvePos
        Asignar_Valores()

        If cmbDiaSem.SelectedIndex = 7 Then
            Respuesta = MessageBox.Show("¿ Desea borrar horario seleccionado en toda la semana ?" & vbCr & vbCr & "Confirmar...", "Borrar horario semana...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        Else
            Respuesta = MessageBox.Show("¿ Desea borrar horario seleccionado ?" & vbCr & vbCr & "Confirmar...", "Borrar horario...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End If
        ' MessageBox.Show returns a DialogResult, and DialogResult.Yes has the same value, 6, as
        ' MsgBoxResult.Yes, so this comparison holds.
        If Respuesta = MsgBoxResult.Yes Then

            ' Both connections must be open before the loop. Leer_Hor reads through cnnBDHor and
            ' Actualiza_datos2 writes through cnnBDPdv, and neither of them opens its own
            ' connection.
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            cnnBDHor.ConnectionString = modstrcnnBDPdv
            cnnBDHor.Open()

            ' strDiaX takes the values "1" to "7" in turn. A day with no window at the selected
            ' start time is skipped.
            If cmbDiaSem.SelectedIndex = 7 Then
                ' Borrar toda la semana
                For intI = 1 To 7
                    Try
                        strDiaX = intI.ToString
                    Catch ex As Exception
                        strDiaX = "1"
                    End Try
                    Leer_Hor()
                    If bolExisteReg Then
                        Borrar_Registro()
                    End If
                Next
            Else
                Borrar_Registro()
            End If
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

            cnnBDHor.Close()
            cnnBDHor.Dispose()

            Exhibir_Horas()
            CortarToolStripButton.Enabled = False
            Beep()
        End If
    End Sub
    ''' <summary>
    ''' Deletes by the row key in intCon; for example, intCon = 15 becomes '15' through PreparaStr.
    ''' cnnBDPdv must already be open.
    ''' </summary>
    Private Sub Borrar_Registro()
        strEpt = "DELETE PdvEpt WHERE PdvEpt_Con = " & PreparaStr(intCon)
        dapEpt.DeleteCommand = New SqlCommand(strEpt, cnnBDPdv)
        strDatos = strEpt

        Actualiza_datos2()
    End Sub
    ''' <summary>
    ''' Does nothing until the box holds MaxLength characters. Then the terminal is checked: "00" or
    ''' a key not found in PdvPos clears the box and shows an error. A valid key locks the box and
    ''' the type combo, enables the schedule frame, and lists the terminal's windows.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        'Asigna valor al campo de texto, siempre2 caracteres
        If bLoad Then
            Exit Sub
        End If

        If Len(txtCve.Text) = txtCve.MaxLength Then
            strCvePos = txtCve.Text
            Leer_Pos()
            If strCvePos = "00" Then
                ' Registro inválido 
                Beep()
                ErrorProv.SetError(txtCve, "Terminal POS " & strCvePos & " inválida...")
                txtCve.Text = ""
                txtCve.Focus()
                Exit Sub
            End If

            If bolExistePos Then
                CortarToolStripButton.Enabled = True
                chkDup.Visible = False
            Else
                CortarToolStripButton.Enabled = False
                chkDup.Visible = False
                ' Registro inválido 
                Beep()
                ErrorProv.SetError(txtCve, "La terminal " & strCvePos & " no existe...")
                txtCve.Text = ""
                txtCve.Focus()
                Exit Sub
            End If
            GuardarToolStripButton.Enabled = True
            CortarToolStripButton.Enabled = True
            txtCve.Enabled = False

            ActivarInactivar_CamposPrg(True)

            ' Horas
            Exhibir_Horas()
            ' After the list is refreshed, delete stays off until a row of dgvHor is clicked,
            ' because dgvHor_Click is what loads intCon.
            CortarToolStripButton.Enabled = False
            ' Tipo de venta
            cmbTpo.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills dgvHor for the current type and terminal. The whole-week branch reuses intTpoX and
    ''' strPosX exactly as they were last set. The single-day branch refreshes all the ...X fields
    ''' first and adds a filter on the day.
    ''' </summary>
    Private Sub Exhibir_Horas()
        If cmbDiaSem.SelectedIndex = 7 Then
            'toda la semana
            strEpt = "SELECT * FROM vwEpt WHERE aTpo = " & PreparaStr(intTpoX) & " AND aPos = " & PreparaStr(strPosX) & " ORDER BY aTpo, aPos, aDia, aHr1"
        Else
            Asignar_Valores()
            strEpt = "SELECT * FROM vwEpt WHERE aTpo = " & PreparaStr(intTpoX) & " AND aPos = " & PreparaStr(strPosX) & " AND aDia = " & PreparaStr(strDiaX) & " ORDER BY aTpo, aPos, aDia, aHr1"
        End If
        Exhibe_GrdHor()
    End Sub
    ''' <summary>
    ''' Left-pads the key with zeros, so "7" becomes "07". The new length then reaches MaxLength,
    ''' and TextChanged runs the lookup. With two characters, StrDup gets 0 and the text stays as it
    ''' is.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            'Asigna 0's a la izquierda cuando se presiona enter o la flecha hacia abajo
            If Len(Me.txtCve.Text) <> 0 Then
                Me.txtCve.Text = StrDup(2 - Len(txtCve.Text), "0") & Me.txtCve.Text
            Else
                Me.txtCve.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Blocks Enter, Tab and Escape, and any character other than a digit or a control key such as
    ''' Backspace.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress

        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            'No hace nada si presiona enter, tabulador o escape
            e.Handled = True
        Else
            'Valida que solo ingresen numeros y la tecla de borrado
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                'No hace nada si se presiona la tecla de borrado o un número
            Else
                e.Handled = True
            End If
        End If

    End Sub
    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click
        Guardar()
    End Sub
    ''' <summary>
    ''' Writes the editor values for the selected day, or for each of the seven days when the eighth
    ''' day entry is selected, and then reloads the grid. Each day is updated if a window with the
    ''' same start time already exists, and inserted otherwise.
    ''' </summary>
    Private Sub Guardar()
        Beep()
        Asignar_Valores()

        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()

        cnnBDHor.ConnectionString = modstrcnnBDPdv
        cnnBDHor.Open()

        If cmbDiaSem.SelectedIndex = 7 Then
            'toda la semana
            For intI = 1 To 7
                Try
                    strDiaX = intI.ToString
                Catch ex As Exception
                    strDiaX = "1"
                End Try
                Grabar_Registro()
            Next
        Else
            Grabar_Registro()
        End If
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()

        cnnBDHor.Close()
        cnnBDHor.Dispose()

        Exhibir_Horas()

        CortarToolStripButton.Enabled = False
    End Sub
    ''' <summary>
    ''' Leer_Hor decides between insert and update by matching type, terminal, day and start time.
    ''' Changing only the end time or the table therefore updates the existing row. A new start time
    ''' adds a second window for that day; for example, 09:00 next to an existing 08:00 row.
    ''' </summary>
    Private Sub Grabar_Registro()
        Leer_Hor()
        Select Case bolExisteReg
            ' Values go in column order: type, terminal, day, start, end, table. Any error from
            ' the insert is caught and ignored here.
            Case False

                Try
                    strHor = "INSERT INTO PdvEpt VALUES (" & PreparaStr(intTpoX) & "," & PreparaStr(strPosX) & "," & PreparaStr(strDiaX) & "," & PreparaStr(strHr1X) & "," & PreparaStr(strHr2X) & "," & PreparaStr(strTabX) & ")"
                    dapHor.InsertCommand = New SqlCommand(strHor, cnnBDPdv)
                    strDatos = strHor
                    Actualiza_datos2()

                Catch ex As Exception
                End Try
            ' Changes only the end time and the table of the row found by Leer_Hor, using the key
            ' that Leer_Hor stored in intCon.
            Case True
                Try
                    strHor = "UPDATE PdvEpt SET PdvEpt_Hr1 = " & PreparaStr(strHr1X) & " ,PdvEpt_Hr2 = " & PreparaStr(strHr2X) & " ,PdvEpt_Tab = " & PreparaStr(strTabX) & "WHERE PdvEpt_Con = " & PreparaStr(intCon)
                    dapHor.UpdateCommand = New SqlCommand(strHor, cnnBDPdv)
                    strDatos = strHor
                    Actualiza_datos2()
                    bolCamSeg = True

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    dapTab.Dispose()
                End Try
        End Select
    End Sub
    Private Sub btnStd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStd.Click
        cmbDiaSem.SelectedIndex = 7
        Inicializar_Std()
    End Sub
    ''' <summary>
    ''' Default window: index 0 of the start hour and start minute lists, index 23 of the end hours,
    ''' index 59 of the end minutes, and the first table entry. With lists that run 00–23 and 00–59,
    ''' this covers the whole day.
    ''' </summary>
    Private Sub Inicializar_Std()
        cmbHorIni.SelectedIndex = 0
        cmbMinIni.SelectedIndex = 0
        cmbHorFin.SelectedIndex = 23
        cmbMinFin.SelectedIndex = 59
        cmbTab.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Binds every row of vwPos to dgvPos through the table's DefaultView, then shows the row count
    ''' in lblTotPos.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM vwPos "
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            dasPos = New DataSet

            dapPos.Fill(dasPos, "tabPos")
            datPos = dasPos.Tables("tabPos")

            If Not dasPos Is Nothing Then
                davPos = New DataView
                davPos = dasPos.Tables("tabPos").DefaultView
                dgvPos.DataSource = davPos
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
        lblTotPos.Text = davPos.Count.ToString
    End Sub
    ''' <summary>
    ''' Looks up strCvePos in PdvPos. On return, bolExistePos tells whether the terminal exists, and
    ''' lblDes shows its second column, or stays empty if that column cannot be read as a string.
    ''' </summary>
    Private Sub Leer_Pos()
        Try
            bolExistePos = False
            Inicializar_VariablesSeg()
            lblDes.Text = ""
            ' Resets the shared mVecPos to 200 "0" characters. After this, position 123, which
            ' Asignar_PrmGrdCdx reads, is "0".
            mVecPos = StrDup(200, "0")
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " & PreparaStr(strCvePos)
            cmdPos = New SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            darPos = cmdPos.ExecuteReader

            If darPos.HasRows Then

                If darPos.Read Then
                    ' Se asigna informacion del registro encontrado
                    Try
                        lblDes.Text = darPos.GetString(1).Trim
                    Catch ex As Exception
                        lblDes.Text = ""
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
    ''' Same lookup as Leer_Pos, but for the duplicate target terminal. The description goes to
    ''' strDes2 so that lblDes keeps showing the source terminal.
    ''' </summary>
    Private Sub Leer_Pos2()
        Try
            bolExistePos = False
            Inicializar_VariablesSeg()
            strDes2 = ""
            mVecPos = StrDup(200, "0")
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " & PreparaStr(strCvePos)
            cmdPos = New SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            darPos = cmdPos.ExecuteReader

            If darPos.HasRows Then

                If darPos.Read Then
                    ' Se asigna informacion del registro encontrado
                    Try
                        strDes2 = darPos.GetString(1).Trim
                    Catch ex As Exception
                        strDes2 = ""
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
    ''' Replaces the slot rows inside one open cnnBDPdv session, then stores strEstPre on the
    ''' terminal through Actualiza_datos, which opens its own connection. A security entry of type
    ''' "M" is then logged, naming the source terminal or, if duplicating, the target.
    ''' </summary>
    Private Sub Proceso_grabar()
        Dim bolCua As Boolean = True

        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        Borrar_Cdx()
        Grabar_Cdx()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()

        ' Regeneración de pdvtab
        Try
            ' Single quotes are doubled so that strEstPre stays inside its SQL literal.
            strPos = "UPDATE PdvPos SET PdvPos_EstPre = '" & Replace(strEstPre, "'", "''") & "' WHERE PdvPos_Cve = " & PreparaStr(strCvePos)
            dapPos.UpdateCommand = New SqlCommand(strPos, cnnBDPdv)
            strDatos = strPos
            Actualiza_datos()
            bolCamSeg = True
            If bolCamSeg Then
                strTipo = "M"
                ' bolCua is always True, so the second case is the branch taken when chkDup is
                ' checked.
                Select Case chkDup.Checked
                    Case False
                        strActividad = "Modificación Estrategia de Precios:  " & txtCve.Text & "  " & lblDes.Text
                    Case bolCua
                        strActividad = "Modificación Estrategia de Precios:  " & txtDup.Text & "  " & strDes2
                End Select
                Registra_seguridad()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTab.Dispose()
        End Try

        Inicializar_Campos()
    End Sub
    ''' <summary>
    ''' When duplication is off, deletes the rows for the current type, terminal and day before
    ''' Grabar_Cdx inserts the new ones. cnnBDPdv must be open.
    ''' </summary>
    Private Sub Borrar_Cdx()
        Dim bolCua As Boolean = True

        Select Case chkDup.Checked
            Case False
                strPos = "DELETE PdvEpt WHERE PdvEpt_Tpo = " & PreparaStr(intTpo) & " AND PdvEpt_Pos = " & PreparaStr(strCvePos) & " AND PdvEpt_Dia = " & PreparaStr(intDiaSem)
            Case bolCua
        End Select
        dapPos.DeleteCommand = New SqlCommand(strPos, cnnBDPdv)
        strDatos = strPos
        Actualiza_datos2()
    End Sub
    ''' <summary>
    ''' Walks the 7×5 label grid and inserts one PdvPep row for each slot whose start, end and table
    ''' labels all have text. A slot with any blank label is skipped. The stored type is cmbTpo's
    ''' zero-based index.
    ''' </summary>
    Private Sub Grabar_Cdx()
        Dim bolCua As Boolean = True

        For intD = 1 To 7
            For intN = 1 To 5

                Select Case chkDup.Checked
                    Case False
                        ' The slot key is the terminal, then the day, then the slot; for example,
                        ' terminal "05", day 3 and slot 2 give "0532".
                        strCve = txtCve.Text & intD.ToString & intN.ToString
                        strCvePos = txtCve.Text
                    Case bolCua
                        strCve = txtDup.Text & intD.ToString & intN.ToString
                        strCvePos = txtDup.Text
                End Select

                strHr1 = lblEp(intD, intN, 1).Text.Trim
                strHr2 = lblEp(intD, intN, 2).Text.Trim
                strTabPre = lblEp(intD, intN, 3).Text.Trim

                If strHr1 <> "" AndAlso strHr2 <> "" AndAlso strTabPre <> "" Then
                    strPos = "INSERT INTO PdvPep VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strCvePos) & "," & PreparaStr(intD.ToString) & "," & PreparaStr(intN.ToString) & "," & PreparaStr(strHr1) & "," & PreparaStr(strHr2) & "," & PreparaStr(strTabPre) & "," & PreparaStr(cmbTpo.SelectedIndex) & ")"
                    dapPos.InsertCommand = New SqlCommand(strPos, cnnBDPdv)

                    strDatos = strPos
                    Actualiza_datos2()
                End If

            Next
        Next
        Beep()
    End Sub
    ''' <summary>
    ''' Runs strDatos on a connection it opens and closes itself. An error is shown in a message box
    ''' and is not passed on to the caller.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strDatos on the cnnBDPdv connection that the caller already opened. Errors are shown
    ''' and swallowed, so a loop over the days goes on with the next day.
    ''' </summary>
    Private Sub Actualiza_datos2()
        ' No cierra conexión
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Clears the terminal, locks the schedule controls and turns off save and delete. It also
    ''' selects today's weekday, resets the default window and hides the duplicate option.
    ''' </summary>
    Private Sub Inicializar_Campos()
        cmbTpo.Enabled = True
        ' Campos 
        ActivarInactivar_Campos(False)
        txtCve.Text = ""
        lblDes.Text = ""
        txtCve.Enabled = True
        ActivarInactivar_CamposPrg(False)
        ErrorProv.SetError(txtCve, "")
        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False
        ' Lunes = 0 ... Domingo = 6
        cmbDiaSem.SelectedIndex = (Now.DayOfWeek + 6) Mod 7
        Inicializar_Std()
        chkDup.Checked = False
        chkDup.Visible = False
    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal. A blank or whitespace-only value becomes NULL. Otherwise
    ''' quotes are doubled and the value is trimmed and wrapped, so "A'B " gives 'A''B'. Numbers
    ''' passed in are converted to strings first.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Colocarle apostrofes a los campos alfanuméricos por necesidad de SQL
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' The dialog returns its choice in the shared mCvePos. Putting that key into txtCve starts the
    ''' usual lookup through TextChanged.
    ''' </summary>
    Private Sub ConsultarTerminalesPOSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTerminalesPOSToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim clase_pos As New frmPdv_ConsultarPos
        clase_pos.ShowDialog()
        clase_pos.Dispose()
        If mCvePos = "" Then
            txtCve.Focus()
        Else
            bolExistePos = True
            txtCve.Text = mCvePos
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Works like the terminal lookup, but puts the location key chosen in the dialog, mCveLoc,
    ''' into txtCve.
    ''' </summary>
    Private Sub ConsultarLocalizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim clase_loc As New frmPdv_ConsultarLoc
        clase_loc.ShowDialog()
        clase_loc.Dispose()
        If mCveLoc = "" Then
            txtCve.Focus()
        Else
            bolExisteLoc = True
            txtCve.Text = mCveLoc
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ActivarInactivar_CamposPrg(ByVal bolValor As Boolean)
        fraReg.Enabled = bolValor
        btnStd.Enabled = bolValor
    End Sub

    Private Sub Inicializar_VariablesSeg()
        strNomPosSeg = ""
    End Sub

    ''' <summary>
    ''' Passes the current user's key and trimmed name, together with the strTipo and strActividad
    ''' set by the caller, to claRegSeg and records the entry.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub Cargar_Label()

    End Sub


    ''' <summary>
    ''' Must run before Autoriza_Opciones, which reads ctrlMenu(1).
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = ConsultarTerminalesPOSToolStripMenuItem
    End Sub

    ''' <summary>
    ''' Each menu slot is linked to a position in the permission string; slot 1 uses position 24.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 24
                    Autoriza_opcion()
            End Select
        Next
    End Sub
    Private Sub Autoriza_opcion()
        ' For example, if character 24 of modOpciones is "1", the item is enabled. Any other
        ' character, or a string shorter than 24 characters (where Mid returns ""), disables it.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    Private Sub Autoriza_botones()

    End Sub
    ''' <summary>
    ''' Checking shows the target-terminal box, locks the terminal grid, and turns off save and
    ''' delete until txtDup_TextChanged accepts a valid target. Unchecking clears the target and
    ''' turns these controls back on.
    ''' </summary>
    Private Sub chkDup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDup.CheckedChanged
        Dim bolCua As Boolean = True

        Select Case chkDup.Checked
            Case False
                txtDup.Text = ""
                PicDup.Visible = False
                txtDup.Visible = False
                dgvPos.Enabled = True
                GuardarToolStripButton.Enabled = True
                CortarToolStripButton.Enabled = True
                bolExistePos = True
            Case bolCua
                txtDup.Text = ""
                PicDup.Visible = True
                txtDup.Visible = True
                dgvPos.Enabled = False
                GuardarToolStripButton.Enabled = False
                CortarToolStripButton.Enabled = False
                bolExistePos = False
                txtDup.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Pads the target key with zeros the same way as txtCve_KeyDown. If the box is empty, focus
    ''' moves to txtCve.
    ''' </summary>
    Private Sub txtDup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDup.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Asigna 0's a la izquierda cuando se presiona enter o la flecha hacia abajo
            If Len(Me.txtDup.Text) <> 0 Then
                Me.txtDup.Text = StrDup(2 - Len(txtDup.Text), "0") & Me.txtDup.Text
            Else
                Me.txtCve.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same digits-and-control-keys filter as txtCve_KeyPress.
    ''' </summary>
    Private Sub txtDup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDup.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            ' No hace nada si presiona enter, tabulador o escape
            e.Handled = True
        Else
            'Valida que solo ingresen numeros y la tecla de borrado
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                ' No hace nada si se presiona la tecla de borrado o un número
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Once the target key is complete, it must exist in PdvPos and must differ from txtCve; only
    ''' then is save enabled and the error cleared. A missing or identical target leaves save off
    ''' and shows an error.
    ''' </summary>
    Private Sub txtDup_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDup.TextChanged
        'Asigna valor al campo de texto, siempre2 caracteres
        If bLoad Then
            Exit Sub
        End If
        If Len(txtDup.Text) = txtDup.MaxLength Then
            strCvePos = txtDup.Text
            Leer_Pos2()
            If bolExistePos Then
                ' Validación de duplicidad
                If txtDup.Text = txtCve.Text Then
                    Beep()
                    ErrorProv.SetError(txtDup, "Las terminales son iguales.")
                    txtDup.Focus()
                    Exit Sub
                Else
                    ' POS válido
                    GuardarToolStripButton.Enabled = True
                    CortarToolStripButton.Enabled = False ' Excluimos esta funcionalidad por ahora
                    ErrorProv.SetError(txtDup, "")
                End If

            Else
                ' Registro inválido 
                Beep()
                ErrorProv.SetError(txtDup, "La terminal " & strCvePos & " no existe...")
                txtDup.Focus()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' dasTpo is one DataSet kept for the life of the form, and Fill adds rows to an existing
    ''' table, so the DataSet is cleared first to avoid repeated entries.
    ''' </summary>
    Private Sub Exhibe_Tpo()
        Try
            dasTpo.Clear()
            cnnBDTpo.ConnectionString = modstrcnnBDPdv
            cnnBDTpo.Open()
            strTpo = "SELECT * from vwTpo"
            dapTpo.SelectCommand = New SqlCommand(strTpo, cnnBDTpo)
            dapTpo.Fill(dasTpo, "tabTpo")

            If Not dasTpo Is Nothing Then

                davTpo = dasTpo.Tables("tabTpo").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapTpo.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Adds each type's trimmed aDes in view order. Asignar_Valores later turns a combo position
    ''' into a type number by adding 1, so the nth row stands for type n. A row whose aDes cannot be
    ''' trimmed is skipped, which moves the later entries up one position.
    ''' </summary>
    Private Sub Cargar_combo()
        Exhibe_Tpo()
        For intI = 0 To davTpo.Count - 1
            Try
                strTpoX = davTpo(intI).Item("aDes").Trim
                cmbTpo.Items.Add(strTpoX)
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The first change after bolNvo is set counts as a pick: the combo locks, the terminal fields
    ''' open, and the flag goes False. The next change, such as Nuevo clearing the combo, only sets
    ''' the flag back to True.
    ''' </summary>
    Private Sub cmbTpo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTpo.SelectedIndexChanged
        If bolNvo Then
            cmbTpo.Enabled = False
            ActivarInactivar_Campos(True)
            txtCve.Focus()
            bolNvo = False
        Else
            bolNvo = True
        End If
    End Sub

    ''' <summary>
    ''' Binds the result of strEpt to dgvHor, shows the row count, and leaves no row selected, so
    ''' delete waits for an explicit click.
    ''' </summary>
    Private Sub Exhibe_GrdHor()
        Try
            cnnBDEpt.ConnectionString = modstrcnnBDPdv
            cnnBDEpt.Open()

            dapEpt.SelectCommand = New SqlCommand(strEpt, cnnBDEpt)
            dasEpt = New DataSet

            dapEpt.Fill(dasEpt, "tabEpt")
            datEpt = dasEpt.Tables("tabEpt")

            If Not dasEpt Is Nothing Then
                davEpt = New DataView
                davEpt = dasEpt.Tables("tabEpt").DefaultView
                dgvHor.DataSource = davEpt
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEpt.Dispose()
            dasEpt.Dispose()
            cnnBDEpt.Close()
            cnnBDEpt.Dispose()
        End Try
        ' Any row filter left on the view is cleared, so the count covers every row the query
        ' returned.
        Try
            davEpt.RowFilter = ""
        Catch ex As Exception
        End Try

        lblTotHor.Text = davEpt.Count.ToString

        dgvHor.ClearSelection()

    End Sub

    ''' <summary>
    ''' Both grids get the same style: full-row selection, no row headers, and fixed column and row
    ''' sizes. Character 123 of mVecPos picks between a 3D border ("1") and no cell borders
    ''' (anything else).
    ''' </summary>
    Private Sub Asignar_PrmGrdCdx()
        Dim odd As New DataGridViewCellStyle
        ' Limpiar renglones alternos
        odd.BackColor = Color.WhiteSmoke
        dgvHor.AlternatingRowsDefaultCellStyle = odd
        ' Propiedad para que aparezca el renglón completo marcado
        dgvHor.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Para que no aparezca la columna de indicadores del tipo "seleccionado" o la del nuevo a capturar
        dgvHor.RowHeadersVisible = False
        dgvHor.ColumnHeadersVisible = True

        ' Agrega sombra del panel de detalle
        dgvHor.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        dgvHor.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single

        dgvHor.AllowUserToResizeColumns = False
        dgvHor.AllowUserToResizeRows = False
        dgvHor.AllowUserToAddRows = False

        If Mid(mVecPos, 123, 1) = "1" Then
            ' Despligue del grid si esta indicado Borderstyle (1)
            dgvHor.BorderStyle = BorderStyle.Fixed3D
        Else
            ' Borderstyle (0) 
            dgvHor.CellBorderStyle = DataGridViewCellBorderStyle.None
        End If

        Dim odd1 As New DataGridViewCellStyle
        ' Limpiar renglones alternos
        odd1.BackColor = Color.WhiteSmoke
        dgvPos.AlternatingRowsDefaultCellStyle = odd1
        ' Propiedad para que aparezca el renglón completo marcado
        dgvPos.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Para que no aparezca la columna de indicadores del tipo "seleccionado" o la del nuevo a capturar
        dgvPos.RowHeadersVisible = False
        dgvPos.ColumnHeadersVisible = True

        ' Agrega sombra del panel de detalle
        dgvPos.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        dgvPos.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single

        dgvPos.AllowUserToResizeColumns = False
        dgvPos.AllowUserToResizeRows = False
        dgvPos.AllowUserToAddRows = False

        If Mid(mVecPos, 123, 1) = "1" Then
            ' Despligue del grid si esta indicado Borderstyle (1)
            dgvPos.BorderStyle = BorderStyle.Fixed3D
        Else
            ' Borderstyle (0) 
            dgvPos.CellBorderStyle = DataGridViewCellBorderStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Each change of day reloads the windows, either for that day or, with the eighth entry, for
    ''' the whole week.
    ''' </summary>
    Private Sub cmbDiaSem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDiaSem.SelectedIndexChanged
        ' Exhibit horas
        Exhibir_Horas()
    End Sub
    ''' <summary>
    ''' Copies the editors into the ...X fields that Leer_Hor, Grabar_Registro and Exhibir_Horas put
    ''' into their SQL.
    ''' </summary>
    Private Sub Asignar_Valores()
        ' Asigna valores pantalla a variables
        Try
            ' The combo position becomes a one-based type number, so position 0 gives 1. With
            ' nothing selected, the index -1 gives 0.
            intTpoX = cmbTpo.SelectedIndex + 1
        Catch ex As Exception
            intTpoX = 1
        End Try

        Try
            strPosX = txtCve.Text
        Catch ex As Exception
            strPosX = "01"
        End Try

        Try
            ' Monday, at index 0, gives "1" and Sunday gives "7". The whole-week entry, at index
            ' 7, gives "8", which is why the callers loop over 1 to 7 themselves in that case.
            strDiaX = cmbDiaSem.SelectedIndex + 1
        Catch ex As Exception
            strDiaX = "1"
        End Try

        Try
            ' The selected hour and minute are joined with a colon; for example, "08" and "30"
            ' give "08:30". dgvHor_Click splits this HH:MM form again.
            strHr1X = cmbHorIni.SelectedItem & ":" & cmbMinIni.SelectedItem
        Catch ex As Exception
            strHr1X = "00:00"
        End Try

        Try
            strHr2X = cmbHorFin.SelectedItem & ":" & cmbMinFin.SelectedItem
        Catch ex As Exception
            strHr2X = ""
        End Try

        Try
            strTabX = cmbTab.SelectedItem
        Catch ex As Exception
            strTabX = "1"
        End Try

    End Sub
    ''' <summary>
    ''' Looks for an existing window with the same type, terminal, day and start time, using the
    ''' cnnBDHor connection the caller opened. If one is found, it sets bolExisteReg and stores the
    ''' row's first column in intCon as its key.
    ''' </summary>
    Private Sub Leer_Hor()
        Try
            bolExisteReg = False
            strHor = "SELECT * FROM vwEpt WHERE aTpo = " & PreparaStr(intTpoX) & " AND aPos = " & PreparaStr(strPosX) & " AND aDia = " & PreparaStr(strDiaX) & " AND aHr1 = " & PreparaStr(strHr1X)
            cmdHor = New SqlCommand(strHor, cnnBDHor)
            dapHor.SelectCommand = New SqlCommand(strHor, cnnBDHor)
            darHor = cmdHor.ExecuteReader

            If darHor.HasRows Then

                If darHor.Read Then
                    ' Se asigna informacion del registro encontrado
                    Try
                        ' If the first column cannot be read as an Int32, intCon is set to 0 while
                        ' bolExisteReg is still set.
                        intCon = darHor.GetInt32(0)
                    Catch ex As Exception
                        intCon = 0
                    End Try

                    bolExisteReg = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdHor.Dispose()
            dapHor.Dispose()
            If Not darHor Is Nothing Then darHor.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Copies the clicked window into the editors and enables delete. The key goes into intCon, and
    ''' the times are split at fixed places: for "08:30", characters 1–2 give the hour "08" and
    ''' characters 4–5 give the minute "30".
    ''' </summary>
    Private Sub dgvHor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvHor.Click

        Try
            intCon = davEpt(dgvHor.CurrentRow.Index).Item("aCon")
        Catch ex As Exception
            intCon = 0
        End Try

        Try
            strHr1X = davEpt(dgvHor.CurrentRow.Index).Item("aHr1")
            cmbHorIni.SelectedItem = Mid(strHr1X, 1, 2)
            cmbMinIni.SelectedItem = Mid(strHr1X, 4, 2)

        Catch ex As Exception
            strHr1X = ""
        End Try
        Try
            strHr2X = davEpt(dgvHor.CurrentRow.Index).Item("aHr2")
            cmbHorFin.SelectedItem = Mid(strHr2X, 1, 2)
            cmbMinFin.SelectedItem = Mid(strHr2X, 4, 2)
        Catch ex As Exception
            strHr2X = ""
        End Try
        Try
            strTabX = davEpt(dgvHor.CurrentRow.Index).Item("aTab")
            cmbTab.SelectedItem = strTabX
        Catch ex As Exception
            strTabX = ""
        End Try

        CortarToolStripButton.Enabled = True

    End Sub

    ''' <summary>
    ''' Putting the clicked row's aCve into txtCve starts the same terminal lookup as typing it.
    ''' </summary>
    Private Sub dgvPos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPos.Click
        Try
            txtCve.Text = davPos(dgvPos.CurrentRow.Index).Item("aCve")
        Catch ex As Exception
            txtCve.Text = ""
        End Try
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Turns on or off the terminal key box, its description and both grids together.
    ''' </summary>
    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)
        txtCve.Enabled = bolValor
        lblDes.Enabled = bolValor
        dgvPos.Enabled = bolValor
        dgvHor.Enabled = bolValor
    End Sub


End Class
