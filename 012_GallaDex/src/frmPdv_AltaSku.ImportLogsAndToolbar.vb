Partial Public Class frmPdv_AltaSku
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPdv_ActualizarTablas.vb.
    ''' <summary>
    ''' Writes the prepared line, then ends it. If Print fails, the line terminator is still written
    ''' and an empty line results, which restore skips because its key is "".
    ''' </summary>
    Private Sub Actualizar_Linea()
        Try
            Print(1, strLinea)
        Catch ex As Exception

        End Try

        PrintLine(1)
    End Sub

    ' From its twin in frmPdv_ActualizarTablas.vb.
    ''' <summary>
    ''' Sets intKont to the number of lines in strTxt, or 0 when the file does not exist. It uses
    ''' file number 1 and closes it before returning.
    ''' </summary>
    Private Sub Calcular_registros()
        If Not System.IO.File.Exists(strTxt) Then
            intKont = 0
            Exit Sub
        End If
        FileOpen(1, strTxt, OpenMode.Input)
        intKont = 0
        While (Not EOF(1))
            strLinea = LineInput(1)
            intKont = intKont + 1
        End While
        FileClose(1)
    End Sub

    ' From its twin in frmPdv_ActualizarTablas.vb.
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        ' intMax must equal the number of PerformStep calls that follow, so the bar ends full.
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub


    ' From its twin in frmPdv_AltaSku.OperatorSupplySync.vb.
    Private Sub Grabar_Cif()
        Try
            strIns = "INSERT INTO OpeCif VALUES (" _
                        & PreparaStr(strJ & strClave) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(strJ) _
                        & "," & PreparaStr(strClave) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & ")"


            dapIns.InsertCommand = New SqlCommand(strIns, cnnBDIns)
            strDatos = strIns
            Call Actualiza_datosOpe()
        Catch ex As Exception
            ' A failed row is reported and the caller's loop goes on. One error leaves the supply
            ' with fewer than 100 inventory rows.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
    End Sub

    ''' <summary>The IEPS table typed in txtIeps (PdvIeps): bolExisteTab tells whether it exists.</summary>
    Private Sub Leer_Ieps()
        bolExisteTab = False
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            cnnBD.Open()
            Dim cmd As New SqlCommand("SELECT COUNT(*) FROM PdvIeps WHERE PdvIeps_Cve = @Cve", cnnBD)
            cmd.Parameters.AddWithValue("@Cve", txtIeps.Text.Trim)
            bolExisteTab = CInt(cmd.ExecuteScalar) > 0
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
    End Sub

    ''' <summary>Runs strDatos on the RFC database, as Actualiza_datosOpe does on BDOpe.</summary>
    Private Sub Actualiza_datosRFC()
        Try
            cnnBDRfc.ConnectionString = modstrcnnBDRfc
            cnnBDRfc.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDRfc)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDRfc.Close()
            cnnBDRfc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' With the RFC database connected, the saved Upc/Sku is copied to its RfcSku table (key, names and
    ''' price, the columns RfcSku shares with PdvSku).
    ''' </summary>
    Private Sub Actualizar_Rfc()
        If mCnxBdRfc <> 1 Then Exit Sub
        Try
            cnnBDRfc.ConnectionString = modstrcnnBDRfc
            cnnBDRfc.Open()
            cmdDatos = New SqlCommand("DELETE RfcSku WHERE RfcSku_Cve = @Cve; INSERT INTO RfcSku (RfcSku_Cve, RfcSku_NomL, RfcSku_NomC, RfcSku_Pre) VALUES (@Cve, @NomL, @NomC, @Pre)", cnnBDRfc)
            cmdDatos.Parameters.AddWithValue("@Cve", txtCve.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@NomL", txtNomL.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@NomC", txtNomC.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Pre", Val(txtPre.Text))
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDRfc.Close()
            cnnBDRfc.Dispose()
        End Try
    End Sub

    ''' <summary>One line in the log of Upc/Skus removed.</summary>
    Private Sub Grabar_ErrLog()
        Escribir_Bitacora("Bitacora_SkusBorrados.log")
    End Sub

    ''' <summary>One line in the log of Upc/Skus that could not be removed (CedisToolStripButton1 starts it).</summary>
    Private Sub Grabar_ErrLog2()
        Escribir_Bitacora("Bitacora_SkusNoBorrados.log")
    End Sub

    Private Sub Escribir_Bitacora(ByVal strLog As String)
        Dim F As IO.StreamWriter = Nothing
        Try
            F = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\VantekDocs\Bitacoras\Pdv\" & strLog, True)
            F.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            F.Close()
        Catch ex As Exception
            If F IsNot Nothing Then F.Dispose()
        End Try
    End Sub

    ''' <summary>Opens the log strArch with the utilities' notepad, as the other screens show their error logs.</summary>
    Private Sub Exhibe_Pdf()
        Try
            Dim proLog As New Process
            proLog.StartInfo.FileName = Environment.GetEnvironmentVariable("programfiles") & strDirUti & "\Utilerias de Base de Datos SQL\notepad.exe"
            proLog.StartInfo.Arguments = Mid(CurDir(), 1, 2) & "\VantekDocs\Bitacoras\Pdv\" & strArch
            proLog.Start()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Import of the file strTxt (a title line, then one Upc/Sku a line: key, long name, short name,
    ''' price, comma-separated): each is registered when new or updated when it exists (PdvSku).
    ''' </summary>
    Private Sub Registrar_UPcSKu1()
        Registrar_Archivo(","c)
    End Sub

    ''' <summary>The same import for a file whose fields are separated by semicolons.</summary>
    Private Sub Registrar_UPcSKuC()
        Registrar_Archivo(";"c)
    End Sub

    Private Sub Registrar_Archivo(ByVal chrSep As Char)
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            cnnBD.Open()
            Dim strLineas() As String = IO.File.ReadAllLines(strTxt, System.Text.Encoding.Default)
            For intI = 1 To strLineas.Length - 1
                Dim strCampos() As String = strLineas(intI).Split(chrSep)
                If strCampos.Length < 2 OrElse strCampos(0).Trim = "" Then Continue For
                Dim cmd As New SqlCommand("IF EXISTS (SELECT 1 FROM PdvSku WHERE PdvSku_Cve = @Cve) " &
                    "UPDATE PdvSku SET PdvSku_NomL = @NomL, PdvSku_NomC = @NomC, PdvSku_Pre = @Pre WHERE PdvSku_Cve = @Cve " &
                    "ELSE INSERT INTO PdvSku VALUES (@Cve, @NomL, @NomC, @Pre, 0, 0, 0, 0, 0, 0, '0', @Vec, 0, '', '')", cnnBD)
                cmd.Parameters.AddWithValue("@Cve", strCampos(0).Trim)
                cmd.Parameters.AddWithValue("@NomL", strCampos(1).Trim)
                cmd.Parameters.AddWithValue("@NomC", If(strCampos.Length > 2, strCampos(2).Trim, Strings.Left(strCampos(1).Trim, 30)))
                cmd.Parameters.AddWithValue("@Pre", If(strCampos.Length > 3, CDec(Val(strCampos(3))), 0D))
                cmd.Parameters.AddWithValue("@Vec", StrDup(100, "0"))
                cmd.ExecuteNonQuery()
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
    End Sub

    ' ---- The toolbar and menu events of the screen with no handler joined.

    Private Sub GuardarToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Proceso_grabar()
        Exhibe_Sku()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>"Borrar": only an Upc/Sku with no sales yet (ValidaBaja) is removed.</summary>
    Private Sub CortarToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CortarToolStripButton.Click
        strSkuX = txtCve.Text.Trim
        If ValidaBaja() = False Then Exit Sub
        Proceso_Borrar()
        Exhibe_Sku()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_Campos()
    End Sub

    Private Sub ImportarToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportarToolStripButton.Click
        Alta_Sku()
    End Sub

    Private Sub ExportarToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportarToolStripButton.Click
        Alta_Insumo()
    End Sub

    ''' <summary>Consultar tablas de Ieps: the key chosen goes to txtIeps, whose TextChanged reads the table.</summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem2.Click
        Dim frm As New frmPdv_ConsultarIeps
        frm.ShowDialog()
        If frm.Clave = "" Then txtIeps.Focus() Else txtIeps.Text = frm.Clave
        frm.Dispose()
    End Sub

    Private Sub AltaTablaDeIepsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AltaTablaDeIepsToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdv_AltaTablaIeps
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>The grid narrows to the Upc/Skus whose name holds the text typed (as AltaPlu's txtDes filter does).</summary>
    Private Sub txtDes_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDes.TextChanged
        If davSku Is Nothing Then Exit Sub
        Try
            davSku.RowFilter = "aNomL LIKE '%" & Replace(txtDes.Text.Trim, "'", "''").Replace("[", "").Replace("%", "").Replace("*", "") & "%'"
        Catch ex As Exception
        End Try
    End Sub

End Class
