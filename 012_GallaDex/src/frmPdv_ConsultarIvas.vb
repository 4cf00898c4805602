Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.Win32

Public Class frmPdv_ConsultarIvas
    Inherits System.Windows.Forms.Form
    '
    Dim cnnBDIva As New SqlConnection                           'Conexion con la base de datos
    Dim dapIva As New SqlDataAdapter                            'Permite el acceso a los datos
    Dim dasIva As New DataSet                                   'Contiene los datos recuperados
    Dim cmdIva As New SqlCommand                                'Almacena comando
    Dim strIva As String                                     'Almacena string con comando sql
    Dim davIva As New DataView                                  'Permite obtener los datos de una tabla 
    Dim datIva As New DataTable                                 'Contiene registros de la consulta
    '
    Dim claRegSeg As New claseRegistraSeguridad                 'Manejo archivo de seguridad
    Dim strFiltro As String                                     'Almacena instruccion sql condiciones
    Dim strFilNombre As String                                  'Almacena condicion filtrado nombre

    Private Sub frmPru_ConsultarIvas_Load(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared first so the caller gets an empty code when the window closes without a choice.
        mTabIva = ""                                            'Inicializa variable statica 
        Inicializar_filtros()                                   'Agrega condiciones filtros 
        Exhibe_grid()                                           'Exhibe informacion en grid
        Tool_tips()                                             'Agrega mensajes a ocntroles
        modStrSort = ""
        If mRes = 1 Then
            Dim claRes As New claseResizeForm
            claRes.ResizeForm(Me, mWidht, mHeight)              'Ajusta los controles al tamaño original
            mGrd = grdIva
            claRes.ResizeGrid()
            CenterToScreen()
        End If
        '
        Dim miClaseLogotipo As New claseLogoSierra
        miClaseLogotipo.clase_ExhibeLogo()
        Try
            ' If the logo cannot be loaded, the error is ignored and the designer image and icon
            ' stay in place.
            PicLogo.Image = miClaseLogotipo.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = miClaseLogotipo.clase_icon
        Catch ex As Exception
        End Try
        '
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, _
                                     ByVal e As System.EventArgs)
        Procesa_grid()
    End Sub
    Private Sub grdIva_Click(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles _
                                     grdIva.CurrentCellChanged, _
                                     grdIva.Click
        If grdIva.CurrentRowIndex <> -1 Then
            grdIva.Select(grdIva.CurrentRowIndex)               'Indica row seleccionado
        End If
    End Sub
    Private Sub grdIva_DoubleClick(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles grdIva.DoubleClick
        If grdIva.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
    Private Sub Procesa_grid()
        Ejecuta_Proceso()                                       'Ejecuta query
        grdIva.DataSource = davIva               'Construye de nuveo grid  
    End Sub
    Private Sub Ejecuta_Proceso()
        ' An empty RowFilter shows every row, and modStrFiltro gets the same empty value.
        strFiltro = ""
        davIva.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub
    Private Sub Inactivar_campos()
        grdIva.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' The index is read from davIva because the grid is bound to that view, so row positions
        ' match the view. With no rows this throws instead of returning a code.
        mTabIva = Me.davIva.Item(Me.grdIva.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdIva, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_grid()
        Try
            cnnBDIva.ConnectionString = modstrcnnBDPdv                  'Propiedad conexion bd a abrir 
            cnnBDIva.Open()                                             'Abre la conexion con bd
            strIva = "SELECT * FROM vwIva "   'Forma instruccion sql 
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDIva)     'Comando sql select
            dasIva = New DataSet()                                      'Accesa los datos recuperados
            ' The table name must match DataGridTableStyle1.MappingName ("grdIva"), or the
            ' aCve/aPor column styles are not applied.
            dapIva.Fill(dasIva, "grdIva")                               'Asigna los datos
            datIva = dasIva.Tables("grdIva")                            'Contiene los datos de dataset
            If Not dasIva Is Nothing Then                               'lee el archivo para el grid
                davIva = New DataView()                                 'Objeto vista 
                davIva = dasIva.Tables("grdIva").DefaultView
                grdIva.DataSource = davIva
            End If
        Catch exc As Exception
            ' On failure the message is shown and the grid keeps whatever source it had before.
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)     'mensaje de error 
        Finally                                                         'Libera objetos
            ' The connection is closed and released after Fill. The grid then works only from the
            ' rows already loaded.
            dapIva.Dispose()
            dasIva.Dispose()
            cnnBDIva.Close()
            cnnBDIva.Dispose()
        End Try
    End Sub

    '
    Private Sub Inicializar_filtros()
    End Sub
    '
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only input gives the literal NULL. Otherwise apostrophes are doubled
        ' and the value is quoted, so a'b becomes 'a''b'.
        If strValor.Trim = "" Then                                  'si esta vacia la cadena, coloca null
            Return Trim("NULL")
        End If
        strValor = Replace(strValor, "'", "''")                     'Evitar error por apostrofe
        Return (Trim("'" & strValor.Trim & "'"))
    End Function

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) _
                                                   Handles NuevoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Inicializar_filtros()
        ' Nothing is re-read from the database here. The view loaded at startup is bound again
        ' with an empty filter.
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) _
                                              Handles InsertarToolStripButton.Click
        Try
            Asigna_campos()
            ' If Asigna_campos throws, the exception skips Close and is swallowed, so the window
            ' stays open and mTabIva keeps its earlier value.
            Me.Close()
        Catch exc As Exception
        End Try
    End Sub


End Class
