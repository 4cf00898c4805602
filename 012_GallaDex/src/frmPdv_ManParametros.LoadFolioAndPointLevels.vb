''' <summary>
''' frmPdv_ManParametros' start (its Load is in no part; Exhibe_parametros was orphaned): the
''' parameters are read from PdvPrm into the globals and the screen's working fields, then shown.
''' The points-by-level, SAT folio and database-initialise routines its menus call are written below
''' from their callers and neighbours (the database one from 001's daily close, Borrar_InfoBD).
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
        ' The SAT folio (PdvFol, what Grabar_FolioSat writes) and the points levels (grdPunPor).
        Try
            Using cnn As New SqlConnection(modstrcnnBDPdv), cmd As New SqlCommand("SELECT PdvFol_FolSat FROM PdvFol WHERE PdvFol_Cve = '0001'", cnn)
                cnn.Open() : intFolSat = CInt(cmd.ExecuteScalar)
            End Using
        Catch ex As Exception
            intFolSat = 0
        End Try
        intFolSatSeg = intFolSat : txtFolSat.Text = intFolSat.ToString
        Exhibe_PunPor()
        Try : Dim claLogo As New claseLogoSierra : claLogo.clase_ExhibeLogo() : Me.Icon = claLogo.clase_icon : Catch ex As Exception : End Try
    End Sub

    ''' <summary>The SAT folio keyed in txtFolSat (open only behind PicLogo's password) into PdvFol.</summary>
    Private Sub Grabar_FolioSat()
        intFolSat = CInt(Val(txtFolSat.Text))
        Grabar_Folio(intFolSat)
        If intFolSat <> intFolSatSeg Then
            strTipo = "M"
            strActividad = "Modificación folio SAT. A:" & intFolSatSeg.ToString & "  N:" & intFolSat.ToString
            Registra_seguridad()
            intFolSatSeg = intFolSat
        End If
    End Sub

    ''' <summary>"Graba cero como folio inicial consecutivo de cuentas SAT" (IniciaFolioSAT's confirmation).</summary>
    Private Sub Proceso_InicializarFolioSAT()
        Grabar_Folio(0)
        intFolSat = 0 : intFolSatSeg = 0 : txtFolSat.Text = "0"
    End Sub

    Private Sub Grabar_Folio(ByVal intFol As Integer)
        Try
            Using cnn As New SqlConnection(modstrcnnBDPdv), cmd As New SqlCommand("UPDATE PdvFol SET PdvFol_FolSat = @fol WHERE PdvFol_Cve = '0001'", cnn)
                cmd.Parameters.AddWithValue("@fol", intFol)
                cnn.Open() : cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A points level (PdvPunPor, read by the POS from vwPunPor): the level chosen in cmbPunPor with the
    ''' points of txtPun3 and the percentage of txtPor3, added or, when it exists, changed; then the grid
    ''' and the fields start over, as grdPunPor_DoubleClick leaves them after a delete.
    ''' </summary>
    Private Sub Grabar_PunPor()
        If cmbPunPor.SelectedItem Is Nothing Then Exit Sub
        intPun3 = CInt(Val(txtPun3.Text))
        decPor3 = CDec(Val(txtPor3.Text))
        Try
            Using cnn As New SqlConnection(modstrcnnBDPdv)
                cnn.Open()
                Dim cmd As New SqlCommand("SELECT COUNT(*) FROM PdvPunPor WHERE PdvPunPor_Cve = @cve", cnn)
                cmd.Parameters.AddWithValue("@cve", CStr(cmbPunPor.SelectedItem))
                bolPunPor = CInt(cmd.ExecuteScalar) > 0
                cmd = New SqlCommand(If(bolPunPor, "UPDATE PdvPunPor SET PdvPunPor_Pun = @pun, PdvPunPor_Por = @por WHERE PdvPunPor_Cve = @cve",
                                     "INSERT INTO PdvPunPor (PdvPunPor_Cve, PdvPunPor_Pun, PdvPunPor_Por) VALUES (@cve, @pun, @por)"), cnn)
                cmd.Parameters.AddWithValue("@cve", CStr(cmbPunPor.SelectedItem))
                cmd.Parameters.AddWithValue("@pun", intPun3)
                cmd.Parameters.AddWithValue("@por", decPor3)
                cmd.ExecuteNonQuery()
            End Using
            strTipo = If(bolPunPor, "M", "A")
            strActividad = If(bolPunPor, "Modificación", "Alta") & " nivel recompensas:  " & cmbPunPor.SelectedItem & " " & intPun3.ToString & " " & Format(decPor3, "##0.00").ToString
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Exhibe_PunPor()
        cmbPunPor.Enabled = True
        bolPunPor = False
        txtPun3.Text = ""
        txtPor3.Text = ""
    End Sub

    ''' <summary>The points levels into grdPunPor (table style "tabPunPor": aCve, aPun, aPor).</summary>
    Private Sub Exhibe_PunPor()
        Try
            cnnBDPunPor.ConnectionString = modstrcnnBDPdv
            cnnBDPunPor.Open()
            dapPunPor.SelectCommand = New SqlCommand("SELECT * FROM vwPunPor ORDER BY aCve", cnnBDPunPor)
            dasPunPor = New DataSet
            dapPunPor.Fill(dasPunPor, "tabPunPor")
            davPunPor = dasPunPor.Tables("tabPunPor").DefaultView
            grdPunPor.DataSource = davPunPor
        Catch ex As Exception
        Finally
            cnnBDPunPor.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Inicializar Base de Datos, as its confirmation lists it, through master (strCnxBDmr) in BDPdv:
    ''' the movements (accounts, lines, payments, transfers), entries and exits, the cashiers' counts
    ''' (not the denominations every count starts from), the electronic commands and the corrections
    ''' are emptied (TRUNCATE restarts their numbering), and the operation messages when bolMsg; the
    ''' employees leave; the folios restart: per printer, the automatic account (from PdvPrm_CtaAut,
    ''' mCtaAut) and per electronic command. Written from 001's daily close (Borrar_InfoBD), which
    ''' clears the same tables; as there, a statement that fails (a table an older BDPdv lacks) is
    ''' passed over.
    ''' </summary>
    Private Sub Proceso_InicializarBD()
        cnnBDmr = New SqlConnection(strCnxBDmr)
        cnnBDmr.Open()
        cnnBDmr.ChangeDatabase(modstrBDPdv)
        Dim lstSql As New List(Of String)
        For Each strTab As String In {"PdvCta", "PdvCdx", "PdvPag", "PdvTfc", "PdvTfp", "PdvEys", "PdvCmc", "PdvCmx", "PdvCor"}
            lstSql.Add("TRUNCATE TABLE " & strTab)
        Next
        If bolMsg Then lstSql.Add("TRUNCATE TABLE PdvMsgErr")
        lstSql.Add("DELETE PdvArq WHERE PdvArq_Caj <> ''")
        lstSql.Add("UPDATE PdvEmp SET PdvEmp_Sta = '0', PdvEmp_Turno = '0', PdvEmp_UltCta = 0")
        lstSql.Add("UPDATE PdvImp SET PdvImp_Env = 0")
        lstSql.Add("UPDATE PdvFol SET PdvFol_FolCta = @cta, PdvFol_FolCmd = 0 WHERE PdvFol_Cve = '0001'")
        For Each strSql As String In lstSql
            Try
                Using cmd As New SqlCommand(strSql, cnnBDmr)
                    cmd.Parameters.AddWithValue("@cta", mCtaAut)
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
            End Try
        Next
    End Sub

    ' ---- The owner's events with no handler joined.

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
