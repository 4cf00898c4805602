' Supports the point-of-sale account-entry form. It reads employee and account data from the POS
' SQL Server database through short-lived connections, and it logs each message shown to the
' PdvMsgErr table. It also asks a POS server over TCP whether this terminal may operate. Single
' characters read with Mid from mVecPos and mVecEmp switch features and buttons on or off.
' Keystrokes build the typed key in strCve, which is mirrored into txtCve. Most helpers report
' through form fields such as bolExiste, intCta, intFolio and bolCnx rather than return values,
' and they swallow exceptions, so callers must check those fields.
#Region "Imports"

Imports ShrSignNet
Imports System
Imports System.IO
Imports System.net
Imports System.net.Sockets
Imports System.Data
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Timers
Imports System.ServiceProcess
Imports System.Windows

#End Region

Partial Public Class frmPos_Cuenta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the query held in strFol as a scalar on its own connection and leaves the resulting
    ''' folio number in intFolio.
    ''' </summary>
    Private Sub Genera_Folio()

        Try

            intFolio = -1
            ' The connection string is reassigned on every call because disposing a SqlConnection
            ' in the Finally block clears it.
            cnnBDFol.ConnectionString = modstrcnnBDPdv
            cnnBDFol.Open()
            cmdFol = New SqlCommand(strFol, cnnBDFol)
            ' Any failure is swallowed and leaves intFolio at -1, so no account is created then.
            intFolio = cmdFol.ExecuteScalar

        Catch ex As Exception

        Finally
            cmdFol.Dispose()
            cnnBDFol.Close()
            cnnBDFol.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Disables tmrOrd for every mAut value except "5". When position 97 of mVecEmp is "1", the
    ''' timer is left untouched.
    ''' </summary>
    Private Sub Verificar_tmrOrd()

        If Mid(mVecEmp, 97, 1) = "1" Then Exit Sub

        Select Case mAut

            ' This case is empty on purpose, so mAut "5" keeps the timer in whatever state it
            ' already had.
            Case "5"
            Case Else
                tmrOrd.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Builds a SQL literal for statements built by concatenation. A blank or whitespace-only value
    ''' becomes the keyword NULL. Anything else is trimmed and quoted with its embedded quotes
    ''' doubled, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If

    End Function

    ''' <summary>
    ''' Parameter counterpart of PreparaStr. Nothing or blank text yields DBNull.Value, so the
    ''' column receives NULL; otherwise the trimmed text is passed unquoted, because parameter
    ''' values need no escaping.
    ''' </summary>
    Private Function PreparaPrm(ByVal strValor As String) As Object

        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If

    End Function

    ''' <summary>
    ''' Loads the image file named by strBoton as the button background. A missing or unreadable
    ''' file clears the background instead of raising. The Asignar_Btn methods that follow repeat
    ''' this for one button each, all reading the same strBoton path.
    ''' </summary>
    Private Sub Asignar_BtnReportes()

        Try

            btnReportes.BackgroundImage = System.Drawing.Image.FromFile(strBoton)

        Catch ex As Exception
            btnReportes.BackgroundImage = Nothing
        End Try

    End Sub

    Private Sub Asignar_BtnCtasAbi()

        Try

            btnCtasAbi.BackgroundImage = System.Drawing.Image.FromFile(strBoton)

        Catch ex As Exception
            btnCtasAbi.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnCredito()

        Try

            btnCredito.BackgroundImage = System.Drawing.Image.FromFile(strBoton)

        Catch ex As Exception
            btnCredito.BackgroundImage = Nothing
        End Try

    End Sub

    Private Sub Asignar_BtnVtasDom()

        Try

            btnVtasDom.BackgroundImage = System.Drawing.Image.FromFile(strBoton)

        Catch ex As Exception
            btnVtasDom.BackgroundImage = Nothing
        End Try

    End Sub

    Private Sub Asignar_BtnFinTurno()

        Try

            btnFinTurno.BackgroundImage = System.Drawing.Image.FromFile(strBoton)

        Catch ex As Exception
            btnFinTurno.BackgroundImage = Nothing
        End Try

    End Sub

    Private Sub Asignar_BtnLibConcEmp()

        Try

            btnLibConcEmp.BackgroundImage = System.Drawing.Image.FromFile(strBoton)

        Catch ex As Exception
            btnLibConcEmp.BackgroundImage = Nothing
        End Try

    End Sub

    Private Sub Asignar_BtnCtaAut()

        Try

            btnCtaAut.BackgroundImage = System.Drawing.Image.FromFile(strBoton)

        Catch ex As Exception
            btnCtaAut.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnTrfCta()

        Try

            btnTrfCta.BackgroundImage = System.Drawing.Image.FromFile(strBoton)

        Catch ex As Exception
            btnTrfCta.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnOcuTec()

        Try

            btnOcuTec.BackgroundImage = System.Drawing.Image.FromFile(strBoton)

        Catch ex As Exception
            btnOcuTec.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnSalir()


        Try

            btnSalir.BackgroundImage = System.Drawing.Image.FromFile(strBoton)

        Catch ex As Exception
            btnSalir.BackgroundImage = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Shows frmPos_Mensaje modally under a wait cursor, then logs the message. Callers such as
    ''' VerificaResultado set mMsg1 first, because the logging step reads it.
    ''' </summary>
    Private Sub Exhibir_Mensaje()

        Cursor.Current = Cursors.WaitCursor

        Dim frmMen As New frmPos_Mensaje

        frmMen.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        frmMen.Dispose()

        Cursor.Current = Cursors.Default

        'Graba mensaje en el log de errores del POS...
        Grabar_ErrLogMsg()

    End Sub

    ''' <summary>
    ''' Inserts one PdvMsgErr row holding the timestamp, terminal mPos, employee mEmp, account mCta
    ''' and message. Errors are swallowed by the nested Try blocks, so a logging failure does not
    ''' reach the caller.
    ''' </summary>
    Private Sub Grabar_ErrLogMsg()

        strMsgLog = mMsg1

        Try

            ' The timestamp is stored as text ordered year, month, day, then 24-hour time, so the
            ' stored strings sort chronologically.
            strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString
            strMsgLog = mMsg1

            ' Long messages are cut to their first 250 characters; a 300-character message keeps
            ' characters 1 through 250.
            If Len(strMsgLog) > 250 Then
                strMsgLog = Mid(strMsgLog, 1, 250)
            End If

            Try

                ' The VALUES list is positional, so the five parameters must follow the column
                ' order of PdvMsgErr.
                strMsg = "INSERT INTO PdvMsgErr VALUES (@Fec,@Pos,@Emp,@Cta,@Msg)"

                dapMsg.InsertCommand = New SqlClient.SqlCommand(strMsg, cnnBDMsg)
                dapMsg.InsertCommand.Parameters.AddWithValue("@Fec", PreparaPrm(strFechaG))
                dapMsg.InsertCommand.Parameters.AddWithValue("@Pos", PreparaPrm(mPos))
                dapMsg.InsertCommand.Parameters.AddWithValue("@Emp", PreparaPrm(mEmp))
                dapMsg.InsertCommand.Parameters.AddWithValue("@Cta", PreparaPrm(mCta))
                dapMsg.InsertCommand.Parameters.AddWithValue("@Msg", PreparaPrm(strMsgLog))

                cnnBDMsg.ConnectionString = modstrcnnBDPdv
                cnnBDMsg.Open()
                ' The row is written by cmdMsg, which receives its own copy of the same five
                ' parameters given to the adapter's insert command above.
                cmdMsg = New SqlCommand(strMsg, cnnBDMsg)
                cmdMsg.Parameters.AddWithValue("@Fec", PreparaPrm(strFechaG))
                cmdMsg.Parameters.AddWithValue("@Pos", PreparaPrm(mPos))
                cmdMsg.Parameters.AddWithValue("@Emp", PreparaPrm(mEmp))
                cmdMsg.Parameters.AddWithValue("@Cta", PreparaPrm(mCta))
                cmdMsg.Parameters.AddWithValue("@Msg", PreparaPrm(strMsgLog))
                cmdMsg.ExecuteNonQuery()

            Catch ex As Exception

            Finally
                cmdMsg.Dispose()
                cnnBDMsg.Close()
                cnnBDMsg.Dispose()
            End Try

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Counts rows in vwCta whose aAbr equals mEmp and whose aStaAbi is 0, leaving the count in
    ''' intCta. A failing query sets intCta to 0.
    ''' </summary>
    Private Sub Verificar_Cuenta()

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        ' Open is outside the Try, so a connection failure propagates to the caller instead of
        ' yielding a count.
        cnnBDSum.Open()

        strSum = "SELECT COUNT(aCon) FROM vwCta WHERE aAbr = @Abr AND aStaAbi = 0"

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@Abr", PreparaPrm(mEmp))

        Try
            intCta = cmdSum.ExecuteScalar
        Catch ex As Exception
            intCta = 0
        End Try

        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

    ''' <summary>
    ''' Fixes how grdCdx looks and behaves: whole-row selection, alternating WhiteSmoke rows and
    ''' visible column headers only. Users cannot resize columns or rows, and cannot add rows.
    ''' </summary>
    Private Sub Asignar_PrmGrdCdx()

        Dim objGrdStyle As New DataGridViewCellStyle()
        objGrdStyle.BackColor = Color.WhiteSmoke

        grdCdx.AlternatingRowsDefaultCellStyle = objGrdStyle
        grdCdx.SelectionMode = Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        grdCdx.RowHeadersVisible = False
        grdCdx.ColumnHeadersVisible = True
        grdCdx.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdCdx.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdCdx.AllowUserToResizeColumns = False
        grdCdx.AllowUserToResizeRows = False
        grdCdx.AllowUserToAddRows = False

        'Grid style
        If Mid(mVecPos, 123, 1) = "1" Then
            ' When position 123 of mVecPos is "1", the grid gets a 3D outer border. Otherwise its
            ' cell borders are removed instead.
            grdCdx.BorderStyle = BorderStyle.Fixed3D
        Else
            grdCdx.CellBorderStyle = DataGridViewCellBorderStyle.None
        End If

    End Sub

    ''' <summary>
    ''' Sets the on-screen column order of grdCdx by DisplayIndex. Every listed column must exist in
    ''' the bound data, or the assignment fails with an exception.
    ''' </summary>
    Private Sub Ordenar_ColumnasCdx()

        With grdCdx
            .Columns("Cta").DisplayIndex = 0
            .Columns("Hor").DisplayIndex = 1
            .Columns("MinEsp").DisplayIndex = 2
            .Columns("NomCta").DisplayIndex = 3
            .Columns("Abr").DisplayIndex = 4
            .Columns("NomC").DisplayIndex = 5
            .Columns("Loc").DisplayIndex = 6
            .Columns("Pos").DisplayIndex = 7
            .Columns("Per").DisplayIndex = 8
            .Columns("Nota").DisplayIndex = 9
            .Columns("Fec").DisplayIndex = 10
            .Columns("Tip").DisplayIndex = 11
            .Columns("DesTip").DisplayIndex = 12

            .Columns("NumPro").DisplayIndex = 13
            .Columns("Fwd").DisplayIndex = 14

        End With

    End Sub

    ''' <summary>
    ''' Same order as Ordenar_ColumnasCdx, with Subt inserted at index 3. Every later column moves
    ''' one place right, so this variant needs a Subt column in the grid.
    ''' </summary>
    Private Sub Ordenar_ColumnasCdx2()

        With grdCdx
            .Columns("Cta").DisplayIndex = 0
            .Columns("Hor").DisplayIndex = 1
            .Columns("MinEsp").DisplayIndex = 2
            .Columns("Subt").DisplayIndex = 3
            .Columns("NomCta").DisplayIndex = 4
            .Columns("Abr").DisplayIndex = 5
            .Columns("NomC").DisplayIndex = 6
            .Columns("Loc").DisplayIndex = 7
            .Columns("Pos").DisplayIndex = 8
            .Columns("Per").DisplayIndex = 9
            .Columns("Nota").DisplayIndex = 10
            .Columns("Fec").DisplayIndex = 11
            .Columns("Tip").DisplayIndex = 12
            .Columns("DesTip").DisplayIndex = 13

            .Columns("NumPro").DisplayIndex = 14
            .Columns("Fwd").DisplayIndex = 15

        End With

    End Sub

    ''' <summary>
    ''' On-screen backspace. It drops the last character of strCve ("123" becomes "12"), mirrors the
    ''' result into txtCve and moves the caret to the end. An empty key is left as is.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        If Len(strCve) = 0 Then
            Exit Sub
        Else
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            Cursor_AlFinal()
        End If

    End Sub

    ''' <summary>
    ''' Filters keys pressed anywhere on the form and builds strCve from them. Enter, Tab and Escape
    ''' are marked handled at once. Unless position 28 of mVecPos is "1", only digits and control
    ''' characters get through.
    ''' </summary>
    Private Sub frmPos_Cuenta_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else

            If Mid(mVecPos, 28, 1) <> "1" Then
                If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                Else
                    e.Handled = True
                End If
            End If

        End If

        ' Each key still unhandled is consumed here, so the form rather than txtCve owns the text.
        ' Backspace trims strCve and any other character is appended; typing 4 then 2 gives "42".
        If Not e.Handled Then
            e.Handled = True
            Select Case e.KeyChar
                Case Chr(13)
                    Proceso_Enter()

                Case Chr(8)
                    If Len(strCve) = 0 Then

                    Else
                        strCve = Mid(strCve, 1, Len(strCve) - 1)
                        txtCve.Text = strCve
                        ' Putting the caret after the last character keeps the next typed
                        ' character at the end of the visible key.
                        txtCve.Select(txtCve.Text.Length, 0)
                    End If

                Case Else
                    strCve = strCve & e.KeyChar.ToString()
                    txtCve.Text = strCve
                    txtCve.Select(txtCve.Text.Length, 0)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Return or Down arrow in txtCve first verifies the POS server connection, ignoring any error
    ''' it raises, then processes the typed key.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles txtCve.KeyDown

        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then

            Try
                Verifica_CnxSvr()
            Catch ex As Exception
            End Try

            Proceso_Enter()

        End If

    End Sub

    Private Sub Asignar_txtCve()

        txtCve.Text = strCve
        Cursor_AlFinal()

    End Sub

    ''' <summary>
    ''' Focuses txtCve and puts the caret after the last character. After DeselectAll,
    ''' SelectionLength is 0, so a four-character text gets SelectionStart 4.
    ''' </summary>
    Private Sub Cursor_AlFinal()

        txtCve.Focus()
        txtCve.DeselectAll()
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length

    End Sub

    ''' <summary>
    ''' Sends strSend to the POS server at mServerPos on port intPuerto and stores the decrypted
    ''' reply in returndata. bolCnx ends True when the exchange raised no exception and False
    ''' otherwise.
    ''' </summary>
    Public Sub Verificar_AccesoPos(ByVal strSend As String)

        Dim tcpClient As New System.Net.Sockets.TcpClient()

        Try

            ' bolCnx is set optimistically, and only the Catch turns it False. Verifica_CnxSvr
            ' relies on this flag to decide whether to retry.
            bolCnx = True

            Dim clientStream As NetworkStream

            Dim strIp As String

            strIp = Obtener_PosIp(mServerPos)
            tcpClient.Connect(strIp, intPuerto)

            clientStream = tcpClient.GetStream()

            If clientStream.CanWrite And clientStream.CanRead Then

                ' The outgoing text passes through FuncCls.EncryptPassword and is sent as ASCII
                ' bytes; the reply goes through DecryptPassword below.
                strSend = FuncCls.EncryptPassword(strSend)

                Dim byteToSend As Byte() = Encoding.ASCII.GetBytes(strSend)
                clientStream.Write(byteToSend, 0, byteToSend.Length)
                ' A VB array bound is the last index, so the buffer holds ReceiveBufferSize + 1
                ' bytes. A single Read fills at most ReceiveBufferSize of them and reads only what
                ' has arrived at that moment.
                Dim bytesToRead As Byte() = New Byte(tcpClient.ReceiveBufferSize) {}
                clientStream.Read(bytesToRead, 0, tcpClient.ReceiveBufferSize)

                ' Bytes the Read did not fill stay zero, so trimming Chr(0) leaves only the
                ' received text for decryption.
                returndata = _
                Encoding.ASCII.GetString(bytesToRead).Trim(Chr(0))

                returndata = FuncCls.DecryptPassword(returndata)

            End If

            If Not clientStream.CanRead Then
                MsgBox("No puede escribir el stream")
                tcpClient.Close()
            ElseIf Not clientStream.CanWrite Then
                MsgBox("No puede leer el stream")
                tcpClient.Close()
            End If

            tcpClient.Close()

        Catch ex As Exception
            bolCnx = False
        Finally
            tcpClient.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Resolves a host name through DNS and returns the first IPv4 address in the list as text. If
    ''' resolution fails or returns no IPv4 address, the method returns the empty string rather than
    ''' throwing.
    ''' </summary>
    Public Function Obtener_PosIp(ByVal server As String) As String

        Dim strServerIP As String = ""

        Try

            Dim getIp As System.Net.IPHostEntry
            getIp = System.Net.Dns.GetHostEntry(server)
            Dim ipObj As System.Net.IPAddress

            For Each ipObj In getIp.AddressList
                If ipObj.AddressFamily = sockets.AddressFamily.InterNetwork Then
                    Dim strAux As String
                    strAux = ipObj.ToString
                    strServerIP = strAux
                    Exit For
                End If
            Next

            ' This throw lands only in the local Catch, which is how the no-address case ends up
            ' returning an empty string.
            If strServerIP = "" Then
                Throw New Exception("No localizó el IP de la POS!")
            End If

        Catch ex As Exception
        End Try

        Obtener_PosIp = strServerIP

    End Function

    ''' <summary>
    ''' Acts on a two-character status code. "00" continues silently. "01", "02" and "03" show a NO
    ''' AUTORIZADO message (terminal unknown, terminal already in operation, too many terminals),
    ''' call Sub_Ordenar and close the form. Any other code is ignored.
    ''' </summary>
    Private Sub VerificaResultado(ByVal strValor As String)

        Select Case strValor

            Case "00"
            Case "01"

                mMsg1 = "La terminal Pos " & mPos & ",  no existe."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
                Call Sub_Ordenar()
                Me.Close()

            Case "02"

                mMsg1 = "La terminal Pos " & mPos & ",  ya está en operación."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
                Call Sub_Ordenar()
                Me.Close()

            Case "03"

                mMsg1 = "Terminales Pos excedidas."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
                Call Sub_Ordenar()
                Me.Close()

        End Select

    End Sub

    ''' <summary>
    ''' Repeats the access check for terminal mPos until the server answers. After each failure
    ''' frmPos_MsgNoCnx is shown modally; if mRei is 0 afterwards, the employee is inactivated, the
    ''' form closes and End stops the application. Nothing is checked when position 83 of mVecPos is
    ''' "1".
    ''' </summary>
    Private Sub Verifica_CnxSvr()

        ' mRei starts at 1 so the loop runs at least once. Nothing else in this method changes it,
        ' so the loop ends only on a successful exchange or when mRei reads 0 after the dialog.
        mRei = 1

        If Mid(mVecPos, 83, 1) = "1" Then Exit Sub

        Try

            Do While mRei <> 0

                Call Verificar_AccesoPos(mPos)

                If bolCnx = False Then

                    Dim frmM As New frmPos_MsgNoCnx()

                    frmM.ShowDialog()
                    frmM.Dispose()

                    If mRei = 0 Then

                        Call Inactivar_Emp()

                        Me.Close()
                        End

                    End If

                Else

                    Exit Do

                End If

            Loop

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Builds an UPDATE that sets PdvEmp_Sta to '0' for employee mEmp, with both values quoted and
    ''' escaped by PreparaStr. It passes the statement to Actualiza_datos through the shared strCta
    ''' and strDatos fields.
    ''' </summary>
    Private Sub Inactivar_Emp()

        strCta = "UPDATE PdvEmp SET PdvEmp_Sta = " & _
        PreparaStr("0") & " WHERE PdvEmp_Cve = " & PreparaStr(mEmp)

        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)

        strDatos = strCta

        Actualiza_datos()

    End Sub

    ''' <summary>
    ''' Runs whatever UPDATE the caller already placed in strCta, so strCta must be set first. This
    ''' method only copies it into the adapter's update command and strDatos, then calls
    ''' Actualiza_datosCta.
    ''' </summary>
    Private Sub Actualizar_Cuenta()

        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta

        Actualiza_datosCta()

    End Sub

    ''' <summary>
    ''' Reads the PdvEmp row for mEmp by column position: columns 1, 2, 8 and 11 go into mNomEmpL,
    ''' mNomEmpC, strTur and mEfeCaj. The other fields are reset first, so a missing row leaves
    ''' blanks, strTur "0" and bolExiste False; mEfeCaj alone keeps its previous value.
    ''' </summary>
    Private Sub Leer_Emp()

        Try

            mNomEmpL = ""
            mNomEmpC = ""
            mAut = "0"
            mPswEmp = ""
            mUltCta = 0
            strTur = "0"
            bolExiste = False

            'Abre conexión con la base de datos
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            strPdv = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = @Cve"

            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            cmdPdv.Parameters.AddWithValue("@Cve", PreparaPrm(mEmp))

            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand.Parameters.AddWithValue("@Cve", PreparaPrm(mEmp))

            darPdv = cmdPdv.ExecuteReader()

            ' Each column is read in its own Try, so a NULL or wrongly typed value falls back to
            ' its default without losing the other columns.
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        mNomEmpL = CStr(darPdv.GetString(1)).Trim
                    Catch ex As Exception
                        mNomEmpL = ""
                    End Try
                    Try
                        mNomEmpC = CStr(darPdv.GetString(2)).Trim
                    Catch ex As Exception
                        mNomEmpC = ""
                    End Try
                    Try
                        strTur = CStr(darPdv.GetString(8)).Trim
                    Catch ex As Exception
                        strTur = "0"
                    End Try
                    Try
                        mEfeCaj = darPdv.GetDecimal(11)
                    Catch ex As Exception
                        mEfeCaj = 0
                    End Try

                    bolExiste = True

                End If
            End If

        Catch ex As Exception
        Finally
            ' The Finally runs even when Open or the query failed. Checking darPdv for Nothing
            ' avoids calling Close on a reader that was never created.
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same PdvEmp lookup keyed by mAbr; it keeps only column 1, in mAbrNom, and sets bolExiste
    ''' when the row exists.
    ''' </summary>
    Private Sub Leer_mAbr()

        Try

            mAbrNom = ""
            bolExiste = False

            'Abre conexión con la base de datos
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            strPdv = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = @Cve"

            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            cmdPdv.Parameters.AddWithValue("@Cve", PreparaPrm(mAbr))

            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand.Parameters.AddWithValue("@Cve", PreparaPrm(mAbr))

            darPdv = cmdPdv.ExecuteReader()

            If darPdv.HasRows Then
                If darPdv.Read() Then

                    Try
                        mAbrNom = CStr(darPdv.GetString(1)).Trim

                    Catch ex As Exception
                        mAbrNom = ""
                    End Try
                    bolExiste = True

                End If
            End If

        Catch ex As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same PdvEmp lookup keyed by mPro, keeping column 1 in mNomProL. bolExiste is shared with
    ''' Leer_Emp and Leer_mAbr, so it must be read before another lookup overwrites it.
    ''' </summary>
    Private Sub Leer_Pro()

        Try

            mNomProL = ""
            bolExiste = False

            'Abre conexión con la base de datos
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            strPdv = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = @Cve"

            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            cmdPdv.Parameters.AddWithValue("@Cve", PreparaPrm(mPro))

            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand.Parameters.AddWithValue("@Cve", PreparaPrm(mPro))

            darPdv = cmdPdv.ExecuteReader()

            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        mNomProL = CStr(darPdv.GetString(1)).Trim
                    Catch ex As Exception
                        mNomProL = ""
                    End Try

                    bolExiste = True

                End If
            End If

        Catch ex As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Hides the button tied to each of positions 41 to 52 and 104 of mVecPos that holds "1". A
    ''' flag here can only hide a button, never show one again.
    ''' </summary>
    Private Sub Verificar_Botones()

        If Mid(mVecPos, 41, 1) = "1" Then btnReportes.Visible = False
        If Mid(mVecPos, 42, 1) = "1" Then btnCtasAbi.Visible = False
        If Mid(mVecPos, 43, 1) = "1" Then btnCtaAut.Visible = False
        If Mid(mVecPos, 44, 1) = "1" Then btnVtasDom.Visible = False
        If Mid(mVecPos, 45, 1) = "1" Then btnAdmMesas.Visible = False
        If Mid(mVecPos, 46, 1) = "1" Then btnESefectivo.Visible = False
        If Mid(mVecPos, 47, 1) = "1" Then btnMasOpciones.Visible = False
        If Mid(mVecPos, 48, 1) = "1" Then btnTrfCta.Visible = False
        If Mid(mVecPos, 49, 1) = "1" Then btnCredito.Visible = False
        If Mid(mVecPos, 50, 1) = "1" Then btnPluAgotado.Visible = False
        If Mid(mVecPos, 51, 1) = "1" Then btnIngInv.Visible = False
        If Mid(mVecPos, 52, 1) = "1" Then btnDuplicado.Visible = False
        If Mid(mVecPos, 104, 1) = "1" Then btnLibConcEmp.Visible = False

    End Sub
    ''' <summary>
    ''' Fills intB1 with 17 buttons at indexes 1 through 17 and leaves index 0 unset. The array must
    ''' already be sized for index 17.
    ''' </summary>
    Private Sub Cargar_Botones()

        intB1(1) = btnFinTurno
        intB1(2) = btnReportes
        intB1(3) = btnCtasAbi
        intB1(4) = btnCtaAut
        intB1(5) = btnVtasDom
        intB1(6) = btnAdmMesas
        intB1(7) = btnESefectivo
        intB1(8) = btnMasOpciones
        intB1(9) = btnOcuTec
        intB1(10) = btnTrfCta
        intB1(11) = btnCredito
        intB1(12) = btnPluAgotado
        intB1(13) = btnIngInv
        intB1(14) = btnDuplicado
        intB1(15) = btnLibConcEmp
        intB1(16) = btnSalir
        intB1(17) = btnExhTec

    End Sub
End Class
