' Compares sales of the working day, week, month and year against the previous period, and lets
' the user load an older day's sales database in place of the current one. Cargar_CompVta fills
' four rows of davCdx from the live PdvCdx subtotal and the totals in the history connection,
' calling Exhibe_Vtas for the weekly rows. A restore in btnInsFec_Click copies the dated zip into
' strPathTrfPdv, extracts it, builds the connection strings in Asignar_conexion and then attaches
' the copy through master. Picking today in dtpFec detaches and deletes that copy and brings back
' the original connection string. These methods pass results and errors through form fields such
' as strSum, davSum, bolError and the connection strings.
Imports System.Data.SqlClient
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports dllCierreDiario
Imports System.IO.Ports
Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one row to davCdx from the shared fields strPer, decAnt, decAct, decDif and decPor,
    ''' which the caller must set first; any failure is swallowed, so nothing is reported.
    ''' </summary>
    Private Sub Registrar_Cdx()

        Try
            Dim drwCdx As DataRowView
            drwCdx = davCdx.AddNew
            drwCdx.BeginEdit()
            drwCdx("aPer") = strPer
            drwCdx("aAnt") = decAnt
            drwCdx("aAct") = decAct
            drwCdx("aDif") = decDif
            drwCdx("aPor") = decPor
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rewrites aAnt (previous period), aAct (current), aDif and aPor in the first four davCdx
    ''' rows, which must already exist: row 0 is the day, 1 the week, 2 the month and 3 the year.
    ''' Rows 1 to 3 add decDia, the live day subtotal computed in row 0 of the same pass, so the
    ''' loop order matters. Both connections stay open through the whole loop, and Finally closes
    ''' them even when a row write throws.
    ''' </summary>
    Private Sub Cargar_CompVta()

        Try
        ' cnnBDSum reads the working sales database, which is the restored copy after
        ' btnInsFec_Click; cnnBDSumA reads the history database.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        cnnBDSumA.ConnectionString = modstrcnnBDAnv
        cnnBDSumA.Open()

        For intI = 0 To 3
            Try
                strPer = CType(davCdx.Item(intI)("aPer"), String)

            Catch ex As Exception
                strPer = ""
            End Try

            Select Case intI
                Case 0  'dia

                    intDia = mdatFecVta.Day

                    ' From the second day of the month the comparison total comes from vwAnvVtaTot
                    ' keyed by the previous day as yyyyMMdd. On the first day mdecVtaUltDia is used
                    ' instead.
                    If intDia > 1 Then
                        strFechaG = Format(mdatFecVta.AddDays(-1), "yyyyMMdd").ToString()
                        strSum = "SELECT SUM(avtImp) FROM vwAnvVtaTot WHERE avtFecha = @fecha"
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSumA)
                        cmdSum.Parameters.AddWithValue("@fecha", strFechaG)
                        Try
                            ' Any exception from the query or from converting its result leaves
                            ' the previous day total at 0.
                            decDiaA = cmdSum.ExecuteScalar()
                        Catch ex As Exception
                            decDiaA = 0
                        End Try
                    Else
                        decDiaA = mdecVtaUltDia
                    End If

                    ' decDia is the subtotal of all rows left after removing voided ('V') and 'f'
                    ' rows.
                    strSum = "SELECT SUM(PdvCdx_Sub) AS aSub FROM   PdvCdx " + _
                    " WHERE (NOT (PdvCdx_Vod = 'V')) AND (NOT (PdvCdx_Fwd = 'f'))"
                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                    Try
                        decDia = cmdSum.ExecuteScalar()
                    Catch ex As Exception
                        decDia = 0
                    End Try
                    ' Worked example: decDia 1200 and decDiaA 1000 give decDif 200 and decPor 20;
                    ' a previous total of 0 that makes the division throw gives 0 percent instead.
                    decDif = decDia - decDiaA
                    Try
                        decPor = (decDif / decDiaA) * 100
                    Catch ex As Exception
                        decPor = 0
                    End Try

                    davCdx.Item(intI)("aAnt") = decDiaA
                    davCdx.Item(intI)("aAct") = decDia
                    davCdx.Item(intI)("aDif") = decDif
                    davCdx.Item(intI)("aPor") = decPor

                Case 1  'semana
                    ' SET DATEFIRST 1 makes the server start weeks on Monday, like the DatePart
                    ' call below, so avtDia and intSem number weeks the same way.
                    strSum = "SET DATEFIRST 1; SELECT  AnvVtaTot_Fecha AS avtFecha, AnvVtaTot_Importe AS avtImp, { fn WEEK(AnvVtaTot_Fecha) } AS avtDia FROM AnvVtaTot"
                    ' Exhibe_Vtas runs strSum on cnnBDSumA, which was opened above, and leaves the
                    ' rows in davSum; if it fails, davSum is empty and both weekly history totals
                    ' come out 0.
                    Exhibe_Vtas()
                    intSem = DatePart(DateInterval.WeekOfYear, mdatFecVta, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)

                    ' Week 1 has no earlier week to scan, so mdecVtaUltSem supplies the previous
                    ' total; for week 10, only rows tagged 9 are added.
                    If intSem > 1 Then
                        intSem = intSem - 1
                        decSemA = 0
                        For intJ = 0 To davSum.Count - 1
                            If davSum.Item(intJ)("avtDia") = intSem Then
                                decSemA = decSemA + davSum.Item(intJ)("avtImp")
                            End If
                        Next
                    Else
                        decSemA = mdecVtaUltSem
                    End If

                    intSem = DatePart(DateInterval.WeekOfYear, mdatFecVta, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
                    decSem = 0
                    ' Sums this week's history rows, then adds decDia: history rows of 300 and 500
                    ' with decDia 200 give decSem 1000.
                    For intJ = 0 To davSum.Count - 1
                        If davSum.Item(intJ)("avtDia") = intSem Then
                            decSem = decSem + davSum.Item(intJ)("avtImp")
                        End If
                    Next

                    decSem = decSem + decDia
                    decDif = decSem - decSemA
                    Try
                        decPor = (decDif / decSemA) * 100
                    Catch ex As Exception
                        decPor = 0
                    End Try

                    davCdx.Item(intI)("aAnt") = decSemA
                    davCdx.Item(intI)("aAct") = decSem
                    davCdx.Item(intI)("aDif") = decDif
                    davCdx.Item(intI)("aPor") = decPor

                Case 2  'mes

                    intMes = mdatFecVta.Month
                    ' In month 1 the previous total comes from mdecVtaUltMes. Otherwise MONTH()
                    ' matches the month number only, so in month 5 every row dated in month 4 is
                    ' summed.
                    If intMes > 1 Then
                        intMes = intMes - 1
                        strSum = "SELECT SUM(AnvVtaTot_Importe) AS avtImp FROM AnvVtaTot WHERE MONTH(" + _
                            "AnvVtaTot_Fecha) = @mes"
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSumA)
                        cmdSum.Parameters.AddWithValue("@mes", intMes)
                        Try
                            decMesA = cmdSum.ExecuteScalar()
                        Catch ex As Exception
                            decMesA = 0
                        End Try
                    Else
                        decMesA = mdecVtaUltMes
                    End If

                    intMes = mdatFecVta.Month
                    strSum = "SELECT SUM(AnvVtaTot_Importe) AS avtImp FROM AnvVtaTot WHERE MONTH(" + _
                        "AnvVtaTot_Fecha) = @mes"

                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSumA)
                    cmdSum.Parameters.AddWithValue("@mes", intMes)
                    Try
                        decMes = cmdSum.ExecuteScalar()
                    Catch ex As Exception
                        decMes = 0
                    End Try

                    decMes = decMes + decDia

                    decDif = decMes - decMesA
                    Try
                        decPor = (decDif / decMesA) * 100
                    Catch ex As Exception
                        decPor = 0
                    End Try

                    davCdx.Item(intI)("aAnt") = decMesA
                    davCdx.Item(intI)("aAct") = decMes
                    davCdx.Item(intI)("aDif") = decDif
                    davCdx.Item(intI)("aPor") = decPor

                Case 3  'año

                    ' The previous year total always comes from mdecVtaUltAno, while the current
                    ' one sums every row of AnvVtaTot plus decDia.
                    decAnuA = mdecVtaUltAno
                    strSum = "SELECT SUM(AnvVtaTot_Importe) AS avtImp FROM AnvVtaTot"
                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSumA)
                    Try
                        decAnu = cmdSum.ExecuteScalar()
                    Catch ex As Exception
                        decAnu = 0
                    End Try
                    decAnu = decAnu + decDia
                    decDif = decAnu - decAnuA
                    Try
                        decPor = (decDif / decAnuA) * 100
                    Catch ex As Exception
                        decPor = 0
                    End Try

                    davCdx.Item(intI)("aAnt") = decAnuA
                    davCdx.Item(intI)("aAct") = decAnu
                    davCdx.Item(intI)("aDif") = decDif
                    davCdx.Item(intI)("aPor") = decPor
            End Select

        Next

        Finally
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        cnnBDSumA.Close()
        cnnBDSumA.Dispose()
        End Try


    End Sub
    ''' <summary>
    ''' Fills davSum with the result of whatever query the caller left in strSum. No parameters are
    ''' added, so strSum must be complete SQL.
    ''' </summary>
    Private Sub Exhibe_Vtas()

        Try
            ' cnnBDSumA must already be open. If the fill fails, davSum is set to an empty view.
            dapSum.SelectCommand = New SqlClient.SqlCommand(strSum, cnnBDSumA)
            dasSum = New DataSet()
            dapSum.Fill(dasSum, "tabSum")
            datSum = dasSum.Tables("tabSum")
            If Not dasSum Is Nothing Then
                davSum = New DataView
                davSum = dasSum.Tables("tabSum").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            davSum = New DataView(New DataTable())
        Finally
            ' The adapter and data set are disposed once the view is taken; davSum still refers to
            ' the filled table.
            dapSum.Dispose()
            dasSum.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the working sales database with the backup of the date picked in dtpFec. It clears
    ''' any earlier copy, copies BK plus the date stamp plus .zip into strPathTrfPdv, extracts it,
    ''' attaches it to the local instance and repoints modstrcnnBDPdv. If the backup is missing or
    ''' the attach fails, modstrcnnBDPdv and mdatFecVta return to modstrcnnBDPdvOri and datFecVta.
    ''' In network mode (mintRed 1) a local instance name is required before anything changes.
    ''' </summary>
    Private Sub btnInsFec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsFec.Click
        Cursor.Current = Cursors.WaitCursor

        If mintRed = 1 Then
            If mInstLoc = "" Then
                Beep()
                MessageBox.Show("debe definir una instancia local", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        GroupBox1.Enabled = False
        btnInsFec.Enabled = False
        mNomSuc = strNomSuc
        ' From here on, comparisons and reports use the picked date.
        mdatFecVta = dtpFec.Value.Date

        Try
            ' A restored copy exists only when the last picked date was not today, so only then is
            ' it detached and its files removed before a new one is loaded. The detach still names
            ' the copy restored last.
            If Today.Date.ToShortDateString <> datFecSel.Date.ToShortDateString Then
                Separar_BD()
                Borrar_Bd()
            End If
        Catch ex As Exception

        End Try

        btnInsFec.Enabled = False

        Select Case mintRed
            Case 0
                ' Mid(CurDir, 1, 2) keeps the drive of the current directory, for example C: from
                ' C:\App, so mode 0 reads backups from that drive's root; mode 1 reads the same
                ' folders through the c share of mServerPos.
                strPathVentaStd = Mid(CurDir, 1, 2) & "\SierraBDBak\Pdv"
                strPathVentaRes = Mid(CurDir, 1, 2) & "\JalsaRo\BDBak"
            Case 1
                strPathVentaStd = "\\" + mServerPos + "\c\SierraBDBak\Pdv"
                strPathVentaRes = "\\" + mServerPos + "\c\JalsaRo\BDBak"
        End Select
        ' Builds the date stamp as the year followed by a two-digit month and day, so month 7 and
        ' day 4 end in 0704; the zip is looked for under a folder named for the year.
        strFechaBK = dtpFec.Value.Year & Format(dtpFec.Value.Month, "00") & Format(dtpFec.Value.Day, "00")
        strBKaaaammdd = "BK" + strFechaBK + ".zip"
        strAno = dtpFec.Value.Year.ToString

        Try
            Directory.CreateDirectory(strPathTrfPdv)
        Catch ex As Exception
        End Try

        Select Case mintRed
            Case 0
                strFuente = Mid(CurDir, 1, 2) + "\SierraBDBak\Pdv\" + strAno + "\" + strBKaaaammdd
            Case 1
                strFuente = "\\" + mServerPos + "\c\SierraBDBak\Pdv\" + strAno + "\" + strBKaaaammdd
        End Select

        ' Character 120 of mVecPdv set to "1" picks the JalsaRo backup folder, and any other
        ' value picks the standard folder. The Boolean test meets the labels "0" and "1" as False
        ' and True. This choice replaces the path set just above.
        Select Case Mid(mVecPdv, 120, 1) = "1"
            Case "0"
                strFuente = strPathVentaStd + "\" + strAno + "\" + strBKaaaammdd
            Case "1"

                strFuente = strPathVentaRes + "\" + strAno + "\" + strBKaaaammdd
        End Select

        strDestino = strPathTrfPdv + "\" + strBKaaaammdd
        ' Clears leftover zip and extracted files, so the copy and the extraction start from an
        ' empty transfer folder.
        Borrar_Bd()

        Try
            ' A copy failure is not reported here; the existence check below turns it into the "No
            ' existe la venta" message.
            FileCopy(strFuente, strDestino)
        Catch ex As Exception
        End Try

        If File.Exists(strDestino) Then
        Else
            Beep()
            MessageBox.Show("No existe la venta", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            modstrcnnBDPdv = modstrcnnBDPdvOri
            mdatFecVta = datFecVta
            GroupBox1.Enabled = True
            Exit Sub
        End If

        Descompacta_Bk()
        ' The target database is BDPdv plus the date stamp on the local instance. Pooling is off,
        ' so closed connections do not keep the database busy when it is later detached.
        modstrcnnBDPdv = "Data Source=" + mInstLoc + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=BDPdv" + strFechaBK + ";POOLING=FALSE"
        ' Must run before Adjuntar_BD, because it builds the attach command and master connection
        ' string that Adjuntar_BD reads, and the detach command that Separar_BD uses later.
        Asignar_conexion()

        Adjuntar_BD()
        ' A failed attach (a failed extraction ends there too) has shown its error: back to today.
        If bolError Then
            modstrcnnBDPdv = modstrcnnBDPdvOri
            mdatFecVta = datFecVta
            Cursor.Current = Cursors.Default
            GroupBox1.Enabled = True
            Exit Sub
        End If
        ' With the copy attached, ActualizaBDPdv.AutVerPdv gets the copy's own connection string,
        ' and its return value overwrites bolError.
        bolError = ActualizaBDPdv.AutVerPdv(strCnnBD)
        Cursor.Current = Cursors.Default
        GroupBox1.Enabled = True
        Beep()

    End Sub
    ''' <summary>
    ''' Runs the sp_attach_db command from Asignar_conexion on the master database of the local
    ''' instance. bolError is cleared first and set only when opening or executing fails, after the
    ''' error is shown; btnInsFec_Click reads it to decide whether to roll back.
    ''' </summary>
    Private Sub Adjuntar_BD()
        bolError = False
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBd
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolError = True
        Finally
            cmdDatos.Dispose()
        End Try

        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub

    ''' <summary>
    ''' Detaches the database named in strDesconecBD through master; the 'true' argument skips the
    ''' statistics update before detaching. All errors are ignored, since the callers also run this
    ''' when nothing is attached.
    ''' </summary>
    Private Sub Separar_BD()
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strDesconecBD
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try

        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub
    ''' <summary>
    ''' Empties the transfer folder of the extracted BDPdv folder and the zip files. Each step has
    ''' its own Try, so one failure does not stop the next. Both callers run Separar_BD first,
    ''' because SQL Server keeps an attached database's files open and they could not be deleted.
    ''' </summary>
    Private Sub Borrar_Bd()

        Try
            ChDir(strPathTrfPdv)
        Catch ex As Exception
        End Try

        Try
            Directory.Delete(strPathTrfPdv + "\BDPdv", True)
        Catch ex As Exception
        End Try
        Try
            ' Kill names the transfer folder in its pattern, so it does not rely on the ChDir
            ' above.
            Kill(strPathTrfPdv & "\*.zip")
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens the copied zip and extracts its .MDF and .LDF files with strPathTrfPdv as the base
    ''' folder. Extraction errors are dropped and show up later as a failed attach. ChDir sits
    ''' outside the Try, so a missing transfer folder throws to the caller.
    ''' </summary>
    Private Sub Descompacta_Bk()

        ChDir(strPathTrfPdv)
        Try
            strZip = strPathTrfPdv + "\" + strBKaaaammdd
            ZipForge1.FileName = strZip
            ZipForge1.OpenArchive(System.IO.FileMode.Open)
            ZipForge1.BaseDir = strPathTrfPdv
            ZipForge1.ExtractFiles("*.MDF")
            ZipForge1.ExtractFiles("*.LDF")
        Catch ex As Exception
        Finally
            ZipForge1.CloseArchive()
        End Try
    End Sub

    ''' <summary>
    ''' Every string built here depends on strFechaBK, so that must be set first; the attach expects
    ''' the files at strPathTrfPdv\BDPdv\ with the _Data.mdf and _Log.ldf suffixes.
    ''' </summary>
    Private Sub Asignar_conexion()
        modstrBDPdv = "BDPdv" + strFechaBK
        strConecBd = "EXEC sp_attach_db '" + modstrBDPdv + "', '" + strPathTrfPdv + "\BDPdv\" + _
        modstrBDPdv + "_Data.mdf', '" + strPathTrfPdv + "\BDPdv\" + modstrBDPdv + "_Log.ldf'"
        strDesconecBD = "EXEC sp_detach_db '" + modstrBDPdv + "', 'true'"

        strCnnBD = "Data Source=" + mInstLoc + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDPdv + ";POOLING=FALSE"
        strCnnBDm = "Data Source=" + mInstLoc + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=master"

    End Sub

    ''' <summary>
    ''' datFecSel keeps the picked date for btnInsFec_Click. Picking today undoes a restore: the
    ''' copy is detached and deleted, and the original connection, branch name (strNomSucA) and date
    ''' come back. Any other date only enables the restore button.
    ''' </summary>
    Private Sub dtpFec_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        Try
            datFecSel = dtpFec.Value.Date
        Catch ex As Exception
            datFecSel = Today.Date
        End Try
        Try
            If Today.Date.ToShortDateString = dtpFec.Value.Date.ToShortDateString Then
                Separar_BD()
                Borrar_Bd()
                btnInsFec.Enabled = False
                modstrcnnBDPdv = modstrcnnBDPdvOri
                mNomSuc = strNomSucA
                mdatFecVta = datFecVta
            Else
                btnInsFec.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Looks up branch mSuc in PdvSuc through modstrcnnBDPdv and keeps the second column, trimmed,
    ''' in strNomSuc; bolExiste is True only when a row is read. mNomSuc and strNomSuc are cleared
    ''' first, so a failed or empty lookup leaves them empty.
    ''' </summary>
    Private Sub Leer_Suc()

        Try
            bolExiste = False
            mNomSuc = ""
            strNomSuc = ""
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvSuc WHERE PdvSuc_Cve = @cve"
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            cmdPdv.Parameters.AddWithValue("@cve", mSuc)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand.Parameters.AddWithValue("@cve", mSuc)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        ' A NULL name makes GetString throw; the branch still counts as found,
                        ' with an empty name.
                        strNomSuc = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        strNomSuc = ""
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception

        Finally
            If Not cmdPdv Is Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads vwEmp into davEmp from the working database, using mTimeOut as the command timeout. On
    ''' failure the error is shown and davEmp keeps whatever view it already had.
    ''' </summary>
    Private Sub Exhibe_Emp()

        Try
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            strEmp = "SELECT * FROM vwEmp "

            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDEmp)
            dasEmp = New DataSet()
            dapEmp.SelectCommand.CommandTimeout = mTimeOut
            dapEmp.Fill(dasEmp, "tabEmp")

            datEmp = dasEmp.Tables("tabEmp")

            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try

    End Sub
End Class
