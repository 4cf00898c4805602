' Form that captures a card number, typed or read as a swipe string, and hands it back to its
' caller through the shared mCli value, setting mintBtnRes to 1 when the user leaves without a
' card. On load the shared mintCerPag value picks the background and whether the balance and print
' controls show. When position 61 of mVecPos is "1" and mExisteBotPer is set, button captions,
' images and fonts are reloaded from the vwBas view. Printing masks the card number when the
' terminal setting asks for it. In detail mode it first loads the card's rows from vwCdx for the
' report form. The SQL helpers open a connection on each call and report connection failures
' through the shared message form.
Imports System.Drawing
Imports System.IO.Compression
Imports ZipForge
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Resources
Imports System.Configuration.ConfigurationManager

Public Class frmPos_AsignarTarjeta
    'Conexión a BD
    Private cnnBDCer As New SqlClient.SqlConnection
    Private cnnBDSum As New SqlClient.SqlConnection
    Private cnnBDBas7 As New SqlClient.SqlConnection
    'Crear los dataAdapters, los dataSets y los dataReaders para acceder a las tablas objeto
    Private dapBas7 As New SqlDataAdapter        'para los botones
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    'Botones base de datos 7
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    'crear los dataviews
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    'queries para las tablas
    Private cmdSum As New SqlCommand
    Private strSum As String
    'variables objeto relacionadas con las tablas anteriores
    Private frmImp As New frmPos_ImpReportes
    'Crear los dataAdapters, los dataSets y los dataReaders para acceder a las tablas objeto
    Private dapCer As New SqlDataAdapter
    Private dasCer As New DataSet
    Private darCer As SqlDataReader
    'Cliente: base de datos 6
    Private cmdCer As New SqlCommand
    Private strCer As String
    'crear los dataviews
    Private davCer As New DataView
    Private datCer As New DataTable
    'variables objeto
    Dim strCveTar As String
    Dim strBanda As String
    Dim strNumTarj As String
    Dim strNombreTarj As String
    Dim strFecExpTarj As String
    Dim bolExiste As Boolean
    ''' <summary>
    ''' When True, printing includes the detail rows; btnImpDet toggles it and Inicializar_Campos
    ''' resets it to False.
    ''' </summary>
    Dim bolImpDet As Boolean
    Dim bolExisteCer As Boolean
    Dim bolError As Boolean
    Dim strCven As String
    Dim strSuma As String
    Dim strNip As String
    Dim intSum As Int32
    ''' <summary>
    ''' Row index shared between the loop in Exhibir_OtrosBotones and Asignar_Boton, which reads row
    ''' intI of davBas7, so it must not change between those calls.
    ''' </summary>
    Dim intI As Int32
    Dim intK As Int32
    Dim intSup As Int32
    Dim intDig As Int32
    'prepara los botones
    Dim intB7(5) As Button
    'asignación de botones
    Dim intTamLet As Int32
    Dim intNorNeg As Int32
    Dim intTam As Int32
    Dim intNegBla As Int32
    ''' <summary>
    ''' Holds first the aBtn code of a row and then, after mapping, the slot number 1 to 5 used by
    ''' Asignar_BotonPan.
    ''' </summary>
    Dim intBtn As Int32
    Dim intExhTxt As Int32
    Dim intLet As Int32
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strAdj2 As String
    ''' <summary>
    ''' Card number chosen in Proceso_Enter; the SQL methods query with it, and printing overwrites
    ''' it with a masked copy only while the report form is open.
    ''' </summary>
    Dim strNumTarjeta As String
    ''' <summary>
    ''' Flat background used when a button has no drive-letter image path.
    ''' </summary>
    Dim strColor As Color
    Private Sub frmPos_AsignarTarjeta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 0 means a card was chosen; btnSalir and a failed Cargar_Certificado set it to 1, so the
        ' caller can tell a cancel from an accepted card.
        mintBtnRes = 0
        ' Modes 0 and 1 differ only in background colour and hide the balance and print controls,
        ' while mode 2 shows them with btnImprimir disabled.
        Select Case mintCerPag
            Case 0 'fondo blanco
                BackColor = Color.LightYellow
                PictureBox3.Visible = True
                lblSaldo.Visible = False
                lblTitSaldo.Visible = False
                lblSaldo.Visible = False
                lblNumCert.Visible = False
                btnImprimir.Visible = False
                btnImpDet.Visible = False
            Case 1 'fondo crema
                BackColor = Color.SeaShell
                PictureBox3.Visible = True
                lblSaldo.Visible = False
                lblTitSaldo.Visible = False
                lblSaldo.Visible = False
                lblNumCert.Visible = False
                btnImprimir.Visible = False
                btnImpDet.Visible = False
            Case 2 'Recarga
                BackColor = Color.LightYellow
                PictureBox3.Visible = False
                lblSaldo.Visible = True
                lblTitSaldo.Visible = True
                lblSaldo.Visible = True
                lblNumCert.Visible = True
                btnImprimir.Visible = True
                btnImprimir.Enabled = False
                btnImpDet.Visible = True
        End Select
        ' Clears the buffers before the custom buttons are drawn, so bolImpDet starts False.
        Inicializar_Campos()
        'reasignación de botones
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                Call Combo_Colores()
                Call Cargar_OtrosBotones()
                Call Exhibir_OtrosBotones()
            End If
        End If
        'termina reasignación
        'verifica el tamaño de la forma y lo ajusta al monitor
        If mRes = 1 Then
            Dim rs As New claseResizeForm()
            rs.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        'termina verificación
    End Sub
    Private Sub txtCveTar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCveTar.KeyPress
        ' Marking every key handled stops the text box from editing itself; its text is always
        ' rewritten from strCveTar below.
        e.Handled = True
        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
                Try
                    ' Text ending in "?" is treated as a swiped string: strCveTar gets the five
                    ' characters after the first one, and strBanda keeps the full text. Empty or
                    ' too short text makes Substring throw, and the catch ignores the key.
                    If txtCveTar.Text.Substring(txtCveTar.Text.Length - 1) = "?" Then
                        strCveTar = txtCveTar.Text.Substring(1, 5)
                        strBanda = txtCveTar.Text
                    Else
                        strCveTar = txtCveTar.Text
                    End If
                    ' Proceso_Enter reads txtCveTar.Text directly, not strCveTar.
                    Proceso_Enter()
                Catch ex As Exception
                End Try
            Case ChrW(Keys.Back)
                ' Backspace drops the last buffered character; with an empty buffer nothing
                ' happens. For example, typing 1 and 2 and then Backspace leaves "1" in both the
                ' buffer and the box.
                If Len(strCveTar) <> 0 Then
                    strCveTar = Mid(strCveTar, 1, Len(strCveTar) - 1)
                    txtCveTar.Text = strCveTar
                    txtCveTar.Select(txtCveTar.Text.Length, 0)
                End If
            Case Else
                strCveTar = strCveTar & e.KeyChar.ToString
                txtCveTar.Text = strCveTar
                txtCveTar.Select(txtCveTar.Text.Length, 0) 'coloca el cursor al final de la cadena
        End Select
    End Sub
    ''' <summary>
    ''' After DeselectAll the selection length is 0, so the caret lands at the text length, the end
    ''' of the string.
    ''' </summary>
    Private Sub Cursor_AlFinal()
        txtCveTar.Focus()
        txtCveTar.DeselectAll()
        txtCveTar.SelectionStart = txtCveTar.SelectionLength + txtCveTar.Text.Length
    End Sub
    Private Sub Proceso_Enter()
        ' The first character decides the parse; text starting with anything other than ";", "%"
        ' or a digit falls through the outer Select and leaves the form open with its text.
        strBanda = txtCveTar.Text
        Select Case Mid(strBanda, 1, 1)
            Case ";", "%", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                Select Case Mid(strBanda, 1, 1)
                    ' The 16 characters after the sign are taken, so ";1234567890123456=..." gives
                    ' "1234567890123456". Mid returns a shorter or empty string rather than
                    ' throwing when the text is short.
                    Case ";" 'me da el número de tarjeta
                        Try
                            strNumTarj = Mid(strBanda, 2, 16)
                        Catch ex As Exception
                            strNumTarj = ""
                        End Try
                    ' Either branch takes the five characters after the sign.
                    Case "%" 'me da el número de tarjeta
                        If Mid(strBanda, 9, 1) = "?" Then
                            Try
                                strNumTarj = Mid(strBanda, 2, 5)
                            Catch ex As Exception
                                strNumTarj = ""
                            End Try
                        Else
                            Try
                                strNumTarj = Mid(strBanda, 2, 5)
                            Catch ex As Exception
                                strNumTarj = ""
                            End Try
                        End If
                    ' A typed number is used whole after trimming.
                    Case Else
                        Try
                            strNumTarj = txtCveTar.Text.Trim
                        Catch ex As Exception
                            strNumTarj = ""
                        End Try
                End Select
                'toma solo los últimos 16 caracteres
                If Len(strNumTarj) > 16 Then
                    strNumTarj = Mid(strNumTarj, Len(strNumTarj) - 15)
                End If
                Beep()
                strCveTar = ""
                txtCveTar.Text = ""
                ' The result goes to strNumTarjeta and to the shared mCli, which is how the caller
                ' receives the card once the form closes.
                strNumTarjeta = strNumTarj
                mCli = strNumTarj
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Resets the buffers and the balance labels, then returns focus to the entry box so the next
    ''' keystrokes reach txtCveTar_KeyPress.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        Call Inicializar_Campos()
        lblSaldo.Text = ""
        lblNumCert.Text = ""
        btnImprimir.Enabled = False
        Me.ActiveControl = txtCveTar
        txtCveTar.Focus()
    End Sub
    ''' <summary>
    ''' Leaves with an empty mCli and mintBtnRes = 1, so the caller sees a cancel.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        strNumTarjeta = ""
        mintBtnRes = 1
        mCli = strNumTarjeta
        Me.Close()
    End Sub
    Private Sub btnImprimir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        ' The unmasked number is kept in strNumTarj and put back after the report closes, because
        ' Asigna_Mascara overwrites strNumTarjeta.
        strNumTarj = strNumTarjeta
        Select Case bolImpDet
            Case False 'imprime el certificado sin detalle
                ' frmImp reads these shared values: modRep = 30 selects the report, and mtipRep 0
                ' selects the summary layout while 1 selects the detail layout.
                modRep = 30
                mtipRep = 0
                Call Asigna_Mascara()
                frmImp.ShowDialog()
            Case True   'Imprime el Certificado con detalle
                modRep = 30
                mtipRep = 1
                ' Cargar_Certificado must run before masking, because it queries vwCdx by the real
                ' number; its rows reach the report through modDataView.
                Call Cargar_Certificado()
                Call Asigna_Mascara()
                modDataView = davCer
                frmImp.ShowDialog()
        End Select
        strNumTarjeta = strNumTarj
    End Sub
    ''' <summary>
    ''' When position 69 of mVecPdv is "1", only characters 13 to 16 stay visible, so
    ''' "1234567890123456" becomes "xxxxxxxxxxxx3456". A shorter number leaves fewer visible digits
    ''' or none.
    ''' </summary>
    Private Sub Asigna_Mascara()
        If Mid(mVecPdv, 69, 1) = "1" Then
            strNumTarjeta = "xxxxxxxxxxxx" & Mid(strNumTarjeta, 13, 4)
        Else
            strNumTarjeta = strNumTarjeta
        End If
    End Sub
    ''' <summary>
    ''' Turning detail on needs position 77 of mVecEmp to be "1"; otherwise a not-authorized message
    ''' is shown and the flag stays False. Turning it off is always allowed.
    ''' </summary>
    Private Sub btnImpDet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpDet.Click
        Try
            btnImpDet.BackgroundImage = Nothing
            btnImpDet.BackColor = strColor
        Catch ex As Exception
        End Try
        ' With custom buttons the images come from fixed paths and the caption is reset. Otherwise
        ' they come from the drive of the current directory, where Mid(CurDir(), 1, 2) gives a
        ' value such as "C:". Image load failures leave the button without an image.
        If Mid(mVecPos, 61, 1) = "1" Then
            Select Case bolImpDet
                Case False 'Efecto on
                    If Mid(mVecEmp, 77, 1) = "1" Then
                        bolImpDet = True
                        strAdj2 = "C:\SybeDex\Pdv\Botones\Base\MimeTia_BotonC9.png"
                        Try
                            btnImpDet.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
                        Catch ex As Exception
                        End Try
                        btnImpDet.Text = "Detalle"
                        btnImpDet.ForeColor = Color.White
                        btnImpDet.Font = New System.Drawing.Font("Roboto", 9, FontStyle.Regular)
                    Else
                        mMsg1 = "Opción no autorizada"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Call Exhibir_Mensaje()
                    End If
                Case True 'Efceto off
                    bolImpDet = False
                    strAdj2 = "C:\SybeDex\Pdv\Botones\Base\MimeTia_BotonC5.png"
                    Try
                        btnImpDet.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
                    Catch ex As Exception
                    End Try
                    btnImpDet.Text = "Detalle"
                    btnImpDet.ForeColor = Color.White
                    btnImpDet.Font = New System.Drawing.Font("Roboto", 9, FontStyle.Regular)
            End Select
        Else
            Select Case bolImpDet
                Case False
                    If Mid(mVecEmp, 77, 1) = "1" Then
                        bolImpDet = True
                        Try
                            btnImpDet.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\Detalle2.png")
                        Catch ex As Exception
                            Me.btnImpDet.BackgroundImage = Nothing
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
                        btnImpDet.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\Detalle.png")
                    Catch ex As Exception
                        Me.btnImpDet.BackgroundImage = Nothing
                    End Try
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Clears the entry buffers and returns to summary printing; it does not touch the balance
    ''' labels, which btnBorrar clears itself.
    ''' </summary>
    Private Sub Inicializar_Campos()
        strNumTarj = ""
        strNombreTarj = ""
        strFecExpTarj = ""
        strCveTar = ""
        txtCveTar.Text = ""
        bolImpDet = False
    End Sub
    ''' <summary>
    ''' The message form shows the shared mMsg1, mMsg1Aut and mintMsgAut values, so callers set them
    ''' first; the wait cursor covers the modal display.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frmExhMsg As New frmPos_Mensaje
        frmExhMsg.ShowDialog()
        frmExhMsg.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Sums aSal over the card's vwCdx rows into the shared mdecSalCert. SUM over no rows returns
    ''' DBNull, read here as 0, and a failing query also gives 0. A failed open shows the connection
    ''' message and leaves mdecSalCert as it was.
    ''' </summary>
    Private Sub Calcular_SaldoCertificado()
        Try
            cnnBDSum.ConnectionString = modstrcnnBDCer
            cnnBDSum.Open()
            'Suma
            strSum = "SELECT SUM(aSal) FROM vwCdx WHERE aCve = @aCve"
            cmdSum = New Data.SqlClient.SqlCommand(strSum, cnnBDSum)
            cmdSum.Parameters.AddWithValue("@aCve", ValorParametro(strNumTarjeta))
            Try
                Dim mdr As Object
                mdr = cmdSum.ExecuteScalar
                If IsDBNull(mdr) Then
                    mdecSalCert = 0
                Else
                    mdecSalCert = CDec(mdr)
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
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Blank input gives the word NULL; otherwise quotes are doubled and the trimmed text is
    ''' wrapped in quotes, so "O'Neil" becomes "'O''Neil'". In this form it receives only fixed
    ''' values: "2", "0" and "7".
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
    ''' Blank input gives DBNull.Value; otherwise the trimmed text is used, so " 123 " becomes
    ''' "123". A null parameter compared with = matches no row under default null settings.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            ValorParametro = DBNull.Value
        Else
            ValorParametro = strValor.Trim
        End If
    End Function
    ''' <summary>
    ''' Loads every vwCdx row for the card into table "tabCer" and exposes it through davCer for the
    ''' detail report. On failure it shows the connection message and closes the form as a cancel,
    ''' with mintBtnRes = 1 and an empty mCli.
    ''' </summary>
    Private Sub Cargar_Certificado()
        Try
            'Creación de las instancias para visualizar la tabla
            'crear ambiente de acceso a los datos
            cnnBDCer.ConnectionString = modstrcnnBDCer
            cnnBDCer.Open()
            'crear comando
            strCer = "SELECT * FROM vwCdx WHERE aCve = @aCve"
            dapCer.SelectCommand = New SqlCommand(strCer, cnnBDCer)
            dapCer.SelectCommand.Parameters.AddWithValue("@aCve", ValorParametro(strNumTarjeta))
            dasCer = New DataSet
            dapCer.Fill(dasCer, "tabCer")
            'parche para la tabla BD
            davCer = New DataView
            'actualizar instancia; enlazar con la instancia DataView
            davCer = dasCer.Tables("tabCer").DefaultView
        Catch ex As Exception
            mMsg1 = "Falla en internet"
            mMsg1Aut = "NO  AUTORIZADO  - No hay conexión a BDCer"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            strNumTarjeta = ""
            mintBtnRes = 1
            mCli = strNumTarjeta
            Me.Close()
            Exit Sub
        Finally
            ' Cleanup errors are ignored, so they cannot replace the outcome of the load.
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
    ''' Looks up the card in CerCer and, from the first row, puts column 4 into mEmail and column 7
    ''' into strNip, blanking either one when it is null or not a string. bolExisteCer tells whether
    ''' a row was read; after a connection failure it stays False.
    ''' </summary>
    Private Sub Leer_Certificado()
        Try
            bolExisteCer = False
            mIntNum = 0
            'Adquirir instancia de acceso a la DB
            cnnBDCer.ConnectionString = modstrcnnBDCer
            'abre conexion
            cnnBDCer.Open()
            'crear comando 
            strCer = "SELECT * FROM CerCer WHERE CerCer_Cve = @CerCve"
            cmdCer = New Data.SqlClient.SqlCommand(strCer, cnnBDCer)
            cmdCer.Parameters.AddWithValue("@CerCve", ValorParametro(strNumTarjeta))
            'adquiere tabla, hacer una instancia DataAdapter
            dapCer.SelectCommand = New SqlClient.SqlCommand(strCer, cnnBDCer)
            dapCer.SelectCommand.Parameters.AddWithValue("@CerCve", ValorParametro(strNumTarjeta))
            'hacer instancia DataReader
            darCer = cmdCer.ExecuteReader
            If darCer.HasRows Then
                If darCer.Read = True Then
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
            Exit Sub
        Finally
            cmdCer.Dispose()
            dapCer.Dispose()
            ' darCer is Nothing while no reader has been opened, so it is checked before closing.
            If darCer IsNot Nothing Then
                darCer.Close()
            End If
            cnnBDCer.Close()
            cnnBDCer.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sets bolExisteCer True when PdvCta, read through the point-of-sale connection string, has a
    ''' row for the card with PdvCta_StaWeb '2' and PdvCta_StaAbi '0'; only whether such a row
    ''' exists is used.
    ''' </summary>
    Private Sub Verificar_CertificadoApp()
        Try
            bolExisteCer = False
            'Adquirir instancia de acceso a la DB
            cnnBDCer.ConnectionString = modstrcnnBDPdv
            'abre conexion
            cnnBDCer.Open()
            'crear comando 
            strCer = "SELECT * FROM PdvCta WHERE PdvCta_TarCer = @TarCer AND PdvCta_StaWeb = " & PreparaStr("2") & " AND PdvCta_StaAbi = " & PreparaStr("0")
            cmdCer = New Data.SqlClient.SqlCommand(strCer, cnnBDCer)
            cmdCer.Parameters.AddWithValue("@TarCer", ValorParametro(strNumTarjeta))
            'adquiere tabla, hacer una instancia DataAdapter
            dapCer.SelectCommand = New SqlClient.SqlCommand(strCer, cnnBDCer)
            dapCer.SelectCommand.Parameters.AddWithValue("@TarCer", ValorParametro(strNumTarjeta))
            'hacer instancia DataReader
            darCer = cmdCer.ExecuteReader
            If darCer.HasRows Then 'hay registros en la tabla
                If darCer.Read = True Then
                    bolExisteCer = True
                End If
            End If
        Catch ex As Exception
            mMsg1 = "Falla en internet"
            mMsg1Aut = "NO  AUTORIZADO  -  No hay conexión a BDCer"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            Exit Sub
        Finally
            cmdCer.Dispose()
            dapCer.Dispose()
            If darCer IsNot Nothing Then
                darCer.Close()
            End If
            cnnBDCer.Close()
            cnnBDCer.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fixes the slot order used by Exhibir_OtrosBotones: 1 Salir, 2 Per, 3 Borrar, 4 detail, 5
    ''' print.
    ''' </summary>
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnPer
        intB7(3) = btnBorrar
        intB7(4) = btnImpDet
        intB7(5) = btnImprimir
    End Sub
    ''' <summary>
    ''' Each row's aBtn code is mapped to a slot: 58 to 1, 39 to 2, 13 to 3, 26 to 4 and 35 to 5.
    ''' Rows with other codes, and rows whose code cannot be read (taken as 0), are skipped.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Call Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = CInt(davBas7.Item(intI)("aBtn"))
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58 '01 :
                    intBtn = 1
                    Call Asignar_Boton()
                Case 39 '02 '
                    intBtn = 2
                    Call Asignar_Boton()
                Case 13 '03 Enter; 
                    intBtn = 3
                    Call Asignar_Boton()
                Case 26 '04 Repetidor;
                    intBtn = 4
                    Call Asignar_Boton()
                Case 35 '05 Exportar; #
                    intBtn = 5
                    Call Asignar_Boton()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Reads the settings of row intI into fields, using a default for any missing or unreadable
    ''' column: no text or image, caption shown, white letters, size 4 and bold. Asignar_BotonPan
    ''' then applies them to slot intBtn.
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
    ''' The image and colour are cleared first, so the row alone decides the button's look.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' intLet 0 gives black letters and 1 white; any other value keeps the current colour.
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        ' Only a path starting with a drive letter and ":\" is loaded as an image. Any
        ' other value gives a flat background in strColor.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            strImgX = strAdj
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                intB7(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        Try
            ' intExhTxt 0 shows strTxt and 1 blanks the caption; any other value keeps the current
            ' caption.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        ' The point size is intTamLet plus 6, so the default 4 gives a 10-point font in mFuente,
        ' bold when intNorNeg is 1.
        intTam = CInt(intTamLet) + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads the vwBas rows with aTab '7', sorted by aBtn, into davBas7. Any error ends the read
    ''' silently and leaves davBas7 as it was.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            'Adquirir instancia de acceso a la DB
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            'abre conexion
            cnnBDBas7.Open()
            'crear comando
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(7)) & " ORDER BY aBtn"
            'adquiere tabla, hacer una instancia DataAdapter
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            'hacer instancia del dataset
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                'hacer instancia DataView
                davBas7 = New DataView
                'actualizar instancia
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch ex As Exception
            Exit Sub
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    Private Sub BindWebColors()
        Dim knowColorNames As String() = [Enum].GetNames(GetType(KnownColor))
    End Sub
End Class
