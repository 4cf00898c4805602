' Dialog that stores a code for the pressed option button in mSelEs and closes; loading clears
' mOpc and sets size, logo and icon.
Imports System.Data.SqlClient

Public Class frmPdv_AsignarOpcionEfe
    Dim intI As Integer
    Private Sub frmPdv_AsignarOpcionEfe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' mOpc is cleared on every load; the form is resized to mWidht and mHeight only when mRes
        ' equals 1.
        mOpc = 0
        If mRes = 1 Then
            Dim objResizeForm As New claseResizeForm 'Ajustar el formulario

            objResizeForm.ResizeForm(Me, mWidht, mHeight)
        End If

        Dim objLogoSierra As New claseLogoSierra
        objLogoSierra.clase_ExhibeLogo()


        ' Logo and icon errors are swallowed, so the form still opens without them.
        Try
            Me.PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try

        ' Icono o logotipo pequeño de la aplicación

        Try
            Me.Icon = objLogoSierra.clase_icon
        Catch ex As Exception

        End Try

    End Sub
    Private Sub btnSal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSal.Click
        mSelEs = 1
        Me.Close()
    End Sub

    Private Sub btnEnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnt.Click
        mSelEs = 2
        Me.Close()
    End Sub

    Private Sub btnEntSal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEntSal.Click
        mSelEs = 3
        Me.Close()
    End Sub

    Private Sub btnEfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEfe.Click
        mSelEs = 4
        Me.Close()
    End Sub

    ''' <summary>
    ''' The other buttons set codes 1 to 5; this one sets 0.
    ''' </summary>
    Private Sub btnTod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTod.Click
        mSelEs = 0
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mSelEs = 5
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds a SQL literal: blank or whitespace-only input gives the bare word NULL, otherwise
    ''' single quotes are doubled and the trimmed text is wrapped, so " it's " becomes 'it''s'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

End Class
