' The same modal choice dialog without a checkbox: loading resets the shared mOpc to 0, and
' btnCor, btnPag and btnSalir set it to 1, 2 and 0 and close, so mOpc holds the choice once the
' form is gone.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Public Class frmPdv_AsignarRepEmp
    Dim cnnBDTip As New SqlConnection
    Dim dapTip As New SqlDataAdapter
    Dim cmdTip As New SqlCommand
    Dim darTip As SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim strTip As String
    Dim intI As Integer

    Private Sub frmPdv_AsignarRepEmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Resetting here makes a close through the window frame read the same as btnSalir.
        mOpc = 0
        'Resolucion de Pantalla
        If mRes = 1 Then
            Dim oRes As New claseResizeForm
            oRes.ResizeForm(Me, mWidht, mHeight)
        End If

        Dim frmPdv_AsignarRepEmp_LogoSierra As New claseLogoSierra
        frmPdv_AsignarRepEmp_LogoSierra.clase_ExhibeLogo()
        ' A logo or icon that fails to load does not stop the form from opening, because the
        ' exception is dropped.
        Try
            PicLogo.Image = frmPdv_AsignarRepEmp_LogoSierra.clase_picLogo1c
        Catch exc As Exception
        End Try
        Try
            Me.Icon = frmPdv_AsignarRepEmp_LogoSierra.clase_icon
        Catch exc As Exception
        End Try

    End Sub

    Private Sub btnCor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCor.Click
        mOpc = 1
        Me.Close()
    End Sub

    Private Sub btnPag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPag.Click
        mOpc = 2
        Me.Close()
    End Sub


    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Whitespace-only text yields NULL; otherwise single quotes are doubled and the trimmed
        ' text quoted, so "it's " becomes 'it''s'.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            Dim cad As String
            cad = Replace(strValor, "'", "''")
            Return "'" & cad.Trim & "'"
        End If
    End Function

End Class
