' 012 GallaDex behind the start's licence check: the routing screen (frmPdv_AltaEnrutamiento) writes a
' terminal/PLU route with its printers into PdvRef, and the parameters screen (frmPdv_ManParametros) reads PdvPrm
' on opening and writes the exchange rate and the options vector back.
Imports System.Windows.Forms

<Collection("galladex")>
Public Class MaintenanceTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub A_route_is_saved_with_its_printers()
        SetStart(fx)
        SetGlobal("modOpciones", StrDup(100, "1"))
        Exec(fx.Db, "DELETE PdvRef WHERE PdvRef_Cve = @p0", "0312345")
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       Dim tmr = CloseDialogs(seen)
                       Dim frm As New GallaDex.frmPdv_AltaEnrutamiento
                       frm.Show()
                       Application.DoEvents()
                       Member(Of TextBox)(frm, "txtPos").Text = "03"
                       Member(Of TextBox)(frm, "txtPlu").Text = "12345"
                       Member(Of TextBox)(frm, "txtImp").Text = "002"
                       Member(Of TextBox)(frm, "txtImpA2").Text = "7"
                       CallPrivate(frm, "Grabar_plu")
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvRef_Pos, PdvRef_Plu, PdvRef_Imp, PdvRef_VecImp FROM PdvRef WHERE PdvRef_Cve = '0312345'")
        Assert.True(t.Rows.Count = 1, "no route; messages: " & String.Join(" | ", seen))
        Assert.Equal("03", CStr(t.Rows(0)(0)).Trim)
        Assert.Equal("002", CStr(t.Rows(0)(2)).Trim)
        ' The second additional printer sits at position 6 of the vector, padded to three digits.
        Assert.Equal("007", Mid(CStr(t.Rows(0)(3)), 6, 3))
    End Sub

    <Fact>
    Public Sub The_parameters_screen_reads_PdvPrm_and_saves_the_exchange_rate_and_options()
        SetStart(fx)
        ' A configured branch: minutes for the yellow/red marks within the screen's range (1 to 120).
        Exec(fx.Db, "UPDATE PdvPrm SET PdvPrm_Tca = @p0, PdvPrm_VecPdv = @p1, PdvPrm_Min1 = 60, PdvPrm_Min2 = 120 WHERE PdvPrm_Cve = '0001'", 17.5D, StrDup(250, "0"))
        Dim seen As New List(Of String)
        Dim shownTc As String = Nothing
        OnUiThread(Sub()
                       Dim tmr = CloseDialogs(seen)
                       Dim frm As New GallaDex.frmPdv_ManParametros
                       frm.Show()
                       Application.DoEvents()
                       shownTc = Member(Of TextBox)(frm, "txtTc").Text
                       Member(Of TextBox)(frm, "txtTc").Text = "18.25"
                       Member(Of CheckBox)(frm, "chkCieAut").Checked = True
                       CallPrivate(frm, "Grabar_parametros")
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
        Assert.Equal("17.5000", shownTc)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvPrm_Tca, PdvPrm_VecPdv FROM PdvPrm WHERE PdvPrm_Cve = '0001'")
        Assert.Equal(18.25D, CDec(t.Rows(0)(0)))
        ' "Cierre automático" is position 5 of the options vector (Exhibe_parametros reads it from there).
        Assert.Equal("1", Mid(CStr(t.Rows(0)(1)), 5, 1))
    End Sub
End Class
