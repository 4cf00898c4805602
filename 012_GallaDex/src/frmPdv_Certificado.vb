' Reads a certificate number from a card swipe or a typed entry and, depending on the shared mode
' value mintCerPag, either closes at once so the caller can pick up mNumCert or looks up the
' balance and enables printing. Keystrokes build up in strCveTar until Enter triggers
' Proceso_Enter, which parses the track data and requires the number to be numeric. In balance
' mode it then calls Calcular_SaldoCertificado, and the print buttons call Cargar_Certificado for
' the detail report. Results and failures go back through module-level variables: mintBtnRes is
' set to 1 when the form closes on a failure or on Salir, and mMsg1, mMsg1Aut and mintMsgAut are
' filled before each frmPdv_Mensaje dialog.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Public Class frmPdv_Certificado

    ''' <summary>
    ''' Connection used only by the detail load and the record read; each of them opens it, then
    ''' closes and disposes it when done.
    ''' </summary>
    Dim cnnBDCer As New System.Data.SqlClient.SqlConnection
    Dim cnnBDSum As New System.Data.SqlClient.SqlConnection
    Dim cmdSum As New System.Data.SqlClient.SqlCommand
    Dim strSum As String
    Dim dapCer As New System.Data.SqlClient.SqlDataAdapter
    Dim dasCer As New System.Data.DataSet
    Dim darCer As System.Data.SqlClient.SqlDataReader
    Dim cmdCer As New System.Data.SqlClient.SqlCommand
    Dim strCer As String
    Dim davCer As New System.Data.DataView
    Dim datCer As New System.Data.DataTable
    ''' <summary>
    ''' Keystroke buffer: the text box is rebuilt from this string on every key, so it, not
    ''' txtCveTar.Text, holds the characters typed so far.
    ''' </summary>
    Dim strCveTar As String
    Dim strBanda As String
    Dim strNumTarj As String
    Dim strNombreTarj As String
    Dim strFecExpTarj As String
    Dim strCven As String
    Dim strSuma As String
    Dim strNip As String
    Dim bolExiste As Boolean
    ''' <summary>
    ''' True when the detail report is selected; btnImpDet toggles it and Inicializar_Campos resets
    ''' it.
    ''' </summary>
    Dim bolImpDet As Boolean
    Dim bolExisteCer As Boolean
    Dim bolError As Boolean
    Dim intDig As Integer
    Dim intSum As Integer
    Dim intK As Integer
    Dim intI As Integer
    Dim intSup As Integer
    Dim strBuscar As String
    Dim strResultado As Integer

    Private Sub frmPdv_Certificado_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Cleared on every load so that a 1 left by a previous cancel or connection failure is not
        ' mistaken for this session's result.
        mintBtnRes = 0

        ' 0 is the first prompt, 1 is the retry screen after a failed read, and 2 is balance
        ' enquiry. Mode 2 shows the print buttons disabled until a valid number has been read.
        Select Case mintCerPag

            Case 0 'Inicio. Al pulsar el botón Certificado.
                BackColor = Color.LightYellow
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

            Case 1 'No se leyó el certificado, se dio error de lectura.
                BackColor = Color.SeaShell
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

            Case 2 'Se leyó el certificado exitosamente.
                BackColor = Color.LightYellow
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

        ' Scaling applies only when the shared mRes flag is 1, and uses the shared mWidht and
        ' mHeight values.
        If mRes = 1 Then
            Dim clase_resize As New claseResizeForm
            clase_resize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        Dim logo As New claseLogoSierra

        logo.clase_ExhibeLogo()

        ' An icon that cannot be set is ignored, so the form still opens with the default icon.
        Try
            Me.Icon = logo.clase_icon
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtCveTar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCveTar.KeyPress

        ' Default key processing is suppressed, and every branch below writes the text box itself
        ' from strCveTar.
        e.Handled = True

        Select Case e.KeyChar

            Case ControlChars.Cr

                ' Pressing Enter on an empty box makes Substring(-1) throw, and the empty Catch
                ' turns that into a no-op. It also swallows any error raised inside Proceso_Enter.
                Try
                    'Se obtuvo un ENTER.
                    If txtCveTar.Text.Substring(txtCveTar.Text.Length - 1) = "?" Then
                        ' For a swipe that ends with the "?" sentinel, the buffer is cut to four
                        ' characters starting at position 14. Proceso_Enter re-reads
                        ' txtCveTar.Text rather than this buffer.
                        strCveTar = Mid(txtCveTar.Text, 14, 4)
                        strBanda = txtCveTar.Text
                    Else
                        strCveTar = txtCveTar.Text
                    End If
                    Proceso_Enter()
                Catch ex As Exception

                End Try

            Case ControlChars.Back

                'Se obtuvo un BACKSPACE.
                If Len(strCveTar) <> 0 Then
                    ' Len of an unset string is 0, so Backspace before any typing does nothing.
                    strCveTar = Mid(strCveTar, 1, Len(strCveTar) - 1)
                    txtCveTar.Text = strCveTar
                    txtCveTar.Select(txtCveTar.Text.Length, 0)
                End If

            Case Else

                'Se obtuvo un caracter imprimible.
                strCveTar = strCveTar & e.KeyChar.ToString()
                txtCveTar.Text = strCveTar
                txtCveTar.Select(txtCveTar.Text.Length, 0)

        End Select

    End Sub

    Private Sub Cursor_AlFinal()

        'Lleva el cursor al final del texto en el tagcontrol.
        txtCveTar.Focus()
        txtCveTar.DeselectAll()
        ' DeselectAll has just made SelectionLength 0, so the caret lands at the text length.
        txtCveTar.SelectionStart = txtCveTar.SelectionLength + txtCveTar.Text.Length

    End Sub

    Private Sub Proceso_Enter()

        Dim strPriCar As String

        strBanda = txtCveTar.Text

        strPriCar = Mid(strBanda, 1, 1)
        'Determinar si es como track 2 o como manual
        If strPriCar = ";" Or strPriCar = "%" Or strPriCar = "0" Or strPriCar = "1" Or strPriCar = "2" Or strPriCar = "3" Or strPriCar = "4" Or strPriCar = "5" Or strPriCar = "6" Or strPriCar = "7" Or strPriCar = "8" Or strPriCar = "9" Then
            'Procesar como track 2
            'Obtener el número de tarjeta
            strPriCar = Mid(strBanda, 1, 1)
            If strPriCar = ";" Then
                Try
                    ' Mid does not throw on a short string and returns whatever is there.
                    ' ";1234567890123456=..." gives "1234567890123456".
                    strNumTarj = Mid(strBanda, 2, 16)
                Catch ex As Exception
                    strNumTarj = ""
                End Try
            ElseIf strPriCar = "%" Then
                ' A "%" track with "?" at position 9 carries a seven-digit number in positions 2
                ' to 8.
                If Mid(strBanda, 9, 1) = "?" Then
                    Try
                        strNumTarj = Mid(strBanda, 2, 7)
                    Catch ex As Exception
                        strNumTarj = ""
                    End Try
                Else
                    Dim Separador() As String
                    Separador = Split(strBanda, "^")
                    ' Otherwise the first "^"-separated field is taken from position 3, which
                    ' skips "%" and the single character after it.
                    strNumTarj = Mid(Separador(0), 3)
                End If

            Else
                'Manual
                Try
                    strNumTarj = txtCveTar.Text.Trim
                Catch ex As Exception
                    strNumTarj = ""
                End Try
            End If
            ' Only the last 16 characters are kept: a length of 19 gives Mid(s, 4), which is 16
            ' characters.
            If Len(strNumTarj) > 16 Then
                strNumTarj = Mid(strNumTarj, Len(strNumTarj) - 15)
            End If
            Beep()
            strCveTar = ""
            txtCveTar.Text = ""
        Else
            Beep()
            MessageBox.Show("No es tarjeta válida", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Inicializar_Campos()
            txtCveTar.Focus()
            Exit Sub
        End If

        ' mNumCert is the shared output that the calling form reads after this one closes.
        mNumCert = strNumTarj
        'Identificando si se leyó el certificado.
        bolError = False
        strBuscar = "%E"
        strResultado = mNumCert.IndexOf(mNumCert)
        If strResultado <> -1 Then
            bolError = True
        Else
            strBuscar = ";E"
            strResultado = mNumCert.IndexOf(mNumCert)
            If strResultado <> -1 Then
                bolError = True
            End If
        End If

        ' A non-numeric number, such as one taken from a track containing letters, shows the
        ' rejection dialog and clears the entry for another try.
        If IsNumeric(mNumCert) = False Then
            mMsg1 = "Certificado no válido"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            ActiveControl = txtCveTar
            txtCveTar.Focus()
            strNumTarj = ""
            Inicializar_Campos()
            txtCveTar.Focus()
            Exit Sub
        End If

        ' Outside balance mode, the form closes with mNumCert set and mintBtnRes still 0, which
        ' tells the caller the read succeeded.
        If mintCerPag = 2 Then
            Calcular_SaldoCertificado()
            ' If the connection failed, the form has already been closed inside
            ' Calcular_SaldoCertificado, so the labels are not touched.
            If mintBtnRes = 1 Then Exit Sub
            lblSaldo.Text = Format(mdecSalCert, "#,##0.00").ToString
            lblNumCert.Text = "Certificado  " & mNumCert
            ' The formatted balance is also kept in the shared mSaldo, for use by the report form.
            mSaldo = Format(mdecSalCert, "#,##0.00").ToString
            btnImprimir.Enabled = True
            btnImpDet.Enabled = True
        Else
            Close()
            Exit Sub
        End If

    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        Inicializar_Campos()
        lblSaldo.Text = ""
        lblNumCert.Text = ""
        btnImprimir.Enabled = False
        btnImpDet.Enabled = False
        txtCveTar.Focus()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mNumCert = ""
        ' 1 tells the caller the user cancelled; mNumCert is blanked so that no number is passed
        ' back.
        mintBtnRes = 1
        Close()
    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        Select Case bolImpDet

            Case False

                ' Report 30 goes to frmPdv_ImpReportes through shared variables. mtipRep 0 is the
                ' summary and 1 is the detail.
                modRep = 30
                mtipRep = 0
                Dim Reporte As New frmPdv_ImpReportes
                Reporte.ShowDialog()
                Reporte.Dispose()

            Case True

                modRep = 30
                mtipRep = 1
                ' The detail rows are loaded only when printing. If the load fails, the form
                ' closes and sets mintBtnRes, so no report is opened.
                Cargar_Certificado()
                If mintBtnRes = 1 Then Exit Sub
                modDataView = davCer
                Dim Reporte As New frmPdv_ImpReportes
                Reporte.ShowDialog()
                Reporte.Dispose()

        End Select

    End Sub

    Private Sub btnImpDet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpDet.Click

        ' The previous image is kept so it can be disposed after the replacement is assigned,
        ' which releases the file Image.FromFile holds open.
        Dim imgAnt As Image = btnImpDet.BackgroundImage

        Select Case bolImpDet

            Case False

                bolImpDet = True
                Try
                    ' The path is built from the drive of the current directory, for example "C:",
                    ' taken as its first two characters. A missing file leaves the button without
                    ' an image.
                    btnImpDet.BackgroundImage = Image.FromFile(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Detalle2.png")
                Catch ex As Exception
                    btnImpDet.BackgroundImage = Nothing
                End Try

            Case True

                bolImpDet = False
                Try
                    btnImpDet.BackgroundImage = Image.FromFile(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Detalle.png")
                Catch ex As Exception
                    btnImpDet.BackgroundImage = Nothing
                End Try

        End Select

        If imgAnt IsNot Nothing Then imgAnt.Dispose()

    End Sub

    Private Sub Inicializar_Campos()

        strNumTarj = ""
        strNombreTarj = ""
        strFecExpTarj = ""
        strCveTar = ""
        txtCveTar.Text = ""
        ' Toggling through the click handler also puts back the normal button image, so the
        ' picture and the flag stay in step.
        If bolImpDet Then btnImpDet_Click(btnImpDet, EventArgs.Empty)
        bolImpDet = False

    End Sub

    Private Sub Exhibir_Mensaje()

        ' Callers fill mMsg1, mMsg1Aut and mintMsgAut before calling; the dialog is modal and is
        ' disposed as soon as it closes.
        Cursor.Current = Cursors.WaitCursor

        Dim frmMen1 As New frmPdv_Mensaje

        frmMen1.ShowDialog()
        frmMen1.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds up aSal over every vwCdx row for the certificate. With mCnxBdCer other than 1, nothing
    ''' is queried and the balance stays 0.
    ''' </summary>
    Private Sub Calcular_SaldoCertificado()

        mdecSalCert = 0
        If mCnxBdCer = 1 Then
            Try
                cnnBDSum.ConnectionString = modstrCnnBDCer
                cnnBDSum.Open()
                strSum = "SELECT SUM(aSal) FROM vwCdx WHERE aCve = @aCve"
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                cmdSum.Parameters.AddWithValue("@aCve", PreparaStr(mNumCert))
                Try
                    Dim obj As Object
                    obj = cmdSum.ExecuteScalar
                    ' SUM over no rows returns NULL, so an unknown certificate shows a balance of
                    ' 0.00.
                    If IsDBNull(obj) Then
                        mdecSalCert = 0
                        Exit Try
                    Else
                        mdecSalCert = obj
                    End If
                Catch ex As Exception
                    ' A query failure also gives 0. A failure while opening the connection gives 0
                    ' and closes the form the same way as Salir.
                    mdecSalCert = 0
                End Try
                cnnBDSum.Close()
                cnnBDSum.Dispose()
            Catch ex As Exception
                mdecSalCert = 0
                mMsg1 = "No hay conexión a BDCer"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                mNumCert = ""
                mintBtnRes = 1
                Close()
            End Try
        Else

        End If

    End Sub

    ''' <summary>
    ''' A blank or all-space value is sent as DBNull; anything else is sent trimmed.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object

        If strValor.Trim = "" Then
            PreparaStr = DBNull.Value
            Exit Function
        End If
        PreparaStr = strValor.Trim

    End Function

    ''' <summary>
    ''' Fills table "tabCer" with the certificate's vwCdx rows and exposes its DefaultView in davCer
    ''' for the detail report.
    ''' </summary>
    Private Sub Cargar_Certificado()

        If mCnxBdCer = 1 Then

            Try
                cnnBDCer.ConnectionString = modstrCnnBDCer
                cnnBDCer.Open()
                strCer = "SELECT * FROM vwCdx WHERE aCve = @aCve"
                dapCer.SelectCommand = New SqlClient.SqlCommand(strCer, cnnBDCer)
                dapCer.SelectCommand.Parameters.AddWithValue("@aCve", PreparaStr(mNumCert))
                ' Clearing first stops rows from an earlier print being appended to the new fill.
                dasCer.Clear()
                dapCer.Fill(dasCer, "tabCer")
                davCer = New DataView
                davCer = dasCer.Tables("tabCer").DefaultView
            Catch ex As Exception
                mMsg1 = "No hay conexión a BDCer"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                mNumCert = ""
                mintBtnRes = 1
                Close()
                ' Exit Sub still runs the Finally block, so the adapter and connection are
                ' released on failure too.
                Exit Sub
            Finally
                Try
                    dapCer.Dispose()
                    cnnBDCer.Close()
                    cnnBDCer.Dispose()
                Catch ex As Exception
                End Try
            End Try

        Else

        End If

    End Sub

    Private Sub Digito_Verificador()

        ' The check string is characters 1 to 7 followed by characters 9 onward of the number, so
        ' the character at position 8 is left out.
        strCven = Mid(mNumCert, 1, 7) + Mid(mNumCert, 9, 16)
        intSum = 0
        intK = 0
        ' Weights alternate 1, 3, 1, 3, and so on, starting with 1, because intK is 0 before the
        ' first pass.
        For intI = 1 To 15
            If intK = 1 Then
                intK = 3
            Else
                intK = 1
            End If
            intSum = intSum + intK * Val(Mid(strCven, intI, 1))
        Next intI
        strSuma = intSum.ToString.Trim
        ' intSup is the sum with its units digit dropped, plus 10: a sum of 47 gives 50, 123 gives
        ' 130, and 5 gives 10.
        Select Case Len(strSuma)
            Case 1
                intSup = 10
            Case 2
                intSup = Val(Mid(strSuma, 1, 1)) * 10 + 10
            Case 3
                intSup = Val(Mid(strSuma, 1, 1)) * 100 + Val(Mid(strSuma, 2, 1)) * 10 + 10
        End Select
        ' Continuing the example, 50 − 47 = 3. A sum that is already a multiple of 10, such as 40,
        ' gives 10, which becomes 0.
        intDig = intSup - intSum
        If intDig = 10 Then
            intDig = 0
        End If

    End Sub

    ''' <summary>
    ''' Looks up the CerCer row for mNumCert. When a row is read, it sets bolExisteCer and fills
    ''' mEMail from column 4 and strNip from column 7.
    ''' </summary>
    Private Sub Leer_Certificado()

        Try

            bolExisteCer = False
            mintNum = 0
            cnnBDCer.ConnectionString = modstrCnnBDCer
            cnnBDCer.Open()
            strCer = "SELECT * FROM CerCer WHERE CerCer_Cve = @CerCer_Cve"
            cmdCer = New SqlClient.SqlCommand(strCer, cnnBDCer)
            cmdCer.Parameters.AddWithValue("@CerCer_Cve", PreparaStr(mNumCert))
            dapCer.SelectCommand = New SqlClient.SqlCommand(strCer, cnnBDCer)
            dapCer.SelectCommand.Parameters.AddWithValue("@CerCer_Cve", PreparaStr(mNumCert))
            darCer = cmdCer.ExecuteReader

            If darCer.HasRows Then

                If darCer.Read Then

                    Try
                        ' GetString throws on a NULL or non-string column, which is caught and
                        ' turned into an empty value.
                        mEMail = darCer.GetString(4).Trim
                    Catch ex As Exception
                        mEMail = ""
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
            Exhibir_Mensaje()

        Finally

            cmdCer.Dispose()
            dapCer.Dispose()
            If Not darCer Is Nothing Then darCer.Close()
            cnnBDCer.Close()
            cnnBDCer.Dispose()

        End Try

    End Sub

    Private Sub btnPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPer.Click

        If mCnxBdCer = 1 Then

            ' Assignment is allowed only when character 49 of the shared mVecEmp string is "1";
            ' otherwise the message is shown and the form closes.
            If Mid(mVecEmp, 49, 1) <> "1" Then
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Close()
                Exit Sub
            End If

            Cursor.Current = Cursors.WaitCursor

            Dim frmCer1 As New frmPdv_AsignarCertificado

            frmCer1.ShowDialog()
            frmCer1.Dispose()

            Cursor.Current = Cursors.Default

            ' Focus goes back to the entry box so the next swipe is captured after the assignment
            ' dialog closes.
            ActiveControl = txtCveTar
            txtCveTar.Focus()

        Else
            mMsg1 = "No hay conexión a BDCer"
            mMsg1Aut = "NO  AUTORIZADO"
            Exhibir_Mensaje()
            Close()
        End If

    End Sub

End Class
