' Works as a choice menu: loading resets the shared mOpc to 0, and each button writes its own code
' (1, 2, 3, or 0 for exit) to mOpc before closing. After the form closes, mOpc tells which button
' closed it. Loading also rescales the form when mRes is 1 and shows the logo and icon from
' claseLogoSierra.
Imports System.Data
Imports System.Data.SqlClient
Public Class frmPdv_AsignarRepPlu

    Dim cnnBDTip As New SqlConnection
    Dim dapTip As New SqlDataAdapter
    Dim cmdTip As New SqlCommand
    Dim darTip As SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim strTip As String
    Dim intI As Integer

    Private Sub frmPdv_AsignarRepPlu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mOpc = 0
        If mRes = 1 Then
            Dim objA As New claseResizeForm
            objA.ResizeForm(Me, mWidht, mHeight)
        End If

        Dim objL As New claseLogoSierra
        objL.clase_ExhibeLogo()
        ' Errors while fetching the logo or icon are swallowed, so the form still opens without
        ' them.
        Try
            PicLogo.Image = objL.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = objL.clase_icon
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnCtaAbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtaAbi.Click
        mOpc = 1
        Me.Close()
    End Sub

    Private Sub btnAudCtaAbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudCtaAbi.Click
        mOpc = 2
        Me.Close()
    End Sub

    Private Sub btnGpoPos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGpoPos.Click
        mOpc = 3
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds an SQL literal: blank or all-space input gives NULL, otherwise quotes are doubled,
    ''' then the text is trimmed and wrapped, so " O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

End Class
