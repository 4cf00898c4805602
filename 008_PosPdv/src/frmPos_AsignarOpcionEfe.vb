' Lets the user pick one of six options; each button stores its own code (0 to 5) in the shared
' mSelEs and closes the form. When the 61st character of mVecPos is "1" and mExisteBotPer is set,
' loading first fills the colour combo, then fills the button array, then restyles buttons from
' rows of vwBas. Those rows are read in aBtn order. The shared fields intI and intBtn carry the
' current row and button slot from Exhibir_OtrosBotones through Asignar_Boton to Asignar_BotonPan.
' Colour names are turned into colours by selecting them in cmbWebColor, so Combo_Colores has to
' run before any button is styled.
Imports System.Data.SqlClient

Public Class frmPos_AsignarOpcionEfe

#Region "Variables"
    ''' <summary>
    ''' Database objects used only by Leer_BtnBas7, which opens the connection and closes it again
    ''' in a single call.
    ''' </summary>
    Private cnnBDBas7 As New SqlConnection
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable

    ''' <summary>
    ''' Cargar_OtrosBotones fills slots 1 to 6, the same numbers Exhibir_OtrosBotones maps the aBtn
    ''' codes onto.
    ''' </summary>
    Private intB7(6) As Button
    ''' <summary>
    ''' Shared loop index; Asignar_Boton reads row davBas7(intI), so it must be called from inside
    ''' the loop.
    ''' </summary>
    Private intI As Integer
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    Private strTxt As String
    Private strAdj As String
    Private strImgX As String
    Private strColor As Color
#End Region

#Region "Formularios"
    Private Sub frmPos_AsignarOpcionEfe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mOpc = 0
        ' Mid is 1-based, so this tests the 61st character of mVecPos.
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer Then
            Combo_Colores()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
        End If

        If mRes = 1 Then
            Dim objResize As New claseResizeForm
            objResize.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub

    Private Sub btnSal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSal.Click
        ' The six buttons set mSelEs to 1, 2, 3, 4, 0 and 5; the value stays in the shared
        ' variable after the form closes.
        mSelEs = 1
        Me.Close()
    End Sub

    Private Sub btnEnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnt.Click
        mSelEs = 2
        Me.Close()
    End Sub

    Private Sub btnEntSal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEntSal.Click
        mSelEs = 3
        Me.Close()
    End Sub

    Private Sub btnEfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEfe.Click
        mSelEs = 4
        Me.Close()
    End Sub

    Private Sub btnTod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTod.Click
        mSelEs = 0
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mSelEs = 5
        Me.Close()
    End Sub
#End Region

    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnSal
        intB7(3) = btnEnt
        intB7(4) = btnEntSal
        intB7(5) = btnEfe
        intB7(6) = btnTod
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()

        'Bucle de botones x exhibir
        For intI = 0 To davBas7.Count - 1
            Try
                ' An aBtn value that is null or can't be converted becomes 0, which no case below
                ' matches, so that row is skipped.
                intBtn = davBas7(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try

            ' Maps an aBtn code to a button slot, for example a row with aBtn 59 styles slot 3,
            ' btnEnt; codes not listed are ignored.
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
                Case 54
                    intBtn = 2
                    Asignar_Boton()
                Case 59
                    intBtn = 3
                    Asignar_Boton()
                Case 27
                    intBtn = 4
                    Asignar_Boton()
                Case 57
                    intBtn = 5
                    Asignar_Boton()
                Case 60
                    intBtn = 6
                    Asignar_Boton()
            End Select
        Next
    End Sub

    Private Sub Asignar_Boton()
        'Datos generales del boton
        '------------------------
        Try
            ' Each column is read in its own Try, so a missing or null value gives a default
            ' instead of stopping: no text, no image, text shown, white letters, size 4 and bold.
            strTxt = davBas7(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try

        Try
            strAdj = davBas7(intI)("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = davBas7(intI)("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = davBas7(intI)("aLet")
        Catch ex As Exception
            intLet = 1
        End Try

        Try
            intTamLet = davBas7(intI)("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = davBas7(intI)("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try

        Asignar_BotonPan()
    End Sub


    ''' <summary>
    ''' Applies the values that Asignar_Boton left in the fields to button intB7(intBtn), clearing
    ''' its old image and colour first; every step swallows its own errors.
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


        Try
            ' Values other than 0 and 1 leave the current letter colour unchanged.
            Select Case intLet   '1= Letras Blancas
                Case 0 'Letras Negras
                    intB7(intBtn).ForeColor = Color.Black

                Case 1 'Letras Blancas
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception

        End Try


        ' A value starting with a drive letter and ":\" is loaded as an image file. Anything
        ' else is taken as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            'Cargar la imagen del boton
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception

            End Try
            ' Leer_Color reads strImgX and puts the result in strColor.
            strImgX = strAdj

            Leer_Color()

            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception

            End Try

        Else
            Try
                ' If the file can't be loaded, the error is swallowed and the button stays without
                ' an image.
                intB7(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            Catch ex As Exception

            End Try
        End If

        Try
            ' A value of 1 hides the caption; values other than 0 and 1 keep the existing text.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception

        End Try

        ' Size is the stored value plus 6, so the default 4 gives a 10-point font.
        intTam = intTamLet + 6

        Try
            ' 0 gives regular and 1 gives bold in the mFuente family; any other value keeps the
            ' current font.
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            ' PreparaStr turns the number 7 into the quoted literal '7'.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & _
            " ORDER BY aBtn"

            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)

            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")

            ' The view keeps the ORDER BY aBtn order. If anything above fails, davBas7 keeps
            ' whatever view it held before.
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch ex As Exception
        Finally
            ' Runs whether or not the query succeeded; errors are swallowed, so a failed read
            ' simply styles no buttons.
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A blank value gives an unquoted NULL; otherwise single quotes are doubled and the trimmed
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
        BindWebColors()
    End Sub

    Private Sub BindWebColors()
        ' Owner draw means cmbWebColor_DrawItem paints each entry. The items are the names of
        ' every KnownColor, sorted, and Leer_Color matches names against them.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        Dim colors As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(colors)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then
            ' Cuando el campo del combo no tiene valor
            ' e.Index = -1, sale sin haceer nada.
            Exit Sub
        End If

        ' The brush colour comes from the item's own name; it is filled inside a black frame and
        ' the name is drawn to its right.
        Dim brush As Brush = New SolidBrush(Color.FromName(CType(cmbWebColor.Items(e.Index), String)))

        ' Dibujamos un rectángulo de color negro.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        ' Rellenamos el rectangulo con el color elegido.
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brush.Dispose()

        ' Pintamos el texto, en negro, señalando el color en formato web.
        e.Graphics.DrawString(CType(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Resetting to -1 first stops an earlier selection from carrying over when the new
                ' name isn't in the list.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception

            End Try

            Try
                ' If no item is selected, Items(-1) throws and the colour falls back to Nothing,
                ' the empty Color.
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

End Class
