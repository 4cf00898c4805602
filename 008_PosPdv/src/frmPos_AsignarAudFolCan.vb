' Written for 008 from 012's twin frmPdv_AsignarAudFolCan: frmPos_ReportesPos.Reports12To14 opens it and reads mOpc.
#Region " Importaciones "

Imports System
Imports System.Math
Imports System.Diagnostics.Process

Imports System.DateTime
Imports System.TimeSpan

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Image

Imports System.Data
Imports System.Data.Sql
Imports Microsoft.Win32

Imports System.Data.SqlClient
Imports System.IO.File
#End Region

Public Class frmPos_AsignarAudFolCan

    Dim cnnBDTip As New SqlConnection
    Dim dapTip As New SqlDataAdapter
    Dim cmdTip As New SqlCommand
    Dim darTip As SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable

    Dim strTip As String
    Dim intI As Integer

#Region "Formularios"


    Private Sub frmPos_AsignarAudFolCan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' mOpc is cleared so that closing from the title bar reports 0, but mSel keeps its
        ' previous value until a button sets it.
        mOpc = 0
        ' -----ResizeForm-----
        If mRes = 1 Then
            ' The form is rescaled to mWidht x mHeight only when mRes is 1.
            Dim smallForm As New claseResizeForm
            smallForm.ResizeForm(Me, mWidht, mHeight)
        End If
        ' -----ResizeForm-----

        'Exhibe Logo
        '---------------------------------------------------
        Dim miLogo As claseLogoSierra
        ' Either logo property may be Nothing when its file is missing. Each assignment is tried
        ' on its own, so a failure in one still lets the other run.
        miLogo = New claseLogoSierra
        miLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = miLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = miLogo.clase_icon
        Catch ex As Exception

        End Try
        'Exhibe Logo
        '---------------------------------------------------

    End Sub

#End Region

#Region "Botones"
    ''' <summary>
    ''' Every button closes the form with mOpc and mSel set to the same number, and the caller reads
    ''' them after Close: 1 here, 2 from btnFolCan, 3 from btnFolModif, 4 from btnAudTie, 5 from
    ''' btnCtaCob.
    ''' </summary>
    Private Sub btnAudCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudCta.Click
        mOpc = 1
        mSel = 1
        Me.Close()
    End Sub

    Private Sub btnFolCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolCan.Click
        mOpc = 2
        mSel = 2
        Me.Close()
    End Sub

    Private Sub btnFolModif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolModif.Click
        mOpc = 3
        mSel = 3
        Me.Close()
    End Sub

    Private Sub btnAudTie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudTie.Click
        mOpc = 4
        mSel = 4
        Me.Close()
    End Sub

    Private Sub btnCtaCob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtaCob.Click
        mOpc = 5
        mSel = 5
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Exit reports 0 in both globals.
        mOpc = 0
        mSel = 0
        Me.Close()
    End Sub

#End Region

#Region "Funciones y procedimientos"
    ''' <summary>
    ''' Quotes a value for SQL text. Blank or whitespace-only input gives the bare word NULL; any
    ''' other value has its single quotes doubled and is trimmed and wrapped, e.g. x'y becomes
    ''' 'x''y'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Microsoft.VisualBasic.Strings.Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function

#End Region
End Class
