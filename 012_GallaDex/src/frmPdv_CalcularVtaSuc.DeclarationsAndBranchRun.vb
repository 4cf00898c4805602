''' <summary>
''' The declarations piece of frmPdv_CalcularVtaSuc (in no part): the designer's controls nothing
''' declares, the branch list's working fields, the constructor that runs InitializeComponent, and
''' the routines its code calls and no piece holds (branch list, its reset, its report).
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_CalcularVtaSuc
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AltaToolStripButton As System.Windows.Forms.ToolStripButton

    Private cnnBDLoc, cnnBDPdv As SqlConnection
    Private dapLoc As SqlDataAdapter
    Private dasLoc As DataSet
    Private datLoc As DataTable
    Private strLoc As String
    Private intMax As Integer
    Private proLoc As Process
    Private strPF As String = Environment.GetEnvironmentVariable("programfiles")
    Private strDirUti As String = "\Utilerias SIERRA"

    Public Sub New()
        InitializeComponent()
        Crear_Objetos(Me)
        ' The grid shows each branch's sale beside its name (the columns Inicializa_Loc adds).
        For Each strCol As String In {"aSub", "aIva", "aTot"}
            DataGridTableStyle1.GridColumnStyles.Add(New DataGridTextBoxColumn With {.MappingName = strCol, .HeaderText = Mid(strCol, 2), .Format = "#,##0.00", .Width = 90})
        Next
        AddHandler AltaToolStripButton.Click, AddressOf CortarToolStripButton_Click
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub frmPdv_CalcularVtaSuc_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Exhibe_Suc()
        Try : Dim claLogo As New claseLogoSierra : claLogo.clase_ExhibeLogo() : PicLogo.Image = claLogo.clase_picLogo1c : Me.Icon = claLogo.clase_icon : Catch ex As Exception : End Try
    End Sub

    ''' <summary>The branches' amounts (aSub, aIva, aTot) to zero, adding the columns vwSuc lacks.</summary>
    Private Sub Inicializa_Loc()
        If davLoc Is Nothing OrElse davLoc.Table Is Nothing Then Exit Sub
        For Each strCol As String In {"aSub", "aIva", "aTot"}
            If Not davLoc.Table.Columns.Contains(strCol) Then davLoc.Table.Columns.Add(strCol, GetType(Decimal))
            For intJ = 0 To davLoc.Count - 1
                Try : davLoc(intJ)(strCol) = 0 : Catch ex As Exception : End Try
            Next
        Next
    End Sub

    ''' <summary>The branch list as shown, through the report viewer.</summary>
    Private Sub Imprimir_Reporte()
        Calcular_Totales()
        modDataView = davLoc
        modRep = 38
        Dim frmImp As New frmPdv_ImpReportes
        frmImp.ShowDialog()
        frmImp.Dispose()
    End Sub

    ''' <summary>
    ''' "Actualizar": each branch's sale of the chosen day: Cargar_Vta reads it from the branch's own comparison database
    ''' (BDAnv_&lt;licence&gt;_&lt;year&gt; on the server of its aUrl, as frmPdv_ReportesPos names it) into the
    ''' branch's row; then Calcular_Totales. The program's own BDAnv connection is put back after.
    ''' </summary>
    Private Sub btnAct_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAct.Click
        Cursor.Current = Cursors.WaitCursor
        Dim strCnxAnv As String = modstrcnnBDAnv, strBDAnv As String = modstrBDAnv
        Inicializa_Loc()
        bolErrVta = False
        For intSuc = 0 To davLoc.Count - 1
            modstrBDAnv = "BDAnv_" & davLoc(intSuc)("aLic").ToString.Trim & "_" & dtpFec.Value.Year.ToString
            modstrcnnBDAnv = "Data Source=" & davLoc(intSuc)("aUrl").ToString.Trim & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDAnv & ";POOLING=FALSE"
            Cargar_Vta()
            davLoc(intSuc)("aSub") = decSub : davLoc(intSuc)("aIva") = decIva : davLoc(intSuc)("aTot") = decTot
        Next
        modstrcnnBDAnv = strCnxAnv : modstrBDAnv = strBDAnv
        Calcular_Totales()
        ImprimirToolStripButton.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>A click on a branch removes it from the list (the grid's tooltip says so); a double click is one Click, so it removes one.</summary>
    Private Sub grdLoc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles grdLoc.Click
        If grdLoc.CurrentRowIndex < 0 OrElse davLoc Is Nothing OrElse grdLoc.CurrentRowIndex >= davLoc.Count Then Exit Sub
        davLoc.Delete(grdLoc.CurrentRowIndex)
        lblReg.Text = davLoc.Count.ToString
    End Sub
End Class
