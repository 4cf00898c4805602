' Edits the list of PLU codes for a macro or package macro entirely in memory, then hands it back
' to the caller as text. On load, the form splits the shared string mForCmb into 5-character
' codes, numbers them "01", "02"… as pointers, and looks up each code's description with Leer_Plu.
' The user picks a pointer, enters a code that must exist in PdvPlu, and saves or deletes rows in
' davTab. On close, davTab's codes are joined with ";" back into mForCmb. The fields intI,
' bolExiste, strPluX and strDes are shared by the event handlers and the lookup routine.
Imports System.Drawing.Printing
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO

Imports ControlTextBoxString.MyTextBoxString
Imports ControlTextBoxEntero.MyTextBoxEntero

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Imports ZipForge

Public Class frmPdv_AltaCmbMacPaq
    ''' <summary>
    ''' Each connection gets its connection string again before every Open, because every use ends
    ''' with Close and Dispose on the same object.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection()
    Dim cnnBDTab As New SqlConnection()
    Dim cnnBDPlu2 As New SqlConnection()
    Dim cnnBDPlu As New SqlConnection()
    Dim cnnBDPos As New SqlConnection()
    Dim dapPos As New SqlDataAdapter()
    Dim cmdPos As New SqlCommand()
    Dim darPos As SqlDataReader
    Dim dasPos As New DataSet()
    Dim davPos As New DataView()
    Dim datPos As New DataTable()
    Dim strPos As String

    Dim dapPlu As New SqlDataAdapter()
    Dim cmdPlu As New SqlCommand()
    Dim darPlu As SqlDataReader
    Dim dasPlu As New DataSet()
    Dim davPlu As New DataView()
    Dim datPlu As New DataTable()
    Dim strPlu As String

    Dim dapPlu2 As New SqlDataAdapter()
    Dim cmdPlu2 As New SqlCommand()
    Dim darPlu2 As SqlDataReader
    Dim dasPlu2 As New DataSet()
    Dim davPlu2 As New DataView()
    Dim datPlu2 As New DataTable()
    Dim strPlu2 As String

    Dim dapPdv As New SqlDataAdapter()
    Dim cmdPdv As New SqlCommand()
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet()
    Dim davPdv As New DataView()
    Dim datPdv As New DataTable()
    Dim strPdv As String

    Dim dapTab As New SqlDataAdapter()
    Dim cmdTab As New SqlCommand()
    Dim darTab As SqlDataReader
    Dim dasTab As New DataSet()
    Dim davTab As New DataView()
    Dim datTab As New DataTable()
    Dim strTab As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand()

    Dim Respuesta As Object
    ''' <summary>
    ''' Leer_Plu sets this to mean "code found". Proceso_grabar and Proceso_Borrar then reuse it to
    ''' mean "pointer already in the list", so its meaning depends on the last routine that ran.
    ''' </summary>
    Dim bolExiste As Boolean
    Dim bolExistePlu As Boolean
    ''' <summary>
    ''' Shared loop index. Proceso_grabar and Proceso_Borrar read it after Exit For as the position
    ''' of the matching row. When nothing matches, it is left equal to davTab.Count.
    ''' </summary>
    Dim intI As Integer
    Dim intK As Integer
    Dim intJ As Integer
    Dim intBtn As Integer
    Dim strCveBtn As String

    Dim strPanX As String
    Dim strPluX As String
    Dim strBtnX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer
    Dim intErr As Integer

    ''' <summary>
    ''' True until Load finishes, so the TextChanged handlers ignore the text changes made during
    ''' setup.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim strVecExh As String
    Dim strVecCua As String

    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive of the current directory, e.g. "C:", so both paths
    ''' sit on that drive.
    ''' </summary>
    Dim strPathArchErr As String = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\CatalogoPluErr.txt"
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Archivos\"

    Dim opfExplorador As OpenFileDialog = New OpenFileDialog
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
    ''' Holds slots 0..intMaxOpc. Only slots 1 and 2 are filled, by Carga_controles.
    ''' </summary>
    Dim ctrlMenu(intMaxOpc) As System.Windows.Forms.ToolStripMenuItem

    Dim strModX As String
    Dim strPtr As String
    Dim strCve As String
    Dim strVec As String

    Private Sub frmPdv_AltaCmbMacPaq_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label5.Text = mDesCmb
        ' Runs while bLoad is still True. Exhibe_Grd must come before the seeding loop below,
        ' because davTab and its aPtr/aCve/aDes columns only exist after it runs.
        Inicializar_Campos()
        Exhibe_Grd()
        bLoad = False
        If mRes = 1 Then
            Dim resize As New claseResizeForm
            resize.ResizeForm(Me, mWidht, mHeight)
            ' The resize helper reads the global mGrd, so it is set just before ResizeGrid.
            mGrd = Me.grdTab
            resize.ResizeGrid()
            CenterToScreen()
        End If

        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception

        End Try
        If mForCmb <> "" Then
            ' Each code takes 6 characters (5 digits plus ";") except the last one. Adding 1
            ' before dividing counts it too: "00012;00034" has length 11, (11+1)/6 = 2 codes.
            intJ = Len(mForCmb) + 1
            intJ = Fix(intJ / 6)
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            ' One connection stays open for the whole loop. Leer_Plu closes its reader each time,
            ' so the next query can run on the same connection.
            cnnBDPdv.Open()
            For intI = 1 To intJ
                Try
                    ' Pads the position to two digits, giving 1 → "01". From 100 on, StrDup gets a
                    ' negative count and throws, and strPtr keeps its previous value.
                    strPtr = StrDup(2 - Len(intI.ToString), "0") + intI.ToString
                Catch ex As Exception

                End Try
                Try
                    ' Code i starts at 6*(i-1)+1: position 1 for the first code, 7 for the second.
                    ' Mid returns a shorter or empty string past the end rather than throwing.
                    strCve = Mid(mForCmb, (6 * (intI - 1) + 1), 5)
                Catch ex As Exception
                    strCve = ""
                End Try
                strPluX = strCve
                ' Fills strDes from PdvPlu. An unknown code gets an empty description but is still
                ' added.
                Leer_Plu()

                Dim drwTab As DataRowView
                Dim TabRow As DataRow
                Try
                    drwTab = davTab.AddNew
                    drwTab.BeginEdit()
                    drwTab.Item("aPtr") = strPtr
                    drwTab.Item("aCve") = strCve
                    drwTab.Item("aDes") = strDes
                    drwTab.EndEdit()
                Catch ex As Exception

                End Try

            Next

            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End If

        ' mTip is 0 for a macro and 1 for a package macro. Any other value leaves the designer
        ' title.
        Select Case mTip
            Case 0
                Me.Text = "Sistema Punto de Venta Sierra  -  Alta macro"
            Case 1
                Me.Text = "Sistema Punto de Venta Sierra  -  Alta macro paquete"
        End Select

        txtPtr.Focus()

    End Sub

    ''' <summary>
    ''' Writes the visible rows back in their current view order, e.g. codes 00012 and 00034 become
    ''' "00012;00034". Pointers are not stored, so on reopening they are renumbered 01, 02… in that
    ''' order.
    ''' </summary>
    Private Sub frmPdv_AltaCmbMacPaq_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        mForCmb = ""
        For intI = 0 To davTab.Count - 1
            Try
                strCve = davTab(intI).Item("aCve")
            Catch ex As Exception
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

    Private Sub txtPtr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPtr.TextChanged
        If bLoad Then Exit Sub
        ' Acts only once the pointer is complete, e.g. two digits after the KeyDown padding.
        If Len(Me.txtPtr.Text) <> Me.txtPtr.MaxLength Then
            Exit Sub
        End If

        bolExiste = False
        ' If the pointer is already in the list, its code and description are shown and deleting
        ' is enabled. Otherwise the entry starts empty as a new row.
        For intI = 0 To davTab.Count - 1
            If davTab(intI).Item("aPtr") = Me.txtPtr.Text Then
                strPtr = txtPtr.Text
                Try
                    strCve = davTab(intI).Item("aCve")
                Catch ex As Exception
                    strCve = ""
                End Try
                Try
                    strDes = davTab(intI).Item("aDes").Trim
                Catch ex As Exception
                    strDes = ""
                End Try
                Me.txtPlu.Text = strCve
                Me.lblPlu.Text = strDes
                bolExiste = True
                Exit For
            End If
        Next

        If bolExiste Then
            Me.CortarToolStripButton.Enabled = True
        Else
            Me.CortarToolStripButton.Enabled = False
        End If
        ' Saving is enabled for a new pointer too, and the pointer box is locked until
        ' Inicializar_Campos unlocks it.
        Me.GuardarToolStripButton.Enabled = True
        Me.txtPtr.Enabled = False
        Me.txtPlu.Enabled = True
        Me.btnTab2.Enabled = True
        Me.txtPlu.Focus()

    End Sub

    Private Sub txtPtr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPtr.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(Me.txtPtr.Text) <> 0 Then
                ' Enter or Down left-pads the pointer with zeros, "7" → "07". That reaches
                ' MaxLength and fires txtPtr_TextChanged.
                Me.txtPtr.Text = StrDup(2 - Len(Me.txtPtr.Text), "0") + Me.txtPtr.Text
            Else
                Me.txtPtr.Focus()
            End If
        End If
    End Sub

    Private Sub txtPtr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPtr.KeyPress
        ' Enter, Tab and Esc are swallowed. Digits and control keys such as Backspace pass, and
        ' every other key is discarded.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            Else
                e.Handled = True
                Exit Sub
            End If
        End If
    End Sub

    Private Sub txtPlu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPlu.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(Me.txtPlu.Text) <> 0 Then
                ' Pads the code to five digits, "34" → "00034", which fires the database check in
                ' txtPlu_TextChanged.
                Me.txtPlu.Text = StrDup(5 - Len(Me.txtPlu.Text), "0") + Me.txtPlu.Text
            Else
                Me.txtPlu.Focus()
            End If
        End If
    End Sub

    Private Sub txtPlu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPlu.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            Else
                e.Handled = True
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks a complete code against PdvPlu. An unknown code shows an error marker and keeps the
    ''' focus here. A known one shows its description and enables saving.
    ''' </summary>
    Private Sub txtPlu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        If bLoad Then Exit Sub
        If Len(Me.txtPlu.Text) <> Me.txtPlu.MaxLength Then
            Exit Sub
        End If

        strPluX = Me.txtPlu.Text
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        Leer_Plu()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        If Not bolExistePlu Then
            Beep()
            ErrorProv.SetError(Me.txtPlu, "No existe el plu " + strPluX)
            Me.txtPlu.Focus()
            Exit Sub
        Else
            ErrorProv.SetError(Me.txtPlu, "")
            Me.lblPlu.Text = strDes
        End If

        Me.GuardarToolStripButton.Enabled = True
        Me.txtPlu.Focus()
    End Sub

    ''' <summary>
    ''' Looks the code up again before saving, so a code typed or pasted without passing validation
    ''' is still checked.
    ''' </summary>
    Private Sub Proceso_grabar()
        strPluX = Me.txtPlu.Text
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        Leer_Plu()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        ' bolExiste still holds the Leer_Plu result here, meaning the code exists in PdvPlu.
        If Not bolExiste Then
            Beep()
            ErrorProv.SetError(Me.txtPlu, "El tablero no existe.")
            Exit Sub
        Else
            ErrorProv.SetError(Me.txtPlu, "")
        End If

        ' From here on, bolExiste is reused to mean "this pointer already has a row".
        bolExiste = False
        For intI = 0 To davTab.Count - 1
            If davTab(intI).Item("aPtr") = Me.txtPtr.Text Then
                bolExiste = True
                Exit For
            End If
        Next

        Select Case bolExiste
            Case False

                ' A new pointer is refused once the list holds 25 rows. Changing an existing
                ' pointer is still allowed at the limit.
                If davTab.Count = 25 Then
                    Beep()
                    ErrorProv.SetError(Me.txtPlu, "Excede máximo de 25 plus.")
                    Exit Sub   ' as its twins (AltaCmbMac, AltaCmbMacCan): the 26th is not added.
                Else
                    ErrorProv.SetError(Me.txtPlu, "")
                End If
                Dim drwTab As DataRowView
                Dim TabRow As DataRow
                Try
                    drwTab = davTab.AddNew
                    drwTab.BeginEdit()
                    drwTab.Item("aPtr") = Me.txtPtr.Text
                    drwTab.Item("aCve") = Me.txtPlu.Text
                    drwTab.Item("aDes") = Me.lblPlu.Text
                    drwTab.EndEdit()
                Catch ex As Exception

                End Try
            ' Updates in place the row found above, using the index intI kept after Exit For.
            Case True
                Try
                    davTab(intI).Item("aPtr") = Me.txtPtr.Text
                    davTab(intI).Item("aCve") = Me.txtPlu.Text
                    davTab(intI).Item("aDes") = Me.lblPlu.Text
                Catch ex As Exception

                End Try
        End Select

        ' Clearing the fields unlocks the pointer box for the next entry.
        Inicializar_Campos()

    End Sub

    ''' <summary>
    ''' Deletes the row of the current pointer. If none matches, intI equals Count, the indexer
    ''' throws, and the empty Catch leaves the list unchanged.
    ''' </summary>
    Private Sub Proceso_Borrar()

        Beep()
        bolExiste = False
        For intI = 0 To davTab.Count - 1
            If davTab(intI).Item("aPtr") = Me.txtPtr.Text Then
                bolExiste = True
                Exit For
            End If
        Next
        Try
            davTab(intI).Delete()
            ' This sort is replaced right away by CortarToolStripButton_Click, which sorts by
            ' aPtr.
            davTab.Sort = "aCve"
        Catch ex As Exception

        End Try

        Beep()

        Inicializar_Campos()

    End Sub

    Private Function ValidaBaja() As Boolean

        Leer_Pos()
        If davPos.Count <> 0 Then
            Beep()
            MessageBox.Show("El tablero está asignado a la terminal Pos " & davPos(0).Item("aCve"), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        Leer_Plu()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        If davPlu.Count <> 0 Then
            Beep()
            MessageBox.Show("El tablero está asignado al plu " & davPlu(0).Item("aCve"), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Runs the SQL in strDatos on its own connection, opened and disposed here. Any error is shown
    ''' in a message box, and the command is always disposed.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDTab)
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
    ''' Opens nothing itself, so the caller must already have cnnBDTab open. This allows several
    ''' statements to run on one connection.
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
    ''' Returns the form to its start state: only the pointer is editable, and Save, Delete and the
    ''' clear-code button stay off until a pointer is entered.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Me.txtPtr.Text = ""
        Me.txtPtr.Enabled = True
        Me.txtPlu.Text = ""
        Me.lblPlu.Text = ""
        Me.txtPlu.Enabled = False
        ErrorProv.SetError(Me.txtPtr, "")
        ErrorProv.SetError(Me.txtPlu, "")
        Me.GuardarToolStripButton.Enabled = False
        Me.CortarToolStripButton.Enabled = False
        Me.btnTab2.Enabled = False
        Me.txtPtr.Focus()
    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal. Blank gives NULL, and quotes are doubled: "O'Hara" →
    ''' 'O''Hara'. Surrounding spaces are trimmed after the replacement.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim() + "'"
        End If

    End Function

    ''' <summary>
    ''' Parameter version of the same rule: blank or spaces become DBNull, and anything else is
    ''' passed trimmed.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object

        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim()
        End If

    End Function

    ''' <summary>
    ''' Copies the signed-in user and the current strTipo/strActividad into claRegSeg before asking
    ''' it to record the activity.
    ''' </summary>
    Public Sub Registra_seguridad()

        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim()
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim()
        claRegSeg.Registra_Seguridad()

    End Sub

    ''' <summary>
    ''' Needs cnnBDPlu2 already open. It looks up strCvePlu and puts the second column (index 1)
    ''' into strNomLx.
    ''' </summary>
    Private Sub Leer_Plu2()

        Try
            bolExistePlu = False
            strNomLx = ""
            strPlu2 = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = @Cve"
            cmdPlu2 = New SqlCommand(strPlu2, cnnBDPlu2)
            cmdPlu2.Parameters.AddWithValue("@Cve", ValorParametro(strCvePlu))
            dapPlu2.SelectCommand = New SqlCommand(strPlu2, cnnBDPlu2)
            darPlu2 = cmdPlu2.ExecuteReader()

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
    ''' Same pattern as Leer_Plu2, but against PdvBmp by PLU: it takes column 1 into strBmp and
    ''' reports the match in bolExistePlu.
    ''' </summary>
    Private Sub Leer_Bmp()

        Try
            bolExistePlu = False
            strBmp = ""
            strPlu2 = "SELECT * FROM PdvBmp WHERE PdvBmp_Plu = @Plu"
            cmdPlu2 = New SqlCommand(strPlu2, cnnBDPlu2)
            cmdPlu2.Parameters.AddWithValue("@Plu", ValorParametro(strCvePlu))
            dapPlu2.SelectCommand = New SqlCommand(strPlu2, cnnBDPlu2)
            darPlu2 = cmdPlu2.ExecuteReader()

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
    ''' Must run before Autoriza_Opciones, otherwise ctrlMenu holds Nothing and Autoriza_opcion
    ''' fails.
    ''' </summary>
    Private Sub Carga_controles()

        ctrlMenu(1) = Me.ConsultarTablerosToolStripMenuItem
        ctrlMenu(2) = Me.ToolStripMenuItem1

    End Sub

    Private Sub Autoriza_Opciones()

        ' Both menu entries are checked against the same position 22 of modOpciones.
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

    Private Sub Autoriza_opcion()

        ' A "1" at position intAut of modOpciones enables the menu entry in slot intJ. Any other
        ' character, or a string too short, disables it.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True

        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Needs cnnBDPdv open, which the caller handles. It looks up strPluX, and on a match sets both
    ''' bolExiste and bolExistePlu and puts column 1 into strDes. A NULL or non-text column gives an
    ''' empty description.
    ''' </summary>
    Private Sub Leer_Plu()

        Try
            bolExiste = False
            bolExistePlu = False
            strDes = ""
            strPlu = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = @Cve"
            cmdPlu = New SqlCommand(strPlu, cnnBDPdv)
            cmdPlu.Parameters.AddWithValue("@Cve", ValorParametro(strPluX))
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPdv)
            darPlu = cmdPlu.ExecuteReader()

            If darPlu.HasRows Then
                If darPlu.Read Then
                    Try
                        strDes = darPlu.GetString(1).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try

                    bolExiste = True
                    bolExistePlu = True
                End If

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPlu.Dispose()
            dapPlu.Dispose()
            ' Closing the reader frees the connection for the next command, which the loop in Load
            ' depends on.
            If Not darPlu Is Nothing Then darPlu.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Fills davPos with vwPos rows whose aTabIni equals the code in txtPlu, on its own connection.
    ''' </summary>
    Private Sub Leer_Pos()
        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM vwPos WHERE aTabIni = @TabIni"
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand.Parameters.AddWithValue("@TabIni", ValorParametro(Me.txtPlu.Text))
            dasPos = New DataSet
            dapPos.Fill(dasPos, "TabPos")
            datPos = dasPos.Tables("TabPos")
            If Not dasPos Is Nothing Then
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
    ''' Clears only the code, keeping the chosen pointer. Saving stays off until a new code passes
    ''' txtPlu_TextChanged.
    ''' </summary>
    Private Sub btnTab2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTab2.Click
        Me.txtPlu.Text = ""
        Me.lblPlu.Text = ""
        ErrorProv.SetError(Me.txtPtr, "")
        ErrorProv.SetError(Me.txtPlu, "")
        Me.GuardarToolStripButton.Enabled = False
        Me.CortarToolStripButton.Enabled = False
        Me.txtPlu.Focus()
    End Sub

    Private Sub ConsultarPlusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPlusToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim form As New frmPdv_ConsultarPlu
        form.ShowDialog()
        form.Dispose()
        ' mCvePlu is read after the lookup dialog closes. A non-empty value goes into txtPlu,
        ' which fires the normal validation.
        If mCvePlu = "" Then
            Me.txtPlu.Focus()
        Else
            Me.txtPlu.Text = mCvePlu
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Exhibe_Grd()

        Try
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()
            ' Selects one constant row only to get an empty table with the aPtr, aCve and aDes
            ' columns, which is then bound to the grid.
            strTab = "SELECT '-' AS aPtr, '-' AS aCve, '-' AS aDes"
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDTab)
            dasTab = New DataSet
            dapTab.Fill(dasTab, "tabTab")
            datTab = dasTab.Tables("tabTab")
            If Not dasTab Is Nothing Then
                davTab = New DataView
                davTab = dasTab.Tables("tabTab").DefaultView
                Me.grdTab.DataSource = davTab
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
        Try
            ' Deletes the placeholder row, so the view starts empty.
            davTab(0).Delete()
        Catch ex As Exception

        End Try
        ' Shows the count at load time only; saving and deleting do not refresh it.
        lblReg.Text = davTab.Count.ToString

    End Sub

    ''' <summary>
    ''' The grid is bound to davTab, so its row index matches the view even after sorting. Setting
    ''' the text boxes fires both TextChanged handlers, which repeat the lookups and set the
    ''' buttons.
    ''' </summary>
    Private Sub grdTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTab.Click
        If grdTab.CurrentRowIndex = -1 Then
            Exit Sub
        End If
        grdTab.Select(Me.grdTab.CurrentRowIndex)

        Try
            txtPtr.Text = davTab(Me.grdTab.CurrentRowIndex).Item("aPtr")
        Catch ex As Exception
            txtPtr.Text = ""
        End Try

        Try
            txtPlu.Text = davTab(Me.grdTab.CurrentRowIndex).Item("aCve")
        Catch ex As Exception
            txtPlu.Text = ""
        End Try

        Try
            lblPlu.Text = davTab(Me.grdTab.CurrentRowIndex).Item("aDes").ToString.Trim
        Catch ex As Exception
            lblPlu.Text = ""
        End Try
        txtPlu.Focus()
    End Sub

    ''' <summary>
    ''' Throws away the in-memory list. If the form is closed afterwards, mForCmb is written back as
    ''' an empty string.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Exhibe_Grd()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Proceso_grabar()
        ' Keeps the grid, and so the order written to mForCmb on closing, in pointer order.
        davTab.Sort = "aPtr"
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Proceso_Borrar()
        davTab.Sort = "aPtr"
        Cursor.Current = Cursors.Default
    End Sub

End Class
