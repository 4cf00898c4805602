''' <summary>
''' The declarations piece of frmPdv_AltaEnrutamiento (in no part): the controls its designer creates,
''' the connections, adapters and working fields its code uses, and the constructor that runs
''' InitializeComponent.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_AltaEnrutamiento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only InitializeComponent runs here; the connections, adapters and data sets come from field
    ''' initializers and stay unopened and empty until a lookup or copy sets a connection string and
    ''' opens one.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The designer's component container is disposed only when disposing is True, and the Finally
    ''' makes the base form's Dispose run even if that container's Dispose throws.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' ErrorProv marks a field with a message such as "No existe impresora" or the
    ''' duplicate-printer warning, and setting an empty message clears the mark.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtImpA5 As System.Windows.Forms.TextBox
    Friend WithEvents cmsConImp2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConImp2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltImp2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtImpA4 As System.Windows.Forms.TextBox
    Friend WithEvents txtImpA3 As System.Windows.Forms.TextBox
    Friend WithEvents txtImpA2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' txtImpA1 to txtImpA5 are slots 3 to 7 in ValidaImp's comparison, after txtImp (1) and
    ''' txtImp2 (2), and Label11's click clears all five.
    ''' </summary>
    Friend WithEvents txtImpA1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblImp As System.Windows.Forms.Label
    Friend WithEvents txtImp As System.Windows.Forms.TextBox
    Friend WithEvents cmsConImp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarImpresorasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaDeImpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblPlu As System.Windows.Forms.Label
    Friend WithEvents txtPlu As System.Windows.Forms.TextBox
    Friend WithEvents cmsConPlu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarPlusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents COnsultarPlusSinRecetaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblPos As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblTitPlu As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblImp2 As System.Windows.Forms.Label
    Friend WithEvents txtPos As System.Windows.Forms.TextBox
    Friend WithEvents cmsConPos As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarTerminalesPOSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaDeTerminalesPOSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsultarregistrosFaltantesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkSta As System.Windows.Forms.CheckBox
    Friend WithEvents txtImp2 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' PBar1 shows progress while a routing copy writes rows and is hidden again after the loop.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblTint As System.Windows.Forms.Label
    Friend WithEvents lblTplu As System.Windows.Forms.Label
    Friend WithEvents lblTpos As System.Windows.Forms.Label
    Friend WithEvents lblDif As System.Windows.Forms.Label
    Friend WithEvents chkBorTabRef As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' When checked, chkTodPos loads the terminal list into grdPos, shows GroupBox4, and empties
    ''' and disables txtPos.
    ''' </summary>
    Friend WithEvents chkTodPos As System.Windows.Forms.CheckBox
    Friend WithEvents txtPosF As System.Windows.Forms.TextBox
    Friend WithEvents cmsConPosF As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtPluF As System.Windows.Forms.TextBox
    Friend WithEvents cmsConPluF As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtImpF As System.Windows.Forms.TextBox
    Friend WithEvents cmsConImpF As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtImpF2 As System.Windows.Forms.TextBox
    Friend WithEvents cmsConImp2F As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblPos2 As System.Windows.Forms.Label
    ''' <summary>
    ''' grdPos shows davPos2. A double-click deletes the current row from that view only, and
    ''' lblPos2 then shows the remaining count.
    ''' </summary>
    Friend WithEvents grdPos As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' txtPos1 is the source terminal and txtPos2 the target of a routing copy, and btnDuplicar is
    ''' enabled only while both codes match a PdvPos row.
    ''' </summary>
    Friend WithEvents txtPos1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPos2 As System.Windows.Forms.TextBox
    Friend WithEvents btnDuplicar As System.Windows.Forms.Button
    ''' <summary>
    ''' When checked, a copy keeps the target terminal's existing routing. When unchecked, the
    ''' target's PdvRef rows are deleted first.
    ''' </summary>
    Friend WithEvents chkNoBorrar As System.Windows.Forms.CheckBox
    Friend WithEvents txtIa2 As System.Windows.Forms.TextBox
    Friend WithEvents txtIa3 As System.Windows.Forms.TextBox
    Friend WithEvents txtIa4 As System.Windows.Forms.TextBox
    Friend WithEvents txtIa5 As System.Windows.Forms.TextBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Disabled when an extra printer field holds a code already used in another printer slot, and
    ''' enabled again when a checked field passes.
    ''' </summary>
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExhibirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SustituirToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pos As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dpos As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Plu As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dplu As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImpDes As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImpAdi As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Status As DataGridTextBoxColumnNoActiveCell

    Private MsgErr(7) As String
    ''' <summary>
    ''' Declared as Object so it can hold either the DialogResult from MessageBox.Show or the
    ''' MsgBoxResult.No that Confirmar assigns.
    ''' </summary>
    Private Respuesta As Object
    ''' <summary>
    ''' While True, the extra printer fields' TextChanged handlers return at once, so filling them
    ''' triggers no lookup or focus change.
    ''' </summary>
    Private bLoad As Boolean
    ''' <summary>
    ''' When True, ValidaImp accepts any printer code without comparing slots.
    ''' </summary>
    Private bolDup As Boolean
    ''' <summary>
    ''' Set by Leer_Impresora and True only when a PdvImp row matches strImpX. It is reset before
    ''' each query, so an error reads as a missing printer.
    ''' </summary>
    Private bolExiste As Boolean
    Private bolExisteImp As Boolean
    ''' <summary>
    ''' Leer_Pos2 sets it from the PdvPos lookup of strCvePos. Verificar_Duplicar reads it after
    ''' each of its two calls, so the second call overwrites the first result.
    ''' </summary>
    Private bolExistePos As Boolean
    Private bolPos As Boolean
    ''' <summary>
    ''' Held False for the whole routing copy and set back to True after the loop or after a failed
    ''' delete.
    ''' </summary>
    Private bolSta As Boolean
    Private cmdDatos As New SqlCommand
    Private cmdImp As New SqlCommand
    Private cmdPos As New SqlCommand
    ''' <summary>
    ''' Leer_Impresora, Leer_Pos2, Exhibe_Pos and Leer_TabRef2 each assign modstrCnnBDPdv, open
    ''' their connection, and close and dispose it in Finally, so none of these stays open between
    ''' events.
    ''' </summary>
    Private cnnBDImp As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    ''' <summary>
    ''' cnnBDPdv and cnnBDRef are opened only for a confirmed copy that has source rows. They stay
    ''' open through the loop and are closed after it or after a failed delete.
    ''' </summary>
    Private cnnBDPdv As New SqlConnection
    Private cnnBDPdvPlus As New SqlConnection
    Private cnnBDPos As New SqlConnection
    Private cnnBDPos2 As New SqlConnection
    Private cnnBDRef As New SqlConnection
    Private cnnBDRef2 As New SqlConnection
    Private ctrlMenu(12) As ToolStripMenuItem
    Private dapCdx As New SqlDataAdapter
    Private dapImp As New SqlDataAdapter
    Private dapPlus As New SqlDataAdapter
    ''' <summary>
    ''' dapPos carries a copy's DELETE command, and Leer_Pos2 also replaces its SelectCommand.
    ''' </summary>
    Private dapPos As New SqlDataAdapter
    Private dapPos2 As New SqlDataAdapter
    Private dapRef As New SqlDataAdapter
    Private dapRef2 As New SqlDataAdapter
    Private darImp As SqlDataReader
    Private darPos As SqlDataReader
    Private dasCdx As New DataSet
    Private dasPlus As New DataSet
    Private dasPos As New DataSet
    Private dasPos2 As New DataSet
    Private dasRef As New DataSet
    Private dasRef2 As New DataSet
    Private datCdx As DataTable
    Private datPlus As DataTable
    Private datPos As DataTable
    Private datPos2 As DataTable
    Private datRef As DataTable
    Private datRef2 As DataTable
    Private davCdx As New DataView
    Private davPlus As New DataView
    Private davPos As New DataView
    ''' <summary>
    ''' Exhibe_Pos replaces davPos2 on each call and makes it grdPos's data source, so deleting rows
    ''' from it changes only this view.
    ''' </summary>
    Private davPos2 As New DataView
    Private davRef As New DataView
    ''' <summary>
    ''' Holds the source routing for a copy. If the read fails it becomes an empty view, and the
    ''' copy loop then writes nothing.
    ''' </summary>
    Private davRef2 As New DataView
    Private intAut As Integer
    ''' <summary>
    ''' The caller's own slot for ValidaImp, 5 to 7 for txtImpA3 to txtImpA5. That slot is blanked
    ''' so a field never matches itself.
    ''' </summary>
    Private intImp As Integer
    Private intJ As Integer
    ''' <summary>
    ''' Set to davRef2's row count just before Parametros_ProgressBar during a copy.
    ''' </summary>
    Private intMax As Integer
    Private intMaxOpc As Integer = 12
    Private intMensaje As Integer
    Private strCdx As String
    ''' <summary>
    ''' The per-row key built for Grabar_TabRef: the target code followed by the source key from its
    ''' third character on.
    ''' </summary>
    Private strClave As String
    Private strCvePlu As String
    ''' <summary>
    ''' The key used by Leer_Pos2, set from txtPos1 or txtPos2 before each lookup.
    ''' </summary>
    Private strCvePos As String
    Private strCveX As String
    ''' <summary>
    ''' Receives the DELETE text issued before a copy that clears the target.
    ''' </summary>
    Private strDatos As String
    Private strFilIa1 As String
    Private strFilIa2 As String
    Private strFilIa3 As String
    Private strFilIa4 As String
    Private strFilIa5 As String
    Private strFilImp As String
    Private strFilImp2 As String
    Private strFilPlu As String
    Private strFilPos As String
    Private strFiltro As String
    Private strImp As String
    Private strImpCons As String
    ''' <summary>
    ''' The code that ValidaImp compares against slots 1 to 7.
    ''' </summary>
    Private strImpSel As String
    ''' <summary>
    ''' Shared: it is the lookup key for Leer_Impresora and also each copied row's printer column,
    ''' so a copy overwrites the last looked-up code.
    ''' </summary>
    Private strImpX As String
    Private strMsg As String
    Private strPluX As String
    Private strPlus As String
    Private strPos As String
    Private strPos2 As String
    Private strPosX As String
    Private strRef As String
    Private strRef2 As String
    Private strSta As String
    ''' <summary>
    ''' Indices 0 to 7. Limpiar_Vec clears all eight, while ValidaImp fills and compares only 1 to
    ''' 7, one per printer field.
    ''' </summary>
    Private strVec(7) As String
    ''' <summary>
    ''' Copied from PdvRef_VecImp, or set to 50 spaces when that column can't be read.
    ''' </summary>
    Private strVecImp As String
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
End Class
