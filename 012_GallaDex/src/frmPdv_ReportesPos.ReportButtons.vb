''' <summary>
''' The report buttons of frmPdv_ReportesPos (none was joined): each runs its report routine, as the till's
''' frmPos_ReportesPos buttons do. Button 27 runs Rep_27x (the day's partial cut, 012's own); 15 to 19 run the
''' routines of frmPdv_ReportesPos.Reports15To19.vb (from their twins in 008).
''' </summary>
Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The wait cursor covers the whole report routine. For Rep_01 to Rep_06 that includes the
    ''' preview's ShowDialog, so the default cursor returns only after the preview is closed. Every
    ''' other button below follows the same three steps.
    ''' </summary>
    Private Sub btn01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn01.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_01()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn02.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_02()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rep_03 totals sales by the first three characters of the PLU key. It sets modRep and mtipRep
    ''' itself, so nothing needs to be prepared before the call.
    ''' </summary>
    Private Sub btn03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn03.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_03()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rep_04 reads the hourly view through Cargar_GridHora. Unlike the PLU totals, it applies no
    ''' "aCan &gt; 0" filter, so hours with no quantity still reach the preview.
    ''' </summary>
    Private Sub btn04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn04.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_04()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rep_05 reads the payment-type view with mtipRep 7, and it is not one of the batch's eight
    ''' reports.
    ''' </summary>
    Private Sub btn05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn05.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_05()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' bolGenRep is false when this button is pressed, so Rep_06 first shows its selection dialog.
    ''' The mOpc the dialog leaves decides between all items, one group's items, or the items at the
    ''' group's terminals.
    ''' </summary>
    Private Sub btn06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn06.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_06()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn07.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_07()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn08.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_08()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn09.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_09()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn10.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_10()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn11.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_11()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn12.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_12()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn13.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_13()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn14.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_14()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn15.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_15()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn16.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_16()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn17.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_17()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn18.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_18()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn19.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_19()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn20.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_20()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn21.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_21()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn22.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_22()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn23.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_23()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn24.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_24()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn25.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_25()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn26.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_26()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn27.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_27x()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn28.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_28()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn29.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_29()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn30.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_30()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn31.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_31()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn32.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_32()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn33.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_33()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn34.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_34()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn35.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_35()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn36.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_36()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn37.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_37()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn38.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_38()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn39.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_39()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn40.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_40()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn41.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_41()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn42.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_42()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn43.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_43()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn44.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_44()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn45.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_45()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn46.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_46()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn47.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_47()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn48.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_48()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The screen's start (its Load is in no part), after the till's frmPos_ReportesPos: the sales date,
    ''' the live database kept as the one to come back to after "Instalar fecha", the reports the user's
    ''' vector allows (positions 11 to 49 and 100 to 109 of mVecEmp, as the till reads them), the folder a past
    ''' day's backup is restored into, the branch name, the employees, "Enviar a gerente" and the logo.
    ''' </summary>
    Private Sub frmPdv_ReportesPos_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The variable is read as this process sees it. On AMD64 the 32-bit Program Files folder
        ' is used, and any other value takes the plain Program Files folder.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' An unset Date equals Nothing, so the sales date falls back to today. For example, an
        ' mdatFecVta never assigned gives datFecVta = Today, and btnSalir later writes that value
        ' back to mdatFecVta.
        datFecVta = If(mdatFecVta = Nothing, Today, mdatFecVta)
        ' The result is 49 characters: 39 from positions 11 to 49 and 10 from positions 100 to
        ' 109. Position n of strVecRep up to 39 is position n+10 of mVecEmp, so position 1 is 11
        ' and position 40 is 100. A shorter mVecEmp gives a shorter string.
        strVecRep = Mid(mVecEmp, 11, 39) & Mid(mVecEmp, 100, 10)
        ' The first two characters of the current directory are its drive. For example, a current
        ' directory of C:\Apps gives "C:\TrfPdv".
        strPathTrfPdv = Mid(CurDir, 1, 2) & "\TrfPdv"
        ' The live connection string is kept here so that btnSalir can restore it after a past
        ' day's database has been installed in its place.
        modstrcnnBDPdvOri = modstrcnnBDPdv
        ' The branch name held before Leer_Suc runs is kept in strNomSucA, and mNomSuc then takes
        ' the strNomSuc left after that call.
        strNomSucA = mNomSuc
        Leer_Suc()
        mNomSuc = strNomSuc
        Exhibe_Emp()
        ' The date picker can't move past today, so only the current day or past days can be
        ' chosen.
        dtpFec.MaxDate = Date.Today
        ' "Enviar a gerente" shows to a manager (mAut 9); the back office has no terminal of its own to flag it.
        btnEnvRepCie.Visible = (mAut = "9")
        ' Resizing comes before CenterToScreen so the form is centred using its new size. When
        ' mRes is not 1, the designer size and position stay.
        If mRes = 1 Then
            Dim clsResize As New claseResizeForm
            clsResize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        ' Any failure while loading the logo or icon is swallowed, so the screen still opens, just
        ' without its logo.
        Try : Dim claLogo As New claseLogoSierra : claLogo.clase_ExhibeLogo() : PicLogo.Image = claLogo.clase_picLogo1c : Me.Icon = claLogo.clase_icon : Catch ex As Exception : End Try
    End Sub

    ''' <summary>
    ''' Leaves the screen as the till's twin does: a past day installed is detached and its files removed, and
    ''' the live database and the sales date come back.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Detaching comes before deleting, because SQL Server holds an attached database's files
        ' open. Both steps run even when no past day was installed.
        Separar_BD()
        Borrar_Bd()
        modstrcnnBDPdv = modstrcnnBDPdvOri      'Recupera referencia completa
        ' This returns the date captured at Load, not the one shown in dtpFec, so browsing past
        ' days leaves the session's sales date unchanged.
        mdatFecVta = datFecVta
        Me.Close()
    End Sub

    ''' <summary>
    ''' "Generar Reportes POS" (in no part): the closing reports the till runs for the manager's e-mail
    ''' (frmPos_ReportesPos' batch, the same eight in the same order), each kept as a PDF under the name
    ''' frmPdv_MenuPrincipal's e-mail of the POS reports attaches (mPdf 1, the viewer's export), without asking.
    ''' </summary>
    Private Sub btnGenRepPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenRepPdf.Click
        ' While bolGenRep is true, the shown report routines open their previews minimized, and
        ' Rep_06 skips its selection dialog.
        bolGenRep = True
        mPdf = 1
        mOpc = 1
        Cursor.Current = Cursors.WaitCursor
        ' intMax matches the eight PerformStep calls below, and it is set before
        ' Parametros_ProgressBar is called.
        intMax = 8
        Parametros_ProgressBar()
        ' Rep_02, Rep_03 and Rep_04 assign modRep and mtipRep again themselves, to "11" with 2, 3
        ' and 9, so the values set on these lines match what they use anyway. Each PerformStep
        ' comes before its report, so the bar advances as that report starts.
        modRep = 11 : mtipRep = 2 : pbar1.PerformStep() : Rep_02()
        modRep = 11 : mtipRep = 3 : pbar1.PerformStep() : Rep_03()
        modRep = 11 : mtipRep = 9 : pbar1.PerformStep() : Rep_04()
        modRep = 11 : mtipRep = 5 : pbar1.PerformStep() : Rep_10()
        modRep = 11 : mtipRep = 6 : pbar1.PerformStep() : Rep_11()
        ' mOpc and mSel are set right before Rep_14. mOpc is changed to 3 before Rep_30 and is not
        ' reset afterwards, so it stays 3 once the batch ends.
        modRep = 6 : mtipRep = 0 : mOpc = 1 : mSel = 1 : pbar1.PerformStep() : Rep_14()
        modRep = 15 : mtipRep = 0 : pbar1.PerformStep() : Rep_27x()
        modRep = 67 : mtipRep = 0 : mOpc = 3 : pbar1.PerformStep() : Rep_30()
        ' mPdf and bolGenRep are put back after the batch, so reports run later from the single
        ' buttons open their previews normally.
        pbar1.Visible = False
        mPdf = 0
        bolGenRep = False
        Cursor.Current = Cursors.Default
        ' The beep signals that all eight reports have finished, because each preview is minimized
        ' during the batch and the user may not see them.
        Beep()
    End Sub

End Class
