' Shows closed accounts and, for the row the user picks, that account's item lines and payments.
' On load the form resolves the Program Files folder, fills the type lists and the grdCta accounts
' grid, and applies button and resize settings driven by flag strings. Clicking grdCta copies the
' selected row's cells into shared form fields. It then builds one SQL query for item lines
' (PdvCdx joined to PdvPlu) and one for payments (PdvPag), both filtered by that row's Con value,
' and fills, orders, formats and totals each detail grid in turn.
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports PdvBase
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Partial Public Class frmPos_CuentasCerradas
    Inherits System.Windows.Forms.Form

#Region "Eventos de la Forma"
    Private Sub frmPos_CuentasCerradas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On an AMD64 processor architecture the x86 Program Files variable is read, otherwise the
        ' default one; the path is kept in strPF and not used in this method.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        Exhibe_Tpo()
        Cargar_Tipos()
        Cargar_VistaTipos()
        Exhibe_CtasCerradas()
        ' Checked only after Exhibe_CtasCerradas has run, so an empty accounts list disables the
        ' cancel button.
        If davCta.Count <= 0 Then
            btnCanc.Enabled = False
        End If

        ' Extra buttons are built only when character 61 of mVecPos is "1" and mExisteBotPer is
        ' set; the colour combo is prepared before the buttons are loaded and shown.
        If Mid$(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                Call Combo_Colores()
                Call Cargar_OtrosBotones()
                Call Exhibir_OtrosBotones()
            End If
        End If

        ' Each grid is passed through the shared mGrdView field, one at a time, before
        ' ResizeGridView is called on it.
        If mRes = 1 Then

            'Esto se ocupa para calcular el tamaño de los objetos
            With New claseResizeForm
                .ResizeForm(Me, mWidht, mHeight)
                mGrdView = grdCta
                .ResizeGridView(mGrdView)
                mGrdView = grdCdx
                .ResizeGridView(mGrdView)
                mGrdView = grdPag
                .ResizeGridView(mGrdView)
            End With
            'Para centrar el formulario en la pantalla
            CenterToScreen()
        End If
        ' The empty Then branch means btnCanc stays visible only when character 99 of mVecEmp is
        ' "1"; otherwise it is hidden, whatever its Enabled state.
        If Mid$(mVecEmp, 99, 1) = "1" Then
        Else
            btnCanc.Visible = False
        End If
    End Sub
    Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub
    Private Sub grdCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCta.Click
        Exhibe_Nota()
        Call Inicializa_Act()
    End Sub
#End Region
#Region "Procedimientos"
    Private Sub Exhibe_Nota()
        ' With no rows nothing is refreshed, so the previous detail and folio stay on screen.
        If davCta.Count > 0 Then
            ' Each cell is read in its own Try, so a missing column, null value or failed
            ' conversion falls back to a default for that field alone; for example, a null Per
            ' gives intPer = 1 and a failed Fec gives the current time.
            Try
                intPtr = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Con").Value
            Catch ex As Exception
                intPtr = ""
            End Try
            Try
                mstrFolio = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Fol").Value
            Catch ex As Exception
                mstrFolio = ""
            End Try
            intFolio = mstrFolio
            Try
                strFolTxt = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("FolTxt").Value.Trim()
            Catch ex As Exception
                strFolTxt = ""
            End Try
            Try
                intPer = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Per").Value
            Catch ex As Exception
                intPer = 1
            End Try
            Try
                strPos = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Pos").Value.Trim
            Catch ex As Exception
                strPos = ""
            End Try
            Try
                strLoc = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Loc").Value.Trim
            Catch ex As Exception
                strLoc = ""
            End Try
            Try
                strHor = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Hor").Value.Trim
            Catch ex As Exception
                strHor = ""
            End Try
            Try
                strAbr = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Abr").Value.Trim
            Catch ex As Exception
                strAbr = ""
            End Try
            Try
                strCaj = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Caj").Value.Trim
            Catch ex As Exception
                strCaj = ""
            End Try
            Try
                strNumCta = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Cta").Value.Trim
            Catch ex As Exception
                strNumCta = ""
            End Try
            Try
                decImp = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("VtaTot").Value
            Catch ex As Exception
                decImp = 0
            End Try
            Try
                datFec = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Fec").Value
            Catch ex As Exception
                datFec = Now
            End Try
            Try
                strNumCli = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Cli").Value.Trim()
            Catch ex As Exception
                strNumCli = ""
            End Try
            Try
                strNumSoc = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Soc").Value.Trim()
            Catch ex As Exception
                strNumSoc = ""
            End Try
            ' Item lines whose Vod is "V" are excluded, and only PLUs with Mod "0" are kept. When
            ' the Con read failed, intPtr is empty and the filter compares against an empty
            ' string.
            Me.strCdx = "SELECT PdvCdx.PdvCdx_Can AS aCan, PdvCdx.PdvCdx_NomL AS aNomL," _
                        & " PdvCdx.PdvCdx_Sub AS aSub, PdvCdx.PdvCdx_Vod AS aVod," _
                        & " PdvCdx.PdvCdx_Ptr AS aPtr, PdvCdx.PdvCdx_Plu AS aPlu," _
                        & " PdvPlu.PdvPlu_Mod AS aMod" _
                        & " FROM   PdvCdx INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve" _
                        & " WHERE NOT PdvCdx.PdvCdx_Vod = " & PreparaStr("V") _
                        & " AND PdvPlu.PdvPlu_Mod = " & PreparaStr("0") _
                        & " AND PdvCdx.PdvCdx_Ptr = " & PreparaStr(intPtr)

            Call Exhibe_Cdx()
            Call Ordenar_ColumnasCdx()
            ' Scrolls to the last line; with no rows the index is -1, and the exception is
            ' ignored.
            Try
                Me.grdCdx.FirstDisplayedScrollingRowIndex = Me.grdCdx.RowCount - 1
            Catch ex As Exception
            End Try
            Call Asignar_PrmGrdCdx()
            ' Totals are calculated only after the item grid has been filled and formatted.
            Call Calcular_Nota()
            ' Payments whose Plu starts with "9431" (first four characters) are left out; the
            ' query uses the same intPtr as the item query.
            Me.strPag = "SELECT PdvPag_Con AS aPtrPag, PdvPag_Hor AS aHor," _
                                                & " PdvPag_NomL AS aNom, PdvPag_Imp AS aImp," _
                                                & " PdvPag_Pro AS aPro, PdvPag_Tca AS aTca," _
                                                & " PdvPag_Ptr AS aPtr, PdvPag_Plu AS aPlu" _
                                                & " FROM   PdvPag" _
                                                & " WHERE  NOT SUBSTRING(PdvPag_Plu,1,4) = " & PreparaStr("9431") _
                                                & " AND   PdvPag_Ptr = " & PreparaStr(intPtr)
            Call Exhibe_Pag()
            Call Ordenar_ColumnasPag()
            Try
                Me.grdPag.FirstDisplayedScrollingRowIndex = Me.grdPag.RowCount - 1
            Catch ex As Exception
            End Try
            Call Asignar_PrmGrdPag()
            Call Calcular_Pagos()
            ' The label shows the trimmed FolTxt text, not the Fol value held in mstrFolio.
            Me.lblFolio.Text = strFolTxt
        End If
    End Sub
#End Region
End Class
