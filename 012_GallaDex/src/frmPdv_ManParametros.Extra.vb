''' <summary>
''' frmPdv_ManParametros' start (its Load is in no part; Exhibe_parametros was orphaned): the
''' parameters are read from PdvPrm into the globals and the screen's working fields, then shown.
''' The points-by-level, SAT folio and database-initialise routines its menus call are not written
''' yet (issue 15): they do nothing.
''' </summary>
Partial Public Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Crear_Objetos(Me)
        MyBase.OnLoad(e)
    End Sub

    Private Sub frmPdv_ManParametros_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Leer_Parametros()
        decCobExc = mdecCobExc : decPorIva = mPorIva : decCmsGrl = mdecCmsGrl : decCmsDsc = mdecCmsDsc
        datFecVta = If(mdatFecVta = Nothing, Today, mdatFecVta)
        intMinImp = mMinImp : strCar = mCar : strAbo = mAbo
        ' The kiosk seconds come from no table in any part: the screen keeps its own default.
        intSeg = CInt(nupKio.Value)
        Exhibe_parametros()
        mVec1 = Mid(mVecPdv, 71, 26)
        Try : Dim claLogo As New claseLogoSierra : claLogo.clase_ExhibeLogo() : Me.Icon = claLogo.clase_icon : Catch ex As Exception : End Try
    End Sub

    ' Not written yet (issue 15): the SAT folio and points-level tables are in no part.
    Private Sub Grabar_FolioSat()
    End Sub

    Private Sub Proceso_InicializarFolioSAT()
    End Sub

    Private Sub Grabar_PunPor()
    End Sub

    Private Sub Exhibe_PunPor()
    End Sub

    ' Not written yet (issue 15): the database initialisation through master (strCnxBDmr).
    Private Sub Proceso_InicializarBD()
    End Sub

    ' ---- The owner's events with no handler joined (issue 15).

    Private Sub ConsultarTablerosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ConsultarTablerosToolStripMenuItem.Click
        Dim frm As New frmPdv_ConsultarTab
        frm.ShowDialog()
        frm.Dispose()
        If mCveTab <> "" Then txtTab.Text = mCveTab
    End Sub

    ''' <summary>The ticket font: chosen on frmPdv_TipoDeFuente (which keeps mFuente) or in the list.</summary>
    Private Sub btnFuente_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFuente.Click
        Dim frm As New frmPdv_TipoDeFuente
        frm.ShowDialog()
        frm.Dispose()
        cmbFuente.SelectedItem = mFuente
    End Sub

    Private Sub cmbFuente_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbFuente.SelectedIndexChanged
        If cmbFuente.SelectedItem IsNot Nothing Then mFuente = cmbFuente.SelectedItem.ToString
    End Sub

    Private Sub cmnuAltSuc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuAltSuc.Click
        Dim frm As New frmPdv_AltaSuc
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub cmnuConSuc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuConSuc.Click
        Dim frm As New frmPdv_ConsultarSuc
        frm.ShowDialog()
        frm.Dispose()
        If mSucX <> "" Then txtSuc.Text = mSucX
    End Sub

    Private Sub txtForNot_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtForNot.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso Len(txtForNot.Text) > 0 Then
            txtForNot.Text = StrDup(Math.Max(2 - Len(txtForNot.Text), 0), "0") & txtForNot.Text
        End If
    End Sub

    Private Sub txtForNot_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtForNot.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtForNot_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtForNot.TextChanged
        strForNot = txtForNot.Text
    End Sub
End Class
