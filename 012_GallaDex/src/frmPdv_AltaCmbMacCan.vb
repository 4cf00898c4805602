' Edits the ordered list of boards for one combination, held in the global mForCmb, through an
' in-memory DataView bound to grdTab. On load the string is split into fixed 8-character slots,
' one per grid row, and each board description is looked up in PdvTbt. The user picks a two-digit
' position, types a board key and two counts, and the row is added or replaced in davTab. On
' closing, the rows are joined back into mForCmb. The shared flags bolExiste and bLoad, the field
' strTabX and the reused connection cnnBDPdv link the handlers, so lookups must set strTabX and
' open cnnBDPdv before calling Leer_Tablero.
Imports System.Data.SqlClient
Imports nsSierraDPFP
Imports System.IO
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System
Imports nsPdv_Impresion
Imports ReadXMLtoMySQL
Imports Microsoft.Win32.TaskScheduler

Public Class frmPdv_AltaCmbMacCan
    ''' <summary>
    ''' Each lookup opens, closes and disposes these connections and sets the connection string
    ''' again before reopening. Leer_Tablero depends on cnnBDPdv already being open.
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
    ''' SQL text that Actualiza_datos or Actualiza_datos2 runs as a non-query. It must be assigned
    ''' before either is called.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim Respuesta As Object
    Dim bolExiste As Boolean
    Dim bolExistePlu As Boolean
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
    Dim intErr As Integer
    ''' <summary>
    ''' Stays True until Form_Load has built the grid. While it is True, every TextChanged handler
    ''' returns at once, so the initial clearing of the fields starts no lookups.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim strVecExh As String
    Dim strVecCua As String
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive of the current directory. For example, a current
    ''' directory of C:\App gives C:\SierraDocs\Pdv\CatalogoPluErr.txt.
    ''' </summary>
    Dim strPathArchErr As String = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\CatalogoPluErr.txt"
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Archivos\"
    Dim opfExplorador As New OpenFileDialog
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
    Dim strPluTab(10, 10) As String
    Dim intAut As Integer
    Dim intMaxOpc As Integer = 2
    ''' <summary>
    ''' Slots 1 and 2 are filled by Carga_controles and read by Autoriza_opcion. Slot 0 is never
    ''' assigned.
    ''' </summary>
    Dim ctrlMenu(2) As ToolStripMenuItem
    Dim strModX As String
    Dim strPtr As String
    Dim strCve As String
    Dim strNp As String
    Dim strMp As String
    Dim strVec As String
    Dim intNp As Integer
    Dim intMp As Integer

    ''' <summary>
    ''' Builds the empty grid first and then loads the rows from mForCmb. bLoad is cleared after
    ''' Exhibe_Tab, so the rows added here from code start no TextChanged lookups.
    ''' </summary>
    Private Sub frmPdv_AltaCmbMacCan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objLogoSierra As claseLogoSierra

        Label5.Text = mDesCmb
        Inicializar_Campos()
        Exhibe_Tab()
        bLoad = False
        ' Resizing happens only when mRes is 1. mGrd must point at grdTab before ResizeGrid runs.
        If mRes = 1 Then
            Dim objResize As New claseResizeForm
            objResize.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdTab
            objResize.ResizeGrid()
            Me.CenterToScreen()
        End If

        ' A missing logo or icon is ignored, so the form still opens.
        objLogoSierra = New claseLogoSierra
        objLogoSierra.clase_ExhibeLogo()
        Try
            PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = objLogoSierra.clase_icon

        Catch ex As Exception

        End Try

        ' Each entry takes 7 characters (3 for the board, 2 for Np, 2 for Mp), and entries are
        ' separated by ";". For n entries the length is 8n-1, so (length+1)/8 gives n. For
        ' example, "0010510;0030004" has length 15, and 16/8 gives 2 entries.
        If mForCmb <> "" Then
            intJ = Len(mForCmb) + 1
            intJ = Fix(intJ / 8)
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            For intI = 1 To intJ
                Try
                    ' The position is not stored in mForCmb. It is rebuilt here as the 1-based
                    ' entry index padded to two digits (1 becomes 01). Any gaps in positions from
                    ' the last session therefore close up on reload.
                    strPtr = StrDup(2 - Len(intI.ToString), "0") & intI.ToString
                Catch ex As Exception

                End Try
                Try
                    ' Slot k starts at 8*(k-1)+1. The board key is taken from offset 0, Np from
                    ' offset 3 and Mp from offset 5 of the slot.
                    strCve = Mid(mForCmb, ((8 * (intI - 1)) + 1), 3)
                Catch ex As Exception
                    strCve = ""
                End Try
                strTabX = strCve
                ' The connection opened above stays open for the whole loop. Leer_Tablero resets
                ' strDes, so a key that is not found gets an empty description instead of the
                ' previous row's one.
                Leer_Tablero()
                Try
                    strNp = Mid(mForCmb, ((8 * (intI - 1)) + 4), 2)
                Catch ex As Exception
                    strNp = ""
                End Try
                Try
                    strMp = Mid(mForCmb, ((8 * (intI - 1)) + 6), 2)
                Catch ex As Exception
                    strMp = ""
                End Try
                Try
                    ' A row that cannot be added is skipped without a message.
                    Dim drwNew As DataRowView = davTab.AddNew
                    drwNew.BeginEdit()
                    drwNew("aPtr") = strPtr
                    drwNew("aCve") = strCve
                    drwNew("aDes") = strDes
                    drwNew("aNp") = strNp
                    drwNew("aMp") = strMp
                    drwNew.EndEdit()


                Catch ex As Exception

                End Try
            Next
            ' The connection is closed only when mForCmb held data. Otherwise it was never opened.
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End If


        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Writes the grid back into mForCmb in the view's current order, normally sorted by aPtr after
    ''' a save or delete. Only key, Np and Mp are kept. For example, rows (001,05,10) and
    ''' (003,00,04) give "0010510;0030004". An empty grid leaves mForCmb as "".
    ''' </summary>
    Private Sub frmPdv_AltaCmbMacCan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        mForCmb = ""

        For intI = 0 To davTab.Count - 1
            Try
                strCve = davTab(intI)("aCve")
            Catch ex As Exception
                strCve = ""
            End Try
            Try
                strNp = davTab(intI)("aNp")
            Catch ex As Exception
                strNp = ""
            End Try
            Try
                strMp = davTab(intI)("aMp")
            Catch ex As Exception
                strMp = ""
            End Try

            ' The first row is written without a leading separator, so the string has exactly one
            ' ";" between each pair of entries.
            Select Case intI
                Case 0
                    mForCmb = strCve & strNp & strMp
                Case Else
                    mForCmb = mForCmb & ";" & strCve & strNp & strMp

            End Select

        Next

    End Sub

    ''' <summary>
    ''' Runs once the position is fully typed. If a grid row already has that position, its values
    ''' fill the fields and Delete is enabled. Either way the position is locked and the board
    ''' fields are opened for editing.
    ''' </summary>
    Private Sub txtPtr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPtr.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        ' Partial input and the empty text set by Inicializar_Campos both stop here.
        If Len(txtPtr.Text) <> txtPtr.MaxLength Then
            Exit Sub
        End If

        bolExiste = False
        ' Only the first row with a matching aPtr is used.
        For intI = 0 To davTab.Count - 1
            If davTab(intI)("aPtr") = txtPtr.Text Then
                strPtr = txtPtr.Text
                Try
                    strCve = davTab(intI)("aCve")
                Catch ex As Exception
                    strCve = ""
                End Try
                Try
                    strDes = davTab(intI)("aDes").Trim
                Catch ex As Exception
                    strDes = ""
                End Try
                Try
                    strNp = davTab(intI)("aNp")
                Catch ex As Exception
                    strNp = ""
                End Try
                Try
                    strMp = davTab(intI)("aMp")
                Catch ex As Exception
                    strMp = ""
                End Try
               
                txtCve.Text = strCve
                txtDes.Text = strDes
                txtNp.Text = strNp
                txtMp.Text = strMp
                bolExiste = True
                Exit For
            End If
        Next
        If bolExiste = True Then
            CortarToolStripButton.Enabled = True
        Else
            CortarToolStripButton.Enabled = False
        End If

        GuardarToolStripButton.Enabled = True

        ' The position stays locked until Inicializar_Campos or NuevoToolStripButton re-enables
        ' it. btnTab2 clears only the board fields.
        txtPtr.Enabled = False
        txtCve.Enabled = True
        txtNp.Enabled = True
        txtMp.Enabled = True
        btnTab2.Enabled = True
        txtCve.Focus()

    End Sub

    ''' <summary>
    ''' Left-pads with zeros to two characters, so 5 becomes 05 and the length check in
    ''' txtPtr_TextChanged can pass. An empty box keeps focus.
    ''' </summary>
    Private Sub txtPtr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPtr.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPtr.Text) <> 0 Then
                txtPtr.Text = StrDup(2 - Len(txtPtr.Text), "0") + txtPtr.Text
            Else
                txtPtr.Focus()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Enter, Tab and Escape are swallowed here because KeyDown already handles navigation. All
    ''' other keys except digits and control keys are rejected.
    ''' </summary>
    Private Sub txtPtr_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPtr.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Once the key reaches MaxLength, it is checked against PdvTbt and its description is shown.
    ''' An unknown key beeps, sets an error and keeps focus in the field.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        If Len(txtCve.Text) <> txtCve.MaxLength Then
            Exit Sub
        End If
        strTabX = txtCve.Text
        ' Leer_Tablero needs an open cnnBDPdv and reads the key from strTabX, so both are set
        ' before the call.
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        Leer_Tablero()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        If bolExiste = False Then
            Beep()
            ErrorProv.SetError(txtCve, "No existe el tablero")
            txtCve.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtCve, "")
        txtDes.Text = strDes
        GuardarToolStripButton.Enabled = True

        txtNp.Focus()
    End Sub

    ''' <summary>
    ''' Pads the board key to three digits, so 7 becomes 007. Reaching the full length then starts
    ''' the lookup in txtCve_TextChanged.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") + txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Pads Np to two digits. If the box is empty, focus jumps straight to Mp, and Proceso_grabar
    ''' later treats an empty Np as 0.
    ''' </summary>
    Private Sub txtNp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtNp.Text) <> 0 Then
                txtNp.Text = StrDup(2 - Len(txtNp.Text), "0") + txtNp.Text
            Else
                txtMp.Focus()
            End If
        End If
    End Sub

    Private Sub txtNp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNp.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A complete Np moves focus on to Mp automatically.
    ''' </summary>
    Private Sub txtNp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNp.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        If Len(txtNp.Text) <> txtNp.MaxLength Then
            Exit Sub
        End If
        txtMp.Focus()
    End Sub

    ''' <summary>
    ''' Enter or Down in Mp with a value pads it and saves the row, then re-sorts the grid by
    ''' position. An empty Mp sends focus back to the board key.
    ''' </summary>
    Private Sub txtMp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtMp.Text) <> 0 Then
                txtMp.Text = StrDup(2 - Len(txtMp.Text), "0") + txtMp.Text
                Proceso_grabar()
                davTab.Sort = "aPtr"
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the other fields, with Enter, Tab and Escape given by their character codes
    ''' 13, 9 and 27.
    ''' </summary>
    Private Sub txtMp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMp.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Moving focus to txtMp itself has no effect, so saving happens only through txtMp_KeyDown or
    ''' the Save button.
    ''' </summary>
    Private Sub txtMp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMp.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        If Len(txtMp.Text) <> txtMp.MaxLength Then
            Exit Sub
        End If
        txtMp.Focus()
    End Sub

    ''' <summary>
    ''' Copies the selected grid row into the fields. The row index is applied to davTab because the
    ''' grid is bound to that view and shares its order.
    ''' </summary>
    Private Sub grdTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTab.Click, grdTab.DoubleClick
        If grdTab.CurrentRowIndex = -1 Then
            Exit Sub
        End If
        grdTab.Select(grdTab.CurrentRowIndex)
        Try
            ' Setting the position here starts txtPtr_TextChanged, which looks up the same row
            ' again and unlocks the board fields. Setting the key below then runs the PdvTbt
            ' lookup.
            txtPtr.Text = davTab(grdTab.CurrentRowIndex)("aPtr")
        Catch ex As Exception
            txtPtr.Text = ""
        End Try
        Try
            txtCve.Text = davTab(grdTab.CurrentRowIndex)("aCve")
        Catch ex As Exception
            txtCve.Text = ""
        End Try
        Try
            txtDes.Text = davTab(grdTab.CurrentRowIndex)("aDes").ToString.Trim
        Catch ex As Exception
            txtDes.Text = ""
        End Try
        Try
            txtNp.Text = davTab(grdTab.CurrentRowIndex)("aNp")
        Catch ex As Exception
            txtNp.Text = ""
        End Try
        Try
            txtMp.Text = davTab(grdTab.CurrentRowIndex)("aMp")
        Catch ex As Exception
            txtMp.Text = ""
        End Try
        txtCve.Focus()

    End Sub

    ''' <summary>
    ''' Looks up the key in strTabX on the already-open cnnBDPdv. It sets bolExiste and takes the
    ''' description from column 1 and strNoTec from column 4. Errors are shown in a message box and
    ''' leave bolExiste False.
    ''' </summary>
    Private Sub Leer_Tablero()
        Try
            bolExiste = False
            strDes = ""
            strPdv = "SELECT * FROM PdvTbt WHERE PdvTbt_Cve = @Cve"
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            ' Sent as a parameter. A blank key becomes DBNull, which matches no row, so bolExiste
            ' stays False.
            cmdPdv.Parameters.AddWithValue("@Cve", PreparaParam(strTabX))
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader()
            If darPdv.HasRows = True Then
                If darPdv.Read = True Then
                    Try
                        ' A NULL or non-string column falls back to "" for the description, and to
                        ' "0" for strNoTec.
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
            ' The reader is closed so that cnnBDPdv can run the next command.
            If Not darPdv Is Nothing Then darPdv.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Builds an empty table with the five text columns the grid uses. The dummy SELECT supplies
    ''' only the schema, and its single row is deleted below.
    ''' </summary>
    Private Sub Exhibe_Tab()
        Try
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()
            ' Every column is a '-' literal, so all five are typed as strings. This is why Np and
            ' Mp keep their leading zeros.
            strTab = "SELECT '-' AS aPtr, '-' AS aCve, '-' AS aDes, '-' AS aNp, '-' AS aMp"
            dapTab.SelectCommand = New SqlClient.SqlCommand(strTab, cnnBDTab)
            dasTab = New DataSet()
            dapTab.Fill(dasTab, "tabTab")
            datTab = dasTab.Tables("tabTab")
            If dasTab Is Nothing = False Then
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

        ' Deleting the placeholder row hides it from the default view, so the grid starts with
        ' zero rows.
        Try
            davTab.Item(0).Delete()

        Catch ex As Exception

        End Try

        ' The count is set only here, so it shows 0 after each rebuild.
        lblReg.Text = davTab.Count.ToString

    End Sub

    ''' <summary>
    ''' Validates the fields and then adds or updates the grid row for the current position. It
    ''' first requires the board to exist in PdvTbt, Mp to be nonzero, and Mp to be at least Np. Any
    ''' failed check sets an error and leaves the fields as they are.
    ''' </summary>
    Private Sub Proceso_grabar()

        strTabX = txtCve.Text
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        Leer_Tablero()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        If bolExiste = False Then
            Beep()
            ErrorProv.SetError(txtCve, "El tablero no existe.")
            Exit Sub
        End If
        ErrorProv.SetError(txtCve, "")
        Try
            ' Implicit conversion from the text. Empty or non-numeric input falls into the Catch
            ' and counts as 0.
            intNp = txtNp.Text
        Catch ex As Exception
            intNp = 0
        End Try
        Try
            intMp = txtMp.Text
        Catch ex As Exception
            intMp = 0
        End Try
        If intMp = 0 Then
            Beep()
            ErrorProv.SetError(txtMp, "No puede ser valor cero.")
            Exit Sub
        End If
        ErrorProv.SetError(txtMp, "")
        ' For example, Np=05 with Mp=03 is rejected, while Np=00 with Mp=04 passes.
        If intMp < intNp Then
            Beep()
            ErrorProv.SetError(txtMp, "No puede ser menor a plus sin precio.")
            Exit Sub
        End If
        ErrorProv.SetError(txtMp, "")

        Try
            txtNp.Text = StrDup(2 - Len(txtNp.Text), "0") + txtNp.Text
            txtMp.Text = StrDup(2 - Len(txtMp.Text), "0") + txtMp.Text
        Catch ex As Exception

        End Try
        bolExiste = False
        ' If no row matches, bolExiste stays False. When a row does match, intI keeps that row's
        ' index for the update branch.
        For intI = 0 To davTab.Count - 1
            If davTab(intI)("aPtr") = txtPtr.Text Then
                bolExiste = True
                Exit For
            End If
        Next
        Select Case bolExiste
            Case False
                ' A new position is refused once the grid already holds 18 rows. Updates to
                ' existing positions are always allowed.
                If davTab.Count = 18 Then
                    Beep()
                    ErrorProv.SetError(txtCve, "Excede máximo de 18 tableros.")
                    Exit Sub
                End If
                ErrorProv.SetError(txtCve, "")
                Try
                    Dim drwNew As DataRowView = davTab.AddNew
                    drwNew.BeginEdit()
                    drwNew("aPtr") = txtPtr.Text
                    drwNew("aCve") = txtCve.Text
                    drwNew("aDes") = txtDes.Text
                    drwNew("aNp") = txtNp.Text
                    drwNew("aMp") = txtMp.Text
                    drwNew.EndEdit()
                Catch ex As Exception

                End Try
            ' Overwrites the matched row in place, using the index left by the search loop.
            Case True
                Try
                    davTab(intI)("aPtr") = txtPtr.Text
                    davTab(intI)("aCve") = txtCve.Text
                    davTab(intI)("aDes") = txtDes.Text
                    davTab(intI)("aNp") = txtNp.Text
                    davTab(intI)("aMp") = txtMp.Text
                Catch ex As Exception

                End Try

        End Select

        ' Clearing the fields re-enables the position box, ready for the next entry.
        Inicializar_Campos()

    End Sub

    ''' <summary>
    ''' Removes the grid row whose position matches txtPtr. If nothing matches, intI ends one past
    ''' the last index, the Delete fails into the empty Catch, and no row is removed.
    ''' </summary>
    Private Sub Proceso_Borrar()

        Beep()

        bolExiste = False
        For intI = 0 To davTab.Count - 1
            If davTab(intI)("aPtr") = txtPtr.Text Then
                bolExiste = True
                Exit For
            End If
        Next
        Try
            davTab(intI).Delete()
            ' Both toolbar and keyboard callers re-sort by aPtr right after this call.
            davTab.Sort = "aCve"
        Catch ex As Exception

        End Try
        Beep()

        Inicializar_Campos()

    End Sub

    ''' <summary>
    ''' Returns False, with a warning naming the first match, when the key in txtCve is referenced
    ''' as the starting board of a POS terminal or by any PLU. The POS check runs first.
    ''' </summary>
    Private Function ValidaBaja() As Boolean
        Leer_Pos()
        If davPos.Count <> 0 Then
            Beep()
            MessageBox.Show("El tablero está asignado a la terminal Pos " & davPos(0)("aCve"), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Leer_Plu()
        If davPlu.Count <> 0 Then
            Beep()
            MessageBox.Show("El tablero está asignado al plu " & davPlu(0)("aCve"), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Opens its own connection to run strDatos and closes it again. Errors are reported, not
    ''' raised.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDTab)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDTab without opening it, so the caller must already have that
    ''' connection open.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDTab)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to its starting state: all fields empty, only the position box enabled,
    ''' errors cleared, and Save, Delete and btnTab2 disabled.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtPtr.Text = ""
        txtPtr.Enabled = True
        txtCve.Text = ""
        txtDes.Text = ""
        txtNp.Text = ""
        txtMp.Text = ""
        txtCve.Enabled = False
        txtNp.Enabled = False
        txtMp.Enabled = False

        ErrorProv.SetError(txtPtr, "")
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtNp, "")
        ErrorProv.SetError(txtMp, "")
        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False
        btnTab2.Enabled = False

        txtPtr.Focus()
    End Sub

    ''' <summary>
    ''' Builds an SQL literal. A blank value becomes NULL, and quotes are doubled before trimming,
    ''' so a'b becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")
    End Function

    ''' <summary>
    ''' Parameter value for queries: Nothing or whitespace becomes DBNull.Value, and any other value
    ''' is trimmed.
    ''' </summary>
    Private Function PreparaParam(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Opens the board lookup dialog and reads the chosen key from mCveTab. If a key was chosen,
    ''' assigning it to txtCve starts the normal existence check before focus moves to Np.
    ''' </summary>
    Private Sub ConsultarTablerosToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ConsultarTablerosToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmLR As New frmPdv_ConsultarTab
        frmLR.ShowDialog()
        frmLR.Dispose()
        If mCveTab = "" Then
            txtCve.Focus()
        Else
            bolExiste = True
            txtCve.Text = mCveTab
            txtNp.Focus()
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the user and the activity fields into claRegSeg and records the event. strTipo and
    ''' strActividad must be set beforehand.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' Looks up strCvePlu in PdvPlu on cnnBDPlu2, which the caller must have opened. It sets
    ''' bolExistePlu and takes the name from column 1.
    ''' </summary>
    Private Sub Leer_Plu2()
        Try
            bolExistePlu = False
            strNomLx = ""
            strPlu2 = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = @Cve"
            cmdPlu2 = New SqlClient.SqlCommand(strPlu2, cnnBDPlu2)
            cmdPlu2.Parameters.AddWithValue("@Cve", PreparaParam(strCvePlu))
            dapPlu2.SelectCommand = New SqlClient.SqlCommand(strPlu2, cnnBDPlu2)
            darPlu2 = cmdPlu2.ExecuteReader()
            If darPlu2.HasRows = True Then
                If darPlu2.Read = True Then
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
    ''' Same pattern as Leer_Plu2, against PdvBmp keyed by PLU. It reads column 1 into strBmp and
    ''' also sets bolExistePlu.
    ''' </summary>
    Private Sub Leer_Bmp()
        Try
            bolExistePlu = False
            strBmp = ""
            strPlu2 = "SELECT * FROM PdvBmp WHERE PdvBmp_Plu = @Plu"
            cmdPlu2 = New SqlClient.SqlCommand(strPlu2, cnnBDPlu2)
            cmdPlu2.Parameters.AddWithValue("@Plu", PreparaParam(strCvePlu))
            dapPlu2.SelectCommand = New SqlClient.SqlCommand(strPlu2, cnnBDPlu2)
            darPlu2 = cmdPlu2.ExecuteReader()
            If darPlu2.HasRows = True Then
                If darPlu2.Read = True Then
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
    ''' Maps the menu items to slots 1 and 2. This must run before Autoriza_Opciones, or
    ''' ctrlMenu(intJ) is Nothing.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = ConsultarTablerosToolStripMenuItem
        ctrlMenu(2) = ToolStripMenuItem1
    End Sub
    ''' <summary>
    ''' Every option from 1 to intMaxOpc reaches the call with intAut 22, so both menu items follow
    ''' the same character of modOpciones.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                Case 2
                Case Else
                    Continue For
            End Select
            intAut = 22
            Autoriza_opcion()
        Next
    End Sub
    ''' <summary>
    ''' Reads the shared fields intJ and intAut instead of parameters. A "1" at that position of
    ''' modOpciones enables the item, and any other character, including a position past the end,
    ''' disables it.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Loads into davPlu the vwPlu rows whose aTab equals the key in txtCve. ValidaBaja uses this
    ''' view to block removal of a board a PLU still uses.
    ''' </summary>
    Private Sub Leer_Plu()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM vwPlu WHERE aTab = @Tab"
            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand.Parameters.AddWithValue("@Tab", PreparaParam(txtCve.Text))
            dasPlu = New DataSet()
            dapPlu.Fill(dasPlu, "TabPlu")
            datPlu = dasPlu.Tables("TabPlu")
            If dasPlu Is Nothing = False Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("TabPlu").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads into davPos the vwPos rows whose starting board aTabIni equals the key in txtCve, for
    ''' the check in ValidaBaja.
    ''' </summary>
    Private Sub Leer_Pos()
        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM vwPos WHERE aTabIni = @Tab"
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand.Parameters.AddWithValue("@Tab", PreparaParam(txtCve.Text))
            dasPos = New DataSet()
            dapPos.Fill(dasPos, "TabPos")
            datPos = dasPos.Tables("TabPos")
            If dasPos Is Nothing = False Then
                davPos = New DataView
                davPos = dasPos.Tables("TabPos").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Clears only the board, description and count fields and keeps the locked position, so
    ''' another board can be typed for the same slot.
    ''' </summary>
    Private Sub btnTab2_Click(sender As Object, e As System.EventArgs) Handles btnTab2.Click
        txtCve.Text = ""
        txtDes.Text = ""
        txtNp.Text = ""
        txtMp.Text = ""
        ErrorProv.SetError(txtPtr, "")
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtNp, "")
        ErrorProv.SetError(txtMp, "")
        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Discards every grid row by rebuilding the empty table. Closing the form afterwards leaves
    ''' mForCmb empty.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NuevoToolStripButton.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Exhibe_Tab()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same save path as Enter in Mp, followed by sorting by position so the grid and the rebuilt
    ''' string stay in position order.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles GuardarToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Proceso_grabar()
        davTab.Sort = "aPtr"
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the row for the current position and then restores position order, overriding the
    ''' aCve sort applied inside Proceso_Borrar.
    ''' </summary>
    Private Sub CortarToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles CortarToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Proceso_Borrar()
        davTab.Sort = "aPtr"
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

 End Class
