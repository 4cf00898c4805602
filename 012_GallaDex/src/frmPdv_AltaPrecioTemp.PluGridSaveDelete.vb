' Loads the PLU list into the grid, reads one PLU record into the form, looks up boards, saves
' edited prices and deletes a PLU. Exhibe_Plu fills davPlu from vwPlu, and the grid binds to that
' view, so a grid row index is also a davPlu index. Clicking a row copies its code into txtCve,
' and the code field's TextChanged handler then runs the lookup in Leer_Plu once the text reaches
' its maximum length. Leer_Plu puts each column both in a field and in a matching Seg variable.
' Proceso_grabar later reads the fields back, writes the nine prices, runs the security log step
' and copies the modifier flag to PdvTbc. Each read opens and closes its own connection, and
' writes are passed to Actualiza_datos as SQL text in strDatos.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Security.Cryptography
Imports System.Text

Partial Public Class frmPdv_AltaPrecioTemp
    Inherits System.Windows.Forms.Form


#Region "Código del diseñador Windows Forms "

    ''' <summary>
    ''' Inventory accepts only digits and control keys, so the CInt in txtInv_KeyDown usually gets a
    ''' whole number. Enter, Tab and Esc are dropped here because the KeyDown handler acts on Enter.
    ''' </summary>
    Private Sub txtInv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInv.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtTabIva_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTabIva.TextChanged
        If Len(Me.txtTabIva.Text) = txtTabIva.MaxLength Then
        End If
    End Sub

    ''' <summary>
    ''' The IVA board field uses the same digits-only filter as inventory. Asignar_Campos still
    ''' defaults it to "0" if reading it fails.
    ''' </summary>
    Private Sub txtTabIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTabIva.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Handles both Click and DoubleClick. CurrentRowIndex is -1 when no row is current, and then
    ''' nothing happens.
    ''' </summary>
    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick, grdPlu.Click
        If grdPlu.CurrentRowIndex = -1 Then
        Else
            grdPlu.Select(grdPlu.CurrentRowIndex)
            ' Fields are reset before the row is copied, so values from the previous PLU do not
            ' remain beside the new code.
            Inicializar_Campos()

            ' Setting txtCve raises its TextChanged handler. Any lookup that handler starts has
            ' already run before the checks below.
            Me.txtCve.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim()
            Me.txtNomL.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aNomL").ToString.Trim()
            Me.txtNomC.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aNomC").ToString.Trim()

            If Len(Me.txtCve.Text) = 5 Then
                ' A five-character code starting with "8895" needs a weekday in intPluDia. With 0
                ' the warning is shown and the method exits before focus moves to the code field.
                ' Values 1 to 7 and any other value continue.
                If Mid(Me.txtCve.Text, 1, 4) = "8895" Then
                    Select Case intPluDia
                        Case 0
                            Beep()
                            MessageBox.Show("Debe seleccionar un dia de la semana", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        Case 1, 2, 3, 4, 5, 6, 7
                        Case Else
                    End Select
                Else
                    Me.txtCve.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim()
                End If
            Else
                Me.txtCve.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim()
            End If
            Me.txtCve.Focus()
        End If
    End Sub

#End Region

#Region "Procedimientos "

    ''' <summary>
    ''' The view is sorted by aCve. grdPlu_Click and the automatic run in txtInv_KeyDown read codes
    ''' by row index from davPlu, so those indexes follow this order.
    ''' </summary>
    Private Sub Exhibe_Plu()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM vwPlu ORDER BY aCve"
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")

            ' The grid is bound to the table's DefaultView. Any filter or sort later applied to
            ' davPlu also changes what the grid shows and which row each index points to.
            If dasPlu Is Nothing Then
            Else
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                Me.grdPlu.DataSource = davPlu
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        ' The record count is shown after the Try block, so it is set after the connection has
        ' been closed.
        Me.lblReg.Text = davPlu.Count.ToString
        Reasignar_NombreLargo()
    End Sub


    ''' <summary>
    ''' Reads one PdvPlu row by code and copies its values into the fields. Each value is also kept
    ''' in a matching Seg variable.
    ''' </summary>
    Private Sub Leer_Plu()
        Try
            ' bolExistePlu is cleared first and set only after every column has been read. An
            ' empty result or an exception therefore leaves it False, and Proceso_Cve treats the
            ' code as unknown.
            bolExistePlu = False
            Inicializar_VariablesSeg()
            Me.txtNomL.Text = ""

            ' Two hundred "0" characters are the default flag string. A row whose column 14 cannot
            ' be read as text also gets this value.
            strVecPlu = StrDup(200, "0")

            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' Columns are read by ordinal: 1 long name, 2 short name, 4 and 15 inventory, 5
            ' modifier, 14 flag string, 16 IVA board, and 17 to 25 prices 1 to 9.
            strPlu = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(Me.txtCve.Text)
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            darPlu = cmdPlu.ExecuteReader

            If darPlu.HasRows Then
                If darPlu.Read Then
                    Try : strNomLx = darPlu.GetString(1).Trim() : Catch ex As Exception : strNomLx = "" : End Try
                    Me.txtNomL.Text = strNomLx : strNomLSeg = strNomLx

                    Try : strNomCx = darPlu.GetString(2).Trim() : Catch ex As Exception : strNomCx = "" : End Try
                    Me.txtNomC.Text = strNomCx : strNomCSeg = strNomCx

                    ' Each price is read as a decimal, formatted to two places, converted back and
                    ' shown in the same format. For example, 12.5 is shown as "12.50". A NULL or
                    ' non-decimal column raises an exception and gives 0.
                    Try : decPre1 = Format(darPlu.GetDecimal(17), "##0.00").ToString() : Catch ex As Exception : decPre1 = 0 : End Try
                    Me.txtPre1.Text = Format(decPre1, "##0.00").ToString() : decP1Seg = decPre1

                    Try : strInvx = darPlu.GetString(4).Trim() : Catch ex As Exception : strInvx = "" : End Try
                    Me.txtInv.Text = strInvx : strInvSeg = strInvx

                    ' The modifier column sets the checkbox only for "0" or "1". Any other text
                    ' leaves the checkbox unchanged, but that text is still stored in strModSeg.
                    Try : strMod = darPlu.GetString(5).Trim() : Catch ex As Exception : strMod = "0" : End Try
                    Select Case strMod
                        Case "0" : Me.chkMod.Checked = False
                        Case "1" : Me.chkMod.Checked = True
                    End Select
                    strModSeg = strMod

                    Try : decPre2 = Format(darPlu.GetDecimal(18), "##0.00").ToString() : Catch ex As Exception : decPre2 = 0 : End Try
                    Me.txtPre2.Text = Format(decPre2, "##0.00").ToString() : decP2Seg = decPre2

                    Try : decPre3 = Format(darPlu.GetDecimal(19), "##0.00").ToString() : Catch ex As Exception : decPre3 = 0 : End Try
                    Me.txtPre3.Text = Format(decPre3, "##0.00").ToString() : decP3Seg = decPre3

                    Try : decPre4 = Format(darPlu.GetDecimal(20), "##0.00").ToString() : Catch ex As Exception : decPre4 = 0 : End Try
                    Me.txtPre4.Text = Format(decPre4, "##0.00").ToString() : decP4Seg = decPre4

                    Try : decPre5 = Format(darPlu.GetDecimal(21), "##0.00").ToString() : Catch ex As Exception : decPre5 = 0 : End Try
                    Me.txtPre5.Text = Format(decPre5, "##0.00").ToString : decP5Seg = decPre5

                    Try : decPre6 = Format(darPlu.GetDecimal(22), "##0.00").ToString() : Catch ex As Exception : decPre6 = 0 : End Try
                    Me.txtPre6.Text = Format(decPre6, "##0.00").ToString : decP6Seg = decPre6

                    Try : decPre7 = Format(darPlu.GetDecimal(23), "##0.00").ToString() : Catch ex As Exception : decPre7 = 0 : End Try
                    Me.txtPre7.Text = Format(decPre7, "##0.00").ToString : decP7Seg = decPre7

                    Try : decPre8 = Format(darPlu.GetDecimal(24), "##0.00").ToString() : Catch ex As Exception : decPre8 = 0 : End Try
                    Me.txtPre8.Text = Format(decPre8, "##0.00").ToString : decP8Seg = decPre8

                    Try : decPre9 = Format(darPlu.GetDecimal(25), "##0.00").ToString() : Catch ex As Exception : decPre9 = 0 : End Try
                    Me.txtPre9.Text = Format(decPre9, "##0.00").ToString : decP9Seg = decPre9

                    Try : strVecPlu = darPlu.GetString(14) : Catch ex As Exception : strVecPlu = StrDup(200, "0") : End Try
                    Exhibir_VecPlu()

                    Try : intInv = darPlu.GetInt32(15) : Catch ex As Exception : intInv = 0 : End Try
                    Me.txtInv.Text = Format(intInv, "##0") : intInvSeg = intInv

                    Try : strTabIva = darPlu.GetString(16) : Catch ex As Exception : strTabIva = "0" : End Try
                    Me.txtTabIva.Text = strTabIva : strTabIvaSeg = strTabIva

                    bolExistePlu = True
                End If
            Else
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPlu.Dispose()
            dapPlu.Dispose()
            ' The reader is closed before the connection. darPlu may be Nothing if ExecuteReader
            ' was never reached.
            If Not darPlu Is Nothing Then darPlu.Close()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    Private Sub Exhibir_VecPlu()
        'FamVar2/Orden . Pos1
        Select Case Mid(strVecPlu, 1, 1)
            Case "0"
            Case "1"
        End Select

        'FamVar3/Excluir . Pos2
        Select Case Mid(strVecPlu, 2, 1)
            Case "0"
            Case "1"
        End Select

        'FamVar4/Obligar Cantidad . Pos3
        Select Case Mid(strVecPlu, 3, 1)
            Case "0"
            Case "1"
        End Select

        'FamVac1/Obligar Mensaje . Pos4
        Select Case Mid(strVecPlu, 4, 1)
            Case "0"
            Case "1"
        End Select

        'FamVac2/Obligar Vendedor . Pos5
        Select Case Mid(strVecPlu, 5, 1)
            Case "0"
            Case "1"
        End Select

        'FamVar5/Ocultar Regalo . Pos6
        Select Case Mid(strVecPlu, 6, 1)
            Case "0"
            Case "1"
        End Select

        'FamFun3/Observaciones . Pos9
        Select Case Mid(strVecPlu, 9, 1)
            Case "0"
            Case "1"
        End Select

        'FamFun5/Precio Libre . Pos11
        Select Case Mid(strVecPlu, 11, 1)
            Case "0"
            Case "1"
        End Select

        'FamFun6/Descuento . Pos12
        Select Case Mid(strVecPlu, 12, 1)
            Case "0"
            Case "1"
        End Select

        'FamFun7/Cambiar Precio . Pos13
        Select Case Mid(strVecPlu, 13, 1)
            Case "0"
            Case "1"
        End Select

        'Plu de Recargas de tiempo aire
        Select Case Mid(strVecPlu, 14, 1) '. Pos14
            Case "0"
            Case "1"
        End Select

        'Plu para captura de desglose
        Select Case Mid(strVecPlu, 15, 1) '. Pos15
            Case "0"
            Case "1"
        End Select

        'Plu de pagos de servicios
        Select Case Mid(strVecPlu, 16, 1) '. Pos16
            Case "0"
            Case "1"
        End Select

        'Plu de guardada automatica en tablero
        Select Case Mid(strVecPlu, 17, 1) '. Pos17
            Case "0"
            Case "1"
        End Select
    End Sub

    ''' <summary>
    ''' Looks up a board by code from txtTab and shows its name from column 1 in lblTab.
    ''' bolExisteTab stays False unless a row is read, and txtTab_TextChanged uses it to show or
    ''' clear the error.
    ''' </summary>
    Private Sub Leer_Tablero()
        Try
            bolExisteTab = False
            Me.lblTab.Text = ""
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()

            strTab = "SELECT * FROM PdvTbt WHERE PdvTbt_Cve = " & PreparaStr(Me.txtTab.Text)
            cmdTab = New SqlCommand(strTab, cnnBDTab)
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDTab)
            darTab = cmdTab.ExecuteReader

            If darTab.HasRows Then
                If darTab.Read Then
                    Try : Me.lblTab.Text = darTab.GetString(1).Trim() : Catch ex As Exception : Me.lblTab.Text = "" : End Try
                    bolExisteTab = True
                End If
            Else
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdTab.Dispose()
            dapTab.Dispose()
            If Not darTab Is Nothing Then darTab.Close()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' If ValidaDesc fails, nothing is written and focus returns to the long name.
    ''' </summary>
    Private Sub Proceso_grabar()
        If ValidaDesc() = False Then : Me.txtNomL.Focus() : Exit Sub : End If

        ' Asignar_Campos must run before the UPDATE text is built, because it turns the field text
        ' into decPre1 to decPre9 and strMod.
        Asignar_Campos()

        Try
            ' strMod is copied to strModX here, and Actualizar_ModificadorPluTableros sends
            ' strModX to the board rows after the price update.
            strModX = strMod
            ' Only the nine prices are written to PdvPlu. The names, inventory and IVA board
            ' collected by Asignar_Campos are not part of this statement.
            strPlu = "UPDATE PdvPlu SET PdvPlu_Prk1 = " & PreparaStr(decPre1) & " ,PdvPlu_Prk2 = " & PreparaStr(decPre2) & " ,PdvPlu_Prk3 = " & PreparaStr(decPre3) & " ,PdvPlu_Prk4 = " & PreparaStr(decPre4) & " ,PdvPlu_Prk5 = " & PreparaStr(decPre5) & " ,PdvPlu_Prk6 = " & PreparaStr(decPre6) & " ,PdvPlu_Prk7 = " & PreparaStr(decPre7) & " ,PdvPlu_Prk8 = " & PreparaStr(decPre8) & " ,PdvPlu_Prk9 = " & PreparaStr(decPre9) & " WHERE PdvPlu_Cve = " & PreparaStr(Me.txtCve.Text)
            dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
            strDatos = strPlu
            Actualiza_datos()
            Verificar_CambiosSeg()

            ' A security record is added only when Verificar_CambiosSeg sets bolCamSeg. The
            ' activity text uses whatever strMsg holds at this point.
            If bolCamSeg Then
                Asignar_VecSeg()
                strTipo = "M"
                strActividad = "Modificación Plu:  " & strMsg
                Registra_seguridad()
            End If
            Actualizar_ModificadorPluTableros()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTab.Dispose()
        End Try
        ' Inicializar_Campos runs after the Try block, so the fields are reset whether or not the
        ' update succeeded.
        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Converts field text into the module variables by implicit conversion. Text that cannot
    ''' convert, such as "" or letters, gives 0. For example, a blank txtPre4 saves a price of 0 for
    ''' slot 4.
    ''' </summary>
    Private Sub Asignar_Campos()
        Try : strNomLx = Me.txtNomL.Text.Trim() : Catch ex As Exception : strNomLx = "" : End Try

        Try : strNomCx = Me.txtNomC.Text.Trim() : Catch ex As Exception : strNomCx = "" : End Try

        Try : decPre1 = Me.txtPre1.Text : Catch ex As Exception : decPre1 = 0 : End Try

        Try : strTabMod = Me.txtTab.Text : Catch ex As Exception : strTabMod = "" : End Try

        If Me.chkMod.Checked = True Then : strMod = "1" : Else : strMod = "0" : End If

        Try : decPre2 = Me.txtPre2.Text : Catch ex As Exception : decPre2 = 0 : End Try
        Try : decPre3 = Me.txtPre3.Text : Catch ex As Exception : decPre3 = 0 : End Try
        Try : decPre4 = Me.txtPre4.Text : Catch ex As Exception : decPre4 = 0 : End Try
        Try : decPre5 = Me.txtPre5.Text : Catch ex As Exception : decPre5 = 0 : End Try
        Try : decPre6 = Me.txtPre6.Text : Catch ex As Exception : decPre6 = 0 : End Try
        Try : decPre7 = Me.txtPre7.Text : Catch ex As Exception : decPre7 = 0 : End Try
        Try : decPre8 = Me.txtPre8.Text : Catch ex As Exception : decPre8 = 0 : End Try
        Try : decPre9 = Me.txtPre9.Text : Catch ex As Exception : decPre9 = 0 : End Try

        ' Inventory uses the same rule: "" or text too large for an Integer becomes 0.
        Try : intInv = Me.txtInv.Text : Catch ex As Exception : intInv = 0 : End Try
        Try : strTabIva = Me.txtTabIva.Text : Catch ex As Exception : strTabIva = "0" : End Try

        Actualizar_VecPlu()
    End Sub

    Private Sub Actualizar_VecPlu()
    End Sub

    ''' <summary>
    ''' Copies the PLU's modifier flag to every PdvTbc row whose PdvTbc_Plu matches the current
    ''' code. This keeps those rows in step with the checkbox read back at save time.
    ''' </summary>
    Private Sub Actualizar_ModificadorPluTableros()
        strPlu = "UPDATE PdvTbc SET PdvTbc_Mod = " & PreparaStr(strModX) & " WHERE PdvTbc_Plu = " & PreparaStr(Me.txtCve.Text)
        dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
        strDatos = strPlu
        Actualiza_datos()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then deletes the PdvPlu row for the current code and records a "B"
    ''' security entry. The second button is the default, so pressing Enter at the prompt answers
    ''' No.
    ''' </summary>
    Private Sub Proceso_Borrar()
        Beep()

        Respuesta = MessageBox.Show("¿ Desea borrar el PLU " & Me.txtCve.Text & " " & Me.txtNomL.Text.Trim() & " ?" & Chr(13) & Chr(13) & "Confirmar...", "Borrar PLU...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        ' DialogResult.Yes and MsgBoxResult.Yes share the value 6, so this comparison matches a
        ' Yes click.
        If Respuesta = MsgBoxResult.Yes Then
            strPlu = "DELETE PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(Me.txtCve.Text)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDPlu)
            strDatos = strPlu : Actualiza_datos()
            ''PARA SEGURIDAD**
            strMsg = Me.txtCve.Text
            strTipo = "B"
            strActividad = "Borrar Plu:  " & strMsg
            Registra_seguridad()
            Beep()
        End If
    End Sub

#End Region

End Class
