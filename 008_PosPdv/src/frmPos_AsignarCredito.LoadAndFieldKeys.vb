' Sets up the credit-assignment form and handles keyboard input on its customer key and data
' fields. The Load handler runs a fixed sequence of loaders. It then reads single-character flags
' from the configuration strings mVecPos, mVecPdv and mVecEmp to decide which buttons, groups and
' lookup modes are active. It may also open a card-number dialog whose results come back through
' the shared values mCli and bolExiCliPdv. The customer key box runs Proceso_Clave2 on Enter, on
' Down or when the box is full. Each data-field handler ignores the control's own text and edits
' the buffer strTxt(intSel), copying it into txtTxt(intSel), so intSel must point at the active
' field before keys arrive.
Partial Public Class frmPos_AsignarCredito
    Inherits System.Windows.Forms.Form

    Private Sub frmPos_AsignarCredito_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When the variable reads AMD64, strPF gets the 32-bit Program Files folder; any other
        ' value takes the default Program Files folder.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        Cargar_Letras()     ''carga las letras y signos 
        Cargar_Numeros()    ''carga los numeros
        Cargar_TextBox()    ''carga los TextBox
        Cargar_Botones()    ''carga los botones
        Inicializar_Campos()    ''campos o valores iniciales
        ' Clearing Bload turns on the automatic lookup in txtCve_TextChanged, so from here on
        ' filling txtCve to its MaxLength calls Proceso_Clave2.
        Bload = False
        mModCre = 0
        ' A customer key already held in mCli is placed in the box and looked up at once; if that
        ' key fills MaxLength, the TextChanged handler also runs Proceso_Clave2 before this
        ' explicit call.
        If mCli <> "" Then
            txtCve.Text = mCli
            Proceso_Clave2()
        End If
        ' Mid is 1-based, so this tests the 61st character of mVecPos; the permanent-button setup
        ' runs only when that character is "1" and mExisteBotPer is True.
        If Mid(mVecPos, 61, 1) = "1" And mExisteBotPer = True Then
            Combo_Colores()     ''combo para botones permanentes
            Cargar_OtrosBotones()   ''carga todos los botones
            Exhibir_OtrosBotones()  ''exhibe todos los botones
            Cargar_teclado()    ''carga las longitudes y posiciones de las teclas
            Exhibe_Teclado()    ''exhibe los valores de las teclas en cada botón
            Cargar_Btn()    ''carga los valores de los botones repetitivos
            ' intI and intSta are shared fields set just before Asignar_Boton7; intSta goes back
            ' to 0 right after, so the value 1 is in effect only during that call.
            intI = 4
            intSta = 1
            Asignar_Boton7()     ''asigna los valores de los botones
            intSta = 0
            ' The loop counter is the shared field intI rather than a local, so it holds each
            ' index from 1 to intMaxRep while Exhibe_BtnRep runs and is left at intMaxRep + 1
            ' afterwards; with intMaxRep below 1 the loop body never runs.
            For intI = 1 To intMaxRep
                Exhibe_BtnRep()     ''exhibe la imagen y el valor de los botones repetitivos
            Next
        End If
        If mRes = 1 Then
            ' The form is resized before CenterToScreen, so the centring uses the new size.
            Dim resize As New claseResizeForm()
            resize.ResizeForm(Me, mWidht, mHeight)    ''Se activa para redimencionar la pantalla del punto de venta
            Me.CenterToScreen()
        End If
        ''
        If Mid(mVecPdv, 1, 1) = "1" Then
            ' mExhRep copies the first character of mVecPdv as "1" or "0"; any character other
            ' than "1" gives "0".
            mExhRep = "1"
        Else
            mExhRep = "0"
        End If
        ''
        GroupBox4.Enabled = False
        ''
        mBolCedis = False
        ' The image path starts with the first two characters of the current directory, the drive
        ' letter and colon, e.g. "C:" when the current directory is C:\Pos; if the file cannot be
        ' loaded, the Catch leaves the button with no image instead of failing the load.
        Try
            btnCedis.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC5.png")
        Catch ex As Exception
            btnCedis.BackgroundImage = Nothing
        End Try
        ' btnCedis is enabled only when mCnxBdOpe is exactly "1"; the card-number path below can
        ' disable it again.
        If mCnxBdOpe = "1" Then
            btnCedis.Enabled = True
        Else
            btnCedis.Enabled = False
        End If
        strStaCre = "0"
        mTarj = False    ''Indica el uso del cliente por numero de tarjeta
        ' When character 144 of mVecEmp is "1", the customer is taken by card number: mCli is
        ' cleared first, so any key present afterwards was set while the modal dialog was open.
        If Mid(mVecEmp, 144, 1) = "1" Then
            mCli = ""
            mTarj = True
            Dim NumTarj As New frmPos_AsignarTarjeta()
            ' ShowDialog blocks until the card dialog closes; this form then reads bolExiCliPdv
            ' and mCli, shared values it does not set itself in this path.
            NumTarj.ShowDialog()
            NumTarj.Dispose()
            ' With a found customer the key is filled in and the lookup, selection, edit and save
            ' controls are disabled, so the customer cannot be changed or edited on this form.
            If bolExiCliPdv = True Then
                txtCve.Text = mCli
                btnConCli.Enabled = False
                btnCedis.Enabled = False
                txtCve.Enabled = False
                txtNom.Enabled = False
                btnSel1.Enabled = False
                btnSel2.Enabled = False
                btnSel3.Enabled = False
                btnSel4.Enabled = False
                btnSel5.Enabled = False
                btnSel6.Enabled = False
                btnSel7.Enabled = False
                btnSel8.Enabled = False
                btnSel9.Enabled = False
                btnSiNo.Enabled = False
                btnGrabar.Enabled = False
                GroupBox2.Enabled = False
                GroupBox4.Enabled = False
                txtCve.Focus()
            Else
                ' Without a match the user is warned and the form is closed; the message text is
                ' placed in shared fields before Exhibir_Mensaje, which takes no arguments, and
                ' Load still goes on to the check below after Close returns.
                Beep()
                mMsg1 = "No existe el número de cliente"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Me.Close()
            End If
        End If
        ' Regardless of the card path, unless character 72 of mVecEmp is "1" both groups end up
        ' disabled; GroupBox4 was already disabled above, so only GroupBox2 changes state here.
        If Mid(mVecEmp, 72, 1) <> "1" Then
            GroupBox2.Enabled = False
            GroupBox4.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down runs the customer lookup on whatever has been typed, so a key shorter than
    ''' MaxLength can be confirmed without filling the box.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Clave2()
        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape (character 27) are marked handled so they are not inserted into
        ' the key; Enter has already reached KeyDown, which fires before KeyPress.
        If e.KeyChar = vbCr Or e.KeyChar = vbTab Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            ' Digits and control characters such as Backspace pass through; every other character
            ' is discarded, which keeps the key numeric.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' Typing the last allowed digit starts the lookup without Enter: with MaxLength 6, for
        ' example, the sixth digit calls Proceso_Clave2. The check is skipped while Bload is True.
        If Bload = False Then
            If Len(txtCve.Text) = txtCve.MaxLength Then
                Proceso_Clave2()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every key is marked handled so the TextBox never edits its own text; the visible text is
    ''' rebuilt from strTxt(intSel) into txtTxt(intSel), the field chosen by intSel, which need not
    ''' be the sender.
    ''' </summary>
    Private Sub txtNom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNom.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            ' Enter is passed to Proceso_Enter and adds nothing to the buffer.
            Case vbCr           ''enter
                Proceso_Enter()
                ''teclas de funciones
            Case vbBack         ''backspace
                ' Backspace on an empty buffer does nothing; otherwise Mid keeps all but the last
                ' character, e.g. "ABC" becomes "AB", and Select with length 0 moves the caret to
                ' the end.
                If Len(strTxt(intSel)) <> 0 Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
                Return
                ''caracteres validos
            Case Else
                ' Any other character is appended to the buffer and the whole buffer is written
                ' back to the field.
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString()
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Same buffer editing as txtNom_KeyPress: the edit lands in the field indexed by intSel rather
    ''' than in txtDom itself.
    ''' </summary>
    Private Sub txtDom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDom.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case vbCr           ''enter
                Proceso_Enter()
                ''teclas de funciones
            Case vbBack         ''backspace
                If Len(strTxt(intSel)) <> 0 Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
                Return
                ''caracteres validos
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString()
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Keys typed in txtCol update strTxt(intSel), so intSel must name this field while it has
    ''' focus for the text to appear here.
    ''' </summary>
    Private Sub txtCol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCol.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case vbCr           ''enter
                Proceso_Enter()
                ''teclas de funciones
            Case vbBack         ''backspace
                If Len(strTxt(intSel)) <> 0 Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
                Return
                ''caracteres validos
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString()
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Same editing logic as the other data fields: Enter goes to Proceso_Enter, Backspace trims
    ''' the buffer, and all other keys are appended.
    ''' </summary>
    Private Sub txtCiu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCiu.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case vbCr           ''enter
                Proceso_Enter()
                ''teclas de funciones
            Case vbBack         ''backspace
                If Len(strTxt(intSel)) <> 0 Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
                Return
                ''caracteres validos
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString()
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' txtCp accepts any character here, because this handler filters nothing beyond Enter and
    ''' Backspace.
    ''' </summary>
    Private Sub txtCp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCp.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case vbCr           ''enter
                Proceso_Enter()
                ''teclas de funciones
            Case vbBack         ''backspace
                If Len(strTxt(intSel)) <> 0 Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
                Return
                ''caracteres validos
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString()
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Identical to the handlers above: Backspace trims strTxt(intSel) and other keys except Enter
    ''' are appended to it.
    ''' </summary>
    Private Sub txtEdo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        Select Case e.KeyChar
            Case vbCr           ''enter
                Proceso_Enter()
                ''teclas de funciones
            Case vbBack         ''backspace
                If Len(strTxt(intSel)) <> 0 Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
                Return
                ''caracteres validos
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString()
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' No format check is made on characters typed into txtEma; every key other than Enter and
    ''' Backspace is appended to the buffer.
    ''' </summary>
    Private Sub txtEma_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEma.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case vbCr           ''enter
                Proceso_Enter()
                ''teclas de funciones
            Case vbBack         ''backspace
                If Len(strTxt(intSel)) <> 0 Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
                Return
                ''caracteres validos
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString()
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Unlike txtCve, txtTel takes letters as well as digits, because this handler appends every
    ''' key other than Enter and Backspace.
    ''' </summary>
    Private Sub txtTel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTel.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case vbCr           ''enter
                Proceso_Enter()
                ''teclas de funciones
            Case vbBack         ''backspace
                If Len(strTxt(intSel)) <> 0 Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
                Return
                ''caracteres validos
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString()
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Because the text is set in code, the box's MaxLength does not limit what builds up in
    ''' strTxt(intSel).
    ''' </summary>
    Private Sub txtCel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCel.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case vbCr           ''enter
                Proceso_Enter()
                ''teclas de funciones
            Case vbBack         ''backspace
                If Len(strTxt(intSel)) <> 0 Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
                Return
                ''caracteres validos
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString()
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Another copy of the shared field-editing pattern; a change to the buffer logic must be
    ''' repeated in each of these handlers to keep the fields consistent.
    ''' </summary>
    Private Sub txtLin1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        Select Case e.KeyChar
            Case vbCr           ''enter
                Proceso_Enter()
                ''teclas de funciones
            Case vbBack         ''backspace
                If Len(strTxt(intSel)) <> 0 Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
                Return
                ''caracteres validos
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString()
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select
    End Sub
End Class
