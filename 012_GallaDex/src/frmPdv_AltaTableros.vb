' Maintains point-of-sale boards. Each board is a PdvTbt row keyed by a three-digit code, plus 100
' button rows in PdvTbc whose keys are the board code followed by a three-digit button number.
' Typing or picking a code reads the board into the form. Saving then either updates its
' description and status or inserts it and creates its 100 empty buttons, and deletion is refused
' while vwPos or vwPlu still reference the code. Importing takes a PresetXX.csv file, creates
' board 0XX and fills its buttons with PLU codes from the file. The methods pass data through
' shared form fields such as strTabX, strDatos, bolExiste, bolErrDatos, intI and intJ rather than
' parameters, so each helper relies on its caller having set those fields first.
Imports System.Data.SqlClient
Imports System.IO

Public Class frmPdv_AltaTableros

    ''' <summary>
    ''' These connections are reused. Most methods assign modstrcnnBDPdv, open the connection and
    ''' then close and dispose it. Actualiza_datos2, Leer_Plu2 and Leer_Bmp instead expect the
    ''' caller to have already opened cnnBDTab or cnnBDPlu2.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDTab As New SqlConnection
    Dim cnnBDPlu2 As New SqlConnection
    Dim cnnBDPlu As New SqlConnection
    Dim cnnBDPos As New SqlConnection

    Dim dapPos As New SqlDataAdapter
    Dim cmdPos As New SqlCommand
    Dim darPos As SqlDataReader
    Dim dasPos As New DataSet
    Dim davPos As New DataView
    Dim datPos As New DataTable
    Dim strPos As String

    Dim dapPlu As New SqlDataAdapter
    Dim cmdPlu As New SqlCommand
    Dim darPlu As SqlDataReader
    Dim dasPlu As New DataSet
    Dim davPlu As New DataView
    Dim datPlu As New DataTable
    Dim strPlu As String

    Dim dapPlu2 As New SqlDataAdapter
    Dim cmdPlu2 As New SqlCommand
    Dim darPlu2 As SqlDataReader
    Dim dasPlu2 As New DataSet
    Dim davPlu2 As New DataView
    Dim datPlu2 As New DataTable
    Dim strPlu2 As String

    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String

    Dim dapTab As New SqlDataAdapter
    Dim cmdTab As New SqlCommand
    Dim darTab As SqlDataReader
    Dim dasTab As New DataSet
    Dim davTab As New DataView
    Dim datTab As New DataTable
    Dim strTab As String

    ''' <summary>
    ''' SQL text of the next write. Callers build it and then call Actualiza_datos or
    ''' Actualiza_datos2, which run whatever it holds at that moment.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim Respuesta
    ''' <summary>
    ''' Set by Leer_Tablero when the key has a PdvTbt row. Proceso_grabar uses it to choose UPDATE
    ''' over INSERT, and it also decides whether delete is offered.
    ''' </summary>
    Dim bolExiste As Boolean
    Dim bolExistePlu As Boolean
    ''' <summary>
    ''' True after Actualiza_datos failed. It gates the second delete and every activity log entry;
    ''' Actualiza_datos2 never changes it.
    ''' </summary>
    Dim bolErrDatos As Boolean
    ''' <summary>
    ''' Set when Leer_Pos or Leer_Plu fails, so ValidaBaja refuses the deletion instead of trusting
    ''' an unread reference list.
    ''' </summary>
    Dim bolErrRef As Boolean
    ''' <summary>
    ''' Shared loop counters. Autoriza_opcion reads intJ as the menu index, so it must still hold
    ''' the value set by the Autoriza_Opciones loop.
    ''' </summary>
    Dim intI As Integer
    Dim intK As Integer
    Dim intJ As Integer
    Dim intBtn As Integer
    Dim strCveBtn As String
    Dim strPanX As String
    Dim strTabX As String
    Dim strBtnX As String
    Dim strPluX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer
    ''' <summary>
    ''' Outcome of Registrar_Tablero, 0 or 1, read by the import handler to decide whether to log
    ''' and report success.
    ''' </summary>
    Dim intErr As Integer
    ''' <summary>
    ''' Stays True until the first grid load in Load is done, so the text clearing there does not
    ''' trigger a board read in TextChanged.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' One character per button, 100 in all, starting as all "1". Registrar_Tablero sets a button's
    ''' position to "0" once a PLU is placed on it. strVecCua is written as 100 "0" characters.
    ''' </summary>
    Dim strVecExh As String
    Dim strVecCua As String
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive of the current directory. For example, a current
    ''' directory of D:\Apps gives D:\SierraDocs\Pdv\CatalogoPluErr.txt. The import deletes this
    ''' file before each run.
    ''' </summary>
    Dim strPathArchErr As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CatalogoPluErr.txt"
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Archivos\"

    'Interfase en disco
    Private opfExplorador As New OpenFileDialog()
    Dim stmRuta As Stream
    Dim strTxt As String
    Dim strLinea As String
    Dim strLinea2 As String
    Dim strArch As String
    Dim strMsgErr As String
    Dim strRep As String
    Dim strPf As String
    Dim strNomL As String
    Dim strNomC As String
    Dim strBmp As String
    Dim strDep As String
    Dim strCvePlu As String
    Dim strNomLx As String
    Dim strDes As String
    Dim strNoTec As String
    ''' <summary>
    ''' Declared with indices 0 to 10 in both dimensions, but only rows and columns 1 to 10 hold
    ''' data: the row is the CSV line number and the column is the field position.
    ''' </summary>
    Dim strPluTab(10, 10) As String

    'Para seguridad
    Dim intAut As Integer
    Dim intMaxOpc As Integer = 2
    ''' <summary>
    ''' Elements 1 and 2 are filled by Carga_controles; element 0 is never used.
    ''' </summary>
    Dim ctrlMenu(intMaxOpc) As ToolStripMenuItem
    Dim strModX As String

    ''' <summary>
    ''' The order matters. Exhibe_Tab runs while bLoad is still True, bLoad is cleared before any
    ''' user typing, and Carga_controles must fill ctrlMenu before Autoriza_Opciones indexes it.
    ''' </summary>
    Private Sub frmPdv_AltaTableros_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Inicializar_Campos()
        Exhibe_Tab()
        bLoad = False
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()

        'Resize forma
        If mRes = 1 Then
            Dim x As claseResizeForm = New claseResizeForm
            x.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdTab
            x.ResizeGrid()
            Me.CenterToScreen()
        End If

        Dim ClaseLogo As New claseLogoSierra
        ClaseLogo.clase_ExhibeLogo()
        ' Logo and icon failures are swallowed so the form still opens without them.
        Try
            PicLogo.Image = ClaseLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = ClaseLogo.clase_icon
        Catch ex As Exception

        End Try

        txtCve.Focus()

    End Sub

    ''' <summary>
    ''' The board is read only when the text reaches MaxLength. That can come from typing, the zero
    ''' padding in KeyDown, a grid click or the lookup dialog. The key box is then locked and the
    ''' description box opened until Inicializar_Campos resets them.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad Then
            Exit Sub
        End If
        If Len(txtCve.Text) = txtCve.MaxLength Then
            strTabX = txtCve.Text
            Leer_Tablero()
            txtDes.Text = strDes
            chkNoTec.Enabled = True
            ' strNoTec comes from column 4 of PdvTbt. Any value other than "0" or "1" leaves the
            ' check box as it was.
            Select Case strNoTec
                Case "0"
                    chkNoTec.Checked = False
                Case "1"
                    chkNoTec.Checked = True
            End Select
            ' Delete is offered only for a board that already exists. Save is enabled either way
            ' and becomes an update or an insert.
            If bolExiste Then
                CortarToolStripButton.Enabled = True
            Else
                CortarToolStripButton.Enabled = False
            End If
            GuardarToolStripButton.Enabled = True
            txtCve.Enabled = False
            txtDes.Enabled = True
            txtDes.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Enter or Down pads the key to three digits, so "7" becomes "007". The change fires
        ' TextChanged, which reads the board when the padded length equals MaxLength. An empty box
        ' just keeps focus.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) Then
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Esc are swallowed. Digits and other control characters such as Backspace
        ' pass, and every other key is blocked.
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27)
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                    'Dejar pasar el caracter
                Else
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Click and double-click both copy the aCve of the current row of davTab, the view the grid is
    ''' bound to, into txtCve. TextChanged then loads that board.
    ''' </summary>
    Private Sub grdTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTab.DoubleClick, grdTab.Click
        If grdTab.CurrentRowIndex <> -1 Then
            grdTab.Select(grdTab.CurrentRowIndex)
            txtCve.Text = davTab.Item(grdTab.CurrentRowIndex)("aCve").ToString.Trim
            txtCve.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reads the board keyed by strTabX and sets strDes, strNoTec and bolExiste. These are reset
    ''' first, so a missing row or a failed query leaves an empty description, status "0" and
    ''' bolExiste False. Column 1 is the description and column 4 the status, the same positions
    ''' Proceso_grabar's INSERT writes them to.
    ''' </summary>
    Private Sub Leer_Tablero()
        Try
            bolExiste = False
            txtDes.Text = ""
            strDes = ""
            strNoTec = "0"
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvTbt WHERE PdvTbt_Cve = " & PreparaStr(strTabX)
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
                    Try
                        strNoTec = darPdv.GetString(4).Trim
                    Catch ex As Exception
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
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads vwTbt into grdTab through the table's DefaultView and shows its row count in lblReg.
    ''' On a failure, davTab keeps the previous view, so the count shown is that of the last
    ''' successful load.
    ''' </summary>
    Private Sub Exhibe_Tab()
        Try
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()
            strTab = "SELECT * FROM vwTbt "
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDTab)
            dasTab = New DataSet
            dapTab.Fill(dasTab, "tabTab")
            datTab = dasTab.Tables("tabTab")
            If dasTab Is Nothing Then
            Else
                davTab = New DataView
                davTab = dasTab.Tables("tabTab").DefaultView
                grdTab.DataSource = davTab
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
        Me.lblReg.Text = davTab.Count.ToString
    End Sub

    ''' <summary>
    ''' Writes the form to PdvTbt. When bolExiste is set it UPDATEs the description and status.
    ''' Otherwise it INSERTs the key, trimmed description, both 100-character vectors and status,
    ''' then calls Grabar_Cardex to create the 100 buttons. The log entry (type M or A) is written
    ''' only if the PdvTbt write succeeded, and the form is cleared afterward unless the description
    ''' was rejected.
    ''' </summary>
    Private Sub Proceso_grabar()

        Dim bolVerdadero As Boolean = True

        If Not ValidaDesc() Then
            txtDes.Focus()
            Exit Sub
        End If

        strVecExh = StrDup(100, "1")
        strVecCua = StrDup(100, "0")

        ' Case bolVerdadero acts as the True branch; a checked box stores status "1".
        Select Case chkNoTec.Checked
            Case False
                strNoTec = "0"
            Case bolVerdadero
                strNoTec = "1"
        End Select

        Try
            If bolExiste Then
                strTab = "UPDATE PdvTbt SET PdvTbt_Des = " & PreparaStr(txtDes.Text) _
                    & " ,PdvTbt_Sta = " & PreparaStr(strNoTec) _
                    & " WHERE PdvTbt_Cve = " & PreparaStr(txtCve.Text)
                dapTab.UpdateCommand = New SqlCommand(strTab, cnnBDPdv)
                strDatos = strTab
                Actualiza_datos()
                strMsg = txtCve.Text
                Try
                    strMsg = strMsg & " " & txtDes.Text.Trim
                Catch ex As Exception
                End Try
                strTipo = "M"
                strActividad = "Modificación Tablero:  " & strMsg
                If Not bolErrDatos Then Registra_seguridad()
                Beep()
            Else
                ' bolExiste is set before the INSERT runs, and Grabar_Cardex runs even if that
                ' INSERT failed. Its button inserts leave bolErrDatos alone, so the log check
                ' below reflects only the PdvTbt insert.
                bolExiste = True
                strTab = "INSERT INTO PdvTbt VALUES (" _
                    & PreparaStr(txtCve.Text) & "," _
                    & PreparaStr(txtDes.Text.Trim) & "," _
                    & PreparaStr(strVecExh) & "," _
                    & PreparaStr(strVecCua) & "," _
                    & PreparaStr(strNoTec) & ")"

                dapTab.InsertCommand = New SqlCommand(strTab, cnnBDPdv)
                strDatos = strTab
                Actualiza_datos()
                Grabar_Cardex()
                strMsg = txtCve.Text
                Try
                    strMsg = strMsg & " " & txtDes.Text.Trim
                Catch ex As Exception
                End Try
                strTipo = "A"
                strActividad = "Alta tablero:  " & strMsg
                If Not bolErrDatos Then Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTab.Dispose()
        End Try

        Inicializar_Campos()

    End Sub

    ''' <summary>
    ''' Creates buttons 001 to 100 for the board in txtCve, so that text must already hold the key.
    ''' For example, board 007 and button 5 give button "005" and key "007005". cnnBDTab is opened
    ''' here because Actualiza_datos2 runs each INSERT on it without opening it, and a failed INSERT
    ''' is shown while the loop continues.
    ''' </summary>
    Private Sub Grabar_Cardex()

        cnnBDTab.ConnectionString = modstrcnnBDPdv
        cnnBDTab.Open()

        For intI = 1 To 100
            strTabX = txtCve.Text
            strBtnX = StrDup(3 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim
            strCveBtn = strTabX & strBtnX
            Grabar_Boton()
        Next

        cnnBDTab.Close()
        cnnBDTab.Dispose()

    End Sub

    ''' <summary>
    ''' Inserts one PdvTbc row from strCveBtn, strTabX and strBtnX with default values. Empty
    ''' strings become NULL through PreparaStr, and the numbers 0, 4 and 0 are sent as '0', '4' and
    ''' '0'. Registrar_Tablero later UPDATEs these rows by PdvTbc_Cve, so they must exist first. A
    ''' blank strTabX writes nothing.
    ''' </summary>
    Private Sub Grabar_Boton()
        If strTabX = "" Then Exit Sub
        'Graba en PdvTbc
        strTab = "INSERT INTO PdvTbc VALUES (" _
            & PreparaStr(strCveBtn) & "," _
            & PreparaStr(strTabX) & "," _
            & PreparaStr(strBtnX) & "," _
            & PreparaStr("") & "," _
            & PreparaStr("") & "," _
            & PreparaStr("") & "," _
            & PreparaStr(0) & "," _
            & PreparaStr(4) & "," _
            & PreparaStr(0) & "," _
            & PreparaStr("0") & "," _
            & PreparaStr("") & ")"
        dapTab.InsertCommand = New SqlCommand(strTab, cnnBDPdv)
        strDatos = strTab
        Actualiza_datos2()
    End Sub

    ''' <summary>
    ''' Asks for confirmation with No as the default button. Once ValidaBaja passes, the PdvTbt row
    ''' is deleted first and then, only if that worked, every PdvTbc row of the board. The type B
    ''' log entry is written only when both deletes succeed. A refused deletion returns early and
    ''' keeps the board on screen, while a No answer clears the form.
    ''' </summary>
    Private Sub Proceso_Borrar()

        Beep()
        Me.Respuesta = MessageBox.Show("¿ Desea borrar tablero " & txtCve.Text & " " & txtDes.Text.Trim & " ?" & Chr(13) & Chr(13) & "Confirmar...", "Borrar tablero...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Me.Respuesta = MsgBoxResult.Yes Then

            If Not ValidaBaja() Then
                Exit Sub
            End If

            'Borrar archivo de tablero
            strTab = "DELETE PdvTbt WHERE PdvTbt_Cve = " & PreparaStr(txtCve.Text)
            dapTab.DeleteCommand = New SqlCommand(strTab, cnnBDTab)
            strDatos = strTab
            Actualiza_datos()

            'Borrar tabcardex
            strTab = "DELETE PdvTbc WHERE PdvTbc_Tab = " & PreparaStr(txtCve.Text)
            dapTab.DeleteCommand = New SqlCommand(strTab, cnnBDTab)
            strDatos = strTab
            If Not bolErrDatos Then Actualiza_datos()
            strMsg = txtCve.Text
            Try
                strMsg = strMsg & " " & txtDes.Text.Trim
            Catch ex As Exception
            End Try
            strTipo = "B"
            strActividad = "Borrar tablero:  " & strMsg
            If Not bolErrDatos Then Registra_seguridad()
            Beep()
        End If

        Inicializar_Campos()

    End Sub

    ''' <summary>
    ''' Refuses deletion while any vwPos row has the board as aTabIni or any vwPlu row has it as
    ''' aTab, and names the first match. A failed lookup sets bolErrRef, which also blocks the
    ''' deletion through the return value.
    ''' </summary>
    Private Function ValidaBaja() As Boolean

        bolErrRef = False
        Leer_Pos()
        If davPos.Count Then
            Beep()
            MessageBox.Show("El tablero está asignado a la terminal Pos " & davPos.Item(0)("aCve"), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Leer_Plu()
        If davPlu.Count Then
            Beep()
            MessageBox.Show("El tablero está asignado al plu " & davPlu.Item(0)("aCve"), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return Not bolErrRef
    End Function

    ''' <summary>
    ''' Opens and closes its own connection for each statement. Errors are shown and swallowed;
    ''' bolErrDatos is set so callers can skip logging the activity.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolErrDatos = False
        Try
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDTab)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrDatos = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDTab as it stands, without opening or closing it, so a batch of
    ''' statements can share one open connection; the caller must have opened it. Errors are shown
    ''' but do not set bolErrDatos, so the batch carries on past a failed row.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDTab)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rejects an empty description or one that starts with a space. For example, " Caja" fails,
    ''' while "Caja " passes and is trimmed by PreparaStr when written. On success the error icon is
    ''' cleared.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, "Debe ingresar una descripción")
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns the form to key entry: the key box is open and empty, the description is locked, and
    ''' save, delete and the status box are disabled. Clearing txtCve fires TextChanged, which reads
    ''' nothing while the text is shorter than MaxLength.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtCve.Text = ""
        txtDes.Text = ""
        txtCve.Enabled = True
        txtDes.Enabled = False
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtDes, "")
        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False

        chkNoTec.Checked = False
        chkNoTec.Enabled = False

        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal. A blank or whitespace value gives an unquoted NULL.
    ''' Anything else has its single quotes doubled, is trimmed and is wrapped in quotes, so "O'Neil
    ''' " becomes 'O''Neil'. Numbers passed here are converted to text first, so 4 becomes '4'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            Dim strLetra As String = "'"
            strValor = Replace(strValor, "'", "''")
            Return strLetra + strValor.Trim + strLetra
        End If
    End Function

    ''' <summary>
    ''' After the lookup dialog closes, a non-empty shared mCveTab is copied into txtCve, and
    ''' TextChanged then loads that board. An empty one just returns focus to the key box.
    ''' </summary>
    Private Sub ConsultarTablerosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTablerosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim x As New frmPdv_ConsultarTab
        x.ShowDialog()
        x.Dispose()
        If mCveTab = "" Then
            txtCve.Focus()
        Else
            bolExiste = True
            txtCve.Text = mCveTab
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Logs an activity through the shared claRegSeg object for the current user. The caller must
    ''' set strTipo and strActividad first; this form uses M, A or B.
    ''' </summary>
    Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' Imports board strTabX from the file named in strTxt. It stops with intErr = 1 if the board
    ''' already exists or its PdvTbt row cannot be written. Otherwise it writes the board with
    ''' description "TABLERO " plus the key and status "0", creates the 100 buttons, then places
    ''' each PLU from the file on its button. Button updates go through Actualiza_datos2, so a
    ''' failed button is shown and skipped.
    ''' </summary>
    Private Sub Registrar_Tablero()
        intErr = 0
        strVecExh = StrDup(100, "1")
        strVecCua = StrDup(100, "0")
        Cursor.Current = Cursors.WaitCursor

        Leer_Tablero()
        If bolExiste Then
            Beep()
            MessageBox.Show("El tablero " & strTabX & " ya existe", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            intErr = 1
            Exit Sub
        End If

        ' The array is cleared first, so rows or fields missing from a short file stay empty
        ' rather than keeping values from an earlier import.
        For intI = 0 To 10
            For intJ = 0 To 10
                strPluTab(intI, intJ) = ""
            Next
        Next

        'Exhibe plus en tableros aries
        intI = 1
        ' Each line fills row intI, starting at row 1, with up to ten fields in columns 1 to 10. A
        ' missing field raises on strReg(intJ) and is caught and stored as "". Fields past the
        ' tenth and lines past the tenth are ignored.
        FileOpen(2, strTxt, OpenMode.Input)
        Try
            While intI <= 10 AndAlso Not EOF(2)
                strLinea = LineInput(2)
                Dim strReg() As String = Split(strLinea, ",")
                For intJ = 0 To 9
                    Try
                        strPluTab(intI, intJ + 1) = strReg(intJ)
                    Catch ex As Exception
                        strPluTab(intI, intJ + 1) = ""
                    End Try
                Next
                intI = intI + 1
            End While
        Finally
            FileClose(2)
        End Try

        strTab = "INSERT INTO PdvTbt VALUES (" _
            & PreparaStr(strTabX) & "," _
            & PreparaStr("TABLERO " & strTabX) & "," _
            & PreparaStr(strVecExh) & "," _
            & PreparaStr(strVecCua) & "," _
            & PreparaStr("0") & ")"
        dapTab.InsertCommand = New SqlCommand(strTab, cnnBDPdv)
        strDatos = strTab
        Actualiza_datos()
        If bolErrDatos Then intErr = 1 : Exit Sub
        ' Grabar_Cardex takes the board key from txtCve, so it is set here; the change also fires
        ' TextChanged.
        txtCve.Text = strTabX
        Grabar_Cardex()

        ' cnnBDPlu2 serves Leer_Plu2 and Leer_Bmp, and cnnBDTab serves Actualiza_datos2. Both must
        ' stay open for the whole loop and are closed after it.
        cnnBDPlu2.ConnectionString = modstrcnnBDPdv
        cnnBDPlu2.Open()
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        cnnBDTab.ConnectionString = modstrcnnBDPdv
        cnnBDTab.Open()

        For intI = 1 To 10
            For intJ = 1 To 10
                intBtn = intI + (10 * (intJ - 1))
                Try
                    strBtnX = intBtn.ToString.Trim
                Catch ex As Exception
                    strBtnX = ""
                End Try
                strBtnX = StrDup(3 - Len(strBtnX), "0") & intBtn.ToString
                Try
                    strCvePlu = strPluTab(intI, intJ).Trim
                Catch ex As Exception
                    strCvePlu = ""
                End Try
                ' A blank field leaves the button exactly as Grabar_Boton created it.
                If strCvePlu = "" Then
                Else
                    Leer_Plu2()
                    ' An unknown PLU shows its own code as text on the Rojo1 image. A known PLU
                    ' with a PdvBmp row uses that image name under Importacion and shows no text.
                    ' A known PLU without one gets the azul6 image and the name from Leer_Plu2.
                    ' Leer_Bmp overwrites bolExistePlu, which only the inner test reads.
                    If Not bolExistePlu Then
                        strNomLx = strCvePlu
                        Try
                            strImgX = "C:\SierraDocs\Pdv\Botones\Nuevos\Rojo1.PNG"
                        Catch ex As Exception
                        End Try
                        intNegBlaX = 1
                        intTamLetX = 4
                        intNorNegX = 1
                    Else
                        Leer_Bmp()
                        If bolExistePlu Then
                            Try
                                strImgX = "C:\SierraDocs\Pdv\Botones\Importacion\" & strBmp & ".JPG"
                            Catch ex As Exception
                            End Try
                            strNomLx = ""
                        Else
                            Try
                                strImgX = "C:\SierraDocs\Pdv\Botones\Nuevos\azul6.PNG"
                            Catch ex As Exception
                            End Try
                        End If

                        intNegBlaX = 1
                        intTamLetX = 4
                        intNorNegX = 1
                    End If

                    strCveBtn = strTabX & strBtnX
                    ' Text and image path are cut to 150 and 80 characters before being written.
                    If Len(strNomLx) > 150 Then strNomLx = Mid(strNomLx, 1, 150)
                    If Len(strImgX) > 80 Then strImgX = Mid(strImgX, 1, 80)

                    strTab = "UPDATE PdvTbc SET PdvTbc_Plu = " & PreparaStr(strCvePlu) _
                        & " ,PdvTbc_Txt = " & PreparaStr(strNomLx) _
                        & " ,PdvTbc_Img = " & PreparaStr(strImgX) _
                        & " ,PdvTbc_NegBla = " & PreparaStr(intNegBlaX) _
                        & " ,PdvTbc_TamLet = " & PreparaStr(intTamLetX) _
                        & " ,PdvTbc_NorNeg = " & PreparaStr(intNorNegX) _
                        & " ,PdvTbc_Mod = " & PreparaStr(0) _
                        & " WHERE PdvTbc_Cve = " & PreparaStr(strCveBtn)
                    dapTab.UpdateCommand = New SqlCommand(strTab, cnnBDPdv)
                    strDatos = strTab
                    Actualiza_datos2()

                    ' The button's position in strVecExh is set to "0", so button 022 changes
                    ' character 22. The whole vector is then rewritten to PdvTbt after each placed
                    ' PLU.
                    Mid(strVecExh, Val(strBtnX), 1) = "0"
                    strTab = "UPDATE PdvTbt SET PdvTbt_Exh = " & PreparaStr(strVecExh) _
                        & " WHERE PdvTbt_Cve = " & PreparaStr(strTabX)
                    dapTab.UpdateCommand = New SqlCommand(strTab, cnnBDPdv)
                    strDatos = strTab
                    Actualiza_datos2()

                End If
            Next
        Next

        cnnBDPlu2.Close()
        cnnBDPlu2.Dispose()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        cnnBDTab.Close()
        cnnBDTab.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Looks up strCvePlu in PdvPlu on the already open cnnBDPlu2 and leaves that connection open
    ''' for the next lookup; column 1 becomes strNomLx. bolExistePlu and strNomLx are reset first,
    ''' so a missing row or failed query reads as not found.
    ''' </summary>
    Private Sub Leer_Plu2()
        Try
            bolExistePlu = False
            strNomLx = ""
            strPlu2 = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(strCvePlu)
            cmdPlu2 = New SqlCommand(strPlu2, cnnBDPlu2)
            dapPlu2.SelectCommand = New SqlCommand(strPlu2, cnnBDPlu2)
            darPlu2 = cmdPlu2.ExecuteReader
            If darPlu2.HasRows Then
                If darPlu2.Read Then
                    Try
                        strNomLx = darPlu2.GetString(1).Trim
                    Catch ex As Exception
                        strNomLx = ""
                    End Try
                    bolExistePlu = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPlu2.Dispose()
            dapPlu2.Dispose()
            If Not darPlu2 Is Nothing Then darPlu2.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern for PdvBmp. Column 1 of the first row for the PLU becomes strBmp,
    ''' used as the image file name, and bolExistePlu reports whether a row was found.
    ''' </summary>
    Private Sub Leer_Bmp()
        Try
            bolExistePlu = False
            strBmp = ""
            strPlu2 = "SELECT * FROM PdvBmp WHERE PdvBmp_Plu = " & PreparaStr(strCvePlu)
            cmdPlu2 = New SqlCommand(strPlu2, cnnBDPlu2)
            dapPlu2.SelectCommand = New SqlCommand(strPlu2, cnnBDPlu2)
            darPlu2 = cmdPlu2.ExecuteReader
            If darPlu2.HasRows Then
                If darPlu2.Read Then
                    Try
                        strBmp = darPlu2.GetString(1).Trim
                    Catch ex As Exception
                        strBmp = ""
                    End Try
                    bolExistePlu = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPlu2.Dispose()
            dapPlu2.Dispose()
            If Not darPlu2 Is Nothing Then darPlu2.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Maps permission indices to menu items; Autoriza_Opciones and Autoriza_opcion address them as
    ''' ctrlMenu(1) and ctrlMenu(2).
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = ConsultarTablerosToolStripMenuItem
        ctrlMenu(2) = ToolStripMenuItem1
    End Sub

    ''' <summary>
    ''' Both menu items get intAut = 22, so character 22 of modOpciones enables or disables them
    ''' together. intJ is left at each item's index because Autoriza_opcion reads it from the field.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                Case 2
                Case Else
                    Continue For
            End Select
            intAut = 1 + 21
            Autoriza_opcion()
        Next
    End Sub

    ''' <summary>
    ''' Only a "1" at position intAut enables the item. Any other character disables it, and so does
    ''' a modOpciones shorter than that position, since Mid then returns an empty string.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Character 51 of modOpciones governs Importar and character 52 governs Duplicar, with the
    ''' same rule that only a "1" enables.
    ''' </summary>
    Private Sub Autoriza_botones()
        If Mid(modOpciones, 51, 1) = "1" Then
            ImportarToolStripButton.Enabled = True
        Else
            ImportarToolStripButton.Enabled = False
        End If
        If Mid(modOpciones, 52, 1) = "1" Then
            DuplicarToolStripButton.Enabled = True
        Else
            DuplicarToolStripButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Loads every vwPlu row whose aTab is the board in txtCve into davPlu for ValidaBaja; a
    ''' failure sets bolErrRef.
    ''' </summary>
    Private Sub Leer_Plu()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM vwPlu WHERE aTab = " & PreparaStr(txtCve.Text)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "TabPlu")
            datPlu = dasPlu.Tables("TabPlu")
            If dasPlu Is Nothing Then
            Else
                davPlu = New DataView
                davPlu = dasPlu.Tables("TabPlu").DefaultView
            End If
        Catch ex As Exception
            bolErrRef = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every vwPos row whose aTabIni is the board in txtCve into davPos for ValidaBaja; a
    ''' failure sets bolErrRef.
    ''' </summary>
    Private Sub Leer_Pos()
        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM vwPos WHERE aTabIni = " & PreparaStr(txtCve.Text)
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            dasPos = New DataSet
            dapPos.Fill(dasPos, "TabPos")
            datPos = dasPos.Tables("TabPos")
            If dasPos Is Nothing Then
            Else
                davPos = New DataView
                davPos = dasPos.Tables("TabPos").DefaultView
            End If
        Catch ex As Exception
            bolErrRef = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Exhibe_Tab()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The grid is reloaded after saving so a new board or changed description appears in it.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Proceso_grabar()
        Exhibe_Tab()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Proceso_Borrar()
        Exhibe_Tab()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The error file at strPathArchErr is deleted first, and a missing file raises an exception
    ''' that is ignored. Filter index 2 preselects the Preset*.csv pattern. The stream is opened
    ''' only to confirm the file can be opened and is closed at once; Registrar_Tablero reopens it
    ''' by name.
    ''' </summary>
    Private Sub ImportarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportarToolStripButton.Click
        Try
            Kill(strPathArchErr)
        Catch ex As Exception

        End Try
        'Importar tablero
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPathDocs
        opfExplorador.Filter = "csv files (Preset*.csv)|*.csv|All files (Preset*.csv)|Preset*.csv"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() = DialogResult.OK Then
            Try
                stmRuta = opfExplorador.OpenFile()
            Catch ex As Exception
                Beep()
                MessageBox.Show("El archivo " & opfExplorador.FileName.Trim & " está en uso", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            If (stmRuta) IsNot Nothing Then
                strTxt = opfExplorador.FileName.Trim
                stmRuta.Close()

                If strTxt = "" Then Exit Sub
                'Consistencia de nombre de archivo
                'C:\SierraDocs\Pdv\Archivos\PresetXX.bin
                'C:\SierraDocs\Pdv\Archivos\PresetXX.csv
                If Mid(strTxt, 28, 6) <> "Preset" Then
                    Beep()
                    MessageBox.Show("Nombre de archivo inválido.  Debe ser Preset.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                Try
                    ' The two characters after "Preset" are the board number. For example,
                    ' Preset07.csv gives "07", which becomes board "007" once the leading zero
                    ' below is added.
                    strTabX = Mid(strTxt, 34, 2)
                Catch ex As Exception
                    strTabX = "00"
                End Try

                If strTabX = "" Or strTabX = "00" Then
                    Beep()
                    MessageBox.Show("Tablero inválido.  Debe ser PresetXX.  XX=01 a 99", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                strTabX = "0" & strTabX

                Respuesta = MessageBox.Show("Desea registrar el tablero " & strTabX & " ?" & Chr(13) & Chr(13) & "Confirmar...", "Importación de tablero...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If Respuesta = MsgBoxResult.Yes Then
                    Registrar_Tablero()
                    Beep()
                    ' intErr is 1 when the board already existed or its row could not be written,
                    ' and in that case nothing was written.
                    If intErr = 0 Then
                        strMsg = "Alta de tabero: " & strTabX
                        strTipo = "A"
                        strActividad = "Importación tablero:  " & strMsg
                        Registra_seguridad()
                        MessageBox.Show("Tablero " & strTabX & " registrado" & Chr(13), "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The grid is reloaded after the dialog closes so it shows the current contents of vwTbt.
    ''' </summary>
    Private Sub DuplicarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuplicarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim x As New frmPdv_DupTab
        x.ShowDialog()
        x.Dispose()
        Exhibe_Tab()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The grid is reloaded after the dialog closes so it shows the current contents of vwTbt.
    ''' </summary>
    Private Sub EstrategiaToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EstrategiaToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim x As New frmPdv_AltaEstTab
        x.ShowDialog()
        x.Dispose()
        Exhibe_Tab()
        Cursor.Current = Cursors.Default
    End Sub
End Class
