' Shows the point-of-sale "more options" menu, where each button checks character flags in the
' global permission strings mVecPdv, mVecEmp, mVecPos and mAutPdv, or the authorization level
' mAut, before it opens another dialog, runs an external program or changes data. Most buttons
' that close the form leave a numeric code in mMasOpc for the code that opened this form. When
' position 61 of mVecPos is enabled, Load restyles the buttons from database rows: it maps the
' buttons into intB5, reads the rows and applies colours or images through a hidden colour combo.
' Managers can also cancel the orders of an account with a direct SQL update that is recorded in
' the security log. Managers can also copy new button and product images from the server share
' onto the local drive.
Imports System.IO
Imports System.Drawing.Color
Imports Microsoft.Win32
Imports System.Data.SqlClient

Public Class frmPos_MasOpcCta : Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each connection is opened and closed within one method. cnnBDCta is used only for the
    ''' order-cancel update, and cnnBDBas only for reading the button layout.
    ''' </summary>
    Dim cnnBDCta As New SqlClient.SqlConnection
    Dim cnnBDBas As New SqlClient.SqlConnection

    Dim dapCta As New SqlClient.SqlDataAdapter
    Dim cmdCta As New SqlClient.SqlCommand
    Dim darCta As SqlClient.SqlDataReader
    Dim dasCta As New DataSet
    Dim davCta As New DataView
    Dim datCta As New DataTable
    Dim strCta As String

    Dim dapBas As New SqlClient.SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlClient.SqlDataReader
    Dim cmdBas As New SqlClient.SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable

    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' Set by Actualiza_datosCta when the SQL update throws. btnCancCmd reads it right after
    ''' Borrar_Comandas to pick the failure or success message.
    ''' </summary>
    Dim bolErrCta As Boolean

    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive of the current directory, so a current directory of
    ''' "D:\work" makes these paths start with "D:".
    ''' </summary>
    Dim strPathBtnCua As String = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Cuadrados"
    Dim strPathBtnRed As String = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Redondos"
    Dim strPathBtnPla As String = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Planos"
    Dim strDirZalvirio As String = "\BraveMex"
    Dim strBoton As String
    Dim strPF As String
    Dim strF1 As String
    Dim strD1 As String
    Dim strA As String
    ''' <summary>
    ''' Host part of modSvrSql, set in Load. Actualizar_Imagenes builds UNC source paths from it in
    ''' the form \\host\c\...
    ''' </summary>
    Dim strSvr As String
    Dim Respuesta
    ''' <summary>
    ''' mCnx is set to 1 just before it is tested, so the server-name step always runs and the
    ''' image-update button is always shown.
    ''' </summary>
    Private Sub frmPos_MasOpcCta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mCnx = 1

        If mCnx = 1 Then
            ' For "HOST\INSTANCE" the first element is "HOST". A value with no backslash is used
            ' whole, and a failure leaves strSvr empty.
            Dim strNumSvr() As String = Split(modSvrSql, "\")
            Try
                strSvr = strNumSvr(0).Trim
            Catch ex As Exception
                strSvr = ""
            End Try
            btnActImg.Visible = True
        End If

        'Archivos de programas
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        ' PROCESSOR_ARCHITECTURE reflects the bitness of this process. Either branch yields the
        ' folder where the companion programs under \BraveMex are looked for.
        If strPF = "AMD64" Then strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)") Else strPF = System.Environment.GetEnvironmentVariable("programfiles")

        ' When mRes is 1, the form is scaled to the screen size held in mWidht and mHeight and
        ' then centred.
        If mRes = 1 Then
            Dim resizeX As New claseResizeForm()
            resizeX.ResizeForm(Me, mWidht, mHeight)
            CenterToScreen()
        End If

        ' Combo_Colores must run before Exhibe_Teclado, because Leer_Color looks up colour names
        ' in cmbWebColor and finds nothing while the combo is empty.
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer = True Then
            Combo_Colores()
            Cargar_teclado()
            Exhibe_Teclado()
        End If

        If Mid(mVecPos, 105, 1) <> "1" Then GroupBox2.BackColor = Color.Blue

        '--------------------------------------------------------------------------------------

        mMasOpc = 0
        ' The resend-orders button needs four conditions: positions 48 and 117 of mVecPdv, a
        ' manager level of 9 in mAut, and position 135 of mVecEmp. If any one fails, the button is
        ' hidden.
        If Mid(mVecPdv, 48, 1) = "1" And Mid(mVecPdv, 117, 1) = "1" Then 'Elimina comandas
            If CDbl(mAut) = 9 Then
                If Mid(mVecEmp, 135, 1) = "1" Then 'Ql cancela comandas
                    btnEnvCmd.Visible = True
                Else
                    btnEnvCmd.Visible = False
                End If
            Else
                btnEnvCmd.Visible = False
            End If
        Else
            btnEnvCmd.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Needs position 41 of mVecPdv, then the employee flag at position 82 of mVecEmp. The form
    ''' closes with code 1 whether or not the consultation dialog opened.
    ''' </summary>
    Private Sub btnConRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConRec.Click
        If Mid(mVecPdv, 41, 1) = "1" Then 'Consultar precios
            Select Case Mid(mVecEmp, 82, 1) = "1"
                Case "0"
                    mMsg1 = "Opción no autorizada"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                Case "1"
                    Cursor.Current = Cursors.WaitCursor
                    ' The consult dialog reads these globals when it opens, so they must be set
                    ' before ShowDialog.
                    mCatPlu = 1
                    mPlu = "88999"
                    mdecCmbCub = 0
                    Dim frmX As New frmPos_ConsultarPlu
                    frmX.ShowDialog()
                    frmX.Dispose()
                    Cursor.Current = Cursors.Default
            End Select
            mMasOpc = 1
            Me.Close()
        Else
            mMsg1 = "Opción no habilitada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
    End Sub
    ''' <summary>
    ''' Gated by position 85 of mVecEmp and then by licence position 6 of mAutPdv.
    ''' </summary>
    Private Sub btnAltaHue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAltaHue.Click
        Select Case Mid(mVecEmp, 85, 1) = "1"
            Case "0"
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
            Case "1"
                If Mid(mAutPdv, 6, 1) <> "1" Then
                    'sin licencia
                    mMsg1 = "Esta opción requiere licencia"
                    mMsg1Aut = "NO AUTORIZADO"
                    mintMsgAut = 0
                    Beep()
                    Exhibir_Mensaje()
                    ' Without the licence the jump goes past the close, so this menu stays open
                    ' and mMasOpc is not set to 2.
                    GoTo Fin
                End If

                Cursor.Current = Cursors.WaitCursor
                Dim frmX As New frmPos_AltaHuellas
                frmX.ShowDialog()
                frmX.Dispose()
                Cursor.Current = Cursors.Default
        End Select
        mMasOpc = 2
        Me.Close()
Fin:
    End Sub
    ''' <summary>
    ''' Gated by position 26 of mVecPdv and position 88 of mVecEmp. If the invoicing program is
    ''' already running, this form is only minimised and no second copy starts.
    ''' </summary>
    Private Sub btnFac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFac.Click
        If Mid(mVecPdv, 26, 1) = "1" Then 'Facturación
            Select Case Mid(mVecEmp, 88, 1) = "1"
                Case "0"
                    mMsg1 = "Opción no autorizada"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                Case "1"
                    Cursor.Current = Cursors.WaitCursor
                    Dim prs As Process() = Process.GetProcessesByName("ZalvirioKio")
                    If prs.Length > 0 Then
                        Me.WindowState = FormWindowState.Minimized
                    Else
                        Try
                            ' The executable is looked for under the Program Files folder chosen
                            ' in Load. Any start failure is reported to the user as the invoicing
                            ' system not being installed.
                            Process.Start(strPF & strDirZalvirio & "\Facturación Rfc\ZalvirioKio.exe")
                        Catch ex As Exception
                            mMsg1 = "Sistema de Facturación no instalado"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                        End Try
                    End If
                    Cursor.Current = Cursors.Default
            End Select
            mMasOpc = 3
            Me.Close()
        Else
            mMsg1 = "Opción no habilitada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
    End Sub
    ''' <summary>
    ''' Unlike the other gated buttons, this one sets code 4 and closes even when the option is
    ''' disabled or not authorised.
    ''' </summary>
    Private Sub btnRedImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedImp.Click
        If Mid(mVecPdv, 35, 1) = "1" Then 'Redireccionar
            Select Case Mid(mVecEmp, 91, 1) = "1"
                Case "0"
                    mMsg1 = "Opción no autorizada"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                Case "1"
                    Cursor.Current = Cursors.WaitCursor
                    Dim frmX As New frmPos_Redireccionar
                    frmX.ShowDialog()
                    frmX.Dispose()
                    Cursor.Current = Cursors.Default
            End Select
        Else
            mMsg1 = "Opción no habilitada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
        mMasOpc = 4
        Me.Close()
    End Sub

    ''' <summary>
    ''' mbolSalEmp is set to True before the permission check, so it stays True even when the user
    ''' is refused and the form stays open.
    ''' </summary>
    Private Sub btnSalEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalEmp.Click
        mbolSalEmp = True
        Select Case Mid(mVecEmp, 94, 1) = "1"
            Case "0"
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Exit Sub
            Case "1"
                ' The current employee number and name are copied into mEmp5 and mNom5, and mSta
                ' is set to 1, before the cashier-assignment dialog opens.
                mEmp5 = mEmp
                mNom5 = mNomEmpL
                mSta = 1
                Cursor.Current = Cursors.WaitCursor
                Dim frmX As New frmPos_AsignarCajero
                frmX.ShowDialog()
                frmX.Dispose()
                Cursor.Current = Cursors.Default
        End Select
        mMasOpc = 5
        Me.Close()
    End Sub
    ''' <summary>
    ''' The drawer permission is checked inside Abrir_caja, so code 6 is returned and the form
    ''' closes even when the user was refused.
    ''' </summary>
    Private Sub BtnAbrCaja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAbrCaja.Click
        Abrir_caja()
        mMasOpc = 6
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only level 9 may reactivate an account. The activation is logged with type "M" and the
    ''' position number, and the form closes with code 0 either way.
    ''' </summary>
    Private Sub btnActCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActCta.Click
        'Activar cuenta
        If CDbl(mAut) = 9 Then
            mCtaUso = 1
            strTipo = "M"
            strActividad = "Activar cuenta   Pos: " & mPos
            ' Registra_seguridad reads strTipo and strActividad, so both must be assigned first.
            Registra_seguridad()
        Else
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
        mMasOpc = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' The account-selection dialog is expected to leave the chosen account in mCta. If mCta is
    ''' empty afterwards, nothing is updated and no message is shown.
    ''' </summary>
    Private Sub btnCancCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancCmd.Click
        'Cancelar comandas
        If CDbl(mAut) = 9 Then
            Cursor.Current = Cursors.WaitCursor
            Dim frmE As New frmPos_AsignarCta
            frmE.ShowDialog()
            frmE.Dispose()
            Cursor.Current = Cursors.Default
            If mCta <> "" Then
                Borrar_Comandas()
                ' The security log entry, of type "B", is written only when the update did not
                ' throw.
                If bolErrCta Then
                    mMsg1 = "No se eliminaron las comandas de " & mCta
                    mMsg1Aut = "COMANDAS NO ELIMINADAS"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                Else
                    strTipo = "B"
                    strActividad = "Cancelar comandas " & mCta & "  Pos: " & mPos
                    Registra_seguridad()
                    mMsg1 = "Comandas eliminadas de " & mCta
                    mMsg1Aut = "COMANDAS ELIMINADAS"
                    mintMsgAut = 0
                    Beep()
                    Exhibir_Mensaje()
                End If
            End If
        Else
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
        mMasOpc = 0
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mMasOpc = 0
        Me.Close()
    End Sub
    ''' <summary>
    ''' Callers fill mMsg1, mMsg1Aut and mintMsgAut before calling. The message dialog is modal, so
    ''' the caller waits until it is dismissed.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frmX As New frmPos_Mensaje
        frmX.ShowDialog()
        frmX.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Needs position 142 of mVecEmp. Any exception from the drawer call is swallowed, so a failed
    ''' opening shows no message.
    ''' </summary>
    Private Sub Abrir_caja()
        Select Case Mid(mVecEmp, 142, 1)
            Case "1"
                Try
                    Dim box As New Drawer
                    box.KickDrawer(mNomImpNot)
                Catch ex As Exception

                End Try
            Case Else
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
        End Select
    End Sub

    ''' <summary>
    ''' Copies the logged-in user from the module globals, plus the activity type and text prepared
    ''' by the caller, into claRegSeg before asking it to record the entry.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub Borrar_Comandas()
        ' Setting PdvCtaTab_Sta to '1' marks every row of the chosen account in one statement. The
        ' account number passes through PreparaStr, which quotes it and doubles any apostrophes.
        strCta = "UPDATE PdvCtaTab SET " & _
                 "PdvCtaTab_Sta = " & PreparaStr("1") & " " & _
                 "WHERE PdvCtaTab_Cta = " & PreparaStr(mCta)
        dapCta.UpdateCommand() = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datosCta()
        Beep()
    End Sub

    ''' <summary>
    ''' Any SQL error sets bolErrCta, so the caller skips the log and the success message.
    ''' </summary>
    Private Sub Actualiza_datosCta()
        bolErrCta = False
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrCta = True
        Finally
            'Cerrar Conexiones
            cmdDatos.Dispose()
            ' The connection is closed and disposed in Finally, so it is released whether the
            ' update succeeds or throws.
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input becomes the unquoted word NULL. Otherwise apostrophes are
    ''' doubled, the value is trimmed and it is wrapped in quotes, so "O'Neil " becomes 'O''Neil'.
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
    ''' The reservation buttons are gated by positions 128 and 131 of mVecEmp. They neither close
    ''' this form nor change mMasOpc.
    ''' </summary>
    Private Sub btnResMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResMes.Click
        Select Case Mid(mVecEmp, 128, 1)
            Case "1"
                Cursor.Current = Cursors.WaitCursor
                Dim frmX As New frmPos_Reservaciones
                frmX.ShowDialog()
                frmX.Dispose()
                Cursor.Current = Cursors.Default
            Case Else
                Beep()
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
                mintMsgAut = 0
                Exhibir_Mensaje()
        End Select
    End Sub

    Private Sub btnReserva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReserva.Click
        Select Case Mid(mVecEmp, 131, 1)
            Case "1"
                Cursor.Current = Cursors.WaitCursor
                Dim frmX As New frmPos_Reservas
                frmX.ShowDialog()
                frmX.Dispose()
                Cursor.Current = Cursors.Default
            Case Else
                Beep()
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
                mintMsgAut = 0
                Exhibir_Mensaje()
        End Select
    End Sub

    ''' <summary>
    ''' This button opens the calendar with no permission check.
    ''' </summary>
    Private Sub btnAltReserva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAltReserva.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmX As New frmPos_Calendario2
        frmX.ShowDialog()
        frmX.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Needs position 139 of mVecEmp. The form is minimised while the external program runs.
    ''' </summary>
    Private Sub btnSku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSku.Click
        Select Case Mid(mVecEmp, 139, 1)
            Case "1"
                Try
                    Me.WindowState = FormWindowState.Minimized
                    ' WaitForExit blocks this UI thread until the external program ends. The
                    ' window is then restored, even if the start threw.
                    Process.Start(strPF & "\BraveMex\Punto de Venta\GallaDex.exe", "000999 " & modSvrSql & " 4 " & mEmp).WaitForExit()
                Catch ex As Exception
                End Try
                Me.WindowState = FormWindowState.Normal
            Case Else
                Beep()
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
                mintMsgAut = 0
                Exhibir_Mensaje()
        End Select
    End Sub

    '------------------------------------------------------------------------------------
    Dim strTxt As String
    ''' <summary>
    ''' These fields carry one button row at a time from Exhibe_Teclado into
    ''' Asignar_BotonPanTeclado, which reads them without taking parameters.
    ''' </summary>
    Dim strAdj As String
    Dim strImgX As String
    Dim strColor As Color
    Dim intPan As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intNegBla As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    ''' <summary>
    ''' Slot 0 is never filled, so a row whose button number is 0 or above 13 hits Nothing or an
    ''' out-of-range index, and the guarded assignments swallow the exception.
    ''' </summary>
    Dim intB5(13) As Button
    ''' <summary>
    ''' Shared loop counter. Both Exhibe_Teclado and Copia_archivos use it as their For variable.
    ''' </summary>
    Dim intI As Integer
    ''' <summary>
    ''' Maps the layout's button numbers 1 to 13 onto this form's buttons. The aBtn value of each
    ''' database row selects the slot.
    ''' </summary>
    Private Sub Cargar_teclado()
        intB5(1) = btnFac
        intB5(2) = btnConRec
        intB5(3) = btnRedImp
        intB5(4) = btnAltaHue
        intB5(5) = btnSalEmp
        intB5(6) = BtnAbrCaja
        intB5(7) = btnResMes
        intB5(8) = btnReserva
        intB5(9) = btnAltReserva
        intB5(10) = btnActImg
        intB5(11) = btnCancCmd
        intB5(12) = btnSalir
        intB5(13) = btnSku
    End Sub

    ''' <summary>
    ''' Each column read falls back to a default on a null or non-numeric value. The text defaults
    ''' to empty, the text flag to 0 (show text), the letter colour to 1 (white), the size to 4 and
    ''' the weight to 1 (bold).
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTipoVenta()
        ' If Leer_BtnTipoVenta fails before it fills davBas, the loop runs over the empty DataView
        ' created with the form and no button changes.
        For intI = 0 To davBas.Count - 1
            'Pan
            Try
                intPan = CInt(davBas(intI).Item("aTab"))
            Catch ex As Exception
                intPan = 0
            End Try
            'Btn
            Try
                intBtn = CInt(davBas(intI).Item("aBtn"))
            Catch ex As Exception
                intBtn = 0
            End Try
            'Txt
            Try
                strTxt = davBas(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            'Adj
            Try
                strAdj = davBas(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            'Exhibir Txt
            Try
                intExhTxt = CInt(davBas(intI).Item("aExhTxt"))
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = CInt(davBas(intI).Item("aLet"))
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = CInt(davBas(intI).Item("aTamLet"))
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = CInt(davBas(intI).Item("aNorNeg"))
            Catch ex As Exception
                intNorNeg = 1
            End Try
            '----------------------
            Asignar_BotonPanTeclado()
        Next
    End Sub

    ''' <summary>
    ''' Reads the layout rows whose aTab is '5', ordered by aBtn. Any error is swallowed, which
    ''' leaves davBas empty or as it was.
    ''' </summary>
    Private Sub Leer_BtnTipoVenta()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & _
                     PreparaStr(CStr(5)) & _
                     " ORDER BY aBtn"
            dapBas.SelectCommand() = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            'panel de botones	
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            ' davBas keeps the table's DefaultView. The later Dispose of dasBas does not clear the
            ' rows it already holds.
            If Not dasBas Is Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch ex As Exception
        Finally
            'Cerrar Conexiones
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A button's background is cleared and then set from strAdj. A value like "C:\img\a.png" loads
    ''' an image, and any other value, such as "Red", is looked up as a colour name.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Try
            ' Background image and back colour are both cleared first, so a row that brings no
            ' valid colour or image leaves the button with neither.
            intB5(intBtn).BackgroundImage = Nothing
        Catch ex As Exception

        End Try
        Try
            intB5(intBtn).BackColor = Nothing
        Catch ex As Exception

        End Try
        Try
            ' A value not starting with a drive letter and ":\" is taken as a KnownColor name to
            ' paint. Otherwise it is loaded as an image.
            If Mid(strAdj, 2, 2) <> ":\" Then
                'imagen con color
                Try
                    intB5(intBtn).BackgroundImage = Nothing
                Catch ex As Exception

                End Try
                strImgX = strAdj
                Leer_Color()
                Try
                    intB5(intBtn).BackColor = strColor
                Catch ex As Exception

                End Try
            Else
                Try
                    intB5(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception

                End Try
            End If
            Try
                Select Case intNegBla
                    Case 0 'negro
                        intB5(intBtn).ForeColor = Color.Black
                    Case 1 'blanco
                        intB5(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception

            End Try
            ' The stored size is an offset from 6 points, so the default 4 gives a 10-point font
            ' in mFuente.
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0 'normal
                        intB5(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1 'negritas
                        intB5(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
        ' 0 shows the row's text and 1 blanks the caption. Any other value leaves the caption from
        ' the designer.
        Select Case intExhTxt
            Case 0
                Try
                    intB5(intBtn).Text = strTxt
                Catch ex As Exception

                End Try
            Case 1
                Try
                    intB5(intBtn).Text = ""
                Catch ex As Exception

                End Try
        End Select
    End Sub

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    ''' <summary>
    ''' Fills the combo with every KnownColor name and sorts it. The owner-draw mode makes
    ''' cmbWebColor_DrawItem paint a colour swatch beside each name.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        Dim arr() As String = _
           System.Enum.GetNames(GetType(System.Drawing.KnownColor))
        cmbWebColor.Items.AddRange(arr)

        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then
            'do nothing
        Else
            Dim brushX As New SolidBrush(Color.FromName(cmbWebColor.Items(e.Index)))
            ' The black outline is 30 pixels wide with a 2-pixel margin, and the fill sits one
            ' pixel inside it. The name starts at x = 35, just to the right of the swatch.
            e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
            e.Graphics.FillRectangle(brushX, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
            brushX.Dispose()
            e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
            e.DrawFocusRectangle()
        End If
    End Sub
    ''' <summary>
    ''' Turns the name in strImgX into strColor by selecting its entry in cmbWebColor. This changes
    ''' the combo's selection as a side effect.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' IndexOf returns -1 for a name that is not an exact KnownColor entry. Selecting
                ' -1 clears the selection, and the next read throws, which sets strColor to
                ' Nothing.
                cmbWebColor.SelectedIndex = cmbWebColor.Items.IndexOf(strImgX)
            Catch ex As Exception
            End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub
    '------------------------------------------------------------------------------------
    Private Sub Actualizar_Imagenes()
        'Botones cuadrados
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Botones\Cuadrados\"
        ' strA still holds the last file name of the previous folder. Copia_archivos drops it
        ' again with Path.GetDirectoryName, so "...\Cuadrados\x.png" becomes "...\Cuadrados".
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones2\Cuadrados\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Botones\Especiales\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones2\Especiales\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Botones\Planos\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones2\Planos\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Botones\Redondos\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones2\Redondos\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Botones\BotonesTitulos\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones2\BotonesTitulos\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Botones\Base\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones2\Base\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Botones\Base\BaseSistema\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones2\Base\BaseSistema\" & strA
        Copia_archivos()

        ' Each pair copies one server folder under \\host\c\ into a sibling folder whose name ends
        ' in "2" on the local drive. Buttons go into Botones2 and product images into Imagenes2.
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Imagenes\Alimentos\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes2\Alimentos\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Imagenes\Bebidas\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes2\Bebidas\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Imagenes\Cervezas\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes2\Cervezas\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Imagenes\Cigarros\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes2\Cigarros\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Imagenes\Insumos\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes2\Insumos\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Imagenes\Licores\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes2\Licores\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Imagenes\Postres\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes2\Postres\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Imagenes\Varios\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes2\Varios\" & strA
        Copia_archivos()
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Imagenes\Vinos\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes2\Vinos\" & strA
        Copia_archivos()
        '---
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Imagenes\Logo\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes2\Logo\" & strA
        Copia_archivos()
        ' Logo files go from the server's Pdv\Logo folder into Logo2 on the local drive.
        strF1 = "\\" & strSvr & "\c\SybeDex\Pdv\Logo\"
        strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Logo2\" & strA
        Copia_archivos()

    End Sub
    ''' <summary>
    ''' Copies into the destination folder every file from strF1 that is not there already. Files
    ''' already there are kept as they are, not overwritten.
    ''' </summary>
    Private Sub Copia_archivos()
        Try
            ListBox1.Items.Clear()
            ' The destination folder is taken before the loop changes strD1, so every file lands
            ' in the same folder.
            Dim strDirD As String = Path.GetDirectoryName(strD1)
            For Each strArc As String In My.Computer.FileSystem.GetFiles(strF1)
                ListBox1.Items.Add(strArc)
            Next
            ' The file names are first collected in ListBox1. A missing or unreachable source
            ' folder throws before this loop, and the outer Catch then skips the whole folder.
            For intI = 0 To ListBox1.Items.Count - 1
                strF1 = ListBox1.Items(intI)
                strA = My.Computer.FileSystem.GetName(strF1)
                strD1 = Path.Combine(strDirD, strA)
                ' An existing local file with the same name is kept, even if the server copy has
                ' changed.
                If Not File.Exists(strD1) Then
                    Try
                        ' If the destination folder does not exist, each copy fails and the file
                        ' is skipped with no message.
                        FileCopy(strF1, strD1)
                    Catch ex As Exception
                        strF1 = strF1
                    End Try
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only level 9 may run the image copy, and only after answering Yes. It runs on the UI thread
    ''' with a wait cursor until every folder has been processed.
    ''' </summary>
    Private Sub btnActImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActImg.Click
        Select Case mAut
            Case Is = "9"
                Beep()
                Respuesta = MessageBox.Show("Este proceso actualiza los nuevos botones" & vbCr _
                                            & "e imagenes agregadas en el servidor." & vbCr & vbCr & "Confirmar...", _
                                            "Actualizar imagenes...", _
                                            MessageBoxButtons.YesNo, _
                                            MessageBoxIcon.Asterisk, _
                                            MessageBoxDefaultButton.Button1)
                If Respuesta = MsgBoxResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor
                    Actualizar_Imagenes()
                    Cursor.Current = Cursors.Default
                End If
            Case Else
                Beep()
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
                mintMsgAut = 0
                Exhibir_Mensaje()
        End Select
    End Sub

    ''' <summary>
    ''' Level 9 opens the order-reprint dialog. The form stays open and mMasOpc is not changed.
    ''' </summary>
    Private Sub btnEnvCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnvCmd.Click
        'Re-enviar comandas
        If CDbl(mAut) = 9 Then
            Cursor.Current = Cursors.WaitCursor
            Dim frmE As New frmPos_ReimprimirComandas
            frmE.ShowDialog()
            frmE.Dispose()
            Cursor.Current = Cursors.Default
        Else
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
    End Sub

    ''' <summary>
    ''' mEtiSku is True only while the consult dialog is open. It is reset afterwards so later
    ''' consultations run in their normal mode.
    ''' </summary>
    Private Sub btnEtiSku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEtiSku.Click
        'Imprimir etiqueta para SKU
        mEtiSku = True
        mPlu = "88927"
        Cursor.Current = Cursors.WaitCursor
        Dim frmX As New frmPos_ConsultarPlu
        frmX.ShowDialog()
        frmX.Dispose()
        Cursor.Current = Cursors.Default
        mEtiSku = False
    End Sub

    ''' <summary>
    ''' Same pattern as btnSku, gated by position 150 of mVecEmp. The external program is started
    ''' with mode argument 6 instead of 4.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Select Case Mid(mVecEmp, 150, 1)
            Case "1"
                Try
                    Me.WindowState = FormWindowState.Minimized
                    Process.Start(strPF & "\BraveMex\Punto de Venta\GallaDex.exe", "000999 " & modSvrSql & " 6 " & mEmp).WaitForExit()
                Catch ex As Exception
                End Try
                Me.WindowState = FormWindowState.Normal
            Case Else
                Beep()
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
                mintMsgAut = 0
                Exhibir_Mensaje()
        End Select
    End Sub

End Class
