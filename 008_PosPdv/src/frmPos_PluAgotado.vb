' Lets the operator mark catalogue items as sold out or available again, by flipping the fifth
' character of each item's aVec flag string and writing it back to PdvPlu. Exhibe_grid loads
' vwPluCat into the shared DataView davPlu, and Cargar_Grid turns that flag into the "A" shown in
' aPluAgo. Ejecuta_Proceso applies the search text as a RowFilter on the same view. Every change
' runs Actualizar_Plu on cnnBDPlu2, which the caller opens first, and then Asignar_Plu reloads the
' grid and selects the same item again. On load, button colours, images, fonts and captions can be
' read from vwBas and applied to the action buttons and the on-screen keyboard.
Imports System.Data.SqlClient

Public Class frmPos_PluAgotado
    Inherits System.Windows.Forms.Form
#Region "Declaraciones"
    ''' <summary>
    ''' Each loader sets the connection string, opens and then disposes its own connection.
    ''' cnnBDPlu2 is opened by the caller before Actualizar_Plu and closed by the caller afterwards.
    ''' </summary>
    Private cnnBDPlu As New System.Data.SqlClient.SqlConnection
    Private cnnBDTab As New System.Data.SqlClient.SqlConnection
    Private cnnBDPlu2 As New System.Data.SqlClient.SqlConnection
    Private cnnBDBas7 As New System.Data.SqlClient.SqlConnection
    Private cnnBDBas As New System.Data.SqlClient.SqlConnection

    Private dapBas As New System.Data.SqlClient.SqlDataAdapter
    Private dasBas As New DataSet
    Private darBas As SqlDataReader
    Private cmdBas As New SqlCommand
    Private strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable

    Private dapBas7 As New System.Data.SqlClient.SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable

    Private dapTab As New System.Data.SqlClient.SqlDataAdapter
    Private cmdTab As New SqlCommand
    Private darTab As SqlClient.SqlDataReader
    Private dasTab As New DataSet
    Private davTab As New DataView
    Private datTab As New DataTable
    Private strTab As String

    Private dapPlu As New System.Data.SqlClient.SqlDataAdapter
    Private dasPlu As New DataSet
    Private cmdPlu As New SqlCommand
    Private strPlu As String
    Private davPlu As New DataView
    Private datPlu As New DataTable

    Private dapPlu2 As New System.Data.SqlClient.SqlDataAdapter
    Private dasPlu2 As New DataSet
    Private cmdPlu2 As New SqlCommand
    Private strPlu2 As String
    Private davPlu2 As New DataView
    Private datPlu2 As New DataTable
    Private strDatos As String
    Private cmdDatos As New SqlCommand

    Private strFiltro As String
    Private strFilNombre As String
    Private strFilCmb As String
    Private strSta As String
    Private strVecPlu As String

    ''' <summary>
    ''' Gates the search filter in the text-change handlers. Load sets it to False at once, so
    ''' filtering is active from the first text change on.
    ''' </summary>
    Private bLoad As Boolean = True

    Private intI As Integer
    Private intReg As Integer
    Private intZ As Integer
    ''' <summary>
    ''' The three button arrays are used from index 1 up, so index 0 stays empty. intB7 holds 4
    ''' action buttons, btn holds 28 keyboard keys and intB3 is used only at index 12.
    ''' </summary>
    Private intB7(4) As Button
    Private btn(28) As Button
    Private intB3(13) As Button

    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    Private strTxt As String
    Private strAdj As String
    Private strImgX As String
    Private strTxtT As String

    Private strCan As String
    Private strCve As String
    Private strColor As System.Drawing.Color
    ''' <summary>
    ''' intMaxDig appears only in the quantity message text. intMaxRep matches the 28 entries loaded
    ''' into btn by Cargar_Btn.
    ''' </summary>
    Private intMaxDig As Integer = 3
    Private intMaxRep As Integer = 28
