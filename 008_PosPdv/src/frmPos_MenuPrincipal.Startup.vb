' Startup of the point-of-sale main menu form. The Load handler reads local settings and stops
' with a message and Me.Close when a startup check fails: a second running copy, no report
' runtime, no terminal number or SQL instance, too many terminals, an unknown terminal or one
' already in use. When the checks pass, it builds connection strings for several SQL Server
' databases and loads tax tables, parameters, branch and terminal data, then applies optional
' behaviour. Character positions inside mVecPos and mVecPdv act as on/off flags for that
' behaviour, and only "1" switches a feature on. Helpers below set the report-display flag, read
' the years vector, decide whether SQL Server is on this machine and show the executable's
' version.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.Ports

Imports Microsoft.Win32
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Processing

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Drawing


Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms

Imports System.ServiceProcess

Imports System.Security.Permissions
Imports System.Runtime.InteropServices

Imports ZXing

Partial Public Class frmPos_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Private Sub frmPos_MenuPrincipal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        mAdmMes = 0
        Leer_mIntRes()

        Leer_Resolucion()
        Leer_InstLoc()
        ' The folder is on the drive of the current directory: VB.Left(CurDir(), 2) keeps the
        ' drive letter and colon, so "C:\Apps\Pdv" gives "C:". When Test.txt exists there, startup
        ' shows diagnostic message boxes at several points.
        If System.IO.File.Exists(VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\Test.txt") Then
            Beep()
            MessageBox.Show("InstLoc.text: " + mInstLoc)
        End If

        ' AudTieB.txt is a one-shot marker. Its presence sets mAudTie to 1 and the file is
        ' deleted, so the next start reads 0 unless the file is created again. A failed deletion
        ' is ignored.
        If System.IO.File.Exists(VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\AudTieB.txt") Then
            mAudTie = 1
            Try
                Kill(VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\AudTieB.txt")
            Catch exc As Exception

            End Try

        Else
            mAudTie = 0
        End If
        Verificar_AudTie()
        ' With this check off, code on other threads, such as thr started below, can touch
        ' controls without raising InvalidOperationException.
        Control.CheckForIllegalCrossThreadCalls = False
        intTab = 3

        Dim objResolucion As New claseLeerResolucion
        objResolucion.Leer_Resolucion()

        ' Only the first character of mResolucion is kept. If it can't be converted, mRes falls
        ' back to 0, and later only the value 1 triggers form resizing.
        Try
            mRes = Mid(mResolucion, 1, 1)
        Catch ex As Exception
            mRes = 0
        End Try

        If System.IO.File.Exists(strPathDocs + "\jalsanix.txt") = False Then
            ' GetProcessesByName also counts this process, so more than 1 means another copy is
            ' running. The check is bypassed whenever jalsanix.txt exists in strPathDocs.
            If Diagnostics.Process.GetProcessesByName(Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1 Then
                Beep()
                MessageBox.Show("Este sistema ya está en ejecución...", "Punto de Venta", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
        End If

        ' When the variable reads AMD64, the x86 program folder becomes the base path. strPF is
        ' reused later to locate the executable for its version number.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        strSft = strPF + "\Business Objects\Common\2.8\bin\Crystal_Runtime2008.txt"
        ' The runtime marker is looked for first under strPF, then under the plain programfiles
        ' folder, so either install location passes.
        If System.IO.File.Exists(strSft) = False Then
            If System.IO.File.Exists(Environment.GetEnvironmentVariable("programfiles") + "\Business Objects\Common\2.8\bin\Crystal_Runtime2008.txt") = False Then
                Beep()
                MessageBox.Show("Requiere instalar crystal reports", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If
        End If
        tmrHora.Enabled = True
        txtCve.Text = ""

        Exhibe_Version()

        Leer_Instancia()

        If System.IO.File.Exists(VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\Test.txt") Then
            Beep()
            MessageBox.Show("Instancia Svr: " + modSvrSql)
        End If

        bLoad = False
        ' An empty terminal number or SQL instance, as left by the readers above, stops startup
        ' before any connection string is built.
        If mPos = "" Then
            Beep()
            MessageBox.Show("Debe ingresar un número de terminal pos", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        If modSvrSql = "" Then
            Beep()
            MessageBox.Show("Debe ingresar la instancia de Sql", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        modstrBDPdv = "BDPdv"

        ' POOLING=FALSE makes every Open create a new physical connection instead of reusing one
        ' from the pool.
        modstrcnnBDPdv = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDPdv + ";POOLING=FALSE"

        If System.IO.File.Exists(VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\Test.txt") Then
            Beep()
            MessageBox.Show("Conexión: " + modstrcnnBDPdv)
        End If

        Try
            ' Copy errors are shown only in Test.txt mode, so an unreachable server leaves any
            ' existing local copies of these files as they are.
            FileCopy("\\" + strSvrPos + "\c\JalsanixDocs\Pdv\SvrBak.txt", VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\SvrBak.txt")
        Catch ex As Exception
            If System.IO.File.Exists(VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\Test.txt") Then
                Beep()
                MessageBox.Show(ex.ToString() + "  -  Error Copiar: \\" + strSvrPos + "\c\JalsanixDocs\Pdv\SvrBak.txt --> " + VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\SvrBak.txt")
            End If
        End Try

        Try
            FileCopy("\\" + strSvrPos + "\c\JalsanixDocs\Pdv\VecBak.txt", VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\VecBak.txt")
        Catch ex As Exception
            If System.IO.File.Exists(VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\Test.txt") Then
                Beep()
                MessageBox.Show(ex.ToString() + "  -  Error Copiar: \\" + strSvrPos + "\c\JalsanixDocs\Pdv\VecBak.txt --> " + VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\VecBak.txt")
            End If
        End Try

        Verifica_cnxBdPdv2()
        Carga_TablasIva()
        Carga_TablasIeps()
        Leer_Prm()
        Leer_Dat()
        Leer_Pos()
        Verificar_PosBak()
        ' When character 83 of mVecPos is "1", the licence count is skipped. Otherwise intPos, as
        ' left by Verifica_PosActivas, plus one for this terminal is compared with mPosAut: with
        ' intPos 3 and mPosAut 3, 4 > 3 shows the message and closes the form.
        If Mid(mVecPos, 83, 1) <> "1" Then
            Verifica_PosActivas()
            If (intPos + 1) > mPosAut Then
                mMsg1 = "Excede las " + mPosAut.ToString + " POS autorizadas"
                mMsg1Aut = "NO  AUTORIZADO  -  Sólo tiene " + mPosAut.ToString + " licencias POS autorizadas."
                mintMsgAut = 0
                Exhibir_Mensaje()
                Me.Close()
                Exit Sub
            End If
        End If
        Leer_Suc()
        Leer_Pos()
        Verificar_Impresion()

        ' bolExistePos and mStaPos are read after the second Leer_Pos call. A missing terminal or
        ' a status of "1" stops startup.
        If bolExistePos = False Then
            mMsg1 = "La terminal Pos " + mPos + ",  no existe."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Me.Close()
            Exit Sub
        End If

        If mStaPos = "1" Then
            mMsg1 = "La terminal Pos " + mPos + ",  está en uso."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Me.Close()
            Exit Sub
        End If

        lblPos.Text = mPos
        lblloc.Text = mLoc

        Cargar_Catalogos()
        ' Failures in Verifica_CnxSvr are swallowed, so the form still opens when that check
        ' throws.
        Try
            Verifica_CnxSvr()
        Catch ex As Exception

        End Try
        mPan = 0
        strBanda = ""
        bolHuella = False

        modstrcnnBDPdv = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDPdv + ";POOLING=FALSE"

        Try
            ' The license code is characters 37 to 42 of strVecLic, trimmed. The database name
            ' adds the sale-date year, so code "000123" with a sale date in 2020 gives
            ' BDAnv_000123_2020, and a new year points at a different catalog.
            strLicBd = Mid(strVecLic, 37, 6).Trim
        Catch ex As Exception
            strLicBd = ""
        End Try
        strBDAnv = "BDAnv_" + strLicBd + "_" + CStr(mdatFecVta.Year)
        modstrcnnBDAnv = "Data Source=" + strSvrAnv + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + strBDAnv + ";POOLING=FALSE"

        modstrBDCer = "BDCer"
        ' Each of these databases uses its own server variable, but all share modPswSql.
        modstrcnnBDCer = "Data Source=" + mSvrCer + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDCer + ";POOLING=FALSE"

        modstrBDVip = "BDVip"
        modstrcnnBDVip = "Data Source=" + mSvrRec + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDVip + ";POOLING=FALSE"

        modstrBDWeb = "BDWeb"
        modstrcnnBDWeb = "Data Source=" + mSvrWeb + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDWeb + ";POOLING=FALSE"

        '12-Ene-11 
        HabilitarInhabiltar_BD(False)

        ' The status labels start hidden. If any listed mVecPdv flag is "1", Exhibe_ConexionBD
        ' takes over the display. Otherwise every connection flag is zeroed and the labels stay
        ' hidden.
        If Mid(mVecPdv, 24, 1) = "1" Or _
            Mid(mVecPdv, 25, 1) = "1" Or _
            Mid(mVecPdv, 26, 1) = "1" Or _
            Mid(mVecPdv, 44, 1) = "1" Or _
            Mid(mVecPdv, 41, 1) = "1" Or _
            Mid(mVecPdv, 41, 1) = "1" Then
            Exhibe_ConexionBD()

        Else
            mCnxBdCer = 0
            mCnxBdVip = 0
            mCnxBdRfc = 0
            mCnxBdCxc = 0
            mCnxBdOpe = 0
            mCnxBdWeb = 0

            HabilitarInhabiltar_BD(False)
        End If

        mForNot = strForNotPos

        ' mNomEmpCom is replaced only when flag 2 is "1"; otherwise it keeps its earlier value.
        If Mid(mVecPos, 2, 1) = "1" Then
            mNomEmpCom = strNomComPos
        End If
        mTabPag = strTabPagPos
        ' Conectar_PanPre can run here and again further down, but the second call happens only
        ' while mBolPanPre is still False.
        If mPanPre > 0 Then Conectar_PanPre()

        '18-Nov-2015 --------------
        Me.ActiveControl = txtCve

        Verifica_CarpetasPdv()

        '26-Nov-2015 ----------
        strPath = "\Sistemas JALSANIX\Punto de Venta\"
        strSft = "PosPdv.Exe"
        strSft = strPF + strPath + strSft
        ' The version number is read again from the installed executable under strPF.
        ' GetVersionInfo throws FileNotFoundException if that file is absent.
        strVerNum = Diagnostics.FileVersionInfo.GetVersionInfo(strSft).FileVersion
        '------------ Fin del Cambio ¡26-Nov-2015

        strCve = ""

        If mPanPre > 0 Then
            If mBolPanPre = False Then
                Conectar_PanPre()
            End If
            intK = 0
            intLin = 0
            Carga_MensajePanPre()
            tmrPanPre.Enabled = True
        End If

        Definir_ResolucionPantalla()

        mSalirCta = 0
        mSalirOrd = 0
        mdecCamMn = 0

        Leer_strCnx()
        ' Leer_strCnx sets strCnx to "1" only when this machine is not the SQL host. Images are
        ' refreshed only in that case, and only when flag 7 of mVecPdv is not "1".
        If strCnx = "1" Then
            If Mid(mVecPdv, 7, 1) <> "1" Then
                frmMsgConec.Show("Actualizando imágenes...  ")
                Actualizar_Imagenes()
                frmMsgConec.Close()
            End If
        End If

        Try
            ' A missing or unreadable logo file leaves the picture box without a background image.
            PicSierra.BackgroundImage = Image.FromFile(VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\Logo\Logo.jpg")
        Catch ex As Exception
            PicSierra.BackgroundImage = Nothing
        End Try

        strMiPc = System.Environment.MachineName
        ' The machine name is compared case-insensitively with strSvrPos. On the server, PDFs go
        ' to the local folder; elsewhere they go to the server's c share, and mintRed records
        ' which path was chosen.
        If strSvrPos.ToUpper = strMiPc.ToUpper Then
            mPathPdf = VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\Pdf\"
            mintRed = 0
        Else
            mintRed = 1
            mPathPdf = "\\" + strSvrPos + "\c\JalsanixDocs\Pdv\Pdf\"
        End If

        Verifica_CarpetasPdv()

        ' Marking the thread as background before Start keeps it from holding the process open
        ' after the form closes.
        thr.IsBackground = True
        thr.Start()

        If mRes = 1 Then
            Dim objResizeForm As New claseResizeForm
            objResizeForm.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        Exhibir_CtasAbiePluNoEnr()

        Borrar_Archivos_Temp()

        '13-Oct-2012
        mExisteBotPer = False
        If Mid(mVecPos, 61, 1) = "1" Then

            Leer_vwBas()
            ' Custom buttons are built only when flag 61 is on and Leer_vwBas leaves at least one
            ' row in davBas. Otherwise a warning is shown and the standard layout stays.
            If davBas.Count > 0 Then mExisteBotPer = True

            If mExisteBotPer = True Then
                Combo_Colores()
                Cargar_Botones()
                Exhibir_Botones()
                Cargar_teclado()
                Exhibe_Teclado()
            Else
                Beep()
                MessageBox.Show("Tiene activado exhibir botones base personalizados," + Chr(13) + "pero no hay alta de ningún botón", "No hay botones personalizados.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End If

        mbolCobNotSep = False

        mPtrUltCtaSel = -1

        txtCve.Focus()

        strNomPc = My.Computer.Name.ToString
        strNomPc = strNomPc.ToUpper

        ' The version check runs only on machines other than mServerPos. It compares strVersionSvr
        ' with the local file version, ignoring case.
        If mServerPos.ToUpper <> strNomPc Then
            If strVersionSvr.ToUpper <> strVerNum.ToUpper Then
                Verificar_VersionSft()
            End If
        End If

        Copiar_Botones()

        Verifica_Bitacora()

        If Mid(mVecPos, 105, 1) = "1" Then
            ' strPdv is the query that Leer_ColorPA runs. Its strAdj result is copied to strImgX
            ' before Leer_Color, and the strColor it leaves is applied to the header controls. An
            ' exception here skips the remaining assignments in the block.
            strPdv = "SELECT * FROM PdvBas WHERE PdvBas_Tab = '8' AND PdvBas_Btn = '1'"
            Leer_ColorPA()
            strImgX = strAdj
            Leer_Color()
            Try
                lblBDOpe.BackColor = strColor
                lblReserva.BackColor = strColor
                lblCtasAbi.BackColor = strColor
                lblPluNoEnr.BackColor = strColor
                GroupBox2.BackColor = strColor
                lblFecha.BackColor = strColor
                lblHora.BackColor = strColor
                Label5.BackColor = strColor
                lblPos.BackColor = strColor
                Label3.BackColor = strColor
                lblloc.BackColor = strColor

                lblFecha.ForeColor = Color.White
                lblHora.ForeColor = Color.White
                Label5.ForeColor = Color.White
                lblPos.ForeColor = Color.White
                Label3.ForeColor = Color.White
                lblloc.ForeColor = Color.White

                lblVersion.BackColor = strColor
                Panel1.BackColor = Color.White

            Catch ex As Exception

            End Try
            ' Flag 106 replaces the picture box background with the logo PNG on white and removes
            ' the PicSierra border. A missing PNG leaves the picture box empty.
            If Mid(mVecPos, 106, 1) = "1" Then

                Try
                    PictureBox1.BackgroundImage = Nothing
                Catch ex As Exception

                End Try
                strAdj = VB.Left(CurDir(), 2) + "\JalsanixDocs\Pdv\Botones\Base\BaseSistema\JalsanixD300_Logotipo.png"
                Try
                    PictureBox1.Image = Image.FromFile(strAdj)
                    PictureBox1.BackColor = Color.White

                Catch ex As Exception

                End Try
                PicSierra.BorderStyle = BorderStyle.None

            End If
        End If

        If Mid(mVecPos, 61, 1) = "1" Then
            strPdv = "SELECT * FROM PdvBas WHERE PdvBas_Tab = '8' AND PdvBas_Btn = '2'"
            Leer_ColorPA()
            strImgX = strAdj
            ' An empty stored colour defaults to "Blue". If the name is not among the combo items,
            ' SelectedIndex stays -1, Items(-1) throws, and strColor and mColor end up Nothing.
            If strAdj = "" Or strAdj = Nothing Then strImgX = "Blue"

            Try
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception

            End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
            mColor = strColor

        End If

        Verificar_AudTieB()

        If Mid(mVecPos, 119, 1) = "1" Then

            Cursor.Current = Cursors.WaitCursor

            ' In kiosk mode, the kiosk dialog is reopened every time it closes. Load never gets
            ' past this loop, so later steps don't run for that terminal.
            While True
                Dim frmNew As New frmPos_Kiosco
                frmNew.ShowDialog()
                frmNew.Dispose()
                Cursor.Current = Cursors.Default
            End While

        End If

        ' Flag 133 opens the customer display modelessly, after Exhibir_Nota, so the main form
        ' stays usable.
        If Mid(mVecPos, 133, 1) = "1" Then
            Exhibir_Nota()
            Cursor.Current = Cursors.WaitCursor
            Dim frmNew As New frmPos_CustDisp
            frmNew.Show()
            Cursor.Current = Cursors.Default

        End If
        mTip = 0

    End Sub
    ''' <summary>
    ''' Shows or hides all twelve database status labels together. Load calls it with False to hide
    ''' them.
    ''' </summary>
    Private Sub HabilitarInhabiltar_BD(ByVal bolValor As Boolean)
        lblBD1.Visible = bolValor
        lblBD2.Visible = bolValor
        lblBD3.Visible = bolValor
        lblBD4.Visible = bolValor
        lblBD5.Visible = bolValor
        lblBD6.Visible = bolValor
        lblBDCer.Visible = bolValor
        lblBDVip.Visible = bolValor
        lblBDRfc.Visible = bolValor
        lblBdOpe2.Visible = bolValor
        lblBDCxc.Visible = bolValor
        lblBDWeb.Visible = bolValor
    End Sub
    ''' <summary>
    ''' mExhRep becomes "1" when character 11 of mVecPos or character 1 of mVecPdv is "1", and "0"
    ''' otherwise. The mVecPdv flag can only turn it on.
    ''' </summary>
    Private Sub Verificar_Impresion()
        '17-Nov-10
        If Mid(mVecPos, 11, 1) = "1" Then
            mExhRep = "1"
        Else
            mExhRep = "0"
        End If

        If Mid(mVecPdv, 1, 1) = "1" Then
            mExhRep = "1"
        End If
    End Sub
    ''' <summary>
    ''' Reads the second column of the SegAnos row with key 0001 into strVecAnos. Any error,
    ''' including a NULL value that GetString can't read, leaves strVecAnos unchanged. Finally
    ''' closes and disposes cnnBDSeg whether or not the query succeeded.
    ''' </summary>
    Private Sub Leer_VectorAnos()
        Try
            cnnBDSeg.ConnectionString = modstrcnnBDSeg
            cnnBDSeg.Open()
            strAnos = "SELECT * FROM SegAnos WHERE SegAnos_Clave = " + PreparaStr("0001")

            cmdDatos = New SqlClient.SqlCommand(strAnos, cnnBDSeg)
            darTemp = cmdDatos.ExecuteReader

            If darTemp.HasRows Then
                If darTemp.Read() Then
                    strVecAnos = darTemp.GetString(1)
                End If
            End If

            cmdDatos.Dispose()
            darTemp.Close()

        Catch exc As Exception

        Finally

            cnnBDSeg.Close()
            cnnBDSeg.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' The host is the part of modSvrSql before the first backslash, so "PC01\SQLEXPRESS" gives
    ''' "PC01". It is compared uppercase with the computer name: a match sets strCnx to "0" (local),
    ''' anything else to "1". An empty modSvrSql still yields one element, so words(0) is an empty
    ''' string.
    ''' </summary>
    Private Sub Leer_strCnx()
        Dim words As String()

        words = Split(modSvrSql, "\")
        Try
            strSvr = words(0).Trim
        Catch ex As Exception
            strSvr = ""
        End Try

        strNomPc = Windows.Forms.SystemInformation.ComputerName.ToString.Trim

        strSvrUC = UCase(strSvr)
        strNomPcUC = UCase(strNomPc)

        If strNomPcUC = strSvrUC Then
            strCnx = "0"
        Else
            strCnx = "1"
        End If

        Try
            ' mCnx takes the converted strCnx; a failed conversion sets it to 0.
            mCnx = strCnx
        Catch ex As Exception
            mCnx = 0
        End Try
    End Sub
    Private Sub Exhibe_Version()
        strPath = "\Sistemas JALSANIX\Punto de Venta\"
        strSft = "PosPdv.Exe"
        strSft = strPF + strPath + strSft
        Dim fi As New IO.FileInfo(strSft)
        strVerFec = fi.LastWriteTime.ToShortDateString

        strVerNum = Diagnostics.FileVersionInfo.GetVersionInfo(strSft).FileVersion

        lblVersion.Text = "Versión  " + strVerNum + "  " + strVerFec

    End Sub

End Class
