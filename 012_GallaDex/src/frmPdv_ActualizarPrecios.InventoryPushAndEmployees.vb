' Pushes the central inventory items, and optionally basic ingredients, recipes and stock card
' rows, to the branch databases listed in davLoc. Items a branch lacks are added and items it
' already has are updated. The click handler confirms with the user, resets the counters, deletes
' the old log, loads the central data and starts Inicia_ProcesoIns on a separate thread. That
' worker walks the branches, opens each branch database, checks row by row and reports problems
' through strLinea and Actualizar_Linea. Alongside sit employee and fingerprint helpers that load
' views, scan them for a code and run whatever SQL is in strDatos. All of them share form-level
' fields instead of parameters, so callers set strCve, intCve, strDatos or bolalta first and read
' bolExisteEmp or the counters afterwards.
Imports System
Imports System.Data
Imports System.IO.Path
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Threading
Imports Microsoft.VisualBasic
Partial Public Class frmPdv_ActualizarPrecios
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads every row of vwEmp through cnnBDEmpS into table tabEmpS and exposes it as datEmpS and
    ''' davEmpS for Existe_EmpEnSuc. cnnBDEmpS must already point at the branch, because this method
    ''' only assigns the command. On any failure both fields are replaced with an empty table's
    ''' view, so later scans find nothing rather than reading the previous branch's rows. The error
    ''' is then counted in intErr and logged together with strSuc.
    ''' </summary>
    Private Sub Cargar_EmpS()
        Try
            strEmpS = "SELECT * FROM vwEmp"
            dapEmpS.SelectCommand = New SqlCommand(strEmpS, cnnBDEmpS)
            dasEmpS = New DataSet
            dapEmpS.Fill(dasEmpS, "tabEmpS")
            datEmpS = dasEmpS.Tables("tabEmpS")

            ' dasEmpS was assigned a new DataSet a few lines above, so this test always passes
            ' when reached. The view is the table's DefaultView, so it reads the loaded rows
            ' directly.
            If dasEmpS IsNot Nothing Then
                davEmpS = New DataView
                davEmpS = dasEmpS.Tables("tabEmpS").DefaultView
            End If

        Catch exc As Exception
            davEmpS = New DataTable("tabEmpS").DefaultView
            datEmpS = davEmpS.Table
            intErr = intErr + 1
            strLinea = "      Error: al cargar empleados " & strSuc & " " & exc.Message
            Actualizar_Linea()

        Finally
            dapEmpS.Dispose()
            If dasEmpS IsNot Nothing Then dasEmpS.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Follows the same pattern as Cargar_EmpS, but for vwFgr over cnnBDFgrSuc into tabFgrSuc, and
    ''' it feeds Existe_EmpEnSucH. A failure leaves an empty view and logs "al cargar huellas"
    ''' together with strSuc.
    ''' </summary>
    Private Sub Cargar_FgrSuc()
        Try
            strFgrSuc = "SELECT * FROM vwFgr"
            dapFgrSuc.SelectCommand = New SqlCommand(strFgrSuc, cnnBDFgrSuc)
            dasFgrSuc = New DataSet
            dapFgrSuc.Fill(dasFgrSuc, "tabFgrSuc")
            datFgrSuc = dasFgrSuc.Tables("tabFgrSuc")

            If dasFgrSuc IsNot Nothing Then
                davFgrSuc = New DataView
                davFgrSuc = dasFgrSuc.Tables("tabFgrSuc").DefaultView
            End If

        Catch exc As Exception
            davFgrSuc = New DataTable("tabFgrSuc").DefaultView
            datFgrSuc = davFgrSuc.Table
            intErr = intErr + 1
            strLinea = "      Error: al cargar huellas " & strSuc & " " & exc.Message
            Actualizar_Linea()

        Finally
            dapFgrSuc.Dispose()
            If dasFgrSuc IsNot Nothing Then dasFgrSuc.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Scans davEmpS row by row for an aCve equal to strCve. bolExisteEmp is reset first, so a
    ''' miss, or the empty view left by a failed load, reads as False. The counter intK is a form
    ''' field, so this must not be called inside another loop that also counts with intK. Cost grows
    ''' with both sizes: checking 300 codes against 300 rows takes up to 90,000 comparisons.
    ''' </summary>
    Private Sub Existe_EmpEnSuc()
        bolExisteEmp = False
        For intK = 0 To davEmpS.Count - 1
            If davEmpS(intK).Item("aCve") = strCve Then
                bolExisteEmp = True
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs the same scan over davFgrCed, but compares against the numeric intCve, so the caller
    ''' sets intCve, not strCve, before calling.
    ''' </summary>
    Private Sub Existe_EmpEnFgr()
        bolExisteEmp = False
        For intK = 0 To davFgrCed.Count - 1
            If davFgrCed(intK).Item("aCve") = intCve Then
                bolExisteEmp = True
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs the same scan over davFgrSuc, the branch fingerprint view filled by Cargar_FgrSuc,
    ''' matching strCve.
    ''' </summary>
    Private Sub Existe_EmpEnSucH()
        bolExisteEmp = False
        For intK = 0 To davFgrSuc.Count - 1
            If davFgrSuc(intK).Item("aCve") = strCve Then
                bolExisteEmp = True
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs the statement the caller left in strDatos on cnnBDEmpS, which must already be open
    ''' because ExecuteNonQuery does not open it. bolalta picks the counter: False adds to intModif,
    ''' and True, matched through bolOK, which stays True, adds to intAltas. A failed statement
    ''' moves neither counter. It adds one to intErr and logs strCve and strNomL, without the
    ''' exception text.
    ''' </summary>
    Private Sub Actualiza_datos2Emp()
        Dim bolOK As Boolean = True

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDEmpS)
            cmdDatos.ExecuteNonQuery()

            Select Case bolalta
                Case False
                    intModif = intModif + 1
                Case bolOK
                    intAltas = intAltas + 1
            End Select


        Catch exc As Exception
            intErr = intErr + 1
            strLinea = "      Error: al actualizar Empleado " & strCve & " " & strNomL
            Actualizar_Linea()

        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Works like Actualiza_datos2Emp but against cnnBDFgrSuc. It counts only failures in intErr
    ''' and never touches intAltas or intModif.
    ''' </summary>
    Private Sub Actualiza_datos2FgrSuc()

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDFgrSuc)
            cmdDatos.ExecuteNonQuery()

        Catch exc As Exception
            intErr = intErr + 1
            strLinea = "      Error: al actualizar Empleado " & strCve & " " & strNomL
            Actualizar_Linea()

        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' With no branches in davLoc the push is refused. Otherwise the dialog wording depends on
    ''' whether there is one branch or several and on whether chkActRec also requests recipes.
    ''' Button2 (No) is the default, so pressing Enter declines, and only a Yes answer starts
    ''' anything.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActIns.Click
        Dim bolOK As Boolean = True

        'Confirma la actualización en todas las sucursales
        Beep()

        intOpc = 3
        Select Case davLoc.Count
            Case 0
                Beep()
                MessageBox.Show("No hay sucursales asignadas", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            Case 1
                Select Case chkActRec.Checked
                    Case False
                        Respuesta = MessageBox.Show("¿ Desea actualizar insumos en " & davLoc.Count.ToString & " sucursal ? " & Chr(13) & "Recuerde que son bases de datos espejo." & Chr(13) & Chr(13) & _
                        "Este proceso:" & Chr(13) & "1. Actualiza los insumos en cada sucursal (opcional)." & Chr(13) & "2. Alta de nuevos insumos." & Chr(13) & Chr(13) & _
                        "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & Chr(13) & "1. Actualiza los insumos de la sucursal en el momento (opcional)." & Chr(13) & "2. Se recomienda no hacerlo si la sucursal está en operación." & Chr(13) & Chr(13) & _
                        "Confirmar...", "Actualizar insumos...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                    Case bolOK
                        Respuesta = MessageBox.Show("¿ Desea actualizar insumos en " & davLoc.Count.ToString & " sucursal ? " & Chr(13) & "Recuerde que son bases de datos espejo." & Chr(13) & Chr(13) & _
                        "Este proceso:" & Chr(13) & "1. Actualiza los insumos en cada sucursal (opcional)." & Chr(13) & "2. Alta de nuevos insumos." & Chr(13) & Chr(13) & _
                        "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & Chr(13) & "1. Actualiza los insumos de la sucursal en el momento." & Chr(13) & "2. Se recomienda no hacerlo si la sucursal está en operación." & Chr(13) & Chr(13) & _
                        "TAMBIEN esta solicitando actualizar recetas " & Chr(13) & "Recuerde que son bases de datos espejo." & Chr(13) & Chr(13) & _
                        "Este proceso:" & Chr(13) & "1. Alta de nuevas recetas." & Chr(13) & "2. Modifica las recetas en cada sucursal." & Chr(13) & Chr(13) & _
                        "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & Chr(13) & "1. Actualiza las recetas de la sucursal en el momento." & Chr(13) & "2. Se recomienda no hacerlo si la sucursal está en operación." & Chr(13) & Chr(13) & _
                        "Confirmar...", "Actualizar insumos y recetas...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                End Select

            Case Else
                Select Case chkActRec.Checked
                    Case False
                        Respuesta = MessageBox.Show("¿ Desea actualizar insumos en " & davLoc.Count.ToString & " sucursales ? " & Chr(13) & "Recuerde que son bases de datos espejo." & Chr(13) & Chr(13) & _
                        "Este proceso:" & Chr(13) & "1. Actualiza los insumos en cada sucursal (opcional)." & Chr(13) & "2. Alta de nuevos insumos." & Chr(13) & Chr(13) & _
                        "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & Chr(13) & "1. Actualiza los insumos de la sucursal en el momento." & Chr(13) & "2. Se recomienda no hacerlo si la sucursal está en operación." & Chr(13) & Chr(13) & _
                        "Confirmar...", "Actualizar insumos...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                    Case bolOK
                        Respuesta = MessageBox.Show("¿ Desea actualizar insumos en " & davLoc.Count.ToString & " sucursales ? " & Chr(13) & "Recuerde que son bases de datos espejo." & Chr(13) & Chr(13) & _
                        "Este proceso:" & Chr(13) & "1. Actualiza los insumos en cada sucursal (opcional)." & Chr(13) & "2. Alta de nuevos insumos." & Chr(13) & Chr(13) & _
                        "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & Chr(13) & "1. Actualiza los insumos de la sucursal en el momento." & Chr(13) & "2. Se recomienda no hacerlo si la sucursal está en operación." & Chr(13) & Chr(13) & _
                        "TAMBIEN esta solicitando actualizar recetas " & Chr(13) & "Recuerde que son bases de datos espejo." & Chr(13) & Chr(13) & _
                        "Este proceso:" & Chr(13) & "1. Alta de nuevas recetas." & Chr(13) & "2. Modifica las recetas en cada sucursal." & Chr(13) & Chr(13) & _
                        "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & Chr(13) & "1. Actualiza las recetas de la sucursal en el momento." & Chr(13) & "2. Se recomienda no hacerlo si la sucursal está en operación." & Chr(13) & Chr(13) & _
                        "Confirmar...", "Actualizar nsumos y recetas...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                End Select

        End Select

        'Inicializa variables. 
        If Respuesta = MsgBoxResult.Yes Then
            ' The counters are zeroed here because the worker only adds to them, and its closing
            ' summary reports their totals. Buttons are disabled before the worker starts.
            btnActEmp.Enabled = False
            intErr = 0
            intAltas = 0
            intModif = 0
            lblMsg.Visible = True
            lblMsg.Text = ""
            Inhabilitar_Botones()

            'Define la ruta y nombre del Log.
            strArch = Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_ActIns.log"
            ' Deleting the previous log is best effort, since a missing file raises an error that
            ' is ignored. FileOpen in Output mode creates the file again in any case.
            Try
                Kill(strArch)
            Catch ex As Exception
            End Try

            'Carga insumos y recetas de las sucursales.
            Cargar_Insumos()
            ' Basic ingredients, recipes and stock card are loaded from the central side only when
            ' recipes were requested. The recipe section below relies on these views, so a failed
            ' load starts no run.
            If chkActRec.Checked = True Then
                Try
                    Cargar_Basicos()
                    Cargar_Recetas()
                    Cargar_Cardex()
                Catch ex As Exception
                    Habilitar_Botones()
                    Exit Sub
                End Try
            End If

            'Carga itinerario.
            intMax = davLoc.Count
            Parametros_ProgressBar1()

            ' The handler returns as soon as the thread starts. The worker changes pBar1, PBar and
            ' lblMsg through Controles.
            Dim SubProc As Thread
            SubProc = New Thread(AddressOf Inicia_ProcesoIns)
            SubProc.Start()

        End If

    End Sub

    ''' <summary>
    ''' Worker body. File 1 is the log at strArch, and file 2, Prueba.txt, lists the code and
    ''' description of each item found already present in a branch. The central connections cnnBDPlu
    ''' and cnnBDIns stay open across the branch loop. Each branch goes through an item stage and,
    ''' when chkActRec is checked, a stage for basic ingredients, recipes and stock card rows. A
    ''' branch without a URL or with an unreachable database ends the whole run through
    ''' Finalizar_Proceso, so branches after it in davLoc are not visited.
    ''' </summary>
    Private Sub Inicia_ProcesoIns()
        Dim bolOK As Boolean = True

        Try
            ' Prueba.txt is deleted and reopened for output on each run, so it holds only this
            ' run's listing.
            Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\Prueba.txt")
        Catch ex As Exception
        End Try
        ' The file numbers 1 and 2 are fixed, and the Print and PrintLine calls below address file
        ' 2 by its number.
        FileOpen(1, strArch, OpenMode.Output)
        FileOpen(2, Mid(CurDir(), 1, 2) & "\SierraDocs\Prueba.txt", OpenMode.Output)
        Try
        strLinea = "ERRORES DURANTE EL PROCESO DE ACTUALIZACION DE INSUMOS..."
        Actualizar_Linea()

        'Carga las BD Local y de Insumos.
        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()
        cnnBDIns.ConnectionString = modstrcnnBDOpe
        cnnBDIns.Open()
        Cursor.Current = Cursors.WaitCursor

        Cursor.Current = Cursors.Default
        ' pBar1 steps at the top of each iteration, before the branch is known to be reachable.
        For intSuc = 0 To davLoc.Count - 1
            Controles(Sub() pBar1.PerformStep())
            ' Each column is read in its own Try with an empty-string fallback, so a bad value
            ' does not stop the run. An empty aUrl then leads to the no-instance error below.
            Try
                strSuc = davLoc(intSuc).Item("aCve").ToString.Trim
            Catch exc As Exception
                strSuc = ""
            End Try
            Try
                strDes = davLoc(intSuc).Item("aDes").ToString.Trim
            Catch exc As Exception
                strDes = ""
            End Try
            Try
                strUrl = davLoc(intSuc).Item("aUrl").ToString.Trim
            Catch exc As Exception
                strUrl = ""
            End Try
            Try
                strLicBD = davLoc(intSuc).Item("aLic").ToString.Trim
            Catch exc As Exception
                strLicBD = ""
            End Try
            Controles(Sub() lblMsg.Text = "Actualizando...  " & strSuc & "  " & strDes)
            strLinea = "   SUCURSAL  " & strSuc & "  " & strDes
            Actualizar_Linea()

            'Verifica que la sucursal tenga asignado su URL (Instancia).
            If strUrl <> "" Then
                'Fija la ruta de conexión y ejecuta.
                strBdOpe = "BDOpe_" & strLicBD & "_" & modAno
                ' For license "L7" the catalog becomes "BDOpe_L7_" followed by modAno.
                ' POOLING=FALSE makes every Open create a new physical connection. The same string
                ' is reused for cnnBDBas, cnnBDRec and the second opening of cnnBDPluS.
                strcnnSuc = "Data Source=" & strUrl & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBdOpe & ";POOLING=FALSE"

                'Verifica si la sucursal se encuentra en la misma instancia. 
                'Se agrego condición si la sucursal esta en la misma instancia (Servidor mPdv)
                If mSvrOpe = strUrl Then
                    Mismo_Servidor()
                    ' Mismo_Servidor ends the run for a branch that shares the mSvrOpe instance: it
                    ' closes log file 1 and the central connections, and file 2 is closed here.
                    FileClose(2)
                    Exit Sub
                Else
                    ' Only an empty result from PruebaConexion_BDOpe lets the branch proceed. Any
                    ' other text sends it to the error path, which logs, counts and ends the whole
                    ' run.
                    If PruebaConexion_BDOpe("", "", "") = "" Then
                        'Carga la BD de la Sucursal
                        cnnBDPluS.ConnectionString = strcnnSuc
                        cnnBDPluS.Open()
                        ' Cargar_InsS runs after cnnBDPluS is opened on the branch string.
                        Cargar_InsS()

                        ' The recipe connections are opened only once the branch has proved
                        ' reachable, and they are closed at the end of each branch iteration.
                        If chkActRec.Checked = True Then
                            cnnBDBas.ConnectionString = strcnnSuc
                            cnnBDBas.Open()
                            cnnBDRec.ConnectionString = strcnnSuc
                            cnnBDRec.Open()
                        End If

                        ' The inner bar PBar is set up again for every stage, with one PerformStep
                        ' per row. For example, 250 items give 250 steps.
                        intMax = davIns.Count
                        Parametros_ProgressBar()
                        For intPlu = 0 To davIns.Count - 1
                            Controles(Sub() PBar.PerformStep())
                            Leer_Ins()

                            'Verifica si el insumo exite en todas las sucursales.
                            Existe_InsEnSuc()
                            ' Case bolOK matches True because bolOK is never changed from True.
                            ' The same idiom selects the existing-row case in every Select Case
                            ' below.
                            Select Case bolExistePlu
                                Case False
                                    ' bolalta marks the row as an insert, so the counters can tell
                                    ' new rows from modified ones.
                                    bolalta = True

                                    'Ins con costo 
                                    Alta_ConCosto()


                                Case bolOK
                                    Try
                                        ' Only items already present in the branch reach file 2. A
                                        ' failed Print is ignored, and PrintLine still ends the
                                        ' line.
                                        Print(2, strCve & "  " & strDes)
                                    Catch exc As Exception
                                    End Try
                                    PrintLine(2)

                                    ' When decPcoS is 0, the update always carries the cost.
                                    ' Otherwise the cost is pushed only if the 143rd character of
                                    ' mVecPdv (Mid is 1-based) is "1". For example, with decPcoS
                                    ' 12.5 and that character "0", Actualiza_SinCosto runs
                                    ' instead.
                                    If decPcoS = 0 Then
                                        Actualiza_ConCosto()

                                    Else
                                        'Pregunta si cambio 10727 pregunta por campo PluMan_PluMan. 1.4.5.10727 esta el campo PluMan_Cos
                                        If Mid(mVecPdv, 143, 1) = "1" Then
                                            Actualiza_ConCosto()

                                        Else
                                            Actualiza_SinCosto()

                                        End If
                                    End If

                            End Select

                        Next intPlu

                        ' cnnBDPluS is closed after the item stage and opened again on the same
                        ' string for the recipe stage.
                        Controles(Sub() pBar.Visible = False)
                        cnnBDPluS.Close()
                        cnnBDPluS.Dispose()

                    Else
                        ' This error does not skip just this branch. Finalizar_Proceso and Exit
                        ' Sub end the loop, so later branches are not processed.
                        strLinea = "      Error: No hay conexión a Base de Datos  " & strSuc & " " & strDes
                        Actualizar_Linea()
                        intErr = intErr + 1
                        Finalizar_Proceso()
                        Exit Sub

                    End If
                End If    

            Else
                ' An empty URL also ends the whole run, after logging the branch code and
                ' description.
                strLinea = "      Error: No tiene instancia asignada... " & strSuc & " " & strDes
                Actualizar_Linea()
                intErr = intErr + 1

                Finalizar_Proceso()
                Exit Sub

            End If

            ' This stage walks davBas, davRec and davCdx against the branch through
            ' Existe_BasEnSuc, Existe_RecEnSuc and Existe_RecEnCdx. It uses the central loads the
            ' click handler made when chkActRec was checked.
            If chkActRec.Checked = True Then
                'Carga el arreglo de BODEGA de la Sucursal
                intMax = davBas.Count
                Parametros_ProgressBar()

                'Carga la BD de la Sucursal
                cnnBDPluS.ConnectionString = strcnnSuc
                cnnBDPluS.Open()

                ' When the 137th character of mVecPdv is "1", the branch table is truncated before
                ' Cargar_BasS loads the branch copy, so that copy starts empty. The same flag
                ' governs OpeRec and OpeCdx below.
                If Mid(mVecPdv, 137, 1) = "1" Then
                    strInsS = "TRUNCATE TABLE OpeBas "
                    Borrar_TablaSuc()
                End If
                Cargar_BasS()

                intMax = davBas.Count
                Parametros_ProgressBar()
                For intPlu = 0 To davBas.Count - 1
                    Controles(Sub() PBar.PerformStep())
                    Leer_Bas()

                    Existe_BasEnSuc()

                    Select Case bolExistePlu
                        Case False
                            bolalta = True
                            ' VALUES fills ten columns by position, so this list must follow the
                            ' column order of OpeBas.
                            strPlu = "INSERT INTO OpeBas VALUES (" & PreparaStr(strCve) & "," _
                                    & PreparaStr(strDes) & "," _
                                    & PreparaStr(strUni) & "," _
                                    & PreparaStr(strGpo) & "," _
                                    & PreparaStr(strSel) & "," _
                                    & PreparaStr(strImg) & "," _
                                    & PreparaStr(strPre) & "," _
                                    & PreparaStr(decCto) & "," _
                                    & PreparaStr(strFil) & "," _
                                    & PreparaStr(decFr) & ")"
                            dapPlu.InsertCommand = New SqlCommand(strPlu, cnnBDPluS)

                            ' strDatos carries the statement to Actualiza_datos2, and bolalta is
                            ' set just before it.
                            strDatos = strPlu
                            Actualiza_datos2()

                        Case bolOK
                            bolalta = False
                            ' The update leaves the branch's OpeBas cost and Fil columns as they
                            ' are; only the insert writes decCto and strFil.
                            strPlu = "UPDATE OpeBas SET OpeBas_Des = " & PreparaStr(strDes) & _
                                    " ,OpeBas_Uni = " & PreparaStr(strUni) & _
                                    " ,OpeBas_Gpo = " & PreparaStr(strGpo) & _
                                    " ,OpeBas_Sel = " & PreparaStr(strSel) & _
                                    " ,OpeBas_Img = " & PreparaStr(strImg) & _
                                    " ,OpeBas_Pre = " & PreparaStr(strPre) & _
                                    " ,OpeBas_Fr = " & PreparaStr(decFr) & _
                                    " WHERE OpeBas_Cve = " & PreparaStr(strCve)
                            dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPluS)

                            strDatos = strPlu
                            Actualiza_datos2()

                    End Select

                Next intPlu

                Controles(Sub() pBar.Visible = False)

                'Carga el arreglo de RECETAS de la Sucursal
                If Mid(mVecPdv, 137, 1) = "1" Then
                    strInsS = "TRUNCATE TABLE OpeRec "
                    Borrar_TablaSuc()
                End If
                Cargar_RecS()
                intMax = davRec.Count
                Parametros_ProgressBar()
                For intPlu = 0 To davRec.Count - 1
                    Controles(Sub() PBar.PerformStep())
                    Leer_Rec()

                    Existe_RecEnSuc()

                    Select Case bolExistePlu
                        Case False
                            bolalta = True
                            ' Fifteen values are given by position, so their order must match
                            ' OpeRec's columns. Unlike OpeBas, the update below also rewrites cost
                            ' and Fil.
                            strPlu = "INSERT INTO OpeRec VALUES (" & PreparaStr(strCve) & "," _
                                    & PreparaStr(strDes) & "," _
                                    & PreparaStr(strUni) & "," _
                                    & PreparaStr(strGpo) & "," _
                                    & PreparaStr(strSel) & "," _
                                    & PreparaStr(strImg) & "," _
                                    & PreparaStr(strPre) & "," _
                                    & PreparaStr(decCto) & "," _
                                    & PreparaStr(strTip) & "," _
                                    & PreparaStr(decDsp) & "," _
                                    & PreparaStr(decMan) & "," _
                                    & PreparaStr(decVen) & "," _
                                    & PreparaStr(decCo1) & "," _
                                    & PreparaStr(decCo2) & "," _
                                    & PreparaStr(strFil) & ")"
                            dapPlu.InsertCommand = New SqlCommand(strPlu, cnnBDPluS)

                            strDatos = strPlu
                            Actualiza_datos2()

                        Case bolOK
                            bolalta = False
                            strPlu = "UPDATE OpeRec SET OpeRec_Des = " & PreparaStr(strDes) & _
                                    " ,OpeRec_Uni = " & PreparaStr(strUni) & _
                                    " ,OpeRec_Gpo = " & PreparaStr(strGpo) & _
                                    " ,OpeRec_Sel = " & PreparaStr(strSel) & _
                                    " ,OpeRec_Img = " & PreparaStr(strImg) & _
                                    " ,OpeRec_Pre = " & PreparaStr(strPre) & _
                                    " ,OpeRec_Cto = " & PreparaStr(decCto) & _
                                    " ,OpeRec_Tip = " & PreparaStr(strTip) & _
                                    " ,OpeRec_Dsp = " & PreparaStr(decDsp) & _
                                    " ,OpeRec_Man = " & PreparaStr(decMan) & _
                                    " ,OpeRec_Ven = " & PreparaStr(decVen) & _
                                    " ,OpeRec_Co1 = " & PreparaStr(decCo1) & _
                                    " ,OpeRec_Co2 = " & PreparaStr(decCo2) & _
                                    " ,OpeRec_Fil = " & PreparaStr(strFil) & _
                                    " WHERE OpeRec_Cve = " & PreparaStr(strCve)
                            dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPluS)

                            strDatos = strPlu
                            Actualiza_datos2()

                    End Select

                Next intPlu

                Controles(Sub() pBar.Visible = False)

                'Carga el arreglo de Cardex de la Sucursal
                If Mid(mVecPdv, 137, 1) = "1" Then
                    strInsS = "TRUNCATE TABLE OpeCdx "
                    Borrar_TablaSuc()
                End If
                Cargar_CdxS()
                intMax = davCdx.Count
                Parametros_ProgressBar()
                For intPlu = 0 To davCdx.Count - 1
                    Controles(Sub() PBar.PerformStep())
                    Leer_Cdx()

                    Existe_RecEnCdx()

                    Select Case bolExistePlu
                        Case False
                            bolalta = True
                            ' Stock card rows are keyed by recipe code strCve and ingredient code
                            ' strCveIns together, which is why the UPDATE matches on both. A
                            ' recipe with three ingredients therefore has three rows.
                            strPlu = "INSERT INTO OpeCdx VALUES (" & PreparaStr(strCve) & "," _
                                    & PreparaStr(strCveIns) & "," _
                                    & PreparaStr(decVol) & "," _
                                    & PreparaStr(decPde) & "," _
                                    & PreparaStr(decExt) & ")"
                            dapPlu.InsertCommand = New SqlCommand(strPlu, cnnBDPluS)

                            strDatos = strPlu
                            Actualiza_datos2()

                        Case bolOK
                            bolalta = False
                            strPlu = "UPDATE OpeCdx SET OpeCdx_Vol = " & PreparaStr(decVol) & _
                                    " ,OpeCdx_Pde = " & PreparaStr(decPde) & _
                                    " ,OpeCdx_Ext = " & PreparaStr(decExt) & _
                                    " WHERE OpeCdx_Cve = " & PreparaStr(strCve) & " AND  OpeCdx_Ins = " & PreparaStr(strCveIns)
                            dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPluS)

                            strDatos = strPlu
                            Actualiza_datos2()

                    End Select

                Next intPlu

                Controles(Sub() pBar.Visible = False)
                cnnBDPluS.Close()
                cnnBDPluS.Dispose()

            End If

            ' These connections are closed after every branch, even when chkActRec is off and they
            ' were never opened. Close on a closed SqlConnection does nothing.
            cnnBDBas.Close()
            cnnBDBas.Dispose()
            cnnBDRec.Close()
            cnnBDRec.Dispose()

        Next intSuc

        ' This point is reached only after the loop has finished every branch in davLoc.
        FileClose(2)
        Controles(Sub() pBar1.Visible = False)

        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
        cnnBDIns.Close()
        cnnBDIns.Dispose()

        ' For example, 5 inserts and 12 updates give "5 Altas y 12 modificaciones", and the recipe
        ' note is appended when chkActRec was checked.
        strMsg = intAltas.ToString & " Altas y " & intModif.ToString & " modificaciones"
        If chkActRec.Checked Then
            strMsg += ". Se solicitó actualizar recetas."
        End If
        ' strTipo and strActividad are fields set just before Registra_seguridad, which takes no
        ' arguments.
        strTipo = "P"
        strActividad = "Actualizar insumos en sucursales:  " & strMsg
        Registra_seguridad()

        Finalizar_Proceso()
        Catch ex As Exception
            ' Any exception not handled inside the helpers lands here. It is logged with its
            ' message and counted, then file 2 and the branch connections are closed and
            ' Finalizar_Proceso runs, as on normal completion.
            strLinea = "      Error: " & ex.Message
            Actualizar_Linea()
            intErr = intErr + 1
            FileClose(2)
            cnnBDPluS.Close()
            cnnBDBas.Close()
            cnnBDRec.Close()
            Finalizar_Proceso()
        End Try

    End Sub

End Class