#End Region

    ''' <summary>
    ''' Exhibe_grid must run before Cargar_Grid, because Cargar_Grid writes aPluAgo into the rows
    ''' that Exhibe_grid loaded. Combo_Colores must run before any button styling, because
    ''' Leer_Color finds colours by selecting items in cmbWebColor.
    ''' </summary>
    Private Sub frmPos_PluAgotado_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bLoad = False

        Exhibe_grid()
        Cargar_Grid()
        bLoad = False
        Tool_tips()
        ' Clearing the box raises txtCve_TextChanged. With bLoad already False this runs
        ' Procesa_grid with empty text, which removes any filter and updates the row count.
        txtCve.Text = ""
        Asignar_PrmGrdCdx()
        ' Buttons are restyled from the database only when the 61st character of mVecPos is "1"
        ' and mExisteBotPer is set. Otherwise they keep their designer look.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
                Cargar_teclado()
                Exhibe_Teclado()
                Cargar_Btn()
                ' intI is a form field, and Exhibe_BtnRep reads it as the index of the key to
                ' style, so the loop variable is the only link between them.
                For intI = 1 To intMaxRep
                    Exhibe_BtnRep()
                Next
            End If
        End If
        ' When mRes is 1, the form and the grid are scaled to mWidht by mHeight and the form is
        ' recentred.
        If mRes = 1 Then
            Dim objResize As New claseResizeForm

            objResize.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdPlu
            objResize.ResizeGridView(mGrdView)
            CenterToScreen()
        End If
        Me.ActiveControl = txtCve
        txtCve.Focus()
    End Sub

    Private Sub grdPlu_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPlu.CellClick
        ' A click on a column header (row -1) only sorts. A touch on a row toggles the item.
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        strPlu = davPlu.Item(grdPlu.CurrentRow.Index).Item("aCve").ToString.Trim
        strVecPlu = davPlu.Item(grdPlu.CurrentRow.Index).Item("aVec").ToString.Trim

        Double_Clic()
    End Sub
    Private Sub grdPlu_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPlu.CellDoubleClick
        ' The first click of a double click has already toggled the item in CellClick. Toggling
        ' again here would put it back, so a double click toggles it once, like a single touch.
    End Sub

    ''' <summary>
    ''' Toggles the sold-out state of the current row. It reads aPluAgo, which Cargar_Grid derived
    ''' from aVec, so a row showing "A" is made available again and any other row is marked sold
    ''' out.
    ''' </summary>
    Private Sub Double_Clic()
        Dim ex As Exception

        If grdPlu.CurrentRow.Index = -1 Then
            Exit Sub
        End If
        Try
            strPlu = davPlu.Item(grdPlu.CurrentRow.Index).Item("aCve").ToString.Trim
        Catch ex
            strPlu = ""
        End Try
        Try
            strVecPlu = davPlu.Item(grdPlu.CurrentRow.Index).Item("aVec").ToString.Trim
        Catch ex
            strVecPlu = ""
        End Try
        Try
            strSta = davPlu.Item(grdPlu.CurrentRow.Index).Item("aPluAgo").ToString.Trim
        Catch ex
            strSta = ""
        End Try
        Select Case strSta
            Case "A"
                Activar_Plu()
            Case Else
                cnnBDPlu2.ConnectionString = modstrcnnBDPdv
                cnnBDPlu2.Open()
                ' The Mid statement replaces character 5 of strVecPlu in place, so the string
                ' needs at least five characters. For example, "0000000" becomes "0000100".
                Mid(strVecPlu, 5, 1) = "1"
                Actualizar_Plu()
                ' Asignar_Plu reloads the grid and reapplies the current sort and search text, and
                ' Ejecuta_Proceso then refreshes the count.
                Asignar_Plu()
                Ejecuta_Proceso()
                grdPlu.CurrentRow.Selected = False
                Beep()
                cnnBDPlu2.Close()
                cnnBDPlu2.Dispose()
        End Select
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")
    End Sub
    ''' <summary>
    ''' Loads the item catalogue into davPlu and binds it to grdPlu. Some rows then show their short
    ''' name, and the view is sorted by aNomC. Exceptions during the load are swallowed, so on
    ''' failure davPlu keeps whatever view it held before.
    ''' </summary>
    Private Sub Exhibe_grid()
        Dim ex As Exception

        Try 'Leer archivo
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' Keeps only 5-character keys that do not start with "9", "88" or "89" and whose aMod
            ' is not "1". For example, "12345" is kept, while "91234", "88123" and "1234" are
            ' dropped. The constants pass through PreparaStr, so each becomes a quoted literal
            ' such as '9'.
            strPlu = "SELECT * FROM vwPluCat WHERE NOT SUBSTRING(aCve,1,1) = " & PreparaStr("9") & " AND LEN(aCve) = " & PreparaStr("5") & " AND NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("88") & " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("89") & " ORDER BY aNomL"
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")

            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                grdPlu.DataSource = davPlu
                If Not grdPlu.CurrentRow.Index = -1 Then
                End If
            End If
        Catch ex
        Finally
            ' Runs whether or not the load succeeded. Once the table has been handed to the grid
            ' through its DefaultView, the DataView and the grid go on using it.
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        lblReg.Text = davPlu.Count.ToString
        ' For a row flagged by aVec at character 22, 30, 40 or 41, or with a key starting with
        ' "888", aNomL is overwritten with aNomC in the in-memory row only. This is why the aNomL
        ' search filter matches the short name for those items. The Try skips rows whose values
        ' cannot be read.
        For intZ = 0 To davPlu.Count - 1
            Try
                If Mid(davPlu(intZ).Item("aVec"), 22, 1) = "1" Or Mid(davPlu(intZ).Item("aVec"), 30, 1) = "1" Or Mid(davPlu(intZ).Item("aVec"), 40, 1) = "1" Or Mid(davPlu(intZ).Item("aVec"), 41, 1) = "1" Or Mid(davPlu(intZ).Item("aCve"), 1, 3) = "888" Then ' 021112

                    davPlu(intZ).Item("aNomL") = davPlu(intZ).Item("aNomC")
                End If
            Catch ex
            End Try
        Next
        ' This becomes the default order. Asignar_Plu saves the current sort before reloading and
        ' puts it back afterwards.
        davPlu.Sort = "aNomC"
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If bLoad = False Then Procesa_grid()
    End Sub

    ''' <summary>
    ''' Filters the view with the current search text and rebinds the grid to it.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdPlu.DataSource = davPlu
    End Sub

    Private Sub Ejecuta_Proceso()

        ' Example: typing PAN gives (aNomL LIKE '*PAN*'), a contains-match. Empty text clears the
        ' filter and shows all rows. Quotes are doubled and the wildcard characters are dropped,
        ' so O'NEIL gives (aNomL LIKE '*O''NEIL*').
        strFilNombre = "(aNomL LIKE '*" & txtCve.Text.Replace("'", "''").Replace("[", "").Replace("%", "").Replace("*", "") & "*')"
        strFiltro = ""
        If txtCve.Text <> "" Then
            strFiltro = strFilNombre
        End If
        davPlu.RowFilter = strFiltro
        lblReg.Text = davPlu.Count.ToString
    End Sub
    ''' <summary>
    ''' Clears the selected item in mPlu and reloads mdavTab from vwTbc before closing, so the
    ''' caller sees fresh table data and no item chosen.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mPlu = ""
        Cargar_VistaTbc()
        Close()
    End Sub
    ''' <summary>
    ''' Fills the module-level mdavTab with vwTbc sorted by aCve. If the query fails, the exception
    ''' is swallowed and mdavTab receives the view that was already in davTab.
    ''' </summary>
    Private Sub Cargar_VistaTbc()
        Try
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()
            strTab = "SELECT * FROM vwTbc  ORDER BY aCve"
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDTab)
            dasTab = New DataSet
            dapTab.Fill(dasTab, "tabTab")
            datTab = dasTab.Tables("tabTab")
            If Not dasTab Is Nothing Then
                davTab = New DataView
                davTab = dasTab.Tables("tabTab").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
        mdavTab = davTab
    End Sub
    Private Sub btnActPlu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActPlu.Click
        Activar_Plu()
    End Sub
    ''' <summary>
    ''' Clears the sold-out flag (character 5 set to "0") of the item held in strPlu and strVecPlu.
    ''' It then writes the row, reloads the grid and deselects it, opening and disposing cnnBDPlu2
    ''' around the work.
    ''' </summary>
    Private Sub Activar_Plu()
        If grdPlu.CurrentRow.Index = -1 Then Exit Sub
        cnnBDPlu2.ConnectionString = modstrcnnBDPdv
        cnnBDPlu2.Open()
        Mid(strVecPlu, 5, 1) = "0"
        Actualizar_Plu()
        Asignar_Plu()
        Ejecuta_Proceso()
        grdPlu.CurrentRow.Selected = False
        Beep()
        cnnBDPlu2.Close()
        cnnBDPlu2.Dispose()
    End Sub
    ''' <summary>
    ''' Same sequence as Activar_Plu, but it sets character 5 to "1", marking the item as sold out.
    ''' </summary>
    Private Sub btnPluAgotado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPluAgotado.Click
        If grdPlu.CurrentRow.Index = -1 Then Exit Sub
        cnnBDPlu2.ConnectionString = modstrcnnBDPdv
        cnnBDPlu2.Open()
        Mid(strVecPlu, 5, 1) = "1"
        Actualizar_Plu()
        Asignar_Plu()
        Ejecuta_Proceso()
        grdPlu.CurrentRow.Selected = False
        Beep()
        cnnBDPlu2.Close()
        cnnBDPlu2.Dispose()
    End Sub
    Private Sub Asignar_Plu()
        ' The key, sort and row index are taken before Exhibe_grid rebinds the grid. The sort and
        ' search are reapplied, the row with the same key is selected in the reloaded view, and
        ' strPlu and strVecPlu are read again from it.
        intReg = grdPlu.CurrentRow.Index  '032413
        Dim strClave As String = davPlu.Item(intReg).Item("aCve").ToString.Trim
        Dim strOrden As String = davPlu.Sort
        Exhibe_grid()
        Cargar_Grid()
        davPlu.Sort = strOrden
        Ejecuta_Proceso()
        For intZ = 0 To davPlu.Count - 1
            If davPlu.Item(intZ).Item("aCve").ToString.Trim = strClave Then
                intReg = intZ
                Exit For
            End If
        Next
        ' If the saved key is no longer in the filtered view, intReg keeps the row index taken
        ' before the reload. Grid rows follow davPlu order because the grid is bound to that view.
        grdPlu.Rows(intReg).Selected = True
        grdPlu.CurrentCell = grdPlu.Rows(intReg).Cells(0)

        strPlu = davPlu.Item(intReg).Item("aCve").ToString.Trim
        strVecPlu = davPlu.Item(intReg).Item("aVec").ToString.Trim
    End Sub

    ''' <summary>
    ''' Clears the sold-out flag on every item. It first handles the current row through
    ''' Activar_Plu, then empties the search box so the filter is removed before the loop. Each row
    ''' of the unfiltered view is written with character 5 of aVec set to "0".
    ''' </summary>
    Private Sub btnActTodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActTodo.Click
        Cursor.Current = Cursors.WaitCursor
        Activar_Plu()
        cnnBDPlu2.ConnectionString = modstrcnnBDPdv
        cnnBDPlu2.Open()
        strCve = ""
        ' Setting the text raises txtCve_TextChanged, which clears the RowFilter. Without this,
        ' only the rows matching the current search would be reset.
        txtCve.Text = strCve
        For intI = 0 To davPlu.Count - 1
            Try
                strPlu = davPlu(intI).Item("aCve")
            Catch ex As Exception
                strPlu = ""
            End Try
            Try
                strVecPlu = davPlu(intI).Item("aVec")
            Catch ex As Exception
                strVecPlu = ""
            End Try
            Mid(strVecPlu, 5, 1) = "0"
            Actualizar_Plu()
        Next
        ' Reloads from the database so the grid and the aPluAgo column show the reset flags. The
        ' default aNomC sort is back.
        Exhibe_grid()
        Cargar_Grid()
        If grdPlu.CurrentRow.Index = -1 Then
        End If
        Beep()
        cnnBDPlu2.Close()
        cnnBDPlu2.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Derives the display column aPluAgo from character 5 of each row's aVec: "1" gives "A", "0"
    ''' gives "". Any other value, or a value shorter than five characters, leaves aPluAgo as it
    ''' came from the view.
    ''' </summary>
    Private Sub Cargar_Grid()
        Dim ex As Exception

        For intI = 0 To davPlu.Count - 1
            Try
                strPlu = davPlu(intI).Item("aCve")
            Catch ex
                strPlu = ""
            End Try
            Try
                strVecPlu = davPlu(intI).Item("aVec")
            Catch ex
                strVecPlu = ""
            End Try
            Select Case Mid(strVecPlu, 5, 1)
                Case "0"
                    davPlu(intI).Item("aPluAgo") = ""
                Case "1"
                    davPlu(intI).Item("aPluAgo") = "A"
            End Select
        Next
        If grdPlu.CurrentRow.Index = -1 Then
        End If
    End Sub
    ''' <summary>
    ''' Builds the parameterised UPDATE that stores strVecPlu as PdvPlu_Vec for the key in strPlu.
    ''' Actualiza_datos executes it on cnnBDPlu2, so that connection must already be open.
    ''' </summary>
    Private Sub Actualizar_Plu()
        strPlu2 = "UPDATE PdvPlu SET PdvPlu_Vec = @Vec WHERE PdvPlu_Cve = @Cve"
        dapPlu2.UpdateCommand = New SqlCommand(strPlu2, cnnBDPlu2)
        strDatos = strPlu2
        Actualiza_datos()
    End Sub
    ''' <summary>
    ''' Sends the two shared fields as parameters through ValorParametro. Any database error is
    ''' swallowed, so a failed update is noticed only when the reload still shows the old state.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPlu2)
            cmdDatos.Parameters.AddWithValue("@Vec", ValorParametro(strVecPlu))
            cmdDatos.Parameters.AddWithValue("@Cve", ValorParametro(strPlu))
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Turns Nothing, empty or blank text into DBNull and trims everything else. For example, "
    ''' 12345 " is sent as "12345" and "   " as NULL.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            ValorParametro = DBNull.Value
        Else
            ValorParametro = strValor.Trim
        End If
    End Function
    ''' <summary>
    ''' Rows alternate white-smoke shading, a click selects the whole row, and the user can neither
    ''' resize nor add rows.
    ''' </summary>
    Private Sub Asignar_PrmGrdCdx()
        Dim objEstilo As New DataGridViewCellStyle
        objEstilo.BackColor = Color.WhiteSmoke
        grdPlu.AlternatingRowsDefaultCellStyle = objEstilo
        grdPlu.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdPlu.RowHeadersVisible = False
        grdPlu.ColumnHeadersVisible = True
        grdPlu.BorderStyle = BorderStyle.Fixed3D
        grdPlu.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdPlu.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdPlu.AllowUserToResizeColumns = False
        grdPlu.AllowUserToResizeRows = False
        grdPlu.AllowUserToAddRows = False
    End Sub
    ''' <summary>
    ''' Fills intB7 slots 1 to 4, which Exhibir_OtrosBotones targets by mapping vwBas button numbers
    ''' onto them.
    ''' </summary>
    Private Sub Cargar_OtrosBotones() '032413
        intB7(1) = btnSalir
        intB7(2) = btnActTodo
        intB7(3) = btnActPlu
        intB7(4) = btnPluAgotado
    End Sub
    ''' <summary>
    ''' Reads the table-7 rows of vwBas and styles the matching action button. aBtn 58 goes to slot
    ''' 1 (btnSalir), 6 to slot 2 (btnActTodo), 7 to slot 3 (btnActPlu) and 45 to slot 4
    ''' (btnPluAgotado). Other numbers are ignored.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones() '031821
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
                Case 6
                    intBtn = 2
                    Asignar_Boton()
                Case 7
                    intBtn = 3
                    Asignar_Boton()
                Case 45
                    intBtn = 4
                    Asignar_Boton()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Reads the style fields of row intI, which is the loop index set by Exhibir_OtrosBotones. A
    ''' missing or unreadable value takes a default: no text, no image, text shown, white letters,
    ''' size 4 and bold.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7(intI)("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7(intI)("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7(intI)("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7(intI)("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7(intI)("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub
    Private Sub Asignar_BotonPan()
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try

        ' 031521
        Try
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        ' 031521
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing ' 021123
            Catch ex As Exception
            End Try
            ' An aImg value not starting with a drive letter and ":\" is taken as a colour name and
            ' looked up in cmbWebColor. Otherwise it is loaded as an image file, and a file that
            ' cannot be loaded leaves the button with no background image.
            strImgX = strAdj ' 021123
            Leer_Color() ' 021121
            Try
                intB7(intBtn).BackColor = strColor ' 021123
            Catch ex As Exception ' 021123
            End Try ' 021123
        Else
            Try
                intB7(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj) ' 021123
            Catch ex As Exception
            End Try
        End If
        Try
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        ' The stored size is offset by 6 points, so the default aTamLet of 4 gives a 10-point font
        ' in mFuente.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads the table-7 rows of vwBas into davBas7, sorted by aBtn. A failed query is swallowed
    ''' and leaves the earlier davBas7 in place.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Wraps text as a SQL literal with embedded quotes doubled. For example, O'NEIL gives
    ''' 'O''NEIL'. Blank text gives the bare word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub Combo_Colores() '012821
        BindWebColors()
    End Sub
    ''' <summary>
    ''' Fills cmbWebColor with every KnownColor name, sorted, and switches it to owner drawing so
    ''' each entry shows a colour swatch. Leer_Color depends on these items to turn a name into a
    ''' Color.
    ''' </summary>
    Private Sub BindWebColors() '012821

        cmbWebColor.DrawMode() = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        Dim SortedColors() As String
        SortedColors = [Enum].GetNames(GetType(System.Drawing.KnownColor))

        cmbWebColor.Items.AddRange(SortedColors)
        cmbWebColor.Sorted = True
    End Sub
    ''' <summary>
    ''' Draws a 30-pixel framed swatch filled with the named colour, then the name at x = 35. Index
    ''' -1 is the empty edit area and is skipped.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem

        If e.Index = -1 Then Exit Sub
        Dim NewBrush As Brush

        NewBrush = New SolidBrush(Color.FromName(cmbWebColor.Items(e.Index)))

        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)

        e.Graphics.FillRectangle(NewBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        NewBrush.Dispose()

        e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Turns the name in strImgX into strColor by selecting it in cmbWebColor. Empty text, or a
    ''' name not found in the list, leaves SelectedIndex at -1; reading Items(-1) then fails, so
    ''' strColor becomes an empty Color and the button keeps its default back colour.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception '021121
            End Try
            Try ' 021121
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try ' 021121
        End If
    End Sub
    ''' <summary>
    ''' Each letter key appends its character to strCve and pushes the result into the search box,
    ''' narrowing the grid as the user types.
    ''' </summary>
    Private Sub btnQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQ.Click
        strCve = strCve + "Q"
        Asignar_txtCve()
    End Sub
    Private Sub btnW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnW.Click
        strCve = strCve + "W"
        Asignar_txtCve()
    End Sub
    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnE.Click
        strCve = strCve + "E"
        Asignar_txtCve()
    End Sub
    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        strCve = strCve + "R"
        Asignar_txtCve()
    End Sub
    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnT.Click
        strCve = strCve + "T"
        Asignar_txtCve()
    End Sub
    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        strCve = strCve + "Y"
        Asignar_txtCve()
    End Sub
    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnU.Click
        strCve = strCve + "U"
        Asignar_txtCve()
    End Sub
    Private Sub btnI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnI.Click
        strCve = strCve + "I"
        Asignar_txtCve()
    End Sub
    Private Sub btnO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnO.Click
        strCve = strCve + "O"
        Asignar_txtCve()
    End Sub
    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        strCve = strCve + "P"
        Asignar_txtCve()
    End Sub
    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        strCve = strCve + "A"
        Asignar_txtCve()
    End Sub
    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        strCve = strCve + "S"
        Asignar_txtCve()
    End Sub
    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        strCve = strCve + "D"
        Asignar_txtCve()
    End Sub
    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF.Click
        strCve = strCve + "F"
        Asignar_txtCve()
    End Sub
    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG.Click
        strCve = strCve + "G"
        Asignar_txtCve()
    End Sub
    Private Sub btnH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnH.Click
        strCve = strCve + "H"
        Asignar_txtCve()
    End Sub
    Private Sub btnJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJ.Click
        strCve = strCve + "J"
        Asignar_txtCve()
    End Sub
    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        strCve = strCve + "K"
        Asignar_txtCve()
    End Sub
    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        strCve = strCve + "L"
        Asignar_txtCve()
    End Sub
    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        strCve = strCve + "Z"
        Asignar_txtCve()
    End Sub
    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        strCve = strCve + "X"
        Asignar_txtCve()
    End Sub
    Private Sub btnC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        strCve = strCve + "C"
        Asignar_txtCve()
    End Sub
    Private Sub btnV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV.Click
        strCve = strCve + "V"
        Asignar_txtCve()
    End Sub
    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB.Click
        strCve = strCve + "B"
        Asignar_txtCve()
    End Sub
    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        strCve = strCve + "N"
        Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' This key appends the two letters "NN", not a single character.
    ''' </summary>
    Private Sub btnNN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNN.Click
        strCve = strCve + "NN"
        Asignar_txtCve()
    End Sub
    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM.Click
        strCve = strCve + "M"
        Asignar_txtCve()
    End Sub
    Private Sub btnBarra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarra.Click
        strCve = strCve + " "
        Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' Removes the last character and refilters. On an empty buffer it does nothing.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Len(strCve) = 0 Then
        Else
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            If bLoad = False Then Procesa_grid()
            Cursor_AlFinal()
        End If
    End Sub
    ''' <summary>
    ''' Copies the buffer into txtCve, refilters the grid and moves the caret to the end so typing
    ''' can continue.
    ''' </summary>
    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        If bLoad = False Then Procesa_grid()
        Cursor_AlFinal()
    End Sub
    ''' <summary>
    ''' After DeselectAll the selection length is 0, so the caret lands at Text.Length, the end of
    ''' the text.
    ''' </summary>
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        txtCve.SelectionStart() = txtCve.SelectionLength + txtCve.Text.Length
    End Sub
    ''' <summary>
    ''' Fills the shared message globals with a quantity-limit notice built from intMaxDig (for
    ''' example, "La cantidad excede 3 dígitos") and shows it.
    ''' </summary>
    Private Sub Exhibir_MsgExcCan()
        mMsg1 = "La cantidad excede " & intMaxDig.ToString & " dígitos"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0

        Exhibir_Mensaje()
    End Sub
    ''' <summary>
    ''' Shows frmPos_Mensaje modally. That form presumably reads mMsg1, mMsg1Aut and mintMsgAut,
    ''' which are set just before this call.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim objFormProg As New frmPos_Mensaje
        objFormProg.ShowDialog()
        objFormProg.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Maps keys 1 to 26 onto A to Z, 27 onto the "NN" key and 28 onto the space bar, matching the
    ''' 1 to intMaxRep loop in Load.
    ''' </summary>
    Private Sub Cargar_Btn()
        btn(1) = btnA
        btn(2) = btnB
        btn(3) = btnC
        btn(4) = btnD
        btn(5) = btnE
        btn(6) = btnF
        btn(7) = btnG
        btn(8) = btnH
        btn(9) = btnI
        btn(10) = btnJ
        btn(11) = btnK
        btn(12) = btnL
        btn(13) = btnM
        btn(14) = btnN
        btn(15) = btnO
        btn(16) = btnP
        btn(17) = btnQ
        btn(18) = btnR
        btn(19) = btnS
        btn(20) = btnT
        btn(21) = btnU
        btn(22) = btnV
        btn(23) = btnW
        btn(24) = btnX
        btn(25) = btnY
        btn(26) = btnZ
        btn(27) = btnNN
        btn(28) = btnBarra
    End Sub
    ''' <summary>
    ''' Styles keyboard key btn(intI) from the shared fields strAdj and intLet. These still hold the
    ''' values left by the last button styled earlier in Load, so all 28 keys share one look.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        Try
            btn(intI).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            btn(intI).BackColor = Nothing
        Catch ex As Exception
        End Try
        Select Case intLet
            Case 0
                btn(intI).ForeColor = Color.Black
            Case 1
                btn(intI).ForeColor = Color.White
        End Select
        ' 061113
        If Mid(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj ' 021123
            Leer_Color()
            Try ' 021123
                btn(intI).BackColor = strColor ' 061113
            Catch ex As Exception ' 021123
                btn(intI).BackColor = Nothing ' 021123
            End Try ' 021123
        Else
            Try
                btn(intI).BackgroundImage = System.Drawing.Image.FromFile(strAdj) ' 061113
            Catch ex As Exception
                btn(intI).BackgroundImage = Nothing ' 021123
            End Try
        End If
        ' 061113
        intTam = intTamLet + 6
        ' Overrides the value just computed, so the keys always use a 12-point bold font whatever
        ' aTamLet says.
        intTam = 12
        Try
            btn(intI).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Bold)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only slot 12 is filled (btnBack). Table-3 rows with any other aBtn hit an empty or
    ''' out-of-range slot, and the Try blocks in Asignar_BotonPanTeclado discard them.
    ''' </summary>
    Private Sub Cargar_teclado() '041811
        intB3(12) = btnBack
    End Sub
    ''' <summary>
    ''' Reads the table-3 rows of vwBas and applies each one to the intB3 slot named by its aBtn,
    ''' with the same defaults as Asignar_Boton.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                intBtn = davBas(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxtT = davBas(intI)("aTxt").Trim
            Catch ex As Exception
                strTxtT = ""
            End Try
            Try

                strAdj = davBas(intI)("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas(intI)("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try
            ' The letter colour goes into intNegBla, not intLet. Exhibe_BtnRep therefore gets its
            ' letter colour from the action-button rows.
            Try
                intNegBla = davBas(intI)("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = davBas(intI)("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas(intI)("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Asignar_BotonPanTeclado()
        Next
    End Sub
    ''' <summary>
    ''' Same loader as Leer_BtnBas7, but it reads table 3 into davBas.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(3) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same background, colour, font and caption rules as Asignar_BotonPan, applied to
    ''' intB3(intBtn).
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado() '031821
        Try
            intB3(intBtn).BackgroundImage = Nothing ' 062013
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing ' 062013
        Catch ex As Exception
        End Try

        Try
            If Mid(strAdj, 2, 2) <> ":\" Then ' 031821
                Try
                    intB3(intBtn).BackgroundImage = Nothing ' 021123
                Catch ex As Exception ' 021123
                End Try ' 021123
                strImgX = strAdj ' 021123
                Leer_Color() ' 021121
                Try ' 021123
                    intB3(intBtn).BackColor = strColor ' 021121
                Catch ex As Exception ' 021123
                End Try ' 021123
            Else ' 031821
                Try ' 031821
                    intB3(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj) ' 061113
                Catch ex As Exception ' 061113
                End Try ' 061113
            End If ' 031821
            Try
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Bold)
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strTxtT
                Catch ex As Exception
                End Try
            Case 1
                Try
                    intB3(intBtn).Text = ""
                Catch ex As Exception
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Keeps strCve in step with text typed directly into the box, so the on-screen keys and
    ''' backspace keep working on the current text. Asignar_txtCve then writes back the same value
    ''' and refilters.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        Try
            strCve = txtCve.Text
            Asignar_txtCve()
        Catch ex As Exception
        End Try
    End Sub
End Class
