' Written for 008 from 012's twin frmPdv_AsignarCanc: the reports open it and read mOpc.
Public Class FrmPos_AsignarCanc
 Dim cnnBDTip As New SqlClient.SqlConnection
 Dim dapTip As New SqlClient.SqlDataAdapter
 Dim cmdTip As New SqlClient.SqlCommand
 Dim darTip As SqlClient.SqlDataReader
 Dim dasTip As New DataSet
 Dim davTip As New DataView
 Dim datTip As New DataTable
 Dim strTip As String
 Dim intI As Integer

 ''' <summary>
 ''' mOpc is cleared first, so closing the box from its title bar reports 0 just as btnSalir does;
 ''' the form is rescaled to mWidht x mHeight only when mRes is 1.
 ''' </summary>
 Private Sub FrmPos_AsignarCanc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
  mOpc = 0
  If mRes = 1 Then
   Dim Forma As New claseResizeForm
   Forma.ResizeForm(Me, mWidht, mHeight)
  End If

  ' The logo properties can each be Nothing; each assignment is tried on its own, so a failure in
  ' one still lets the other run.
  Dim logo As New claseLogoSierra
  logo.clase_ExhibeLogo()
  Try
   PicLogo.Image = logo.clase_picLogo1c
  Catch ex As Exception
  End Try
  Try
   Me.Icon = logo.clase_icon
  Catch ex As Exception
  End Try
 End Sub


 ''' <summary>
 ''' The caller reads mOpc after Close: 1 here, 2 from btnCob, 0 from btnSalir.
 ''' </summary>
 Private Sub btnAbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbi.Click
  mOpc = 1
  Me.Close()
 End Sub

 Private Sub btnCob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCob.Click
  mOpc = 2
  Me.Close()
 End Sub

 Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
  mOpc = 0
  Me.Close()
 End Sub

 Private Function PreparaStr(ByVal strValor As String) As String
  If strValor.Trim = "" Then Return "NULL"

  strValor = Replace(strValor, "'", "''")
  Return "'" & strValor.Trim & "'"
 End Function
End Class
