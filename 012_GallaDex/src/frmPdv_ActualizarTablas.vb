' Copies prices from the temporary price columns of PdvPlu into its active price columns, clears
' one temporary column, or restores active prices from a CSV backup. On load the whole vwPlu view
' is read once into davPlu, and every later operation walks that in-memory view row by row. The
' copy runs in this order: password check, count query, confirmation, CSV backup of the current
' prices, then one parameterized UPDATE per row through Actualizar_Tabla, Actualizar_Precio and
' Actualiza_datos. Those three methods pass data through form fields (intI, strPluX, decPre,
' intTabT, intTabA, strDatos) rather than arguments. Every finished operation is logged through
' Registra_seguridad.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Public Class frmPdv_ActualizarTablas
    ''' <summary>
    ''' Shared by the copy, clear and restore operations, each of which sets the connection string,
    ''' opens, then closes and disposes it; Actualiza_datos assumes it is already open when called.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection
    ''' <summary>
    ''' Used only for the count query in btnACt_Click.
    ''' </summary>
    Dim cnnBDSum As New SqlConnection
    Dim cnnBDPlu As New SqlConnection
    Dim cnnBDPluT As New SqlConnection
    Dim cnnBDPluX As New SqlConnection
    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String
    Dim dapPlu As New SqlDataAdapter
    Dim cmdPlu As New SqlCommand
    Dim darPlu As SqlDataReader
    Dim dasPlu As New DataSet
    ''' <summary>
    ''' DefaultView of the vwPlu rows loaded in Cargar_Plus; the backup, copy and restore-count
    ''' logic index it by intI, so its row order is the order of updates and of lines in the backup
    ''' file.
    ''' </summary>
    Dim davPlu As New DataView
    Dim datPlu As New DataTable
    Dim strPlu As String
    Dim dapPluT As New SqlDataAdapter
    Dim cmdPluT As New SqlCommand
    Dim darPluT As SqlDataReader
    Dim dasPluT As New DataSet
    Dim davPluT As New DataView
    Dim datPluT As New DataTable
    Dim strPluT As String
    Dim dapPluX As New SqlDataAdapter
    Dim cmdPluX As New SqlCommand
    Dim darPluX As SqlDataReader
    Dim dasPluX As New DataSet
    Dim davPluX As New DataView
    Dim datPluX As New DataTable
    Dim strPluX As String
    ''' <summary>
    ''' SQL text that Actualiza_datos executes; callers assign it immediately before each call.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim strSum As String
    Dim cmdSum As New SqlCommand
    Private intMax As Integer
    ''' <summary>
    ''' Row index shared between the loops in btnACt_Click and Actualizar_Tabla, which reads
    ''' davPlu(intI) instead of receiving the row as an argument.
    ''' </summary>
    Private intI As Integer
    Private intP As Integer
    Private Respuesta
    Private strCvePlu As String
    Private strPlu0 As String
    Private strPlu1 As String
    ''' <summary>
    ''' Temporary price read by Actualizar_Tabla and tested by Actualizar_Precio; 0 also stands for
    ''' a value that could not be converted.
    ''' </summary>
    Private decPre As Decimal
    Private decPre1 As Decimal
    Private decPre2 As Decimal
    Private decPre3 As Decimal
    Private decPre4 As Decimal
    Private decPre5 As Decimal
    Private decPre6 As Decimal
    Private decPre7 As Decimal
    Private decPre8 As Decimal
    Private decPre9 As Decimal
    Private decPrk1 As Decimal
    Private decPrk2 As Decimal
    Private decPrk3 As Decimal
    Private decPrk4 As Decimal
    Private decPrk5 As Decimal
    Private decPrk6 As Decimal
    Private decPrk7 As Decimal
    Private decPrk8 As Decimal
    Private decPrk9 As Decimal
    Private bLoad As Boolean = True
    Private dr1 As DataRow
    ''' <summary>
    ''' intTabT selects the source column aPrk1..aPrk9 and intTabA the target column
    ''' PdvPlu_Pre1..Pre9; a value outside 1 to 9 matches no case and nothing is read or written.
    ''' </summary>
    Private intTabT As Integer, intTabA As Integer
    Private intTotPlus As Integer, intTotPlusZero As Integer
    ''' <summary>
    ''' intKont is the backup line count from Calcular_registros; strArch and strTxt hold the backup
    ''' file path.
    ''' </summary>
    Private intKont As Integer, strArch As String, strTxt As String
    Private strLinea As String
    ''' <summary>
    ''' Loads the PLU view first so davPlu and intTotPlus are ready before any button is used, then
    ''' sets both table selectors to 1; bLoad turns False only after that setup, and a missing logo
    ''' or icon is silently ignored.
    ''' </summary>
    Private Sub frmPdv_ActualizarTablas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cargar_Plus()
        nudPre.Value = 1
        nudTem.Value = 1
        bLoad = False
        If mRes = 1 Then
            Dim ft As New claseResizeForm
            ft.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        '//Exhibe logo del cliente, establecido en SetUp.
        Dim clg As New claseLogoSierra
        clg.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = clg.clase_picLogo1c
        Catch ex As Exception
        End Try
        '//Exhibe el icono del sistema
        Try
            Me.Icon = clg.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies temporary prices into active prices after a password check and a confirmation: one
    ''' pair of tables (nudTem into nudPre) when chkTodo is unchecked, or table n into table n for
    ''' every n from 1 to 9 when it is checked.
    ''' </summary>
    Private Sub btnACt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnACt.Click
        Dim bPasa As Boolean = True
        Dim strAcc As String
        Dim claveEntrada As String
        claveEntrada = InputBox("Sólo personal autorizado...", "Clave de acceso...")
        ' The expected password is modClaveLicencia followed by today's day of month padded to two
        ' digits, so it changes daily: on day 5 StrDup(2 - 1, "0") gives "0" and the suffix is
        ' "05"; on day 17 StrDup(0, "0") is empty and the suffix is "17".
        strAcc = StrDup(2 - Len(Today.Day.ToString), "0").ToString + Today.Day.ToString
        If claveEntrada <> modClaveLicencia + strAcc Then
            Beep()
            MessageBox.Show("Contraseña inválida.", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Builds the count query for the chosen temporary table; if executing it fails the count
        ' becomes 0. The count only feeds the confirmation text and does not limit which rows are
        ' updated.
        Asignar_Select()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        ' The connection string is assigned before each Open because this field is disposed at the
        ' end of every click and is reused on the next one.
        cnnBDSum.Open()
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intTotPlusZero = CType(cmdSum.ExecuteScalar, Integer)
        Catch ex As Exception
            intTotPlusZero = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        Beep()
        ' bPasa is always True, so Case Not bPasa matches an unchecked chkTodo (False) and Case
        ' bPasa a checked one; the same pattern selects the copy branch and the log text below.
        Select Case chkTodo.Checked
            Case Not bPasa
                Respuesta = MessageBox.Show("CUIDADO! Este proceso es muy delicado." + Chr(13) + Chr(13) + _
                              "Esta solicitando sustituir los precios de la" + Chr(13) + _
                              "tabla temporal " + nudTem.Value.ToString + ", en la Tabla de Precios " + nudPre.Value.ToString + "." + Chr(13) + _
                              "Estos precios entran en línea automáticamente. " + Chr(13) + _
                              "Los precios en cero, no se sustituyen." + Chr(13) + _
                              "En total son " + intTotPlusZero.ToString + " de " + intTotPlus.ToString + " Plus." + Chr(13) + _
                              "Nota:  Se recomienda tener un respaldo, antes de actualizar." + Chr(13) + Chr(13) + _
                              "Confirmar...", _
                              "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Case bPasa
                Respuesta = MessageBox.Show("CUIDADO! Este proceso es muy delicado." + Chr(13) + Chr(13) + _
                             "Está solicitando sustituir los precios de todas" + Chr(13) + _
                             "las Tablas temporales, en las Tablas de Precios. " + Chr(13) + _
                             "( De 1 a 1, de 2 a 2, de 3 a 3, ... de 9 a 9 )" + Chr(13) + _
                             "Los precios en cero, no se sustituyen." + Chr(13) + _
                             "Nota:  Se recomienda tener un respaldo, antes de actualizar.." + Chr(13) + Chr(13) + _
                             "Confirmar...", _
                             "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        End Select

        If Respuesta = vbYes Then
            ' The backup is written before any update, from davPlu; davPlu is not reloaded after
            ' updating, so the file holds the prices as read when the form loaded.
            Respaldar_Plus()
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            Select Case chkTodo.Checked
                Case Not bPasa
                    ' Here the progress bar advances once per row, while in the all-tables branch
                    ' it advances once per table, with a maximum of 9.
                    intMax = davPlu.Count
                    Parametros_ProgressBar()
                    intTabT = CInt(nudTem.Value)
                    intTabA = CInt(nudPre.Value)
                    For intI = 0 To davPlu.Count - 1 Step 1
                        PBar1.PerformStep()
                        Try
                            strPluX = davPlu(intI)("aCve").Trim
                        Catch ex As Exception
                            strPluX = ""
                        End Try
                        ' Only 5-character keys not starting with "9" are copied: "01234" is
                        ' processed, while "91234" and "1234" are skipped. The backup, by
                        ' contrast, also includes 5-character keys that start with "9".
                        If Len(strPluX) = 5 Then
                            If Mid(strPluX, 1, 1) <> "9" Then
                                Actualizar_Tabla()
                            End If
                        End If
                    Next
                Case bPasa
                    intMax = 9
                    Parametros_ProgressBar()
                    ' Source and target are set to the same n, so temporary table 3 goes into
                    ' price column 3; the inner loop reuses intI over all rows for each n, making
                    ' nine full passes over davPlu.
                    For intP = 1 To 9 Step 1
                        PBar1.PerformStep()
                        intTabT = intP
                        intTabA = intP
                        For intI = 0 To davPlu.Count - 1 Step 1
                            Try
                                strPluX = davPlu(intI)("aCve").Trim
                            Catch ex As Exception
                                strPluX = ""
                            End Try
                            If Len(strPluX) = 5 Then
                                If Mid(strPluX, 1, 1) <> "9" Then
                                    Actualizar_Tabla()
                                End If
                            End If
                        Next
                    Next
            End Select
            PBar1.Visible = False
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
            '//Registra actividad en Bitácora
            Select Case chkTodo.Checked
                Case Not bPasa
                    strTipo = "P"
                    strActividad = "Proceso automático:  Actualización de precios tabla temporal  " + nudTem.Value.ToString + _
                        "  a tabla actual  " + nudPre.Value.ToString

                Case bPasa
                    strTipo = "P"
                    strActividad = "Proceso automático:  Actualización de precios de todas las tablas temporales, en tablas actuales.  "

            End Select
            ' strTipo and strActividad, set just above according to chkTodo, are what
            ' Registra_seguridad records.
            Registra_seguridad()
            Beep()
            MessageBox.Show("Fin de actualización...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)


        End If

    End Sub

    ''' <summary>
    ''' Writes one line per davPlu row whose trimmed key has 5 characters, as key, aPre1 through
    ''' aPre9, then aNomL, separated by commas; any previous file is deleted first and a failed
    ''' delete is ignored.
    ''' </summary>
    Private Sub Respaldar_Plus()
        intMax = davPlu.Count
        Parametros_ProgressBar()
        ' Drive of the current directory (its first two characters, such as "C:") plus a fixed
        ' relative path; the restore button builds the same path, so both must change together.
        strArch = Mid(CurDir(), 1, 2) + "\SierraDocs\BakCatPlu.csv"
        Try
            Kill(strArch)
        Catch ex As Exception

        End Try
        ' File number 1 is also used by the restore and by Calcular_registros, so it must be
        ' closed before any of them opens it again.
        FileOpen(1, strArch, OpenMode.Output)
        For intI = 0 To davPlu.Count - 1 Step 1
            PBar1.PerformStep()
            Try
                strCvePlu = davPlu(intI)("aCve").Trim
            Catch ex As Exception
                strCvePlu = ""
            End Try
            If strCvePlu <> "" Then
                If Len(strCvePlu) = 5 Then
                    ' The key is written untrimmed even though the filter used the trimmed value;
                    ' the restore trims field 0 again when reading.
                    strLinea = davPlu(intI)("aCve") & ","
                    strLinea = strLinea + davPlu(intI)("aPre1").ToString + ","
                    strLinea = strLinea + davPlu(intI)("aPre2").ToString + ","
                    strLinea = strLinea + davPlu(intI)("aPre3").ToString + ","
                    strLinea = strLinea + davPlu(intI)("aPre4").ToString + ","
                    strLinea = strLinea + davPlu(intI)("aPre5").ToString + ","
                    strLinea = strLinea + davPlu(intI)("aPre6").ToString + ","
                    strLinea = strLinea + davPlu(intI)("aPre7").ToString + ","
                    strLinea = strLinea + davPlu(intI)("aPre8").ToString + ","
                    strLinea = strLinea + davPlu(intI)("aPre9").ToString + ","
                    ' aNomL becomes field 10, and the restore reads only fields 0 through 9, so
                    ' commas inside the name do not shift any price.
                    strLinea = strLinea & davPlu(intI)("aNomL")
                    Actualizar_Linea()
                End If
            End If
        Next
        FileClose(1)
        PBar1.Visible = False


    End Sub

    ''' <summary>
    ''' Writes strLinea to file 1; a failed Print is swallowed, but PrintLine still runs afterwards,
    ''' so each call ends one line.
    ''' </summary>
    Private Sub Actualizar_Linea()
        Try
            Print(1, strLinea)
        Catch ex As Exception

        End Try

        PrintLine(1)
    End Sub

    ''' <summary>
    ''' Chooses the count of vwPlu rows whose aPrk column for the temporary table selected in nudTem
    ''' is greater than '0'; if nudTem is outside 1 to 9, strSum keeps its previous text.
    ''' </summary>
    Private Sub Asignar_Select()
        Select Case nudTem.Value
            Case Is = 1
                strSum = "SELECT COUNT(aCve) FROM vwPlu WHERE aPrk1 > '0'"
            Case Is = 2
                strSum = "SELECT COUNT(aCve) FROM vwPlu WHERE aPrk2 > '0'"
            Case Is = 3
                strSum = "SELECT COUNT(aCve) FROM vwPlu WHERE aPrk3 > '0'"
            Case Is = 4
                strSum = "SELECT COUNT(aCve) FROM vwPlu WHERE aPrk4 > '0'"
            Case Is = 5
                strSum = "SELECT COUNT(aCve) FROM vwPlu WHERE aPrk5 > '0'"
            Case Is = 6
                strSum = "SELECT COUNT(aCve) FROM vwPlu WHERE aPrk6 > '0'"
            Case Is = 7
                strSum = "SELECT COUNT(aCve) FROM vwPlu WHERE aPrk7 > '0'"
            Case Is = 8
                strSum = "SELECT COUNT(aCve) FROM vwPlu WHERE aPrk8 > '0'"
            Case Is = 9
                strSum = "SELECT COUNT(aCve) FROM vwPlu WHERE aPrk9 > '0'"

        End Select
    End Sub

