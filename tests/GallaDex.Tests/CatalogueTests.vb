' 012 GallaDex, menu Altas (behind the start's licence check): the Upc/Sku screen (frmPdv_AltaSku, also mode 4
' of the till) saves a new Upc/Sku into PdvSku through its own save routine, and refuses one with no description.
Imports System.Windows.Forms

<Collection("galladex")>
Public Class CatalogueTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    Private Function SaveSku(cve As String, nomL As String) As List(Of String)
        SetStart(fx)
        SetGlobal("mVecPdv", StrDup(250, "0"))
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       Dim tmr = CloseDialogs(seen)
                       Dim frm As New GallaDex.frmPdv_AltaSku
                       frm.Show()
                       Application.DoEvents()
                       Member(Of TextBox)(frm, "txtCve").Text = cve
                       ' Enter on the key reads it (txtCve_KeyDown): a new one opens the fields.
                       CallPrivate(frm, "Proceso_Cve")
                       Application.DoEvents()
                       Member(Of TextBox)(frm, "txtNomL").Text = nomL
                       Member(Of TextBox)(frm, "txtNomC").Text = Left(nomL, 10)
                       Member(Of TextBox)(frm, "txtPre").Text = "25.50"
                       CallPrivate(frm, "Proceso_grabar")
                       Application.DoEvents()
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
        Return seen
    End Function

    <Fact>
    Public Sub A_new_upc_sku_is_saved_in_PdvSku()
        Exec(fx.Db, "DELETE PdvSku WHERE PdvSku_Cve = @p0", "7501000000017")
        Dim seen = SaveSku("7501000000017", "AGUA NATURAL 600 ML")
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvSku_NomL, PdvSku_Pre FROM PdvSku WHERE PdvSku_Cve = '7501000000017'")
        Assert.True(t.Rows.Count = 1, "no PdvSku row; messages: " & String.Join(" | ", seen))
        Assert.Equal("AGUA NATURAL 600 ML", CStr(t.Rows(0)(0)).Trim)
        Assert.Equal(25.5D, CDec(t.Rows(0)(1)))
    End Sub

    <Fact>
    Public Sub An_upc_sku_without_description_is_refused()
        Exec(fx.Db, "DELETE PdvSku WHERE PdvSku_Cve = @p0", "7501000000024")
        SaveSku("7501000000024", "")
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvSku WHERE PdvSku_Cve = @p0", "7501000000024")))
    End Sub
End Class
