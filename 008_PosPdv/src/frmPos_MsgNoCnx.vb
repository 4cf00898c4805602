' Shows a connection-failure dialog that beeps, sets an error background and records the user's
' choice in the shared mRei before closing. The value in mOpc decides whether retry or
' backup-server is offered, and mRes triggers a resize. When the settings allow it, the exit and
' retry buttons are restyled from rows of vwBas. Combo_Colores fills the colour list,
' Cargar_OtrosBotones maps the buttons to slots, and Exhibir_OtrosBotones reads the rows and
' applies each one through Asignar_Boton and Asignar_BotonPan. These steps pass data through
' shared fields such as intI, intBtn, strAdj and strColor rather than through parameters, so their
' order matters.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmPos_MsgNoCnx

    Private cnnBDBas7 As New SqlConnection
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable

    ''' <summary>
    ''' Only slots 1 and 2 are filled, matching the intBtn values chosen in Exhibir_OtrosBotones.
    ''' </summary>
    Private intB7(2) As Button
    Private intI As Integer, intTamLet As Integer, intNorNeg As Integer, intTam As Integer, intNegBla As Integer, intBtn As Integer, intExhTxt As Integer, intLet As Integer
    Private strTxt As String, strAdj As String, strImgX As String
    Private strColor As Color

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmPos_MsgNoCnx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Beep()

        'Pongo la imagén de Botones, la cual se cambió a Error
        Try
            ' Mid(CurDir(), 1, 2) keeps the drive and colon, so "C:\App" gives "C:". If the image
            ' fails to load, the label colour lines are skipped as well.
            Me.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Planos\53.Bmp")
            lblMsg.BackColor = Color.Red
            lblMsg.ForeColor = Color.White
        Catch ex As Exception

        End Try

        ' Starting at 0 means that closing the window any other way counts the same as Salir.
        mRei = 0

        'Otros botones
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer = True Then
            ' The colour list must be filled before the rows are applied, because Leer_Color looks
            ' names up in its items. The slots must likewise be set before Exhibir writes through
            ' intB7.
            Combo_Colores()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
        End If

        If mRes = 1 Then
            Dim rsz As New claseResizeForm
            rsz.ResizeForm(Me, mWidht, mHeight)
            CenterToScreen()
        End If

        ' The value 99 swaps the retry button for the backup-server button.
        If mOpc = 99 Then
            btnReintentar.Visible = False
            btnSvrBak.Visible = True
            Me.Text = "NO AUTORIZADO  -  Desea iniciar servidor de respaldo ?"
        Else
            btnReintentar.Visible = True
            btnSvrBak.Visible = False
        End If

        btnSalir.Focus()

    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click

        mRei = 0
        Close()

    End Sub

    Private Sub btnReintentar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReintentar.Click

        ' The codes returned in mRei are 0 for exit, 1 for retry and 2 for the backup server.
        mRei = 1
        Close()

    End Sub

    Private Sub btnSvrBak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvrBak.Click

        mRei = 2
        Close()

    End Sub

    Private Sub Cargar_OtrosBotones()

        intB7(1) = btnSalir
        intB7(2) = btnReintentar

    End Sub

    Private Sub Exhibir_OtrosBotones()

        'Leo tabla con botones y asigno colores
        'Para exhibir
        Leer_BtnBas7()
        ' intI is the shared row index that Asignar_Boton reads from.
        For intI = 0 To davBas7.Count - 1
            Try
                ' A null or non-numeric aBtn becomes 0 and the row is skipped.
                intBtn = CInt(davBas7(intI).Item("aBtn"))
            Catch ex As Exception
                intBtn = 0
            End Try
            ' Code 58 styles btnSalir through slot 1 and code 52 styles btnReintentar through slot
            ' 2. For example, a row with aBtn 52 restyles the retry button.
            Select Case intBtn
                Case 58
                    intBtn = 1
                Case 52
                    intBtn = 2
                Case Else
                    Continue For
            End Select
            Asignar_Boton()
        Next

    End Sub

    Private Sub Asignar_Boton()

        'Obligatorio
        Try
            ' A null field makes the late-bound Trim fail, and the Catch turns it into "".
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try

        'Opcional
        Try
            ' When a field is missing, the defaults are: text shown, white letters, size 4 and
            ' bold.
            intExhTxt = CInt(davBas7(intI).Item("aExhTxt"))
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = CInt(davBas7(intI).Item("aLet"))
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = CInt(davBas7(intI).Item("aTamLet"))
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = CInt(davBas7(intI).Item("aNorNeg"))
        Catch ex As Exception
            intNorNeg = 1
        End Try

        Asignar_BotonPan()

    End Sub

    Private Sub Asignar_BotonPan()

        'Asigno colores a los botones
        Try
            ' The earlier image and colour are cleared first so that nothing from a previous style
            ' remains.
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = System.Drawing.Color.Empty
        Catch ex As Exception
        End Try
        Try
            ' Values other than 0 and 1 keep the current text colour.
            Select Case intLet
                Case 0
                    'Letras negras
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    'Letras blancas
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' Only values starting with a drive letter and ":\" are image files. Anything else is
        ' taken as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            ' An empty strAdj also takes this branch, and Leer_Color then returns Color.Empty,
            ' which restores the default back colour.
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            strImgX = strAdj : Leer_Color()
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

        'Exhibo Texto
        Try
            ' Any value other than 0 or 1 keeps the text set in the designer.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try

        'Calculo tamaño letra
        intTam = intTamLet + 6
        ' The size is aTamLet plus 6 points, so the default of 4 gives a 10-point mFuente font.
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
            ' The query reads the rows whose aTab is '7', sorted by aBtn. If any step fails,
            ' davBas7 keeps its previous view.
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(7)) & " ORDER BY aBtn"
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
    ''' A blank value becomes an unquoted NULL. Otherwise quotes are doubled and the value is
    ''' wrapped, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    Private Sub Combo_Colores()

        BindWebColors()

    End Sub

    Private Sub BindWebColors()
        ' Owner drawing lets DrawItem paint a swatch next to each name. The names come from
        ' KnownColor, so Color.FromName can resolve each one.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim WebColors As String() = System.Enum.GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(WebColors)
        cmbWebColor.Sorted = True

    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 means there is no item to draw.
        If (e.Index = -1) Then Return
        ' The swatch is 30 pixels wide at the left, and the name is drawn from x = 35.
        Dim color1 As Brush = New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(color1, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        color1.Dispose()
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()

        ' In VB an empty string also equals Nothing here.
        If strImgX = Nothing Then
            strColor = Color.Empty
        Else
            Try
                ' An unknown name leaves the selection empty, and an empty one makes
                ' the next line fail to Color.Empty.
                cmbWebColor.SelectedIndex = -1
                ' The item must match exactly, case included, so "red" does not select "Red".
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                'Con esta línea asigna el color
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Color.Empty
            End Try
        End If
    End Sub

End Class
