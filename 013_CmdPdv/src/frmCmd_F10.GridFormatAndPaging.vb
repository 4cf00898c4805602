' Formats and pages a set of numbered DataGridViews and their command buttons on the form.
' FormatDataGridView gives each grid the same look, keeps two columns visible and picks the row
' colour phase from the number in the grid's name. Cambia_Pagina moves intPriCmd forward by
' numCtas, switches the timer to the page interval and redraws through Limpiar_Grids and
' Exhibir_Comandas. Regresa_Pagina1 resets that state and restores the saved interval. The page
' value drives the button label and the italic fonts used in cells and buttons, and
' bolCambiandoPagina is True while a redraw runs.
Imports System.IO
Imports System.Math

Partial Public Class frmCmd_F10
    Inherits System.Windows.Forms.Form

    '**Variables publicas y privadas ***********************************************
    '********************************************************************************


    Public Sub FormatDataGridView(ByVal dgView As DataGridView, Optional ByVal initial As Boolean = False)
        ' A missing grid is skipped without error, so callers can pass unset entries.
        If IsNothing(dgView) Then Return

        ' The font scales with the form height, so a fontSize of 10 with mHeightRatio 1.5 gives 15
        ' points.
        dgView.Font = New Font("Microsoft Sans Serif", (fontSize * mHeightRatio), FontStyle.Bold)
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
        ' This height only applies to new rows. AutoSizeRowsMode, set at the end of the method,
        ' later resizes rows to fit wrapped text.
        dgView.RowTemplate.Height = 36
        dgView.RowTemplate.Resizable = DataGridViewTriState.True
        dgView.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgView.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgView.ColumnHeadersVisible = False
        dgView.RowHeadersVisible = False

        'Rows Color
        Dim csOdd As DataGridViewCellStyle = New DataGridViewCellStyle()
        csOdd.BackColor = Color.LightGray
        Dim csEven As DataGridViewCellStyle = New DataGridViewCellStyle()
        csEven.BackColor = Color.White

        ' Removing the first 12 characters strips "DataGridView", so "DataGridView7" yields 7. A
        ' name without a numeric suffix makes CInt throw. Even numbers start with gray rows and
        ' odd numbers with white, so neighbouring grids begin in opposite colours.
        Dim gridViewId As Integer = CInt(dgView.Name.Remove(0, 12))
        If gridViewId Mod 2 = 0 Then
            dgView.RowsDefaultCellStyle = csOdd
            dgView.AlternatingRowsDefaultCellStyle = csEven
        Else
            dgView.RowsDefaultCellStyle = csEven
            dgView.AlternatingRowsDefaultCellStyle = csOdd
        End If

        If initial Then dgView.BackgroundColor = Color.White

        dgView.BackgroundColor = Color.White

        If dgView.BackgroundColor = Color.White Then
            dgView.BackgroundColor = Color.White
        End If
        If dgView.BackgroundColor = Color.Yellow Then
            dgView.BackgroundColor = Color.Yellow
        End If


        dgView.DefaultCellStyle.SelectionBackColor = Color.LightBlue
        dgView.DefaultCellStyle.SelectionForeColor = Color.Black

        Dim widthDesc As Integer
        ' The description width depends on how many grids are in use: 300 for 6, 218 for 8, and
        ' 169 otherwise. It is then scaled, so 8 grids with mWidthRatio 1.25 give about 272
        ' pixels.
        Select Case numCtas
            Case 5, 10
                widthDesc = 169
            Case 6
                widthDesc = 300
            Case 8
                widthDesc = 218
            Case Else
                widthDesc = 169
        End Select


        ' Columns are matched by HeaderText. Only aCan2, the right-aligned quantity at display
        ' index 0, and aNomL at index 2 stay visible.
        For Each column As DataGridViewColumn In dgView.Columns
            If Not (column.HeaderText = "aCan2" Or column.HeaderText = "aNomL") Then
                column.Visible = False
            End If
            If column.HeaderText = "aCan2" Then column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            If column.HeaderText = "aCan2" Then column.DisplayIndex = 0
            If column.HeaderText = "aNomL" Then column.DisplayIndex = 2

            If column.HeaderText = "aCan2" Then column.Width = 27 * mWidthRatio
            If column.HeaderText = "aNomL" Then column.Width = widthDesc * mWidthRatio

        Next

        dgView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        dgView.ScrollBars = ScrollBars.Vertical
        ' Clearing the selection keeps the first row from showing as highlighted after formatting.
        dgView.ClearSelection()
    End Sub

    ''' <summary>
    ''' Selection is left alone while bolUpDown is set. The grid is looked up in dgv by its number.
    ''' </summary>
    Private Sub Limpiar_Seleccion(ByVal dgvId As Integer)
        If bolUpDown Then Exit Sub
        dgv(dgvId).ClearSelection()
    End Sub

    Private Sub DataGridView1_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView1.DataBindingComplete
        Limpiar_Seleccion(1)
    End Sub

    Private Sub DataGridView2_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView2.DataBindingComplete
        Limpiar_Seleccion(2)
    End Sub

    Private Sub DataGridView3_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView3.DataBindingComplete
        Limpiar_Seleccion(3)
    End Sub

    Private Sub DataGridView4_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView4.DataBindingComplete
        Limpiar_Seleccion(4)
    End Sub

    Private Sub DataGridView5_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView5.DataBindingComplete
        Limpiar_Seleccion(5)
    End Sub

    Private Sub DataGridView6_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView6.DataBindingComplete
        Limpiar_Seleccion(6)
    End Sub

    Private Sub DataGridView7_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView7.DataBindingComplete
        Limpiar_Seleccion(7)
    End Sub

    Private Sub DataGridView8_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView8.DataBindingComplete
        Limpiar_Seleccion(8)
    End Sub

    Private Sub DataGridView9_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView9.DataBindingComplete
        Limpiar_Seleccion(9)
    End Sub

    Private Sub DataGridView10_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView10.DataBindingComplete
        ' The tenth grid's handler clears the last grid in use (numCtas), which is grid 10 itself
        ' only when ten grids are shown.
        Limpiar_Seleccion(numCtas)
    End Sub

    ''' <summary>
    ''' One handler serves all ten grids. It trims the displayed value and gives the whole row a
    ''' bold font, adding italic on any page after the first.
    ''' </summary>
    Private Sub DataGridView_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting, DataGridView4.CellFormatting, DataGridView3.CellFormatting, DataGridView2.CellFormatting, DataGridView5.CellFormatting, DataGridView7.CellFormatting, DataGridView6.CellFormatting, DataGridView10.CellFormatting, DataGridView9.CellFormatting, DataGridView8.CellFormatting
        Dim datagrid As DataGridView = TryCast(sender, DataGridView)
        If datagrid IsNot Nothing Then
            Dim fStyle As FontStyle = FontStyle.Bold
            If page <> 1 Then fStyle = fStyle Or FontStyle.Italic
            If e.Value IsNot Nothing Then
                e.Value = e.Value.ToString.Trim
            End If
            ' The font is applied only if the sender is in DataGridViewList, which
            ' AddDataGridViews fills. Grids missing from the list keep their font.
            For Each dg As DataGridView In DataGridViewList
                If datagrid Is dg Then
                    dg.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", (fontSize * mHeightRatio), fStyle)
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub Cambia_Pagina()
        Dim num As Integer = davCdx.Count
        ' Pages are counted in blocks of 10 rows whatever numCtas is, so 23 commands give
        ' Ceiling(2.3) = 3 pages.
        Dim numpag As Integer = Ceiling(num / 10)

        ' Once the last page is reached, the next change wraps back to page 1.
        If page >= numpag Then
            Regresa_Pagina1()
            Exit Sub
        End If

        ' The page stays put when every command already fits. For example, with numCtas 8 on page
        ' 1, intPriCmd is 0 and 8 commands give 8 <= 8, so the method exits.
        If num <= numCtas Or num <= intPriCmd + numCtas Then 'Si no hay exhibidas mas de 10 comandas entonces no cambiamos de pagina
            Exit Sub
        End If


        ' This flag is True only for the redraw below and is cleared after Exhibir_Comandas
        ' returns.
        bolCambiandoPagina = True

        Timer2.Enabled = False
        If page = 1 Then

            ' The normal refresh interval is saved only when leaving page 1. Later pages would
            ' otherwise overwrite it with the page interval before Regresa_Pagina1 restores it.
            mTimer2IntervalTemp = mTimer2Interval
        End If

        mTimer2Interval = mHomePageInterval

        ' Resetting intK2 and restarting Timer2 starts counting the new interval from zero.
        intK2 = 0
        Timer2.Enabled = True


        bolExtraCmd = True
        ' intPriCmd is the offset of the first command shown, moved forward by one screen of
        ' grids.
        intPriCmd += numCtas

        page += 1
        btnPag.Text = "Pag " & page
        Try

            ' The first two characters of the current directory are used as the drive, for example
            ' "C:". If the fallback image is also missing, the error is logged.
            Asignar_Imagen_Boton(btnPag, Image.FromFile((Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\") & "SierraD300_BotonC10.png"))

            btnPag.ForeColor = Color.Black
        Catch ex As Exception

            Try
                Asignar_Imagen_Boton(btnPag, Image.FromFile((Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\") & "SierraD300_BotonC17.png"))
            Catch ex2 As Exception
                strMsgLog = "ERROR F10 Imagen Boton Pagina - " + ex2.Message.ToString
                Grabar_ErrLog(strMsgLog)
            End Try

        End Try
        ' The debug line is written only while the marker file exists on the current drive. It
        ' records the previous page from pTemp and the new page in two digits, such as "01" to
        ' "02".
        If File.Exists(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Debug_CmdEle.dat") = True Then

            strMsgLog = " Cambia pagina: " + pTemp.ToString.PadLeft(2, "0"c) + " a pagina: " + page.ToString.PadLeft(2, "0"c)
            Grabar_ErrLog(strMsgLog)
        End If

        Try
            Asignar_Imagen_Boton(btnPag, Image.FromFile((Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\") & "SierraD300_BotonC10.png"))

            btnPag.ForeColor = Color.Black

        Catch ex As Exception

            Try
                Asignar_Imagen_Boton(btnPag, Image.FromFile((Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\") & "SierraD300_BotonC17.png"))
            Catch ex2 As Exception
                strMsgLog = "ERROR F10 Imagen Boton Pagina - " + ex2.Message.ToString
                Grabar_ErrLog(strMsgLog)
            End Try

        End Try
        ' intNumCmd is reset so the redraw counts shown commands from zero.
        intNumCmd = 0


        ' Grids are cleared first, then refilled from the new intPriCmd offset.
        Limpiar_Grids()
        Exhibir_Comandas()

        bolCambiandoPagina = False

        ' Command buttons switch to italic on any page after the first, matching the italic cell
        ' font.
        For K As Integer = 1 To numCtas
            SetFontStyle(K, True)
        Next

        ' pTemp keeps this page so the next log line can show where paging came from.
        pTemp = page
    End Sub

    Private Sub Regresa_Pagina1()
        ' Already on page 1: nothing is reset and no redraw happens.
        If page = 1 Then Exit Sub
        bolCambiandoPagina = True

        intPriCmd = 0
        intNumCmd = 0
        page = 1
        ' bolPriVez is True only while this redraw runs.
        bolPriVez = True
        If File.Exists(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Debug_CmdEle.dat") = True Then

            strMsgLog = " Cambia pagina: " + pTemp.ToString.PadLeft(2, "0"c) + " a pagina: " + page.ToString.PadLeft(2, "0"c)
            Grabar_ErrLog(strMsgLog)
        End If

        Limpiar_Grids()
        Exhibir_Comandas()
        bolPriVez = False

        ' The interval saved when leaving page 1 is restored here.
        mTimer2Interval = mTimer2IntervalTemp
        bolExtraCmd = False
        btnPag.Text = "Pag " & page
        Try
            ' Page 1 uses the other button image with white text, while later pages use black
            ' text.
            Asignar_Imagen_Boton(btnPag, Image.FromFile((Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\") & "SierraD300_BotonC17.png"))

            btnPag.ForeColor = Color.White
        Catch ex As Exception
            ' Se conserva la imagen actual del boton.
        End Try


        For K As Integer = 1 To numCtas
            ' Buttons return to the upright bold font.
            SetFontStyle(K)
        Next

        bolCambiandoPagina = False

        pTemp = page
    End Sub

    Private Sub Limpiar_Grids()
        ' Every grid from 1 to numCtas is passed to Exhibe_Comanda with intCve set to -1.
        intCve = -1
        For i As Integer = 1 To numCtas
            Exhibe_Comanda(i)
        Next
    End Sub

    ''' <summary>
    ''' Swaps the button image and disposes the one it replaces, unless it is the same object.
    ''' Images from Image.FromFile keep their file open until disposed.
    ''' </summary>
    Private Sub Asignar_Imagen_Boton(ByVal btn As Button, ByVal img As Image)
        Dim imgAnterior As Image = btn.BackgroundImage
        btn.BackgroundImage = img
        If imgAnterior IsNot Nothing AndAlso imgAnterior IsNot img Then imgAnterior.Dispose()
    End Sub



    Private Sub Cambiar_Intervalo_Act()
        ' Changes are ignored until bolLoad is True. Both intervals and the font size are saved
        ' together.
        If bolLoad = False Then Exit Sub
        mTimer2Interval = NudRefresh.Value
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)
    End Sub

    Private Sub Cambiar_Intervalo_Pagina1()
        If bolLoad = False Then Exit Sub
        mHomePageInterval = NudPage.Value
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)
    End Sub


    Private Sub GroupBox1_DoubleClick(sender As Object, e As EventArgs) Handles GroupBox1.DoubleClick

        Muestra_Conf()
    End Sub


    ''' <summary>
    ''' Cached button fonts are shared by all command buttons and rebuilt only when the scaled size
    ''' changes.
    ''' </summary>
    Private mFontCmd As Font
    Private mFontCmdItalic As Font

    ''' <summary>
    ''' A "1" at character 126 of mVecPdv forces btnFontSize to 9 before scaling. italics chooses
    ''' the bold-italic font used on later pages.
    ''' </summary>
    Sub SetFontStyle(ByVal intB As Integer, Optional ByVal italics As Boolean = False)
        '24-02-20
        If Mid(mVecPdv, 126, 1) = "1" Then btnFontSize = 9
        '24-02-20

        Dim sz As Single = CSng(btnFontSize * mHeightRatio)
        If italics Then
            If mFontCmdItalic Is Nothing OrElse mFontCmdItalic.Size <> sz Then mFontCmdItalic = New Font("Roboto", sz, FontStyle.Bold Or FontStyle.Italic)
            btnCmd(intB).Font = mFontCmdItalic
        Else
            If mFontCmd Is Nothing OrElse mFontCmd.Size <> sz Then mFontCmd = New Font("Roboto", sz, FontStyle.Bold)
            btnCmd(intB).Font = mFontCmd
        End If
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively and collects DataGridViews whose names start with
    ''' "datagridview", ignoring case. Grids themselves are not searched for child controls.
    ''' </summary>
    Private Sub AddDataGridViews(ByVal container As Control)
        For Each c As Control In container.Controls
            If TypeOf (c) Is DataGridView Then
                If c.Name.ToLower.StartsWith("datagridview") Then
                    DataGridViewList.Add(c)
                End If
            ElseIf c.HasChildren Then
                AddDataGridViews(c)
            End If
        Next
    End Sub

End Class
