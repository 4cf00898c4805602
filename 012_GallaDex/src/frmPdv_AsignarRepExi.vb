' A dialog that asks the user to pick one of five options and reports the choice through the
' shared mOpc value, which the caller reads after the form closes. Load resets mOpc to 0 and
' applies resizing, logo and icon. Each option button stores its own code from 1 to 5 and closes
' the form, while Salir stores 0.
Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing
Imports Microsoft.Win32
Public Class frmPdv_AsignarRepExi
    Dim cnnBDTip As New SqlConnection         'Objeto de tipo conexión
    Dim dapTip As New SqlDataAdapter          'Adaptador
    Dim cmdTip As New SqlCommand              'Define un comando
    Dim darTip As SqlDataReader               'Datareader
    Dim dasTip As New DataSet                 'Dataset
    Dim davTip As New DataView                'Dataview
    Dim datTip As New DataTable               'Datatable
    Dim strTip As String
    Dim intI As Integer

    Private Sub frmPdv_AsignarRepExi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set to 0 first so that closing the window any other way also reports 0, the same code as
        ' Salir.
        mOpc = 0
        ' The form is scaled to mWidht and mHeight only when mRes is 1.
        If mRes = 1 Then
            Dim instResizeForm As New claseResizeForm
            instResizeForm.ResizeForm(Me, mWidht, mHeight)
        End If
        Dim Instance As New claseLogoSierra
        Instance.clase_ExhibeLogo()

        ' Errors loading the logo or icon are ignored so the form still opens without them.
        Try
            PicLogo.Image = Instance.clase_picLogo1c
        Catch ex As Exception
        End Try


        Try
            Me.Icon = Instance.clase_icon
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVta.Click
        ' The caller can tell the options apart only by this number, so each button must keep a
        ' distinct code.
        mOpc = 1
        Me.Close()
    End Sub

    Private Sub btnExi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExi.Click
        mOpc = 2
        Me.Close()
    End Sub

    Private Sub btnExiTod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExiTod.Click
        mOpc = 3
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        mOpc = 4
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        mOpc = 5
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        'Verifica si el valor tiene comiilas simples (') y las duplica para las dars de alta SQL
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function


    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim newMensaje As New frmPdv_Mensaje()
        newMensaje.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        newMensaje.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

End Class
