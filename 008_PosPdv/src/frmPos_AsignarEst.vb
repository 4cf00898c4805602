' Shows five report buttons and an exit button whose look comes from style rows in the vwBas view
' (aTab 7), and closes with the clicked choice stored in mOpc. On load, when position 61 of
' mVecPos is "1" and mExisteBotPer is set, it fills a color combo and reads the rows into davBas7.
' It then styles the exit button from the row whose aBtn is 58, reads the row at position 64, and
' copies that style onto each of the five report buttons. The row index intI, the style fields and
' intSta are shared form fields, so Asignar_Boton must run with intI already pointing at the
' wanted row. The color combo must be filled before any color name is resolved.
Imports System.Data.SqlClient

Public Class frmPos_AsignarEst

    '----- BASES PARA LECTURA DE LA TABLA DE BOTONES AFECTADOS POR LA ADJUNCION
    Dim cnnBDTip As New SqlClient.SqlConnection
    Dim cnnBDBas7 As New SqlClient.SqlConnection
    Dim dapBas7 As New SqlClient.SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlClient.SqlDataReader
    Dim cmdBas7 As New SqlClient.SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable

    '----- BASES PARA LECTURA DE LA TABLA DE TIPOS
    Dim dapTip As New SqlClient.SqlDataAdapter
    Dim cmdTip As New SqlClient.SqlCommand
    Dim darTip As SqlClient.SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim strTip As String

    '----- VARIABLES PARA MANIPULAR LOS BOTONES DE LA PANTALLA
    Dim intB7(1) As Button
    ''' <summary>
    ''' The report buttons use indices 1 to 5; index 0 stays empty.
    ''' </summary>
    Dim btn(5) As Button
    ''' <summary>
    ''' Serves as the shared row position in davBas7 and also as the index into btn; Asignar_Boton
    ''' and Exhibe_BtnRep read it instead of taking a parameter.
    ''' </summary>
    Dim intI As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    ''' <summary>
    ''' When 1, Asignar_Boton only loads a row's style into these fields; when 0 it also applies
    ''' them to intB7(intBtn).
    ''' </summary>
    Dim intSta As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strColor As Color
    ''' <summary>
    ''' The bitmap shown on the exit button; it is disposed before a replacement is loaded and when
    ''' the form closes.
    ''' </summary>
    Dim imgB7 As Image

    Private Sub frmPos_AsignarEst_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts at 0 so that closing the form without pressing a report button leaves the exit
        ' code.
        mOpc = 0
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                intSta = 0
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
                '----- ASIGNACIÓN DEL TIPO
                intI = 64
                intSta = 1
                Asignar_Boton()
                intSta = 0
                '----- ASIGNACIÓN DE LOS BOTONES DE ARTICULOS
                btn(1) = btn30
                btn(2) = btnCompVta
                btn(3) = btnRepEje
                btn(4) = btnGraVtaSem
                btn(5) = btnGraVtaMes
                ' Reuses intI as the button index while the style fields still hold the values
                ' read at position 64, so all five buttons get the same look.
                For intI = 1 To 5
                    Exhibe_BtnRep()
                Next
            End If
        End If
        ' Runs even when the button styling was skipped, scaling the form to mWidht by mHeight.
        If mRes = 1 Then
            Dim frmRe As New claseResizeForm
            Call frmRe.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub

    ''' <summary>
    ''' Each report button stores its own code from 1 to 5 in mOpc before closing, while btnSalir
    ''' stores 0.
    ''' </summary>
    Private Sub btn30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn30.Click
        mOpc = 1
        Me.Close()
    End Sub

    Private Sub btnCompVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompVta.Click
        mOpc = 2
        Me.Close()
    End Sub

    Private Sub btnRepEje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepEje.Click
        mOpc = 3
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub

    Private Sub frmPos_AsignarEst_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If imgB7 IsNot Nothing Then
            imgB7.Dispose()
            imgB7 = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal: a blank or whitespace value gives NULL; otherwise single
    ''' quotes are doubled and the trimmed value is quoted, so O'Neil becomes 'O''Neil' and the
    ''' integer 7 becomes '7'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim() & "'"
        End If
    End Function

    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        ' Rows whose aBtn is missing or not numeric become 0 and are ignored; only aBtn 58 is
        ' mapped, and if several rows carry 58 the last one wins.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case Is = 58 '-- TOTAL
                    intBtn = 1
                    Asignar_Boton()
            End Select
        Next
    End Sub


    ''' <summary>
    ''' Reads the row at position intI into the shared style fields. Each column that is missing,
    ''' null or fails to convert gets a default: empty text and image, text shown, white letters,
    ''' size 4, bold.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7.Item(intI).Item("aTxt").Trim()
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7.Item(intI).Item("aImg").Trim()
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7.Item(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7.Item(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7.Item(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7.Item(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        If intSta = 0 Then Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' Applies the shared style fields to btn(intI): text color, background color or image, and
    ''' font; the button's own text is left as designed.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        Dim varCol As Color
        Try
            btn(intI).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            ' varCol is never assigned, so this sets the empty Color and clears any earlier
            ' background color before the new one is chosen.
            btn(intI).BackColor = varCol
        Catch ex As Exception
        End Try
        Select Case intLet
            Case 0 '-- NEGRO
                btn(intI).ForeColor = Color.Black
            Case 1 '-- BLANCO
                btn(intI).ForeColor = Color.White
        End Select
        '--- ADJUNTAR IMAGEN O COLOR
        If Mid(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj
            Call Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
                btn(intI).BackColor = varCol
            End Try
        Else
            Try
                ' Image.FromFile keeps the file locked while the image lives, so a copy is kept.
                Using imgArc As Image = Image.FromFile(strAdj)
                    btn(intI).BackgroundImage = New Bitmap(imgArc)
                End Using
            Catch ex As Exception
                btn(intI).BackgroundImage = Nothing
            End Try
        End If
        ' Stored sizes are offset by 6 points, so the default 4 gives a 10-point font; a style
        ' code other than 0 or 1 leaves the current font in place.
        intTam = intTamLet + 6
        Select Case intNorNeg
            Case 0 '-- NORMAL
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Regular)
            Case 1 '-- NEGRITA
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
        End Select
    End Sub

    ''' <summary>
    ''' Applies the same styling as Exhibe_BtnRep to intB7(intBtn), plus text visibility; each step
    ''' is wrapped so that an empty slot or a bad value skips only that step and the load continues.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        Dim varCol As Color
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = varCol
        Catch ex As Exception
        End Try
        Try
            Select Case intLet
                Case 0 '-- NEGRO
                    intB7(intBtn).ForeColor = Color.Black
                Case 1 '-- BLANCO
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        '--- ADJUNTAR IMAGEN O COLOR
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            strImgX = strAdj
            Call Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                ' Disposing the previous bitmap first keeps repeated aBtn 58 rows from leaving
                ' earlier images alive; if the new file fails to load, the button stays without an
                ' image because it was cleared above.
                If imgB7 IsNot Nothing Then
                    imgB7.Dispose()
                    imgB7 = Nothing
                End If
                Using imgArc As Image = Image.FromFile(strAdj)
                    imgB7 = New Bitmap(imgArc)
                End Using
                intB7(intBtn).BackgroundImage = imgB7
            Catch ex As Exception
            End Try
        End If
        Try
            ' 0 shows the row's text, 1 blanks it, and any other value keeps the current text.
            Select Case intExhTxt
                Case 0 '-- EXHIBE TEXTO
                    intB7(intBtn).Text = strTxt
                Case 1 '-- NO EXHIBE TEXTO
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0 '-- NORMAL
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1 '-- NEGRITA
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Loads every vwBas row with aTab 7, ordered by aBtn, into davBas7 as the default view of
    ''' table tabBas7. Errors are swallowed and leave davBas7 as it was, and the connection is
    ''' closed in every case.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * FROM vwBas" & _
                        " WHERE aTab = " & PreparaStr(7) & _
                        " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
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

    '----- COLORES DE LAS LETRAS Y BOTONES
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    ''' <summary>
    ''' Owner drawing makes cmbWebColor_DrawItem paint each entry; the list holds every KnownColor
    ''' name, sorted, and it is the list that Leer_Color searches by exact name.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        '-- GET ARRAY OF COLOR NAMES FROM THE KNOWNCOLOR ENUM
        Dim ListOfColors As String() = [Enum].GetNames(GetType(System.Drawing.KnownColor))
        '-- LOOP TROUGH THE COLORS AND ADD
        cmbWebColor.Items.AddRange(ListOfColors)
        cmbWebColor.Sorted = True
    End Sub

    ''' <summary>
    ''' Paints a bordered 30-pixel swatch of the entry's own color at the left edge, then writes the
    ''' name at a fixed x of 35.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' do nothing if the index is -1 to avoid errors
        If e.Index = -1 Then Return
        ' get the name of the color that should be drawn
        ' and create a Brush for FillRectangle with it
        Using brush As New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
            ' draw the rectangle and give it a black border
            e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
            ' draw the rectangle 
            e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        End Using
        ' draw the color name next to the rectangle  
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        ' draw a focus rectangle if the index is selected
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Resolves strImgX to a Color through the combo rather than directly. IndexOf is
    ''' case-sensitive, so "Red" matches but "red" gives -1, which clears the selection, makes
    ''' Items(-1) throw, and ends as the empty Color. A match also becomes the combo's selected
    ''' item.
    ''' </summary>
    Private Sub Leer_Color()
        ' In VB a string compared with Nothing equals the empty string, so both Nothing and ""
        ' take this branch.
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
    ''' btnGraVtaMes returns code 5 and btnGraVtaSem returns code 4, completing the range of 1 to 5
    ''' used by the report buttons.
    ''' </summary>
    Private Sub btnGraVtaMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraVtaMes.Click
        mOpc = 5
        Me.Close()
    End Sub

    Private Sub btnGraVtaSem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraVtaSem.Click
        mOpc = 4
        Me.Close()
    End Sub
End Class
