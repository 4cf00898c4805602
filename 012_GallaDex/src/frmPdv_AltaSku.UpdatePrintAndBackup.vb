' Two password-gated actions change list prices in PdvSku, and a third sends the listing to a
' report screen. Updating first counts the SKUs with a temporary price, asks for confirmation and
' calls Respaldar_UPcSKu to write the current list prices to a CSV file. It then copies every
' non-zero temporary price in davSku into PdvSku_Pre. Restoring reads that same CSV file back, one
' UPDATE per line. All of these share form-level state (davSku, cnnBDPdv, strArch, strLinea, intI,
' pbar1), and each ends by setting strTipo and strActividad before calling Registra_seguridad.
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class frmPdv_AltaSku
    Inherits System.Windows.Forms.Form

    Private Sub ActualizarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizarToolStripButton1.Click
        Dim strAux As String
        Dim strClave As String = InputBox("Sólo personal autorizado...", "Clave de acceso...", "")
        ' The expected password is modClaveLicencia followed by today's day as two digits. On the
        ' 5th, StrDup(2 - 1, "0") gives "0" and the suffix is "05". On the 12th, StrDup(0, "0") is
        ' empty and the suffix is "12".
        strAux = StrDup(2 - Len(Today.Day.ToString), "0").ToString & Today.Day.ToString
        If strClave <> modClaveLicencia & strAux Then
            Beep()
            MessageBox.Show("Contraseña inválida.", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT COUNT(aCve) FROM vwSku WHERE aPreT > '0'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        ' The count only feeds the confirmation text and the log entry, so a failed query shows 0
        ' and does not stop the process.
        Try
            intSkusZero = cmdSum.ExecuteScalar
        Catch ex As Exception
            intSkusZero = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()

        Beep()
        Respuesta = MessageBox.Show("CUIDADO!, este proceso es muy delicado. " & Chr(13) & Chr(13) & _
                                    "Esta solicitando sustituir los precios de lista " & Chr(13) & _
                                    "por los precios temporales. " & Chr(13) & _
                                    "Estos precios entran en línea automáticamente. " & Chr(13) & _
                                    "Los precios en cero, no se sustituyen." & Chr(13) & _
                                    "En total son " & intSkusZero.ToString & " de " & intSkus.ToString & " Skus." & Chr(13) & _
                                    "Nota:  Se recomienda tener un respaldo, antes de actualizar." & Chr(13) & Chr(13) & _
                                    "Confirmar...", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

        If Respuesta = vbYes Then
            ' The backup runs before any UPDATE, so the CSV file holds the list prices as they
            ' were and the restore action can put them back.
            Respaldar_UPcSKu()
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            ' Each row of davSku is handled on its own; a key or price that cannot be read becomes
            ' "" or 0 and the row is skipped below.
            For intI = 0 To davSku.Count - 1
                Try
                    strCveSku = davSku.Item(intI).Item("aCve")
                Catch ex As Exception
                    strCveSku = ""
                End Try
                Try
                    decPreT = davSku.Item(intI).Item("aPreT")
                Catch ex As Exception
                    decPreT = 0
                End Try
                ' A temporary price of 0 never replaces a list price, which matches the count of
                ' SKUs with a temporary price above zero.
                If strCveSku <> "" AndAlso decPreT <> 0 Then
                    ' The statement is built as text from PreparaStr results and handed both as
                    ' dapSkuX.UpdateCommand, bound to the open cnnBDPdv, and in strDatos before
                    ' Actualiza_datos2 runs.
                    strSkuX = "UPDATE PdvSku SET PdvSku_Pre = " & PreparaStr(CStr(decPreT)) & " WHERE PdvSku_Cve = " & PreparaStr(strCveSku)
                    dapSkuX.UpdateCommand = New SqlCommand(strSkuX, cnnBDPdv)
                    strDatos = strSkuX
                    Actualiza_datos2()
                End If
            Next
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
            strTipo = "P"
            strActividad = "Proceso automático:  Se actualizaron precios de lista con precios temporales. " & intSkusZero.ToString & " de " & intSkus.ToString & " skus."
            Registra_seguridad()
            Beep()
            MessageBox.Show("Tabla de precios de lista actualizada.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The report screen is given its settings through these globals before it is shown:
            ' report number modRep, an empty filter and the current davSku view.
            modRep = 35
            mFiltro = ""
            modDataView = davSku
            Dim VenRep As New frmPdv_ImpReportes
            VenRep.ShowDialog()
            VenRep.Dispose()
            ' The log entry is written only when the dialog returns without an exception. The wait
            ' cursor is reset on both paths.
            strTipo = "R"
            strActividad = "Reporte de Upc / Sku"
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show("No fue posible generar el reporte." & Chr(13) & ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Respaldar_UPcSKu()
        ' The progress bar is sized to the row count, and one PerformStep is taken per row
        ' written.
        intMax = davSku.Count
        Parametros_ProgressBar()
        ' The path uses the drive of the current directory: with a current directory of "C:\App"
        ' the file is "C:\SierraDocs\BakCatSku.csv". The restore action builds the same path.
        strArch = Mid(CurDir(), 1, 2) & "\SierraDocs\BakCatSku.csv"
        Try
            ' A missing old file makes Kill throw; the error is ignored so the backup is simply
            ' created fresh.
            Kill(strArch)
        Catch ex As Exception
        End Try
        FileOpen(1, strArch, OpenMode.Output)
        For intI = 0 To davSku.Count - 1
            pbar1.PerformStep()
            Try
                ' Each line holds key, list price aPre (not the temporary price) and name. The
                ' restore reads only the first two fields, so commas inside the name do no harm. A
                ' row that cannot be read gives an empty line, which the restore skips.
                strLinea = davSku.Item(intI).Item("aCve") & "," & davSku.Item(intI).Item("aPre").ToString & "," & davSku.Item(intI).Item("aNomL")
            Catch ex As Exception
                strLinea = ""
            End Try
            Actualizar_Linea()
        Next
        FileClose(1)
        pbar1.Visible = False
    End Sub

    Private Sub RestaurarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestaurarToolStripButton1.Click
        Dim strAux As String
        Dim strClave As String = InputBox("Sólo personal autorizado...", "Clave de acceso...", "")
        ' This is the same day-suffixed password check as the update action.
        strAux = StrDup(2 - Len(Today.Day.ToString), "0").ToString & Today.Day.ToString
        If strClave <> modClaveLicencia & strAux Then
            Beep()
            MessageBox.Show("Contraseña inválida.", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        strArch = Mid(CurDir(), 1, 2) & "\SierraDocs\BakCatSku.csv"
        strTxt = strArch
        ' The count shown in the confirmation comes from Calcular_registros run on strTxt. The
        ' file's existence is checked only after the user confirms.
        Calcular_registros()
        Cursor.Current = Cursors.Default

        Dim arrDatos() As String
        Respuesta = MessageBox.Show("Este proceso restaura los precios del último archivo " & Chr(13) & "respaldado " & strTxt & Chr(13) & "Total: " & intKont.ToString & " UPCs / SKUs" & Chr(13) & Chr(13) & "Confirmar...", "Restaurar precios.", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If Respuesta = vbYes Then
            If Not File.Exists(strArch) Then
                Beep()
                MessageBox.Show("No existe el archivo " & strArch)
                Exit Sub
            End If
            ' The progress bar is sized to that count, with one step per line read.
            intMax = intKont
            Parametros_ProgressBar()
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            FileOpen(1, strArch, OpenMode.Input)
            Do Until EOF(1)
                pbar1.PerformStep()
                strLinea = LineInput(1)
                ' "00123,45.50,Name, Inc" splits into "00123", "45.50", "Name", " Inc". Only the
                ' first two elements are used, so PdvSku_Cve "00123" gets 45.50.
                arrDatos = Split(strLinea, ",")
                Try
                    strCveSku = arrDatos(0).Trim
                Catch ex As Exception
                    strCveSku = ""
                End Try
                Try
                    decPre = CType(arrDatos(1), Decimal)
                Catch ex As Exception
                    decPre = 0
                    ' An empty price is a Sku that had none (read as 0); an unreadable one is left as it is.
                    If UBound(arrDatos) >= 1 AndAlso arrDatos(1).Trim <> "" Then strCveSku = ""
                End Try
                ' Lines without a key, including empty lines that split to a single "", send no
                ' UPDATE.
                If strCveSku <> "" Then
                    strSku = "UPDATE PdvSku SET PdvSku_Pre = " & PreparaStr(CStr(decPre)) & " WHERE PdvSku_Cve = " & PreparaStr(strCveSku)
                    dapSku.UpdateCommand = New SqlCommand(strSku, cnnBDPdv)
                    strDatos = strSku
                    Actualiza_datos2()
                End If
            Loop
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
            FileClose(1)
            pbar1.Visible = False
            strTipo = "P"
            strActividad = "Proceso automático:  Se restauraron precios."
            Registra_seguridad()
            Beep()
            MessageBox.Show("Precios restaurados.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
