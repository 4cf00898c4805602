' Shows a choice between two actions behind btnCor and btnPag, plus an exit; it checks the user's
' permission for each action and leaves the pick in mOpc before closing. On load, if character 61
' of mVecPos is "1" and mExisteBotPer is set, button looks are read from the vwBas rows whose aTab
' is 7. Rows with aBtn 58 style the exit button, and the row at view position 64 styles both
' action buttons. Asignar_Boton copies one row's settings into shared fields, and Asignar_BotonPan
' or Exhibe_BtnRep then applies them to a button. Colour names are resolved through cmbWebColor,
' so Combo_Colores must fill it before any styling.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing


Public Class frmPos_AsignarRepEmp
    Inherits System.Windows.Forms.Form
    Dim cnnBDTip As New SqlClient.SqlConnection '<- conexion
    Dim cnnBDBas7 As New SqlClient.SqlConnection '<- conexion a borrar
    Dim dapBas7 As New SqlClient.SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlClient.SqlDataReader
    Dim cmdBas7 As New SqlClient.SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable
    Dim dapTip As New SqlClient.SqlDataAdapter
    Dim cmdTip As New SqlClient.SqlCommand
    Dim darTip As SqlClient.SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim strTip As String
    ''' <summary>
    ''' Exit-button slots used by Asignar_BotonPan; only index 1 (btnSalir) is filled, matching
    ''' intBtn 1.
    ''' </summary>
    Dim intB7(3) As Button
    ''' <summary>
    ''' Action-button slots for Exhibe_BtnRep: index 1 is btnCor and index 2 is btnPag, both set in
    ''' Load.
    ''' </summary>
    Dim btn(2) As Button
    ''' <summary>
    ''' intI is both a loop counter and the row or slot index read by Asignar_Boton and
    ''' Exhibe_BtnRep, so it must hold the wanted index before those calls. intSta = 1 makes
    ''' Asignar_Boton only load the style fields without applying them.
    ''' </summary>
    Dim intI, intTamLet, intNorNeg, intTam, intNegBla, intBtn, intExhTxt, intLet, intSta As Integer
    Dim strTxt, strAdj As String
    Dim strImgX As String
    Dim strColor As Color
    Private Sub frmPos_AsignarRepEmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' mOpc starts at 0, so closing through Salir or after a refused choice leaves 0.
        mOpc = 0
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                intSta = 0
                ' The colour list must be filled first, because Leer_Color finds colours by
                ' selecting names in it.
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
                ' Position 64 in the view, not aBtn 64; if the view has fewer rows, every field
                ' falls back to its default in Asignar_Boton: white, bold, size 10 text with no
                ' image or colour.
                intI = 64
                intSta = 1
                Asignar_Boton()
                intSta = 0
                btn(1) = Me.btnCor
                btn(2) = Me.btnPag
                ' Both action buttons get the same style, taken from row 64; their text is never
                ' changed.
                For intI = 1 To 2
                    Exhibe_BtnRep()
                Next intI
            End If
        End If
        ' Scaling runs after styling, so it also applies to the fonts just set.
        If mRes = 1 Then
            Dim objResize As New claseResizeForm
            objResize.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub
    Private Sub btnCor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCor.Click
        ' Character 24 of mVecEmp grants this option; any other value shows the refusal message
        ' and leaves mOpc at 0.
        If Mid(mVecEmp, 24, 1) <> "1" Then
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
        Else
            mOpc = 1
            Me.Close()
        End If
    End Sub
    Private Sub btnPag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPag.Click
        ' Same check as btnCor_Click, using character 124 of mVecEmp and result 2.
        If Mid(mVecEmp, 124, 1) <> "1" Then
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
        Else
            mOpc = 2
            Me.Close()
        End If
    End Sub
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal: blank or whitespace gives NULL, otherwise quotes are
    ''' doubled and the trimmed text is wrapped in quotes, e.g. " O'Neil " gives 'O''Neil'.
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
    ''' Shows frmPos_Mensaje modally, with a wait cursor while it opens.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim x As New frmPos_Mensaje
        x.ShowDialog()
        x.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Cargar_OtrosBotones()
        intB7(1) = Me.btnSalir
    End Sub
    Private Sub Exhibir_OtrosBotones()
        Call Leer_BtnBas7()
        ' Only rows with aBtn 58 are used, and each one styles slot 1; if several rows match, the
        ' last one wins.
        For intI = 0 To davBas7.Count - 1
            Try
                ' A missing or non-numeric aBtn becomes 0, so that row is skipped.
                intBtn = davBas7.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Reads the row at position intI, giving each field its own default when the column is missing
    ''' or cannot be converted: blank text and image, text shown, white letters, size 4 and bold.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7.Item(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7.Item(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7.Item(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = (davBas7.Item(intI).Item("aLet"))
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = (davBas7.Item(intI).Item("aTamLet"))
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7.Item(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        ' When intSta is 1 the caller applies the values itself through Exhibe_BtnRep.
        If intSta = 0 Then
            Asignar_BotonPan()
        End If
    End Sub
    Private Sub Exhibe_BtnRep() '<- No borra boton
        Try
            btn(intI).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            btn(intI).BackColor = Nothing
        Catch ex As Exception
        End Try
        Select Case intLet
            Case 0
                btn(intI).ForeColor = Color.Black
            Case 1
                btn(intI).ForeColor = Color.White
        End Select
        ' An aImg starting with a drive letter and ":\" is loaded as an image file. Any other
        ' value is taken as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj
            Call Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
                btn(intI).BackColor = Nothing
            End Try
        Else
            Try
                btn(intI).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
                btn(intI).BackgroundImage = Nothing
            End Try
        End If
        ' The stored size is offset by 6 points, so the default 4 gives a 10-point font.
        intTam = intTamLet + 6
        ' Any other value leaves the font as it was.
        Select Case intNorNeg
            Case 0
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
        End Select
    End Sub
    Private Sub Asignar_BotonPan()

        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        ' Same image-or-colour rule as Exhibe_BtnRep. A file that fails to load leaves no image,
        ' because it was cleared above.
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
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        Try
            ' 0 shows the stored text, 1 blanks it, and any other value keeps the designer text.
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
            ' PreparaStr turns 7 into the quoted literal '7'.
            strBas7 = "SELECT" & _
                " * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet()
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            ' If the query fails, the catch ignores it and davBas7 keeps its earlier view, so no
            ' buttons are styled.
            If dasBas7 Is Nothing = False Then
                davBas7 = New DataView()
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch ex As Exception
        Finally
            ' The connection is closed and disposed here, so this routine is called only once,
            ' from Load.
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
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20 ' Make the item a little taller.
        ' Get an alphabetized list of colors.
        Dim colorNames() As String = [Enum].GetNames(GetType(KnownColor))
        ' Bind the color names to the combo box.
        cmbWebColor.Items.AddRange(colorNames)
        ' Setting Sorted after AddRange still sorts the items already added.
        cmbWebColor.Sorted = True ' Sort the list.
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 means there is no item to draw.
        If e.Index = -1 Then Exit Sub
        ' Get a Brush object for the correct color.
        Dim brush As New SolidBrush(Color.FromName(CStr(cmbWebColor.Items(e.Index))))
        ' Draw a swatch (sample box of color).
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        ' Color the rectangle with a brush that corrsponds with the color name
        ' in the list.
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        ' The brush is created for each item, so it is disposed each time.
        brush.Dispose()
        ' Draw the color name.
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        ' Draw the focus rectangle.
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Turns the colour name in strImgX into strColor. A missing name gives an empty Color.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            ' Clearing the selection first stops an earlier match from being reused when the new
            ' name is not in the list.
            cmbWebColor.SelectedIndex = -1
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception
        End Try
        Try
            ' A name not in the list leaves SelectedIndex at -1, so indexing throws and the colour
            ' becomes empty. A listed name such as "Red" gives that colour.
            strColor = Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub
End Class
