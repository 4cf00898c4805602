' Works as a two-option choice menu: loading resets mOpc to 0 and rescales the form when mRes is
' 1. Each button stores 1, 2 or 0 (exit) in mOpc before closing, leaving the pressed button's code
' there.
Imports System.Data
Imports System.Data.SqlClient
Public Class frmPdv_AsignarTarGpoPlu

    Dim cnnBDTip As New SqlConnection
    Dim dapTip As New SqlDataAdapter
    Dim cmdTip As New SqlCommand
    Dim darTip As SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim strTip As String
    Dim intI As Integer

    Private Sub frmPdv_AsignarTarGpoPlu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mOpc = 0
        If mRes = 1 Then
            Dim objA As New claseResizeForm
            objA.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub

    Private Sub btnCtaAbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtaAbi.Click
        mOpc = 1
        Me.Close()
    End Sub

    Private Sub btnAudCtaAbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudCtaAbi.Click
        mOpc = 2
        Me.Close()
    End Sub


    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns NULL for blank or whitespace-only text; otherwise doubles each single quote, trims,
    ''' and wraps in quotes, so "ab'c " becomes 'ab''c'.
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
