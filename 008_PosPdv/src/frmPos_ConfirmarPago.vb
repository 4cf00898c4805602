' A yes/no confirmation dialog that stores the answer in mintBtnRes and can restyle its two
' buttons from database settings. On load it shows the message in lblMsg and defaults the answer
' to No. When character 61 of mVecPos is "1" and mExisteBotPer is True, it reads table-7 rows from
' vwBas and restyles the buttons. That styling passes data through shared form fields: intI picks
' the row, intBtn picks the button, Asignar_Boton reads the row's values into fields, and
' Asignar_BotonPan applies them. Colour names are resolved through cmbWebColor's list, so that
' list must be filled before any button is styled.
Imports System.ServiceProcess
Imports System.Data.SqlClient
Imports System.Data
Imports System.Security.Cryptography
Imports Microsoft.Win32
Public Class frmPos_ConfirmarPago
    Dim cnnBDBas7 As New SqlConnection()
    Dim dapBas7 As New SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As New SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable

    ''' <summary>
    ''' Slot 0 is unused; slots 1 and 2 hold Yes and No, so intBtn indexes a button directly.
    ''' </summary>
    Dim intB7(2) As Button
    Dim intI As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim strTxt, strAdj, strImgX As String
    Dim strColor As Color
    
    Private Sub frmPos_ConfirmarPago_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A message longer than 36 characters keeps only its first 36, so the label never
            ' shows more than that.
            If Len(mMsg1) > 36 Then
                mMsg1 = Mid(mMsg1, 1, 36)
            End If
        Catch ex As Exception
        End Try
        lblMsg.Text = mMsg1
        Me.Text = mMsg1Aut
        ' No is the default answer, so closing the form without clicking Yes also counts as No.
        mintBtnRes = 0

        BtnNO.Focus()

        ' Combo_Colores runs first because Leer_Color looks colour names up among cmbWebColor's
        ' items.
        If Mid(mVecPos, 61, 1) = "1" And mExisteBotPer = True Then
            Combo_Colores()

            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()

        End If
        ' When mRes is 1, the form is scaled to mWidht by mHeight and then centred again.
        If mRes = 1 Then
            Dim fs As New claseResizeForm
            fs.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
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
   
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSI
        intB7(2) = BtnNO
    End Sub
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()

        ' intI is a form field rather than a local because Asignar_Boton reads row intI. A row
        ' whose aBtn cannot be read gets code 0 and is skipped.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            ' Database codes map to array slots: 53 becomes 1 (Yes) and 44 becomes 2 (No). Any
            ' other code is ignored. A later row with the same code styles the same button again.
            Select Case intBtn
                Case 53 'BTNSI
                    intBtn = 1
                    Asignar_Boton()
                Case 44 'BTNNO
                    intBtn = 2
                    Asignar_Boton()
             
            End Select
        Next

    End Sub
    ''' <summary>
    ''' Each column falls back to a default when it cannot be read: blank text and image, text
    ''' shown, white letters, size 4 and bold.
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

        ' aLet 0 gives black letters and 1 gives white; any other value leaves the colour
        ' unchanged.
        Try
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' A value starting with a drive letter and ":\" is loaded as an image file; anything else
        ' is taken as a color name, such as "Red".
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try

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

        ' aExhTxt 0 shows the stored text and 1 blanks it; any other value keeps the current
        ' caption.
        Try
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try

        ' The stored size is offset by 6 points, so aTamLet 4 becomes a 10-point mFuente font.
        ' aNorNeg 0 gives regular and 1 gives bold.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The connection is opened on each call and closed in Finally. Any error is swallowed, and in
    ''' that case davBas7 is not replaced.
    ''' </summary>
    Private Sub Leer_BtnBas7()

        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            ' PreparaStr(7) yields the quoted literal '7'. The rows come back ordered by aBtn, so
            ' buttons are styled in ascending code order.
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

    ''' <summary>
    ''' A blank value becomes the unquoted keyword NULL. Otherwise single quotes are doubled and the
    ''' trimmed text is wrapped in quotes, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If

        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim() & "'"
    End Function

    Private Sub Combo_Colores()
        BindWebColors()
     End Sub

    ''' <summary>
    ''' Every KnownColor name is added and then sorted. Owner drawing lets cmbWebColor_DrawItem
    ''' paint a swatch beside each name.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim strarr As String()
        strarr = [Enum].GetNames(GetType(System.Drawing.KnownColor))
        cmbWebColor.Items.AddRange(strarr)
        cmbWebColor.Sorted = True
    End Sub


    Private Sub cmbWebColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If (e.Index = -1) Then
        Else
            ' Each item is drawn as a 30-pixel framed colour swatch at the left, with the colour
            ' name starting at x 35.
            Dim b As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(cmbWebColor.Items(e.Index)))
            e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
            e.Graphics.FillRectangle(b, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
            b.Dispose()
            e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
            e.DrawFocusRectangle()
        End If
    End Sub
    Private Sub Leer_Color()

        ' In Visual Basic an empty string also equals Nothing, so a blank aImg gives the empty
        ' colour as well.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            ' The list is reset first so a failed match leaves the index at -1. Items(-1) then
            ' throws, and strColor falls back to the empty colour.
            cmbWebColor.SelectedIndex = -1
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
