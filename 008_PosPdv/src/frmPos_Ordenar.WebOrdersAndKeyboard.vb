' Loads lookup data from SQL Server views into DataViews, writes order lines to the WebCdx table,
' looks up SAT codes for a SKU, and styles the order-panel and numeric-keypad buttons from
' database rows. The routines share state through form fields rather than parameters.
' Exhibe_Teclado copies each vwBas row into fields such as intBtn, strTxt and strAdj, and
' Asignar_BotonPanTeclado then reads those fields. Both button routines depend on Leer_Color,
' which resolves a colour name through the items that BindWebColors loads into cmbWebColor. The
' modifier routines adjust the current order lines in davCdx or the pending modifier text.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.IO
Imports System.Drawing.Color
Imports System.Text
Imports System.Management
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports PosPdv.clspdv
Imports ZXing
Imports ZXing.Common
Imports System.Drawing.Printing
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills davMpa with every row of vwMpa. If the query throws, the error is swallowed and davMpa
    ''' keeps whatever view it held before.
    ''' </summary>
    Private Sub Cargar_VistaMpa()
        Try
            strMpa = "SELECT * FROM vwMpa "
            dapMpa.SelectCommand = New SqlCommand(strMpa, cnnBDMpa)
            dasMpa = New DataSet
            dapMpa.Fill(dasMpa, "tabMpa")
            datMpa = dasMpa.Tables("tabMpa")
            If Not dasMpa Is Nothing Then
                davMpa = New DataView
                davMpa = dasMpa.Tables("tabMpa").DefaultView
            End If
        Catch ex As Exception

        Finally
            dapMpa.Dispose()
            dasMpa.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Linear search of davIva for the first row whose aCve equals strTabIva, copying its aPor into
    ''' decPorcIva. If no row matches, decPorcIva stays at the 0 set first. For example, strTabIva
    ''' "2" matching a row with aPor 16 gives 16.
    ''' </summary>
    Private Sub Leer_Iva()
        decPorcIva = 0.0
        For intF = 0 To davIva.Count - 1 Step +1
            If davIva(intF)("aCve") = strTabIva Then
                decPorcIva = davIva(intF)("aPor")
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads the vwCdx rows for folio strFol into davDatos. Callers can always iterate davDatos
    ''' after this call.
    ''' </summary>
    Private Sub Cargar_Transacciones()
        Try
            strDatos = "SELECT * FROM vwCdx WHERE aFol = " & PreparaStr(strFol)
            dapDatos.SelectCommand = New SqlCommand(strDatos, cnnBDWeb)
            dasDatos = New DataSet
            dapDatos.Fill(dasDatos, "tabCdx")
            datDatos = dasDatos.Tables("tabCdx")
            If Not dasDatos Is Nothing Then
                davDatos = New DataView
                davDatos = dasDatos.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            ' On failure, davDatos is set to an empty view over a fresh table. Loops over Count
            ' then see zero rows instead of a stale folio or Nothing.
            davDatos = New DataView(New DataTable("tabCdx"))
        Finally
            dapDatos.Dispose()
            dasDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one order line into WebCdx from fields the caller has set. Over-long text is clipped
    ''' to the column widths first.
    ''' </summary>
    Private Sub Grabar_CdxWeb()
        ' Mid is 1-based, so a 250-character description keeps characters 1 to 200.
        If Len(strCveSatDes) > 200 Then
            strCveSatDes = Mid(strCveSatDes, 1, 200)
        End If

        If Len(strUniSatDes) > 200 Then
            strUniSatDes = Mid(strUniSatDes, 1, 200)
        End If

        ' A SKU status of "1" writes an empty SKU code.
        If strStaSku = "1" Then
            strSkuX = ""
        End If
        Try
            ' The line name is capped at 24 characters.
            If Len(strNol) > 24 Then
                strNol = Mid(strNol, 1, 24)
            End If
        Catch ex As Exception

        End Try
        'Validar si cuenta cuenta con impuesto
        If Mid(mVecPdv, 38, 1) <> "1" Then
            ' When character 38 of mVecPdv is not "1", the general tax table mTabIvaG and rate
            ' mPorIva replace the per-item strTabIva and decPorcIva.
            strTabIva = mTabIvaG
            decPorcIva = mPorIva
        End If
        Try
            ' The INSERT has no column list, so the order of these 22 values must match the column
            ' order of WebCdx. A failed insert is logged by Actualiza_datosWeb and the line is not
            ' written.
            strDatos = "INSERT INTO WebCdx VALUES (" & PreparaStr(strPtr) & "," & PreparaStr(strFolCta) & _
                   "," & PreparaStr(strFechaG) & "," & PreparaStr(strPlu) & "," & PreparaStr(strNol) & "," & _
                   PreparaStr(decCan) & "," & PreparaStr(decUni) & "," & PreparaStr(decUniNet) & "," & _
                   PreparaStr("PZA") & "," & PreparaStr(strRcd) & "," & PreparaStr(strCarX) & "," & PreparaStr(strStaSku) & _
                   "," & PreparaStr(strCveSat) & "," & PreparaStr(strUniSat) & "," & PreparaStr(strTabIva) & "," & _
                   PreparaStr(decPorcIva) & "," & PreparaStr(strCveSatDes) & "," & PreparaStr(strUniSatDes) & "," & _
                   PreparaStr(strSkuX) & "," & PreparaStr("0") & "," & PreparaStr(decUni2) & "," & PreparaStr(decDscUni) & ")"
            dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDWeb)
            Actualiza_datosWeb()
        Catch ex As Exception

        Finally
            dapDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the caller-built query strSku and reads only the first row. Columns 2 and 3
    ''' (zero-based) become the SAT key and SAT unit. bolExiste is true only when a row was actually
    ''' read. The outputs are reset first, so a failed lookup never keeps the previous SKU's values.
    ''' ExecuteReader needs cnnBDSku already open.
    ''' </summary>
    Private Sub Leer_SkuWeb()
        Try
            strCveSat = ""
            strUniSat = ""
            bolExiste = False
            cmdSku = New SqlCommand(strSku, cnnBDSku)
            dapSku.SelectCommand = New SqlCommand(strSku, cnnBDSku)
            darSku = cmdSku.ExecuteReader
            If darSku.HasRows Then
                If darSku.Read Then
                    Try
                        ' GetString throws on a NULL or non-string column, and the Catch turns
                        ' that into an empty code.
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
            ' The reader is closed so cnnBDSku can run another command; an open reader on the
            ' connection would block it.
            If Not darSku Is Nothing Then darSku.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Styles order-panel button intB2(intBtnT) from the fields intLet, strAdj, intExhTxt,
    ''' intTamLet and intNorNeg. Each property sits in its own Try, so one failure does not stop the
    ''' remaining settings.
    ''' </summary>
    Private Sub Asignar_BotonPanOrd()
        Try
            ' The old image is disposed before it is replaced, releasing its GDI resources and any
            ' file it was loaded from.
            If Me.intB2(intBtnT).BackgroundImage IsNot Nothing Then Me.intB2(intBtnT).BackgroundImage.Dispose()
            Me.intB2(intBtnT).BackgroundImage = Nothing
        Catch ex As Exception

        End Try
        Try
            Me.intB2(intBtnT).BackColor = Nothing
        Catch ex As Exception

        End Try
        Try
            ' intLet 0 gives black text and 1 gives white. Any other value leaves the current
            ' colour.
            Select Case (intLet)
                Case 0
                    Me.intB2(intBtnT).ForeColor = Color.Black
                Case 1
                    Me.intB2(intBtnT).ForeColor = Color.White
            End Select

        Catch ex As Exception

        End Try
        ' A value in strAdj that starts with a drive letter and ":\" is loaded as an image file.
        ' Any other value is treated as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                Me.intB2(intBtnT).BackgroundImage = Nothing
            Catch ex As Exception

            End Try
            strImgX = strAdj
            ' Leer_Color turns the name in strImgX into strColor, or Nothing when the name is not
            ' a known colour.
            Leer_Color()
            Try
                Me.intB2(intBtnT).BackColor = strColor
            Catch ex As Exception

            End Try
        Else
            Try
                ' Image.FromFile keeps the file locked until the image is disposed, which is why
                ' the next call disposes it first.
                Me.intB2(intBtnT).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception

            End Try
        End If

        Try
            Select Case (intExhTxt)
                Case 0
                    Me.intB2(intBtnT).Text = strTxt
                Case 1
                    Me.intB2(intBtnT).Text = ""
            End Select
        Catch ex As Exception

        End Try

        ' The stored size is offset by 6 points. For example, a stored 4 gives a 10-point font.
        intTam = intTamLet + 6
        Try
            Select Case (intNorNeg)
                Case 0
                    Me.intB2(intBtnT).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    Me.intB2(intBtnT).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Maps intB3 slots to the keypad controls. Slot n holds digit n-1, slot 11 is empty, and slots
    ''' 12 to 14 are backspace, enter and the decimal point. The aBtn values from vwBas index this
    ''' array, so aBtn 1 styles btn0. This must run before Exhibe_Teclado.
    ''' </summary>
    Private Sub Cargar_teclado()
        Me.intB3(1) = Me.btn0
        Me.intB3(2) = Me.btn1
        Me.intB3(3) = Me.btn2
        Me.intB3(4) = Me.btn3
        Me.intB3(5) = Me.btn4
        Me.intB3(6) = Me.btn5
        Me.intB3(7) = Me.btn6
        Me.intB3(8) = Me.btn7
        Me.intB3(9) = Me.btn8
        Me.intB3(10) = Me.btn9
        Me.intB3(11) = Nothing
        Me.intB3(12) = Me.btnBack
        Me.intB3(13) = Me.btnEnter
        Me.intB3(14) = Me.btnPun
    End Sub

    ''' <summary>
    ''' Loads the keypad layout for tab intTab, then styles each button through the shared fields. A
    ''' column that is missing or NULL throws on conversion and falls back to a default. The
    ''' defaults are no image, text shown, white lettering, size 4 (10 points) and bold.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1 Step +1
            Try
                intPan = davBas(intI)("aTab")
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = davBas(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try

            Try
                strTxt = davBas(intI)("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try

            Try
                strAdj = davBas(intI)("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try

            Try
                intExhTxt = davBas(intI)("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try

            Try
                intNegBla = davBas(intI)("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try

            Try
                intTamLet = davBas(intI)("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try

            Try
                intNorNeg = davBas(intI)("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try

            Asignar_BotonPanTeclado()
        Next
    End Sub

    ''' <summary>
    ''' Opens its own connection from modstrcnnBDPdv and always closes and disposes it in Finally.
    ''' ORDER BY aBtn returns the rows in button order. On error, davBas keeps its previous rows.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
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
    ''' Same styling as Asignar_BotonPanOrd, but for keypad slot intB3(intBtn). Text colour comes
    ''' from intNegBla here. If the slot is empty, as slot 11 is, each property access throws and is
    ''' swallowed, so that row changes nothing.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Try
            Me.intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception

        End Try


        Try
            Me.intB3(intBtn).BackColor = Nothing
        Catch ex As Exception

        End Try
        Try
            ' "C:\img\k1.png" gives ":\" at positions 2 to 3 and loads as a file. "Red" gives "ed"
            ' and is looked up as a colour name.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    Me.intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception

                End Try
                strImgX = strAdj
                Leer_Color()
                Try
                    Me.intB3(intBtn).BackColor = strColor
                Catch ex As Exception

                End Try
            Else
                Try
                    Me.intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception

                End Try
            End If
            Try
                Select Case intNegBla
                    Case 0
                        Me.intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        Me.intB3(intBtn).ForeColor = Color.White
                End Select

            Catch ex As Exception

            End Try
            intTam = intTamLet + 6
            Try
                Select Case (intNorNeg)
                    Case 0
                        Me.intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        Me.intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        Select Case intExhTxt
            Case 0
                Try
                    Me.intB3(intBtn).Text = strTxt
                Catch ex As Exception

                End Try

            Case 1
                Try
                    Me.intB3(intBtn).Text = ""
                Catch ex As Exception

                End Try

        End Select
    End Sub

    Private Sub Combo_Colores()

        BindWebColors()
    End Sub

    ''' <summary>
    ''' Fills cmbWebColor with every KnownColor name, sorted. Leer_Color finds colours among these
    ''' items. Owner-draw mode with 20-pixel rows lets cmbWebColor_DrawItem paint a swatch beside
    ''' each name.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        Dim colors() As String = System.Enum.GetNames(GetType(KnownColor))


        cmbWebColor.Items.AddRange(colors)
        cmbWebColor.Sorted = True

    End Sub

    ''' <summary>
    ''' Paints one combo item as a 30-pixel black-outlined box filled with the named colour, then
    ''' writes the name at x = 35.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' An index of -1 arrives when there is no item to draw.
        If e.Index = -1 Then
            Exit Sub
        End If

        Dim br As Brush = New SolidBrush(Color.FromName(CType(Me.cmbWebColor.Items(e.Index), String)))

        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(br, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        br.Dispose()
        e.Graphics.DrawString(CType(Me.cmbWebColor.Items(e.Index), String), Me.cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()

    End Sub

    ''' <summary>
    ''' Resolves strImgX to a Color by selecting the matching combo item. For example, "Red" selects
    ''' that item and strColor becomes Color.Red.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Clearing the selection first matters when the name is not in the list.
                ' SelectedIndex then stays -1, Items(-1) throws, and strColor becomes Nothing
                ' instead of the previous button's colour.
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
    ''' Starts timing when auditing (mAudTie = 1) is on. It is paired with Verificar_AudTieB, which
    ''' stops the same stopwatch.
    ''' </summary>
    Private Sub Verificar_AudTie()

        If mAudTie = 1 Then
            stw.Reset()
            stw.Start()
        End If
    End Sub

    ''' <summary>
    ''' Appends "&lt;strForma&gt; &lt;milliseconds&gt;" to AudTieB.txt under \SierraDocs\Pdv\ on the
    ''' drive of the current directory. For example, "C:" plus 125 ms for form "frmPos" appends
    ''' "frmPos 125". Write errors are ignored.
    ''' </summary>
    Private Sub Verificar_AudTieB()
        If mAudTie = 1 Then
            stw.Stop()
            intStw = stw.ElapsedMilliseconds
            strLinea = intStw.ToString
            strLinea = strForma & " " & intStw.ToString
            Dim escribir As StreamWriter = Nothing
            Try
                escribir = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\" & "AudTieB.txt", True)
                escribir.WriteLine(strLinea)
                escribir.Close()
            Catch ex As Exception
                If escribir IsNot Nothing Then escribir.Dispose()

            End Try
        End If

    End Sub

    ''' <summary>
    ''' strNoExh "1" hides the ten digit buttons and btnBorCan. Any other value shows them.
    ''' </summary>
    Private Sub Verificar_ExhibeNumerico()
        If strNoExh = "1" Then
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
        Else
            btnBorCan.Visible = True
            Boton0.Visible = True
            Boton1.Visible = True
            Boton2.Visible = True
            Boton3.Visible = True
            Boton4.Visible = True
            Boton5.Visible = True
            Boton6.Visible = True
            Boton7.Visible = True
            Boton8.Visible = True
            Boton9.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Handles a priced modifier in one of two ways, chosen by character 135 of mVecPos. When it is
    ''' not "1", the modifier's price is added to the last line in davCdx whose aMod is "0". When it
    ''' is "1", the pending quantity is written into the modifier's names instead.
    ''' </summary>
    Private Sub Verifica_ModificadorConPrecio()
        If Mid(mVecPos, 135, 1) <> "1" Then

            Try
                If strModX = "1" And decUniX > 0 Then
                    ' Scans from the newest line backwards, so the price lands on the most recent
                    ' main item.
                    For intP = davCdx.Count - 1 To 0 Step -1
3:                      If davCdx(intP)("aMod") = "0" Then
                            If Not davCdx(intP)("aStaEnv") = "s" Then

                                ' With aUni 50, decUniX 5 and aCan 2, the result is aUni 55 and
                                ' aExt 110, with "55.00" and "110.00" as text.
                                decUniN = davCdx(intP)("aUni") + decUniX
                                davCdx(intP)("aUni") = decUniN
                                decExtN = davCdx(intP)("aCan") * decUniN
                                davCdx(intP)("aExt") = decExtN
                                davCdx(intP)("aUni2") = Format(decUniN, "##0.00").ToString
                                davCdx(intP)("aExt2") = Format(decExtN, "##0.00").ToString
                                ' The pending modifier amounts are cleared so the same price
                                ' cannot be added again.
                                decCanX = 0.0
                                decUniX = 0.0
                                decExtX = 0.0
                                strCanX = ""
                                strUniX = ""
                                strExtX = ""
                            End If
                            ' The loop stops at the first main line found, even when its aStaEnv
                            ' of "s" left it unchanged.
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception

            End Try
        Else
            If strModX = "1" Then
                If Not strCanA = "" Then
                    Try
                        ' Indents the modifier name and prefixes the quantity. For example,
                        ' strCanA "2" and "Queso" give "   2 Queso".
                        strNomLX = "   " & strCanA & " " & strNomLX.Trim
                        strNomCX = "   " & strCanA & " " & strNomCX.Trim

                    Catch ex As Exception

                    End Try
                    strCan = ""
                    lblCan.Text = ""

                End If
                If strExtX = "" Then
                    If Not strUniX = "" Then
                        ' When a unit price was typed but no extended amount, the extension text
                        ' comes from decExtX formatted to two decimals.
                        strExtX = Format(decExtX, "##0.00").ToString
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Keeps the typed quantity in strCanA only when modifier strPluX matches a catalog row with
    ''' any of its six prices above zero. Otherwise strCanA stays empty, and
    ''' Verifica_ModificadorConPrecio adds no quantity prefix. Matching does not exit the loop, so a
    ''' later matching row sets the same value again.
    ''' </summary>
    Private Sub Ignorar_CantidadModif()
        strCanA = ""
        If strModX = "1" Then
            Try
                For intTem = 0 To mdavCat.Count - 1 Step +1
                    If strPluX = mdavCat(intTem)("aCve") AndAlso _
                     (mdavCat(intTem)("aPre1") > 0 Or mdavCat(intTem)("aPre2") > 0 Or mdavCat(intTem)("aPre3") > 0 Or _
                      mdavCat(intTem)("aPre4") > 0 Or mdavCat(intTem)("aPre5") > 0 Or mdavCat(intTem)("aPre6") > 0) Then
                        strCanA = strCan
                        lblCan.Text = ""
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub


End Class
