' Collects one numeric key from the operator and hands it back through shared module values such
' as mCaj, mTerBan and mEmp, then closes. The shared mode value mSta picks what the key is:
' cashier, card, terminal, location, payment PLU, promoter, delivery person, room, seller, bank
' terminal, group or manager number. Input comes from the on-screen keypad, the keyboard,
' card-swipe text, a lookup dialog or a fingerprint match. The running key is kept in strCve and
' mirrored into txtCve, and a change to txtCve can submit by itself by sending Enter. Submission
' runs through Proceso_Enter, which checks the length, handles special codes and closes the form.
' On load the form places itself for the screen size and, when configured, restyles its keypad and
' lookup button from rows of the vwBas view.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.IO

Public Class frmPos_AsignarCajero

    ''' <summary>
    ''' Connection used by Leer_BtnTeclado to read the keypad styles. It is opened, closed and
    ''' disposed inside that call, and the adapter, dataset and view below hold its result.
    ''' </summary>
    Private cnnBDBas As New SqlConnection()
    Private cnnBDBas7 As New SqlConnection()
    ''' <summary>
    ''' Objects used by Leer_BtnBas7 for the aTab 7 rows. davBas7 keeps the rows after the dataset
    ''' is disposed, and Asignar_Boton reads them by index.
    ''' </summary>
    Private dapBas7 As New SqlDataAdapter()
    Private dasBas7 As New DataSet()
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView()
    Private datBas7 As New DataTable()
    '-----------------------------------------------------
    'Checar posicion------
    Private strCve As String
    ''' <summary>
    ''' Base left and top for a 1024x768 screen. Verificar_Posicion scales both in place, so it must
    ''' run once per form instance or the scaling compounds.
    ''' </summary>
    Dim intL As Integer = 564
    Dim intT As Integer = 123
    Dim f_HeightRatio As Single = 0
    Dim f_WidthRatio As Single = 0
    ''' <summary>
    ''' Reference resolution used as the divisor for the screen ratios. The two fields below read
    ''' the real primary screen size when the form is constructed.
    ''' </summary>
    Dim i_StandardWidth As Integer = 1024
    Dim i_StandardHeight As Integer = 768
    Dim i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Dim i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height
    '---------Aparencia de botones -------
    Private dapBas As New SqlDataAdapter()
    Private dasBas As New DataSet()
    Private darBas As SqlDataReader
    Private cmdBas As New SqlCommand
    Private strBas As String
    Private davBas As New DataView()
    Private datBas As New DataTable()
    ''' <summary>
    ''' Keypad buttons by slot. Cargar_teclado fills slots 1 to 13, and slot 0 stays Nothing, so a
    ''' vwBas row whose aBtn is 0 or above 13 changes no button.
    ''' </summary>
    Dim intB3(13) As Button
    Dim intB7(5) As Button
    ''' <summary>
    ''' Slot 1 receives btnProRep in Cargar_Btn. Exhibe_BtnRep indexes this array with intI, so intI
    ''' must be 1 when it runs.
    ''' </summary>
    Dim btn(1) As Button
    ''' <summary>
    ''' Shared scratch fields. The readers (Exhibe_Teclado, Asignar_Boton) write intBtn, strTxt,
    ''' strAdj, intExhTxt, intLet, intTamLet and intNorNeg, and the painters take no parameters and
    ''' read them back. Each reader must therefore run just before its painter. intI is both a row
    ''' index and a loop counter.
    ''' </summary>
    Dim intI As Integer, intPan As Integer, intBtn As Integer, intExhTxt As Integer
    Dim intNegBla As Integer, intTamLet As Integer, intNorNeg As Integer, intTam As Integer, intTab As Integer
    Dim intSta As Integer, intLet As Integer
    Dim strTxt As String, strAdj As String, strImgX As String, strAdj2 As String
    Dim strColor As Color
    ''' <summary>
    ''' Upper bound of the loop in Load that paints btn(). With 1, only btn(1) is painted.
    ''' </summary>
    Dim intMaxRep As Integer = 1
    Dim bolHuella As Boolean = False
    Dim strNumEmp As String
    Dim strBanda As String
    Dim strCodSeg As String
    Dim strEmp As String
    ''' <summary>
    ''' Copy of mEmp taken at load. Proceso_Enter writes it back in the employee-type modes, so mEmp
    ''' values set by a swipe or a fingerprint do not outlive the form.
    ''' </summary>
    Dim strEmpA As String

    '---------fingerprinter 20/11/2014 --------
    Private dtFingers As New DataTable
    '--------fingerprinter  --------

    Private Sub frmPos_AsignarCajero_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Position comes first, from the scaled base coordinates. Styling and the optional resize
        ' follow, and the fingerprint flag is cleared last.
        Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT
        ' Selects the keypad rows. Leer_BtnTeclado then runs "SELECT * FROM vwBas WHERE aTab = '3'
        ' ORDER BY aBtn".
        intTab = 3
        txtCve.Text = ""
        strCve = ""
        ' Outputs are cleared at start so values from an earlier use of the form are not read
        ' back. mTerBan is filled again only in mode 9.
        mTerBan = ""
        mCaj = ""
        mSelEs = 0
        strEmpA = mEmp

        ' mSta sets the prompt, txtCve.MaxLength, whether the lookup button shows and whether the
        ' fingerprint control stays visible. Modes 5 to 8 keep the designer MaxLength. Modes 2, 3,
        ' 4, 7, 9 and 10 hide VerificationControl.
        Select Case mSta
            Case 0
                Label1.Text = "Ingresar número de cajero"
                txtCve.MaxLength = 4
                btnProRep.Visible = True
                btnProRep.Text = "Empleados"
            Case 1
                Label1.Text = "Ingresar número de tarjeta"
                txtCve.MaxLength = 4
                btnProRep.Visible = True
                btnProRep.Text = "Empleados"
            Case 2
                Label1.Text = "Ingresar número de terminal"
                txtCve.MaxLength = 2
                VerificationControl.Visible = False
            Case 3
                Label1.Text = "Ingresar número de localización"
                txtCve.MaxLength = 1
                VerificationControl.Visible = False
            Case 4
                Label1.Text = "Ingresar número Plu de Pago"
                txtCve.MaxLength = 5
                btnProRep.Visible = True
                btnProRep.Text = "Plu de pago"
                VerificationControl.Visible = False
            Case 5
                Label1.Text = "Ingresar número de promotor"
                btnProRep.Visible = True
                btnProRep.Text = "Promotores"
            Case 6
                Label1.Text = "Ingresar número de repartidor"
                btnProRep.Visible = True
                btnProRep.Text = "Repartidores"
            Case 7
                Label1.Text = "Ingresar número de cuarto"
                VerificationControl.Visible = False
            Case 8
                Label1.Text = "Ingresar número de vendedor"
                btnProRep.Visible = True
                btnProRep.Text = "Vendedores"
            Case 9
                Label1.Text = "Ingresar terminal bancaria"
                btnProRep.Visible = False
                txtCve.MaxLength = 4
                VerificationControl.Visible = False
                VerificationControl.Visible = False
            Case 10
                Label1.Text = "Ingresar número de grupo"
                txtCve.MaxLength = 3
                btnProRep.Visible = True
                btnProRep.Text = "Grupos"
                VerificationControl.Visible = False
            Case 11
                Label1.Text = "Ingresar número de gerente  -  AUTENTICAR"
                txtCve.MaxLength = 4
                btnProRep.Visible = True
                btnProRep.Text = "Empleados"

        End Select

        ' Must run before Exhibe_BtnRep below, which paints through btn(1).
        Cargar_Btn()
        ' exhibir botones tablero 7

        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                ' The colour list must be filled before any painting, because Leer_Color resolves
                ' colour names by finding them in cmbWebColor.
                Combo_Colores()
                Cargar_teclado()
                Exhibe_Teclado()
                ' With intI = 64 and intSta = 1, Asignar_Boton loads row index 64 (the 65th row by
                ' aBtn) of the aTab 7 rows into the shared fields without painting. The loop then
                ' paints btn(1) with them. With fewer rows the reads fail and defaults apply: no
                ' text, no image, white bold letters at size 4.
                intI = 64
                intSta = 1
                Asignar_Boton()
                intSta = 0
                For intI = 1 To intMaxRep Step 1
                    Exhibe_BtnRep()
                Next

            End If
        End If
        If mRes = 1 Then
            Dim resizeform As New claseResizeForm()
            resizeform.ResizeForm(Me, mWidht, mHeight)
        End If
        ' Only VerificationControl_OnComplete sets this flag to True in this form, so a match from
        ' an earlier use does not carry over.
        mBolHuella = False
    End Sub

    ''' <summary>
    ''' Each keypad digit appends to strCve and rewrites the box. The TextChanged handler may then
    ''' submit; in mode 0 the fourth digit sends Enter.
    ''' </summary>
    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click
        strCve = strCve & "00"
        Asignar_txtCve()
    End Sub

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

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Proceso_Enter()
    End Sub
    ''' <summary>
    ''' Reads the box, not strCve, so the value submitted is whatever txtCve shows. An empty box
    ''' becomes "0", and "0" is returned as the key.
    ''' </summary>
    Private Sub Proceso_Enter()
        strCve = txtCve.Text
        If strCve = "" Then
            strCve = "0"
            txtCve.Text = strCve
        End If
        ' Length limits by mode: 4 for 0, 1, 5, 9 and 11; 2 for mode 2; 1 for mode 3; 5 for mode
        ' 4; 3 for mode 10. Modes 6, 7 and 8 accept any length. On excess a message shows and the
        ' form stays open with the text intact.
        Select Case mSta
            Case 0, 11
                If Len(strCve) > 4 Then
                    mMsg1 = "Excede máximo de 4 dígitos"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    txtCve.Focus()
                    Exit Sub
                End If
            Case 1, 5
                If Len(strCve) > 4 Then
                    mMsg1 = "Excede máximo de 4 dígitos"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    txtCve.Focus()
                    Exit Sub
                End If
            Case 2
                If Len(strCve) > 2 Then
                    mMsg1 = "Excede máximo de 2 dígitos"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    txtCve.Focus()
                    Exit Sub
                End If
            Case 3
                If Len(strCve) > 1 Then
                    mMsg1 = "Excede máximo de 1 dígito"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    txtCve.Focus()
                    Exit Sub
                End If
            Case 4
                If Len(strCve) > 5 Then
                    mMsg1 = "Excede máximo de 5 dígitos"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    txtCve.Focus()
                    Exit Sub
                End If
                Try
                    ' In mode 4 a key starting with "912", such as "91205", is refused with a
                    ' pointer to 91101. Unlike the length errors, the box and strCve are cleared
                    ' here.
                    If Mid(strCve, 1, 3) = "912" Then
                        mMsg1 = "Debe utilizar 91101 Efectivo "
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        strCve = ""
                        txtCve.Text = ""
                        txtCve.Focus()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

            Case 9
                If Len(strCve) > 4 Then
                    mMsg1 = "Excede máximo de 4 dígitos"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    txtCve.Focus()
                    Exit Sub
                End If
                ' The bank terminal value is published only in mode 9.
                mTerBan = strCve
            Case 10
                If Len(strCve) > 3 Then
                    mMsg1 = "Excede máximo de 3 dígitos"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    txtCve.Focus()
                    Exit Sub
                End If

        End Select

        ' Every key that passes the checks is published, for example "0" after an empty Enter.
        mCaj = strCve
        ' Key 91101 opens frmPos_AsignarOpcionEfe modally in any mode. This form closes only after
        ' that dialog returns.
        If strCve = "91101" Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim Efectivo As New frmPos_AsignarOpcionEfe
            Efectivo.ShowDialog()
            Efectivo.Dispose()
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End If

        ' Restores the mEmp value saved at load in the employee-type modes, so the key leaves
        ' through mCaj while mEmp keeps its earlier value.
        Select Case mSta
            Case 0, 1, 5, 6, 8, 11
                mEmp = strEmpA
        End Select

        Me.Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        ' Trims strCve and rewrites the box from it; for example, "123" becomes "12". With strCve
        ' empty nothing happens.
        If Len(strCve) = 0 Then Exit Sub
        strCve = Mid(strCve, 1, Len(strCve) - 1)
        txtCve.Text = strCve
        Cursor_AlFinal()

    End Sub

    ''' <summary>
    ''' e.Handled = True stops the default insertion, so the handler rebuilds the text from strCve.
    ''' Keys.Enter (13) and Keys.Back (8) match the carriage-return and backspace characters.
    ''' </summary>
    Private Sub frmPos_AsignarCajero_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim key = AscW(e.KeyChar)
        e.Handled = True
        Select Case key
            Case Keys.Enter
                Try
                    ' Text ending in "?" is treated as swipe data: the four characters at
                    ' zero-based positions 13 to 16 become mEmp and the key, and characters 2 to 4
                    ' go to strCodSeg. Text shorter than 17 characters, or an empty box, makes
                    ' Substring raise, and the empty Catch drops the Enter.
                    If txtCve.Text.Substring(txtCve.Text.Length - 1) = "?" Then
                        mEmp = txtCve.Text.Substring(13, 4)
                        strCve = mEmp
                        strBanda = txtCve.Text
                        strCodSeg = Mid(strBanda, 2, 3)
                        mBolBanda = True
                    Else
                        mEmp = txtCve.Text
                        mBolBanda = False
                    End If
                    ' Writing mEmp back means Proceso_Enter, which reads the box, sees only the
                    ' four extracted characters instead of the whole swipe text.
                    txtCve.Text = mEmp
                    Proceso_Enter()
                Catch ex As Exception

                End Try

            Case Keys.Back
                If Len(strCve) = 0 Then Exit Sub
                strCve = Mid(strCve, 1, Len(strCve) - 1)
                txtCve.Text = strCve
                txtCve.Select(txtCve.Text.Length, 0)
            Case Else
                ' Any other character, including swipe characters such as ";" or "?", is appended.
                ' The new box text then passes through TextChanged.
                strCve = strCve & e.KeyChar.ToString
                txtCve.Text = strCve
                txtCve.Select(txtCve.Text.Length, 0)
        End Select

    End Sub

    ''' <summary>
    ''' Submits on its own unless mbolTarj is set. Enter is sent once the text passes a per-mode
    ''' length: more than 3 characters for modes 0, 1, 10 and 11, more than 1 for mode 2, more than
    ''' 0 for mode 3, more than 4 for mode 4. Text starting with ";" or "%" is left to arrive with
    ''' its own Enter.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If Not mbolTarj Then
            Try
                Select Case mSta
                    Case 0
                        ' SendKeys queues an Enter keystroke to the focused box. It reaches
                        ' txtCve_KeyPress and so Proceso_Enter.
                        If txtCve.TextLength > 3 AndAlso txtCve.Text.Substring(0, 1) <> ";" AndAlso txtCve.Text.Substring(0, 1) <> "%" Then
                            txtCve.Focus()
                            SendKeys.Send("{ENTER}")
                        End If
                    Case 1
                        If txtCve.TextLength > 3 AndAlso txtCve.Text.Substring(0, 1) <> ";" AndAlso txtCve.Text.Substring(0, 1) <> "%" Then
                            txtCve.Focus()
                            SendKeys.Send("{ENTER}")
                        End If
                    Case 2
                        ' With an empty box the Substring call raises, and the Catch below ends
                        ' the check without sending Enter.
                        If txtCve.TextLength > 1 And txtCve.Text.Substring(0, 1) <> ";" And txtCve.Text.Substring(0, 1) <> "%" Then
                            txtCve.Focus()
                            SendKeys.Send("{ENTER}")
                        End If
                    Case 3
                        If txtCve.TextLength > 0 And txtCve.Text.Substring(0, 1) <> ";" And txtCve.Text.Substring(0, 1) <> "%" Then
                            txtCve.Focus()
                            SendKeys.Send("{ENTER}")
                        End If
                    Case 4
                        If txtCve.TextLength > 4 And txtCve.Text.Substring(0, 1) <> ";" And txtCve.Text.Substring(0, 1) <> "%" Then
                            txtCve.Focus()
                            SendKeys.Send("{ENTER}")
                        End If
                    Case 10
                        If txtCve.TextLength > 3 AndAlso txtCve.Text.Substring(0, 1) <> ";" AndAlso txtCve.Text.Substring(0, 1) <> "%" Then
                            txtCve.Focus()
                            SendKeys.Send("{ENTER}")
                        End If
                    Case 11
                        If txtCve.TextLength > 3 AndAlso txtCve.Text.Substring(0, 1) <> ";" AndAlso txtCve.Text.Substring(0, 1) <> "%" Then
                            txtCve.Focus()
                            SendKeys.Send("{ENTER}")
                        End If

                End Select
            Catch ex As Exception

            End Try

        End If
        ' Runs on every change so focus stays in the box with the caret at the end.
        Cursor_AlFinal()
    End Sub

    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Cursor_AlFinal()
    End Sub
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' After DeselectAll the selection length is 0, so this puts the caret after the last
        ' character.
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub
    ''' <summary>
    ''' Shows frmPos_Mensaje modally. Callers set mMsg1, mMsg1Aut and mintMsgAut just before
    ''' calling.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim MenVen As New frmPos_Mensaje
        MenVen.ShowDialog()
        MenVen.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fixed coordinates for mAncho of 1024 or 1366. Any other width leaves the position unchanged.
    ''' </summary>
    Private Sub Verificar_Resolucion()
        Select Case mAncho
            Case 1024
                Me.Left = 564
                Me.Top = 123
            Case 1366
                Me.Left = 734
                Me.Top = 123
        End Select
    End Sub
    Private Sub Verificar_Posicion()
        ' Example: at 1366x768 the ratios are about 1.334 and 1.0, so intL goes from 564 to 752
        ' and intT stays 123. At 1920x1080 they become 1058 and 173.
        f_WidthRatio = i_PresentWidth / i_StandardWidth
        f_HeightRatio = i_PresentHeight / i_StandardHeight
        intL = CInt(intL * f_WidthRatio)
        intT = CInt(intT * f_HeightRatio)
    End Sub
    ''' <summary>
    ''' The lookup result is written into the box and strCve, then submitted through Proceso_Enter
    ''' as if typed. Mode 4 opens a PLU lookup read back from mPlu. Mode 10 opens a group lookup
    ''' read back from mGpo, with mTip set to 1 only while it is open. Other modes open an employee
    ''' lookup read back from mPro.
    ''' </summary>
    Private Sub btnProRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProRep.Click
        Select Case mSta
            Case 0
                Preguntar_Mesero()
            Case 4
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                mdecCmbCub = 0
                Dim Plu As New frmPos_ConsultarPlu
                Plu.ShowDialog()
                Plu.Dispose()
                System.Windows.Forms.Cursor.Current = Cursors.Default
                txtCve.Text = mPlu
                strCve = mPlu
                mCaj = strCve
                Proceso_Enter()
            Case 10
                mAct = 0
                mTip = 1
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Dim Empleado As New frmPos_ConsultarGpo
                Empleado.ShowDialog()
                Empleado.Dispose()
                mTip = 0
                System.Windows.Forms.Cursor.Current = Cursors.Default
                txtCve.Text = mGpo
                strCve = mGpo
                mCaj = strCve
                Proceso_Enter()
            Case Else
                Preguntar_Mesero()
        End Select

    End Sub
    ''' <summary>
    ''' Clears mAct, opens the employee lookup modally and takes its choice from mPro. An empty
    ''' choice reaches Proceso_Enter and becomes "0".
    ''' </summary>
    Private Sub Preguntar_Mesero()
        mAct = 0
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim Empleado As New frmPos_ConsultarEmp
        Empleado.ShowDialog()
        Empleado.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        txtCve.Text = mPro
        strCve = mPro
        mCaj = strCve
        Proceso_Enter()
    End Sub
    ''' <summary>
    ''' Slot numbers match aBtn values: 1 to 10 are digits 0 to 9, 11 is "00", 12 is back and 13 is
    ''' enter.
    ''' </summary>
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
        intB3(11) = btn00
        intB3(12) = btnBack
        intB3(13) = btnEnter

    End Sub
    ''' <summary>
    ''' Paints one keypad button per aTab 3 row. A missing or null column falls back to a default:
    ''' aBtn 0 (no button), no text, no image, text shown, white letters, size 4, bold.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas(intI).Item("aTab")
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = davBas(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxt = davBas(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = davBas(intI).Item("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = davBas(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Call Asignar_BotonPanTeclado()
        Next
    End Sub
    ''' <summary>
    ''' Fills davBas with the rows for intTab, ordered by aBtn. If the query fails, davBas keeps its
    ''' earlier view, which starts empty, so Exhibe_Teclado paints nothing. The view still holds the
    ''' table after the dataset is disposed.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn"

            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)

            dasBas = New DataSet()
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If dasBas Is Nothing = False Then
                davBas = New DataView()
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
    ''' Clears the image and back colour first so an earlier style does not persist. It then applies
    ''' a colour or image, the letter colour, the font and the text. Each step has its own Try, so a
    ''' bad value or an empty slot skips only that step.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Try
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception

        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception

        End Try
        Try
            ' Only values starting with a drive letter and ":\" are treated as image files. Anything
            ' else is read as a colour name.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception

                End Try
                strImgX = strAdj
                Call Leer_Color()
                Try
                    intB3(intBtn).BackColor = strColor
                Catch ex As Exception

                End Try
            Else
                Try
                    ' A missing or unreadable file raises, and the button is left with no image
                    ' and the reset back colour.
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception

                End Try

            End If
            Try
                Select Case intNegBla
                    'If negrita = 0 / blanco=1"
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception

            End Try
            ' Stored size is an offset: the default 4 gives a 10-point font in mFuente.
            intTam = intTamLet + 6
            Try
                'If Normal=0 / Bold=1
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        Select Case intExhTxt
            'If "0 = descripcion" / "1 = un espacio en blanco en lugar de la descripcion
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
    ''' <summary>
    ''' Builds a quoted SQL literal. Integers such as intTab convert implicitly, so 3 gives "'3'".
    ''' "O'Neil" gives "'O''Neil'", and blank input gives NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else           'replace apostrofi con 2 apostrofi
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub Combo_Colores()
        ' Fill the Combo Box with color names
        BindWebColors()
    End Sub
    ''' <summary>
    ''' Fills the list with the KnownColor names, sorted, so Leer_Color can match stored names such
    ''' as "Red" or "ControlDark".
    ''' </summary>
    Private Sub BindWebColors()
        ' Set the owner drawing
        cmbWebColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed

        ' Set the height of each item in the combo box
        cmbWebColor.ItemHeight = 20

        ' Store the colors in a string array
        Dim names As String() = [Enum].GetNames(GetType(KnownColor))

        ' Bind the array of colors to the combo box
        cmbWebColor.Items.AddRange(names)
        cmbWebColor.Sorted = True

    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
    End Sub
    ''' <summary>
    ''' Turns the name in strImgX into a Color. VB treats "" as equal to Nothing, so an empty name
    ''' also gives Color.Empty. A name not in the list leaves SelectedIndex at -1, Items(-1) raises,
    ''' and the Catch returns Color.Empty.
    ''' </summary>
    Private Sub Leer_Color()

        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            ' Clearing the selection first stops an unmatched name from reusing the previous
            ' colour.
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
    ''' <summary>
    ''' Queries the aTab 7 rows again on each call and loads row intI into the shared fields. With
    ''' intSta 0 it also paints through Asignar_BotonPan. With any other value it only loads,
    ''' leaving the painting to the caller.
    ''' </summary>
    Private Sub Asignar_Boton()

        'leer tabla de botones
        Call Leer_BtnBas7()

        Try 'buscar descripcion
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try 'buscar imagen
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try 'buscar si exhibe el texto     0 = exhibe el texto Leyenda    1 = no exhibe lo anterior  " "
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try 'buscar si muestra el numero(negro o blanco)
            intLet = davBas7(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try 'buscar el tamaño de letra
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try 'buscar si la letra es negrita o normal   0 = normal   1 = negrita
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try

        If intSta = 0 Then Call Asignar_BotonPan()

    End Sub
    ''' <summary>
    ''' Same pattern as Leer_BtnTeclado, with the tab fixed at 7, giving "WHERE aTab = '7'".
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"

            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)

            dasBas7 = New DataSet()
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If dasBas7 Is Nothing = False Then
                davBas7 = New DataView()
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
    ''' Paints intB7(intBtn) from the shared fields, in the same order as the keypad painter, with
    ''' each step guarded.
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
            'If negrita = 0 / blanco=1"
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception

        End Try
        ' For example "D:\img\x.jpg" loads as an image, while "Navy" gives "av" here and is looked
        ' up as a colour.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception

            End Try
            strImgX = strAdj
            Call Leer_Color()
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
            'If "0 = descripcion" / "1 = un espacio en blanco en lugar de la descripcion
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception

        End Try
        intTam = intTamLet + 6
        Try
            'If Normal=0 / Bold=1
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Paints btn(intI) from the fields left by Asignar_Boton. The letter colour and font steps are
    ''' not guarded, so Cargar_Btn must have filled btn(intI) or Load raises.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        Try
            btn(intI).BackgroundImage = Nothing
        Catch ex As Exception

        End Try
        Try
            btn(intI).BackColor = Nothing
        Catch ex As Exception

        End Try
        Select Case intLet
            Case 0
                btn(intI).ForeColor = Color.Black
            Case 1
                btn(intI).ForeColor = Color.White
        End Select
        If Mid(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj
            Call Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
                ' A failure here falls back to the default back colour.
                btn(intI).BackColor = Nothing
            End Try
        Else

            Try
                btn(intI).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
                btn(intI).BackgroundImage = Nothing
            End Try
        End If

        intTam = intTamLet + 6
        Select Case intNorNeg
            Case 0
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
        End Select
    End Sub
    ''' <summary>
    ''' Fills the only slot read by Exhibe_BtnRep.
    ''' </summary>
    Private Sub Cargar_Btn()
        btn(1) = btnProRep

    End Sub
    ''' <summary>
    ''' Matches the captured fingerprint against the PdvFgr rows: column 0 is the employee number
    ''' and columns 1 to 10 hold stored templates, with DBNull skipped. The first match ends both
    ''' loops, so Result keeps the verified state. With no rows or no templates Result stays
    ''' unverified, and the failure branch runs.
    ''' </summary>
    Private Sub VerificationControl_OnComplete(ByVal Control As Object, ByVal FeatureSet As DPFP.FeatureSet, ByRef EventHandlerStatus As DPFP.Gui.EventHandlerStatus) Handles VerificationControl.OnComplete
        Dim Result As DPFP.Verification.Verification.Result = New DPFP.Verification.Verification.Result
        Dim Verificator = New DPFP.Verification.Verification
        Dim bolEmp As Boolean = False
        Dim Ms As MemoryStream
        Dim huella As Byte()

        'Verifica la huella con las guardadas en la Base de datos 
        getfingersTable()
        strNumEmp = "0000"

        For Each row As DataRow In dtFingers.Rows
            For i As Integer = 1 To 10
                If Not IsDBNull(row(i)) Then
                    huella = CType(row(i), Byte())
                    Ms = New MemoryStream(huella)
                    Dim tmp = New DPFP.Template(Ms)
                    'Realiza la comparacion 
                    Verificator.Verify(FeatureSet, tmp, Result)
                    If Result.Verified = True Then
                        EventHandlerStatus = DPFP.Gui.EventHandlerStatus.Success
                        ' The employee number is padded to four characters, so 25 becomes "0025".
                        strNumEmp = row(0)
                        strNumEmp = strNumEmp.PadLeft(4, "0")
                        bolEmp = True
                        Exit For
                    End If
                End If
            Next
            If bolEmp = True Then Exit For
        Next

        'Realiza el match de la huella 
        If Result.Verified = False Then
            EventHandlerStatus = DPFP.Gui.EventHandlerStatus.Failure
            Module1.mBolHuella = False
            bolHuella = False
            Module1.mEmp = "0000"
        Else
            Module1.mBolHuella = True
            bolHuella = True
            Module1.mEmp = strNumEmp
        End If
        ' Writing the box fires TextChanged, so in modes 0, 1 and 11 a four-character number sends
        ' Enter and submits. Proceso_Enter then restores mEmp from strEmpA in those modes, so the
        ' match leaves through mCaj.
        If bolHuella = True Then
            strCve = mEmp
            txtCve.Text = mEmp
        End If
    End Sub

    ''' <summary>
    ''' Builds a new table on each call so rows from an earlier call do not pile up. If the query
    ''' fails the table stays empty, and the connection is closed in Finally.
    ''' </summary>
    Public Sub getfingersTable()
        '---------Fingers 20/11/2014-----
        dtFingers = New DataTable
        Dim cnnBDFingers As New SqlConnection(modstrcnnBDPdv)
        Try
            cnnBDFingers.Open()
            Dim strFgr As String = "SELECT * FROM PdvFgr"
            Dim cmdFingers As New SqlCommand(strFgr, cnnBDFingers)
            Dim dapFingers As New SqlDataAdapter(cmdFingers)
            dapFingers.Fill(dtFingers)
        Catch ex As Exception

        Finally
            cnnBDFingers.Close()
        End Try
        '---------Fingers 20/11/2014----
    End Sub

    ''' <summary>
    ''' Works like the form-level handler, but it neither sets mBolBanda nor rewrites the box before
    ''' Proceso_Enter. Proceso_Enter therefore checks the full text of txtCve.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        Dim key = AscW(e.KeyChar)
        e.Handled = True
        Select Case key

            Case Keys.Enter
                Try

                    If txtCve.Text.Substring(txtCve.Text.Length - 1) = "?" Then
                        mEmp = txtCve.Text.Substring(13, 4)
                        strCve = mEmp
                        strBanda = txtCve.Text
                        strCodSeg = Mid(strBanda, 2, 3)
                    Else
                        mEmp = txtCve.Text
                    End If
                    Proceso_Enter()
                Catch ex As Exception

                End Try

            Case Keys.Back
                If Len(strCve) = 0 Then Exit Sub
                strCve = Mid(strCve, 1, Len(strCve) - 1)
                txtCve.Text = strCve
                txtCve.Select(txtCve.Text.Length, 0)
            Case Else
                strCve = strCve & e.KeyChar.ToString
                txtCve.Text = strCve
                txtCve.Select(txtCve.Text.Length, 0)
        End Select
    End Sub

End Class
