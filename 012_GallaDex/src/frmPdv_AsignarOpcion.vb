' Lets the user pick one of three choices by setting mOpc and then closing the form. Load resets
' mOpc to 0, so closing through btnSalir or the window's own close box leaves 0, while btnAbi,
' btnCob and btnTod leave 1, 2 and 3.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Public Class frmPdv_AsignarOpcion
    Inherits System.Windows.Forms.Form

    Dim cnnBDTip As New SqlConnection()
    Dim dapTip As New SqlDataAdapter
    Dim cmdTip As New SqlCommand
    Dim darTip As SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim strTip As String
    Dim intI As Integer
    Private Sub frmPdv_AsignarOpcion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reset first so that a value from an earlier showing of the form never carries over.
        mOpc = 0
        ' Controls are rescaled with mWidht and mHeight only when mRes is exactly 1.
        If mRes = 1 Then
            Dim clase As New claseResizeForm
            clase.ResizeForm(Me, mWidht, mHeight)
        End If

        Dim mLogo As New claseLogoSierra
        mLogo.clase_ExhibeLogo()

        ' Errors from either logo assignment are swallowed so the form still opens without the
        ' image or icon.
        Try
            PicLogo.Image = mLogo.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = mLogo.clase_icon
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnAbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbi.Click
        mOpc = 1
        Me.Close()
    End Sub

    Private Sub btnCob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCob.Click
        mOpc = 2
        Me.Close()
    End Sub

    Private Sub btnTod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTod.Click
        mOpc = 3
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Blank or spaces-only input gives the SQL word NULL; otherwise single quotes are doubled and
    ''' the result is trimmed and quoted, so "O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        '-------------------------------------------------------------------------------
        ' Formatea el string para insertar o actualizar en la BD
        '-------------------------------------------------------------------------------
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
End Class
