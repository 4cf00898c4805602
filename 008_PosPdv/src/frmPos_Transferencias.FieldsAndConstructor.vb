' Declares the constructor, disposal and shared state of a Windows Forms form whose code is split
' across partial class files. Most of the state comes in groups that share a name suffix: one SQL
' Server connection per suffix and, for most suffixes, an adapter, command, data set, data view
' and data table. Every data object is created with New as the form is constructed, so other parts
' of the class can use them without checking for Nothing. None is opened, linked or filled here.
Partial Public Class frmPos_Transferencias
    Inherits Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' In Visual Basic, field initializers run right after MyBase.New returns, so every field below
    ''' already exists when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form release its own resources even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, not from finalization,
            ' and only if the designer created it.
            If disposing AndAlso Not (components Is Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

    Private cnnBDCdxF As New SqlClient.SqlConnection
    ''' <summary>
    ''' Each connection starts closed and is a separate object, so commands on different connections
    ''' do not share a connection.
    ''' </summary>
    Private cnnBDMsg As New SqlClient.SqlConnection
    Private cnnBDCdxP As New SqlClient.SqlConnection
    Private cnnBDCta As New SqlClient.SqlConnection
    Private cnnBDVwCdxF As New SqlClient.SqlConnection
    Private cnnBDVwCdxD As New SqlClient.SqlConnection
    Private cnnBDCdxD As New SqlClient.SqlConnection
    Private cnnBDCtaF As New SqlClient.SqlConnection
    Private cnnBDCtaD As New SqlClient.SqlConnection
    Private cnnBDPlu As New SqlClient.SqlConnection
    Private cnnBDPdv As New SqlClient.SqlConnection
    Private cnnBDSum As New SqlClient.SqlConnection
    Private cnnBDPag As New SqlClient.SqlConnection
    Private cnnBDBas As New SqlClient.SqlConnection
    Private cnnBDBas7 As New SqlClient.SqlConnection

    ''' <summary>
    ''' The five objects in each suffix group stay independent until other code assigns the command,
    ''' connection and table to one another.
    ''' </summary>
    Private dapBas7 As New SqlClient.SqlDataAdapter
    Private dasBas7 As New DataSet
    Private cmdBas7 As New SqlClient.SqlCommand
    Private davBas7 As New DataView
    Private datBas7 As New DataTable

    Private dapBas As New SqlClient.SqlDataAdapter
    Private dasBas As New DataSet
    Private cmdBas As New SqlClient.SqlCommand
    Private davBas As New DataView
    Private datBas As New DataTable

    ''' <summary>
    ''' datTabla and cmdSum have no adapter, data set or view of their own.
    ''' </summary>
    Private datTabla As New DataTable
    Private cmdSum As New SqlClient.SqlCommand

    Private dapCdxF As New SqlClient.SqlDataAdapter
    Private cmdCdxF As New SqlClient.SqlCommand
    Private dasCdxF As New DataSet
    Private davCdxF As New DataView
    Private datCdxF As New DataTable

    Private dapCdxP As New SqlClient.SqlDataAdapter
    Private cmdCdxP As New SqlClient.SqlCommand
    Private dasCdxP As New DataSet
    Private davCdxP As New DataView
    Private datCdxP As New DataTable

    Private dapCta As New SqlClient.SqlDataAdapter
    Private cmdCta As New SqlClient.SqlCommand
    Private dasCta As New DataSet
    Private davCta As New DataView
    Private datCta As New DataTable

    Private dapPag As New SqlClient.SqlDataAdapter
    Private cmdPag As New SqlClient.SqlCommand
    Private dasPag As New DataSet
    Private davPag As New DataView
    Private datPag As New DataTable

    Private dapMsg As New SqlClient.SqlDataAdapter
    Private cmdMsg As New SqlClient.SqlCommand
    Private dasMsg As New DataSet
    Private davMsg As New DataView
    Private datMsg As New DataTable

    Private dapCdxD As New SqlClient.SqlDataAdapter
    Private cmdCdxD As New SqlClient.SqlCommand
    Private dasCdxD As New DataSet
    Private davCdxD As New DataView
    Private datCdxD As New DataTable

    Private dapVwCdxF As New SqlClient.SqlDataAdapter
    Private cmdVwCdxF As New SqlClient.SqlCommand
    Private dasVwCdxF As New DataSet
    Private davVwCdxF As New DataView
    Private datVwCdxF As New DataTable

    Private dapVwCdxD As New SqlClient.SqlDataAdapter
    Private cmdVwCdxD As New SqlClient.SqlCommand
    Private dasVwCdxD As New DataSet
    Private davVwCdxD As New DataView
    Private datVwCdxD As New DataTable

    Private dapCtaF As New SqlClient.SqlDataAdapter
    Private cmdCtaF As New SqlClient.SqlCommand
    Private dasCtaF As New DataSet
    Private davCtaF As New DataView
    Private datCtaF As New DataTable

    Private dapCtaD As New SqlClient.SqlDataAdapter
    Private cmdCtaD As New SqlClient.SqlCommand
    Private dasCtaD As New DataSet
    Private davCtaD As New DataView
    Private datCtaD As New DataTable

    ''' <summary>
    ''' Unlike the other groups, the Pdv group has no data view or data table.
    ''' </summary>
    Private dapPdv As New SqlClient.SqlDataAdapter
    Private cmdPdv As New SqlClient.SqlCommand
    Private dasPdv As New DataSet

    Private dapPlu As New SqlClient.SqlDataAdapter
    Private cmdPlu As New SqlClient.SqlCommand
    Private dasPlu As New DataSet
    Private davPlu As New DataView
    Private datPlu As New DataTable

    Private cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' The declared number is the upper index, so intB3 holds 14 buttons, intB7 holds 3 and btn
    ''' holds 110, and each element starts as Nothing.
    ''' </summary>
    Private intB3(13) As Button
    Private intB7(2) As Button
    Private btn(109) As Button
    ''' <summary>
    ''' intMaxRep starts at 27 and is not marked constant, so other code can change it.
    ''' </summary>
    Private intMaxRep As Integer = 27


#End Region

End Class
