' Pushes the central group catalogue (view vwGpo) to every branch database listed in davLoc, and
' can also push groupings. The click handler asks for confirmation, resets the counters and the
' log, loads the central groups and groupings, sizes both progress bars and starts
' Inicia_ProcesoGpo on a separate thread. For each branch, that worker opens the branch's
' operations database and may first truncate its tables. It then loads the branch's groups once
' and inserts or updates each central group before moving on. Form fields carry the shared state:
' intSuc, intPrv and intPlu pick the current row, and strCve, strDes and the other str/dec fields
' carry that row from the readers to the existence checks and the SQL builders.
Imports System.Data.SqlClient

Partial Public Class frmPdv_ActualizarPrecios
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies row intPlu of davPlu into form fields, so the caller must set intPlu to a valid row
    ''' first. Each column is read in its own Try, so a missing column, a null or a failed
    ''' conversion gives that field its default instead of stopping the read. Text defaults to
    ''' empty, numbers to 0, aStaCre to "0" and aFecAlt to today's date.
    ''' </summary>
    Private Sub Leer_Cli()
        Try
            strCve = davPlu(intPlu).Item("aCve").ToString.Trim
        Catch ex As Exception
            strCve = ""
        End Try
        Try
            strNom = davPlu(intPlu).Item("aNom").ToString.Trim
        Catch ex As Exception
            strNom = ""
        End Try
        Try
            strDom = davPlu(intPlu).Item("aDom").ToString.Trim
        Catch ex As Exception
            strDom = ""
        End Try
        Try
            strCol = davPlu(intPlu).Item("aCol").ToString.Trim
        Catch ex As Exception
            strCol = ""
        End Try
        Try
            strCiu = davPlu(intPlu).Item("aCiu").ToString.Trim
        Catch ex As Exception
            strCiu = ""
        End Try
        Try
            strCp = davPlu(intPlu).Item("aCp").ToString.Trim
        Catch ex As Exception
            strCp = ""
        End Try
        Try
            strEma = davPlu(intPlu).Item("aEma").ToString.Trim
        Catch ex As Exception
            strEma = ""
        End Try
        Try
            strTel = davPlu(intPlu).Item("aTel").ToString.Trim
        Catch ex As Exception
            strTel = ""
        End Try
        Try
            strCel = davPlu(intPlu).Item("aCel").ToString.Trim
        Catch ex As Exception
            strCel = ""
        End Try
        Try
            strVec = davPlu(intPlu).Item("aVec").ToString.Trim
        Catch ex As Exception
            strVec = ""
        End Try
        Try
            ' No ToString here, so a DBNull or non-date value fails the implicit conversion and
            ' the Catch supplies today's date.
            datFecA = davPlu(intPlu).Item("aFecAlt")
        Catch ex As Exception
            datFecA = Today.Date
        End Try
        Try
            strLin1 = davPlu(intPlu).Item("aLin1").ToString.Trim
        Catch ex As Exception
            strLin1 = ""
        End Try
        Try
            strLin2 = davPlu(intPlu).Item("aLin2").ToString.Trim
        Catch ex As Exception
            strLin2 = ""
        End Try
        Try
            strLin3 = davPlu(intPlu).Item("aLin3").ToString.Trim
        Catch ex As Exception
            strLin3 = ""
        End Try
        Try
            strLin4 = davPlu(intPlu).Item("aLin4").ToString.Trim
        Catch ex As Exception
            strLin4 = ""
        End Try
        Try
            strSta = davPlu(intPlu).Item("aStaCre").ToString.Trim
        Catch ex As Exception
            strSta = "0"
        End Try
        Try
            decMaxDia = davPlu(intPlu).Item("aMaxCreDia")
        Catch ex As Exception
            decMaxDia = 0
        End Try
        Try
            decMaxMes = davPlu(intPlu).Item("aMaxCreMes")
        Catch ex As Exception
            decMaxMes = 0
        End Try
        Try
            strRfc = davPlu(intPlu).Item("aRfc").ToString.Trim
        Catch ex As Exception
            strRfc = ""
        End Try
        Try
            intRf = davPlu(intPlu).Item("aRf")
        Catch ex As Exception
            intRf = 0
        End Try
        Try
            intUc = davPlu(intPlu).Item("aUc")
        Catch ex As Exception
            intUc = 0
        End Try
        Try
            intTabIva = davPlu(intPlu).Item("aTabIva")
        Catch ex As Exception
            intTabIva = 0
        End Try
        Try
            strRegFis = davPlu(intPlu).Item("aRegFis").ToString.Trim
        Catch ex As Exception
            strRegFis = ""
        End Try
        Try
            strUsoCfdi = davPlu(intPlu).Item("aUsoCfdi").ToString.Trim
        Catch ex As Exception
            strUsoCfdi = ""
        End Try
        Try
            strCveCiu = davPlu(intPlu).Item("aCveCiu").ToString.Trim
        Catch ex As Exception
            strCveCiu = ""
        End Try
        Try
            strNum = davPlu(intPlu).Item("aNum").ToString.Trim
        Catch ex As Exception
            strNum = ""
        End Try
    End Sub

    ''' <summary>
    ''' Linear search of davPluS for a row whose trimmed aCve equals strCve, so strCve must be set
    ''' first. bolExistePlu becomes True on the first match, and stays False when davPluS is empty
    ''' or nothing matches. This loop has no Try, unlike Existe_GpoEnSuc, so a null aCve raises to
    ''' the caller.
    ''' </summary>
    Private Sub Existe_CliEnSuc()
        bolExistePlu = False
        For intK = 0 To davPluS.Count - 1
            If davPluS(intK).Item("aCve").Trim = strCve Then
                bolExistePlu = True
                Exit For
            End If
        Next
    End Sub

    Private Sub btnActGpo_Click(sender As System.Object, e As System.EventArgs) Handles btnActGpo.Click
        Dim myProcedimiento As System.Threading.Thread       'hilo del Procedimiento

        Beep()
        intOpc = 2
        ' The branch count picks the prompt: none warns and stops, one uses the singular wording
        ' and more use the plural. Both prompts default to No.
        Select Case davLoc.Count
            Case 0
                Beep()
                MessageBox.Show("No hay sucursales asignadas",
                                "No autorizado...",
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            Case 1
                Respuesta = MessageBox.Show("¿ Desea actualizar grupos en " & davLoc.Count.ToString & " sucursal ? " &
                                            vbCr & "Recuerde que son bases de datos espejo." & vbCr & vbCr &
                                            "Este proceso:" & vbCr &
                                            "1. Actualiza los grupos en cada sucursal." & vbCr &
                                            "2. Alta de nuevos grupos." & vbCr & vbCr &
                                            "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & vbCr &
                                            "1. Actualiza los grupos de la sucursal en el momento." & vbCr &
                                            "2. Se recomienda no hacerlo si la sucursal está en operación." & vbCr & vbCr &
                                            "Confirmar...",
                                            "Actualizar grupos...",
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            Case Else
                Respuesta = MessageBox.Show("¿ Desea actualizar grupos en " & davLoc.Count.ToString & " sucursales ? " &
                                            vbCr & "Recuerde que son bases de datos espejo." & vbCr & vbCr &
                                            "Este proceso:" & vbCr &
                                            "1. Actualiza los grupos en cada sucursal." & vbCr &
                                            "2. Alta de nuevos grupos." & vbCr & vbCr &
                                            "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & vbCr &
                                            "1. Actualiza los grupos de la sucursal en el momento." & vbCr &
                                            "2. Se recomienda no hacerlo si la sucursal está en operación." & vbCr & vbCr &
                                            "Confirmar...",
                                            "Actualizar grupos...",
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End Select


        ' Only a Yes answer starts a run.
        If Respuesta = MsgBoxResult.Yes Then
            ' Buttons stay disabled for the run and are re-enabled just below if the central load
            ' fails.
            Inhabilitar_Botones()
            ' Error, insert and update counters start from zero, so the closing summary covers
            ' this run only.
            intErr = 0
            intAltas = 0
            intModif = 0
            lblMsg.Visible = True
            lblMsg.Text = ""
            ' Mid(CurDir, 1, 2) keeps the drive of the current directory. For example,
            ' "D:\Pdv\Bin" gives D:\SierraDocs\Bitacoras\Pdv\Bitacora_ActGpo.log.
            strArch = Mid(CurDir, 1, 2) & "\SierraDocs\Bitacoras\Pdv\" & "Bitacora_ActGpo.log"
            Try
                ' Deletes the previous run's log; the error raised when no file exists is ignored.
                Kill(strArch)
            Catch ex As Exception

            End Try
            ' Central groups and groupings are loaded before the worker starts, because
            ' davPrv.Count sizes the progress bar. A failed load starts no run.
            Try
                Cargar_Gpo()
                Cargar_Agrupaciones()
            Catch ex As Exception
                Habilitar_Botones()
                Exit Sub
            End Try
            intMax = davPrv.Count
            Parametros_ProgressBar()
            ' pBar1 is sized from the branch count through the same intMax, so intMax must be set
            ' just before each Parametros call.
            intMax = davLoc.Count
            Parametros_ProgressBar1()
            ' The work runs on its own thread, so the click handler returns at once. The worker
            ' changes UI controls through Controles lambdas.
            myProcedimiento = New System.Threading.Thread(AddressOf Inicia_ProcesoGpo)
            myProcedimiento.Start()
        End If
    End Sub

    ''' <summary>
    ''' Handles each branch in davLoc in turn: it builds the connection string, tests it, optionally
    ''' empties tables, loads the branch groups, then inserts or updates every central group. When
    ''' chkActAgr is checked it also calls Actualizar_Agrupaciones. The first branch without a URL
    ''' or without a connection ends the whole run after logging. Any exception goes to the outer
    ''' Catch, which logs and counts it before Finalizar_Proceso.
    ''' </summary>
    Private Sub Inicia_ProcesoGpo()
        Dim p_bolContinuar As Boolean = True
        ' Output mode creates the log file anew under file number 1.
        FileOpen(1, strArch, OpenMode.Output)
        Try
        strLinea = "ERRORES DURANTE EL PROCESO DE ACTUALIZACION DE GRUPOS..." : Actualizar_Linea()
        ' The two central connections stay open across all branches and are closed after the
        ' branch loop.
        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()
        cnnBDIns.ConnectionString = modstrcnnBDOpe
        cnnBDIns.Open()

        For intSuc = 0 To davLoc.Count - 1
            ' pBar1 steps once per branch, which matches its size of davLoc.Count.
            Controles(Sub() pBar1.PerformStep())
            Try
                strSuc = davLoc(intSuc).Item("aCve").ToString.Trim
            Catch ex As Exception
                strSuc = ""
            End Try
            Try
                strDes = davLoc(intSuc).Item("aDes").ToString.Trim
            Catch ex As Exception
                strDes = ""
            End Try
            Try
                strUrl = davLoc(intSuc).Item("aUrl").ToString.Trim
            Catch ex As Exception
                strUrl = ""
            End Try
            Try
                strLicBD = davLoc(intSuc).Item("aLic").ToString.Trim
            Catch ex As Exception
                strLicBD = ""
            End Try
            Controles(Sub() lblMsg.Text = "Actualizando...  " & strSuc & "  " & strDes)
            strLinea = "   SUCURSAL  " & strSuc & "  " & strDes : Actualizar_Linea()
            ' An empty aUrl means the branch has no server, and the Else below ends the run.
            If strUrl <> "" Then
                ' The database name joins the aLic value and modAno, for example license "07"
                ' gives "BDOpe_07_" followed by modAno. POOLING=FALSE makes each Open a new
                ' physical connection that Close really ends.
                strBdOpe = "BDOpe_" & strLicBD & "_" & modAno
                strcnnSuc = "Data Source=" & strUrl &
                            ";User ID=sa;Password=" & modPswSql &
                            ";Initial Catalog=" & strBdOpe &
                            ";POOLING=FALSE"
                ' A branch on the same server as mSvrOpe is passed to Mismo_Servidor, and the
                ' worker returns right after that call.
                If mSvrOpe = strUrl Then
                    Mismo_Servidor()
                    Exit Sub
                Else
                    ' An empty result from PruebaConexion_BDOpe lets the branch proceed; any other
                    ' result is logged as no connection.
                    If PruebaConexion_BDOpe("", "", "") = "" Then
                        cnnBDPrvS.ConnectionString = strcnnSuc
                        cnnBDPrvS.Open()
                        cnnBDPluS.ConnectionString = strcnnSuc
                        cnnBDPluS.Open()
                        Parametros_ProgressBar()
                        ' When the 144th character of mVecPdv is "1", the branch's OpeGpo is
                        ' emptied first. Cargar_GpoS then finds no groups, so every central group
                        ' is inserted rather than updated. With chkActAgr also checked, OpeStk is
                        ' emptied too, ahead of Actualizar_Agrupaciones.
                        If Mid(mVecPdv, 144, 1) = "1" Then
                            strInsS = "TRUNCATE TABLE OpeGpo "
                            Borrar_TablaSuc()
                            If chkActAgr.Checked Then
                                If Mid(mVecPdv, 144, 1) = "1" Then
                                    strInsS = "TRUNCATE TABLE OpeStk "
                                    Borrar_TablaSuc()
                                End If
                            End If
                        End If
                        ' Branch groups are read once per branch, before the group loop, and are
                        ' what Existe_GpoEnSuc searches.
                        Cargar_GpoS()
                        intMax = davPrvS.Count
                        ' For each central group, Leer_Gpo fills strCve and the other fields from
                        ' row intPrv, and Existe_GpoEnSuc then sets bolExistePrv.
                        For intPrv = 0 To davPrv.Count - 1
                            Controles(Sub() PBar.PerformStep())
                            Leer_Gpo()
                            Existe_GpoEnSuc()
                            Select Case bolExistePrv
                                Case False                  'No existe, dar de alta 
                                    bolalta = True
                                    ' VALUES names no columns, so the order key, description,
                                    ' aIns, aCan, aScv must match the column order of the branch's
                                    ' OpeGpo table.
                                    strPrvX = "INSERT INTO OpeGpo VALUES (" &
                                          PreparaStr(strCve) & "," &
                                          PreparaStr(strDes) & "," &
                                          PreparaStr(strIns) & "," &
                                          PreparaStr(decCan) & "," &
                                          PreparaStr(strScv) & ")"
                                    ' The command is built on cnnBDPrvS, so it targets the branch
                                    ' database. bolalta and strDatos are set for
                                    ' Actualiza_datosPrv.
                                    dapPrv.InsertCommand = New SqlCommand(strPrvX, cnnBDPrvS)
                                    strDatos = strPrvX
                                    Actualiza_datosPrv()
                                ' p_bolContinuar is only ever True, so this case takes every group
                                ' already found in the branch.
                                Case p_bolContinuar                    'Existe actualizar
                                    bolalta = False
                                    ' Matches the row by OpeGpo_Clave and overwrites its other
                                    ' four columns with the central values.
                                    strPrvX = "UPDATE OpeGpo " &
                                          "SET OpeGpo_Desc = " & PreparaStr(strDes) &
                                          " ,OpeGpo_Ins = " & PreparaStr(strIns) &
                                          " ,OpeGpo_Can = " & PreparaStr(decCan) &
                                          " ,OpeGpo_Scv = " & PreparaStr(strScv) &
                                          " WHERE OpeGpo_Clave = " & PreparaStr(strCve)
                                    dapPrv.UpdateCommand = New SqlCommand(strPrvX, cnnBDPrvS)
                                    strDatos = strPrvX
                                    Actualiza_datosPrv()
                            End Select
                        Next
                        Controles(Sub() PBar.Visible = False)
                        ' Branch connections are closed and disposed for each branch, so the next
                        ' branch reopens them with its own connection string.
                        cnnBDPrvS.Close()
                        cnnBDPrvS.Dispose()
                        cnnBDPluS.Close()
                        cnnBDPluS.Dispose()
                    Else
                        strLinea = "      Error: No hay conexión a Base de Datos  " & strSuc & " " & strDes : Actualizar_Linea()
                        intErr = intErr + 1
                        Finalizar_Proceso()
                        Exit Sub
                    End If
                End If
            Else
                strLinea = "      Error: No tiene instancia asignada... " & strSuc & " " & strDes : Actualizar_Linea()
                intErr = intErr + 1
                Finalizar_Proceso()
                Exit Sub
            End If
            ' Groupings are pushed after that branch's groups, once per branch.
            If chkActAgr.Checked Then
                Actualizar_Agrupaciones()
            End If
        Next
        Controles(Sub() pBar1.Visible = False)
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
        cnnBDIns.Close()
        cnnBDIns.Dispose()
        ' For example, 3 inserts and 10 updates with groupings enabled give "3 Altas y 10
        ' modificaciones.  Se actualizaron agrupaciones.".
        If chkActAgr.Checked Then
            strMsg = intAltas.ToString & " Altas y " & intModif.ToString & " modificaciones.  Se actualizaron agrupaciones."
        Else
            strMsg = intAltas.ToString & " Altas y " & intModif.ToString & " modificaciones"
        End If
        strTipo = "P"
        strActividad = "Actualizar grupos en sucursales:  " & strMsg
        ' The summary is recorded as activity type "P" before Finalizar_Proceso ends the run.
        Registra_seguridad()
        Finalizar_Proceso()                 'Libera los procesos
        Catch ex As Exception
            ' Covers errors from the branch loop, including a failed Cargar_GpoS. The message is
            ' logged and counted, the branch connections are closed and the remaining branches are
            ' skipped.
            strLinea = "      Error: " & ex.Message
            Actualizar_Linea()
            intErr = intErr + 1
            cnnBDPrvS.Close()
            cnnBDPluS.Close()
            cnnBDAgrS.Close()
            Finalizar_Proceso()
        End Try
    End Sub

    ''' <summary>
    ''' An error is shown in a message, leaves davPrv empty and is passed on to the caller, so no run
    ''' starts on a failed load. The connection is always closed in Finally.
    ''' </summary>
    Private Sub Cargar_Gpo()
        Try
            cnnBDPrv.ConnectionString = modstrcnnBDOpe
            cnnBDPrv.Open()
            ' Reads every column of vwGpo from the central operations database into table tabGpo.
            ' davPrv becomes its DefaultView, and Inicia_ProcesoGpo walks that view's row order
            ' through intPrv.
            strPrv = "SELECT * FROM vwGpo"
            dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDPrv)
            dasPrv = New DataSet
            dapPrv.Fill(dasPrv, "tabGpo")
            datPrv = dasPrv.Tables("tabGpo")
            If Not dasPrv Is Nothing Then
                davPrv = New DataView
                davPrv = dasPrv.Tables("tabGpo").DefaultView
            End If
        Catch ex As Exception
            davPrv = New DataView
            MessageBox.Show(ex.Message, "Error al leer grupos...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            dapPrv.Dispose()
            dasPrv.Dispose()
            cnnBDPrv.Close()
            cnnBDPrv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the same view as Cargar_Gpo, but over cnnBDPrvS, which the caller must already have
    ''' opened on the branch database and which stays open here. The result goes to davPrvS, and
    ''' errors are rethrown to the worker's outer Catch.
    ''' </summary>
    Private Sub Cargar_GpoS()
        Try
            strPrvS = "SELECT * FROM vwGpo"
            dapPrvS.SelectCommand = New SqlCommand(strPrvS, cnnBDPrvS)
            dasPrvS = New DataSet
            dapPrvS.Fill(dasPrvS, "tabGpoS")
            datPrvS = dasPrvS.Tables("tabGpoS")
            If Not dasPrvS Is Nothing Then
                davPrvS = New DataView
                davPrvS = dasPrvS.Tables("tabGpoS").DefaultView
            End If
        Catch ex As Exception
            Throw
        Finally
            dapPrvS.Dispose()
            dasPrvS.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills strCve, strDes, strIns, decCan and strScv from row intPrv of davPrv, each column with
    ''' its own Try. aScv defaults to "0", the others to empty or 0, so one unreadable column does
    ''' not skip the group.
    ''' </summary>
    Private Sub Leer_Gpo()
        Try
            strCve = davPrv(intPrv).Item("aCve").ToString.Trim
        Catch ex As Exception
            strCve = ""
        End Try
        Try
            strDes = davPrv(intPrv).Item("aDes").ToString.Trim
        Catch ex As Exception
            strDes = ""
        End Try
        Try
            strIns = davPrv(intPrv).Item("aIns").ToString.Trim
        Catch ex As Exception
            strIns = ""
        End Try
        Try
            decCan = davPrv(intPrv).Item("aCan")
        Catch ex As Exception
            decCan = 0
        End Try
        Try
            strScv = davPrv(intPrv).Item("aScv").ToString.Trim
        Catch ex As Exception
            strScv = "0"
        End Try

    End Sub

    ''' <summary>
    ''' Linear scan of davPrvS for the strCve set by Leer_Gpo, stopping at the first match. With n
    ''' central and m branch groups this makes up to n × m comparisons per branch, for example 300 ×
    ''' 300 = 90,000.
    ''' </summary>
    Private Sub Existe_GpoEnSuc()
        bolExistePrv = False
        For intK = 0 To davPrvS.Count - 1
            Try
                ' A branch key that cannot be read or trimmed becomes an empty string for this
                ' comparison instead of raising.
                strCveX = davPrvS(intK).Item("aCve").Trim
            Catch ex As Exception
                strCveX = ""
            End Try
            If strCveX = strCve Then
                bolExistePrv = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' This reads groupings through cnnBDAgrS, which must already be open. Errors are passed on to
    ''' the caller, so a failed load is not used as if it worked.
    ''' </summary>
    Private Sub Cargar_AgrS()
        Try
            ' Reads every column of vwStk into table tabAgrS, and davAgrS becomes its DefaultView.
            strAgrS = "SELECT * FROM vwStk"
            dapAgrS.SelectCommand = New SqlCommand(strAgrS, cnnBDAgrS)
            dasAgrS = New DataSet
            dapAgrS.Fill(dasAgrS, "tabAgrS")
            datAgrS = dasAgrS.Tables("tabAgrS")
            If Not dasAgrS Is Nothing Then
                davAgrS = New DataView
                davAgrS = dasAgrS.Tables("tabAgrS").DefaultView
            End If
        Catch ex As Exception
            Throw
        Finally
            dapAgrS.Dispose()
            dasAgrS.Dispose()
        End Try
    End Sub

    Private Sub AltaSucToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles AltaSucToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmAltaSuc As New frmPdv_AltaSuc
        ' The form is shown modally, so Exhibe_Suc runs only after it closes and the refreshed
        ' branch list shows any changes made there.
        frmAltaSuc.ShowDialog()
        frmAltaSuc.Dispose()
        Exhibe_Suc()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub NuevoToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Refreshes the branch list and re-enables the buttons that Inhabilitar_Botones turned off
        ' at the start of a run.
        Exhibe_Suc()
        Habilitar_Botones()
        Cursor.Current = Cursors.Default
    End Sub
End Class
