''' <summary>
''' Opened from frmPdv_Puntos' "btnPer" button (in no part of 012; written from the till's
''' frmPos_AsignarRecompensa, which reads the till's own globals, without its on-screen keyboard, custom
''' buttons and QR e-mail): a points card is keyed or swiped, Enter reads its holder (VipCli of BDVip) and
''' its balance (vwCdx), the name, phone and e-mail are edited and "Actualizar" saves them. With flag 64 of
''' mVecPdv the card must pass the till's checks (16 digits, check digit, the licence mLicCer, a points card).
''' </summary>
Public Class frmPdv_AsignarRecompensa
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtCveTar As New TextBox
    Friend WithEvents lblNumCert As New Label
    Friend WithEvents lblTit As New Label
    Friend WithEvents lblSaldo As New Label
    Friend WithEvents txtNom As New TextBox
    Friend WithEvents txtTel As New TextBox
    Friend WithEvents txtEma As New TextBox
    Friend WithEvents btnAct As New Button
    Friend WithEvents btnSalir As New Button
    ''' <summary>
    ''' The card number read by Proceso_Enter is the key used by Leer_puntos, Calcular_SaldoPuntos
    ''' and Actualizar_puntos. It is cleared after a save or a rejected card.
    ''' </summary>
    Private strNumTarj As String = ""
    Private decSalPunt As Decimal
    ''' <summary>
    ''' Set by Digito_Verificador and compared with the card's 8th character.
    ''' </summary>
    Private intDig As Integer

    Public Sub New()
        Text = "Asignar recompensa"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(460, 300)
        KeyPreview = True
        txtCveTar.SetBounds(10, 10, 300, 26)
        lblNumCert.SetBounds(10, 44, 300, 22)
        lblTit.SetBounds(320, 10, 130, 22) : lblTit.Text = "Saldo"
        lblSaldo.SetBounds(320, 40, 130, 26)
        txtNom.SetBounds(10, 80, 440, 26) : txtNom.MaxLength = 80
        txtTel.SetBounds(10, 116, 440, 26) : txtTel.MaxLength = 20
        txtEma.SetBounds(10, 152, 440, 26) : txtEma.MaxLength = 80
        btnAct.SetBounds(240, 230, 100, 50) : btnAct.Text = "Actualizar"
        btnSalir.SetBounds(350, 230, 100, 50) : btnSalir.Text = "Salir"
        Controls.AddRange({txtCveTar, lblNumCert, lblTit, lblSaldo, txtNom, txtTel, txtEma, btnAct, btnSalir})
    End Sub

    Private Sub frmPdv_AsignarRecompensa_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' After reset only the card box is enabled, so nothing can be edited or saved until a card
        ' has been read.
        Inicializar_Campos()
        If mRes = 1 Then
            Dim FRedim As New claseResizeForm
            FRedim.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        ActiveControl = txtCveTar
    End Sub

    Private Sub Inicializar_Campos()
        txtCveTar.Text = "" : txtCveTar.Enabled = True
        lblNumCert.Text = "" : lblSaldo.Text = ""
        lblTit.Visible = False : lblSaldo.Visible = False
        txtNom.Text = "" : txtTel.Text = "" : txtEma.Text = ""
        txtNom.Enabled = False : txtTel.Enabled = False : txtEma.Enabled = False
        btnAct.Enabled = False
    End Sub

    Private Sub txtCveTar_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCveTar.KeyDown
        ' Enter is taken here instead of through an AcceptButton. Marking it handled keeps the key
        ' from going further once Proceso_Enter has run.
        If e.KeyCode = Keys.Enter Then e.Handled = True : Proceso_Enter()
    End Sub

    ''' <summary>The card keyed or swiped (";" and "%" tracks as the till reads them), checked, then its holder and balance.</summary>
    Private Sub Proceso_Enter()
        Dim strBanda As String = txtCveTar.Text
        ' The first character picks the format. ";" takes the 16 characters after it:
        ' ";1234567890123456?" gives "1234567890123456". "%" takes the 7 characters after it when
        ' the 9th character is "?", otherwise the text before the first "^" without its first two
        ' characters. A leading digit means a keyed number. Anything else is ignored and left in
        ' the box.
        Select Case Mid(strBanda, 1, 1)
            Case ";"
                strNumTarj = Mid(strBanda, 2, 16)
            Case "%"
                If Mid(strBanda, 9, 1) = "?" Then strNumTarj = Mid(strBanda, 2, 7) Else strNumTarj = Mid(Split(strBanda, "^")(0), 3)
            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                strNumTarj = strBanda.Trim
            Case Else
                Exit Sub
        End Select
        ' Only the last 16 characters are kept: an 18-digit entry "991234567890123456" becomes
        ' "1234567890123456".
        If Len(strNumTarj) > 16 Then strNumTarj = Mid(strNumTarj, Len(strNumTarj) - 15)
        txtCveTar.Text = ""
        ' The checks run only when character 64 of mVecPdv is "1"; otherwise any number is
        ' accepted.
        If Mid(mVecPdv, 64, 1) = "1" Then
            Dim strErr As String = ""
            If Len(strNumTarj) <> 16 Then
                strErr = "No autorizado  -  Deben ser 12 dígitos."
            ElseIf Len(mLicCer) <> 6 Then
                strErr = "No autorizado  -  Asignar licencia Sierra."
            Else
                Digito_Verificador()
                ' The check digit sits in position 8, the licence is characters 6–7 followed by
                ' 1–4, and character 5 must be "1". For a card starting "1234156", mLicCer must be
                ' "561234".
                If intDig.ToString <> Mid(strNumTarj, 8, 1) Then
                    strErr = "No autorizado  -  Dígito verificador."
                ElseIf mLicCer <> (Mid(strNumTarj, 6, 2) & Mid(strNumTarj, 1, 4)) Then
                    strErr = "No autorizado  -  Licencia Sierra."
                ElseIf Mid(strNumTarj, 5, 1) <> "1" Then
                    strErr = "No autorizado  -  No es tarjeta de puntos."
                End If
            End If
            ' A failed check shows its reason as the caption, resets the screen and clears the
            ' number, so nothing is read.
            If strErr <> "" Then
                Beep()
                MessageBox.Show("No es tarjeta válida", strErr, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Inicializar_Campos()
                strNumTarj = ""
                Exit Sub
            End If
        End If
        ' An unknown card leaves the fields empty but still enables them. Actualizar then matches
        ' no VipCli row and changes nothing.
        Leer_puntos()
        ' With character 69 of mVecPdv set to "1", only characters 13–16 are shown, after twelve
        ' x's.
        lblNumCert.Text = If(Mid(mVecPdv, 69, 1) = "1", "xxxxxxxxxxxx" & Mid(strNumTarj, 13, 4), strNumTarj)
        txtCveTar.Enabled = False
        Calcular_SaldoPuntos()
        lblTit.Visible = True : lblSaldo.Visible = True
        ' The balance is shown as whole points: 1234.6 appears as "1235".
        lblSaldo.Text = Format(decSalPunt, "##0")
        txtNom.Enabled = True : txtTel.Enabled = True : txtEma.Enabled = True
        btnAct.Enabled = True
        txtNom.Focus()
    End Sub

    Private Sub Digito_Verificador()
        ' The number without its 8th character: 7 characters before it and up to 8 after, 15
        ' digits in all.
        Dim strCven As String = Mid(strNumTarj, 1, 7) & Mid(strNumTarj, 9, 16)
        Dim intSum As Integer = 0, intK As Integer = 0, intSup As Integer = 0
        ' The weights alternate 1, 3, 1, 3, starting with 1, because intK starts at 0 and flips on
        ' entry. A non-digit counts as 0 through Val.
        For intI = 1 To 15
            If intK = 1 Then intK = 3 Else intK = 1
            intSum = intSum + (intK * Val(Mid(strCven, intI, 1)))
        Next
        Dim strSuma As String = intSum.ToString.Trim
        ' intSup is the next multiple of ten above the sum: 47 gives 50, 123 gives 130, and 40
        ' gives 50. The largest possible sum, 8×9 + 7×27 = 261, still has three digits.
        Select Case Len(strSuma)
            Case 1 : intSup = 10
            Case 2 : intSup = ((Val(Mid(strSuma, 1, 1)) * 10) + 10)
            Case 3 : intSup = ((Val(Mid(strSuma, 1, 1)) * 100) + (Val(Mid(strSuma, 2, 1)) * 10) + 10)
        End Select
        ' Worked through: a sum of 47 gives 50 − 47 = 3. A sum of 40 gives 10, which is stored as
        ' 0.
        intDig = intSup - intSum : If intDig = 10 Then intDig = 0
    End Sub

    Private Sub Leer_puntos()
        Try
            ' A connection failure shows frmPdv_Mensaje through its message globals, and
            ' Proceso_Enter still goes on to compute the balance and enable editing.
            Using cnnBDVip As New SqlConnection(modstrcnnBDVip)
                cnnBDVip.Open()
                Dim cmdVip As New SqlCommand("SELECT * FROM VipCli WHERE VipCli_Cve = @Cve", cnnBDVip)
                cmdVip.Parameters.AddWithValue("@Cve", strNumTarj.Trim)
                Using darVip = cmdVip.ExecuteReader()
                    If darVip.Read Then
                        txtNom.Text = If(IsDBNull(darVip("VipCli_Nom")), "", darVip("VipCli_Nom").ToString.Trim)
                        txtTel.Text = If(IsDBNull(darVip("VipCli_Tel")), "", darVip("VipCli_Tel").ToString.Trim)
                        txtEma.Text = If(IsDBNull(darVip("VipCli_Ema")), "", darVip("VipCli_Ema").ToString.Trim)
                    End If
                End Using
            End Using
        Catch ex As Exception
            mMsg1 = "Falla en internet"
            mMsg1Aut = "NO  AUTORIZADO  -  No hay conexión a BDVip"
            mintMsgAut = 0
            Dim frm As New frmPdv_Mensaje
            frm.ShowDialog()
            frm.Dispose()
        End Try
    End Sub

    Private Sub Calcular_SaldoPuntos()
        Try
            Using cnnBDSum As New SqlConnection(modstrcnnBDVip)
                cnnBDSum.Open()
                ' The balance is the sum of aSal over the card's rows in vwCdx. No rows gives
                ' DBNull, which is read as 0, and an error also gives 0.
                Dim cmdSum As New SqlCommand("SELECT SUM(aSal) FROM vwCdx WHERE aCve = @Cve", cnnBDSum)
                cmdSum.Parameters.AddWithValue("@Cve", strNumTarj.Trim)
                Dim objSum As Object = cmdSum.ExecuteScalar
                decSalPunt = If(objSum Is Nothing OrElse IsDBNull(objSum), 0D, CDec(objSum))
            End Using
        Catch ex As Exception
            decSalPunt = 0
        End Try
    End Sub

    ''' <summary>Saves the holder's name, phone and e-mail (lower case) and leaves the screen ready for another card.</summary>
    Private Sub Actualizar_puntos()
        Try
            Using cnnBDVip As New SqlConnection(modstrcnnBDVip)
                cnnBDVip.Open()
                Dim cmdVip As New SqlCommand("UPDATE VipCli SET VipCli_Nom = @Nom ,VipCli_Ema = @Ema ,VipCli_Tel = @Tel WHERE VipCli_Cve = @Cve", cnnBDVip)
                ' Empty fields are saved as NULL, and the e-mail is stored in lower case.
                cmdVip.Parameters.AddWithValue("@Nom", If(txtNom.Text.Trim = "", CObj(DBNull.Value), txtNom.Text.Trim))
                cmdVip.Parameters.AddWithValue("@Ema", If(txtEma.Text.Trim = "", CObj(DBNull.Value), txtEma.Text.Trim.ToLower))
                cmdVip.Parameters.AddWithValue("@Tel", If(txtTel.Text.Trim = "", CObj(DBNull.Value), txtTel.Text.Trim))
                cmdVip.Parameters.AddWithValue("@Cve", strNumTarj.Trim)
                ' A failure here is swallowed without any message. The screen is reset below
                ' either way.
                cmdVip.ExecuteNonQuery()
                Beep()
            End Using
        Catch ex As Exception
        End Try
        ' Resets for the next card whether or not the save worked.
        Inicializar_Campos() : strNumTarj = "" : ActiveControl = txtCveTar
    End Sub

    Private Sub btnAct_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAct.Click
        Actualizar_puntos()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        Close()
    End Sub
End Class
