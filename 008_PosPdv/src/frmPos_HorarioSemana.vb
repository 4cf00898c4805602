' Shows an employee's shift hours for the seven days starting tomorrow, read from PdvTur by
' employee key mEmp and day of the year, and can print them through a report form. Leer_Horario
' and Nombre_DelDia talk to their callers through shared fields: callers set intDiaAno and
' intDiaSem first, then read strHor1, strHor2, bolExisteHor and strDia. Leer_Horario needs
' cnnBDHor to be open already. Printing fills a second view, davCdx2, with one row for each day
' that has a shift. When flag 61 of mVecPos is set, two buttons are styled from rows of vwBas.
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D

Public Class frmPos_HorarioSemana

    ''' <summary>
    ''' Shared by Load, Exhibe_Semana and Asignar_Cdx2. Each one sets the connection string, opens
    ''' the connection, runs all its Leer_Horario calls, then closes and disposes it.
    ''' </summary>
    Dim cnnBDHor As New SqlClient.SqlConnection
    Dim cnnBDCdx As New SqlClient.SqlConnection
    Dim cnnBDCdx2 As New SqlClient.SqlConnection
    Dim cnnBDBas7 As New SqlClient.SqlConnection

    Dim dapBas7 As New SqlClient.SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlClient.SqlDataReader
    Dim cmdBas7 As New SqlClient.SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable

    Dim dapHor As New SqlClient.SqlDataAdapter
    Dim cmdHor As New SqlClient.SqlCommand
    Dim darHor As SqlClient.SqlDataReader
    Dim dasHor As New DataSet
    Dim davHor As New DataView
    Dim datHor As New DataTable
    Dim strHor As String

    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim strCdx As String

    Dim dapCdx2 As New SqlClient.SqlDataAdapter
    Dim cmdCdx2 As New SqlClient.SqlCommand
    Dim darCdx2 As SqlClient.SqlDataReader
    Dim dasCdx2 As New DataSet
    Dim davCdx2 As New DataView
    Dim datCdx2 As New DataTable
    Dim strCdx2 As String

    ''' <summary>
    ''' Day of the year and weekday number of the date being processed. They are inputs to
    ''' Leer_Horario and Nombre_DelDia.
    ''' </summary>
    Dim intDiaAno As Integer
    Dim intDiaSem As Integer
    Dim intSem As Integer

    Dim intI As Integer
    Dim intUltDia As Integer
    Dim datFec As Date
    Dim datFecL As Date
    Dim datFecD As Date
    Dim datFecX As Date
    Dim datFecI As Date
    Dim strDia As String
    Dim strNom As String
    ''' <summary>
    ''' Start and end hours written by Leer_Horario. They are empty when the day has no shift row.
    ''' </summary>
    Dim strHor1 As String
    Dim strHor2 As String
    Dim strFechaG As String
    Dim strHora As String
    Dim Respuesta
    ''' <summary>
    ''' Set by Leer_Horario only when a shift row was read. Asignar_Cdx2 uses it to skip days with
    ''' no shift.
    ''' </summary>
    Dim bolExisteHor As Boolean

    '21/Abr/2020
    Dim intB7(2) As Button
    ''' <summary>
    ''' Style values for the button being processed. Asignar_Boton fills them from the current vwBas
    ''' row, and Asignar_BotonPan applies them.
    ''' </summary>
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    ''' <summary>
    ''' Color that Leer_Color resolves from strImgX. Color.Empty stands for no color.
    ''' </summary>
    Dim strColor As System.Drawing.Color

    Private Sub frmPos_HorarioSemana_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Cargar_Cdx()

        ' The window starts tomorrow. If today is Monday, datFec is Tuesday and the header shows
        ' Martes.
        datFec = Today.AddDays(1)
        intDiaSem = datFec.DayOfWeek
        Nombre_DelDia()
        lblDiasSem.Text = strDia
        lblFec.Text = datFec.ToShortDateString
        mFec = strDia & "   " & lblFec.Text

        ' Abre la conexión.
        cnnBDHor.ConnectionString = modstrcnnBDPdv
        cnnBDHor.Open()

        ' Shifts are matched by day of the year, not by full date. For example, February 1 gives
        ' 32, and the same row matches that day in any year.
        intDiaAno = datFec.DayOfYear
        Leer_Horario()
        cnnBDHor.Close()
        cnnBDHor.Dispose()
        ' When no shift row exists, both hours are empty and the label reads only "  a  ".
        lblHorario.Text = strHor1 & "  a  " & strHor2
        mHorario = lblHorario.Text

        Exhibe_Semana()

        '21/Abr/2020 Botones adicionales
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the seven day, date and hours label sets for datFec through datFec+6, so the first set
    ''' repeats the header day. A single open connection serves all seven Leer_Horario calls.
    ''' </summary>
    Private Sub Exhibe_Semana()
        datFecX = datFec

        ' Cambia el puntero del mouse a un ícono de reloj de arena.
        Cursor.Current = Cursors.WaitCursor

        cnnBDHor.ConnectionString = modstrcnnBDPdv
        cnnBDHor.Open()

        For intI = 1 To 7
            ' For example, intI = 3 gives datFec + 2 days. Across a year end, DayOfYear goes from
            ' 365 or 366 back to 1.
            datFecX = datFec.AddDays(intI - 1)
            intDiaAno = datFecX.DayOfYear
            intDiaSem = datFecX.DayOfWeek
            Nombre_DelDia()
            Leer_Horario()
            Select Case intI
                Case 1
                    lblD1.Text = strDia
                    lblF1.Text = datFecX.ToShortDateString
                    lblH1.Text = strHor1 & " - " & strHor2
                Case 2
                    lblD2.Text = strDia
                    lblF2.Text = datFecX.ToShortDateString
                    lblH2.Text = strHor1 & " - " & strHor2
                Case 3
                    lblD3.Text = strDia
                    lblF3.Text = datFecX.ToShortDateString
                    lblH3.Text = strHor1 & " - " & strHor2
                Case 4
                    lblD4.Text = strDia
                    lblF4.Text = datFecX.ToShortDateString
                    lblH4.Text = strHor1 & " - " & strHor2
                Case 5
                    lblD5.Text = strDia
                    lblF5.Text = datFecX.ToShortDateString
                    lblH5.Text = strHor1 & " - " & strHor2
                Case 6
                    lblD6.Text = strDia
                    lblF6.Text = datFecX.ToShortDateString
                    lblH6.Text = strHor1 & " - " & strHor2
                Case 7
                    lblD7.Text = strDia
                    lblF7.Text = datFecX.ToShortDateString
                    lblH7.Text = strHor1 & " - " & strHor2
            End Select
        Next
        cnnBDHor.Close()
        cnnBDHor.Dispose()

        ' Cambia el puntero del mouse al puntero usual.  
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads every PdvTur row for the employee, joined to the employee name and ordered by date,
    ''' into davCdx. The query returns aNomDia as a '-' placeholder column, which the loop after the
    ''' query overwrites with the weekday name.
    ''' </summary>
    Private Sub Cargar_Cdx()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()

            strCdx = "SELECT PdvTur.PdvTur_Num AS aNum, PdvEmp.PdvEmp_NomL AS aNomL, " _
                    & "PdvTur.PdvTur_Dia AS aDia, PdvTur.PdvTur_Hr1 AS aHr1, " _
                    & "PdvTur.PdvTur_Hr2 AS aHr2, PdvTur.PdvTur_Fec AS aFec, '-' AS aNomDia " _
                    & "FROM   PdvTur INNER JOIN PdvEmp ON PdvTur.PdvTur_Num = PdvEmp.PdvEmp_Cve " _
                    & "WHERE PdvTur.PdvTur_Num = @Num ORDER BY aFec"

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            ' A blank mEmp becomes DBNull. Comparing with NULL in the WHERE clause matches no
            ' rows, so the view comes back empty.
            dapCdx.SelectCommand.Parameters.AddWithValue("@Num", ValorParametro(mEmp))
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")

            datCdx = dasCdx.Tables("tabCdx")

            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()

        End Try

        ' If the query failed, the error has already been shown, and the loop runs over whatever
        ' davCdx held before.
        For intI = 0 To davCdx.Count - 1
            Try
                ' A date that cannot be read falls back to today, so the row gets today's weekday
                ' name.
                datFecX = CType(davCdx.Item(intI).Item("aFec"), Date)
            Catch ex As Exception
                datFecX = Today
            End Try

            intDiaSem = datFecX.DayOfWeek
            Nombre_DelDia()
            davCdx.Item(intI).Item("aNomDia") = strDia
        Next

        ' The loop overwrote intDiaSem, so it is reset to datFec's weekday.
        intDiaSem = datFec.DayOfWeek
    End Sub

    ''' <summary>
    ''' Builds davCdx2 with the same columns as davCdx, filtered on the literal key xxxx.
    ''' Asignar_Cdx2 then appends rows to it for the report. Errors are ignored silently.
    ''' </summary>
    Private Sub Cargar_Cdx2()
        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()

            strCdx2 = "SELECT PdvTur.PdvTur_Num AS aNum, PdvEmp.PdvEmp_NomL AS aNomL, " _
                    & "PdvTur.PdvTur_Dia AS aDia, PdvTur.PdvTur_Hr1 AS aHr1, " _
                    & "PdvTur.PdvTur_Hr2 AS aHr2, PdvTur.PdvTur_Fec AS aFec, '-' AS aNomDia " _
                    & "FROM   PdvTur INNER JOIN PdvEmp ON PdvTur.PdvTur_Num = PdvEmp.PdvEmp_Cve " _
                    & "WHERE PdvTur.PdvTur_Num = " & PreparaStr("xxxx") & " ORDER BY aFec"

            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tabCdx2")

            datCdx2 = dasCdx2.Tables("tabCdx2")

            If dasCdx2 IsNot Nothing Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If

        Catch ex As Exception
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Looks up the employee's shift for intDiaAno on the open cnnBDHor. The outputs are cleared
    ''' first, so a missing row leaves both hours empty and bolExisteHor False. Only the first row
    ''' returned is used.
    ''' </summary>
    Private Sub Leer_Horario()
        Try
            bolExisteHor = False
            strHor1 = ""
            strHor2 = ""
            strHor = "SELECT * FROM PdvTur WHERE PdvTur_Num = @Num" & _
                     " AND PdvTur_Dia = @Dia"
            cmdHor = New SqlClient.SqlCommand(strHor, cnnBDHor)
            cmdHor.Parameters.AddWithValue("@Num", ValorParametro(mEmp))
            ' The day of the year is sent as text, for example "32".
            cmdHor.Parameters.AddWithValue("@Dia", ValorParametro(CStr(intDiaAno)))
            dapHor.SelectCommand = New SqlClient.SqlCommand(strHor, cnnBDHor)
            darHor = cmdHor.ExecuteReader()

            lblHorario.ForeColor = Color.Red
            If darHor.HasRows Then
                If darHor.Read Then
                    Try
                        ' Columns are read by position from SELECT *, so the third and fourth
                        ' PdvTur columns must hold the hours. A null or non-string value falls
                        ' back to 08:00 or 16:00.
                        strHor1 = darHor.GetString(2).Trim
                    Catch ex As Exception
                        strHor1 = "08:00"
                    End Try
                    Try
                        strHor2 = darHor.GetString(3).Trim
                    Catch ex As Exception
                        strHor2 = "16:00"
                    End Try
                    bolExisteHor = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdHor.Dispose()
            dapHor.Dispose()
            ' The reader is closed in Finally. A SqlConnection allows only one open reader at a
            ' time, and the next Leer_Horario call on the same connection needs it free.
            If darHor IsNot Nothing Then darHor.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Maps a DayOfWeek number (0 = Sunday to 6 = Saturday) to its Spanish name. Any other value
    ''' leaves strDia unchanged.
    ''' </summary>
    Private Sub Nombre_DelDia()
        Select Case intDiaSem
            Case 0
                strDia = "Domingo"
            Case 1
                strDia = "Lunes"
            Case 2
                strDia = "Martes"
            Case 3
                strDia = "Miércoles"
            Case 4
                strDia = "Jueves"
            Case 5
                strDia = "Viernes"
            Case 6
                strDia = "Sábado"
        End Select
    End Sub

    ''' <summary>
    ''' Builds the print view and passes it through modDataView to the report form as report 51. The
    ''' form is shown modally and disposed when it closes.
    ''' </summary>
    Private Sub btnImp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImp.Click
        Cargar_Cdx2()
        Asignar_Cdx2()

        ' Cambia el puntero del mouse a un ícono de reloj de arena.
        Cursor.Current = Cursors.WaitCursor

        modRep = 51
        modDataView = davCdx2
        Dim frmImpRep As New frmPos_ImpReportes
        frmImpRep.ShowDialog()
        frmImpRep.Dispose()

        ' Cambia el puntero del mouse al puntero usual.  
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Appends one row to davCdx2 for each day from tomorrow through seven days ahead that has a
    ''' shift row. This sets the form's datFec to today and leaves it there.
    ''' </summary>
    Private Sub Asignar_Cdx2()

        datFec = Today

        ' Cambia el puntero del mouse a un ícono de reloj de arena.
        Cursor.Current = Cursors.WaitCursor

        cnnBDHor.ConnectionString = modstrcnnBDPdv
        cnnBDHor.Open()

        For intI = 1 To 7
            ' The offsets run from 1 to 7, so today is excluded. This is the same window that
            ' Exhibe_Semana shows from tomorrow.
            datFecX = datFec.AddDays(intI)
            intDiaAno = datFecX.DayOfYear
            intDiaSem = datFecX.DayOfWeek
            Nombre_DelDia()
            Leer_Horario()

            If bolExisteHor Then
                Dim drvNuevo As DataRowView = Nothing
                Try
                    drvNuevo = davCdx2.AddNew()
                    With drvNuevo
                        .BeginEdit()
                        ' The employee comes from davCdx. The day, hours, date and day name come
                        ' from the shift Leer_Horario read for datFecX. When davCdx has no rows,
                        ' the error is swallowed and that day is left out.
                        .Item("aNum") = davCdx.Item(0).Item("aNum")
                        .Item("aNomL") = davCdx.Item(0).Item("aNomL")
                        .Item("aDia") = CStr(intDiaAno)
                        .Item("aHr1") = strHor1
                        .Item("aHr2") = strHor2
                        .Item("aFec") = datFecX
                        .Item("aNomDia") = strDia
                        .EndEdit()
                    End With

                Catch ex As Exception
                    ' The partly filled row is discarded, so no incomplete day reaches the report.
                    If drvNuevo IsNot Nothing Then drvNuevo.CancelEdit()
                End Try
            End If
        Next
        cnnBDHor.Close()
        cnnBDHor.Dispose()

        ' Cambia el puntero del mouse al puntero usual.  
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Slots 1 and 2 are used. Exhibir_OtrosBotones maps button codes onto these slots, and slot 0
    ''' stays empty.
    ''' </summary>
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnImp
    End Sub

    ''' <summary>
    ''' Walks the table-7 rows from vwBas. Code 58 styles btnSalir (slot 1) and code 35 styles
    ''' btnImp (slot 2). Other codes, including an unreadable aBtn that becomes 0, are ignored.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1

            Try
                intBtn = CInt(davBas7.Item(intI).Item("aBtn"))
            Catch ex As Exception
                intBtn = 0
            End Try

            Select Case intBtn

                Case 58
                    intBtn = 1
                    ' Asignar_Boton reads the row at the shared field intI, so it must be called
                    ' from inside this loop.
                    Asignar_Boton()

                Case 35
                    intBtn = 2
                    Asignar_Boton()

            End Select
        Next

    End Sub

    ''' <summary>
    ''' Reads the style columns of row intI, with a default for each missing or unreadable value: no
    ''' text, no image or color, text shown, white letters, size 4 and bold. It then applies them.
    ''' </summary>
    Private Sub Asignar_Boton()

        Try
            strTxt = davBas7.Item(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try

        Try
            strAdj = davBas7.Item(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = CInt(davBas7.Item(intI).Item("aExhTxt"))
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = CInt(davBas7.Item(intI).Item("aLet"))
        Catch ex As Exception
            intLet = 1
        End Try

        Try
            intTamLet = CInt(davBas7.Item(intI).Item("aTamLet"))
        Catch ex As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = CInt(davBas7.Item(intI).Item("aNorNeg"))
        Catch ex As Exception
            intNorNeg = 1
        End Try

        Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' Clears the image and color first, so no style left from before remains. It then applies
    ''' letter color, background, text and font to the button in slot intBtn.
    ''' </summary>
    Private Sub Asignar_BotonPan()

        'Nuevo - quitar color 18/Dic/2019
        Try
            intB7(intBtn).BackgroundImage() = Nothing
        Catch ex As Exception
        End Try

        'Nuevo - color, letra - 18/Dic/2019
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try

        Try
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' A value starting with a drive letter and ":\" is loaded as an image file. Anything else
        ' is taken as a color name and looked up through the hidden color combo.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage() = Nothing
            Catch ex As Exception
            End Try
            strImgX = strAdj
            Leer_Color()

            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                ' If the file fails to load, the button keeps the cleared background.
                intB7(intBtn).BackgroundImage() = Bitmap.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If

        Try
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try

        ' The stored size is an offset. For example, aTamLet 4 gives a 10-point font.
        intTam = intTamLet + 6

        Try
            Select Case intNorNeg
                Case 0
                    ' mFuente supplies the font family. A value of intNorNeg other than 0 or 1
                    ' leaves the font unchanged.
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads all vwBas rows for table 7, ordered by button code, into davBas7. Errors are ignored
    ''' silently, and davBas7 then keeps its earlier contents.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            ' PreparaStr turns 7 into the quoted literal '7'.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) _
                        & " ORDER BY aBtn"

            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")

            datBas7 = dasBas7.Tables("tabBas7")

            If dasBas7 IsNot Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If

        Catch ex As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds an SQL string literal. A blank value gives NULL. Otherwise single quotes are doubled
    ''' and the value is trimmed and quoted, so " O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function
    ''' <summary>
    ''' A blank value becomes DBNull. Otherwise it returns the trimmed text, so "  12 " is sent as
    ''' "12".
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            ValorParametro = DBNull.Value
        Else
            ValorParametro = strValor.Trim
        End If
    End Function
    Private Sub Combo_Colores()
        'The following line will add the colors to the dropdown
        BindWebColors()
    End Sub
    ''' <summary>
    ''' Fills the hidden combo with every KnownColor name, which includes system colors. Leer_Color
    ''' later uses these items to turn a stored name into a Color.
    ''' </summary>
    Private Sub BindWebColors()
        'Set the drawmode to owner drawn since we are going to add custom painting
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        'Set the item height to 20 in order to fit one color box
        cmbWebColor.ItemHeight = 20
        'Get an array of webcolors using reflection
        Dim colors As String() = [Enum].GetNames(GetType(KnownColor))
        ' Now let us add the Web Colors to the dropdown list
        cmbWebColor.Items.AddRange(colors)
        'And display it alphabetically
        cmbWebColor.Sorted = True
    End Sub

    ''' <summary>
    ''' Owner-draws each entry as a bordered swatch of the named color followed by its name.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem

        ' An index of -1 means there is no item to draw.
        If e.Index = -1 Then Return
        'Lets create a solidbursh with the color in the item, the color of the name of the colour
        Dim brush As Brush = New SolidBrush(Color.FromName(CStr(cmbWebColor.Items(e.Index))))
        'We will draw a border for the Color box
        e.Graphics.DrawRectangle(Pens.Black, (e.Bounds.Left + 2), (e.Bounds.Top + 2), 30, (e.Bounds.Height - 5))
        'And we will fill it with the color
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, (e.Bounds.Top + 3), 29, (e.Bounds.Height - 6))
        brush.Dispose()
        'Now we will display which Color this actually is
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Brushes.Black, 35, (e.Bounds.Top + 2))
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Resolves the name in strImgX to a Color by selecting it in the combo. In Visual Basic, an
    ''' empty string equals Nothing, so an empty name gives Color.Empty.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' The selection is cleared first so that an earlier match is not reused. A name
                ' missing from the list leaves the index at -1, and the lookup below then throws
                ' and yields Color.Empty.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try

            Try
                strColor = Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub
End Class
