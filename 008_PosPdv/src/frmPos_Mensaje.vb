' Shows a short message form whose text and title come from module-level values, styled red with
' one background image for authorizations or green with another for success, and closed by
' btnContinuar or by Timer1. When a configuration flag and mExisteBotPer allow it, button settings
' for tab 7 are read from the database into a DataView and applied to btnContinuar. Combo_Colores
' must run before styling, because color names are resolved through the combo's list.
' Cargar_OtrosBotones must also run first, because it fills the slot being styled. The loop index
' and button slot are shared fields rather than parameters.
Imports System.Data.SqlClient

Public Class frmPos_Mensaje

    'Configuración de botones
    Private cnnBDBas7 As New SqlConnection
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable

    ''' <summary>
    ''' Button slots indexed by the mapped aBtn value; only slot 1 is filled, with btnContinuar, by
    ''' Cargar_OtrosBotones.
    ''' </summary>
    Private intB7(1) As Button
    ''' <summary>
    ''' Loop index shared with Asignar_Boton, which reads the current row of davBas7 through it.
    ''' </summary>
    Private intI As Integer
    Private intTamLet, intNorNeg, intTam As Integer
    Private intNegBla As Integer
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    Private strTxt As String
    Private strAdj As String
    Private strImgX As String
    Private strColor As Color

    ''' <summary>
    ''' Counts timer ticks since the timer started; Timer1_Tick compares it with the timer's own
    ''' Interval.
    ''' </summary>
    Private intK As Integer = 0

    Private Sub frmPos_Mensaje_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblMsg.Text = mMsg1
        Me.Text = mMsg1Aut
        Beep()
        Select Case mintMsgAut
        Case 0 'Msg Autorización
            Try
                ' The first two characters of the current directory give the drive, e.g. "D:\Apps"
                ' yields "D:\SybeDex\...". If loading the image fails, the label colors below are
                ' skipped as well.
                Me.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Planos\53.Bmp")
                Me.lblMsg.BackColor = Color.Red
                Me.lblMsg.ForeColor = Color.White
            Catch ex As Exception
            End Try
        Case 1 'Msg Exitoso
            Try
                Me.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Planos\52.Bmp")
                Me.lblMsg.BackColor = Color.Green
                Me.lblMsg.ForeColor = Color.White
            Catch ex As Exception
            End Try
        End Select

        ' The 61st character of mVecPos (one-based) acts as an on/off switch for custom buttons.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
            End If
        End If

        If mRes = 1 Then
            Dim objClaseResize As New claseResizeForm
            objClaseResize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        Beep()
        Me.Timer1.Enabled = True
    End Sub

    Private Sub btnContinuar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuar.Click
        Me.Close()
    End Sub

    'Botones tabulados
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnContinuar
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            ' Only aBtn 17 is handled, mapped to slot 1; a missing or non-numeric aBtn becomes 0
            ' and the row is skipped.
            Select Case intBtn
            Case 17
                intBtn = 1
                Asignar_Boton()
            End Select
        Next
    End Sub

    Private Sub Asignar_Boton()
        Try
            ' Each column is read on its own, so a missing value falls back to its own default:
            ' empty text and image, text shown, white letters, size 4, bold.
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
            ' aLet 0 gives black text and 1 gives white; any other value keeps the current color.
            Select Case intLet
            Case 0
                intB7(intBtn).ForeColor = Color.Black
            Case 1
                intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        ' A value starting with a drive letter and ":\" is loaded as an image file; anything else
        ' is treated as a color name.
        If Mid(strAdj, 2, 2) <> ":\" Then 'Archivo de imagen para el botón
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            ' Leer_Color takes its input in strImgX and returns its result in strColor, so these
            ' fields are set and read in this order.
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
            ' aExhTxt 0 shows the stored text and 1 clears it; other values keep the existing
            ' text.
            Select Case intExhTxt
            Case 0
                intB7(intBtn).Text = strTxt
            Case 1
                intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        ' The stored size is offset by 6 points, so the default 4 gives a 10-point font in
        ' mFuente.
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
            ' PreparaStr turns 7 into the quoted literal '7', so rows are filtered on aTab = '7'.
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
            ' Fill has already loaded the rows, so the view held in davBas7 is read after the
            ' connection closes. A failure anywhere is swallowed and leaves davBas7 as it was.
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub


    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input yields the unquoted keyword NULL; otherwise single quotes are doubled and
        ' the trimmed value is wrapped, e.g. it's becomes 'it''s'.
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
        ' Owner drawing hands each entry to cmbWebColor_DrawItem. The sorted KnownColor names are
        ' also the list Leer_Color matches stored color names against.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim enumColor As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(enumColor)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' There is no item to paint for index -1.
        If e.Index = -1 Then
            Return
        End If
        Dim b As Brush = New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
        ' Draws a 30-pixel swatch outline, fills it one pixel inside, and writes the name at x 35
        ' just to its right.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(b, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        b.Dispose()
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()
        ' In Visual Basic an empty string also equals Nothing, so a blank aImg yields an empty
        ' color.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                cmbWebColor.SelectedIndex = -1
                ' A name not in the list leaves SelectedIndex at -1. The indexer below then
                ' throws, which also ends in an empty color.
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

    Private Sub Primer_monitor()
        Dim pantalla = Screen.AllScreens.FirstOrDefault(Function(x) x.Primary)

        If pantalla IsNot Nothing Then
            Dim ubicacion As Point = pantalla.Bounds.Location
            ' Centers on the primary screen, e.g. a 1920x1080 screen at (0,0) and a 400x200 form
            ' give location (760, 440).
            ubicacion.Offset((pantalla.Bounds.Width - Me.Width) / 2, (pantalla.Bounds.Height - Me.Height) / 2)

            Me.StartPosition = FormStartPosition.Manual
            Me.Location = ubicacion
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        intK = intK + 1
        ' Interval serves as both tick length and tick count. With an Interval of 100, the form
        ' closes on the 101st tick, about 10 seconds after the timer starts.
        If intK > (Timer1.Interval) Then
            Timer1.Enabled = False
            Me.Close()
        End If
    End Sub

End Class
