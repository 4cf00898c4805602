' Holds part of a point-of-sale form for entering temporary PLU records. Nine price boxes are
' filtered as the user types, then parsed and reformatted on Enter, Down or leaving the box, and
' the results go into shared decimal fields decPre1 to decPre9. Those fields are compared with the
' decPnSeg baseline to detect price changes and build an audit text, which Registra_seguridad
' passes on through claRegSeg. Other helpers run the SQL text held in strDatos, validate the
' description and board key, reset the form, and enable menu items from the user's permission
' string.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.EventArgs
Imports dllActualizaBDPdv.ValidaCreaTablas

Partial Public Class frmPdv_AltaPrecioTemp
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs whatever SQL text is in strDatos, so the caller must set strDatos first. A connection
    ''' is opened and closed on each call. Any error is shown in a message box and not rethrown, so
    ''' the caller gets no signal that the update failed.
    ''' </summary>
    Private Sub Actualiza_datos()
        '-- ACTUALIZA LA TABLA PLU-TEMP
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns False and marks the offending box when validation fails. The long description fails
    ''' if it is empty or starts with a space, so " Pan" is rejected while "Pan " passes. Only keys
    ''' beginning with "89" also need an existing board.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        'VALIDA LARGA
        If txtNomL.Text = "" Or Len(txtNomL.Text) = 0 Or Mid(txtNomL.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtNomL, "Debe ingresar una descripción")
            Return False
        Else
            ErrorProv.SetError(txtNomL, "")
        End If


        ' bolStaTab is a shared field, so whatever is set here stays visible to other methods
        ' after validation.
        If Mid(txtCve.Text, 1, 2) = "89" Then
            bolStaTab = True
        Else
            bolStaTab = False
        End If

        If bolStaTab = True Then
            ' The board check depends on bolExisteTab as it stands once Leer_Tablero returns.
            Leer_Tablero()
            If bolExisteTab = False Then
                Beep()
                ErrorProv.SetError(txtTab, "El tablero no existe")
                Return False
            Else
                ' Clearing the message removes an error icon left over from an earlier failed
                ' attempt.
                ErrorProv.SetError(txtTab, "")
            End If
        End If


        Return True

    End Function

    ''' <summary>
    ''' Returns the form to its starting state. Only the key box is enabled, so entry always begins
    ''' with a key, and save and cut stay disabled until other code enables them.
    ''' </summary>
    Private Sub Inicializar_Campos()

        Asignar_ColorBlanco()

        txtCve.Text = ""
        txtNomL.Text = ""
        txtNomC.Text = ""
        txtTab.Text = ""
        lblTab.Text = ""
        txtInv.Text = ""
        txtTabIva.Text = ""
        txtPre1.Text = ""
        txtPre2.Text = ""
        txtPre3.Text = ""
        txtPre4.Text = ""
        txtPre5.Text = ""
        txtPre6.Text = ""
        txtPre7.Text = ""
        txtPre8.Text = ""
        txtPre9.Text = ""

        lblTabMod.Text = "Tablero de modificadores"

        txtCve.Enabled = True
        txtNomL.Enabled = False
        txtNomC.Enabled = False
        chkMod.Enabled = False
        txtTab.Enabled = False
        txtInv.Enabled = False
        txtTabIva.Enabled = False
        chkMod.Checked = False
        fraPrecios.Enabled = False

        ' Error marks are cleared on five boxes only; txtTabIva and the price boxes are left as
        ' they are.
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtNomL, "")
        ErrorProv.SetError(txtNomC, "")
        ErrorProv.SetError(txtTab, "")
        ErrorProv.SetError(txtInv, "")

        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False

        ' Restores the default captions of the first three price labels and re-enables prices 4 to
        ' 9.
        lblPre1.Text = "Precio 1"
        lblPre2.Text = "Precio 2"
        lblPre3.Text = "Precio 3"
        txtPre4.Enabled = True
        txtPre5.Enabled = True
        txtPre6.Enabled = True
        txtPre7.Enabled = True
        txtPre8.Enabled = True
        txtPre9.Enabled = True

    End Sub

    ''' <summary>
    ''' Despite its name, the only thing this does is reset the counter intPluDia to zero.
    ''' </summary>
    Private Sub Asignar_ColorBlanco()

        intPluDia = 0

    End Sub

    ''' <summary>
    ''' Opens the board entry form as a modal dialog and disposes of it once it closes.
    ''' </summary>
    Private Sub AltaDeTablerosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDeTablerosToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor

        Dim ofrmPdvAltaTab As New frmPdv_AltaTableros

        ofrmPdvAltaTab.ShowDialog()
        ofrmPdvAltaTab.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ConsultarTablerosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTablerosToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor

        Dim ofrmPdvConsTab As New frmPdv_ConsultarTab

        ofrmPdvConsTab.ShowDialog()
        ofrmPdvConsTab.Dispose()

        ' After the dialog closes, an empty mCveTab sends focus back to the board box. Any other
        ' value is copied into txtTab.
        If mCveTab = "" Then
            txtTab.Focus()
        Else
            txtTab.Text = mCveTab
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Works the same way as the board lookup, except that mCvePlu is copied into the key box.
    ''' </summary>
    Private Sub ConsultarPlusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPlusToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor

        Dim ofrmPluCons As New frmPdv_ConsultarPluTemp

        ofrmPluCons.ShowDialog()
        ofrmPluCons.Dispose()

        If mCvePlu = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = mCvePlu
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds a SQL literal. Embedded single quotes are doubled and the result is trimmed and
    ''' quoted, so "O'Hara " becomes 'O''Hara'. Blank or whitespace-only input gives the unquoted
    ''' word NULL, which lets the column be stored as null.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'DUPLICA LA COMILLA SIMPLE Y ENCIERRA EL VALOR ENTRE COMILLAS SIMPLES
        'SI ESTA VACIO DEVUELVE NULL
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Enter or Down commits price 1 and moves focus to price 2. Each of the nine price boxes has
    ''' the same three handlers and passes focus to the next box.
    ''' </summary>
    Private Sub txtPre1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre1.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then


            Try
                ' The text is converted to Decimal implicitly. Empty or malformed text such as ""
                ' or "1.2.3" throws, and the catch turns it into 0.
                decPre1 = txtPre1.Text
            Catch ex As Exception
                decPre1 = 0
            End Try

            ' "##0.00" always gives two decimals and at least one integer digit, so 12.5 shows as
            ' "12.50", 0 as "0.00" and 1234.5 as "1234.50".
            txtPre1.Text = Format(decPre1, "##0.00")

            txtPre2.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are marked handled so they are not processed as typed characters.
    ''' Otherwise only digits, control characters such as Backspace, "." and "-" get through. The
    ''' position and count of "." or "-" are not checked, so the parse on commit is what finally
    ''' rejects a value like "--3".
    ''' </summary>
    Private Sub txtPre1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre1.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Parses and formats again when focus leaves without Enter or Down. After a KeyDown commit
    ''' this also runs on the already formatted text, and "12.50" parses back to the same value.
    ''' </summary>
    Private Sub txtPre1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre1.LostFocus

        'Si se sale del control sin pulsar tecla [ENTER] o [DOWN]
        Try
            decPre1 = txtPre1.Text
        Catch ex As Exception
            decPre1 = 0
        End Try

        txtPre1.Text = Format(decPre1, "##0.00")

    End Sub

    Private Sub txtPre2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre2.KeyDown


        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then


            Try
                decPre2 = txtPre2.Text
            Catch ex As Exception
                decPre2 = 0
            End Try

            txtPre2.Text = Format(decPre2, "##0.00")

            txtPre3.Focus()
        End If

    End Sub

    Private Sub txtPre2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre2.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Price 2 follows the same leave-focus rule, so a value the user tabbed away from still
    ''' reaches decPre2.
    ''' </summary>
    Private Sub txtPre2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre2.LostFocus
        'Si se sale del control sin pulsar tecla [ENTER] o [DOWN]
        Try
            decPre2 = txtPre2.Text
        Catch ex As Exception
            decPre2 = 0
        End Try

        txtPre2.Text = Format(decPre2, "##0.00")
    End Sub

    Private Sub txtPre3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre3.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then


            Try
                decPre3 = txtPre3.Text
            Catch ex As Exception
                decPre3 = 0
            End Try

            txtPre3.Text = Format(decPre3, "##0.00")

            txtPre4.Focus()
        End If

    End Sub

    Private Sub txtPre3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre3.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Leaving price 3 reformats it and stores it in decPre3, with 0 for unreadable text.
    ''' </summary>
    Private Sub txtPre3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre3.LostFocus
        'Si se sale del control sin pulsar tecla [ENTER] o [DOWN]
        Try
            decPre3 = txtPre3.Text
        Catch ex As Exception
            decPre3 = 0
        End Try

        txtPre3.Text = Format(decPre3, "##0.00")
    End Sub

    Private Sub txtPre4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre4.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then


            Try
                decPre4 = txtPre4.Text
            Catch ex As Exception
                decPre4 = 0
            End Try

            txtPre4.Text = Format(decPre4, "##0.00")

            txtPre5.Focus()
        End If

    End Sub

    Private Sub txtPre4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre4.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Leaving price 4 stores the parsed value in decPre4, and the change check later compares it
    ''' with decP4Seg.
    ''' </summary>
    Private Sub txtPre4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre4.LostFocus
        'Si se sale del control sin pulsar tecla [ENTER] o [DOWN]
        Try
            decPre4 = txtPre4.Text
        Catch ex As Exception
            decPre4 = 0
        End Try

        txtPre4.Text = Format(decPre4, "##0.00")
    End Sub

    Private Sub txtPre5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre5.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then


            Try
                decPre5 = txtPre5.Text
            Catch ex As Exception
                decPre5 = 0
            End Try

            txtPre5.Text = Format(decPre5, "##0.00")

            txtPre6.Focus()
        End If

    End Sub

    Private Sub txtPre5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre5.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Leaving price 5 updates decPre5 in the same way.
    ''' </summary>
    Private Sub txtPre5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre5.LostFocus
        'Si se sale del control sin pulsar tecla [ENTER] o [DOWN]
        Try
            decPre5 = txtPre5.Text
        Catch ex As Exception
            decPre5 = 0
        End Try

        txtPre5.Text = Format(decPre5, "##0.00")
    End Sub

    Private Sub txtPre6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre6.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then


            Try
                decPre6 = txtPre6.Text
            Catch ex As Exception
                decPre6 = 0
            End Try

            txtPre6.Text = Format(decPre6, "##0.00")

            txtPre7.Focus()
        End If

    End Sub

    Private Sub txtPre6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre6.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Leaving price 6 updates decPre6 in the same way.
    ''' </summary>
    Private Sub txtPre6_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre6.LostFocus
        'Si se sale del control sin pulsar tecla [ENTER] o [DOWN]
        Try
            decPre6 = txtPre6.Text
        Catch ex As Exception
            decPre6 = 0
        End Try

        txtPre6.Text = Format(decPre6, "##0.00")
    End Sub

    Private Sub txtPre7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre7.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then


            Try
                decPre7 = txtPre7.Text
            Catch ex As Exception
                decPre7 = 0
            End Try

            txtPre7.Text = Format(decPre7, "##0.00")

            txtPre8.Focus()
        End If

    End Sub

    Private Sub txtPre7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre7.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Leaving price 7 updates decPre7 in the same way.
    ''' </summary>
    Private Sub txtPre7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre7.LostFocus
        'Si se sale del control sin pulsar tecla [ENTER] o [DOWN]
        Try
            decPre7 = txtPre7.Text
        Catch ex As Exception
            decPre7 = 0
        End Try

        txtPre7.Text = Format(decPre7, "##0.00")
    End Sub

    Private Sub txtPre8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre8.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then


            Try
                decPre8 = txtPre8.Text
            Catch ex As Exception
                decPre8 = 0
            End Try

            txtPre8.Text = Format(decPre8, "##0.00")

            txtPre9.Focus()
        End If

    End Sub

    Private Sub txtPre8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre8.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Leaving price 8 updates decPre8 in the same way.
    ''' </summary>
    Private Sub txtPre8_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre8.LostFocus
        'Si se sale del control sin pulsar tecla [ENTER] o [DOWN]
        Try
            decPre8 = txtPre8.Text
        Catch ex As Exception
            decPre8 = 0
        End Try

        txtPre8.Text = Format(decPre8, "##0.00")
    End Sub

    Private Sub txtPre9_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre9.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then


            Try
                decPre9 = txtPre9.Text
            Catch ex As Exception
                decPre9 = 0
            End Try

            txtPre9.Text = Format(decPre9, "##0.00")

            ' The last price box wraps focus back to price 1 rather than moving out of the group.
            txtPre1.Focus()
        End If

    End Sub

    Private Sub txtPre9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre9.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Leaving price 9 updates decPre9, the last value the change check compares.
    ''' </summary>
    Private Sub txtPre9_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre9.LostFocus
        'Si se sale del control sin pulsar tecla [ENTER] o [DOWN]
        Try
            decPre9 = txtPre9.Text
        Catch ex As Exception
            decPre9 = 0
        End Try

        txtPre9.Text = Format(decPre9, "##0.00")
    End Sub

    ''' <summary>
    ''' Clears the baseline snapshot (decP1Seg to decP9Seg and the text copies) that later price
    ''' values are compared against. If it runs after prices have loaded, any nonzero price counts
    ''' as a change.
    ''' </summary>
    Private Sub Inicializar_VariablesSeg()

        strNomLSeg = ""
        strNomCSeg = ""
        strTabSeg = ""
        strInvSeg = ""
        strModSeg = ""
        strTabIvaSeg = ""

        decP1Seg = 0
        decP2Seg = 0
        decP3Seg = 0
        decP4Seg = 0
        decP5Seg = 0
        decP6Seg = 0
        decP7Seg = 0
        decP8Seg = 0
        decP9Seg = 0

        ' Fills mVecPlu with 200 "0" characters, a flag string with every position off.
        mVecPlu = StrDup(200, "0")

    End Sub

    ''' <summary>
    ''' Builds the audit text in strMsg from the key followed by each price that differs from its
    ''' baseline, using the committed decPre values. For example, key "123" with decP2Seg = 10 and
    ''' decPre2 = 12.5 gives "123  PrecioRespaldo2:12.50". When nothing changed, strMsg is left
    ''' holding its previous value.
    ''' </summary>
    Private Sub Asignar_VecSeg()
        'ASIGNA CAMBIO EN VECTOR
        Verificar_CambiosSeg()

        If bolCamSeg = True Then
            strMsg = txtCve.Text
            If decP1Seg <> decPre1 Then
                strMsg = strMsg & "  PrecioRespaldo1:" & Format(decPre1, "##0.00").ToString
            End If
            If decP2Seg <> decPre2 Then
                strMsg = strMsg & "  PrecioRespaldo2:" & Format(decPre2, "##0.00").ToString
            End If
            If decP3Seg <> decPre3 Then
                strMsg = strMsg & "  PrecioRespaldo3:" & Format(decPre3, "##0.00").ToString
            End If
            If decP4Seg <> decPre4 Then
                strMsg = strMsg & "  PrecioRespaldo4:" & Format(decPre4, "##0.00").ToString
            End If
            If decP5Seg <> decPre5 Then
                strMsg = strMsg & "  PrecioRespaldo5:" & Format(decPre5, "##0.00").ToString
            End If
            If decP6Seg <> decPre6 Then
                strMsg = strMsg & "  PrecioRespaldo6:" & Format(decPre6, "##0.00").ToString
            End If
            If decP7Seg <> decPre7 Then
                strMsg = strMsg & "  PrecioRespaldo7:" & Format(decPre7, "##0.00").ToString
            End If
            If decP8Seg <> decPre8 Then
                strMsg = strMsg & "  PrecioRespaldo8:" & Format(decPre8, "##0.00").ToString
            End If
            If decP9Seg <> decPre9 Then
                strMsg = strMsg & "  PrecioRespaldo9:" & Format(decPre9, "##0.00").ToString
            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets bolCamSeg to True if any of the nine committed prices differs from its baseline. Only
    ''' prices are compared, not the name, board, stock or tax fields saved in the baseline.
    ''' </summary>
    Private Sub Verificar_CambiosSeg()
        'VERIFICA SI HAY ALGUN CAMBIO
        bolCamSeg = False
        If decP1Seg <> decPre1 Then
            bolCamSeg = True
        End If
        If decP2Seg <> decPre2 Then
            bolCamSeg = True
        End If
        If decP3Seg <> decPre3 Then
            bolCamSeg = True
        End If
        If decP4Seg <> decPre4 Then
            bolCamSeg = True
        End If
        If decP5Seg <> decPre5 Then
            bolCamSeg = True
        End If
        If decP6Seg <> decPre6 Then
            bolCamSeg = True
        End If
        If decP7Seg <> decPre7 Then
            bolCamSeg = True
        End If
        If decP8Seg <> decPre8 Then
            bolCamSeg = True
        End If
        If decP9Seg <> decPre9 Then
            bolCamSeg = True
        End If

    End Sub

    ''' <summary>
    ''' Copies the signed-in user's number and name, plus strTipo and strActividad, into claRegSeg
    ''' and asks it to record the event. Callers must set strTipo and strActividad beforehand. The
    ''' name and activity are trimmed, and strTipo is passed as is.
    ''' </summary>
    Public Sub Registra_seguridad()

        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()

    End Sub

    ''' <summary>
    ''' Fills positions 1 to 3 of ctrlMenu so that index intJ in Autoriza_Opciones refers to the
    ''' right menu item. It must run before permissions are applied.
    ''' </summary>
    Private Sub Carga_controles()

        ctrlMenu(1) = AltaDeTablerosToolStripMenuItem
        ctrlMenu(2) = ConsultarTablerosToolStripMenuItem
        ctrlMenu(3) = ConsultarPlusToolStripMenuItem

    End Sub

    ''' <summary>
    ''' Loops intJ from 1 to intMaxOpc, giving each known option its position in the permission
    ''' string. Indices without a Case are skipped. intJ and intAut are fields that act as hidden
    ''' parameters to Autoriza_opcion, so the order of assignment then call matters.
    ''' </summary>
    Private Sub Autoriza_Opciones()

        'SOLO HABILITA LAS AUTORIZADAS 
        For intJ = 1 To intMaxOpc
            Select Case intJ
                ' For example, intAut = 8 means the eighth character of modOpciones controls
                ' ctrlMenu(1).
                Case 1 : intAut = 8 : Autoriza_opcion() 'ALTA TABLEROS
                Case 2 : intAut = 22 : Autoriza_opcion() 'CONSULTAR TABLEROS
                Case 3 : intAut = 20 : Autoriza_opcion() 'CONSULTAR PLU
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Enables the menu item at ctrlMenu(intJ) only when character intAut of modOpciones is "1". A
    ''' string shorter than intAut makes Mid return "", which disables the item.
    ''' </summary>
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
    ''' Uses the short name as the long name for flagged rows in davPlu. A row qualifies when aVec
    ''' has "1" at position 22, 30, 40, 41 or 102, or when aCve starts with "888". A row with "1" at
    ''' position 30, for instance, gets aNomL = aNomC.
    ''' </summary>
    Private Sub Reasignar_NombreLargo()
        'REASIGNA EL NOMBRE DEPENDIENDO COMO ESTA MODIFICADO
        'SI ES MENU,MOD O AUTOAGREGADO INVIERTIR NOMBRE-LARGO Y NOMBRE-CORTO
        'PARA ESTOS PLU INVERTIR NOMBRE LARGO Y NOMBRE CORTO
        'MENU,AUTOAGREGADO
        'MODIFICADOR
        'FORMULARIO RESTRINGIDO
        'MODO EDI-PRECIO

        For intZ = 0 To davPlu.Count - 1
            ' Any error on one row, such as a null aVec, is swallowed, and the loop moves on to
            ' the next row.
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

    ''' <summary>
    ''' Clears the form and unchecks chkAut before Exhibe_Plu runs. It then clears the form again,
    ''' so whatever Exhibe_Plu changed in the fields is reset and focus lands on the key box.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        Inicializar_Campos()
        chkAut.Checked = False
        Exhibe_Plu()

        Inicializar_Campos()
        txtCve.Focus()

        Cursor.Current = Cursors.Default

    End Sub

End Class
