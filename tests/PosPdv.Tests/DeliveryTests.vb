' 008 PosPdv: a home-delivery sale behind the licence check (Cuenta → "Domicilio", frmPos_AsignarTelefono): the
' phone is keyed and looked up, the new customer's details are keyed, and "Domicilio" saves the customer and
' hands the account its customer (mCli, mNomCli), the telephone sale (mTel 1) and the sale type (mTip 4).

<Collection("till")>
Public Class DeliveryTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub A_new_phone_customer_is_saved_and_given_to_the_delivery_account()
        Exec(fx.Db, "DELETE FROM PdvCli WHERE PdvCli_Cve = @p0", "5550100200")
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       Dim tmr = AnswerDialogs(seen)
                       Using frm As New PosPdv.frmPos_AsignarTelefono
                           frm.Show()
                           Application.DoEvents()
                           CType(frm.Controls.Find("txtCve", True)(0), TextBox).Text = "5550100200"
                           CallPrivate(frm, "Proceso_Enter")
                           CType(frm.Controls.Find("txtNom", True)(0), TextBox).Text = "CLIENTE EJEMPLO"
                           CType(frm.Controls.Find("txtDom", True)(0), TextBox).Text = "CALLE PRINCIPAL 100"
                           CType(frm.Controls.Find("btnDom", True)(0), Button).PerformClick()
                           Application.DoEvents()
                       End Using
                       tmr.Stop()
                   End Sub)
        Assert.Empty(seen)
        Assert.Equal("CALLE PRINCIPAL 100", CStr(Scalar(fx.Db, "SELECT PdvCli_Dom FROM PdvCli WHERE PdvCli_Cve = @p0", "5550100200")).Trim())
        Assert.Equal("5550100200", CStr(GetGlobal("mCli")))
        Assert.Equal("CLIENTE EJEMPLO", CStr(GetGlobal("mNomCli")))
        Assert.Equal(1, CInt(GetGlobal("mTel")))
        Assert.Equal(4, CInt(GetGlobal("mTip")))
    End Sub
End Class
