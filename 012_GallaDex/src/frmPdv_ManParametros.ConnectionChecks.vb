' Checks that the SQL Server databases chosen on this parameters form can be reached, and builds
' the connection strings the rest of the form relies on. Each Verifica_ routine acts only when its
' check box is ticked. It calls its PruebaConexion_ partner and, on failure, marks the box through
' ErrorProv and raises the shared bolError flag. Each PruebaConexion_ first writes its database
' name and connection string into shared fields, so Verifica_ can name that database in its
' message. Asignar_Cnx fills the same fields without opening anything, the check-box handlers keep
' related options consistent, and Leer_Pos looks up one point-of-sale record.
Imports System.Data.SqlClient

Partial Public Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the error mark when the box is unticked or the test passes, so a message from an
    ''' earlier run does not linger. bolError is only ever set to True here, so the caller has to
    ''' clear it before a round of checks to see only new failures; the other Verifica_ routines
    ''' follow the same pattern.
    ''' </summary>
    Private Sub Verifica_BDVip()
        If chkBDRec.Checked Then
            If PruebaConexion_BDVip() <> "" Then
                ' modstrBDVip is read after PruebaConexion_BDVip has assigned it, so the message
                ' names the database that was just tried.
                ErrorProv.SetError(chkBDRec, "No hay conexión a " & modstrBDVip)
                bolError = True
            Else
                ErrorProv.SetError(chkBDRec, "")
            End If
        Else
            ErrorProv.SetError(chkBDRec, "")
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string when the database opens and the provider's error message when it
    ''' does not. A connection that is already open counts as success and no new attempt is made.
    ''' </summary>
    Function PruebaConexion_BDVip(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Dim strError As String, errX As Exception
        modstrBDVip = "BDVip"
        ' Uses the fixed name BDVip with the server taken from mSvrRec. POOLING=FALSE makes every
        ' Open build a new physical connection, so the test really reaches the server rather than
        ' reusing a pooled one.
        modstrCnnBDVip = "Data Source=" & mSvrRec & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDVip & ";POOLING=FALSE"
        If cnnBDVip.State <> ConnectionState.Open Then
            Try
                cnnBDVip.ConnectionString = modstrCnnBDVip
                cnnBDVip.Open()
                strError = ""
            Catch err As Exception
                errX = err
                Beep()
                strError = err.Message
            Finally
                ' Runs on success and failure alike, so the connection is left closed after the
                ' test and the next call attempts it again instead of taking the early empty
                ' return.
                cnnBDVip.Close()
                cnnBDVip.Dispose()
            End Try
        Else
            Return ""
        End If
        Return strError
    End Function

    Private Sub Verifica_BDRfc()
        If chkBDRfc.Checked Then
            If PruebaConexion_BDRfc() <> "" Then
                ErrorProv.SetError(chkBDRfc, "No hay conexión a " & modstrBDRfc)
                bolError = True
            Else
                ErrorProv.SetError(chkBDRfc, "")
            End If
        Else
            ErrorProv.SetError(chkBDRfc, "")
        End If
    End Sub

    ''' <summary>
    ''' Same contract as PruebaConexion_BDVip, but the database name comes from the license data
    ''' instead of being fixed.
    ''' </summary>
    Function PruebaConexion_BDRfc(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Dim strError As String, errX As Exception
        Try
            ' Mid is one-based, so this takes characters 13 to 18 of mVecLic. A start past the end
            ' yields an empty string, and any exception here falls back to an empty value as well.
            strLicBd = Mid(mVecLic, 13, 6).Trim
        Catch err As Exception
            errX = err
            strLicBd = ""
        End Try
        ' A blank slice falls back to modClaveLicencia. If the slice holds "ABC   ", trimmed to
        ' "ABC", the name becomes BDRfc_ABC_ followed by modAno. If it is blank, the name becomes
        ' BDRfc_, then modClaveLicencia, an underscore and modAno.
        If strLicBd = "" Then
            modstrBDRfc = "BDRfc_" & modClaveLicencia & "_" & modAno
        Else
            modstrBDRfc = "BDRfc_" & strLicBd & "_" & modAno
        End If
        ' The server comes from mSvrRfc, so each database can sit on a different server even
        ' though all of them share the same login.
        modstrcnnBDRfc = "Data Source=" & mSvrRfc & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDRfc & ";POOLING=FALSE"
        If cnnBDRfc.State <> ConnectionState.Open Then
            Try
                cnnBDRfc.ConnectionString = modstrcnnBDRfc
                cnnBDRfc.Open()
                strError = ""
            Catch err As Exception
                errX = err
                Beep()
                strError = err.Message
            Finally
                cnnBDRfc.Close()
                cnnBDRfc.Dispose()
            End Try
        Else
            Return ""
        End If
        Return strError
    End Function

    Private Sub Verifica_BDWeb()
        If chkBdWeb.Checked Then
            If PruebaConexion_BDWeb() <> "" Then
                ErrorProv.SetError(chkBdWeb, "No hay conexión a " & modstrBDWeb)
                bolError = True
            Else
                ErrorProv.SetError(chkBdWeb, "")
            End If
        Else
            ErrorProv.SetError(chkBdWeb, "")
        End If
    End Sub

    ''' <summary>
    ''' BDWeb has a fixed name and no license slice, like BDVip and BDAvt.
    ''' </summary>
    Function PruebaConexion_BDWeb(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Dim strError As String, errX As Exception
        modstrBDWeb = "BDWeb"
        modstrcnnBDWeb = "Data Source=" & mSvrWeb & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDWeb & ";POOLING=FALSE"
        If cnnBDWeb.State <> ConnectionState.Open Then
            Try
                cnnBDWeb.ConnectionString = modstrcnnBDWeb
                cnnBDWeb.Open()
                strError = ""
            Catch err As Exception
                errX = err
                Beep()
                strError = err.Message
            Finally
                cnnBDWeb.Close()
                cnnBDWeb.Dispose()
            End Try
        Else
            Return ""
        End If
        Return strError
    End Function

    Private Sub Verifica_BDOpe()
        If chkBdOpe.Checked Then
            If PruebaConexion_BDOpe() <> "" Then
                ErrorProv.SetError(chkBdOpe, "No hay conexión a " & modstrBDOpe)
                bolError = True
            Else
                ErrorProv.SetError(chkBdOpe, "")
            End If
        Else
            ErrorProv.SetError(chkBdOpe, "")
        End If
    End Sub

    Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Dim strError As String, errX As Exception
        Try
            ' The license fields are consecutive six-character slices: 13 for Rfc, 19 here for
            ' Ope, 25 for Nom, 31 for Cxc and 37 for Anv. This one reads characters 19 to 24.
            strLicBd = Mid(mVecLic, 19, 6).Trim
        Catch err As Exception
            errX = err
            strLicBd = ""
        End Try
        If strLicBd = "" Then
            modstrBDOpe = "BDOpe_" & modClaveLicencia & "_" & modAno
        Else
            modstrBDOpe = "BDOpe_" & strLicBd & "_" & modAno
        End If
        modstrcnnBDOpe = "Data Source=" & mSvrOpe & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"
        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                strError = ""
            Catch err As Exception
                errX = err
                Beep()
                strError = err.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            Return ""
        End If
        Return strError
    End Function

    Private Sub Verifica_BDNom()
        If chkBdNom.Checked Then
            If PruebaConexion_BDNom() <> "" Then
                ErrorProv.SetError(chkBdNom, "No hay conexión a " & modstrBDNom)
                bolError = True
            Else
                ErrorProv.SetError(chkBdNom, "")
            End If
        Else
            ErrorProv.SetError(chkBdNom, "")
        End If
    End Sub

    Function PruebaConexion_BDNom(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Dim strError As String, errX As Exception
        Try
            ' Characters 25 to 30 of mVecLic select the Nom database. Blank or failing input falls
            ' back to modClaveLicencia, as in the other license-based tests.
            strLicBd = Mid(mVecLic, 25, 6).Trim
        Catch err As Exception
            errX = err
            strLicBd = ""
        End Try
        If strLicBd = "" Then
            modstrBDNom = "BDNom_" & modClaveLicencia & "_" & modAno
        Else
            modstrBDNom = "BDNom_" & strLicBd & "_" & modAno
        End If
        modstrcnnBDNom = "Data Source=" & mSvrNom & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDNom & ";POOLING=FALSE"
        If cnnBDNom.State <> ConnectionState.Open Then
            Try
                cnnBDNom.ConnectionString = modstrcnnBDNom
                cnnBDNom.Open()
                strError = ""
            Catch err As Exception
                errX = err
                Beep()
                strError = err.Message
            Finally
                cnnBDNom.Close()
                cnnBDNom.Dispose()
            End Try
        Else
            Return ""
        End If
        Return strError
    End Function

    Private Sub Verifica_BDCxc()
        If chkBdCxc.Checked Then
            If PruebaConexion_BDCxc() <> "" Then
                ErrorProv.SetError(chkBdCxc, "No hay conexión a " & modstrBDCxc)
                bolError = True
            Else
                ErrorProv.SetError(chkBdCxc, "")
            End If
        Else
            ErrorProv.SetError(chkBdCxc, "")
        End If
    End Sub

    Function PruebaConexion_BDCxc(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Dim strError As String, errX As Exception
        Try
            ' Characters 31 to 36 of mVecLic select the Cxc database, with the same fallback.
            strLicBd = Mid(mVecLic, 31, 6).Trim
        Catch err As Exception
            errX = err
            strLicBd = ""
        End Try
        If strLicBd = "" Then
            modstrBDCxc = "BDCxc_" & modClaveLicencia & "_" & modAno
        Else
            modstrBDCxc = "BDCxc_" & strLicBd & "_" & modAno
        End If
        modstrcnnBDCxc = "Data Source=" & mSvrCxc & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCxc & ";POOLING=FALSE"
        If cnnBDCxc.State <> ConnectionState.Open Then
            Try
                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                cnnBDCxc.Open()
                strError = ""
            Catch err As Exception
                errX = err
                Beep()
                strError = err.Message
            Finally
                cnnBDCxc.Close()
                cnnBDCxc.Dispose()
            End Try
        Else
            Return ""
        End If
        Return strError
    End Function

    Private Sub Verifica_BDAnv()
        If chkBDAnv.Checked Then
            If PruebaConexion_BDAnv() <> "" Then
                ErrorProv.SetError(chkBDAnv, "No hay conexión a " & modstrBDAnv)
                bolError = True
            Else
                ErrorProv.SetError(chkBDAnv, "")
            End If
        Else
            ErrorProv.SetError(chkBDAnv, "")
        End If
    End Sub

    Function PruebaConexion_BDAnv(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Dim strError As String, errX As Exception
        Try
            ' Characters 37 to 42 of mVecLic select the Anv database, with the same fallback.
            strLicBd = Mid(mVecLic, 37, 6).Trim
        Catch err As Exception
            errX = err
            strLicBd = ""
        End Try
        If strLicBd = "" Then
            modstrBDAnv = "BDAnv_" & modClaveLicencia & "_" & modAno
        Else
            modstrBDAnv = "BDAnv_" & strLicBd & "_" & modAno
        End If
        modstrcnnBDAnv = "Data Source=" & mSvrAnv & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDAnv & ";POOLING=FALSE"
        If cnnBDAnv.State <> ConnectionState.Open Then
            Try
                cnnBDAnv.ConnectionString = modstrcnnBDAnv
                cnnBDAnv.Open()
                strError = ""
            Catch err As Exception
                errX = err
                Beep()
                strError = err.Message
            Finally
                cnnBDAnv.Close()
                cnnBDAnv.Dispose()
            End Try
        Else
            Return ""
        End If
        Return strError
    End Function

    Private Sub Verifica_BDAvt()
        If chkBDAvt.Checked Then
            If PruebaConexion_BDAvt() <> "" Then
                ErrorProv.SetError(chkBDAvt, "No hay conexión a " & modstrBDAvt)
                bolError = True
            Else
                ErrorProv.SetError(chkBDAvt, "")
            End If
        Else
            ErrorProv.SetError(chkBDAvt, "")
        End If
    End Sub

    ''' <summary>
    ''' BDAvt has a fixed name, and its server comes from mSvrAvt.
    ''' </summary>
    Function PruebaConexion_BDAvt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Dim strError As String, errX As Exception
        modstrBDAvt = "BDAvt"
        modstrcnnBDAvt = "Data Source=" & mSvrAvt & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDAvt & ";POOLING=FALSE"
        If cnnBDAvt.State <> ConnectionState.Open Then
            Try
                cnnBDAvt.ConnectionString = modstrcnnBDAvt
                cnnBDAvt.Open()
                strError = ""
            Catch err As Exception
                errX = err
                Beep()
                strError = err.Message
            Finally
                cnnBDAvt.Close()
                cnnBDAvt.Dispose()
            End Try
        Else
            Return ""
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Builds the names and connection strings for every database the tests cover, plus BDCer,
    ''' using the same slices and fallbacks as the PruebaConexion_ functions but opening nothing.
    ''' The shared fields are therefore filled even for databases whose box is unticked. Any change
    ''' to a name rule has to be made both here and in the matching test.
    ''' </summary>
    Private Sub Asignar_Cnx()
        modstrBDCer = "BDCer"
        modstrCnnBDCer = "Data Source=" & mSvrCer & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCer & ";POOLING=FALSE"
        modstrBDVip = "BDVip"
        modstrCnnBDVip = "Data Source=" & mSvrRec & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDVip & ";POOLING=FALSE"
        ' Each slice has its own Try, so a failure reading one license field leaves the other
        ' names intact.
        Dim x1 As Exception, x2 As Exception, x3 As Exception, x4 As Exception, x5 As Exception
        Try
            ' strLicBd is overwritten before each name is built, so every block depends only on
            ' its own slice and the blocks can be reordered freely.
            strLicBd = Mid(mVecLic, 13, 6).Trim
        Catch err As Exception
            x1 = err
            strLicBd = ""
        End Try
        If strLicBd = "" Then
            modstrBDRfc = "BDRfc_" & modClaveLicencia & "_" & modAno
        Else
            modstrBDRfc = "BDRfc_" & strLicBd & "_" & modAno
        End If
        modstrcnnBDRfc = "Data Source=" & mSvrRfc & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDRfc & ";POOLING=FALSE"
        Try
            strLicBd = Mid(mVecLic, 19, 6).Trim
        Catch err As Exception
            x2 = err
            strLicBd = ""
        End Try
        If strLicBd = "" Then
            modstrBDOpe = "BDOpe_" & modClaveLicencia & "_" & modAno
        Else
            modstrBDOpe = "BDOpe_" & strLicBd & "_" & modAno
        End If
        modstrcnnBDOpe = "Data Source=" & mSvrOpe & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"
        Try
            strLicBd = Mid(mVecLic, 25, 6).Trim
        Catch err As Exception
            x3 = err
            strLicBd = ""
        End Try
        If strLicBd = "" Then
            modstrBDNom = "BDNom_" & modClaveLicencia & "_" & modAno
        Else
            modstrBDNom = "BDNom_" & strLicBd & "_" & modAno
        End If
        modstrcnnBDNom = "Data Source=" & mSvrNom & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDNom & ";POOLING=FALSE"
        Try
            strLicBd = Mid(mVecLic, 31, 6).Trim
        Catch err As Exception
            x4 = err
            strLicBd = ""
        End Try
        If strLicBd = "" Then
            modstrBDCxc = "BDCxc_" & modClaveLicencia & "_" & modAno
        Else
            modstrBDCxc = "BDCxc_" & strLicBd & "_" & modAno
        End If
        modstrcnnBDCxc = "Data Source=" & mSvrCxc & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCxc & ";POOLING=FALSE"
        Try
            strLicBd = Mid(mVecLic, 37, 6).Trim
        Catch err As Exception
            x5 = err
            strLicBd = ""
        End Try
        If strLicBd = "" Then
            modstrBDAnv = "BDAnv_" & modClaveLicencia & "_" & modAno
        Else
            modstrBDAnv = "BDAnv_" & strLicBd & "_" & modAno
        End If
        modstrcnnBDAnv = "Data Source=" & mSvrAnv & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDAnv & ";POOLING=FALSE"
        ' BDAvt takes no license slice, so its name stays fixed whatever mVecLic holds.
        modstrBDAvt = "BDAvt"
        modstrcnnBDAvt = "Data Source=" & mSvrAvt & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDAvt & ";POOLING=FALSE"
    End Sub

    ''' <summary>
    ''' Resets the bar to run from 0 to intMax. intMax has to be set before this call, because
    ''' Maximum is read from it here.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        pbar1.Visible = True
        pbar1.Minimum = 0
        pbar1.Maximum = intMax
        pbar1.Value = 0
        ' With Step 1, each PerformStep call advances one unit, so intMax should equal the number
        ' of steps the caller will report.
        pbar1.Step = 1
    End Sub

    ''' <summary>
    ''' Ticking chkSvrCmd forces chkIniSvrImp on and unlocks chkReEnv. Unticking it locks chkReEnv
    ''' and clears it, so chkReEnv can only stay ticked while chkSvrCmd is ticked.
    ''' </summary>
    Private Sub chkSvrCmd_CheckedChanged(sender As Object, e As EventArgs) Handles chkSvrCmd.CheckedChanged
        If chkSvrCmd.Checked Then
            chkIniSvrImp.Checked = True
            chkReEnv.Enabled = True
        Else
            chkReEnv.Enabled = False
            chkReEnv.Checked = False
        End If
    End Sub

    Private Sub chkIniSvrImp_CheckedChanged(sender As Object, e As EventArgs) Handles chkIniSvrImp.CheckedChanged
        ' Clearing chkSvrCmd here fires its own handler, which in turn disables and clears
        ' chkReEnv. Turning off chkIniSvrImp therefore cascades through both options.
        If Not chkIniSvrImp.Checked Then chkSvrCmd.Checked = False
    End Sub

    ''' <summary>
    ''' chkRepCmd and chkImpAdi are mutually exclusive. Ticking one clears the other, and that
    ''' clearing fires the other handler with Checked False, which does nothing, so the two handlers
    ''' do not loop.
    ''' </summary>
    Private Sub chkRepCmd_CheckedChanged(sender As Object, e As EventArgs) Handles chkRepCmd.CheckedChanged
        Select Case chkRepCmd.Checked
            Case True
                chkImpAdi.Checked = False
        End Select
    End Sub

    Private Sub chkImpAdi_CheckedChanged(sender As Object, e As EventArgs) Handles chkImpAdi.CheckedChanged
        Select Case chkImpAdi.Checked
            Case True
                chkRepCmd.Checked = False
        End Select
    End Sub

    ''' <summary>
    ''' Sets bolExistePos to show whether a PdvPos row exists whose key equals strCvePos, using the
    ''' connection string in modstrcnnBDPdv.
    ''' </summary>
    Private Sub Leer_Pos()
        Try
            ' Cleared first, so any failure along the way, including a failed Open, leaves the
            ' flag False.
            bolExistePos = False
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = @PdvPos_Cve"
            cmdPos = New SqlCommand(strPos, cnnBDPos)
            ' If(strCvePos, "") turns Nothing into an empty string, so a missing key searches for
            ' an empty key instead of passing a null parameter.
            cmdPos.Parameters.AddWithValue("@PdvPos_Cve", If(strCvePos, ""))
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            ' The adapter gets its own command with the same query and parameter, separate from
            ' cmdPos, which feeds the reader below.
            dapPos.SelectCommand.Parameters.AddWithValue("@PdvPos_Cve", If(strCvePos, ""))
            darPos = cmdPos.ExecuteReader
            ' Only existence matters: the first successful Read sets the flag and the row's
            ' columns are not read here.
            If darPos.HasRows Then
                If darPos.Read Then
                    bolExistePos = True
                End If
            End If
        Catch err As Exception
            ' Errors are shown to the user and swallowed, so callers learn of a failure only
            ' through bolExistePos being False.
            MessageBox.Show(err.Message.ToString)
        Finally
            ' Cleanup runs on success and failure alike. cmdPos and darPos are checked for Nothing
            ' because an early failure can leave them unassigned, and closing the connection
            ' leaves it ready to be opened again by the next call.
            If Not cmdPos Is Nothing Then cmdPos.Dispose()
            dapPos.Dispose()
            If Not darPos Is Nothing Then darPos.Close()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
    End Sub

End Class
