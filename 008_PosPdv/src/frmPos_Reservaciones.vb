' Keeps table reservations in the PdvRes table. A table code comes from the on-screen keypad or
' the keyboard, is checked against open accounts in PdvCta, and is then inserted or updated with
' mEmp and the hour from nudHor/nudMin, or deleted. When a zone is picked in cmbZona, the same
' insert, update or delete runs for each table that PdvZonCdx lists for that zone. Many fields
' (strCta, strDatos, intI, intBtn, davZon) are shared between methods, so each caller sets them
' before calling helpers, and the writing paths open cnnBDPlu2 before Leer_Cta, Actualiza_datos
' and Exhibe_grid2 and close it afterwards. On load, button styling read from vwBas is applied to
' the keypad and command buttons.
Imports System.Data.SqlClient

Partial Public Class frmPos_Reservaciones

    ''' <summary>
    ''' Used only by Exhibe_grid, which opens, closes and disposes it within the call.
    ''' </summary>
    Private cnnBDPlu As New SqlConnection
    ''' <summary>
    ''' Opened by Proceso_Enter, Proceso_Borrar and the zone branches of btnEnter_Click and
    ''' btnBor_Click. While it is open, Leer_Cta, Actualiza_datos and Exhibe_grid2 all run on it,
    ''' and none of them closes it.
    ''' </summary>
    Private cnnBDPlu2 As New SqlConnection
    ''' <summary>
    ''' Serves both Cargar_Zonas and Carga_ZonCdx. The connection string is set again before each
    ''' Open because every use ends with Dispose.
    ''' </summary>
    Private cnnBDZon As New SqlConnection 'Conexión a base de datos
    ''' <summary>
    ''' Reads the keypad styling rows (intTab) for Exhibe_Teclado.
    ''' </summary>
    Private cnnBDBas As New SqlConnection 'Conexión a base de datos
    ''' <summary>
    ''' Reads the styling rows with aTab 7, which Exhibir_OtrosBotones applies to the exit, delete
    ''' and enter buttons.
    ''' </summary>
    Private cnnBDBas7 As New SqlConnection 'Conexión a base de datos

    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    ''' <summary>
    ''' Asignar_Boton reads row intI of this view, so it relies on the loop counter of
    ''' Exhibir_OtrosBotones.
    ''' </summary>
    Private davBas7 As New DataView
    Private datBas7 As New DataTable

    Private dapBas As New SqlDataAdapter 'Adaptador en donde se manda consulta
    Private dasBas As New DataSet 'Almacena registros
    Private darBas As SqlDataReader
    Private cmdBas As New SqlCommand
    Private strBas As String
    ''' <summary>
    ''' Rows whose aBtn selects the slot in intB3 that each row styles.
    ''' </summary>
    Private davBas As New DataView 'Vista para desplegar datos
    Private datBas As New DataTable 'Tabla para desplegar datos

    Private dapPlu As New SqlDataAdapter 'Adaptador en donde se manda consulta
    Private dasPlu As New DataSet 'Almacena registros
    Private cmdPlu As New SqlCommand
    ''' <summary>
    ''' Holds the PdvRes query text in Exhibe_grid and Exhibe_grid2, and the clicked row's key in
    ''' grdPlu_CellClick. The next refresh overwrites that key.
    ''' </summary>
    Private strPlu As String
    ''' <summary>
    ''' Data source of grdPlu. Its Count is used as the row bound when the grid is scanned for an
    ''' existing table code.
    ''' </summary>
    Private davPlu As New DataView 'Vista para desplegar datos
    Private datPlu As New DataTable 'Tabla para desplegar datos

    Private dapPlu2 As New SqlDataAdapter 'Adaptador en donde se manda consulta
    Private dasPlu2 As New DataSet 'Almacena registros
    Private cmdPlu2 As New SqlCommand
    Private strPlu2 As String
    Private davPlu2 As New DataView 'Vista para desplegar datos
    Private datPlu2 As New DataTable 'Tabla para desplegar datos
    Private darPlu2 As SqlDataReader

    Private dapZon As New SqlDataAdapter 'Adaptador en donde se manda consulta
    Private dasZon As New DataSet 'Almacena registros
    Private cmdZon As New SqlCommand
    Private strZon As String
    ''' <summary>
    ''' Holds the zone list (aZon, aDes) after Cargar_Zonas, then the tables of one zone (aMes)
    ''' after Carga_ZonCdx replaces it.
    ''' </summary>
    Private davZon As New DataView 'Vista para desplegar datos
    Private datZon As New DataTable 'Tabla para desplegar datos
    Private darZon As SqlDataReader

    ''' <summary>
    ''' SQL text that Actualiza_datos executes. It must be set just before each call.
    ''' </summary>
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private strFiltro As String
    Private strFilNombre As String
    Private strFilCmb As String
    Private strSta As String
    Private strVecPlu As String
    Private strFilInv As String
    Private strCta As String
    Private strHor As String
    Private strMin As String
    ''' <summary>
    ''' Set by Leer_Cta. "0" marks the table as having an open account, and every writing path then
    ''' skips or rejects it.
    ''' </summary>
    Private strStaAbi As String
    ''' <summary>
    ''' Two-character zone key cut from the selected combo item, for example " 5" from " 5 Terraza".
    ''' </summary>
    Private strCveZon As String
    Private strZonCve As String
    Private strZonDes As String
    Private strUso As String

    Private bLoad As Boolean = True
    ''' <summary>
    ''' True when strCta already appears in the grid. Actualiza_Reservacion then updates instead of
    ''' inserting, and the delete paths delete only in that case.
    ''' </summary>
    Private bolExisteCta As Boolean
    ''' <summary>
    ''' intI is a shared loop counter. Nested helpers such as Asignar_Boton and Eliminar_Seleccion
    ''' read or overwrite it, so it must not be reused around those calls.
    ''' </summary>
    Private intI, intInv, intCRI As Integer
    Private intJ As Integer
    Private intUso As Integer

    ''' <summary>
    ''' Entry buffer for the table code. Every key button appends to it and copies it into txtCve,
    ''' and Proceso_Enter/Proceso_Borrar reload it from txtCve.
    ''' </summary>
    Private strCve As String

    ''' <summary>
    ''' Slots 1 to 13 are filled by Cargar_teclado and slot 0 stays empty. The aBtn value of a vwBas
    ''' row picks the slot it styles.
    ''' </summary>
    Private intB3(13) As Button 'Teclado
    ''' <summary>
    ''' Slots 1 to 3 hold btnSalir, btnBor and btnEnter. Exhibir_OtrosBotones maps aBtn codes to
    ''' these slots.
    ''' </summary>
    Private intB7(3) As Button 'Otros botones

    Private strTxt As String
    Private strAdj As String
    Private strImx As String
    Private strImgX As String
    Private strColor As Drawing.Color
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intPan As Integer
    ''' <summary>
    ''' Slot index shared by the styling helpers. It indexes intB3 in Asignar_BotonPanTeclado and
    ''' intB7 in Asignar_BotonPan.
    ''' </summary>
    Private intBtn As Integer
    Private intExhTxt As Integer
    ''' <summary>
    ''' vwBas tab number used by Leer_BtnTeclado when it picks the keypad rows.
    ''' </summary>
    Private intTab As Integer
    Private intLet As Integer

    Private Sub frmPos_Reservaciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set before Exhibe_Teclado runs, because Leer_BtnTeclado filters vwBas by this value.
        intTab = 3 'Menú inicial
        bLoad = False

        intCRI = 0

        ' Fills the grid first, so davPlu is ready before any entry can be checked against it.
        Exhibe_grid()

        bLoad = False
        Tool_tips()

        txtCve.Text = "" : strCve = ""

        Asignar_PrmGrdCdx()

        ' Button styling runs only when the 61st character of mVecPos is "1" and mExisteBotPer is
        ' True. Combo_Colores must come first because Leer_Color looks colour names up in
        ' cmbWebColor. Exhibir_OtrosBotones runs last, so its styling of btnEnter (slot 3)
        ' replaces the keypad styling of the same button (slot 13) whenever a row with aBtn 49
        ' exists.
        If Mid(mVecPos, 61, 1) = "1" Then If mExisteBotPer = True Then Combo_Colores() : Cargar_teclado() : Exhibe_Teclado() : Cargar_OtrosBotones() : Exhibir_OtrosBotones()
        If mRes = 1 Then
            Dim clsFrm As New claseResizeForm
            clsFrm.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdPlu
            clsFrm.ResizeGridView(mGrdView)
            Me.CenterToScreen()
        End If

        ' Starts the hour pickers at the current time. The operator can change them before
        ' entering a table.
        Asignar_Hora()

        ' The 28th character of mVecPos also decides, in Proceso_Enter and Proceso_Borrar, whether
        ' codes are padded to six digits. When it is "1", letters are allowed and no padding is
        ' done.
        If Mid(mVecPos, 28, 1) = "1" Then fraAlfa.Visible = True

        ' Index 0 is the blank item, and btnEnter_Click and btnBor_Click treat it as "single
        ' table". Even when the combo is hidden, it stays at 0 and the single-table path is used.
        Cargar_Combo() : cmbZona.SelectedIndex = 0

        If Mid(mVecEmp, 129, 1) = "1" Then
            Label2.Visible = True
            cmbZona.Visible = True
        Else
            Label2.Visible = False
            cmbZona.Visible = False
        End If

        Me.ActiveControl = txtCve : txtCve.Focus()

    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Enter or Down arrow submits the typed code. The matching Enter character is suppressed
        ' in txtCve_KeyPress.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then Proceso_Enter()
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape characters are swallowed here because KeyDown has already handled
        ' Enter.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True : Exit Sub
        ' Only digits and control keys such as Backspace reach the text box. Any other character
        ' is blocked by the next line.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Exit Sub
        e.Handled = True
    End Sub

    Private Sub grdPlu_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPlu.CellClick
        ' Stores the clicked row's aCve in strPlu, then clears the entry so the next keystroke
        ' starts a new code.
        If grdPlu.CurrentRow.Index <> -1 Then strPlu = davPlu(grdPlu.CurrentRow.Index).Item("aCve").ToString.Trim : txtCve.Text = "" : txtCve.Focus()
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPlu, "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()

        Try

            ' Unlike Exhibe_grid2, this opens and closes its own connection, so it can run on load
            ' before cnnBDPlu2 is used.
            cnnBDPlu.ConnectionString = modstrcnnBDPdv : cnnBDPlu.Open()

            strPlu = "SELECT PdvRes_Cve AS aCve, PdvRes_Num AS aNum, Pdvres_Hor AS aHor " & _
            "FROM   PdvRes " & _
            "ORDER BY  PdvRes_Cve"

            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            ' Reads every reservation row ordered by key into a fresh DataSet, which replaces the
            ' previous contents of the grid.
            dasPlu = New DataSet : dapPlu.Fill(dasPlu, "tabPlu") : datPlu = dasPlu.Tables("tabPlu")

            If dasPlu IsNot Nothing Then
                davPlu = New DataView : davPlu = dasPlu.Tables("tabPlu").DefaultView
                grdPlu.DataSource = davPlu
                If grdPlu.CurrentRow.Index <> -1 Then
                End If
            End If

        Catch exc As Exception
        Finally : dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try

        ' Shows the number of reservations currently in the grid.
        lblReg.Text = davPlu.Count.ToString

    End Sub

    Private Sub Exhibe_grid2()

        Try

            strPlu = "SELECT PdvRes_Cve AS aCve, PdvRes_Num AS aNum, Pdvres_Hor AS aHor " & _
            "FROM   PdvRes " & _
            "ORDER BY  PdvRes_Cve"

            ' Runs on cnnBDPlu2, which the caller has opened and will close, so it does not close
            ' the connection itself.
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu2)
            dasPlu = New DataSet : dapPlu.Fill(dasPlu, "tabPlu") : datPlu = dasPlu.Tables("tabPlu")

            If dasPlu IsNot Nothing Then
                davPlu = New DataView : davPlu = dasPlu.Tables("tabPlu").DefaultView
                grdPlu.DataSource = davPlu
                If grdPlu.CurrentRow.Index <> -1 Then
                End If
            End If

        Catch exc As Exception
        Finally : dapPlu.Dispose()
            dasPlu.Dispose()
        End Try

        ' Same row count as in Exhibe_grid, refreshed after a change.
        lblReg.Text = davPlu.Count.ToString

    End Sub

    ''' <summary>
    ''' Builds an inline SQL literal. A blank or whitespace-only value becomes NULL, and other
    ''' values are trimmed with single quotes doubled, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Parameter form of PreparaStr: blank input gives DBNull.Value, anything else gives the
    ''' trimmed string, for example " 5" becomes "5".
    ''' </summary>
    Private Function PreparaPrm(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            PreparaPrm = DBNull.Value
        Else
            PreparaPrm = strValor.Trim
        End If
    End Function

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

    Private Sub Actualiza_Reservacion()

        Dim bolOK As Boolean = True

        ' Formats the pickers as HH:MM, so 9 hours and 5 minutes give "09:05".
        strHor = Format(nudHor.Value, "00") & ":" & Format(nudMin.Value, "00")

        ' A Boolean tested against Case 0 matches False, so a table not yet in the grid is
        ' inserted. Case bolOK matches True (bolOK is always True), so an existing row is updated.
        Select Case bolExisteCta
            Case 0
                ' The VALUES list is positional, so @Cta, @Emp and @Hor must follow the column
                ' order of PdvRes: key, number, hour.
                strPlu2 = "INSERT INTO PdvRes VALUES (@Cta,@Emp,@Hor)"

                dapPlu2.InsertCommand = New SqlCommand(strPlu2, cnnBDPlu2)
                strDatos = strPlu2

            Case bolOK
                strPlu2 = "UPDATE PdvRes SET PdvRes_Num = @Emp" & _
                " ,PdvRes_Hor = @Hor" & _
                " WHERE PdvRes_Cve = @Cta"

                dapPlu2.UpdateCommand = New SqlCommand(strPlu2, cnnBDPlu2)
                ' Actualiza_datos executes strDatos. The adapter command set above is not the one
                ' that runs.
                strDatos = strPlu2
        End Select

        ' Each value goes through PreparaPrm, so an empty code, mEmp or hour is written as NULL.
        Actualiza_datos(New SqlParameter("@Cta", PreparaPrm(strCta)), _
                        New SqlParameter("@Emp", PreparaPrm(mEmp)), _
                        New SqlParameter("@Hor", PreparaPrm(strHor)))

    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDPlu2, so strDatos must be set and the connection open before the call.
    ''' A failing statement is caught and shown here, and the caller carries on to refresh the grid.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal ParamArray prmDatos() As SqlParameter)
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPlu2)
            cmdDatos.Parameters.AddRange(prmDatos)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            ' The message names strCta, so the caller must have set it to the table being written.
            mMsg1 = "No se pudo actualizar la mesa " & strCta & ": " & exc.Message
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0 : Exhibir_Mensaje()
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click
        ' Each digit button appends to strCve and mirrors it into txtCve. For example, pressing 1
        ' and then 00 gives "100".
        strCve = strCve & "00"
        txtCve.Text = strCve
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve = strCve & "0"
        txtCve.Text = strCve
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        strCve = strCve & "1"
        txtCve.Text = strCve
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve = strCve & "2"
        txtCve.Text = strCve
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve = strCve & "3"
        txtCve.Text = strCve
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve = strCve & "4"
        txtCve.Text = strCve
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve = strCve & "5"
        txtCve.Text = strCve
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve = strCve & "6"
        txtCve.Text = strCve
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve = strCve & "7"
        txtCve.Text = strCve
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve = strCve & "8"
        txtCve.Text = strCve
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strCve = strCve & "9"
        txtCve.Text = strCve
    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click

        ' Index 0 is the blank combo entry, meaning one table typed by the operator. Any other
        ' index means every table of the chosen zone.
        Select Case cmbZona.SelectedIndex 'Evalua zona

            Case 0 'Cuentas
                Proceso_Enter()

            Case Else

                'Pasar las cuentas de la zona al grid de cuentas abiertas

                strCveZon = Mid(cmbZona.SelectedItem, 1, 2)
                Carga_ZonCdx()

                cnnBDPlu2.ConnectionString = modstrcnnBDPdv : cnnBDPlu2.Open()

                ' Counts tables that have open accounts and collects their codes for the message
                ' shown after the loop.
                intUso = 0
                strUso = ""

                For intJ = 0 To davZon.Count - 1

                    ' Zone tables are used as stored in PdvZonCdx. They are not padded to six
                    ' digits as typed codes are.
                    strCta = davZon(intJ).Item("aMes")

                    bolExisteCta = False 'Valida si la cuenta ya está agregada
                    Try
                        For intI = 0 To davPlu.Count - 1
                            ' Compares against the grid's Plu column. If reading it throws, the
                            ' exception is swallowed and the table counts as absent, so it is
                            ' inserted.
                            If grdPlu.Rows(intI).Cells("Plu").Value.ToString.Trim = strCta Then
                                bolExisteCta = True
                                Exit For
                            End If
                        Next
                    Catch exc As Exception
                    End Try

                    ' Leer_Cta runs on cnnBDPlu2, which was opened above, and sets strStaAbi.
                    Leer_Cta()

                    If strStaAbi = "0" Then
                        intUso = intUso + 1
                        strUso = strUso & strCta & " "
                    Else
                        ' Tables without an open account are inserted or updated one at a time,
                        ' each with the same hour and mEmp.
                        Actualiza_Reservacion()
                    End If

                Next

                Beep()
                ' The refresh must happen before cnnBDPlu2 is closed because Exhibe_grid2 uses it.
                Exhibe_grid2()
                Eliminar_Seleccion()
                cnnBDPlu2.Close()
                cnnBDPlu2.Dispose()

                If intUso > 0 Then
                    ' Chooses singular or plural wording. For example, 2 busy tables 12 and 14
                    ' give "mesas en uso" with "Mesas 12 14 ".
                    If intUso = 1 Then
                        mMsg1 = "Se encontró " & intUso.ToString & " mesa en uso"
                    Else
                        mMsg1 = "Se encontró " & intUso.ToString & " mesas en uso"
                    End If
                    mMsg1Aut = "Mesas " & strUso
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                End If

                strCve = "" : txtCve.Text = ""
                Me.ActiveControl = txtCve

        End Select

    End Sub

    ''' <summary>
    ''' Reserves one table: it checks the code, pads it when needed, rejects tables with an open
    ''' account, then inserts or updates the row and refreshes the grid.
    ''' </summary>
    Private Sub Proceso_Enter()

        ' Reads from txtCve rather than trusting strCve, because the user may have typed directly
        ' into the box.
        strCve = txtCve.Text

        If strCve = "" Then
            mMsg1 = "Debe ingresar una mesa"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0 : Exhibir_Mensaje()
            strCve = "" : txtCve.Text = ""
            Me.ActiveControl = txtCve
            Exit Sub
        End If

        ' Codes longer than six characters are rejected before any padding, so "1234567" fails
        ' here.
        If Len(strCve) > 6 Then
            mMsg1 = "Excede valor máximo de 6"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0 : Exhibir_Mensaje()
            strCve = "" : txtCve.Text = ""
            Me.ActiveControl = txtCve
            Exit Sub
        End If

        Try
            strCta = strCve
        Catch exc As Exception
            strCta = ""
        End Try

        ' In numeric mode, Val keeps the leading number and Format pads it to six digits, so "42"
        ' becomes "000042" and "12A" becomes "000012".
        If Mid(mVecPos, 28, 1) <> "1" Then
            strCta = Format(Val(strCta), "000000")
        End If

        bolExisteCta = False 'Valida si la cuenta ya está agregada
        Try
            ' Scanning the grid, not the database, decides between INSERT and UPDATE, so the grid
            ' must reflect PdvRes at this point.
            For intI = 0 To davPlu.Count - 1
                If grdPlu.Rows(intI).Cells("Plu").Value.ToString.Trim = strCta Then
                    bolExisteCta = True
                    Exit For
                End If
            Next
        Catch exc As Exception
        End Try

        cnnBDPlu2.ConnectionString = modstrcnnBDPdv : cnnBDPlu2.Open()

        Leer_Cta()

        ' A table with an open account cannot be reserved. The connection is closed here because
        ' this early exit skips the normal cleanup.
        If strStaAbi = "0" Then
            mMsg1 = "La cuenta " & strCta & " está en uso"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0 : Exhibir_Mensaje()
            strCve = "" : txtCve.Text = ""
            Me.ActiveControl = txtCve
            cnnBDPlu2.Close()
            cnnBDPlu2.Dispose()
            Exit Sub
        End If

        Actualiza_Reservacion()

        Beep()
        ' Refreshes while cnnBDPlu2 is still open, then closes it.
        Exhibe_grid2()
        cnnBDPlu2.Close()
        cnnBDPlu2.Dispose()
        Eliminar_Seleccion()

        strCve = "" : txtCve.Text = ""
        Me.ActiveControl = txtCve

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' An empty buffer is left alone, so Backspace on an empty entry does nothing.
        If Len(strCve) = 0 Then Exit Sub
        strCve = Mid(strCve, 1, Len(strCve) - 1)
        txtCve.Text = strCve : Cursor_AlFinal()
    End Sub

    Private Sub frmPos_Reservaciones_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Marks every character handled at form level, so strCve stays the single buffer that
        ' txtCve only displays.
        e.Handled = True

        Select Case e.KeyChar
            Case Chr(13) : Proceso_Enter()

            Case Chr(8) 'Backspace Borrar Caracter
                If Len(strCve) = 0 Then Exit Sub
                strCve = Mid(strCve, 1, Len(strCve) - 1)
                txtCve.Text = strCve
                txtCve.Select(txtCve.Text.Length, 0)

            Case Else
                ' Any other character, letters included, is appended unfiltered. Length and format
                ' are checked only on Enter.
                strCve = strCve & e.KeyChar.ToString
                txtCve.Text = strCve
                txtCve.Select(txtCve.Text.Length, 0)
        End Select

    End Sub

    Private Sub Asignar_txtCve()
        txtCve.Text = strCve : Cursor_AlFinal()
    End Sub

    Private Sub Cursor_AlFinal()
        ' After DeselectAll the selection length is 0, so the caret lands just after the last
        ' character.
        txtCve.Focus() : txtCve.DeselectAll() : txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub

    Private Sub Asignar_PrmGrdCdx()

        'Se establecen los parámetros del grid maestro de movimientos

        Dim colorAlt As New DataGridViewCellStyle
        ' Alternate rows get a light background, and rows are selected whole. Adding, resizing and
        ' row headers are turned off.
        colorAlt.BackColor = Drawing.Color.WhiteSmoke
        grdPlu.AlternatingRowsDefaultCellStyle = colorAlt
        grdPlu.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdPlu.RowHeadersVisible = False : grdPlu.ColumnHeadersVisible = True
        grdPlu.BorderStyle = BorderStyle.Fixed3D
        grdPlu.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdPlu.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdPlu.AllowUserToResizeColumns = False
        grdPlu.AllowUserToResizeRows = False
        grdPlu.AllowUserToAddRows = False

    End Sub

    ''' <summary>
    ''' frmPos_Mensaje shows whatever the caller placed in mMsg1, mMsg1Aut and mintMsgAut, so those
    ''' must be set before this call. The dialog is modal, so the calling code waits until it is
    ''' closed.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frmMsg As New frmPos_Mensaje
        frmMsg.ShowDialog()
        frmMsg.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Asignar_Hora()
        ' If the current time does not fit the pickers' range, setting Value throws and strHor is
        ' left empty.
        Try
            nudHor.Value = Now.Hour
            nudMin.Value = Now.Minute
            strHor = Format(nudHor.Value, "00") & ":" & Format(nudMin.Value, "00")
        Catch exc As Exception
            strHor = ""
        End Try
    End Sub

    Private Sub btnBor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBor.Click

        ' Same zone branching as btnEnter_Click, but for deleting reservations.
        Select Case cmbZona.SelectedIndex 'Evalua zona

            Case 0 'Cuentas
                Proceso_Borrar()

            Case Else

                'Pasar las cuentas de la zona al grid de cuentas abiertas

                strCveZon = Mid(cmbZona.SelectedItem, 1, 2)
                Carga_ZonCdx()

                cnnBDPlu2.ConnectionString = modstrcnnBDPdv : cnnBDPlu2.Open()

                For intJ = 0 To davZon.Count - 1

                    strCta = davZon(intJ).Item("aMes")

                    bolExisteCta = False 'Valida si la cuenta ya está agregada
                    Try
                        For intI = 0 To davPlu.Count - 1
                            If grdPlu.Rows(intI).Cells("Plu").Value.ToString.Trim = strCta Then
                                bolExisteCta = True
                                Exit For
                            End If
                        Next
                    Catch exc As Exception
                    End Try

                    ' Only tables already shown in the grid are deleted. The others in the zone
                    ' are skipped without a message.
                    If bolExisteCta = False Then Continue For

                    strPlu2 = "DELETE PdvRes" & _
                    " WHERE PdvRes_Cve = @Cta"

                    dapPlu2.DeleteCommand = New SqlCommand(strPlu2, cnnBDPlu2)
                    strDatos = strPlu2
                    ' Each zone table is deleted with its own statement on the shared open
                    ' connection.
                    Actualiza_datos(New SqlParameter("@Cta", PreparaPrm(strCta)))

                Next

                Beep()
                Exhibe_grid2()
                Eliminar_Seleccion()
                cnnBDPlu2.Close()
                cnnBDPlu2.Dispose()

                strCve = "" : txtCve.Text = ""
                Me.ActiveControl = txtCve

        End Select

    End Sub

    ''' <summary>
    ''' Deletes one table's reservation after the same checks and padding as Proceso_Enter. A code
    ''' not found in the grid is rejected. Open accounts are not checked here.
    ''' </summary>
    Private Sub Proceso_Borrar()

        strCve = txtCve.Text

        If strCve = "" Then
            mMsg1 = "Debe ingresar una mesa"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0 : Exhibir_Mensaje()
            strCve = "" : txtCve.Text = ""
            Me.ActiveControl = txtCve
            Exit Sub
        End If

        If Len(strCve) > 6 Then
            mMsg1 = "Excede valor máximo de 6"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0 : Exhibir_Mensaje()
            strCve = "" : txtCve.Text = ""
            Me.ActiveControl = txtCve
            Exit Sub
        End If

        Try
            strCta = strCve
        Catch exc As Exception
            strCta = ""
        End Try

        If Mid(mVecPos, 28, 1) <> "1" Then
            strCta = Format(Val(strCta), "000000")
        End If

        bolExisteCta = False 'Valida si la cuenta ya está agregada
        Try
            For intI = 0 To davPlu.Count - 1
                If grdPlu.Rows(intI).Cells("Plu").Value.ToString.Trim = strCta Then
                    bolExisteCta = True
                    Exit For
                End If
            Next
        Catch exc As Exception
        End Try

        ' Existence is judged from the grid, so a row added by another station since the last
        ' refresh is reported as missing.
        If bolExisteCta = False Then
            mMsg1 = "La cuenta " & strCta & " no existe"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0 : Exhibir_Mensaje()
            strCve = "" : txtCve.Text = ""
            Me.ActiveControl = txtCve
            Exit Sub
        End If

        Beep()

        cnnBDPlu2.ConnectionString = modstrcnnBDPdv : cnnBDPlu2.Open()

        strPlu2 = "DELETE PdvRes" & _
        " WHERE PdvRes_Cve = @Cta"

        dapPlu2.DeleteCommand = New SqlCommand(strPlu2, cnnBDPlu2)
        strDatos = strPlu2
        Actualiza_datos(New SqlParameter("@Cta", PreparaPrm(strCta)))

        ' Refreshes on the still-open cnnBDPlu2 before closing it.
        Exhibe_grid2()
        cnnBDPlu2.Close()
        cnnBDPlu2.Dispose()
        Eliminar_Seleccion()

        strCve = "" : txtCve.Text = ""
        Me.ActiveControl = txtCve

    End Sub

    Private Sub Eliminar_Seleccion()
        ' Clears row selection after a refresh. It assumes the grid has one row per davPlu entry.
        For intI = 0 To davPlu.Count - 1
            grdPlu.Rows(intI).Selected = False
        Next
    End Sub

    Private Sub Leer_Cta()

        Try

            ' Cleared first, so a query error or no matching row leaves it empty, which callers
            ' treat as "not in use".
            strStaAbi = ""

            ' Only rows whose PdvCta_StaAbi is "0" can match, so any row found marks the table as
            ' having an open account.
            strPlu2 = "SELECT * FROM PdvCta" & _
            " WHERE PdvCta_Cta = @Cta" & _
            " AND PdvCta_StaAbi = " & PreparaStr("0")

            cmdPlu2 = New SqlCommand(strPlu2, cnnBDPlu2)
            cmdPlu2.Parameters.AddWithValue("@Cta", PreparaPrm(strCta))
            dapPlu2.SelectCommand = New SqlCommand(strPlu2, cnnBDPlu2)
            darPlu2 = cmdPlu2.ExecuteReader

            If darPlu2.HasRows Then
                If darPlu2.Read Then
                    Try
                        ' Reads the column at ordinal 23 of the first matching row. If that read
                        ' fails, for example on NULL, the value falls back to "0" and the table
                        ' still counts as in use.
                        strStaAbi = darPlu2.GetString(23)
                    Catch exc As Exception
                        strStaAbi = "0"
                    End Try
                End If
            End If

        Catch exc As Exception
        Finally
            cmdPlu2.Dispose()
            dapPlu2.Dispose()
            ' The reader is closed in Finally so that cnnBDPlu2 can run the next command.
            ' Otherwise the later insert or update would hit an open reader on the same
            ' connection.
            If Not darPlu2 Is Nothing Then darPlu2.Close()
        End Try

    End Sub

    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        ' Letter buttons append like the digit buttons, but also move the caret to the end through
        ' Asignar_txtCve.
        strCve = strCve & "A"
        Asignar_txtCve()
    End Sub

    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB.Click
        strCve = strCve & "B"
        Asignar_txtCve()
    End Sub

    Private Sub btnC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        strCve = strCve & "C"
        Asignar_txtCve()
    End Sub

    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        strCve = strCve & "D"
        Asignar_txtCve()
    End Sub

    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnE.Click
        strCve = strCve & "E"
        Asignar_txtCve()
    End Sub

    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF.Click
        strCve = strCve & "F"
        Asignar_txtCve()
    End Sub

    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG.Click
        strCve = strCve & "G"
        Asignar_txtCve()
    End Sub

    Private Sub btnH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnH.Click
        strCve = strCve & "H"
        Asignar_txtCve()
    End Sub

    Private Sub btnI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnI.Click
        strCve = strCve & "I"
        Asignar_txtCve()
    End Sub

    Private Sub btnJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJ.Click
        strCve = strCve & "J"
        Asignar_txtCve()
    End Sub

    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        strCve = strCve & "K"
        Asignar_txtCve()
    End Sub

    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        strCve = strCve & "L"
        Asignar_txtCve()
    End Sub

    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM.Click
        strCve = strCve & "M"
        Asignar_txtCve()
    End Sub

    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        strCve = strCve & "N"
        Asignar_txtCve()
    End Sub

    Private Sub btnO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnO.Click
        strCve = strCve & "O"
        Asignar_txtCve()
    End Sub

    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        strCve = strCve & "P"
        Asignar_txtCve()
    End Sub

    Private Sub btnQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQ.Click
        strCve = strCve & "Q"
        Asignar_txtCve()
    End Sub

    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        strCve = strCve & "R"
        Asignar_txtCve()
    End Sub

    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        strCve = strCve & "S"
        Asignar_txtCve()
    End Sub

    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnT.Click
        strCve = strCve & "T"
        Asignar_txtCve()
    End Sub

    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnU.Click
        strCve = strCve & "U"
        Asignar_txtCve()
    End Sub

    Private Sub btnV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV.Click
        strCve = strCve & "V"
        Asignar_txtCve()
    End Sub

    Private Sub btnW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnW.Click
        strCve = strCve & "W"
        Asignar_txtCve()
    End Sub

    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        strCve = strCve & "X"
        Asignar_txtCve()
    End Sub

    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        strCve = strCve & "Y"
        Asignar_txtCve()
    End Sub

    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        strCve = strCve & "Z"
        Asignar_txtCve()
    End Sub

    Private Sub Carga_ZonCdx()

        Try

            ' Loads one zone's tables into davZon, replacing the zone list that Cargar_Combo had
            ' read.
            cnnBDZon.ConnectionString = modstrcnnBDPdv : cnnBDZon.Open()

            strZon = "SELECT PdvZonCdx_Zon AS aZon, PdvZonCdx_Mes AS aMes " & _
            "FROM PdvZonCdx " & _
            "WHERE PdvZonCdx_Zon = @Zon" & _
            " ORDER BY PdvZonCdx_Zon"

            dapZon.SelectCommand = New SqlCommand(strZon, cnnBDZon)
            ' PreparaPrm trims the padded key, so " 5" is sent as "5".
            dapZon.SelectCommand.Parameters.AddWithValue("@Zon", PreparaPrm(strCveZon))
            dasZon = New DataSet : dapZon.Fill(dasZon, "tabZon") : datZon = dasZon.Tables("tabZon")
            If dasZon IsNot Nothing Then
                davZon = New DataView : davZon = dasZon.Tables("tabZon").DefaultView
            End If

        Catch exc As Exception
        Finally : dapZon.Dispose()
            dasZon.Dispose()
            cnnBDZon.Close()
            cnnBDZon.Dispose()
        End Try

    End Sub

    Private Sub Cargar_Combo()

        ' The blank first item gives index 0 the meaning "no zone", as btnEnter_Click and
        ' btnBor_Click expect.
        cmbZona.Items.Clear() : cmbZona.Items.Add("            ")
        Cargar_Zonas()

        For intI = 0 To davZon.Count - 1
            ' Left-pads the zone key with spaces to two characters, so zone 5 becomes " 5". This
            ' is why btnEnter_Click can cut the key back out with Mid(…, 1, 2).
            strZonCve = StrDup(2 - Len(davZon(intI).Item("aZon").ToString), " ") & davZon(intI).Item("aZon").ToString
            Try
                ' A NULL description throws on Trim and is replaced by an empty text.
                strZonDes = davZon(intI).Item("aDes").Trim
            Catch exc As Exception
                strZonDes = ""
            End Try
            cmbZona.Items.Add(strZonCve & " " & strZonDes)
        Next

    End Sub

    Private Sub Cargar_Zonas()

        Try

            cnnBDZon.ConnectionString = modstrcnnBDPdv : cnnBDZon.Open()

            ' Lists every zone ordered by key. Cargar_Combo then reads davZon straight after this
            ' call.
            strZon = "SELECT PdvZon_Cve AS aZon, PdvZon_Des AS aDes " & _
            "FROM PdvZon ORDER BY PdvZon_Cve"

            dapZon.SelectCommand = New SqlCommand(strZon, cnnBDZon)
            dasZon = New DataSet : dapZon.Fill(dasZon, "tabZon") : datZon = dasZon.Tables("tabZon")
            If dasZon IsNot Nothing Then
                davZon = New DataView : davZon = dasZon.Tables("tabZon").DefaultView
            End If

        Catch exc As Exception
        Finally : dapZon.Dispose()
            dasZon.Dispose()
            cnnBDZon.Close()
            cnnBDZon.Dispose()
        End Try

    End Sub

    Private Sub Cargar_teclado()

        ' Slot numbers are one higher than the digits, so slot 1 is btn0 and slot 10 is btn9.
        ' Slots 11 to 13 hold 00, Back and Enter.
        intB3(1) = btn0
        intB3(2) = btn1
        intB3(3) = btn2
        intB3(4) = btn3
        intB3(5) = btn4
        intB3(6) = btn5
        intB3(7) = btn6
        intB3(8) = btn7
        intB3(9) = btn8
        intB3(10) = btn9
        intB3(11) = btn00
        intB3(12) = btnBack
        intB3(13) = btnEnter

    End Sub

    Private Sub Exhibe_Teclado()

        'Inicializa el teclado

        Leer_BtnTeclado()

        ' Each vwBas row fills the shared styling fields, with defaults when a column is missing
        ' or NULL (text shown, white bold text, size 4), then styles the button in slot aBtn.
        For intI = 0 To davBas.Count - 1

            Try : intPan = davBas(intI).Item("aTab") : Catch exc As Exception : intPan = 0 : End Try
            Try : intBtn = davBas(intI).Item("aBtn") : Catch exc As Exception : intBtn = 0 : End Try
            Try : strTxt = davBas(intI).Item("aTxt").Trim : Catch exc As Exception : strTxt = "" : End Try
            Try : strAdj = davBas(intI).Item("aImg").Trim : Catch exc As Exception : strAdj = "" : End Try
            Try : intExhTxt = davBas(intI).Item("aExhTxt") : Catch exc As Exception : intExhTxt = 0 : End Try
            Try : intNegBla = davBas(intI).Item("aLet") : Catch exc As Exception : intNegBla = 1 : End Try
            Try : intTamLet = davBas(intI).Item("aTamLet") : Catch exc As Exception : intTamLet = 4 : End Try
            Try : intNorNeg = davBas(intI).Item("aNorNeg") : Catch exc As Exception : intNorNeg = 1 : End Try

            Asignar_BotonPanTeclado()

        Next

        ' Builds the path on the drive of the current directory, so a current directory of
        ' "D:\Apps" gives "D:\SierraDocs\…". A missing file leaves the Enter button as the loop
        ' styled it.
        strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Reservar.png"
        Try
            intB3(13).BackgroundImage = Image.FromFile(strAdj) 'Botón de captura de concepto
        Catch exc As Exception
        End Try

    End Sub

    Private Sub Leer_BtnTeclado()

        Try

            cnnBDBas.ConnectionString = modstrcnnBDPdv : cnnBDBas.Open()

            strBas = "SELECT * FROM vwBas " & _
            "WHERE aTab = " & PreparaStr(intTab) & _
            " ORDER BY aBtn"

            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet : dapBas.Fill(dasBas, "tabBas") : datBas = dasBas.Tables("tabBas")
            If dasBas IsNot Nothing Then
                davBas = New DataView : davBas = dasBas.Tables("tabBas").DefaultView
            End If

        Catch exc As Exception
        Finally : dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try

    End Sub

    Private Sub Asignar_BotonPanTeclado()

        Try
            ' An aBtn outside 1 to 13, or 0 from the default, makes every access to intB3 throw.
            ' Each access is wrapped separately, so such a row changes nothing.
            intB3(intBtn).BackgroundImage = Nothing
        Catch exc As Exception
        End Try

        ' A new Color structure is Color.Empty, so the button first drops any colour set earlier.
        Dim colorTrans As New Drawing.Color

        Try : intB3(intBtn).BackColor = colorTrans : Catch exc As Exception : End Try

        Try

            ' An entry not starting with a drive letter and ":\" is taken as a colour name such as
            ' "Red". Otherwise it is loaded as an image.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try : intB3(intBtn).BackgroundImage = Nothing : Catch exc As Exception : End Try
                strImgX = strAdj : Leer_Color()
                Try : intB3(intBtn).BackColor = strColor : Catch exc As Exception : End Try
            Else
                ' A value like "C:\img\a.png" has ":\" at positions 2 and 3 and is loaded as a
                ' file, while "Red" gives "ed" and is treated as a colour.
                Try : intB3(intBtn).BackgroundImage = Image.FromFile(strAdj) : Catch exc As Exception : End Try
            End If

            Try
                Select Case intNegBla
                    Case 0 : intB3(intBtn).ForeColor = Color.Black
                    Case 1 : intB3(intBtn).ForeColor = Color.White
                End Select
            Catch exc As Exception
            End Try
            ' The stored size is offset by 6, so the default of 4 gives a 10-point font in
            ' mFuente.
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0 : intB3(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Regular)
                    Case 1 : intB3(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch exc As Exception
            End Try

        Catch exc As Exception
        End Try

        ' 0 shows the stored caption and 1 hides it. Other values leave the button's current text
        ' unchanged.
        Select Case intExhTxt
            Case 0 : Try : intB3(intBtn).Text = strTxt : Catch exc As Exception : End Try
            Case 1 : Try : intB3(intBtn).Text = "" : Catch exc As Exception : End Try
        End Select

    End Sub

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    Private Sub BindWebColors()
        'Agrega los colores web al combo
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        ' Fills the list with every KnownColor name. Leer_Color relies on this list to turn a
        ' stored colour name into a Color.
        Dim WebColors() As [String] = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(WebColors)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        'Establece el color en el combo
        If (e.Index = -1) Then Exit Sub
        Dim color As Drawing.Brush = New SolidBrush(Drawing.Color.FromName(CStr(cmbWebColor.Items(e.Index))))
        ' Draws a 30-pixel swatch outline with the colour filled one pixel inside it, then writes
        ' the name to the right of it at x = 35.
        e.Graphics.DrawRectangle(Drawing.Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(color, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        color.Dispose()
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Drawing.Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()
        ' In Visual Basic a String compared with Nothing also matches "", so an empty name gives
        ' Color.Empty.
        If strImgX = Nothing Then strColor = Nothing : Exit Sub
        cmbWebColor.SelectedIndex = -1
        ' Selecting a name that is not in the list leaves SelectedIndex at -1. The next line then
        ' throws on Items(-1) and strColor becomes Color.Empty.
        Try : cmbWebColor.SelectedItem = strImgX : Catch exc As Exception : End Try
        Try : strColor = Drawing.Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex)) : Catch exc As Exception : strColor = Nothing : End Try
    End Sub

    Private Sub Cargar_OtrosBotones()

        intB7(1) = btnSalir
        intB7(2) = btnBor
        intB7(3) = btnEnter

    End Sub

    Private Sub Exhibir_OtrosBotones()

        Leer_BtnBas7()

        For intI = 0 To davBas7.Count - 1

            Try : intBtn = davBas7(intI).Item("aBtn") : Catch exc As Exception : intBtn = 0 : End Try

            ' Maps vwBas button codes to intB7 slots: 58 is btnSalir, 13 is btnBor and 49 is
            ' btnEnter. Rows with other codes are ignored.
            Select Case intBtn
                Case 58 : intBtn = 1 : Asignar_Boton()
                Case 13 : intBtn = 2 : Asignar_Boton()
                Case 49 : intBtn = 3 : Asignar_Boton()

            End Select

        Next
    End Sub

    Private Sub Asignar_Boton()

        ' Reads the row at the caller's intI, with the same defaults as the keypad loop. The text
        ' colour goes into intLet instead of intNegBla.
        Try : strTxt = davBas7(intI).Item("aTxt").Trim : Catch exc As Exception : strTxt = "" : End Try
        Try : strAdj = davBas7(intI).Item("aImg").Trim : Catch exc As Exception : strAdj = "" : End Try
        Try : intExhTxt = davBas7(intI).Item("aExhTxt") : Catch exc As Exception : intExhTxt = 0 : End Try
        Try : intLet = davBas7(intI).Item("aLet") : Catch exc As Exception : intLet = 1 : End Try
        Try : intTamLet = davBas7(intI).Item("aTamLet") : Catch exc As Exception : intTamLet = 4 : End Try
        Try : intNorNeg = davBas7(intI).Item("aNorNeg") : Catch exc As Exception : intNorNeg = 1 : End Try

        Asignar_BotonPan()

    End Sub

    Private Sub Asignar_BotonPan()

        ' Same colour-or-image rule as Asignar_BotonPanTeclado. Here the text colour is set before
        ' the background and the caption before the font.
        Try : intB7(intBtn).BackgroundImage = Nothing : Catch exc As Exception : End Try

        Dim colorTrans As New Drawing.Color

        Try : intB7(intBtn).BackColor = colorTrans : Catch exc As Exception : End Try

        Try
            Select Case intLet
                Case 0 : intB7(intBtn).ForeColor = Color.Black
                Case 1 : intB7(intBtn).ForeColor = Color.White
            End Select
        Catch exc As Exception
        End Try

        If Mid(strAdj, 2, 2) <> ":\" Then
            Try : intB7(intBtn).BackgroundImage = Nothing : Catch exc As Exception : End Try
            strImgX = strAdj : Leer_Color()
            Try : intB7(intBtn).BackColor = strColor : Catch exc As Exception : End Try
        Else
            Try : intB7(intBtn).BackgroundImage = Image.FromFile(strAdj) : Catch exc As Exception : End Try
        End If

        Try
            Select Case intExhTxt
                Case 0 : intB7(intBtn).Text = strTxt
                Case 1 : intB7(intBtn).Text = ""
            End Select
        Catch exc As Exception
        End Try

        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0 : intB7(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1 : intB7(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch exc As Exception
        End Try

    End Sub

    Private Sub Leer_BtnBas7()

        Try

            cnnBDBas7.ConnectionString = modstrcnnBDPdv : cnnBDBas7.Open()

            ' The tab number 7 is sent as the quoted literal '7' through PreparaStr, in the same
            ' way Leer_BtnTeclado sends intTab.
            strBas7 = "SELECT * FROM vwBas " & _
            "WHERE aTab = " & PreparaStr(7) & _
            " ORDER BY aBtn"

            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet : dapBas7.Fill(dasBas7, "tabBas7") : datBas7 = dasBas7.Tables("tabBas7")
            If dasBas7 IsNot Nothing Then
                davBas7 = New DataView : davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If

        Catch exc As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try

    End Sub

End Class
