' Handles keyboard entry for an IVA table key and seven price boxes, and loads the product grids
' and single-record lookups for the form. Each price box filters keystrokes in KeyPress. On Enter,
' Down arrow or loss of focus it parses and reformats its text into a matching decPre field. Enter
' or Down moves focus from txtPre1 through txtPre7 and on to btnRegistrar. Exhibe_Plu and
' Exhibe_Cdx fill DataViews from vwPlu and bind them to grdPlu and grdCdx, and double-clicking
' grdCdx removes a row from its view. Leer_Plu opens and closes its own connection, while
' Leer_Plu2 and Leer_Bmp run on cnnBDPlu2 as it stands and report through the shared bolExistePlu
' flag.
Imports System.Data.SqlClient
Imports System.Data.SqlClient.SqlConnection
Imports System.Data.SqlClient.SqlDataAdapter
Imports System.Data.SqlClient.SqlCommand
Imports System.Data.SqlClient.SqlDataReader
Imports System.Drawing.Printing

Partial Public Class frmPdv_AltaMulPlu
    Inherits System.Windows.Forms.Form

#Region "Variables"


#End Region

#Region "Iva"
    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they never reach the box as characters. Digits and
    ''' control keys such as Backspace pass through. Anything else, including a decimal point, is
    ''' dropped, so the key can only hold digits.
    ''' </summary>
    Private Sub txtTabIva2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTabIva2.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The lookup fires only once the text reaches MaxLength; with a MaxLength of 3, typing '1' and
    ''' '12' does nothing and '123' runs the query. Leer_Iva runs strIva, and bolExisteIva is read
    ''' right after it to decide the outcome.
    ''' </summary>
    Private Sub txtTabIva2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva2.TextChanged
        If Len(txtTabIva2.Text) = txtTabIva2.MaxLength Then
            strIva = "SELECT * FROM PdvIva WHERE PdvIva_Cve = " & PreparaStr(txtTabIva2.Text)
            Leer_Iva()
            ' An unknown key beeps and keeps focus here with an error marker; a found key clears
            ' the marker and moves on to txtVal1.
            If Not bolExisteIva Then
                Beep()
                ErrorProv.SetError(txtTabIva2, "No existe tabla de iva")
                txtTabIva2.Focus()
            Else
                ErrorProv.SetError(txtTabIva2, "")
                txtVal1.Focus()
            End If
        End If
    End Sub

#End Region

#Region "Precio1"
    ''' <summary>
    ''' Enter or Down commits the price. The text is converted with CDec, and any text it cannot
    ''' convert, such as an empty box or a lone '.', counts as 0. Zero shows as an empty box and
    ''' other values get two decimals, so 12.5 becomes '12.50' and -3 becomes '-3.00'. Focus then
    ''' steps to the next price box.
    ''' </summary>
    Private Sub txtPre1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre1.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decPre1 = CDec(txtPre1.Text)
            Catch ex As Exception
                decPre1 = 0
            End Try
            If decPre1 = 0 Then
                txtPre1.Text = ""
            Else
                txtPre1.Text = Format(decPre1, "##0.00")
            End If
            txtPre2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Allows digits, control keys, '.' and '-' anywhere in the text, so the text may not be a
    ''' valid number. The parsing in KeyDown and LostFocus maps whatever CDec rejects to 0, which
    ''' shows as an empty box.
    ''' </summary>
    Private Sub txtPre1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre1.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Repeats the KeyDown normalization so a price left by mouse or Tab is also stored in decPre1
    ''' and reformatted. It runs again when KeyDown moves focus, which changes nothing since '12.50'
    ''' parses back to 12.50.
    ''' </summary>
    Private Sub txtPre1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre1.LostFocus
        Try
            decPre1 = CDec(txtPre1.Text)
        Catch ex As Exception
            decPre1 = 0
        End Try
        If decPre1 = 0 Then
            txtPre1.Text = ""
        Else
            txtPre1.Text = Format(decPre1, "##0.00")
        End If
    End Sub

#End Region

