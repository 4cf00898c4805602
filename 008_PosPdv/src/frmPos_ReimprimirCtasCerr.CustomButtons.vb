' Loads the button layout rows for tab 7 from the vwBas view and styles one button of the intB7
' array from the row at position intI: caption, letter colour, background and font. Leer_BtnBas7
' fills davBas7, then Asignar_Boton reads the row into form fields and hands them to
' Asignar_BotonPan. A background value is either an image path or a colour name resolved through
' the owner-drawn cmbWebColor list, which BindWebColors fills with every KnownColor name. Shared
' form fields carry data between methods, so intI and intBtn must be set before each call.
Imports System.Data.SqlClient

Partial Public Class frmPos_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    'Variables Bas7
    'Variables Bas7

    'Variables Bas7Pan
    'Variables Bas7Pan

    'Bas7
    Private Sub Asignar_Boton()

        ' Each read falls back to a default when the column is missing, null or not convertible:
        ' empty text and background, text shown (0), white letters (1), size 4 and bold (1).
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
            intExhTxt = CType(davBas7.Item(intI).Item("aExhTxt"), Integer)
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = CType(davBas7.Item(intI).Item("aLet"), Integer)
        Catch ex As Exception
            intLet = 1
        End Try

        Try
            intTamLet = CType(davBas7.Item(intI).Item("aTamLet"), Integer)
        Catch ex As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = CType(davBas7.Item(intI).Item("aNorNeg"), Integer)
        Catch ex As Exception
            intNorNeg = 1
        End Try

        Asignar_BotonPan()

    End Sub

    Private Sub Asignar_BotonPan()

        ' Clears earlier styling so a reused button keeps no old image or colour; errors such as
        ' intBtn being outside the array are ignored.
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try

        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try

        Try
            ' Only 0 (black) and 1 (white) change the letter colour; any other value leaves it as
            ' it was.
            Select Case intLet
                Case Is = 0
                    intB7(intBtn).ForeColor = Color.Black
                Case Is = 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' A value starting with a drive letter and ":\" is loaded as an image file; anything else
        ' is treated as a colour name, so the colour combo must be filled before buttons are
        ' assigned.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception

            End Try

            ' strImgX is the input Leer_Color reads, and strColor is the result it writes back.
            strImgX = strAdj
            Leer_Color()

            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception

            End Try
        Else
            Try
                ' A missing or unreadable file leaves the button without an image, and the error
                ' is ignored.
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception

            End Try
        End If


        Try
            ' Values other than 0 or 1 leave the caption unchanged.
            Select Case intExhTxt
                Case Is = 0
                    intB7(intBtn).Text = strTxt

                Case Is = 1
                    intB7(intBtn).Text = ""

            End Select
        Catch ex As Exception

        End Try

        ' The stored size is an offset, so the default of 4 gives a font size of 10.
        intTam = intTamLet + 6

        Try
            Select Case intNorNeg
                Case Is = 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case Is = 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Leer_BtnBas7()

        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            ' PreparaStr(7) produces the quoted literal '7'; ordering by aBtn makes position intI
            ' in the view follow button order.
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
            ' Finally still runs, and davBas7 keeps whatever view it held before the failure.
            Exit Sub
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try

    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String

        ' Blank or whitespace-only input becomes the unquoted SQL NULL; otherwise quotes are
        ' doubled, so O'Hara becomes 'O''Hara'.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If

    End Function

#Region "Combobox Colors List"
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    Private Sub BindWebColors()

        'LLenar el combo con todos los colores
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        ' Sorting after AddRange means item positions follow alphabetical order, not the
        ' KnownColor enum order.
        cmbWebColor.ItemHeight = 20

        ' By this we get all the known colors
        Dim colors() As String = [Enum].GetNames(GetType(KnownColor))

        ' color array is passed
        cmbWebColor.Items.AddRange(colors)

        ' The drop down list is sorted
        cmbWebColor.Sorted = True

    End Sub

    Private Sub cmbWebColor_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 arrives when there is no item to draw.
        If e.Index = -1 Then
            Exit Sub
        End If

        ' Brush for filling the rectangles in combobox
        Dim brush As Brush = New SolidBrush(Color.FromName(CStr(cmbWebColor.Items(e.Index))))

        ' rectangle for color
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)

        '  specific color is filled in the rectangle
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brush.Dispose()

        '  color name is displayed after the rectangle
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        '   Focus rectangle
        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()

        ' An empty string also compares equal to Nothing here, so a blank background yields no
        ' colour.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                'Aquí se le puede mandar el color
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = CStr(strImgX) ' "Gold"
            Catch ex As Exception
            End Try

            Try
                ' With no match, Items(-1) throws and strColor becomes Nothing; matching is by
                ' string equality, so "gold" does not find "Gold".
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try


        End If

    End Sub
#End Region
    'Bas7

    Private Sub PictureBox1_Click(sender As Object, e As System.EventArgs)
        Try
            ' Opens the PDF named by strFolTxt under the StrAno year folder with the shell's
            ' default program; any failure, such as a missing file, is ignored.
            System.Diagnostics.Process.Start("C:\SierraDocs\Pdv\Pdf\Notas\" & StrAno & "\" & strFolTxt & ".pdf")
        Catch
        End Try
    End Sub

    Private Sub PictureBox2_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox2.Click

        ' Flips bolOpc before Exhibe_CtasCerradas redraws the closed-accounts list with the new
        ' setting.
        Select Case bolOpc
            Case False
                bolOpc = True
            Case True
                bolOpc = False
        End Select

        Call Exhibe_CtasCerradas()

    End Sub

End Class
