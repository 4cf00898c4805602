' Copies the central employee catalog into each branch's point-of-sale database and, when
' chkActHue is checked, also copies up to ten fingerprint templates per employee.
' Inicia_ProcesoEmp walks the branch rows in davLoc, builds and tests a connection for each
' branch, then for every row of davEmp calls Leer_Emp, picks UPDATE or INSERT, and optionally
' calls Leer_FrgCed before writing the PdvFgr row. The methods pass data through form-level fields
' (strCve, intCve, bolExisteEmp, intF, f1 to f10, intErr and others), so calls must run in the
' order shown. Errors go to output file number 1, and the run ends with a summary box and a
' security log entry.
Imports System.Data.SqlClient

Partial Public Class frmPdv_ActualizarPrecios
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Actualizar Empleados en cada Sucursal"

    ''' <summary>
    ''' Expects davLoc, davEmp, strArch and modstrcnnBDPdv to be set before it runs. pBar1 advances
    ''' once per branch and PBar once per employee. Every UI change goes through Controles as a
    ''' lambda rather than touching the controls directly.
    ''' </summary>
    Private Sub Inicia_ProcesoEmp()
        ' Despite its name this is a Boolean True, so each Case strArgument below matches exactly
        ' when bolExisteEmp is True.
        Dim strArgument As Boolean = True
        ' OpenMode.Output truncates any earlier log in strArch. Each log entry is staged in
        ' strLinea before Actualizar_Linea is called.
        FileOpen(1, strArch, OpenMode.Output)
        Try
        strLinea = "ERRORES DURANTE EL PROCESO DE ACTUALIZACION DE EMPLEADOS..."
        Actualizar_Linea()
        ' The central connection is opened once and held for the whole branch loop. It is closed
        ' at the early exit, at the normal end, or in the outer Catch.
        cnnBDEmp.ConnectionString = modstrcnnBDPdv
        cnnBDEmp.Open()
        ' Branch positions run from 0 to Count - 1, so an empty davLoc skips straight to the
        ' summary.
        For intSuc = 0 To davLoc.Count - 1                            'RECORRE EL CATALOGO DE SUCURSALES DE PDV...
            Controles(Sub() pBar1.PerformStep())
            ' Each column is read in its own Try, so a missing or unreadable column becomes ""
            ' instead of aborting the branch.
            Try
                strSuc = davLoc.Item(intSuc).Item("aCve").ToString().Trim()
            Catch ex As Exception
                strSuc = ""
            End Try
            Try
                strDes = davLoc.Item(intSuc).Item("aDes").ToString().Trim()
            Catch ex As Exception
                strDes = ""
            End Try
            Try
                strUrl = davLoc.Item(intSuc).Item("aUrl").ToString().Trim()
            Catch ex As Exception
                strUrl = ""
            End Try
            Controles(Sub() lblMsg.Text = "Actualizando...  " + strSuc + "  " + strDes)
            strLinea = "   SUCURSAL  " + strSuc + "  " + strDes
            Actualizar_Linea()
            ' A branch with no URL is logged, counted in intErr and skipped without trying any
            ' connection.
            If strUrl = "" Then
                strLinea = "      Error: No tiene instancia asignada... " + strSuc + " " + strDes
                Actualizar_Linea()
                intErr = intErr + 1
            Else
                ' Pooling is turned off, so every Open below makes a new physical connection and
                ' Close really releases it before the next branch reuses these objects.
                strcnnBDPdv = "Data Source=" + strUrl + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDPdv + ";POOLING=FALSE"
                ' When a branch URL equals mSvrPdv, the whole process stops here. Later branches,
                ' the summary box and the security entry are all skipped, and only the log,
                ' labels, bars and buttons are reset.
                If mSvrPdv = strUrl Then
                    FileClose(1)
                    Controles(Sub() lblMsg.Text = "")
                    cnnBDEmp.Close()
                    cnnBDEmp.Dispose()
                    Beep()
                    Controles(Sub() PBar.Visible = False)
                    Controles(Sub() pBar1.Visible = False)
                    Habilitar_Botones()
                    Exit Sub
                Else
                    ' A blank result from the connection test is treated as success. Only then are
                    ' both branch connections opened on the same string.
                    If PruebaConexion_BDPdv("", "", "") = "" Then
                        cnnBDEmpS.ConnectionString = strcnnBDPdv
                        cnnBDEmpS.Open()
                        cnnBDFgrSuc.ConnectionString = strcnnBDPdv
                        cnnBDFgrSuc.Open()
                        ' Cargar_EmpS loads the branch data used by the existence checks.
                        ' Cargar_FgrSuc is loaded only when fingerprints were requested, which
                        ' matches the only path that uses cnnBDFgrSuc.
                        Cargar_EmpS()
                        If chkActHue.Checked = True Then
                            Cargar_FgrSuc()
                        End If
                        ' Every employee is processed for every reachable branch, so the work is
                        ' branches times employees. For example, 4 branches × 250 employees gives
                        ' 1000 rows, the same product shown as intTot at the end.
                        For intEmp = 0 To davEmp.Count - 1
                            Controles(Sub() PBar.PerformStep())
                            Leer_Emp()
                            ' The key is converted for the Int parameter of the fingerprint
                            ' statements. A blank or non-numeric strCve becomes 0.
                            Try
                                intCve = CInt(strCve)
                            Catch ex As Exception
                                intCve = 0
                            End Try
                            ' Existe_EmpEnSuc leaves its answer in bolExisteEmp, which the Select
                            ' below reads straight away.
                            Existe_EmpEnSuc()                           'VERIFICA SI EL EMPLEADO EXISTE EN PDV
                            Select Case bolExisteEmp
                                Case strArgument                        'EXISTE
                                    bolalta = False
                                    ' Nine columns are rewritten and the key is left unchanged.
                                    ' Each value goes through PreparaStr before concatenation. The
                                    ' statement is handed to Actualiza_datos2Emp both as the
                                    ' adapter UpdateCommand and in strDatos, with bolalta = False
                                    ' marking it as a change.
                                    strEmp = "UPDATE PdvEmp SET PdvEmp_NomL = " & PreparaStr(strNomL) & " ,PdvEmp_NomC = " & PreparaStr(strNomC) & " ,PdvEmp_Aut = " & PreparaStr(strAut) & " ,PdvEmp_Vec = " & PreparaStr(strVecEmp) & " ,PdvEmp_Psw = " & PreparaStr(strPsw) & " ,PdvEmp_Email = " & PreparaStr(strEmail) & " ,PdvEmp_MaxEfe = " & PreparaStr(decMaxEfe) & " ,PdvEmp_VecEmpPos = " & PreparaStr(strVecEmpPos) & " ,PdvEmp_MaxCta = " & PreparaStr(decMaxCta) & " WHERE PdvEmp_Cve = " & PreparaStr(strCve)
                                    dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDEmpS)
                                    strDatos = strEmp
                                    Actualiza_datos2Emp()
                                Case Else                               'NO EXISTE
                                    bolalta = True
                                    ' This INSERT has no column list, so its 15 values must follow
                                    ' the column order of PdvEmp exactly. The literal "0", 0 and
                                    ' "" values fill columns that are not taken from davEmp.
                                    ' bolalta = True marks it as a new row.
                                    strEmp = "INSERT INTO PdvEmp VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNomL) & "," & PreparaStr(strNomC) & "," & PreparaStr("0") & "," & PreparaStr(strAut) & "," & PreparaStr(strVecEmp) & "," & PreparaStr(strPsw) & "," & PreparaStr(0) & "," & PreparaStr("0") & "," & PreparaStr(strEmail) & "," & PreparaStr(decMaxEfe) & "," & PreparaStr(0) & "," & PreparaStr(strVecEmpPos) & "," & PreparaStr(decMaxCta) & "," & PreparaStr("") & ")"
                                    dapEmp.InsertCommand = New SqlCommand(strEmp, cnnBDEmpS)
                                    strDatos = strEmp
                                    Actualiza_datos2Emp()
                            End Select
                            ' The fingerprint phase reuses bolExisteEmp. Existe_EmpEnFgr sets it
                            ' first for the fingerprint source, and only if that is True does
                            ' Existe_EmpEnSucH overwrite it for the branch table. Reordering these
                            ' calls would make the Select test the wrong existence.
                            If chkActHue.Checked = True Then
                                Existe_EmpEnFgr()
                                If bolExisteEmp = True Then
                                    ' Leer_FrgCed reads the row at index intK of davFgrCed and
                                    ' does not set intK itself, so it depends on the state left by
                                    ' the preceding calls.
                                    Leer_FrgCed()
                                    Existe_EmpEnSucH()
                                    Select Case bolExisteEmp
                                        Case strArgument                        'EXISTE
                                            bolalta = False
                                            ' Unlike the employee statements, the fingerprint
                                            ' writes use typed parameters, so the binary templates
                                            ' are sent as Image values rather than as text.
                                            cmdDatos = New SqlCommand("UPDATE PdvFgr SET PdvFgr_f1=@f1, PdvFgr_f2=@f2, PdvFgr_f3=@f3, PdvFgr_f4=@f4, PdvFgr_f5=@f5, PdvFgr_f6=@f6, PdvFgr_f7=@f7, PdvFgr_f8=@f8, PdvFgr_f9=@f9, PdvFgr_f10=@f10 " & "WHERE PdvFgr_Cve = @Cve", cnnBDFgrSuc)
                                            cmdDatos.Parameters.Add("@Cve", SqlDbType.Int).Value = intCve
                                            ' A flag of 0 means Leer_FrgCed could not read that
                                            ' slot. DBNull is then sent instead of the one-byte
                                            ' placeholder left in the matching f variable, and the
                                            ' same rule repeats for all ten slots.
                                            If intF(1) = 0 Then
                                                cmdDatos.Parameters.Add("@f1", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f1", SqlDbType.Image).Value = f1
                                            End If
                                            If intF(2) = 0 Then
                                                cmdDatos.Parameters.Add("@f2", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f2", SqlDbType.Image).Value = f2
                                            End If
                                            If intF(3) = 0 Then
                                                cmdDatos.Parameters.Add("@f3", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f3", SqlDbType.Image).Value = f3
                                            End If
                                            If intF(4) = 0 Then
                                                cmdDatos.Parameters.Add("@f4", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f4", SqlDbType.Image).Value = f4
                                            End If
                                            If intF(5) = 0 Then
                                                cmdDatos.Parameters.Add("@f5", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f5", SqlDbType.Image).Value = f5
                                            End If
                                            If intF(6) = 0 Then
                                                cmdDatos.Parameters.Add("@f6", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f6", SqlDbType.Image).Value = f6
                                            End If
                                            If intF(7) = 0 Then
                                                cmdDatos.Parameters.Add("@f7", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f7", SqlDbType.Image).Value = f7
                                            End If
                                            If intF(8) = 0 Then
                                                cmdDatos.Parameters.Add("@f8", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f8", SqlDbType.Image).Value = f8
                                            End If
                                            If intF(9) = 0 Then
                                                cmdDatos.Parameters.Add("@f9", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f9", SqlDbType.Image).Value = f9
                                            End If
                                            If intF(10) = 0 Then
                                                cmdDatos.Parameters.Add("@f10", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f10", SqlDbType.Image).Value = f10
                                            End If
                                            ' A failed fingerprint write is logged with the branch
                                            ' and key and counted in intErr. It does not stop the
                                            ' remaining employees.
                                            Try
                                                cmdDatos.ExecuteNonQuery()
                                            Catch ex As Exception
                                                strLinea = "      Error: Huellas no actualizadas... " + strSuc + " " + strCve + " " + ex.Message
                                                Actualizar_Linea()
                                                intErr = intErr + 1
                                            End Try
                                            ' A new command is built for each employee, so each
                                            ' one is disposed here before the next iteration.
                                            cmdDatos.Dispose()
                                        Case Else                               'NO EXISTE
                                            bolalta = True
                                            ' This INSERT names its 11 columns, so it does not
                                            ' depend on the column order of PdvFgr. The parameters
                                            ' are filled by the same null-or-blob rule used for
                                            ' the UPDATE.
                                            cmdDatos = New SqlCommand("INSERT INTO PdvFgr(PdvFgr_Cve, PdvFgr_f1, PdvFgr_f2, PdvFgr_f3, PdvFgr_f4, PdvFgr_f5, PdvFgr_f6, PdvFgr_f7, PdvFgr_f8, PdvFgr_f9, PdvFgr_f10) " & "VALUES (@Cve, @f1, @f2, @f3, @f4, @f5, @f6, @f7, @f8, @f9, @f10)", cnnBDFgrSuc)
                                            cmdDatos.Parameters.Add("@Cve", SqlDbType.Int).Value = intCve
                                            If intF(1) = 0 Then
                                                cmdDatos.Parameters.Add("@f1", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f1", SqlDbType.Image).Value = f1
                                            End If
                                            If intF(2) = 0 Then
                                                cmdDatos.Parameters.Add("@f2", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f2", SqlDbType.Image).Value = f2
                                            End If
                                            If intF(3) = 0 Then
                                                cmdDatos.Parameters.Add("@f3", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f3", SqlDbType.Image).Value = f3
                                            End If
                                            If intF(4) = 0 Then
                                                cmdDatos.Parameters.Add("@f4", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f4", SqlDbType.Image).Value = f4
                                            End If
                                            If intF(5) = 0 Then
                                                cmdDatos.Parameters.Add("@f5", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f5", SqlDbType.Image).Value = f5
                                            End If
                                            If intF(6) = 0 Then
                                                cmdDatos.Parameters.Add("@f6", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f6", SqlDbType.Image).Value = f6
                                            End If
                                            If intF(7) = 0 Then
                                                cmdDatos.Parameters.Add("@f7", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f7", SqlDbType.Image).Value = f7
                                            End If
                                            If intF(8) = 0 Then
                                                cmdDatos.Parameters.Add("@f8", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f8", SqlDbType.Image).Value = f8
                                            End If
                                            If intF(9) = 0 Then
                                                cmdDatos.Parameters.Add("@f9", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f9", SqlDbType.Image).Value = f9
                                            End If
                                            If intF(10) = 0 Then
                                                cmdDatos.Parameters.Add("@f10", SqlDbType.Image).Value = DBNull.Value
                                            Else
                                                cmdDatos.Parameters.Add("@f10", SqlDbType.Image).Value = f10
                                            End If
                                            Try
                                                cmdDatos.ExecuteNonQuery()
                                            Catch ex As Exception
                                                strLinea = "      Error: Huellas no actualizadas... " + strSuc + " " + strCve + " " + ex.Message
                                                Actualizar_Linea()
                                                intErr = intErr + 1
                                            End Try
                                            cmdDatos.Dispose()
                                    End Select
                                End If
                            End If
                        Next
                        ' Runs once per branch after that branch's employee loop, before the
                        ' connections are closed.
                        Parametros_ProgressBar()
                        ' Both branch connections are closed and disposed here because the next
                        ' branch sets a new ConnectionString on the same objects and opens them
                        ' again.
                        cnnBDEmpS.Close()           'libera la conexion con la base de datos
                        cnnBDEmpS.Dispose()         'libera los recuersos asignados
                        cnnBDFgrSuc.Close()             'libera la conexion con la base de datos
                        cnnBDFgrSuc.Dispose()           'libera los recuersos asignados
                    Else
                        ' A failed connection test skips only this branch, and the loop goes on to
                        ' the next one.
                        strLinea = "      Error: No hay conexión a Base de Datos  " + strSuc + " " + strDes
                        Actualizar_Linea()
                        intErr = intErr + 1
                    End If
                End If
            End If
        Next
        ' Normal end: the log is closed before the summary, so Exhibe_Errores runs after the file
        ' has been completed.
        FileClose(1)
        Controles(Sub() lblMsg.Text = "")
        cnnBDEmp.Close()           'libera la conexion con la base de datos
        cnnBDEmp.Dispose()         'libera los recuersos asignados
        Beep()
        Controles(Sub() PBar.Visible = False)
        Controles(Sub() pBar1.Visible = False)
        ' Both summaries pad each count with zeros to five digits. For example, intAltas = 42
        ' gives "00042". A count with six or more digits makes 5 - Len negative, which StrDup
        ' rejects with an exception that lands in the outer Catch.
        If intErr > 0 Then
            ' intTot is the planned number of rows, branch count times employee count. Skipped
            ' branches are still included in it.
            intTot = davLoc.Count * davEmp.Count
            MessageBox.Show("ERRORES AL ACTUALIZAR: " & vbCr & StrDup(5 - Len(intAltas.ToString.Trim), "0") + intAltas.ToString.Trim + "  Altas" & vbCr & StrDup(5 - Len(intModif.ToString.Trim), "0") + intModif.ToString.Trim + "  Modificaciones" & vbCr & StrDup(5 - Len(intTot.ToString.Trim), "0") + intTot.ToString.Trim + "  =  " + davLoc.Count.ToString + " Sucursales * " + davEmp.Count.ToString + " Empleados", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exhibe_Errores()
        Else
            intTot = davLoc.Count * davEmp.Count
            MessageBox.Show("ACTUALIZACION COMPLETA: " & vbCr & StrDup(5 - Len(intAltas.ToString.Trim), "0") + intAltas.ToString.Trim + "  Altas" & vbCr & StrDup(5 - Len(intModif.ToString.Trim), "0") + intModif.ToString.Trim + "  Modificaciones" & vbCr & StrDup(5 - Len(intTot.ToString.Trim), "0") + intTot.ToString.Trim + "  =  " + davLoc.Count.ToString + " Sucursales * " + davEmp.Count.ToString + " Empleados", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' intAltas and intModif are not changed in this method, so the summary and the log entry
        ' show whatever totals the called routines have left in them.
        strMsg = intAltas.ToString + " Altas y " + intModif.ToString + " modificaciones"
        If chkActHue.Checked = True Then
            strMsg = strMsg + ". Se solictó actualizar huellas digitales."
        End If
        ' Type "P" and the activity text are staged in shared fields before Registra_seguridad is
        ' called. A note is added when fingerprints were requested.
        strTipo = "P"
        strActividad = "Actualizar empleados en sucursales:  " + strMsg
        Registra_seguridad()
        Habilitar_Botones()
        Catch ex As Exception
            strLinea = "      Error: " & ex.Message
            Actualizar_Linea()
            intErr = intErr + 1
            cnnBDEmpS.Close()
            cnnBDFgrSuc.Close()
            cnnBDEmp.Close()
            Finalizar_Proceso()
        End Try
    End Sub
    ''' <summary>
    ''' Copies row intEmp of davEmp into the shared fields that the SQL in Inicia_ProcesoEmp reads,
    ''' so it must run before those statements are built. Each column has its own default, so one
    ''' bad value does not lose the rest.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            strCve = davEmp.Item(intEmp).Item("aCve").ToString().Trim()
        Catch ex As Exception
            strCve = ""
        End Try
        Try
            strNomL = davEmp.Item(intEmp).Item("aNomL").ToString().Trim()
        Catch ex As Exception
            strNomL = ""
        End Try
        Try
            strNomC = davEmp.Item(intEmp).Item("aNomC").ToString().Trim()
        Catch ex As Exception
            strNomC = ""
        End Try
        Try
            ' This value is trimmed through late binding without ToString, so a DBNull value
            ' throws and the default "0" is used. strAut, strPsw and strEmail follow the same
            ' pattern.
            strSta = davEmp.Item(intEmp).Item("aSta").Trim
        Catch ex As Exception
            strSta = "0"
        End Try
        Try
            strAut = davEmp.Item(intEmp).Item("aAut").Trim
        Catch ex As Exception
            strAut = "0"
        End Try
        Try
            ' A DBNull value cannot be converted to String here, so the Catch supplies a
            ' 200-character string of "0".
            strVecEmp = davEmp.Item(intEmp).Item("aVec")
        Catch ex As Exception
            strVecEmp = StrDup(200, "0")
        End Try
        Try
            strPsw = davEmp.Item(intEmp).Item("aPsw").Trim
        Catch ex As Exception
            strPsw = ""
        End Try
        Try
            strEmail = davEmp.Item(intEmp).Item("aEmail").Trim
        Catch ex As Exception
            strEmail = ""
        End Try
        Try
            ' A DBNull value cannot be converted to the numeric field, so a null maximum becomes
            ' 0. decEfeCaj and decMaxCta behave the same way.
            decMaxEfe = davEmp.Item(intEmp).Item("aMaxEfe")
        Catch ex As Exception
            decMaxEfe = 0
        End Try
        Try
            decEfeCaj = davEmp.Item(intEmp).Item("aEfeCaj")
        Catch ex As Exception
            decEfeCaj = 0
        End Try
        Try
            ' The same null rule applies here, but the fallback string is 100 characters of "0".
            strVecEmpPos = davEmp.Item(intEmp).Item("aVecEmpPos")
        Catch ex As Exception
            strVecEmpPos = StrDup(100, "0")
        End Try
        Try
            decMaxCta = davEmp.Item(intEmp).Item("aMaxCta")
        Catch ex As Exception
            decMaxCta = 0
        End Try
    End Sub
    ''' <summary>
    ''' Loads the ten fingerprint columns af1 to af10 from row intK of davFgrCed into f1 to f10.
    ''' intF records which ones were actually read: 1 means a real value and 0 means a one-byte
    ''' placeholder.
    ''' </summary>
    Private Sub Leer_FrgCed()

        ' All ten flags are cleared first, so a slot that fails to load can never keep a 1 from
        ' the previous employee.
        For intI = 1 To 10
            intF(intI) = 0
        Next
        Try
            ' A DBNull value cannot be assigned to a Byte array, so an empty fingerprint column
            ' goes to the Catch and is flagged 0. The same applies to the other nine slots.
            f1 = davFgrCed.Item(intK).Item("af1")
            intF(1) = 1
        Catch ex As Exception
            f1 = New Byte() {0}
            intF(1) = 0
        End Try
        Try
            f2 = davFgrCed.Item(intK).Item("af2")
            intF(2) = 1
        Catch ex As Exception
            f2 = New Byte() {0}
            intF(2) = 0
        End Try
        Try
            f3 = davFgrCed.Item(intK).Item("af3")
            intF(3) = 1
        Catch ex As Exception
            f3 = New Byte() {0}
            intF(3) = 0
        End Try
        Try
            f4 = davFgrCed.Item(intK).Item("af4")
            intF(4) = 1
        Catch ex As Exception
            f4 = New Byte() {0}
            intF(4) = 0
        End Try
        Try
            f5 = davFgrCed.Item(intK).Item("af5")
            intF(5) = 1
        Catch ex As Exception
            f5 = New Byte() {0}
            intF(5) = 0
        End Try
        Try
            f6 = davFgrCed.Item(intK).Item("af6")
            intF(6) = 1
        Catch ex As Exception
            f6 = New Byte() {0}
            intF(6) = 0
        End Try
        Try
            f7 = davFgrCed.Item(intK).Item("af7")
            intF(7) = 1
        Catch ex As Exception
            f7 = New Byte() {0}
            intF(7) = 0
        End Try
        Try
            f8 = davFgrCed.Item(intK).Item("af8")
            intF(8) = 1
        Catch ex As Exception
            f8 = New Byte() {0}
            intF(8) = 0
        End Try
        Try
            f9 = davFgrCed.Item(intK).Item("af9")
            intF(9) = 1
        Catch ex As Exception
            f9 = New Byte() {0}
            intF(9) = 0
        End Try
        Try
            f10 = davFgrCed.Item(intK).Item("af10")
            intF(10) = 1
        Catch ex As Exception
            f10 = New Byte() {0}
            intF(10) = 0
        End Try
    End Sub

#End Region

End Class
