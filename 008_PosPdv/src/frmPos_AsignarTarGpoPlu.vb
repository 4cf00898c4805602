' Lets the user choose between two open-account actions or exit, and returns the choice to the
' caller in mOpc (1, 2 or 0) when the form closes. On load, if the 61st character of mVecPos is
' "1" and mExisteBotPer is set, it fills the colour combo, reads the button style rows for tab 7
' from vwBas, styles the exit button from the row whose aBtn is 58, then applies the row at
' position 64 to both option buttons. Every step passes its data through form-level fields:
' Asignar_Boton copies one row, chosen by intI, into strTxt, strAdj and the size, weight and
' colour fields. Asignar_BotonPan or Exhibe_BtnRep then applies them to a button. The colour combo
' must be filled before any styling, because colour names are looked up through its items.
Imports System.Data.SqlClient

Public Class frmPos_AsignarTarGpoPlu

    Dim cnnBDTip As New SqlConnection
    Dim cnnBDBas7 As New SqlConnection
    Dim dapBas7 As New SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As New SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable

    Dim dapTip As New SqlDataAdapter
    Dim cmdTip As New SqlCommand
    Dim darTip As SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim strTip As String

    ''' <summary>
    ''' Slot table for buttons styled by Asignar_BotonPan through intBtn; only slot 1 is filled,
    ''' with the exit button.
    ''' </summary>
    Dim intB7(31) As Button
    ''' <summary>
    ''' Slots 1 and 2 receive the two option buttons in Load; Exhibe_BtnRep styles them through
    ''' intI.
    ''' </summary>
    Dim btn(3) As Button
    ''' <summary>
    ''' Serves both as the row position read by Asignar_Boton and as the button slot used by
    ''' Exhibe_BtnRep.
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
    ''' When 1, Asignar_Boton only copies the row into the style fields and styles no panel button.
    ''' </summary>
    Dim intSta As Integer

    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String

    Dim strColor As Color

    Private Sub frmPos_AsignarTarGpoPlu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starting at 0 means closing the form any other way reports no choice.
        mOpc = 0
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                intSta = 0
                ' Must run before anything that calls Leer_Color, which matches colour names
                ' against the combo's items.
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
                ' 64 is a position in the view sorted by aBtn, not an aBtn value; if that row is
                ' absent, each read in Asignar_Boton falls back to its default.
                intI = 64
                intSta = 1
                Asignar_Boton()
                intSta = 0
                btn(1) = btnCtaAbi
                btn(2) = btnAudCtaAbi
                ' intI is reused here as a button slot; the style fields read from row 64 stay
                ' set, so both buttons get the same look.
                For intI = 1 To 2
                    Exhibe_BtnRep()
                Next
            End If
        End If
        If mRes = 1 Then
            Dim ClsFrm As New claseResizeForm
            ClsFrm.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub

    Private Sub btnCtaAbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtaAbi.Click
        mOpc = 1
        Me.Close()
    End Sub

    Private Sub btnAudCtaAbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudCtaAbi.Click
        mOpc = 2
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds a SQL literal: blank input gives NULL, otherwise single quotes are doubled and the
    ''' trimmed text is quoted, so 7 becomes '7' and O'Hara becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        ' Rows whose aBtn is missing or not numeric get 0 and match no case.
        For intI = 0 To davBas7.Count - 1
            Try : intBtn = davBas7.Item(intI)("aBtn") : Catch ex As Exception : intBtn = 0 : End Try
            Select Case intBtn
                Case 58
                    ' Row 58 is mapped to slot 1 of intB7, the exit button.
                    intBtn = 1
                    Asignar_Boton()
            End Select
        Next
    End Sub

    Private Sub Asignar_Boton()
        ' A missing or null column gives the default in each Catch: no text, no image, text shown,
        ' white letters, size 4, bold.
        Try : strTxt = davBas7.Item(intI)("aTxt").Trim : Catch ex As Exception : strTxt = "" : End Try
        Try : strAdj = davBas7.Item(intI)("aImg").Trim : Catch ex As Exception : strAdj = "" : End Try
        Try : intExhTxt = davBas7.Item(intI)("aExhTxt") : Catch ex As Exception : intExhTxt = 0 : End Try
        Try : intLet = davBas7.Item(intI)("aLet") : Catch ex As Exception : intLet = 1 : End Try
        Try : intTamLet = davBas7.Item(intI)("aTamLet") : Catch ex As Exception : intTamLet = 4 : End Try
        Try : intNorNeg = davBas7.Item(intI)("aNorNeg") : Catch ex As Exception : intNorNeg = 1 : End Try
        ' Skipped when intSta is 1, so the caller can apply the fields to other buttons.
        If intSta = 0 Then
            Asignar_BotonPan()
        End If
    End Sub

    Private Sub Exhibe_BtnRep()
        Try : btn(intI).BackgroundImage = Nothing : Catch ex As Exception : End Try
        Try : btn(intI).BackColor = Nothing : Catch ex As Exception : End Try
        Try
            Select Case intLet
                Case 0
                    btn(intI).ForeColor = Color.Black
                Case 1
                    btn(intI).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        ' A value starting with a drive letter and ":\" is loaded as an image file. Any other
        ' value is taken as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            ' Leer_Color reads strImgX; an unknown name gives the default Color, which the next
            ' line assigns.
            strImgX = strAdj
            Leer_Color()
            Try : btn(intI).BackColor = strColor : Catch ex As Exception : btn(intI).BackColor = Nothing : End Try
        Else
            Try : btn(intI).BackgroundImage = Image.FromFile(strAdj) : Catch ex As Exception : btn(intI).BackgroundImage = Nothing : End Try
        End If
        ' Stored size is offset by 6, so the default of 4 gives a 10-point font.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    btn(intI).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Asignar_BotonPan()
        Try : intB7(intBtn).BackgroundImage = Nothing : Catch ex As Exception : End Try
        Try : intB7(intBtn).BackColor = Nothing : Catch ex As Exception : End Try
        Try
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        ' Same rule as in Exhibe_BtnRep: text like C:\x.png is loaded as a file; anything else is
        ' treated as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try : intB7(intBtn).BackgroundImage = Nothing : Catch ex As Exception : End Try
            strImgX = strAdj
            Leer_Color()
            Try : intB7(intBtn).BackColor = strColor : Catch ex As Exception : End Try
        Else
            Try : intB7(intBtn).BackgroundImage = Image.FromFile(strAdj) : Catch ex As Exception : End Try
        End If
        ' aExhTxt 0 shows the stored caption and 1 blanks it; other values leave the text
        ' unchanged.
        Try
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
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' Rows come sorted by aBtn, which fixes the positions that Load and
            ' Exhibir_OtrosBotones index into.
            strBas7 = "SELECT * FROM vwBas" & " WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If dasBas7 Is Nothing Then
            Else
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch ex As Exception
        Finally
            ' Runs on success and failure; if the query fails the error is dropped and davBas7
            ' keeps its earlier value.
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    Private Sub BindWebColors()
        ' Owner drawing is needed so cmbWebColor_DrawItem can paint a colour swatch beside each
        ' name.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        ' Set the ItemHeight property.
        cmbWebColor.ItemHeight = 20

        ' Enumerating the colors.
        Dim kc As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(kc)
        ' sorting in alphabetically
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' If the combo box is empty, then return
        If e.Index = (-1) Then
            Exit Sub
        End If
        ' This event occurs when the combo is drawn.
        ' Creatiing a Solid brush object
        Dim brush As Brush = New SolidBrush(Color.FromName(CType(cmbWebColor.Items(e.Index), String)))
        ' Draws a rectangle to indicate the color.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        ' Fill the color in the rectangle drawn.
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brush.Dispose()
        ' Text is drawn at x 35, just right of the 30-pixel swatch.
        e.Graphics.DrawString(CType(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()
        ' In Visual Basic an empty string also equals Nothing here, so blank values yield the
        ' default Color.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        ' Clearing the selection first makes an unmatched name leave SelectedIndex at -1 rather
        ' than keep the previous colour.
        Try : cmbWebColor.SelectedIndex = -1 : cmbWebColor.SelectedItem = strImgX : Catch ex As Exception : End Try
        Try
            ' With no match, Items(-1) throws and the Catch sets the default Color.
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub

End Class