#Region "Precio2"
    ''' <summary>
    ''' Same commit rule as txtPre1, storing into decPre2 and moving on to txtPre3.
    ''' </summary>
    Private Sub txtPre2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre2.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decPre2 = CDec(txtPre2.Text)
            Catch ex As Exception
                decPre2 = 0
            End Try
            If decPre2 = 0 Then
                txtPre2.Text = ""
            Else
                txtPre2.Text = Format(decPre2, "##0.00")
            End If
            txtPre3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as the other price boxes: digits, control keys, '.' and '-'.
    ''' </summary>
    Private Sub txtPre2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre2.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same normalization as txtPre1_LostFocus, into decPre2.
    ''' </summary>
    Private Sub txtPre2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre2.LostFocus
        Try
            decPre2 = CDec(txtPre2.Text)
        Catch ex As Exception
            decPre2 = 0
        End Try
        If decPre2 = 0 Then
            txtPre2.Text = ""
        Else
            txtPre2.Text = Format(decPre2, "##0.00")
        End If
    End Sub

#End Region

#Region "Precio3"
    ''' <summary>
    ''' Same commit rule as txtPre1, storing into decPre3 and moving on to txtPre4.
    ''' </summary>
    Private Sub txtPre3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre3.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decPre3 = CDec(txtPre3.Text)
            Catch ex As Exception
                decPre3 = 0
            End Try
            If decPre3 = 0 Then
                txtPre3.Text = ""
            Else
                txtPre3.Text = Format(decPre3, "##0.00")
            End If
            txtPre4.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as the other price boxes.
    ''' </summary>
    Private Sub txtPre3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre3.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same normalization as txtPre1_LostFocus, into decPre3.
    ''' </summary>
    Private Sub txtPre3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre3.LostFocus
        Try
            decPre3 = CDec(txtPre3.Text)
        Catch ex As Exception
            decPre3 = 0
        End Try
        If decPre3 = 0 Then
            txtPre3.Text = ""
        Else
            txtPre3.Text = Format(decPre3, "##0.00")
        End If
    End Sub
#End Region

#Region "Precio4"
    ''' <summary>
    ''' Same commit rule as txtPre1, storing into decPre4 and moving on to txtPre5.
    ''' </summary>
    Private Sub txtPre4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre4.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decPre4 = CDec(txtPre4.Text)
            Catch ex As Exception
                decPre4 = 0
            End Try
            If decPre4 = 0 Then
                txtPre4.Text = ""
            Else
                txtPre4.Text = Format(decPre4, "##0.00")
            End If
            txtPre5.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as the other price boxes.
    ''' </summary>
    Private Sub txtPre4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre4.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same normalization as txtPre1_LostFocus, into decPre4.
    ''' </summary>
    Private Sub txtPre4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre4.LostFocus
        Try
            decPre4 = CDec(txtPre4.Text)
        Catch ex As Exception
            decPre4 = 0
        End Try
        If decPre4 = 0 Then
            txtPre4.Text = ""
        Else
            txtPre4.Text = Format(decPre4, "##0.00")
        End If
    End Sub

#End Region

#Region "Precio5"

    ''' <summary>
    ''' Same commit rule as txtPre1, storing into decPre5 and moving on to txtPre6.
    ''' </summary>
    Private Sub txtPre5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre5.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decPre5 = CDec(txtPre5.Text)
            Catch ex As Exception
                decPre5 = 0
            End Try
            If decPre5 = 0 Then
                txtPre5.Text = ""
            Else
                txtPre5.Text = Format(decPre5, "##0.00")
            End If
            txtPre6.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as the other price boxes.
    ''' </summary>
    Private Sub txtPre5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre5.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same normalization as txtPre1_LostFocus, into decPre5.
    ''' </summary>
    Private Sub txtPre5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre5.LostFocus
        Try
            decPre5 = CDec(txtPre5.Text)
        Catch ex As Exception
            decPre5 = 0
        End Try
        If decPre5 = 0 Then
            txtPre5.Text = ""
        Else
            txtPre5.Text = Format(decPre5, "##0.00")
        End If
    End Sub

#End Region

