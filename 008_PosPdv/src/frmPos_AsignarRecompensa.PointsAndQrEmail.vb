' Runs a points-card screen: a card number typed or swiped into txtCveTar becomes the key for
' reading and saving the customer's name, phone and email in VipCli, summing the point balance,
' e-mailing a QR image of the number and printing a report. The arrays txtTxt, strTxt and btnSel
' share slot numbers (1 name, 2 phone, 3 email), and Cargar_TextBox and Cargar_Botones must fill
' the control arrays before any method indexes them. The card key is held in strNumTarj, and
' Inicializar_Campos clears it along with every field. Sending the card writes a QR file with
' ZXing, then attaches that file to an SMTP message, and bolInter reports whether the send
' returned. Extra buttons are set up from rows in davBas7, each matched by its code to a slot in
' intB7.
Imports System.Drawing.Imaging
Imports System.Security.Permissions
Imports System.Net
Imports System.Net.Mail
Imports ZXing.Common
Imports ZXing
Imports ZXing.QrCode

Partial Public Class frmPos_AsignarRecompensa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the form back in its start state, with only txtCveTar enabled and focused, and sets
    ''' intSel = 1 so Asignar_txtCve then works on the name field.
    ''' </summary>
    Private Sub Inicializar_Campos()
        ' Slots 1 to 3 of the text buffers line up with txtTxt: name, phone, email.
        For intI = 1 To 3
            strTxt(intI) = ""
        Next
        lblTit.Visible = False
        lblSaldo.Visible = False
        btnAct.Enabled = False
        btnMail.Enabled = False
        ' strNumTarj is cleared here too, so printing and e-mailing report "Debe asignar una
        ' tarjeta." until a new card is loaded.
        lblNumCert.Text = "" : strNumTarj = "" : txtCveTar.Text = "" : txtNom.Text = "" : txtTel.Text = "" : txtEma.Text = ""
        strCve = "" : strNom = "" : strEma = "" : strCveTar = ""
        ' Fields and their buttons stay disabled until a card is accepted, so no customer data can
        ' be edited without one.
        Call ActivarInactivar_Campos(False) : Call ActivarInactivar_Botones(False)
        txtCveTar.Enabled = True : intSel = 1
        Me.ActiveControl() = txtCveTar : txtCveTar.Focus()
    End Sub    ''Inicializar_Campos

    ''' <summary>
    ''' Switches the three customer boxes together through txtTxt, so it needs Cargar_TextBox to
    ''' have run first.
    ''' </summary>
    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)
        For intI = 1 To 3
            txtTxt(intI).Enabled = bolValor
        Next
    End Sub ''ActivarInactivar_Campos

    Private Sub ActivarInactivar_Botones(ByVal bolValor As Boolean)
        For intI = 1 To 3
            btnSel(intI).Enabled = bolValor
        Next
    End Sub ''ActivarInactivar_Botones

    ''' <summary>
    ''' Each slot then refers to the same TextBox as the named field, so text set through the array
    ''' shows on screen.
    ''' </summary>
    Private Sub Cargar_TextBox()
        txtTxt(1) = txtNom : txtTxt(2) = txtTel : txtTxt(3) = txtEma
    End Sub ''Cargar_TextBox

    ''' <summary>
    ''' btnMail is slot 3, so it is enabled and disabled with the other field buttons.
    ''' </summary>
    Private Sub Cargar_Botones()
        btnSel(1) = btnNom : btnSel(2) = btnTel : btnSel(3) = btnMail
    End Sub ''Cargar_Botones

    ''' <summary>
    ''' Digits 1 to 9 sit at their own index, btn0 at 10 and the point at 11.
    ''' </summary>
    Private Sub Cargar_Numeros()
        intBtnNum(1) = btn1 : intBtnNum(2) = btn2 : intBtnNum(3) = btn3
        intBtnNum(4) = btn4 : intBtnNum(5) = btn5 : intBtnNum(6) = btn6
        intBtnNum(7) = btn7 : intBtnNum(8) = btn8 : intBtnNum(9) = btn9
        intBtnNum(10) = btn0 : intBtnNum(11) = btnPunto
    End Sub ''Fin de Cargar_Numeros

    ''' <summary>
    ''' Slots follow the keyboard rows (Q to P, A to L, Z to M), with btnNN at 26 and btnBarra at
    ''' 28.
    ''' </summary>
    Private Sub Cargar_Letras()
        intBtnLet(1) = btnQ : intBtnLet(2) = btnW : intBtnLet(3) = btnE : intBtnLet(4) = btnR : intBtnLet(5) = btnT
        intBtnLet(6) = btnY : intBtnLet(7) = btnU : intBtnLet(8) = btnI : intBtnLet(9) = btnO : intBtnLet(10) = btnP
        intBtnLet(11) = btnA : intBtnLet(12) = btnS : intBtnLet(13) = btnD : intBtnLet(14) = btnF : intBtnLet(15) = btnG
        intBtnLet(16) = btnH : intBtnLet(17) = btnJ : intBtnLet(18) = btnK : intBtnLet(19) = btnL : intBtnLet(20) = btnZ
        intBtnLet(21) = btnX : intBtnLet(22) = btnC : intBtnLet(23) = btnV : intBtnLet(24) = btnB : intBtnLet(25) = btnN
        intBtnLet(26) = btnNN : intBtnLet(27) = btnM : intBtnLet(28) = btnBarra
    End Sub ''Fin de Cargar_Letras

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Call Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' SelectionLength is 0 after DeselectAll, so SelectionStart becomes the text length and the
    ''' caret lands at the end; for "Ana" it goes to 3.
    ''' </summary>
    Private Sub Asignar_txtCve()
        txtTxt(intSel).Text = strTxt(intSel) : txtTxt(intSel).Focus()
        txtTxt(intSel).DeselectAll() : txtTxt(intSel).SelectionStart() = txtTxt(intSel).SelectionLength() + txtTxt(intSel).Text.Length
    End Sub ''Asignar_txtCve

    Private Sub btnCanc_Click(sender As Object, e As EventArgs) Handles btnCanc.Click
        Call Inicializar_Campos() : Me.ActiveControl() = txtCveTar : txtCveTar.Focus()
    End Sub

    ''' <summary>
    ''' Builds a SQL literal: blank input gives the bare word NULL; otherwise single quotes are
    ''' doubled and the trimmed value is quoted, so " O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = Chr(39) & strValor.Trim & Chr(39)
        End If
    End Function ''PreparaStr

    Private Sub Inicializar_VariablesSeg()
        strNomSeg = "" : strDomSeg = "" : strColSeg = "" : strCiuSeg = "" : strCpSeg = "" : strEmaSeg = ""
        ' mVecCli becomes a string of 100 "0" characters.
        strTelSeg = "" : strCelSeg = "" : mVecCli = StrDup(100, "0") : strLin1Seg = "" : strLin2Seg = "" : strLin3Seg = "" : strLin4Seg = ""

    End Sub ''Inicializar_VariablesSeg

    ''' <summary>
    ''' Only name and email are compared with the kept values, so a phone-only edit leaves bolCamSeg
    ''' False.
    ''' </summary>
    Private Sub Verificar_CambiosSeg()
        bolCamSeg = False
        If strNomSeg <> txtNom.Text Then bolCamSeg = True
        If strEmaSeg <> txtEma.Text Then bolCamSeg = True
    End Sub ''Verificar_CambiosSeg

    ''' <summary>
    ''' Builds strMsg from the card number plus a tag per changed field; for card 123 with the name
    ''' changed to Ana it is "123  Nom:Ana". With no change strMsg keeps its old value.
    ''' </summary>
    Private Sub Asignar_VecSeg()
        If bolCamSeg = True Then
            strMsg = txtCveTar.Text
            If strNomSeg <> txtNom.Text Then strMsg = strMsg & "  Nom:" & txtNom.Text
            If strEmaSeg <> txtEma.Text Then strMsg = strMsg & "  CorreoE:"
        End If
    End Sub

    ''' <summary>
    ''' Callers set strTipo and strActividad before calling, because both are copied into claRegSeg
    ''' here.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' After the lookup dialog closes, a non-empty mCli resets the screen and runs that key through
    ''' Proceso_Clave as if it had been typed.
    ''' </summary>
    Private Sub btnConTel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        mTipCli = 1
        Dim fConCli As New frmPos_ConsultarCli
        fConCli.ShowDialog() : fConCli.Dispose()
        Cursor.Current = Cursors.Default
        If mCli <> "" Then
            Call Inicializar_Campos()
            txtCveTar.Text = ""
            txtCveTar.Text = mCli
            Call Proceso_Clave()
        End If
    End Sub ''btnConTel_Click

    Private Sub btnConsumos_Click(sender As Object, e As EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim fConsumos As New frmPos_Consumos
        fConsumos.ShowDialog() : fConsumos.Dispose()
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Keeps the card entry in the strCveTar buffer and redraws the box from it: Enter submits,
    ''' Backspace removes the last character, and any other character is appended.
    ''' </summary>
    Private Sub txtCveTar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCveTar.KeyPress
        ' Every key is marked handled so the TextBox never edits itself and always mirrors
        ' strCveTar.
        e.Handled = True
        Select Case e.KeyChar
            Case ChrW(13)
                Try
                    ' On an empty box, Substring(-1) throws and the empty Catch swallows it, so
                    ' Enter on no input does nothing.
                    If txtCveTar.Text.Substring(txtCveTar.Text.Length - 1) = "?" Then
                        ' A value ending in "?" is taken as a swiped card. The number is the four
                        ' characters at zero-based offset 13, and the whole swipe is kept in
                        ' strBanda. A shorter swipe gives a shorter or empty number.
                        strCveTar = Mid(txtCveTar.Text, 14, 4)
                        strBanda = txtCveTar.Text
                    Else
                        strCveTar = txtCveTar.Text
                    End If
                    ' Any exception thrown inside Proceso_Enter is also swallowed by this empty
                    ' Catch.
                    Call Proceso_Enter()
                Catch ex As Exception
                End Try
                Exit Select
            Case Chr(8)
                ' Backspace on an empty buffer is ignored; otherwise Mid keeps all but the last
                ' character, so "1234" becomes "123".
                If Len(strCveTar) <> 0 Then
                    strCveTar = Mid(strCveTar, 1, Len(strCveTar) - 1)
                    txtCveTar.Text = strCveTar
                    ' Selecting zero characters at the end keeps the caret after the last
                    ' character once the text is replaced.
                    Me.txtCveTar.Select(txtCveTar.Text.Length, 0)
                End If
                Exit Select
            Case Else
                strCveTar = strCveTar & e.KeyChar.ToString
                txtCveTar.Text = strCveTar
                Me.txtCveTar.Select(txtCveTar.Text.Length, 0)
                Exit Select
        End Select
    End Sub ''txtCveTar_KeyPress

    ''' <summary>
    ''' Loads the VipCli row for strNumTarj and, if one is found, fills name (column 2), phone
    ''' (column 8) and email (column 10) into the variables, buffers and boxes. The columns are
    ''' taken by position from SELECT *, so they depend on the table's column order. A blank card is
    ''' sent as NULL, which matches no row under "=".
    ''' </summary>
    Private Sub Leer_puntos()

        Try
            ' Reset before the query, so a missing card or a failed connection leaves bolExisteVip
            ' False.
            bolExisteVip = False
            mIntNum = 0
            cnnBDVip.ConnectionString = modstrcnnBDVip
            cnnBDVip.Open()
            strVip = "SELECT * FROM VipCli WHERE VipCli_Cve = @Cve"
            cmdVip = New SqlClient.SqlCommand(strVip, cnnBDVip)
            cmdVip.Parameters.AddWithValue("@Cve", If(strNumTarj.Trim = "", CObj(DBNull.Value), strNumTarj.Trim))
            dapVip.SelectCommand() = New SqlClient.SqlCommand(strVip, cnnBDVip)
            dapVip.SelectCommand.Parameters.AddWithValue("@Cve", If(strNumTarj.Trim = "", CObj(DBNull.Value), strNumTarj.Trim))
            darVip = cmdVip.ExecuteReader
            If darVip.HasRows Then
                If darVip.Read Then
                    ' GetString throws on a NULL or non-text column; the catch turns that into an
                    ' empty value so the row still loads.
                    Try
                        strNom = darVip.GetString(2).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try : strTxt(1) = strNom : txtTxt(1).Text = strTxt(1) : txtTxt(1).Select(Me.txtTxt(1).Text.Length, 0)
                    Try
                        strTel = darVip.GetString(8).Trim
                    Catch ex As Exception
                        strTel = ""
                    End Try : strTxt(2) = strTel : txtTxt(2).Text = strTxt(2) : txtTxt(2).Select(Me.txtTxt(2).Text.Length, 0)
                    Try
                        strEma = darVip.GetString(10).Trim
                    Catch ex As Exception
                        strEma = ""
                    End Try
                    strTxt(3) = strEma : txtTxt(3).Text = strTxt(3) : txtTxt(3).Select(Me.txtTxt(3).Text.Length, 0)
                    bolExisteVip = True
                End If
            End If

        Catch ex As Exception

            mMsg1 = "Falla en internet"
            mMsg1Aut = "NO  AUTORIZADO  -  No hay conexión a BDVip"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
        Finally
            ' Leer_puntos and Actualizar_puntos both set cnnBDVip's ConnectionString before Open
            ' and close and dispose it in Finally.
            If cmdVip IsNot Nothing Then cmdVip.Dispose()
            dapVip.Dispose()
            If darVip IsNot Nothing Then darVip.Close()
            cnnBDVip.Close()
            cnnBDVip.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Computes a check digit over 15 characters: strCven is characters 1 to 7 and 9 onward of
    ''' strNumTarj. With weights 1,3,1,3…, "120000000000000" sums to 1×1 + 2×3 = 7, the next ten is
    ''' 10, so intDig = 3.
    ''' </summary>
    Private Sub Digito_Verificador()
        strCven = Mid(strNumTarj, 1, 7) & Mid(strNumTarj, 9, 16)
        intSum = 0 : intK = 0
        For intI = 1 To 15
            ' intK starts at 0, so the first position gets weight 1, and weights then alternate 3
            ' and 1.
            If intK = 1 Then intK = 3 Else intK = 1
            ' Val returns 0 for a non-digit or for an empty Mid past the end, so short or mixed
            ' numbers still produce a digit.
            intSum = intSum + (intK * Val(Mid(strCven, intI, 1)))
        Next

        strSuma = intSum.ToString.Trim
        ' The largest possible sum is 8×9 + 7×27 = 261, which has three digits, so these cases
        ' cover every result.
        Select Case Len(strSuma)
            Case 1
                intSup = 10
            Case 2
                ' Rounds up to the next multiple of ten above the sum: 47 gives 40 + 10 = 50 and
                ' digit 3, while 40 gives 50 and digit 10, which becomes 0.
                intSup = ((Val(Mid(strSuma, 1, 1)) * 10) + 10)
            Case 3
                intSup = ((Val(Mid(strSuma, 1, 1)) * 100) + (Val(Mid(strSuma, 2, 1)) * 10) + 10)
        End Select : intDig = intSup - intSum : If intDig = 10 Then intDig = 0
    End Sub

    ''' <summary>
    ''' Writes the three buffers back to the VipCli row for strNumTarj. The email is lowercased and
    ''' blank values are stored as NULL. Trim on a Nothing buffer throws, and each catch turns that
    ''' into "".
    ''' </summary>
    Private Sub Actualizar_puntos()
        Try
            strNom = strTxt(1).Trim
        Catch ex As Exception
            strNom = ""
        End Try
        Try
            strTel = strTxt(2).Trim
        Catch ex As Exception
            strTel = ""
        End Try
        Try
            strEma = strTxt(3).Trim.ToLower
        Catch ex As Exception
            strEma = ""
        End Try
        Try
            strVip = "UPDATE VipCli SET VipCli_Nom = @Nom ,VipCli_Ema = @Ema" &
                                            " ,VipCli_Tel = @Tel" &
                                            " WHERE VipCli_Cve = @Cve"
            cnnBDVip.ConnectionString = modstrcnnBDVip
            cnnBDVip.Open()
            cmdVip = New SqlClient.SqlCommand(strVip, cnnBDVip)
            cmdVip.Parameters.AddWithValue("@Nom", If(strNom.Trim = "", CObj(DBNull.Value), strNom.Trim))
            cmdVip.Parameters.AddWithValue("@Ema", If(strEma.Trim = "", CObj(DBNull.Value), strEma.Trim))
            cmdVip.Parameters.AddWithValue("@Tel", If(strTel.Trim = "", CObj(DBNull.Value), strTel.Trim))
            ' A blank card becomes NULL, which matches no row, so the update changes nothing and
            ' raises no error.
            cmdVip.Parameters.AddWithValue("@Cve", If(strNumTarj.Trim = "", CObj(DBNull.Value), strNumTarj.Trim))
            dapVip.UpdateCommand = New SqlClient.SqlCommand(strCli, cnnBDVip)
            ' Beep sounds only when the update returns. A failure shows a message and keeps the form as it is.
            strDatos = strVip : cmdVip.ExecuteNonQuery() : Beep()
        Catch ex As Exception
            mMsg1 = "No se pudieron guardar los datos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            ' Exit Sub inside Try still runs Finally, so the connection is closed before
            ' returning.
            Exit Sub
        Finally
            If cmdVip IsNot Nothing Then cmdVip.Dispose()
            cnnBDVip.Close()
            cnnBDVip.Dispose()
        End Try
        ' The form is reset only after the update succeeded.
        Call Inicializar_Campos() : strNumTarj = "" : Me.ActiveControl() = txtCveTar : txtCveTar.Focus()
    End Sub

    ''' <summary>
    ''' Sums aSal over the vwCdx rows for the card into decSalPunt, using its own connection
    ''' cnnBDSum.
    ''' </summary>
    Private Sub Calcular_SaldoPuntos()

        Try
            cnnBDSum.ConnectionString = modstrcnnBDVip
            cnnBDSum.Open()
            strSum = "SELECT SUM(aSal) FROM vwCdx WHERE aCve = @Cve"
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
            cmdSum.Parameters.AddWithValue("@Cve", If(strNumTarj.Trim = "", CObj(DBNull.Value), strNumTarj.Trim))
            Try
                Dim objSum As Object = cmdSum.ExecuteScalar
                ' SUM over no rows returns NULL, so a card with no movements shows a zero balance.
                ' A query error also yields zero and shows a message.
                If IsDBNull(objSum) Then
                    decSalPunt = 0
                Else
                    decSalPunt = objSum
                End If
            Catch ex As Exception
                decSalPunt = 0
                mMsg1 = "No se pudo leer el saldo"
                mMsg1Aut = "NO  AUTORIZADO  - No hay conexión a BDVip"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
            End Try
            cnnBDSum.Close()
            cnnBDSum.Dispose()
        Catch ex As Exception

            ' When Open fails, decSalPunt keeps its previous value, unlike a query failure, which
            ' sets it to 0.
            mMsg1 = "Falla en internet"
            mMsg1Aut = "NO  AUTORIZADO  - No hay conexión a BDVip"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
        End Try
    End Sub

    Private Sub btnEnviar_Click(sender As Object, e As EventArgs) Handles btnEnviar.Click

        ' Focus goes back to the card box whatever the send result was.
        Call Enviar_QRCode() : Me.ActiveControl() = txtCveTar : txtCveTar.Focus()
    End Sub

    ''' <summary>
    ''' Checks in order that a card is loaded, that an email is given and that it contains "@"; only
    ''' then are the QR image and mail made. Each failed check beeps and shows its own message.
    ''' </summary>
    Private Sub Enviar_QRCode()
        Cursor.Current = Cursors.WaitCursor
        Try
            mEmail = txtEma.Text.Trim
        Catch ex As Exception
            mEmail = ""
        End Try
        If strNumTarj <> "" Then
            If mEmail <> "" Then
                ' Only the presence of "@" is tested, so "a@" passes.
                intPc = mEmail.IndexOf("@") : If intPc = -1 Then
                    Beep() : mMsg1 = "Correo electrónico inválido" : mMsg1Aut = "NO  AUTORIZADO" : Call Exhibir_Mensaje() : txtEma.Focus()
                Else
                    frmPos_Enviando.Show("Enviando Email...")
                    ' The card number is the QR content, and Crear_QrImage must write the file
                    ' before Enviar_Email attaches it.
                    strCodBar = strNumTarj : Call Crear_QrImage(strCodBar) : Call Enviar_Email()
                    frmPos_Enviando.Hide()

                    strTipo = "A"

                    Try
                        strEmail = txtEma.Text.Trim
                    Catch ex As Exception
                        strEmail = ""
                    End Try
                    Try
                        strNomVip = txtNom.Text.Trim
                    Catch ex As Exception
                        strNomVip = ""
                    End Try
                    ' In this one-line If, everything after Else belongs to the Else branch, so
                    ' success only beeps and failure beeps and shows the message.
                    If bolInter = True Then Beep() Else Beep() : mMsg1 = "No se pudo enviar el correo" : mMsg1Aut = "NO  AUTORIZADO" : Call Exhibir_Mensaje()
                End If
            Else
                Beep() : mMsg1 = "Debe indicar un correo electrónico" : mMsg1Aut = "NO  AUTORIZADO" : Call Exhibir_Mensaje() : txtEma.Focus()
            End If
        Else
            Beep() : mMsg1 = "Debe asignar una tarjeta." : mMsg1Aut = "NO  AUTORIZADO" : Call Exhibir_Mensaje()
            Me.ActiveControl() = txtCveTar : txtCveTar.Focus()
        End If : Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps the drive, so "C:\Apps" gives "C:\SierraDocs\…". Both steps
    ''' swallow errors, so a failed write leaves no file and the mail step then fails to attach it.
    ''' </summary>
    Public Sub Crear_QrImage(str As String)
        Try
            ' Kill throws when no old file exists; the empty Catch lets the first run go on.
            Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\QRcode_RecSierra.jpg")
        Catch ex As Exception
        End Try
        Try
            Dim bcw As New ZXing.BarcodeWriter
            bcw.Format = ZXing.BarcodeFormat.QR_CODE
            bcw.Options.Height = 150
            bcw.Options.Width = 150
            bcw.Options.Margin = 1
            ' bm is typed Object, so Save and Dispose are late-bound calls on whatever Write
            ' returns.
            Dim bm As Object = bcw.Write(str)
            bm.Save(Mid(CurDir(), 1, 2) & "\SierraDocs\QRcode_RecSierra.jpg", ImageFormat.Png)
            bm.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sends the QR file to mEmail from mDeEmi through mSvrSmtp on port mPtoSmtp. bolInter is set
    ''' True only once Send returns, and the caller reads it.
    ''' </summary>
    Private Sub Enviar_Email()

        Cursor.Current = Cursors.WaitCursor

        Try

            bolInter = False
            intSsl = mSegSmtp
            ' A value of 1 turns SSL off; 0 or any other value turns it on.
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select

            Try
                Dim atchfl As Net.Mail.Attachment
                Dim eMail As Net.Mail.MailMessage
                Dim SmtpMail As New Net.Mail.SmtpClient

                eMail = New System.Net.Mail.MailMessage

                With SmtpMail
                    .Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                    .Port = mPtoSmtp
                    .Host = mSvrSmtp
                    .EnableSsl = bolSsl
                End With

                eMail = New System.Net.Mail.MailMessage

                With eMail

                    .From = New MailAddress(mDeEmi)
                    .To.Add(mEmail)
                    If Len(mCopia) > 0 Then .CC.Add(mCopia)
                    .Subject = "Tarjeta de puntos emitida por " & mNomEmp
                    .Body = "Se envía tarjeta de puntos " & strNumTarj & " " & vbNewLine & strNom & " " & vbNewLine & strTel

                    bolEmail = False
                    mRep = Mid(CurDir(), 1, 2) & "\SierraDocs\QRcode_RecSierra.jpg"

                    ' If the file is missing or locked, the Attachment constructor throws,
                    ' bolEmail stays False, nothing is sent and bolInter stays False.
                    Try
                        atchfl = New System.Net.Mail.Attachment(mRep)
                        .Attachments.Add(atchfl)
                        bolEmail = True
                    Catch ex As Exception
                    End Try
                End With

                If bolEmail = True Then
                    Try
                        ' Disposing the attachments releases the file opened by Attachment, so the
                        ' next Crear_QrImage can delete it. This runs whether or not the
                        ' send succeeds.
                        SmtpMail.Send(eMail) : bolInter = True
                    Catch ex As Exception
                    Finally
                        eMail.Attachments.Dispose()
                    End Try
                End If

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

        Cursor.Current = Cursors.Default

    End Sub ''Enviar_Email

    Private Sub btnImp_Click(sender As Object, e As EventArgs) Handles btnImp.Click
        ' Without a loaded card no report opens; in both cases focus returns to the card box.
        If strNumTarj <> "" Then
            Cursor.Current = Cursors.WaitCursor
            modRep = 4 : mtipRep = 1 : mNumTarj = strNumTarj
            Dim fImpReportes As New frmPos_ImpReportes
            fImpReportes.ShowDialog() : fImpReportes.Dispose()
            Cursor.Current = Cursors.Default
        Else
            Beep() : mMsg1 = "Debe asignar una tarjeta." : mMsg1Aut = "NO  AUTORIZADO" : Call Exhibir_Mensaje()
        End If : Me.ActiveControl() = txtCveTar : txtCveTar.Focus()
    End Sub ''btnImp_Click

    Private Sub Cargar_OtrosBotones()
        ' Slots 1 to 5 here are the slot numbers that Exhibir_OtrosBotones assigns to intBtn
        ' before calling Asignar_Boton7.
        intB7(1) = btnSalir : intB7(2) = btnImp : intB7(3) = btnEnviar : intB7(4) = btnCanc : intB7(5) = btnAct

    End Sub ''Cargar_OtrosBotones

    ''' <summary>
    ''' Reads the button rows through Leer_BtnBas7 and maps the aBtn codes 58, 35, 28, 13 and 8 to
    ''' slots 1 to 5. Any other code, or an unreadable aBtn (taken as 0), is skipped.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Call Leer_BtnBas7()
        ' Asignar_Boton7 reads the current row through the shared intI, so the loop index is how
        ' each row is passed to it.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1 : Call Asignar_Boton7()
                Case 35
                    intBtn = 2 : Call Asignar_Boton7()
                Case 28
                    intBtn = 3 : Call Asignar_Boton7()
                Case 13
                    intBtn = 4 : Call Asignar_Boton7()
                Case 8
                    intBtn = 5 : Call Asignar_Boton7()
            End Select
        Next
    End Sub ''Exhibir_OtrosBotones

    ''' <summary>
    ''' Reads the current row's text, image and display settings, using defaults when a column fails
    ''' to read ("" for text and image, 0 for aExhTxt, 1 for aLet, 4 for aTamLet, 1 for aNorNeg). It
    ''' hands them to Asignar_BotonPan only when intSta is 0.
    ''' </summary>
    Private Sub Asignar_Boton7()
        Try
            strTxt7 = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt7 = ""
        End Try
        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        If intSta = 0 Then Call Asignar_BotonPan()

    End Sub ''Asignar_Boton7

End Class
