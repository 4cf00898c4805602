''' <summary>
''' Lets the user pick a warehouse from the rows of vwAlm, filtered live by the text typed in
''' txtNombre. On load the form fills a DataView bound to grdPlu and closes itself with a message
''' when it is empty. It can also restyle the exit button from tab 7 settings in vwBas, which needs
''' the colour combo filled first. A confirmed cell click writes the code and description to mGpo
''' and mNomGpo and sets mSalir to 0. Leaving through btnSalir clears both and sets mSalir to 1.
''' </summary>
Public Class frmPos_ConsultarAlm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private cnnBDPlu As New SqlClient.SqlConnection
    Private cnnBDBas7 As New SqlClient.SqlConnection
    Private dapBas7 As New SqlClient.SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlClient.SqlDataReader
    Private cmdBas7 As New SqlClient.SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    Private dapPlu As New SqlClient.SqlDataAdapter
    Private dasPlu As New DataSet
    Private cmdPlu As New SqlClient.SqlCommand
    Private strPlu As String
    Private davPlu As New DataView
    Private datPlu As New DataTable

    Private strFiltro As String
    Private strFilNombre As String
    Private strFilCmb As String
    Private strImg As String
    ''' <summary>
    ''' Starts True so TextChanged events raised while the designer sets up txtNombre do not filter
    ''' the grid; Load clears it.
    ''' </summary>
    Private bLoad As Boolean = True

    ''' <summary>
    ''' Buttons that tab 7 settings may restyle, indexed by the value Exhibir_OtrosBotones maps aBtn
    ''' to; only slot 1 is filled, with btnSalir.
    ''' </summary>
    Private intB7(1) As Button
    Private intI, intTamLet, intNorNeg, intTam, intNegBla, intBtn, intExhTxt, intLet As Integer
    Private strTxt, strAdj, strImgX As String
    Private strColor As Color

    '**************************************************************************
    ' Al iniciar forma limpia campos y crea conexion con base default
    '**************************************************************************
    Private Sub frmPos_ConsultarAlm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        bLoad = False

        ' mSalir stays 1 unless a selection is confirmed, so closing the form any other way
        ' reports no selection.
        mSalir = 1

        ' Carga imagenes desdes disco duro
        strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\Salir.png"
        Try
            ' The image is read from the drive of the current directory: with D:\Pos current, the
            ' path is D:\SybeDex\Pdv\Botones\Base\BaseSistema\Salir.png. If loading fails, the
            ' button ends up with no background image.
            Me.btnSalir.BackgroundImage = System.Drawing.Image.FromFile(strImg)
        Catch exc As Exception
            Me.btnSalir.BackgroundImage = Nothing
        End Try

        Exhibe_grid()

        ' If the query failed, Exhibe_grid swallows the error and davPlu keeps its empty initial
        ' view, so a failed read also lands here.
        If Me.davPlu.Count = 0 Then
            mMsg1 = "No hay grupos..."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            Me.Close()
        Else

            bLoad = False

            Call Tool_tips()

            Me.txtNombre.Text = ""

            Call Asignar_PrmGrdCdx()

            ' Button restyling runs only when character 61 of mVecPos is "1" and mExisteBotPer is
            ' set. Combo_Colores must run before Exhibir_OtrosBotones, because Leer_Color finds
            ' colour names by selecting them in cmbWebColor.
            If Mid(mVecPos, 61, 1) = "1" Then
                If mExisteBotPer Then
                    Call Combo_Colores()
                    Call Cargar_OtrosBotones()
                    Call Exhibir_OtrosBotones()
                End If
            End If

            ' With mRes equal to 1, the form and grid are scaled to mWidht by mHeight and then
            ' recentred.
            If mRes = 1 Then
                Dim obj As New claseResizeForm
                obj.ResizeForm(Me, mWidht, mHeight)
                mGrdView = grdPlu
                obj.ResizeGridView(mGrdView)
                Me.CenterToScreen()
            End If

            Me.txtNombre.Focus()

        End If

    End Sub

    Private Sub grdPlu_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPlu.CellClick

        ' RowIndex is -1 for a click on the column header, which only sorts and must not select a
        ' row.
        If e.RowIndex <> -1 Then

            ' The grid is bound to davPlu, so the clicked row index also indexes the view,
            ' including after a header sort reorders it.
            mGpo = Me.davPlu.Item(e.RowIndex).Item("aCve").ToString.Trim
            mNomGpo = Me.davPlu.Item(e.RowIndex).Item("aDes").ToString.Trim

            mMsg1 = mGpo + "   " + mNomGpo
            mMsg1Aut = " SELECCIONAR  ALMACEN"
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim obj As New frmPos_Confirmar
            obj.ShowDialog()
            obj.Dispose()
            Cursor.Current = System.Windows.Forms.Cursors.Default
            ' mintBtnRes is read after the confirmation dialog closes; 1 accepts the warehouse,
            ' and any other value keeps the form open for another choice.
            If mintBtnRes = 1 Then
                mSalir = 0
                Me.Close()
            End If

        End If

    End Sub

    Private Sub Tool_tips()
        Me.ToolTip1.SetToolTip(Me.grdPlu, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    '**************************************************************************
    ' Exhibe la informacion en la grid
    '**************************************************************************
    Private Sub Exhibe_grid()

        Try

            ' Crea conexion
            cnnBDPlu.ConnectionString = modstrcnnBDOpe
            ' Exceptions from opening, querying or filling are caught and ignored; the Finally
            ' block still closes and disposes the connection.
            cnnBDPlu.Open()
            ' Crea comando
            strPlu = "SELECT * FROM vwAlm "
            ' Crea adaptador
            Me.dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            ' Crea nuevo conjunto de datos
            Me.dasPlu = New DataSet
            ' Llena conjunto con adaptador
            Me.dapPlu.Fill(Me.dasPlu, "tabPlu")

            ' Crea tabla
            Me.datPlu = Me.dasPlu.Tables("tabPlu")
            ' Verifica si dataset tiene informacion
            If Not Me.dasPlu Is Nothing Then
                ' The grid binds to the table's DefaultView, which keeps its rows after the
                ' adapter and DataSet are disposed below, so later RowFilter changes still work.
                Me.davPlu = New DataView
                Me.davPlu = dasPlu.Tables("tabPlu").DefaultView
                Me.grdPlu.DataSource = Me.davPlu
            End If

        Catch ex As Exception
        Finally
            ' Elimina adaptadores y conjuntos
            Me.dapPlu.Dispose()
            Me.dasPlu.Dispose()
            Me.cnnBDPlu.Close()
            Me.cnnBDPlu.Dispose()
        End Try

        ' Shows the row count once, after loading; filtering later does not update this label.
        Me.lblReg.Text = Me.davPlu.Count.ToString ' Numero de registros

    End Sub

    '**************************************************************************
    ' Prepara strings para sql
    '**************************************************************************
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only input becomes the SQL keyword NULL without quotes. Otherwise
        ' single quotes are doubled and the value is trimmed and quoted, so O'Hara becomes
        ' 'O''Hara'.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function

    '**************************************************************************
    ' Procesa grid cuando cambia texto en la caja de texto
    '**************************************************************************
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    '**************************************************************************
    ' Procesa y despliega informacion filtrada
    '**************************************************************************
    Private Sub Procesa_grid()
        Call Ejecuta_Proceso()
        ' Rebinding after changing RowFilter refreshes the grid with the filtered view.
        Me.grdPlu.DataSource = Me.davPlu
    End Sub

    '**************************************************************************
    ' Procesa vista con filtro
    '**************************************************************************
    Private Sub Ejecuta_Proceso()

        ' The "[", "%" and "*" characters are removed from the typed text before a trailing "*" is
        ' added, giving a starts-with match on aDes. For example, typing Cen produces (aDes LIKE
        ' 'Cen*').
        strFilNombre = "(aDes LIKE " + PreparaStr(Me.txtNombre.Text.Replace("[", "").Replace("%", "").Replace("*", "") + "*") + ")"

        strFiltro = ""
        ' With an empty box the filter is an empty string, which shows every row again.
        If Me.txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        Me.davPlu.RowFilter = strFiltro

    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Clearing the shared selection and setting mSalir to 1 marks the form as closed without a
        ' choice.
        mGpo = ""
        mNomGpo = ""
        mSalir = 1
        Me.Close()
    End Sub

    ' Asigna propiedades a la grid
    Private Sub Asignar_PrmGrdCdx()

        ' 1. Definir color alterno de registros en filas 
        Dim dStyle As New DataGridViewCellStyle
        ' Odd rows take the grid's default style and even rows WhiteSmoke, which keeps adjacent
        ' rows distinct.
        dStyle.BackColor = Color.WhiteSmoke
        Me.grdPlu.AlternatingRowsDefaultCellStyle = dStyle

        ' Border
        Me.grdPlu.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.grdPlu.RowHeadersVisible = False
        Me.grdPlu.ColumnHeadersVisible = True

        Me.grdPlu.BorderStyle = BorderStyle.Fixed3D
        Me.grdPlu.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        Me.grdPlu.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        Me.grdPlu.AllowUserToResizeColumns = False
        Me.grdPlu.AllowUserToResizeRows = False
        Me.grdPlu.AllowUserToAddRows = False

    End Sub

    '**************************************************************************
    ' Exhibe mensaje 
    '**************************************************************************
    Private Sub Exhibir_Mensaje()
        ' frmPos_Mensaje is shown modally, so the caller resumes only after the message closes;
        ' the text comes from mMsg1, mMsg1Aut and mintMsgAut set beforehand.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frm As New frmPos_Mensaje
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    '**************************************************************************
    ' Carga otros botones
    '**************************************************************************
    Private Sub Cargar_OtrosBotones()
        ' Slot 1 matches the index that Exhibir_OtrosBotones assigns when aBtn is 58.
        intB7(1) = btnSalir
    End Sub

    '**************************************************************************
    ' Lee plano e "Asigna_Botones" para modificar botones
    '**************************************************************************
    Private Sub Exhibir_OtrosBotones()
        Call Leer_BtnBas7()
        ' The loop index intI is a field, not a local, because Asignar_Boton reads the current row
        ' through it; nothing else may change intI during the loop.
        For intI = 0 To Me.davBas7.Count - 1
            Try
                ' Rows where aBtn is missing or not numeric fall to 0, which matches no case and
                ' leaves them unused.
                intBtn = Me.davBas7.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                ' Only configuration rows with aBtn 58 apply to this form; they restyle btnSalir
                ' through slot 1.
                Case 58
                    intBtn = 1
                    Call Asignar_Boton() 'Asigna propiedades a cada boton
            End Select

        Next intI
    End Sub

    Private Sub Asignar_Boton()

        Try
            ' Each setting falls back to a default when its column is null or missing: no text, no
            ' image, text shown, white letters, size 4 and bold.
            strTxt = Me.davBas7.Item(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = Me.davBas7.Item(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = Me.davBas7.Item(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = Me.davBas7.Item(intI).Item("aLet") ' color de letra
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = Me.davBas7.Item(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = Me.davBas7.Item(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Call Asignar_BotonPan()

    End Sub

    '**************************************************************************
    ' Asigna propiedades de boton
    '**************************************************************************
    Private Sub Asignar_BotonPan()

        ' Each property set is wrapped separately, so a failure on one does not prevent the rest
        ' from being applied.
        Try
            Me.intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try

        ' Color de fondo del boton
        Try
            Me.intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try

        ' Color de fuente
        Try
            ' Letter colour 0 gives black and 1 gives white; any other value leaves the current
            ' fore colour.
            Select Case intLet
                Case 0
                    Me.intB7(intBtn).ForeColor = Color.Black
                Case 1
                    Me.intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' Color de fondo en boton si no es ruta de imagen
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                Me.intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            ' aImg holds either a path starting with a drive letter and ":\", which is loaded as an
            ' image, or any other text, which is looked up as a colour name.
            strImgX = strAdj
            Call Leer_Color()
            Try
                Me.intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            ' Imagen en boton (background) desde la ruta
            Try
                ' If the image file cannot be loaded, the button keeps no background image, since
                ' it was cleared above.
                Me.intB7(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If

        ' Exhibe texto on / off
        Try
            ' aExhTxt 0 shows the text from aTxt and 1 hides it, leaving only the image or colour;
            ' other values leave the text as it was.
            Select Case intExhTxt
                Case 0
                    Me.intB7(intBtn).Text = strTxt
                Case 1
                    Me.intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try

        ' Tamaño de letra
        intTam = intTamLet + 6

        ' Negrita
        Try
            Select Case intNorNeg
                Case 0
                    Me.intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    Me.intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try

    End Sub

    '**************************************************************************
    ' Lee botones asignados en la tab 7
    '**************************************************************************
    Private Sub Leer_BtnBas7()

        Try

            ' Crea conexion
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' Crea comando
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " + PreparaStr(7) + " ORDER BY aBtn"
            ' Crea adaptador
            Me.dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            ' Crea nuevo conjunto de datos
            Me.dasBas7 = New DataSet
            ' Llena conjunto con adaptador
            Me.dapBas7.Fill(Me.dasBas7, "tabBas7")
            ' Crea tabla
            Me.datBas7 = Me.dasBas7.Tables("tabBas7")
            ' Verifica si dataset tiene informacion
            If Not Me.dasBas7 Is Nothing Then
                ' When Fill fails, davBas7 keeps its earlier, empty view and the button loop does
                ' nothing.
                Me.davBas7 = New DataView
                Me.davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If

        Catch ex As Exception
        Finally
            ' Elimina adaptadores y conjuntos
            Me.dapBas7.Dispose()
            Me.dasBas7.Dispose()
            Me.cnnBDBas7.Close()
            Me.cnnBDBas7.Dispose()
        End Try

    End Sub

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    Private Sub BindWebColors()

        ' Owner drawing lets cmbWebColor_DrawItem paint a colour swatch beside each name.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        ' The items are the names of the KnownColor enumeration, the same names Color.FromName
        ' accepts, so a name stored in aImg such as WhiteSmoke can be matched here.
        Dim scolors As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(scolors)

        cmbWebColor.Sorted = True

    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem

        ' Index -1 occurs when there is no item to draw, such as an empty edit area.
        If e.Index = -1 Then
            Return
        End If

        Dim currentbrush As Brush = New SolidBrush(Color.FromName(CType(cmbWebColor.Items(e.Index), String)))

        ' A 30-pixel black outline is drawn at left+2, and the swatch is filled one pixel inside
        ' it. The name then starts at x=35, just to the right of the swatch.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(currentbrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        currentbrush.Dispose()

        e.Graphics.DrawString(CType(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()

    End Sub

    Private Sub Leer_Color()

        ' Under VB comparison rules an empty string also equals Nothing, so an empty aImg gives no
        ' colour.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If

        Try
            Me.cmbWebColor.SelectedItem = strImgX
        Catch exc As Exception
        End Try

        ' Leer color
        Try
            ' If no item is selected, indexing Items with -1 throws and the colour becomes
            ' Nothing, which leaves the button with its default back colour.
            strColor = Color.FromName(Me.cmbWebColor.Items(Me.cmbWebColor.SelectedIndex))
        Catch exc As Exception
            strColor = Nothing
        End Try

    End Sub

End Class
