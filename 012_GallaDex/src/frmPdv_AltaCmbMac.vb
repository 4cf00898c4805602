' Keeps, in memory, the ordered list of boards (tableros) that make up a combo, reading it from
' and writing it back to the shared string mForCmb. On load, Exhibe_Tab creates an empty
' three-column table (aPtr, aCve, aDes). Each three-digit key in mForCmb is then checked against
' PdvTbt by Leer_Tablero and added with a sequential two-digit pointer. The user enters a pointer
' and a board key, and Proceso_grabar adds or replaces that row while Proceso_Borrar removes it.
' These steps share the fields bolExiste, intI, strDes and strTabX. The edited list is handed back
' by rebuilding mForCmb on closing.
Imports System.Data.SqlClient

Public Class frmPdv_AltaCmbMac

    ''' <summary>
    ''' Each connection is given modstrcnnBDPdv and opened just before use, then closed and disposed
    ''' afterwards. The connection string is therefore reassigned before every Open. Leer_Tablero
    ''' expects its caller to have opened cnnBDPdv, and Leer_Plu2 and Leer_Bmp expect cnnBDPlu2 to
    ''' be open already.
    ''' </summary>
    Private cnnBDPdv As New SqlClient.SqlConnection
    Private cnnBDTab As New SqlClient.SqlConnection
    Private cnnBDPlu2 As New SqlClient.SqlConnection
    Private cnnBDPlu As New SqlClient.SqlConnection
    Private cnnBDPos As New SqlClient.SqlConnection
    Private dapPos As New SqlClient.SqlDataAdapter
    Private cmdPos As New SqlClient.SqlCommand
    Private darPos As SqlClient.SqlDataReader
    Private dasPos As New DataSet
    Private davPos As New DataView
    Private datPos As New DataTable
    Private strPos As String
    Private dapPlu As New SqlClient.SqlDataAdapter
    Private cmdPlu As New SqlClient.SqlCommand
    Private darPlu As SqlClient.SqlDataReader
    Private dasPlu As New DataSet
    Private davPlu As New DataView
    Private datPlu As New DataTable
    Private strPlu As String
    Private dapPlu2 As New SqlClient.SqlDataAdapter
    Private cmdPlu2 As New SqlClient.SqlCommand
    Private darPlu2 As SqlClient.SqlDataReader
    Private dasPlu2 As New DataSet
    Private davPlu2 As New DataView
    Private datPlu2 As New DataTable
    Private strPlu2 As String
    Private dapPdv As New SqlClient.SqlDataAdapter
    Private cmdPdv As New SqlClient.SqlCommand
    Private darPdv As SqlClient.SqlDataReader
    Private dasPdv As New DataSet
    Private davPdv As New DataView
    Private datPdv As New DataTable
    Private strPdv As String
    Private dapTab As New SqlClient.SqlDataAdapter
    Private cmdTab As New SqlClient.SqlCommand
    Private darTab As SqlClient.SqlDataReader
    Private dasTab As New DataSet
    ''' <summary>
    ''' davTab is the working list the grid is bound to. Its row order (sorted by aPtr after each
    ''' save or delete) is the order FormClosing writes into mForCmb.
    ''' </summary>
    Private davTab As New DataView
    Private datTab As New DataTable
    Private strTab As String
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    Private Respuesta As Object
    ''' <summary>
    ''' Shared flag: Leer_Tablero sets it when the board key is found, while Proceso_grabar and
    ''' txtPtr_TextChanged reuse it to mean that the pointer already has a row.
    ''' </summary>
    Private bolExiste As Boolean        ' True = Ya existe la clave del bco
    Private bolExistePlu As Boolean        ' True = Ya existe el plu
    ''' <summary>
    ''' Field rather than local, so Proceso_grabar and Proceso_Borrar can use the index of the
    ''' matching row after Exit For.
    ''' </summary>
    Private intI As Integer             ' Índice para el for
    Private intK As Integer             ' Índice para el for
    Private intJ As Integer             ' Índice para el for
    Private intBtn As Integer           ' Núm de botón
    Private strCveBtn As String         ' Clave del botón
    Private strPanX As String           ' Número de panel
    Private strTabX As String           ' Número de tablero
    Private strBtnX As String           ' Número de botón
    Private strPluX As String           ' Número de plu
    Private strImgX As String           ' Path + Imagen
    Private strTxtX As String           ' Texto del botón
    Private strMsg As String
    Private intNegBlaX As Integer       ' Blanco
    Private intNorNegX As Integer       ' Negrita
    Private intTamLetX As Integer       ' Tamaño de la letra
    Private intErr As Integer           ' Hubo algún error
    ''' <summary>
    ''' Stays True until Form_Load has reset the fields, so the TextChanged handlers do not run
    ''' lookups while the form is being built.
    ''' </summary>
    Private bLoad As Boolean = True     ' Si está cargando se pone true y no se procesa el load_text
    Private strVecExh As String         ' Contiene los cambios de pantalla
    Private strVecCua As String         ' Contiene los cursores de acciones
    Private strPathArchErr As String = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\CatalogoPluErr.txt"

    Private strPathDocs As String = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Archivos\"
    Private opfExplorador As New OpenFileDialog
    Private stmRuta As System.IO.Stream         ' Ruta para crear los txt...
    Private strTxt As String
    Private strLinea As String
    Private strLinea2 As String
    Private strArch As String
    Private strMsgErr As String
    Private strRep As String
    Private strPf As String
    Private strNomL As String
    Private strNomC As String
    Private strBmp As String
    Private strDep As String
    Private strCvePlu As String
    Private strNomLx As String
    Private strDes As String
    Private strNoTec As String
    Private strPluTab(10, 10) As String

    Private intAut As Integer               ' Número del tab
    Private intMaxOpc As Integer = 2        ' Núm de opc en el menú
    ''' <summary>
    ''' Index 0 is not used; entries 1 to intMaxOpc are filled by Carga_controles and enabled or
    ''' disabled by Autoriza_opcion.
    ''' </summary>
    Private ctrlMenu(2) As ToolStripMenuItem
    Private strModX As String               ' Para los submenús
    Private strPtr As String
    Private strCve As String
    Private strVec As String
#Region "Load"
    Private Sub frmPdv_AltaCmbMac_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim claLogo As claseLogoSierra
        Dim claForm As claseResizeForm

        ' Shows the combo's description from the shared mDesCmb.
        Label5.Text = mDesCmb                ' Descripción del combo
        Inicializar_Campos()                 ' Inicializa los campos 
        Exhibe_Tab()                         ' Llena el grid con los datos del tablero
        ' From here on, typing in txtPtr and txtCve fires the lookups.
        bLoad = False
        If mRes = 1 Then
            claForm = New claseResizeForm
            claForm.ResizeForm(Me, mWidht, mHeight)
            ' ResizeGrid takes no argument, so the grid is handed over through mGrd before the
            ' call.
            mGrd = grdTab
            claForm.ResizeGrid()            ' Dimensiona el grid
            Me.CenterToScreen()
        End If

        ' Para cargar el logotipo
        claLogo = New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' If the logo image or icon cannot be loaded, the form keeps its defaults.
        Try
            Me.PicLogo.Image = claLogo.clase_picLogo1c
        Catch exc As Exception

        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch exc As Exception

        End Try
        ' Hay que llenar la tabla temporal
        If mForCmb <> "" Then
            ' mForCmb holds 3-character keys joined by a 1-character separator, so each entry
            ' takes 4 characters and the last one lacks the separator. Adding 1 and dividing by 4
            ' gives the count; for example "001;002;015" has length 11, so (11+1)/4 = 3 entries.
            intJ = Len(mForCmb) + 1
            intJ = CInt(Fix(intJ / 4))
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            For intI = 1 To intJ
                Try
                    ' Pointer is the position padded to two digits, e.g. entry 3 gives "03", so
                    ' loaded rows get consecutive pointers whatever they were before.
                    strPtr = StrDup(2 - Len(intI.ToString()), "0") & intI.ToString()
                Catch ex As Exception

                End Try
                Try
                    ' Entry intI starts at 4*(intI-1)+1; for entry 2 of "001;002;015" that is
                    ' position 5, giving "002".
                    strCve = Mid(mForCmb, 4 * (intI - 1) + 1, 3)
                Catch ex As Exception
                    strCve = ""
                End Try
                strTabX = strCve
                ' Fills strDes for this key. If the board is not in PdvTbt, strDes stays empty and
                ' the row is still added.
                Leer_Tablero()
                Try
                    Dim drNewRow As DataRowView = davTab.AddNew()
                    drNewRow.BeginEdit()
                    drNewRow("aPtr") = strPtr
                    drNewRow("aCve") = strCve
                    drNewRow("aDes") = strDes
                    drNewRow.EndEdit()
                Catch exc As Exception

                End Try
            Next
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End If
        txtCve.Focus()
    End Sub
    Private Sub frmPdv_AltaCmbMac_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Rebuilds mForCmb from the current rows in view order, separated by ";". With no rows it
        ' ends up empty, and a row with no key contributes an empty entry.
        mForCmb = ""
        For intI = 0 To davTab.Count - 1
            Try
                strCve = CStr(davTab(intI)("aCve"))
            Catch exc As Exception
                strCve = ""
            End Try
            Select Case intI
                Case 0
                    mForCmb = strCve
                Case Else
                    mForCmb = mForCmb + ";" + strCve
            End Select
        Next
    End Sub
#End Region
#Region "Txt"
    Private Sub txtPtr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPtr.TextChanged
        ' Runs only once the pointer is complete; the length must equal the box's MaxLength, which
        ' the KeyDown padding produces.
        If bLoad = True Then Exit Sub
        If Len(txtPtr.Text) <> txtPtr.MaxLength Then Exit Sub
        bolExiste = False
        ' Finds the row with this pointer; if there is one, its key and description are shown for
        ' editing and deleting is enabled.
        For intI = 0 To davTab.Count - 1
            If davTab(intI)("aPtr") = Me.txtPtr.Text Then
                strPtr = txtPtr.Text
                Try
                    strCve = CStr(davTab(intI)("aCve"))
                Catch exc As Exception
                    strCve = ""
                End Try
                Try
                    strDes = davTab(intI)("aDes").Trim
                Catch exc As Exception
                    strDes = ""
                End Try
                txtCve.Text = strCve
                txtDes.Text = strDes
                bolExiste = True
                Exit For
            End If
        Next

        If bolExiste Then
            CortarToolStripButton.Enabled = True
        Else
            CortarToolStripButton.Enabled = False
        End If
        GuardarToolStripButton.Enabled = True
        ' Locks the pointer and moves to the board key, so a save always targets the pointer now
        ' shown.
        Me.txtPtr.Enabled = False
        Me.txtCve.Enabled = True
        btnTab2.Enabled = True
        txtCve.Focus()
    End Sub
    ' Valida el key Enter y el key Down
    Private Sub txtPtr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPtr.KeyDown
        If e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.Down Then Exit Sub
        If Len(txtPtr.Text) <> 0 Then
            ' Left-pads with zeros to two characters, e.g. "5" becomes "05". That makes the length
            ' complete, so the TextChanged lookup runs.
            Me.txtPtr.Text = StrDup(2 - Len(txtPtr.Text), "0") & Me.txtPtr.Text
        Else
            Me.txtPtr.Focus()
        End If
    End Sub
    ' Valida el key press: enter;  teclas < blanco;  numéros
    Private Sub txtPtr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPtr.KeyPress
        ' teclas < blanco, tab, ctrl-tab. 
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            ' Numéros
        Else
            ' Allows digits and control keys such as backspace; any other key is discarded.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad = True Then Exit Sub
        ' Looks the board up only once all its digits are present, e.g. "007" after padding.
        If Len(txtCve.Text) <> txtCve.MaxLength Then Exit Sub
        strTabX = Me.txtCve.Text
        ' Leer el archivo
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        ' Sets bolExiste and strDes. A missing board keeps the focus on the key and leaves saving
        ' in whatever state it had.
        Leer_Tablero()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        If bolExiste = False Then
            Beep()
            ErrorProv.SetError(Me.txtCve, "No existe el tablero")
            txtCve.Focus()
            Exit Sub
        Else
            ErrorProv.SetError(Me.txtCve, "")
        End If
        Me.txtDes.Text = strDes
        GuardarToolStripButton.Enabled = True
        txtCve.Focus()
    End Sub
    ' Valida el key Enter y el key Down
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.Down Then Exit Sub
        If Len(txtCve.Text) <> 0 Then
            ' Pads to three digits, e.g. "7" becomes "007", which completes the key and fires the
            ' board lookup in TextChanged.
            Me.txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & Me.txtCve.Text
        Else
            Me.txtCve.Focus()
        End If

    End Sub
    ' Valida el key press: enter;  teclas < blanco; numéros
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' teclas < blanco, tab, ctrl-tab. 
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            ' Numéros
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            Else
                e.Handled = True
            End If
        End If
    End Sub
#End Region
#Region "Grd"
    ''' <summary>
    ''' Single and double clicks both load the selected row into the edit boxes.
    ''' </summary>
    Private Sub grdTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTab.DoubleClick, grdTab.Click
        If grdTab.CurrentRowIndex = -1 Then Exit Sub
        grdTab.Select(grdTab.CurrentRowIndex)
        Try
            ' Setting the pointer fires txtPtr_TextChanged, which locks the pointer and enables
            ' saving and deleting for this row.
            Me.txtPtr.Text = CType(davTab(grdTab.CurrentRowIndex)("aPtr"), String)
        Catch exc As Exception
            txtPtr.Text = ""
        End Try
        Try
            ' Setting the key fires txtCve_TextChanged, which checks the board against PdvTbt
            ' again and refreshes its description.
            Me.txtCve.Text = CType(davTab(grdTab.CurrentRowIndex)("aCve"), String)
        Catch exc As Exception
            txtCve.Text = ""
        End Try
        Try
            Me.txtDes.Text = davTab(grdTab.CurrentRowIndex)("aDes").ToString.Trim
        Catch exc As Exception
            txtDes.Text = ""
        End Try
        txtCve.Focus()
    End Sub
#End Region
#Region "Db"
    Private Sub Leer_Tablero()

        Try
            ' Reset first, so a failed query or an unknown key leaves bolExiste False and strDes
            ' empty.
            bolExiste = False
            strDes = ""
            strPdv = "SELECT * FROM PdvTbt WHERE PdvTbt_Cve = @Cve"
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            ' ValorParametro turns a blank key into DBNull. Under the default ANSI_NULLS setting,
            ' an equality test with NULL matches no row, so the board is reported as missing.
            cmdPdv.Parameters.AddWithValue("@Cve", ValorParametro(strTabX))
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)

            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        ' Column 1 is taken as the description and column 4 as strNoTec. A null or
                        ' non-text value falls back to "" or "0" instead of failing the whole
                        ' read.
                        strDes = darPdv.GetString(1).Trim
                    Catch exc As Exception
                        strDes = ""
                    End Try
                    Try
                        strNoTec = darPdv.GetString(4).Trim
                    Catch exc As Exception
                        strNoTec = "0"
                    End Try
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()

        End Try
    End Sub
#End Region
#Region "Proc"
    Private Sub Exhibe_Tab()
        ' Carga el catálogo de tablero
        Try
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()
            ' The query returns a single dummy row only to get a table with the aPtr, aCve and
            ' aDes string columns. No table is read.
            strTab = "SELECT '-' AS aPtr, '-' AS aCve, '-' AS aDes"
            dapTab.SelectCommand = New SqlClient.SqlCommand(strTab, cnnBDTab)
            dasTab = New DataSet()
            dapTab.Fill(dasTab, "tabTab") 'se llena el dataset
            datTab = dasTab.Tables("tabTab")
            If Not dasTab Is Nothing Then
                davTab = New DataView
                davTab = dasTab.Tables("tabTab").DefaultView
                grdTab.DataSource = davTab
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
        Try
            ' Removes the dummy row, leaving an empty list for Form_Load to fill. Calling this
            ' again from NuevoToolStripButton discards every row entered so far.
            davTab.Item(0).Delete()
        Catch exc As Exception

        End Try
        ' Row count shown when the list is rebuilt; later additions do not refresh it.
        lblReg.Text = davTab.Count.ToString()
    End Sub
    Private Sub Proceso_grabar()
        Dim drNewRow As DataRowView
        strTabX = Me.txtCve.Text
        ' Leer el archivo
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        ' A row is saved only for a board that exists in PdvTbt.
        Leer_Tablero()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        If bolExiste = False Then
            Beep()
            ErrorProv.SetError(Me.txtCve, "El tablero no existe.")
            Exit Sub
        Else
            ErrorProv.SetError(Me.txtCve, "")
        End If
        ' bolExiste now changes meaning: True when the typed pointer already has a row, with intI
        ' holding that row's index.
        bolExiste = False
        For intI = 0 To davTab.Count - 1
            If davTab(intI)("aPtr") = Me.txtPtr.Text Then
                bolExiste = True
                Exit For
            End If
        Next
        Select Case bolExiste
            Case False
                ' A new pointer is refused once the list holds 37 rows; replacing an existing
                ' pointer is still allowed at that size.
                If davTab.Count = 37 Then
                    Beep()
                    ErrorProv.SetError(Me.txtCve, "Excede máximo de 37 tableros.")
                    Exit Sub
                Else
                    ErrorProv.SetError(Me.txtCve, "")
                End If
                Try
                    drNewRow = davTab.AddNew()
                    drNewRow.BeginEdit()
                    drNewRow("aPtr") = Me.txtPtr.Text
                    drNewRow("aCve") = Me.txtCve.Text
                    drNewRow("aDes") = Me.txtDes.Text
                    drNewRow.EndEdit()
                Catch exc As Exception

                End Try
            Case True
                Try
                    ' Replaces the pointer, key and description of the row found above, so each
                    ' pointer keeps at most one row.
                    davTab.Item(intI)("aPtr") = Me.txtPtr.Text
                    davTab.Item(intI)("aCve") = Me.txtCve.Text
                    davTab.Item(intI)("aDes") = Me.txtDes.Text
                Catch exc As Exception

                End Try
        End Select
        Inicializar_Campos()
    End Sub
    Private Sub Proceso_Borrar()
        Beep()
        bolExiste = False
        ' Finds the row with the current pointer. If none matches, intI ends equal to Count,
        ' Delete throws, and the catch leaves the list unchanged.
        For intI = 0 To davTab.Count - 1
            If davTab(intI)("aPtr") = Me.txtPtr.Text Then
                bolExiste = True
                Exit For
            End If
        Next
        Try
            davTab.Item(intI).Delete()            ' Borra el renglón
            ' The caller sorts by aPtr right after this call, and that order is the one that
            ' remains.
            davTab.Sort = "aCve"               ' Se aplica sort
        Catch exc As Exception

        End Try
        Beep()
        Inicializar_Campos()
    End Sub
    ''' <summary>
    ''' Returns False, showing the first conflicting entry, when the board in txtCve is the initial
    ''' board of a Pos terminal (vwPos.aTabIni) or is assigned to a plu (vwPlu.aTab). The Pos check
    ''' runs first.
    ''' </summary>
    Private Function ValidaBaja() As Boolean
        Leer_Pos()
        If davPos.Count <> 0 Then
            Beep()
            MessageBox.Show("El tablero está asignado a la terminal Pos " & davPos.Item(0)("aCve"), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return (False)
        End If
        Leer_Plu()
        If davPlu.Count <> 0 Then
            Beep()
            MessageBox.Show("El tablero está asignado al plu " & davPlu.Item(0)("aCve"), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return (False)
        End If
        Return (True)
    End Function
    Private Sub Actualiza_datos()
        Try
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()
            ' Runs whatever statement is in strDatos on a connection opened here; errors are shown
            ' and the connection is always closed.
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDTab)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datos2()
        Try
            ' Unlike Actualiza_datos, uses cnnBDTab as it stands, so the caller must have opened
            ' it.
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDTab)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    Private Sub Inicializar_Campos()
        ' Puts the form back in "enter a pointer" mode: pointer editable, key locked, and save,
        ' delete and clear-key disabled.
        txtPtr.Text = ""
        txtPtr.Enabled = True
        txtCve.Text = ""
        txtDes.Text = ""
        txtCve.Enabled = False
        ErrorProv.SetError(CType(txtPtr, Control), "")
        ErrorProv.SetError(CType(txtCve, Control), "")
        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False
        btnTab2.Enabled = False
        txtPtr.Focus()
    End Sub
#End Region
#Region "Aux"
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Builds a SQL literal: blank gives NULL, and quotes are doubled before trimming and
        ' wrapping. For example " ab'c " becomes 'ab''c'.
        If strValor.Trim = "" Then
            Return ("NULL")
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")
    End Function
    ' Valor de parámetro: NULL si está vacío
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function
    Private Sub ConsultarTablerosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarTablerosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor ' mientras carga...
        Dim frm = New frmPdv_ConsultarTab
        frm.ShowDialog()
        frm.Dispose()
        ' mCveTab carries the board chosen in the lookup dialog. Putting it in txtCve fires the
        ' same board check as typing it.
        If mCveTab = "" Then
            txtCve.Focus()
        Else
            bolExiste = True
            txtCve.Text = mCveTab
            txtCve.Focus()
        End If
        Cursor.Current = Cursors.Default ' para que vuelva a ser un puntero normal
    End Sub
    Sub Registra_seguridad()

        ' Copies the current user and the shared strTipo and strActividad into claRegSeg, then has
        ' it record the entry.
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso                         ' Clave de usuario
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim                   ' Nombre del usuario

        claRegSeg.Tipo = strTipo                                ' Tipo = Entrada / Modificación
        claRegSeg.Actividad = strActividad.Trim                                 ' Descripción de la actividad
        claRegSeg.Registra_Seguridad()                                          ' Graba el registro
    End Sub
    Private Sub Leer_Plu2()                                 ' Plu
        Try
            ' Same pattern as Leer_Tablero, but by plu key strCvePlu. It sets bolExistePlu and
            ' takes column 1 as strNomLx; cnnBDPlu2 must already be open.
            bolExistePlu = False
            strNomLx = ""
            strPlu2 = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = @Cve"
            cmdPlu2 = New SqlClient.SqlCommand(strPlu2, cnnBDPlu2)
            cmdPlu2.Parameters.AddWithValue("@Cve", ValorParametro(strCvePlu))
            dapPlu2.SelectCommand = New SqlClient.SqlCommand(strPlu2, cnnBDPlu2)

            darPlu2 = cmdPlu2.ExecuteReader
            If darPlu2.HasRows Then
                If darPlu2.Read Then
                    Try
                        strNomLx = darPlu2.GetString(1).Trim
                    Catch exc As Exception
                        strNomLx = ""
                    End Try
                    bolExistePlu = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdPlu2.Dispose()
            dapPlu2.Dispose()
            If Not darPlu2 Is Nothing Then darPlu2.Close()

        End Try
    End Sub
    Private Sub Leer_Bmp()                                 ' Lee bmp
        Try
            ' Looks up the bitmap row for plu strCvePlu and takes column 1 as strBmp. It shares
            ' bolExistePlu and the cnnBDPlu2 objects with Leer_Plu2, so the two cannot be nested.
            bolExistePlu = False
            strBmp = ""
            strPlu2 = "SELECT * FROM PdvBmp WHERE PdvBmp_Plu = @Plu"
            cmdPlu2 = New SqlClient.SqlCommand(strPlu2, cnnBDPlu2)
            cmdPlu2.Parameters.AddWithValue("@Plu", ValorParametro(strCvePlu))
            dapPlu2.SelectCommand = New SqlClient.SqlCommand(strPlu2, cnnBDPlu2)

            darPlu2 = cmdPlu2.ExecuteReader
            If darPlu2.HasRows Then
                If darPlu2.Read Then
                    Try
                        strBmp = darPlu2.GetString(1).Trim
                    Catch exc As Exception
                        strBmp = ""
                    End Try
                    bolExistePlu = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdPlu2.Dispose()
            dapPlu2.Dispose()
            If Not darPlu2 Is Nothing Then darPlu2.Close()

        End Try
    End Sub
    Private Sub Carga_controles()
        ' Must run before Autoriza_Opciones, which indexes ctrlMenu by the same option numbers.
        ctrlMenu(1) = ConsultarTablerosToolStripMenuItem
        ctrlMenu(2) = ToolStripMenuItem1
    End Sub
    Private Sub Autoriza_Opciones()
        ' Habilita o inhabilita opciones del menu
        For intJ = 1 To intMaxOpc
            ' intAut is the 1-based position in modOpciones that controls option intJ; both
            ' options here use position 22.
            intAut = 0
            Select Case intJ
                Case 1
                    intAut = 22
                    Autoriza_opcion()

                Case 2
                    intAut = 22
                    Autoriza_opcion()
                Case Else
            End Select
        Next
    End Sub
    Private Sub Autoriza_opcion()
        ' Relies on the shared intJ set by Autoriza_Opciones' loop: a "1" at position intAut
        ' enables that menu item, and anything else disables it.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    Private Sub Leer_Plu()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' Fills davPlu with every plu whose board column equals the key in txtCve; ValidaBaja
            ' only checks whether the view is empty.
            strPlu = "SELECT * FROM vwPlu WHERE aTab = @Tab"

            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand.Parameters.AddWithValue("@Tab", ValorParametro(txtCve.Text))
            dasPlu = New DataSet()
            dapPlu.Fill(dasPlu, "TabPlu") 'se llena el dataset
            datPlu = dasPlu.Tables("TabPlu")
            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("TabPlu").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub
    Private Sub Leer_Pos()
        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            ' Fills davPos with every Pos terminal whose initial board equals the key in txtCve.
            strPos = "SELECT * FROM vwPos WHERE aTabIni = @Tab"
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand.Parameters.AddWithValue("@Tab", ValorParametro(txtCve.Text))
            dasPos = New DataSet()
            dapPos.Fill(dasPos, "TabPos") 'se llena el dataset
            datPos = dasPos.Tables("TabPos")
            If Not dasPos Is Nothing Then
                davPos = New DataView
                davPos = dasPos.Tables("TabPos").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
    End Sub
#End Region
#Region "Btn"
    Private Sub btnTab2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTab2.Click
        ' Clears only the board key and description, keeping the locked pointer, so another board
        ' can be chosen for it.
        Me.txtCve.Text = ""
        Me.txtDes.Text = ""
        ErrorProv.SetError(CType(txtPtr, Control), "")
        ErrorProv.SetError(CType(txtCve, Control), "")
        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False
        Me.txtCve.Focus()
    End Sub
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor ' mientras carga...
        Inicializar_Campos()
        ' Rebuilds the list from scratch, dropping every row; if the form is then closed, mForCmb
        ' becomes empty.
        Exhibe_Tab()
        Cursor.Current = Cursors.Default ' para que vuelva a ser un puntero normal
    End Sub
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor ' mientras carga...
        Proceso_grabar()
        ' Keeps the grid, and so the order written back on closing, sorted by pointer after each
        ' save.
        davTab.Sort = "aPtr"              ' Se aplica sort
        Cursor.Current = Cursors.Default ' para que vuelva a ser un puntero normal
    End Sub
    Private Sub CortarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor ' mientras carga...
        Proceso_Borrar()
        ' Re-sorts by pointer after a delete, replacing the key order set inside Proceso_Borrar.
        davTab.Sort = "aPtr"              ' Se aplica sort
        Cursor.Current = Cursors.Default ' para que vuelva a ser un puntero normal

    End Sub
#End Region
End Class
