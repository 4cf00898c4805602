' Shows a pick list of groups in a grid, loads it from the database, narrows it by description as
' the user types, and hands the chosen key and description back through the shared variables mGpo
' and mNomGpo. Load runs Exhibe_grid first, closes the form with a message if no rows came back,
' and otherwise styles the grid and sets focus on the search box. Each keystroke re-filters the
' same DataView that the grid is bound to. A confirmed click sets mSalir to 0, while the exit
' button and the empty-list path leave it at 1.
Imports System.Data
Imports System.Data.SqlClient


Public Class frmPdv_ConsultarGpo

    Dim cnnBDPlu As New SqlClient.SqlConnection
    Dim dapPlu As New SqlClient.SqlDataAdapter
    Dim dasPlu As New DataSet

    Dim cmdPlu As New SqlClient.SqlCommand
    Dim strPlu As String

    Dim davPlu As New DataView
    Dim datPlu As New DataTable

    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCmb As String
    Dim strImg As String

    Dim bLoad As Boolean = True
    Private Sub frmPdv_ConsultarGpo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Turning bLoad off this early lets the later reset of txtNombre go through the normal
        ' filter path.
        bLoad = False
        ' The form starts in the cancelled state and only a confirmed selection clears it.
        mSalir = 1
        ' The image path is built on the drive of the current directory, so "C:\Apps" gives
        ' "C:\SierraDocs\...". If the file is missing, the button simply has no image.
        strImg = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\BaseSistema\Salir.png"
        Try
            btnSalir.BackgroundImage = Image.FromFile(strImg)
        Catch exc As Exception
            btnSalir.BackgroundImage = Nothing
        End Try
        Exhibe_grid()
        ' Closing inside Load, after the message, returns the caller to mSalir = 1 with no group
        ' chosen.
        If davPlu.Count = 0 Then
            mMsg1 = "No hay grupos..."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Me.Close()
            Exit Sub
        End If

        bLoad = False
        Tool_tips()
        txtNombre.Text = ""
        Asignar_PrmGrdCdx()

        ' The form and grid are resized to mWidht by mHeight only when mRes is 1.
        If mRes = 1 Then
            Dim mResizeForm As New claseResizeForm
            mResizeForm.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdPlu
            mResizeForm.ResizeGridView(mGrdView)
            Me.CenterToScreen()
        End If

        Dim claseLogo As New claseLogoSierra
        claseLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = claseLogo.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = claseLogo.clase_icon
        Catch ex As Exception
        End Try
        ' When mSta is 10, PictureBox4 is shown whatever picture Exhibe_grid chose.
        If mSta = 10 Then
            PictureBox1.Visible = False
            PictureBox4.Visible = True
        End If
        txtNombre.Focus()

    End Sub
    Private Sub grdPlu_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPlu.CellClick
        ' A header click reports row -1, and there is no record to take from it.
        If e.RowIndex = -1 OrElse grdPlu.CurrentCell.RowIndex = -1 Then
            Exit Sub
        End If
        ' The grid is bound to davPlu and cannot add rows, so CurrentRow.Index points at the
        ' matching row of the view, including its current sort and filter.
        mGpo = davPlu.Item(grdPlu.CurrentRow.Index)("aCve").ToString.Trim
        mNomGpo = davPlu.Item(grdPlu.CurrentRow.Index)("aDes").ToString.Trim
        ' The confirmation dialog is shown after mMsg1 and mMsg1Aut are set, and mintBtnRes is
        ' read once it closes.
        mMsg1 = mGpo + "   " + mNomGpo
        mMsg1Aut = " SELECCIONAR  GRUPO"
        Cursor.Current = Cursors.WaitCursor
        Dim f As New frmPdv_Confirmar
        f.ShowDialog()
        f.Dispose()
        Cursor.Current = Cursors.Default
        ' Only a result of 1 ends the search with a selection, and any other answer leaves the
        ' list open.
        If mintBtnRes = 1 Then
            mSalir = 0
            Me.Close()
        End If

    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_grid()
        Dim intTip As Integer
        ' A mTip of 1 reads the point-of-sale groups, and every other value reads from the
        ' operations database.
        intTip = mTip
        Select Case intTip
            Case 1
                Try
                    cnnBDPlu.ConnectionString = modstrcnnBDPdv
                    cnnBDPlu.Open()
                    strPlu = "SELECT PdvGpo_Cve AS aCve, " +
                         "PdvGpo_Des AS aDes " +
                         "FROM   PdvGpo"
                    PictureBox4.Visible = False
                    PictureBox1.Visible = True
                    dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
                    dasPlu = New DataSet
                    dapPlu.Fill(dasPlu, "tabPlu")
                    datPlu = dasPlu.Tables("tabPlu")
                    If (dasPlu IsNot Nothing) Then
                        davPlu = New DataView
                        davPlu = dasPlu.Tables("tabPlu").DefaultView
                        grdPlu.DataSource = davPlu
                    End If
                Catch exc As Exception
                    MsgBox(exc.Message, MsgBoxStyle.Critical)
                Finally
                    ' The view keeps its rows after the adapter and dataset are disposed, so the
                    ' grid and lblReg still work after this block.
                    dapPlu.Dispose()
                    dasPlu.Dispose()
                    cnnBDPlu.Close()
                    cnnBDPlu.Dispose()
                End Try
                lblReg.Text = davPlu.Count.ToString
            Case Else
                Try
                    cnnBDPlu.ConnectionString = modstrcnnBDOpe
                    cnnBDPlu.Open()
                    ' The character at position 73 of mVecPos selects the source table: "0" reads
                    ' OpeSel and "1" reads OpeGpo, each also choosing which picture is shown.
                    Dim strOpeSelPs As String = Mid(mVecPos, 73, 1)
                    If strOpeSelPs = "0" Then
                        strPlu = "SELECT OpeSel_Clave AS aCve, " +
                                 "OpeSel_Desc AS aDes FROM   OpeSel"
                        PictureBox4.Visible = False
                        PictureBox1.Visible = True
                    ElseIf strOpeSelPs = "1" Then
                        strPlu = "SELECT OpeGpo_Clave AS aCve, " +
                                 "OpeGpo_Desc AS aDes FROM   OpeGpo"
                        PictureBox4.Visible = True
                        PictureBox1.Visible = False
                    End If

                    dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
                    dasPlu = New DataSet
                    dapPlu.Fill(dasPlu, "tabPlu")
                    datPlu = dasPlu.Tables("tabPlu")
                    If (dasPlu IsNot Nothing) Then
                        davPlu = New DataView
                        davPlu = dasPlu.Tables("tabPlu").DefaultView
                        grdPlu.DataSource = davPlu
                    End If
                Catch exc As Exception
                    MsgBox(exc.Message, MsgBoxStyle.Critical)
                Finally
                    dapPlu.Dispose()
                    dasPlu.Dispose()
                    cnnBDPlu.Close()
                    cnnBDPlu.Dispose()
                End Try
                lblReg.Text = davPlu.Count.ToString

        End Select

    End Sub
    ''' <summary>
    ''' Blank input becomes the bare word NULL. Otherwise quotes are doubled and the value is
    ''' wrapped, so O'Neil becomes 'O''Neil'. Trim runs after the replace, so only the outer spaces
    ''' are dropped.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim + "'"
        End If
    End Function

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdPlu.DataSource = davPlu
    End Sub
    Private Sub Ejecuta_Proceso()
        ' Typing "ab" gives (aDes LIKE 'ab*'); an empty box clears the filter.
        strFilNombre = "(aDes LIKE " + PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtNombre.Text) + "*") + ")"
        ' The pattern always ends in "*", so PreparaStr never returns NULL here, and the empty-box
        ' case is handled separately.
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        davPlu.RowFilter = strFiltro
    End Sub
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Clearing both values and setting mSalir to 1 tells the caller that no group was picked.
        mGpo = ""
        mNomGpo = ""
        mSalir = 1
        Me.Close()
    End Sub
    Private Sub Asignar_PrmGrdCdx()
        Dim dgvCellStyle4 As New DataGridViewCellStyle
        dgvCellStyle4.BackColor = Color.WhiteSmoke
        grdPlu.AlternatingRowsDefaultCellStyle = dgvCellStyle4

        grdPlu.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdPlu.RowHeadersVisible = False
        grdPlu.ColumnHeadersVisible = True
        grdPlu.BorderStyle = BorderStyle.Fixed3D
        grdPlu.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdPlu.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single

        grdPlu.AllowUserToResizeColumns = False
        grdPlu.AllowUserToResizeRows = False
        ' Without the new-row line, the grid rows stay one-to-one with davPlu rows, which the
        ' cell-click lookup depends on.
        grdPlu.AllowUserToAddRows = False

    End Sub
    ''' <summary>
    ''' The text comes from mMsg1, mMsg1Aut and mintMsgAut, which the caller sets before this runs.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frmDll As System.Windows.Forms.Form
        frmDll = New frmPdv_Mensaje
        frmDll.ShowDialog()
        frmDll.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub frmPdv_ConsultarGpo_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' The exit button's image was loaded from its file; release it with the form.
        If btnSalir.BackgroundImage IsNot Nothing Then btnSalir.BackgroundImage.Dispose()
    End Sub
End Class
