' Paints the form's keypad buttons from rows of the vwBas view, turns stored colour names into
' colours through a colour picker, logs elapsed time to a file when mAudTie is 1, and moves the
' user from the initial screen into the ordering form. Exhibe_Teclado calls Leer_BtnTeclado to
' load the rows for the tab in intTab. It then copies each row into shared form fields (intBtn,
' strTxt, strAdj and the style flags), which Asignar_BotonPanTeclado reads to style one button in
' intB3. Asignar_Boton7 and Exhibe_BtnRep do the same for tab 7 rows and the btn array, with intI
' as the shared row and button index. Sub_Ordenar decides which modal forms come before
' Pantalla_Ordenar, which loads optional lookup views into module-level views, opens the ordering
' form and resets order state afterwards.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmPos_Cuenta
    Inherits Form

    ''' <summary>
    ''' Each column is read in its own Try, so a missing column or a DBNull falls back to a default
    ''' instead of skipping the button. With every default, the button shows its text (intExhTxt 0)
    ''' in white bold letters at 4 + 6 = 10 points.
    ''' </summary>
    Private Sub Exhibe_Teclado()

        Leer_BtnTeclado()

        ' If the load fails, davBas is left as an empty view, so this loop paints nothing.
        For intI = 0 To davBas.Count - 1

            Try
                intPan = davBas.Item(intI)("aTab")
            Catch ex As Exception
                intPan = 0
            End Try

            Try
                intBtn = davBas.Item(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try

            Try
                strTxt = davBas.Item(intI)("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try

            Try
                strAdj = davBas.Item(intI)("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try

            Try
                intExhTxt = davBas.Item(intI)("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try

            Try
                intNegBla = davBas.Item(intI)("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try

            Try
                intTamLet = davBas.Item(intI)("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try

            Try
                intNorNeg = davBas.Item(intI)("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try

            ' Asignar_BotonPanTeclado works only from the fields set just above, so all of them
            ' must be assigned before this call and left untouched until it returns.
            Asignar_BotonPanTeclado()

        Next intI
    End Sub

    Private Sub Leer_BtnTeclado()

        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            ' Rows come back ordered by aBtn for the tab in intTab. Each row's aBtn value, not its
            ' position, picks the button in intB3, so the order only sets the painting sequence.
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If dasBas IsNot Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If

        Catch ex As Exception
            ' The fresh empty view makes the caller's loop run zero times, and the error text is
            ' shown to the user.
            davBas = New DataView
            MsgBox(ex.Message)
        Finally
            ' The adapter, dataset and connection are released whether or not the fill worked, and
            ' the connection is reopened from the connection string on the next load.
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Styles intB3(intBtn) from the shared fields. Every step has its own Try, so a bad index or a
    ''' failing step leaves that part of the button as it was and the remaining steps still run.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Dim CB As Color
        Try
            ' The old image is detached and then disposed, which frees it and, for an image from
            ' Image.FromFile, releases the lock on its file before a new file may be loaded.
            Dim imgAnt As Image = intB3(intBtn).BackgroundImage
            intB3(intBtn).BackgroundImage = Nothing
            If imgAnt IsNot Nothing Then imgAnt.Dispose()
        Catch ex As Exception

        End Try
        Try
            ' CB is never assigned, so it holds the default Color value; this clears the previous
            ' back colour before the new style is applied.
            intB3(intBtn).BackColor = CB
        Catch ex As Exception
        End Try
        ' strAdj is treated as a file path only when its second and third characters are ":\", as
        ' in "C:\img\x.png". Anything else, such as "Red", is treated as a colour name and
        ' resolved through Leer_Color.
        Try
            'Cuenta con imagen
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception

                End Try
                strImgX = strAdj
                Leer_Color()
                Try
                    ' When the name is not found in the picker, strColor is Nothing, so the button
                    ' keeps the cleared colour.
                    intB3(intBtn).BackColor = strColor
                Catch ex As Exception
                End Try
            Else
                Try
                    ' A path that cannot be loaded leaves the button without an image, because the
                    ' error is swallowed.
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception
                End Try
            End If
            'Color de letra
            Try
                ' Values other than 0 and 1 leave the fore colour unchanged.
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try
            'Tamaño de letra
            intTam = intTamLet + 6
            ' The size is intTamLet plus 6 points, so aTamLet 4 gives 10. intNorNeg 0 gives
            ' regular, 1 gives bold, and any other value keeps the current font.
            Try
                Select Case intNorNeg
                    Case 0
                        'Normal
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        'Negrita
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try
        ' A value of 0 shows the stored text and 1 leaves a bare image or colour button. Any other
        ' value keeps whatever text the button had before.
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strTxt
                Catch ex As Exception
                End Try
            Case 1
                Try
                    intB3(intBtn).Text = ""
                Catch ex As Exception
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' This must run before Leer_Color, because a colour is found by selecting its name in
    ''' cmbWebColor.
    ''' </summary>
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    Private Sub BindWebColors()
        Dim sWebColors As String()

        ' Owner drawing makes the combo raise DrawItem for each item, so cmbWebColor_DrawItem can
        ' paint a swatch next to each name.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        ' Every KnownColor name is added, system colours included, and the list is then kept
        ' sorted. A second call would add every name again.
        sWebColors = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(sWebColors)

        cmbWebColor.Sorted = True

    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        Dim sWebColor As String
        Dim oWebColor As SolidBrush


        ' An index of -1 means the combo is drawing with no item, so there is nothing to paint.
        If e.Index = -1 Then
            Exit Sub
        End If

        sWebColor = cmbWebColor.Items.Item(e.Index)
        oWebColor = New SolidBrush(Color.FromName(sWebColor))

        ' The black outline is 30 pixels wide, starting 2 pixels in. The fill starts one pixel
        ' inside it and is 29 wide and one pixel shorter, so the outline stays visible around the
        ' swatch.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(oWebColor, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)

        ' The name is drawn at a fixed x of 35, just to the right of the swatch.
        e.Graphics.DrawString(sWebColor, cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        e.DrawFocusRectangle()

        ' A new brush is made for each item, so it is disposed once that item is drawn.
        oWebColor.Dispose()

    End Sub

    ''' <summary>
    ''' Turns the name in strImgX into strColor by selecting it in cmbWebColor. A name that is not
    ''' an exact item, such as "red" when the list holds "Red", leaves SelectedIndex at -1;
    ''' Items(-1) then throws, so strColor becomes Nothing.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            ' Clearing the selection first stops an earlier match from being used when the new
            ' name is not found.
            cmbWebColor.SelectedIndex = -1
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception
        End Try
        Try
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Maps btn(1) to btnA through btn(26) to btnZ, so the intI used by Exhibe_BtnRep must lie
    ''' between 1 and 26; btn(0) is never assigned.
    ''' </summary>
    Private Sub Cargar_Btn()
        btn(1) = btnA
        btn(2) = btnB
        btn(3) = btnC
        btn(4) = btnD
        btn(5) = btnE
        btn(6) = btnF
        btn(7) = btnG
        btn(8) = btnH
        btn(9) = btnI
        btn(10) = btnJ
        btn(11) = btnK
        btn(12) = btnL
        btn(13) = btnM
        btn(14) = btnN
        btn(15) = btnO
        btn(16) = btnP
        btn(17) = btnQ
        btn(18) = btnR
        btn(19) = btnS
        btn(20) = btnT
        btn(21) = btnU
        btn(22) = btnV
        btn(23) = btnW
        btn(24) = btnX
        btn(25) = btnY
        btn(26) = btnZ
    End Sub

    ''' <summary>
    ''' Copies row intI of davBas7 into the shared fields, so the caller must set intI and load
    ''' davBas7 with Leer_BtnBas7 first. The letter colour goes into intLet here, not intNegBla,
    ''' because Exhibe_BtnRep reads intLet. Asignar_BotonPan runs only when intSta is 0.
    ''' </summary>
    Private Sub Asignar_Boton7()

        Try
            strTxt7 = davBas7.Item(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt7 = ""
        End Try

        Try
            strAdj = davBas7.Item(intI)("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = davBas7.Item(intI)("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = davBas7.Item(intI)("aLet")
        Catch ex As Exception
            intLet = 1
        End Try

        Try
            intTamLet = davBas7.Item(intI)("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = davBas7.Item(intI)("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try

        If intSta = 0 Then Asignar_BotonPan()

    End Sub

    ''' <summary>
    ''' Styles btn(intI) from intLet, strAdj, intTamLet and intNorNeg. Unlike
    ''' Asignar_BotonPanTeclado, it sets no text, so strTxt7 is not applied here.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        Dim CB As Color
        Try
            btn(intI).BackgroundImage = Nothing
        Catch ex As Exception

        End Try
        Try
            btn(intI).BackColor = CB
        Catch ex As Exception
        End Try
        Try
            Select Case intLet
                Case 0
                    btn(intI).ForeColor = Color.Black
                Case 1
                    btn(intI).ForeColor = Color.White
            End Select
        Catch ex As Exception

        End Try
        'Cuenta con imagen
        If Mid(strAdj, 2, 2) <> ":\" Then
            ' This uses the same test as Asignar_BotonPanTeclado: a value like "D:\a.bmp" loads a
            ' file, and anything else is looked up as a colour name.
            strImgX = strAdj
            Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                btn(intI).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        'Tamaño de letra
        intTam = intTamLet + 6
        ' For example, aTamLet 2 with aNorNeg 0 gives an 8-point regular font.
        Try
            Select Case intNorNeg
                Case 0
                    'Normal
                    btn(intI).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    'Negrita
                    btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the tab 7 rows in aBtn order into davBas7. If the query fails, the error is swallowed
    ''' and davBas7 keeps whatever view it held before.
    ''' </summary>
    Private Sub Leer_BtnBas7()

        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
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
    ''' This pairs with Verificar_AudTieB: when mAudTie is 1, it restarts stw from zero here, and
    ''' the B call stops it and logs the time.
    ''' </summary>
    Private Sub Verificar_AudTie()

        If mAudTie = 1 Then
            stw.Reset()
            stw.Start()
        End If

    End Sub

    Private Sub Verificar_AudTieB()

        If mAudTie = 1 Then
            stw.Stop()
            intStw = stw.ElapsedMilliseconds
            ' A run of 250 ms writes the line "Cuenta    250".
            strLinea = "Cuenta    " & intStw.ToString
            Dim wri As StreamWriter = Nothing
            Try
                ' Appends to a file on the drive of the current directory. For example, "D:" gives
                ' "D:\SybeDex\Pdv\AudTieB.txt". A failed write is ignored.
                wri = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\SybeDex\Pdv\AudTieB.txt", True)
                wri.WriteLine(strLinea)
                wri.Close()
            Catch ex As Exception
                If wri IsNot Nothing Then wri.Dispose()
            End Try
        End If
    End Sub

    Private Sub Sub_Ordenar()
        If mPan = 0 Then
            'Pantalla inicial del POS
            If mCdx = 0 Then
                ' mVecEmp is read one character at a time. Position 67 set, or a pending mbolES
                ' entry, skips the people and notes forms and uses mPer "01" and mNot "1".
                If Mid(mVecEmp, 67, 1) = "1" Or mbolES = True Then
                    'Si la empresa se especifica "Capturar cuenta automaticamente"
                    'O si es una entrada de Boleto Sencillo
                    Asignar_mNomTip()
                    mPer = "01"
                    mNot = "1"
                    'Ir a la pantalla para ordenar
                    Pantalla_Ordenar()
                    ' mbolES is cleared only after Pantalla_Ordenar returns, because
                    ' Pantalla_Ordenar still tests it to decide whether to ask for the type.
                    mbolES = False
                Else
                    ' With position 4 set, frmPos_Personas runs first. mSalPer is reset to "0"
                    ' beforehand so that only that form can change it, and any other value ends
                    ' the flow without ordering.
                    If Mid(mVecEmp, 4, 1) = "1" Then
                        mAbr = mEmp
                        mSalPer = "0"

                        Cursor.Current = Cursors.WaitCursor
                        ' tmrHora is switched off before each modal form in this method and is not
                        ' switched back on here.
                        tmrHora.Enabled = False
                        Dim objPos_Personas As New frmPos_Personas
                        objPos_Personas.ShowDialog()
                        objPos_Personas.Dispose()
                        Cursor.Current = Cursors.Default

                        If mSalPer = "0" Then
                            ' mSalNot is reset so that ordering goes ahead unless frmPos_Notas
                            ' sets another value.
                            mSalNot = "0"
                            ' An mPer of "01" compares equal to 1, so that value also skips the
                            ' notes form. With position 56 off, the notes form is skipped and mNot
                            ' is set to 1.
                            If mPer <> 1 Then
                                If Mid(mVecEmp, 56, 1) = "1" Then
                                    Cursor.Current = Cursors.WaitCursor
                                    tmrHora.Enabled = False
                                    Dim objPos_Notas As New frmPos_Notas
                                    objPos_Notas.ShowDialog()
                                    objPos_Notas.Dispose()
                                    Cursor.Current = Cursors.Default
                                Else
                                    mNot = 1
                                End If
                            Else
                                mNot = 1
                            End If
                            If mSalNot = "0" Then
                                'Ir a la pantalla para ordenar
                                Pantalla_Ordenar()
                            End If
                        End If
                    Else
                        mPer = "01"
                        mNot = "1"
                        'Ir a la pantalla para ordenar
                        Pantalla_Ordenar()
                    End If
                End If
            Else
                'Si se regresa de la pantalla de empleados y proveedores
                'Ir a la pantalla para ordenar
                Pantalla_Ordenar()
            End If
        Else
            ' When mPan is nonzero, only mCerApl 1 does anything. The form is hidden and strAct is
            ' set to "0" before ActivarInactivar_Emp; then frmPos_Fin is shown modally and this
            ' form closes.
            If mCerApl = 1 Then
                tmrHora.Enabled = False
                Me.Visible = False
                strAct = "0"
                ActivarInactivar_Emp()
                Dim objpos_fin As New frmPos_Fin
                objpos_fin.ShowDialog()
                objpos_fin.Dispose()
                Beep()
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Pantalla_Ordenar()

        'Seleccionar automaticamente el turno aplicable
        If Mid(mVecPdv, 47, 1) = "1" Then Cargar_VistaPrg()
        'Verificar aplicar estimados punitorios
        If Mid(mVecPdv, 58, 1) = "1" Then Cargar_VistaEpu()
        'Verificar si se aplica "Estimados por plato"
        If Mid(mVecPdv, 140, 1) = "1" Then Cargar_VistaEta()

        ' For mTip 4 the type question is never asked. With mVecPos position 13 set, it is asked
        ' only when mCdx is 0: for a normal entry unless mVecEmp position 67 is set, and for an
        ' mbolES entry only when mStaCtaAut is True and position 80 is set. With position 13 off,
        ' mStaCtaAut and position 80 alone decide.
        If mTip <> 4 Then
            If Mid(mVecPos, 13, 1) = "1" Then
                If mCdx = 0 Then
                    If mbolES = False Then
                        If Mid(mVecEmp, 67, 1) <> "1" Then
                            'Cada vez que se presione el teclado lector de comanda
                            'preguntar rapidamente a que tipo pertenece
                            Preguntar_PorTipo()
                        End If
                    Else
                        'Es una entrada de Boleto Sencillo
                        If mStaCtaAut = True Then
                            'Cada vez que se presione el teclado lector de comanda
                            'preguntar rapidamente a que tipo pertenece
                            If Mid(mVecPos, 80, 1) = "1" Then
                                Preguntar_PorTipo()
                            End If
                        End If
                    End If
                End If
            Else
                If mStaCtaAut = True Then
                    'Cada vez que se presione el teclado lector de comanda
                    'preguntar rapidamente a que tipo pertenece
                    If Mid(mVecPos, 80, 1) = "1" Then
                        Preguntar_PorTipo()
                    End If
                End If
            End If
        End If
        ' This runs every time, before the ordering form opens, whichever branch was taken above.
        Verificar_SaldoCliente()
        Try
            Cursor.Current = Cursors.WaitCursor
            tmrHora.Enabled = False
            Dim objPos_Ordenar As New frmPos_Ordenar
            objPos_Ordenar.ShowDialog()
            objPos_Ordenar.Dispose()
            Cursor.Current = Cursors.Default
        Catch ex As Exception
        End Try

        ' Deleting index 0 once per row empties the view. The loop bound is the Count taken at the
        ' start, and each delete moves the next row to index 0, so 3 rows mean three deletes of
        ' row 0.
        If Mid(mVecPos, 133, 1) = "1" Then
            'Eliminar los pedidos de preferentes
            For intI = 0 To mdavCdx.Count - 1
                Try
                    mdavCdx.Delete(0)
                Catch ex As Exception
                End Try
            Next intI
            mCta = ""
            mNomEmpL = ""
        End If
        ' These two values are reset after every visit to the ordering form, whatever happened
        ' inside it.
        mstaImp = 0
        mOpcImpAm = 0
    End Sub

    Private Sub Preguntar_PorTipo()
        Cursor.Current = Cursors.WaitCursor
        Dim objpos_preguntarportipo As New frmPos_AsignarTipo
        objpos_preguntarportipo.ShowDialog()
        objpos_preguntarportipo.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Cargar_VistaPrg()
        ' The day number is DayOfWeek minus 1, so Monday is 0 and Sunday is -1; on a Wednesday,
        ' aDia 2 is queried. Cargar_VistaEta uses DayOfWeek unchanged, so the same Wednesday gives
        ' 3 there.
        intDia = Now.DayOfWeek - 1
        Try
            cnnBDPrg.ConnectionString = modstrcnnBDPdv
            cnnBDPrg.Open()
            strPrg = "SELECT * FROM vwPrgImp WHERE " _
                & "aPos = @aPos" _
                & " AND aDia = " & PreparaStr(intDia.ToString _
                ) _
                & " ORDER BY aImp1, aHor"
            dapPrg.SelectCommand = New SqlCommand(strPrg, cnnBDPrg)
            ' mPos is bound to @aPos, with an empty string used when mPos is Nothing.
            dapPrg.SelectCommand.Parameters.AddWithValue("@aPos", If(mPos, ""))
            dasPrg = New DataSet
            dapPrg.Fill(dasPrg, "tabPrg")
            datPrg = dasPrg.Tables("tabPrg")
            If dasPrg IsNot Nothing Then
                davPrg = New DataView
                davPrg = dasPrg.Tables("tabPrg").DefaultView
            End If

        Catch ex As Exception
            ' The message box shows the error text, and the empty view replaces any rows from an
            ' earlier load.
            davPrg = New DataView
            MsgBox(ex.Message)
        Finally
            dapPrg.Dispose()
            dasPrg.Dispose()
            cnnBDPrg.Close()
            cnnBDPrg.Dispose()
        End Try
        ' Assigned even when the query failed, in which case it takes an empty view.
        mdavPrg = davPrg
    End Sub

    ''' <summary>
    ''' This has the same query shape and day numbering as Cargar_VistaPrg, but on vwEstPun ordered
    ''' by aHor1, aHor2. A failure shows no message and does not reset davEpu, so mdavEpu receives
    ''' whatever davEpu held before.
    ''' </summary>
    Private Sub Cargar_VistaEpu()
        intDia = Now.DayOfWeek - 1
        Try
            cnnBDEpu.ConnectionString = modstrcnnBDPdv
            cnnBDEpu.Open()
            strEpu = "SELECT * FROM vwEstPun WHERE " _
                & "aPos = @aPos" _
                & " AND aDia = " & PreparaStr(intDia.ToString _
                ) _
                & " ORDER BY aHor1, aHor2"
            dapEpu.SelectCommand = New SqlCommand(strEpu, cnnBDEpu)
            dapEpu.SelectCommand.Parameters.AddWithValue("@aPos", If(mPos, ""))
            dasEpu = New DataSet
            dapEpu.Fill(dasEpu, "tabEpu")
            datEpu = dasEpu.Tables("tabEpu")
            If dasEpu IsNot Nothing Then
                davEpu = New DataView
                davEpu = dasEpu.Tables("tabEpu").DefaultView
            End If

        Catch ex As Exception
        Finally
            dapEpu.Dispose()
            dasEpu.Dispose()
            cnnBDEpu.Close()
            cnnBDEpu.Dispose()
        End Try
        mdavEpu = davEpu
    End Sub

    ''' <summary>
    ''' Reads vwTna for mPos and today's DayOfWeek (Sunday 0 through Saturday 6), ordered by aPlu,
    ''' then aHr1 and aHr2. As in Cargar_VistaEpu, errors are swallowed, and on failure mdavEta
    ''' takes davEta's previous view.
    ''' </summary>
    Private Sub Cargar_VistaEta()
        intDia = Now.DayOfWeek
        Try
            cnnBDEta.ConnectionString = modstrcnnBDPdv
            cnnBDEta.Open()
            'strEta: "Estimados por plato"
            strEta = "SELECT * FROM vwTna WHERE " _
                & "aPos = @aPos" _
                & " AND aDia = " & PreparaStr(intDia.ToString _
                ) _
                & " ORDER BY aPlu, aHr1, aHr2"
            dapEta.SelectCommand = New SqlCommand(strEta, cnnBDEta)
            dapEta.SelectCommand.Parameters.AddWithValue("@aPos", If(mPos, ""))
            dasEta = New DataSet
            dapEta.Fill(dasEta, "tabEta")
            datEta = dasEta.Tables("tabEta")
            If dasEta IsNot Nothing Then
                davEta = New DataView
                davEta = dasEta.Tables("tabEta").DefaultView
            End If

        Catch ex As Exception
        Finally
            dapEta.Dispose()
            dasEta.Dispose()
            cnnBDEta.Close()
            cnnBDEta.Dispose()
        End Try
        mdavEta = davEta
    End Sub

End Class
