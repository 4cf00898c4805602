' Shared helpers for the form's catalogue pushes: a connection test that also fixes the BDOpe
' database name and connection string, SQL literal quoting, button locking and thread-safe UI
' updates, and loaders that fill DataViews from the central BDOpe or from the open branch
' connection cnnBDPluS. The Leer_* routines copy row intPlu of a central view into form fields,
' and the Existe_* routines then look strCve (and strCveIns for the stock card) up in the matching
' branch view, leaving the answer in bolExistePlu. So a view must be loaded before it is read, and
' a Leer_* call must come before its Existe_* call. The Upc/Skus handler prepares counters, log
' and data on the UI thread, then starts Inicia_ProcesoSku on its own thread.
Partial Public Class frmPdv_ActualizarPrecios
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPdv_ManParametros.ConnectionChecks.vb.
    Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Dim strError As String, errX As Exception
        Try
            ' This slice starts at 19, right after the BDRfc slice at 13, so the two slices do not
            ' overlap.
            strLicBd = Mid(mVecLic, 19, 6).Trim
        Catch err As Exception
            errX = err
            strLicBd = ""
        End Try
        ' A blank slice, or a failed Mid, falls back to modClaveLicencia, so the database name is
        ' always "BDOpe_" plus a key plus "_" plus modAno.
        If strLicBd = "" Then
            modstrBDOpe = "BDOpe_" & modClaveLicencia & "_" & modAno
        Else
            modstrBDOpe = "BDOpe_" & strLicBd & "_" & modAno
        End If
        ' modstrcnnBDOpe is rebuilt on every call, even when cnnBDOpe is already open, so the
        ' Cargar_Vista loaders that use it get the database name chosen here.
        modstrcnnBDOpe = "Data Source=" & mSvrOpe & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"
        ' An already open cnnBDOpe is left untouched, and "" reports success.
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
                ' The connection is closed and disposed whether or not Open worked, so this only
                ' tests reachability; callers open their own connections from modstrcnnBDOpe and
                ' read "" as success or the exception text as failure.
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            Return ""
        End If
        Return strError
    End Function


    ' From its twin in frmPdv_AltaSku.DeleteMenusAndSecurity.vb.
    ''' <summary>
    ''' This is the same as PreparaStr, but it keeps surrounding spaces on non-blank input: " O'Hara
    ''' " becomes ' O''Hara '.
    ''' </summary>
    Private Function PreparaStr2(ByVal strValor As String) As String
        'Esta funcion sustituye un apostrofe por dos para evitar errores en /
        'los inserts o updates en la base de datos
        If strValor.Trim = "" Then
            ' Blank or whitespace-only input gives the bare NULL keyword, unquoted, so the column
            ' receives SQL NULL; a Nothing argument throws at Trim.
            PreparaStr2 = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr2 = "'" + strValor + "'"
        End If
    End Function

    ' ---- The catalogue push's routines.

    ''' <summary>While a push runs on its thread, the other pushes are held back.</summary>
    Private Sub Inhabilitar_Botones()
        Botones(False)
    End Sub

    Private Sub Habilitar_Botones()
        Botones(True)
    End Sub

    Private Sub Botones(ByVal bolValor As Boolean)
        If InvokeRequired Then
            ' Invoke waits until the UI thread has run this same routine, where InvokeRequired is
            ' false, and then the worker leaves.
            Invoke(New Action(Of Boolean)(AddressOf Botones), bolValor)
            Exit Sub
        End If
        ' All eight push buttons are switched together, because the pushes share this form's
        ' fields and only one may run at a time.
        For Each btn As Button In {btnAct, btnActEmp, btnActIns, btnAltSku, btnTc, btnActPrv, btnActGpo, btnActCli}
            btn.Enabled = bolValor
        Next
    End Sub

    ''' <summary>The pushes' threads change the label and the bars through this, on the form's own thread.</summary>
    Private Sub Controles(ByVal accion As Action)
        If InvokeRequired Then
            ' Invoke is synchronous, so a lambda that reads a shared field such as strSuc sees its
            ' value at the moment it runs on the UI thread.
            Invoke(accion)
        Else
            accion()
        End If
    End Sub

    ''' <summary>The central groupings (vwStk of BDOpe) into davAgr, as Cargar_AgrS loads a branch's.</summary>
    Private Sub Cargar_Agrupaciones()
        davAgr = Cargar_Vista(modstrcnnBDOpe, "SELECT * FROM vwStk")
    End Sub

    ' The inventory push (btnActIns): supplies always, basic items, recipes and their stock card with
    ' "recetas". Central rows come from BDOpe, the branch's through cnnBDPluS (already open).

    Private Function Cargar_Vista(ByVal strCnn As String, ByVal strSql As String) As DataView
        Dim dat As New DataTable
        ' Each call opens its own connection from strCnn; Fill opens a closed connection itself,
        ' and Finally closes it even on error.
        Dim cnnBD As New SqlClient.SqlConnection(strCnn)
        Try
            Dim dap As New SqlClient.SqlDataAdapter(strSql, cnnBD)
            dap.Fill(dat)
        Catch ex As Exception
            ' The message is shown and the exception is rethrown, so the Cargar_* caller fails and
            ' its view variable keeps its previous value.
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
        Return dat.DefaultView
    End Function

    Private Function Cargar_VistaSuc(ByVal strSql As String) As DataView
        Dim dat As New DataTable
        Try
            ' cnnBDPluS is used as it stands; Fill leaves an open connection open, and errors go
            ' straight to the caller with no message.
            Dim dap As New SqlClient.SqlDataAdapter(New SqlClient.SqlCommand(strSql, cnnBDPluS))
            dap.Fill(dat)
        Catch ex As Exception
            Throw
        End Try
        Return dat.DefaultView
    End Function

    Private Shared Function Campo(ByVal dav As DataView, ByVal intRow As Integer, ByVal strCol As String) As Object
        Try
            ' Any failure, such as a row index past the end or a missing column, becomes Nothing,
            ' as does DBNull; string values come back trimmed.
            Dim obj As Object = dav(intRow)(strCol)
            If IsDBNull(obj) Then Return Nothing
            If TypeOf obj Is String Then Return CStr(obj).Trim
            Return obj
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Function Existe_En(ByVal dav As DataView, ByVal strCol As String, ByVal strVal As String, Optional ByVal strCol2 As String = Nothing, Optional ByVal strVal2 As String = Nothing) As Boolean
        For intK = 0 To dav.Count - 1
            ' Missing values compare as "". With strCol2 left Nothing, only the first key is
            ' matched; each lookup is a full scan of the view.
            If CStr(If(Campo(dav, intK, strCol), "")) = strVal AndAlso (strCol2 Is Nothing OrElse CStr(If(Campo(dav, intK, strCol2), "")) = strVal2) Then Return True
        Next
        Return False
    End Function

    Private Sub Cargar_Basicos()
        davBas = Cargar_Vista(modstrcnnBDOpe, "SELECT * FROM OpeBas ORDER BY OpeBas_Cve")
    End Sub

    Private Sub Cargar_Recetas()
        davRec = Cargar_Vista(modstrcnnBDOpe, "SELECT * FROM OpeRec ORDER BY OpeRec_Cve")
    End Sub

    Private Sub Cargar_Cardex()
        davCdx = Cargar_Vista(modstrcnnBDOpe, "SELECT * FROM OpeCdx ORDER BY OpeCdx_Cve")
    End Sub

    Private Sub Cargar_InsS()
        davInsS = Cargar_VistaSuc("SELECT OpeIns_Cve AS aCve, OpeIns_Pco AS aPco FROM OpeIns")
    End Sub

    Private Sub Cargar_BasS()
        davBasS = Cargar_VistaSuc("SELECT OpeBas_Cve FROM OpeBas")
    End Sub

    Private Sub Cargar_RecS()
        davRecS = Cargar_VistaSuc("SELECT OpeRec_Cve FROM OpeRec")
    End Sub

    Private Sub Cargar_CdxS()
        davCdxS = Cargar_VistaSuc("SELECT OpeCdx_Cve, OpeCdx_Ins FROM OpeCdx")
    End Sub

    ''' <summary>Supply intPlu of the central list into the fields Alta_ConCosto/Actualiza_*Costo write.</summary>
    Private Sub Leer_Ins()
        Dim V = Function(c As String) Campo(davIns, intPlu, c)
        ' If(...,0) turns a Nothing from Campo into 0 for the numeric fields, while string fields
        ' stay Nothing when a column is missing or null.
        strCve = V("aCve") : strCla = V("aCla") : strDes = V("aDes") : decPco = If(V("aPco"), 0) : strUco = V("aUco")
        decPan = If(V("aPan"), 0) : strUan = V("aUan") : decFco = If(V("aFco"), 0) : strPrv = V("aPrv") : strUpc = V("aUpc")
        strGpo = V("aGpo") : strSel = V("aSel") : strImg = V("aImg") : strIva = V("aIva") : decSpo = If(V("aSpo"), 0)
        decVcr = If(V("aVcr"), 0) : decMin = If(V("aMin"), 0) : decMax = If(V("aMax"), 0) : decPve = If(V("aPve"), 0)
        decPre = If(V("aPre"), 0) : decPes = If(V("aPes"), 0) : decPr4 = If(V("aPr4"), 0) : decPr5 = If(V("aPr5"), 0)
        decPov = If(V("aPov"), 0) : decPor = If(V("aPor"), 0) : decPoe = If(V("aPoe"), 0) : decPo4 = If(V("aPo4"), 0)
        decPo5 = If(V("aPo5"), 0) : strPed = V("aPed") : decCd0 = If(V("aCd0"), 0) : decPd1 = If(V("aPd1"), 0)
        decPd2 = If(V("aPd2"), 0) : decPd3 = If(V("aPd3"), 0) : decPd4 = If(V("aPd4"), 0) : decPd5 = If(V("aPd5"), 0)
        decTca = If(V("aTca"), 0) : decEmp = If(V("aEmp"), 0) : strUem = V("aUem") : strAci = V("aAci") : strAcc = V("aAcc")
        strCtaCntCom = V("aClaCntCom") : strCtaCntVta = V("aCtaCntVta") : strFam = V("aFam") : strIesp = V("aIesp")
        decPorCms1 = If(V("aCms1"), 0) : decPorCms2 = If(V("aCms2"), 0) : decPorCms3 = If(V("aCms3"), 0)
        strCatSat = V("aCatSat") : strUniSat = V("aUniSat") : strCveSatDes = V("aCveSatDes") : strUniSatdes = V("aUniSatDes")
        strCtaPredial = V("aCtaPredial")
    End Sub

    ''' <summary>Whether supply strCve is in the branch (bolExistePlu), and the branch's cost (decPcoS).</summary>
    Private Sub Existe_InsEnSuc()
        ' The reset comes before the scan, so a miss leaves False and 0 instead of the previous
        ' supply's values.
        bolExistePlu = False : decPcoS = 0
        For intK = 0 To davInsS.Count - 1
            If CStr(If(Campo(davInsS, intK, "aCve"), "")) = strCve Then
                bolExistePlu = True
                ' The first matching key wins, and a null branch cost becomes 0.
                decPcoS = If(Campo(davInsS, intK, "aPco"), 0)
                Exit For
            End If
        Next
    End Sub

    Private Sub Leer_Bas()
        ' The column name is the table prefix plus the suffix, so V("Cve") reads OpeBas_Cve.
        Dim V = Function(c As String) Campo(davBas, intPlu, "OpeBas_" & c)
        strCve = V("Cve") : strDes = V("Des") : strUni = V("Uni") : strGpo = V("Gpo") : strSel = V("Sel")
        strImg = V("Img") : strPre = V("Pre") : decCto = If(V("Cto"), 0) : strFil = V("Fil") : decFr = If(V("Fr"), 0)
    End Sub

    Private Sub Existe_BasEnSuc()
        bolExistePlu = Existe_En(davBasS, "OpeBas_Cve", strCve)
    End Sub

    Private Sub Leer_Rec()
        Dim V = Function(c As String) Campo(davRec, intPlu, "OpeRec_" & c)
        strCve = V("Cve") : strDes = V("Des") : strUni = V("Uni") : strGpo = V("Gpo") : strSel = V("Sel")
        strImg = V("Img") : strPre = V("Pre") : decCto = If(V("Cto"), 0) : strTip = V("Tip") : decDsp = If(V("Dsp"), 0)
        decMan = If(V("Man"), 0) : decVen = If(V("Ven"), 0) : decCo1 = If(V("Co1"), 0) : decCo2 = If(V("Co2"), 0) : strFil = V("Fil")
    End Sub

    Private Sub Existe_RecEnSuc()
        bolExistePlu = Existe_En(davRecS, "OpeRec_Cve", strCve)
    End Sub

    Private Sub Leer_Cdx()
        Dim V = Function(c As String) Campo(davCdx, intPlu, "OpeCdx_" & c)
        ' strCveIns is kept alongside strCve because a stock card row is identified by both.
        strCve = V("Cve") : strCveIns = V("Ins") : decVol = If(V("Vol"), 0) : decPde = If(V("Pde"), 0) : decExt = If(V("Ext"), 0)
    End Sub

    Private Sub Existe_RecEnCdx()
        ' A card counts as present only when both OpeCdx_Cve equals strCve and OpeCdx_Ins equals
        ' strCveIns in the same branch row.
        bolExistePlu = Existe_En(davCdxS, "OpeCdx_Cve", strCve, "OpeCdx_Ins", strCveIns)
    End Sub

    ''' <summary>
    ''' "Upc/Skus" (btnAltSku, not joined): the central Upc/Skus pushed to every branch in the list, as
    ''' btnActCli pushes the clients: confirmation, log Bitacora_ActSku.log, then Inicia_ProcesoSku on its thread.
    ''' </summary>
    Private Sub btnAltSku_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAltSku.Click
        Beep()
        ' With no branches, nothing is reset, locked or loaded.
        If davLoc.Count = 0 Then
            MessageBox.Show("No hay sucursales asignadas", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Respuesta = MessageBox.Show("¿ Desea actualizar Upc/Skus en " & davLoc.Count.ToString & " sucursal(es) ? " & vbCr & "Recuerde que son bases de datos espejo." & vbCr & vbCr & "Confirmar...",
                                    "Actualizar Upc/Skus...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            intErr = 0
            intAltas = 0
            intModif = 0
            lblMsg.Visible = True
            lblMsg.Text = ""
            Inhabilitar_Botones()
            ' The first two characters of CurDir give the drive, so "D:\Work" gives
            ' "D:\SierraDocs\Bitacoras\Pdv\Bitacora_ActSku.log".
            strArch = Mid(CurDir, 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_ActSku.log"
            Try
                ' Kill throws when the log is missing, and that error is ignored.
                Kill(strArch)
            Catch ex As Exception
            End Try
            ' The Sku data is loaded on the UI thread before the worker starts, so the worker
            ' reads an already loaded view.
            Cargar_Sku()
            ' pBar1 is sized to one step per branch.
            intMax = davLoc.Count
            Parametros_ProgressBar1()
            ' The thread is started and never joined, so the click handler returns at once while
            ' the push runs.
            Dim Tarea As New System.Threading.Thread(AddressOf Inicia_ProcesoSku)
            Tarea.Start()
        End If
    End Sub

End Class
