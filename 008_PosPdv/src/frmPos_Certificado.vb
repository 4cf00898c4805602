' Takes a card or certificate number typed or swiped into txtCveTar, extracts the number from the
' swipe text, and checks it before passing it on through shared module variables. When position 64
' of mVecPdv is "1", the checks are length, check digit, licence prefix and type digit.
' Proceso_Enter then checks that the number is not already pending collection in PdvCta and looks
' it up in CerCer. In balance mode (mintCerPag = 2) it shows the summed balance and enables
' summary or detail printing. Otherwise it asks for a PIN and an amount if configured, then closes
' with mNumCert set. When custom buttons are enabled, Load also restyles five buttons from vwBas
' rows, using the colour combo as a name lookup.
Imports System.Data.SqlClient

Public Class frmPos_Certificado

    ''' <summary>
    ''' Each database routine sets the ConnectionString just before Open and closes and disposes the
    ''' connection in its own cleanup, so these three fields are reused across calls rather than
    ''' kept open.
    ''' </summary>
    Private cnnBDCer As New SqlConnection
    Private cnnBDSum As New SqlConnection
    Private cnnBDBas7 As New SqlConnection

    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    Private cmdSum As New SqlCommand
    Private strSum As String
    ''' <summary>
    ''' One report form instance is shown modally on every print, for both summary and detail. The
    ''' local frmImp declared in Proceso_Enter is a different variable.
    ''' </summary>
    Private frmImp As New frmPos_ImpReportes

    Private dapCer As New SqlDataAdapter
    Private dasCer As New DataSet
    Private darCer As SqlDataReader
    Private cmdCer As New SqlCommand
    Private strCer As String
    Private davCer As New DataView
    Private datCer As New DataTable

    ''' <summary>
    ''' strCveTar mirrors what the user has typed; KeyPress rebuilds txtCveTar.Text from it on every
    ''' key, so the two must stay in step.
    ''' </summary>
    Private strCveTar As String
    Private strBanda As String
    Private strNumTarj As String
    Private strNombreTarj As String
    Private strFecExpTarj As String

    ''' <summary>
    ''' bolImpDet is True while detail printing is selected. Only btnImpDet_Click and
    ''' Inicializar_Campos change it, and btnImprimir_Click reads it.
    ''' </summary>
    Private bolExiste As Boolean
    Private bolImpDet As Boolean
    Private bolExisteCer As Boolean
    Private bolError As Boolean
    Private strCven As String
    Private strSuma As String
    ''' <summary>
    ''' strNip is the NIP read from CerCer by Leer_Certificado and compared with mNip after the NIP
    ''' dialog closes.
    ''' </summary>
    Private strNip As String
    ''' <summary>
    ''' intSum, intK, intSup and intDig are the scratch state of Digito_Verificador. intI is shared
    ''' with Exhibir_OtrosBotones, which passes the current row index to Asignar_Boton through it.
    ''' </summary>
    Private intSum As Integer
    Private intI As Integer
    Private intK As Integer
    Private intSup As Integer
    Private intDig As Integer

    ''' <summary>
    ''' Cargar_OtrosBotones fills slots 1 to 5, and Exhibir_OtrosBotones picks the slot through
    ''' intBtn.
    ''' </summary>
    Private intB7(5) As Button
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    Private strTxt As String
    Private strAdj As String
    Private strImgX As String
    Private strAdj2 As String
    ''' <summary>
    ''' strColor holds the colour resolved by Leer_Color and applied as a button BackColor;
    ''' btnImpDet_Click also paints with it.
    ''' </summary>
    Private strColor As System.Drawing.Color

    ''' <summary>
    ''' mintBtnRes starts at 0 and is set to 1 only by Salir or a failed detail load. The mode value
    ''' picks the layout: modes 0 and 1 differ only in colour and picture and hide all balance and
    ''' print controls. Mode 2 shows them but keeps Imprimir disabled until a certificate has been
    ''' read.
    ''' </summary>
    Private Sub frmPos_Certificado_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mintBtnRes = 0
        Select Case mintCerPag
            Case 0
                Me.BackColor = Color.LightYellow
                PictureBox1.BackColor = Color.LightYellow
                PictureBox1.Visible = True
                PictureBox2.Visible = False
                PictureBox3.Visible = True
                PictureBox4.Visible = False
                lblSaldo.Visible = False
                lblTitSaldo.Visible = False
                lblSaldo.Visible = False
                lblNumCert.Visible = False
                btnImprimir.Visible = False
                btnImpDet.Visible = False
            Case 1
                Me.BackColor = Color.SeaShell
                PictureBox2.BackColor = Color.SeaShell
                PictureBox1.Visible = False
                PictureBox2.Visible = True
                PictureBox3.Visible = True
                PictureBox4.Visible = False
                lblSaldo.Visible = False
                lblTitSaldo.Visible = False
                lblSaldo.Visible = False
                lblNumCert.Visible = False
                btnImprimir.Visible = False
                btnImpDet.Visible = False
            Case 2
                Me.BackColor = Color.LightYellow
                PictureBox4.BackColor = Color.LightYellow
                PictureBox1.Visible = False
                PictureBox2.Visible = False
                PictureBox3.Visible = False
                PictureBox4.Visible = True
                lblSaldo.Visible = True
                lblTitSaldo.Visible = True
                lblSaldo.Visible = True
                lblNumCert.Visible = True
                btnImprimir.Visible = True
                btnImprimir.Enabled = False
                btnImpDet.Visible = True
        End Select
        Inicializar_Campos()

        ' Order matters: the colour combo must be filled before Leer_Color selects names in it,
        ' and intB7 must be filled before Asignar_BotonPan indexes it.
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer = True Then
            Combo_Colores()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
        End If

        If mRes = 1 Then
            Dim objResize As New claseResizeForm
            objResize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
    End Sub

    ''' <summary>
    ''' Setting Handled to True stops the TextBox inserting the key itself, so the displayed text is
    ''' always the rebuilt strCveTar with the caret moved to the end.
    ''' </summary>
    Private Sub txtCveTar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCveTar.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(13)
                Try
                    ' Text ending in "?" is a swipe. Enter on an empty box throws on
                    ' Substring(-1); that is swallowed, so nothing is processed.
                    If txtCveTar.Text.Substring(txtCveTar.Text.Length - 1) = "?" Then
                        ' This sets strCveTar and strBanda from the swipe, but Proceso_Enter reads
                        ' strBanda again from txtCveTar.Text, so its own parsing decides the
                        ' number.
                        strCveTar = Mid(txtCveTar.Text, 14, 4)
                        strBanda = txtCveTar.Text
                    Else
                        strCveTar = txtCveTar.Text
                    End If
                    Proceso_Enter()
                Catch ex As Exception
                End Try
            Case Chr(8)
                ' Len returns 0 for an empty or Nothing string, so Backspace on an empty box does
                ' nothing instead of calling Mid with a length of -1.
                If Len(strCveTar) <> 0 Then
                    strCveTar = Mid(strCveTar, 1, Len(strCveTar) - 1)
                    txtCveTar.Text = strCveTar
                    txtCveTar.Select(txtCveTar.Text.Length, 0)
                End If
            Case Else
                ' Any other character is appended as is; typing "1" then "2" leaves strCveTar =
                ' "12" and the box showing "12" with the caret after it.
                strCveTar = strCveTar & e.KeyChar.ToString
                txtCveTar.Text = strCveTar
                txtCveTar.Select(txtCveTar.Text.Length, 0)
        End Select
    End Sub

    ''' <summary>
    ''' After DeselectAll the selection length is 0, so the caret lands at Text.Length, the end of
    ''' the text.
    ''' </summary>
    Private Sub Cursor_AlFinal()
        Me.txtCveTar.Focus()
        Me.txtCveTar.DeselectAll()
        Me.txtCveTar.SelectionStart = Me.txtCveTar.SelectionLength + Me.txtCveTar.Text.Length
    End Sub

    ''' <summary>
    ''' The first character picks the parse. ";" takes the 16 characters after it, so
    ''' ";1234567890123456=..." gives "1234567890123456". "%" with "?" at position 9 takes positions
    ''' 2 to 8. Any other "%" text is split on "^" and the first piece is taken from its third
    ''' character, so "%B1234567890123456^NAME" gives "1234567890123456". A leading digit uses the
    ''' whole trimmed text.
    ''' </summary>
    Private Sub Proceso_Enter()
        strBanda = txtCveTar.Text
        Select Case Mid(strBanda, 1, 1)
            Case ";", "%", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                Select Case Mid(strBanda, 1, 1)
                    Case ";"
                        Try
                            strNumTarj = Mid(strBanda, 2, 16)
                        Catch ex As Exception
                            strNumTarj = ""
                        End Try
                    Case "%"
                        Select Case Mid(strBanda, 9, 1)
                            Case "?"
                                Try
                                    strNumTarj = Mid(strBanda, 2, 7)
                                Catch ex As Exception
                                    strNumTarj = ""
                                End Try
                            Case Else
                                Dim strVec() As String
                                strVec = Split(strBanda, "^")
                                strNumTarj = Mid(strVec(0), 3)
                        End Select
                    Case Else
                        Try
                            strNumTarj = txtCveTar.Text.Trim
                        Catch ex As Exception
                            strNumTarj = ""
                        End Try
                End Select
                ' Longer numbers keep only their last 16 characters: a 19-character value gives
                ' Mid(value, 4), which is characters 4 to 19.
                If Len(strNumTarj) > 16 Then
                    strNumTarj = Mid(strNumTarj, Len(strNumTarj) - 15)
                End If
                Beep()
                ' The input is cleared before validation, so every later exit leaves an empty box
                ' ready for the next swipe or key entry.
                strCveTar = "" : Me.txtCveTar.Text = ""
                mNumCert = strNumTarj
                ' Strict validation runs only when position 64 of mVecPdv is "1". Each failure
                ' shows its own caption, clears the fields and mNumCert, refocuses the box and
                ' exits.
                If Mid(mVecPdv, 64, 1) = "1" Then
                    If Len(mNumCert) = 16 Then
                        If Len(mLicCer) = 6 Then
                            ' The check digit is computed before the licence and type checks, so a
                            ' mistyped number is reported as a digit failure first.
                            Call Digito_Verificador()
                            If intDig.ToString() <> Mid(mNumCert, 8, 1) Then
                                Beep()
                                MessageBox.Show("No es tarjeta válida", "No autorizado  -  Dígito verificador.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Call Inicializar_Campos()
                                mNumCert = ""
                                Me.ActiveControl = Me.txtCveTar
                                Me.txtCveTar.Focus()
                                Exit Sub
                            End If
                            ' The licence code must equal characters 6 to 7 followed by characters
                            ' 1 to 4. For mLicCer "561234", a number must start "1234" and have
                            ' "56" at positions 6 to 7, as in "12341566...".
                            If mLicCer <> Mid(mNumCert, 6, 2) & Mid(mNumCert, 1, 4) Then
                                Beep()
                                MessageBox.Show("No es tarjeta válida", "No autorizado  -  Licencia Jalsanix.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Call Inicializar_Campos()
                                mNumCert = ""
                                Me.ActiveControl = Me.txtCveTar
                                Me.txtCveTar.Focus()
                                Exit Sub
                            End If
                            ' Position 5 is the type digit; only "1" is accepted here as a
                            ' certificate.
                            If Mid(mNumCert, 5, 1) <> "1" Then
                                Beep()
                                MessageBox.Show("No es tarjeta válida", "No autorizado  -  No es certificado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Call Inicializar_Campos()
                                mNumCert = ""
                                Me.ActiveControl = Me.txtCveTar
                                Me.txtCveTar.Focus()
                                Exit Sub
                            End If
                        Else
                            Beep()
                            MessageBox.Show("Debe asignar licencia Jalsanix", "No autorizado  -  Asignar licencia Jalsanix.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Call Inicializar_Campos()
                            mNumCert = ""
                            Me.ActiveControl = Me.txtCveTar
                            Me.txtCveTar.Focus()
                            Exit Sub
                        End If
                    Else
                        Beep()
                        MessageBox.Show("No es tarjeta válida", "No autorizado  -  Deben ser 16 dígitos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call Inicializar_Campos()
                        mNumCert = ""
                        Me.ActiveControl = Me.txtCveTar
                        Me.txtCveTar.Focus()
                        Exit Sub
                    End If
                End If
                ' Verificar_CertificadoApp sets bolExisteCer to True when a PdvCta row holds this
                ' number with StaWeb "2" and StaAbi "0". Such a number is refused as already being
                ' collected.
                If mNumCert <> "" Then
                    Call Verificar_CertificadoApp()
                    If bolExisteCer = True Then
                        Beep()
                        MessageBox.Show("Certificado en proceso de cobro", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call Inicializar_Campos()
                        mNumCert = ""
                        Me.ActiveControl = Me.txtCveTar
                        Me.txtCveTar.Focus()
                        Exit Sub
                    End If
                End If
                ' bolExisteCer is reused here: Leer_Certificado resets it to False and sets it to
                ' True only when CerCer has a row for the number. With mCnxBdCer other than 1 the
                ' lookup is skipped and any number passes.
                If mCnxBdCer = 1 Then
                    Call Leer_Certificado()
                    If bolExisteCer = False Then
                        Call Exhibe_Msg_TarjetaNoAut()
                        Exit Sub
                    End If
                End If
                ' In balance mode the balance is summed from vwCdx, or is 0 when there is no
                ' certificate connection. "#,##0.00" turns 1234.5 into "1,234.50".
                If mintCerPag = 2 Then
                    If mCnxBdCer = 1 Then
                        Call Calcular_SaldoCertificado()
                    Else
                        mdecSalCert = 0
                    End If
                    Me.lblSaldo.Text = Format(mdecSalCert, "#,##0.00").ToString
                    ' With masking on (position 69 of mVecPdv), a 7-character number "1234567"
                    ' shows as "xxx4567". Any other length shows 12 x's followed by characters 13
                    ' to 16.
                    If Mid(mVecPdv, 69, 1) = "1" Then
                        Try
                            If Len(mNumCert) = 7 Then
                                Me.lblNumCert.Text = "xxx" & Mid(mNumCert, 4, 4)
                            Else
                                Me.lblNumCert.Text = "xxxxxxxxxxxx" & Mid(mNumCert, 13, 4)
                            End If
                        Catch ex As Exception
                        End Try
                    Else
                        Me.lblNumCert.Text = "Certificado  " & mNumCert
                    End If
                    ' mSaldo keeps the formatted balance in shared state for the printed report;
                    ' printing is enabled only after this point.
                    mSaldo = Format(mdecSalCert, "#,##0.00").ToString
                    btnImprimir.Enabled = True : btnImpDet.Enabled = True
                Else
                    ' Outside balance mode, the NIP entered in the dialog (mNip) must equal the
                    ' NIP stored in CerCer (strNip), when position 99 of mVecPdv is "1".
                    If Mid(mVecPdv, 99, 1) = "1" Then
                        Dim frmNip As frmPos_AsignarNip
                        frmNip = New frmPos_AsignarNip
                        frmNip.ShowDialog()
                        frmNip.Dispose()
                        If mNip <> strNip Then
                            mMsg1 = "NIP inválido"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Call Exhibir_Mensaje()
                            Exit Sub
                        End If
                    End If
                    ' When position 103 of mVecPlu is "1", an amount dialog runs with mTit = 0,
                    ' and a result of zero or less is refused.
                    If Mid(mVecPlu, 103, 1) = "1" Then
                        mTit = 0
                        Dim frmImp As frmPos_AsignarImporte
                        frmImp = New frmPos_AsignarImporte
                        frmImp.ShowDialog()
                        frmImp.Dispose()
                        If mdecImp <= 0 Then
                            mMsg1 = "Debe ingresar un importe > 0"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Call Exhibir_Mensaje()
                            Exit Sub
                        End If
                    End If
                    ' Closing here leaves mNumCert holding the number and mintBtnRes at 0. Salir
                    ' instead clears the number and sets mintBtnRes to 1.
                    Me.Close()
                End If
            Case Else
                Beep()
                MessageBox.Show("No es tarjeta válida", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Call Inicializar_Campos()
                Me.ActiveControl = Me.txtCveTar
                Me.txtCveTar.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Reports a number missing from CerCer through the shared message form. mMsg1, mMsg1Aut and
    ''' mintMsgAut are set first because Exhibir_Mensaje shows the form with no arguments.
    ''' </summary>
    Private Sub Exhibe_Msg_TarjetaNoAut()
        mMsg1 = "Tarjeta no autorizada"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Call Exhibir_Mensaje()
        Me.ActiveControl = Me.txtCveTar
        Me.txtCveTar.Focus()
    End Sub

    ''' <summary>
    ''' Beyond Inicializar_Campos, this clears the balance and number labels and disables Imprimir,
    ''' so a cleared balance cannot be printed.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        Call Inicializar_Campos()
        Me.lblSaldo.Text = ""
        Me.lblNumCert.Text = ""
        btnImprimir.Enabled = False
        Me.ActiveControl = Me.txtCveTar
        Me.txtCveTar.Focus()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mNumCert = ""
        mintBtnRes = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Asigna_Mascara overwrites mNumCert with its masked form for the report. The real number is
    ''' saved in strNumTarj first and restored after the dialog. In detail mode Cargar_Certificado
    ''' must run before masking because it queries with the real number.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        strNumTarj = mNumCert
        Select Case bolImpDet
            Case True
                ' Report 30 is printed in both cases; mtipRep 1 selects the detail variant with
                ' davCer passed in modDataView, and 0 the summary.
                modRep = 30
                mtipRep = 1
                Call Cargar_Certificado()
                Call Asigna_Mascara()
                modDataView = davCer
                frmImp.ShowDialog()
            Case False
                modRep = 30
                mtipRep = 0
                Call Asigna_Mascara()
                frmImp.ShowDialog()
        End Select
        mNumCert = strNumTarj
    End Sub

    ''' <summary>
    ''' Applies the same masking rule as the balance label, but to mNumCert itself, so callers must
    ''' save the unmasked value before calling.
    ''' </summary>
    Private Sub Asigna_Mascara()
        If Mid(mVecPdv, 69, 1) = "1" Then
            If Len(mNumCert) = 7 Then
                mNumCert = "xxx" & Mid(mNumCert, 4, 4)
            Else
                mNumCert = "xxxxxxxxxxxx" & Mid(mNumCert, 13, 4)
            End If
        Else
            mNumCert = mNumCert
        End If
    End Sub

    ''' <summary>
    ''' Toggles detail printing. Switching it on requires position 77 of mVecEmp to be "1", while
    ''' switching off is always allowed. The old background image is kept and disposed only after
    ''' the new one is set, so the button never shows a disposed image.
    ''' </summary>
    Private Sub btnImpDet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpDet.Click
        Dim imgAnt As Image = btnImpDet.BackgroundImage
        Try
            btnImpDet.BackgroundImage = Nothing
            btnImpDet.BackColor = strColor
        Catch ex As Exception
        End Try
        ' With custom buttons enabled, fixed image files mark the two states and the caption stays
        ' "Detalle" in both. Otherwise the images are loaded from the drive of the current
        ' directory, where Mid(CurDir(), 1, 2) gives, for example, "C:".
        If Mid(mVecPos, 61, 1) = "1" Then
            Select Case bolImpDet
                Case False
                    If Mid(mVecEmp, 77, 1) = "1" Then
                        bolImpDet = True
                        strAdj2 = "C:\JalsanixDocs\Pdv\Botones\Base\JalsanixD300_BotonC9.png"
                        Try
                            btnImpDet.BackgroundImage = Image.FromFile(strAdj2)
                        Catch ex As Exception
                        End Try
                        btnImpDet.Text = "Detalle"
                        btnImpDet.ForeColor = Color.White
                        btnImpDet.Font = New System.Drawing.Font("Roboto", 9.0!, System.Drawing.FontStyle.Regular)
                    Else
                        mMsg1 = "Opción no autorizada"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Call Exhibir_Mensaje()
                    End If
                Case True
                    bolImpDet = False
                    strAdj2 = "C:\JalsanixDocs\Pdv\Botones\Base\JalsanixD300_BotonC5.png"
                    Try
                        btnImpDet.BackgroundImage = Image.FromFile(strAdj2)
                    Catch ex As Exception
                    End Try
                    btnImpDet.Text = "Detalle"
                    btnImpDet.ForeColor = Color.White
                    btnImpDet.Font = New System.Drawing.Font("Roboto", 9.0!, System.Drawing.FontStyle.Regular)
            End Select
        Else
            Select Case bolImpDet
                Case False
                    If Mid(mVecEmp, 77, 1) = "1" Then
                        bolImpDet = True
                        Try
                            btnImpDet.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\JalsanixDocs\Pdv\Botones\Base\BaseSistema\Detalle2.png")
                        Catch ex As Exception
                            btnImpDet.BackgroundImage = Nothing
                        End Try
                    Else
                        mMsg1 = "Opción no autorizada"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Call Exhibir_Mensaje()
                    End If
                Case True
                    bolImpDet = False
                    Try
                        btnImpDet.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\JalsanixDocs\Pdv\Botones\Base\BaseSistema\Detalle.png")
                    Catch ex As Exception
                        btnImpDet.BackgroundImage = Nothing
                    End Try
            End Select
        End If
        If imgAnt IsNot Nothing Then imgAnt.Dispose()
    End Sub

    ''' <summary>
    ''' If detail printing is on, calling btnImpDet_Click switches it off and restores the off
    ''' image. The assignment after it keeps the flag False even if that call took another path.
    ''' mNumCert and the balance labels are not touched here.
    ''' </summary>
    Private Sub Inicializar_Campos()
        strNumTarj = ""
        strNombreTarj = ""
        strFecExpTarj = ""
        strCveTar = ""
        Me.txtCveTar.Text = ""
        If bolImpDet Then btnImpDet_Click(btnImpDet, EventArgs.Empty)
        bolImpDet = False
    End Sub

    ''' <summary>
    ''' Shows the shared message form modally with a wait cursor. Callers set mMsg1, mMsg1Aut and
    ''' mintMsgAut immediately before calling.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmMsg As New frmPos_Mensaje
        frmMsg.ShowDialog()
        frmMsg.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sums aSal over every vwCdx row for the number. With no rows, SUM returns NULL and the
    ''' balance becomes 0. A failed query also gives 0 without a message, while a failed connection
    ''' shows the connection message.
    ''' </summary>
    Private Sub Calcular_SaldoCertificado()
        mdecSalCert = 0
        Try
            cnnBDSum.ConnectionString = modstrcnnBDCer
            cnnBDSum.Open()
            strSum = "SELECT SUM(aSal) FROM vwCdx WHERE aCve = @aCve"
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
            cmdSum.Parameters.AddWithValue("@aCve", ValorParametro(mNumCert))
            Try
                Dim objSaldo As Object
                objSaldo = cmdSum.ExecuteScalar
                If IsDBNull(objSaldo) Then
                    mdecSalCert = 0
                Else
                    mdecSalCert = CDec(objSaldo)
                End If
            Catch ex As Exception
                mdecSalCert = 0
            End Try
            cnnBDSum.Close()
            cnnBDSum.Dispose()
        Catch ex As Exception
            mMsg1 = "Falla en internet"
            mMsg1Aut = "NO  AUTORIZADO  - No hay conexión a BDCer"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a quoted SQL literal for concatenated queries: blank input gives NULL and quotes are
    ''' doubled, so "O'Neil" becomes "'O''Neil'". In this form it is only called with the constants
    ''' "2", "0" and "7".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Blank input becomes DBNull. Because "column = NULL" is never true in SQL, an empty number
    ''' matches no rows in any query that uses this.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            ValorParametro = DBNull.Value
        Else
            ValorParametro = strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' Loads every vwCdx row for the number into davCer for the detail report. A failure shows the
    ''' message, clears mNumCert, sets mintBtnRes to 1 and closes the form.
    ''' </summary>
    Private Sub Cargar_Certificado()
        Try
            cnnBDCer.ConnectionString = modstrcnnBDCer
            cnnBDCer.Open()
            strCer = "SELECT * FROM vwCdx WHERE aCve = @aCve"
            dapCer.SelectCommand = New SqlClient.SqlCommand(strCer, cnnBDCer)
            dapCer.SelectCommand.Parameters.AddWithValue("@aCve", ValorParametro(mNumCert))
            dasCer = New DataSet
            dapCer.Fill(dasCer, "tabCer")
            davCer = New DataView
            davCer = dasCer.Tables("tabCer").DefaultView
        Catch ex As Exception
            mMsg1 = "Falla en internet"
            mMsg1Aut = "NO  AUTORIZADO  - No hay conexión a BDCer"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            mNumCert = ""
            mintBtnRes = 1
            Me.Close()
        Finally
            Try
                dapCer.Dispose()
                dasCer.Dispose()
                cnnBDCer.Close()
                cnnBDCer.Dispose()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reads the e-mail and NIP by column ordinal (4 and 7), so they depend on CerCer's column
    ''' order. GetString throws on NULL or a non-string value, and the catch turns that into "".
    ''' bolExisteCer becomes True only after a row is actually read.
    ''' </summary>
    Private Sub Leer_Certificado()
        Try
            bolExisteCer = False
            mIntNum = 0
            cnnBDCer.ConnectionString = modstrcnnBDCer
            cnnBDCer.Open()
            strCer = "SELECT * FROM CerCer WHERE CerCer_Cve = @Cve"
            cmdCer = New SqlClient.SqlCommand(strCer, cnnBDCer)
            cmdCer.Parameters.AddWithValue("@Cve", ValorParametro(mNumCert))
            dapCer.SelectCommand = New SqlClient.SqlCommand(strCer, cnnBDCer)
            darCer = cmdCer.ExecuteReader
            If darCer.HasRows Then
                If darCer.Read Then
                    Try
                        mEmail = darCer.GetString(4).Trim
                    Catch ex As Exception
                        mEmail = ""
                    End Try
                    Try
                        strNip = darCer.GetString(7).Trim
                    Catch ex As Exception
                        strNip = ""
                    End Try
                    bolExisteCer = True
                End If
            End If
        Catch ex As Exception
            mMsg1 = "Falla en internet"
            mMsg1Aut = "NO  AUTORIZADO  -  No hay conexión a BDCer"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
        Finally
            cmdCer.Dispose()
            dapCer.Dispose()
            If darCer IsNot Nothing Then darCer.Close()
            cnnBDCer.Close()
            cnnBDCer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the POS connection string through the certificate connection field. bolExisteCer is
    ''' cleared first, so a connection failure leaves it False and the number is not refused at this
    ''' step.
    ''' </summary>
    Private Sub Verificar_CertificadoApp()
        Try
            Try
                bolExisteCer = False
                cnnBDCer.ConnectionString = modstrcnnBDPdv
                cnnBDCer.Open()
                strCer = "SELECT * FROM PdvCta WHERE PdvCta_TarCer = @TarCer AND PdvCta_StaWeb = " & PreparaStr("2") & " AND PdvCta_StaAbi = " & PreparaStr("0")
                cmdCer = New SqlClient.SqlCommand(strCer, cnnBDCer)
                cmdCer.Parameters.AddWithValue("@TarCer", ValorParametro(mNumCert))
                dapCer.SelectCommand = New SqlClient.SqlCommand(strCer, cnnBDCer)
                darCer = cmdCer.ExecuteReader
                If darCer.HasRows Then
                    If darCer.Read Then
                        bolExisteCer = True
                    End If
                End If
            Catch ex As Exception
                mMsg1 = "Falla en internet"
                mMsg1Aut = "NO  AUTORIZADO  -  No hay conexión a BDCer"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
            End Try
        Finally
            cmdCer.Dispose()
            dapCer.Dispose()
            If darCer IsNot Nothing Then darCer.Close()
            cnnBDCer.Close()
            cnnBDCer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds 15 digits from positions 1 to 7 and 9 to 16, skipping the check digit at position 8.
    ''' Mid with length 16 simply takes the rest of the string. It weights them 1, 3, 1, 3 from the
    ''' first digit, and Val turns a non-digit into 0.
    ''' </summary>
    Private Sub Digito_Verificador()
        strCven = Mid(mNumCert, 1, 7) & Mid(mNumCert, 9, 16)
        intSum = 0 : intK = 0
        intI = 1
        Do
            If intK = 1 Then
                intK = 3
            Else
                intK = 1
            End If
            ' For "1234156" followed by eight zeros, the weighted sum is 1+6+3+12+1+15+6 = 44.
            intSum = CInt(intSum + intK * Val(Mid(strCven, intI, 1)))
            intI = intI + 1
        Loop While intI <= 15
        strSuma = intSum.ToString.Trim
        ' With 15 digits weighted at most 3 the sum is at most 261, so sums of one to three digits
        ' are handled; intSup is the next multiple of ten strictly above the sum.
        Select Case Len(strSuma)
            Case 1
                intSup = 10
            Case 2
                intSup = CInt(Val(Mid(strSuma, 1, 1)) * 10 + 10)
            Case 3
                intSup = CInt(Val(Mid(strSuma, 1, 1)) * 100 + Val(Mid(strSuma, 2, 1)) * 10 + 10)
        End Select
        ' For a sum of 44, intSup is 50, so the digit is 6. A sum of 40 gives 50 - 40 = 10, which
        ' becomes 0, and a sum of 0 also ends as 0.
        intDig = intSup - intSum
        If intDig = 10 Then
            intDig = 0
        End If
    End Sub

    ''' <summary>
    ''' Opens the certificate assignment dialog modally, then returns focus to the entry box so the
    ''' next swipe lands there.
    ''' </summary>
    Private Sub btnPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPer.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmCer As frmPos_AsignarCertificado
        frmCer = New frmPos_AsignarCertificado
        frmCer.ShowDialog()
        frmCer.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Me.ActiveControl = Me.txtCveTar
        Me.txtCveTar.Focus()
    End Sub

    ''' <summary>
    ''' Slot numbers here must match those chosen in Exhibir_OtrosBotones: 1 Salir, 2 Per, 3 Borrar,
    ''' 4 ImpDet, 5 Imprimir.
    ''' </summary>
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnPer
        intB7(3) = btnBorrar
        intB7(4) = btnImpDet
        intB7(5) = btnImprimir
    End Sub

    ''' <summary>
    ''' Rows of vwBas table 7 arrive ordered by aBtn. Codes 58, 39, 13, 26 and 35 map to slots 1 to
    ''' 5, and any other code, or an unreadable one, is skipped. intI is the loop variable and is
    ''' read by Asignar_Boton, so nothing in between may change it.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Call Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case Is = 58
                    intBtn = 1
                    Call Asignar_Boton()
                Case Is = 39
                    intBtn = 2
                    Call Asignar_Boton()
                Case Is = 13
                    intBtn = 3
                    Call Asignar_Boton()
                Case Is = 26
                    intBtn = 4
                    Call Asignar_Boton()
                Case Is = 35
                    intBtn = 5
                    Call Asignar_Boton()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads the current row's settings with a default for each missing or unreadable value: empty
    ''' text and image, text shown (0), white letters (1), size 4 and bold (1).
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7.Item(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7.Item(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7.Item(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7.Item(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7.Item(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7.Item(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Call Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' An aImg value not starting with a drive letter and ":\" is read as a colour name. aLet 0
    ''' gives black text and 1 white; aExhTxt 0 shows the text and 1 hides it; aNorNeg 0 gives
    ''' regular and 1 bold.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        ' The image and colour are cleared first so a previous style does not remain. Values other
        ' than 0 and 1 in the selectors below leave that property unchanged.
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        ' A drive path such as "C:\..." loads the image file; anything else, for example "Red", is
        ' resolved to a colour through Leer_Color.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            strImgX = strAdj
            Call Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        Try
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        ' The stored size is an offset: the default 4 gives a 10-point font in the shared mFuente
        ' family.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills davBas7 with the button rows of table 7. Errors are swallowed, so on failure the loop
    ''' sees whatever davBas7 held before and the buttons keep their current look.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(7)) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If dasBas7 IsNot Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The combo is filled only so that Leer_Color can match colour names against it.
    ''' </summary>
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    ''' <summary>
    ''' Adds every KnownColor name in sorted order and switches to owner drawing with 20-pixel rows,
    ''' so cmbWebColor_DrawItem paints each entry.
    ''' </summary>
    Private Sub BindWebColors()
        Me.cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        Me.cmbWebColor.ItemHeight = 20
        Dim strKnownColors As String() = [Enum].GetNames(GetType(KnownColor))
        Me.cmbWebColor.Items.AddRange(strKnownColors)
        Me.cmbWebColor.Sorted = True
    End Sub

    ''' <summary>
    ''' Draws a 30-pixel swatch of the named colour with the name to its right at x = 35. Index -1
    ''' is the empty edit area and is skipped, and the brush is disposed for each item.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then Return
        Dim brush As Brush = New SolidBrush(Color.FromName(CStr(cmbWebColor.Items(e.Index))))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brush.Dispose()
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), Me.cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' In Visual Basic an empty string also matches Case Nothing, so a blank aImg gives
    ''' Color.Empty. Otherwise the name is selected in the combo and read back; if the selected
    ''' index is -1, Items(-1) throws and the catch also gives Color.Empty.
    ''' </summary>
    Private Sub Leer_Color()
        Select Case strImgX
            Case Nothing
                strColor = Nothing
            Case Else
                Try
                    cmbWebColor.SelectedItem = strImgX
                Catch ex As Exception
                End Try
                Try
                    strColor = Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
                Catch ex As Exception
                    strColor = Nothing
                End Try
        End Select
    End Sub

End Class
