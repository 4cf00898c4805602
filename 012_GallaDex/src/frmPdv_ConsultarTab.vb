' A lookup dialog that loads all rows of the vwTbt view into a grid once, when the form loads, and
' then narrows the rows shown in memory as the user types, by setting a DataView row filter on
' aDes instead of querying again. Double-clicking a row or pressing Insertar copies that row's
' aCve and aDes into the shared mCveTab and mNomTab and closes the form. Printing hands the
' current filtered view to the report form and then logs the action through Registra_seguridad.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class frmPdv_ConsultarTab

#Region " Declaración de variables a nivel del formulario "
    'Conexión SQL
    Private cnnBDTab As New SqlConnection

    'Objeto dataadapter
    Private dapTab As New SqlDataAdapter

    'Objeto dataset
    Private dasTab As New DataSet

    'Objeto command para ejecutar las consultas
    Private cmdTab As New SqlCommand

    'Variable de la instrucción consulta select
    Private strTab As String

    'DataView
    Private davTab As New DataView
    Private datTab As New DataTable

    'Variables de filtros
    Private strFiltro As String
    Private strFilNombre As String

#End Region

#Region " Métodos "

    Private Sub frmPdv_ConsultarTab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared first so that a caller sees an empty key when the form is closed without picking
        ' a row.
        mCveTab = ""
        ' Inicializar filtros
        Inicializar_filtros()

        'Exhibe grid
        Exhibe_grid()

        'ToolTips
        Tool_tips()

        ' resize de controles
        If mRes = 1 Then
            ' Resizing runs only when mRes is 1, and the grid reaches ResizeGrid through mGrd,
            ' which must be set before that call.
            Dim res As New claseResizeForm
            res.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdTab
            res.ResizeGrid()
            Me.CenterToScreen()
        End If

        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' Errors while loading the logo or icon are swallowed so the form still opens without
        ' them.
        Try : PicLogo.Image = claLogo.clase_picLogo1c : Catch ex As Exception : End Try
        Try : Me.Icon = claLogo.clase_icon : Catch ex As Exception : End Try

        ' Se es reporte oculta insertar
        If mStaRep = 1 Then InsertarToolStripButton.Visible = False

        ' Foco
        txtNombre.Focus()

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        'Procesar grid
        Procesa_grid()
    End Sub
    'Click
    Private Sub grdTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdTab.CurrentCellChanged, grdTab.Click
        ' Highlights the whole current row, and is skipped when the grid has no current row (-1).
        If grdTab.CurrentRowIndex <> -1 Then
            grdTab.Select(grdTab.CurrentRowIndex)
        End If
    End Sub
    'Doble click
    Private Sub grdTab_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTab.DoubleClick
        If grdTab.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        'Ejecuta proceso
        Ejecuta_Proceso()
        'Procesar datasource del grid
        grdTab.DataSource = davTab
        ' The count reflects the rows left after the filter.
        lblReg.Text = davTab.Count.ToString
    End Sub

    Private Sub Ejecuta_Proceso()
        'Filtros
        strFilNombre = "(aDes LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtNombre.Text) & "*") & ")"

        strFiltro = ""

        ' Empty text leaves the filter empty, which shows every row; strFilNombre is still built
        ' but not used in that case.
        If txtNombre.Text <> "" Then strFiltro = strFilNombre

        'Filtrar
        davTab.RowFilter = strFiltro

        'Contar registros
        lblReg.Text = davTab.Count.ToString

    End Sub

    Private Sub Inactivar_campos()
        grdTab.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' The index is taken in the DataView the grid is bound to, so it points at the filtered,
        ' sorted row the user sees.
        mCveTab = davTab.Item(grdTab.CurrentRowIndex).Item("aCve").ToString.Trim
        mNomTab = davTab.Item(grdTab.CurrentRowIndex).Item("aDes").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdTab, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            'Abrir conexion
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            ' The connection is closed and disposed in Finally whether or not the load succeeds.
            cnnBDTab.Open()

            'Query 
            strTab = "SELECT * FROM vwTbt "

            'Llenar dataset
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDTab)
            dasTab = New DataSet()
            dapTab.Fill(dasTab, "tabTab")

            datTab = dasTab.Tables("tabTab")
            'Exhibir datos en el grid
            If Not dasTab Is Nothing Then
                'Procesar objeto dataview
                davTab = New DataView()
                ' The grid is bound to the table's DefaultView, so later RowFilter changes on
                ' davTab act on the same loaded rows with no new query.
                davTab = dasTab.Tables("tabTab").DefaultView
                'Link DataView al grid
                grdTab.DataSource = davTab
            End If

        Catch er As Exception
            MessageBox.Show(er.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Liberar recursos
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try

        ' Runs even after a load error, which has already been reported in a message box.
        lblReg.Text = davTab.Count.ToString
    End Sub
    'Inicializar filtros
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub
    'Preparar cadena 
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input becomes the SQL literal NULL; otherwise, for example, " ab'c " becomes
        ' 'ab''c'.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Copies the current user and the form-level strTipo and strActividad into claRegSeg, so
    ''' callers must set both of those before calling, as the print handler does.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

#End Region

#Region " Barra de herramientas y menú "
    'Nuevo
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Inicializar filtros
        Inicializar_filtros()

        'Procesar grid
        Procesa_grid()

        Cursor.Current = Cursors.Default
    End Sub
    'Insertar
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        ' Asigna_campos throws when no row is current; the empty Catch then skips Me.Close, so the
        ' form stays open.
        Try
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
    'Imprimir
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            ' modRep and modDataView pass the report type and the currently filtered rows to the
            ' report form, so the printout matches the grid.
            modRep = 2
            modDataView = davTab
            Dim frmRep As New frmPdv_ImpReportes
            frmRep.ShowDialog()
            frmRep.Dispose()

            ' Logged only after the report dialog returns without an exception.
            strTipo = "R"
            strActividad = "Reporte de tableros"
            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show("No fue posible generar el reporte." & Chr(13) & ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

#End Region

End Class
