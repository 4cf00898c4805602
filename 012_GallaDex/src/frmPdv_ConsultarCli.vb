' Client lookup dialog. It loads clients into a DataView, from either vwCli on the PDV connection
' or OpeCli on the Ope connection as mTipCon selects, binds that view to grdCli and narrows it to
' names starting with the typed text. Every reload replaces davCli and reapplies the name filter,
' and the count label, the row picked and the report all read that same view. Picking a row copies
' its aCve and aNom into mCveCli and mNomCli and closes the form; printing passes davCli to the
' report form and then logs the activity.
Imports System.Data.SqlClient

Public Class frmPdv_ConsultarCli
    Inherits System.Windows.Forms.Form

    Dim cnnBDCli As New SqlConnection
    Dim dapCli As New SqlDataAdapter
    Dim dasCli As New DataSet
    Dim cmdCli As New SqlCommand
    Dim strCli As String
    ''' <summary>
    ''' View bound to grdCli. Each reload replaces it with the new table's DefaultView, so row
    ''' indexes from the grid always refer to this view's filtered and sorted order.
    ''' </summary>
    Dim davCli As DataView = New DataView
    Dim datCli As New DataTable
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCmb As String
    Dim strMsg As String
    ''' <summary>
    ''' Stays True while Load resets the filters, so clearing txtNombre there does not refilter a
    ''' grid that has not been filled yet.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmPdv_ConsultarCli_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared first so a caller can tell the form closed without a pick, because only
        ' Asigna_campos sets it again.
        mCveCli = ""
        Inicializar_filtros()
        ' From here on, every edit in txtNombre refilters the grid through Procesa_grid.
        bLoad = False
        Select Case mTipCon
            Case Is = 0
                Exhibe_CliPdv()
            Case Is = 1
                Exhibe_CliOpe()
        End Select
        Tool_tips()
        If mRes = 1 Then
            Dim resizeForm As New claseResizeForm
            resizeForm.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdCli
            resizeForm.ResizeGrid()
            CenterToScreen()
        End If

        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Icon = claLogo.clase_icon
        Catch ex As Exception

        End Try

        ' Hides only the toolbar button; double-clicking a row still picks it.
        If mStaRep = 1 Then
            InsertarToolStripButton.Visible = False
        End If

        txtNombre.Focus()

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then Procesa_grid()
    End Sub
    Private Sub cmbFil_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not bLoad Then Procesa_grid()
    End Sub
    
    ''' <summary>
    ''' Selects the whole current row so the highlighted row is the one Asigna_campos will read.
    ''' </summary>
    Private Sub grdCli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCli.Click, grdCli.CurrentCellChanged
        If grdCli.CurrentRowIndex <> -1 Then grdCli.Select(grdCli.CurrentRowIndex)
    End Sub

    Private Sub grdCli_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCli.DoubleClick
        If grdCli.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub


    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdCli.DataSource = davCli
        lblReg.Text = davCli.Count.ToString
        If grdCli.CurrentRowIndex <> -1 Then grdCli.Select(0)

    End Sub
    Private Sub Ejecuta_Proceso()
        ' Appending "*" after EscapaLike makes this a prefix match on aNom. PreparaStr then
        ' doubles apostrophes, so O'Hara becomes (aNom LIKE 'O''Hara*') if EscapaLike leaves that
        ' text unchanged.
        strFilNombre = "(aNom LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtNombre.Text) & "*") & ")"

        strFiltro = ""
        ' An empty box leaves the filter as "", which shows every row.
        If txtNombre.Text <> "" Then strFiltro = strFilNombre

        davCli.RowFilter = strFiltro
        lblReg.Text = davCli.Count.ToString

    End Sub
   
    Private Sub Inactivar_campos()
        grdCli.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes davCli, not the underlying table, so the row matches what the
        ' grid shows after filtering or sorting. With no current row this lookup throws.
        mCveCli = davCli.Item(grdCli.CurrentRowIndex)("aCve").ToString.Trim
        mNomCli = davCli.Item(grdCli.CurrentRowIndex)("aNom").ToString.Trim

    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCli, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_CliPdv()
        Try
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()

            ' Index 1 keeps keys 10 characters long and index 2 keeps keys 5 characters long; the
            ' report titles call these telephone and credit clients. PreparaStr turns 10 into
            ' '10', a quoted literal. With no selection, strCli keeps its previous text.
            Select Case cmbCli.SelectedIndex
                Case Is = 0
                    strCli = "SELECT * FROM vwCli "
                Case Is = 1
                    strCli = "SELECT * FROM vwCli WHERE LEN(aCve) = " & PreparaStr(10)
                Case Is = 2
                    strCli = "SELECT * FROM vwCli WHERE LEN(aCve) = " & PreparaStr(5)
            End Select


            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            dasCli = New DataSet
            dapCli.Fill(dasCli, "tabCli")

            datCli = dasCli.Tables.Item("tabCli")

            If Not dasCli Is Nothing Then
                davCli = New DataView
                davCli = dasCli.Tables.Item("tabCli").DefaultView
                ' Reapplies the current name text to the new view, so a reload does not drop the
                ' user's filter.
                Ejecuta_Proceso()
                grdCli.DataSource = davCli
                If grdCli.CurrentRowIndex <> -1 Then grdCli.Select(0)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is closed after each load, so the grid works on the rows already
            ' fetched.
            dapCli.Dispose()
            dasCli.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
        lblReg.Text = davCli.Count.ToString

    End Sub
    Private Sub Exhibe_CliOpe()
        Try
            cnnBDCli.ConnectionString = modstrcnnBDOpe
            cnnBDCli.Open()

            ' The aliases give OpeCli the same aCve and aNom column names as vwCli, so filtering
            ' and Asigna_campos work on either source.
            strCli = "SELECT OpeCli_Cve AS aCve, OpeCli_Nom AS aNom, OpeCli_Tel AS aTel, OpeCli_Fax AS aCel FROM OpeCli"

            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            dasCli = New DataSet
            dapCli.Fill(dasCli, "tabCli")

            datCli = dasCli.Tables.Item("tabCli")

            If Not dasCli Is Nothing Then
                davCli = New DataView
                davCli = dasCli.Tables.Item("tabCli").DefaultView
                Ejecuta_Proceso()
                grdCli.DataSource = davCli
                If grdCli.CurrentRowIndex <> -1 Then grdCli.Select(0)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCli.Dispose()
            dasCli.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
        lblReg.Text = davCli.Count.ToString


    End Sub

    Private Sub Inicializar_filtros()
        ' Setting SelectedIndex raises cmbCli_SelectedIndexChanged, which reloads the clients
        ' without checking bLoad.
        cmbCli.SelectedIndex = 0
        ' After Load this raises TextChanged, which refilters only when the text was not already
        ' empty.
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            ' A blank value yields the unquoted SQL NULL. Other values are trimmed, have each '
            ' doubled and are wrapped in quotes, so O'Hara gives 'O''Hara'.
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Callers must set strTipo and strActividad first, as ImprimirToolStripButton_Click does.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()

    End Sub

    Private Sub cmbCli_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCli.SelectedIndexChanged

        Select Case cmbCli.SelectedIndex
            Case Is = 0
                strCli = "SELECT * FROM vwCli "
            Case Is = 1
                strCli = "SELECT * FROM vwCli WHERE LEN(aCve) = " & PreparaStr(10)
            Case Is = 2
                strCli = "SELECT * FROM vwCli WHERE LEN(aCve) = " & PreparaStr(5)
        End Select

        ' The combo only changes the query for the PDV source, because both Exhibe methods build
        ' their own strCli. OpeCli is always loaded in full.
        If mTipCon = 1 Then
            Exhibe_CliOpe()
        Else
            Exhibe_CliPdv()
        End If
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' If the combo was not already at 0, this reloads; Procesa_grid then refreshes the filter
        ' and the count.
        Inicializar_filtros()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            ' Unlike double-click, there is no row check here. If nothing is selected,
            ' Asigna_campos throws, the exception is swallowed and the form stays open.
            Asigna_campos()
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            modRep = 31
            Select Case cmbCli.SelectedIndex
                Case Is = 0
                    mMsg = "Todos los clientes"
                Case Is = 1
                    mMsg = "Clientes por teléfono"
                Case Is = 2
                    mMsg = "Clientes a crédito"
            End Select

            ' The report gets the live view, so it prints exactly the filtered and sorted rows on
            ' screen.
            modDataView = davCli

            Dim objfrmPdv_ImpReportes As New frmPdv_ImpReportes
            objfrmPdv_ImpReportes.ShowDialog()
            objfrmPdv_ImpReportes.Dispose()

            ' Runs only after the report dialog returns without an exception, so a failed report
            ' is not logged.
            strTipo = "R"
            strActividad = "Reporte de clientes"
            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show("No fue posible generar el reporte." & Chr(13) & ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Cursor.Current = Cursors.Default
    End Sub

End Class
