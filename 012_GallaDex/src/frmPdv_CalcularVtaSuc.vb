' Copies the central employee list to every branch point-of-sale database, inserting employees a
' branch lacks and updating those it already has. Inicia_ProcesoEmp walks the branch rows in
' davLoc and connects to each branch. It loads that branch's employees with Cargar_EmpS, then for
' each central employee in davEmp runs Leer_Emp, Existe_EmpEnSuc and Actualiza_datos2Emp in that
' order. These methods share no parameters; they pass intSuc, intEmp, the employee fields,
' strDatos and bolalta through form-level variables, so the order of calls matters. Errors are
' counted in intErr and written line by line through Actualizar_Linea while file number 1 is open.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmPdv_CalcularVtaSuc
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' Connection to the central database, opened for the whole run and closed once at its end.
    ''' </summary>
    Dim cnnBDEmp As SqlConnection
    ''' <summary>
    ''' Connection to the branch currently being processed; its connection string is replaced for
    ''' every branch.
    ''' </summary>
    Dim cnnBDEmpS As SqlConnection

    ''' <summary>
    ''' Receives the INSERT or UPDATE text as a command, but the statement actually runs through
    ''' cmdDatos in Actualiza_datos2Emp.
    ''' </summary>
    Dim dapEmp As SqlDataAdapter    ' Comando Adaptador
    Dim davEmp As DataView          ' Edita Empleados
    Dim strEmp As String

    ''' <summary>
    ''' Branch-side employee list; davEmpS is the view Existe_EmpEnSuc searches for the current
    ''' employee key.
    ''' </summary>
    Dim dapEmpS As SqlDataAdapter
    Dim dasEmpS As DataSet
    Dim davEmpS As DataView
    Dim datEmpS As DataTable
    Dim strEmpS As String

    ''' <summary>
    ''' Branch rows read through columns aCve, aDes and aUrl, and by Calcular_Totales through aSub,
    ''' aIva and aTot.
    ''' </summary>
    Dim davLoc As DataView
    Dim strDatos As String
    Dim cmdDatos As SqlCommand
    ''' <summary>
    ''' Set just before Actualiza_datos2Emp runs and chooses whether a success counts as an insert
    ''' (intAltas) or an update (intModif).
    ''' </summary>
    Dim bolalta As Boolean
    Dim intK As Integer
    Dim intJ As Integer
    Dim intSuc As Integer
    Dim strDes As String
    Dim strUrl As String
    Dim strPsw As String
    Dim strSuc As String
    Dim strNomL As String
    Dim strNomC As String
    Dim strcnnBDPdv As String
    Dim strCve As String
    Dim strArch As String
    Dim strLinea As String
    Dim strVecEmp As String
    ''' <summary>
    ''' Counters the summary message reports; they are not reset inside Inicia_ProcesoEmp.
    ''' </summary>
    Dim intErr As Integer
    Dim intAltas As Integer
    Dim intModif As Integer
    Dim intTot As Integer
    Dim intEmp As Integer
    Dim intMaxCta As Integer
    Dim decMaxEfe As Decimal
    Dim decEfeCaj As Decimal
    Dim decMaxCta As Decimal
    Dim strAut As String
    Dim strEmail As String
    Dim strVecEmpPos As String
    Dim strSta As String
    Dim bolExisteEmp As Boolean
    ''' <summary>
    ''' Per-row values and running sums filled by Calcular_Totales.
    ''' </summary>
    Dim decSub As Decimal
    Dim decIva As Decimal
    Dim decTot As Decimal
    Dim decTotSub As Decimal
    Dim decTotIva As Decimal
    Dim decTotTot As Decimal

#End Region

#Region "Procesa"
    ''' <summary>
    ''' Precondition: davLoc and davEmp must already hold rows and strArch must name the log file,
    ''' because all three are used here without checks.
    ''' </summary>
    Private Sub Inicia_ProcesoEmp()
        ' Output mode truncates any earlier log; FileClose(1) after the branch loop closes it, so
        ' Actualizar_Linea calls after that point cannot target this file.
        FileOpen(1, strArch, OpenMode.Output)

        strLinea = "ERRORES DURANTE EL PROCESO DE ACTUALIZACION DE EMPLEADOS..."
        Actualizar_Linea()

        '   ABRE CONEXION
        cnnBDEmp.ConnectionString = modstrcnnBDPdv
        cnnBDEmp.Open()

        For intSuc = 0 To davLoc.Count - 1
            ' Catches failures for each branch separately, so one unreachable or failing branch is
            ' logged and the loop moves on to the next.
            Try

            pBar1.PerformStep()

            Try
                ' Each column is read in its own Try, so a missing column falls back to an empty
                ' string without losing the other fields.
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
            lblMsg.Text = "Actualizando...  " & strSuc & "  " & strDes

            strLinea = "   SUCURSAL  " & strSuc & "  " & strDes
            Actualizar_Linea()

            '   SI EXISTE URL
            If strUrl <> "" Then
                ' Connection string for the branch, built from its aUrl value; POOLING=FALSE makes
                ' each Open create a new physical connection.
                strcnnBDPdv = "Data Source=" & strUrl & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"

                ' The branch is processed only when this test returns an empty string; any other
                ' result is logged as a connection error.
                If PruebaConexion_BDPdv("", "", "") = "" Then

                    '   ABRE CONEXION
                    cnnBDEmpS.ConnectionString = strcnnBDPdv
                    cnnBDEmpS.Open()


                    ' Cargar_EmpS rethrows its exceptions, so a failed load jumps to the
                    ' per-branch Catch and skips this branch's employees.
                    Cargar_EmpS()

                    For intEmp = 0 To davEmp.Count - 1
                        PBar.PerformStep()

                        Leer_Emp()
                        ' Leer_Emp must run first, because Existe_EmpEnSuc compares against the
                        ' strCve it fills.
                        Existe_EmpEnSuc()

                        ' Example: central key "015" found in the branch view gives an UPDATE; a
                        ' key missing there gives an INSERT.
                        Select Case bolExisteEmp
                            Case False
                                bolalta = True
                                ' Positional INSERT with 15 values and no column list, so their
                                ' order must match the column order of PdvEmp; the literal "0", 0
                                ' and "" entries fill columns this form does not copy.
                                strEmp = "INSERT INTO PdvEmp VALUES " & _
                                "(" & _
                                PreparaStr(strCve) & "," & _
                                PreparaStr(strNomL) & "," & _
                                PreparaStr(strNomC) & "," & _
                                PreparaStr("0") & "," & _
                                PreparaStr(strAut) & "," & _
                                PreparaStr(strVecEmp) & "," & _
                                PreparaStr(strPsw) & "," & _
                                PreparaStr(0) & "," & _
                                PreparaStr("0") & "," & _
                                PreparaStr(strEmail) & "," & _
                                PreparaStr(decMaxEfe) & "," & _
                                PreparaStr(0) & "," & _
                                PreparaStr(strVecEmpPos) & "," & _
                                PreparaStr(intMaxCta) & "," & _
                                PreparaStr("") & ")"
                                dapEmp.InsertCommand = New SqlCommand(strEmp, cnnBDEmpS)
                                strDatos = strEmp
                                Actualiza_datos2Emp()

                            Case True
                                bolalta = False
                                ' Only the listed columns are overwritten, and only on the row
                                ' whose PdvEmp_Cve equals the central key.
                                strEmp = "UPDATE PdvEmp SET " & _
                                    "PdvEmp_NomL = " & PreparaStr(strNomL) & " " & _
                                    ",PdvEmp_NomC = " & PreparaStr(strNomC) & " " & _
                                    ",PdvEmp_Aut = " & PreparaStr(strAut) & " " & _
                                    ",PdvEmp_Vec = " & PreparaStr(strVecEmp) & " " & _
                                    ",PdvEmp_Psw = " & PreparaStr(strPsw) & " " & _
                                    ",PdvEmp_Email = " & PreparaStr(strEmail) & " " & _
                                    ",PdvEmp_MaxEfe = " & PreparaStr(decMaxEfe) & " " & _
                                    ",PdvEmp_VecEmpPos = " & PreparaStr(strVecEmpPos) & " " & _
                                    ",PdvEmp_MaxCta = " & PreparaStr(intMaxCta) & _
                                    " WHERE PdvEmp_Cve = " & PreparaStr(strCve)
                                dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDEmpS)

                                strDatos = strEmp
                                Actualiza_datos2Emp()

                        End Select
                    Next
                    Parametros_ProgressBar()

                    cnnBDEmpS.Close()
                    cnnBDEmpS.Dispose()

                Else
                    strLinea = "      Error: No hay conexión a Base de Datos  " & strSuc & " " & strDes
                    Actualizar_Linea()
                    intErr += 1
                End If
            Else
                strLinea = "      Error: No tiene instancia asignada... " & strSuc & " " & strDes
                Actualizar_Linea()
                intErr += 1
            End If
            Catch ex As Exception
                strLinea = "      Error: al procesar sucursal " & strSuc & " " & strDes
                Actualizar_Linea()
                intErr += 1
                cnnBDEmpS.Close()
            End Try

        Next
        FileClose(1)

        lblMsg.Text = ""

        '   CIERRA LA CONEXION OBJETIVO
        cnnBDEmp.Close()
        cnnBDEmp.Dispose()

        Beep()

        If intErr > 0 Then
            ' intTot is branches multiplied by employees, not the number of successes; for example
            ' 3 branches and 40 employees give 120.
            intTot = davLoc.Count * davEmp.Count
            MessageBox.Show("ERRORES AL ACTUALIZAR: " & Chr(13) & _
                            StrDup(5 - (Len(intAltas.ToString.Trim)), "0") & intAltas.ToString.Trim & "  Altas" & Chr(13) & _
                            StrDup(5 - (Len(intModif.ToString.Trim)), "0") & intModif.ToString.Trim & "  Modificaciones" & Chr(13) & _
                            StrDup(5 - (Len(intTot.ToString.Trim)), "0") & intTot.ToString.Trim & "  =  " & davLoc.Count.ToString & " Sucursales * " & davEmp.Count.ToString & " Empleados", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exhibe_Errores()
        Else
            intTot = davLoc.Count * davEmp.Count
            MessageBox.Show("ACTUALIZACION COMPLETA: " & Chr(13) & _
                       StrDup(5 - (Len(intAltas.ToString.Trim)), "0") & intAltas.ToString.Trim & "  Altas" & Chr(13) & _
                       StrDup(5 - (Len(intModif.ToString.Trim)), "0") & intModif.ToString.Trim & "  Modificaciones" & Chr(13) & _
                        StrDup(5 - (Len(intTot.ToString.Trim)), "0") & intTot.ToString.Trim & "  =  " & davLoc.Count.ToString & " Sucursales * " & davEmp.Count.ToString & " Empleados", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        PBar.Visible = False
        pBar1.Visible = False

        btnAct.Enabled = True
    End Sub
    ''' <summary>
    ''' Same load as Cargar_EmpS, except that errors are swallowed, leaving davEmpS as it was before
    ''' the call.
    ''' </summary>
    Private Sub Cargar_EmpSuc()
        Try
            strEmpS = "SELECT * FROM vwEmp"

            dapEmpS.SelectCommand = New SqlCommand(strEmpS, cnnBDEmpS)
            dasEmpS = New DataSet
            dapEmpS.Fill(dasEmpS, "tabEmpS")
            datEmpS = dasEmpS.Tables("tabEmpS")
            If dasEmpS IsNot Nothing Then
                davEmpS = New DataView
                With dasEmpS.Tables("tabEmpS")
                    davEmpS = .DefaultView()
                End With
            End If

        Catch ex As Exception

        Finally
            dapEmpS.Dispose()
            dasEmpS.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Copies row intEmp of davEmp into form fields. A failed or null read falls back to a default:
    ''' "0" for status and authorization, 200 zeros for strVecEmp and 100 zeros for strVecEmpPos.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            strCve = davEmp(intEmp).Item("aCve").ToString.Trim
        Catch ex As Exception
            strCve = ""
        End Try
        Try
            strNomL = davEmp(intEmp).Item("aNomL").ToString.Trim
        Catch ex As Exception
            strNomL = ""
        End Try
        Try
            strNomC = davEmp(intEmp).Item("aNomC").ToString.Trim
        Catch ex As Exception
            strNomC = ""
        End Try
        Try
            ' Trim is late-bound on the Object value, so a DBNull value throws here and the
            ' default "0" is used.
            strSta = davEmp(intEmp).Item("aSta").Trim
        Catch ex As Exception
            strSta = "0"
        End Try
        Try
            strAut = davEmp(intEmp).Item("aAut").Trim
        Catch ex As Exception
            strAut = "0"
        End Try
        Try
            strVecEmp = davEmp(intEmp).Item("aVec")
        Catch ex As Exception
            strVecEmp = StrDup(200, "0")
        End Try
        Try
            strPsw = davEmp(intEmp).Item("aPsw").Trim
        Catch ex As Exception
            strPsw = ""
        End Try
        Try
            strEmail = davEmp(intEmp).Item("aEmail").Trim
        Catch ex As Exception
            strEmail = ""
        End Try
        Try
            decMaxEfe = davEmp(intEmp).Item("aMaxEfe")
        Catch ex As Exception
            decMaxEfe = 0
        End Try
        Try
            decEfeCaj = davEmp(intEmp).Item("aEfeCaj")
        Catch ex As Exception
            decEfeCaj = 0
        End Try
        Try
            strVecEmpPos = davEmp(intEmp).Item("aVecEmpPos")
        Catch ex As Exception
            strVecEmpPos = StrDup(100, "0")
        End Try
        Try
            decMaxCta = davEmp(intEmp).Item("aMaxCta")
        Catch ex As Exception
            decMaxCta = 0
        End Try
        ' CInt rounds halves to the even number, so 2.5 becomes 2 and 3.5 becomes 4.
        intMaxCta = CInt(decMaxCta)

    End Sub
    ''' <summary>
    ''' Fills davEmpS from the branch's vwEmp view through cnnBDEmpS, which must already be open.
    ''' </summary>
    Private Sub Cargar_EmpS()
        Try
            strEmpS = "SELECT * FROM vwEmp"

            dapEmpS.SelectCommand = New SqlCommand(strEmpS, cnnBDEmpS)
            dasEmpS = New DataSet
            dapEmpS.Fill(dasEmpS, "tabEmpS")
            datEmpS = dasEmpS.Tables("tabEmpS")
            If dasEmpS IsNot Nothing Then
                davEmpS = New DataView
                With dasEmpS.Tables("tabEmpS")
                    davEmpS = .DefaultView()
                End With
            End If

        Catch ex As Exception
            ' Rethrown so the caller's per-branch handler logs the branch as failed.
            Throw

        Finally
            dapEmpS.Dispose()
            dasEmpS.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Linear search of the branch view for strCve that stops at the first match, so each employee
    ''' costs up to one pass over the branch list.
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
    ''' Runs strDatos on the branch connection. Success increments the counter that bolalta selects;
    ''' failure only increments intErr and logs the employee key and long name.
    ''' </summary>
    Private Sub Actualiza_datos2Emp()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDEmpS)
            cmdDatos.ExecuteNonQuery()

            Select Case bolalta
                Case False
                    intModif += 1
                Case True
                    intAltas += 1
            End Select

        Catch ex As Exception
            intErr += 1
            strLinea = "      Error: al actualizar Empleado " & strCve & " " & strNomL
            Actualizar_Linea()

        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sums the subtotal, tax and total columns over every row of davLoc, treating a missing or
    ''' unconvertible value as 0; for example subtotals 100 and 50 give decTotSub = 150.
    ''' </summary>
    Private Sub Calcular_Totales()
        ' The totals are reset first, so repeated calls do not accumulate earlier sums.
        decTotSub = 0
        decTotIva = 0
        decTotTot = 0

        For intJ = 0 To davLoc.Count - 1
            Try
                decSub = davLoc(intJ).Item("aSub")
            Catch ex As Exception
                decSub = 0
            End Try
            decTotSub += decSub
            Try
                decIva = davLoc(intJ).Item("aIva")
            Catch ex As Exception
                decIva = 0
            End Try
            decTotIva += decIva
            Try
                decTot = davLoc(intJ).Item("aTot")
            Catch ex As Exception
                decTot = 0
            End Try
            decTotTot += decTot
        Next
    End Sub

#End Region

End Class
