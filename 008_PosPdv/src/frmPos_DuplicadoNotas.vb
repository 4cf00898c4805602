' Lists the sales-note PDFs saved in a per-year folder, shows the selected one in the embedded PDF
' viewer, prints a duplicate stamped with a watermark image, or emails the original as an
' attachment. A second path rebuilds missing note PDFs from the database: Verificar_Tickets opens
' the shared connections, Leer_Ticket loads one account's amounts and flags into form fields, and
' Crear_Ticket feeds those fields and several view queries into a Crystal Reports layout that is
' exported to PDF. The methods pass data through form fields rather than parameters. Exhibe_Grid
' sets strPath, grdTkt_Click then sets strFol and strNota, and only after both can
' Proceso_Imprimir and Enviar_Email find the file. The custom button styling read from vwBas runs
' once at load and depends on the shared loop counter intI staying put between
' Exhibir_OtrosBotones and Asignar_Boton.
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Data.SqlClient
Imports System.Convert
Imports System.Math
Imports System.IO
Imports System.Net.Mail
Imports dllBascula
Imports iTextSharp
Imports iTextSharp.text.pdf
Imports System.Drawing.Imaging

Public Class frmPos_DuplicadoNotas
    ''' <summary>
    ''' Each connection below is given modstrcnnBDPdv just before it is opened. cnnBDTkt belongs to
    ''' Exhibe_Tkts, which closes and disposes it at the end of every call, so it can be reused on
    ''' the next refresh.
    ''' </summary>
    Private cnnBDTkt As New SqlConnection
    ''' <summary>
    ''' cnnBDTkt2, cnnBDCdx, cnnBDPdv and cnnBDCodBar are opened together by Verificar_Tickets and
    ''' stay open while Leer_Ticket, Carga_Cdx, Leer_Pos, Leer_Emp and Leer_CodBar run. None of
    ''' those helpers opens a connection itself, so they only work inside that window.
    ''' </summary>
    Private cnnBDTkt2 As New SqlConnection
    Private cnnBDCdx As New SqlConnection
    Private cnnBDPdv As New SqlConnection
    Private cnnBDCodBar As New SqlConnection
    ''' <summary>
    ''' Used only by Leer_BtnBas7, which opens it, fills davBas7 and disposes it in one call.
    ''' </summary>
    Private cnnBDBas7 As New SqlConnection
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    Private dapTkt As New SqlDataAdapter
    Private cmdTkt As New SqlCommand
    Private darTkt As SqlDataReader
    Private dasTkt As New DataSet
    Private davTkt As New DataView
    Private datTkt As New DataTable
    Private strTkt As String
    Private dapTkt2 As New SqlDataAdapter
    Private cmdTkt2 As New SqlCommand
    Private darTkt2 As SqlDataReader
    Private dasTkt2 As New DataSet
    Private davTkt2 As New DataView
    Private datTkt2 As New DataTable
    Private strTkt2 As String

    'Para leer Campos De POS
    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As New DataSet
    Private strPdv As String

    'Para Leer Cdx
    Private dapCdx As New SqlDataAdapter
    Private cmdCdx As New SqlCommand
    Private darCdx As SqlDataReader
    Private dasCdx As New DataSet
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private strCdx As String

    'Para Leer Cód Barra
    Private dapCodBar As New SqlDataAdapter
    Private cmdCodBar As New SqlCommand
    Private darCodBar As SqlDataReader
    Private dasCodBar As New DataSet
    Private davCodBar As New DataView
    Private datCodBar As New DataTable
    Private strCodBar As String

    ''' <summary>
    ''' Folder currently listed in the grid. Exhibe_Grid sets it from mPathPdf plus the selected
    ''' year, and grdTkt_Click, Proceso_Imprimir and Enviar_Email all build file paths from it.
    ''' Verificar_Carpeta overwrites it while creating folders.
    ''' </summary>
    Private strPath As String
    Private strLinea As String
    ''' <summary>
    ''' In the grid loaders this holds the first six characters of a file name. grdTkt_Click turns
    ''' it into folio + ".pdf", the form Enviar_Email attaches.
    ''' </summary>
    Private strNota As String
    ''' <summary>
    ''' Text of a file's last write time, placed in the aFec column by Registrar_EnGrid.
    ''' </summary>
    Private strFec As String
    Private strBDPdv As String
    ''' <summary>
    ''' Program Files folder chosen at load; report layouts and the watermark image are looked up
    ''' under it.
    ''' </summary>
    Private strPF As String
    Private strPdf1 As String
    Private strPdf2 As String
    Private strMarcaAgua As String
    ''' <summary>
    ''' Folio of the selected or processed note. The grid click sets it, and both printing and
    ''' report building read it.
    ''' </summary>
    Private strFol As String
    Private strAno As String
    Private strAdj As String
    ''' <summary>
    ''' Shared loop counter for most loops in the form. Asignar_Boton reads it to find the current
    ''' row of davBas7, so nothing may change it between Exhibir_OtrosBotones' loop step and that
    ''' call.
    ''' </summary>
    Private intI As Integer
    Private intAno As Integer
    Private intSsl As Integer
    ''' <summary>
    ''' Folio filter toggled by btnFolio. At 0 the grid lists ordinary notes; at 1 it lists only
    ''' files whose names start with EntEfe, SalEfe, Certif or Antici.
    ''' </summary>
    Private intOpc As Integer
    Private bolSsl As Boolean
    ''' <summary>
    ''' Set True only after SmtpClient.Send returns without error.
    ''' </summary>
    Private bolInter As Boolean
    ''' <summary>
    ''' True only once the PDF attachment was built; the mail is sent only in that case.
    ''' </summary>
    Private bolEmail As Boolean
    Private strMon As String

    Private strReporte As String
    Private strPdf As String
    Private strFecha As String
    Private strNomCta As String
    Private strRep As String
    Private strDesTel As String
    Private strTel As String
    Private strRepPos As String
    Private strPathReps As String
    ''' <summary>
    ''' Notes folder used by Verificar_Tickets to decide whether a PDF already exists: a local drive
    ''' path when this machine is mServerPos, otherwise a UNC share on that server.
    ''' </summary>
    Private strPathNotas As String
    Private strDirZalvirio As String = "\Sistemas SIERRA"
    Private strDirPdv As String = "\Punto de Venta\Reps"
    Private strMsgDlls As String
    Private strTipCam As String
    Private strDisp As String
    Private strCta As String
    Private strEmp As String
    Private strPos As String
    Private strNomEmpC As String
    Private strPer As String
    Private strNot As String
    ''' <summary>
    ''' Per-terminal flag string read from PdvPos by Leer_Pos. Crear_Ticket and its helpers test
    ''' single characters of it with Mid, which counts from 1.
    ''' </summary>
    Private strVecPos As String
    Private strTitPro As String
    Private strPropInc As String
    Private strMiPc As String
    Private strMsgDup As String
    Private strMsgCopCli As String
    Private strCertificado As String
    Private strPuntos As String
    Private strHrc As String
    Private strDes As String
    Private strTot As String
    Private strFoln As String
    Private strFecn As String
    Private strCven As String
    Private strSuma As String
    Private strMsg01 As String

    Private datTabla As New DataTable
    Private claImpTxt As New claseImporteAtexto

    'Cantidades
    Private decTotTot As Decimal
    Private decDlls As Decimal
    Private decCamMn As Decimal
    Private decCamDl As Decimal
    Private decSub As Decimal
    Private decIva As Decimal
    Private decPlus As Decimal
    Private decPro As Decimal
    Private decTem As Decimal
    Private decTotDeb As Decimal '(Total Adeudo)
    Private decSubTot As Decimal
    Private decProSug As Decimal 'Propina Sugerida
    Private decIvaX As Decimal
    ''' <summary>
    ''' Used only when an account has no stored IVA and flag 62 of strVecPos asks for it to be
    ''' derived from the total.
    ''' </summary>
    Private decIva62 As Decimal
    Private decSub62 As Decimal

    'para Calcular Propinas Sugeridas
    Private decPunUtil As Decimal
    Private intPs1 As Integer
    Private intPs2 As Integer
    Private intPs3 As Integer
    Private intPs4 As Integer
    Private intPs5 As Integer

    'Para Calcular Digito Verificador
    Private intDig As Integer
    Private intSta97 As Integer
    Private intSum As Integer
    Private intK As Integer
    Private intSup As Integer

    'Variables para el C.Barra
    Private bolNoImpCodBar As Boolean
    Private bolImpCB As Boolean
    Private bolStaCert As Boolean
    Private bolExiste As Boolean
    ''' <summary>
    ''' Chooses how Proceso_Imprimir outputs the duplicate when mVecPdv does not force opening it.
    ''' False sends it to mNomImpNot with the printto verb; True opens it. PicLogo_Click toggles it.
    ''' </summary>
    Private bolImp As Boolean
    Private fs As FileStream
    Private br As BinaryReader
    Private imgCodBar As Image
    Private dr1 As DataRow
    Private dr3 As DataRow

    ''' <summary>
    ''' Date of the note being processed. CargaNotas uses it for the file date, and Leer_Ticket,
    ''' Crear_Ticket and the barcode use it for the sale date.
    ''' </summary>
    Private datFec As Date

    ''' <summary>
    ''' False lists only files written today; True lists every file in the year folder. btnTodos
    ''' toggles it.
    ''' </summary>
    Private bolTodo As Boolean

    'Para otros botones
    Private intB7(5) As Button
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    Private strTxt As String
    Private strImgX As String
    ''' <summary>
    ''' Button color resolved by Leer_Color from a KnownColor name; it stays Nothing (an empty
    ''' Color) when no name could be resolved.
    ''' </summary>
    Private strColor As Color

    Private Sub frmPos_DuplicadoNotas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Para saber en qué SO estamos
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        ' On a 64-bit processor the x86 Program Files folder is used, so later paths under strPF
        ' point there.
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        strMiPc = System.Environment.MachineName

        ' The machine-name comparison is case-insensitive; on the server the drive of the current
        ' directory is used, elsewhere a share path on mServerPos.
        If mServerPos.ToUpper = strMiPc.ToUpper Then
            strPathNotas = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Pdf\Notas\" + Today.Year.ToString + "\"
        Else
            strPathNotas = "\\" + mServerPos + "\c\SierraDocs\Pdv\Pdf\Notas\" + Today.Year.ToString + "\"
        End If
        ' Starts in ordinary-notes mode, matching the NoFolios image loaded next; if the image
        ' file is missing the button keeps no background.
        intOpc = 0
        strAdj = "C:\SierraDocs\Pdv\Botones\Base\BaseSistema\NoFolios.png"
        Try
            Me.btnFolio.BackgroundImage = Image.FromFile(strAdj)
        Catch ex As Exception
            Me.btnFolio.BackgroundImage = Nothing
        End Try
        ' The custom button look is applied only when character 61 of mVecPos is "1" and
        ' mExisteBotPer is set. Combo_Colores must run first because Leer_Color looks color names
        ' up in cmbWebColor.
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer Then
            Combo_Colores()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
        End If

        ' The year list must exist before SelectedIndex is set below, because the index is derived
        ' from the year.
        Carga_anos()

        ' Index of the current year in cmbAno, since Carga_anos starts at 2000; for example, 2025
        ' gives 25, whose item is "2025".
        intAno = Now.Year - 2000
        strAno = (intAno + 2000).ToString()

        ' Uses strAno from the line above. It leaves strPath pointing at the Duplicado subfolder,
        ' but the SelectedIndex change below raises cmbAno_SelectedIndexChanged, which runs
        ' Exhibe_Grid and resets strPath.
        Verificar_Carpeta()

        Me.cmbAno.SelectedIndex = intAno
        strFol = ""
        bolImp = False

        ' Logo and icon failures are ignored so the form still opens without them.
        Dim Logo As New claseLogoSierra
        Logo.clase_ExhibeLogo()
        Try
            PicLogo.Image = Logo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = Logo.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Proceso_Imprimir()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviar.Click
        ' Character 117 of mVecEmp must be "1"; otherwise a refusal message is shown and no mail
        ' is sent.
        If Mid(mVecEmp, 117, 1) <> "1" Then
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If
        ' Asignar_Correo shows the address dialog; mail is sent only if mEmail is non-empty once
        ' the dialog closes.
        mMailEmp = ""
        Asignar_Correo()
        If mEmail <> "" Then
            Enviar_Email()
        End If
    End Sub

    Private Sub btnFolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolio.Click
        ' Flips between the two folio filters, swaps the button image to match, and rebuilds the
        ' grid with the new filter.
        Select Case intOpc
            Case 0
                intOpc = 1
                strAdj = "C:\SierraDocs\Pdv\Botones\Base\BaseSistema\Folios.png"
            Case 1
                intOpc = 0
                strAdj = "C:\SierraDocs\Pdv\Botones\Base\BaseSistema\NoFolios.png"
        End Select
        Try
            Me.btnFolio.BackgroundImage = Image.FromFile(strAdj)
        Catch ex As Exception
            Me.btnFolio.BackgroundImage = Nothing
        End Try
        Exhibe_Grid()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        strAno = cmbAno.SelectedItem.ToString()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Both branches refresh the grid for the newly selected year in the same way.
        If cmbAno.SelectedItem.ToString() = Today.Year.ToString() Then
            Exhibe_Grid()
        Else
            Exhibe_Grid()
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Exhibe_Grid()
        Dim bolTrue As Boolean = True

        strAno = cmbAno.SelectedItem
        ' Path of the year folder for the year shown in cmbAno; the grid and every later file
        ' operation use it.
        strPath = mPathPdf + "Notas\" + strAno + "\"
        ' When the year folder does not exist, a message is shown and the grid keeps whatever it
        ' showed before.
        If Directory.Exists(strPath) = False Then
            mMsg1 = "No hay notas en este año"
            mMsg1Aut = "NO AUTORIZADO"
            mintMsgAut = 0
            Beep()
            Exhibir_Mensaje()
            Exit Sub
        End If

        ' The constant query returns one placeholder row only to give davTkt the aFol and aFec
        ' columns. CargaNotas and CargaNotas2 append the file rows and then delete item 0, which
        ' is this placeholder.
        strTkt = "SELECT '-' AS aFol, '-' AS aFec"
        Exhibe_Tkts()

        ' AllowUserToAddRows is turned off here, so RowCount - 1 below is the last real row rather
        ' than the new-row line.
        Asignar_PrmGrdTkt()

        '*************************************************
        'Procedimiento
        Select Case bolTodo
            Case False
                CargaNotas(strPath)
            Case bolTrue
                CargaNotas2(strPath)
        End Select
        '*************************************************


        Me.grdTkt.DataSource = davTkt
        'Para mover el scroll al ultimo registro
        Try
            ' Scrolls to and briefly selects the last row, then clears the selection. With an
            ' empty grid the index is -1, which throws and is skipped by the catch.
            Me.grdTkt.FirstDisplayedScrollingRowIndex = Me.grdTkt.RowCount - 1
            Me.grdTkt.ClearSelection()
            Me.grdTkt.Rows(grdTkt.RowCount - 1).Selected = True
            Me.grdTkt.ClearSelection()
        Catch ex As Exception

        End Try
        'Para exhibir el total de registros
        lblReg.Text = davTkt.Count.ToString

    End Sub

    Private Sub Verificar_Tickets()
        ' Loads every open account (aStaAbi = '1') into davTkt, replacing the view the grid was
        ' bound to.
        strTkt = "SELECT * FROM vwCta  WHERE aStaAbi = " + PreparaStr("1")
        Exhibe_Tkts()

        ' These four connections stay open for the whole loop, because Leer_Ticket, Leer_Pos,
        ' Leer_Emp, Carga_Cdx and Leer_CodBar use them without opening them.
        cnnBDTkt2.ConnectionString = modstrcnnBDPdv
        cnnBDTkt2.Open()
        cnnBDCdx.ConnectionString = modstrcnnBDPdv
        cnnBDCdx.Open()
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        cnnBDCodBar.ConnectionString = modstrcnnBDPdv
        cnnBDCodBar.Open()

        For intI = 0 To davTkt.Count - 1
            Try
                strFol = davTkt.Item(intI).Item("aFolTxt").Trim()
            Catch ex As Exception
                strFol = ""
            End Try
            ' Cash-in, cash-out, certificate and advance records have no sales note to rebuild, so
            ' they are skipped.
            Select Case strFol
                Case "EntEfe", "SalEfe"
                    Continue For
                Case "Certif"
                    Continue For
                Case "Antici"
                    Continue For
            End Select
            If strFol <> "" Then
                strNota = strFol + ".pdf"
                ' Only folios with no PDF yet are rebuilt. Crear_Ticket runs only if Leer_Ticket
                ' found the account row and set bolExiste.
                If File.Exists(strPathNotas + strNota) = False Then
                    Leer_Ticket()
                    If bolExiste = True Then
                        Crear_Ticket()
                    End If
                End If
            End If
        Next

        ' Closing here ends the window in which the helper queries can run; they would fail on a
        ' closed connection.
        cnnBDTkt2.Close()
        cnnBDTkt2.Dispose()
        cnnBDCdx.Close()
        cnnBDCdx.Dispose()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        cnnBDCodBar.Close()
        cnnBDCodBar.Dispose()

    End Sub

    Private Sub CargaNotas(ByVal strPath As String)
        Dim dir As New DirectoryInfo(strPath)
        Dim Archivo As FileInfo

        For Each Archivo In dir.GetFiles
            ' The grid shows the first six characters of the file name; for example "000123.pdf"
            ' becomes "000123", and the special files become "EntEfe", "SalEfe", "Certif" or
            ' "Antici".
            strNota = Mid(Archivo.Name, 1, 6)
            ' LastWriteTime is converted to text by the current culture, then read back as a Date;
            ' if that fails, today's date is used, so the file is listed as today's.
            strFec = Archivo.LastWriteTime
            Try
                datFec = strFec
            Catch ex As Exception
                datFec = Today.Date
            End Try
            ' Formatting to dd/MM/yyyy and converting back drops the time so the date can be
            ' compared with Today. The conversion back reads the same dd/MM/yyyy pattern.
            strFec = Format(datFec, "dd/MM/yyyy").ToString()
            Try
                datFec = Date.ParseExact(strFec, "dd/MM/yyyy", System.Globalization.CultureInfo.CurrentCulture)
            Catch ex As Exception
                datFec = Today.Date
            End Try
            ' Only files last written today reach the filters below.
            If datFec = Today.Date Then
                ' With intOpc 0, every file except the four special prefixes is registered and the
                ' loop moves on. With 1, control falls through to the next Select, which keeps
                ' only the special prefixes. Any other value lists nothing.
                Select Case intOpc
                    Case 0
                        Select Case strNota
                            Case "EntEfe", "SalEfe"
                            Case "Certif"
                            Case "Antici"
                            Case Else
                                ' strFec held only the date at this point, so it is reset to the
                                ' full timestamp before the row is added.
                                strFec = Archivo.LastWriteTime
                                Registrar_EnGrid()
                        End Select
                        Continue For
                    Case 1
                    Case Else
                        Continue For
                End Select
                Select Case strNota
                    Case "EntEfe", "SalEfe"
                    Case "Certif"
                    Case "Antici"
                    Case Else
                        Continue For
                End Select
                Registrar_EnGrid()
            End If
        Next
        Try
            ' Removes the placeholder row from the Exhibe_Grid query. The catch covers an empty
            ' view, as happens when that query failed.
            davTkt.Item(0).Delete()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CargaNotas2(ByVal strPath As String)
        Dim dir As New DirectoryInfo(strPath)
        Dim Archivo As FileInfo

        ' Same filtering as CargaNotas but without the today-only test, so every file in the year
        ' folder is considered.
        For Each Archivo In dir.GetFiles
            strNota = Mid(Archivo.Name, 1, 6)
            strFec = Archivo.LastWriteTime
            Select Case intOpc
                Case 0
                    Select Case strNota
                        Case "EntEfe", "SalEfe"
                        Case "Certif"
                        Case "Antici"
                        Case Else
                            strFec = Archivo.LastWriteTime
                            Registrar_EnGrid()
                    End Select
                    Continue For
                Case 1
                Case Else
                    Continue For
            End Select
            Select Case strNota
                Case "EntEfe", "SalEfe"
                Case "Certif"
                Case "Antici"
                Case Else
                    Continue For
            End Select
            Registrar_EnGrid()
        Next
        ' Removes the placeholder row added by the Exhibe_Grid query.
        Try
            davTkt.Item(0).Delete()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Exhibe_Tkts()
        Try
            cnnBDTkt.ConnectionString = modstrcnnBDPdv
            cnnBDTkt.Open()
            ' Runs whatever SQL the caller left in strTkt. On error the catch keeps the previous
            ' davTkt, so callers see stale rows instead of an exception.
            dapTkt.SelectCommand = New SqlCommand(strTkt, cnnBDTkt)
            dasTkt = New DataSet()
            dapTkt.Fill(dasTkt, "tabTkt")
            datTkt = dasTkt.Tables("tabTkt")
            If dasTkt Is Nothing = False Then
                davTkt = New DataView
                davTkt = dasTkt.Tables("tabTkt").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapTkt.Dispose()
            dasTkt.Dispose()
            cnnBDTkt.Close()
            cnnBDTkt.Dispose()
        End Try
    End Sub

    Private Sub Registrar_EnGrid()
        Try
            Dim dr As DataRowView
            ' AddNew followed by EndEdit commits the row into the view's table. A view without
            ' aFol or aFec columns throws, and the row is silently dropped.
            dr = davTkt.AddNew()
            dr.BeginEdit()
            dr("aFol") = strNota
            dr("aFec") = strFec
            dr.EndEdit()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grdTkt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTkt.Click
        Try
            ' The Fol column of the clicked row gives the folio; a click with no current cell
            ' leaves strFol empty, so no file matches below.
            strFol = Me.grdTkt.Rows(Me.grdTkt.CurrentCell.RowIndex).Cells("Fol").Value
        Catch ex As Exception
            strFol = ""
        End Try

        ' strFol and strNota stay set after this click, and Proceso_Imprimir and Enviar_Email
        ' depend on them.
        strNota = strFol + ".pdf"
        If File.Exists(strPath + strNota) Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Try
                ' Viewer errors are ignored; the previous document may stay on screen.
                AxAcroPDF1.LoadFile(strPath + strNota)
            Catch ex As Exception

            End Try

            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub Proceso_Imprimir()
        Dim bolTrue As Boolean = True

        Try
            'Creando copia
            strPdf1 = strPath + strFol + ".pdf"
            strPdf2 = strPath + "Duplicado\" + strFol + "D.pdf"

            ' Without an original file, nothing is stamped and the user is asked to select a
            ' folio; this is also what happens before any grid row was clicked.
            If File.Exists(strPdf1) Then
                Try
                    ' Any earlier duplicate is removed before restamping; a missing file raises an
                    ' error that is ignored.
                    Kill(strPdf2)
                Catch ex As Exception

                End Try

                ' The watermark image is read from under the Program Files folder chosen at load.
                ' A stamping failure is swallowed, and the steps below then act on whatever file
                ' exists at strPdf2.
                strMarcaAgua = strPF + strDirZalvirio + "\Punto De Venta\Imagenes\MsgDup.png"
                Try
                    AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
                Catch ex As Exception
                End Try

                ' Character 1 of mVecPdv set to "1" forces the duplicate to open in the default
                ' PDF application instead of being printed.
                If Mid(mVecPdv, 1, 1) = "1" Then
                    Try
                        System.Diagnostics.Process.Start(strPdf2)
                    Catch ex As Exception
                    End Try
                Else
                    Select Case bolImp
                        Case False
                            Try
                                Dim objProcess As New System.Diagnostics.Process()
                                ' The printto verb sends the file to the printer named by
                                ' mNomImpNot, quoted because printer names can contain spaces. The
                                ' handler gets up to 5 seconds before its window is closed.
                                objProcess.StartInfo.Verb = "printto"
                                objProcess.StartInfo.Arguments = """" & mNomImpNot & """"
                                objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                                objProcess.StartInfo.CreateNoWindow = True
                                objProcess.StartInfo.FileName = strPdf2
                                objProcess.Start()
                                objProcess.WaitForExit(5000)
                                objProcess.CloseMainWindow()
                                objProcess.Close()
                                objProcess = Nothing
                            Catch ex As Exception
                            End Try
                        Case bolTrue
                            System.Diagnostics.Process.Start(strPdf2)
                    End Select
                End If
            Else
                mMsg1 = "Seleccione un folio"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stamps one image in the centre of every page of sourceFile and writes the result to
    ''' outputFile. The image is placed once, using the first page's size and rotation, so on
    ''' mixed-size documents it is only centred on pages matching page 1. Errors close what was
    ''' opened and are rethrown to the caller.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, ByVal outputFile As String, ByVal watermarkImage As String)
        Dim Rd As iTextSharp.text.pdf.PdfReader = Nothing
        Dim Pdfst As iTextSharp.text.pdf.PdfStamper = Nothing
        Dim Imgx As iTextSharp.text.Image = Nothing
        Dim Cb As iTextSharp.text.pdf.PdfContentByte = Nothing
        Dim PagSize As iTextSharp.text.Rectangle = Nothing
        Dim NumPags As Integer = 0
        Dim Fs As FileStream = Nothing
        Dim PosX As Single
        Dim PosY As Single
        Try
            Rd = New iTextSharp.text.pdf.PdfReader(sourceFile)
            ' Page 1's size with rotation drives both the scaling test and the centring for all
            ' pages.
            PagSize = Rd.GetPageSizeWithRotation(1)

            Fs = New FileStream(outputFile, FileMode.Create)
            Pdfst = New iTextSharp.text.pdf.PdfStamper(Rd, Fs)
            Imgx = iTextSharp.text.Image.GetInstance(watermarkImage)
            ' An image larger than the page in either direction is scaled down keeping its
            ' proportions. For example, 800x600 on a 612x792 page scales by 0.765 to 612x459,
            ' giving PosX 0 and PosY 166.5. A 400x300 image on the same page stays as is at 106,
            ' 246.
            If Imgx.Width > PagSize.Width OrElse Imgx.Height > PagSize.Height Then
                Imgx.ScaleToFit(PagSize.Width, PagSize.Height)
                PosX = (PagSize.Width - Imgx.ScaledWidth) / 2
                PosY = (PagSize.Height - Imgx.ScaledHeight) / 2
            Else
                PosX = (PagSize.Width - Imgx.Width) / 2
                PosY = (PagSize.Height - Imgx.Height) / 2
            End If
            Imgx.SetAbsolutePosition(PosX, PosY)

            NumPags = Rd.NumberOfPages
            For Ct As Integer = 1 To NumPags
                ' Over-content draws the image on top of the existing page content.
                Cb = Pdfst.GetOverContent(Ct)
                Cb.AddImage(Imgx)
            Next
            ' Closing the stamper writes the output PDF and closes the file stream it was given.
            Pdfst.Close()
            Rd.Close()
        Catch ex As Exception
            Try
                If Pdfst IsNot Nothing Then Pdfst.Close()
            Catch
            End Try
            If Rd IsNot Nothing Then Rd.Close()
            If Fs IsNot Nothing Then Fs.Close()
            ' Rethrown so Proceso_Imprimir's catch receives it; that caller ignores it.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Adds 2000 to 2099, so index = year − 2000; frmPos_DuplicadoNotas_Load depends on this.
    ''' </summary>
    Private Sub Carga_anos()
        ' The loop runs on intAno, so exactly 100 items are added; intI only counts them.
        intI = 0
        intAno = 2000
        Do
            cmbAno.Items.Add(intAno.ToString)
            intI += 1
            intAno += 1
        Loop While intAno <= 2099
    End Sub

    Private Sub Asignar_PrmGrdTkt()
        ' Grid look and behaviour are reapplied on every refresh; AllowUserToAddRows = False keeps
        ' the last grid row a real note, which the scroll code in Exhibe_Grid relies on.
        Dim AlternatingCellStyle As New DataGridViewCellStyle
        AlternatingCellStyle.BackColor = Color.WhiteSmoke

        Me.grdTkt.AlternatingRowsDefaultCellStyle = AlternatingCellStyle
        Me.grdTkt.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.grdTkt.RowHeadersVisible = False
        Me.grdTkt.ColumnHeadersVisible = True
        Me.grdTkt.BorderStyle = BorderStyle.Fixed3D
        Me.grdTkt.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        Me.grdTkt.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        Me.grdTkt.AllowUserToResizeColumns = False
        Me.grdTkt.AllowUserToResizeRows = False
        Me.grdTkt.AllowUserToAddRows = False
    End Sub

    Private Sub Verificar_Carpeta()
        ' Mid(CurDir(), 1, 2) takes the drive of the current directory, such as "C:". The year
        ' folder and its Duplicado subfolder are created there if missing; failures are ignored.
        strPath = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Pdf\Notas\" + strAno + "\"
        Try
            If Directory.Exists(strPath) = False Then
                Directory.CreateDirectory(strPath)
            End If
        Catch ex As Exception
        End Try

        strPath = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Pdf\Notas\" + strAno + "\Duplicado\"
        Try
            If Directory.Exists(strPath) = False Then
                Directory.CreateDirectory(strPath)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Exhibir_Mensaje()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Modal message box; callers set mMsg1, mMsg1Aut and mintMsgAut just before calling.
        Dim frmA As New frmPos_Mensaje
        frmA.ShowDialog()
        frmA.Dispose()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Asignar_Correo()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Modal dialog for the recipient; btnEnviar_Click checks mEmail afterwards.
        Dim frmA As New frmPos_AsignarCorreo
        frmA.ShowDialog()
        frmA.Dispose()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Enviar_Email()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            bolInter = False
            Try
                mNomEmp = mNomEmp.Trim
            Catch ex As Exception
                mNomEmp = ""
            End Try
            ' mSegSmtp of 1 turns SSL off; 0 or any other value turns it on.
            intSsl = mSegSmtp
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select

            Try
                Dim SmtpMail As New SmtpClient
                Dim mailMsg As New MailMessage

                ' The sender account mDeEmi with password mPswEmi authenticates against mSvrSmtp
                ' on port mPtoSmtp.
                SmtpMail.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                SmtpMail.Port = mPtoSmtp
                SmtpMail.Host = mSvrSmtp
                SmtpMail.EnableSsl = bolSsl
                mailMsg = New MailMessage

                With mailMsg
                    .From = New MailAddress(mDeEmi)           'Dirección de salida
                    .To.Add(mEmail)                            'Dirección de Destino 
                    .Subject = "Ticket  " + strFol + "  " + mNomEmp         'Titulo del Mensaje
                    .Body = "Nota de consumo"            'Cuerpo del Mensaje
                    bolEmail = False
                    ' The attachment is the file selected in the grid, strPath + strNota, so a
                    ' grid click must come first. If the file cannot be attached, bolEmail stays
                    ' False and nothing is sent.
                    mRep = strPath + strNota
                    Try
                        Dim attachment As System.Net.Mail.Attachment = New System.Net.Mail.Attachment(mRep)
                        .Attachments.Add(attachment)
                        bolEmail = True
                    Catch ex As Exception

                    End Try
                End With
                If bolEmail Then
                    Try
                        SmtpMail.Send(mailMsg)
                        bolInter = True
                    Catch ex As Exception
                        mMsg1 = "No se pudo enviar el correo"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                    Finally
                        ' Disposing the attachments releases the open handle on the PDF whether or
                        ' not sending succeeded.
                        mailMsg.Attachments.Dispose()
                    End Try
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Leer_Ticket()
        Try
            bolExiste = False
            ' Reads one account by folio from vwCta on the already open cnnBDTkt2; all fields
            ' below are read by column position, so the view's column order must not change.
            strTkt2 = "SELECT * FROM vwCta WHERE aFolTxt = " + PreparaStr(strFol)
            cmdTkt2 = New SqlCommand(strTkt2, cnnBDTkt2)
            dapTkt2.SelectCommand = New SqlCommand(strTkt2, cnnBDTkt2)
            darTkt2 = cmdTkt2.ExecuteReader
            If darTkt2.HasRows Then
                If darTkt2.Read() Then
                    Try
                        ' Column 40 is kept in decSubTot before decTotTot is replaced below;
                        ' Asignar_PropinaSugerida uses it as a base.
                        decTotTot = darTkt2.GetDecimal(40)
                    Catch ex As Exception
                        decTotTot = 0D
                    End Try
                    decSubTot = decTotTot
                    Try
                        decTotDeb = darTkt2.GetDecimal(41)
                    Catch ex As Exception
                        decTotDeb = 0D
                    End Try
                    Try
                        mTip = darTkt2.GetString(43).Trim
                    Catch ex As Exception
                        mTip = "1"
                    End Try

                    Try
                        decPro = darTkt2.GetDecimal(30)
                    Catch ex As Exception
                        decPro = 0D
                    End Try
                    ' The printed total is the amount owed plus the tip; for example, 500 owed and
                    ' 50 tip give 550.
                    decTotTot = decTotDeb + decPro

                    ' Must follow the total recalculation so the amount in words matches
                    ' decTotTot.
                    Convertir_ImporteAtexto()

                    Try
                        ' Dollar equivalent at rate mdecTc, rounded to cents; for example, 550 at
                        ' 17.50 gives 31.43.
                        decDlls = decTotTot / mdecTc
                        decDlls = Math.Round(decDlls, 2)
                    Catch ex As Exception
                        mDecDlls = 0D
                    End Try
                    Try
                        strPos = darTkt2.GetString(3)
                    Catch ex As Exception
                        strPos = ""
                    End Try
                    ' Loads strVecPos for this terminal; every layout flag Crear_Ticket tests
                    ' comes from it.
                    Leer_Pos()
                    Try
                        strCta = darTkt2.GetString(4).Trim
                    Catch ex As Exception
                        strCta = ""
                    End Try

                    Try
                        strHrc = darTkt2.GetString(17)
                    Catch ex As Exception
                        strHrc = ""
                    End Try

                    Try
                        datFec = darTkt2.GetDateTime(2)
                    Catch ex As Exception
                        datFec = Today.Date
                    End Try

                    Try
                        strEmp = darTkt2.GetString(14)                          'empleado
                    Catch ex As Exception
                        strEmp = ""
                    End Try
                    ' Looks up the waiter's name from strEmp, so strEmp must be read first.
                    Leer_Emp()
                    Try
                        ' The integer is stored as text; Crear_Ticket appends "p" to it for the
                        ' report.
                        strPer = darTkt2.GetInt32(5)     'npers
                    Catch ex As Exception
                        strPer = ""
                    End Try

                    Try
                        strNot = darTkt2.GetInt32(6)     'nreg
                    Catch ex As Exception
                        strNot = ""
                    End Try

                    Try
                        decCamMn = darTkt2.GetDecimal(13)
                    Catch ex As Exception
                        decCamMn = 0D
                    End Try
                    Try
                        ' Change in pesos converted to dollars at the same rate and rounded to
                        ' cents.
                        decCamDl = decCamMn / mdecTc
                        decCamDl = Math.Round(decCamDl, 2)
                    Catch ex As Exception
                        decCamDl = 0D
                    End Try

                    Try
                        decSub = darTkt2.GetDecimal(10)
                    Catch ex As Exception
                        decSub = 0D
                    End Try

                    Try
                        decIva = darTkt2.GetDecimal(11)
                    Catch ex As Exception
                        decIva = 0D
                    End Try

                    ' bolExiste becomes True only after the row was read, which is what
                    ' Verificar_Tickets checks before building the report.
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdTkt2.Dispose()
            dapTkt2.Dispose()
            darTkt2.Close()
        End Try
    End Sub

    Private Sub Crear_Ticket()
        Dim bolTrue As Boolean = True

        Dim Rep As New ReportDocument

        ' mBolStaNR is cleared here, so the standard cyrNotaC layout and the separate Iva
        ' subreport are used below.
        mBolStaNR = False
        strNomCta = ""
        strMsgDup = "" 'aun no
        strMsgCopCli = "" ' aun no
        strCodBar = ""
        strTel = "" 'aun no
        strDesTel = "" 'aun no
        strCertificado = "" 'aun no
        strPuntos = "" 'aun no
        ' The sale date and hour become the "Venta del dd/MM/yyyy hh" line passed as Td01.
        strFecn = Format(datFec, "dd/MM/yyyy").ToString()
        strMsg01 = "Venta del " + strFecn + " " + strHrc
        Try
            ' mTip is a 1-based sale type, so type "1" reads row 0 of mdavTpo.
            strDesTel = mdavTpo(mTip - 1).Item("aDes").Trim
        Catch ex As Exception
            strDesTel = ""
        End Try
        ' Flag 6 adds the tip-included line; flag 66 switches the labels to English.
        Select Case Mid(strVecPos, 6, 1)
            Case "1"
                Select Case Mid(strVecPos, 66, 1)
                    Case "1"
                        strPropInc = "Tip Included       " + Format(decPro, "##0.00").ToString
                    Case Else
                        strPropInc = "Propina Incluida   " + Format(decPro, "##0.00").ToString
                End Select
            Case Else
                strPropInc = ""
        End Select
        ' Flag 16 hides the dollar block by blanking its caption and zeroing both dollar amounts.
        Select Case Mid(strVecPos, 16, 1)
            Case "1"
                strMsgDlls = ""
                decDlls = 0
                decCamDl = 0
            Case Else
                strMsgDlls = "Dlls USA"
        End Select
        ' With no tip, the tip title and the tip-included line are blanked even when flag 6 is
        ' set.
        If decPro = 0 Then
            strTitPro = ""
            strPropInc = ""
        Else
            Select Case Mid(strVecPos, 66, 1)
                Case "1"
                    strTitPro = "Tip"
                Case Else
                    strTitPro = "Propina"
            End Select
        End If
        ' Flag 18 prints the exchange rate line.
        Select Case Mid(strVecPos, 18, 1)
            Case "1"
                strTipCam = "Tc:  " + Format(mdecTc, "###.00").ToString
            Case Else
                strTipCam = ""
        End Select

        Try
            Rep = New ReportDocument
            ' The layout is cyrNotaC followed by mForNot; if that file is missing the 000 layout
            ' is used instead.
            strRep = strPF + strDirZalvirio + strDirPdv + "\cyrNotaC" + mForNot + ".rpt"
            Select Case mBolStaNR
                Case False
                    If File.Exists(strRep) Then
                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrNotaC" + mForNot + ".rpt"
                    Else
                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrNotaC000.rpt"
                    End If
                Case bolTrue
                    If File.Exists(strRep) Then
                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrNotaCN" + mForNot + ".rpt"
                    Else
                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrNotaCN000.rpt"
                    End If
            End Select
            Rep.Load(strRep)

            ' Sold items exclude PLUs starting with 88 and lines marked 'V'; this table feeds the
            ' main report.
            strCdx = "SELECT aCan, aNomPluL AS aNomL, aUni, aSub AS aExt, aTabIva, aPlu, aVod, aFolTxt " + _
                     "FROM   vwCdx " + _
                     "WHERE  NOT (SUBSTRING(aPlu, 1, 2) = '88') AND NOT (aVod = 'V') AND aFoltxt = " + PreparaStr(strFol)
            Carga_Cdx()

            decPlus = 0D
            ' Each line's aTabIva mark is set to "g" only when its aIva is positive and flag 25 is
            ' on, otherwise it is cleared. decPlus sums aCan into the item count printed as Plus.
            For intI = 0 To davCdx.Count - 1
                Try
                    decIvaX = davCdx.Item(intI).Item("aIva")
                Catch ex As Exception
                    decIvaX = 0D
                End Try
                If decIvaX > 0 Then
                    If Mid(strVecPos, 25, 1) = "1" Then
                        davCdx.Item(intI).Item("aTabIva") = "g"
                    Else
                        davCdx.Item(intI).Item("aTabIva") = ""
                    End If
                Else
                    davCdx.Item(intI).Item("aTabIva") = ""
                End If
                decPlus = decPlus + davCdx.Item(intI).Item("aCan")
            Next
            datTabla = davCdx.ToTable
            Rep.SetDataSource(datTabla)

            ' Payments are every vwPag line except PLUs starting with 94; those are the discounts
            ' loaded next.
            strCdx = "SELECT aPlu, aNomL, '-' AS aDls, aExt, aFolTxt" + _
                     " FROM   vwPag" + _
                     " WHERE  NOT SUBSTRING(aPlu, 1, 2) = '94' AND aFoltxt = " + PreparaStr(strFol)
            Carga_Cdx()

            For intI = 0 To davCdx.Count - 1
                ' Only PLU 91102 gets a dollar figure, aExt divided by mdecTc; for example, 350 at
                ' 17.50 gives 20.
                If davCdx.Item(intI).Item("aPlu") = "91102" Then
                    Try
                        davCdx.Item(intI).Item("aDls") = davCdx.Item(intI).Item("aExt") / mdecTc
                    Catch ex As Exception
                        davCdx.Item(intI).Item("aDls") = ""
                    End Try
                End If
            Next
            datTabla = davCdx.ToTable
            Rep.Subreports("Pagos").SetDataSource(datTabla)
            datTabla = mdavMsg.ToTable
            Rep.Subreports("Mensaje").SetDataSource(datTabla)

            strCdx = "SELECT aPlu, aNomL, '-' AS aDls, aExt, aFolTxt" + _
                     " FROM   vwPag" + _
                     " WHERE  SUBSTRING(aPlu, 1, 2) = '94' AND aFoltxt = " + PreparaStr(strFol)
            Carga_Cdx()

            datTabla = davCdx.ToTable
            Rep.Subreports("Descuentos").SetDataSource(datTabla)

            ' These queries filter on 'xxx' to get the view's column layout for a subreport; rows
            ' are then added in code where a subreport needs them.
            strCdx = "SELECT * FROM vwCla WHERE aDes = " + PreparaStr("xxx")
            Carga_Cdx()
            datTabla = davCdx.ToTable()
            Rep.Subreports("Clasificacion").SetDataSource(datTabla)

            '*************************************************************
            Leer_CodigoBarra()
            datTabla = davCodBar.ToTable
            Rep.Subreports("CodBar").SetDataSource(datTabla)


            strCdx = "SELECT * FROM vwCliGrl WHERE aDes = " + PreparaStr("xxx")
            Carga_Cdx()
            datTabla = davCdx.ToTable()
            Rep.Subreports("DatosCli").SetDataSource(datTabla)

            strCdx = "SELECT * FROM vwTarjCre WHERE aDes = " + PreparaStr("xxx")
            Carga_Cdx()
            datTabla = davCdx.ToTable()
            Rep.Subreports("TarjCred").SetDataSource(datTabla)

            ' With a tip, one row carrying the label and the amount in aPro is added to the empty
            ' vwPag table for the Propina subreport.
            If decPro > 0 Then
                strCdx = "SELECT * FROM vwPag WHERE aFolTxt = " + PreparaStr("xxx")
                Carga_Cdx()
                Try
                    Dim Dr As DataRowView
                    Dr = davCdx.AddNew()
                    Dr.BeginEdit()
                    Select Case Mid(strVecPos, 66, 1)
                        Case "1"
                            Dr("aNomL") = "Tip"
                        Case Else
                            Dr("aNomL") = "Propina"
                    End Select
                    Dr("aPro") = decPro
                    Dr.EndEdit()
                Catch ex As Exception
                End Try
            End If
            datTabla = davCdx.ToTable()
            Rep.Subreports("Propina").SetDataSource(datTabla)

            strCdx = "SELECT * FROM vwSalCert WHERE aDes = " + PreparaStr("xxx")
            Carga_Cdx()
            datTabla = davCdx.ToTable()
            Rep.Subreports("SaldoCertificado").SetDataSource(datTabla)
            strCdx = "SELECT * FROM vwSalPun WHERE aDes = " + PreparaStr("xxx")
            Carga_Cdx()
            datTabla = davCdx.ToTable()
            Rep.Subreports("SaldoPuntos").SetDataSource(datTabla)
            ' Flag 7 adds the suggested-tip block, whose rows are computed by
            ' Asignar_PropinaSugerida.
            If Mid(strVecPos, 7, 1) = "1" Then
                strCdx = "SELECT * FROM vwProSug WHERE aDes = " + PreparaStr("xxx")
                Carga_Cdx()
                Asignar_PropinaSugerida()
                datTabla = davCdx.ToTable()
                Rep.Subreports("PropinaSug").SetDataSource(datTabla)

            End If
            '*************************************************************

            Select Case mBolStaNR
                Case False
                    'Cargar Iva
                    strCdx = "SELECT * FROM vwProSug WHERE aDes = " + PreparaStr("xxx")
                    Carga_Cdx()
                    ' Cargar_Iva can replace decSub, so it must run before the Subtotal parameter
                    ' is set below.
                    Cargar_Iva()
                    datTabla = davCdx.ToTable()
                    Rep.Subreports("Iva").SetDataSource(datTabla)
            End Select

            Rep.SetParameterValue("NombreComercial", mNomEmpCom)
            Rep.SetParameterValue("NombreEmpresa", mNomEmp)
            Rep.SetParameterValue("Domicilio", mDomEmp)
            Rep.SetParameterValue("Colonia", mColEmp)
            Rep.SetParameterValue("Ciudad", mCiuEmp)
            Rep.SetParameterValue("Rfc", "RFC  " + mRfcEmp)

            ' Flag 66 gives English labels and leaves out the amount in words; otherwise Spanish
            ' labels and modImpTxt are used.
            Select Case Mid(strVecPos, 66, 1)
                Case "1"
                    Rep.SetParameterValue("ImporteEnTexto", "")
                    Rep.SetParameterValue("Cuenta", "Table  " + strCta)
                    Rep.SetParameterValue("Folio", "ID #:  " + strFol)
                Case Else
                    Rep.SetParameterValue("ImporteEnTexto", modImpTxt)
                    Rep.SetParameterValue("Cuenta", "Cuenta  " + strCta)
                    Rep.SetParameterValue("Folio", "Folio  " + strFol)
            End Select
            Rep.SetParameterValue("Mesero", strEmp)
            Rep.SetParameterValue("NombreM", strNomEmpC)
            Rep.SetParameterValue("Personas", strPer + "p")
            Rep.SetParameterValue("Notas", "N" + strNot)
            Rep.SetParameterValue("Pos", strPos + "t")
            Rep.SetParameterValue("MsgDlls", strMsgDlls)
            Rep.SetParameterValue("Dlls", decDlls)
            Rep.SetParameterValue("CambioMn", decCamMn)
            Rep.SetParameterValue("CambioDl", decCamDl)
            Rep.SetParameterValue("Subtotal", decSub)
            Select Case mBolStaNR
                Case True
                    Rep.SetParameterValue("Iva", decIva)
            End Select
            Rep.SetParameterValue("Total", decTotTot)
            Rep.SetParameterValue("Plus", decPlus)
            Rep.SetParameterValue("NomCta", strNomCta)
            Rep.SetParameterValue("Propina", decPro)
            Rep.SetParameterValue("TitProp", strTitPro)
            Rep.SetParameterValue("Duplicado", strMsgDup)
            Rep.SetParameterValue("CopiaCliente", strMsgCopCli)
            Rep.SetParameterValue("PropinaInc", strPropInc)
            Rep.SetParameterValue("CodBar", strCodBar)
            Rep.SetParameterValue("Telefono", strTel)
            Rep.SetParameterValue("TipVta", strDesTel)
            Rep.SetParameterValue("Tca", strTipCam)
            Rep.SetParameterValue("Certificado", strCertificado)
            Rep.SetParameterValue("Puntos", strPuntos)
            Rep.SetParameterValue("Td01", strMsg01)
            Rep.SetParameterValue("Td02", "")
            Rep.SetParameterValue("Td03", "")
            Rep.SetParameterValue("Td04", "")
            Rep.SetParameterValue("Td05", mNomSuc)
            Rep.SetParameterValue("Td06", "")
            Rep.SetParameterValue("Td07", "")
            Rep.SetParameterValue("Td08", "")
            Rep.SetParameterValue("Td09", "")
            Rep.SetParameterValue("Td10", "")

            ' The PDF is written to the current year's notes folder under mPathPdf, named after
            ' the folio; any failure while building the report is swallowed and no file is
            ' written.
            mRep = mPathPdf + "Notas\" + Now.Year.ToString() + "\" + strFol + ".pdf"
            Rep.PrintOptions.PrinterName = mNomImpNot
            Rep.ExportToDisk(ExportFormatType.PortableDocFormat, mRep)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Carga_Cdx()
        Try
            ' Clear removes rows but keeps columns, and Fill adds columns missing from tabCdx. The
            ' table therefore gathers the columns of every query run through it, and each ToTable
            ' copy carries them all.
            dasCdx.Clear()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dapCdx.Fill(dasCdx, "tabCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView
        Catch ex As Exception
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    Private Sub Leer_Pos()
        Try
            ' Reads the terminal record; strVecPos is assigned only when a row is found, so an
            ' unknown terminal keeps the previous account's flags.
            strPdv = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " + PreparaStr(strPos)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        strVecPos = darPdv.GetString(4)
                    Catch ex As Exception
                        strVecPos = ""
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            darPdv.Close()
        End Try
    End Sub

    Private Sub Leer_Emp()
        Try
            ' Reads the employee record; like Leer_Pos, a missing row leaves the previous name in
            ' strNomEmpC.
            strPdv = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = " + PreparaStr(strEmp)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        strNomEmpC = darPdv.GetString(2)
                    Catch ex As Exception
                        strNomEmpC = ""
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            darPdv.Close()
        End Try
    End Sub

    Private Sub Asignar_PropinaSugerida()
        Try
            ' Each suggested percentage is a two-digit slice of mVecPdv (13-14, 15-16, 17-18,
            ' 19-20, 21-22); a slice that is not a number becomes 0.
            intPs1 = Mid(mVecPdv, 13, 2)
        Catch ex As Exception
            intPs1 = 0
        End Try
        Try
            intPs2 = Mid(mVecPdv, 15, 2)
        Catch ex As Exception
            intPs2 = 0
        End Try
        Try
            intPs3 = Mid(mVecPdv, 17, 2)
        Catch ex As Exception
            intPs3 = 0
        End Try
        Try
            intPs4 = Mid(mVecPdv, 19, 2)
        Catch ex As Exception
            intPs4 = 0
        End Try
        Try
            intPs5 = Mid(mVecPdv, 21, 2)
        Catch ex As Exception
            intPs5 = 0
        End Try

        ' Flag 35 bases the suggestions on the amount owed; otherwise on column 40 saved in
        ' decSubTot.
        If Mid(strVecPos, 35, 1) = "1" Then
            decTem = decTotDeb
        Else
            decTem = decSubTot
        End If

        For intI = 1 To 5
            Select Case intI
                Case 1
                    ' For example, a "10" slice on a 500 base gives 50.00, labelled "10%  "
                    ' followed by mPs1.
                    decProSug = (intPs1 / 100) * decTem
                    strDes = Mid(mVecPdv, 13, 2) + "%  " + mPs1
                    strTot = Format(decProSug, "##0.00").ToString
                Case 2
                    decProSug = (intPs2 / 100) * decTem
                    strDes = Mid(mVecPdv, 15, 2) + "%  " + mPs2
                    strTot = Format(decProSug, "##0.00").ToString
                Case 3
                    decProSug = (intPs3 / 100) * decTem
                    strDes = Mid(mVecPdv, 17, 2) + "%  " + mPs3
                    strTot = Format(decProSug, "##0.00").ToString
                Case 4
                    decProSug = (intPs4 / 100) * decTem
                    strDes = Mid(mVecPdv, 19, 2) + "%  " + mPs4
                    strTot = Format(decProSug, "##0.00").ToString
                Case 5
                    decProSug = (intPs5 / 100) * decTem
                    strDes = Mid(mVecPdv, 21, 2) + "%  " + mPs5
                    strTot = Format(decProSug, "##0.00").ToString
            End Select
            ' Zero percentages add no row.
            If decProSug > 0 Then
                Asignar_PropSug()
            End If
        Next

    End Sub

    Private Sub Asignar_PropSug()
        ' Adds a description and amount row to davCdx, which at this point holds the vwProSug
        ' layout.
        Try
            Dim Dr As DataRowView
            Dr = davCdx.AddNew
            Dr.BeginEdit()
            Dr("aDes") = strDes
            Dr("aTot") = strTot
            Dr.EndEdit()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cargar_Iva()
        Select Case Mid(strVecPos, 66, 1)
            Case "1"
                strDes = "TAX"
            Case Else
                strDes = "IVA"
        End Select
        ' A stored IVA is printed as is. When it is zero and flag 62 is set, IVA is derived from
        ' mdecTot and mPorIva. For example, with mdecTot and decTotTot both 116 and mPorIva 16,
        ' the subtotal becomes 100.00 and the IVA 16.00. Otherwise the amount stays blank.
        If decIva = 0 Then
            strTot = ""
            Select Case Mid(strVecPos, 62, 1)
                Case "1"
                    decSub62 = mdecTot / (1 + (mPorIva / 100))
                    decSub62 = Math.Round(decSub62, 2)
                    ' Replaces the subtotal so the report's Subtotal parameter matches the derived
                    ' IVA.
                    decSub = decSub62
                    decIva62 = decTotTot - decSub62
                    strTot = Format(decIva62, "##0.00").ToString
            End Select
        Else
            strTot = Format(decIva, "##0.00").ToString
        End If
        Asignar_GridIva()
    End Sub

    Private Sub Asignar_GridIva()
        Try
            Dim Dr As DataRowView
            Dr = davCdx.AddNew
            Dr.BeginEdit()
            Dr("aDes") = strDes
            Dr("aTot") = strTot
            Dr.EndEdit()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Leer_CodigoBarra()
        ' Flag 8 prints a barcode made of mSuc, the folio, the sale date as MMddyy and a check
        ' digit. For example, folio 000123 on 7 March 2025 gives mSuc + "000123030725" + "9".
        If Mid(strVecPos, 8, 1) = "1" Then
            strFoln = strFol
            strFecn = Format(datFec, "MMddyy").ToString
            Calcular_DigVer()
            strCodBar = mSuc + strFoln + strFecn + intDig.ToString
            mCodBar = strCodBar
            ' Leer_CodBar reuses strCodBar for its SQL text, which is why the barcode value is
            ' kept in mCodBar and copied back afterwards.
            Leer_CodBar()
            Crear_CodigoDeBarra()
            Cargar_Imagen()
            strCodBar = mCodBar
        Else
            mCodBar = ""
            Leer_CodBar()
        End If
    End Sub

    Private Sub Leer_CodBar()
        Try
            dasCodBar.Clear()
            strCodBar = "SELECT * FROM vwCodBar WHERE aCve = " + PreparaStr("9")
            dapCodBar.SelectCommand = New SqlCommand(strCodBar, cnnBDCodBar)
            dapCodBar.Fill(dasCodBar, "tabCodBar")
            davCodBar = New DataView
            davCodBar = dasCodBar.Tables("tabCodBar").DefaultView
        Catch ex As Exception
        Finally
            dapCodBar.Dispose()
        End Try
    End Sub

    Private Sub Calcular_DigVer()
        ' Uses the 12 characters of folio plus date, weighting them 1, 3, 1, 3 from the left; a
        ' character that is not a digit counts as 0.
        strCven = strFoln + strFecn

        intSum = 0
        intK = 0

        ' For "000123030725", the weighted products are 0, 0, 0, 3, 2, 9, 0, 9, 0, 21, 2 and 15,
        ' which sum to 61.
        For intI = 1 To 12
            If intK = 1 Then
                intK = 3
            Else
                intK = 1
            End If
            intSum = intSum + (intK * Val(Mid(strCven, intI, 1)))
        Next intI

        strSuma = intSum.ToString().Trim

        'Calculando el digito verificador
        Select Case Len(strSuma)
            Case 1
                intSup = 10
            Case 2
                intSup = (Val(Mid(strSuma, 1, 1)) * 10) + 10
            Case 3
                intSup = (Val(Mid(strSuma, 1, 1)) * 100) + (Val(Mid(strSuma, 2, 1)) * 10) + 10
        End Select
        intDig = intSup - intSum

        ' A sum already ending in 0 gives 10 here, for example 90 gives 100 minus 90, so the digit
        ' wraps to 0.
        If intDig = 10 Then
            intDig = 0
        End If
    End Sub

    Private Sub Cargar_Imagen()
        Try
            Dim dr As DataRowView
            ' Adds an empty image row so the table has at least one row.
            dr = davCodBar.AddNew
            dr.BeginEdit()
            dr("aCve") = "1"
            dr("aCodBar") = Nothing
            dr.EndEdit()
        Catch ex As Exception
        End Try

        Try
            ' The image goes into the table's first row, which is the added row only when vwCodBar
            ' returned none.
            dr1 = dasCodBar.Tables("tabCodBar").Rows(0)
        Catch ex As Exception

        End Try

        Try
            ' Reads the JPEG written by Crear_CodigoDeBarra, so that method must run first.
            fs = New FileStream(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\CodBar.jpg", FileMode.Open)
            br = New BinaryReader(fs)
            Dim imgbinary() As Byte
            ReDim imgbinary(fs.Length)
            imgbinary = br.ReadBytes(fs.Length)
            dr1.Item("aCodBar") = imgbinary
        Catch ex As Exception
        Finally
            br.Close()
            fs.Close()
        End Try
    End Sub

    Private Sub Crear_CodigoDeBarra()
        ' Code 128 barcode of mCodBar with bar height 40 and its checksum enabled.
        Dim codigo As New iTextSharp.text.pdf.Barcode128
        codigo.BarHeight = 40
        codigo.Code = mCodBar

        codigo.GenerateChecksum = True
        codigo.CodeType = 9

        Try
            ' The barcode is rendered in black on WhiteSmoke, encoded to PNG and loaded as a
            ' Bitmap. It is then drawn over a white-filled image of the same size, which is saved
            ' as JPEG.
            Dim bmp As New System.Drawing.Bitmap(New MemoryStream(codigo.CreateDrawingImage(System.Drawing.Color.Black, Color.WhiteSmoke).Encode(SkiaSharp.SKEncodedImageFormat.Png, 100).ToArray()))
            Dim final As Image = New Bitmap(bmp.Width, bmp.Height)
            Dim g As Graphics = Graphics.FromImage(final)
            g.FillRectangle(Brushes.White, 0, 0, bmp.Width, bmp.Height)
            g.DrawImage(bmp, 0, 0)
            g.Dispose()
            bmp.Dispose()
            Try
                ' The old file is deleted first; a missing file raises an error that is ignored.
                Kill(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\CodBar.jpg")
            Catch ex As Exception
            End Try
            final.Save(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\CodBar.jpg", ImageFormat.Jpeg)
            final.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Convertir_ImporteAtexto()
        ' Converts decTotTot in pesos (currency "P") to words and closes the text with " M.N.)";
        ' the result goes to the ImporteEnTexto parameter.
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImpTxt = claImpTxt.Clase_StrImporte
        modImpTxt += " M.N.)"
    End Sub

    Private Sub btnTodos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTodos.Click
        ' The button caption names the mode the next click switches to.
        Select Case bolTodo
            Case False
                btnTodos.Text = "Tickets de hoy"
                bolTodo = True
            Case True
                btnTodos.Text = "Todos los tickets"
                bolTodo = False
        End Select
        Exhibe_Grid()
    End Sub

    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim bolTrue As Boolean = True

        ' Toggles between printing the duplicate directly and opening it.
        Select Case bolImp
            Case False
                bolImp = True
            Case bolTrue
                bolImp = False
        End Select
    End Sub

    Private Sub Cargar_OtrosBotones()
        ' Entries 1 to 4 of intB7 are the form's buttons; Exhibir_OtrosBotones selects one of them
        ' through intBtn.
        intB7(1) = Me.btnSalir
        intB7(2) = Me.btnFolio
        intB7(3) = Me.btnEnviar
        intB7(4) = Me.btnImprimir
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            ' vwBas button codes map to form buttons as 58 btnSalir, 31 btnFolio, 28 btnEnviar and
            ' 35 btnImprimir; other codes are ignored.
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
                Case 31
                    intBtn = 2
                    Asignar_Boton()
                Case 28
                    intBtn = 3
                    Asignar_Boton()
                Case 35
                    intBtn = 4
                    Asignar_Boton()
            End Select
        Next
    End Sub

    Private Sub Asignar_Boton()

        Try
            ' Reads row intI of davBas7, the row the caller's loop is on. The defaults are text
            ' shown, white letters, size 4 and bold.
            strTxt = davBas7.Item(intI).Item("aTxt").Trim()
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7.Item(intI).Item("aImg").Trim()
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
            ' Clears any earlier image and color so the new style replaces them.
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception

        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            Select Case intLet
                ' aLet 0 gives black text, 1 white; other values keep the current color.
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' An aImg value not starting with a drive letter and ":\" is taken as a color name and
        ' looked up in cmbWebColor.
        If Mid(strAdj, 2, 2) <> ":\" Then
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
            ' aExhTxt 0 shows the configured text and 1 hides it.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception

        End Try

        ' The font size is aTamLet plus 6 points, so the default 4 gives 10. aNorNeg 0 gives
        ' regular weight and 1 bold, in font mFuente.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' Rows of table 7 ordered by aBtn; the number 7 reaches PreparaStr as text and is
            ' quoted like any value.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " + PreparaStr(7) + " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet()
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If dasBas7 Is Nothing = False Then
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

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace input becomes an unquoted NULL. Otherwise single quotes are doubled
        ' and the trimmed value is quoted, so O'Neil becomes 'O''Neil'.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    Private Sub BindWebColors()
        ' Owner drawing lets each item show a color swatch. The list holds every KnownColor name,
        ' sorted, and Leer_Color looks names up in it.
        cmbWebColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim names As String() = System.Enum.GetNames(GetType(System.Drawing.KnownColor))
        cmbWebColor.Items.AddRange(names)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 means there is no item to paint.
        If e.Index = -1 Then
            Exit Sub
        End If
        ' Draws a bordered swatch of the named color at the left, then the name to its right.
        Dim b As Brush = New SolidBrush(Color.FromName(cmbWebColor.Items(e.Index)))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(b, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        b.Dispose()
        e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()
        ' An empty aImg also equals Nothing in this comparison, giving an empty color.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Selects the matching name; if reading the selection then throws, strColor is set
                ' to Nothing.
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception

            End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub
End Class
