''' <summary>
''' Lets the user pick one of two open-account actions or exit, recording the choice in mOpc before
''' the form closes. When position 61 of mVecPos is "1" and mExisteBotPer is set, button styles are
''' read from the vwBas rows with aTab 7: the row whose aBtn is 58 styles the exit button, and the
''' row at view position 64 styles both action buttons. Styling passes through shared fields.
''' Asignar_Boton loads strTxt, strAdj, intLet and the size values from row intI, and with intSta 0
''' Asignar_BotonPan applies them at once to intB7(intBtn); with intSta 1 they are kept for
''' Exhibe_BtnRep to apply to btn(intI). The color combo is filled first because Leer_Color resolves
''' color names through its items.
''' </summary>
Public Class frmPos_AsignarVtaPos

  Private cnnBDTip As New SqlClient.SqlConnection

  Private cnnBDBas7 As New SqlClient.SqlConnection
  Private dapBas7 As New SqlClient.SqlDataAdapter
  Private dasBas7 As New DataSet
  Private darBas7 As SqlClient.SqlDataReader
  Private cmdBas7 As New SqlClient.SqlCommand
  Private strBas7 As String
  Private davBas7 As New DataView
  Private datBas7 As New DataTable

  Private dapTip As New SqlClient.SqlDataAdapter
  Private cmdTip As New SqlClient.SqlCommand
  Private darTip As SqlClient.SqlDataReader
  Private dasTip As New DataSet
  Private davTip As New DataView
  Private datTip As New DataTable
  Private strTip As String

  Private intB7(31) As Button
  Private btn(2) As Button
  Private intI As Integer
  Private intTamLet As Integer, intNorNeg As Integer, intTam As Integer, intNegBla As Integer, intBtn As Integer
  Private intExhTxt As Integer, intLet As Integer, intSta As Integer

  Private strTxt As String, strAdj As String
  Private strImgX As String
  Private strColor As Color

  Private Sub frmPos_AsignarVtaPos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' mOpc stays 0, meaning exit, unless an action button is pressed.
    mOpc = 0

    If Mid(mVecPos, 61, 1) = "1" Then
      If mExisteBotPer = True Then
        intSta = 0

        Combo_Colores()

        Cargar_OtrosBotones()
        Exhibir_OtrosBotones()

        ' This is position 64 in the view, not aBtn 64; if the view has fewer rows, every read in
        ' Asignar_Boton fails and its default is used.
        intI = 64

        ' intSta 1 makes Asignar_Boton only load the fields, so the same values can be applied to
        ' both action buttons below.
        intSta = 1
        Asignar_Boton()
        intSta = 0

        btn(1) = btnCtaAbi
        btn(2) = btnAudCtaAbi

        ' intI doubles as the index into btn that Exhibe_BtnRep reads.
        For intI = 1 To 2
          Exhibe_BtnRep()
        Next
      End If
    End If

    If mRes = 1 Then
      Dim Res As New claseResizeForm
      Res.ResizeForm(Me, mWidht, mHeight)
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
  ''' For example, "ab'c " becomes 'ab''c', and a blank or whitespace-only value gives the unquoted
  ''' NULL keyword.
  ''' </summary>
  Private Function PreparaStr(ByVal strValor As String) As String
    If strValor.Trim = "" Then
      Return "NULL"
    Else
      strValor = Replace(strValor, "'", "''")
      Return "'" + strValor.Trim + "'"
    End If
  End Function

  Private Sub Cargar_OtrosBotones()
    ' Slot 1 is the one Exhibir_OtrosBotones styles for the row with aBtn 58.
    intB7(1) = btnSalir
  End Sub
  Private Sub Exhibir_OtrosBotones()
    Leer_BtnBas7()
    For intI = 0 To davBas7.Count - 1
      Try
        ' A missing or non-numeric aBtn counts as 0 and matches no case.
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
  ''' Each column falls back to a default when it is missing or cannot be converted: no text, no
  ''' image, caption shown, white letters, size 4 and bold.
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

    ' The style is applied immediately only when intSta is 0.
    If intSta = 0 Then
      Asignar_BotonPan()
    End If
  End Sub

  ''' <summary>
  ''' Applies the values last loaded by Asignar_Boton to btn(intI); unlike Asignar_BotonPan, it
  ''' leaves the button text unchanged.
  ''' </summary>
  Private Sub Exhibe_BtnRep()
    Try
      btn(intI).BackgroundImage = Nothing
    Catch ex As Exception

    End Try
    ' An unassigned Color is Color.Empty, so the back color is reset before a new one is chosen.
    Dim NewColor As Color

    Try
      btn(intI).BackColor = NewColor
    Catch ex As Exception

    End Try

    Try
      ' Values other than 0 or 1 leave the fore color as it was; intNorNeg behaves the same way
      ' for the font below.
      Select Case intLet
        Case 0
          btn(intI).ForeColor = Color.Black
        Case 1
          btn(intI).ForeColor = Color.White
      End Select
    Catch ex As Exception

    End Try

    ' A value not starting with a drive letter and ":\" is taken as a KnownColor name, and
    ' anything else as an image file path.
    If Mid(strAdj, 2, 2) <> ":\" Then
      strImgX = strAdj
      Leer_Color()
      Try
        btn(intI).BackColor = strColor
      Catch ex As Exception
        btn(intI).BackColor = NewColor
      End Try
    Else
      Try
        btn(intI).BackgroundImage = Image.FromFile(strAdj)
      Catch ex As Exception
        btn(intI).BackgroundImage = Nothing
      End Try
    End If

    ' aTamLet is offset by 6 points, so the default of 4 gives a 10-point font.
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

  ''' <summary>
  ''' Follows the same rules as Exhibe_BtnRep for intB7(intBtn), and also sets the caption; an image
  ''' that fails to load leaves no background image.
  ''' </summary>
  Private Sub Asignar_BotonPan()
    Try
      intB7(intBtn).BackgroundImage = Nothing
    Catch ex As Exception

    End Try
    Dim NewColor As Color

    Try
      intB7(intBtn).BackColor = NewColor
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

    Try
      ' An aExhTxt of 1 hides the caption, 0 shows aTxt, and any other value leaves the text as it
      ' was.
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
      ' PreparaStr(7) turns 7 into '7', so the rows of table 7 come back sorted by aBtn.
      strBas7 = "SELECT * FROM vwBas WHERE aTab = " + PreparaStr(7) + _
                                         " ORDER BY aBtn"
      dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
      dasBas7 = New DataSet()
      dapBas7.Fill(dasBas7, "tabBas7")
      datBas7 = dasBas7.Tables("tabBas7")
      If Not dasBas7 Is Nothing Then
        davBas7 = New DataView
        davBas7 = dasBas7.Tables("tabBas7").DefaultView
      Else
        Exit Sub
      End If
    Catch ex As Exception

    Finally
      ' Errors above are swallowed, so davBas7 keeps its earlier view and callers find no new
      ' rows. The view still refers to the filled table after this cleanup.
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

    Me.cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
    ' Fixed 20-pixel rows leave room for the swatch drawn in cmbWebColor_DrawItem.
    Me.cmbWebColor.ItemHeight = 20
    ' The items are KnownColor names, so Color.FromName can turn any item back into a color.
    Dim webColorStrings As String() = [Enum].GetNames(GetType(KnownColor))
    Me.cmbWebColor.Items.AddRange(CType(webColorStrings, Object()))
    Me.cmbWebColor.Sorted = True

  End Sub

  Private Sub cmbWebColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
    ' An index of -1 means there is no item to draw.
    If e.Index = -1 Then
      Exit Sub
    End If

    Dim br As Brush = New SolidBrush(Color.FromName(CStr(cmbWebColor.Items(e.Index))))
    ' A 30-pixel framed swatch is drawn at the left, and the name is drawn starting at x 35.
    e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
    e.Graphics.FillRectangle(br, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
    br.Dispose()

    e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), Me.cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
    e.DrawFocusRectangle()

  End Sub

  Private Sub Leer_Color()
    ' In VB an empty string also equals Nothing, so an empty aImg yields Color.Empty.
    If strImgX = Nothing Then
      strColor = Nothing
    Else
      Try
        ' This changes the combo's visible selection. An unknown name gives IndexOf -1, which
        ' clears the selection; Items(-1) then throws, and the color falls back to Color.Empty.
        cmbWebColor.SelectedIndex = cmbWebColor.Items.IndexOf(strImgX)
      Catch ex As Exception

      End Try
      Try
        strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
      Catch ex As Exception
        strColor = Nothing
      End Try
    End If
  End Sub


End Class
