' Lets the user pick a branch from the rows of the vwSuc view. Load fills a DataSet once and binds
' the grid to its DataView. Each edit of the name box only changes that view's RowFilter, so the
' database is not queried again. Double-click or Insertar copies the current row's aCve and aDes
' into mSucX and mNomSucX and closes the form. Printing hands the same filtered view to the report
' form.
Imports System.Drawing.Bitmap
Imports System.Drawing.RotateFlipType
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms

Public Class frmPdv_ConsultarSuc
	Dim cnnBDLoc As New SqlClient.SqlConnection
	Dim dapLoc As New SqlClient.SqlDataAdapter
	Dim dasLoc As New DataSet
	Dim cmdLoc As New SqlClient.SqlCommand
	Dim strLoc As String
	Dim davLoc As DataView = New DataView
	Dim datLoc As DataTable = New DataTable
	Dim strFiltro As String
	Dim strFilNombre As String

	Private Sub frmPdv_ConsultarSuc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Clearing the text raises TextChanged only if the box held text.
		mCveLoc = ""
		Inicializar_filtros()
		Exhibe_grid()
		Tool_tips()
		If mRes = 1 Then
			' mGrd is assigned before ResizeGrid, which takes no grid argument.
			Dim resize As New claseResizeForm
			resize.ResizeForm(Me, mWidht, mHeight)
			mGrd = grdLoc
			resize.ResizeGrid()
			Me.CenterToScreen()
		End If
		Dim ObjLogoSierra As New claseLogoSierra
		ObjLogoSierra.clase_ExhibeLogo()
		' If the logo or icon can't be loaded, the form keeps its default image and icon.
		Try
			PicLogo.Image = ObjLogoSierra.clase_picLogo1c
		Catch ex As Exception
		End Try
		Try
			Me.Icon = ObjLogoSierra.clase_icon
		Catch ex As Exception
		End Try
		txtNombre.Focus()
	End Sub

	Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
		Procesa_grid()
	End Sub

	Private Sub grdLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLoc.Click, grdLoc.CurrentCellChanged
		' CurrentRowIndex is -1 when the grid has no current row. In that case nothing is
		' selected.
		If grdLoc.CurrentRowIndex <> -1 Then
			grdLoc.Select(grdLoc.CurrentRowIndex)
		End If
	End Sub

	Private Sub grdLoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLoc.DoubleClick
		If grdLoc.CurrentRowIndex <> -1 Then
			Asigna_campos()
			Me.Close()
		End If
	End Sub

	''' <summary>
	''' The grid is rebound to davLoc, the view built in Exhibe_grid, and the count reflects the
	''' filtered rows.
	''' </summary>
	Private Sub Procesa_grid()
		Ejecuta_Proceso()
		grdLoc.DataSource = davLoc
		lblReg.Text = davLoc.Count.ToString
	End Sub

	Private Sub Ejecuta_Proceso()
		' A trailing * turns LIKE into a prefix match on aDes. PreparaStr quotes the result and
		' doubles any single quotes.
		strFilNombre = "(aDes LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtNombre.Text) & "*") & ")"
		strFiltro = ""
		' With an empty box the filter is blank, so every loaded row is shown.
		If txtNombre.Text <> "" Then
			strFiltro = strFilNombre
		End If
		davLoc.RowFilter = strFiltro
		lblReg.Text = davLoc.Count.ToString
	End Sub

	Private Sub Inactivar_campos()
		grdLoc.Enabled = False
		NuevoToolStripButton.Enabled = False
		InsertarToolStripButton.Enabled = False
	End Sub

	Private Sub Asigna_campos()
		' Row indexes match davLoc because the grid is bound to that view, so filtered and sorted
		' order line up.
		mSucX = davLoc.Item(grdLoc.CurrentRowIndex)("aCve").ToString.Trim
		mNomSucX = davLoc.Item(grdLoc.CurrentRowIndex)("aDes").ToString.Trim
	End Sub
	Private Sub Tool_tips()
		ToolTip1.SetToolTip(Me.grdLoc, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
	End Sub

	Private Sub Exhibe_grid()
		Try
			cnnBDLoc.ConnectionString = modstrcnnBDPdv
			cnnBDLoc.Open()
			' All rows are loaded once. Filtering is done later in memory.
			strLoc = "SELECT * FROM vwSuc "
			dapLoc.SelectCommand = New SqlClient.SqlCommand(strLoc, cnnBDLoc)
			'Clear the DataSet.  
			dasLoc = New DataSet
			dapLoc.Fill(dasLoc, "tabLoc")
			datLoc = dasLoc.Tables("tabLoc")
			If Not dasLoc Is Nothing Then
				davLoc = New DataView
				davLoc = dasLoc.Tables("tabLoc").DefaultView
				grdLoc.DataSource = davLoc
			End If
		Catch Exc As Exception
			MessageBox.Show(Exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			dapLoc.Dispose()
			dasLoc.Dispose()
			cnnBDLoc.Close()
			cnnBDLoc.Dispose()
		End Try
		lblReg.Text = davLoc.Count.ToString
	End Sub

	Private Sub Inicializar_filtros()
		txtNombre.Text = ""
	End Sub

	Private Function PreparaStr(ByVal strValor As String) As String
		' Blank or all-space input returns an unquoted NULL. Otherwise " O'Hara " becomes
		' 'O''Hara'.
		If strValor.Trim = "" Then
			Return "NULL"
		End If
		strValor = Replace(strValor, "'", "''")
		Return "'" & strValor.Trim & "'"
	End Function

	'==========================================================================================
	'	REGISTRA EN BITACORA
	'==========================================================================================
	Sub Registra_seguridad()
		' The caller must set strTipo and strActividad first, as the print handler does.
		claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
		claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
		claRegSeg.Tipo = strTipo
		claRegSeg.Actividad = strActividad.Trim
		claRegSeg.Registra_Seguridad()
	End Sub

	Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
		Cursor.Current = Cursors.WaitCursor
		' Procesa_grid is called directly because clearing an already empty box raises no
		' TextChanged.
		Inicializar_filtros()
		Procesa_grid()
		Cursor.Current = Cursors.Default
	End Sub

	Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
		Try
			' With no current row, the index -1 throws. The empty Catch then leaves the form open.
			Asigna_campos()
			Me.Close()
		Catch exc As Exception

		End Try

	End Sub

	Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
		Cursor.Current = Cursors.WaitCursor
		Try
			' The report number and the current filtered view reach frmPdv_ImpReportes through
			' module variables set before it opens.
			modRep = 38
			modDataView = davLoc
			Dim frmImp As New frmPdv_ImpReportes
			frmImp.ShowDialog()
			frmImp.Dispose()
			strTipo = "R"
			strActividad = "Reporte de sucursales"
			' The print is logged only after the report dialog closes and only if nothing threw.
			Registra_seguridad()
		Catch ex As Exception
			MessageBox.Show("No fue posible generar el reporte." & Chr(13) & ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Cursor.Current = Cursors.Default
	End Sub
End Class
