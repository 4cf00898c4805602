' Shows a menu whose buttons store a choice code (1 to 5, or 0 for exit) in mOpc, a variable not
' declared in this form, and then close the form. Load sets mOpc to 0 first, resizes the form when
' mRes is 1, and applies a logo picture and icon.
Imports System.Data.SqlClient
Imports System.Math
Public Class frmPdv_AsignarEst

    Dim cnnBDTip As New SqlConnection

    Dim dapTip As New SqlDataAdapter
    Dim cmdTip As New SqlCommand
    Dim darTip As SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim strTip As String
    Dim intI As Integer
    '
    Private Sub frmPdv_AsignarEst_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Starting at 0 means closing the window without pressing a button reads the same as
        ' btnSalir.
        mOpc = 0

        If mRes = 1 Then
            Dim oResizeForm As New claseResizeForm
            oResizeForm.ResizeForm(Me, mWidht, mHeight)
        End If

        Dim oLogo As New claseLogoSierra
        oLogo.clase_ExhibeLogo()

        ' Empty catches let the form open with its designer image or icon if the logo class fails.
        Try
            Me.PicLogo.Image = oLogo.clase_picLogo1c
        Catch exc As Exception
        End Try
        '
        Try
            Me.Icon = oLogo.clase_icon
        Catch exc As Exception
        End Try

    End Sub

    Private Sub btn30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn30.Click
        mOpc = 1
        Me.Close()

    End Sub

    Private Sub btnCompVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompVta.Click
        mOpc = 2
        Me.Close()

    End Sub

    Private Sub btnRepEje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepEje.Click
        mOpc = 3
        Me.Close()

    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()

    End Sub

    ''' <summary>
    ''' Turns blank text into the bare SQL literal NULL; otherwise doubles single quotes and wraps
    ''' the trimmed text, so " O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim() = "" Then
            Return "NULL"
        End If
        '
        strValor = Replace(strValor, "'", "''")
        '
        Return "'" + strValor.Trim() + "'"

    End Function


    Private Sub btnGraVtaSem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraVtaSem.Click
        mOpc = 4
        Me.Close()


    End Sub

    Private Sub btnGraVtaMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraVtaMes.Click
        mOpc = 5
        Me.Close()

    End Sub
End Class
