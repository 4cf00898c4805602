Imports System.Data.SqlClient
Imports System.Text

Partial Public Class frmPdv_OtrosBotones
    Inherits System.Windows.Forms.Form

    'Variables para Conexion
    '=========================================================================================================================================================================================================================================================

    'Variables para Dataadapter y Datasets 
    '=========================================================================================================================================================================================================================================================

    'Variables para Comandos SQL
    '=========================================================================================================================================================================================================================================================

    'Variables para Consultas SQL
    '=========================================================================================================================================================================================================================================================

    'DataViews para Control 
    '=========================================================================================================================================================================================================================================================

    'DataTables para Control
    '=========================================================================================================================================================================================================================================================

    'Variables para Actualización de Datos
    '=========================================================================================================================================================================================================================================================


    Private Sub Asignar_BotonPan()
        ' Frees the previous background image before it is replaced. Any failure here, such as
        ' intBtn lying outside intB7, is swallowed and the outer block below still runs.
        Try
            Dim imgAnt As Image = intB7(intBtn).BackgroundImage
            intB7(intBtn).BackgroundImage = Nothing
            If imgAnt IsNot Nothing Then imgAnt.Dispose()
            ' Resetting BackColor to Nothing (Color.Empty) means a failed colour lookup or image
            ' load below leaves the button with its default back colour rather than its previous
            ' one.
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception

        End Try
        intNegBla = cmbNegBla.SelectedIndex

        Try
            ' With intExhBot at 0, a selected colour name replaces whatever strAdj held, so a
            ' colour picked in the combo wins over a file picked earlier with btnImg.
            Select Case Me.cmbWebColor.SelectedIndex
                ' No selection leaves strAdj as the caller set it, such as an image path or a
                ' restored value.
                Case -1 ' Select
                Case Else
                    If intExhBot = 0 Then
                        strAdj = Me.cmbWebColor.SelectedItem
                    End If
            End Select

            ' Only a value starting with a drive letter and ":\" is loaded as an image. Anything
            ' else, such as "Red" from the colour combo, is treated as a colour name.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB7(intBtn).BackgroundImage = Nothing
                Catch ex As Exception

                End Try
                ' strImgX is the input Leer_strColor reads. An empty strAdj here, as after a
                ' cancelled file dialog, yields no colour.
                strImgX = strAdj

                ' Leer_strColor selects the colour in cmbWebColor. When that changes the index,
                ' its handler clears btnImg's image and, outside the initial load, checks chkTxt,
                ' so the caption test below sees chkTxt checked.
                Call Leer_strColor()
                ' strColor is the Color Leer_strColor found. When the lookup failed it is Nothing,
                ' and the button keeps its default back colour.
                Try
                    intB7(intBtn).BackColor = strColor
                Catch ex As Exception
                    intB7(intBtn).BackColor = Nothing
                End Try
            Else
                ' A missing or unreadable file leaves no image; the text colour, font and caption
                ' still apply.
                Try
                    ' Image.FromFile keeps the file open until the image is disposed; the disposal
                    ' at the top of this method releases the previous one.
                    intB7(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                Catch ex As Exception
                    intB7(intBtn).BackgroundImage = Nothing
                End Try
            End If

            Try
                intNegBla = cmbNegBla.SelectedIndex
            Catch ex As Exception
                intNegBla = 0
            End Try

            ' Index 0 of cmbNegBla gives black text and 1 gives white. Any other value, including
            ' -1 when nothing is selected, leaves ForeColor as it was.
            Try
                Select Case intNegBla
                    Case 0
                        intB7(intBtn).ForeColor = Color.Black
                    Case 1
                        intB7(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception

            End Try

            ' A size or weight combo with no selection keeps the previous intTamLet or intNorNeg,
            ' so the last chosen style carries over to the next button clicked.
            If cmbTamLet.SelectedIndex <> -1 Then
                intTamLet = cmbTamLet.SelectedIndex
            End If

            If CmbNorNeg.SelectedIndex <> -1 Then
                intNorNeg = CmbNorNeg.SelectedIndex
            End If

            ' The font size is the combo index plus 6 points, so index 0 gives 6 pt and index 6
            ' gives 12 pt.
            intTam = intTamLet + 6

            Try
                ' mFuente supplies the font family. An intNorNeg other than 0 or 1 leaves the
                ' button's font unchanged.
                Select Case intNorNeg
                    Case 0
                        intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

        ' This runs after the colours and fonts are applied, so its captions and forced text
        ' colours for slots 5 and 55 override the ones set above.
        Call Botones_Especiales()

        ' Slots 5, 41, 55 and 65 skip both branches and keep the caption Botones_Especiales gave
        ' them.
        If chkTxt.Checked = True Then
            Select Case intBtn
                Case 5, 41, 55, 65
                Case Else
                    ' The caption comes from strTo7 for this slot, and intExhTxt 0 records that it
                    ' is shown.
                    strTxt = strTo7(intBtn)
                    intExhTxt = 0
            End Select
        Else
            Select Case intBtn
                Case 5, 41, 55, 65
                Case Else

                    ' An empty caption is recorded with intExhTxt 1, which Actualizar_Boton saves
                    ' as PdvBas_ExhTxt.
                    strTxt = ""
                    intExhTxt = 1
            End Select
        End If
        Try
            intB7(intBtn).Text = strTxt
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gives slots 5, 41, 55 and 65 a constant caption with intExhTxt 0, and clears strTxt with
    ''' intExhTxt 1 for every other slot. Asignar_BotonPan later replaces those values according to
    ''' chkTxt. Slot 5 is forced to black text and slot 55 to white, whatever cmbNegBla says.
    ''' </summary>
    Private Sub Botones_Especiales()
        Select Case intBtn
            Case 5
                strTxt = "Teclado Alfanumérico"
                intExhTxt = 0
                intB7(intBtn).ForeColor = Color.Black
            Case 41
                strTxt = "Instalar Fecha"
                intExhTxt = 0
            Case 55
                strTxt = "Sección"
                intExhTxt = 0
                intB7(intBtn).ForeColor = Color.White
            Case 65
                strTxt = "Reportes"
                intExhTxt = 0
            Case Else
                strTxt = ""
                intExhTxt = 1
        End Select
    End Sub

    ''' <summary>
    ''' Loads one stored button row into the preview. It selects from PdvBas by intPan and intBtn
    ''' and reads columns 2 to 5 as caption, image path, show-caption flag and text colour. It sets
    ''' bolExisteBtn only when a row was read. Each column read falls back to a default on a null or
    ''' a type mismatch, so a partial row still loads.
    ''' </summary>
    Private Sub Leer_Boton()
        Try
            bolExisteBtn = False
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM PdvBas WHERE PdvBas_Tab = " & PreparaStr(intPan) & " AND PdvBas_Btn = " & PreparaStr(intBtn)
            cmdBas = New SqlCommand(strBas, cnnBDBas)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            darBas = cmdBas.ExecuteReader()

            ' Only the first matching row is read. With no row, the shared fields keep their
            ' previous values and bolExisteBtn stays False.
            If darBas.HasRows = True Then
                If darBas.Read = True Then
                    Try
                        strTxt = CStr(darBas.GetString(2)).Trim
                    Catch ex As Exception
                        strTxt = ""
                    End Try
                    Try
                        strAdj = CStr(darBas.GetString(3)).Trim
                    Catch ex As Exception
                        strAdj = ""
                    End Try
                    Try
                        intExhTxt = CInt(darBas.GetInt32(4))
                    Catch ex As Exception
                        intExhTxt = 0
                    End Try
                    Try
                        ' A missing text colour defaults to 1, white, while a missing show flag
                        ' defaults to 0.
                        intNegBla = CInt(darBas.GetInt32(5))
                    Catch ex As Exception
                        intNegBla = 1
                    End Try

                    bolExisteBtn = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Cleanup runs whether or not the query worked, and the reader is closed before the
            ' connection.
            cmdBas.Dispose()
            dapBas.Dispose()
            If Not darBas Is Nothing Then darBas.Close()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try

        ' The preview is updated even when the query failed, using whatever strAdj and strTxt then
        ' hold. An empty or unreadable path just leaves no image.
        Try
            btnImg.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btnImg.BackgroundImage = Nothing
        End Try

        Try
            btnImg.Text = strTxt
        Catch ex As Exception
            btnImg.Text = ""
        End Try

        ' Setting the index fires cmbNegBla_SelectedIndexChanged, which writes the same value back
        ' to intNegBla.
        Me.cmbNegBla.SelectedIndex = intNegBla
        Select Case intNegBla
            Case 0
                btnImg.ForeColor = Color.Black
            Case 1
                btnImg.ForeColor = Color.White
        End Select

        ' The preview font size is set here rather than taken from cmbTamLet: 14 pt for slots 1 to
        ' 10 and 13, and 12 pt for every other slot, in strFuente.
        Select Case intBtn
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 13
                intTam = 14
                btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
            Case Else
                intTam = 12
                btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
        End Select
    End Sub

    ''' <summary>
    ''' Fills datBas and davBas with the vwBas rows for screen intTab, ordered by aBtn. Errors are
    ''' shown in a message box.
    ''' </summary>
    Private Sub Leer_BtnBas()
        Try
            ' Tablero
            ' ==============================================================================================================
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn "

            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet

            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")

            If dasBas IsNot Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapBas.Dispose()
            dasBas.Dispose()

            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Routes a target-button click by the two check boxes. The combination of chkBtnOrig and
    ''' chkDup decides whether the preview is applied and saved, the slot's stored row is loaded, or
    ''' the original look is restored and saved.
    ''' </summary>
    Private Sub Asignar_Pantalla3()
        Select Case chkBtnOrig.Checked
            Case False
                Select Case chkDup.Checked
                    Case False
                        ' Re-selecting cmbNegBla from intNegBla keeps the combo and the variable
                        ' in step before Asignar_BotonPan reads the combo. Only the values 0 and 1
                        ' are set.
                        Select Case intNegBla
                            Case 0
                                Me.cmbNegBla.SelectedIndex = 0
                            Case 1
                                Me.cmbNegBla.SelectedIndex = 1
                        End Select
                        Call Asignar_BotonPan()
                        Call Actualizar_Boton()
                    Case True
                        ' Nothing is written in this branch. The clicked slot's stored settings
                        ' are loaded into the preview and the shared fields.
                        Call Leer_Boton()
                End Select
            Case True
                ' strIo7 holds the slot's original image path or colour name, which
                ' Asignar_BotonPan then applies.
                strAdj = strIo7(intBtn)
                ' With chkTxt cleared, Asignar_BotonPan blanks the on-screen caption and sets
                ' intExhTxt to 1, unless selecting a colour checks chkTxt again.
                Me.chkTxt.Checked = False
                Me.chkDup.Checked = False

                Call Asignar_BotonPan()
                ' strTxt is set after Asignar_BotonPan, so the original caption is the one saved,
                ' even when the button on screen shows none.
                strTxt = strTo7(intBtn)

                Call Actualizar_Boton()
        End Select
    End Sub

    ''' <summary>
    ''' Writes the current shared fields to the PdvBas row for screen intTab and slot intBtn.
    ''' Numbers reach PreparaStr by implicit conversion, so an intNegBla of 1 is written as '1', and
    ''' an empty caption or image path is written as NULL. When no row matches, the UPDATE changes
    ''' nothing and nothing is created.
    ''' </summary>
    Private Sub Actualizar_Boton()

        strDatos = "UPDATE PdvBas SET PdvBas_Txt = " & PreparaStr(strTxt) & ",PdvBas_Img = " & PreparaStr(strAdj) & _
            ",PdvBas_ExhTxt = " & PreparaStr(CStr(intExhTxt)) & ",PdvBas_Let = " & PreparaStr(intNegBla) & _
            ",PdvBas_TamLet = " & PreparaStr(intTamLet) & ",PdvBas_NorNeg = " & PreparaStr(intNorNeg) & _
            " WHERE PdvBas_Tab = " & PreparaStr(intTab) & " AND PdvBas_Btn = " & PreparaStr(intBtn)

        dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDPdv)
        ' Actualiza_datos runs the statement held in strDatos, so that field must be built before
        ' this call.
        Call Actualiza_datos()
    End Sub

    ''' <summary>
    ''' An exception is shown in a message box, but the caller gets no sign, and the button
    ''' already restyled on screen stays that way.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            ' Success or failure is not returned. Rows affected are not checked either, so an
            ' UPDATE that matched no row passes silently.
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Turns the name in strImgX into strColor by selecting it in cmbWebColor and reading the
    ''' selected item back. A Nothing or empty strImgX gives Nothing, because VB compares an empty
    ''' string as equal to Nothing.
    ''' </summary>
    Private Sub Leer_strColor()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                Me.cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception

            End Try

            Try
                ' With no selection, Items(-1) throws and strColor becomes Nothing.
                strColor = Color.FromName(Me.cmbWebColor.Items(Me.cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Formats a value for direct concatenation into SQL. Blank, whitespace-only or Nothing input
    ''' becomes the keyword NULL; Nothing reaches that result through the exception raised by Trim.
    ''' Any other value has each single quote doubled, is trimmed and is wrapped in quotes, so "
    ''' O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strCompleta As String
        Try
            If strValor.Trim = "" Then
                strCompleta = "NULL"
            Else
                strValor = Replace(strValor, "'", "''")
                strCompleta = "'" & strValor.Trim & "'"
            End If

        Catch ex As Exception
            strCompleta = "NULL"
        End Try
        Return strCompleta
    End Function

    Private Sub btnImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImg.Click
        ' Clearing cmbWebColor first leaves its index at -1, so Asignar_BotonPan keeps the picked
        ' path in strAdj instead of replacing it with a colour name.
        Call Inicializar_Campos()
        Call Asignar_Boton()
    End Sub

    Private Sub Asignar_Boton()
        ' A cancelled dialog leaves strAdj empty, which Asignar_BotonPan treats as a colour name
        ' with no colour.
        strAdj = ""
        ofd.InitialDirectory = strPathBtnBas
        ofd.Filter = "all files |*.*"
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            strAdj = ofd.FileName
            strAdjBtn = strAdj

            Try
                btnImg.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            Catch ex As Exception
                btnImg.BackgroundImage = Nothing

            End Try

            ' The preview shows the image alone. The caption on the target button follows chkTxt.
            btnImg.Text = ""
        End If
    End Sub

    Private Sub cmbNegBla_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNegBla.SelectedIndexChanged
        ' Keeps intNegBla equal to the combo index, including when code rather than the user sets
        ' SelectedIndex.
        intNegBla = cmbNegBla.SelectedIndex
    End Sub

    ''' <summary>
    ''' Switches original mode. When unchecked, it resets the preview and re-enables the colour
    ''' combo, GroupBox4 and GroupBox5. When checked, it clears the colour, previews Gris10.png from
    ''' strPathBtnBas, clears chkTxt and disables those controls, so target clicks take the strIo7
    ''' branch of Asignar_Pantalla3.
    ''' </summary>
    Private Sub chkBtnOrig_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBtnOrig.CheckedChanged
        Select Case chkBtnOrig.Checked
            Case False
                Call Inicializar_Campos()
                cmbWebColor.Enabled = True

                GroupBox4.Enabled = True
                GroupBox5.Enabled = True

            Case True
                Try
                    cmbWebColor.SelectedItem = Nothing
                Catch ex As Exception

                End Try
                Try
                    ' This path only feeds the preview; Asignar_Pantalla3 replaces strAdj with
                    ' strIo7 before applying anything.
                    strAdj = strPathBtnBas & "\Gris10.png"
                Catch ex As Exception
                    strAdj = Nothing
                End Try

                Try
                    btnImg.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                Catch ex As Exception
                    btnImg.BackgroundImage = Nothing

                End Try

                chkTxt.Checked = False
                cmbWebColor.Enabled = False

                GroupBox4.Enabled = False
                GroupBox5.Enabled = False

        End Select
    End Sub

    ''' <summary>
    ''' Each handler stores its constant slot number in intBtn, which indexes intB7, strTo7 and
    ''' strIo7 and picks the PdvBas row. Slot numbers do not follow the control names: Button14 is
    ''' slot 1 and Button16 is slot 2.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        intBtn = 1
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        intBtn = 2
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        intBtn = 3
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        intBtn = 4
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        ' Slot 5 has its own caption and always black text, set in Botones_Especiales.
        intBtn = 5
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        intBtn = 6
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        intBtn = 7
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        intBtn = 8
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        intBtn = 9
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        intBtn = 10
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        intBtn = 11
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        intBtn = 12
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        intBtn = 13
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        intBtn = 14
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button34.Click
        intBtn = 15
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button36.Click
        intBtn = 16
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        intBtn = 17
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button37.Click
        intBtn = 18
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click
        intBtn = 19
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button39.Click
        intBtn = 20
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button40.Click
        intBtn = 21
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button38.Click
        intBtn = 22
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        intBtn = 23
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button41.Click
        intBtn = 24
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button42.Click
        intBtn = 25
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button44.Click
        intBtn = 26
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button45.Click
        intBtn = 27
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        intBtn = 28
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        intBtn = 29
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        intBtn = 30
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button43.Click
        intBtn = 31
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        intBtn = 32
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnFolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolio.Click
        ' The named buttons continue the numbering from slot 33.
        intBtn = 33
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnHom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHom.Click
        intBtn = 34
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        intBtn = 35
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        intBtn = 36
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        intBtn = 37
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnImpEnUna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpEnUna.Click
        intBtn = 38
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPer.Click
        intBtn = 39
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnImpTod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpTod.Click
        intBtn = 40
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnInsFec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsFec.Click
        ' Slot 41 is one of the four slots whose caption comes from Botones_Especiales.
        intBtn = 41
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnMuj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMuj.Click
        intBtn = 42
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnNvaTransf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNvaTransf.Click
        intBtn = 43
        Call Asignar_Pantalla3()
    End Sub

    Private Sub BtnNO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNO.Click
        intBtn = 44
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnPluAgotado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPluAgotado.Click
        intBtn = 45
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnLle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLle.Click
        intBtn = 46
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnPagDls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPagDls.Click
        intBtn = 47
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        intBtn = 48
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        intBtn = 49
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnRsvMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRsvMes.Click
        intBtn = 50
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnRepAnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepAnt.Click
        intBtn = 51
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnReintentar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReintentar.Click
        intBtn = 52
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnSI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSI.Click
        intBtn = 53
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnSal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSal.Click
        intBtn = 54
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnSec1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec1.Click
        ' Slot 55 gets its own caption and always white text.
        intBtn = 55
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImp.Click
        intBtn = 56
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnEfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEfe.Click
        intBtn = 57
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        intBtn = 58
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnEnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnt.Click
        intBtn = 59
        Call Asignar_Pantalla3()

    End Sub

    Private Sub btnTod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTod.Click
        intBtn = 60
        Call Asignar_Pantalla3()

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        intBtn = 61
        Call Asignar_Pantalla3()

    End Sub

    Private Sub btnUnaNot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnaNot.Click
        intBtn = 62
        Call Asignar_Pantalla3()

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        intBtn = 63
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        intBtn = 64
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btn30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn30.Click
        ' Slot 65, the highest handled here, also takes its caption from Botones_Especiales.
        intBtn = 65
        Call Asignar_Pantalla3()
    End Sub

    ''' <summary>
    ''' Shapes the preview into a 120 by 60 standard button with a 1 pixel border and no caption,
    ''' then fills cmbWebColor.
    ''' </summary>
    Private Sub Combo_Colores()
        btnImg.Size = New Size(120, 60)
        btnImg.Text = String.Empty
        btnImg.FlatStyle = FlatStyle.Standard
        btnImg.FlatAppearance.BorderSize = 1
        Call BindWebColors()
    End Sub

    Private Sub BindWebColors()
        Dim strColorsArray As String()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed ' combobox owner draw
        cmbWebColor.ItemHeight = 20

        ' Every KnownColor name is added, including system colours such as Control, and each is
        ' turned back into a Color later with Color.FromName. Calling this again would add every
        ' name a second time.
        strColorsArray = [Enum].GetNames(GetType(System.Drawing.KnownColor))
        cmbWebColor.Items.AddRange(strColorsArray) ' agregando los colores al combo


        ' Setting Sorted after the items are added sorts them alphabetically, so item indexes
        ' follow name order, not enum order.
        cmbWebColor.Sorted = True


    End Sub

    ''' <summary>
    ''' Draws each item as a black-bordered swatch 30 pixels wide, filled with the named colour,
    ''' with the name after it at x 35. With ItemHeight 20 the border is 15 pixels high and the fill
    ''' 14. e.Index is -1 when there is no item to draw.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then Return
        Dim webcolor As Brush = New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(webcolor, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        webcolor.Dispose()
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    Private Sub cmbWebColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbWebColor.SelectedIndexChanged
        ' Picking a colour removes any preview image and paints the preview in that colour. A
        ' cleared selection at -1 changes nothing.
        If cmbWebColor.SelectedIndex <> -1 Then
            btnImg.BackgroundImage = Nothing
            btnImg.BackColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            ' During the initial load the stored setting is kept.
            If intExhBot = 0 Then
                chkTxt.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the preview. Clearing the selection leaves SelectedIndex at -1, so
    ''' cmbWebColor_SelectedIndexChanged does nothing. The image is then removed, and BackColor is
    ''' set to the unassigned Color, Color.Empty, which returns the button to its default back
    ''' colour.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Dim colorbackup As Color
        Try
            cmbWebColor.SelectedItem = Nothing
        Catch ex As Exception

        End Try

        Try
            btnImg.BackgroundImage = Nothing
        Catch ex As Exception

        End Try

        Try
            btnImg.BackColor = colorbackup
        Catch ex As Exception

        End Try
    End Sub
End Class
