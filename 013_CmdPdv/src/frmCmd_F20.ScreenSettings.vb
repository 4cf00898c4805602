' Handles the display settings of frmCmd_F20. Double-clicking Label1 or GroupBox1 toggles a
' font-size box. Changing its NumericUpDown saves the font size and the two timer intervals to a
' local UTF-8 file, one value per line, and re-fonts the numCtas grids in dgv. Leer_Conf_Local
' reads the same three lines back into the globals, falling back to defaults. FormatDataGridView
' styles each order grid so that only the aCan2 and aNomL columns show, with stripes that
' alternate by grid number. Saving waits until bolLoad is set.
Imports CmdPdv.clsPlaySound
Imports System.IO
Imports System.Text

Partial Public Class frmCmd_F20
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView5 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Private strMsgLog As String

    Public Sub SetFontStyle(ByVal intB As Integer, Optional ByVal italics As Boolean = False)

        ' Setting position 126 of mVecPdv to "1" lowers the shared btnFontSize to 9 for every
        ' later button, not just this one. The size is scaled by mHeightRatio, e.g. 9 * 0.75 =
        ' 6.75 points.
        If (Microsoft.VisualBasic.Mid(mVecPdv, 126, 1) = "1") Then btnFontSize = 9

        If (italics) Then
            btnCmd(intB).Font = New Font("Roboto", btnFontSize * mHeightRatio, FontStyle.Italic Or FontStyle.Bold)
        Else
            btnCmd(intB).Font = New Font("Roboto", btnFontSize * mHeightRatio, FontStyle.Bold)
        End If

    End Sub

    Public Sub Muestra_Conf()
        If GroupBox1.Visible = True Then
            GroupBox1.Visible = False
            GroupBox1.SendToBack()
        Else
            ' Loading the current size before the box is shown raises ValueChanged, and so a save,
            ' only when the value actually differs. A value outside the control's Minimum/Maximum
            ' throws here.
            NumericUpDown1.Value = fontSize
            GroupBox1.Visible = True
            GroupBox1.BringToFront()
        End If
        ' fontResize mirrors whether the box is now open.
        fontResize = GroupBox1.Visible
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        ChangeFontSize()
    End Sub

    Sub ChangeFontSize()
        ' Until bolLoad is True, value changes are neither saved nor applied, so filling the
        ' control during load cannot overwrite the file.
        If bolLoad = False Then Exit Sub
        fontSize = NumericUpDown1.Value
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)
        If IsNothing(dgv) Then Exit Sub
        ' Assumes dgv holds grids at indexes 1 to numCtas.
        For i = 1 To numCtas
            dgv(i).Font = New Font("Microsoft Sans Serif", fontSize * mHeightRatio, FontStyle.Bold)
        Next
    End Sub

    Sub Guarda_Conf_Local(ByVal fSize As Integer, ByVal actInt As Integer, ByVal pag1Int As Integer)
        Try
            ' Same drive and folder that mCfgFilePath points into, e.g. "C:" & "\SybeDex\Pdv".
            Directory.CreateDirectory(Microsoft.VisualBasic.Mid(CurDir(), 1, 2) & "\SybeDex\Pdv")
            ' False overwrites the file. The line order (font size, refresh interval, home-page
            ' interval) must match the order Leer_Conf_Local reads.
            Using fs As StreamWriter = New StreamWriter(mCfgFilePath, False, Encoding.UTF8)
                fs.WriteLine(fSize)
                fs.WriteLine(actInt)
                fs.WriteLine(pag1Int)
            End Using
            ' After a successful write, the working copy of the interval matches the saved one.
            mTimer2IntervalTemp = mTimer2Interval
        Catch ex As Exception
            ' Errors are logged and swallowed, so the caller carries on with the in-memory values.
            strMsgLog = "ERROR F10 Guardar Configuracion Local - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        End Try
    End Sub

    Private Sub Leer_Conf_Local()
        Try
            ' With no file, the globals keep their current values.
            If Not File.Exists(mCfgFilePath) Then 'No existe el archivo
                Exit Sub
            End If
            Dim fs As List(Of String) = New List(Of String)

            Using input As StreamReader = New StreamReader(mCfgFilePath)
                Do While (input.EndOfStream <> True)
                    Dim s As String
                    s = input.ReadLine()
                    fs.Add(s)
                Loop
            End Using

            ' Missing lines fall back to 12, 5 and 30. For example, a file holding "14" and "10"
            ' gives a font of 14, a refresh of 10 and a home-page interval of 30. A non-numeric
            ' line makes CInt throw into the empty Catch. Values read before that line stay set,
            ' later ones are untouched, and mTimer2IntervalTemp is not synced.
            If fs.Count >= 1 Then fontSize = CInt(fs(0)) Else fontSize = 12
            If fs.Count >= 2 Then mTimer2Interval = CInt(fs(1)) Else mTimer2Interval = 5
            If fs.Count >= 3 Then mHomePageInterval = CInt(fs(2)) Else mHomePageInterval = 30
            mTimer2IntervalTemp = mTimer2Interval
        Catch ex As Exception
        End Try
    End Sub

    Public Sub FormatDataGridView(dgView As DataGridView, Optional ByVal initial As Boolean = False)
        If IsNothing(dgView) Then Exit Sub
        dgView.Font = New Font("Microsoft Sans Serif", fontSize * mHeightRatio, FontStyle.Bold)
        dgView.ReadOnly = True
        dgView.AllowUserToAddRows = False
        dgView.AllowUserToDeleteRows = True
        dgView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgView.AllowUserToResizeColumns = False
        dgView.AllowUserToResizeRows = False
        dgView.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.None
        dgView.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.None
        dgView.AdvancedCellBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
        dgView.AdvancedCellBorderStyle.Top = DataGridViewAdvancedCellBorderStyle.None
        dgView.RowTemplate.ReadOnly = True
        dgView.RowTemplate.Height = 36
        dgView.RowTemplate.Resizable = DataGridViewTriState.True
        dgView.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgView.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgView.ColumnHeadersVisible = False
        dgView.RowHeadersVisible = False

        Dim cellStyle1, cellStyle2 As DataGridViewCellStyle
        cellStyle1 = New DataGridViewCellStyle With {.BackColor = Color.LightGray}

        cellStyle2 = New DataGridViewCellStyle With {.BackColor = Color.White}
        ' Removing the 12-character "DataGridView" prefix leaves the grid number. For example,
        ' DataGridView4 is even, so its first row is white and the alternate row gray, while odd
        ' grids start gray; adjacent grids therefore interleave. A name without a numeric suffix
        ' makes CInt throw.
        If CInt(dgView.Name.Remove(0, 12)) Mod 2 = 0 Then
            dgView.RowsDefaultCellStyle = cellStyle2
            dgView.AlternatingRowsDefaultCellStyle = cellStyle1
        Else
            dgView.RowsDefaultCellStyle = cellStyle1
            dgView.AlternatingRowsDefaultCellStyle = cellStyle2
        End If

        If initial = True Then dgView.BackgroundColor = Color.White

        dgView.BackgroundColor = Color.White
        If dgView.BackgroundColor = Color.White Then dgView.BackgroundColor = Color.White
        If dgView.BackgroundColor = Color.Yellow Then dgView.BackgroundColor = Color.Yellow
        dgView.DefaultCellStyle.SelectionBackColor = Color.LightBlue
        dgView.DefaultCellStyle.SelectionForeColor = Color.Black
        Dim desc As Integer
        ' The description width depends on how many grids are shown: 6 gives 300 and 8 gives 218,
        ' while 5, 10 and any other count give 169. Each is multiplied by mWidthRatio; for
        ' example, 218 * 1.25 = 272.5 is stored as 272 when converted to the Integer width.
        Select Case numCtas
            Case 5, 10
                desc = 169
            Case 6
                desc = 300
            Case 8
                desc = 218
            Case Else
                desc = 169
        End Select

        ' Every column except aCan2 and aNomL is hidden. aCan2 is shown first and right-aligned,
        ' and aNomL is shown at display index 2.
        For Each dgvColumn As DataGridViewColumn In dgView.Columns
            If dgvColumn.HeaderText <> "aCan2" And dgvColumn.HeaderText <> "aNomL" Then
                dgvColumn.Visible = False
            End If
            If dgvColumn.HeaderText = "aCan2" Then dgvColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            If dgvColumn.HeaderText = "aCan2" Then dgvColumn.DisplayIndex = 0
            If dgvColumn.HeaderText = "aNomL" Then dgvColumn.DisplayIndex = 2
            If dgvColumn.HeaderText = "aCan2" Then dgvColumn.Width = 27 * mWidthRatio
            If dgvColumn.HeaderText = "aNomL" Then dgvColumn.Width = desc * mWidthRatio
        Next

        ' Together with WrapMode True, long names wrap and rows grow past the 36-pixel template
        ' height.
        dgView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        ' Clearing the selection means no row appears highlighted when the grid is first shown.
        dgView.ClearSelection()
    End Sub

    Private Sub Label1_DoubleClick(sender As Object, e As EventArgs) Handles Label1.DoubleClick
        Muestra_Conf()
    End Sub

    Private Sub DataGridView1_DataBindingComplete(sender As Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView1.DataBindingComplete
        ' When bolUpDown is True, the selection survives the rebind; otherwise it is cleared after
        ' each data load.
        If bolUpDown = False Then DataGridView1.ClearSelection()
    End Sub

    Private Sub DataGridView2_DataBindingComplete(sender As Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView2.DataBindingComplete
        If bolUpDown = False Then DataGridView2.ClearSelection()
    End Sub

    Private Sub DataGridView3_DataBindingComplete(sender As Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView3.DataBindingComplete
        If bolUpDown = False Then DataGridView3.ClearSelection()
    End Sub

    Private Sub DataGridView4_DataBindingComplete(sender As Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView4.DataBindingComplete
        If bolUpDown = False Then DataGridView4.ClearSelection()
    End Sub

    Private Sub DataGridView5_DataBindingComplete(sender As Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView5.DataBindingComplete
        If bolUpDown = False Then DataGridView5.ClearSelection()
    End Sub

    ''' <summary>
    ''' One handler serves all five grids. It trims only the displayed text, so the bound data keeps
    ''' its padding.
    ''' </summary>
    Private Sub DataGridView_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting, DataGridView2.CellFormatting, DataGridView3.CellFormatting, DataGridView4.CellFormatting, DataGridView5.CellFormatting
        If e.Value IsNot Nothing Then
            e.Value = e.Value.ToString().Trim()
        End If
    End Sub

    Private Sub GroupBox1_DoubleClick(sender As Object, e As EventArgs) Handles GroupBox1.DoubleClick
        Muestra_Conf()
    End Sub

End Class
