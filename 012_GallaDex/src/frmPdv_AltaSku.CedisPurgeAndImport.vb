' Implements the store-side maintenance actions of the SKU form. A two-pass purge removes local
' UPC/SKU rows absent from the CEDIS catalogue, along with their linked insumo records in the
' operations database, and writes deleted and skipped keys to two log files. A password-gated
' action imports UPC/SKUs from a chosen file. Another action zeroes every temporary price. The
' handlers share form-level fields (strArch, Respuesta, intMax, intI, intJ, strDatos, strTipo,
' strActividad) and the davSku view, so each sets those fields right before calling the helper
' that reads them.
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class frmPdv_AltaSku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Purges local UPC/SKUs that CEDIS no longer has. It ensures both log files exist, requires a
    ''' CEDIS connection, and loads the CEDIS list. On a first confirmation it marks eligible rows
    ''' with aSta = 1, then filters to them and asks a second time before deleting anything. A row
    ''' is eligible only if its key is missing from CEDIS and the local checks find no cardex,
    ''' grouping or recipe use.
    ''' </summary>
    Private Sub CedisToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CedisToolStripButton1.Click
        'Verifica archivo de bitácora
        strArch = Mid(CurDir(), 1, 2) & "\VantekDocs\Bitacoras\Pdv\Bitacora_SkusNoBorrados.log"
        If System.IO.File.Exists(strArch) = False Then
            ' The log file is created only when missing, with a two-line header; file number 1 is
            ' opened and closed within this block, so it is free again for the second log below.
            FileOpen(1, strArch, OpenMode.Output)
            Try
                Print(1, "UPC/SKUS NO BORRADOS")
            Catch ex As Exception

            End Try
            PrintLine(1)
            Try
                Print(1, "   FECHA       HORA      UPC/SKU            DESCRIPCION")
            Catch ex As Exception

            End Try
            PrintLine(1)
            FileClose(1)
        End If
        strArch = Mid(CurDir(), 1, 2) & "\VantekDocs\Bitacoras\Pdv\Bitacora_SkusBorrados.log"
        If System.IO.File.Exists(strArch) = False Then
            FileOpen(1, strArch, OpenMode.Output)
            Try
                Print(1, "UPC/SKUS BORRADOS")
            Catch ex As Exception

            End Try
            PrintLine(1)
            Try
                Print(1, "   FECHA       HORA      UPC/SKU            DESCRIPCION")
            Catch ex As Exception

            End Try
            PrintLine(1)
            FileClose(1)
        End If
        'Conecta BD
        Verifica_BDPdvC()
        ' The connection helper called just above reports failure through bolError; on failure
        ' nothing is loaded or changed.
        If bolError = True Then
            Beep()
            MessageBox.Show("No hay conexión a instancia del servidor PDV en CEDIS" & Chr(13) & mSvrPdvC & Chr(13), "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Carga_SkuC()
        Beep()
        Respuesta = MessageBox.Show("¿ Desea borrar todos los Upc/Skus que no se " & Chr(13) & _
            "   encuentren en CEDIS ?" & Chr(13) & Chr(13) & _
            "Existen " & davSku.Count.ToString & " en sucursal" & Chr(13) & _
            "Existen " & davSkuC.Count.ToString & " en CEDIS" & Chr(13) & Chr(13) & _
            "PROCESO en 2 pasos:" & Chr(13) & _
            "1. Verifica que cada Upc/Sku en sucursal no exista en CEDIS" & Chr(13) & _
            "    Si no existe en CEDIS, verificar que en sucursal:" & Chr(13) & _
            "    a. No debe tener movimientos de cardex." & Chr(13) & _
            "    b. No debe pertenecer a una agrupación." & Chr(13) & _
            "    c. No debe pertenecer a una receta." & Chr(13) & _
            "2. Pregunta para confirmar dar de baja los Upc/Skus elegibles." & Chr(13) & Chr(13) & _
            "Confirmar...", "Borrar Upc/Skus...", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            Cursor.Current = Cursors.WaitCursor
            ' intMax sizes the progress bar before Parametros_ProgressBar runs, so each
            ' PerformStep below advances one row of davSku.
            intMax = davSku.Count
            Parametros_ProgressBar()
            cnnBDSkuE.ConnectionString = modstrcnnBDOpe
            ' cnnBDSkuE stays open for the whole first pass and is closed right after the loop.
            cnnBDSkuE.Open()

            For intI = 0 To davSku.Count - 1
                pbar1.PerformStep()
                Try
                    strCveSku = davSku.Item(intI)("aCve").Trim
                Catch ex As Exception
                    strCveSku = ""
                End Try
                Try
                    strNomSku = davSku.Item(intI)("aNomL").Trim
                Catch ex As Exception
                    strNomSku = ""
                End Try
                bolExisteSku = False
                ' Linear search with early exit, which assumes davSkuC is ordered ascending by
                ' aCve; otherwise a later match can be skipped. Example: local key "B" against
                ' CEDIS "A","C": "A" neither matches nor is greater, "C" > "B" stops the loop, and
                ' bolExisteSku stays False.
                For intJ = 0 To davSkuC.Count - 1
                    strMsg = ""
                    Try
                        strCveSkuC = davSkuC.Item(intJ)("aCve").Trim
                    Catch ex As Exception
                        strCveSkuC = ""
                    End Try
                    If strCveSku = strCveSkuC Then
                        bolExisteSku = True
                        Exit For
                    Else
                        If strCveSkuC > strCveSku Then
                            Exit For
                        End If
                    End If
                Next
                If bolExisteSku = False Then
                    'Si no existe en CEDIS, validar:  Si tiene movimientos de cardex, o si tiene agrupacion, o si pertenece a una receta.
                    Valida_Sku()
                    If bolExiCdx = True Or bolExiAgr = True Or bolExiRec = True Then
                        strMsg = ""
                        If bolExiCdx = True Then
                            strMsg = strMsg & "Existe en cardex. "
                        End If
                        If bolExiAgr = True Then
                            strMsg = strMsg & "Existe en agrupación. "
                        End If
                        If bolExiRec = True Then
                            strMsg = strMsg & "Existe en receta."
                        End If
                        ' Pads the key to 20 characters so the log columns line up under the
                        ' header; a 5-character key such as "12345" gets 15 spaces.
                        strCveSku = strCveSku & StrDup(20 - Len(strCveSku), " ")
                        strMsgLog = strCveSku & " " & strNomSku & "  " & strMsg
                        ' The skipped row goes to the log with its reasons appended, for example
                        ' "Existe en cardex. Existe en receta.".
                        Grabar_ErrLog2()
                    Else
                        Try
                            ' aSta = 1 is the only mark carried into the second pass; the
                            ' RowFilter below selects rows by it.
                            davSku.Item(intI)("aSta") = 1
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Next
            cnnBDSkuE.Close()
            cnnBDSkuE.Dispose()
            pbar1.Visible = False
            Cursor.Current = Cursors.Default
            ' From here davSku exposes only the marked rows, so Count is the number eligible and
            ' the deletion loop iterates just those.
            davSku.RowFilter = "aSta = 1"
            lblReg.Text = davSku.Count.ToString
            If davSku.Count > 0 Then
                lblSkus.Visible = True
                ' Only the wording differs between the plural and singular prompts; both lead to
                ' the same deletion branch.
                If davSku.Count > 1 Then
                    Respuesta = MessageBox.Show("¿ Desea borrar todos los Upc/Skus que no se " & Chr(13) & _
                    "   encuentren en CEDIS ?" & Chr(13) & Chr(13) & _
                    "Se localizaron " & davSku.Count.ToString & " UpC/Skus que no existen en CEDIS." & Chr(13) & _
                    "Se exhiben Upc/Skus a dar de baja." & Chr(13) & Chr(13) & _
                    "Confirmar...", "Borrar Upc/Skus...", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                Else
                    Respuesta = MessageBox.Show("¿ Desea borrar todos los Upc/Skus que no se " & Chr(13) & _
                    "   encuentren en CEDIS ?" & Chr(13) & Chr(13) & _
                    "Se localizó " & davSku.Count.ToString & " UpC/Sku que no existe en CEDIS." & Chr(13) & _
                    "Se exhibe Upc/Sku a dar de baja." & Chr(13) & Chr(13) & _
                    "Confirmar...", "Borrar Upc/Sku...", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                End If
                If Respuesta = vbYes Then
                    ' Exhibe_Ins loads davIns, and sorting by aUpc lets the insumo lookup below
                    ' use the same ascending early-exit search as the first pass.
                    Exhibe_Ins()
                    davIns.Sort = "aUpc ASC"
                    cnnBDSku.ConnectionString = modstrcnnBDPdv
                    cnnBDSku.Open()
                    cnnBDIns.ConnectionString = modstrcnnBDOpe
                    cnnBDIns.Open()
                    intMax = davSku.Count
                    Parametros_ProgressBar()
                    For intI = 0 To davSku.Count - 1
                        pbar1.PerformStep()
                        Try
                            strCveSku = davSku.Item(intI)("aCve").Trim
                        Catch ex As Exception
                            strCveSku = ""
                        End Try
                        Try
                            strNomSku = davSku.Item(intI)("aNomL").Trim
                        Catch ex As Exception
                            strNomSku = ""
                        End Try
                        ' Each eligible key is removed from PdvSku on the PDV connection; the
                        ' statement is placed in both the adapter's DeleteCommand and strDatos
                        ' before Actualiza_datosPdv runs.
                        strSku = "DELETE PdvSku WHERE PdvSku_Cve = " & PreparaStr(strCveSku)
                        dapSku.DeleteCommand = New SqlCommand(strSku, cnnBDSku)
                        strDatos = strSku
                        Actualiza_datosPdv()
                        ' Related operations records are touched only when mCnxBdOpe is 1;
                        ' otherwise only the PdvSku row is removed.
                        If mCnxBdOpe = 1 Then
                            strCveIns = ""
                            ' Finds the insumo whose aUpc equals the SKU key; strCveIns is cleared
                            ' first so that a missing match leaves it empty and the deletes below
                            ' are skipped.
                            For intJ = 0 To davIns.Count - 1
                                Try
                                    strCveUpc = davIns.Item(intJ)("aUpc").Trim
                                Catch ex As Exception
                                    strCveUpc = ""
                                End Try
                                If strCveSku = strCveUpc Then
                                    Try
                                        strCveIns = davIns.Item(intJ)("aCve")
                                    Catch ex As Exception
                                        strCveIns = ""
                                    End Try
                                    Exit For
                                Else
                                    If strCveUpc > strCveSku Then
                                        Exit For
                                    End If
                                End If
                            Next
                            If strCveIns <> "" Then
                                ' The insumo row is deleted first, then the OpeIfi and OpeCif rows
                                ' that reference it through their _Ins column, all on cnnBDIns.
                                strIns = "DELETE OpeIns WHERE OpeIns_Cve = " & PreparaStr(strCveIns)
                                dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDIns)
                                strDatos = strIns
                                Actualiza_datosOpe()
                                strIns = "DELETE OpeIfi WHERE OpeIfi_Ins = " & PreparaStr(strCveIns)
                                dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDIns)
                                strDatos = strIns
                                Actualiza_datosOpe()
                                strIns = "DELETE OpeCif WHERE OpeCif_Ins = " & PreparaStr(strCveIns)
                                dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDIns)
                                strDatos = strIns
                                Actualiza_datosOpe()
                            End If
                        End If
                        strCveSku = strCveSku & StrDup(20 - Len(strCveSku), " ")
                        strMsgLog = strCveSku & " " & strNomSku
                        ' Every key processed in this loop is written to the log with its name,
                        ' whether or not an insumo was found.
                        Grabar_ErrLog()
                    Next
                    pbar1.Visible = False
                    cnnBDSku.Close()
                    cnnBDSku.Dispose()
                    cnnBDIns.Close()
                    cnnBDIns.Dispose()
                    ' The reported count is the filtered view's count, which equals the number of
                    ' rows the loop visited.
                    strMsg = "Fueron borrados " & davSku.Count.ToString & " Upc/Skus."
                    strTipo = "P"
                    strActividad = "Borrar Upc/Skus:  " & strMsg
                    ' Registra_seguridad records the activity text and type set just before it.
                    Registra_seguridad()
                    Beep()
                    MessageBox.Show("Fin de proceso.", "Fueron borrados los Upc/Skus.", MessageBoxButtons.OK, _
                     MessageBoxIcon.Information)
                End If
            Else
                Beep()
                MessageBox.Show("Todos los Upc/Skus si existen en CEDIS", "Todo OK", MessageBoxButtons.OK, _
               MessageBoxIcon.Information)
            End If
            ' Exhibe_Sku runs whether or not anything was deleted, and the hint label shown during
            ' confirmation is hidden again.
            Exhibe_Sku()
            lblSkus.Visible = False
        End If
    End Sub

    Private Sub SkuBorToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SkuBorToolStripButton1.Click
        ' Only the file name is set here, unlike the full path built in the purge handler;
        ' Exhibe_Pdf receives it through strArch.
        strArch = "Bitacora_SkusBorrados.log"
        Exhibe_Pdf()
    End Sub

    Private Sub SkuNoBorToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SkuNoBorToolStripButton2.Click
        strArch = "Bitacora_SkusNoBorrados.log"
        Exhibe_Pdf()
    End Sub

    Private Sub PicLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        Dim strValor As String = InputBox("Para uso exclusivo de Vantek...", "Clave de acceso...")
        ' The accepted key changes daily: it is the integer sum of the current year, month and day
        ' plus 1991, compared as text.
        If strValor <> (Now.Year + Now.Month _
       + Now.Day + 1991).ToString Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", _
               MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Respuesta = MessageBox.Show("Este proceso importa los UPCs / SKUs " & Chr(13) & _
            "de un archivo." & Chr(13) & Chr(13) & _
            "Confirmar...", "Importar UPCs / SKUs", _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            Cursor.Current = Cursors.WaitCursor
            ' Reset clears settings left from earlier uses of the shared dialog before they are
            ' set again.
            opfExplorador.Reset()
            opfExplorador.InitialDirectory = strPathDocs & "\Inventarios"
            opfExplorador.Filter = "key files (*.*)|*.*"
            opfExplorador.FilterIndex = 2
            opfExplorador.RestoreDirectory = True
            If opfExplorador.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Try
                    ' OpenFile only checks that the file can be opened; the stream is closed at
                    ' once and the rest of the import works from the name kept in strTxt.
                    stmRuta = opfExplorador.OpenFile()
                Catch Ex As Exception
                    stmRuta = Nothing
                    MessageBox.Show("El archivo está en uso..", _
                        "No autorizado...", _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
                If Not (stmRuta Is Nothing) Then
                    strTxt = opfExplorador.FileName.Trim
                    stmRuta.Close()
                    Cursor.Current = Cursors.WaitCursor
                    ' Calcular_registros sets intKont, and the prompts show intKont - 1; for
                    ' example, intKont = 101 is shown as a total of 100.
                    Calcular_registros()
                    Cursor.Current = Cursors.Default
                    ' chkBor only chooses the prompt text here; the same checkbox decides below
                    ' whether the table is emptied.
                    Select Case chkBor.Checked
                        Case False
                            Respuesta = MessageBox.Show("Desea dar de alta los UPCs / SKUs que contiene el archivo " & Chr(13) & _
                                strTxt & " ?" & Chr(13) & "Total: " & (intKont - 1).ToString & " UPCs / SKUs" & Chr(13) & _
                                Chr(13) & "Este proceso:" & _
                                Chr(13) & "1. Registra el UPC / SKU si no existe" & _
                                Chr(13) & "2. Actualiza el UPC / SKU si existe" & _
                                Chr(13) & "3. Borra el archivo importado" & _
                                Chr(13) & Chr(13) & "Confirmar...", "Importación de archivo...  -  ", _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Information)
                        Case True
                            Respuesta = MessageBox.Show("Desea dar de alta los UPCs / SKUs que contiene el archivo " & Chr(13) & _
                                strTxt & " ?" & Chr(13) & "Total: " & (intKont - 1).ToString & " UPCs / SKUs" & Chr(13) & _
                                Chr(13) & "Este proceso:" & _
                                Chr(13) & "1. Borra toda la tabla de UPCs / SKUs" & _
                                Chr(13) & "2. Alta de UPCs / SKUs" & _
                                Chr(13) & "3. Borra el archivo importado" & _
                                Chr(13) & Chr(13) & "Confirmar...", "Importación de archivo...  -  ", _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Information)
                    End Select
                    If Respuesta = vbYes Then
                        If chkBor.Checked = True Then
                            ' TRUNCATE removes every PdvSku row before the import, so the table
                            ' ends up holding only what the file registers.
                            strDatos = "TRUNCATE TABLE PdvSku"
                            Actualiza_datos()
                        End If
                        ' chkArg selects which registration routine reads the file.
                        Select Case chkArg.Checked
                            Case False
                                Registrar_UPcSKu1()
                            Case True
                                Registrar_UPcSKuC()
                        End Select
                        strTipo = "P"
                        strActividad = "Importación: Upc/Sku, " & (intKont - 1).ToString
                        Registra_seguridad()
                        Exhibe_Sku()
                        MessageBox.Show("Fin de proceso...", "Importar Upc/Sku...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the temporary price of every SKU to zero after a warning that shows how many SKUs
    ''' currently have one.
    ''' </summary>
    Private Sub BorrarToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton1.Click
        Beep()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        ' Counts SKUs in vwSku whose aPreT compares greater than the text '0'; this is only the
        ' figure shown in the warning.
        strSum = "SELECT COUNT(aCve) FROM vwSku WHERE aPreT > '0'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' ExecuteScalar returns an Object that is converted to the integer field; any failure
            ' shows 0 instead of aborting.
            intSkusZero = cmdSum.ExecuteScalar
        Catch ex As Exception
            intSkusZero = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        intSkus = davSku.Count
        Respuesta = MessageBox.Show("CUIDADO! Este proceso es muy delicado. " & Chr(13) & Chr(13) & _
            "Está solicitando borrar todos los precios capturados " & Chr(13) & _
            "de la tabla temporal. Son " & intSkusZero.ToString & " skus." & Chr(13) & _
            "En total son " & intSkusZero.ToString & " de " & intSkus.ToString & " Skus." & Chr(13) & _
            "Nota:  Se recomienda tener un respaldo, antes de borrar." & Chr(13) & Chr(13) & _
            "Confirmar...", "Confirmar!", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            ' The UPDATE has no WHERE clause, so it applies to every PdvSku row, not only to those
            ' counted above; it runs through Actualiza_datos using strDatos.
            strSkuX = "UPDATE PdvSku SET PdvSku_PreT = " & PreparaStr(0)
            dapSkuX.UpdateCommand = New SqlCommand(strSkuX, cnnBDPdv)
            strDatos = strSkuX
            Actualiza_datos()
            strTipo = "B"
            ' The security log records intSkus, the row count of davSku, rather than the count of
            ' SKUs that had a price.
            strActividad = "Proceso automático:  Se inicializó tabla de precios temporales. " & intSkus.ToString & " skus."
            Registra_seguridad()
            Beep()
            MessageBox.Show("Tabla de precios temporales inicializada.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

End Class
