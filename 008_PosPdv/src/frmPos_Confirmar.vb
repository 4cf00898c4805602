' Yes/No confirmation dialog that shows mMsg1 and reports the choice through mintBtnRes (1 for
' yes, 0 for no). When the settings allow it, the load step first fills the colour combo and puts
' btnSI and BtnNO into intB7. It then reads rows with aTab '7' from vwBas and restyles those
' buttons from them. The combo must be filled before any styling, because Leer_Color turns colour
' names into colours by selecting them in it. The shared fields intI and intBtn tell the styling
' methods which row and which button they are working on.
Imports System.Data.SqlClient
Public Class frmPos_Confirmar

    Dim cnnBDBas7 As New SqlConnection
    Dim dapBas7 As New SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As New SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable
    ''' <summary>
    ''' Only slots 1 and 2 are filled; intBtn picks which of the two buttons gets styled.
    ''' </summary>
    Dim intB7(2) As Button

    ''' <summary>
    ''' Loop index in Exhibir_OtrosBotones, also read by Asignar_Boton as the current row of
    ''' davBas7.
    ''' </summary>
    Dim intI As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer

    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strColor As System.Drawing.Color

    Private Sub frmPos_Confirmar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Keeps the label to 36 characters; a 40-character message shows only its first 36.
            If Len(mMsg1) > 36 Then
                mMsg1 = Mid(mMsg1, 1, 36)
            End If
        Catch ex As Exception

        End Try

        lblMsg.Text = mMsg1

        Me.Text = mMsg1Aut

        Try
            ' Mid(CurDir, 1, 2) takes the drive of the current folder, for example "C:". If the
            ' image fails to load, the label colours stay unchanged, because they are set in the
            ' same Try block.
            Me.BackgroundImage = Image.FromFile(Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Planos\51.Bmp")
            lblMsg.BackColor = Color.LightYellow
            lblMsg.ForeColor = Color.Black
        Catch ex As Exception

        End Try

        ' Starts at 0 so that closing the form without pressing a button counts as a no.
        mintBtnRes = 0

        BtnNO.Focus()

        ' Button styling runs only when character 61 of mVecPos is "1" and mExisteBotPer is True.
        ' The order matters: the combo and intB7 must be ready before Exhibir_OtrosBotones uses
        ' them.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
            End If
        End If

        If mRes = 1 Then
            Dim RF As New claseResizeForm
            RF.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        mbolDemBco = True

        Beep()

    End Sub

    Private Sub btnSI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSI.Click

        mintBtnRes = 1

        Me.Close()

    End Sub

    Private Sub btnNO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNO.Click

        mintBtnRes = 0

        Me.Close()

    End Sub

    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Mid(mVecPdv, 1, 1) = "1" Then
            mbolDemBco = False
        End If

    End Sub

    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSI
        intB7(2) = BtnNO

    End Sub

    Private Sub Exhibir_OtrosBotones()

        Leer_BtnBas7()

        ' Rows with aBtn 53 style slot 1 (btnSI) and rows with 44 style slot 2 (BtnNO). Any other
        ' value, or an unreadable aBtn (taken as 0), is skipped.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 53         'menu
                    intBtn = 1
                    Asignar_Boton()
                Case 44         'lista
                    intBtn = 2
                    Asignar_Boton()
            End Select
        Next intI

    End Sub

    ''' <summary>
    ''' Reads the styling columns of row intI. Each unreadable column falls back to a default: no
    ''' text, no image, text shown, white letters, size 4 and bold.
    ''' </summary>
    Private Sub Asignar_Boton()

        Try
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try

        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = davBas7(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try

        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try

        Asignar_BotonPan()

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
            ' aLet 0 gives black text and 1 gives white; any other value keeps the current colour.
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception

        End Try

        ' An aImg value starting with a drive letter and ":\" is loaded as an image file. Any
        ' other value is read as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception

            End Try

            ' strImgX is the input of Leer_Color, and strColor receives its result.
            strImgX = strAdj
            Leer_Color()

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
            ' aExhTxt 0 shows the aTxt text and 1 blanks the caption; other values leave the
            ' caption as it is.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception

        End Try

        ' Font size is aTamLet plus 6, so the default of 4 gives 10 points.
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

            ' PreparaStr(7) gives '7', so the query keeps rows where aTab = '7', sorted by aBtn.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")

            datBas7 = dasBas7.Tables("tabBas7")

            ' Any error is swallowed and davBas7 keeps its earlier view. The Finally block always
            ' closes the connection.
            If dasBas7 Is Nothing = False Then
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

    ''' <summary>
    ''' A blank value becomes the unquoted word NULL. Otherwise apostrophes are doubled and the
    ''' value is wrapped in quotes, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If

    End Function

    Private Sub Combo_Colores()

        Me.BindWebColors()

    End Sub

    Private Sub BindWebColors()

        ' Owner drawing lets cmbWebColor_DrawItem paint a colour swatch next to each name.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        ' The list holds the name of every KnownColor value, sorted alphabetically.
        Dim strColorNames As [String]() = [Enum].GetNames(GetType(KnownColor))

        cmbWebColor.Items.AddRange(strColorNames)
        cmbWebColor.Sorted = True

    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 means there is no item to draw.
        If e.Index = -1 Then

        Else
            Dim myBrush As Brush = New SolidBrush(Color.FromName(CStr(cmbWebColor.Items(e.Index))))

            ' Draws a 30-pixel outlined box filled with the named colour, then writes the name
            ' starting 35 pixels from the left.
            e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
            e.Graphics.FillRectangle(myBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
            myBrush.Dispose()
            e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
            e.DrawFocusRectangle()
        End If
    End Sub

    Private Sub Leer_Color()

        ' A blank colour name leaves strColor empty, which the caller then assigns as the button's
        ' BackColor.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If

        Try
            cmbWebColor.SelectedIndex = -1
            ' The name is looked up by selecting a matching combo item, which needs an exact
            ' match. If no item matches, SelectedIndex stays -1, Items(-1) throws, and strColor
            ' becomes empty.
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception

        End Try

        Try
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try

    End Sub

End Class
