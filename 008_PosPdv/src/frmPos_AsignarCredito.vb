' Declares the non-visual half of a Windows Forms dialog: the constructor and disposal the
' designer manages, the control fields wired with WithEvents, and a large block of private SQL
' Server data-access objects and scalar working fields. Nothing here opens a connection or runs a
' query. The SqlConnection, SqlCommand, SqlDataAdapter, DataSet, DataView and DataTable fields are
' created empty when the form instance is built. Connection strings, command text and readers must
' be assigned by other members of the partial class before use. The data fields come in groups
' that share a suffix, such as Bas, Bas7, Pdv, Sum, Cli, Cli2, Cdx, Cdx2, Imp and Msg, and every
' field belongs to one form instance with none declared Shared.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPos_AsignarCredito
    Inherits System.Windows.Forms.Form
#Region "Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' Every WithEvents control field is Nothing until InitializeComponent assigns it, so any code
    ''' added to this constructor that touches a control must come after that call. Assigning a
    ''' WithEvents field is also what attaches the event handlers that name it in a Handles clause.
    ''' </summary>
    Public Sub New()
        ' Visual Basic runs this class's field initializers right after the base constructor
        ' returns, so the New SqlConnection, DataSet, DataTable and array fields below already
        ' exist before InitializeComponent runs.
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub
    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even if releasing the component container
        ' throws, so the base form still frees its handle and resources.
        Try
            ' disposing is False on the finalizer path, where other managed objects may already be
            ' finalized; then only the base call runs.
            If disposing Then
                ' components can be Nothing when no container was created, so it is checked before
                ' Dispose is called on it.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, replacing a control instance at run time detaches
    ''' Handles-clause handlers from the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnP As System.Windows.Forms.Button
    Friend WithEvents btnE As System.Windows.Forms.Button
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents btnW As System.Windows.Forms.Button
    Friend WithEvents btnQ As System.Windows.Forms.Button
    Friend WithEvents btnY As System.Windows.Forms.Button
    Friend WithEvents btnT As System.Windows.Forms.Button
    Friend WithEvents btnR As System.Windows.Forms.Button
    Friend WithEvents btnO As System.Windows.Forms.Button
    Friend WithEvents btnI As System.Windows.Forms.Button
    Friend WithEvents btnU As System.Windows.Forms.Button
    Friend WithEvents btnD As System.Windows.Forms.Button
    Friend WithEvents btnS As System.Windows.Forms.Button
    Friend WithEvents btnA As System.Windows.Forms.Button
    Friend WithEvents btnH As System.Windows.Forms.Button
    Friend WithEvents btnG As System.Windows.Forms.Button
    Friend WithEvents btnF As System.Windows.Forms.Button
    Friend WithEvents btnL As System.Windows.Forms.Button
    Friend WithEvents btnK As System.Windows.Forms.Button
    Friend WithEvents btnJ As System.Windows.Forms.Button
    Friend WithEvents btnC As System.Windows.Forms.Button
    Friend WithEvents btnX As System.Windows.Forms.Button
    Friend WithEvents btnZ As System.Windows.Forms.Button
    Friend WithEvents btnN As System.Windows.Forms.Button
    Friend WithEvents btnB As System.Windows.Forms.Button
    Friend WithEvents btnV As System.Windows.Forms.Button
    Friend WithEvents btnBarra As System.Windows.Forms.Button
    Friend WithEvents btnNN As System.Windows.Forms.Button
    Friend WithEvents btnM As System.Windows.Forms.Button
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    ''' <summary>
    ''' btn0 to btn9 are ten digit buttons, while the intBtnNum array below has twelve slots, 0 to
    ''' 11.
    ''' </summary>
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btnPunto As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents txtCel As System.Windows.Forms.TextBox
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents txtCiu As System.Windows.Forms.TextBox
    Friend WithEvents txtCol As System.Windows.Forms.TextBox
    Friend WithEvents txtDom As System.Windows.Forms.TextBox
    Friend WithEvents txtEma As System.Windows.Forms.TextBox
    ''' <summary>
    ''' btnSel1 to btnSel9 are nine separate fields. The btnSel array below has ten slots, 0 to 9,
    ''' one more than these buttons.
    ''' </summary>
    Friend WithEvents btnSel5 As System.Windows.Forms.Button
    Friend WithEvents btnSel4 As System.Windows.Forms.Button
    Friend WithEvents btnSel3 As System.Windows.Forms.Button
    Friend WithEvents btnSel2 As System.Windows.Forms.Button
    Friend WithEvents btnSel1 As System.Windows.Forms.Button
    Friend WithEvents btnSel7 As System.Windows.Forms.Button
    Friend WithEvents txtCp As System.Windows.Forms.TextBox
    Friend WithEvents btnSel6 As System.Windows.Forms.Button
    Friend WithEvents btnSel8 As System.Windows.Forms.Button
    Friend WithEvents btnSel9 As System.Windows.Forms.Button
    Friend WithEvents lblFec As System.Windows.Forms.Label
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnAro As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnCreSi As System.Windows.Forms.Button
    Friend WithEvents btnCreNo As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnSiNo As System.Windows.Forms.Button
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents btnConCli As System.Windows.Forms.Button
    Friend WithEvents lblCre As System.Windows.Forms.Label
    Friend WithEvents lblGrabar As System.Windows.Forms.Label
    Friend WithEvents btnImp As System.Windows.Forms.Button
    Friend WithEvents btnImpDet As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents btnDocVenc As System.Windows.Forms.Button
    Friend WithEvents btnDeshacer As System.Windows.Forms.Button
    Friend WithEvents btnCedis As System.Windows.Forms.Button
    Friend WithEvents txtRfc As System.Windows.Forms.TextBox
    Friend WithEvents txtUsoCfdi As System.Windows.Forms.TextBox
    Friend WithEvents txtRegFis As System.Windows.Forms.TextBox
    Friend WithEvents txtLimCre As System.Windows.Forms.TextBox
    Friend WithEvents txtDia As System.Windows.Forms.TextBox
    Friend WithEvents btnAltCli As System.Windows.Forms.Button
    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents txtCveCiu As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
