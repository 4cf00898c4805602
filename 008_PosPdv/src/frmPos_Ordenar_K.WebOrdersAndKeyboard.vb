' Point-of-sale ordering form code that reads tax rates, order lines and SKU tax keys over SQL
' Server connections, writes order lines to WebCdx, styles the numeric keypad from vwBas rows,
' rotates banner images on a timer and runs the kiosk quantity and send/confirm/cancel panel. The
' methods pass data through shared form fields rather than parameters. Exhibe_Teclado fills
' strTxt, strAdj, intBtn and the style fields, and Asignar_BotonPanTeclado then reads them. Both
' button stylers hand a colour name to Leer_Color through strImgX and read the result back from
' strColor. Cargar_teclado must fill intB3 before Exhibe_Teclado runs.
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scans davIva in order and stops at the first row whose aCve equals strTabIva, taking its
    ''' aPor as the rate. If no row matches, or davIva is empty, decPorcIva stays 0.
    ''' </summary>
    Private Sub Leer_Iva()
        decPorcIva = 0
        For intF = 0 To davIva.Count - 1
            If davIva(intF).Item("aCve") = strTabIva Then
                decPorcIva = davIva(intF).Item("aPor")
                Exit For
            End If

        Next
    End Sub
    ''' <summary>
    ''' Loads every vwCdx row for folio strFol into datDatos, with davDatos as that table's
    ''' DefaultView, so the view reflects the table's rows.
    ''' </summary>
    Private Sub Cargar_Transacciones()
        Try
            ' On a failed query the exception is swallowed and datDatos and davDatos are left
            ' empty.
            strDatos = "SELECT * FROM vwCdx " &
                   "WHERE aFol = " & PreparaStr(strFol)
            dapDatos.SelectCommand = New SqlClient.SqlCommand(strDatos, cnnBDWeb)

            dasDatos = New DataSet
            dapDatos.Fill(dasDatos, "tabCdx")
            datDatos = dasDatos.Tables("tabCdx")

            If dasDatos Is Nothing = False Then
                davDatos = New DataView
                davDatos = dasDatos.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            datDatos = New DataTable
            davDatos = datDatos.DefaultView
        Finally
            dapDatos.Dispose()
            dasDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Writes one order line to WebCdx as a positional VALUES list of 22 values, so their order
    ''' must match WebCdx's column order. Adding or moving a column means editing this list. The
    ''' description fields are cut to 200 characters and strNol to 24 first; Mid is 1-based, so a
    ''' 30-character name keeps characters 1 to 24.
    ''' </summary>
    Private Sub Grabar_CdxWeb()
        If Len(strCveSatDes) > 200 Then
            strCveSatDes = Mid(strCveSatDes, 1, 200)
        End If
        If Len(strUniSatDes) > 200 Then
            strUniSatDes = Mid(strUniSatDes, 1, 200)
        End If
        ' A status of "1" blanks the extra SKU value before it is stored.
        If strStaSku = "1" Then
            strSkuX = ""
        End If
        Try
            If Len(strNol) > 24 Then
                strNol = Mid(strNol, 1, 24)
            End If
        Catch ex As Exception

        End Try

        ' Unless character 38 of mVecPdv is "1", the general tax table and rate replace whatever
        ' strTabIva and decPorcIva held, including a rate found by Leer_Iva.
        If Mid(mVecPdv, 38, 1) <> "1" Then
            strTabIva = mTabIvaG
            decPorcIva = mPorIva
        End If
        Try
            ' The unit is fixed as "PZA" and the twentieth value is fixed as "0" for every line.
            strDatos = "INSERT INTO WebCdx VALUES (" & PreparaStr(strPtr) & "," &
                                                         PreparaStr(strFolCta) & "," &
                                                         PreparaStr(strFechaG) & "," &
                                                         PreparaStr(strPlu) & "," &
                                                         PreparaStr(strNol) & "," &
                                             PreparaStr(decCan) & "," &
                                           PreparaStr(decUni) & "," &
                                           PreparaStr(decUniNet) & "," &
                                          PreparaStr("PZA") & "," &
                                          PreparaStr(strRcd) & "," &
                                          PreparaStr(strCarX) & "," &
                                          PreparaStr(strStaSku) & "," &
                                          PreparaStr(strCveSat) & "," &
                                          PreparaStr(strUniSat) & "," &
                                   PreparaStr(strTabIva) & "," &
                                   PreparaStr(decPorcIva) & "," &
                                   PreparaStr(strCveSatDes) & "," &
                                   PreparaStr(strUniSatDes) & "," &
                                   PreparaStr(strSkuX) & "," &
                                   PreparaStr("0") & "," &
                                   PreparaStr(decUni2) & "," &
                                      PreparaStr(decDscUni) & ")"

            dapDatos.InsertCommand = New SqlClient.SqlCommand(strDatos, cnnBDWeb)

            ' A failed insert is written to the error log by Actualiza_datosWeb, and the line is
            ' not written.
            Actualiza_datosWeb()

        Catch ex As Exception

        Finally
            dapDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the caller-built query strSku on cnnBDSku, which must already be open because
    ''' ExecuteReader needs an open connection and this method never opens it. Only the first row is
    ''' read. Zero-based columns 2 and 3 give the SAT key and unit, trimmed. A null or non-string
    ''' column makes GetString throw, and that field falls back to "". bolExiste becomes True only
    ''' when a row was read.
    ''' </summary>
    Private Sub Leer_SkuWeb()
        Try
            strCveSat = ""
            strUniSat = ""
            bolExiste = False
            cmdSku = New SqlCommand(strSku, cnnBDSku)
            dapSku.SelectCommand = New SqlCommand(strSku, cnnBDSku)
            darSku = cmdSku.ExecuteReader
            If darSku.HasRows = True Then
                If darSku.Read Then
                    Try
                        strCveSat = darSku.GetString(2).Trim
                    Catch ex As Exception
                        strCveSat = ""
                    End Try
                    Try
                        strUniSat = darSku.GetString(3).Trim
                    Catch ex As Exception
                        strUniSat = ""
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception

        Finally
            cmdSku.Dispose()
            dapSku.Dispose()
            ' The reader is closed even after an exception, so the connection is free for its next
            ' command.
            If darSku IsNot Nothing Then darSku.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Styles button intB2(intBtnT) from the shared fields strAdj, strTxt, intLet, intExhTxt,
    ''' intTamLet and intNorNeg. Each step has its own Try, so a bad index or an unreadable image
    ''' file skips only that step. Selector values other than 0 or 1 leave the matching property
    ''' unchanged.
    ''' </summary>
    Private Sub Asignar_BotonPanOrd()
        Try
            intB2(intBtnT).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB2(intBtnT).BackColor = Nothing
        Catch ex As Exception

        End Try
        Try
            Select Case intLet
                Case 0
                    intB2(intBtnT).ForeColor = Color.Black
                Case 1
                    intB2(intBtnT).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        ' A value starting with a drive letter and ":\" is taken as an image file; anything else
        ' is taken as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB2(intBtnT).BackgroundImage = Nothing
            Catch ex As Exception

            End Try
            ' For a colour value such as "Red", Mid(strAdj, 2, 2) is "ed", so the value goes
            ' through Leer_Color. An empty or unknown name leaves strColor Nothing.
            strImgX = strAdj
            Leer_Color()
            Try
                intB2(intBtnT).BackColor = strColor
            Catch ex As Exception

            End Try

        Else
            Try
                ' For a value such as "C:\img\a.png", Mid gives ":\", so the file is loaded as the
                ' background.
                intB2(intBtnT).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception

            End Try
        End If
        Try
            Select Case intExhTxt
                Case 0
                    intB2(intBtnT).Text = strTxt
                Case 1
                    intB2(intBtnT).Text = ""
            End Select
        Catch ex As Exception

        End Try
        ' The stored size is offset by 6 points. For example, an aTamLet of 4 gives a 10-point
        ' font.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB2(intBtnT).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB2(intBtnT).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Maps vwBas aBtn numbers to controls. Slots 1 to 10 hold digits 0 to 9 (aBtn 5 is btn4), 12
    ''' is back, 13 is enter and 14 is the point key.
    ''' </summary>
    Private Sub Cargar_teclado()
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
        ' Because slot 11 is Nothing, every property access for a row with aBtn 11 throws, and the
        ' Try blocks in Asignar_BotonPanTeclado absorb it. That row changes nothing.
        intB3(11) = Nothing
        intB3(12) = btnBack
        intB3(13) = btnEnter
        intB3(14) = btnPun
    End Sub
    ''' <summary>
    ''' Copies each vwBas row into the shared fields and styles one keypad button per row. A null
    ''' column makes the cast or Trim throw, so that field takes a default: no text, no image, text
    ''' shown, white lettering, size 4 (10 points) and bold. If Leer_BtnTeclado fails, davBas keeps
    ''' whatever view it held before.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()

        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas(intI).Item("aTab")
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = davBas(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxt = davBas(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = davBas(intI).Item("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = davBas(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Asignar_BotonPanTeclado()
        Next
    End Sub
    ''' <summary>
    ''' Opens cnnBDBas, loads the vwBas rows for keypad tab intTab ordered by aBtn, and closes and
    ''' disposes the connection in Finally. Each call therefore opens its own connection. An error
    ''' leaves davBas unchanged.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            strBas = "SELECT * FROM vwBas " &
                                 "WHERE aTab = " & PreparaStr(intTab) & " " &
                                 "ORDER BY aBtn"

            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If dasBas Is Nothing = False Then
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
    ''' Does the same work as Asignar_BotonPanOrd, but for intB3(intBtn), using intNegBla for the
    ''' text colour and setting the text last. An intBtn outside intB3's bounds, or one naming an
    ''' empty slot, makes each access throw and be ignored.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Try
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception

        End Try
        Try
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception

                End Try
                strImgX = strAdj
                Leer_Color()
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
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception

            End Try
            intTam = intTamLet + 6
            Try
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
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    ''' <summary>
    ''' Fills the combo with every KnownColor name and sorts the list; setting Sorted after AddRange
    ''' also sorts the items already added. Leer_Color relies on this list to accept names. Calling
    ''' this again would add each name a second time.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim strColores As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(strColores)
        cmbWebColor.Sorted = True
    End Sub

    ''' <summary>
    ''' Draws a 30-pixel swatch with a black border, filled with the named colour, and then the name
    ''' at x = 35. Index -1 occurs when there is no item to draw and is skipped. The brush is
    ''' disposed once the swatch is filled.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then Exit Sub
        Dim y As Brush = New SolidBrush(Color.FromName(CType(cmbWebColor.Items(e.Index), String)))


        e.Graphics.DrawRectangle(Pens.Black, (e.Bounds.Left + 2), (e.Bounds.Top + 2), 30, (e.Bounds.Height - 5))
        e.Graphics.FillRectangle(y, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, (e.Bounds.Height - 6))
        y.Dispose()
        e.Graphics.DrawString(CType(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)


        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Turns the name in strImgX into a Color by selecting it in cmbWebColor. In VB an empty string
    ''' equals Nothing, so "" gives Nothing. The match uses string equality, so "Red" gives
    ''' Color.Red but "red" finds no item.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Setting SelectedItem to a name not in the list leaves the old selection in
                ' place. Clearing it first makes an unknown name leave SelectedIndex at -1, so
                ' Items(-1) throws and strColor becomes Nothing instead of the previous colour.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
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
    ''' When mAudTie is 1, restarts the stopwatch that Verificar_AudTieB later stops, so the two
    ''' calls must be paired around the timed work.
    ''' </summary>
    Private Sub Verificar_AudTie()
        If mAudTie = 1 Then
            stw.Reset()
            stw.Start()
        End If
    End Sub
    ''' <summary>
    ''' Appends a line of strForma followed by the elapsed milliseconds to AudTieB.txt. The file
    ''' sits under \SybeDex\Pdv on the drive of the current directory; the first two characters of
    ''' CurDir give a drive such as "C:".
    ''' </summary>
    Private Sub Verificar_AudTieB()
        If mAudTie = 1 Then
            stw.Stop()
            intStw = stw.ElapsedMilliseconds

            strLinea = intStw.ToString
            strLinea = strForma & " " & intStw.ToString
            Dim objEscritor As System.IO.StreamWriter = Nothing
            Try
                objEscritor = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\AudTieB.txt", True)
                objEscritor.WriteLine(strLinea)
                objEscritor.Close()
            Catch ex As Exception
                If objEscritor IsNot Nothing Then objEscritor.Dispose()

            End Try
        End If

    End Sub


    ''' <summary>
    ''' Advances the banner once every mintKio ticks: intK counts ticks, and intKio is the index of
    ''' the next image. After Cargar_Banner shows image 0 and sets intKio to 1, three images with
    ''' mintKio 5 show images 1, 2 and 0 on ticks 5, 10 and 15. Because intK only counts up from 0,
    ''' a mintKio of 0 or less never matches, and the banner stays on its first image.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If ListBox1.Items.Count > 0 Then
            intK += 1
            If intK = mintKio Then
                strKio = ListBox1.Items(intKio)
                Dim imgAnt As Image = PictureBox1.BackgroundImage
                Try
                    PictureBox1.BackgroundImage = Image.FromFile(strKio)
                Catch ex As Exception
                    PictureBox1.BackgroundImage = Nothing
                End Try
                ' The old image is disposed only after it has been replaced, so the PictureBox
                ' never holds a disposed image.
                If imgAnt IsNot Nothing Then imgAnt.Dispose()
                intK = 0
                If intKio = ListBox1.Items.Count - 1 Then
                    intKio = 0
                Else
                    intKio += 1
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Hides the on-screen digit buttons and btnBorCan.
    ''' </summary>
    Private Sub Verificar_ExhibeNumerico()
        btnBorCan.Visible = False
        Boton0.Visible = False
        Boton1.Visible = False
        Boton2.Visible = False
        Boton3.Visible = False
        Boton4.Visible = False
        Boton5.Visible = False
        Boton6.Visible = False
        Boton7.Visible = False
        Boton8.Visible = False
        Boton9.Visible = False
    End Sub

    ''' <summary>
    ''' Adds the path of every file in the Banner folder to ListBox1, whatever its type, and shows
    ''' the first one. A file that is not an image blanks the picture. A missing folder makes
    ''' GetFiles throw out of this method. The list is not cleared, so a second call appends
    ''' duplicates.
    ''' </summary>
    Private Sub Cargar_Banner()
        For Each strImg As String In My.Computer.FileSystem.GetFiles(
            Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes\Banner")

            ListBox1.Items.Add(strImg)
        Next
        intKio = 0
        If ListBox1.Items.Count > 0 Then
            strKio = ListBox1.Items(intKio)
            Try
                PictureBox1.BackgroundImage = Image.FromFile(strKio)
            Catch ex As Exception
                PictureBox1.BackgroundImage = Nothing
            End Try
            intKio += 1
            If intKio > ListBox1.Items.Count - 1 Then
                intKio = 0
            End If
        End If
    End Sub


    ''' <summary>
    ''' Lowers the kiosk quantity until it reaches 1 and shows the new value in both labels.
    ''' </summary>
    Private Sub btnMenos_Click(sender As Object, e As EventArgs) Handles btnMenos.Click
        If mintNumKio <> 1 Then
            mintNumKio -= 1
            lblNum.Text = mintNumKio.ToString
            lblCan.Text = mintNumKio.ToString
        End If
    End Sub


    ''' <summary>
    ''' Raises the kiosk quantity up to 99.
    ''' </summary>
    Private Sub btnMas_Click(sender As Object, e As EventArgs) Handles btnMas.Click
        If mintNumKio < 99 Then
            mintNumKio += 1
            lblNum.Text = mintNumKio.ToString
            lblCan.Text = mintNumKio.ToString
        End If
    End Sub

    ''' <summary>
    ''' Opens the confirmation panel only when davCdx has at least one line. The total is parsed
    ''' from lblTot, and text that is not numeric gives 0. With the format, 1234.5 shows as
    ''' "$1,234.50". A missing button image leaves that button's current image in place.
    ''' </summary>
    Private Sub btnEnviar_Click(sender As Object, e As EventArgs) Handles btnEnviar.Click
        If davCdx.Count > 0 Then
            Panel2.Visible = True
            Panel2.BringToFront()
            Try
                mdecTot = lblTot.Text
            Catch ex As Exception
                mdecTot = 0
            End Try
            Label13.Text = Format(mdecTot, "$#,##0.00").ToString

            Try
                btnContinuar.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes\Kiosco\Continuar_Ordenando.png")
            Catch ex As Exception

            End Try

            Try
                BtnCancelar.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes\Kiosco\Cancelar_Orden.png")
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btnContinuar_Click(sender As Object, e As EventArgs) Handles btnContinuar.Click

        Panel2.Visible = False
    End Sub

    ''' <summary>
    ''' Closes the panel before leaving through Btn_Salir.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Panel2.Visible = False
        Btn_Salir()
    End Sub

    ''' <summary>
    ''' Shows the wait cursor while Confirmar_Pedido runs.
    ''' </summary>
    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
        Panel2.Visible = False
        Cursor.Current = Cursors.WaitCursor
        Confirmar_Pedido()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Sets bolExisteCta to True only when PdvCta has a row whose PdvCta_Con equals mPtr. The flag
    ''' is cleared first, so any error leaves it False. The connection is opened and closed on each
    ''' call.
    ''' </summary>
    Private Sub Leer_ExisteCta()
        Try
            bolExisteCta = False
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            strCta = "SELECT * FROM PdvCta " &
                      "WHERE PdvCta_Con = " & PreparaStr(mPtr)
            cmdCta = New SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)

            darCta = cmdCta.ExecuteReader
            If darCta.HasRows = True Then
                If darCta.Read Then
                    bolExisteCta = True
                End If
            End If
        Catch ex As Exception

        Finally
            If cmdCta IsNot Nothing Then cmdCta.Dispose()
            dapCta.Dispose()
            If darCta IsNot Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub
End Class
