' Declares the per-instance state of a Windows Forms form: dozens of SQL Server connections and,
' for most short names, a matching adapter, dataset, command, view and table, all created empty
' when the form is constructed. None of the connections gets a connection string or is opened
' here, so any code that queries through them must set them up first. Alongside the data objects
' it holds button and label arrays, decimal totals, folder paths built from the drive of the
' current directory, a report document, a scale object and several stopwatches. The constructor
' builds the designer controls after these initializers have run, and Dispose releases the
' designer's component container before the base form finishes its own cleanup.
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Private cnnBDPdv As New System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' Each connection field, like the one just above, is a separate SqlConnection that starts
    ''' closed and with no connection string. It can be used only after code assigns
    ''' ConnectionString and calls Open, and each one stays open independently of the others until
    ''' it is closed.
    ''' </summary>
    Private cnnBDCxc As New System.Data.SqlClient.SqlConnection
    Private cnnBDTbt As New System.Data.SqlClient.SqlConnection
    Private cnnBDCon As New System.Data.SqlClient.SqlConnection
    Private cnnBDSku As New System.Data.SqlClient.SqlConnection
    Private cnnBDIva2 As New System.Data.SqlClient.SqlConnection
    Private cnnBDInv As New System.Data.SqlClient.SqlConnection
    Private cnnBDFol As New System.Data.SqlClient.SqlConnection
    Private cnnBDPlu As New System.Data.SqlClient.SqlConnection
    Private cnnBDTab As New System.Data.SqlClient.SqlConnection
    Private cnnBDCdx As New System.Data.SqlClient.SqlConnection
    Private cnnBDCdx2 As New System.Data.SqlClient.SqlConnection
    Private cnnBDCdx3 As New System.Data.SqlClient.SqlConnection
    Private cnnBDCdxT As New System.Data.SqlClient.SqlConnection
    Private cnnBDNot As New System.Data.SqlClient.SqlConnection
    Private cnnBDDsc As New System.Data.SqlClient.SqlConnection
    Private cnnBDCli As New System.Data.SqlClient.SqlConnection
    Private cnnBDFir As New System.Data.SqlClient.SqlConnection
    Private cnnBDCta As New System.Data.SqlClient.SqlConnection
    Private cnnBDTkn As New System.Data.SqlClient.SqlConnection
    Private cnnBDUno As New System.Data.SqlClient.SqlConnection
    Private cnnBDTip As New System.Data.SqlClient.SqlConnection
    Private cnnBDSum As New System.Data.SqlClient.SqlConnection
    Private cnnBDCdxN As New System.Data.SqlClient.SqlConnection
    Private cnnBDPro As New System.Data.SqlClient.SqlConnection
    Private cnnBDEmp6 As New System.Data.SqlClient.SqlConnection
    Private cnnBDCer As New System.Data.SqlClient.SqlConnection
    Private cnnBDPun As New System.Data.SqlClient.SqlConnection
    Private cnnBDTpo As New System.Data.SqlClient.SqlConnection
    Private cnnBDCtaV As New System.Data.SqlClient.SqlConnection
    Private cnnBDBas As New System.Data.SqlClient.SqlConnection
    Private cnnBDCdxO As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpe As New System.Data.SqlClient.SqlConnection
    Private cnnBDEmp As New System.Data.SqlClient.SqlConnection
    Private cnnBDCdxC As New System.Data.SqlClient.SqlConnection
    Private cnnBDPag As New System.Data.SqlClient.SqlConnection
    Private cnnBDMpa As New System.Data.SqlClient.SqlConnection

    ''' <summary>
    ''' From here on, most names get five objects: an adapter, a dataset, a command, a view and a
    ''' table. They start unlinked. The command has no connection or text, the adapter has no
    ''' SelectCommand, and the view has no Table. A DataView here therefore shows zero rows until a
    ''' table is assigned to it.
    ''' </summary>
    Private dapCer As New System.Data.SqlClient.SqlDataAdapter
    Private dasCer As New System.Data.DataSet
    Private cmdCer As New System.Data.SqlClient.SqlCommand
    Private davCer As New System.Data.DataView
    Private datCer As New System.Data.DataTable

    Private dapPag As New System.Data.SqlClient.SqlDataAdapter
    Private dasPag As New System.Data.DataSet
    Private cmdPag As New System.Data.SqlClient.SqlCommand
    Private davPag As New System.Data.DataView
    Private datPag As New System.Data.DataTable
    ''' <summary>
    ''' cmdFol and dapFol break the five-object pattern, because no dataset, view or table carries
    ''' the Fol name. Likewise cmdInv stands alone, so any results from these must be read or filled
    ''' into other objects.
    ''' </summary>
    Private cmdFol As New System.Data.SqlClient.SqlCommand
    Private dapFol As New System.Data.SqlClient.SqlDataAdapter
    Private cmdInv As New System.Data.SqlClient.SqlCommand
    Private cmdSum As New System.Data.SqlClient.SqlCommand
    Private davSum As New System.Data.DataView
    Private datSum As New System.Data.DataTable
    Private dapSum As New System.Data.SqlClient.SqlDataAdapter
    Private dasSum As New System.Data.DataSet

    Private dapEmp As New System.Data.SqlClient.SqlDataAdapter
    Private cmdEmp As New System.Data.SqlClient.SqlCommand
    Private dasEmp As New System.Data.DataSet
    Private davEmp As New System.Data.DataView
    Private datEmp As New System.Data.DataTable

    Private dapCtaV As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCtaV As New System.Data.SqlClient.SqlCommand
    Private dasCtaV As New System.Data.DataSet
    Private davCtaV As New System.Data.DataView
    Private datCtaV As New System.Data.DataTable

    Private dapCdxC As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdxC As New System.Data.SqlClient.SqlCommand
    Private dasCdxC As New System.Data.DataSet
    Private davCdxC As New System.Data.DataView
    Private datCdxC As New System.Data.DataTable

    Private dapImp As New System.Data.SqlClient.SqlDataAdapter
    Private cmdImp As New System.Data.SqlClient.SqlCommand
    Private dasImp As New System.Data.DataSet
    Private davImp As New System.Data.DataView
    Private datImp As New System.Data.DataTable

    Private dapPep As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPep As New System.Data.SqlClient.SqlCommand
    Private dasPep As New System.Data.DataSet
    Private davPep As New System.Data.DataView
    Private datPep As New System.Data.DataTable

    Private dapIva As New System.Data.SqlClient.SqlDataAdapter
    Private cmdIva As New System.Data.SqlClient.SqlCommand
    Private dasIva As New System.Data.DataSet
    Private davIva As New System.Data.DataView
    Private datIva As New System.Data.DataTable

    Private dapIva2 As New System.Data.SqlClient.SqlDataAdapter
    Private cmdIva2 As New System.Data.SqlClient.SqlCommand
    Private dasIva2 As New System.Data.DataSet
    Private davIva2 As New System.Data.DataView
    Private datIva2 As New System.Data.DataTable

    Private dapIvas As New System.Data.SqlClient.SqlDataAdapter
    Private cmdIvas As New System.Data.SqlClient.SqlCommand
    Private dasIvas As New System.Data.DataSet
    Private davIvas As New System.Data.DataView
    Private datIvas As New System.Data.DataTable

    Private dapPun As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPun As New System.Data.SqlClient.SqlCommand
    Private dasPun As New System.Data.DataSet
    Private davPun As New System.Data.DataView
    Private datPun As New System.Data.DataTable

    Private dapSku As New System.Data.SqlClient.SqlDataAdapter
    Private cmdSku As New System.Data.SqlClient.SqlCommand
    Private dasSku As New System.Data.DataSet
    Private davSku As New System.Data.DataView
    Private datSku As New System.Data.DataTable

    Private dapCli As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCli As New System.Data.SqlClient.SqlCommand
    Private dasCli As New System.Data.DataSet
    Private davCli As New System.Data.DataView
    Private datCli As New System.Data.DataTable

    Private dapEmp6 As New System.Data.SqlClient.SqlDataAdapter
    Private dasEmp6 As New System.Data.DataSet
    Private cmdEmp6 As New System.Data.SqlClient.SqlCommand
    Private davEmp6 As New System.Data.DataView
    Private datEmp6 As New System.Data.DataTable

    Private dapCon As New System.Data.SqlClient.SqlDataAdapter
    Private dasCon As New System.Data.DataSet
    Private cmdCon As New System.Data.SqlClient.SqlCommand
    Private davCon As New System.Data.DataView
    Private datCon As New System.Data.DataTable

    Private dapFir As New System.Data.SqlClient.SqlDataAdapter
    Private cmdFir As New System.Data.SqlClient.SqlCommand
    Private dasFir As New System.Data.DataSet
    Private davFir As New System.Data.DataView
    Private datFir As New System.Data.DataTable

    Private dapUno As New System.Data.SqlClient.SqlDataAdapter
    Private cmdUno As New System.Data.SqlClient.SqlCommand
    Private dasUno As New System.Data.DataSet
    Private davUno As New System.Data.DataView
    Private datUno As New System.Data.DataTable

    Private dapCodBar As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCodBar As New System.Data.SqlClient.SqlCommand
    Private dasCodBar As New System.Data.DataSet
    Private davCodBar As New System.Data.DataView
    Private datCodBar As New System.Data.DataTable

    Private dapPlu As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPlu As New System.Data.SqlClient.SqlCommand
    Private dasPlu As New System.Data.DataSet
    Private davPlu As New System.Data.DataView
    Private datPlu As New System.Data.DataTable
    ''' <summary>
    ''' davCat is an extra view placed beside the Plu group, with no adapter, command or table of
    ''' its own name. It shows nothing until its Table is set.
    ''' </summary>
    Private davCat As New System.Data.DataView

    Private dapRef As New System.Data.SqlClient.SqlDataAdapter
    Private cmdRef As New System.Data.SqlClient.SqlCommand
    Private dasRef As New System.Data.DataSet
    Private davRef As New System.Data.DataView
    Private datRef As New System.Data.DataTable

    Private dapTab As New System.Data.SqlClient.SqlDataAdapter
    Private cmdTab As New System.Data.SqlClient.SqlCommand
    Private dasTab As New System.Data.DataSet
    Private davTab As New System.Data.DataView
    Private datTab As New System.Data.DataTable

    Private dapTbt As New System.Data.SqlClient.SqlDataAdapter
    Private cmdTbt As New System.Data.SqlClient.SqlCommand
    Private dasTbt As New System.Data.DataSet
    Private davTbt As New System.Data.DataView
    Private datTbt As New System.Data.DataTable

    Private dapCdx As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdx As New System.Data.SqlClient.SqlCommand
    Private dasCdx As New System.Data.DataSet
    Private davCdx As New System.Data.DataView
    Private datCdx As New System.Data.DataTable

    Private dapCdxT As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdxT As New System.Data.SqlClient.SqlCommand
    Private dasCdxT As New System.Data.DataSet
    Private davCdxT As New System.Data.DataView
    Private datCdxT As New System.Data.DataTable

    Private dapCdxO As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdxO As New System.Data.SqlClient.SqlCommand
    Private dasCdxO As New System.Data.DataSet
    Private davCdxO As New System.Data.DataView
    Private datCdxO As New System.Data.DataTable

    Private dapCdxT2 As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdxT2 As New System.Data.SqlClient.SqlCommand
    Private dasCdxT2 As New System.Data.DataSet
    Private davCdxT2 As New System.Data.DataView
    Private datCdxT2 As New System.Data.DataTable

    Private dapCdx2 As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdx2 As New System.Data.SqlClient.SqlCommand
    Private dasCdx2 As New System.Data.DataSet
    Private davCdx2 As New System.Data.DataView
    Private datCdx2 As New System.Data.DataTable

    Private dapCdx3 As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdx3 As New System.Data.SqlClient.SqlCommand
    Private dasCdx3 As New System.Data.DataSet
    Private davCdx3 As New System.Data.DataView
    Private datCdx3 As New System.Data.DataTable

    Private dapCdxN As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdxN As New System.Data.SqlClient.SqlCommand
    Private dasCdxN As New System.Data.DataSet
    Private davCdxN As New System.Data.DataView
    Private datCdxN As New System.Data.DataTable

    Private dapNot As New System.Data.SqlClient.SqlDataAdapter
    Private cmdNot As New System.Data.SqlClient.SqlCommand
    Private dasNot As New System.Data.DataSet
    Private davNot As New System.Data.DataView
    Private datNot As New System.Data.DataTable

    Private dapTip As New System.Data.SqlClient.SqlDataAdapter
    Private cmdTip As New System.Data.SqlClient.SqlCommand
    Private dasTip As New System.Data.DataSet
    Private davTip As New System.Data.DataView
    Private datTip As New System.Data.DataTable

    Private dapMsg As New System.Data.SqlClient.SqlDataAdapter
    Private cmdMsg As New System.Data.SqlClient.SqlCommand
    Private dasMsg As New System.Data.DataSet
    Private davMsg As New System.Data.DataView
    Private datMsg As New System.Data.DataTable

    Private dapDsc As New System.Data.SqlClient.SqlDataAdapter
    Private cmdDsc As New System.Data.SqlClient.SqlCommand
    Private dasDsc As New System.Data.DataSet
    Private davDsc As New System.Data.DataView
    Private datDsc As New System.Data.DataTable

    ''' <summary>
    ''' The Ins group has only an adapter, a command and a dataset, with no view or table.
    ''' </summary>
    Private dapIns As New System.Data.SqlClient.SqlDataAdapter
    Private cmdIns As New System.Data.SqlClient.SqlCommand
    Private dasIns As New System.Data.DataSet

    Private dapPro As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPro As New System.Data.SqlClient.SqlCommand
    Private dasPro As New System.Data.DataSet
    Private davPro As New System.Data.DataView
    Private datPro As New System.Data.DataTable

    Private dapCta As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCta As New System.Data.SqlClient.SqlCommand
    Private dasCta As New System.Data.DataSet
    Private davCta As New System.Data.DataView
    Private datCta As New System.Data.DataTable

    Private dapMpa As New System.Data.SqlClient.SqlDataAdapter
    Private cmdMpa As New System.Data.SqlClient.SqlCommand
    Private dasMpa As New System.Data.DataSet
    Private davMpa As New System.Data.DataView
    Private datMpa As New System.Data.DataTable

    Private dapTkn As New System.Data.SqlClient.SqlDataAdapter
    Private cmdTkn As New System.Data.SqlClient.SqlCommand
    Private dasTkn As New System.Data.DataSet
    Private davTkn As New System.Data.DataView
    Private datTkn As New System.Data.DataTable

    ''' <summary>
    ''' The Tpo group has no table field, so its view must be pointed at a table from its dataset or
    ''' from another group.
    ''' </summary>
    Private dapTpo As New System.Data.SqlClient.SqlDataAdapter
    Private cmdTpo As New System.Data.SqlClient.SqlCommand
    Private dasTpo As New System.Data.DataSet
    Private davTpo As New System.Data.DataView

    Private dapBas As New System.Data.SqlClient.SqlDataAdapter
    Private dasBas As New System.Data.DataSet
    Private cmdBas As New System.Data.SqlClient.SqlCommand
    Private davBas As New System.Data.DataView
    Private datBas As New System.Data.DataTable

    Private dasDatos As New System.Data.DataSet
    Private cmdDatos As New System.Data.SqlClient.SqlCommand
    Private dapDatos As New System.Data.SqlClient.SqlDataAdapter
    Private davDatos As New System.Data.DataView
    Private datDatos As New System.Data.DataTable
    ''' <summary>
    ''' Created once per form instance, so every use from this form shares the same object.
    ''' </summary>
    Private claImpTxt As New claseImporteAtexto
    Private intSeg As Integer = 1000
    ''' <summary>
    ''' In VB the number in parentheses is the upper bound, so intB has 51 slots, indexes 0 to 50.
    ''' Every slot starts as Nothing until a button is created and stored there.
    ''' </summary>
    Private intB(50) As System.Windows.Forms.Button
    ''' <summary>
    ''' Upper bound 14, so 15 button slots, indexes 0 to 14, all Nothing at first.
    ''' </summary>
    Private intB3(14) As System.Windows.Forms.Button
    ''' <summary>
    ''' 51 label slots, indexes 0 to 50, each Nothing until a label is assigned.
    ''' </summary>
    Private pluB(50) As System.Windows.Forms.Label
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) takes the first two characters of the current directory at the moment
    ''' the form is constructed. For example, "D:\Pos\Bin" gives "D:", and this path becomes
    ''' "D:\ZentrixDocs\Pdv\Botones\Cuadrados". Changing the current directory later does not update
    ''' these three paths.
    ''' </summary>
    Private strPathBtnCua As String = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Cuadrados"
    Private strPathBtnRed As String = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Redondos"
    Private strPathBtnPla As String = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Planos"
    ''' <summary>
    ''' Created in code rather than by the designer, so the grid is not displayed until some code
    ''' adds it to a container's Controls.
    ''' </summary>
    Private grdDsc As New DataGrid
    ''' <summary>
    ''' Nine Decimal slots each, indexes 0 to 8, all starting at 0 for both decTotCla and decTotSup.
    ''' </summary>
    Private decTotCla(8) As Decimal
    Private decTotSup(8) As Decimal
    Private intPuerto As Integer = 9000
    ''' <summary>
    ''' 101 string slots, indexes 0 to 100. They start as Nothing, not as empty strings, so string
    ''' methods called on an unset slot fail.
    ''' </summary>
    Private strVecP(100) As String
    ''' <summary>
    ''' Constructed while the form itself is being constructed, so an exception from this
    ''' constructor prevents the form from being created at all.
    ''' </summary>
    Private Bascula As New dllBascula.PesoBascula
    ''' <summary>
    ''' Starts as an empty list, so Count is 0 until items are added.
    ''' </summary>
    Private lstImp As New List(Of String)
    ''' <summary>
    ''' These four text values are instance fields, not constants, so code can reassign them at
    ''' runtime for this form only.
    ''' </summary>
    Private strEntEfe As String = "EntEfe"
    Private strSalEfe As String = "SalEfe"
    Private strCertific As String = "Certif"
    Private strAnticip As String = "Antici"
    ''' <summary>
    ''' Another 51-slot button array, indexes 0 to 50, each Nothing at first.
    ''' </summary>
    Private intB2(50) As System.Windows.Forms.Button
    ''' <summary>
    ''' Ten flags, indexes 0 to 9, all False until set.
    ''' </summary>
    Private bolStaAcuPun(9) As Boolean
    ''' <summary>
    ''' strDirZalvirio and strDirPdv begin with a backslash and carry no drive letter. Joined after
    ''' a drive such as "C:", this one gives "C:\Zentrix Apps".
    ''' </summary>
    Private strDirZalvirio As String = "\Zentrix Apps"
    Private strDirPdv As String = "\Punto de Venta\Reps"
    ''' <summary>
    ''' Dim at class level declares a private instance field, exactly like Private, so each form has
    ''' its own datTabla.
    ''' </summary>
    Dim datTabla As New DataTable

    ''' <summary>
    ''' Starts with no report loaded. Properties that read report content need Load to have been
    ''' called first.
    ''' </summary>
    Private cyrReporte2 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' Ten button slots, indexes 0 to 9, each Nothing until filled.
    ''' </summary>
    Private btnNota(9) As System.Windows.Forms.Button
    Private bolCmdCons As Boolean = False
    Private btn88910 As Boolean = False
    ''' <summary>
    ''' Also a private field because of Dim at class level, starting at 3 for each new form.
    ''' </summary>
    Dim intMaxDig As Integer = 3

    ''' <summary>
    ''' Each stopwatch starts stopped with zero elapsed time. Elapsed grows only between Start and
    ''' Stop, and keeps accumulating across runs unless Reset or Restart is called.
    ''' </summary>
    Dim stw1 As New Stopwatch
    Dim stw2 As New Stopwatch
    Dim stw3 As New Stopwatch

    ''' <summary>
    ''' Like the connections at the top of the class, this one starts closed with no connection
    ''' string.
    ''' </summary>
    Private cnnBDWeb As New System.Data.SqlClient.SqlConnection

    Private stw As New Stopwatch
    ''' <summary>
    ''' Four Integer slots, indexes 0 to 3, all starting at 0.
    ''' </summary>
    Private intNumAlerta(3) As Integer
    Private bolCarTc As Boolean = False

    ''' <summary>
    ''' All field initializers above have already run when this body starts, so the paths, arrays
    ''' and data objects exist before InitializeComponent builds the designer controls. Without this
    ''' call the form would have none of its designer-built controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base Form still disposes its handle and child controls even if
        ' components.Dispose throws.
        Try
            ' disposing is False when the call comes from finalization, and managed objects must
            ' not be touched then. components is Nothing when the designer placed no components,
            ' so the check avoids a call on Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
