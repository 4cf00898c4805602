' Lets the user pick a PLU key prefix and a board (tablero), then sets or clears PdvPlu_Tab on
' every five-character PLU key that starts with that prefix. A grid of PLUs, filled from vwPlu
' into the DataView davPlu, is filtered in memory by name as the user types, and clicking a row
' copies its key and board into the text boxes. Typed keys and boards are looked up in PdvPlu and
' PdvTbt as the fields fill. Save re-checks both, asks for confirmation, runs one UPDATE through
' Actualiza_datos and writes a security log entry through claRegSeg. Each routine opens, closes
' and disposes the connection fields it uses, and SQL text is built by joining values passed
' through PreparaStr. A multi-delete routine checks each PLU against routing, board and order
' tables and writes the keys it skips to a text log.
Imports System.Data.SqlClient
Imports DPFP
Imports DPFP.Capture
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmPdv_AsigTabCat

    ''' <summary>
    ''' Several routines share these connection fields. Each one sets ConnectionString again before
    ''' every Open, because the previous user closed and disposed the same object. Valida_Baja keeps
    ''' cnnBDRef, cnnBDSum and cnnBDPlu open across its whole loop.
    ''' </summary>
    Private cnnBDPlu, cnnBDPlus, cnnBDRef, cnnBDRef1, cnnBDRef2, cnnBDSum, cnnBDPdv As New SqlConnection
    Private dapPdv As New SqlDataAdapter, cmdPdv As New SqlCommand, darPdv As SqlDataReader, dasPdv As New DataSet, davPdv As New DataView, datPdv As New DataTable, strPdv As String
    Private dapPlu As New SqlDataAdapter, dasPlu As New DataSet, cmdPlu As New SqlCommand, strPlu As String, davPlu As New DataView, datPlu As New DataTable
    Private dapPlus As New SqlDataAdapter, dasPlus As New DataSet, cmdPlus As New SqlCommand, strPlus As String, davPlus As New DataView, datPlus As New DataTable
    Private darPlu As SqlDataReader
    Private cmdSum As New SqlCommand, strSum As String
    Private strDatos As String, cmdDatos As New SqlCommand
    Private dapRef As New SqlDataAdapter, cmdRef As New SqlCommand, darRef As SqlDataReader, dasRef As New DataSet, davRef As New DataView, datRef As New DataTable, strRef As String
    ''' <summary>
    ''' strDirUti is appended to strPF (the Program Files folder chosen in Load) to locate the
    ''' utilities folder used by Exhibe_Errores.
    ''' </summary>
    Private proLoc As New Process, strDirUti As String = "\Utilerias SIERRA"
    Private strFiltro, strFilNombre, strFilCmb, strCvePlu, strPluX, strMsg, strTab, strPre, strImp, strPor, strArch, strLinea, strPF, strDes As String
    Private decPre, decImp, decPor, decPreX, decImpX, decPorX As Decimal
    Private decPre1, decPre2, decPre3, decPre4, decPre5, decPre6, decPre7, decPre8, decPre9 As Decimal
    Private intBtn, intI, intSum, intErr, intKont, intZ As Integer
    ''' <summary>
    ''' bLoad starts True and is cleared at the start of Inicializar, so the text-changed handlers
    ''' do no lookups before the form is first initialised. ctrlMenu is indexed from 1 to intMaxOpc,
    ''' so slot 0 is not filled.
    ''' </summary>
    Private bLoad As Boolean = True, Respuesta As Object, intAut, intJ As Integer, intMaxOpc As Integer = 1, ctrlMenu(1) As ToolStripMenuItem
    ''' <summary>
    ''' bolExiste is shared: Leer_Tablero, Leer_Enrutamiento, Leer_Tablero2 and the board lookup
    ''' menu all overwrite it, so read it right after the call that set it.
    ''' </summary>
    Private bolExiste, bolErr, bolStaErr, bolExistePlu, bolErrDatos As Boolean

    Private Sub frmPdv_AsigTabCat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When the variable reports AMD64, the (x86) Program Files folder is used; otherwise the
        ' plain programfiles folder is used.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' Inicializar loads the grid and resets the fields before the menu permissions are
        ' applied, so a failed load still leaves the menu in its permitted state.
        Inicializar()
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()

        If mRes = 1 Then
            Dim clase As New claseResizeForm
            clase.ResizeForm(Me, mWidht, mHeight)
            ' mGrd is set to this form's grid just before ResizeGrid, which takes no grid
            ' argument.
            mGrd = grdPlu
            clase.ResizeGrid()
            Me.CenterToScreen()
        End If

        Dim oLogo As New claseLogoSierra
        oLogo.clase_ExhibeLogo()

        ' Logo and icon failures are swallowed, so a missing image never stops the form from
        ' opening.
        Try
            PicLogo.Image = oLogo.clase_picLogo1c

        Catch ex As Exception

        End Try

        Try
            Me.Icon = oLogo.clase_icon
        Catch ex As Exception

        End Try

        txtNombre.Focus()
    End Sub

    ''' <summary>
    ''' Opens the error log named in strArch with the notepad copy under the utilities folder. It
    ''' waits for that window to close, so the form is blocked until the user closes it.
    ''' </summary>
    Private Sub Exhibe_Errores()
        Try
            proLoc = New Process()
            proLoc.StartInfo.FileName = strPF + strDirUti + "\Utilerias de Base de Datos SQL\notepad.exe"
            proLoc.StartInfo.Arguments = strArch
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Wired to both Click and DoubleClick. CurrentRowIndex indexes davPlu, the same filtered and
    ''' sorted view the grid is bound to, so the row read matches the row shown. Setting txtCve and
    ''' txtTab can fire their TextChanged lookups, which write lblPlu and lblTab. The grid's names
    ''' are assigned afterwards and win.
    ''' </summary>
    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick, grdPlu.Click
        If grdPlu.CurrentRowIndex <> -1 Then
            grdPlu.Select(grdPlu.CurrentRowIndex)
            txtCve.Text = davPlu(grdPlu.CurrentRowIndex)("aCve").ToString.Trim
            lblPlu.Text = davPlu(grdPlu.CurrentRowIndex)("aNomL").ToString.Trim
            txtTab.Text = davPlu(grdPlu.CurrentRowIndex)("aTab").ToString.Trim
            lblTab.Text = davPlu(grdPlu.CurrentRowIndex)("aTabDes").ToString.Trim
            Verificar_Grabar()
            txtCve.Focus()
        End If
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPlu, "Click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Multi-delete. It loads every five-character PLU starting with strCvePlu and deletes each one
    ''' that has no routing entry, no board entry and no orders. Every blocked key gets one line per
    ''' reason in the error log.
    ''' </summary>
    Private Sub Valida_Baja()
        ' The log goes on the drive of the current directory, e.g. C: plus
        ' \SierraDocs\Pdv\ErrBajMul.dat. Kill fails when no old log exists, and that failure is
        ' ignored.
        strArch = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\ErrBajMul.dat"
        Try
            Kill(strArch)
        Catch ex As Exception

        End Try

        ' The prefix length picks how many leading characters are compared. For example, "12"
        ' gives Substring(aCve,1,2) = '12' AND LEN(aCve) = '5', so only five-character keys 12xxx
        ' are selected.
        Select Case Len(strCvePlu)
            Case 1
                strPlus = "SELECT * FROM vwPlu WHERE Substring(aCve,1,1) = " & PreparaStr(strCvePlu) & " AND LEN(aCve) = " & PreparaStr(5)
            Case 2
                strPlus = "SELECT * FROM vwPlu WHERE Substring(aCve,1,2) = " & PreparaStr(strCvePlu) & " AND LEN(aCve) = " & PreparaStr(5)
            Case 3
                strPlus = "SELECT * FROM vwPlu WHERE Substring(aCve,1,3) = " & PreparaStr(strCvePlu) & " AND LEN(aCve) = " & PreparaStr(5)
            Case 4
                strPlus = "SELECT * FROM vwPlu WHERE Substring(aCve,1,4) = " & PreparaStr(strCvePlu) & " AND LEN(aCve) = " & PreparaStr(5)
            Case 5
                strPlus = "SELECT * FROM vwPlu WHERE Substring(aCve,1,5) = " & PreparaStr(strCvePlu) & " AND LEN(aCve) = " & PreparaStr(5)
        End Select
        Leer_plus()

        ' All three connections stay open for the loop: Leer_Enrutamiento and Leer_Tablero2 run on
        ' cnnBDRef, Leer_Ventas on cnnBDSum, and Borrar_Plu (via Actualiza_datos) on cnnBDPlu.
        cnnBDRef.ConnectionString = modstrcnnBDPdv
        cnnBDRef.Open()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()

        ' Opened after the connections, so a failed open leaves no file open. File number 1 is
        ' shared with Actualizar_Linea and stays open until FileClose(1) after the loop.
        FileOpen(1, strArch, OpenMode.Output)
        strLinea = "ERRORES EN EL PROCESO DE BAJA MULTIPLE DE PLUS. PLUS NO BORRADOS...  " + strCvePlu
        Actualizar_Linea()

        intErr = 0 : intKont = 0
        ' The three checks are independent, so one key can produce up to three log lines and add
        ' up to 3 to intErr. Only keys with none of them are deleted and counted in intKont.
        For intI = 0 To davPlus.Count - 1
            bolStaErr = False
            Try
                ' A row whose key can't be read gets an empty key. PreparaStr turns an empty key
                ' into NULL, so the lookups find nothing for it.
                strPluX = davPlus(intI)("aCve")

            Catch ex As Exception
                strPluX = ""
            End Try
            Leer_Enrutamiento()
            If bolExiste Then
                strLinea = strPluX + "   El plu existe en la tabla de enrutamiento" : Actualizar_Linea()
                intErr = intErr + 1 : bolErr = True
                bolStaErr = True
            End If

            Leer_Tablero2()
            If bolExiste Then
                strLinea = strPluX + "   El plu está asignado a un tablero" : Actualizar_Linea()
                intErr = intErr + 1 : bolErr = True
                bolStaErr = True
            End If

            Leer_Ventas()
            If intSum > 0 Then
                strLinea = strPluX + "   El plu ya fue ordenado" : Actualizar_Linea()
                intErr = intErr + 1 : bolErr = True
                bolStaErr = True
            End If

            If Not bolStaErr Then
                Borrar_Plu()
                intKont = intKont + 1
            End If
        Next

        FileClose(1)
        Beep()

        ' The security log is written only when at least one PLU was actually deleted.
        If intKont > 0 Then
            strMsg = strCvePlu + ":   Se dieron de baja " + intKont.ToString + " plus"
            strTipo = "B"
            strActividad = "Baja múltiple de Plus:  " & strMsg
            Registra_seguridad()
        End If

        cnnBDRef.Close() : cnnBDRef.Dispose()
        cnnBDSum.Close() : cnnBDSum.Dispose()
        cnnBDPlu.Close() : cnnBDPlu.Dispose()
    End Sub

    ''' <summary>
    ''' The DeleteCommand on the adapter is only stored. The statement actually runs through
    ''' Actualiza_datos, which needs cnnBDPlu already open.
    ''' </summary>
    Private Sub Borrar_Plu()
        strPlu = "DELETE PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(strPluX)
        dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDPlu)
        strDatos = strPlu
        Actualiza_datos()
    End Sub

    ''' <summary>
    ''' Print writes the text and PrintLine ends the line. PrintLine still runs if Print fails, so
    ''' each call leaves exactly one line break in file 1.
    ''' </summary>
    Private Sub Actualizar_Linea()
        Try
            Print(1, strLinea)
        Catch ex As Exception

        End Try
        PrintLine(1)
    End Sub

    ''' <summary>
    ''' Fills davPlus from the query already built in strPlus, on its own connection that is closed
    ''' before returning.
    ''' </summary>
    Private Sub Leer_plus()
        Try
            cnnBDPlus.ConnectionString = modstrcnnBDPdv
            cnnBDPlus.Open()

            dapPlus.SelectCommand = New SqlCommand(strPlus, cnnBDPlus)
            dasPlus = New DataSet
            dapPlus.Fill(dasPlus, "tabPlus")
            datPlus = dasPlus.Tables("tabPlus")
            If Not dasPlus Is Nothing Then
                davPlus = New DataView
                davPlus = dasPlus.Tables("tabPlus").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlus.Dispose()
            dasPlus.Dispose()
            cnnBDPlus.Close()
            cnnBDPlus.Dispose()
        End Try

        ' Where character 22 of aVec is "1", the short name replaces the long name in memory only;
        ' nothing is written back. A row whose fields can't be read is left unchanged.
        For intZ = 0 To davPlus.Count - 1
            Try
                If Mid(davPlus(intZ)("aVec"), 22, 1) = "1" Then
                    davPlus(intZ)("aNomL") = davPlus(intZ)("aNomC")
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Counts the order rows in vwCdx for strPluX on the open cnnBDSum. A failed query counts as 0,
    ''' so the key is then treated as never ordered.
    ''' </summary>
    Private Sub Leer_Ventas()
        strSum = "SELECT COUNT(aCve) FROM vwCdx WHERE aPlu = " & PreparaStr(strPluX)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intSum = cmdSum.ExecuteScalar()
        Catch ex As Exception
            intSum = 0
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolExiste when PdvRef has at least one row for strPluX. Only cmdRef is executed; the
    ''' adapter command is never filled.
    ''' </summary>
    Private Sub Leer_Enrutamiento()
        Try
            bolExiste = False
            strRef = "SELECT * FROM PdvRef WHERE PdvRef_Plu = " & PreparaStr(strPluX)

            cmdRef = New SqlCommand(strRef, cnnBDRef)
            dapRef.SelectCommand = New SqlCommand(strRef, cnnBDRef)

            darRef = cmdRef.ExecuteReader
            If darRef.HasRows Then
                If darRef.Read Then
                    bolExiste = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdRef.Dispose()
            dapRef.Dispose()
            ' The reader must be closed here, because Leer_Tablero2 runs its own reader on the
            ' same cnnBDRef right after.
            If Not darRef Is Nothing Then darRef.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Leer_Enrutamiento, but checks PdvTbc, so bolExiste means the PLU is assigned
    ''' to a board.
    ''' </summary>
    Private Sub Leer_Tablero2()
        Try
            bolExiste = False
            strRef = "SELECT * FROM PdvTbc WHERE PdvTbc_Plu = " & PreparaStr(strPluX)

            cmdRef = New SqlCommand(strRef, cnnBDRef)
            dapRef.SelectCommand = New SqlCommand(strRef, cnnBDRef)

            darRef = cmdRef.ExecuteReader
            If darRef.HasRows Then
                If darRef.Read Then
                    bolExiste = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdRef.Dispose()
            dapRef.Dispose()
            If Not darRef Is Nothing Then darRef.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid with every PLU except keys starting with 9, 89 or 88. It then swaps names
    ''' through Reasignar_NombreLargo and shows the row count in lblReg.
    ''' </summary>
    Private Sub Exhibe_Plu()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()


            strPlu = "SELECT * FROM vwPlu WHERE NOT SUBSTRING(aCve,1,1) = " + PreparaStr("9") + " AND NOT SUBSTRING(aCve,1,2) = " + PreparaStr("89") + " AND NOT SUBSTRING(aCve,1,2) = " + PreparaStr("88") + " AND NOT SUBSTRING(aCve,1,2) = " + PreparaStr("89")

            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                ' Binding the grid to a new DataView drops any RowFilter the previous view had.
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

        Reasignar_NombreLargo()
        lblReg.Text = davPlu.Count.ToString
    End Sub

    ''' <summary>
    ''' Blank or whitespace input becomes an unquoted NULL. Anything else has its single quotes
    ''' doubled, then is trimmed and quoted: "O'Neil " becomes 'O''Neil'. Integer arguments such as
    ''' 5 are converted to text first and come out as '5'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = True Then : Exit Sub : End If
        Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdPlu.DataSource = davPlu
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Builds a prefix filter for the in-memory view, where * is the LIKE wildcard. Typing PAN
        ' gives (aNomL LIKE 'PAN*'), after EscapaLike is applied to the typed text. An empty box
        ' clears the filter and shows all rows.
        strFilNombre = "(aNomL LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtNombre.Text) & "*") & ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        davPlu.RowFilter = strFiltro
    End Sub

    ''' <summary>
    ''' Resets the form to a fresh state. Clearing txtNombre runs Procesa_grid with an empty filter.
    ''' Clearing both fields leaves Save disabled through Verificar_Grabar.
    ''' </summary>
    Private Sub Inicializar()
        bLoad = False
        Exhibe_Plu()
        bLoad = False

        Tool_tips()
        txtCve.Text = ""
        lblPlu.Text = ""
        txtTab.Text = ""
        lblTab.Text = ""

        chkBor.Checked = False
        txtNombre.Text = ""

        Verificar_Grabar()
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' The lookup dialog returns its choice through mCvePlu and mNomPlu; an empty key means nothing
    ''' was picked. The chosen name is written after txtCve is set, so it replaces whatever the
    ''' TextChanged lookup put in lblPlu.
    ''' </summary>
    Private Sub ConsultarPlusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPlusToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPlu As New frmPdv_ConsultarPlu
        frmPlu.ShowDialog()
        frmPlu.Dispose()

        If mCvePlu = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = mCvePlu
            lblPlu.Text = mNomPlu
            txtTab.Focus()
        End If
        Verificar_Grabar()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes every five-character PLU starting with strCvePlu in one statement, without the
    ''' checks Valida_Baja makes. It expects cnnBDPlu to be open already and logs the activity
    ''' whether or not the delete succeeded.
    ''' </summary>
    Private Sub Proceso_Borrar()
        Select Case Len(strCvePlu)
            Case 1
                strPlu = "DELETE PdvPlu WHERE Substring(PdvPlu_Cve,1,1) = " & PreparaStr(strCvePlu) & " AND LEN(PdvPlu_Cve) = " & PreparaStr(5)
            Case 2
                strPlu = "DELETE PdvPlu WHERE Substring(PdvPlu_Cve,1,2) = " & PreparaStr(strCvePlu) & " AND LEN(PdvPlu_Cve) = " & PreparaStr(5)
            Case 3
                strPlu = "DELETE PdvPlu WHERE Substring(PdvPlu_Cve,1,3) = " & PreparaStr(strCvePlu) & " AND LEN(PdvPlu_Cve) = " & PreparaStr(5)
            Case 4
                strPlu = "DELETE PdvPlu WHERE Substring(PdvPlu_Cve,1,4) = " & PreparaStr(strCvePlu) & " AND LEN(PdvPlu_Cve) = " & PreparaStr(5)
            Case 5
                strPlu = "DELETE PdvPlu WHERE Substring(PdvPlu_Cve,1,5) = " & PreparaStr(strCvePlu) & " AND LEN(PdvPlu_Cve) = " & PreparaStr(5)
        End Select

        dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDPlu)
        strDatos = strPlu
        Actualiza_datos()

        strMsg = strCvePlu
        strTipo = "B"
        strActividad = "Baja múltiple de Plus:  " & strMsg
        Registra_seguridad()
        Beep()
    End Sub

    ''' <summary>
    ''' cnnBDPlu must be open. Errors are shown and not rethrown; bolErrDatos is set so callers can
    ''' skip their security log entry.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolErrDatos = False
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPlu)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrDatos = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Callers must set strTipo ("B" for deletes, "M" for changes here) and strActividad before
    ''' calling; the user's number and name are read from module-level values.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' A lookup runs as soon as the key reaches MaxLength, so keys at full length are checked
        ' without pressing Enter.
        If Not bLoad AndAlso Len(txtCve.Text) = txtCve.MaxLength Then
            Leer_Plu()
            txtTab.Focus()
        End If
        Verificar_Grabar()
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Enter or Down trims the key, looks it up and moves to the board field. An empty key
        ' keeps focus on txtCve.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                txtCve.Text = txtCve.Text.Trim
                Leer_Plu()
                txtTab.Focus()
            Else
                txtCve.Focus()
            End If
        End If
        Verificar_Grabar()
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Esc are swallowed here so they produce no character. KeyDown has already
        ' handled Enter.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        ' Only digits and control keys such as Backspace get through. Char.IsNumber also accepts
        ' non-ASCII numeric characters.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Exact lookup of txtCve.Text in PdvPlu. bolExistePlu is set when a row exists, and lblPlu
    ''' shows its second column, or stays empty if that column can't be read as text. It opens and
    ''' disposes cnnBDPlu itself, so it must not run while another routine holds that connection
    ''' open.
    ''' </summary>
    Private Sub Leer_Plu()
        Try
            bolExistePlu = False
            lblPlu.Text = ""

            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            strPlu = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(txtCve.Text)

            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)

            darPlu = cmdPlu.ExecuteReader
            If darPlu.HasRows Then
                If darPlu.Read Then
                    Try
                        lblPlu.Text = darPlu.GetString(1).Trim
                    Catch ex As Exception
                        lblPlu.Text = ""
                    End Try

                    bolExistePlu = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPlu.Dispose()
            dapPlu.Dispose()
            If Not darPlu Is Nothing Then darPlu.Close()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    Private Sub Carga_controles()
        ctrlMenu(1) = ConsultarPlusToolStripMenuItem
    End Sub

    ''' <summary>
    ''' Option 1 maps to character 20 of modOpciones: "1" there enables the PLU lookup menu, and any
    ''' other value or a string shorter than 20 disables it.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 20
                    Autoriza_opcion()
            End Select
        Next
    End Sub

    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Autoriza_botones()
    End Sub


    ''' <summary>
    ''' In memory, the long name is replaced by the short name when any of aVec positions 22, 30,
    ''' 40, 41 or 102 is "1", or when the key starts with 888. Mid returns an empty string past the
    ''' end, so a short aVec simply doesn't match. The name filter in Ejecuta_Proceso then searches
    ''' the short name for those rows.
    ''' </summary>
    Private Sub Reasignar_NombreLargo()
        For intZ = 0 To davPlu.Count - 1
            Try
                If Mid(davPlu(intZ)("aVec"), 22, 1) = "1" Or Mid(davPlu(intZ)("aVec"), 30, 1) = "1" Or Mid(davPlu(intZ)("aVec"), 40, 1) = "1" Or Mid(davPlu(intZ)("aVec"), 41, 1) = "1" Or Mid(davPlu(intZ)("aCve"), 1, 3) = "888" Or Mid(davPlu(intZ)("aVec"), 102, 1) = "1" Then
                    davPlu(intZ)("aNomL") = davPlu(intZ)("aNomC")
                Else
                    davPlu(intZ)("aNomL") = davPlu(intZ)("aNomL")
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub

    Private Sub ConsultarTablerosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTablerosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCon As New frmPdv_ConsultarTab
        frmCon.ShowDialog()
        frmCon.Dispose()

        If mCveTab = "" Then
            txtTab.Focus()
        Else
            ' bolExiste is set before txtTab changes; if the new text reaches MaxLength,
            ' Leer_Tablero runs and resets it from the database.
            bolExiste = True
            txtTab.Text = mCveTab
        End If
        Verificar_Grabar()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enter or Down trims and looks up the board. Unlike txtCve, an empty board sends focus back
    ''' to txtCve.
    ''' </summary>
    Private Sub txtTab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtTab.Text) <> 0 Then
                txtTab.Text = txtTab.Text.Trim
                Leer_Tablero()
            Else
                txtCve.Focus()
            End If
        End If
        Verificar_Grabar()
    End Sub

    Private Sub txtTab_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTab.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtTab_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab.TextChanged
        If Not bLoad AndAlso Len(txtTab.Text) = txtTab.MaxLength Then
            Leer_Tablero()
        End If
        Verificar_Grabar()
    End Sub

    ''' <summary>
    ''' Exact lookup of txtTab.Text in PdvTbt. bolExiste is set when a row exists, and lblTab gets
    ''' the second column as the board description.
    ''' </summary>
    Private Sub Leer_Tablero()
        Try
            bolExiste = False
            lblTab.Text = ""
            strDes = ""

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            strPdv = "SELECT * FROM PdvTbt WHERE PdvTbt_Cve = " & PreparaStr(txtTab.Text)

            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)

            darPdv = cmdPdv.ExecuteReader

            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        strDes = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try

                    lblTab.Text = strDes
                    bolExiste = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Save is enabled only while both the key and the board hold text; whether they exist is
    ''' checked only when Save is pressed.
    ''' </summary>
    Private Sub Verificar_Grabar()
        Try
            If Len(txtCve.Text) = 0 Or Len(txtTab.Text) = 0 Then
                GuardarToolStripButton.Enabled = False
                Exit Sub
            End If
            GuardarToolStripButton.Enabled = True

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Proceso_Grabar()
        ' With chkBor checked, strTab is empty, PreparaStr turns it into NULL, and the UPDATE
        ' clears the board instead of setting one.
        Select Case chkBor.Checked
            Case False
                strTab = txtTab.Text
            Case True
                strTab = ""
        End Select


        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()

        Select Case Len(strCvePlu)
            Case 1
                ' Example: prefix 12 and board 3 give SET PdvPlu_Tab = '3' WHERE
                ' Substring(PdvPlu_Cve,1,2) = '12' AND LEN(PdvPlu_Cve) = '5'. Every five-character
                ' key starting with 12 is updated.
                strPlu = "UPDATE PdvPlu SET PdvPlu_Tab = " & PreparaStr(strTab) & " WHERE Substring(PdvPlu_Cve,1,1) = " & PreparaStr(strCvePlu) & " AND LEN(PdvPlu_Cve) = " & PreparaStr(5)
            Case 2
                strPlu = "UPDATE PdvPlu SET PdvPlu_Tab = " & PreparaStr(strTab) & " WHERE Substring(PdvPlu_Cve,1,2) = " & PreparaStr(strCvePlu) & " AND LEN(PdvPlu_Cve) = " & PreparaStr(5)
            Case 3
                strPlu = "UPDATE PdvPlu SET PdvPlu_Tab = " & PreparaStr(strTab) & " WHERE Substring(PdvPlu_Cve,1,3) = " & PreparaStr(strCvePlu) & " AND LEN(PdvPlu_Cve) = " & PreparaStr(5)
            Case 4
                strPlu = "UPDATE PdvPlu SET PdvPlu_Tab = " & PreparaStr(strTab) & " WHERE Substring(PdvPlu_Cve,1,4) = " & PreparaStr(strCvePlu) & " AND LEN(PdvPlu_Cve) = " & PreparaStr(5)
            Case 5
                strPlu = "UPDATE PdvPlu SET PdvPlu_Tab = " & PreparaStr(strTab) & " WHERE Substring(PdvPlu_Cve,1,5) = " & PreparaStr(strCvePlu) & " AND LEN(PdvPlu_Cve) = " & PreparaStr(5)
        End Select

        dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
        strDatos = strPlu
        Actualiza_datos()

        strMsg = strCvePlu
        strTipo = "M"
        strActividad = "Modifica a tablero " & txtTab.Text & " en Plus " & strMsg
        ' bolErrDatos, set by Actualiza_datos, keeps a failed UPDATE out of the security log.
        If Not bolErrDatos Then Registra_seguridad()


        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
        Beep()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar()
    End Sub

    ''' <summary>
    ''' The prefix must itself be an existing PLU key, because Leer_Plu checks it for an exact
    ''' match. The board is checked even when clearing. A failed check marks the field through
    ''' ErrorProv and stops before any change.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Try
            strCvePlu = txtCve.Text.Trim
        Catch ex As Exception
            strCvePlu = ""
        End Try
        Leer_Plu()
        If Not bolExistePlu Then
            Beep()
            ErrorProv.SetError(txtCve, "El PLU no existe")
            Exit Sub
        Else
            ErrorProv.SetError(txtCve, "")
        End If

        Try
            strTab = txtTab.Text.Trim
        Catch ex As Exception
            strTab = ""
        End Try
        Leer_Tablero()
        If Not bolExiste Then
            Beep()
            ErrorProv.SetError(txtTab, "El tablero no existe")
            Exit Sub
        Else
            ErrorProv.SetError(txtTab, "")
        End If

        Beep()
        Select Case chkBor.Checked
            Case False
                ' The dialog defaults to the second button (No), so pressing Enter cancels the
                ' bulk change.
                Respuesta = MessageBox.Show("¿ Desea asignar el tablero " & strTab & " " & lblTab.Text & Chr(13) & "en todos los plus que inicien con   " & strCvePlu & " " & lblPlu.Text + Chr(13) + "Confirmar...", "Asignar tableros", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            Case True
                Respuesta = MessageBox.Show("¿ Desea borrar el tablero " & strTab & " " & lblTab.Text & Chr(13) & "en todos los plus que inicien con   " & strCvePlu & " " & lblPlu.Text + Chr(13) + "Confirmar...", "Borrar tableros", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End Select

        ' Comparing against MsgBoxResult.Yes works because DialogResult.Yes and MsgBoxResult.Yes
        ' share the value 6. After saving, the grid is reloaded so the new boards appear.
        If Respuesta = MsgBoxResult.Yes Then
            Proceso_Grabar()
            Exhibe_Plu()
            Beep()
        End If
    End Sub


    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmRep As frmPdv_ImpReportes

        Try
            mintRep = 2
            modRep = 3 '   Carta: tamaño 1 ;  Oficio: tamaño 3
            mintTemp = 3
            mFiltro = "Plus  -  Tableros"
            ' The report form reads these module-level values. Passing davPlu means the report
            ' shows the rows currently visible in the grid, in their current order.
            modDataView = davPlu

            frmRep = New frmPdv_ImpReportes
            frmRep.ShowDialog()
            frmRep.Dispose()

        Catch ex As Exception
            MessageBox.Show("No fue posible generar el reporte." & Chr(13) & ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Cursor.Current = Cursors.Default
    End Sub
End Class
