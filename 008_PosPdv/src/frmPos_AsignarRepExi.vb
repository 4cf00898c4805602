' Shows a small menu of option buttons styled from database settings, and stores the user's pick
' in mOpc before closing. On load, when position 61 of mVecPos is "1" and mExisteBotPer is set,
' the form reads the vwBas rows with aTab 7. It styles btnSalir from a row whose aBtn is 58, then
' reads the row at view position 64 and applies its style to the five choice buttons. The fields
' intI, intSta, intBtn and the style values are shared state: readers fill them and styling
' methods consume them. Colour names resolve through cmbWebColor, so it must be filled before any
' styling runs.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class frmPos_AsignarRepExi

    Dim cnnBDTip As New SqlConnection
    Dim cnnBDBas7 As New SqlConnection
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Dim strBas7 As String
    Private davBas7 As New DataView
    Dim datBas7 As New DataTable

    Private dapTip As New SqlDataAdapter
    Private cmdTip As New SqlCommand
    Private darTip As SqlDataReader
    Private dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim strTip As String

    ''' <summary>
    ''' Buttons styled by Asignar_BotonPan, indexed by intBtn; only slot 1 is filled, with btnSalir.
    ''' </summary>
    Dim intB7(6) As Button
    ''' <summary>
    ''' Choice buttons in slots 1 to 5, all styled alike by Exhibe_BtnRep; slot 0 stays empty.
    ''' </summary>
    Dim btn(5) As Button
    ''' <summary>
    ''' Shared index, used both as a davBas7 row position for Asignar_Boton and as a btn slot for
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
    ''' When 1, Asignar_Boton only reads the style fields and does not apply them to intB7.
    ''' </summary>
    Dim intSta As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strColor As Color

    Private Sub frmPos_AsignarRepExi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts at 0, so closing without a choice reports no option.
        mOpc = 0
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer = True Then
            intSta = 0
            Combo_Colores()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
            ' Reads view row 64 without styling intB7; if that row is missing, every read fails
            ' and the defaults in Asignar_Boton apply.
            intI = 64
            intSta = 1
            Asignar_Boton()
            intSta = 0

            btn(1) = btnExi
            btn(2) = btnExiTod
            btn(3) = btnVta
            btn(4) = Button1
            btn(5) = Button2
            ' intI now serves as the btn slot, so all five buttons get the style read from row 64.
            For intI = 1 To 5
                Exhibe_BtnRep()
            Next
        End If
        If mRes = 1 Then
            Dim objConResolucion As claseResizeForm = New claseResizeForm
            objConResolucion.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub

    ''' <summary>
    ''' Each choice button stores its own code in mOpc (1 to 5) and closes the form; btnSalir stores
    ''' 0.
    ''' </summary>
    Private Sub btnVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVta.Click
        mOpc = 1
        Me.Close()
    End Sub

    Private Sub btnExi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExi.Click
        mOpc = 2
        Me.Close()
    End Sub

    Private Sub btnExiTod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExiTod.Click
        mOpc = 3
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        mOpc = 4
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        mOpc = 5
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal: blank becomes NULL; otherwise quotes are doubled and the
    ''' trimmed text is quoted, so 7 gives '7' and O'Neil gives 'O''Neil'.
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
    ''' Shows frmPos_Mensaje modally under a wait cursor, then disposes it and restores the default
    ''' cursor.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmMensaje As New frmPos_Mensaje
        Call frmMensaje.ShowDialog()
        frmMensaje.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Call Leer_BtnBas7()
        ' Only rows with aBtn 58 are applied, always to intB7(1); a missing or non-numeric aBtn
        ' counts as 0 and is skipped.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Call Asignar_Boton()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Copies the style columns of view row intI into the shared fields, falling back per column
    ''' when the row or value is unusable: no text, no image or colour, text shown, white letters,
    ''' size 4, bold.
    ''' </summary>
    Private Sub Asignar_Boton()

        Try
            strTxt = davBas7.Item(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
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

        ' With intSta 0 the values go straight onto intB7(intBtn); otherwise they wait for
        ' Exhibe_BtnRep.
        If intSta = 0 Then
            Call Asignar_BotonPan()
        End If

    End Sub

    ''' <summary>
    ''' Applies the shared style fields to btn(intI) but leaves its text alone; intLet or intNorNeg
    ''' values other than 0 or 1 keep the button's current colour or font.
    ''' </summary>
    Private Sub Exhibe_BtnRep()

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

        ' Only values starting with a drive letter and ":\" are loaded as image files. Anything
        ' else is taken as a KnownColor name.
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
                ' Copying into a new Bitmap lets Using dispose the loaded image, so the file is
                ' not held open by the button.
                Using imgArc As Image = Image.FromFile(strAdj)
                    btn(intI).BackgroundImage = New Bitmap(imgArc)
                End Using
            Catch ex As Exception
                btn(intI).BackgroundImage = Nothing
            End Try
        End If

        ' Stored letter sizes are 6 points below the font size, so the default 4 gives a 10-point
        ' font.
        intTam = intTamLet + 6

        Select Case intNorNeg
            Case 0
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
        End Select
    End Sub

    ''' <summary>
    ''' Same styling as Exhibe_BtnRep, but for intB7(intBtn), and it also sets the caption.
    ''' </summary>
    Private Sub Asignar_BotonPan()

        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Select Case intLet
            Case 0
                intB7(intBtn).ForeColor = Color.Black
            Case 1
                intB7(intBtn).ForeColor = Color.White
        End Select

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
                intB7(intBtn).BackColor = Nothing
            End Try
        Else
            Try
                Using imgArc As Image = Image.FromFile(strAdj)
                    intB7(intBtn).BackgroundImage = New Bitmap(imgArc)
                End Using
            Catch ex As Exception
                intB7(intBtn).BackgroundImage = Nothing
            End Try
        End If

        ' 0 shows strTxt as the caption and 1 blanks it, leaving only the colour or image.
        Select Case intExhTxt
            Case 0
                intB7(intBtn).Text = strTxt
            Case 1
                intB7(intBtn).Text = ""
        End Select

        intTam = intTamLet + 6

        Select Case intNorNeg
            Case 0
                intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
        End Select
    End Sub

    ''' <summary>
    ''' Loads every vwBas row with aTab 7, ordered by aBtn, into davBas7 so other methods can index
    ''' it by position. Errors are swallowed and davBas7 then keeps its earlier value.
    ''' </summary>
    Private Sub Leer_BtnBas7()

        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            strBas7 = "SELECT * " & _
                        "FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"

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
            ' The connection is closed and the adapter and dataset disposed on every path.
            dapBas7.Dispose()
            dasBas7.Dispose()

            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

    Private Sub Combo_Colores()
        Call BindWebColors() 'Menú Fuente Colores
    End Sub

    ''' <summary>
    ''' Fills cmbWebColor with every KnownColor name, sorted, and makes it owner-drawn so each item
    ''' shows a swatch. Leer_Color relies on this list to accept colour names.
    ''' </summary>
    Private Sub BindWebColors()
        Dim WebColors() As String

        cmbWebColor.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        'Get the color values
        WebColors = [Enum].GetNames(GetType(System.Drawing.KnownColor))

        'Add the color values to the combo box
        cmbWebColor.Items.AddRange(WebColors)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        Dim brush As Brush

        ' Index -1 arrives when there is no item to draw.
        If e.Index = -1 Then
            Return
        End If
        brush = New SolidBrush(Color.FromName(DirectCast(Me.cmbWebColor.Items(e.Index), String)))
        ' Draws a framed swatch 30 pixels wide at the left of the item, filled one pixel inside
        ' the frame, and writes the name from x 35.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brush.Dispose()

        e.Graphics.DrawString(DirectCast(Me.cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Resolves strImgX to a Color by selecting it in cmbWebColor. A listed name such as Red
    ''' selects its item and FromName returns that colour. An unlisted name leaves SelectedIndex at
    ''' -1, Items(-1) throws, and strColor becomes Nothing.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Clearing the selection first means a failed match leaves -1 rather than the
                ' previous colour's index.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = Color.FromName(Me.cmbWebColor.Items(Me.cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub
End Class
