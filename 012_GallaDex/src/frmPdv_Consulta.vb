''' <summary>
''' The lookups 012 opens and no part defines (ConsultarPlu, Sku, Loc, Pos, Imp, Mot, PluTemp), each in
''' its plainest working form, as frmPdv_ConsultarTab/ConsultarCli do: a grid over its view, narrowed
''' by the name typed; Enter, a double click or "Aceptar" hands the chosen key back in the global the
''' caller reads (it is cleared on opening, so closing without a choice returns "").
''' </summary>
Public Class frmPdv_Consulta
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtNombre As New TextBox
    Friend WithEvents grdCon As New DataGridView
    Friend WithEvents btnAceptar As New Button
    Friend WithEvents btnCancelar As New Button
    ''' <summary>
    ''' Starts as an empty view so a filter typed before Load binds the grid has something to act
    ''' on; Load replaces it with the filled table's DefaultView.
    ''' </summary>
    Protected davCon As New DataView
    ''' <summary>
    ''' strVista goes straight after FROM, so it may be a view name or a parenthesised subquery with
    ''' an alias; strNom is both the column the typed text filters and the name handed to Asignar.
    ''' </summary>
    Private ReadOnly strVista, strNom As String

    ''' <summary>
    ''' Only subclasses construct it, each giving title, source and name column; the source must
    ''' expose an aCve column, used for ordering and as the returned key.
    ''' </summary>
    Protected Sub New(ByVal strTitulo As String, ByVal strVistaSql As String, ByVal strCampoNom As String)
        strVista = strVistaSql : strNom = strCampoNom
        Text = strTitulo
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(620, 460)
        ' Lets the form's KeyDown see Enter and Escape while the text box or the grid has focus.
        KeyPreview = True
        txtNombre.SetBounds(10, 10, 400, 22)
        grdCon.SetBounds(10, 40, 600, 360)
        grdCon.ReadOnly = True : grdCon.AllowUserToAddRows = False : grdCon.MultiSelect = False
        grdCon.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        btnAceptar.SetBounds(400, 410, 100, 40) : btnAceptar.Text = "Aceptar"
        btnCancelar.SetBounds(510, 410, 100, 40) : btnCancelar.Text = "Cancelar"
        Controls.AddRange({txtNombre, grdCon, btnAceptar, btnCancelar})
    End Sub

    ''' <summary>Hands the chosen key (and name) to the caller's global.</summary>
    Protected Overridable Sub Asignar(ByVal strCve As String, ByVal strDes As String)
    End Sub

    Private Sub frmPdv_Consulta_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Clears the caller's global before anything else, so Cancelar, Escape or a failed load
        ' leave "" there.
        Asignar("", "")
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            Dim dap As New SqlDataAdapter("SELECT * FROM " & strVista & " ORDER BY aCve", cnnBD)
            Dim dat As New DataTable
            dap.Fill(dat)
            davCon = dat.DefaultView
            grdCon.DataSource = davCon
        Catch ex As Exception
            ' On failure the grid stays unbound, CurrentRow stays Nothing and Elegir does nothing.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
        ' Logo or icon errors are swallowed so they never block the lookup.
        Try : Dim claLogo As New claseLogoSierra : claLogo.clase_ExhibeLogo() : Me.Icon = claLogo.clase_icon : Catch ex As Exception : End Try
        txtNombre.Focus()
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNombre.TextChanged
        Try
            ' Builds "name LIKE '%text%'", doubling quotes and dropping "[", "%" and "*", which
            ' the DataView filter treats specially: typing "pan*" filters aNomL LIKE '%pan%'. A
            ' filter that still fails to parse is ignored and the previous one stays.
            davCon.RowFilter = strNom & " LIKE '%" & Replace(txtNombre.Text.Trim, "'", "''").Replace("[", "").Replace("%", "").Replace("*", "") & "%'"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Elegir()
        ' Nothing when the grid is empty or filtered to no rows; the form then stays open.
        If grdCon.CurrentRow Is Nothing Then Exit Sub
        Dim drv As DataRowView = CType(grdCon.CurrentRow.DataBoundItem, DataRowView)
        ' Key and name are read from the bound row, not the grid cells, and trimmed; each subclass
        ' keeps what it needs.
        Asignar(drv("aCve").ToString.Trim, drv(strNom).ToString.Trim)
        Close()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        Elegir()
    End Sub

    Private Sub grdCon_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles grdCon.DoubleClick
        Elegir()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelar.Click
        Close()
    End Sub

    Private Sub frmPdv_Consulta_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' Handled keeps Enter from reaching the focused control; Enter picks the current row.
        If e.KeyCode = Keys.Enter Then e.Handled = True : Elegir()
        ' Escape closes without a pick, leaving the "" set in Load.
        If e.KeyCode = Keys.Escape Then Close()
    End Sub
End Class

Public Class frmPdv_ConsultarPlu
    Inherits frmPdv_Consulta
    Public Sub New()
        MyBase.New("Consulta de plus", "vwPlu", "aNomL")
    End Sub
    Protected Overrides Sub Asignar(ByVal strCve As String, ByVal strDes As String)
        ' The PLU lookup keeps both key and name.
        mCvePlu = strCve : mNomPlu = strDes
    End Sub
End Class

''' <summary>
''' Same title, view and globals as the PLU lookup, through its parameterless constructor.
''' </summary>
Public Class frmPdv_ConsultarPluTemp
    Inherits frmPdv_ConsultarPlu
