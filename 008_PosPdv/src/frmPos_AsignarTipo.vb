' Lets the user pick one of nine sale types for the current account, writes the chosen code to
' PdvCta and closes. On load, Exhibir_Tipos reads codes 1 to 9 from PdvTpo over one shared
' connection and hides each button whose type has no name or, for codes 6 to 9, no loadable image.
' The caller's mTip and mNomTip are saved before that loop, which overwrites them, and restored
' after it. When character 61 of mVecPos is "1" and mExisteBotPer is True, vwBas rows restyle the
' buttons through the intB4 and intB7 slot arrays, with cmbWebColor serving as the colour-name
' lookup. Class-level fields carry values between these steps in place of parameters.
Imports System.Data.SqlClient
Public Class frmPos_AsignarTipo
    Dim cnnBDBas As New SqlConnection
    Dim cnnBDTip As New SqlConnection
    Dim cnnBDCta As New SqlConnection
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
    Dim dapCta As New SqlDataAdapter
    Dim cmdCta As New SqlCommand
    Dim darCta As SqlDataReader
    Dim dasCta As New DataSet
    Dim davCta As New DataView
    Dim datCta As New DataTable
    Dim strCta As String
    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlDataReader
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' strNomTipo and strTipo hold the caller's type name and code captured on load; they are the
    ''' values put back after Exhibir_Tipos and after a failed update.
    ''' </summary>
    Dim strNomTipo As String
    Dim strTipo As String
    Dim strImg As String
    ''' <summary>
    ''' Slots 1 to 9 match aBtn numbers from vwBas rows with aTab 4. Slot 0 stays Nothing, so a row
    ''' with aBtn 0 or an unreadable aBtn throws on access, and the surrounding Try skips it.
    ''' </summary>
    Dim intB4(9) As Button
    ''' <summary>
    ''' intI is a field, not a local: Asignar_Boton reads the current row index from it, so it works
    ''' only when called inside the Exhibir_OtrosBotones loop.
    ''' </summary>
    Dim intI As Integer
    Dim intPan As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intNegBla As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strColor As Drawing.Color
    ''' <summary>
    ''' Only slot 1 is filled, with btnSalir, and Exhibir_OtrosBotones maps aBtn 58 to it.
    ''' </summary>
    Dim intB7(1) As Button
    Dim intLet As Integer
    Dim strTxt7 As String
    Private Sub frmPos_AsignarTipo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Saved before Exhibir_Tipos because its loop leaves mTip at 9 and mNomTip at the name of
        ' type 9.
        strTipo = CStr(mTip)
        strNomTipo = mNomTip
        Exhibir_Tipos()
        mTip = CInt(strTipo)
        mNomTip = strNomTipo
        ' Mid is 1-based, so this tests the 61st character of mVecPos. The call order matters:
        ' Exhibe_Teclado needs the intB4 slots from Cargar_teclado, and Leer_Color needs the combo
        ' filled by Combo_Colores.
        If Microsoft.VisualBasic.Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer = True Then
            Combo_Colores()
            Cargar_teclado()
            Exhibe_Teclado()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
        End If
        If Microsoft.VisualBasic.Mid(mVecPos, 105, 1) = "1" Then
            PictureBox1.Visible = False
            Label1.Visible = True
        End If
        If mRes = 1 Then
            Dim mForm As New claseResizeForm
            mForm.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub
    ''' <summary>
    ''' Each of the nine handlers runs the same steps: set the code, reopen cnnBDTip because
    ''' Leer_Tipo expects an open connection, read the name into mNomTip, close it, write the code
    ''' to the account, then close the form.
    ''' </summary>
    Private Sub btnCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCom.Click
        mTip = 1
        cnnBDTip.ConnectionString = modstrcnnBDPdv
        cnnBDTip.Open()
        Leer_Tipo()
        cnnBDTip.Close()
        cnnBDTip.Dispose()
        Actualizar_Cuenta()
        Me.Close()
    End Sub
    Private Sub btnLle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLle.Click
        mTip = 2
        cnnBDTip.ConnectionString = modstrcnnBDPdv
        cnnBDTip.Open()
        Leer_Tipo()
        cnnBDTip.Close()
        cnnBDTip.Dispose()
        Actualizar_Cuenta()
        Me.Close()
    End Sub
    Private Sub btnMos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMos.Click
        mTip = 3
        cnnBDTip.ConnectionString = modstrcnnBDPdv
        cnnBDTip.Open()
        Leer_Tipo()
        cnnBDTip.Close()
        cnnBDTip.Dispose()
        Actualizar_Cuenta()
        Me.Close()
    End Sub
    Private Sub btnDom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDom.Click
        mTip = 4
        cnnBDTip.ConnectionString = modstrcnnBDPdv
        cnnBDTip.Open()
        Leer_Tipo()
        cnnBDTip.Close()
        cnnBDTip.Dispose()
        Actualizar_Cuenta()
        Me.Close()
    End Sub
    Private Sub btnAut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAut.Click
        mTip = 5
        cnnBDTip.ConnectionString = modstrcnnBDPdv
        cnnBDTip.Open()
        Leer_Tipo()
        cnnBDTip.Close()
        cnnBDTip.Dispose()
        Actualizar_Cuenta()
        Me.Close()
    End Sub
    Private Sub btnUberEat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUberEat.Click
        mTip = 6
        cnnBDTip.ConnectionString = modstrcnnBDPdv
        cnnBDTip.Open()
        Leer_Tipo()
        cnnBDTip.Close()
        cnnBDTip.Dispose()
        Actualizar_Cuenta()
        Me.Close()
    End Sub
    Private Sub btnSinDelantal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSinDelantal.Click
        mTip = 7
        cnnBDTip.ConnectionString = modstrcnnBDPdv
        cnnBDTip.Open()
        Leer_Tipo()
        cnnBDTip.Close()
        cnnBDTip.Dispose()
        Actualizar_Cuenta()
        Me.Close()
    End Sub
    Private Sub btnRappi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRappi.Click
        mTip = 8
        cnnBDTip.ConnectionString = modstrcnnBDPdv
        cnnBDTip.Open()
        Leer_Tipo()
        cnnBDTip.Close()
        cnnBDTip.Dispose()
        Actualizar_Cuenta()
        Me.Close()
    End Sub
    ''' <summary>
    ''' The handler name differs from the button it handles, btnDidiFood; it sends code 9.
    ''' </summary>
    Private Sub btnDisiFood_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDidiFood.Click
        mTip = 9
        cnnBDTip.ConnectionString = modstrcnnBDPdv
        cnnBDTip.Open()
        Leer_Tipo()
        cnnBDTip.Close()
        cnnBDTip.Dispose()
        Actualizar_Cuenta()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Reads the PdvTpo row keyed by mTip over the already open cnnBDTip. Column 1 gives mNomTip,
    ''' column 3 the image path strImg and column 4 intTam, with "", "" and 10 when a column can't
    ''' be read as that type. mNomTip is cleared first, so a missing row or any failure leaves it
    ''' empty, which Exhibir_Tipos uses to hide the button; strImg and intTam keep their earlier
    ''' values in that case.
    ''' </summary>
    Private Sub Leer_Tipo()
        Try
            mNomTip = ""
            ' For mTip 3 this gives WHERE PdvTpo_Cve = '3'; the key is compared as a quoted
            ' literal.
            strTip = "SELECT * FROM PdvTpo WHERE PdvTpo_Cve = " & PreparaStr(CStr(mTip))
            cmdTip = New SqlCommand(strTip, cnnBDTip)
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDTip)
            darTip = cmdTip.ExecuteReader()
            If darTip.HasRows Then
                If darTip.Read Then
                    Try
                        mNomTip = darTip.GetString(1).Trim
                    Catch ex As Exception
                        mNomTip = ""
                    End Try
                    Try
                        strImg = darTip.GetString(3).Trim
                    Catch ex As Exception
                        strImg = ""
                    End Try
                    Try
                        intTam = darTip.GetInt32(4)
                    Catch ex As Exception
                        intTam = 10
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            cmdTip.Dispose()
            dapTip.Dispose()
            ' The reader must be closed because Exhibir_Tipos calls this nine times on one
            ' connection, and a SqlConnection without MARS refuses a new reader while another is
            ' still open.
            If darTip IsNot Nothing Then darTip.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Opens cnnBDTip once, so all nine Leer_Tipo calls share it, and closes it after the loop;
    ''' mTip ends at 9, which Load puts back afterwards.
    ''' </summary>
    Private Sub Exhibir_Tipos()
        cnnBDTip.ConnectionString = modstrcnnBDPdv
        cnnBDTip.Open()
        For intI = 1 To 9
            mTip = intI
            Leer_Tipo()
            Select Case intI
                Case 1
                    ' Types 1 to 5 use fixed images on the drive of the current directory; a
                    ' current directory of "D:\Pos" gives "D:\SybeDex\...". If the file fails to
                    ' load, the button stays visible with no image.
                    strAdj = Microsoft.VisualBasic.Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\Comedor.png"
                    Try
                        btnCom.BackgroundImage = Drawing.Image.FromFile(strAdj)
                    Catch ex As Exception
                        btnCom.BackgroundImage = Nothing
                    End Try
                    If mNomTip = "" Then
                        btnCom.Enabled = False
                        btnCom.Visible = False
                    End If
                Case 2
                    strAdj = Microsoft.VisualBasic.Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\ParaLLevar.png"
                    Try
                        btnLle.BackgroundImage = Drawing.Image.FromFile(strAdj)
                    Catch ex As Exception
                        btnLle.BackgroundImage = Nothing
                    End Try
                    If mNomTip = "" Then
                        btnLle.Enabled = False
                        btnLle.Visible = False
                    End If
                Case 3
                    strAdj = Microsoft.VisualBasic.Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\Mostrador.png"
                    Try
                        btnMos.BackgroundImage = Drawing.Image.FromFile(strAdj)
                    Catch ex As Exception
                        btnMos.BackgroundImage = Nothing
                    End Try
                    If mNomTip = "" Then
                        btnMos.Enabled = False
                        btnMos.Visible = False
                    End If
                Case 4
                    strAdj = Microsoft.VisualBasic.Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\ADomicilio.png"
                    Try
                        btnDom.BackgroundImage = Drawing.Image.FromFile(strAdj)
                    Catch ex As Exception
                        btnDom.BackgroundImage = Nothing
                    End Try
                    If mNomTip = "" Then
                        btnDom.Enabled = False
                        btnDom.Visible = False
                    End If
                Case 5
                    strAdj = Microsoft.VisualBasic.Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\EnAuto.png"
                    Try
                        btnAut.BackgroundImage = Drawing.Image.FromFile(strAdj)
                    Catch ex As Exception
                        btnAut.BackgroundImage = Nothing
                    End Try
                    If mNomTip = "" Then
                        btnAut.Enabled = False
                        btnAut.Visible = False
                    End If
                ' Types 6 to 9 take their image from column 3 of their PdvTpo row and clear the
                ' button text. Unlike types 1 to 5, a missing or unreadable image hides and
                ' disables the button even when the type has a name.
                Case 6
                    btnUberEat.Text = ""
                    strAdj = strImg
                    Try
                        btnUberEat.BackgroundImage = Drawing.Image.FromFile(strAdj)
                    Catch ex As Exception
                        btnUberEat.BackgroundImage = Nothing
                        btnUberEat.Enabled = False
                        btnUberEat.Visible = False
                    End Try
                    If mNomTip = "" Then
                        btnUberEat.Enabled = False
                        btnUberEat.Visible = False
                    End If
                Case 7
                    btnSinDelantal.Text = ""
                    strAdj = strImg
                    Try
                        btnSinDelantal.BackgroundImage = Drawing.Image.FromFile(strAdj)
                    Catch ex As Exception
                        btnSinDelantal.BackgroundImage = Nothing
                        btnSinDelantal.Enabled = False
                        btnSinDelantal.Visible = False
                    End Try
                    If mNomTip = "" Then
                        btnSinDelantal.Enabled = False
                        btnSinDelantal.Visible = False
                    End If
                Case 8
                    btnRappi.Text = ""
                    strAdj = strImg
                    Try
                        btnRappi.BackgroundImage = Drawing.Image.FromFile(strAdj)
                    Catch ex As Exception
                        btnRappi.BackgroundImage = Nothing
                        btnRappi.Enabled = False
                        btnRappi.Visible = False
                    End Try
                    If mNomTip = "" Then
                        btnRappi.Enabled = False
                        btnRappi.Visible = False
                    End If
                Case 9
                    btnDidiFood.Text = ""
                    strAdj = strImg
                    Try
                        btnDidiFood.BackgroundImage = Drawing.Image.FromFile(strAdj)
                    Catch ex As Exception
                        btnDidiFood.BackgroundImage = Nothing
                        btnDidiFood.Enabled = False
                        btnDidiFood.Visible = False
                    End Try
                    If mNomTip = "" Then
                        btnDidiFood.Enabled = False
                        btnDidiFood.Visible = False
                    End If
            End Select
        Next
        cnnBDTip.Close()
        cnnBDTip.Dispose()
    End Sub
    ''' <summary>
    ''' Turns a value into a SQL literal by doubling single quotes and wrapping it in quotes, so a'b
    ''' becomes 'a''b'. A blank or all-space value becomes the bare word NULL. Each query in this
    ''' form is built by concatenating its output.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Sets PdvCta_Tip on the PdvCta row whose PdvCta_Con equals mPtr; mTip 2 and mPtr 15 give SET
    ''' PdvCta_Tip = '2' WHERE PdvCta_Con = '15'. The statement is run by Actualiza_datosCta, which
    ''' takes it from strDatos.
    ''' </summary>
    Private Sub Actualizar_Cuenta()
        strCta = "UPDATE PdvCta SET PdvCta_Tip = " & PreparaStr(CStr(mTip)) & " " & _
                 "WHERE PdvCta_Con = " & PreparaStr(CStr(mPtr))
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datosCta()
    End Sub
    ''' <summary>
    ''' Opens its own connection for the single statement in strDatos. A failure is reported and
    ''' the caller's type and name are put back, and the click handler closes the form either way.
    ''' </summary>
    Private Sub Actualiza_datosCta()
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            mTip = CInt(strTipo)
            mNomTip = strNomTipo
            MsgBox(ex.Message)
        Finally
            ' cmdDatos is initialised at declaration, so this Dispose still has an object when
            ' Open fails before a new command is made.
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Closes without touching the account, so mTip and mNomTip keep the values Load restored.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub
#Region "Teclado"
    ''' <summary>
    ''' Slot numbers are aBtn values from vwBas. Slot 3 is btnDom and slot 4 is btnMos, the reverse
    ''' of their type codes 4 and 3, so styling rows and type codes are numbered differently for
    ''' these two buttons.
    ''' </summary>
    Private Sub Cargar_teclado()
        intB4(1) = btnCom
        intB4(2) = btnLle
        intB4(3) = btnDom
        intB4(4) = btnMos
        intB4(5) = btnAut
        intB4(6) = btnUberEat
        intB4(7) = btnSinDelantal
        intB4(8) = btnRappi
        intB4(9) = btnDidiFood
    End Sub
    ''' <summary>
    ''' Copies each aTab 4 row into fields and hands them to Asignar_BotonPanTeclado. A field that
    ''' is DBNull or can't be converted falls back to no text, no image, text shown, white letters,
    ''' size 4 (10 points) and bold.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTipoVenta()
        For intI = 0 To davBas.Count - 1
            Try
                intPan = CInt(davBas.Item(intI).Item("aTab"))
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = CInt(davBas.Item(intI).Item("aBtn"))
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxt = davBas.Item(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas.Item(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = CInt(davBas.Item(intI).Item("aExhTxt"))
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = CInt(davBas.Item(intI).Item("aLet"))
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = CInt(davBas.Item(intI).Item("aTamLet"))
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = CInt(davBas.Item(intI).Item("aNorNeg"))
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Asignar_BotonPanTeclado()
        Next
    End Sub
    ''' <summary>
    ''' Loads every vwBas row with aTab '4', ordered by aBtn, into davBas. The Finally disposes the
    ''' adapter, dataset and connection, while the filled rows stay in memory for the view. On
    ''' failure davBas keeps the view it held before.
    ''' </summary>
    Private Sub Leer_BtnTipoVenta()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(4)) & _
                    " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Styles the button in slot intBtn from the fields Exhibe_Teclado has just set. Each step has
    ''' its own Try, so an index outside 1 to 9 or an empty slot skips only that step. Image and
    ''' colour are cleared first, so a row leaves only the one it sets.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Try
            intB4(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            ' Nothing assigned to a Color gives Color.Empty, the structure's default value.
            intB4(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' A value that does not begin with a drive letter and ":\" is taken as a colour name,
            ' not an image path.
            If Microsoft.VisualBasic.Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB4(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                End Try
                ' An aImg of "Red" gives Color.Red through Leer_Color; an empty name, or one not
                ' in the combo, gives Color.Empty.
                strImgX = strAdj
                Leer_Color()
                Try
                    intB4(intBtn).BackColor = strColor
                Catch ex As Exception
                End Try
            Else
                Try
                    intB4(intBtn).BackgroundImage = Drawing.Image.FromFile(strAdj)
                Catch ex As Exception
                End Try
            End If
            Try
                ' Letter colour: 0 is black and 1 is white; any other value leaves the current
                ' colour.
                Select Case intNegBla
                    Case 0
                        intB4(intBtn).ForeColor = Color.Black
                    Case 1
                        intB4(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try
            ' aTamLet is added to 6 points, so the default 4 gives 10 and 8 gives 14.
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0
                        intB4(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        intB4(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' 0 shows the row's text and 1 blanks it. Other values keep the text the button already
        ' had, which is blank for types 6 to 9 after Exhibir_Tipos.
        Select Case intExhTxt
            Case 0
                Try
                    intB4(intBtn).Text = strTxt
                Catch ex As Exception
                End Try
            Case 1
                Try
                    intB4(intBtn).Text = ""
                Catch ex As Exception
                End Try
        End Select
    End Sub
#End Region
#Region "Terminar_pago"
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
    End Sub
    ''' <summary>
    ''' Scans the aTab 7 rows and styles only the one with aBtn 58. The Select turns that number
    ''' into slot 1, btnSalir, before the call.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = CInt(davBas7.Item(intI).Item("aBtn"))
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
    ''' Reads the row at the shared field intI, so it must run inside the Exhibir_OtrosBotones loop.
    ''' Defaults match Exhibe_Teclado, with intLet in place of intNegBla.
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
            intExhTxt = CInt(davBas7.Item(intI).Item("aExhTxt"))
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = CInt(davBas7.Item(intI).Item("aLet"))
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = CInt(davBas7.Item(intI).Item("aTamLet"))
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = CInt(davBas7.Item(intI).Item("aNorNeg"))
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub
    ''' <summary>
    ''' Applies the same styling as Asignar_BotonPanTeclado to the intB7 array. Here letter colour
    ''' is set before the background and text before the font, and each step is wrapped on its own
    ''' with no outer Try.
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
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        If Microsoft.VisualBasic.Mid(strAdj, 2, 2) <> ":\" Then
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
                intB7(intBtn).BackgroundImage = Drawing.Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        Try
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        ' 6 plus aTamLet, as for the type buttons.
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
    ''' Same load as Leer_BtnTipoVenta, but for aTab '7' into davBas7.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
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
#End Region
#Region "Color_boton"
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    ''' <summary>
    ''' Fills the combo with every KnownColor name, sorted. The combo is both the picker and the
    ''' list that Leer_Color searches, so only names in this list resolve to a colour.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim webColors As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(webColors)
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index is -1 when the combo draws with no item, and there is then no name to show.
        If e.Index = -1 Then
            Return
        End If
        ' Each row draws a 30-pixel swatch outline with the fill inset one pixel, then the name
        ' from x 35. With ItemHeight 20 the outline is 15 pixels high and the fill is 14.
        Dim brush As New System.Drawing.SolidBrush(System.Drawing.Color.FromName(CStr(cmbWebColor.Items(e.Index))))
        e.Graphics.DrawRectangle(New System.Drawing.Pen(System.Drawing.Brushes.Black), e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, System.Drawing.Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Resolves strImgX to a Color by selecting it in cmbWebColor. In VB, comparing a String with =
    ''' Nothing is also true for "", so an empty aImg gives Color.Empty without a lookup.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Resetting to -1 first means a name not in the list leaves nothing selected
                ' instead of the previous match. Items(-1) then throws, and the Catch gives
                ' Color.Empty.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub
#End Region
End Class
