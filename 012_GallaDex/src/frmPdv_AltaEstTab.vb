' Maintains the time windows stored in table PdvTna and read through view vwTna, grouped by
' terminal, PLU and weekday. A two-digit terminal typed in txtCve is checked against PdvPos. A
' five-digit PLU, typed or clicked, is checked against PdvPlu, and Exhibir_Horas then loads that
' pair's windows into dgvHor for the chosen day or, at day index 7, for the whole week. Saving and
' deleting open cnnBDPdv for writes and cnnBDHor for lookups; for each target day, Asignar_Valores
' and Leer_Hor decide by start time whether to INSERT, UPDATE or DELETE, and each statement runs
' through Actualiza_datos2. The handlers share state in form fields: strPosX, strPluX, strDiaX,
' strHr1X and strHr2X hold the selection, intCon holds the row key and strTna holds the query
' Exhibe_GrdHor runs, so each must be set before the method that reads it.
Imports System.Data.SqlClient
Public Class frmPdv_AltaEstTab
    ''' <summary>
    ''' One connection per data area, opened and closed within a single operation; each method that
    ''' opens one sets its ConnectionString just before Open.
    ''' </summary>
    Private cnnBDPdv As New SqlConnection
    Private cnnBDPlu As New SqlConnection
    Private cnnBDPos As New SqlConnection
    Private cnnBDTab As New SqlConnection
    Private cnnBDTpo As New SqlConnection
    Private cnnBDTna As New SqlConnection
    Private cnnBDHor As New SqlConnection
    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As New DataSet
    Private davPdv As New DataView
    Private datPdv As New DataTable
    Private strPdv As String
    Private dapPlu As New SqlDataAdapter
    Private cmdPlu As New SqlCommand
    Private darPlu As SqlDataReader
    Private dasPlu As New DataSet
    Private davPlu As New DataView
    Private datPlu As New DataTable
    Private strPlu As String
    Private dapTna As New SqlDataAdapter
    Private cmdTna As New SqlCommand
    Private darTna As SqlDataReader
    Private dasTna As New DataSet
    Private davTna As New DataView
    Private datTna As New DataTable
    Private strTna As String
    Private dapHor As New SqlDataAdapter
    Private cmdHor As New SqlCommand
    Private darHor As SqlDataReader
    Private dasHor As New DataSet
    Private davHor As New DataView
    Private datHor As New DataTable
    Private strHor As String
    Private dapPos As New SqlDataAdapter
    Private cmdPos As New SqlCommand
    Private darPos As SqlDataReader
    Private dasPos As New DataSet
    Private davPos As New DataView
    Private datPos As New DataTable
    Private strPos As String
    Private dapTab As New SqlDataAdapter
    Private cmdTab As New SqlCommand
    Private darTab As SqlDataReader
    Private dasTab As New DataSet
    Private davTab As New DataView
    Private datTab As New DataTable
    Private strTab As String
    Private dapTpo As New SqlDataAdapter
    Private cmdTpo As New SqlCommand
    Private dasTpo As New DataSet
    Private davTpo As New DataView
    Private strTpo As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private Respuesta
    Private bolExistePos As Boolean
    Private bolExisteTab As Boolean
    Private bolExisteLoc As Boolean
    Private bolExisteReg As Boolean
    Private bolCamSeg As Boolean
    Private bolNvo As Boolean
    Private bolExistePlu As Boolean
    Private intI As Integer
    Private intK As Integer
    Private intD As Integer
    Private intN As Integer
    Private intC As Integer
    Private intE As Integer
    Private strCveBtn As String
    Private strPanX As String
    Private strTabX As String
    Private strBtnX As String
    Private strPluX As String
    Private strImgX As String
    Private strTxtX As String
    Private strMsg As String
    Private strVecSeg As String
    Private strVecPos As String
    Private strNomCom As String
    Private intNegBlaX As Int32
    Private intNorNegX As Int32
    Private intTamLetX As Int32
    Private intPanPre As Integer
    Private intBascula As Integer
    ''' <summary>
    ''' Stays True until Load has set up the controls, so the TextChanged handlers skip their
    ''' lookups during setup.
    ''' </summary>
    Private bLoad As Boolean = true
    Private strCveTab As String
    Private strNomTab As String
    Private strLbl As String
    Private strEstPre As String
    Private strCve As String
    Private strHr1 As String
    Private strHr2 As String
    Private strTabPre As String
    Private strDes2 As String
    Private strTabIniSeg As String
    Private strTabPagSeg As String
    Private strLocSeg As String
    Private strRutSeg As String
    Private strNomComSeg As String
    Private strNomPosSeg As String
    Private strForNotSeg As String
    Private strHora As String
    Private intPanPreSeg As Integer
    Private intBasculaSeg As Integer
    Private intHor As Integer
    Private intMin As Integer
    Private intTpo As Integer
    Private intDiaSem As Integer
    ''' <summary>
    ''' Key of the current PdvTna row, set by Leer_Hor or dgvHor_Click and consumed by
    ''' Borrar_Registro and by the UPDATE in Grabar_Registro.
    ''' </summary>
    Private intCon As Integer
    Private INTz As integer
    Private intTpoX As Integer
    Private strTpoX As String
    ''' <summary>
    ''' strPosX, strDiaX, strHr1X and strHr2X, together with strPluX, make up the current selection
    ''' shared by the lookup, save and display methods.
    ''' </summary>
    Private strPosX As String
    Private strDiaX As String
    Private strHr1X As String
    Private strHr2X As String
    Private strFiltro As String
    Private intAut As Integer
    Private intJ As Integer
    ''' <summary>
    ''' Number of permission slots Autoriza_Opciones walks; ctrlMenu is declared with upper bound 1
    ''' so slot 1 exists, and slot 0 is not used.
    ''' </summary>
    Private intMaxOpc As Integer = 1
    Private ctrlMenu(1) As ToolStripMenuItem
    Private lblEp(7, 5, 3) As Label

    ''' <summary>
    ''' Order matters here: the PLU grid is filled before Reasignar_NombreLargo edits its rows,
    ''' Inicializar_Campos runs while bLoad is still True so its resets start no lookups, and
    ''' Carga_controles must fill ctrlMenu before Autoriza_Opciones indexes it.
    ''' </summary>
    Private Sub frmPdv_AltaEstTab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bolNvo = True
        cmbSel.SelectedIndex = 0
        Exhibe_grid()
        Reasignar_NombreLargo()
        ' Terminal code AA is not numeric, so this query shows no rows for any terminal the
        ' digit-only txtCve filter lets a user type, while still binding dgvHor and its count
        ' before any selection.
        strTna = "SELECT * FROM vwTna WHERE aPos = " & PreparaStr("AA")
        Exhibe_GrdHor()
        Inicializar_Campos()
        Asignar_PrmGrdCdx()
        bLoad = False
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()
        ' mRes, mWidht and mHeight are module values; when mRes is 1 the form and both grids are
        ' scaled to them and the form is recentred because its size changed.
        If mRes = 1 Then
            Dim mFrm As New claseResizeForm
            mFrm.ResizeForm(Me, mWidht, mHeight)
            '--------------------------------------------------
            '   Redimensiona gridview
            '--------------------------------------------------
            mGrdView = dgvPlu
            mFrm.ResizeGridView(mGrdView)

            '--------------------------------------------------
            '   Redimensiona gridview
            '--------------------------------------------------
            mGrdView = dgvHor
            mFrm.ResizeGridView(mGrdView)

            CenterToScreen()
        End If
        Dim mImg As claseLogoSierra = New claseLogoSierra
        mImg.clase_ExhibeLogo()

        '---------------------------------------------------------------
        '   Inserta imagen y titulo en ventana
        '---------------------------------------------------------------
        Try
            PicLogo.Image = mImg.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = mImg.clase_icon
        Catch ex As Exception

        End Try
        ' Only the terminal box is usable at start; the PLU and schedule controls stay disabled
        ' until txtCve_TextChanged accepts a terminal.
        txtCve.Enabled = True
        ActivarInactivar_Campos(False)
        '------------------------------------------------------------
        '   Modifica aspecto grid
        '------------------------------------------------------------
        dgvPlu.ColumnHeadersDefaultCellStyle.BackColor = Color.DodgerBlue
        dgvPlu.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        dgvPlu.EnableHeadersVisualStyles = False
        dgvHor.ColumnHeadersDefaultCellStyle.BackColor = Color.DodgerBlue
        dgvHor.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        dgvHor.EnableHeadersVisualStyles = False
        Me.ActiveControl = txtCve
        txtCve.Focus()
    End Sub
    ''' <summary>
    ''' Returns to the empty state: fields cleared, PLU list reloaded from the database and the
    ''' schedule grid rebound to the AA query. Unlike Load, it does not call Reasignar_NombreLargo,
    ''' so the reloaded rows keep aNomL as read from vwPlu.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Exhibe_grid()
        strTna = "SELECT * FROM vwTna WHERE aPos = " & PreparaStr("AA")
        Exhibe_GrdHor()
        ActivarInactivar_Campos(False)
        bolNvo = False
        txtCve.Enabled = True
        dgvPlu.ClearSelection()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Guardar()
    End Sub
    ''' <summary>
    ''' Deletes the selected window. For a single day it deletes the row whose key intCon was set by
    ''' dgvHor_Click. For day index 7 it searches each day 1 to 7 for a row with the same terminal,
    ''' PLU and start time as the combos, and deletes each one it finds.
    ''' </summary>
    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Beep()
        ' Refreshes strPosX, strDiaX, strHr1X and strHr2X from the controls; the week branch needs
        ' strHr1X for Leer_Hor's start-time match.
        Asignar_Valores()
        Select Case cmbDiaSem.SelectedIndex
            Case 7
                '---------------------------------------------------------------
                '   Borra todos los dias
                '---------------------------------------------------------------
                Respuesta = MessageBox.Show("¿ Desea borrar horario seleccionado en toda la semana ?" & vbCr & _
                    vbCr & "Confirmar...", "Borrar horario semana...", MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            Case Else
                '---------------------------------------------------------------
                '   Borra dia
                '---------------------------------------------------------------
                Respuesta = MessageBox.Show("¿ Desea borrar horario seleccionado ?" & vbCr & _
                        vbCr & "Confirmar...", "Borrar horario...", MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End Select
        ' Respuesta is an untyped Object holding a DialogResult; comparing it with
        ' MsgBoxResult.Yes works because both enumerations give Yes the value 6.
        If Respuesta = MsgBoxResult.Yes Then
            ' Both connections must be open before any branch runs, since Leer_Hor reads through
            ' cnnBDHor and Actualiza_datos2 writes through cnnBDPdv without opening either.
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cnnBDHor.ConnectionString = modstrcnnBDPdv
            cnnBDHor.Open()
            Select Case cmbDiaSem.SelectedIndex
                Case 7
                    '------------------------------------------------------------
                    '   Todos los dias
                    '------------------------------------------------------------
                    For intI = 1 To 7
                        Try
                            strDiaX = intI.ToString
                        Catch ex As Exception
                            strDiaX = "1"
                        End Try
                        Leer_Hor()
                        ' A day with no window at that start time is skipped; intCon is
                        ' overwritten on each match, so each delete targets that day's own row.
                        If bolExisteReg Then Borrar_Registro()
                    Next
                Case Else
                    '------------------------------------------------------------
                    '   Solo el dia indicado
                    '------------------------------------------------------------
                    Borrar_Registro()
            End Select
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
            cnnBDHor.Close()
            cnnBDHor.Dispose()
            ' Reloads dgvHor from the database so the deleted rows disappear; delete then stays
            ' disabled until another row is clicked.
            Exhibir_Horas()
            CortarToolStripButton.Enabled = False
            Beep()
        End If
    End Sub

    '******************************************************************************************
    '   Borra registro
    '******************************************************************************************
    Private Sub Borrar_Registro()
        strTna = "DELETE PdvTna WHERE PdvTna_Con = " & PreparaStr(CStr(intCon))
        ' Assigning the adapter's DeleteCommand executes nothing; the statement actually runs as
        ' strDatos inside Actualiza_datos2.
        dapTna.DeleteCommand = New SqlCommand(strTna, cnnBDPdv)
        strDatos = strTna
        Actualiza_datos2()
    End Sub
    ''' <summary>
    ''' Starts the terminal lookup once the box holds exactly MaxLength characters, whether typed or
    ''' produced by the zero-padding in txtCve_KeyDown; shorter text, including the clears done by
    ''' Inicializar_Campos, does nothing.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If Not bLoad Then
            If Len(txtCve.Text) = txtCve.MaxLength Then
                strPosX = txtCve.Text
                Leer_Pos()
                ' Code 00 is rejected even if PdvPos contains it; clearing the text re-enters this
                ' handler with length 0, which does nothing.
                If strPosX = "00" Then
                    Beep()
                    ErrorProv.SetError(txtCve, "Terminal POS " & strPosX & " inválida...")
                    txtCve.Text = ""
                    txtCve.Focus()
                    Exit Sub
                End If
                ' Whatever Leer_Pos found, the net result of the lines below is: save enabled,
                ' delete disabled, txtCve locked and the PLU controls enabled. A code missing from
                ' PdvPos only leaves lblDes blank.
                If bolExistePos Then
                    CortarToolStripButton.Enabled = True
                    chkDup.Visible = False
                Else
                    CortarToolStripButton.Enabled = False
                    chkDup.Visible = False
                End If
                GuardarToolStripButton.Enabled = True
                CortarToolStripButton.Enabled = True
                txtCve.Enabled = False
                ActivarInactivar_CamposPrg(True)
                CortarToolStripButton.Enabled = False
                txtCve.Enabled = False
                ' Clearing the PLU forces a new PLU lookup for this terminal before any schedule
                ' is shown or saved.
                txtPlu.Text = ""
                lblPlu.Text = ""
                txtPlu.Focus()
            End If
        End If
    End Sub

    '******************************************************************************************
    '   Exhibir horas registradas
    '******************************************************************************************
    Private Sub Exhibir_Horas()
        Select Case cmbDiaSem.SelectedIndex
            ' The week view lists every day sorted by day and then start time; it does not call
            ' Asignar_Valores, so it uses whatever strPosX already holds.
            Case 7
                strTna = "SELECT * FROM vwTna WHERE aPos = " & PreparaStr(strPosX) & _
                   " AND aPlu = " & PreparaStr(strPluX) & _
                   " ORDER BY aPos, aPlu, aDia, aHr1"
            Case Else
                ' The single-day view first refreshes strPosX and strDiaX from the controls, so
                ' the query follows the combo that just changed.
                Asignar_Valores()
                strTna = "SELECT * FROM vwTna WHERE aPos = " & PreparaStr(strPosX) & _
                    " AND aPlu = " & PreparaStr(strPluX) & _
                    " AND aDia = " & PreparaStr(strDiaX) & _
                    " ORDER BY aPos, aPlu, aDia, aHr1"
        End Select
        Exhibe_GrdHor()
    End Sub

    ''' <summary>
    ''' Enter or Down left-pads a short terminal code to two digits, so 5 becomes 05; the new length
    ''' triggers txtCve_TextChanged and its lookup. At length 2, StrDup(0) adds nothing.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                txtCve.Text = StrDup((2 - Len(txtCve.Text)), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are marked handled so the box does not process them, while Enter still
    ''' reaches KeyDown for padding. Digits and control keys such as Backspace pass, and every other
    ''' character is dropped.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click
        Guardar()
    End Sub
    ''' <summary>
    ''' Writes the window in the combos for the current terminal and PLU, either on the chosen day
    ''' or, at index 7, on days 1 to 7. Each day goes through Grabar_Registro, so saving twice with
    ''' the same start time updates the existing row instead of adding a second one.
    ''' </summary>
    Private Sub Guardar()
        Beep()
        Asignar_Valores()
        ' The lookup reader and the writes use separate connections; a SqlConnection with an open
        ' reader cannot run another command unless MARS is enabled.
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        cnnBDHor.ConnectionString = modstrcnnBDPdv
        cnnBDHor.Open()
        Select Case cmbDiaSem.SelectedIndex
            Case 7
                '----------------------------------------------------------------
                '   Agrega a todos los dias de la semana
                '----------------------------------------------------------------
                For intI = 1 To 7
                    Try
                        strDiaX = intI.ToString
                    Catch ex As Exception
                        strDiaX = "1"
                    End Try
                    Grabar_Registro()
                Next
            Case Else
                '----------------------------------------------------------------
                '   Agrega a solo el dia indicado
                '----------------------------------------------------------------
                Grabar_Registro()
        End Select
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        cnnBDHor.Close()
        cnnBDHor.Dispose()
        ' Shows the saved rows by reloading the grid; with index 7 the whole week is listed.
        Exhibir_Horas()
        CortarToolStripButton.Enabled = False
    End Sub
    ''' <summary>
    ''' Leer_Hor must run first because it sets bolExisteReg and, on a match, intCon. Example:
    ''' terminal 01, PLU 00042, day 1 already holds 08:00-12:00. Saving 08:00-14:00 finds that row
    ''' and changes its end to 14:00, while saving 09:00-14:00 inserts a second window.
    ''' </summary>
    Private Sub Grabar_Registro()
        Leer_Hor()
        Select Case bolExisteReg
            Case False  '  Registro 
                Try
                    ' Values follow the table's column order: terminal, PLU, day, start, end; no
                    ' key value is listed.
                    strHor = "INSERT INTO PdvTna VALUES (" & _
                              PreparaStr(strPosX) & "," & _
                              PreparaStr(strPluX) & "," & _
                              PreparaStr(strDiaX) & "," & _
                              PreparaStr(strHr1X) & "," & _
                              PreparaStr(strHr2X) & ")"
                    dapHor.InsertCommand = New SqlCommand(strHor, cnnBDPdv)
                    strDatos = strHor
                    Actualiza_datos2()
                Catch ex As Exception
                End Try
            Case True  '   Modifica
                Try
                    ' Only PLU and times are rewritten, addressed by intCon; terminal and day stay
                    ' as Leer_Hor found them.
                    strHor = "UPDATE PdvTna SET PdvTna_Plu = " & PreparaStr(strPluX) & _
                      " ,PdvTna_Hr1 = " & PreparaStr(strHr1X) & _
                      " ,PdvTna_Hr2 = " & PreparaStr(strHr2X) & _
                      "WHERE PdvTna_Con = " & PreparaStr(CStr(intCon))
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
    ''' <summary>
    ''' Switches to the whole week and presets the widest window through Inicializar_Std, so a
    ''' following save writes the same window on all seven days.
    ''' </summary>
    Private Sub btnStd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStd.Click
        cmbDiaSem.SelectedIndex = 7
        Inicializar_Std()
    End Sub
    ''' <summary>
    ''' Selects index 0 for the start hour and minute and indexes 23 and 59 for the end hour and
    ''' minute; Asignar_Valores and dgvHor_Click treat these combos as HH and MM text.
    ''' </summary>
    Private Sub Inicializar_Std()
        cmbHorIni.SelectedIndex = 0
        cmbMinIni.SelectedIndex = 0
        cmbHorFin.SelectedIndex = 23
        cmbMinFin.SelectedIndex = 59
    End Sub
    ''' <summary>
    ''' Loads each PLU whose code in vwPlu is five characters long into dgvPlu through davPlu, the
    ''' table's DefaultView. The filter handlers and Reasignar_NombreLargo later work on that view.
    ''' SQL Server converts the literal '5' to a number to compare it with LEN(). Errors are shown,
    ''' and the connection is closed either way.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM vwPlu WHERE LEN(aCve) = " & PreparaStr("5")
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                dgvPlu.DataSource = davPlu
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        ' The count reflects whatever view davPlu holds after the load attempt.
        lblTotPlu.Text = davPlu.Count.ToString
    End Sub
    ''' <summary>
    ''' Looks up strPosX in PdvPos and sets bolExistePos, putting the first row's second column,
    ''' trimmed, in lblDes. A null or non-string value leaves lblDes blank but still counts as
    ''' found. It also resets the shared mVecPos to 200 zero characters, the string
    ''' Asignar_PrmGrdCdx reads at position 123.
    ''' </summary>
    Private Sub Leer_Pos()
        Try
            bolExistePos = False
            Inicializar_VariablesSeg()
            lblDes.Text = ""
            mVecPos = StrDup(200, "0")
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " & PreparaStr(strPosX)
            cmdPos = New SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            ' The query runs through cmdPos; the copy assigned to dapPos is not used for a Fill
            ' here.
            darPos = cmdPos.ExecuteReader
            If darPos.HasRows Then
                If darPos.Read Then
                    Try
                        lblDes.Text = darPos.GetString(1).Trim()
                    Catch ex As Exception
                        lblDes.Text = ""
                    End Try
                    bolExistePos = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Cleanup in Finally releases the reader and the connection even when the query fails,
            ' so the next lookup can reopen cnnBDPos.
            cmdPos.Dispose()
            dapPos.Dispose()
            If Not darPos Is Nothing Then darPos.Close()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as Leer_Pos, but against PdvPlu with strPluX: it sets bolExistePlu, puts the
    ''' trimmed description in lblPlu and resets mVecPlu to 200 zeros.
    ''' </summary>
    Private Sub Leer_Plu()
        Try
            bolExistePlu = False
            Inicializar_VariablesSeg()
            lblPlu.Text = ""
            mVecPlu = StrDup(200, "0")
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(strPluX)
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            darPlu = cmdPlu.ExecuteReader
            If darPlu.HasRows Then
                If darPlu.Read Then
                    Try
                        lblPlu.Text = darPlu.GetString(1).Trim()
                    Catch ex As Exception
                        lblPlu.Text = ""
                    End Try
                    bolExistePlu = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPlu.Dispose()
            dapPlu.Dispose()
            If Not darPlu Is Nothing Then darPlu.Close()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Variant of Leer_Pos for the copy target terminal: the description goes to strDes2, so lblDes
    ''' keeps the source terminal's text.
    ''' </summary>
    Private Sub Leer_Pos2()
        Try
            bolExistePos = False
            Inicializar_VariablesSeg()
            strDes2 = ""
            mVecPos = StrDup(200, "0")
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " & PreparaStr(strPosX)
            cmdPos = New SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            darPos = cmdPos.ExecuteReader
            If darPos.HasRows Then
                If darPos.Read Then
                    Try
                        strDes2 = darPos.GetString(1).Trim()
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
    Private Sub Proceso_grabar()
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        Borrar_Cdx()
        Grabar_Cdx()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        Try
            strPos = "UPDATE PdvPos SET PdvPos_EstPre = '" & Replace(strEstPre, "'", "''") & "' WHERE PdvPos_Cve = " & PreparaStr(strPosX)
            dapPos.UpdateCommand = New SqlCommand(strPos, cnnBDPdv)
            strDatos = strPos
            Actualiza_datos()
            bolCamSeg = True
            If bolCamSeg Then
                strTipo = "M"
                Select Case chkDup.Checked
                    Case False
                        strActividad = "Modificación Estrategia de Precios:  " & txtCve.Text & "  " & lblDes.Text
                    Case True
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

    '*****************************************************************************************
    '   Borra tablero o boton
    '*****************************************************************************************
    Private Sub Borrar_Cdx()
        Select Case chkDup.Checked
            Case False
                strPos = "DELETE PdvTna WHERE PdvTna_Pos = " & PreparaStr(strPosX) & _
                    " AND PdvTna_Dia = " & PreparaStr(intDiaSem)
            Case True
        End Select
        dapPos.DeleteCommand = New SqlCommand(strPos, cnnBDPdv)
        strDatos = strPos
        Actualiza_datos2()
    End Sub

    '*****************************************************************************************
    '   Graba los botones del tablero
    '*****************************************************************************************
    Private Sub Grabar_Cdx()
        '----------------------------------------------------------------------------------------
        '   Recorre y guarda los botones shift-tablero (Ej:  22, Lunes, tablero 2)
        '----------------------------------------------------------------------------------------
        For intD = 1 To 7
            '----------------------------------------------------------------------------------------
            '   Recorre y guarda los tableros (Ej:  tablero 2)
            '----------------------------------------------------------------------------------------
            For intN = 1 To 5
                Select Case chkDup.Checked
                    Case False
                        strCve = txtCve.Text & intD.ToString & intN.ToString
                        strPosX = txtCve.Text
                    Case True
                        strCve = txtDup.Text & intD.ToString & intN.ToString
                        strPosX = txtDup.Text
                End Select
                strHr1 = lblEp(intD, intN, 1).Text.Trim
                strHr2 = lblEp(intD, intN, 2).Text.Trim
                strTabPre = lblEp(intD, intN, 3).Text.Trim
                If strHr1 <> "" And strHr2 <> "" And strTabPre <> "" Then
                    strPos = "INSERT INTO PdvTna VALUES (" & _
                             PreparaStr(strCve) & "," & _
                             PreparaStr(strPosX) & "," & _
                             PreparaStr(intD.ToString) & "," & _
                             PreparaStr(intN.ToString) & "," & _
                             PreparaStr(strHr1) & "," & _
                             PreparaStr(strHr2) & ")"
                    dapPos.InsertCommand = New SqlCommand(strPos, cnnBDPdv)
                    strDatos = strPos
                    Actualiza_datos2()
                End If
            Next
        Next
        Beep()
    End Sub

    '******************************************************************************
    '   Actualiza datos
    '******************************************************************************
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
    ''' Runs strDatos as a non-query on cnnBDPdv, which the caller must already have opened and must
    ''' close afterwards. A failure is shown in a message box and not rethrown, so loops such as the
    ''' week save continue with the next day.
    ''' </summary>
    Private Sub Actualiza_datos2()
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
    ''' Returns the form to terminal entry. Setting cmbSel to 0 clears the PLU filter through its
    ''' handler. Setting cmbDiaSem raises Exhibir_Horas, which queries NULL values from the cleared
    ''' fields and empties dgvHor. Neither event fires if the index already had that value.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtCve.Enabled = True
        cmbSel.SelectedIndex = 0
        ActivarInactivar_Campos(False)
        txtCve.Text = ""
        lblDes.Text = ""
        txtPlu.Text = ""
        lblPlu.Text = ""
        txtCve.Enabled = True
        ActivarInactivar_CamposPrg(False)
        ErrorProv.SetError(txtCve, "")
        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False
        strPosX = ""
        strPluX = ""
        strDiaX = ""
        ' DayOfWeek counts Sunday as 0, so (d + 6) Mod 7 puts Monday at index 0 and Sunday at
        ' index 6. For example, Wednesday is 3, giving index 2, which is later stored as day 3.
        cmbDiaSem.SelectedIndex = (Now.DayOfWeek + 6) Mod 7
        Inicializar_Std()
        chkDup.Checked = False
        chkDup.Visible = False
    End Sub

    '******************************************************************************************
    '   Prepara string con comillas simples u obtiene el valor nulo en caso que el dato
    '   esté en blanco o sea nulo.
    '******************************************************************************************
    Private Function PreparaStr(ByVal strValor As String) As String
        Try
            If strValor.Trim = "" Then
                PreparaStr = "NULL"
                Exit Function
            Else
                strValor = Replace(strValor, "'", "''")
                PreparaStr = "'" & strValor.Trim & "'"
            End If
        Catch ex As Exception
            PreparaStr = "NULL"
        End Try
    End Function

    ''' <summary>
    ''' Opens the terminal search modally; the chosen code comes back in module variable mCvePos.
    ''' Writing it to txtCve runs txtCve_TextChanged, whose Leer_Pos recomputes bolExistePos, so the
    ''' value set here is only provisional.
    ''' </summary>
    Private Sub ConsultarTerminalesPOSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTerminalesPOSToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmBus As New frmPdv_ConsultarPos
        frmBus.ShowDialog()
        frmBus.Dispose()
        If mCvePos = "" Then
            txtCve.Focus()
        Else
            bolExistePos = True
            txtCve.Text = mCvePos
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConsultarLocalizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim frmBus As New frmPdv_ConsultarLoc
        frmBus.ShowDialog()
        frmBus.Dispose()
        If mCveLoc = "" Then
            txtCve.Focus()
        Else
            bolExisteLoc = True
            txtCve.Text = mCveLoc
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enables or disables the PLU selection controls; txtPlu and dgvPlu are also switched by
    ''' ActivarInactivar_Campos, so whichever call runs later wins.
    ''' </summary>
    Private Sub ActivarInactivar_CamposPrg(ByVal bolValor As Boolean)
        txtPlu.Enabled = bolValor
        dgvPlu.Enabled = bolValor
        cmbSel.Enabled = bolValor
        txtNombre.Enabled = bolValor
        btnStd.Enabled = bolValor
    End Sub


    Private Sub Inicializar_VariablesSeg()
        strNomPosSeg = ""
    End Sub

    ''' <summary>
    ''' Copies the signed-in user's number and name, plus strTipo and strActividad, into claRegSeg
    ''' and lets it record the entry; callers must set strTipo and strActividad first.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub


    ''' <summary>
    ''' Maps permission slot 1 to the terminal search menu item; Autoriza_opcion indexes ctrlMenu by
    ''' slot number.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = ConsultarTerminalesPOSToolStripMenuItem
    End Sub

    ''' <summary>
    ''' For each slot from 1 to intMaxOpc, sets intAut to the position in modOpciones that governs
    ''' it (24 for the menu item) and applies it.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1      '   Opciones menu bar
                    intAut = 24
                    Autoriza_opcion()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' A 1 at position intAut of modOpciones enables ctrlMenu(intJ), and anything else disables it;
    ''' when modOpciones is shorter than intAut, Mid returns an empty string, which also disables
    ''' it.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Autoriza_botones()

    End Sub

    ''' <summary>
    ''' Checking the box switches to copy mode: the target box appears, and save and delete stay off
    ''' until txtDup_TextChanged accepts an existing terminal different from the source. Unchecking
    ''' hides the target and re-enables both buttons.
    ''' </summary>
    Private Sub chkDup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDup.CheckedChanged
        Select Case chkDup.Checked
            Case False
                txtDup.Text = ""
                PicDup.Visible = False
                txtDup.Visible = False
                GuardarToolStripButton.Enabled = True
                CortarToolStripButton.Enabled = True
                bolExistePos = True
            Case True
                txtDup.Text = ""
                PicDup.Visible = True
                txtDup.Visible = True
                GuardarToolStripButton.Enabled = False
                CortarToolStripButton.Enabled = False
                bolExistePos = False
                txtDup.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Same two-digit padding as txtCve_KeyDown, applied to the copy target; an empty box sends
    ''' focus back to txtCve.
    ''' </summary>
    Private Sub txtDup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDup.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtDup.Text) <> 0 Then
                txtDup.Text = StrDup((2 - Len(txtDup.Text)), "0") & txtDup.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same digit-only filter as txtCve_KeyPress.
    ''' </summary>
    Private Sub txtDup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDup.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' At full length, looks up the target with Leer_Pos2, which also sets strPosX to the target
    ''' code. It refuses a target equal to the source terminal or missing from PdvPos, and save
    ''' stays disabled in both cases.
    ''' </summary>
    Private Sub txtDup_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDup.TextChanged
        If Not bLoad Then
            If Len(txtDup.Text) = txtDup.MaxLength Then
                strPosX = txtDup.Text
                Leer_Pos2()
                If bolExistePos Then     '   Termianl existe
                    If txtDup.Text = txtCve.Text Then
                        Beep()
                        ErrorProv.SetError(txtDup, "Las terminales son iguales.")
                        txtDup.Focus()
                        Exit Sub
                    Else
                        GuardarToolStripButton.Enabled = True
                        CortarToolStripButton.Enabled = False
                        ErrorProv.SetError(txtDup, "")
                    End If
                Else
                    Beep()
                    ErrorProv.SetError(txtDup, "La terminal " & strPosX & " no existe...")
                    txtDup.Focus()
                    Exit Sub
                End If
            End If
        End If
    End Sub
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
    ''' Runs whatever query strTna holds and binds the result to dgvHor through davTna, so callers
    ''' must build strTna first. dgvHor_Click later reads rows from davTna by grid index.
    ''' </summary>
    Private Sub Exhibe_GrdHor()
        Try
            cnnBDTna.ConnectionString = modstrcnnBDPdv
            cnnBDTna.Open()
            dapTna.SelectCommand = New SqlCommand(strTna, cnnBDTna)
            dasTna = New DataSet
            dapTna.Fill(dasTna, "tabTna")
            datTna = dasTna.Tables("tabTna")
            If Not dasTna Is Nothing Then
                davTna = New DataView
                davTna = dasTna.Tables("tabTna").DefaultView
                dgvHor.DataSource = davTna
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTna.Dispose()
            dasTna.Dispose()
            cnnBDTna.Close()
            cnnBDTna.Dispose()
        End Try
        Try
            ' The view's filter is cleared so lblTotHor counts every row the query returned. The
            ' selection is cleared so no row looks chosen before a click sets intCon.
            davTna.RowFilter = ""
        Catch ex As Exception
        End Try
        lblTotHor.Text = davTna.Count.ToString
        dgvHor.ClearSelection()
    End Sub
    ''' <summary>
    ''' Gives both grids the same look; a 1 at position 123 of mVecPos selects a 3D outer border,
    ''' otherwise cell borders are turned off. At load this reads mVecPos as the module holds it,
    ''' because Leer_Pos has not run yet.
    ''' </summary>
    Private Sub Asignar_PrmGrdCdx()
        Dim aStyle As DataGridViewCellStyle = New DataGridViewCellStyle
        aStyle.BackColor = Color.WhiteSmoke
        dgvHor.AlternatingRowsDefaultCellStyle = aStyle
        dgvHor.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvHor.RowHeadersVisible = False
        dgvHor.ColumnHeadersVisible = True
        dgvHor.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        dgvHor.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        dgvHor.AllowUserToResizeColumns = False
        dgvHor.AllowUserToResizeRows = False
        dgvHor.AllowUserToAddRows = False
        If Mid(mVecPos, 123, 1) = "1" Then
            dgvHor.BorderStyle = BorderStyle.Fixed3D
        Else
            dgvHor.CellBorderStyle = DataGridViewCellBorderStyle.None
        End If

        Dim bStyle As DataGridViewCellStyle = New DataGridViewCellStyle
        bStyle.BackColor = Color.WhiteSmoke
        dgvPlu.AlternatingRowsDefaultCellStyle = bStyle
        dgvPlu.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvPlu.RowHeadersVisible = False
        dgvPlu.ColumnHeadersVisible = True
        dgvPlu.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        dgvPlu.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        dgvPlu.AllowUserToResizeColumns = False
        dgvPlu.AllowUserToResizeRows = False
        dgvPlu.AllowUserToAddRows = False
        If Mid(mVecPos, 123, 1) = "1" Then
            dgvPlu.BorderStyle = BorderStyle.Fixed3D
        Else
            dgvPlu.CellBorderStyle = DataGridViewCellBorderStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Any change of day reloads the schedule grid, including the switch to index 7 by btnStd and
    ''' the reset in Inicializar_Campos.
    ''' </summary>
    Private Sub cmbDiaSem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDiaSem.SelectedIndexChanged
        Exhibir_Horas()
    End Sub
    ''' <summary>
    ''' Copies the controls into the shared fields read by Leer_Hor, Grabar_Registro and
    ''' Exhibir_Horas. strDiaX is SelectedIndex plus one as text, so index 0 gives 1 and index 7
    ''' gives 8, which the week loops then overwrite with 1 to 7.
    ''' </summary>
    Private Sub Asignar_Valores()
        '-----------------------------------------------------------
        '   Posicion
        '------------------------------------------------------------
        Try
            strPosX = txtCve.Text
        Catch ex As Exception
            strPosX = "01"
        End Try
        '-----------------------------------------------------------
        '   Dia
        '------------------------------------------------------------
        Try
            ' With no selection SelectedIndex is -1, which gives 0; the Catch only covers
            ' conversion errors.
            strDiaX = (cmbDiaSem.SelectedIndex + 1)
        Catch ex As Exception
            strDiaX = "1"
        End Try
        '-----------------------------------------------------------
        '   Hora 1
        '------------------------------------------------------------
        Try
            ' Hour and minute items are joined with a colon, so 08 and 30 give 08:30; a missing
            ' item joins as an empty string instead of reaching the Catch.
            strHr1X = cmbHorIni.SelectedItem & ":" & cmbMinIni.SelectedItem
        Catch ex As Exception
            strHr1X = "00:00"
        End Try
        '-----------------------------------------------------------
        '   Hora 2
        '------------------------------------------------------------
        Try
            strHr2X = cmbHorFin.SelectedItem & ":" & cmbMinFin.SelectedItem
        Catch ex As Exception
            strHr2X = ""
        End Try

    End Sub

    ''' <summary>
    ''' Checks whether this terminal, PLU and day already have a window starting at strHr1X; if so,
    ''' it stores that row's key, taken from the first column of vwTna, in intCon. It uses cnnBDHor
    ''' as opened by Guardar or the delete handler and closes only the reader, so it can run once
    ''' per day in the week loops.
    ''' </summary>
    Private Sub Leer_Hor()
        Try
            bolExisteReg = False
            strHor = "SELECT * FROM vwTna WHERE aPos = " & PreparaStr(strPosX) & _
                " AND aPlu = " & PreparaStr(strPluX) & _
                " AND aDia = " & PreparaStr(strDiaX) & _
                " AND aHr1 = " & PreparaStr(strHr1X)
            cmdHor = New SqlCommand(strHor, cnnBDHor)
            dapHor.SelectCommand = New SqlCommand(strHor, cnnBDHor)
            darHor = cmdHor.ExecuteReader
            If darHor.HasRows Then
                If darHor.Read Then
                    Try
                        ' A key that cannot be read as a 32-bit integer leaves intCon at 0 while
                        ' still reporting a match.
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
    ''' Makes the clicked window current: its aCon becomes intCon for delete and update, and its
    ''' times go back into the combos by position. For example, 08:30 gives hour 08 from characters
    ''' 1-2 and minute 30 from characters 4-5. A failure, such as having no current row, leaves
    ''' intCon at 0 or the time field blank.
    ''' </summary>
    Private Sub dgvHor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvHor.Click
        Try
            intCon = davTna.Item(dgvHor.CurrentRow.Index)("aCon")
        Catch ex As Exception
            intCon = 0
        End Try
        '--------------------------------------------------------------------------
        '   Hora 1
        '--------------------------------------------------------------------------
        Try
            strHr1X = davTna.Item(dgvHor.CurrentRow.Index)("aHr1")
            cmbHorIni.SelectedItem = Mid(strHr1X, 1, 2)
            cmbMinIni.SelectedItem = Mid(strHr1X, 4, 2)
        Catch ex As Exception
            strHr1X = ""
        End Try
        '--------------------------------------------------------------------------
        '   Hora 2
        '--------------------------------------------------------------------------
        Try
            strHr2X = davTna.Item(dgvHor.CurrentRow.Index)("aHr2")
            cmbHorFin.SelectedItem = Mid(strHr2X, 1, 2)
            cmbMinFin.SelectedItem = Mid(strHr2X, 4, 2)
        Catch ex As Exception
            strHr2X = ""
        End Try
        ' Delete becomes available only here, once a row has supplied intCon.
        CortarToolStripButton.Enabled = True
    End Sub

    ''' <summary>
    ''' Because dgvPlu is bound to davPlu, the current row index addresses the same row of the
    ''' filtered view. Writing the code to txtPlu runs txtPlu_TextChanged, which validates it and
    ''' reloads the schedule; Exhibe_GrdHor then reruns the same strTna.
    ''' </summary>
    Private Sub dgvPlu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvPlu.Click
        Try
            txtPlu.Text = davPlu.Item(dgvPlu.CurrentRow.Index)("aCve")
        Catch ex As Exception
            txtPlu.Text = ""
        End Try
        Exhibe_GrdHor()
        fraReg.Enabled = True
        dgvHor.Enabled = True
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Enables or disables everything below the terminal box, including the schedule frame and its
    ''' grid.
    ''' </summary>
    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)
        txtPlu.Enabled = bolValor
        dgvPlu.Enabled = bolValor
        fraReg.Enabled = bolValor
        dgvHor.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Pads a short PLU to five digits, so 42 becomes 00042, matching the five-character codes
    ''' loaded by Exhibe_grid; the length change triggers the lookup. An empty box sends focus back
    ''' to txtCve.
    ''' </summary>
    Private Sub txtPlu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPlu.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPlu.Text) <> 0 Then
                txtPlu.Text = StrDup((5 - Len(txtPlu.Text)), "0") & txtPlu.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtPlu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPlu.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' At full length, validates strPluX with Leer_Plu. An unknown code is cleared and flagged,
    ''' with the error icon placed on txtCve. A known code enables saving and the PLU controls and
    ''' loads its windows through Exhibir_Horas; delete stays disabled until a row is clicked.
    ''' </summary>
    Private Sub txtPlu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        If Not bLoad Then
            If Len(txtPlu.Text) = txtPlu.MaxLength Then
                strPluX = txtPlu.Text
                Leer_Plu()
                If Not bolExistePlu Then
                    Beep()
                    ErrorProv.SetError(txtCve, "Plu " & txtPlu.Text & " inválido...")
                    txtPlu.Text = ""
                    txtPlu.Focus()
                    Exit Sub
                End If
                If bolExistePlu Then
                    CortarToolStripButton.Enabled = True
                    chkDup.Visible = False
                Else
                    CortarToolStripButton.Enabled = False
                    chkDup.Visible = False
                End If
                GuardarToolStripButton.Enabled = True
                CortarToolStripButton.Enabled = True
                txtCve.Enabled = False
                ActivarInactivar_CamposPrg(True)
                Exhibir_Horas()
                CortarToolStripButton.Enabled = False
                txtCve.Enabled = False
            End If
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        ' Matches the typed text anywhere in aNomL, with wildcards and brackets escaped and quotes
        ' doubled so the DataView expression stays valid. A DataView holds a single RowFilter, so
        ' this replaces the cmbSel filter, and cmbSel replaces this one.
        strFiltro = "(aNomL LIKE '*" & Replace(frmPDV_ConsultarMsgErr.EscapaLike(txtNombre.Text), "'", "''") & "*')"
        davPlu.RowFilter = strFiltro
        dgvPlu.DataSource = davPlu
        ' The count follows the filtered view, and clearing the selection keeps a row from the
        ' previous filter from looking chosen.
        lblTotPlu.Text = davPlu.Count.ToString
        dgvPlu.ClearSelection()

    End Sub

    ''' <summary>
    ''' Each case filters the same view by code prefix; SUBSTRING in a DataView expression counts
    ''' from 1, and the comparisons are between strings.
    ''' </summary>
    Private Sub cmbSel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSel.SelectedIndexChanged
        Select Case cmbSel.SelectedIndex
            '--------------------------------------------------------------------------
            '   Todos
            '--------------------------------------------------------------------------
            Case 0
                davPlu.RowFilter = ""
            Case 1
                '------------------------------------------------------------------------------
                '   Solo Plus gastronomia
                '------------------------------------------------------------------------------
                davPlu.RowFilter = "(SUBSTRING(aCve,1,2) = " & PreparaStr("89") & ")"
            Case 2
                '------------------------------------------------------------------------------
                '   Solo Plus madi
                '------------------------------------------------------------------------------
                davPlu.RowFilter = "(NOT SUBSTRING(aCve,1,2) > " & PreparaStr("87") & ")"
            Case 3
                '------------------------------------------------------------------------------
                '   Solo Pagos
                '------------------------------------------------------------------------------
                davPlu.RowFilter = "(SUBSTRING(aCve,1,1) = " & PreparaStr("9") & ")"
        End Select
        dgvPlu.DataSource = davPlu
        dgvPlu.ClearSelection()
    End Sub
    ''' <summary>
    ''' For PLUs with a 1 at positions 22, 30, 40, 41 or 102 of aVec, or whose code starts with 888,
    ''' copies the short name over aNomL in the loaded table. The change stays in memory and nothing
    ''' in the form writes it back. Because txtNombre filters on aNomL, those rows are then searched
    ''' by their short name. A row whose values cannot be read is skipped by the empty Catch.
    ''' </summary>
    Private Sub Reasignar_NombreLargo()
        '------------------------------------------------------------------------------------------
        '   Conserva nombre largo en plus pintados
        '------------------------------------------------------------------------------------------
        For INTz = 0 To davPlu.Count - 1
            Try
                If Mid(davPlu.Item(INTz)("aVec"), 22, 1) = "1" Or _
                    Mid(davPlu.Item(INTz)("aVec"), 30, 1) = "1" Or _
                    Mid(davPlu.Item(INTz)("aVec"), 40, 1) = "1" Or _
                    Mid(davPlu.Item(INTz)("aVec"), 41, 1) = "1" Or _
                    Mid(davPlu.Item(INTz)("aCve"), 1, 3) = "888" Or _
                    Mid(davPlu.Item(INTz)("aVec"), 102, 1) = "1" Then
                    davPlu.Item(INTz)("aNomL") = davPlu.Item(INTz)("aNomC")
                Else
                    davPlu.Item(INTz)("aNomL") = davPlu.Item(INTz)("aNomL")
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub


End Class
