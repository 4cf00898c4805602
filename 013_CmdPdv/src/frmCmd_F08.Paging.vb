' Resets the order display to page 1, and stores scaled fonts and refresh settings.
' Regresa_Pagina1 zeroes the paging counters, calls Exhibe_Comanda for slots 1–8 through
' Limpiar_Grids, redisplays orders, then restores the page button and fonts. SetFontStyle shares
' two cached fonts across the buttons.
Imports System.IO
Partial Public Class frmCmd_F08
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These fonts are rebuilt only when the scaled size changes, so repeated calls reuse one
    ''' instance.
    ''' </summary>
    Private mFontCmd As Font
    Private mFontCmdItalic As Font

    Private Sub Regresa_Pagina1()
        ' On page 1 nothing runs, so the timer interval and fonts are not reset either.
        If page = 1 Then Exit Sub
        bolCambiandoPagina = True
        intPriCmd = 0
        intNumCmd = 0
        page = 1
        bolPriVez = True
        ' pTemp still holds the previous page here and is only updated at the end.
        If File.Exists(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
            strMsgLog = " Cambia pagina: " & pTemp.ToString.PadLeft(2, "0"c) & " a pagina: " & page.ToString.PadLeft(2, "0"c)
            Grabar_ErrLog(strMsgLog)
        End If
        Limpiar_Grids()
        Exhibir_Comandas()
        ' bolPriVez is true only for the Exhibir_Comandas call.
        bolPriVez = False
        mTimer2Interval = mTimer2IntervalTemp
        bolExtraCmd = False
        btnPag.Text = "Pag " & page
        Try
            ' If loading fails, the ForeColor assignment is skipped too.
            Cambia_Imagen_Pag(Image.FromFile(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC17.png"))
            btnPag.ForeColor = Color.White
        Catch ex As Exception
            ' Se conserva la imagen actual del boton.
        End Try
        For i As Integer = 1 To 8
            SetFontStyle(i)
        Next
        bolCambiandoPagina = False
        pTemp = page
    End Sub

    Private Sub Limpiar_Grids()
        intCve = -1
        For t As Integer = 1 To 8
            Exhibe_Comanda(t)
        Next
    End Sub

    Private Sub Cambiar_Intervalo_Act()
        ' While bolLoad is false, changes are ignored and nothing is saved.
        If Not bolLoad Then Exit Sub
        mTimer2Interval = CInt(NudRefresh.Value)
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)
    End Sub

    Private Sub Cambiar_Intervalo_Pagina1()
        If Not bolLoad Then Exit Sub
        mHomePageInterval = CInt(NudPage.Value)
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)
    End Sub

    Private Sub GroupBox1_DoubleClick(sender As Object, e As EventArgs) Handles GroupBox1.DoubleClick
        Muestra_Conf()
    End Sub

    Public Sub SetFontStyle(ByVal intB As Integer, Optional ByVal italics As Boolean = False)

        ' A "1" at character 126 forces the base size to 9. With an mHeightRatio of 1.5, the size
        ' is 13.5.
        If Mid(mVecPdv, 126, 1) = "1" Then btnFontSize = 9 'Indica si el boton es fijo
        Dim sz As Single = CSng(btnFontSize * mHeightRatio)
        If italics Then
            If mFontCmdItalic Is Nothing OrElse mFontCmdItalic.Size <> sz Then mFontCmdItalic = New Font("Roboto", sz, FontStyle.Bold Or FontStyle.Italic)
            Me.btnCmd(intB).Font = mFontCmdItalic
        Else
            If mFontCmd Is Nothing OrElse mFontCmd.Size <> sz Then mFontCmd = New Font("Roboto", sz, FontStyle.Bold)
            Me.btnCmd(intB).Font = mFontCmd
        End If
    End Sub

    Private Sub AddDataGridViews(container As Control)
        ' The method recurses only into non-grid controls that have children. The name prefix is
        ' matched without regard to case.
        For Each c As Control In container.Controls
            If TypeOf c Is DataGridView Then
                If c.Name.ToLower.StartsWith("datagridview") Then
                    DataGridViewList.Add(DirectCast(c, DataGridView))
                End If
            ElseIf c.HasChildren Then
                AddDataGridViews(c)
            End If
        Next
    End Sub

End Class
