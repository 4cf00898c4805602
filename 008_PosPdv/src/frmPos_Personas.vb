' Drives a modal touch-keypad form that takes a number of up to three digits and writes it to the
' PdvCta row for mPtr, then closes. Digits come from on-screen buttons or the keyboard and collect
' in strCve. Proceso_Enter checks the number against flag characters in mVecPos, may show extra
' dialogs, and saves it through Actualizar_Per and Actualiza_datos. The exit button takes another
' path: Verificar_Cuenta may delete the account row, and the row's status is reset. On load, when
' flag 61 is on, the button styles are read from the vwBas view (tabs 3 and 7).
Imports System.Threading

Public Class frmPos_Personas

    Private cnnBDBas As New SqlClient.SqlConnection
    Private cnnBDCta As New SqlClient.SqlConnection
    Private cnnBDSum As New SqlClient.SqlConnection
    Private cnnBDCdx2 As New SqlClient.SqlConnection
    Private cnnBDBas7 As New SqlClient.SqlConnection

    Private dapCta As New SqlClient.SqlDataAdapter
    Private cmdCta As New SqlClient.SqlCommand
    Private darCta As SqlClient.SqlDataReader
    Private dasCta As New DataSet
    Private davCta As New DataView
    Private datCta As New DataTable

    Private dapCdx2 As New SqlClient.SqlDataAdapter
    Private cmdCdx2 As New SqlClient.SqlCommand
    Private darCdx2 As SqlClient.SqlDataReader
    Private dasCdx2 As New DataSet
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable
    Private strCdx2 As String

    Private dapBas As New SqlClient.SqlDataAdapter
    Private dasBas As New DataSet
    Private darBas As SqlClient.SqlDataReader
    Private cmdBas As New SqlClient.SqlCommand
    Private strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable

    Private cmdSum As New SqlClient.SqlCommand
    Private strSum As String
    Private bolExisteCta As Boolean
    ''' <summary>
    ''' Keypad buttons by layout number, filled by Cargar_teclado. Slots 1 to 13 are used and slot 0
    ''' stays Nothing, so an aBtn value of 0 or above 13 fails inside the Try blocks of
    ''' Asignar_BotonPanTeclado and leaves the buttons unchanged.
    ''' </summary>
    Private intB3(13) As Button
    ''' <summary>
    ''' Colour found by Leer_Color and applied by both button-styling routines.
    ''' </summary>
    Private strColor As Color

    Private Sub frmPos_Personas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The timer keeps lblHora and lblFecha current until the form closes.
        Timer1.Enabled = True
        lblHora.Text = TimeOfDay.ToLongTimeString
        lblFecha.Text = Now.Date.ToShortDateString
        txtCve.Text = ""
        lblNom.Text = mEmp & "  " & mAut & "  " & mNomEmpL
        lblPos.Text = mPos
        lblloc.Text = mLoc
        ' Exhibe_Teclado reads vwBas rows for this tab, so the value must be set before the
        ' styling block below.
        intTab = 3
        strCve = ""

        ' Buttons are styled from the database only when character 61 of mVecPos is "1" and
        ' mExisteBotPer is set. Combo_Colores must run before either styling pass, because
        ' Leer_Color finds colours through the combo's items.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                Combo_Colores()
                Cargar_teclado()
                Exhibe_Teclado()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
                Try
                    GroupBox2.BackColor = mColor
                Catch ex As Exception
                End Try
            End If
        End If

        ' When mRes is 1, the form is scaled to mWidht by mHeight and then centred.
        If mRes = 1 Then
            Dim clsResize_frmPos_Personas As New claseResizeForm
            clsResize_frmPos_Personas.ResizeForm(Me, mWidht, mHeight)
            CenterToScreen()
        End If

        txtCve.Focus()

    End Sub

    Private Sub frmPos_Personas_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Timer1.Enabled = False

    End Sub

    ''' <summary>
    ''' Digits entered so far. The keypad buttons and the KeyPress handler append to it and mirror
    ''' it into txtCve. Proceso_Enter reloads it from txtCve.Text, so edits made straight in the
    ''' text box also count.
    ''' </summary>
    Dim strCve As String

    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click

        ' The "00" key appends two zeros in one press, so "5" becomes "500".
        strCve = strCve & "00"
        txtCve.Text = strCve

    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click

        strCve = strCve & "0"
        txtCve.Text = strCve

    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click

        strCve = strCve & "1"
        txtCve.Text = strCve

    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click

        strCve = strCve & "2"
        txtCve.Text = strCve

    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click

        strCve = strCve & "3"
        txtCve.Text = strCve

    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click

        strCve = strCve & "4"
        txtCve.Text = strCve

    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click

        strCve = strCve & "5"
        txtCve.Text = strCve

    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click

        strCve = strCve & "6"
        txtCve.Text = strCve

    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click

        strCve = strCve & "7"
        txtCve.Text = strCve

    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click

        strCve = strCve & "8"
        txtCve.Text = strCve

    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click

        strCve = strCve & "9"
        txtCve.Text = strCve

    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click

        ' The Enter key on the on-screen keypad and Enter or Down in txtCve (see txtCve_KeyDown)
        ' run the same checks.
        Proceso_Enter()

    End Sub

    Private Sub Proceso_Enter()

        ' Checks run in order, and the first one that fails shows a message, refocuses txtCve and
        ' leaves the form open. An empty entry counts as 1.
        strCve = txtCve.Text
        If strCve = "" Then strCve = "1"
        ' Length is counted before any number is parsed, so "0012" is rejected even though its
        ' value is 12.
        If Len(strCve) > 3 Then
            mMsg1 = "Excede máximo de 3 dígitos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            txtCve.Focus()
            Exit Sub
        End If
        ' Zero is allowed only when character 91 of mVecPos is "1". Val("00") is 0, so "00" is
        ' rejected the same way as "0".
        If Mid(mVecPos, 91, 1) <> "1" Then
            If Val(strCve) = 0 Then
                mMsg1 = "Asignar valor diferente a 0"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                txtCve.Focus()
                Exit Sub
            End If
        End If

        mPer = strCve

        ' When character 67 of mVecPos is "1", the value is capped at 9. For example, "12" is
        ' rejected with a message, and "9" goes on.
        If Mid(mVecPos, 67, 1) = "1" Then
            If mPer > 9 Then
                mMsg1 = "Tiene activado nota por persona"
                mMsg1Aut = "NO  AUTORIZADO  -  Máximo 9 notas"
                mintMsgAut = 0
                Exhibir_Mensaje()
                txtCve.Focus()
                Exit Sub
            End If
        End If

        ' mHom receives the same number as mPer, so Actualizar_Per writes one value to both
        ' columns unless the frmPos_AsignarSexo dialog below changes mHom or mPer.
        mHom = CInt(mPer)

        ' When character 14 of mVecPos is "1", a further modal dialog opens before the update. It
        ' runs before Actualizar_Per, so any change it makes to mPer or mHom is saved.
        If Mid(mVecPos, 14, 1) = "1" Then
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim FrmPos_AsignarSexo As New frmPos_AsignarSexo
            FrmPos_AsignarSexo.ShowDialog()
            FrmPos_AsignarSexo.Dispose()
            Windows.Forms.Cursor.Current = Cursors.Default
        End If

        ' bolErrDatos is set by Actualiza_datos. On failure the form stays open, so the user can
        ' press Enter again.
        Actualizar_Per()
        If bolErrDatos Then
            mMsg1 = "Error al guardar personas"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            txtCve.Focus()
            Exit Sub
        End If

        ' The timer is stopped before Close, so no tick runs against a closing form.
        Timer1.Enabled = False
        Me.Close()

    End Sub

    Private Sub Exhibir_Mensaje()

        ' Callers set mMsg1, mMsg1Aut and mintMsgAut before calling. The message form is modal, so
        ' the caller continues only after it is dismissed.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim FrmPos_Mensaje As New frmPos_Mensaje
        FrmPos_Mensaje.ShowDialog()
        FrmPos_Mensaje.Dispose()
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Dim strCta As String

    Private Sub Actualizar_Per()

        ' Both values go through PreparaStr, so each is sent as a quoted, trimmed literal. For
        ' mPer "3" the statement reads PdvCta_Per = '3', PdvCta_Hom = '3'.
        strCta = "UPDATE PdvCta SET PdvCta_Per = " & PreparaStr(mPer) & _
                                " ,PdvCta_Hom = " & PreparaStr(CStr(mHom)) & _
                                " WHERE PdvCta_Con = " & PreparaStr(CStr(mPtr))
        ' The statement runs through Actualiza_datos by way of strDatos. The adapter's
        ' UpdateCommand is only assigned here.
        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos()

    End Sub

    ''' <summary>
    ''' SQL text handed from each caller to Actualiza_datos.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' Reset to False at the start of every Actualiza_datos call and set to True when the statement
    ''' throws. Only Proceso_Enter reads it.
    ''' </summary>
    Dim bolErrDatos As Boolean

    ''' <summary>
    ''' This opens the shared cnnBDCta, runs strDatos and closes it again. The connection string is
    ''' set before every Open. Any exception is swallowed, and bolErrDatos is set so callers can tell
    ''' that the statement did not run.
    ''' </summary>
    Private Sub Actualiza_datos()

        bolErrDatos = False
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrDatos = True
        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try

    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        mSalPer = "1"
        Timer1.Enabled = False
        Me.Close()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Refreshes the clock labels on every timer tick.
        lblHora.Text = TimeOfDay.ToLongTimeString
        lblFecha.Text = Now.Date.ToShortDateString

    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input becomes the bare word NULL. Any other input has single quotes
    ''' doubled and is wrapped in quotes after trimming. For example, "O'Neil " gives 'O''Neil' and
    ''' "7" gives '7'.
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
    ''' The first two characters of the current directory, for example "C:" from "C:\Pos", become
    ''' the root of these paths. Grabar_ErrLog builds its log path the same way.
    ''' </summary>
    Private strPathBtnCua As String = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Cuadrados"
    Private strPathBtnRed As String = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Redondos"
    Private strPathBtnPla As String = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Planos"
    Private strBoton As String

    ''' <summary>
    ''' Loads strBoton as the exit button's background. A missing or unreadable file leaves the
    ''' button without an image instead of throwing.
    ''' </summary>
    Private Sub Asignar_BtnSalir()

        Try
            btnSalir.BackgroundImage = Image.FromFile(strBoton)
        Catch ex As Exception
            btnSalir.BackgroundImage = Nothing
        End Try

    End Sub

    Private Sub btnSalir_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click

        ' The exit runs in three steps: it may delete an empty account, then resets PdvCta_Sta to
        ' '0' for mPtr, then sets mSalPer and mSalirOrd before closing.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Any exception from Verificar_Cuenta only closes cnnBDSum, and the status update below
        ' still runs.
        Try
            Verificar_Cuenta()
        Catch ex As Exception
            cnnBDSum.Close()
        End Try
        strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " WHERE PdvCta_Con = " & PreparaStr(CStr(mPtr))
        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos()

        ' mSalPer "1" is also set by btnSalir_Click. mSalirOrd is set only on this path.
        mSalPer = "1"
        mSalirOrd = 1
        Timer1.Enabled = False

        Windows.Forms.Cursor.Current = Cursors.Default

        Me.Close()

    End Sub

    ''' <summary>
    ''' Deletes the account row only when vwCta shows exactly one match for mPtr, mCta and aStaAbi
    ''' '0', and vwCdx still has no rows for mPtr after three checks about one second apart.
    ''' </summary>
    Private Sub Verificar_Cuenta()

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        ' Open and the polling ExecuteScalar calls sit outside any Try, so a database failure here
        ' propagates to the exit click handler, which closes the connection and goes on with the
        ' exit.
        cnnBDSum.Open()

        Dim sngresultado As Object
        ' A failed or DBNull count is treated as 0, which skips the deletion check entirely.
        strSum = "SELECT COUNT(aCon) FROM vwCta WHERE aCon = " & PreparaStr(CStr(mPtr)) & " AND aCta = " & PreparaStr(mCta) & " AND aStaAbi = " & PreparaStr("0")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)

        Try
            sngresultado = cmdSum.ExecuteScalar
            If IsDBNull(sngresultado) Then
                intCta = 0
            Else
                intCta = CInt(sngresultado)
            End If
        Catch ex As Exception
            intCta = 0
        End Try

        ' Counts of 0 or of 2 and more both skip the polling, so only a single matching row can
        ' lead to a delete.
        If intCta = 1 Then

            strSum = "SELECT COUNT(aCve) FROM vwCdx WHERE aPtr = " & PreparaStr(CStr(mPtr))
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
            intSum = 0
            ' Attempts 1 and 2 leave the loop as soon as the count is nonzero. Attempt 3 deletes
            ' when it is still zero. A DBNull result on any attempt moves on without deleting.
            For intKont = 1 To 3
                Select Case intKont
                    Case 1
                        sngresultado = cmdSum.ExecuteScalar
                        If Not IsDBNull(sngresultado) Then
                            intSum = CInt(sngresultado)
                            ' A nonzero Integer converts to True here, so any count of 1 or more
                            ' ends the polling.
                            If intSum Then
                                Exit For
                            End If
                        End If
                    Case 2
                        ' Thread.Sleep blocks the calling thread. With three zero counts, the exit
                        ' waits about two seconds before the delete.
                        Thread.Sleep(1000)
                        sngresultado = cmdSum.ExecuteScalar
                        If Not IsDBNull(sngresultado) Then
                            intSum = CInt(sngresultado)
                            If intSum Then
                                Exit For
                            End If
                        End If
                    Case 3
                        Thread.Sleep(1000)
                        sngresultado = cmdSum.ExecuteScalar
                        If Not IsDBNull(sngresultado) Then
                            intSum = CInt(sngresultado)
                            ' The delete happens only on the third attempt with a count of zero. A
                            ' DBNull count here deletes nothing.
                            If intSum = 0 Then
                                Elimina_CtaVacia()
                            Else
                                Exit For
                            End If
                        End If
                End Select
            Next intKont

        End If

        ' Close and Dispose are reached only when no exception escaped above. Otherwise,
        ' btnSalir_Click_1 closes the connection.
        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

    Private Sub Elimina_CtaVacia()

        ' The delete is limited to the row that matches both mPtr and mCta. It then gets a log
        ' line, so each removal leaves a trace.
        strCta = "DELETE PdvCta WHERE PdvCta_Con = " & PreparaStr(CStr(mPtr)) & " AND PdvCta_Cta = " & PreparaStr(mCta)
        dapCta.DeleteCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos()
        ' The log line records mPtr, mCta, mPos and intCdx.
        strmsgLog = "Personas Borra cuenta Ptr:" & mPtr.ToString & "  Cta:" & mCta & "  Pos:" & mPos & "  Cdx:" & intCdx.ToString
        Grabar_ErrLog()

    End Sub

    Dim strmsgLog As String
    Dim intCdx As Integer

    Private Sub Grabar_ErrLog()

        Dim objWriter As IO.StreamWriter = Nothing
        Try
            ' Opens the log file for append (True), with one file per mPos under the current
            ' drive. A failure to open or write is swallowed, so logging never stops the exit
            ' path.
            objWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SybeDex\Bitacoras\Pdv\Bitacora_Pos" & mPos & ".log", True)
            ' The timestamp is upper-cased, so the month abbreviation appears in capitals before
            ' the message.
            objWriter.WriteLine((Format(Now, "dd-MMM-yyyy  HH:mm:ss  ")).ToUpper & strmsgLog)
            objWriter.Close()
        Catch ex As Exception
            If objWriter IsNot Nothing Then objWriter.Dispose()
        End Try

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        ' Backspace on an empty entry does nothing. Otherwise, the last character is dropped, so
        ' "123" becomes "12".
        If Len(strCve) = 0 Then Exit Sub
        strCve = Mid(strCve, 1, Len(strCve) - 1)
        txtCve.Text = strCve
        Cursor_AlFinal()

    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown

        ' Down acts like Enter, so either key confirms the entry from the text box.
        If e.KeyCode = Windows.Forms.Keys.Enter Or e.KeyCode = Windows.Forms.Keys.Down Then
            Proceso_Enter()
        End If

    End Sub

    Private Sub frmPos_Personas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Return, Tab and Escape are marked handled first, so they never reach the Select below.
        ' Digits and other control characters pass. Everything else is discarded.
        If e.KeyChar = Chr(Keys.Return) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If

        ' Every key that passes is marked handled, so the text box never inserts it itself.
        ' Instead, strCve is updated and copied back, which keeps strCve and txtCve the same.
        If e.Handled = False Then
            e.Handled = True
            Select Case e.KeyChar
                Case Chr(Keys.Enter)
                    Proceso_Enter()
                    Exit Sub
                Case Chr(Keys.Back)
                    If Len(strCve) = 0 Then Exit Sub
                    strCve = Mid(strCve, 1, Len(strCve) - 1)
                    txtCve.Text = strCve
                    txtCve.Select(txtCve.Text.Length, 0)
                    Exit Sub
                Case Else
                    ' Typed digits are appended without a length check. The three-digit limit is
                    ' checked only in Proceso_Enter.
                    strCve = strCve & e.KeyChar.ToString
                    txtCve.Text = strCve
                    txtCve.Select(txtCve.Text.Length, 0)
            End Select
        End If

    End Sub

    Private Sub Asignar_txtCve()

        txtCve.Text = strCve
        Cursor_AlFinal()

    End Sub

    Private Sub Cursor_AlFinal()

        txtCve.Focus()
        txtCve.DeselectAll()
        ' DeselectAll makes SelectionLength 0, so the caret ends up after the last character.
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length

    End Sub

    Private Sub Cargar_teclado()

        ' The array index is the aBtn number stored in vwBas. For example, aBtn 1 styles btn0 and
        ' aBtn 13 styles btnEnter.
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
        intB3(11) = btn00
        intB3(12) = btnBack
        intB3(13) = btnEnter

    End Sub

    Private intCta As Integer
    Private intSum As Integer
    Private intKont As Integer
    Private intI As Integer
    Private intPan As Integer
    Private intBtn As Integer
    Private strTxt As String
    Private strAdj As String
    Private strImgX As String
    Private intExhTxt As Integer
    Private intNegBla As Integer
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intTab As Integer
    Private intLet As Integer

    Private Sub Exhibe_Teclado()

        Leer_BtnTeclado()
        ' Each row is styled independently. A missing or unconvertible column falls back to its
        ' default (no text, no image, text shown, white letters, size 4, bold) instead of stopping
        ' the loop.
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
                ' A DBNull aTxt fails on Trim and becomes an empty caption.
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
                ' The default size 4 becomes a 10-point font, because Asignar_BotonPanTeclado adds
                ' 6.
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas.Item(intI)("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try

            Asignar_BotonPanTeclado()
        Next intI

    End Sub

    Private Sub Leer_BtnTeclado()

        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            ' Rows are ordered by aBtn. When the query fails, davBas keeps its earlier contents
            ' and the loop in Exhibe_Teclado styles whatever those hold.
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(intTab)) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If Not (dasBas Is Nothing) Then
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

    Private Sub Asignar_BotonPanTeclado()

        Try
            ' Clearing the image and colour first means a row with neither a valid file nor a
            ' known colour leaves the button plain instead of keeping an older look.
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' An aImg value that starts with a drive letter and ":\" is loaded as an image file. Any
            ' other value is treated as a colour name.
            If Not Mid(strAdj, 2, 2) = ":\" Then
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
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception
                End Try
            End If
            ' aLet 0 gives black text and 1 gives white. Any other value leaves the foreground
            ' colour as it was.
            Try
                Select Case intNegBla
                    Case 0 : intB3(intBtn).ForeColor = Color.Black
                    Case 1 : intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try
            ' Font size is the stored size plus 6, for example 4 gives 10 points. aNorNeg 0 is
            ' regular and 1 is bold, and other values keep the current font.
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0 : intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1 : intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' aExhTxt 0 shows the stored caption and 1 blanks it. Any other value leaves the button's
        ' current text.
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strTxt
                Catch ex As Exception
                End Try
            Case 1
                Try
                    intB3(intBtn).Text = ""
                Catch ex As Exception
                End Try
        End Select

    End Sub

    Private Sub Combo_Colores()

        BindWebColors()

    End Sub

    Private Sub BindWebColors()

        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        ' The combo lists every KnownColor name, and sorting happens after they are added.
        ' Leer_Color relies on this list to turn a stored name into a Color.
        Dim s As String() = System.Enum.GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(s)
        cmbWebColor.Sorted = True

    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem

        ' Index -1 is drawn when the combo has no current item. There is nothing to paint then.
        If (e.Index = -1) Then Exit Sub

        Dim br As Brush
        ' Each item is drawn as a 30-pixel bordered swatch of its own colour, followed by its name
        ' at x = 35.
        br = New SolidBrush(Color.FromName(CType(cmbWebColor.Items(e.Index), String)))
        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(br, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        br.Dispose()
        e.Graphics.DrawString(CType(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, System.Drawing.Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()

    End Sub

    Private Sub Leer_Color()

        ' With no name given, the colour becomes Nothing (Color.Empty) and the combo is left
        ' untouched.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If

        Try
            ' The selection is cleared first, so an unknown name leaves SelectedIndex at -1.
            ' Items(-1) then throws and the colour falls back to Nothing instead of keeping the
            ' previous match.
            cmbWebColor.SelectedIndex = -1
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception
        End Try

        Try
            strColor = Color.FromName(CType(cmbWebColor.Items(cmbWebColor.SelectedIndex), String))
        Catch ex As Exception
            strColor = Nothing
        End Try

    End Sub

    Private Sub Cargar_OtrosBotones()

        intB7(1) = btnSalir

    End Sub

    Private Sub Exhibir_OtrosBotones()

        Leer_BtnBas7()
        ' Only the row with aBtn 58 in tab 7 is used, and it is mapped to slot 1, which is
        ' btnSalir. Every other row is ignored.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
            End Select
        Next intI

    End Sub

    Private strBas7 As String
    Private dapBas7 As New SqlClient.SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlClient.SqlDataReader
    Private cmdBas7 As New SqlClient.SqlCommand
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    Private intB7(1) As Button

    Private Sub Asignar_Boton()

        Try
            ' These reads use the shared intI, so Asignar_Boton must be called from inside the
            ' Exhibir_OtrosBotones loop, where intI points at the current row.
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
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

        Asignar_BotonPan()

    End Sub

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
            ' Uses the same rules as the keypad: aLet 0 or 1 picks black or white, a drive path
            ' loads an image and any other value is looked up as a colour name. Here the caption
            ' is set before the font.
            Select Case intLet
                Case 0 : intB7(intBtn).ForeColor = Color.Black
                Case 1 : intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        If Not Mid(strAdj, 2, 2) = ":\" Then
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
        Else
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        Try
            Select Case intExhTxt
                Case 0 : intB7(intBtn).Text = strTxt
                Case 1 : intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        ' The size rule matches the keypad, with stored size plus 6 points.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0 : intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1 : intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Leer_BtnBas7()

        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' The tab number is fixed at 7 here, whereas the keypad query uses intTab.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(7)) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not (dasBas7 Is Nothing) Then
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

End Class
