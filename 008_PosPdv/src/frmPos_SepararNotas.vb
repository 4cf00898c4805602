' Reads the button definitions for one tab from vwBas and styles buttons in the intB3 array from a
' set of shared form fields. Callers set intTab before Leer_BtnTeclado, and set intBtn, strTxt,
' strAdj, intTamLet, intNorNeg, intNegBla and intExhTxt before Asignar_BotonPanTeclado. Colour
' names are resolved through cmbWebColor, so Combo_Colores must fill that combo before any colour
' lookup can succeed.
Imports System.Data.SqlClient

Partial Public Class frmPos_SepararNotas
    Inherits System.Windows.Forms.Form

    Dim cnnBDBas As SqlConnection
    Dim dapBas As SqlDataAdapter
    Dim dasBas As DataSet
    Dim strBas As String
    Dim davBas As DataView
    Dim datBas As DataTable

    Dim intB3() As Button
    Dim strTxt As String
    Dim strAdj As String
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intTab As Integer

    Dim strImgX As String
    Dim strColor As System.Drawing.Color

    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox

    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = PosPdv.modstrcnnBDPdv
            cnnBDBas.Open()
            ' intTab is converted to text and quoted by PreparaStr. Rows come back ordered by
            ' aBtn, so the row order follows the button numbers.
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
                davBas = New DataView
                ' davBas is the table's DefaultView, so it sees the same rows as datBas. If Fill
                ' throws, the exception is swallowed, and datBas and davBas keep whatever they
                ' held before.
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch ex As Exception
        Finally
            ' The Finally block releases the adapter, the dataset and the connection whether or
            ' not the query succeeded.
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub

    Private Sub Asignar_BotonPanTeclado()
        Dim RCOLOR As System.Drawing.Color = Nothing
        Try
            ' The old image reference is taken and the button is cleared before the image is
            ' disposed. This way the button never points at a disposed image.
            Dim imgAnt As System.Drawing.Image = intB3(intBtn).BackgroundImage
            intB3(intBtn).BackgroundImage = Nothing
            If imgAnt IsNot Nothing Then imgAnt.Dispose()
        Catch ex As Exception
        End Try
        Try
            ' Assigning Nothing resets BackColor to Color.Empty. This stops the previous button's
            ' colour from carrying over when the new value fails to resolve.
            intB3(intBtn).BackColor = RCOLOR
        Catch ex As Exception
        End Try
        Try
            ' A value starting with a drive letter and ":\" is loaded as an image file; any other
            ' value is treated as a colour name and looked up through the colour combo.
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
                    intB3(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                Catch ex As Exception
                End Try
            End If
            Try
                ' 0 gives black text and 1 gives white text. Any other value leaves the current
                ' ForeColor unchanged.
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = System.Drawing.Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = System.Drawing.Color.White
                End Select
            Catch ex As Exception
            End Try
            ' The stored size is offset by 6 points, so an intTamLet of 10 gives a 16-point font.
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Bold)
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
            ' A value of 1 hides the caption, leaving only the colour or image.
            Case 1
                Try
                    intB3(intBtn).Text = ""
                Catch ex As Exception
                End Try
        End Select
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace input becomes the SQL literal NULL. Otherwise single quotes are
        ' doubled and the trimmed value is wrapped in quotes, so " O'Neil" becomes 'O''Neil'.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        ' Every KnownColor name is loaded. Because Sorted is set afterwards, the item indexes
        ' follow alphabetical order.
        Dim colorsasstring As String() = [Enum].GetNames(GetType(System.Drawing.KnownColor))
        cmbWebColor.Items.AddRange(CType(colorsasstring, Object()))
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        If e.Index = -1 Then
            'Design mode
        Else
            Dim colorbr As System.Drawing.Brush = New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String))) 'convert string to brush
            ' Each item draws a 30-pixel outlined swatch, filled one pixel inside the border, with
            ' the colour name starting at x 35.
            e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5) 'rectangle border
            e.Graphics.FillRectangle(colorbr, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6) 'rectangle fill
            colorbr.Dispose()
            e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2) 'text
            e.DrawFocusRectangle()
        End If
    End Sub

    Private Sub Leer_Color()
        ' In VB, comparing a string with Nothing is also true for an empty string, so "" yields an
        ' empty colour as well.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Clearing the selection first matters when the name is not in the list.
                ' SelectedIndex then stays -1, the Items(-1) lookup below throws, and strColor
                ' falls back to Nothing.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = System.Drawing.Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

End Class
