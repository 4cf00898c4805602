' Reads a magnetic-stripe card swipe that arrives as keystrokes in txtCve and extracts the card
' number, holder name and expiry. It hands them back through the module-level variables mNumTc,
' mNomTc and mExpTc, then closes the form. Keystrokes build strCve by hand, and Enter passes the
' raw swipe to Proceso_Enter. Proceso_Enter opens cnnBDTar and looks the card up in PdvTar through
' Leer_Tarjeta, and inserts it with Alta_Tarjeta when no row exists. When the POS settings allow
' it, the exit button is restyled from rows of vwBas.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Math
Imports System.Drawing.Drawing2D

Public Class frmPos_TarjetaCredito
    '7722
    Dim cnnBDTar As New SqlClient.SqlConnection
    '7722 solo otros botones 1726
    Dim cnnBDBas7 As New SqlClient.SqlConnection
    Dim dapBas7 As New SqlClient.SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlClient.SqlDataReader
    Dim cmdBas7 As New SqlClient.SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable
    '7722 solo otros botones 1726
    Dim dapTar As New SqlClient.SqlDataAdapter
    Dim cmdTar As New SqlClient.SqlCommand
    Dim darTar As SqlClient.SqlDataReader
    Dim dasTar As New DataSet
    Dim davTar As New DataView
    Dim datTar As New DataTable
    Dim strTar As String
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    '7722
    Dim strCve As String
    Dim strBanda As String
    Dim strNumTarj As String
    Dim strNombreTarj As String
    Dim strFecExpTarj As String
    Dim strFechaG As String
    ''' <summary>
    ''' Set by Leer_Tarjeta; Proceso_Enter checks it to decide whether Alta_Tarjeta must insert the
    ''' card.
    ''' </summary>
    Dim bolExisteTar As Boolean

    '7722 solo otros botones
    Dim intB7(1) As Button
    Dim intI As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strColor As Color

    ''' <summary>
    ''' The exit button is restyled only when character 61 of mVecPos is "1" and mExisteBotPer is
    ''' set. The colour list is filled first because Leer_Color resolves colour names through
    ''' cmbWebColor.
    ''' </summary>
    Private Sub frmPos_TarjetaCredito_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar_Campos()
        '7722 solo otros botones
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
            End If
        End If
        If mRes = 1 Then
            Dim Res As New claseResizeForm
            Res.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Marking every key handled stops the text box from inserting characters itself; each
        ' branch below rebuilds the text from strCve.
        e.Handled = True 'true
        Select Case e.KeyChar
            Case Microsoft.VisualBasic.vbCr  'enter
                Try
                    ' A swipe ending in "?" is kept whole in strBanda, and strCve takes the 4
                    ' characters starting at index 13. Any other text only updates strCve. On
                    ' empty text, Substring throws and the catch makes Enter do nothing.
                    If txtCve.Text.Substring(txtCve.Text.Length - 1) = "?" Then 'buscar clave
                        strCve = txtCve.Text.Substring(13, 4)
                        strBanda = txtCve.Text
                    Else
                        strCve = txtCve.Text
                    End If
                    Proceso_Enter()
                Catch ex As Exception
                End Try
            Case Microsoft.VisualBasic.vbBack
                ' Backspace with nothing typed is ignored; otherwise it drops the last character
                ' and puts the caret at the end.
                If Len(strCve) = 0 Then
                Else
                    strCve = Mid(strCve, 1, Len(strCve) - 1)
                    txtCve.Text = strCve
                    txtCve.Select(txtCve.Text.Length, 0)
                End If
            Case Else
                strCve = strCve & e.KeyChar.ToString
                txtCve.Text = strCve
                txtCve.Select(txtCve.Text.Length, 0)
        End Select
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        Try
            ' Text whose first character is neither ";" nor "%" cannot be a track start, so an
            ' Enter is sent at once and Proceso_Enter rejects it. Empty text throws on Substring
            ' and is ignored.
            If txtCve.Text.Substring(0, 1) <> ";" And txtCve.Text.Substring(0, 1) <> "%" Then
                txtCve.Focus()
                strCve = txtCve.Text
                SendKeys.Send("{ENTER}")
            End If
            Cursor_AlFinal()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub

    Private Sub Proceso_Enter()
        ' Tracks start with "%" or ";". Anything else shows an error and resets the input without
        ' touching the database.
        If Mid(strBanda, 1, 1) <> ";" And Mid(strBanda, 1, 1) <> "%" Then
            Beep()
            MessageBox.Show("No es tarjeta valida", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Inicializar_Campos()
            txtCve.Focus()
            Exit Sub
        End If
        Try
            ' Fields are split on "^". Mid from position 3 drops the first two characters of field
            ' 0, so "%B4111" gives "4111". The first four characters of field 2 are the expiry as
            ' YYMM.
            Dim strVec() As String = Split(strBanda, "^")
            strNumTarj = Mid(strVec(0), 3)
            strNombreTarj = strVec(1)
            strFecExpTarj = Mid(strVec(2), 1, 4)
            Beep()
            txtCve.Text = ""
            strCve = "" : txtCve.Text = ""
            mNumTc = strNumTarj
            mNomTc = strNombreTarj
            ' Expiry is turned into MM/YY. For example "2512" becomes "12/25".
            mExpTc = Mid(strFecExpTarj, 3, 2) & "/" & Mid(strFecExpTarj, 1, 2)
            cnnBDTar.ConnectionString = modstrcnnBDPdv
            cnnBDTar.Open()
            ' Leer_Tarjeta can replace mNomTc with the stored name, so the swiped name is kept
            ' only for new cards.
            Leer_Tarjeta()
            If bolExisteTar = False Then
                Alta_Tarjeta()
            End If
            cnnBDTar.Close()
            cnnBDTar.Dispose()
            Me.Close()
        Catch ex As Exception
            Beep()
            cnnBDTar.Close()
            MessageBox.Show("Error tarjeta", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Inicializar_Campos()
            txtCve.Focus()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Looks the card number up by key. Columns are read by ordinal: 1 is the name, 2 the email and
    ''' 5 an integer stored in mIntNum. A failed read, for example a DBNull, falls back to "" or 0.
    ''' Query errors are swallowed, leaving bolExisteTar False.
    ''' </summary>
    Private Sub Leer_Tarjeta()
        Try
            bolExisteTar = False
            mIntNum = 0
            strTar = "SELECT * " _
               & "FROM PdvTar " _
               & "WHERE PdvTar_Cve = @Cve"
            cmdTar = New SqlClient.SqlCommand(strTar, cnnBDTar)
            cmdTar.Parameters.AddWithValue("@Cve", ValorParam(mNumTc))
            dapTar.SelectCommand = New SqlClient.SqlCommand(strTar, cnnBDTar)
            darTar = cmdTar.ExecuteReader
            If darTar.HasRows = True Then
                If darTar.Read Then
                    Try
                        mNomTc = darTar.GetString(1).Trim
                    Catch ex As Exception
                        mNomTc = ""
                    End Try
                    Try
                        mEmail = darTar.GetString(2).Trim
                    Catch ex As Exception
                        mEmail = ""
                    End Try
                    Try
                        mIntNum = darTar.GetInt32(5)
                    Catch ex As Exception
                        mIntNum = 0
                    End Try
                    bolExisteTar = True
                End If
            Else
            End If
        Catch ex As Exception
        Finally
            cmdTar.Dispose()
            dapTar.Dispose()
            If Not darTar Is Nothing Then darTar.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts positionally into PdvTar, so the seven parameters must match the table's column
    ''' order. Both dates are the current time as "yyyyMMdd HH:mm:ss" text. The empty email becomes
    ''' DBNull through ValorParam, and the last column gets a string of 100 zeros.
    ''' </summary>
    Private Sub Alta_Tarjeta()
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        strTar = "INSERT INTO PdvTar VALUES (" _
        & "@Cve," _
        & "@Nom," _
        & "@Email," _
        & "@FecAlta," _
        & "@FecMod," _
        & "@Num," _
        & "@Ceros" _
        & ")"
        dapTar.InsertCommand = New SqlClient.SqlCommand(strTar, cnnBDTar)
        strDatos = strTar
        Actualiza_datos(New SqlClient.SqlParameter("@Cve", ValorParam(mNumTc)), _
                        New SqlClient.SqlParameter("@Nom", ValorParam(mNomTc)), _
                        New SqlClient.SqlParameter("@Email", ValorParam("")), _
                        New SqlClient.SqlParameter("@FecAlta", ValorParam(strFechaG)), _
                        New SqlClient.SqlParameter("@FecMod", ValorParam(strFechaG)), _
                        New SqlClient.SqlParameter("@Num", ValorParam(0)), _
                        New SqlClient.SqlParameter("@Ceros", ValorParam(StrDup(100, "0"))))
    End Sub

    ''' <summary>
    ''' Runs whatever SQL is in strDatos with the given parameters on the already open cnnBDTar.
    ''' Failures are swallowed, so the caller still closes the form.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal ParamArray sqlParametros() As SqlClient.SqlParameter)
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDTar)
            cmdDatos.Parameters.AddRange(sqlParametros)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Clearing the outputs tells the caller that no card was read.
        mNumTc = ""
        mNomTc = ""
        mExpTc = ""
        Me.Close()
    End Sub

    Private Sub Inicializar_Campos()
        strNumTarj = ""
        strNombreTarj = ""
        strFecExpTarj = ""
        strCve = "" : txtCve.Text = ""
    End Sub

    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        ' Only rows whose aBtn is 58 are applied, and they always target slot 1 (btnSalir). Rows
        ' sharing the same aTab but other codes are skipped.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads the style columns of row intI, with defaults when a value is missing: no text, no
    ''' image, show text, white lettering, size 4 and bold.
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
        Asignar_BotonPan()
    End Sub

    Private Sub Asignar_BotonPan()
        Try
            ' Image and back colour are cleared first so that a style applied earlier does not
            ' leak into the new one.
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            Select Case intLet
                Case 0 ' normal
                    intB7(intBtn).ForeColor = Color.Black
                Case 1 'blanco con negro
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        ' Only a value starting with a drive letter and ":\" is loaded as an image file; anything
        ' else is taken as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then 'color
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            strImgX = strAdj
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else 'imagen
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        Try
            Select Case intExhTxt
                Case 0 'Exhibir texto
                    intB7(intBtn).Text = strTxt
                Case 1 'No exhibir texto
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        ' The stored size is an offset. The default 4 gives a 10-point font in mFuente.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0 'normal
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1 'negrita
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the vwBas rows whose aTab is the text '7', ordered by aBtn, into davBas7, which
    ''' Exhibir_OtrosBotones then scans. On failure davBas7 keeps its previous contents.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * " _
            & "FROM vwBas " _
            & "WHERE aTab = " & PreparaStr(7) _
            & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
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
    ''' Builds an SQL literal. Blank input gives NULL, and single quotes are doubled, so O'Neil
    ''' becomes 'O''Neil'.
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
    ''' Blank or whitespace values become DBNull; other values are sent trimmed.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If Trim(strValor) = "" Then
            ValorParam = DBNull.Value
        Else
            ValorParam = Trim(strValor)
        End If
    End Function

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    ''' <summary>
    ''' Lists every KnownColor name, sorted. Owner drawing lets each entry show a swatch.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim ColorsEnum() As String
        ColorsEnum = System.Enum.GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(ColorsEnum)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then Exit Sub
        ' The item text is converted back to a Color by name to paint a 30-pixel swatch, with the
        ' name drawn at x = 35.
        Dim brush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.FromName(cmbWebColor.Items(e.Index)))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brush.Dispose()
        e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()
        ' In VB an empty string compares equal to Nothing, so a blank value also yields no colour.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            cmbWebColor.SelectedIndex = -1
            ' Selecting by name finds the item only on an exact match. If there is no match,
            ' SelectedIndex stays -1, Items(-1) throws, and strColor becomes Nothing.
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception
        End Try
        Try
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub

End Class
