' Partial form class that loads database views into shared DataSet, DataTable and DataView fields,
' runs SQL updates and inserts, checks the installed program version against the server's and
' starts an update, and does startup housekeeping such as checking folders, disk space, temp files
' and command-line arguments. Each loader opens a shared connection field, fills or reads, then
' closes and disposes that connection in Finally, so the connection string is set again on every
' call. Results pass between methods through class fields rather than return values, for example
' strDatos for SQL text and bolError for read outcomes.
Partial Public Class frmPdv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads every row of vwPos into datPos and davPos for later use by the form. Errors are shown
    ''' in a message box and leave the previous fields in place.
    ''' </summary>
    Private Sub Cargar_Pos()
        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM vwPos "
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dasPos = New DataSet
            dapPos.Fill(dasPos, "tabPos")
            datPos = dasPos.Tables("tabPos")
            If Not dasPos Is Nothing Then
                davPos = New DataView
                davPos = dasPos.Tables("tabPos").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the PLU view, then writes each row's vector back to PdvPlu. Rows whose key is
    ''' missing or empty are skipped.
    ''' </summary>
    Private Sub Actualizar_PdvPlu()
        Cargar_Plu()

        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()

        ' strPlu is reused here: after Cargar_Plu it holds the SELECT text, and each pass
        ' overwrites it with the row key.
        For intI = 0 To davPlu.Count - 1
            Try
                strPlu = davPlu.Item(intI).Item("aCve")
            Catch ex As Exception
                strPlu = ""
            End Try
            Try
                strVec = (davPlu.Item(intI).Item("aVec")).TrimEnd()
            Catch ex As Exception
                strVec = ""
            End Try
            ' Right-pads the vector with "0" up to 200 characters, so a 150-character vector gets
            ' 50 zeros appended.
            strVec = strVec & StrDup(200 - Len(strVec), "0")
            If strPlu <> "" Then
                strCta = "UPDATE PdvPlu SET PdvPlu_Vec = " & PreparaStr(strVec) & " WHERE PdvPlu_Cve = " & PreparaStr(strPlu)
                dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
                ' The UPDATE text is handed to Actualiza_datos2 through the shared strDatos field.
                strDatos = strCta
                Actualiza_datos2()
            End If
        Next
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
    End Sub

    ''' <summary>
    ''' Same load pattern as Cargar_Pos, but for vwPlu into datPlu and davPlu. Actualizar_PdvPlu
    ''' depends on it running first.
    ''' </summary>
    Private Sub Cargar_Plu()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM vwPlu "
            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first column of the first PdvVersion row into strVector. bolError ends True when
    ''' the table is empty or the read throws, and False after a row is read.
    ''' </summary>
    Private Sub Leer_TablaVersion()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strVersion = "SELECT * FROM PdvVersion"
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDPdv)
            darVersion = cmdVersion.ExecuteReader
            If darVersion.HasRows = True Then
                If darVersion.Read Then
                    bolError = False
                    strVector = darVersion.GetString(0).Trim()
                End If
            Else
                bolError = True
            End If
        Catch ex As Exception
            bolError = True
        Finally
            If Not cmdVersion Is Nothing Then cmdVersion.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts 99 PdvMes rows numbered 01 to 99. With strAlfa "A" and intMesa 7, strMesa is "A07"
    ''' and the key is strSec followed by "A07".
    ''' </summary>
    Private Sub Crear_Tabla()
        For intMesa = 1 To 99
            strMesa = strAlfa & intMesa.ToString.PadLeft(2, "0"c)
            strCve = strSec & strMesa
            ' A failing insert is ignored so the loop continues with the next number. Rows that
            ' already exist therefore do not stop the rest.
            Try
                strPdv = "INSERT INTO PdvMes VALUES (" & PreparaStr(strCve) & "," & PreparaStr("0") & "," & _
                                                        PreparaStr(strSec) & "," & PreparaStr(strMesa) & "," & _
                                                            PreparaStr(0) & "," & PreparaStr(0) & ")"
                dapPdv.InsertCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
                strDatos = strPdv
                Actualiza_datos2()
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Same load pattern for vwImp into datImp and davImp.
    ''' </summary>
    Private Sub Leer_imp()
        Try
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()
            strImp = "SELECT * FROM vwImp "
            dapImp.SelectCommand = New SqlClient.SqlCommand(strImp, cnnBDImp)
            dasImp = New DataSet
            dapImp.Fill(dasImp, "tabImp")
            datImp = dasImp.Tables("tabImp")
            If Not dasImp Is Nothing Then
                davImp = New DataView
                davImp = dasImp.Tables("tabImp").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapImp.Dispose()
            dasImp.Dispose()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes whatever SQL text strVersion holds at call time. bolError is set to False only when
    ''' execution succeeds, and a failure leaves the previous value.
    ''' </summary>
    Private Sub Actualiza_BDPdv()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDPdv)
            dapVersion.InsertCommand = New SqlClient.SqlCommand(strVersion, cnnBDPdv)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
        Finally
            dapVersion.Dispose()
            If Not cmdVersion Is Nothing Then cmdVersion.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Compares the local executable's file version with strVersionSvr and, if the server's is
    ''' newer and the user agrees, fetches the installer and launches the external updater. In every
    ''' case where the server is newer, the closing End terminates the application.
    ''' </summary>
    Private Sub Verificar_VersionSft()
        strSft = "GallaDex.Exe" : strSft = strPF & strPath & strSft
        strVerNum = FileVersionInfo.GetVersionInfo(strSft).FileVersion()
        ' Comparing Version objects is numeric per part, so "1.2.10" is newer than "1.2.9", which
        ' a plain string comparison would get wrong.
        If New Version(strVersionSvr.Trim) > New Version(strVerNum.Trim) Then
            Respuesta = MessageBox.Show("Hay una nueva versión de software disponible." & Chr(13) & _
                                            strVerNum & "  Versión en su Pc" & Chr(13) & _
                                            strVersionSvr & "  Versión en el servidor" & Chr(13) & _
                                            Chr(13) & "Desea actualizar el software?" & Chr(13) & "Confirmar...", _
                                                "Nueva versión de software...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            If Respuesta = MsgBoxResult.Yes Then
                sFue = "\\" & strSvrPos & "\c\SybeDex\Pdv\Instalador"
                ' Mid(CurDir, 1, 2) keeps only the drive of the current directory, e.g. "C:", so
                ' the installer folder is on that drive.
                sDes = (Mid(CurDir, 1, 2)) & "\SybeDex\Pdv\Instalador"
                Try
                    ' Removes any earlier installer first. A missing file throws, which is
                    ' ignored.
                    Kill(sDes & "\Instalar.msi")
                Catch ex As Exception
                End Try

                Try
                    bolErrTransf = False
                    FileCopy(sFue & "\Instalar.msi", sDes & "\Instalar.msi")
                Catch ex As Exception
                    bolErrTransf = True
                End Try

                ' If the copy from the network share failed, a partial file is removed and the
                ' installer is downloaded over HTTP through Traer_Sft instead.
                If bolErrTransf = True Then
                    Try
                        Kill(sDes & "\Instalar.msi")
                    Catch ex As Exception
                    End Try
                    Traer_Sft()
                End If

                Try
                    proProc = New Process
                    proProc.StartInfo.FileName = strPF & strDirZalvirio & "\Punto De Venta\VerPdv.exe"
                    ' The updater receives the license key, the SQL server and the executable name
                    ' as three space-separated arguments.
                    proProc.StartInfo.Arguments = strClaveLicencia & " " & modSvrSql & " " & "GallaDex.Exe"
                    proProc.Start()
                    proProc.Close()
                Catch ex2 As Exception
                End Try
            End If
            End
        End If
    End Sub

    ''' <summary>
    ''' Builds the download URL from the server version and the server date as ddMMyyyy joined by an
    ''' underscore, and downloads the installer to the local installer folder. bolErrTransf reports
    ''' the outcome.
    ''' </summary>
    Private Sub Traer_Sft()
        strFecSvr = Format(datFecSvr.Date, "ddMMyyyy")
        strVersion = strVersionSvr + "_" + strFecSvr
        sFue = mPathUrl + "/VersionesDeSoftware/Punto%20de%20Venta/" + strVersion + "/Instalar.msi"
        sDes = (Mid(CurDir, 1, 2)) & "\SybeDex\Pdv\Instalador\Instalar.msi"
        Try
            ' Arguments: credentials, showUI True, a 5000 ms connection timeout, overwrite True,
            ' and a thrown exception if the user cancels the progress dialog.
            My.Computer.Network.DownloadFile(sFue, sDes, mPswUsr, strPswSft, True, 5000, True, FileIO.UICancelOption.ThrowException)
            bolErrTransf = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            bolErrTransf = True
        End Try
    End Sub

    ''' <summary>
    ''' Passing -1 for both sizes to the Win32 SetProcessWorkingSetSize asks Windows to trim this
    ''' process's working set. Any failure is ignored.
    ''' </summary>
    Sub ClearMemory()
        Try
            Dim h As Process = Process.GetCurrentProcess()
            SetProcessWorkingSetSize(h.Handle, -1, -1)
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Deletes .rpt files from the user's temp folder. Each delete has its own Try so a locked file
    ''' does not stop the others.
    ''' </summary>
    Private Sub Borrar_Archivos_Temp()
        Dim spTempFolder As String = My.Computer.FileSystem.SpecialDirectories.Temp
        Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(spTempFolder)
        Dim fi As IO.FileInfo
        For Each fi In di.GetFiles("*.rpt")
            Try
                fi.Delete()
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Warns when the fonts or sounds folder has no files. A missing folder throws inside the
    ''' count, leaving intK at 0, so it produces the same warning.
    ''' </summary>
    Private Sub Validar_Archivos()
        intK = 0
        Try
            For Each foundFile As String In My.Computer.FileSystem.GetFiles("c:\SybeDex\Pdv\Fonts")
                intK += 1
            Next
        Catch ex As Exception
        End Try
        If intK = 0 Then
            Beep()
            MessageBox.Show("Debe agregar Fonts..." & Chr(13) & "Puede operar inestable.", "c:\SybeDex\Pdv\Fonts", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        intK = 0
        Try
            For Each foundFile As String In My.Computer.FileSystem.GetFiles("c:\SybeDex\Pdv\Sonidos")
                intK += 1
            Next
        Catch ex As Exception
        End Try
        If intK = 0 Then
            Beep()
            MessageBox.Show("Debe agregar Sonidos..." & Chr(13) & "Puede operar inestable.", "c:\SybeDex\Pdv\Sonidos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Shows total and free space of drive C:\ only, and only when that drive reports ready. Other
    ''' drives are ignored.
    ''' </summary>
    Private Sub Exhibir_EspacioEnDisco()
        Dim di() As System.IO.DriveInfo = System.IO.DriveInfo.GetDrives()
        Dim dio As System.IO.DriveInfo

        For Each dio In di
            If dio.IsReady = True Then
                If dio.Name = "C:\" Then
                    lblTotal.Text = FormatBytes(dio.TotalSize).ToString
                    lblDisp.Text = FormatBytes(dio.TotalFreeSpace).ToString
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Scales a byte count by powers of 1024 to the largest unit at least 1, with two decimals. For
    ''' example, 5368709120 falls in the GB range and gives 5368709120 / 1073741824 = "5.00 GB".
    ''' Negative sizes reach Case Else and return "".
    ''' </summary>
    Public Function FormatBytes(ByVal TheSize As Double)
        ' Will Return 4.65 GB ---- FormatBytes(4992199354.88)
        Dim dblSize As Double
        Try
            Select Case TheSize
                Case Is >= 1099511627776
                    dblSize = CDbl(TheSize / 1099511627776) '// TB: 1024 ^ 4
                    FormatBytes = FormatNumber(dblSize, 2) & " TB"
                Case 1073741824 To 1099511627775
                    dblSize = CDbl(TheSize / 1073741824) '// GB: 1024 ^ 3
                    FormatBytes = FormatNumber(dblSize, 2) & " GB"
                Case 1048576 To 1073741823
                    dblSize = CDbl(TheSize / 1048576) '// MB: 1024 ^ 2
                    FormatBytes = FormatNumber(dblSize, 2) & " MB"
                Case 1024 To 1048575
                    dblSize = CDbl(TheSize / 1024) '// KB: 1024 ^ 1
                    FormatBytes = FormatNumber(dblSize, 2) & " KB"
                Case 0 To 1023
                    dblSize = CDbl(TheSize) '// bytes
                    FormatBytes = FormatNumber(dblSize, 2) & " bytes"
                Case Else
                    FormatBytes = ""
            End Select
        Catch
            FormatBytes = ""
        End Try
    End Function

    ''' <summary>
    ''' Looks up branch mSuc in PdvSuc and builds two header texts. mNomSuc2 holds the branch name
    ''' fixed at 14 characters, and mNomSuc becomes a version-and-branch line. bolExiste becomes
    ''' True only when the branch row exists.
    ''' </summary>
    Private Sub Leer_Suc()
        Try
            bolExiste = False
            'Encabezado 1 & 2
            mNomSuc = "" : mNomSuc2 = ""
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvSuc " & _
                     "WHERE PdvSuc_Cve = " & PreparaStr(mSuc)
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader

            If darPdv.HasRows = True Then
                If darPdv.Read Then
                    Try
                        mNomSuc = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomSuc = ""
                    End Try
                    ' Forces the name to exactly 14 characters: longer names are cut, and "CENTRO"
                    ' gets 8 trailing spaces.
                    If Len(mNomSuc) > 14 Then
                        mNomSuc = Mid(mNomSuc, 1, 14)
                    Else
                        mNomSuc = mNomSuc & StrDup(14 - Len(mNomSuc), " ")
                    End If
                    mNomSuc2 = mNomSuc
                    ' Character 45 of mVecPdv being "1" decides whether the branch name appears in
                    ' the header, otherwise 14 spaces stand in its place. Mid(strVerNum, 7, 5)
                    ' takes up to 5 characters from position 7, so "2.1.0.12345" gives "12345".
                    If Mid(mVecPdv, 45, 1) <> "1" Then
                        mNomSuc = "v" & Mid(strVerNum, 7, 5) & "   " & StrDup(14, " ") & "P99  L0"
                    Else
                        mNomSuc = "v" & Mid(strVerNum, 7, 5) & "   " & mNomSuc & "  P99  L0"
                    End If

                End If
                bolExiste = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If Not cmdPdv Is Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills datCdx2 and davCdx2 using the SQL text the caller has already placed in strCdx2.
    ''' </summary>
    Private Sub Exhibe_Ctas2()
        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            datCdx2 = dasCdx2.Tables("tabCdx2")
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the message dialog modally with a wait cursor. The dialog is disposed right after it
    ''' closes.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frmDlg As New frmPdv_Mensaje
        frmDlg.ShowDialog()
        frmDlg.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads optional command-line arguments: index 3 goes into mMet and index 4 into strUsr (index
    ''' 0 is the executable). With no extra arguments both stay at their defaults 0 and "".
    ''' </summary>
    Private Sub Leer_mMet()
        mMet = 0
        strUsr = ""
        If Environment.GetCommandLineArgs.Count = 1 Then
            mMet = 0
            Exit Sub
        End If
        For intCnt As Integer = 1 To (Environment.GetCommandLineArgs.Count - 1)
            If intCnt = 3 Then
                Try
                    ' PadLeft(1, "0") turns an empty argument into "0". A non-numeric value fails
                    ' the conversion to mMet and is caught, leaving mMet as 0.
                    mMet = Environment.GetCommandLineArgs(intCnt).PadLeft(1, "0"c)
                Catch ex As Exception
                    mMet = 0
                End Try
            End If
            If intCnt = 4 Then
                Try
                    strUsr = Environment.GetCommandLineArgs(intCnt).PadLeft(1, "0"c)
                Catch ex As Exception
                    strUsr = 0
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Appends strMsgLog as one line to the account log file on the current drive. The True
    ''' argument opens it in append mode.
    ''' </summary>
    Private Sub Grabar_SvrLog()
        Dim spwLog As IO.StreamWriter = Nothing
        Try
            spwLog = My.Computer.FileSystem.OpenTextFileWriter((Mid(CurDir, 1, 2)) & "\SybeDex\Bitacoras\Pdv\Bitacora_Cuenta.log", True)
            spwLog.WriteLine(strMsgLog)
            spwLog.Close()
        Catch ex As Exception
            If spwLog IsNot Nothing Then spwLog.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes strDatos on cnnBDCta, which the caller must already have open. Errors are shown in
    ''' a message box, and the command is always disposed.
    ''' </summary>
    Private Sub Actualiza_datosCta()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes davCta from vwCta. dasCta is cleared and reused rather than recreated, so Fill
    ''' does not stack new rows onto old ones. The DataSet is not disposed here because the next
    ''' call refills it.
    ''' </summary>
    Private Sub Leer_vwCta()
        Try
            dasCta.Clear()
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            strCtaX = "SELECT * FROM vwCta "
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCtaX, cnnBDCta)
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")
            davCta = New DataView
            davCta = dasCta.Tables("tabCta").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same refresh pattern for dasCdx, using the SQL text the caller has set in strCdx.
    ''' </summary>
    Private Sub Leer_vwCdx()
        Try
            dasCdx.Clear()
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same refresh pattern for dasPag from vwPag.
    ''' </summary>
    Private Sub Leer_vwPag()
        Try
            dasPag.Clear()
            cnnBDPag.ConnectionString = modstrcnnBDPdv
            cnnBDPag.Open()
            strPag = "SELECT * FROM vwPag "
            dapPag.SelectCommand = New SqlClient.SqlCommand(strPag, cnnBDPag)
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            davPag = New DataView
            davPag = dasPag.Tables("tabPag").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPag.Dispose()
            cnnBDPag.Close()
            cnnBDPag.Dispose()
        End Try
    End Sub

End Class
