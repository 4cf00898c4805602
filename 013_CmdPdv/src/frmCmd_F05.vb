' Holds the form's disposal logic and its instance state: SqlDataReader and String fields declared
' in pairs, working fields for times, counters and flags, two constants, and a raw-input reference
' that cannot be reassigned once set.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.IO.Ports
Imports RawInput_dll

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCmd_F05
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose call, when disposing is True;
            ' during finalization other managed objects may already have been collected.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form still releases its resources even if disposing
            ' the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Dessarrollo F04"
    ''' <summary>
    ''' Dim at class level makes these fields Private. Readers and strings come in pairs that share
    ''' a suffix, and the Cdx group alone has eleven pairs.
    ''' </summary>
    Dim darPdv As SqlDataReader
    Dim strPdv As String
    '
    Dim darImp As SqlDataReader
    Dim strImp As String
    '
    Dim strCon As String
    '
    Dim darCtas As SqlDataReader
    Dim strCtas As String
    '
    Dim darNot As SqlDataReader
    Dim strNot As String
    '
    Dim darCdx As SqlDataReader
    Dim strCdx As String
    ' 
    Dim darCdx1 As SqlDataReader
    Dim strCdx1 As String
    '
    Dim darCdx2 As SqlDataReader
    Dim strCdx2 As String
    '
    Dim darCdx3 As SqlDataReader
    Dim strCdx3 As String
    '
    Dim darCdx4 As SqlDataReader
    Dim strCdx4 As String
    '
    Dim darCdx5 As SqlDataReader
    Dim strCdx5 As String
    '
    Dim darCdx6 As SqlDataReader
    Dim strCdx6 As String
    '
    Dim darCdx7 As SqlDataReader
    Dim strCdx7 As String
    '
    Dim darCdx8 As SqlDataReader
    Dim strCdx8 As String
    '
    Dim darCdx9 As SqlDataReader
    Dim strCdx9 As String
    '
    Dim darCdx10 As SqlDataReader
    Dim strCdx10 As String
    '
    Dim strDatos As String
    '
    Dim strPath As String
    '
    Dim strSft As String
    Dim strPF As String
    Dim strVerFec As String
    Dim strVerNum As String
    Dim strAdj As String
    Dim strCta As String
    Dim strPos As String
    Dim strHor As String
    Dim strMin As String
    Dim strTie As String
    Dim intK As Integer
    Dim intCve As Integer
    Dim intCmd As Integer
    Dim intHor As Integer
    Dim intMin As Integer
    Dim intBtn As Integer
    Dim intG As Integer
    Dim intCan As Integer
    Dim intTip As Integer
    Dim datFec As Date
    ''' <summary>
    ''' One As clause types all three names, so each of them is a String.
    ''' </summary>
    Dim strFecBorG, strHorG, strNomTip As String
    Dim Respuesta As Object
    Dim bolSonRec As Boolean
    Dim bolPriVez As Boolean
    Dim strSonido As String
    Dim strSonido1 As String
    Dim strMsgLog As String
    Dim strEmp As String
    Dim strNomC As String
    ''' <summary>
    ''' Both names share the As clause, so each is an Integer.
    ''' </summary>
    Dim intSon1, intK2 As Integer
    Dim intNumCmd As Integer
    Dim intSelectedRow As Integer
    Dim intSelectedRow2 As Integer
    Dim intBtnX As Integer
    Dim bolPage As Boolean
    Dim bolRecall As Boolean
#End Region
    ''' <summary>
    ''' A Const is implicitly Shared, so every instance of the form sees the same value of 5.
    ''' </summary>
    Const numCtas As Integer = 5

    Private Const CaptureOnlyInForeground As Boolean = False

    ''' <summary>
    ''' ReadOnly allows this reference to be assigned only in its initializer or in a constructor of
    ''' this class.
    ''' </summary>
    Private ReadOnly _rawinput As RawInput
End Class
