' Shows a pick list of employees loaded from the vwEmp view and returns the chosen one's key and
' name through mCveEmp and mNomEmp. Load reads every row once into a DataView bound to the grid.
' After that, the name box and the ten aAut check boxes only rebuild that view's RowFilter, with
' no new database query. A double-click or the Insertar button copies the current row and closes
' the form. Imprimir passes the filtered view and a readable filter summary to the report form,
' then writes an audit entry.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Public Class frmPdv_ConsultarEmp2
    Dim cnnBDCli As New SqlConnection() 'Conexión con la base de datos
    Dim dapCli As New SqlDataAdapter() 'Selecciona datos
    Dim dasCli As New DataSet()
    Dim cmdCli As New SqlCommand()
    Dim strCli As String
    ''' <summary>
    ''' Owns the filtered rows shown in the grid, and the same view is handed to the report.
    ''' Asigna_campos reads rows from it by grid index.
    ''' </summary>
    Dim davCli As New DataView()
    Dim datCli As New DataTable()       'Tabla temporal
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCmb As String
    Dim strMsg As String
    ''' <summary>
    ''' strFil0 to strFil9 are rebuilt on every Ejecuta_Proceso call. Each is one equality test on
    ''' aAut, for the digit in its name.
    ''' </summary>
    Dim strFil0 As String
    Dim strFil1 As String
    Dim strFil2 As String
    Dim strFil3 As String
    Dim strFil4 As String
    Dim strFil5 As String
    Dim strFil6 As String
    Dim strFil7 As String
    Dim strFil8 As String
    Dim strFil9 As String
    Dim bLoad As Boolean = True 'Para controlar los comboboxes durante la exhibición

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters here. Inicializar_filtros runs while bLoad is still True, so its check box and
    ''' text changes do not filter a view that has no table yet. bLoad is cleared before Exhibe_grid
    ''' loads the data, and Ejecuta_Proceso then applies the default filter once.
    ''' </summary>
    Private Sub frmPdv_ConsultarEmp2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mCveCli = ""
        Inicializar_filtros()
        bLoad = False
        Exhibe_grid()
        Ejecuta_Proceso()
        Tool_tips()
        Dim claLogo As claseLogoSierra
        ' Resizing to mWidht/mHeight happens only when mRes is 1. mGrd must point at this grid
        ' before ResizeGrid runs.
        If mRes = 1 Then
            Dim claResize As New claseResizeForm()
            claResize.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdCli
            claResize.ResizeGrid()
            Me.CenterToScreen()
        End If
        claLogo = New claseLogoSierra()
        claLogo.clase_ExhibeLogo()
        ' Failures while setting the logo or icon are ignored, so the form still opens without
        ' them.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try
        ' With mStaRep at 1 the Insertar button is hidden, but a double-click on a row still
        ' selects and closes.
        If mStaRep = 1 Then
            InsertarToolStripButton.Visible = False
        End If
        txtNombre.Focus()
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbFil_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Runs on both click and current-cell change, so the whole current row stays highlighted. It
    ''' is skipped when the grid has no current row (-1).
    ''' </summary>
    Private Sub grdCli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCli.CurrentCellChanged, grdCli.Click
        If grdCli.CurrentRowIndex <> -1 Then
            grdCli.Select(grdCli.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCli_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCli.DoubleClick
        If grdCli.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the check box handlers, this also rebinds the grid to davCli before refreshing the
    ''' count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdCli.DataSource = davCli
        lblReg.Text = davCli.Count.ToString()
    End Sub

    ''' <summary>
    ''' Rebuilds the RowFilter from the check boxes and name box. Checked aAut values are joined
    ''' with OR and wrapped in parentheses, and a name prefix is ANDed in front. With the defaults
    ''' (1, 2, 4, 5, 8, 9) and "GAR", the filter is (aNomL LIKE 'GAR*') AND ((aAut = '1') OR (aAut =
    ''' '2') OR (aAut = '4') OR (aAut = '5') OR (aAut = '8') OR (aAut = '9')). With nothing checked
    ''' and an empty name, the filter is "" and every row shows.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        ' The typed text goes through frmPDV_ConsultarMsgErr.EscapaLike before the trailing * is
        ' added, which makes the LIKE a prefix match.
        strFilNombre = "(aNomL LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtNombre.Text) & "*") & ")"
        strFil0 = "(aAut = " & PreparaStr("0") & ")"
        strFil1 = "(aAut = " & PreparaStr("1") & ")"
        strFil2 = "(aAut = " & PreparaStr("2") & ")"
        strFil3 = "(aAut = " & PreparaStr("3") & ")"
        strFil4 = "(aAut = " & PreparaStr("4") & ")"
        strFil5 = "(aAut = " & PreparaStr("5") & ")"
        strFil6 = "(aAut = " & PreparaStr("6") & ")"
        strFil7 = "(aAut = " & PreparaStr("7") & ")"
        strFil8 = "(aAut = " & PreparaStr("8") & ")"
        strFil9 = "(aAut = " & PreparaStr("9") & ")"
        strFiltro = ""
        If CheckBox0.Checked Then
            If strFiltro = "" Then
                strFiltro = strFil0
            Else
                strFiltro = strFiltro & " OR " & strFil0
            End If
        End If
        If CheckBox1.Checked Then
            If strFiltro = "" Then
                strFiltro = strFil1
            Else
                strFiltro = strFiltro & " OR " & strFil1
            End If
        End If
        If CheckBox2.Checked Then
            If strFiltro = "" Then
                strFiltro = strFil2
            Else
                strFiltro = strFiltro & " OR " & strFil2
            End If
        End If
        If CheckBox3.Checked Then
            If strFiltro = "" Then
                strFiltro = strFil3
            Else
                strFiltro = strFiltro & " OR " & strFil3
            End If
        End If
        If CheckBox4.Checked Then
            If strFiltro = "" Then
                strFiltro = strFil4
            Else
                strFiltro = strFiltro & " OR " & strFil4
            End If
        End If
        If CheckBox5.Checked Then
            If strFiltro = "" Then
                strFiltro = strFil5
            Else
                strFiltro = strFiltro & " OR " & strFil5
            End If
        End If
        If CheckBox6.Checked Then
            If strFiltro = "" Then
                strFiltro = strFil6
            Else
                strFiltro = strFiltro & " OR " & strFil6
            End If
        End If
        If CheckBox7.Checked Then
            If strFiltro = "" Then
                strFiltro = strFil7
            Else
                strFiltro = strFiltro & " OR " & strFil7
            End If
        End If
        If CheckBox8.Checked Then
            If strFiltro = "" Then
                strFiltro = strFil8
            Else
                strFiltro = strFiltro & " OR " & strFil8
            End If
        End If
        If CheckBox9.Checked Then
            If strFiltro = "" Then
                strFiltro = strFil9
            Else
                strFiltro = strFiltro & " OR " & strFil9
            End If
        End If
        ' Parentheses keep the OR group together once the name test is joined with AND.
        If strFiltro <> "" Then
            strFiltro = "(" & strFiltro & ")"
        End If
        ' This checks the raw text, not trimmed text, so a box holding only spaces still adds a
        ' name condition.
        If txtNombre.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFilNombre & " AND " & strFiltro
            End If
        End If
        davCli.RowFilter = strFiltro
        lblReg.Text = davCli.Count.ToString()
    End Sub

    Private Sub Inactivar_campos()
        grdCli.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Reads the row at the grid's current index directly from davCli, which relies on the grid
    ''' being bound to that view. An index of -1 or an empty view throws here. Callers either check
    ''' the index first or catch the error.
    ''' </summary>
    Private Sub Asigna_campos()
        mCveEmp = davCli(grdCli.CurrentRowIndex)("aCve").ToString().Trim()
        mNomEmp = davCli(grdCli.CurrentRowIndex)("aNomL").ToString().Trim()
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCli, "Doble click en registro para insertar" & vbCr & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Loads all of vwEmp into table tabCli and binds its DefaultView to the grid. Any error is
    ''' shown in a message box and load continues. The connection is closed and disposed in every
    ''' case.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            strCli = "SELECT * FROM vwEmp "
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            dasCli = New DataSet()
            dapCli.Fill(dasCli, "tabCli")
            datCli = dasCli.Tables("tabCli")
            If Not dasCli Is Nothing Then
                davCli = New DataView()
                davCli = dasCli.Tables("tabCli").DefaultView
                grdCli.DataSource = davCli
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCli.Dispose()
            dasCli.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
        lblReg.Text = davCli.Count.ToString()
    End Sub

    ''' <summary>
    ''' Default state: empty name, with only boxes 1, 2, 4, 5, 8 and 9 checked. When bLoad is False,
    ''' each change here fires its own handler, so the filter is rebuilt several times.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        CheckBox0.Checked = False
        CheckBox1.Checked = True
        CheckBox2.Checked = True
        CheckBox3.Checked = False
        CheckBox4.Checked = True
        CheckBox5.Checked = True
        CheckBox6.Checked = False
        CheckBox7.Checked = False
        CheckBox8.Checked = True
        CheckBox9.Checked = True
    End Sub

    ''' <summary>
    ''' Turns a value into a quoted filter literal. It doubles single quotes and trims, so O'Neil
    ''' becomes 'O''Neil'. A blank or all-space value returns the unquoted word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim() & "'"
    End Function

    ''' <summary>
    ''' Sends the shared strTipo and strActividad to claRegSeg along with the signed-in user.
    ''' Callers must set both values before calling.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim()
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim()
        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' All ten check box handlers follow this pattern. They refilter only after loading has
    ''' finished. No rebind is needed, because the grid is already bound to davCli.
    ''' </summary>
    Private Sub CheckBox0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox0.CheckedChanged
        If Not bLoad Then
            Ejecuta_Proceso()
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If Not bLoad Then
            Ejecuta_Proceso()
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If Not bLoad Then
            Ejecuta_Proceso()
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If Not bLoad Then
            Ejecuta_Proceso()
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If Not bLoad Then
            Ejecuta_Proceso()
        End If
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If Not bLoad Then
            Ejecuta_Proceso()
        End If
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If Not bLoad Then
            Ejecuta_Proceso()
        End If
    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If Not bLoad Then
            Ejecuta_Proceso()
        End If
    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        If Not bLoad Then
            Ejecuta_Proceso()
        End If
    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        If Not bLoad Then
            Ejecuta_Proceso()
        End If
    End Sub

    ''' <summary>
    ''' Resets the filters to their defaults and then calls Procesa_grid, so the grid and count
    ''' match the final state even after the per-change refilters.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Inicializar_filtros()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' If no row is current, Asigna_campos throws. The empty Catch swallows the error, so the form
    ''' simply stays open with nothing assigned.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a readable summary of the active filters for the report header. The report receives
    ''' the filtered view itself, so it prints exactly the rows on screen.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            modRep = CStr(32)
            modFiltros = ""
            If CheckBox0.Checked Then
                modFiltros &= " 0"
            End If
            If CheckBox1.Checked Then
                modFiltros &= " 1"
            End If
            If CheckBox2.Checked Then
                modFiltros &= " 2"
            End If
            If CheckBox3.Checked Then
                modFiltros &= " 3"
            End If
            If CheckBox4.Checked Then
                modFiltros &= " 4"
            End If
            If CheckBox5.Checked Then
                modFiltros &= " 5"
            End If
            If CheckBox6.Checked Then
                modFiltros &= " 6"
            End If
            If CheckBox7.Checked Then
                modFiltros &= " 7"
            End If
            If CheckBox8.Checked Then
                modFiltros &= " 8"
            End If
            If CheckBox9.Checked Then
                modFiltros &= " 9"
            End If
            ' Each digit was appended with a leading space. With the defaults and "GAR",
            ' modFiltros becomes "Aut:  1 2 4 5 8 9   GAR" (two spaces after the colon). A name
            ' alone, with no boxes checked, is used as-is after trimming.
            If modFiltros <> "" Then
                modFiltros = "Aut: " & modFiltros
            End If
            If txtNombre.Text <> "" Then
                If modFiltros = "" Then
                    modFiltros = txtNombre.Text.Trim()
                Else
                    modFiltros = modFiltros & "   " & txtNombre.Text.Trim()
                End If
            End If
            modDataView = davCli
            Dim frmImp As New frmPdv_ImpReportes()
            frmImp.ShowDialog()
            frmImp.Dispose()
            ' The audit entry is written only after the report dialog closes. An exception earlier
            ' in this block skips it.
            strTipo = "R"
            strActividad = "Reporte de empleados"
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show("No fue posible generar el reporte." & Chr(13) & ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class
