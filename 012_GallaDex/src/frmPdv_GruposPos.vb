' Maintains groups of Pos: a group (PdvGpo key and description) is created, renamed or deleted,
' and Pos from the PdvPos catalog are assigned to it or removed from it through PdvGpp. Typing or
' clicking a group key runs Leer_Gpo, which sets bolExiste and unlocks the description box. Enter
' in that box saves through Proceso_grabar, and the toolbar delete runs Proceso_Borrar. Every
' write puts its SQL text in strDatos and runs it through Actualiza_datos, whose bolGrabado flag
' decides whether Registra_seguridad logs the action with strTipo A, M or B. strCveGpo holds the
' group whose members grdPlu shows and on which catalog clicks and member double-clicks act.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Public Class frmPdv_GruposPos
    Dim cnnBDPdv As New SqlConnection
    'Declaraciones GRUPOS
    Dim cnnBDGpo As New SqlConnection
    Dim cnnBDPlu As New SqlConnection
    Dim cnnBDCat As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String
    Dim cmdSum As New SqlCommand
    Dim strSum As String
    'Tabla de grupos en el tablero
    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim davGpo As New DataView
    Dim datGpo As New DataTable
    Dim strGpo As String
    'Tabla de Pos que pertenecen a  (Relación Gpo)
    Dim dapPlu As New SqlDataAdapter
    Dim cmdPlu As New SqlCommand
    Dim darPlu As SqlDataReader
    Dim dasPlu As New DataSet
    Dim davPlu As New DataView
    Dim datPlu As New DataTable
    Dim strPlu As String
    'Catálogo de Pos
    Dim dapCat As New SqlDataAdapter
    Dim cmdCat As New SqlCommand
    Dim darCat As SqlDataReader
    Dim dasCat As New DataSet
    Dim davCat As New DataView
    Dim datCat As New DataTable
    Dim strCat As String
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim Respuesta As Object
    ''' <summary>
    ''' Has two uses. Leer_Gpo sets it to whether the typed group exists, which picks UPDATE or
    ''' INSERT in Proceso_grabar. grdCat_Click reuses it as the duplicate-member flag and leaves it
    ''' True on both of its branches.
    ''' </summary>
    Dim bolExiste As Boolean
    ''' <summary>
    ''' Set by Actualiza_datos: True only when the last statement executed without an exception,
    ''' regardless of how many rows it touched.
    ''' </summary>
    Dim bolGrabado As Boolean
    Dim intI As Integer
    Dim intK As Integer
    Dim intSum As Integer
    Dim strCveBtn As String
    Dim strPanX As String
    Dim strGpoX As String
    Dim strBtnX As String
    Dim strPluX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim strCveZon As String
    Dim strCveMes As String
    ''' <summary>
    ''' Group key used by Exhibe_Pos and by the member insert and delete. It is set from the typed
    ''' key, from a clicked group row, or from the grid's current row after each reload.
    ''' </summary>
    Dim strCveGpo As String
    Dim strCvePlu As String
    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer
    ''' <summary>
    ''' Group grid row index saved before a save, so the same row can be reselected after the grid
    ''' is reloaded.
    ''' </summary>
    Dim intCRI As Integer
    ''' <summary>
    ''' Starts True so that text set while the form loads does not trigger a group lookup from
    ''' txtCve_TextChanged. Load clears it once the grids are filled.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmPdv_GruposPos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar_Campos()
        Exhibe_grid()
        Exhibe_Cat()
        grdPlu.Enabled = False
        grdCat.Enabled = False
        bLoad = False

        ' mGrd is shared with claseResizeForm, so it must be pointed at each grid before that
        ' grid's ResizeGrid call.
        If mRes = 1 Then
            Dim objResizeForm As New claseResizeForm
            objResizeForm.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdGpo
            objResizeForm.ResizeGrid()
            mGrd = grdPlu
            objResizeForm.ResizeGrid()
            mGrd = grdCat
            objResizeForm.ResizeGrid()
            Me.CenterToScreen()
        End If
        Dim cCL As New claseLogoSierra

        '''''''''''''''''''''''''''''''''''''''''''
        '   MANEJO DE IMAGENES  Y LOGO EN PANTALLAS
        cCL.clase_ExhibeLogo()
        ' A missing logo or icon is ignored, and the form keeps its default image and icon.
        Try
            PicLogo.Image = cCL.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = cCL.clase_icon
        Catch ex As Exception
        End Try

        txtCve.Focus()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''
    '   SECCION DE GRUPOS
    '''''''''''''''''''''''''''''''''''''''''''
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If Not bLoad Then
            ' The lookup runs only once the key reaches the box's MaxLength. The key box is then
            ' locked, so the group cannot change until Inicializar_Campos re-enables it.
            If Len(txtCve.Text) = txtCve.MaxLength Then
                Leer_Gpo()
                ' Member editing and delete are unlocked only for a group already in PdvGpo. A new
                ' key only opens the description box for an insert.
                If bolExiste = True Then
                    CortarToolStripButton.Enabled = True
                    grdPlu.Enabled = True
                    grdCat.Enabled = True
                    ' The members shown and assigned are those of the group typed (not of the grid's current row).
                    strCveGpo = txtCve.Text : Exhibe_Pos()
                Else
                    CortarToolStripButton.Enabled = False
                End If
                txtCve.Enabled = False
                txtDes.Enabled = True
                txtDes.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Down Then
            If Len(txtCve.Text) Then
                ' Left-pads with zeros to three characters, for example "7" becomes "007". The
                ' assignment raises TextChanged again, which can start the lookup.
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub


    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed so no character is inserted; KeyDown does the
        ' padding. Only digits and control keys pass through.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click
        If grdGpo.CurrentRowIndex <> -1 Then
            grdGpo.Select(grdGpo.CurrentRowIndex)
            ' Assigning the key raises txtCve_TextChanged, which may run Leer_Gpo and Exhibe_Pos
            ' before the lines below run.
            txtCve.Text = davGpo.Item(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
            Try
                ' Read again without Trim. With no current row the lookup throws, and the empty
                ' key skips the member refresh.
                strCveGpo = davGpo.Item(grdGpo.CurrentRowIndex)("aCve")
            Catch ex As Exception
                strCveGpo = ""
            End Try
            If strCveGpo <> "" Then
                Exhibe_Pos()
            End If
            txtCve.Focus()
        End If
    End Sub


    Private Sub Exhibe_grid()
        Try
            cnnBDGpo.ConnectionString = modstrcnnBDPdv
            cnnBDGpo.Open()
            strGpo = "SELECT PdvGpo_Cve AS aCve, PdvGpo_Des AS aDes FROM PdvGpo"
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDGpo)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "tabGpo")
            datGpo = dasGpo.Tables("tabGpo")
            ' The view is rebuilt only after a successful fill. On a failed query the grid and
            ' lblReg keep the previous view.
            If dasGpo IsNot Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("tabGpo").DefaultView
                grdGpo.DataSource = davGpo
            End If
        Catch myerror As Exception
            MessageBox.Show(myerror.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDGpo.Close()
            cnnBDGpo.Dispose()
        End Try
        lblReg.Text = davGpo.Count.ToString
        ' An empty grid gives CurrentRowIndex -1, so the lookup throws, strCveGpo becomes "" and
        ' the member grid is not reloaded.
        Try
            strCveGpo = davGpo.Item(grdGpo.CurrentRowIndex)("aCve")
        Catch ex As Exception
            strCveGpo = ""
        End Try
        If strCveGpo <> "" Then
            Exhibe_Pos()
        End If

    End Sub
    Private Sub Exhibe_Pos()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' The inner joins list only PdvGpp rows whose Pos also exists in PdvPos. An empty
            ' strCveGpo becomes NULL through PreparaStr, and "= NULL" matches no row, so the grid
            ' comes back empty.
            strPlu = "SELECT   TOP (100) PERCENT PdvGpo.PdvGpo_Cve AS aCve, PdvGpo.PdvGpo_Des AS aDes, PdvGpp.PdvGpp_Pos AS aPos, PdvPos.PdvPos_Des AS aNomL " & _
                    "FROM    PdvGpo INNER JOIN PdvGpp ON PdvGpo.PdvGpo_Cve = PdvGpp.PdvGpp_Gpo INNER JOIN PdvPos ON PdvGpp.PdvGpp_Pos = PdvPos.PdvPos_Cve " & _
                    "WHERE  PdvGpo.PdvGpo_Cve = " & PreparaStr(strCveGpo) & _
                    " ORDER BY aCve"
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If dasPlu IsNot Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                grdPlu.DataSource = davPlu
            End If
        Catch myerror As Exception
            MessageBox.Show(myerror.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        ' Counts the current member view. After a failed query this is still the previous group's
        ' view.
        lblReg2.Text = davPlu.Count.ToString
    End Sub
    Private Sub Exhibe_Cat()
        Try
            cnnBDCat.ConnectionString = modstrcnnBDPdv
            cnnBDCat.Open()
            strCat = "SELECT PdvPos_Cve AS aCve, PdvPos_Des AS aNomL FROM   PdvPos ORDER BY PdvPos_Cve"
            dapCat.SelectCommand = New SqlCommand(strCat, cnnBDCat)
            dasCat = New DataSet
            dapCat.Fill(dasCat, "tabCat")
            datCat = dasCat.Tables("tabCat")
            If dasCat IsNot Nothing Then
                davCat = New DataView
                davCat = dasCat.Tables("tabCat").DefaultView
                grdCat.DataSource = davCat
            End If
        Catch myerror As Exception
            MessageBox.Show(myerror.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCat.Dispose()
            dasCat.Dispose()
            cnnBDCat.Close()
            cnnBDCat.Dispose()
        End Try
        lblReg3.Text = davCat.Count.ToString
    End Sub
    Private Sub Leer_Gpo()
        Try
            bolExiste = False
            txtDes.Text = ""
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' The key comes from the box as typed, already padded by KeyDown. Only the first row
            ' read is used.
            strPdv = "SELECT * FROM PdvGpo WHERE PdvGpo_Cve = " & PreparaStr(txtCve.Text)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        ' Column 1 is taken as the description. A NULL or non-string value falls
                        ' to the catch, leaving the box empty while the group still counts as
                        ' existing.
                        txtDes.Text = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        txtDes.Text = ""
                    End Try
                    bolExiste = True
                End If
            End If
        Catch myerror As Exception
            MessageBox.Show(myerror.Message.ToString)
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        If Not ValidaDesc() Then
            txtDes.Focus()
            Exit Sub
        Else
            Try
                If bolExiste = True Then
                    ' The statement actually runs through strDatos in Actualiza_datos; the adapter
                    ' command is only assigned here.
                    strGpo = "UPDATE PdvGpo SET PdvGpo_Des = " & PreparaStr(txtDes.Text) & " WHERE PdvGpo_Cve = " & PreparaStr(txtCve.Text)
                    dapGpo.UpdateCommand = New SqlCommand(strGpo, cnnBDPdv)
                    strDatos = strGpo
                    Actualiza_datos()
                    strMsg = txtCve.Text & " " & txtDes.Text
                    'Historia y Seguridad
                    strTipo = "M"
                    strActividad = "Modificación grupo:  " & strMsg
                    If bolGrabado Then Registra_seguridad()
                    Beep()
                Else
                    ' Flag set before the insert runs, so it stays True even if the insert fails.
                    bolExiste = True
                    ' VALUES has no column list, so PdvGpo must have exactly the key and
                    ' description columns, in that order.
                    strGpo = "INSERT INTO PdvGpo VALUES (" & PreparaStr(txtCve.Text) & "," & PreparaStr(txtDes.Text) & ")"
                    dapGpo.InsertCommand = New SqlCommand(strGpo, cnnBDPdv)
                    strDatos = strGpo
                    Actualiza_datos()
                    strMsg = txtCve.Text & " " & txtDes.Text
                    'Historia y Seguridad
                    strTipo = "A"
                    strActividad = "Alta grupo:  " & strMsg
                    If bolGrabado Then Registra_seguridad()
                    Beep()
                End If
            Catch myerror As Exception
                MessageBox.Show(myerror.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapGpo.Dispose()
            End Try
        End If
        ' Reached after either branch, but not after a failed validation, which leaves the entered
        ' text in place for correction.
        Inicializar_Campos()
        Exhibe_grid()
    End Sub

    Private Sub Proceso_Borrar()
        Beep()
        Respuesta = MessageBox.Show("¿ Desea borrar el grupo " & txtCve.Text & " " & txtDes.Text.Trim & " ?" & Chr(13) & _
            "También serán eliminados las Pos asignadas." & Chr(13) & Chr(13) & "Confirmar...", _
             "Borrar grupo...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        ' Respuesta holds a DialogResult compared to MsgBoxResult.Yes under late binding; both
        ' enums use the same value for Yes. Button2 makes No the default.
        If Respuesta = MsgBoxResult.Yes Then
            ' The group row and its PdvGpp members are removed by two separate statements, each on
            ' its own open and close of the connection; the members only once the group row is gone.
            strGpo = "DELETE PdvGpo WHERE PdvGpo_Cve = " & PreparaStr(txtCve.Text)
            dapGpo.DeleteCommand = New SqlCommand(strGpo, cnnBDGpo)
            strDatos = strGpo
            Actualiza_datos()
            ' Members are deleted and the action is logged only if the group delete ran. The
            ' member delete's own bolGrabado result is not checked before logging.
            If bolGrabado Then
            strGpo = "DELETE PdvGpp WHERE PdvGpp_Gpo = " & PreparaStr(txtCve.Text)
            dapGpo.DeleteCommand = New SqlCommand(strGpo, cnnBDGpo)
            strDatos = strGpo
            Actualiza_datos()
            strMsg = txtCve.Text & " " & txtDes.Text
            'Historia y Seguridad
            strTipo = "B"
            strActividad = "Borrar grupo:  " & strMsg
            Registra_seguridad()
            Beep()
            End If
        End If
        Inicializar_Campos()
        Exhibe_grid()
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDGpo. Errors are shown here and not rethrown; bolGrabado tells callers
    ''' whether the statement ran, and so whether to write their security log entry.
    ''' </summary>
    Private Sub Actualiza_datos()
        ' Reset first so that callers see False whenever the open or the execute throws. The error
        ' is shown here, and the caller decides only on this flag.
        bolGrabado = False
        Try
            cnnBDGpo.ConnectionString = modstrcnnBDPdv
            cnnBDGpo.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDGpo)
            cmdDatos.ExecuteNonQuery()
            bolGrabado = True
        Catch myerror As Exception
            MessageBox.Show(myerror.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDGpo.Close()
            cnnBDGpo.Dispose()
        End Try
    End Sub
    Private Function ValidaDesc() As Boolean
        ' Rejects an empty text or one starting with a space. For example " Ab" fails, while "Ab "
        ' passes and is trimmed later by PreparaStr.
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid((txtDes.Text), 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, "Debe ingresar una descripción")
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
            Return True
        End If
    End Function

    Private Sub Inicializar_Campos()
        txtCve.Text = ""
        txtDes.Text = ""
        txtCve.Enabled = True
        txtDes.Enabled = False
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtDes, "")
        CortarToolStripButton.Enabled = False
        txtCve.Focus()
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Builds a SQL literal by hand. Blank or whitespace-only text gives NULL. Otherwise quotes
        ' are doubled and the text is trimmed, so " A'B " becomes 'A''B'.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Copies the logged-in user plus the strTipo and strActividad set by the caller into
    ''' claRegSeg, then records the entry. Callers must set both fields first.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim()
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim()
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.Click
        Try
            ' With no current row the index is -1; the resulting exception is ignored.
            grdPlu.Select(grdPlu.CurrentRowIndex)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub grdPlu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick
        '===================================================
        ' Descripción : Eliminando una Pos del grupo
        '===================================================
        Try
            ' An empty member grid leaves strCvePlu empty. The delete then compares with NULL,
            ' matches nothing, and still counts as executed for the log.
            strCvePlu = davPlu.Item(grdPlu.CurrentRowIndex)("aPos")
        Catch ex As Exception
            strCvePlu = ""
        End Try
        strGpo = "DELETE PdvGpp WHERE PdvGpp_Gpo = " & PreparaStr(strCveGpo) & _
            " AND   PdvGpp_Pos = " & PreparaStr(strCvePlu)
        dapGpo.DeleteCommand = New SqlCommand(strGpo, cnnBDGpo)
        strDatos = strGpo
        Actualiza_datos()
        strMsg = "Grupo " & strCveGpo & "  Pos " & strCvePlu
        'Historia y Seguridad
        strTipo = "B"
        strActividad = "Borra Pos:  " & strMsg
        If bolGrabado Then Registra_seguridad()
        Beep()
        ' Reloads the members so the removed Pos disappears from grdPlu and lblReg2.
        If strCveGpo <> "" Then
            Exhibe_Pos()
        End If
    End Sub
    Private Sub grdCat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCat.Click
        '===================================================
        ' Descripción : Asignando Pos a grupo
        '===================================================
        Try
            strCvePlu = davCat.Item(grdCat.CurrentRowIndex)("aCve")
        Catch ex As Exception
            strCvePlu = ""
        End Try

        bolExiste = False
        ' Duplicates are checked only against the member rows loaded in davPlu, not in the
        ' database, so the check is only as current as the last Exhibe_Pos.
        For intK = 0 To davPlu.Count - 1
            If davPlu.Item(intK)("aPos") = strCvePlu Then
                bolExiste = True
                Exit For
            End If
        Next intK
        Try
            If bolExiste = False Then
                bolExiste = True
                ' VALUES has no column list, so PdvGpp's columns must be the group key followed by
                ' the Pos key.
                strGpo = "INSERT INTO PdvGpp VALUES (" & _
                    PreparaStr(strCveGpo) & "," & PreparaStr(strCvePlu) & ")"
                dapGpo.InsertCommand = New SqlCommand(strGpo, cnnBDPdv)
                strDatos = strGpo
                Actualiza_datos()
                strMsg = "Grupo " & strCveGpo & "  Pos " & strCvePlu
                'Historia y Seguridad
                strTipo = "A"
                strActividad = "Asignar Pos:  " & strMsg
                If bolGrabado Then Registra_seguridad()
                ' The member grid is refreshed only after an insert attempt; a duplicate only
                ' shows the message.
                If strCveGpo <> "" Then
                    Exhibe_Pos()
                End If
                Beep()
            Else
                Beep()
                MessageBox.Show("la Pos ya está asignada.", _
                    "No autorizado..", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch myerror As Exception
            MessageBox.Show(myerror.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''
    '   MANIPULACION DE CAMPOS 
    '''''''''''''''''''''''''''''''''''''''''''
    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Down Then
            Cursor.Current = Cursors.WaitCursor
            ' Only an empty text is caught here. ValidaDesc in Proceso_grabar also rejects a
            ' leading space.
            If txtDes.Text = "" Then
                Beep()
                ErrorProv.SetError(txtDes, "Debe indicar una descripción")
                Exit Sub
            Else
                ErrorProv.SetError(txtDes, "")
            End If
            Try
                intCRI = grdGpo.CurrentRowIndex
            Catch ex As Exception
                intCRI = 0
            End Try
            ' Proceso_grabar resets the fields and reloads the grid itself; the reload that
            ' follows repeats that before restoring the saved row.
            Proceso_grabar()
            Exhibe_grid()
            ' The saved row is restored only if the reloaded grid has rows. A saved -1 becomes row
            ' 0, and an index past the new end is dropped by the ignored exception.
            If grdGpo.CurrentRowIndex <> -1 Then
                If intCRI = -1 Then
                    intCRI = 0
                End If
                Try
                    grdGpo.CurrentRowIndex = intCRI
                    grdGpo.UnSelect(intCRI)
                    grdGpo.Select(intCRI)
                Catch ex As Exception
                End Try
            End If
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Exhibe_grid()
        ' Member and catalog grids are locked again until a new key matches an existing group in
        ' txtCve_TextChanged.
        grdPlu.Enabled = False
        grdCat.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Proceso_Borrar resets the fields and reloads the grid. This handler then locks the
        ' member grids because no group is selected afterward.
        Proceso_Borrar()
        Exhibe_grid()
        grdPlu.Enabled = False
        grdCat.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub
End Class
