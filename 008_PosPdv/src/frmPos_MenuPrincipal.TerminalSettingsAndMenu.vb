' Loads this terminal's setup from the PdvPos table into form-level fields and checks whether
' PdvEvoCfg holds a row for it. It also drives a small admin menu whose buttons minimize the
' window, show an info dialog, close the application or open a cash count. Each guarded action
' follows the same gate: a user dialog, then Leer_Emp, after which bolExiste and one character of
' mVecEmp decide access, and then a password dialog that compares mPswIng with mPswEmp. Every
' refusal goes through Exhibir_Mensaje, which also writes the message to PdvMsgErr. SQL text is
' built by concatenating PreparaStr literals, and every routine that uses the shared cnnBDPdv
' connection opens and closes it itself.
Imports System.IO
Imports System.IO.Ports
Imports System.Data.SqlClient
Partial Public Class frmPos_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the PdvPos row for mPos and copies its columns by ordinal into module fields. Each
    ''' column has its own Try, so a null or mistyped value gets a default and the rest of the row
    ''' still loads. Any other failure, including one raised inside Leer_Plu or Leer_Loc, is
    ''' swallowed by the outer Catch, so callers must check bolExistePos.
    ''' </summary>
    Private Sub Leer_Pos()

        Try
            ' mSec and mTip are preset to 1, so they keep a usable value when the row is missing
            ' or the query fails.
            mSec = 1
            mTip = 1
            bolExistePos = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            strPdv = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " & PreparaStr(mPos)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            ' This SelectCommand is never executed; the data comes from the reader on cmdPdv, and
            ' dapPdv is only disposed in the Finally.
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)

            darPdv = cmdPdv.ExecuteReader

            If darPdv.HasRows Then
                If darPdv.Read Then

                    Try
                        mTabIni = darPdv.GetString(2)
                    Catch ex As Exception
                        mTabIni = ""
                    End Try

                    Try
                        mStaPos = darPdv.GetString(3)
                    Catch ex As Exception
                        mStaPos = ""
                    End Try

                    Try
                        mVecPos = darPdv.GetString(4)
                    Catch ex As Exception
                        mVecPos = ""
                    End Try

                    ' Mid returns an empty string when the start is past the end, so a short or
                    ' empty mVecPos simply reads as flag off and never throws. When character 72
                    ' is "1", the rejection is shown and logged, and End then terminates the whole
                    ' process.
                    If Mid(mVecPos, 72, 1) = "1" Then
                        mMsg1 = "La terminal " & mPos & ", no es Pos."
                        mMsg1Aut = "NO  AUTORIZADO  -  Es tableta."
                        mintMsgAut = 0
                        Call Exhibir_Mensaje()
                        End
                    End If

                    ' These are cleared first so that values left from an earlier read don't
                    ' survive when flag 119 is off.
                    mPluK = ""
                    mNomLK = ""
                    ' With flag 119 on, the employee number comes from characters 197–200 and the
                    ' PLU key from 192–196 (trimmed). Both must be set before Leer_Plu is called.
                    If Mid(mVecPos, 119, 1) = "1" Then

                        Try
                            mEmp = Mid(mVecPos, 197, 4)
                        Catch ex As Exception
                            mEmp = ""
                        End Try

                        Try
                            mPluK = Mid(mVecPos, 192, 5).Trim
                        Catch ex As Exception
                            mPluK = ""
                        End Try

                        Call Leer_Plu()

                    End If

                    Try
                        ' If mVecPos is shorter than 100 characters, Mid returns a short or empty
                        ' string and not the "00000000" default. For example, a length of 95
                        ' yields only 3 characters.
                        mVecAut = Mid(mVecPos, 93, 8)
                    Catch ex As Exception
                        mVecAut = "00000000"
                    End Try

                    Try
                        mLoc = darPdv.GetString(5)
                    Catch ex As Exception
                        mLoc = ""
                    End Try

                    ' Leer_Loc runs only after mLoc has been taken from column 5.
                    Call Leer_Loc()

                    Try
                        strNomComPos = darPdv.GetString(6).Trim
                    Catch ex As Exception
                        strNomComPos = ""
                    End Try

                    Try
                        strTabPagPos = darPdv.GetString(7)
                    Catch ex As Exception
                        strTabPagPos = ""
                    End Try
                    mTabPag = strTabPagPos

                    Try
                        mNomImpNot = darPdv.GetString(8).Trim
                    Catch ex As Exception
                        mNomImpNot = ""
                    End Try

                    Try
                        strForNotPos = darPdv.GetString(9).Trim
                    Catch ex As Exception
                        ' An unreadable format column falls back to "000", which is also copied
                        ' into mForNot.
                        strForNotPos = "000"
                    End Try
                    mForNot = strForNotPos

                    ' Conectar_PanPre uses this number to build the port name "COM" & mPanPre. An
                    ' unreadable value gives 0.
                    Try
                        mPanPre = darPdv.GetInt32(10)
                    Catch ex As Exception
                        mPanPre = 0
                    End Try

                    Try
                        mComBascula = darPdv.GetInt32(11)
                    Catch ex As Exception
                        mComBascula = 0
                    End Try

                    ' Ordinals 12, 13 and 17 are skipped, so the PdvPos column order must stay as
                    ' this code expects.
                    Try
                        mSec = darPdv.GetInt32(14)
                    Catch ex As Exception
                        mSec = 1
                    End Try

                    Try
                        mModBascula = darPdv.GetInt32(15)
                    Catch ex As Exception
                        mModBascula = 0
                    End Try

                    Try
                        mLimCta = darPdv.GetDecimal(16)
                    Catch ex As Exception
                        mLimCta = 0
                    End Try

                    Try
                        mPluProInc = darPdv.GetString(18).Trim
                    Catch ex As Exception
                        mPluProInc = ""
                    End Try

                    Try
                        mTip = darPdv.GetInt32(19)
                    Catch ex As Exception
                        mTip = 1
                    End Try
                    ' A stored 0 is treated the same as an unreadable value and becomes 1.
                    If mTip = 0 Then mTip = 1

                    Try
                        mPropPos = darPdv.GetString(20).Trim
                    Catch ex As Exception
                        mPropPos = ""
                    End Try
                    ' An empty tip label falls back to the text "Propina".
                    If mPropPos = "" Then mPropPos = "Propina"

                    ' This is reached only after every column through ordinal 20 has been handled,
                    ' so a True value means the row was found and read.
                    bolExistePos = True

                End If
            End If
        Catch exc As Exception

        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            ' darPdv can still be Nothing if the connection or query failed before the reader was
            ' created, hence the guard.
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

        ' Credentials are checked even when the PdvPos read failed, so mbolCredBco is refreshed
        ' either way.
        Call Leer_Credenciales()

        ' The same character 145 lets btnMin minimize without asking for a login.
        If Mid(mVecPos, 145, 1) = "1" Then
            btnMinimizar.Visible = True
        Else
            btnMinimizar.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Sets mbolCredBco to True only when PdvEvoCfg has a row for mPos. The flag is reset after
    ''' Open, so if the connection fails it keeps its previous value.
    ''' </summary>
    Private Sub Leer_Credenciales()

        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            mbolCredBco = False

            strPdv = "SELECT * FROM PdvEvoCfg WHERE PdvEvoCfg_POS = " & PreparaStr(mPos)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)

            darPdv = cmdPdv.ExecuteReader

            If darPdv.HasRows Then
                If darPdv.Read Then
                    mbolCredBco = True
                End If
            End If
        Catch exc As Exception

        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub

    Private Sub ActivarInactivar_Emp()

        ' A blank strAct is written as SQL NULL, because PreparaStr turns blank input into NULL.
        ' The statement runs through Actualiza_datos, which opens its own connection.
        strPdv = "UPDATE PdvEmp SET PdvEmp_Sta = " & PreparaStr(strAct) & " WHERE PdvEmp_Cve = " & PreparaStr(mEmp)
        dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Call Actualiza_datos()

    End Sub

    Private Sub Inactivar_Cta()

        ' The UpdateCommand assigned next is not run; the statement is executed as strDatos by
        ' Actualiza_datos.
        strPdv = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
        dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Call Actualiza_datos()

    End Sub

    ''' <summary>
    ''' Errors are shown in a message box, and the caller then goes on.
    ''' </summary>
    Private Sub Actualiza_datos()
        ' Runs strDatos on cnnBDPdv, opening and closing the connection itself, so cnnBDPdv must
        ' already be closed when this is called.
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MsgBox(exc.Message)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDPdv without opening or closing it, so the caller must hold it open.
    ''' Any error is discarded silently.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception

        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal: blank or all-space input becomes the unquoted word NULL,
    ''' and anything else has its quotes doubled and is trimmed and wrapped. For example, " O'Neil "
    ''' becomes 'O''Neil'. A Nothing argument throws on Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & (strValor.Trim) & "'"
        End If

    End Function

    ''' <summary>
    ''' Callers set mMsg1, mMsg1Aut and mintMsgAut before calling. tmrHora is stopped while the
    ''' modal box is open and restarted after it closes, and only then is mMsg1 logged.
    ''' </summary>
    Private Sub Exhibir_Mensaje()

        Cursor.Current = Cursors.WaitCursor
        tmrHora.Enabled = False
        Dim frmPos_msg01 As New frmPos_Mensaje
        frmPos_msg01.ShowDialog()
        frmPos_msg01.Dispose()
        tmrHora.Enabled = True
        Cursor.Current = Cursors.Default

        Call Grabar_ErrLogMsg()

    End Sub

    Private Sub Grabar_ErrLogMsg()

        strMsgLog = mMsg1
        Try

            strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString

            strMsgLog = mMsg1
            ' The message is cut to its first 250 characters before the insert.
            If Len(strMsgLog) > 250 Then
                strMsgLog = Mid(strMsgLog, 1, 250)
            End If

            Try
                ' This INSERT has no column list, so PdvMsgErr must have exactly five columns in
                ' this order: time, terminal, employee, account and message. Blank values are
                ' stored as NULL, and any failure is swallowed so logging never interrupts the
                ' caller.
                strMsg = "INSERT INTO PdvMsgErr VALUES (" & PreparaStr(strFechaG) & "," & PreparaStr(mPos) & "," & PreparaStr(mEmp) & "," & PreparaStr(mCta) & "," & PreparaStr(strMsgLog) & ")"
                dapMsg.InsertCommand = New SqlCommand(strMsg, cnnBDMsg)
                cnnBDMsg.ConnectionString = modstrcnnBDPdv
                cnnBDMsg.Open()
                cmdMsg = New SqlCommand(strMsg, cnnBDMsg)
                cmdMsg.ExecuteNonQuery()
            Catch ex As Exception

            Finally
                cmdMsg.Dispose()
                cnnBDMsg.Close()
                cnnBDMsg.Dispose()
            End Try

        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' When character 145 of mVecPos is "1", the window minimizes with no login. Otherwise the
    ''' employee needs character 64 of mVecEmp set to "1" and a matching password. A blank stored
    ''' password shows an advisory but still minimizes, and every refusal leaves the window as it
    ''' is.
    ''' </summary>
    Private Sub btnMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMin.Click

        If Mid(mVecPos, 145, 1) = "1" Then
            Call Esconder_Botones()
            Me.WindowState = FormWindowState.Minimized
        Else
            Cursor.Current = Cursors.WaitCursor
            Dim frmpos_usu02 As New frmPos_Usuario
            frmpos_usu02.ShowDialog()
            frmpos_usu02.Dispose()
            Cursor.Current = Cursors.Default
            Call Leer_Emp()

            If bolExiste Then

                If Mid(mVecEmp, 64, 1) = "1" Then
                    Cursor.Current = Cursors.WaitCursor
                    Dim frmPos_psw02 As New frmPos_Password
                    frmPos_psw02.ShowDialog()
                    frmPos_psw02.Dispose()
                    Cursor.Current = Cursors.Default

                    If mPswEmp <> "" Then

                        If mPswIng = mPswEmp Then
                            Call Esconder_Botones()
                            Me.WindowState = FormWindowState.Minimized
                        Else
                            mMsg1 = "La contraseña de " & mEmp & ",  es incorrecta."
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Call Exhibir_Mensaje()
                            Call Esconder_Botones()
                        End If

                    Else
                        mMsg1 = "Se recomienda utilizar contraseña"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Call Exhibir_Mensaje()

                        Call Esconder_Botones()
                        Me.WindowState = FormWindowState.Minimized
                    End If
                Else
                    mMsg1 = "Opción no autorizada para el " & mEmp
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Call Exhibir_Mensaje()
                    Call Esconder_Botones()
                End If

            Else
                mMsg1 = "El número de empleado " & mEmp & ",  no existe."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
                Call Esconder_Botones()
            End If

        End If

    End Sub

    Private Sub btnInfZalvirio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfZalvirio.Click

        ' Shows the info dialog modally, then hides the menu buttons.
        Cursor.Current = Cursors.WaitCursor
        Dim frmpos_inf02 As New frmPos_Info
        frmpos_inf02.ShowDialog()
        frmpos_inf02.Dispose()
        Call Esconder_Botones()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' The employee needs character 8 of mVecEmp set to "1". Both the matching-password branch and
    ''' the blank-password branch end in Me.Close, but only the first one kills the kiosk process
    ''' and may restore the screen resolution.
    ''' </summary>
    Private Sub btnCerApl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerApl.Click

        Cursor.Current = Cursors.WaitCursor
        Dim frmPos_usu03 As New frmPos_Usuario
        frmPos_usu03.ShowDialog()
        frmPos_usu03.Dispose()
        Cursor.Current = Cursors.Default
        Call Leer_Emp()

        If bolExiste Then

            If Mid(mVecEmp, 8, 1) = "1" Then
                Cursor.Current = Cursors.WaitCursor
                Dim frmPos_psw03 As New frmPos_Password
                frmPos_psw03.ShowDialog()
                frmPos_psw03.Dispose()
                Cursor.Current = Cursors.Default

                If mPswEmp <> "" Then

                    If mPswIng = mPswEmp Then
                        Me.VerificationControl.Active = True
                        Call Esconder_Botones()
                        Beep()
                        ' Only the first process named ZalvirioKio is killed. If the kill fails, the
                        ' close still goes ahead.
                        Dim procesosKiosko() As Process = Process.GetProcessesByName("ZalvirioKio")
                        If procesosKiosko.Length > 0 Then
                            Try
                                procesosKiosko(0).Kill()
                            Catch ex As Exception
                            End Try
                        End If

                        ' intCtaAbi is only reported here; the close goes ahead however many
                        ' accounts are open.
                        If intCtaAbi > 0 Then
                            Beep()
                            mMsg1 = "Hay  " & (intCtaAbi.ToString) & "  cuentas abiertas."
                            mMsg1Aut = "INFORMACION"
                            mintMsgAut = 0
                            Call Exhibir_Mensaje()
                        End If

                        ' The resolution is restored only when c:\PosDocs\Res.txt is absent and
                        ' the stored size is not 1024×768. For example, a stored 1280×1024 calls
                        ' SetResolution(1280, 1024, 32), while a stored 1024×768 skips the call.
                        If Not File.Exists("c:\PosDocs\Res.txt") Then
                            If Not (intWidht = 1024 And intHeight = 768) Then
                                ControlResolucion.SetResolution(intWidht, intHeight, 32)
                            End If
                        End If

                        Me.Close()

                    Else
                        mMsg1 = "La contraseña de " & mEmp & ",  es incorrecta."
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Call Exhibir_Mensaje()
                        Call Esconder_Botones()
                    End If

                Else
                    mMsg1 = "Se recomienda utilizar contraseña"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Call Exhibir_Mensaje()
                    Me.VerificationControl.Active = True
                    Call Esconder_Botones()
                    ' With a blank password, the form is hidden before the messages and the close,
                    ' and no kiosk kill or resolution restore happens.
                    Me.Visible = False

                    If intCtaAbi > 0 Then
                        Beep()
                        mMsg1 = "Hay  " & (intCtaAbi.ToString) & "  cuentas abiertas."
                        mMsg1Aut = "INFORMACION"
                        mintMsgAut = 0
                        Call Exhibir_Mensaje()
                    End If

                    Beep()

                    Me.Close()

                End If
            Else
                mMsg1 = "Opción no autorizada para el " & mEmp
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
                Call Esconder_Botones()
            End If

        Else
            mMsg1 = "El número de empleado " & mEmp & ",  no existe."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            Call Esconder_Botones()
        End If

    End Sub

    Private Sub btnArqCaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArqCaj.Click

        ' Character 92 of mVecPos blocks the cash count for the whole terminal before any user is
        ' asked for.
        If Mid(mVecPos, 92, 1) = "1" Then
            mMsg1 = "Opción no autorizada."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            Call Esconder_Botones()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Dim frmPos_usu04 As New frmPos_Usuario
        frmPos_usu04.ShowDialog()
        frmPos_usu04.Dispose()
        Cursor.Current = Cursors.Default

        Call Leer_Emp()

        If bolExiste Then

            ' Character 80 of mVecEmp grants the cash count. A blank stored password still opens
            ' frmPos_AltaArqueo after the advisory message.
            If Mid(mVecEmp, 80, 1) = "1" Then
                Cursor.Current = Cursors.WaitCursor
                Dim frmPos_psw04 As New frmPos_Password
                frmPos_psw04.ShowDialog()
                frmPos_psw04.Dispose()
                Cursor.Current = Cursors.Default

                If mPswEmp <> "" Then

                    If mPswIng = mPswEmp Then
                        Dim frmPos_AltArq As New frmPos_AltaArqueo
                        frmPos_AltArq.ShowDialog()
                        frmPos_AltArq.Dispose()
                        Call Esconder_Botones()
                    Else
                        mMsg1 = "La contraseña de " & mEmp & ",  es incorrecta."
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Call Exhibir_Mensaje()
                        Call Esconder_Botones()
                    End If

                Else
                    mMsg1 = "Se recomienda utilizar contraseña"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Call Exhibir_Mensaje()
                    Dim frmPos_AltArq As New frmPos_AltaArqueo
                    frmPos_AltArq.ShowDialog()
                    frmPos_AltArq.Dispose()
                    Call Esconder_Botones()
                End If
            Else
                mMsg1 = "Opción no autorizada."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
                Call Esconder_Botones()
            End If

        Else
            mMsg1 = "El número de empleado " & mEmp & ",  no existe."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            Call Esconder_Botones()
        End If

    End Sub

    Private Sub btnSal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSal.Click
        Call Esconder_Botones()
    End Sub

    ''' <summary>
    ''' Shows the same five buttons that Esconder_Botones hides. btnMinimizar is not part of this
    ''' set.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        btnMin.Visible = True
        btnInfZalvirio.Visible = True
        btnCerApl.Visible = True
        btnArqCaj.Visible = True
        btnSal.Visible = True
    End Sub

    Private Sub Esconder_Botones()
        btnMin.Visible = False
        btnInfZalvirio.Visible = False
        btnCerApl.Visible = False
        btnArqCaj.Visible = False
        btnSal.Visible = False
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress

        ' The default insertion is suppressed, and the box text is rebuilt from strCve, which is
        ' the real buffer.
        e.Handled = True

        Select Case e.KeyChar
            Case Chr(13)  'Enter

                Try
                    ' Text ending in "?" is treated as a card read: the employee number is
                    ' characters 14–17 and strCodSeg is characters 2–4. Text shorter than 17
                    ' characters, or empty text (Substring(-1)), throws into the empty Catch, so
                    ' Proceso_Enter is not called.
                    If (txtCve.Text).Substring(txtCve.Text.Length - 1) = "?" Then
                        mEmp = (txtCve.Text).Substring(13, 4)
                        strCve = mEmp
                        strBanda = txtCve.Text
                        strCodSeg = Mid(strBanda, 2, 3)
                    Else
                        mEmp = txtCve.Text
                    End If

                    Call Proceso_Enter()
                    ' strBanda holds the card text only for the duration of Proceso_Enter. strCve
                    ' is not cleared here.
                    strBanda = ""

                Catch exc As Exception

                End Try

            ' Drops the last character of strCve and moves the caret back to the end.
            Case Chr(8) 'Suponemos que es BackSpace
                If Len(strCve) <> 0 Then
                    strCve = Mid$(strCve, 1, Len(strCve) - 1)
                    txtCve.Text = strCve
                    txtCve.Select(txtCve.Text.Length, 0) ' Pone el cursor al final del texto
                End If
            ' Any other character, including non-printing ones, is appended to strCve.
            Case Else
                strCve = strCve + e.KeyChar.ToString
                txtCve.Text = strCve
                txtCve.Select(txtCve.Text.Length, 0) ' Pone el cursor al final del texto
        End Select

    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        Try
            ' Text that starts with ";" or "%" is left to accumulate until a real Enter. Any other
            ' text longer than 3 characters sets mEmp and sends an Enter, which returns through
            ' txtCve_KeyPress as Chr(13). So typing "1234" submits itself on the fourth key.
            If txtCve.TextLength > 3 AndAlso txtCve.Text.Substring(0, 1) <> ";" AndAlso txtCve.Text.Substring(0, 1) <> "%" Then 'Identificar cuando se termina el código en digitalizado
                txtCve.Focus()
                mEmp = txtCve.Text
                If txtCve.Text = "" Then
                Else
                    SendKeys.Send("{ENTER}")
                End If
            End If
            Call Cursor_AlFinal()

        Catch exc As Exception

        End Try

    End Sub

    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Call Cursor_AlFinal()
    End Sub

    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' After DeselectAll, SelectionLength is 0, so the caret lands just after the last
        ' character.
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub

    ''' <summary>
    ''' Opens the display port named "COM" &amp; mPanPre at 9600 baud. mBolPanPre becomes True only
    ''' once Open succeeds, and it stays True even if a later send fails. The display is then
    ''' cleared with Chr(12), a ready line is sent, and the two lines (a fixed name and the current
    ''' time) are shown. A port that fails to open leaves mBolPanPre False, and any error is
    ''' swallowed.
    ''' </summary>
    Private Sub Conectar_PanPre()
        port = "COM" & mPanPre
        bauds = "9600"
        mBolPanPre = False
        Try
            Call CommPortSetup()
            mySerialPort.Open()
            mBolPanPre = True
            'Primera Línea
            strLinea1 = "COMERCIAL EJEMPLO SA"
            strLinea2 = Format(Now, "dd/MM/yyyy HH:mm:ss").ToString
            sendCustDisp(Chr(12))
            sendCustDisp(port & " Ready!")
            Call ExhibirPanPre(strLinea1, strLinea2)
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets 8 data bits, no parity, one stop bit and no handshake. The string in bauds is converted
    ''' implicitly to the integer BaudRate.
    ''' </summary>
    Private Sub CommPortSetup()
        With mySerialPort
            .PortName = port
            .BaudRate = bauds
            .DataBits = 8
            .Parity = Parity.None
            .StopBits = StopBits.One
            .Handshake = Handshake.None
        End With
    End Sub

End Class
