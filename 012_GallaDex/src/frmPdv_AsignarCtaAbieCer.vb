''' <summary>
''' Each button stores its option in mOpc (1 to 5, 0 for exit) and closes the form; the caller reads
''' mOpc afterwards.
''' </summary>
Public Class frmPdv_AsignarCtaAbieCer
    Private cnnBDTip As New SqlClient.SqlConnection
    Private dapTip As New SqlClient.SqlDataAdapter
    Private cmdTip As New SqlClient.SqlCommand
    Private darTip As SqlClient.SqlDataReader
    Private dasTip As New DataSet
    Private davTip As New DataView
    Private datTip As New DataTable
    '
    Private strTip As String
    Dim intI As Integer
    '
    Private Sub frmPdv_AsignarCtaAbieCer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    'exhibir el formulario amplificado
    '
    mOpc = 0   'se quedan en esta forma
    '
    If mRes = 1 Then
      Dim lFormResize As New claseResizeForm
      lFormResize.ResizeForm(Me, mWidht, mHeight)
    End If
    '
    ' Código para obtener logo e icono
    Dim lLogoSierra As New claseLogoSierra     ' se crea una instancia de la clase que obtine logo e icono
    lLogoSierra.clase_ExhibeLogo()             'ejecuta el método que busca el logo
    '
    ' Se asigna Logo a PictureBox en el diseño del formulario
    Try
      ' If the logo cannot be read, the image set in the designer stays.
      PicLogo.Image = lLogoSierra.clase_picLogo1c         ' asignar a PicLogo el logo
    Catch ex As Exception
    End Try
    'asignar icono al formulario
    Try
      ' A failure here keeps the form's default icon.
      Me.Icon = lLogoSierra.clase_icon                    ' asigna el icono al formulario
    Catch ex As Exception
    End Try
  End Sub
  Private Sub btnCtaAbi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCtaAbi.Click
    mOpc = 1
    Me.Close()
  End Sub
  Private Sub btnAudCtaAbi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAudCtaAbi.Click
    mOpc = 2
    Me.Close()
  End Sub
  Private Sub btnAudCtaCer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAudCtaCer.Click
    mOpc = 3
    Me.Close()
  End Sub
  Private Sub btnMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMap.Click
    mOpc = 4
    Me.Close()
  End Sub
  Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSalir.Click
    mOpc = 0
    Me.Close()
  End Sub
  ''' <summary>
  ''' Blank or whitespace-only input returns the bare word NULL; otherwise single quotes are doubled
  ''' before trimming and wrapping, so " O'Neil " becomes 'O''Neil'. A Nothing argument throws on
  ''' Trim.
  ''' </summary>
  Private Function PreparaStr(ByVal strValor As String) As String
    'convierte valor a tipo str
    If strValor.Trim = "" Then
      Return "NULL"
    End If
    strValor = Replace(strValor, "'", "''")
    Return "'" & strValor.Trim & "'"
  End Function
  Private Sub btnRei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRei.Click
    mOpc = 5
    Me.Close()
  End Sub

End Class
