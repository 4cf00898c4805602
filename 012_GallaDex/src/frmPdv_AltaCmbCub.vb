''' <summary>
''' The bucket-combo screens AltaPlu opens for a combo PLU (chkCmbCub, with chkCmbCubPro, with chkPromo50):
''' the caller puts the PLU in mDesCmb and its formula in mForCmb, and after the dialog writes mForCmb back
''' to the long name, which its Validar_CmbCub / Validar_CmbCubPro then check. Each edits the formula in the
''' structure its check reads: board;quantity ("015;10"), by product also ";plu" ("015;10;12345").
''' Written from the caller and those checks.
''' </summary>
Public Class frmPdv_AltaCmbCub
    Inherits System.Windows.Forms.Form

    Friend lblDes As New Label
    Friend WithEvents txtTab As New TextBox With {.MaxLength = 3}
    Friend WithEvents txtCan As New TextBox With {.MaxLength = 2}
    Friend WithEvents txtPlu As New TextBox With {.MaxLength = 5}
    Friend WithEvents btnOk As New Button With {.Text = "Aceptar"}
    Friend WithEvents btnCerrar As New Button With {.Text = "Cancelar"}
    Private ReadOnly bolPro As Boolean

    Public Sub New()
        Me.New("Combo de cubetas", False)
    End Sub

    Protected Sub New(ByVal strTitulo As String, ByVal bolPorProducto As Boolean)
        bolPro = bolPorProducto
        Text = strTitulo
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(430, 200)
        lblDes.SetBounds(10, 10, 410, 22)
        Controls.Add(lblDes)
        Dim y = 42
        For Each par In {New KeyValuePair(Of String, TextBox)("Tablero", txtTab), New KeyValuePair(Of String, TextBox)("Cantidad", txtCan), New KeyValuePair(Of String, TextBox)("Plu", txtPlu)}
            If par.Value Is txtPlu AndAlso Not bolPro Then Exit For
            Controls.Add(New Label With {.Text = par.Key, .Left = 10, .Top = y + 3, .Width = 90})
            par.Value.SetBounds(105, y, 70, 22)
            Controls.Add(par.Value)
            y += 32
        Next
        btnOk.SetBounds(200, 145, 100, 45) : btnCerrar.SetBounds(310, 145, 100, 45)
        Controls.AddRange({btnOk, btnCerrar})
        AcceptButton = btnOk : CancelButton = btnCerrar
    End Sub

    Private Sub frmPdv_AltaCmbCub_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lblDes.Text = mDesCmb
        Dim strPar() = Split(If(mForCmb, ""), ";")
        txtTab.Text = strPar(0).Trim
        If strPar.Length > 1 Then txtCan.Text = strPar(1).Trim
        If strPar.Length > 2 Then txtPlu.Text = strPar(2).Trim
    End Sub

    ''' <summary>The formula as the caller's check reads it: 3-digit board ; 2-digit quantity [; PLU].</summary>
    Friend Function Formula() As String
        Dim strFor = StrDup(Math.Max(0, 3 - Len(txtTab.Text.Trim)), "0") & txtTab.Text.Trim & ";" &
                     StrDup(Math.Max(0, 2 - Len(txtCan.Text.Trim)), "0") & txtCan.Text.Trim
        If bolPro Then strFor &= ";" & txtPlu.Text.Trim
        Return strFor
    End Function

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        mForCmb = Formula()
        Close()
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub
End Class

''' <summary>Combo de cubetas por producto: board;quantity;PLU.</summary>
Public Class frmPdv_AltaCmbCubPro
    Inherits frmPdv_AltaCmbCub
    Public Sub New()
        MyBase.New("Combo de cubetas por producto", True)
    End Sub
End Class

''' <summary>Combo de cubetas por producto con descuento (promoción 50%): the same formula.</summary>
Public Class frmPdv_AltaCmbCubProDsc
    Inherits frmPdv_AltaCmbCub
    Public Sub New()
        MyBase.New("Combo de cubetas con descuento", True)
    End Sub
End Class
