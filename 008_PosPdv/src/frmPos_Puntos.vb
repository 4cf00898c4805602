' Reads a points card from a card swipe, the keyboard or the on-screen keypad, validates it, and
' then either leaves the number in mTarjPun for the caller or shows the card's points balance with
' print options. Proceso_Enter is the hub. It parses the input into a card number and can check
' the check digit, the licence digits and the type digit. It then asks the PDV database whether
' the card is already in an open charge and the VIP database whether it is registered. mintPunPag
' picks the layout in Load and decides whether a good card closes the form (any value but 2) or
' shows its balance (2). When per-button styling is on, button colours, images and fonts come from
' vwBas rows, and colour names are resolved through the owner-drawn cmbWebColor list, which
' Combo_Colores has to fill first.
Imports System.Data.SqlClient
Public Class frmPos_Puntos
    ''' <summary>
    ''' Leer_Puntos, Verificar_Puntos and Cargar_Puntos all share cnnBDPun. Each one sets its
    ''' connection string, opens it, and closes and disposes it in its own Finally, so these calls
    ''' must not overlap.
    ''' </summary>
    Dim cnnBDPun As New SqlClient.SqlConnection
    Dim cnnBDSum As New SqlClient.SqlConnection
    Dim cnnBDBas7 As New SqlClient.SqlConnection
    Dim cnnBDBas As New SqlClient.SqlConnection
    Dim dapBas As New SqlClient.SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlDataReader
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable
    Dim dapBas7 As New SqlClient.SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As New SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable
    Dim cmdSum As New SqlCommand
    Dim strSum As String
    Dim frmImp As New frmPos_ImpReportes
    Dim dapPun As New SqlClient.SqlDataAdapter
    Dim dasPun As New DataSet
    Dim darPun As SqlDataReader
    Dim cmdPun As New SqlCommand
    Dim strPun As String
    Dim davPun As New DataView
    Dim datPun As New DataTable
    ''' <summary>
    ''' strCveTar holds text typed on the physical keyboard, while strCve holds on-screen keypad
    ''' input. Each handler rewrites txtCveTar from its own buffer, but Proceso_Enter parses
    ''' whatever txtCveTar shows.
    ''' </summary>
    Dim strCveTar As String
    Dim strBanda As String
    Dim strNumTarj As String
    Dim strNombreTarj As String
    Dim strFecExpTarj As String
    Dim bolExiste As Boolean
    ''' <summary>
    ''' When False, Imprimir prints the balance report (mtipRep 2). When True, it first loads the
    ''' card's movement rows and prints the detail report (mtipRep 3).
    ''' </summary>
    Dim bolImpDet As Boolean
    ''' <summary>
    ''' Holds the result of both Verificar_Puntos (card already in an open charge) and Leer_Puntos
    ''' (card registered in VipCli), so it must be read right after each call.
    ''' </summary>
    Dim bolExistePun As Boolean
    Dim strCven As String
    Dim strSuma As String
    Dim intSum As Integer
    ''' <summary>
    ''' intI is a shared loop index. Exhibir_OtrosBotones loops with it, Asignar_Boton reads row
    ''' intI of davBas7, and Digito_Verificador also uses it as its counter.
    ''' </summary>
    Dim intI As Integer
    Dim intK As Integer
    Dim intSup As Integer
    Dim intDig As Integer
    ''' <summary>
    ''' Slots run from 0 to 13. Cargar_teclado fills 1 to 10 with digits 0 to 9, 12 with Back and 13
    ''' with Enter, and leaves 0 and 11 empty. intB7 has slots 0 to 5, and Cargar_OtrosBotones fills
    ''' only 1 to 5.
    ''' </summary>
    Dim intB3(13) As Button
    Dim intB7(5) As Button
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim intPan As Integer
    Dim intTab As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strAdj2 As String
    ''' <summary>
    ''' Holds the last colour resolved by Leer_Color. btnImpDet_Click also reuses it as the button
    ''' background after dropping the button image.
    ''' </summary>
    Dim strColor As Color
    Dim strCve As String
    Dim intSel As Integer
    Dim intCan As Integer

    ''' <summary>
    ''' mintBtnRes starts at 0 here. btnSalir_Click and a failed Cargar_Puntos set it to 1 before
    ''' closing the form.
    ''' </summary>
    Private Sub frmPos_Puntos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mintBtnRes = 0
        ' Only layout 2 shows the balance label, the card label and both print buttons. Imprimir
        ' stays disabled there until Proceso_Enter has read a valid card.
        Select Case mintPunPag 'Aplicativo donde se ejecuta el formato de Puntos
            Case 0 'Punto de venta ...agr25102018
                Me.BackColor = Color.LightYellow ' Para los botones transparentes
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

            Case 1 'Certificado  ..agr25102018
                Me.BackColor = Color.SeaShell ' Para los botones transparentes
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

            Case 2 'Saldo  ..agr25102018
                Me.BackColor = Color.LightYellow ' Para los botones transparentes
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

        ' Clears the card buffers before anything is styled. intTab 3 selects which vwBas rows
        ' Leer_BtnTeclado loads for the keypad.
        Inicializar_Campos()
        intTab = 3
        txtCveTar.Text = ""
        strCve = ""
        ' Custom styling needs both the flag at position 61 of mVecPos and mExisteBotPer.
        ' Combo_Colores must run first, because Leer_Color turns colour names into colours by
        ' selecting them in cmbWebColor.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
                Cargar_teclado()
                Exhibe_Teclado()
            End If
        End If
        ' When mRes is 1, claseResizeForm rescales the controls to mWidht by mHeight, and the form
        ' is then recentred on the screen.
        If mRes = 1 Then
            Dim clsfrm As New claseResizeForm
            clsfrm.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
    End Sub

    Private Sub txtCveTar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCveTar.KeyPress
        ' Handled is set for every key, so the TextBox never inserts a character itself. The box
        ' is rebuilt from strCveTar with the caret at the end, which means a swipe arrives one
        ' character at a time through the Case Else append.
        e.Handled = True

        Select Case e.KeyChar
            Case ChrW(13)
                Try
                    ' A swiped track ends in "?". Its card key is taken from characters 14 to 17,
                    ' and a shorter track gives a shorter or empty key. An empty box makes
                    ' Substring(-1) throw, and the empty Catch turns Enter on an empty box into no
                    ' action.
                    If txtCveTar.Text.Substring(txtCveTar.Text.Length - 1) = "?" Then
                        ' This value of strCveTar is not what gets validated, since Proceso_Enter
                        ' re-reads txtCveTar.Text and parses it again.
                        strCveTar = Mid(txtCveTar.Text, 14, 4)
                        strBanda = txtCveTar.Text
                    Else
                        strCveTar = txtCveTar.Text
                    End If
                    Proceso_Enter()
                Catch ex As Exception
                End Try

            Case ChrW(8)        ' borrar
                ' Backspace on an empty buffer does nothing. Otherwise it drops the last buffered
                ' character and redraws the box.
                If Len(strCveTar) = 0 Then
                Else
                    strCveTar = Mid(strCveTar, 1, Len(strCveTar) - 1)
                    txtCveTar.Text = strCveTar
                    txtCveTar.Select(txtCveTar.Text.Length, 0)
                End If

            Case Else
                strCveTar = strCveTar & e.KeyChar.ToString
                txtCveTar.Text = strCveTar
                txtCveTar.Select(txtCveTar.Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' After DeselectAll the selection length is 0, so SelectionStart becomes the text length and
    ''' the caret moves to the end.
    ''' </summary>
    Private Sub Cursor_AlFinal()
        txtCveTar.Focus()
        txtCveTar.DeselectAll()
        txtCveTar.SelectionStart = txtCveTar.SelectionLength + txtCveTar.Text.Length
    End Sub
    ''' <summary>
    ''' The first character of the box picks the format: ';' or '%' for a swiped track, a digit for
    ''' typed input, and anything else is rejected. On success mTarjPun holds the card number, which
    ''' every later lookup and check uses.
    ''' </summary>
    Private Sub Proceso_Enter()
        Dim strAux1 As String
        Dim strAux2 As String
        Dim vecCad() As String
        Dim strBanAyr As String
        strBanda = txtCveTar.Text
        strBanAyr = Mid$(strBanda, 1, 1)

        Select Case strBanAyr
            Case Is = ";", "%", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                strBanAyr = Mid$(strBanda, 1, 1)

                Select Case strBanAyr
                    Case Is = ";"            'Obtener el número de tarjeta
                        Try
                            ' For a ';' track, the card number is the 16 characters after the
                            ' sentinel, so ';1234567890123456=...' gives '1234567890123456'. A
                            ' shorter track gives a shorter number, which the 16-character check
                            ' below can reject.
                            strNumTarj = Mid$(strBanda, 2, 16)
                        Catch ex As Exception
                            strNumTarj = ""
                        End Try

                    Case Is = "%"
                        strAux1 = Mid$(strBanda, 9, 1)
                        ' A '%' track whose 9th character is '?' is a short track, and the number
                        ' is the 7 characters between '%' and '?'. Any other '%' track takes the
                        ' first '^' field from its 3rd character on, so '%B1234567890123456^...'
                        ' gives '1234567890123456'.
                        If strAux1 = "?" Then  'Obtener el número de tarjeta
                            Try
                                strNumTarj = Mid$(strBanda, 2, 7)
                            Catch ex As Exception
                                strNumTarj = ""
                            End Try
                        Else
                            vecCad = Split(strBanda, "^")

                            strNumTarj = Mid$(vecCad(0), 3)
                        End If

                    Case Else
                        Try
                            strNumTarj = txtCveTar.Text.Trim
                        Catch ex As Exception
                            strNumTarj = ""
                        End Try

                End Select

                ' Only the last 16 characters are kept. For example, a 19-character number is cut
                ' from character 4, since 19 - 15 = 4.
                If Len(strNumTarj) > 16 Then
                    strNumTarj = Mid(strNumTarj, Len(strNumTarj) - 15)
                End If

                ' Both input buffers and the box are cleared before validation, so any rejection
                ' leaves an empty field ready for the next card.
                Beep()
                strCveTar = ""
                txtCveTar.Text = ""
                strCve = ""
                mTarjPun = strNumTarj
                ' With the flag at position 65 of mVecPdv set, the number must have 16 characters
                ' and mLicPun 6, and three checks run in order. First, character 8 must equal the
                ' digit from Digito_Verificador. Second, mLicPun must equal characters 6-7
                ' followed by 1-4, so a number starting '12342675' needs mLicPun '751234'. Third,
                ' character 5 must be '2'.
                If Mid(mVecPdv, 65, 1) = "1" Then
                    If Len(mTarjPun) = 16 Then
                        If Len(mLicPun) = 6 Then
                            Digito_Verificador()
                            If intDig.ToString <> Mid(mTarjPun, 8, 1) Then
                                Beep()
                                MessageBox.Show("No es tarjeta válida", "No autorizado  -  Dígito verificador.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Inicializar_Campos()
                                mTarjPun = ""
                                Me.ActiveControl = txtCveTar
                                txtCveTar.Focus()
                                Exit Sub
                            Else
                                If mLicPun <> Mid(mTarjPun, 6, 2) & Mid(mTarjPun, 1, 4) Then
                                    Beep()
                                    MessageBox.Show("No es tarjeta válida", "No autorizado  -  Licencia Sierra.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Inicializar_Campos()
                                    mTarjPun = ""
                                    Me.ActiveControl = txtCveTar
                                    txtCveTar.Focus()
                                    Exit Sub
                                Else
                                    If Mid(mTarjPun, 5, 1) <> "2" Then
                                        Beep()
                                        MessageBox.Show("No es tarjeta válida", "No autorizado  -  No es certificado.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Inicializar_Campos()
                                        mTarjPun = ""
                                        Me.ActiveControl = txtCveTar
                                        txtCveTar.Focus()
                                        Exit Sub
                                    End If
                                End If
                            End If
                        Else
                            Beep()
                            MessageBox.Show("Debe asignar licencia Sierra", "No autorizado  -  Asignar licencia Sierra.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Inicializar_Campos()
                            mTarjPun = ""
                            Me.ActiveControl = txtCveTar
                            txtCveTar.Focus()
                            Exit Sub
                        End If
                    Else
                        Beep()
                        MessageBox.Show("No es tarjeta válida", "No autorizado  -  Deben ser 12 dígitos.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Inicializar_Campos()
                        mTarjPun = ""
                        Me.ActiveControl = txtCveTar
                        txtCveTar.Focus()
                        Exit Sub
                    End If
                End If

                ' Verificar_Puntos looks in the PDV database for an open account row that already
                ' uses this card, and a match blocks it. If that lookup fails, bolExistePun stays
                ' False and the card goes on.
                If mTarjPun <> "" Then
                    Verificar_Puntos()
                    If bolExistePun = True Then
                        Beep()
                        MessageBox.Show("Tarjeta de puntos en proceso de cobro", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Inicializar_Campos()
                        mNumCert = ""
                        Me.ActiveControl = txtCveTar
                        txtCveTar.Focus()
                        Exit Sub
                    End If
                End If

                ' With the VIP database on (mCnxBdVip 1), the card must exist in VipCli, and
                ' Leer_Puntos also loads mEmail from it. With it off, any card that passed the
                ' checks above is accepted.
                If mCnxBdVip = 1 Then
                    Leer_Puntos()
                    If bolExistePun = False Then
                        Exhibe_Msg_TarjetaNoAut()
                        Exit Sub
                    End If
                End If
                ' Only the balance layout stays open. The other layouts close here and leave the
                ' validated number in mTarjPun.
                If mintPunPag = 2 Then

                    If mCnxBdVip = 1 Then
                        Calcular_SaldoPuntos()
                    Else
                        mdecSalPunt = 0
                    End If

                    ' The '##0' format shows a whole number, so 1234.6 becomes '1235'. mSaldo gets
                    ' the same text.
                    lblSaldo.Text = Format(mdecSalPunt, "##0").ToString
                    ' Flag 69 of mVecPdv masks all but characters 13 to 16, so '1234567890123456'
                    ' shows as 'xxxxxxxxxxxx3456'.
                    If Mid(mVecPdv, 69, 1) = "1" Then
                        lblNumCert.Text = "xxxxxxxxxxxx" & Mid(mTarjPun, 13, 4)
                    Else
                        lblNumCert.Text = "Tarjeta  " & mTarjPun
                    End If
                    lblNomTarj.Text = mNomTarj
                    mSaldo = Format(mdecSalPunt, "##0").ToString
                    btnImprimir.Enabled = True
                    btnImpDet.Enabled = True
                Else
                    Me.Close()
                    Exit Sub
                End If

            ' A first character other than ';', '%' or a digit is rejected without any database
            ' lookup.
            Case Else
                Beep()
                MessageBox.Show("No es tarjeta válida", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Inicializar_Campos()
                Me.ActiveControl = txtCveTar
                txtCveTar.Focus()
                Exit Sub
        End Select

    End Sub
    ''' <summary>
    ''' Used when the VIP lookup finds no card. The message form is modal, so focus returns to the
    ''' field only after it closes.
    ''' </summary>
    Private Sub Exhibe_Msg_TarjetaNoAut()
        mMsg1 = "Tarjeta no autorizada"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()
        Me.ActiveControl = txtCveTar
        txtCveTar.Focus()
    End Sub

    ''' <summary>
    ''' Clears the input and the balance display and disables Imprimir until another card is read.
    ''' Inicializar_Campos also turns the detail toggle back off.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        Inicializar_Campos()
        lblSaldo.Text = ""
        lblNumCert.Text = ""
        btnImprimir.Enabled = False
        Me.ActiveControl = txtCveTar
        txtCveTar.Focus()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mTarjPun = ""
        mintBtnRes = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Asigna_Mascara may replace mTarjPun with a masked copy for the report, so the real number is
    ''' saved in strNumTarj and restored afterwards. In detail mode, Cargar_Puntos runs before
    ''' masking because it queries vwCdx by the unmasked number. Its rows reach the report through
    ''' modDataView.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        strNumTarj = mTarjPun
        Select Case bolImpDet
            Case False
                modRep = 30
                mtipRep = 2
                Asigna_Mascara()
                frmImp.ShowDialog()
            Case True
                modRep = 30
                mtipRep = 3
                Cargar_Puntos()
                Asigna_Mascara()
                modDataView = davPun
                frmImp.ShowDialog()
        End Select
        mTarjPun = strNumTarj
    End Sub
    ''' <summary>
    ''' With flag 70 of mVecPdv set, a 7-character number keeps its last four after 'xxx', so
    ''' '1234567' becomes 'xxx4567'. Any other length keeps characters 13 to 16 after twelve 'x'.
    ''' Without the flag, mTarjPun is left unchanged.
    ''' </summary>
    Private Sub Asigna_Mascara()
        If Mid(mVecPdv, 70, 1) = "1" Then 'Asigna mascara en tarjeta de puntos ...agr25102018
            Try
                If Len(mTarjPun) = 7 Then
                    mTarjPun = "xxx" & Mid(mTarjPun, 4, 4)
                Else
                    mTarjPun = "xxxxxxxxxxxx" & Mid(mTarjPun, 13, 4)
                End If
            Catch ex As Exception
            End Try
        Else
            mTarjPun = mTarjPun
        End If
    End Sub
    ''' <summary>
    ''' Toggles bolImpDet and swaps the button face. Turning detail on needs flag 78 of mVecEmp;
    ''' otherwise a not-authorised message shows and the toggle stays off. The old image is kept in
    ''' imgAnt and disposed only at the end, once the button no longer shows it.
    ''' </summary>
    Private Sub btnImpDet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpDet.Click
        Dim imgAnt As Image = btnImpDet.BackgroundImage
        Try
            btnImpDet.BackgroundImage = Nothing
            btnImpDet.BackColor = strColor
        Catch ex As Exception
        End Try

        ' The flag at position 61 of mVecPos is the same one Load uses for custom styling. With it
        ' set, the fixed Botones\Base images are used; without it, the BaseSistema images are.
        If Mid(mVecPos, 61, 1) = "1" Then
            Select Case bolImpDet
                Case False
                    If Mid(mVecEmp, 78, 1) = "1" Then
                        bolImpDet = True
                        strAdj2 = "C:\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC9.png"
                        Try
                            btnImpDet.BackgroundImage = Bitmap.FromFile(strAdj2)
                        Catch ex As Exception
                        End Try
                        btnImpDet.Text = "Detalle"
                        btnImpDet.ForeColor = Color.White
                        btnImpDet.Font = New Font("Roboto", 9, FontStyle.Regular)
                    Else
                        mMsg1 = "Opción no autorizada"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                    End If

                Case True
                    bolImpDet = False
                    strAdj2 = "C:\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC5.png"
                    Try
                        btnImpDet.BackgroundImage = Bitmap.FromFile(strAdj2)
                    Catch ex As Exception
                    End Try
                    btnImpDet.Text = "Detalle"
                    btnImpDet.ForeColor = Color.White
                    btnImpDet.Font = New Font("Roboto", 9, FontStyle.Regular)
            End Select
        Else
            Select Case bolImpDet
                Case False
                    If Mid(mVecEmp, 78, 1) = "1" Then
                        bolImpDet = True
                        Try
                            ' Mid(CurDir(), 1, 2) takes the drive, such as 'D:' from 'D:\Pos', so
                            ' the image is read from that drive's SierraDocs folder. A missing
                            ' file leaves the button with no image.
                            btnImpDet.BackgroundImage = Bitmap.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Detalle2.png")
                        Catch ex As Exception
                            btnImpDet.BackgroundImage = Nothing
                        End Try

                    Else
                        mMsg1 = "Opción no autorizada"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                    End If

                Case True
                    bolImpDet = False
                    Try
                        btnImpDet.BackgroundImage = Bitmap.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Detalle.png")
                    Catch ex As Exception
                        btnImpDet.BackgroundImage = Nothing
                    End Try

            End Select
        End If
        If imgAnt IsNot Nothing Then imgAnt.Dispose()

    End Sub

    ''' <summary>
    ''' Goes through btnImpDet_Click when detail is on, so the button face is switched back along
    ''' with the flag. The final assignment then makes sure the toggle ends up off.
    ''' </summary>
    Private Sub Inicializar_Campos()
        strNumTarj = ""
        strNombreTarj = ""
        strFecExpTarj = ""
        strCveTar = ""
        txtCveTar.Text = ""
        If bolImpDet Then btnImpDet_Click(btnImpDet, EventArgs.Empty)
        bolImpDet = False
    End Sub
    ''' <summary>
    ''' Callers fill mMsg1, mMsg1Aut and mintMsgAut before calling. The wait cursor covers the
    ''' creation of the message form.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPos_Mensaje
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Sums aSal over the card's vwCdx rows into mdecSalPunt. A SUM over no rows returns DBNull,
    ''' which becomes 0, and a failed query also gives 0. A failed connection keeps the 0 set at the
    ''' start and shows a connection message.
    ''' </summary>
    Private Sub Calcular_SaldoPuntos()
        mdecSalPunt = 0
        Try
            cnnBDSum.ConnectionString = modstrcnnBDVip
            cnnBDSum.Open()
            strSum = "SELECT SUM(aSal) FROM vwCdx WHERE aCve = @aCve"
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            cmdSum.Parameters.AddWithValue("@aCve", ValorParam(mTarjPun))
            Try
                Dim suma As Object = cmdSum.ExecuteScalar
                If IsDBNull(suma) Then mdecSalPunt = 0 Else mdecSalPunt = suma
            Catch ex As Exception
                mdecSalPunt = 0
            End Try
            cnnBDSum.Close()
            cnnBDSum.Dispose()
        Catch ex As Exception
            mMsg1 = "Falla en internet  -  No hay conexión a BDVip"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End Try

    End Sub

    ''' <summary>
    ''' Fills davPun with every vwCdx row for the card. The Exit Sub on success still runs the
    ''' Finally, which disposes the adapter and the connection, while davPun keeps the filled
    ''' table's view. On failure the form closes with mTarjPun cleared and mintBtnRes set to 1.
    ''' </summary>
    Private Sub Cargar_Puntos()
        If mCnxBdVip = 1 Then
            Try
                cnnBDPun.ConnectionString = modstrcnnBDVip
                cnnBDPun.Open()
                strPun = "SELECT * FROM vwCdx WHERE aCve = @aCve"
                dapPun.SelectCommand = New SqlCommand(strPun, cnnBDPun)
                dapPun.SelectCommand.Parameters.AddWithValue("@aCve", ValorParam(mTarjPun))
                dasPun = New DataSet
                dapPun.Fill(dasPun, "tabPun")
                davPun = New DataView
                davPun = dasPun.Tables("tabPun").DefaultView
                Exit Sub
            Catch ex As Exception
                mMsg1 = "No hay conexión a BDVip"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                mTarjPun = ""
                mintBtnRes = 1
                Me.Close()
                Exit Sub
            Finally
                Try
                    dapPun.Dispose()
                    cnnBDPun.Close()
                    cnnBDPun.Dispose()
                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets bolExistePun only when VipCli has a row with this key. Column index 10 of that row
    ''' gives mEmail, and a NULL or non-text value leaves mEmail empty. The Exit Sub in the Catch
    ''' still runs the Finally, which closes the reader before the connection.
    ''' </summary>
    Private Sub Leer_Puntos()
        Try
            bolExistePun = False
            mIntNum = 0
            cnnBDPun.ConnectionString = modstrcnnBDVip
            cnnBDPun.Open()
            strPun = "SELECT * FROM VipCli WHERE VipCli_Cve = @VipCli_Cve"
            cmdPun = New SqlCommand(strPun, cnnBDPun)
            cmdPun.Parameters.AddWithValue("@VipCli_Cve", ValorParam(mTarjPun))
            dapPun.SelectCommand = New SqlCommand(strPun, cnnBDPun)
            darPun = cmdPun.ExecuteReader
            If darPun.HasRows Then
                If darPun.Read Then
                    Try
                        mEmail = darPun.GetString(10).Trim
                    Catch ex As Exception
                        mEmail = ""
                    End Try
                    bolExistePun = True
                End If
            End If

        Catch ex As Exception
            mMsg1 = "Falla en internet  -  No hay conexión a BDVip"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        Finally
            Try
                cmdPun.Dispose()
                dapPun.Dispose()
                If darPun IsNot Nothing Then darPun.Close()
                cnnBDPun.Close()
                cnnBDPun.Dispose()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Only rows with PdvCta_StaWeb '3' and PdvCta_StaAbi '0' count. The card number goes in as a
    ''' parameter, while PreparaStr quotes the two constants straight into the SQL text.
    ''' </summary>
    Private Sub Verificar_Puntos()
        Try
            bolExistePun = False
            cnnBDPun.ConnectionString = modstrcnnBDPdv
            cnnBDPun.Open()
            strPun = "SELECT * FROM PdvCta WHERE PdvCta_TarCer = @PdvCta_TarCer" & " AND PdvCta_StaWeb = " & PreparaStr("3") & " AND PdvCta_StaAbi = " & PreparaStr("0")
            cmdPun = New SqlCommand(strPun, cnnBDPun)
            cmdPun.Parameters.AddWithValue("@PdvCta_TarCer", ValorParam(mTarjPun))
            dapPun.SelectCommand = New SqlCommand(strPun, cnnBDPun)
            darPun = cmdPun.ExecuteReader
            If darPun.HasRows Then
                If darPun.Read Then
                    bolExistePun = True
                End If
            End If

        Catch ex As Exception
            mMsg1 = "Falla en internet  -  No hay conexión a BDVip"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        Finally
            Try
                cmdPun.Dispose()
                dapPun.Dispose()
                If darPun IsNot Nothing Then darPun.Close()
                cnnBDPun.Close()
                cnnBDPun.Dispose()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Leaves out the card's 8th character and weights the remaining 15 digits 1, 3, 1, 3... from
    ''' the left. The result is the distance from the weighted sum to the next multiple of 10 above
    ''' it, and a distance of 10 becomes 0.
    ''' </summary>
    Private Sub Digito_Verificador()
        ' For a 16-character number this joins characters 1-7 with characters 9-16.
        strCven = Mid(mTarjPun, 1, 7) & Mid(mTarjPun, 9, 16)
        intSum = 0
        intK = 0
        ' intK starts at 1 and alternates, so odd positions weigh 1 and even positions weigh 3.
        ' Val turns any non-digit into 0.
        For intI = 1 To 15
            If intK = 1 Then
                intK = 3
            Else
                intK = 1
            End If
            intSum = intSum + intK * Val(Mid(strCven, intI, 1))
        Next
        strSuma = intSum.ToString.Trim
        ' intSup is the sum's tens part plus 10, so a sum of 7 gives 10, 47 gives 50 and 123 gives
        ' 130. The largest possible sum, 8×9 + 7×27 = 261, has three digits, so these three cases
        ' cover every sum.
        Select Case Len(strSuma)
            Case Is = 1
                intSup = 10
            Case Is = 2
                intSup = Val(Mid(strSuma, 1, 1)) * 10 + 10
            Case Is = 3
                intSup = (Val(Mid(strSuma, 1, 1)) * 100) + (Val(Mid(strSuma, 2, 1)) * 10) + 10
        End Select

        ' A sum of 47 gives 50 - 47 = 3. A sum of 50 gives 60 - 50 = 10, which is turned into 0.
        intDig = intSup - intSum

        If intDig = 10 Then
            intDig = 0
        End If
    End Sub
    ''' <summary>
    ''' Opens the reward form modally, then returns focus to the card field.
    ''' </summary>
    Private Sub btnPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPer.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPos_AsignarRecompensa
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
        Me.ActiveControl = txtCveTar
        txtCveTar.Focus()
    End Sub

    ''' <summary>
    ''' Slots 1 to 5 are the targets of the aBtn codes that Exhibir_OtrosBotones translates.
    ''' </summary>
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnPer
        intB7(3) = btnBorrar
        intB7(4) = btnImpDet
        intB7(5) = btnImprimir

    End Sub


    ''' <summary>
    ''' Styles the action buttons from vwBas rows with aTab '7'. aBtn 58, 39, 13, 26 and 35 select
    ''' slots 1 to 5 (Salir, Per, Borrar, ImpDet, Imprimir), and other codes are ignored. Rows come
    ''' in aBtn order, so if a code appears twice, the later row's styling wins.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()

        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case Is = 58
                    intBtn = 1
                    Asignar_Boton()
                Case Is = 39
                    intBtn = 2
                    Asignar_Boton()
                Case Is = 13
                    intBtn = 3
                    Asignar_Boton()
                Case Is = 26
                    intBtn = 4
                    Asignar_Boton()
                Case Is = 35
                    intBtn = 5
                    Asignar_Boton()

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads row intI, the loop index of Exhibir_OtrosBotones, so it only works from inside that
    ''' loop. Missing or NULL columns fall back to no text, no image, text shown, white lettering,
    ''' size 4 and bold.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7.Item(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7.Item(intI)("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7.Item(intI)("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7.Item(intI)("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7.Item(intI)("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7.Item(intI)("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try

        Asignar_BotonPan()

    End Sub
    ''' <summary>
    ''' First resets the button to no image and the default colour, so nothing from a previous style
    ''' survives. It then applies either the image path or the named colour. The font size is
    ''' aTamLet plus 6, so the default 4 gives 10 points in family mFuente.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        'Color
        Try
            intB7(intBtn).BackgroundImage = Nothing

        Catch ex As Exception
        End Try
        Dim ColNul As Color
        Try
            intB7(intBtn).BackColor = ColNul
        Catch ex As Exception
        End Try

        Try
            Select Case intLet
                Case Is = 0
                    intB7(intBtn).ForeColor = Color.Black
                Case Is = 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception

        End Try

        'imagen
        If Mid$(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            ' A setting that does not start with a drive letter and ":\" is treated as a KnownColor
            ' name and looked up through cmbWebColor.
            strImgX = strAdj
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try

        Else
            Try
                intB7(intBtn).BackgroundImage = Bitmap.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        Try
            Select Case intExhTxt
                Case Is = 0
                    intB7(intBtn).Text = strTxt
                Case Is = 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case Is = 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case Is = 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Loads the aTab '7' rows of vwBas, ordered by aBtn, into davBas7. A failure is swallowed, and
    ''' davBas7 keeps whatever view it held before.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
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
    ''' Quotes a value for direct insertion into SQL text. A blank value gives an unquoted NULL;
    ''' otherwise single quotes are doubled and the trimmed text is wrapped, so a'b becomes 'a''b'.
    ''' Numeric arguments such as 7 arrive converted to the string "7".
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
    ''' Gives a value for a SqlCommand parameter. A blank value becomes DBNull, and anything else is
    ''' trimmed.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            ValorParam = DBNull.Value
        Else
            ValorParam = strValor.Trim
        End If
    End Function
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    ''' <summary>
    ''' Loads every KnownColor name into cmbWebColor and sorts the list. Owner-draw mode hands the
    ''' painting of each entry to cmbWebColor_DrawItem.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim WebColors As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(WebColors)
        cmbWebColor.Sorted = True
    End Sub

    ''' <summary>
    ''' Draws a framed 30-pixel swatch of the named colour, then writes the name at x 35. Index -1
    ''' has no item to draw and is skipped.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If (e.Index = -1) Then
            Exit Sub
        End If

        Dim brush As Brush = New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))

        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brush.Dispose()
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, System.Drawing.Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Turns strImgX into a Color by selecting that name in cmbWebColor. SelectedIndex is reset
    ''' first, so a name that is not in the list leaves it at -1. Items(-1) then throws and strColor
    ''' becomes the default Color instead of the previous button's colour.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            cmbWebColor.SelectedIndex = -1
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception
        End Try
        Try
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Keypad digits append to strCve, not strCveTar, and redraw the box with the caret at the end.
    ''' </summary>
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve = strCve & "0"
        Asignar_txtCve()
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        strCve = strCve & "1"
        Asignar_txtCve()
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve = strCve & "2"
        Asignar_txtCve()
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve = strCve & "3"
        Asignar_txtCve()
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve = strCve & "4"
        Asignar_txtCve()
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve = strCve & "5"
        Asignar_txtCve()
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve = strCve & "6"
        Asignar_txtCve()
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve = strCve & "7"
        Asignar_txtCve()
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve = strCve & "8"
        Asignar_txtCve()
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strCve = strCve & "9"
        Asignar_txtCve()
    End Sub

    ''' <summary>
    ''' Backspace on an empty keypad buffer does nothing. Otherwise it drops the last keypad digit.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Len(strCve) = 0 Then
        Else
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCveTar.Text = strCve
            Cursor_AlFinal()
        End If
    End Sub

    ''' <summary>
    ''' Runs the same validation as keyboard Enter on whatever txtCveTar currently shows.
    ''' </summary>
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Proceso_Enter()
    End Sub

    Private Sub Asignar_txtCve()
        txtCveTar.Text = strCve
        Cursor_AlFinal()
    End Sub

    Private Sub Cargar_teclado()
        intB3(1) = btn0
        intB3(2) = btn1
        intB3(3) = btn2
        intB3(4) = btn3
        intB3(5) = btn4
        intB3(6) = btn5
        intB3(7) = btn6
        intB3(8) = btn7
        intB3(9) = btn8
        intB3(10) = btn9
        intB3(12) = btnBack
        intB3(13) = btnEnter
    End Sub

    ''' <summary>
    ''' Styles the keypad from vwBas rows for tab intTab, which Load sets to 3. aBtn is used
    ''' directly as the intB3 slot, so a row whose aBtn is 0, 11 or above 13 finds no button, and
    ''' its styling is swallowed by the Try blocks.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()

        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas.Item(intI)("aTab")
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = davBas.Item(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxt = davBas.Item(intI)("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas.Item(intI)("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas.Item(intI)("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try

            Try
                intNegBla = davBas.Item(intI)("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = davBas.Item(intI)("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas.Item(intI)("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Asignar_BotonPanTeclado()
        Next
    End Sub

    ''' <summary>
    ''' Loads the vwBas rows for tab intTab, ordered by aBtn, into davBas. A failure is swallowed,
    ''' and davBas keeps whatever view it held before.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If dasBas IsNot Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Applies the same steps as Asignar_BotonPan to intB3, with the lettering colour taken from
    ''' intNegBla. Because of the outer Try, an empty or out-of-range slot silently skips the image,
    ''' colour and font for that row.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        'Color
        Try
            intB3(intBtn).BackgroundImage = Nothing

        Catch ex As Exception
        End Try
        Dim ColNul As Color
        Try
            intB3(intBtn).BackColor = ColNul
        Catch ex As Exception
        End Try
        Try
            'imagen
            If Mid$(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                End Try
                strImgX = strAdj
                Leer_Color()
                Try
                    intB3(intBtn).BackColor = strColor
                Catch ex As Exception
                End Try
            Else
                Try
                    intB3(intBtn).BackgroundImage = Bitmap.FromFile(strAdj)
                Catch ex As Exception
                End Try
            End If
            Try
                Select Case intNegBla
                    Case Is = 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case Is = 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try

            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case Is = 0
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case Is = 1
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

        Select Case intExhTxt
            Case Is = 0
                Try
                    intB3(intBtn).Text = strTxt
                Catch ex As Exception
                End Try
            Case Is = 1
                Try
                    intB3(intBtn).Text = ""
                Catch ex As Exception
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Needs the VIP database and flag 149 of mVecEmp; otherwise it shows a message and closes this
    ''' form. If mTarjPun is non-empty after the lookup form closes, it is put in the box and
    ''' validated by Proceso_Enter like a swiped card.
    ''' </summary>
    Private Sub btnConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsultar.Click
        If mCnxBdVip = 1 Then
            If Mid(mVecEmp, 149, 1) <> "1" Then
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Me.Close()
            Else
                Cursor.Current = Cursors.WaitCursor
                Dim frm As New frmPos_ConsultarTarPun
                frm.ShowDialog()
                frm.Dispose()
                If mTarjPun = "" Then
                Else
                    txtCveTar.Text = mTarjPun
                    Proceso_Enter()
                End If
                Cursor.Current = Cursors.Default
                Me.ActiveControl = txtCveTar
                txtCveTar.Focus()
            End If
        Else
            mMsg1 = "No hay conexión a BDVip"
            mMsg1Aut = "NO  AUTORIZADO"
            Exhibir_Mensaje()
            Me.Close()
        End If
    End Sub
End Class
