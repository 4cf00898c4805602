' Styles the form's buttons from button-definition rows read from view vwBas: the keypad uses the
' rows whose aTab is 3, and a second group uses the rows whose aTab is 7, each ordered by aBtn
' into a DataView. The loader, the per-row loop and the styling routines share form-level fields
' (intBtn, strAdj, intExhTxt, intTamLet, intNorNeg, the colour fields) instead of passing
' parameters, so these must be set before each styling call. The button arrays must be filled by
' Cargar_teclado or Cargar_Btn before styling. A value is resolved as a colour only after
' BindWebColors has filled cmbWebColor, because Leer_Color looks the name up in that combo's
' items.
Imports System.Data.Sql
Imports System.Data.SqlClient
Partial Public Class frmPos_AsignarRecompensa
    Inherits System.Windows.Forms.Form

    'Punto de Ventas

    Private Sub Asignar_BotonPan()
        Dim e As Exception
        Try
            Dim b As Image 'System.Drawing.Image
            ' The previous image is disposed before being replaced, which frees its resources
            ' before a new one is loaded; b is never assigned, so the next line clears the image.
            If intB7(intBtn).BackgroundImage IsNot Nothing Then intB7(intBtn).BackgroundImage.Dispose()
            intB7(intBtn).BackgroundImage = b
        Catch ex As Exception
            e = ex
        End Try
        Try
            intB7(intBtn).BackColor = New System.Drawing.Color
        Catch ex As Exception
            e = ex
        End Try
        Try
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
            e = ex
        End Try
        ' A value starting with a drive letter and ":\" is loaded as an image file; anything else
        ' is taken as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                Dim b As Image 'System.Drawing.Image
                intB7(intBtn).BackgroundImage = b
            Catch ex As Exception
                e = ex
            End Try
            ' Leer_Color reads its input from strImgX and returns its result in strColor.
            strImgX = strAdj
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
                e = ex
            End Try
        Else
            Try
                intB7(intBtn).BackgroundImage = System.Drawing.Bitmap.FromFile(strAdj)
            Catch ex As Exception
                e = ex
                ' If the file cannot be loaded, the button is left with no image rather than the
                ' one just cleared.
                intB7(intBtn).BackgroundImage = Nothing
            End Try
        End If
        Try
            ' intExhTxt 0 shows the stored caption and 1 hides it; any other value leaves the text
            ' unchanged.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt7
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
            e = ex
        End Try
        ' The stored size is an offset: intTamLet 4 gives a 10-point font.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
            e = ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads the rows whose aTab is 7 into davBas7. Any error is swallowed, so a failed query
    ''' leaves davBas7 as it was. The Finally block closes and disposes the connection and the
    ''' adapter, but the view still refers to the filled table.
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
            If Not dasBas7 Is Nothing Then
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

