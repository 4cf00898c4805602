' Shows a small dialog with two gated option buttons and an exit button, and reports the choice to
' the caller through shared state: mOpc is 1 or 2 for the options, 0 for exit, and mtipRep carries
' a sub-type for option 1. On load, when the position flag in mVecPos and mExisteBotPer allow it,
' the dialog restyles its three buttons. It maps them into intB7, reads the rows of table 7 from
' vwBas into davBas7, and applies each row's text, colour or image, and font. The hidden
' cmbWebColor list serves as the lookup that turns colour names into Color values.
Imports System.Data.SqlClient

Public Class frmPos_AsignarVtaDia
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
    ''' Only slots 1 to 3 are filled, by Cargar_OtrosBotones; slot 0 stays empty, so the button
    ''' codes map straight onto indexes 1 to 3.
    ''' </summary>
    Dim intB7(3) As Button
    ''' <summary>
    ''' This is a field and not a local because Exhibir_OtrosBotones loops on it and Asignar_Boton
    ''' reads the same index to pick the current row.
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

    Private Sub frmPos_AsignarVtaDia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' mOpc starts at 0, so closing the window any other way than the two option buttons tells
        ' the caller nothing was chosen.
        mOpc = 0
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
            End If
        End If
        If mRes = 1 Then
            Dim dlg As New claseResizeForm
            dlg.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub

    Private Sub btnAudCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudCta.Click

        ' Two checks must both pass: mAut must be 9 and position 146 of mVecEmp must be "1".
        ' Either failure shows the same refusal text through Exhibir_Mensaje, which takes its text
        ' from the shared mMsg1 fields set just before.
        If mAut = 9 Then
            If Not Mid(mVecEmp, 146, 1) = "1" Then
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO  -  Sólo gerentes"
                mintMsgAut = 0
                Exhibir_Mensaje()
            Else
                ' The caller reads mOpc and mtipRep after the form closes; mtipRep becomes 2
                ' instead of 0 when chkEsp is ticked.
                mOpc = 1
                mtipRep = 0
                If chkEsp.Checked = True Then
                    mtipRep = 2
                End If

                Me.Close()
            End If
        Else
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO  -  Sólo gerentes"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
    End Sub

    Private Sub btnFolCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolCan.Click
        If mAut = 9 Then
            ' Same gate as the other option but on position 145; mtipRep is left as it was.
            If Not Mid(mVecEmp, 145, 1) = "1" Then
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO  -  Sólo gerentes"
                mintMsgAut = 0
                Exhibir_Mensaje()
            Else
                mOpc = 2
                Me.Close()
            End If
        Else
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO  -  Sólo gerentes"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
    End Sub
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub
    ''' <summary>
    ''' Turns a value into a SQL literal: a blank value becomes NULL, and anything else has its
    ''' single quotes doubled and is trimmed and quoted. For example, "O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim dlgMensaje As New frmPos_Mensaje
        dlgMensaje.ShowDialog()
        dlgMensaje.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnAudCta
        intB7(3) = btnFolCan
    End Sub
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        ' Each row's aBtn code picks a button: 58 is btnSalir, 64 is btnAudCta and 63 is
        ' btnFolCan. A row whose code is missing or unreadable becomes 0 and is skipped, like any
        ' other code.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try

            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
                Case 64
                    intBtn = 2
                    Asignar_Boton()
                Case 63
                    intBtn = 3
                    Asignar_Boton()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Loads row intI into shared fields, with a default for each unreadable column: no text, no
    ''' image or colour, text shown, white letters, size 4 and bold.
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
        ' The old image and colour are cleared first so that the style from a previous row cannot
        ' remain when the new value fails to load.
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' aLet 0 gives black letters and 1 gives white; other values keep the current colour.
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' An aImg starting with a drive letter and ":\" is loaded as an image file. Anything else
        ' is taken as a colour name and looked up in the hidden cmbWebColor list.
        If Not Mid(strAdj, 2, 2) = ":\" Then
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
        Try
            ' aExhTxt 1 blanks the caption, for example on an image-only button; values other than
            ' 0 and 1 leave the caption unchanged.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try

        ' The stored size is offset by 6 points, so the default aTamLet of 4 gives a 10-point font
        ' in the shared mFuente family.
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
    ''' <summary>
    ''' Any error while connecting or reading is swallowed, and davBas7 then keeps whatever view it
    ''' held before. The ORDER BY makes rows apply in button-code order.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' PreparaStr receives the integer 7 converted to text, so the filter becomes aTab =
            ' '7'.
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
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    ''' <summary>
    ''' The list holds every KnownColor name, sorted, and is drawn by the form itself so that each
    ''' entry shows a swatch. Leer_Color selects entries by these names.
    ''' </summary>
    Private Sub BindWebColors()

        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed

        cmbWebColor.ItemHeight = 20

        Dim colors As [String]() = [Enum].GetNames(GetType(KnownColor))

        cmbWebColor.Items.AddRange(colors)

        cmbWebColor.Sorted = True

    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem

        ' An index of -1 means there is no item to paint, for example while the list is empty.
        If e.Index = -1 Then
            Exit Sub
        End If

        Dim colorBrush As Brush = New SolidBrush(Color.FromName((CStr(cmbWebColor.Items(e.Index)))))

        ' The 30-pixel outline is drawn first, and the fill is inset by one pixel inside it. The
        ' name is drawn at x 35, to the right of the swatch.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)

        e.Graphics.FillRectangle(colorBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        colorBrush.Dispose()

        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        e.DrawFocusRectangle()

    End Sub
    ''' <summary>
    ''' Converts the name in strImgX to a Color by selecting it in cmbWebColor. An unset or empty
    ''' name, or a name that cannot be selected, yields an empty Color.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Clearing the selection first keeps an earlier match from standing in for a name
                ' that is not in the list. With no match, Items(-1) throws and the catch below
                ' sets the empty Color.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = System.Drawing.Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
            Catch ex As Exception
                strColor = Nothing
            End Try

        End If
    End Sub
End Class