End Class

Public Class frmPdv_ConsultarSku
    Inherits frmPdv_Consulta
    Public Sub New()
        MyBase.New("Consulta de upc/skus", "vwSku", "aNomL")
    End Sub
    Protected Overrides Sub Asignar(ByVal strCve As String, ByVal strDes As String)
        ' Only the key is kept; the name is dropped.
        mCveSku = strCve
    End Sub
End Class

Public Class frmPdv_ConsultarLoc
    Inherits frmPdv_Consulta
    Public Sub New()
        MyBase.New("Consulta de localizaciones", "vwLoc", "aDes")
    End Sub
    Protected Overrides Sub Asignar(ByVal strCve As String, ByVal strDes As String)
        mCveLoc = strCve
    End Sub
End Class

Public Class frmPdv_ConsultarPos
    Inherits frmPdv_Consulta
    Public Sub New()
        MyBase.New("Consulta de terminales pos", "vwPos", "aDes")
    End Sub
    Protected Overrides Sub Asignar(ByVal strCve As String, ByVal strDes As String)
        mCvePos = strCve
    End Sub
End Class

Public Class frmPdv_ConsultarImp
    Inherits frmPdv_Consulta
    Public Sub New()
        MyBase.New("Consulta de impresoras", "vwImp", "aDes")
    End Sub
    Protected Overrides Sub Asignar(ByVal strCve As String, ByVal strDes As String)
        mCveImp = strCve
    End Sub
End Class

Public Class frmPdv_ConsultarMot
    Inherits frmPdv_Consulta
    Public Sub New()
        MyBase.New("Consulta de motivos de cancelación", "vwMca", "aDes")
    End Sub
    Protected Overrides Sub Asignar(ByVal strCve As String, ByVal strDes As String)
        mCveMot = strCve
    End Sub
End Class

''' <summary>The IEPS tax tables (PdvIeps, which has no view); the chosen key stays in Clave for the caller.</summary>
Public Class frmPdv_ConsultarIeps
    Inherits frmPdv_Consulta
    ''' <summary>
    ''' Starts "" and Load resets it through Asignar; read it after the form closes.
    ''' </summary>
    Public Property Clave As String = ""
    Public Sub New()
        ' The subquery is aliased so it fits "SELECT * FROM … ORDER BY aCve"; the filter column is
        ' the key itself.
        MyBase.New("Consulta de tablas de Ieps", "(SELECT PdvIeps_Cve AS aCve, PdvIeps_Porc AS aPorc FROM PdvIeps) AS tabIeps", "aCve")
    End Sub
    Protected Overrides Sub Asignar(ByVal strCve As String, ByVal strDes As String)
        Clave = strCve
    End Sub
End Class
