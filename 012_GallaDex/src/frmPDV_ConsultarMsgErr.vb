' Lists rows of the PdvMsgErr table in a grid, either all of them or only those from the day
' picked in dtpFec, and lets the user narrow the full list by message text. Ejecuta_Proceso
' rebuilds the SQL in strPlu from the checkbox state, and Exhibe_grid runs it and replaces davPlu.
' The text filter is then applied to davPlu as a RowFilter. Picking a row copies its aCon and aMsg
' into mCvePlu and mNomPlu and closes the form. Printing passes davPlu to the report form and then
' logs the action through Registra_seguridad.
Imports System.Drawing.Color
Public Class frmPdv_ConsultarMsgErr
    Inherits System.Windows.Forms.Form


    Private cnnBDPlu As New SqlClient.SqlConnection
    Private dapPlu As New SqlClient.SqlDataAdapter
    Private dasPlu As New DataSet
    Private cmdPlu As New SqlClient.SqlCommand
    Private strPlu As String
    ''' <summary>
    ''' Replaced on every query; the grid, the record count, Asigna_campos and the report all read
    ''' the current view from here.
    ''' </summary>
    Private davPlu As New DataView
    Private datPlu As New DataTable
    Private strFiltro As String
    Private strFilNombre As String
    Private strFilCmb As String
    Private strFilPlu As String
    Private strDes As String
    Private strNco As String
    Private strFilFecha As String
    Private strFecha1 As String
    Private bLoad As Boolean = True
    Private intZ As Integer
    Private intI As Integer

    Private Sub frmPdv_ConsultarMsgErr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared so that a caller reading mCvePlu after the form closes gets an empty key unless
        ' a row was chosen.
        mCvePlu = ""
        Inicializar_filtros()
        bLoad = False

        ' The aliases matter: RowFilter uses aMsg, and Asigna_campos reads aCon and aMsg from the
        ' view.
        strPlu = "SELECT" & _
                " PdvMsgErr_Con AS aCon," & _
                " PdvMsgErr_Fec AS aFec," & _
                " PdvMsgErr_Pos AS aPos," & _
                " PdvMsgErr_Emp AS aEmp," & _
                " PdvMsgErr_Cta AS aCta," & _
                " PdvMsgErr_Msg AS aMsg" & _
                " FROM   PdvMsgErr"
        Exhibe_grid()
        Tool_tips()

        If mRes = 1 Then
            Dim objResizeForm As New claseResizeForm
            objResizeForm.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdPlu ' PARA REDIMENSIONAR EL GRID
            objResizeForm.ResizeGrid()
            CenterToScreen()

        End If

        Dim clase_LogoSierra As New claseLogoSierra
        clase_LogoSierra.clase_ExhibeLogo()
        ' Logo and icon failures are swallowed, so the form still opens without them.
        Try
            PicLogo.Image = clase_LogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = clase_LogoSierra.clase_icon
        Catch ex As Exception

        End Try

        ' With mStaRep = 1 the insert button is hidden, so a row can only be picked by
        ' double-clicking it.
        If mStaRep = 1 Then
            InsertarToolStripButton.Visible = False
        End If
        txtNombre.Focus()
    End Sub

    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.CurrentCellChanged, grdPlu.Click
        ' CurrentRowIndex is -1 when there is no current row, such as an empty grid; otherwise the
        ' whole row is highlighted.
        If grdPlu.CurrentRowIndex <> -1 Then
            grdPlu.Select(grdPlu.CurrentRowIndex)
        End If
    End Sub
    Private Sub grdPlu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick
        If grdPlu.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdPlu.DataSource = davPlu
        lblReg.Text = davPlu.Count.ToString
    End Sub

    Private Sub Ejecuta_Proceso()

        Dim EntroPerFec As Boolean
        EntroPerFec = True
        Dim bChkFec As Boolean = chkFec.Checked
        ' A Select Case on a Boolean: the False branch loads every row, and the EntroPerFec branch
        ' (always True) restricts the query to one day.
        Select Case bChkFec

            Case False
                strPlu = "SELECT" & _
                        " PdvMsgErr_Con AS aCon," & _
                        " PdvMsgErr_Fec AS aFec," & _
                        " PdvMsgErr_Pos AS aPos," & _
                        " PdvMsgErr_Emp AS aEmp," & _
                        " PdvMsgErr_Cta AS aCta," & _
                        " PdvMsgErr_Msg AS aMsg" & _
                        " FROM PdvMsgErr"
            Case EntroPerFec
                ' The date goes to SQL Server as a 'yyyy-MM-dd' literal compared with the column
                ' cast to Date, so the time of day in PdvMsgErr_Fec is ignored.
                strFecha1 = Format$(dtpFec.Value.Date, "yyyy-MM-dd").ToString
                strFilFecha = "(aFec = " & Me.PreparaStr(dtpFec.Value.ToShortDateString) & ")"
                strPlu = "SELECT" & _
                    " PdvMsgErr_Con AS aCon," & _
                    " PdvMsgErr_Fec AS aFec," & _
                    " PdvMsgErr_Pos AS aPos," & _
                    " PdvMsgErr_Emp AS aEmp," & _
                    " PdvMsgErr_Cta AS aCta," & _
                    " PdvMsgErr_Msg AS aMsg" & _
                    " FROM PdvMsgErr WHERE CAST(PdvMsgErr_Fec AS Date) = " & PreparaStr(strFecha1)

        End Select
        Exhibe_grid()

        ' The text filter runs only without a date, matching chkFec_CheckedChanged, which disables
        ' txtNombre while the box is checked.
        If chkFec.Checked = False Then
            ' For example, typing 50%'x gives the filter (aMsg LIKE '*50[%]''x*'): EscapaLike
            ' brackets the wildcard so it matches literally, and the quote is doubled.
            strFilNombre = ("(aMsg LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')")
            strFiltro = ""
            If txtNombre.Text <> "" Then
                strFiltro = strFilNombre
            End If
            davPlu.RowFilter = strFiltro
        End If
        lblReg.Text = davPlu.Count.ToString

    End Sub

    Private Sub Inactivar_campos()
        grdPlu.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' The grid's row index is used directly on davPlu, which is the grid's data source, so the
        ' index follows the view's current sort and filter.
        mCvePlu = davPlu.Item(grdPlu.CurrentRowIndex)("aCon").ToString.Trim
        mNomPlu = davPlu.Item(grdPlu.CurrentRowIndex)("aMsg").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Each call opens the connection, fills a new DataSet table tabPlu and binds its DefaultView.
    ''' If the query fails, a message is shown and davPlu keeps the previous view.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                grdPlu.DataSource = davPlu
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        ' After a failure, this count still reflects the previous view.
        lblReg.Text = davPlu.Count.ToString
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    ''' <summary>
    ''' A blank value yields the unquoted word NULL. Otherwise quotes are doubled and the trimmed
    ''' value is wrapped, so "ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Wraps *, %, [ and ] in brackets so DataView LIKE treats them as literal characters. For
    ''' example, a*b becomes a[*]b.
    ''' </summary>
    Friend Shared Function EscapaLike(ByVal strValor As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In strValor
            Select Case c
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(c).Append("]")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Reads strTipo and strActividad, so the caller must set both first, as
    ''' ImprimirToolStripButton_Click does.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso     ' Numero de usuario de SC
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim   ' Nombre de usuario de SC
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim ' Texto libre de actividad a registrar 
        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' Clears the text filter and queries again with the current checkbox and date state.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_filtros()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        ' With no current row, davPlu.Item(-1) throws before Me.Close, so the form stays open and
        ' the error is ignored.
        Try
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            ' mFiltro is cleared before the report dialog opens and is read after it closes, so
            ' whatever is in it then gets appended to the logged activity.
            mintRep = 3
            modRep = 3
            mFiltro = ""
            modDataView = davPlu
            Dim FrmReportes As New frmPdv_ImpReportes()
            FrmReportes.ShowDialog()
            strTipo = "R"
            strActividad = "Reporte mensajes en operación  " & mFiltro
            Registra_seguridad()
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Each keystroke runs the whole database query again before the text filter is applied.
        Ejecuta_Proceso()
    End Sub

    Private Sub chkFec_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFec.CheckedChanged
        Dim EntroChk As Boolean = True
        Dim bChkFec As Boolean = chkFec.Checked
        Select Case bChkFec
            Case False
                txtNombre.Text = ""
                txtNombre.Enabled = True

            Case EntroChk
                ' If the box held text, clearing it raises TextChanged, which runs Ejecuta_Proceso
                ' once before the explicit call below.
                txtNombre.Text = ""
                txtNombre.Enabled = False

        End Select
        Ejecuta_Proceso()
    End Sub

    Private Sub dtpFec_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        ' This also re-queries when chkFec is unchecked, where the date is ignored and all rows
        ' are loaded.
        Ejecuta_Proceso()
    End Sub
End Class
