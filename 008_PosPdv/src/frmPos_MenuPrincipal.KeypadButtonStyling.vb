' Styles the point-of-sale keypad buttons from rows of the vwBas view, copies button and logo
' images into working folders, and fills an owner-drawn colour list. It also times operations and
' reads single records from the point-of-sale database. Exhibe_Teclado calls Leer_BtnTeclado to
' load the current tab's rows into the shared davBas view. For each row it copies the columns into
' shared fields, which Asignar_BotonPanTeclado then reads to style intB3(intBtn). Colour names are
' resolved through Leer_Color, which looks them up among cmbWebColor's items, so BindWebColors
' must have filled that list first. Most steps catch and ignore exceptions, so a failed step
' leaves earlier field values in place.
Imports System.ServiceProcess
Imports System.IO
Imports System.Data.SqlClient
Imports DPFP
Imports DPFP.Capture

Partial Public Class frmPos_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each column falls back to a default when it is missing or DBNull: aTab and aBtn become 0,
    ''' text and image become empty, aExhTxt becomes 0 (text shown), aLet becomes 1 (white), aTamLet
    ''' becomes 4 (10-point font) and aNorNeg becomes 1 (bold).
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Call Leer_BtnTeclado()

        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas.Item(intI).Item("aTab")
            Catch ex As Exception
                intPan = 0
            End Try

            Try
                ' A row without a usable aBtn falls back to 0, so it restyles button 0.
                intBtn = davBas.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try

            Try
                ' Trim on a DBNull value throws, which is what sends a null caption to the
                ' empty-string fallback.
                strTxt = davBas.Item(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try

            Try
                strAdj = davBas.Item(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try

            Try
                intExhTxt = davBas.Item(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try

            Try
                intNegBla = davBas.Item(intI).Item("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try

            Try
                intTamLet = davBas.Item(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try

            Try
                intNorNeg = davBas.Item(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try

            ' Asignar_BotonPanTeclado takes no arguments and reads the fields just set, so every
            ' field must be assigned before this call.
            Call Asignar_BotonPanTeclado()

        Next
    End Sub

    ''' <summary>
    ''' Loads only the rows for the current intTab, ordered by button number, and replaces the
    ''' shared davBas view. Fill copies the rows into memory, so the view can still be read after
    ''' the connection is closed.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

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

        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Applies either a background image or a back colour, then the fore colour, the font and the
    ''' caption to intB3(intBtn), using the fields Exhibe_Teclado has just set.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Try
            ' The old image is detached before it is disposed. This matters because Image.FromFile
            ' keeps its source file locked until disposal, and each restyle would otherwise hold
            ' another handle.
            Dim imgAnt As Image = intB3(intBtn).BackgroundImage
            intB3(intBtn).BackgroundImage = Nothing
            If imgAnt IsNot Nothing Then imgAnt.Dispose()
        Catch ex As Exception

        End Try

        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try

        Try
            ' Only a value starting with a drive letter and ":\" is loaded as an image file. Any
            ' other value, such as "Red", is treated as a colour name.
            If Mid(strAdj, 2, 2) <> ":\" Then

                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                End Try

                ' Leer_Color reads strImgX, so it must be set first. An empty aImg also takes this
                ' branch and ends with strColor set to Nothing.
                strImgX = strAdj
                Call Leer_Color()

                Try
                    intB3(intBtn).BackColor = strColor
                Catch ex As Exception
                End Try
            Else
                Try
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception

                End Try
            End If

            Try
                ' An aLet value other than 0 or 1 leaves the current fore colour unchanged.
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try

            ' Font sizes are offset by 6 points. For example, the default aTamLet of 4 gives 10,
            ' and 8 gives 14.
            intTam = intTamLet + 6

            Try
                ' An aNorNeg value other than 0 or 1 keeps the existing font.
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        ' An aExhTxt of 0 shows the caption and 1 blanks it, so an image-only button can still
        ' hold a text value in the view. Any other value leaves the old caption.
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
    ''' Seeds the working image folders from the install folder under strPF. Three named files go to
    ''' a fixed C: path, and whole folders go to paths on the current directory's drive. A file that
    ''' already exists at the destination is never overwritten. Each block has its own Try, so a
    ''' missing source folder skips only that block.
    ''' </summary>
    Private Sub Copiar_Botones()
        Try
            strF1 = strPF & "\BraveMex\Punto de Venta\Botones\Corregir.png"
            strD1 = "C:\SybeDex\Pdv\Botones\Base\BaseSistema\Corregir.png"
            If Not File.Exists(strD1) Then
                Try
                    FileCopy(strF1, strD1)
                Catch ex As Exception
                    strF1 = strF1
                End Try
            End If
        Catch ex As Exception

        End Try

        Try
            strF1 = strPF & "\BraveMex\Punto de Venta\Botones\ConsultarReservaciones.png"
            strD1 = "C:\SybeDex\Pdv\Botones\Base\BaseSistema\ConsultarReservaciones.png"
            If Not File.Exists(strD1) Then
                Try
                    FileCopy(strF1, strD1)
                Catch ex As Exception
                    strF1 = strF1
                End Try
            End If
        Catch ex As Exception
        End Try


        Try
            strF1 = strPF & "\BraveMex\Punto de Venta\Botones\AltaDeReservaciones.png"
            strD1 = "C:\SybeDex\Pdv\Botones\Base\BaseSistema\AltaDeReservaciones.png"
            If Not File.Exists(strD1) Then
                Try
                    FileCopy(strF1, strD1)
                Catch ex As Exception
                    strF1 = strF1
                End Try
            End If
        Catch ex As Exception

        End Try

        Try
            ' ListBox1 is used as a scratch list of source paths and is cleared before each
            ' folder.
            ListBox1.Items.Clear()
            strF1 = strPF & "\BraveMex\Punto de Venta\Botones\BotBase"
            For Each sFoundFile As String In My.Computer.FileSystem.GetFiles(strF1)
                ListBox1.Items.Add(sFoundFile)
            Next
            For intI = 0 To ListBox1.Items.Count - 1
                strF1 = CStr(ListBox1.Items(intI))

                strA = My.Computer.FileSystem.GetName(strF1)

                ' The first two characters of CurDir() are the drive. For example, "D:\Apps" gives
                ' "D:\SybeDex\Pdv\Botones\Base\" plus the file name.
                strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\" & strA
                If Not File.Exists(strD1) Then
                    Try
                        FileCopy(strF1, strD1)
                    Catch ex As Exception
                        strF1 = strF1
                    End Try
                End If
            Next
        Catch ex As Exception

        End Try

        Try
            ListBox1.Items.Clear()
            strF1 = strPF & "\BraveMex\Punto de Venta\Botones\BotBaseSistema"
            For Each sFoundFile As String In My.Computer.FileSystem.GetFiles(strF1)
                ListBox1.Items.Add(sFoundFile)
            Next
            For intI = 0 To ListBox1.Items.Count - 1
                strF1 = CStr(ListBox1.Items(intI))

                strA = My.Computer.FileSystem.GetName(strF1)

                strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\" & strA
                If Not File.Exists(strD1) Then
                    Try
                        FileCopy(strF1, strD1)
                    Catch ex As Exception
                        strF1 = strF1
                    End Try
                End If
            Next
        Catch ex As Exception

        End Try

        Try
            ListBox1.Items.Clear()
            strF1 = strPF & "\BraveMex\Punto de Venta\Botones\Logos"
            For Each sFoundFile As String In My.Computer.FileSystem.GetFiles(strF1)
                ListBox1.Items.Add(sFoundFile)
            Next
            For intI = 0 To ListBox1.Items.Count - 1
                strF1 = CStr(ListBox1.Items(intI))

                strA = My.Computer.FileSystem.GetName(strF1)

                strD1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes\Logo\" & strA
                If Not File.Exists(strD1) Then
                    Try
                        FileCopy(strF1, strD1)
                    Catch ex As Exception
                        strF1 = strF1
                    End Try
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Combo_Colores()
        Call BindWebColors()
    End Sub

    ''' <summary>
    ''' Fills the combo with every KnownColor name and switches it to owner drawing. AddRange
    ''' appends items, so each call adds another full set of names.
    ''' </summary>
    Private Sub BindWebColors()
        'Set Default Properties
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        'Get Color Names from KnownColor Enumeration
        Dim _ItemList As String() = [Enum].GetNames(GetType(System.Drawing.KnownColor))


        'Add To Combobox
        cmbWebColor.Items.AddRange(_ItemList)

        'Sort Items
        cmbWebColor.Sorted = True
    End Sub

    ''' <summary>
    ''' Draws a 30-pixel swatch with a black outline, fills it one pixel inside the border, and
    ''' writes the colour name at x = 35. Index -1 occurs when there is no item to draw.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        'Run some checks
        If e.Index = -1 Then Exit Sub

        'Create Brush For Color
        Dim _Brush As System.Drawing.Brush = New SolidBrush(Color.FromName(CType(cmbWebColor.Items(e.Index), String)))

        'Draw Box
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)

        'Refill Box So It forms a border
        e.Graphics.FillRectangle(_Brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        _Brush.Dispose()


        'Draw String
        e.Graphics.DrawString(CType(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35.0F, (e.Bounds.Top + 2))

        'Draw the focus rectangle
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Turns a colour name in strImgX into strColor by selecting it in cmbWebColor, which also
    ''' changes the combo's visible selection. IndexOf matches case-sensitively, so "red" is not
    ''' found while "Red" is. An unknown name gives index -1, and reading item -1 throws, which
    ''' leaves strColor as Nothing.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                cmbWebColor.SelectedIndex = cmbWebColor.Items.IndexOf(strImgX)
            Catch ex As Exception

            End Try

            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs whatever query is currently in strPdv and takes column 3 of the first row, trimmed,
    ''' into strAdj. When no row is returned, strAdj keeps its previous value. After Leer_Dat,
    ''' strPdv still holds the PdvDat query.
    ''' </summary>
    Private Sub Leer_ColorPA()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader

            If darPdv.HasRows Then
                If darPdv.Read Then

                    Try
                        strAdj = darPdv.GetString(3).Trim
                    Catch ex As Exception

                    End Try

                End If
            End If
        Catch ex As Exception

        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Starts timing only when mAudTie is 1. It pairs with Verificar_AudTieB, which stops the timer
    ''' and records the result.
    ''' </summary>
    Private Sub Verificar_AudTie()
        If mAudTie = 1 Then
            stw.Reset()
            stw.Start()
        End If
    End Sub

    ''' <summary>
    ''' Appends "Acceso" plus the elapsed milliseconds since Verificar_AudTie to AudTieB.txt on the
    ''' current drive.
    ''' </summary>
    Private Sub Verificar_AudTieB()
        If mAudTie = 1 Then
            stw.Stop()
            intStw = stw.ElapsedMilliseconds
            strLinea = "Acceso    " & intStw.ToString
            Dim w As StreamWriter = Nothing
            Try
                w = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\AudTieB.txt", True)
                w.WriteLine(strLinea)
                w.Close()
            Catch ex As Exception
                ' On a failed write, the writer is disposed here. On success it was already closed
                ' above.
                If w IsNot Nothing Then w.Dispose()

            End Try
        End If
    End Sub


    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        If mAudTie = 1 Then
            Try
                ' Opens the timing log with the program the shell associates with .txt files.
                System.Diagnostics.Process.Start(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\AudTieB.txt")
            Catch ex As Exception

            End Try
        End If
    End Sub


    ''' <summary>
    ''' Same load as Leer_BtnTeclado but with every row, unfiltered and unordered, and it also
    ''' replaces the shared davBas view.
    ''' </summary>
    Private Sub Leer_vwBas()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            strBas = "SELECT * FROM vwBas "

            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet

            dapBas.Fill(dasBas, "tabBas")

            datBas = dasBas.Tables("tabBas")

            If dasBas IsNot Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView

            End If

        Catch ex As Exception

        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub

    Private Sub lblVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVersion.Click
        ' Clicking the version label reruns Leer_Prm and then Leer_Pos.
        Call Leer_Prm()
        Call Leer_Pos()
    End Sub

    Private Sub lblBd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBd.Click
        ' Uses lblBD1's visibility as the current state and passes its opposite to flip it.
        If lblBD1.Visible = True Then
            Call HabilitarInhabiltar_BD(False)
        Else
            Call HabilitarInhabiltar_BD(True)
        End If
    End Sub

    ''' <summary>
    ''' Loads the vwNot rows whose aPlu equals the fixed key into dasCdx. It then exposes them
    ''' through mdavCdx, which refers to the same view object as davCdx.
    ''' </summary>
    Private Sub Exhibir_Nota()
        Try
            ' Clearing first keeps repeated calls from adding the same rows to tabCdx again.
            dasCdx.Clear()

            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()



            strCdx = "SELECT * FROM vwNot " & "WHERE aPlu = " & PreparaStr("sierra")
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)


            dapCdx.Fill(dasCdx, "tabCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView
            mdavCdx = davCdx
        Catch ex As Exception

        Finally
            dapCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Looks up PdvPlu by mPluK. bolExistePlu becomes True only when a row is read, and mNomLK then
    ''' gets column 1, or empty if that column is null.
    ''' </summary>
    Private Sub Leer_Plu()
        bolExistePlu = False
        strNomLX = ""
        strNomCX = ""

        Try
            bolExistePlu = False
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM PdvPlu" & " WHERE PdvPlu_Cve = " & PreparaStr(mPluK)
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            darPlu = cmdPlu.ExecuteReader

            If darPlu.HasRows Then
                If darPlu.Read Then
                    Try
                        mNomLK = darPlu.GetString(1).Trim
                    Catch ex As Exception
                        mNomLK = ""
                    End Try

                    bolExistePlu = True
                End If
            End If

        Catch ex As Exception
            ' Unlike the other loaders, a failure here is shown to the user.
            MessageBox.Show(ex.Message.ToString)

        Finally
            cmdPlu.Dispose()
            dapPlu.Dispose()
            If Not darPlu Is Nothing Then darPlu.Close()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()

        End Try


    End Sub

    ''' <summary>
    ''' Puts the first line of Resolucion.txt into strLin. "000" is used when the file is missing or
    ''' unreadable.
    ''' </summary>
    Private Sub Leer_Resolucion()
        Try
            FileOpen(1, "c:\SybeDex\Resolucion.txt", OpenMode.Input)
            strLin = LineInput(1)
        Catch ex As Exception
            strLin = "000"
        End Try
        FileClose(1)
    End Sub

    Private Sub Grabar_Resolucion()
        Call Leer_Resolucion()

        Try
            ' When the first character is not "0", it is forced to "0" and the file is rewritten.
            ' For example, "123" becomes "023", while "000" causes no write and no beep.
            If Mid(strLin, 1, 1) <> "0" Then
                Try
                    strLin = "0" & Mid(strLin, 2, 1) & Mid(strLin, 3, 1)
                Catch ex As Exception
                    strLin = "000"
                End Try

                Try
                    FileOpen(1, "c:\SybeDex\Resolucion.txt", OpenMode.Output)
                    Try
                        ' Print adds no line terminator, and LineInput still reads the single
                        ' value back.
                        Print(1, strLin)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                End Try

                FileClose(1)

                Beep()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets modNombreEmpresa from column 1 of the PdvDat row with key "0001". It stays empty if the
    ''' row is missing, the column is null or the query fails.
    ''' </summary>
    Private Sub Leer_Dat()
        Try
            'Modificable
            modNombreEmpresa = ""

            'Datos Para Validar Contra La Base De Datos
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            strPdv = "SELECT * FROM PdvDat" & " WHERE PdvDat_Cve = " & PreparaStr("0001")
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader

            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        'Modificable
                        modNombreEmpresa = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        modNombreEmpresa = ""
                    End Try
                End If
            End If

        Catch ex As Exception

        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()


        End Try

    End Sub


End Class