#Region "PLU "

    ''' <summary>
    ''' Reads all of vwPlu into table tabPlu and exposes its DefaultView as davPlu; the dataset and
    ''' connection are disposed in Finally, yet the later loops still read rows through davPlu. On
    ''' error a message is shown and davPlu keeps its previous view; intTotPlus is the row count
    ''' shown in the single-table confirmation.
    ''' </summary>
    Private Sub Cargar_Plus()
        ' Propósito: Carga la vista de PLUs
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM vwPlu "
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")

            If (dasPlu IsNot Nothing) Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        intTotPlus = davPlu.Count
    End Sub
#End Region


    ''' <summary>
    ''' Reads the aPrk column numbered intTabT from row intI into decPre; a DBNull or non-numeric
    ''' value makes CDec throw and becomes 0, which Actualizar_Precio then skips, so an empty
    ''' temporary price never overwrites an active one.
    ''' </summary>
    Private Sub Actualizar_Tabla()

        Select Case intTabT
            Case Is = 1
                Try
                    decPre = CDec(davPlu(intI)("aPrk1"))
                Catch ex As Exception
                    decPre = 0
                End Try
                Actualizar_Precio()

            Case Is = 2
                Try
                    decPre = CDec(davPlu(intI)("aPrk2"))
                Catch ex As Exception
                    decPre = 0
                End Try
                Actualizar_Precio()

            Case Is = 3
                Try
                    decPre = CDec(davPlu(intI)("aPrk3"))
                Catch ex As Exception
                    decPre = 0
                End Try
                Actualizar_Precio()

            Case Is = 4
                Try
                    decPre = CDec(davPlu(intI)("aPrk4"))
                Catch ex As Exception
                    decPre = 0
                End Try
                Actualizar_Precio()

            Case Is = 5
                Try
                    decPre = CDec(davPlu(intI)("aPrk5"))
                Catch ex As Exception
                    decPre = 0
                End Try
                Actualizar_Precio()

            Case Is = 6
                Try
                    decPre = CDec(davPlu(intI)("aPrk6"))
                Catch ex As Exception
                    decPre = 0
                End Try
                Actualizar_Precio()

            Case Is = 7
                Try
                    decPre = CDec(davPlu(intI)("aPrk7"))
                Catch ex As Exception
                    decPre = 0
                End Try
                Actualizar_Precio()

            Case Is = 8
                Try
                    decPre = CDec(davPlu(intI)("aPrk8"))
                Catch ex As Exception
                    decPre = 0
                End Try
                Actualizar_Precio()

            Case Is = 9
                Try
                    decPre = CDec(davPlu(intI)("aPrk9"))
                Catch ex As Exception
                    decPre = 0
                End Try
                Actualizar_Precio()

        End Select
    End Sub
    Private Sub Actualizar_Precio()
        ' Built before strPluX is overwritten with SQL text, so @Cve captures the row key; moving
        ' this line below any of the assignments would send the SQL text as the key.
        Dim parPrecio() As SqlParameter = {New SqlParameter("@Pre", decPre), New SqlParameter("@Cve", strPluX)}
        ' Only positive prices are written, into PdvPlu_Pre{intTabA} of the row whose PdvPlu_Cve
        ' equals the key: decPre 12.5 with intTabA 2 sets PdvPlu_Pre2 to 12.5, while 0 leaves the
        ' row untouched.
        Select Case intTabA
            Case Is = 1
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre1 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos(parPrecio)
                End If
            Case Is = 2
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre2 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos(parPrecio)
                End If
            Case Is = 3
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre3 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos(parPrecio)
                End If
            Case Is = 4
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre4 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos(parPrecio)
                End If
            Case Is = 5
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre5 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos(parPrecio)
                End If
            Case Is = 6
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre6 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos(parPrecio)
                End If
            Case Is = 7
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre7 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos(parPrecio)
                End If
            Case Is = 8
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre8 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos(parPrecio)
                End If
            Case Is = 9
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre9 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos(parPrecio)
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Runs strDatos as a non-query on cnnBDPdv, which the caller must already have opened;
    ''' parameters are optional so the clear button can run plain SQL. An error is shown for that
    ''' command only and the calling loop continues with the next row.
    ''' </summary>
    Private Sub Actualiza_datos(Optional ByVal parametros() As SqlParameter = Nothing)
        ' Propósito: Actualiza la base de datos
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            ' Callers build a new parameter array for each row, so each array is added to only one
            ' command.
            If parametros IsNot Nothing Then cmdDatos.Parameters.AddRange(parametros)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sets the bar to range 0..intMax with step 1; callers assign intMax first, as the row count,
    ''' the backup line count or 9.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    'REGISTRA OPERACIONES Y ACTIVIDADES PARA BITÁCORA DE OPERACIONES
    Sub Registra_seguridad()
        ' Copies the current user's number and name plus strTipo and strActividad into claRegSeg
        ' and then calls its Registra_Seguridad; callers must set strTipo and strActividad just
        ' before calling.
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub
    ''' <summary>
    ''' Returns NULL for blank input; otherwise trims and wraps the value in single quotes, doubling
    ''' embedded quotes, so "a'b" becomes "'a''b'". The clear button passes the integer 0, which
    ''' converts to "0" and yields "'0'".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor.Trim + "'"
    End Function

    ''' <summary>
    ''' After confirmation sets the temporary column PdvPlu_Prk{nudTem} to '0'; the UPDATE has no
    ''' WHERE clause, so every row of PdvPlu is affected, and the backup file holds only active
    ''' prices, not these.
    ''' </summary>
    Private Sub CortarToolStripButton_Click(sender As Object, e As EventArgs) Handles CortarToolStripButton.Click
        'quita los precios de la tabla temporal con el switch correspondiente
        Beep()
        Respuesta = MessageBox.Show("CUIDADO!, Este proceso es muy delicado " + Chr(13) + Chr(13) + _
                       "Está solicitando borrar todos los precios de la " + Chr(13) + _
                       "tabla temporal " + nudTem.Value.ToString + "." + Chr(13) + _
                       "Nota: Se recomienda tener un respaldo, antes de borrar." + Chr(13) + Chr(13) + _
                        "Confirmar...", _
                        "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            Select Case nudTem.Value
                Case Is = 1
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Prk1 = " + PreparaStr(0)
                Case Is = 2
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Prk2 = " + PreparaStr(0)
                Case Is = 3
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Prk3 = " + PreparaStr(0)
                Case Is = 4
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Prk4 = " + PreparaStr(0)
                Case Is = 5
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Prk5 = " + PreparaStr(0)
                Case Is = 6
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Prk6 = " + PreparaStr(0)
                Case Is = 7
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Prk7 = " + PreparaStr(0)
                Case Is = 8
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Prk8 = " + PreparaStr(0)
                Case Is = 9
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Prk9 = " + PreparaStr(0)

            End Select
            dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
            strDatos = strPluX

            ' The connection string is set again because cnnBDPdv may have been disposed by an
            ' earlier operation on this form.
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            Actualiza_datos()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
            '//Registra actividad en Bitácora
            strTipo = "B"
            ' This entry is logged with type "B", distinct from the "P" used by the copy and
            ' restore.
            strActividad = "Proceso automático:  Se inició tabla de precios temporales " + nudTem.Value.ToString
            Registra_seguridad()
            Beep()
            MessageBox.Show("Tabla de precios temporales " + nudTem.Value.ToString + " inicializada.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same daily password as the copy button, then counts the backup lines, confirms, and
    ''' overwrites all nine active prices of each key listed in the backup.
    ''' </summary>
    Private Sub RestaurarToolStripButton1_Click(sender As Object, e As EventArgs) Handles RestaurarToolStripButton1.Click
        Dim strAcc As String
        Dim claveEntrada As String
        Dim laSplit() As String
        claveEntrada = InputBox("Sólo personal autorizado...", "Clave de acceso...")
        strAcc = StrDup(2 - Len(Today.Day.ToString), "0").ToString + Today.Day.ToString
        If claveEntrada <> modClaveLicencia + strAcc Then
            Beep()
            MessageBox.Show("Contraseña inválida.", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        strArch = Mid(CurDir(), 1, 2) + "\SierraDocs\BakCatPlu.csv"
        strTxt = strArch
        ' Calcular_registros opens and closes file 1 itself, so it must finish before file 1 is
        ' reopened below; when the file is missing it reports 0 and the existence check after
        ' confirmation stops the process.
        Calcular_registros()
        Cursor.Current = Cursors.Default
        Respuesta = MessageBox.Show("Este proceso restaura los precios del último archivo " + Chr(13) + _
                                    "respaldado " + strTxt + Chr(13) + _
                                    "Total: " + intKont.ToString + " PLUs" + Chr(13) + Chr(13) + _
                                    "Confirmar...", _
                                    "Restaurar precios.", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If Respuesta = vbYes Then
            If System.IO.File.Exists(strArch) = False Then
                Beep()
                MessageBox.Show("No existe el archivo " + strArch)
                Exit Sub
            Else
                intMax = intKont
                Parametros_ProgressBar()
                '//Graba Pdv
                cnnBDPdv.ConnectionString = modstrcnnBDPdv
                cnnBDPdv.Open()
                FileOpen(1, strArch, OpenMode.Input)
                While (Not EOF(1))
                    PBar1.PerformStep()
                    strLinea = LineInput(1)
                    ' Field 0 is the key and fields 1 to 9 the prices; each price is converted
                    ' implicitly from text and becomes 0 when missing or non-numeric, so
                    ' "01234,10,12,,..." gives decPre1 10, decPre2 12 and decPre3 0.
                    laSplit = Split(strLinea, ",")
                    Try
                        strCvePlu = laSplit(0).Trim
                    Catch ex As Exception
                        strCvePlu = ""
                    End Try
                    Try
                        decPre1 = laSplit(1)
                    Catch ex As Exception
                        decPre1 = 0
                    End Try
                    Try
                        decPre2 = laSplit(2)
                    Catch ex As Exception
                        decPre2 = 0
                    End Try
                    Try
                        decPre3 = laSplit(3)
                    Catch ex As Exception
                        decPre3 = 0
                    End Try
                    Try
                        decPre4 = laSplit(4)
                    Catch ex As Exception
                        decPre4 = 0
                    End Try
                    Try
                        decPre5 = laSplit(5)
                    Catch ex As Exception
                        decPre5 = 0
                    End Try
                    Try
                        decPre6 = laSplit(6)
                    Catch ex As Exception
                        decPre6 = 0
                    End Try
                    Try
                        decPre7 = laSplit(7)
                    Catch ex As Exception
                        decPre7 = 0
                    End Try
                    Try
                        decPre8 = laSplit(8)
                    Catch ex As Exception
                        decPre8 = 0
                    End Try
                    Try
                        decPre9 = laSplit(9)
                    Catch ex As Exception
                        decPre9 = 0
                    End Try
                    ' Unlike the copy, zero prices are written here too, so all nine columns for
                    ' the key take the backup values exactly; lines with an empty key are skipped,
                    ' and a key absent from PdvPlu updates no row.
                    If strCvePlu <> "" Then
                        Dim parPrecios() As SqlParameter = {New SqlParameter("@Pre1", decPre1), New SqlParameter("@Pre2", decPre2), _
                            New SqlParameter("@Pre3", decPre3), New SqlParameter("@Pre4", decPre4), New SqlParameter("@Pre5", decPre5), _
                            New SqlParameter("@Pre6", decPre6), New SqlParameter("@Pre7", decPre7), New SqlParameter("@Pre8", decPre8), _
                            New SqlParameter("@Pre9", decPre9), New SqlParameter("@Cve", strCvePlu)}
                        strPlu = "UPDATE PdvPlu SET PdvPlu_Pre1 = @Pre1" + _
                        " ,PdvPlu_Pre2 = @Pre2" + _
                        " ,PdvPlu_Pre3 = @Pre3" + _
                        " ,PdvPlu_Pre4 = @Pre4" + _
                        " ,PdvPlu_Pre5 = @Pre5" + _
                        " ,PdvPlu_Pre6 = @Pre6" + _
                        " ,PdvPlu_Pre7 = @Pre7" + _
                        " ,PdvPlu_Pre8 = @Pre8" + _
                        " ,PdvPlu_Pre9 = @Pre9" + _
                        " WHERE PdvPlu_Cve = @Cve"
                        dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPdv)
                        strDatos = strPlu
                        Actualiza_datos(parPrecios)
                    End If

                End While
                ' Connection and file are closed only after the whole file has been read.
                cnnBDPdv.Close()
                cnnBDPdv.Dispose()

                FileClose(1)
                PBar1.Visible = False
                strTipo = "P"
                strActividad = "Proceso automático:  Se restauraron precios."
                Registra_seguridad()
                Beep()
                MessageBox.Show("Precios restaurados.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If


        End If
    End Sub
    ''' <summary>
    ''' Counts the lines of strTxt through file number 1 so the progress bar maximum matches the
    ''' number of PerformStep calls in the restore loop; the count is 0 when the file does not
    ''' exist.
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
End Class
