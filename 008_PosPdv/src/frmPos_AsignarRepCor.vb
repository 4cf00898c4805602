' Shows a small choice dialog whose buttons report the user's pick to the caller through the
' shared mOpc value: 1 for btnCor, 2 for btnPag and 0 for btnSalir. btnCor also copies chkDes into
' mStaDes. When position 61 of mVecPos is "1" and mExisteBotPer is set, Load fills cmbWebColor
' with KnownColor names, reads the vwBas rows with aTab '7', and styles buttons from each row's
' text, image or color, font size, boldness and text color. Asignar_Boton copies one row, chosen
' by the shared intI index, into fields that Asignar_BotonPan or Exhibe_BtnRep then apply.
' Leer_Color resolves color names through the combo, so the combo must be filled before any
' styling.
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Environment
Imports System.Drawing

Public Class frmPos_AsignarRepCor

    Private cnnBDTip As New SqlConnection
    Private cnnBDBas7 As New SqlConnection
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    Private dapTip As New SqlDataAdapter
    Private cmdTip As New SqlCommand
    Private darTip As SqlDataReader
    Private dasTip As New DataSet
    Private davTip As New DataView
    Private datTip As New DataTable
    Private strTip As String
    ''' <summary>
    ''' Indexed by intBtn; only slot 1, holding btnSalir, is filled.
    ''' </summary>
    Private intB7(3) As Button
    ''' <summary>
    ''' Holds btnCor and btnPag at indexes 1 and 2; Exhibe_BtnRep styles both from the same loaded
    ''' row.
    ''' </summary>
    Private btn(2) As Button
    ''' <summary>
    ''' Shared cursor: it is the davBas7 row that Asignar_Boton reads and the btn index that
    ''' Exhibe_BtnRep styles, so callers set it before those calls.
    ''' </summary>
    Private intI As Integer
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    ''' <summary>
    ''' With 0, Asignar_Boton applies the row to intB7 at once; with 1, it only loads the row's
    ''' values into the fields.
    ''' </summary>
    Private intSta As Integer
    Private strTxt As String
    Private strAdj As String
    Private strImgX As String
    Private strColor As Color

    Private Sub frmPos_AsignarRepCor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mOpc = 0

        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer Then

            intSta = 0

            Call Combo_Colores()

            '......................................................................................................................Otros botones
            Call Cargar_OtrosBotones()

            '......................................................................................................................Exhibir otros botones
            Call Exhibir_OtrosBotones()
            ' Row 64 is a position in the view, not an aBtn value. If the view has fewer rows,
            ' each guarded read in Asignar_Boton fails and falls back to its default: white bold
            ' text, size 4 and no image.
            intI = 64
            intSta = 1
            Call Asignar_Boton()

            ' Reset so that a later Asignar_Boton call styles intB7 again.
            intSta = 0

            '.....................................................Botones Repeticion
            btn(1) = btnCor
            btn(2) = btnPag
            ' The loop counter is the shared intI, which Exhibe_BtnRep uses as the btn index; both
            ' buttons get the values loaded from row 64.
            For intI = 1 To 2
                Call Exhibe_BtnRep()
            Next
        End If

        ' The resize runs whether or not the buttons were styled.
        If mRes = 1 Then
            Dim RF As New claseResizeForm
            RF.ResizeForm(Me, mWidht, mHeight)
        End If

    End Sub
    Private Sub btnCor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCor.Click
        ' Only this button sets mStaDes: 1 when chkDes is checked, otherwise 0.
        Select Case chkDes.Checked
            Case False
                mStaDes = 0
            Case True
                mStaDes = 1
        End Select

        mOpc = 1
        Me.Close()
    End Sub
    Private Sub btnPag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPag.Click

        mOpc = 2
        Me.Close()

    End Sub
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub
    ''' <summary>
    ''' Turns text into a SQL literal. Blank or whitespace-only text gives unquoted NULL; otherwise
    ''' apostrophes are doubled and the trimmed value is quoted, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            'Reemplaza apostrofes
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim F As New frmPos_Mensaje
        F.ShowDialog()
        F.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
    End Sub
    Private Sub Exhibir_OtrosBotones()
        Call Leer_BtnBas7()
        ' Uses the shared intI as the loop counter, so each row's index reaches Asignar_Boton.
        For intI = 0 To davBas7.Count - 1

            'Boton
            Try
                ' A missing or null aBtn becomes 0, which matches no case, so the row is skipped.
                intBtn = davBas7(intI)!aBtn
            Catch ex As Exception
                intBtn = 0
            End Try

            Select Case intBtn
                ' Rows with aBtn 58 style intB7(1), btnSalir; if several rows match, the last one
                ' read wins.
                Case 58
                    intBtn = 1
                    Call Asignar_Boton()
            End Select
        Next
    End Sub
    Private Sub Asignar_Boton()

        'texto
        Try
            ' Each column is guarded separately, so a null or missing value resets only that field
            ' to its default.
            strTxt = davBas7(intI)!aTxt.Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        'imagen
        Try
            strAdj = davBas7(intI)!aImg.Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        'exhibe texto
        Try
            intExhTxt = davBas7(intI)!aExhTxt
        Catch ex As Exception
            intExhTxt = 0
        End Try
        'letra
        Try
            intLet = davBas7(intI)!aLet
        Catch ex As Exception
            intLet = 1
        End Try
        'tamano
        Try
            intTamLet = davBas7(intI)!aTamLet
        Catch ex As Exception
            intTamLet = 4
        End Try
        'normal o negrita
        Try
            intNorNeg = davBas7(intI)!aNorNeg
        Catch ex As Exception
            intNorNeg = 1
        End Try
        ' With intSta 1 the values stay in the fields for Exhibe_BtnRep to apply.
        If intSta = 0 Then
            Call Asignar_BotonPan()
        End If
    End Sub
    Private Sub Exhibe_BtnRep()
        'Imagen
        Try
            btn(intI).BackgroundImage = (Nothing)
        Catch ex As Exception
        End Try
        'Color
        Try
            btn(intI).BackColor = (Nothing)
        Catch ex As Exception
        End Try
        'Letra
        Select Case intLet
            Case 0
                btn(intI).ForeColor = Color.Black
            Case 1
                btn(intI).ForeColor = Color.White
        End Select
        ' A value starting with a drive letter and ":\" is loaded as an image file. Any other
        ' value is looked up as a KnownColor name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            ' A name that is not in the list leaves strColor empty, which resets BackColor to its
            ' default.
            strImgX = strAdj
            Call Leer_Color()
            'Color
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
                btn(intI).BackColor = (Nothing)
            End Try
        Else
            'Imagen
            Try
                ' If Image.FromFile fails, for example on a missing file, the button keeps no
                ' background image.
                btn(intI).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
                btn(intI).BackgroundImage = (Nothing)
            End Try

        End If

        ' The font size is the stored size plus 6, so the default of 4 gives 10; mFuente supplies
        ' the family.
        intTam = intTamLet + 6
        'Let.
        Select Case intNorNeg
            Case 0
                btn(intI).Font = New Drawing.Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                btn(intI).Font = New Drawing.Font(mFuente, intTam, FontStyle.Bold)
        End Select
    End Sub
    ''' <summary>
    ''' Applies the same styling as Exhibe_BtnRep, but to intB7(intBtn) and with text from aTxt.
    ''' Every step is guarded, so a bad value leaves that property as it was.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        'Imagen
        Try
            intB7(intBtn).BackgroundImage = (Nothing)
        Catch ex As Exception
        End Try
        'Color
        Try
            intB7(intBtn).BackColor = (Nothing)
        Catch ex As Exception
        End Try
        'Letra
        Try
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' Uses the same drive-path test as Exhibe_BtnRep. The image is cleared before a color is
        ' applied, so only one of the two shows.
        If Mid(strAdj, 2, 2) <> ":\" Then
            'Imagen
            Try
                intB7(intBtn).BackgroundImage = (Nothing)
            Catch ex As Exception
            End Try
            strImgX = strAdj
            Call Leer_Color()
            'Color
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            'Imagen
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        'Texto
        Try
            ' aExhTxt 0 shows the stored text; 1 blanks it, so only the image or color shows.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try

        intTam = intTamLet + 6
        Try
            'aNorNeg
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Loads every vwBas row with aTab '7', ordered by aBtn, into davBas7. Errors are swallowed,
    ''' leaving davBas7 as it was, and the connection is closed and disposed in every case.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            '.....................
            strBas7 = "SELECT * FROM vwBas" & " WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet()
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If dasBas7 IsNot Nothing Then
                davBas7 = New DataView()
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
            '.....................
        Catch ex As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub
    Private Sub Combo_Colores()
        Call BindWebColors()
    End Sub
    Private Sub BindWebColors()
        ' Customize to draw items and fix the item height.  
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        ' Get a list of web color names.  
        Dim colorNames As String() = [Enum].GetNames(GetType(KnownColor))

        ' Add the names to the list.  
        cmbWebColor.Items.AddRange(colorNames)

        ' Sort the list.  
        cmbWebColor.Sorted = True

    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 means there is no item to draw.
        If e.Index = -1 Then Return

        ' Get the brush of the color to draw.  
        Dim br As Brush = New SolidBrush(Color.FromName(CStr(cmbWebColor.Items(e.Index))))

        ' Draw a rectangle with the brush, and draw a string of the name.  
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        ' The fill sits one pixel inside the 30-pixel outline, so the black border stays visible.
        e.Graphics.FillRectangle(br, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        br.Dispose()
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        ' Draw a focused rectangle.  
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Maps strImgX to a Color by selecting that name in cmbWebColor, so the name must match a
    ''' listed KnownColor name exactly. This depends on Combo_Colores having filled the list first.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Clearing the selection first stops a previous match from carrying over when the
                ' new name is not in the list.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try


            Try
                ' When no item matched, SelectedIndex is -1 and the lookup throws, which leaves an
                ' empty color.
                strColor = System.Drawing.Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

End Class
