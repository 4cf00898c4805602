' Reads a loyalty card, typed or swiped, pulls out its number and either hands it back through
' shared variables or shows its points balance with print options. The shared mintPunPag sets the
' mode. Modes 0 and 1 only capture the card and close. Mode 2 stays open to show the balance,
' print a summary or detail report, and open the reward assignment form. Keystrokes build up in
' strCveTar, Enter passes the text to Proceso_Enter, which parses and checks it and stores it in
' mTarjPun. In mode 2 it then sums the card's balance from vwCdx.
Imports System.Data.SqlClient

Public Class frmPdv_Puntos
    ''' <summary>
    ''' cnnBDPun serves Cargar_Puntos and cnnBDSum serves Calcular_SaldoPuntos; each is closed and
    ''' disposed inside its method after use.
    ''' </summary>
    Dim cnnBDPun As New SqlClient.SqlConnection
    Dim cnnBDSum As New SqlClient.SqlConnection

    Dim cmdSum As New SqlClient.SqlCommand
    Dim strSum As String

    Dim dapPun As New SqlClient.SqlDataAdapter
    Dim dasPun As New DataSet
    Dim darPun As SqlClient.SqlDataReader

    Dim cmdPun As New SqlClient.SqlCommand
    Dim strPun As String

    Dim davPun As New DataView
    Dim datPun As New DataTable

    Dim strCveTar As String
    Dim strBanda As String
    Dim strNumTarj As String
    Dim strNombreTarj As String
    Dim strFecExpTarj As String
    Dim bolExiste As Boolean

    ''' <summary>
    ''' True when detail printing is selected; btnImpDet_Click toggles it and btnImprimir_Click uses
    ''' it to choose report type 3 instead of 2.
    ''' </summary>
    Dim bolImpDet As Boolean

    Private Sub frmPdv_Puntos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' mintBtnRes starts at 0 here; only btnSalir and a failed detail load set it to 1, so 0 at
        ' close means the card was read rather than cancelled.
        mintBtnRes = 0
        ' Modes 0 and 1 differ only in background colour and picture; mode 2 shows the balance
        ' labels and print buttons, disabled until a valid card is read.
        Select Case CInt(mintPunPag)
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
                btnImpDet.Enabled = False
        End Select

        Inicializar_Campos()

        If mRes = 1 Then
            Dim rs As New claseResizeForm
            rs.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        Dim sl As New claseLogoSierra

        sl.clase_ExhibeLogo()
        Try
            Me.Icon = sl.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCveTar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCveTar.KeyPress
        ' Handled = True stops the TextBox from inserting the key itself; the text is rebuilt from
        ' strCveTar on every key, so the buffer and the box stay in step.
        e.Handled = True
        Select Case e.KeyChar
            Case ChrW(13)
                Try
                    ' A trailing "?" marks a swipe. Substring throws on empty text, and the empty
                    ' Catch then turns Enter into a no-op.
                    If txtCveTar.Text.Substring(txtCveTar.Text.Length - 1) = "?" Then
                        ' For a swipe, characters 14 to 17 are kept in strCveTar; Proceso_Enter
                        ' reads the full text from txtCveTar rather than this value.
                        strCveTar = Mid(txtCveTar.Text, 14, 4)
                        strBanda = txtCveTar.Text
                    Else
                        strCveTar = txtCveTar.Text
                    End If
                    Proceso_Enter()
                Catch ex As Exception
                End Try

            ' Backspace drops the last buffered character; with an empty buffer nothing happens.
            Case ChrW(8)
                If Len(strCveTar) <> 0 Then
                    strCveTar = Mid(strCveTar, 1, Len(strCveTar) - 1)
                    txtCveTar.Text = strCveTar
                    txtCveTar.Select(txtCveTar.Text.Length, 0)
                End If
            Case Else
                strCveTar = strCveTar & e.KeyChar.ToString()
                txtCveTar.Text = strCveTar
                txtCveTar.Select(txtCveTar.Text.Length, 0)
        End Select
    End Sub

    Private Sub Cursor_AlFinal()
        txtCveTar.Focus()
        txtCveTar.DeselectAll() 'Desmarcar todo el texto
        txtCveTar.SelectionStart = txtCveTar.SelectionLength + txtCveTar.Text.Length  'Colocar Cursor al final
    End Sub

    Private Sub Proceso_Enter()

        strBanda = txtCveTar.Text

        ' Only input starting with a track marker (";" or "%") or a digit (a typed number) goes
        ' on; anything else is rejected and the fields cleared.
        Select Case Mid(strBanda, 1, 1)
            Case ";", "%", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
            Case Else
                Beep()
                MessageBox.Show("No es tarjeta válida", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Inicializar_Campos()
                txtCveTar.Focus()
                Exit Sub
        End Select

        Select Case Mid(strBanda, 1, 1)
            Case ";" 'Tarjeta sin nombre
                Try
                    ' For example ";1234567890123456=..." gives characters 2 to 17,
                    ' "1234567890123456".
                    strNumTarj = Mid(strBanda, 2, 16)
                Catch ex As Exception
                    strNumTarj = ""
                End Try
            Case "%"
                ' When the 9th character is "?" the track is short: "%1234567?" yields the seven
                ' characters "1234567". Otherwise the number runs from character 3 up to the first
                ' "^", so "%B4000123412341234^NAME^..." gives "4000123412341234".
                Select Case Mid(strBanda, 9, 1)
                    Case "?" 'Tarjeta sin nombre
                        Try
                            strNumTarj = Mid(strBanda, 2, 7)
                        Catch ex As Exception
                            strNumTarj = ""
                        End Try
                    Case Else
                        Dim arrBan As String() = Split(strBanda, "^")
                        strNumTarj = Mid(arrBan(0), 3)
                End Select
            Case Else
                Try
                    strNumTarj = txtCveTar.Text.Trim
                Catch ex As Exception
                    strNumTarj = ""
                End Try
        End Select

        ' Longer numbers keep their last 16 characters: a 19-character number is read from
        ' position 4, since 19 - 15 = 4.
        If Len(strNumTarj) > 16 Then
            strNumTarj = Mid(strNumTarj, Len(strNumTarj) - 15)
        End If

        Beep()
        strCveTar = ""
        txtCveTar.Text = ""

        ' mTarjPun is the shared result; a non-numeric value, such as letters left by an
        ' unexpected track layout, is rejected through the message form.
        mTarjPun = strNumTarj
        If IsNumeric(mTarjPun) = False Then
            mMsg1 = "Tarjeta no válida"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()

            Me.ActiveControl = txtCveTar
            txtCveTar.Focus()
            strNumTarj = ""
            Inicializar_Campos()
            txtCveTar.Focus()
            Exit Sub
        End If

        ' In modes 0 and 1 the form closes here with mTarjPun holding the card and mintBtnRes
        ' still 0.
        If mintPunPag = 2 Then
            Call Calcular_SaldoPuntos()
            ' "##0" shows the balance without decimals and with at least one digit, so a zero
            ' balance prints "0".
            lblSaldo.Text = Format(mdecSalPunt, "##0").ToString
            lblNumCert.Text = "Tarjeta  " & mTarjPun
            mSaldo = Format(mdecSalPunt, "##0").ToString
            btnImprimir.Enabled = True
            btnImpDet.Enabled = True
        Else
            Me.Close()
            Exit Sub
        End If

    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click

        Call Inicializar_Campos()
        lblSaldo.Text = ""
        lblNumCert.Text = ""
        btnImprimir.Enabled = False
        btnImpDet.Enabled = False
        txtCveTar.Focus()

    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Cancelling clears mTarjPun and sets mintBtnRes to 1, which tells it apart from the close
        ' after a successful read in Proceso_Enter.
        mTarjPun = ""
        mintBtnRes = 1
        Me.Close()

    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        ' Summary printing (mtipRep 2) needs no data from this form; detail printing (mtipRep 3)
        ' first loads the card's rows and passes their view through modDataView.
        If bolImpDet = False Then
            modRep = 30
            mtipRep = 2
            Dim vVentana As New frmPdv_ImpReportes
            vVentana.ShowDialog()
            vVentana.Dispose()
        ElseIf bolImpDet = True Then
            modRep = 30
            mtipRep = 3
            Call Cargar_Puntos()
            ' Cargar_Puntos sets mintBtnRes to 1 and closes the form when the database is
            ' unreachable, so no report is opened then.
            If mintBtnRes = 1 Then Exit Sub
            modDataView = davPun
            Dim vVentana As New frmPdv_ImpReportes
            vVentana.ShowDialog()
            vVentana.Dispose()
        End If
    End Sub

    Private Sub btnImpDet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpDet.Click
        ' The old image is kept so it can be disposed after replacement, releasing the bitmap
        ' loaded from file; if a file cannot be loaded the button is left with no image.
        Dim imgAnt As Image = btnImpDet.BackgroundImage
        If bolImpDet = False Then
            bolImpDet = True
            Try
                ' The path starts with the drive of the current directory, e.g. "C:".
                btnImpDet.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Detalle2.png")
            Catch ex As Exception
                btnImpDet.BackgroundImage = Nothing
            End Try
        ElseIf bolImpDet = True Then
            bolImpDet = False
            Try
                btnImpDet.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Detalle.png")
            Catch ex As Exception
                btnImpDet.BackgroundImage = Nothing
            End Try
        End If
        If imgAnt IsNot Nothing Then imgAnt.Dispose()

    End Sub

    Private Sub Inicializar_Campos()
        strNumTarj = ""
        strNombreTarj = ""
        strFecExpTarj = ""
        strCveTar = ""
        txtCveTar.Text = ""
        ' Turning detail mode off through btnImpDet_Click also restores the normal button image.
        If bolImpDet Then btnImpDet_Click(btnImpDet, EventArgs.Empty)
        bolImpDet = False
    End Sub

    Private Sub Exhibir_Mensaje()
        ' The caller must set mMsg1, mMsg1Aut and mintMsgAut before calling; the dialog is modal,
        ' so execution waits until it is closed.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim vAsignarPuntos As New frmPdv_Mensaje
        vAsignarPuntos.ShowDialog()
        vAsignarPuntos.Dispose()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Calcular_SaldoPuntos()

        ' Every failure leaves the balance at 0: a NULL sum when the card has no rows, a query
        ' error, or a connection error swallowed by the outer Catch.
        mdecSalPunt = 0
        If mCnxBdVip = 1 Then
            Try
                cnnBDSum.ConnectionString = modstrCnnBDVip
                cnnBDSum.Open()
                strSum = "SELECT SUM(aSal) FROM vwCdx WHERE aCve = @aCve"
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                ' PreparaStr turns a blank card into DBNull, and "aCve = NULL" matches no row, so
                ' the sum comes back NULL and the balance is 0.
                cmdSum.Parameters.AddWithValue("@aCve", PreparaStr(mTarjPun))

                Try
                    Dim resSum As Object = cmdSum.ExecuteScalar()
                    If IsDBNull(resSum) Then
                        mdecSalPunt = 0
                    Else
                        mdecSalPunt = CDec(resSum)
                    End If
                Catch ex As Exception
                    mdecSalPunt = 0
                End Try
                cnnBDSum.Close()
                cnnBDSum.Dispose()
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns Object so the value can be either the trimmed String or DBNull.Value for use as an
    ''' SQL parameter.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object

        If strValor.Trim() = "" Then Return DBNull.Value
        Return strValor.Trim()

    End Function
    Private Sub Cargar_Puntos()

        If mCnxBdVip = 1 Then

            Try
                cnnBDPun.ConnectionString = modstrCnnBDVip
                cnnBDPun.Open()

                strPun = "SELECT * FROM vwCdx WHERE aCve = @aCve"
                dapPun.SelectCommand = New SqlClient.SqlCommand(strPun, cnnBDPun)
                dapPun.SelectCommand.Parameters.AddWithValue("@aCve", PreparaStr(mTarjPun))
                ' Clearing the DataSet first keeps repeated detail prints from piling up rows from
                ' earlier cards in tabPun.
                dasPun.Clear()
                dapPun.Fill(dasPun, "tabPun")
                davPun = New DataView
                ' davPun is the table's default view, which btnImprimir_Click passes to the report
                ' through modDataView.
                davPun = dasPun.Tables("tabPun").DefaultView

            Catch ex As Exception
                mMsg1 = "No hay conexión a BDvIP"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
                mNumCert = ""
                mintBtnRes = 1
                Me.Close()
            Finally
                ' Finally runs after success and failure alike, so the adapter and connection are
                ' released either way; errors while releasing are ignored.
                Try
                    dapPun.Dispose()
                    cnnBDPun.Close()
                    cnnBDPun.Dispose()
                Catch ex As Exception
                End Try
            End Try

        End If

    End Sub

    Private Sub btnPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPer.Click

        If mCnxBdVip = 1 Then

            ' Character 100 of mVecEmp is the permission flag for modifying VIP customers and
            ' points; any value but "1" refuses the option and closes the form.
            If Mid(mVecEmp, 100, 1) <> "1" Then '--------------------Modificar clientes Vip y Punticos
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
                Me.Close()
            Else
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Dim vAsignarPuntos As New frmPdv_AsignarRecompensa
                vAsignarPuntos.ShowDialog()
                vAsignarPuntos.Dispose()
                Windows.Forms.Cursor.Current = Cursors.Default
                Me.ActiveControl = txtCveTar
                txtCveTar.Focus()
            End If

        Else
            mMsg1 = "No hay conexión a BDVip"
            mMsg1Aut = "NO  AUTORIZADO"
            Call Exhibir_Mensaje()
            Me.Close()
        End If

    End Sub
End Class