#Region "Precio6"
    ''' <summary>
    ''' Same commit rule as txtPre1, storing into decPre6 and moving on to txtPre7.
    ''' </summary>
    Private Sub txtPre6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre6.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decPre6 = CDec(txtPre6.Text)
            Catch ex As Exception
                decPre6 = 0
            End Try
            If decPre6 = 0 Then
                txtPre6.Text = ""
            Else
                txtPre6.Text = Format(decPre6, "##0.00")
            End If
            txtPre7.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as the other price boxes.
    ''' </summary>
    Private Sub txtPre6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre6.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same normalization as txtPre1_LostFocus, into decPre6.
    ''' </summary>
    Private Sub txtPre6_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre6.LostFocus
        Try
            decPre6 = CDec(txtPre6.Text)
        Catch ex As Exception
            decPre6 = 0
        End Try
        If decPre6 = 0 Then
            txtPre6.Text = ""
        Else
            txtPre6.Text = Format(decPre6, "##0.00")
        End If
    End Sub

#End Region


#Region "Precio7"
    ''' <summary>
    ''' Last box in the price chain: after storing decPre7, Enter or Down moves focus to
    ''' btnRegistrar instead of another price box.
    ''' </summary>
    Private Sub txtPre7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre7.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decPre7 = CDec(txtPre7.Text)
            Catch ex As Exception
                decPre7 = 0
            End Try
            If decPre7 = 0 Then
                txtPre7.Text = ""
            Else
                txtPre7.Text = Format(decPre7, "##0.00")
            End If
            btnRegistrar.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as the other price boxes.
    ''' </summary>
    Private Sub txtPre7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre7.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same normalization as txtPre1_LostFocus, into decPre7.
    ''' </summary>
    Private Sub txtPre7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre7.LostFocus
        Try
            decPre7 = CDec(txtPre7.Text)
        Catch ex As Exception
            decPre7 = 0
        End Try
        If decPre7 = 0 Then
            txtPre7.Text = ""
        Else
            txtPre7.Text = Format(decPre7, "##0.00")
        End If
    End Sub

#End Region

#Region "Carrito de compra"

    ''' <summary>
    ''' Removes the selected row from the view behind grdCdx. The current index is read and written
    ''' back inside a Try, so a grid that raises here leaves intCRI at 0.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        'elimina elemento del carrito
        Try
            intCRI = grdCdx.CurrentRowIndex
            grdCdx.CurrentRowIndex = intCRI
        Catch EX As Exception
            intCRI = 0
        End Try
        ' Deletion is tried only when the view has rows, and a failing Delete is ignored. The
        ' count label and both checks are refreshed either way, so lblTot matches davCdx.Count
        ' after the branch.
        If davCdx.Count > 0 Then
            Try
                davCdx.Delete(grdCdx.CurrentRowIndex)
            Catch EX As Exception
            End Try
            lblTot.Text = davCdx.Count.ToString
            Verificar_CmbMod()
            Verificar_Grabar()
        End If
    End Sub

    ''' <summary>
    ''' Builds the grdCdx view from vwPlu filtered on a literal key. It takes the view's columns and
    ''' holds only rows whose aCve equals that key. davCdx is replaced on each call, so rows deleted
    ''' earlier by double-click are not carried over.
    ''' </summary>
    Private Sub Exhibe_Cdx()
        Try
            ' The connection string is set before every Open because the connection is disposed in
            ' Finally, which clears it.
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            strCdx = "SELECT * FROM vwPlu WHERE aCve = " & PreparaStr("xxxxx") & " ORDER BY aCve"
            'carga el data adapter
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            'crea el objeto dataset
            dasCdx = New DataSet()
            'llena el dataset
            dapCdx.Fill(dasCdx, "tabCdx")
            'enlaza el DataTable con el dataset
            datCdx = dasCdx.Tables("tabCdx")
            'enlazar el DataSet con la grilla
            If Not dasCdx Is Nothing Then
                'crea el objeto dataview
                davCdx = New DataView()
                'establece el objeto dataview de acuerdo al DataSet Cdx
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                'asigna el objeto dataview a la grilla
                grdCdx.DataSource = davCdx
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Libera recursos
            dapCdx.Dispose()
            ' Disposing the DataSet does not clear its tables, so davCdx and the grid keep the
            ' loaded rows. The connection is closed and disposed on every call, whether or not the
            ' fill succeeded.
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
        lblTot.Text = davCdx.Count.ToString
        ' Overwrites aNomL with aNomC, in the view only, for each row whose aVec has '1' at
        ' position 22, counting from 1 as Mid does. An aVec shorter than 22 characters yields an
        ' empty string and is skipped, and an error on any row is ignored.
        For intI = 0 To davCdx.Count - 1
            Try
                If Mid(davCdx(intI).Item("aVec"), 22, 1) = "1" Then
                    davCdx(intI).Item("aNomL") = davCdx(intI).Item("aNomC")
                End If
            Catch EX As Exception
            End Try
        Next
    End Sub
#End Region

#Region "Plu"
    ''' <summary>
    ''' Loads every row of vwPlu ordered by aCve into davPlu for grdPlu. It then shows the row count
    ''' in lblReg and calls Reasignar_NombreLargo, which runs only after the load and disposal
    ''' finish.
    ''' </summary>
    Private Sub Exhibe_Plu()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM vwPlu ORDER BY aCve"
            'carga el data adapter
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            'crea el objeto dataset
            dasPlu = New DataSet()
            'llena el dataset
            dapPlu.Fill(dasPlu, "tabPlu")
            'enlaza el DataTable con el dataset
            datPlu = dasPlu.Tables("tabPlu")
            'enlazar el DataSet con la grilla
            If Not dasPlu Is Nothing Then
                'crea el objeto dataview
                davPlu = New DataView()
                'establece el objeto dataview de acuerdo al DataSet Plu
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                'asigna el objeto dataview a la grilla
                grdPlu.DataSource = davPlu
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Libera recursos
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        lblReg.Text = davPlu.Count.ToString
        Reasignar_NombreLargo()
    End Sub

    ''' <summary>
    ''' Checks whether txtCve names a record in PdvPlu. Before the query it clears both name boxes
    ''' and resets strVecPlu to 200 '0' characters, so callers see those defaults whether or not the
    ''' key exists. Only bolExistePlu carries the result, since the reader is closed in Finally
    ''' without copying any column.
    ''' </summary>
    Private Sub Leer_Plu()
        Try
            bolExistePlu = False
            txtNomL.Text = ""
            txtNomC.Text = ""
            strVecPlu = StrDup(200, "0")
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(txtCve.Text)
            'Leer PLU
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            'carga el data adapter
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            'crear el objeto DataReader
            darPlu = cmdPlu.ExecuteReader()
            ' The record counts as found only when HasRows and a single Read both succeed; with
            ' duplicate keys only the first row is read.
            If darPlu.HasRows Then
                If darPlu.Read() Then
                    bolExistePlu = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            'Libera recursos
            cmdPlu.Dispose()
            dapPlu.Dispose()
            If Not darPlu Is Nothing Then darPlu.Close()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the PLU whose key is in strCvePlu and returns its second column, trimmed, in
    ''' strNomLx. It uses cnnBDPlu2 without opening or closing it, so the caller must have that
    ''' connection open. Because the reader is closed each time, it can be called repeatedly on that
    ''' one connection.
    ''' </summary>
    Private Sub Leer_Plu2()
        Try
            bolExistePlu = False
            strNomLx = ""
            'Leer PLU
            strPlu2 = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(strCvePlu)
            cmdPlu2 = New SqlCommand(strPlu2, cnnBDPlu2)
            'carga el data adapter
            dapPlu2.SelectCommand = New SqlCommand(strPlu2, cnnBDPlu2)
            'crear el objeto DataReader
            darPlu2 = cmdPlu2.ExecuteReader()
            If darPlu2.HasRows Then
                If darPlu2.Read() Then
                    ' A null or non-string second column leaves strNomLx empty while the record
                    ' still counts as found.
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
            'Libera recursos
            cmdPlu2.Dispose()
            dapPlu2.Dispose()
            If Not darPlu2 Is Nothing Then darPlu2.Close()
        End Try
    End Sub

