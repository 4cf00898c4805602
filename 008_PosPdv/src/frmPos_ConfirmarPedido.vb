' Shows the order total with three buttons and reports the choice through the shared mintBtnRes
' before closing: 0 for the button carrying the Continuar_Ordenando image, 1 for btnSI and 2 for
' BtnNO. On load the form's design position is scaled to the primary screen, button images are
' loaded from the current drive, and claseResizeForm may resize the form. A second path restyles
' btnSI and BtnNO from vwBas rows whose aTab is 7. Cargar_OtrosBotones fills the intB7 slots and
' Combo_Colores fills the colour list. Exhibir_OtrosBotones then walks the rows, passing the
' current row through the shared fields intI and intBtn.
Imports System.Data.SqlClient

Public Class frmPos_ConfirmarPedido
#Region " Variables Bas7 "
    Private cnnBDBas7 As New SqlConnection
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    ''' <summary>
    ''' Slots 1 and 2 hold btnSI and BtnNO after Cargar_OtrosBotones, and slot 0 is never used;
    ''' until that call every slot is Nothing, so each styling step fails inside its Try and is
    ''' skipped.
    ''' </summary>
    Private intB7(2) As Button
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

    ''' <summary>
    ''' Design-time position of the form on a 1024x768 screen; Verificar_Posicion rescales it once
    ''' at load.
    ''' </summary>
    Private intL As Integer = 564
    Private intT As Integer = 123

    Private f_HeightRatio As Single = Nothing
    Private f_WidthRatio As Single = Nothing

    Private i_StandardWidth As Integer = 1024       'Standard Width in which a form is designed.
    Private i_StandardHeight As Integer = 768      'Standard Height in which a form is designed.

    ''' <summary>
    ''' Read once when the form is constructed, so a later change of resolution is not picked up.
    ''' </summary>
    Private i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width       'Current user screen width.
    Private i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height     'Current user screen height.

    Private Sub frmPos_ConfirmarPedido_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before Left and Top are set so that the scaled position is the one applied.
        Call Verificar_Posicion()

        Me.Left = intL
        Me.Top = intT

        '''llena etiqueta total de la orden
        Label2.Text = Format(mdecTot, "$#,##0.00").ToString


        Try
            ' Mid(CurDir(),1,2) keeps the drive prefix of the working directory, e.g. "C:"; if the
            ' file is missing the error is swallowed and the designer image stays.
            Button1.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes\Kiosco\Continuar_Ordenando.png")
        Catch ex As Exception
        End Try

        Try
            BtnNO.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes\Kiosco\Cancelar_Orden.png")
        Catch ex As Exception
        End Try


        Try
            btnSI.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Imagenes\Kiosco\Confirmar_Orden.png")
        Catch ex As Exception
        End Try

        ' Default result, so closing the form without pressing a button reports the same as
        ' continuing to order.
        mintBtnRes = 0
        btnSI.Focus()

        ''redimencionar el tamaño
        If mRes = 1 Then
            Dim rf As New claseResizeForm(), wEsc As Integer = mWidht, hEsc As Integer = mHeight
            rf.ResizeForm(Me, wEsc, hEsc)
            Me.CenterToScreen()
        End If

        ''''pasar variable
        mbolDemBco = True

        Beep()

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        mintBtnRes = 0
        Me.Close()
    End Sub

    Private Sub btnSI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSI.Click
        mintBtnRes = 1
        Me.Close()

    End Sub

    Private Sub btnNO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNO.Click
        mintBtnRes = 2
        Me.Close()
    End Sub

    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clears mbolDemBco, which load sets to True, only when the first character of mVecPdv is
        ' "1".
        If Mid(mVecPdv, 1, 1) = "1" Then
            mbolDemBco = False
        End If
    End Sub
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSI
        intB7(2) = BtnNO

    End Sub
    Private Sub Exhibir_OtrosBotones()
        Dim e As System.Exception
        Call Leer_BtnBas7()
        ' intI is a field rather than a local because Asignar_Boton reads the current row through
        ' it.
        For intI = 0 To davBas7.Count - 1

            Try
                intBtn = CType(davBas7.Item(intI).Item("aBtn"), Integer)
            Catch e
                intBtn = 0
            End Try

            ' Only rows with aBtn 53 or 44 are applied, mapped to slot 1 (btnSI) and slot 2
            ' (BtnNO); all other rows are skipped.
            Select Case intBtn
                Case 53
                    intBtn = 1
                    Call Asignar_Boton()
                Case 44
                    intBtn = 2
                    Call Asignar_Boton()
            End Select

        Next

    End Sub
    Private Sub Asignar_Boton()
        Dim e As System.Exception
        ' Each column falls back to a default when it is null or cannot be converted; for example,
        ' a missing aLet, aTamLet and aNorNeg give white, size 4 and bold.
        Try
            strTxt = davBas7.Item(intI).Item("aTxt").Trim
        Catch e
            strTxt = ""
        End Try

        Try
            strAdj = davBas7.Item(intI).Item("aImg").Trim
        Catch e
            strAdj = ""
        End Try

        Try
            intExhTxt = CType(davBas7.Item(intI).Item("aExhTxt"), Integer)
        Catch e
            intExhTxt = 0
        End Try

        Try
            intLet = CType(davBas7.Item(intI).Item("aLet"), Integer)
        Catch e
            intLet = 1
        End Try

        Try
            intTamLet = CType(davBas7.Item(intI).Item("aTamLet"), Integer)
        Catch e
            intTamLet = 4
        End Try

        Try
            intNorNeg = CType(davBas7.Item(intI).Item("aNorNeg"), Integer)
        Catch e
            intNorNeg = 1
        End Try

        Call Asignar_BotonPan()

    End Sub
    Private Sub Asignar_BotonPan()
        Dim e As System.Exception
        '''** Background image del boton
        Try
            ' Image and colour are both cleared first, so the old style does not show through
            ' whichever of the two the row supplies.
            intB7(intBtn).BackgroundImage = Nothing
        Catch e
        End Try

        ''' Back color del boton
        Try
            intB7(intBtn).BackColor = Nothing
        Catch e
        End Try

        ''' Color del texto
        Try
            ' Values other than 0 and 1 leave the current fore colour unchanged.
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = System.Drawing.Color.Black
                Case 1
                    intB7(intBtn).ForeColor = System.Drawing.Color.White

            End Select
        Catch e
        End Try

        ''' Imagen del boton
        If Mid(strAdj, 2, 2) <> ":\" Then
            ''''color sin formato
            Try
                intB7(intBtn).BackgroundImage = Nothing

            Catch e
            End Try

            strImgX = strAdj
            Call Leer_Color()

            Try

                intB7(intBtn).BackColor = strColor
            Catch ex As Exception

            End Try


        Else
            ''''Imagen con formato
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch e
            End Try
        End If

        ''' Texto en el boton
        Try
            ' 0 shows the row's text, 1 blanks it, and other values leave the text unchanged.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch e
        End Try

        ''' Tamaño y tipo de letra en el texto
        intTam = intTamLet + 6
        ' The stored size is offset by 6 points, so the default 4 gives a 10-point font in
        ' mFuente; 0 is regular, 1 is bold.
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch e
        End Try

    End Sub
    Private Sub Leer_BtnBas7()
        Try

            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' PreparaStr turns 7 into the quoted literal '7', so aTab is compared as text; rows
            ' come back sorted by aBtn.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(7)) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            ' Any failure here is swallowed, which leaves davBas7 as it was before the call.
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If

        Catch ex As Exception

        Finally
            ' Runs whether or not the fill succeeded, closing and disposing the connection each
            ' time.
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds a SQL literal: blank input becomes an unquoted NULL, and single quotes are doubled
    ''' before trimming, e.g. "O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            ' Es una cadena vacia.
            Return "NULL"
        End If

        ' Marcas simples o comillas simples causan problemas, escaperalos
        ' Antes de insertarse en la base de datos hay que doblar
        ' las comillas simples
        strValor = Replace(strValor, "'", "''")

        Return "'" + strValor.Trim + "'"
    End Function
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    Private Sub BindWebColors()
        ' Owner-drawn so that cmbWebColor_DrawItem can paint a swatch beside each name; the list
        ' holds every KnownColor name, sorted.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        Dim arrColors As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(arrColors)
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 means there is no item to draw, e.g. when the list is empty.
        If e.Index = -1 Then
            Return
        End If
        ' The swatch is a 30-pixel outline with the fill one pixel inside it, and the name starts
        ' at x 35, just to its right.
        Dim knownColorBrush As Brush = New SolidBrush(Color.FromName(CStr(cmbWebColor.Items(e.Index))))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        ' fill rectangle a little smaller
        e.Graphics.FillRectangle(knownColorBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        knownColorBrush.Dispose()
        ' draw combobox item text
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        ' On set to set focus to the right combobox item, also it draws the rectangle.
        e.DrawFocusRectangle()
    End Sub
    Private Sub Leer_Color()
        Dim e As System.Exception
        ' With VB's = comparison an empty string also matches Nothing, so a blank aImg gives the
        ' default Color.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Resetting to -1 first means a name not in the list leaves no selection, so
                ' Items(-1) throws and the default colour is used; names resolve only after
                ' Combo_Colores has filled the list.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch e

            End Try
            Try
                strColor = Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
            Catch e
                strColor = Nothing
            End Try
        End If
    End Sub

    Private Sub Verificar_Posicion()
        ' For example, a 1920x1080 screen gives ratios of 1.875 and 1.40625, moving (564,123) to
        ' (1058,173); CType rounds half to even, so 1057.5 becomes 1058.
        f_WidthRatio = CType(i_PresentWidth, Single) / CType(i_StandardWidth, Single)
        f_HeightRatio = CType(i_PresentHeight, Single) / CType(i_StandardHeight, Single)

        intL = CType(CType(intL, Single) * f_WidthRatio, Integer)
        intT = CType(CType(intT, Single) * f_HeightRatio, Integer)
    End Sub

  
End Class