#End Region

    ''' <summary>
    ''' Each connection is created without a connection string and must be given one and opened
    ''' before a command or adapter bound to it can run. Each instance can carry only one open
    ''' SqlDataReader at a time unless its connection string enables MARS.
    ''' </summary>
    Private cnnBDPdv As New SqlConnection
    Private cnnBDCxc As New SqlConnection
    Private cnnBDCxc2 As New SqlConnection
    Private cnnBDCdx As New SqlConnection
    Private cnnBDOpe As New SqlConnection
    Private cnnBDImp As New SqlConnection
    Private cnnBDCli As New SqlConnection
    Private cnnBDCli2 As New SqlConnection
    Private cnnBDBas7 As New SqlConnection
    Private cnnBDBas As New SqlConnection
    Private cnnBDSum As New SqlConnection
    Private cnnBDMsg As New SqlConnection

    ''' <summary>
    ''' A SqlDataAdapter created with New has no SelectCommand, so it needs a command or command
    ''' text and a connection before Fill can load the DataSet.
    ''' </summary>
    Private dapBas As New SqlDataAdapter
    Private dasBas As New DataSet
    ''' <summary>
    ''' SqlDataReader has no public constructor, so every reader field is declared without New and
    ''' stays Nothing until an ExecuteReader call assigns it. An open reader blocks other commands
    ''' on its connection, so it must be closed before that connection is reused.
    ''' </summary>
    Private darBas As SqlDataReader
    Private cmdBas As New SqlCommand
    Private strBas As String
    ''' <summary>
    ''' A DataView created with New is bound to no table; its Table must be set before RowFilter or
    ''' Sort take effect.
    ''' </summary>
    Private davBas As New DataView
    Private datBas As New DataTable

    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable

    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As New DataSet
    Private strPdv As String

    Private cmdSum As New SqlCommand
    Private strSum As String
    Private davSum As New DataView
    Private datSum As New DataTable
    Private dapSum As New SqlDataAdapter
    Private dasSum As New DataSet
    Private darSum As SqlDataReader

    Private dapCli As New SqlDataAdapter
    Private cmdCli As New SqlCommand
    Private darCli As SqlDataReader
    Private dasCli As New DataSet
    Private davCli As New DataView
    Private datCli As New DataTable
    Private strCli As String

    Private dapCli2 As New SqlDataAdapter
    Private cmdCli2 As New SqlCommand
    Private darCli2 As SqlDataReader
    Private dasCli2 As New DataSet
    Private davCli2 As New DataView
    Private datCli2 As New DataTable
    Private strCli2 As String

    Private dapCdx As New SqlDataAdapter
    Private cmdCdx As New SqlCommand
    Private darCdx As SqlDataReader
    Private dasCdx As New DataSet
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private strCdx As String

    Private dapCdx2 As New SqlDataAdapter
    Private cmdCdx2 As New SqlCommand
    Private darCdx2 As SqlDataReader
    Private dasCdx2 As New DataSet
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable
    Private strCdx2 As String

    Private dapImp As New SqlDataAdapter
    Private cmdImp As New SqlCommand
    Private darImp As SqlDataReader
    Private dasImp As New DataSet
    Private davImp As New DataView
    Private datImp As New DataTable
    Private strImp As String

    Private dapMsg As New SqlDataAdapter
    Private cmdMsg As New SqlCommand
    Private darMsg As SqlDataReader
    Private dasMsg As New DataSet
    Private davMsg As New DataView
    Private datMsg As New DataTable
    Private strMsg As String

    ''' <summary>
    ''' strDatos and cmdDatos form a command-and-text pair with no adapter, reader or table beside
    ''' them.
    ''' </summary>
    Private strDatos As String
    Private cmdDatos As New SqlCommand

    ''' <summary>
    ''' Until assigned, Decimal and Integer fields read as 0, Booleans as False, Strings as Nothing
    ''' and Dates as 1/1/0001, so code that reads them early sees those values.
    ''' </summary>
    Private decCan As Decimal
    Private decImp As Decimal
    Private intSel As Integer
    Private intI As Integer
    ''' <summary>
    ''' Visual Basic array bounds are upper indices. intBtnLet(28) has 29 slots, 0 to 28, and
    ''' intBtnNum(11) has 12, and every slot starts as Nothing despite the int prefix.
    ''' </summary>
    Private intBtnLet(28) As System.Windows.Forms.Button
    Private intBtnNum(11) As System.Windows.Forms.Button
    Private strCve As String
    Private strNom As String
    Private strDom As String
    Private strCol As String
    Private strCiu As String
    Private strEdo As String
    Private strCp As String
    Private strTel As String
    Private strCel As String
    Private strEma As String
    ''' <summary>
    ''' strTxt, txtTxt and btnSel have ten slots each, 0 to 9, so one index can address matching
    ''' entries in all three.
    ''' </summary>
    Private strTxt(9) As String
    Private txtTxt(9) As System.Windows.Forms.TextBox
    Private btnSel(9) As System.Windows.Forms.Button
    Private strLin1 As String
    Private strLin2 As String
    Private strLin3 As String
    Private strLin4 As String
    Private strFechaG As String
    Private strMsgX As String
    ''' <summary>
    ''' Bload is the only Boolean here initialized to True; bolDocVen is set to False explicitly,
    ''' which matches the default the other Booleans get.
    ''' </summary>
    Private Bload As Boolean = True
    Private bolCamSeg As Boolean
    Private bolImpDet As Boolean
    ''' <summary>
    ''' Most of these Seg fields pair with a field of the same name minus the suffix, such as
    ''' strNom, strDom, strLin1 to strLin4 and strStaCre. strVecSeg and strInfoSeg have no such
    ''' counterpart.
    ''' </summary>
    Private strNomSeg As String
    Private strDomSeg As String
    Private strColSeg As String
    Private strCiuSeg As String
    Private strCpSeg As String
    Private strTelSeg As String
    Private strCelSeg As String
    Private strEmaSeg As String
    Private strVecSeg As String
    Private strInfoSeg As String
    Private strStaCre As String
    Private strLin1Seg As String
    Private strLin2Seg As String
    Private strLin3Seg As String
    Private strLin4Seg As String
    Private strStaCreSeg As String
    Private strCveX As String
    Private strNat As String
    Private strDes As String
    Private strFol As String
    Private datFec As Date
    Private decCar As Decimal
    Private decAbo As Decimal
    Private decSal As Decimal
    Private decMaxCreDia As Decimal
    Private decMaxCre As Decimal
    ''' <summary>
    ''' intB7 and intB3 hold Button references despite the int prefix, sixteen slots each, 0 to 15.
    ''' </summary>
    Private intB7(15) As System.Windows.Forms.Button
    Private intB3(15) As System.Windows.Forms.Button
    ''' <summary>
    ''' btn has 32 slots, 0 to 31, and intMaxRep starts at 31, the top index, so a loop From 0 To
    ''' intMaxRep visits every slot. Raising intMaxRep without enlarging btn would index past the
    ''' end and throw IndexOutOfRangeException.
    ''' </summary>
    Private btn(31) As System.Windows.Forms.Button
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    Private intSta As Integer
    Private intDias As Integer
    Private intJ As Integer
    Private intRegFis As Integer
    Private intUsoCfdi As Integer
    Private intForPag As Integer
    Private strTxt7 As String
    Private strAdj As String
    Private strImgX As String
    Private strtxtT As String
    Private strAdj2 As String
    Private strNip As String
    Private strDias As String
    ''' <summary>
    ''' Despite its str prefix, strColor holds a Color structure, which starts as Color.Empty rather
    ''' than Nothing.
    ''' </summary>
    Private strColor As Color
    Private intMaxRep As Integer = 31
    Private strDoc As String
    Private datVen As Date
    Private bolDocVen As Boolean = False
    ''' <summary>
    ''' decLimCreDia and decLimCreMes start at 0 like decMaxCreDia and decMaxCre above, so a
    ''' comparison against them before they are loaded uses zero.
    ''' </summary>
    Private decLimCreDia As Decimal
    Private decLimCreMes As Decimal
    ''' <summary>
    ''' These bolExi flags start False, so a check made before they are set treats the case as not
    ''' found.
    ''' </summary>
    Private bolExiCliPdv As Boolean
    Private bolExiCliOpe As Boolean
    Private bolExiCliOpePri As Boolean
    Private bolNvaCve As Boolean
    Private bolExiCliRfc As Boolean
    Private strRegFis As String
    Private strRfc As String
    Private strVecCli As String
    Private strUsoCfdi As String
    Private strPF As String
    Private strNum As String
    Private strCveCiu As String
    ''' <summary>
    ''' strConexion is a plain String; a connection above uses it only after its ConnectionString is
    ''' assigned from it.
    ''' </summary>
    Private strConexion As String
    Private strMsgLog As String
End Class
