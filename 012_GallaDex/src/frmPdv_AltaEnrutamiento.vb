' Form code for maintaining records that tie a point-of-sale terminal and a PLU to a main printer,
' an optional second printer and up to five additional printers. Loader methods read database
' views into DataSets and DataViews: Exhibe_Cdx binds the vwRef view to the grid and fills the
' counters, and the other loaders keep lookup views in memory. Filter text boxes rebuild the grid
' view's RowFilter through Ejecuta_Proceso, but only once the shared bLoad flag is false. Printer
' boxes are zero-padded to three digits and looked up through Leer_Impresora, which reports back
' in the shared bolExiste. Menu items and buttons are enabled from "1" characters in modOpciones.
Imports System.Data.SqlClient

Partial Public Class frmPdv_AltaEnrutamiento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads vwRef into table "tabCdx", binds the grid to that table's DefaultView, then updates
    ''' the total, difference and record-count labels and calls Reasignar_NombreLargo last, after
    ''' the grid already holds the new data.
    ''' </summary>
    Private Sub Exhibe_Cdx()
        'consultar 
        Try

            'initialize the DataSet, in case it is already populated
            dasCdx.Clear()
            'open the connection
            cnnBDOpeCdx.ConnectionString = modstrcnnBDPdv
            cnnBDOpeCdx.Open()
            'recuperar conceptos de 
            strCdx = "SELECT * FROM " & "vwRef" & _
             " ORDER BY aPos, aPlu"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")

            datCdx = dasCdx.Tables("tabCdx")

            If dasCdx IsNot Nothing Then
                'Construct the DataView object
                davCdx = New DataView

                ' The grid and Ejecuta_Proceso both work on this same view object, so a RowFilter
                ' set later narrows what the grid shows without querying again.
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                'bind the grid control
                grdCdx.DataSource = davCdx
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
        ' A fresh table's default view has no RowFilter, so right after loading this is the full
        ' row count.
        lblTot.Text = davCdx.Count
        ' Val turns non-numeric text into 0. Example: 120 rows with lblTint showing "100" gives a
        ' difference of 20.
        lblDif.Text = (Val(lblTot.Text) - Val(lblTint.Text)).ToString
        lblReg.Text = davCdx.Count.ToString

        Reasignar_NombreLargo()
    End Sub
    ''' <summary>
    ''' Runs whatever statement is already in strPlus, so the caller must set strPlus first. The
    ''' result is kept in davPlus and is not bound to any control.
    ''' </summary>
    Private Sub Cargar_plus()
        'consultar 
        Try

            'initialize the DataSet, in case it is already populated
            dasPlus.Clear()
            'open the connection
            cnnBDPdvPlus.ConnectionString = modstrcnnBDPdv
            cnnBDPdvPlus.Open()
            'recuperar 
            dapPlus.SelectCommand = New SqlClient.SqlCommand(strPlus, cnnBDPdvPlus)
            dasPlus = New DataSet
            dapPlus.Fill(dasPlus, "tabPlus")
            datPlus = dasPlus.Tables("tabPlus")
            If dasPlus IsNot Nothing Then
                'Construct the DataView object
                davPlus = New DataView
                davPlus = dasPlus.Tables("tabPlus").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlus.Dispose()
            dasPlus.Dispose()
            cnnBDPdvPlus.Close()
            cnnBDPdvPlus.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads vwPos ordered by aCve into davPos and shows its row count in lblPos2.
    ''' </summary>
    Private Sub Cargar_Pos()
        'consultar 
        Try

            'initialize the DataSet, in case it is already populated
            dasPos.Clear()
            'open the connection
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            'recuperar conceptos de 
            strPos = "SELECT * FROM " & "vwPos " & _
             " ORDER BY aCve"
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dasPos = New DataSet
            dapPos.Fill(dasPos, "tabPos")

            datPos = dasPos.Tables("tabPos")

            If dasPos IsNot Nothing Then
                'Construct the DataView object
                davPos = New DataView

                davPos = dasPos.Tables("tabPos").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
        ' This runs after the Finally block, so it also runs when the query failed.
        lblPos2.Text = davPos.Count.ToString

    End Sub
    ''' <summary>
    ''' Loads vwRef a second time, ordered by aCve, into davRef. This copy is separate from the
    ''' grid's davCdx, so filtering the grid does not affect it.
    ''' </summary>
    Private Sub Cargar_TabRef()
        'consultar 
        Try

            'initialize the DataSet, in case it is already populated
            dasRef.Clear()
            'open the connection
            cnnBDRef.ConnectionString = modstrcnnBDPdv
            cnnBDRef.Open()
            'recuperar conceptos de 
            strRef = "SELECT * FROM " & "vwRef" & _
             " ORDER BY aCve"
            dapRef.SelectCommand = New SqlClient.SqlCommand(strRef, cnnBDRef)
            dasRef = New DataSet
            dapRef.Fill(dasRef, "tabRef")

            datRef = dasRef.Tables("tabRef")

            If dasRef IsNot Nothing Then
                'Construct the DataView object
                davRef = New DataView
                davRef = dasRef.Tables("tabRef").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRef.Dispose()
            dasRef.Dispose()
            cnnBDRef.Close()
            cnnBDRef.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' strDatos must hold the complete statement before this call. Errors are raised to the
    ''' caller, which shows them.
    ''' </summary>
    Private Sub Actualiza_datos()
        'actualizar datos en la base 
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack trace. The Finally
            ' block still disposes the command and closes the connection before the caller sees
            ' the error.
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills MsgErr slots 0 to 7. It must run before any validator reads a slot; ValidaDesc, for
    ''' example, uses slot 0.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
    ''' <summary>
    ''' Fails on empty text or on text that starts with a space: "  abc" fails and "abc " passes. It
    ''' sets the ErrorProv message on failure and clears it on success.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = Space(1) Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDesc, "")
            Return True
        End If
    End Function
    ''' <summary>
    ''' The main printer is required, and the second and the five additional printers are checked
    ''' only when filled. Each filled box is left-padded with zeros to three characters before the
    ''' lookup: "7" becomes "007". The method returns False at the first printer Leer_Impresora does
    ''' not find, so later boxes are left unchecked.
    ''' </summary>
    Private Function ValidaEnruta() As Boolean

        'validar impresor
        If Len(txtImp.Text) <> Nothing Then
            txtImp.Text = StrDup(3 - Len(txtImp.Text), "0") & txtImp.Text
            strImpX = txtImp.Text
            ' Leer_Impresora reads the code from strImpX and reports the result in bolExiste, so
            ' strImpX must be set first.
            Leer_Impresora()
            bolExisteImp = bolExiste
            If bolExisteImp = False Then
                Return False
            End If
        Else
            Beep()
            ' An empty main printer fails validation right away and blanks the printer name label.
            ErrorProv.SetError(txtImp, "Debe asignar impresor")
            lblImp.Text = ""
            Return False
        End If
        ErrorProv.SetError(txtImp, "")

        'validar impresor2
        If Len(txtImp2.Text) <> Nothing Then
            txtImp2.Text = StrDup(3 - Len(txtImp2.Text), "0") & txtImp2.Text
            strImpX = txtImp2.Text
            Leer_Impresora()
            bolExisteImp = bolExiste
            If bolExisteImp = False Then
                lblImp2.Text = ""
                Return False
            End If
        End If
        ErrorProv.SetError(txtImp2, "")

        'validar impresor adicional
        If Len(txtImpA1.Text) <> Nothing Then
            txtImpA1.Text = StrDup(3 - Len(txtImpA1.Text), "0") & txtImpA1.Text
            strImpX = txtImpA1.Text
            ' The additional printers also copy their code into strImpSel before the lookup, which
            ' the main printers do not.
            strImpSel = strImpX
            Leer_Impresora()
            If bolExiste = False Then
                Return False
            End If
        End If
        ErrorProv.SetError(txtImpA1, "")

        'validar impresor adicional
        If Len(txtImpA2.Text) <> Nothing Then
            txtImpA2.Text = StrDup(3 - Len(txtImpA2.Text), "0") & txtImpA2.Text
            strImpX = txtImpA2.Text
            strImpSel = strImpX
            Leer_Impresora()
            If bolExiste = False Then
                Return False
            End If
        End If
        ErrorProv.SetError(txtImpA2, "")

        'validar impresor adicional
        If Len(txtImpA3.Text) <> Nothing Then
            txtImpA3.Text = StrDup(3 - Len(txtImpA3.Text), "0") & txtImpA3.Text
            strImpX = txtImpA3.Text
            strImpSel = strImpX
            Leer_Impresora()
            If bolExiste = False Then
                Return False
            End If
        End If
        ErrorProv.SetError(txtImpA3, "")

        'validar impresor adicional
        If Len(txtImpA4.Text) <> Nothing Then
            txtImpA4.Text = StrDup(3 - Len(txtImpA4.Text), "0") & txtImpA4.Text
            strImpX = txtImpA4.Text
            strImpSel = strImpX
            Leer_Impresora()
            If bolExiste = False Then
                Return False
            End If
        End If
        ErrorProv.SetError(txtImpA4, "")

        'validar impresor adicional
        If Len(txtImpA5.Text) <> Nothing Then
            txtImpA5.Text = StrDup(3 - Len(txtImpA5.Text), "0") & txtImpA5.Text
            strImpX = txtImpA5.Text
            strImpSel = strImpX
            Leer_Impresora()
            If bolExiste = False Then
                Return False
            End If
        End If
        ErrorProv.SetError(txtImpA5, "")

        ' Reached only when every filled printer box was found.
        Return True


    End Function
    ''' <summary>
    ''' Fields are enabled only when the terminal, the PLU and the main printer all have text. Any
    ''' one empty box disables them.
    ''' </summary>
    Private Sub Verifica_botones()
        If (Len(txtPos.Text) <> 0 And Len(txtPlu.Text) <> 0) And Len(txtImp.Text) <> 0 Then
            ActivarInactivar_campos(True)
        Else
            ActivarInactivar_campos(False)
        End If
    End Sub
    ''' <summary>
    ''' The PLU's length sets the caption. Lengths 1 to 3 show a category level in red, and 0, 4 and
    ''' 5 show "Plu" in black. Longer text matches no Case and leaves the caption as it was.
    ''' </summary>
    Private Sub Titulo_plu()

        Select Case Len(txtPlu.Text)

            Case 0
                lblTitPlu.Text = "Plu"
                lblTitPlu.ForeColor = Color.Black

                'super 1
            Case 1
                lblTitPlu.Text = "SUPERCATEGORIA"
                lblTitPlu.ForeColor = Color.Red

                'mega 2
            Case 2
                lblTitPlu.Text = "CATEGORIA"
                lblTitPlu.ForeColor = Color.Red

                'grupo 3
            Case 3
                lblTitPlu.Text = "SUBCATEGORIA"
                lblTitPlu.ForeColor = Color.Red

                'plu
            Case 4
                lblTitPlu.Text = "Plu"
                lblTitPlu.ForeColor = Color.Black

                'plu
            Case 5
                lblTitPlu.Text = "Plu"
                lblTitPlu.ForeColor = Color.Black

        End Select
    End Sub
    ''' <summary>
    ''' Doubles each single quote and wraps the trimmed text in quotes. Example: "O'Hara " becomes
    ''' 'O''Hara'. Blank text returns an unquoted NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'la función regresa la cadena con comillas sencillas a ambos lados
        'para conformar un string de selección
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' With intMensaje 1 the Yes/No answer is stored in Respuesta for the caller. With 2 only a
    ''' notice is shown. Any other value shows nothing and leaves Respuesta unchanged.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                'msg de confirmacion 
                Respuesta = MessageBox.Show("¿ Desea borrar el registro ?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                'msg de no se puede borrar por que está relacionado 
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
    ''' <summary>
    ''' Uses cnnBDPdv exactly as it is, without opening or closing it, so the caller must open the
    ''' connection first and close it afterwards. This lets several statements run on one open
    ''' connection. Errors are shown here and are not passed to the caller.
    ''' </summary>
    Private Sub Actualiza_datos2()
        'actualizar datos
        Try
            cmdDatos = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Removes single quotes instead of escaping them: "O'Hara" becomes "OHara". Blank text returns
    ''' the bare word NULL.
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String
        'la función regresa la cadena sin comillas sencillas
        'Se indica NULL cuando el campo está vacío
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "")
            Return strValor.Trim
        End If
    End Function
    ''' <summary>
    ''' Opens and closes the connection like Actualiza_datos, but shows the error here instead of
    ''' passing it to the caller. The message uses the legacy Err object's number and description.
    ''' </summary>
    Private Sub Actualiza_datosOpe()
        'actualizar datos 
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' intMax must be set before this call. With Step 1, each PerformStep moves the bar one unit
    ''' from 0 toward intMax.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Checking the box enables delete and changes the tooltip to whole-table deletion. Unchecking
    ''' disables delete whatever the row count.
    ''' </summary>
    Private Sub chkBorTabRef_CheckedChanged(sender As Object, e As EventArgs) Handles chkBorTabRef.CheckedChanged
        If chkBorTabRef.Checked = True Then
            CortarToolStripButton.Enabled = True
            CortarToolStripButton.ToolTipText = "Borrar toda la tabla de referencia"
        Else
            CortarToolStripButton.Enabled = False
            CortarToolStripButton.ToolTipText = "Borrar"
        End If
    End Sub
    ''' <summary>
    ''' Refilters on every keystroke. The bLoad check keeps text set while the form loads from
    ''' triggering a filter.
    ''' </summary>
    Private Sub txtPosF_TextChanged(sender As Object, e As EventArgs) Handles txtPosF.TextChanged
        If bLoad = False Then  'no se está cargando el formulario
            Procesa_grid()
        End If
    End Sub
    Private Sub txtPluF_TextChanged(sender As Object, e As EventArgs) Handles txtPluF.TextChanged
        If bLoad = False Then  'no se está cargando el formulario
            Procesa_grid()
        End If
    End Sub
    Private Sub txtImpF_TextChanged(sender As Object, e As EventArgs) Handles txtImpF.TextChanged
        If bLoad = False Then  'no se está cargando el formulario
            Procesa_grid()
        End If
    End Sub
    Private Sub txtImpF2_TextChanged(sender As Object, e As EventArgs) Handles txtImpF2.TextChanged
        If bLoad = False Then  'no se está cargando el formulario
            Procesa_grid()
        End If
    End Sub
    ''' <summary>
    ''' Ejecuta_Proceso already applies the filter and sets the count. Rebinding here makes sure the
    ''' grid shows davCdx.
    ''' </summary>
    Private Sub Procesa_grid()
        'ejecutar proceso
        Ejecuta_Proceso()
        'ver que muestre el grid, establece la fuente de datos
        grdCdx.DataSource = davCdx
        'mostrar registros
        lblReg.Text = (davCdx.Count.ToString)
    End Sub
    ''' <summary>
    ''' Builds one LIKE clause per filter box, joins only the non-empty ones with AND, and assigns
    ''' the result to davCdx.RowFilter. The trailing * makes each clause a prefix match. Example:
    ''' txtPosF "01" and txtImpF "5" give (aPos LIKE '01*') AND (aImp LIKE '5*'). When every box is
    ''' empty the filter becomes "" and all rows show.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        'Preparar las cadenas de filtrado
        strFilPos = "(aPos LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtPosF.Text) & "*") & ")"
        strFilPlu = "(aPlu LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtPluF.Text) & "*") & ")"
        strFilImp = "(aImp LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtImpF.Text) & "*") & ")"
        strFilImp2 = "(aImp2 LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtImpF2.Text) & "*") & ")"
        ' DataView SUBSTRING counts from 1. The five additional printers are read as
        ' three-character slices of aVecImp starting at 1, 6, 11, 16 and 21, that is, five
        ' characters apart.
        strFilIa1 = "(SUBSTRING(aVecImp, 1, 3) LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtIa1.Text) & "*") & ")"
        strFilIa2 = "(SUBSTRING(aVecImp, 6, 3) LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtIa2.Text) & "*") & ")"
        strFilIa3 = "(SUBSTRING(aVecImp, 11, 3) LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtIa3.Text) & "*") & ")"
        strFilIa4 = "(SUBSTRING(aVecImp, 16, 3) LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtIa4.Text) & "*") & ")"
        strFilIa5 = "(SUBSTRING(aVecImp, 21, 3) LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtIa5.Text) & "*") & ")"

        'Inicializar la cadena de filtrado
        strFiltro = ""
        'Primer filtro: Combinar cadenas de acuerdo a selecciones
        If txtPosF.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilPos
            Else
                strFiltro = strFiltro & " AND " & strFilPos
            End If
        End If
        If txtPluF.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilPlu
            Else
                strFiltro = strFiltro & " AND " & strFilPlu
            End If
        End If

        If txtImpF.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilImp
            Else
                strFiltro = strFiltro & " AND " & strFilImp
            End If
        End If
        If txtImpF2.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilImp2
            Else
                strFiltro = strFiltro & " AND " & strFilImp2
            End If
        End If


        If txtIa1.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIa1
            Else
                strFiltro = strFiltro & " AND " & strFilIa1
            End If
        End If
        If txtIa2.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIa2
            Else
                strFiltro = strFiltro & " AND " & strFilIa2
            End If
        End If
        If txtIa3.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIa3
            Else
                strFiltro = strFiltro & " AND " & strFilIa3
            End If
        End If
        If txtIa4.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIa4
            Else
                strFiltro = strFiltro & " AND " & strFilIa4
            End If
        End If
        If txtIa5.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIa5
            Else
                strFiltro = strFiltro & " AND " & strFilIa5
            End If
        End If
        '         Aplicar filtrado final a la tabla
        davCdx.RowFilter = strFiltro

        'Mostrar registros
        lblReg.Text = (davCdx.Count.ToString)

    End Sub
    ''' <summary>
    ''' strTipo and strActividad must be set before this call. The user number, user name and those
    ''' two values are copied into claRegSeg before it records the entry.
    ''' </summary>
    Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub
    ''' <summary>
    ''' Delete is offered only while the filtered view shows at least one row.
    ''' </summary>
    Private Sub Verificar_Borrar()
        If davCdx.Count = 0 Then
            CortarToolStripButton.Enabled = False 'no permitir borrar
        Else
            CortarToolStripButton.Enabled = True 'permitir borrar
        End If

    End Sub
    ''' <summary>
    ''' mStaRep is 0 while the lookup dialog is open and 1 after it closes. The chosen code comes
    ''' back in mCvePos, and an empty code means nothing was chosen. Setting txtPosF.Text raises its
    ''' TextChanged event, which refilters the grid.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        'buscar una pos
        Dim CdxPos As New frmPdv_ConsultarPos
        mStaRep = 0
        CdxPos.ShowDialog()
        mStaRep = 1
        CdxPos.Dispose()

        If mCvePos = "" Then
            txtPosF.Focus()
        Else
            txtPosF.Text = mCvePos
            txtPluF.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Besides filling the filter box, the chosen PLU is stored in strCvePlu and Proceso_plu runs
    ''' before focus moves to the printer filter.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        'buscar un plu
        Dim CdxPlu As New frmPdv_ConsultarPlu
        mStaRep = 0
        CdxPlu.ShowDialog()
        mStaRep = 1
        CdxPlu.Dispose()

        If mCvePlu = "" Then
            txtPluF.Focus()
        Else
            txtPluF.Text = mCvePlu
            strCvePlu = mCvePlu
            Proceso_plu()
            txtImpF.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Uses the same printer dialog and the shared mCveImp as ToolStripMenuItem7, but fills the
    ''' second printer filter.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        'imp2
        Dim CdxImp = New frmPdv_ConsultarImp
        mStaRep = 0
        CdxImp.ShowDialog()
        mStaRep = 1
        CdxImp.Dispose()

        If mCveImp = "" Then
            txtImpF2.Focus()
        Else
            txtImpF2.Text = mCveImp
            txtImpF2.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Fills the first printer filter and then moves focus to the second one.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        'imp
        Dim CdxImp = New frmPdv_ConsultarImp
        mStaRep = 0
        CdxImp.ShowDialog()
        mStaRep = 1
        CdxImp.Dispose()

        If mCveImp = "" Then
            txtImpF.Focus()
        Else
            txtImpF.Text = mCveImp
            txtImpF2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Slots 1 to 12 of ctrlMenu line up with the intJ values in Autoriza_Opciones. Slot 0 is not
    ''' filled here.
    ''' </summary>
    Private Sub Carga_controles()

        'Pos
        ctrlMenu(1) = ConsultarTerminalesPOSToolStripMenuItem
        ctrlMenu(2) = AltaDeTerminalesPOSToolStripMenuItem
        'plus
        ctrlMenu(3) = ConsultarPlusToolStripMenuItem
        ctrlMenu(4) = AlToolStripMenuItem
        'imppresoras
        ctrlMenu(5) = ConsultarImpresorasToolStripMenuItem
        ctrlMenu(6) = AltaDeImpToolStripMenuItem
        ctrlMenu(7) = ConImp2
        ctrlMenu(8) = AltImp2
        ctrlMenu(9) = ToolStripMenuItem1
        ctrlMenu(10) = ToolStripMenuItem4
        ctrlMenu(11) = ToolStripMenuItem7
        ctrlMenu(12) = ToolStripMenuItem9
    End Sub
    ''' <summary>
    ''' Each slot is mapped to a character position in modOpciones. intJ and intAut are shared
    ''' fields that Autoriza_opcion reads, so both must be set before each call. Values of intJ
    ''' above 12 match no Case and change nothing.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        'Autorizar opciones del menú principal
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 24 'pos
                    Autoriza_opcion()
                Case 2, 9
                    intAut = 11 'ict
                    Autoriza_opcion()
                Case 3, 10
                    intAut = 20  'aplu o cdx
                    Autoriza_opcion()

                Case 4
                    intAut = 1
                    Autoriza_opcion()

                Case 5, 7, 11, 12
                    intAut = 25 'ict
                    Autoriza_opcion()

                Case 6, 8
                    intAut = 13
                    Autoriza_opcion()

            End Select
        Next intJ
    End Sub

    ''' <summary>
    ''' Example: when intAut is 24, Mid takes the 24th character, and only "1" enables
    ''' ctrlMenu(intJ). A modOpciones shorter than 24 characters gives "" and so disables the item.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then 'aut ape
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Only a "1" at position 49 of modOpciones enables SustituirToolStripButton1.
    ''' </summary>
    Private Sub Autoriza_botones()
        'Intercambia
        If Mid(modOpciones, 49, 1) = "1" Then
            SustituirToolStripButton1.Enabled = True
        Else
            SustituirToolStripButton1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down pads the code with zeros to three characters ("7" becomes "007") and moves to
    ''' txtImpA2. An empty box keeps the focus. The padding changes Text and so raises
    ''' txtImpA1_TextChanged.
    ''' </summary>
    Private Sub txtImpA1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtImpA1.KeyDown
        'oprima enter o bajar para pasar al siguiente control
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtImpA1.Text) <> Nothing Then
                txtImpA1.Text = StrDup(3 - Len(txtImpA1.Text), "0") & txtImpA1.Text
                txtImpA2.Focus()
            Else
                txtImpA1.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so that navigation is left to KeyDown. Only characters
    ''' Char.IsNumber accepts and control keys such as Backspace reach the box.
    ''' </summary>
    Private Sub txtImpA1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImpA1.KeyPress
        'impidir enter y tab
        If e.KeyChar = Chr(Keys.Return) _
            Or e.KeyChar = Chr(Keys.Tab) _
            Or e.KeyChar = Chr(Keys.Escape) Then


            ' impedir el enter y tab
            e.Handled = True
        Else
            ' permitir solo números
            If Char.IsNumber(e.KeyChar) _
                Or Char.IsControl(e.KeyChar) Then
                ' permitir
            Else
                ' impedir el resto de teclas
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Validates once the text reaches MaxLength. A known printer sets intImp to 3, the slot
    ''' ValidaImp checks for a duplicate on this PLU. A duplicate disables Save and keeps focus
    ''' here; otherwise Save is enabled and focus moves to txtImpA2. An unknown printer shows an
    ''' error and leaves the Save state unchanged.
    ''' </summary>
    Private Sub txtImpA1_TextChanged(sender As Object, e As EventArgs) Handles txtImpA1.TextChanged
        If bLoad = False Then
            'ver si esta iniciando el formulario
            'oprimir enter o bajo
            If Len(txtImpA1.Text) = txtImpA1.MaxLength Then
                strImpX = txtImpA1.Text
                strImpSel = strImpX
                'validar
                Leer_Impresora()
                If bolExiste = True Then
                    ' intImp is shared state that ValidaImp reads, so it must be set before that
                    ' call.
                    intImp = 3
                    If ValidaImp() = False Then
                        Beep()
                        ErrorProv.SetError(txtImpA1, "El impresor ya está asignado para este PLU")
                        GuardarToolStripButton.Enabled = False
                        Return
                    Else
                        ErrorProv.SetError(txtImpA1, "")
                        GuardarToolStripButton.Enabled = True
                    End If
                    ErrorProv.SetError(txtImpA1, "")
                    txtImpA2.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtImpA1, "No existe impresora")
                    txtImpA1.Focus()
                End If

            End If


        End If
    End Sub
    ''' <summary>
    ''' Same padding and navigation as txtImpA1_KeyDown, moving on to txtImpA3.
    ''' </summary>
    Private Sub txtImpA2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtImpA2.KeyDown
        'oprima enter o bajar para pasar al siguiente control
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtImpA2.Text) <> Nothing Then
                txtImpA2.Text = StrDup(3 - Len(txtImpA2.Text), "0") & txtImpA2.Text
                txtImpA3.Focus()
            Else
                txtImpA2.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same key filtering as txtImpA1_KeyPress.
    ''' </summary>
    Private Sub txtImpA2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImpA2.KeyPress
        'impidir enter y tab
        If e.KeyChar = Chr(Keys.Return) _
            Or e.KeyChar = Chr(Keys.Tab) _
            Or e.KeyChar = Chr(Keys.Escape) Then


            ' impedir el enter y tab
            e.Handled = True
        Else
            ' permitir solo números
            If Char.IsNumber(e.KeyChar) _
                Or Char.IsControl(e.KeyChar) Then
                ' permitir
            Else
                ' impedir el resto de teclas
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same checks as txtImpA1_TextChanged, using intImp 4 for this slot and moving on to txtImpA3.
    ''' </summary>
    Private Sub txtImpA2_TextChanged(sender As Object, e As EventArgs) Handles txtImpA2.TextChanged
        If bLoad = False Then
            'ver si esta iniciando el formulario
            'oprimir enter o bajo
            If Len(txtImpA2.Text) = txtImpA2.MaxLength Then
                strImpX = txtImpA2.Text
                strImpSel = strImpX
                'validar
                Leer_Impresora()
                If bolExiste = True Then
                    intImp = 4
                    If ValidaImp() = False Then
                        Beep()
                        ErrorProv.SetError(txtImpA2, "El impresor ya está asignado para este PLU")
                        GuardarToolStripButton.Enabled = False
                        Return
                    Else
                        ErrorProv.SetError(txtImpA2, "")
                        GuardarToolStripButton.Enabled = True
                    End If

                    ErrorProv.SetError(txtImpA2, "")
                    txtImpA3.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtImpA2, "No existe impresora")
                    txtImpA2.Focus()
                End If

            End If
        End If

    End Sub
    ''' <summary>
    ''' Same padding and navigation, moving on to txtImpA4.
    ''' </summary>
    Private Sub txtImpA3_KeyDown(sender As Object, e As KeyEventArgs) Handles txtImpA3.KeyDown
        'oprima enter o bajar para pasar al siguiente control
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtImpA3.Text) <> Nothing Then
                txtImpA3.Text = StrDup(3 - Len(txtImpA3.Text), "0") & txtImpA3.Text
                txtImpA4.Focus()
            Else
                txtImpA3.Focus()
            End If
        End If
    End Sub

End Class
