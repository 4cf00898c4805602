' A searchable grid of vwTel rows for one year. The user narrows the rows by typing, by row type,
' or by switching between the current and previous year. Text from the on-screen keys or from
' txtCve itself flows through strCve and Asignar_txtCve into a LIKE RowFilter on davPlu, the view
' bound to grdCli. When enabled, button looks are read from vwBas: table 7 styles the exit button
' and table 3 styles the digit keys, and the letter keys copy the last style read. Many methods
' pass data through shared fields such as intI, intBtn, strAdj and strColor rather than
' parameters, so the call order in Load matters.
Imports System.Data
Imports System.Data.SqlClient
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Public Class frmPos_ConsultarMasPedido
    Private cnnBDPlu As New SqlConnection
    Private cnnBDBas7 As New SqlConnection
    Private cnnBDBas As New SqlConnection
    Private dapBas As New SqlDataAdapter
    Private dasBas As New DataSet
    Private darBas As SqlDataReader
    Private cmdBas As New SqlCommand
    Private strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    Private dapPlu As New SqlDataAdapter
    Private dasPlu As New DataSet
    Private cmdPlu As New SqlCommand
    Private strPlu As String
    ''' <summary>
    ''' The view bound to grdCli. Every filter, renumbering pass and name swap in this form writes
    ''' to it.
    ''' </summary>
    Private davPlu As New DataView
    Private datPlu As New DataTable
    Private strFiltro As String
    Private strFilNombre As String
    Private strFilCmb As String
    ''' <summary>
    ''' When True, Asignar_txtCve, btnBack_Click and txtNombre_TextChanged skip filtering. Load sets
    ''' it False as its first step, so text changes made while loading already filter.
    ''' </summary>
    Private bLoad As Boolean = True
    ''' <summary>
    ''' Button slot arrays indexed from 1, with slot 0 left as Nothing. intB7(1) is the exit button,
    ''' btn(1..28) holds the letter and space keys, and intB3 holds the digit keys and backspace.
    ''' </summary>
    Dim intB7(1) As Button
    Dim btn(28) As Button
    Dim intB3(13) As Button
    ''' <summary>
    ''' Shared loop index. Load, Exhibir_OtrosBotones and Exhibe_Teclado loop with it, and
    ''' Asignar_Boton, Asignar_Boton7 and Exhibe_BtnRep read it to pick the current row or button.
    ''' Those loops must therefore keep using this field rather than a local.
    ''' </summary>
    Private intI As Integer
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    Private intSta As Integer
    Private intK As Integer
    Private intJ As Integer
    Private intSup As Integer
    Private intZ As Integer
    Private strTxt As String
    Private strAdj As String
    Private strImgX As String
    Private strTxtT As String
    Private strTxt7 As String
    ''' <summary>
    ''' Mirror of txtCve's text. The key handlers append to it, and txtCve_TextChanged copies the
    ''' box back into it.
    ''' </summary>
    Private strCve As String
    Private strSup As String
    Private strAno As String
    ''' <summary>
    ''' True while the current year is shown. btnAñoAnt_Click flips it.
    ''' </summary>
    Private BolAnoAnt As Boolean = True
    Private strColor As Color
    ''' <summary>
    ''' Number of repeated keys styled in Load. It matches the upper bound of btn.
    ''' </summary>
    Dim intMaxRep As Integer = 28
    Private Sub frmPos_ConsultarMasPedido_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared before any text or selection change below, so those changes already run the
        ' filter.
        bLoad = False
        lblAno.Text = Today.Year.ToString
        ' mTipCli 1 is the branch of Exhibe_CliOpe that keeps 10-character keys. Exhibe_CliPdv
        ' applies the same length rule in its own query.
        mTipCli = 1
        strAno = Today.Year.ToString
        ' Must load davPlu before cmbTip is set, because the selection handler writes
        ' davPlu.RowFilter.
        Exhibe_CliPdv()
        ' Index 5 is the no-type-filter case of cmbTip_SelectedIndexChanged.
        Me.cmbTip.SelectedIndex = 5
        bLoad = False
        Asignar_PrmGrdCdx()
        ' Custom button styling runs only when position 61 of mVecPos is "1" (Mid is 1-based) and
        ' mExisteBotPer is True.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                intSta = 0
                ' Order matters. Combo_Colores fills cmbWebColor, which Leer_Color needs to turn
                ' names into colors. Each Cargar_ step fills an array before the matching display
                ' step indexes it. The Exhibe_BtnRep loop runs last because it reuses strAdj as
                ' left by the final Exhibe_Teclado row and intLet as last set by Asignar_Boton.
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
                Cargar_teclado()
                Exhibe_Teclado()
                Cargar_Btn()
                For intI = 1 To intMaxRep
                    Exhibe_BtnRep()
                Next
            End If
        End If
        ' With mRes 1, claseResizeForm scales the form and grdCli to mWidht and mHeight, then the
        ' form is recentred.
        If mRes = 1 Then
            Dim clsRes As New claseResizeForm
            clsRes.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdCli
            clsRes.ResizeGridView(mGrdView)
            Me.CenterToScreen()
        End If
        Me.ActiveControl = txtCve
        txtCve.Focus()
    End Sub
    ''' <summary>
    ''' Loads the rows of vwTel for strAno whose aCve is 10 characters long, ordered by aCan
    ''' descending and then by aNomP. For strAno "2025" the condition reads aAno = '2025'. Any error
    ''' is reported to the user, and davPlu keeps its previous view.
    ''' </summary>
    Private Sub Exhibe_CliPdv()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' PreparaStr quotes both values, so the condition reads LEN(aCve) = '10'. SQL Server
            ' converts the quoted number to match the integer from LEN.
            strPlu = "SELECT * FROM vwTel WHERE LEN(aCve) = " & PreparaStr(10) & " AND aAno = " & PreparaStr(strAno) & " ORDER BY aCan DESC, aNomP"
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If dasPlu IsNot Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                intK = 0
                ' Numbers aNum 1..n in the view's sort order, so the row with the highest aCan
                ' gets 1.
                For intI = 0 To davPlu.Count - 1
                    davPlu(intI).Item("aNum") = intI + 1
                Next
                grdCli.DataSource = davPlu
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        ' Runs even after a failure, using whichever davPlu is current at that point.
        Me.lblReg.Text = davPlu.Count.ToString
        ' Runs after the numbering pass; it changes only aNomP.
        Reasignar_NombreLargo()
        grdCli.DataSource = davPlu
    End Sub
    ''' <summary>
    ''' For each row of davPlu, copies aNomC into aNomP when any of positions 22, 30, 40, 41 or 102
    ''' of aVec is "1", or when aPlu starts with "888". Otherwise aNomP keeps its value. Example: an
    ''' aVec with "1" at position 30 shows aNomC. A row whose values can't be read throws inside the
    ''' Try and is skipped, so the remaining rows still run.
    ''' </summary>
    Private Sub Reasignar_NombreLargo()
        For intZ = 0 To davPlu.Count - 1
            Try
                If Mid(davPlu(intZ)("aVec"), 22, 1) = "1" Or Mid(davPlu(intZ)("aVec"), 30, 1) = "1" Or Mid(davPlu(intZ)("aVec"), 40, 1) = "1" Or Mid(davPlu(intZ)("aVec"), 41, 1) = "1" Or Mid(davPlu(intZ)("aPlu"), 1, 3) = "888" Or Mid(davPlu(intZ)("aVec"), 102, 1) = "1" Then
                    davPlu(intZ)("aNomP") = davPlu(intZ)("aNomC")
                Else
                    davPlu(intZ)("aNomP") = davPlu(intZ)("aNomP")
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Loads from modstrcnnBDOpe instead, picking keys by mTipCli: 0 gives all rows, 1 gives
    ''' 10-character keys and 2 gives 5-character keys. Any other mTipCli reuses whatever query
    ''' strPlu last held. The aliases produce an aNom column, the one Ejecuta_Proceso filters on.
    ''' Errors are swallowed, leaving the grid on its previous view.
    ''' </summary>
    Private Sub Exhibe_CliOpe()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDOpe
            cnnBDPlu.Open()
            Select Case mTipCli
                Case 0
                    strPlu = "SELECT OpeCli_Cve AS aCve, OpeCli_Nom AS aNom, OpeCli_Ema AS aEma FROM OpeCli"
                Case 1
                    strPlu = "SELECT OpeCli_Cve AS aCve, OpeCli_Nom AS aNom, OpeCli_Ema AS aEma FROM OpeCli " & _
                                "WHERE LEN(OpeCli_Cve) = " & PreparaStr(10)
                Case 2
                    strPlu = "SELECT OpeCli_Cve AS aCve, OpeCli_Nom AS aNom, OpeCli_Ema AS aEma FROM OpeCli " & _
                               "WHERE LEN(OpeCli_Cve) = " & PreparaStr(5)
            End Select
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If dasPlu IsNot Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                grdCli.DataSource = davPlu
            End If
        Catch ex As Exception
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing while bLoad is True; otherwise reruns the text filter.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bLoad = True Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub
    ''' <summary>
    ''' Applies the txtCve filter to davPlu, then rebinds grdCli.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdCli.DataSource = davPlu
    End Sub
    Private Sub Ejecuta_Proceso()
        ' Doubles single quotes and strips [, % and * so the typed text doesn't act as a quote,
        ' bracket or wildcard inside the pattern. Example: "ANA" gives (aNom LIKE '*ANA*'), which
        ' matches aNom containing ANA anywhere.
        strFilNombre = "(aNom LIKE '*" & txtCve.Text.Replace("'", "''").Replace("[", "").Replace("%", "").Replace("*", "") & "*')"
        strFiltro = ""
        ' Empty text clears the filter. Any RowFilter assignment replaces the one set before it,
        ' whether that came from cmbTip or from this text filter.
        If txtCve.Text <> "" Then
            strFiltro = strFilNombre
        End If
        davPlu.RowFilter = strFiltro
    End Sub
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Leaves mCli empty when the form is closed with this button.
        mCli = ""
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fixed grid look: full-row selection, alternate rows in WhiteSmoke, and no resizing or adding
    ''' rows by the user.
    ''' </summary>
    Private Sub Asignar_PrmGrdCdx()
        Dim stdCli As New DataGridViewCellStyle
        stdCli.BackColor = Color.WhiteSmoke
        grdCli.AlternatingRowsDefaultCellStyle = stdCli
        grdCli.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdCli.RowHeadersVisible = False
        grdCli.ColumnHeadersVisible = True
        grdCli.BorderStyle = BorderStyle.Fixed3D
        grdCli.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdCli.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdCli.AllowUserToResizeColumns = False
        grdCli.AllowUserToResizeRows = False
        grdCli.AllowUserToAddRows = False
    End Sub

    '****************************************************************************************************************************************************
    '*********************************************************************** TECLADO ********************************************************************
    '****************************************************************************************************************************************************

    Private Sub Cargar_OtrosBotones()
        ' btnSalir is the only slot. Exhibir_OtrosBotones styles it when a table 7 row has aBtn
        ' 58.
        intB7(1) = btnSalir
    End Sub
    ''' <summary>
    ''' Reads vwBas table 7 and applies only rows whose aBtn is 58, mapping them to slot 1. A null
    ''' or unreadable aBtn becomes 0 and is skipped.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI).Item("aBtn")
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
    ''' Copies row intI of davBas7 into the shared style fields, using defaults when a column is
    ''' null or missing. The defaults are: no caption, no image, caption shown (0), white letters
    ''' (1), size 4 and bold (1). Asignar_BotonPan then applies them to intB7(intBtn).
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub
    ''' <summary>
    ''' Applies one table 7 row to intB7(intBtn). An aImg starting with a drive letter and ":\" is
    ''' loaded as a picture file. Any other aImg is taken as a KnownColor name. An intLet, intExhTxt
    ''' or intNorNeg value other than 0 or 1 leaves that property unchanged.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        Try
            ' Image and color are both reset first, so an earlier style doesn't survive when the
            ' new value fails to load.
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
        ' Mid is 1-based, so this tests characters 2 and 3. A value with ":\" there takes the file
        ' branch, while "Red" gives "ed" and is looked up as a color name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            strImgX = strAdj
            Leer_Color()
            Try
                ' For a Color structure, Nothing is Color.Empty, so an unknown name restores the
                ' default background.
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
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        ' Font size is aTamLet plus 6, so the default 4 gives 10 points.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, CInt(intTam), FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, CInt(intTam), FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads the vwBas rows of table 7, ordered by aBtn, into davBas7. Errors are ignored and leave
    ''' davBas7 as it was.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If dasBas7 IsNot Nothing Then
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
    ''' Builds a SQL literal. Blank or whitespace-only input becomes NULL; otherwise single quotes
    ''' are doubled and the trimmed value is wrapped in quotes. Example: " it's " gives 'it''s'.
    ''' Integer arguments such as 10 are converted to "10" on the way in.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim + "'"
        End If
    End Function
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    ''' <summary>
    ''' Fills cmbWebColor with every KnownColor name, sorted, and switches it to owner drawing so
    ''' cmbWebColor_DrawItem can paint a swatch for each entry. Leer_Color matches names against
    ''' these items.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim colors As String() = System.Enum.GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(colors)
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index -1 arrives when there is no item to draw.
        If e.Index = -1 Then
            Exit Sub
        End If
        Dim kColor As Brush = New SolidBrush(Color.FromName(CStr(Me.cmbWebColor.Items(e.Index))))
        ' Draws a 30-pixel outlined box filled one pixel inside with the named color, then the
        ' name at x 35.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(kColor, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        kColor.Dispose()
        e.Graphics.DrawString(CStr(Me.cmbWebColor.Items(e.Index)), Me.cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Turns strImgX into strColor by selecting it in cmbWebColor. In VB, comparing with Nothing is
    ''' also true for "", so an empty name gives Color.Empty. The index is reset to -1 first so an
    ''' earlier match can't survive. If the name isn't an exact item, the index stays -1, Items(-1)
    ''' throws, and strColor becomes Color.Empty.
    ''' </summary>
    Private Sub Leer_Color()
        If Me.strImgX = Nothing Then
            Me.strColor = Nothing
        Else
            Try
                Me.cmbWebColor.SelectedIndex = -1
                Me.cmbWebColor.SelectedItem = Me.strImgX
            Catch ex As Exception
            End Try
            Try
                Me.strColor = Color.FromName(CStr(Me.cmbWebColor.Items(Me.cmbWebColor.SelectedIndex)))
            Catch ex As Exception
                Me.strColor = Nothing
            End Try
        End If
    End Sub

    '****************************************************************************************************************************************************
    '*********************************************************************** TECLADO ********************************************************************
    '****************************************************************************************************************************************************

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        ' Each key appends its character to strCve and pushes it into txtCve through
        ' Asignar_txtCve.
        strCve = strCve & "1"
        Asignar_txtCve()
    End Sub
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve = strCve & "2"
        Asignar_txtCve()
    End Sub
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve = strCve & "3"
        Asignar_txtCve()
    End Sub
    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve = strCve & "4"
        Asignar_txtCve()
    End Sub
    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve = strCve & "5"
        Asignar_txtCve()
    End Sub
    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve = strCve & "6"
        Asignar_txtCve()
    End Sub
    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve = strCve & "7"
        Asignar_txtCve()
    End Sub
    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve = strCve & "8"
        Asignar_txtCve()
    End Sub
    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strCve = strCve & "9"
        Asignar_txtCve()
    End Sub
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve = strCve & "0"
        Asignar_txtCve()
    End Sub
    Private Sub btnQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQ.Click
        strCve = strCve & "Q"
        Asignar_txtCve()
    End Sub
    Private Sub btnW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnW.Click
        strCve = strCve & "W"
        Asignar_txtCve()
    End Sub
    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnE.Click
        strCve = strCve & "E"
        Asignar_txtCve()
    End Sub
    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        strCve = strCve & "R"
        Asignar_txtCve()
    End Sub
    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnT.Click
        strCve = strCve & "T"
        Asignar_txtCve()
    End Sub
    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        strCve = strCve & "Y"
        Asignar_txtCve()
    End Sub
    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnU.Click
        strCve = strCve & "U"
        Asignar_txtCve()
    End Sub
    Private Sub btnI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnI.Click
        strCve = strCve & "I"
        Asignar_txtCve()
    End Sub
    Private Sub btnO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnO.Click
        strCve = strCve & "O"
        Asignar_txtCve()
    End Sub
    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        strCve = strCve & "P"
        Asignar_txtCve()
    End Sub
    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        strCve = strCve & "A"
        Asignar_txtCve()
    End Sub
    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        strCve = strCve & "S"
        Asignar_txtCve()
    End Sub
    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        strCve = strCve & "D"
        Asignar_txtCve()
    End Sub
    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF.Click
        strCve = strCve & "F"
        Asignar_txtCve()
    End Sub
    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG.Click
        strCve = strCve & "G"
        Asignar_txtCve()
    End Sub
    Private Sub btnH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnH.Click
        strCve = strCve & "H"
        Asignar_txtCve()
    End Sub
    Private Sub btnJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJ.Click
        strCve = strCve & "J"
        Asignar_txtCve()
    End Sub
    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        strCve = strCve & "K"
        Asignar_txtCve()
    End Sub
    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        strCve = strCve & "L"
        Asignar_txtCve()
    End Sub
    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        strCve = strCve & "Z"
        Asignar_txtCve()
    End Sub
    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        strCve = strCve & "X"
        Asignar_txtCve()
    End Sub
    Private Sub bn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        strCve = strCve & "C"
        Asignar_txtCve()
    End Sub
    Private Sub btnV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV.Click
        strCve = strCve & "V"
        Asignar_txtCve()
    End Sub
    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB.Click
        strCve = strCve & "B"
        Asignar_txtCve()
    End Sub
    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        strCve = strCve & "N"
        Asignar_txtCve()
    End Sub
    Private Sub btnNN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNN.Click
        strCve = strCve & "Ñ"
        Asignar_txtCve()
    End Sub
    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM.Click
        strCve = strCve & "M"
        Asignar_txtCve()
    End Sub
    Private Sub btnBarra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarra.Click
        ' The space bar adds a blank, which becomes part of the LIKE pattern.
        strCve = strCve & " "
        Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' Setting Text raises txtCve_TextChanged, which copies the same text into strCve and calls
    ''' this method again. The second assignment doesn't change the text, so no further event
    ''' follows, and the filter runs once per call level.
    ''' </summary>
    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        If bLoad = False Then
            Procesa_grid()
        End If
        Cursor_AlFinal()
    End Sub
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' After DeselectAll the selection length is 0, so this places the caret after the last
        ' character.
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' An empty strCve has nothing to remove.
        If Len(strCve) = 0 Then : Exit Sub
        End If
        ' Drops the last character, so "ABC" becomes "AB".
        strCve = Mid(strCve, 1, Len(strCve) - 1)
        txtCve.Text = strCve
        If bLoad = False Then
            Procesa_grid()
        End If
        Cursor_AlFinal()
    End Sub

    '****************************************************************************************************************************************************
    '******************************************************************** BOTONES REPETIDOS *************************************************************
    '****************************************************************************************************************************************************

    Private Sub Exhibe_BtnRep()
        Try
            btn(intI).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            btn(intI).BackColor = Nothing
        Catch ex As Exception
        End Try
        Select Case intLet
            Case 0
                btn(intI).ForeColor = Color.Black
            Case 1
                btn(intI).ForeColor = Color.White
        End Select
        If Mid(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj
            Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
                btn(intI).BackColor = Nothing
            End Try
        Else
            Try
                btn(intI).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
                btn(intI).BackgroundImage = Nothing
            End Try
        End If
        intTam = intTamLet + 6
        ' The size ends as 12 whatever aTamLet held, and the style is always bold.
        intTam = 12
        Try
            btn(intI).Font = New System.Drawing.Font(mFuente, CInt(intTam), FontStyle.Bold)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Maps btn(1..28) to A through Z in order, then Ñ and the space bar. Load's loop runs from 1
    ''' to intMaxRep to match.
    ''' </summary>
    Private Sub Cargar_Btn()
        btn(1) = btnA
        btn(2) = btnB
        btn(3) = btnC
        btn(4) = btnD
        btn(5) = btnE
        btn(6) = btnF
        btn(7) = btnG
        btn(8) = btnH
        btn(9) = btnI
        btn(10) = btnJ
        btn(11) = btnK
        btn(12) = btnL
        btn(13) = btnM
        btn(14) = btnN
        btn(15) = btnO
        btn(16) = btnP
        btn(17) = btnQ
        btn(18) = btnR
        btn(19) = btnS
        btn(20) = btnT
        btn(21) = btnU
        btn(22) = btnV
        btn(23) = btnW
        btn(24) = btnX
        btn(25) = btnY
        btn(26) = btnZ
        btn(27) = btnNN
        btn(28) = btnBarra
    End Sub

    '****************************************************************************************************************************************************
    '************************************************************************** TECLADO *****************************************************************
    '****************************************************************************************************************************************************

    Private Sub Cargar_teclado()
        ' Slots 1..10 hold digits 0..9 (slot = digit + 1), and slot 12 holds backspace. Slots 0,
        ' 11 and 13 stay Nothing, so a table 3 row naming them fails inside the Try blocks and
        ' changes nothing.
        intB3(1) = btn0
        intB3(2) = btn1
        intB3(3) = btn2
        intB3(4) = btn3
        intB3(5) = btn4
        intB3(6) = btn5
        intB3(7) = btn6
        intB3(8) = btn7
        intB3(9) = btn8
        intB3(10) = btn9
        intB3(12) = btnBack
    End Sub
    ''' <summary>
    ''' For each table 3 row, reads aBtn as the intB3 slot, along with the other columns. The
    ''' defaults match Asignar_Boton, but aLet goes into intNegBla and the caption into strTxtT.
    ''' Each slot is styled in turn.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                intBtn = davBas(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxtT = davBas(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxtT = ""
            End Try
            Try
                strAdj = davBas(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = davBas(intI).Item("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = davBas(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Asignar_BotonPanTeclado()
        Next
    End Sub
    ''' <summary>
    ''' Loads the vwBas rows of table 3, ordered by aBtn, into davBas. Errors are ignored and leave
    ''' davBas as it was.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(3) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If dasBas IsNot Nothing Then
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
    ''' Same styling as Asignar_BotonPan, but applied to intB3(intBtn), with intNegBla for letter
    ''' color and strTxtT for the caption. The caption step sits outside the outer Try, so it still
    ''' runs when the earlier steps fail.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Try
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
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
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception
                End Try
            End If
            Try
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New System.Drawing.Font(mFuente, CInt(intTam), FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New System.Drawing.Font(mFuente, CInt(intTam), FontStyle.Bold)
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strTxtT
                Catch ex As Exception
                End Try
            Case 1
                Try
                    intB3(intBtn).Text = ""
                Catch ex As Exception
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Fills the same shared fields as Asignar_Boton, except the caption goes to strTxt7. It then
    ''' styles through Asignar_BotonPan only when intSta is 0, the value Load sets.
    ''' </summary>
    Private Sub Asignar_Boton7()
        Try
            strTxt7 = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt7 = ""
        End Try
        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        If intSta = 0 Then
            Asignar_BotonPan()
        End If
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        Try
            ' Typing straight into the box updates strCve, so the on-screen keys and backspace
            ' continue from the typed text.
            strCve = txtCve.Text
            Asignar_txtCve()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        ' Any index other than 5 shows only rows whose aTip equals that index, quoted: index 2
        ' gives (aTip = '2'). Index 5 removes the filter but leaves aNum and lblReg as the last
        ' filtered pass set them.
        Select Case cmbTip.SelectedIndex
            Case 5
                davPlu.RowFilter = ""
            Case Else
                davPlu.RowFilter = ""
                davPlu.RowFilter = "(aTip = " & Me.PreparaStr(cmbTip.SelectedIndex.ToString) & ")"
                ' Renumbers the visible rows 1..n, so aNum counts within the filtered list.
                For intI = 0 To davPlu.Count - 1
                    davPlu(intI).Item("aNum") = intI + 1
                Next
                lblReg.Text = davPlu.Count.ToString
        End Select
    End Sub

    ''' <summary>
    ''' Switches between years. From True it loads the previous year and the button offers the
    ''' current year next; from False it does the reverse. Exhibe_CliPdv builds a fresh view, so no
    ''' type or text filter carries over to it.
    ''' </summary>
    Private Sub btnAñoAnt_Click(sender As System.Object, e As System.EventArgs) Handles btnAñoAnt.Click
        Select Case BolAnoAnt
            Case False
                strAno = Today.Year.ToString
                btnAñoAnt.Text = "Año anterior " & (Today.Year - 1).ToString
                BolAnoAnt = True
            Case True
                strAno = (Today.Year - 1).ToString
                btnAñoAnt.Text = "Año actual " & (Today.Year).ToString
                BolAnoAnt = False
        End Select
        lblAno.Text = strAno
        Exhibe_CliPdv()
    End Sub
End Class