#Region "Seleccion de COLOR "
    Private Sub Combo_Colores()
        Me.BindWebColors()
    End Sub
    ''' <summary>
    ''' Fills the combo with every KnownColor name and sorts them. Owner-draw mode lets
    ''' cmbWebColor_DrawItem paint a swatch beside each name.
    ''' </summary>
    Private Sub BindWebColors()
        Me.cmbWebColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbWebColor.ItemHeight = 20
        'create an array of Strings for the returned elements
        Dim WebColorArray() As String = [Enum].GetNames(GetType(System.Drawing.KnownColor))
        'add the web color names to the combo box
        Me.cmbWebColor.Items.AddRange(WebColorArray)
        Me.cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index -1 is raised when there is no item to draw, for example on an empty list.
        If e.Index = -1 Then Exit Sub
        Dim newBrush As Brush = New System.Drawing.SolidBrush(Color.FromName(Me.cmbWebColor.Items(e.Index)))
        ' The swatch is a 30-pixel-wide black outline, filled one pixel inside it, and the name is
        ' drawn from x = 35, just to its right.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(newBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        newBrush.Dispose()
        e.Graphics.DrawString(Me.cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Turns the name in strImgX into strColor by selecting it in cmbWebColor. A name that matches
    ''' no item leaves SelectedIndex at -1, so Items(-1) throws and the catch returns an empty
    ''' Color. An empty or missing name takes the first branch, because VB string comparison treats
    ''' Nothing as "".
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = New Color
        Else
            Try
                ' SelectedIndex is cleared first so that an unmatched name cannot leave the
                ' previous selection in place.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception

            End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = New Color
            End Try
        End If
    End Sub
#End Region

#Region "Teclado"
    ''' <summary>
    ''' Maps the keypad's button-number values to controls. Digit d sits at slot d + 1, and btnBack
    ''' sits at 12. Slots 0 and 11 are never assigned, so rows with those numbers end up with no
    ''' button to style.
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
        intB3(12) = btnBack
    End Sub

    ''' <summary>
    ''' Reads the keypad rows, and for each row copies its columns into the shared fields and styles
    ''' intB3(aBtn). A column that is missing or cannot be converted falls back to a default: white
    ''' text (aLet = 1), size offset 4 and bold type (aNorNeg = 1).
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Dim e As Exception

        Call Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                intBtn = davBas(intI)("aBtn")
            Catch ex As Exception
                e = ex
                intBtn = Nothing
            End Try
            Try
                strTxtT = davBas(intI)("aTxt").Trim
            Catch ex As Exception
                e = ex
                strTxtT = ""
            End Try
            Try
                strAdj = davBas(intI)("aImg").Trim
            Catch ex As Exception
                e = ex
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas(intI)("aExhTxt")
            Catch ex As Exception
                e = ex
                intExhTxt = Nothing
            End Try
            Try
                intNegBla = davBas(intI)("aLet")
            Catch ex As Exception
                e = ex
                intNegBla = 1
            End Try
            Try
                intTamLet = davBas(intI)("aTamLet")
            Catch ex As Exception
                e = ex
                intTamLet = 4
            End Try
            Try 'Asignarle el tipo de letra Normal /Negrita
                intNorNeg = davBas(intI)("aNorNeg")
            Catch ex As Exception
                e = ex
                intNorNeg = 1
            End Try
            Call Asignar_BotonPanTeclado()
        Next
    End Sub

    ''' <summary>
    ''' Same loading pattern as Leer_BtnBas7, but it reads the rows whose aTab is 3 into davBas.
    ''' Exhibe_Teclado loops over davBas.Count, so this must succeed at least once before that loop
    ''' runs.
    ''' </summary>
    Private Sub Leer_BtnTeclado()

        Try

            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(3) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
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
    ''' Keypad version of Asignar_BotonPan. It takes the text colour from intNegBla, not intLet, and
    ''' it sets the caption last, from strTxtT. Every access to intB3(intBtn) is inside a Try, so a
    ''' row number with no mapped button is skipped without stopping the loop.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Dim e As Exception
        Try
            Dim b As Image 'System.Drawing.Image
            If intB3(intBtn).BackgroundImage IsNot Nothing Then intB3(intBtn).BackgroundImage.Dispose()
            intB3(intBtn).BackgroundImage = b
        Catch ex As Exception
            e = ex
        End Try
        Try
            intB3(intBtn).BackColor = New System.Drawing.Color
        Catch ex As Exception
            e = ex
        End Try
        Try

            ' For example, "C:\img\7.png" gives ":\" and is loaded as a file, while "Red" gives
            ' "ed" and is looked up as a colour name.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    Dim b As Image 'System.Drawing.Image
                    intB3(intBtn).BackgroundImage = b
                Catch ex As Exception
                    e = ex
                End Try
                strImgX = strAdj
                Leer_Color()
                Try
                    intB3(intBtn).BackColor = strColor
                Catch ex As Exception
                    e = ex
                End Try
            Else
                Try
                    intB3(intBtn).BackgroundImage = System.Drawing.Bitmap.FromFile(strAdj)
                Catch ex As Exception
                    ' Unlike Asignar_BotonPan, a failed load here keeps whatever BackgroundImage
                    ' the button had after it was cleared above.
                    e = ex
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
                e = ex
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
                e = ex
            End Try
        Catch ex As Exception
            e = ex
        End Try
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strTxtT
                Catch ex As Exception
                    e = ex
                End Try
            Case 1
                Try
                    intB3(intBtn).Text = ""
                Catch ex As Exception
                    e = ex
                End Try
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Maps slots 1 to 31 to the letter keys, the two extra letter keys, the period key, the cancel
    ''' key and the bar key. Exhibe_BtnRep indexes this array with intI.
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
        btn(27) = btnNN
        btn(28) = btnAro
        btn(29) = btnPunto
        btn(30) = btnCancelar
        btn(31) = btnBarra
    End Sub

    ''' <summary>
    ''' Styles btn(intI) the same way Asignar_BotonPan styles its buttons, but it never touches the
    ''' caption and does not clear the image before applying a colour. The caller must set intI,
    ''' intLet, strAdj, intTamLet and intNorNeg first.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        Dim e As Exception
        Try
            Dim b As Image 'System.Drawing.Image
            If btn(intI).BackgroundImage IsNot Nothing Then btn(intI).BackgroundImage.Dispose()
            btn(intI).BackgroundImage = b
        Catch ex As Exception
            e = ex
        End Try
        Try
            btn(intI).BackColor = New System.Drawing.Color
        Catch ex As Exception
            e = ex
        End Try
        Try
            Select Case intLet
                Case 0
                    btn(intI).ForeColor = Color.Black
                Case 1
                    btn(intI).ForeColor = Color.White
            End Select
        Catch ex As Exception
            e = ex
        End Try
        ' When a colour is chosen, BackgroundImage keeps the value it received from the reset
        ' above.
        If Mid(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj
            Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
                e = ex
            End Try
        Else
            Try
                btn(intI).BackgroundImage = System.Drawing.Bitmap.FromFile(strAdj)
            Catch ex As Exception
                e = ex
            End Try
        End If
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    btn(intI).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
            e = ex
        End Try
    End Sub
End Class
