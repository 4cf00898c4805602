' Runs a small choice dialog that loads with the shared option mOpc reset to 0, optionally resizes
' itself, and shows the logo and icon. Each button sets mOpc, and for the two report buttons also
' mtipRep, before closing, so the caller reads the choice from those values.
Imports System.Data
Imports System.Data.SqlClient
Public Class frmPdv_AsignarVtaDia
    Dim cnnBDTip As New SqlClient.SqlConnection

    Dim dapTip As New SqlClient.SqlDataAdapter
    Dim cmdTip As New SqlClient.SqlCommand
    Dim darTip As SqlClient.SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim strTip As String
    Dim intI As Integer

    Private Sub frmPdv_AsignarVtaDia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starting at 0 means any close that skips the two report buttons leaves mOpc at 0.
        mOpc = 0
        If mRes = 1 Then
            Dim clsResizeForm As New claseResizeForm
            clsResizeForm.ResizeForm(Me, mWidht, mHeight)
        End If
        Dim oLogo As New claseLogoSierra
        oLogo.clase_ExhibeLogo()
        ' The logo and icon are guarded separately, so a failure on one does not stop the other or
        ' the load.
        Try
            PicLogo.Image = oLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = oLogo.clase_icon
        Catch ex As Exception
        End Try
        Exit Sub
    End Sub
    Private Sub btnAudCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudCta.Click
        mOpc = 1
        mtipRep = 0
        ' mtipRep ends as 2 only when chkEsp is ticked, otherwise 0.
        If chkEsp.Checked Then
            mtipRep = 2
        End If
        Me.Close()
    End Sub
    Private Sub btnFolCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolCan.Click
        mOpc = 2
        mtipRep = 0
        ' This button gives mtipRep 1 when chkSolCms is ticked, otherwise 0.
        If chkSolCms.Checked Then
            mtipRep = 1
        End If
        Me.Close()
    End Sub
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only text becomes the unquoted literal NULL; otherwise quotes are
        ' doubled and the trimmed text is wrapped, so " O'Ray " gives 'O''Ray'.
        If strValor.Trim() = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")
    End Function

End Class