#End Region

#Region "BMP"
    ''' <summary>
    ''' Same pattern as Leer_Plu2, against PdvBmp keyed by PdvBmp_Plu, returning the trimmed second
    ''' column in strBmp. It sets the same bolExistePlu flag, so its result overwrites that of an
    ''' earlier Leer_Plu or Leer_Plu2 call; read the flag before the next lookup.
    ''' </summary>
    Private Sub Leer_Bmp()
        Try
            bolExistePlu = False
            strBmp = ""
            'Leer BMP
            strPlu2 = "SELECT * FROM PdvBmp WHERE PdvBmp_Plu = " & PreparaStr(strCvePlu)
            cmdPlu2 = New SqlCommand(strPlu2, cnnBDPlu2)
            'carga el data adapter
            dapPlu2.SelectCommand = New SqlCommand(strPlu2, cnnBDPlu2)
            'crear el objeto DataReader
            darPlu2 = cmdPlu2.ExecuteReader()
            If darPlu2.HasRows Then
                If darPlu2.Read() Then
                    ' As in Leer_Plu2, a null second column gives an empty strBmp, yet
                    ' bolExistePlu still becomes True.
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
            'Libera recursos
            cmdPlu2.Dispose()
            dapPlu2.Dispose()
            If Not darPlu2 Is Nothing Then darPlu2.Close()
        End Try
    End Sub
#End Region

End Class
