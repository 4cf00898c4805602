' Windows form for maintaining the PdvImp table of order printers (type 0) and order screens (type
' 1). It lists the vwImp view in a grid, loads one record when a key is completed, and inserts,
' updates or deletes that record. A complete key in txtCve triggers Leer_Impresora, which fills
' the controls and copies each value into a matching *Seg field. On save, Proceso_grabar packs the
' checkboxes into a 100-character flag string, writes the row, and compares against the *Seg
' snapshot so the audit log records only real changes. bolExiste carries whether the key is on
' file from the read to the save or delete. Saving is capped by the licence count mRemAut,
' deletion is refused while PdvRef still routes to the printer, and each database step opens and
' closes its own connection.
Option Explicit On
Imports System.Data.SqlClient
Public Class frmPdv_AltaImpresoras
    'Declaración de conexiones
    Dim cnnBDPdv As New SqlConnection 'Conexión a la base de datos
    Dim cnnBDImp As New SqlConnection 'Conexión a la base de Impresoras
    ''' <summary>
    ''' Used only by Leer_ImpresoraAlt, so checking the alternate key does not touch the connection
    ''' used by the main record.
    ''' </summary>
    Dim cnnBDImp2 As New SqlConnection 'Conexión a la base de Impresoras
    ''' <summary>
    ''' Used only for the row count that enforces the licence limit in GuardarToolStripButton_Click.
    ''' </summary>
    Dim cnnBDSum As New SqlConnection 'Conexión a la base de Impresoras
    ''' <summary>
    ''' Used only by Leer_Enrutamiento for the routing check before a delete.
    ''' </summary>
    Dim cnnBDRef As New SqlConnection 'Conexión a la base de datos para verificar referencia

    'Declaracion de variables para el grid de ubicaciones
    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand 'Comando para acceso a tabla
    Dim darPdv As SqlDataReader 'Comando para recuperar datos
    Dim dasPdv As New DataSet 'Contenedor de datos
    Dim davPdv As New DataView 'vista de los datos
    Dim datPdv As New DataTable 'Tabla de datos
    Dim strPdv As String 'Instrucción sql

    'Declaración objetos de grupos
    Dim dapRef As New SqlDataAdapter
    Dim cmdRef As New SqlCommand 'Comando para acceso a tabla
    Dim darRef As SqlDataReader 'Comando para recuperar datos
    Dim dasRef As New DataSet 'Contenedor de datos
    Dim davRef As New DataView 'vista de los datos
    Dim datRef As New DataTable 'Tabla de datos
    Dim strRef As String 'Instrucción sql

    'Declaración objetos de impresoras
    Dim dapImp As New SqlDataAdapter
    Dim cmdImp As New SqlCommand 'Comando para acceso a tabla
    Dim darImp As SqlDataReader 'Comando para recuperar datos
    Dim dasImp As New DataSet 'Contenedor de datos
    Dim davImp As New DataView 'vista de los datos
    Dim datImp As New DataTable 'Tabla de datos
    Dim strImp As String 'Instrucción sql

    'Declaración objetos de impresoras2
    Dim dapImp2 As New SqlDataAdapter
    Dim cmdImp2 As New SqlCommand 'Comando para acceso a tabla
    Dim darImp2 As SqlDataReader 'Comando para recuperar datos
    Dim dasImp2 As New DataSet 'Contenedor de datos
    Dim davImp2 As New DataView 'vista de los datos
    Dim datImp2 As New DataTable 'Tabla de datos
    Dim strImp2 As String 'Instrucción sql

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    'Declaración objetos para suma de registros
    Dim cmdSum As New SqlCommand
    Dim strSum As String

    Dim Respuesta
    ''' <summary>
    ''' True after Leer_Impresora reads the key; it chooses UPDATE or INSERT in Proceso_grabar and
    ''' gates the alternate check in GuardarToolStripButton_Click. Leer_Enrutamiento also writes it.
    ''' </summary>
    Dim bolExiste As Boolean
    ''' <summary>
    ''' Set by Verificar_CambiosSeg and read by Asignar_VecSeg and Proceso_grabar.
    ''' </summary>
    Dim bolCamSeg As Boolean  'Indica que hubo cambiosGrab
    ''' <summary>
    ''' Set only by Leer_ImpresoraAlt; a save of a loaded printer is refused while it is False.
    ''' </summary>
    Dim bolExisteAlt As Boolean
    ''' <summary>
    ''' Actualiza_datos clears it first and sets it only after ExecuteNonQuery returns, so audit
    ''' entries follow only statements that ran.
    ''' </summary>
    Dim bolActOk As Boolean   'Indica que la instrucción se ejecutó

    Dim intI As Integer
    Dim intK As Integer

    Dim strCveBtn As String
    Dim strMsg As String

    Dim strPanX As String
    Dim strImpX As String
    Dim strBtnX As String
    Dim strPluX As String
    Dim strImgX As String
    Dim strTxtX As String

    Dim strDes As String
    Dim strUrl As String
    Dim strImpDup As String
    Dim strImpPorUni As String
    Dim strImpAlt As String  'Impresor alterno
    Dim strImpAltSeg As String
    Dim intNegBlaX As Integer 'Indica negritas en botones
    Dim intNorNegX As Integer 'Indica normal o negra el botón
    Dim intTamLetX As Integer 'Indica 0 = simple, 1 = doble alto, 2 =  doble a lto y ancho

    ''' <summary>
    ''' Holds the PdvImp row count, plus one for a new key, and is compared with mRemAut.
    ''' </summary>
    Dim intRem As Integer           'Número de licencias de remotos en operación
    Dim intSum As Integer           'Número de registros obtenidos al contar

    Dim intTipImp As Integer
    Dim intMin As Integer
    Dim intTipImpSeg As Integer
    Dim intMinSeg As Integer
    Dim intFmt As Integer   'Formato
    Dim intFmtSeg As Integer

    ''' <summary>
    ''' Stays True until the first grid fill, so the TextChanged handlers ignore the clearing done
    ''' by Inicializar_Campos during Load.
    ''' </summary>
    Dim bLoad As Boolean = True 'Indica inicio de formulario
    Dim intAut As Integer
    Dim intJ As Integer
    ''' <summary>
    ''' Grid row to reselect after a refresh; -1 means no row is restored.
    ''' </summary>
    Dim intCRI As Integer
    Dim intCR As Integer
    Dim intMaxOpc As Integer = 2
    ''' <summary>
    ''' Slots 1 and 2 are filled by Carga_controles and indexed by intJ; slot 0 is not used.
    ''' </summary>
    Dim ctrlMenu(2) As ToolStripMenuItem

    ''' <summary>
    ''' The *Seg fields hold the values as loaded, the baseline Verificar_CambiosSeg and
    ''' Asignar_VecSeg compare against.
    ''' </summary>
    Dim strDesSeg As String 'Descripcion antes de actualizar impresora
    Dim strUrlSeg As String 'Ruta impresora antes de actualizar
    Dim strVecSeg As String
    ''' <summary>
    ''' Flag string in which positions 1 to 7 map to chkImpDup, chkHabImpPorUni, chkPluCanc,
    ''' chkImpPan, chkParp, chkActSon and chkEnPan. "0" means off.
    ''' </summary>
    Dim strVec As String
    Dim strRec As String    'Arhivo de sonido para recordar la recepción de la comanda
    Dim strRecSeg As String
    Dim strSonido As String 'Sonido de notificación para el cliente
    Dim opfExplorador As New OpenFileDialog
    Dim stmRuta As IO.Stream
    Dim strTxt As String
    ''' <summary>
    ''' Takes the drive letter of the current directory, for example "C:" gives
    ''' "C:\SierraDocs\Pdv\Sonidos", the folder the sound picker opens in.
    ''' </summary>
    Dim strPath = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Sonidos"
    ''' <summary>
    ''' Thirty spaces: PreparaStr trims them to empty, so the INSERT writes NULL into the last
    ''' column.
    ''' </summary>
    Dim strVecCmd As String = StrDup(30, " ")

    Private Sub frmPdv_AltaImpresoras_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Inicializar_Campos runs while bLoad is still True, so clearing txtCve does not start a
        ' lookup. bLoad is dropped only after the grid is filled.
        Inicializar_Campos()
        intCRI = 0
        Exhibe_Grid()
        bLoad = False
        ' Shows mRemAut, the licence limit that GuardarToolStripButton_Click enforces.
        lblAut.Text = "Aut  " & mRemAut

        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()

        'Para agrandar forma
        If mRes = 1 Then
            Dim cla As New claseResizeForm
            cla.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdImp
            cla.ResizeGrid()
            Me.CenterToScreen()
        End If

        Dim cla1 As New claseLogoSierra


        cla1.clase_ExhibeLogo()
        ' Failures loading the logo or icon are ignored, so the form still opens.
        Try
            PicLogo.Image = cla1.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = cla1.clase_icon
        Catch ex As Exception

        End Try

        txtCve.Focus()
    End Sub


    'Catura tecla 
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' The lookup runs only once the key length equals MaxLength. Delete is offered only if
        ' Leer_Impresora found the key, save is always offered, and the key box is locked so the
        ' loaded record stays fixed while it is edited.
        If bLoad = True Then Exit Sub

        If Len(txtCve.Text) = txtCve.MaxLength Then
            Leer_Impresora()

            If bolExiste = True Then
                CortarToolStripButton.Enabled = True
            Else
                CortarToolStripButton.Enabled = False
            End If
            GuardarToolStripButton.Enabled = True

            txtCve.Enabled = False
            txtDes.Enabled = True
            txtUrl.Enabled = True
            cmbTipImp.Enabled = True
            txtAlt.Enabled = True
            txtRec.Enabled = True
            btnSonido.Enabled = True
            ' Applies the type rules to the checkboxes just filled by the lookup.
            Habilitar_CheckBox()
            txtDes.Focus()
        End If

    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Enter or Down left-pads the key with zeros to three characters, for example "7" becomes
        ' "007". Changing Text raises TextChanged, where the lookup runs if the new length equals
        ' MaxLength. An empty key keeps the focus.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") + txtCve.Text
            Else
                txtCve.Focus()
                Exit Sub
            End If
        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Esc are swallowed. Only digits and control keys such as Backspace reach
        ' the box, so the key stays numeric.
        If e.KeyChar = vbCr Or e.KeyChar = vbTab Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then 'Si no es dígito ni control
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub txtAlt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlt.TextChanged
        If bLoad = True Then Exit Sub

        ' A complete alternate key re-enables the edit controls. The alternate lookup here runs
        ' only while a record is loaded.
        If Len(txtAlt.Text) = txtAlt.MaxLength Then
            If bolExiste = True Then
                Leer_ImpresoraAlt()
                If bolExiste = True Then
                    CortarToolStripButton.Enabled = True
                Else
                    CortarToolStripButton.Enabled = False
                End If
            End If
            GuardarToolStripButton.Enabled = True

            txtCve.Enabled = False
            txtDes.Enabled = True
            txtUrl.Enabled = True
            cmbTipImp.Enabled = True
            txtAlt.Enabled = True
            txtRec.Enabled = True
            btnSonido.Enabled = True
            Habilitar_CheckBox()
            txtDes.Focus()
        End If
    End Sub
    Private Sub txtAlt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlt.KeyDown
        ' Uses the same zero padding as txtCve. An empty alternate moves on to the description;
        ' GuardarToolStripButton_Click later fills it with the printer's own key.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtAlt.Text) <> 0 Then
                txtAlt.Text = StrDup(3 - Len(txtAlt.Text), "0") + txtAlt.Text
            Else
                txtDes.Focus()
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same digit-only filter as txtCve.
    ''' </summary>
    Private Sub txtAlt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlt.KeyPress
        If e.KeyChar = vbCr Or e.KeyChar = vbTab Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then 'Si no es dígito ni control
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub grdImp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdImp.Click
        'Rutina para capturar clave de la impresora
        Try
            ' CurrentRowIndex is -1 when the grid is empty. Copying aCve into txtCve reuses the
            ' TextChanged path, so the record loads as if typed. The loop leaves only the clicked
            ' row selected, and any error is ignored.
            If grdImp.CurrentRowIndex <> -1 Then
                intCRI = grdImp.CurrentRowIndex
                txtCve.Text = davImp(grdImp.CurrentRowIndex).Item("aCve").ToString.Trim
                For intI = 0 To davImp.Count - 1
                    If intI = intCRI Then
                        grdImp.Select(intI)
                    Else
                        grdImp.UnSelect(intI)
                    End If
                Next
                txtCve.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns False with a warning when Leer_Enrutamiento reports a route, so
    ''' CortarToolStripButton_Click stops before asking for confirmation.
    ''' </summary>
    Private Function ValidaBaja() As Boolean
        Leer_Enrutamiento()
        If bolExiste = True Then
            Beep()
            MessageBox.Show("El impresor existe en la tabla de enrutamiento", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' Sets bolExiste when any PdvRef row routes to strImpX, which the caller must set first, or
    ''' when the lookup fails, so that the delete is refused. It reuses the flag that otherwise says
    ''' the entered printer is on file, so after a delete check that flag no longer means that.
    ''' </summary>
    Private Sub Leer_Enrutamiento()
        Try
            bolExiste = False

            cnnBDRef.ConnectionString = modstrcnnBDPdv
            cnnBDRef.Open()

            strRef = "SELECT * FROM PdvRef WHERE PdvRef_Imp = " + PreparaStr(strImpX)
            cmdRef = New SqlCommand(strRef, cnnBDRef)
            dapRef.SelectCommand = New SqlCommand(strRef, cnnBDRef)
            darRef = cmdRef.ExecuteReader()

            If darRef.HasRows = True Then
                'Existe el grupo y se va a modificar
                If darRef.Read Then
                    bolExiste = True
                End If
            End If

        Catch excSQL As Exception
            bolExiste = True
            MessageBox.Show(excSQL.Message.ToString)
        Finally
            cmdRef.Dispose()
            dapRef.Dispose()
            ' darRef is Nothing if Open or ExecuteReader failed, hence the check before Close.
            If Not darRef Is Nothing Then darRef.Close()
            cnnBDRef.Close()
            cnnBDRef.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Reloads every vwImp row into a new DataSet and binds its DefaultView, so the grid reflects
    ''' the table after each save or delete. intCRI restores the previous row only when the grid has
    ''' rows and intCRI is not -1. lblReg is set after Finally from davImp, which still holds the
    ''' previous view if the fill failed.
    ''' </summary>
    Private Sub Exhibe_Grid()
        Try
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()

            strImp = "SELECT * FROM vwImp "

            dapImp.SelectCommand = New SqlCommand(strImp, cnnBDImp)
            dasImp = New DataSet
            dapImp.Fill(dasImp, "tabImp")
            datImp = dasImp.Tables("tabImp")

            If Not dasImp Is Nothing Then
                davImp = New DataView
                davImp = (dasImp.Tables("tabImp")).DefaultView
                grdImp.DataSource = davImp

                If grdImp.CurrentRowIndex <> -1 Then
                    If intCRI <> -1 Then
                        grdImp.CurrentRowIndex = intCRI
                        intCRI = grdImp.CurrentRowIndex
                    End If
                End If

            End If

        Catch excSQL As Exception
            MessageBox.Show(excSQL.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapImp.Dispose()
            dasImp.Dispose()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try

        lblReg.Text = davImp.Count.ToString

    End Sub
    Private Sub Leer_Impresora()
        Try
            ' bolExiste stays False unless a row is read, which makes the next save an INSERT.
            bolExiste = False

            ' Resetting the baseline first keeps values from a previously loaded printer out of
            ' the next comparison.
            Inicializar_VariablesSeg()

            txtDes.Text = ""
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()
            ' Columns are read by position: 1 description, 2 path, 4 flags, 5 type, 6 minutes, 7
            ' format, 8 alternate, 9 reminder sound. Each read has its own Try, so a NULL or
            ' mismatched column falls back to the default Inicializar_Campos uses instead of
            ' ending the load.
            strImp = "SELECT * FROM PdvImp WHERE PdvImp_Cve = " + PreparaStr(txtCve.Text)

            cmdImp = New SqlCommand(strImp, cnnBDImp)
            dapImp.SelectCommand = New SqlCommand(strImp, cnnBDImp)
            darImp = cmdImp.ExecuteReader()

            If darImp.HasRows = True Then
                'Existe el grupo y se va a modificar
                If darImp.Read Then
                    Try
                        txtDes.Text = darImp.GetString(1).Trim
                    Catch excSQL As Exception
                        txtDes.Text = ""
                    End Try
                    strDesSeg = txtDes.Text

                    Try
                        txtUrl.Text = darImp.GetString(2).Trim
                    Catch excSQL As Exception
                        txtUrl.Text = ""
                    End Try
                    strUrlSeg = txtUrl.Text

                    Try
                        strVec = darImp.GetString(4).Trim
                    Catch excSQL As Exception
                        strVec = StrDup(100, "0")
                    End Try
                    strVecSeg = strVec
                    ' Exhibir_CheckBox reads strVec, so strVec has to be assigned first.
                    Exhibir_CheckBox()

                    Try
                        intTipImp = darImp.GetInt32(5)
                    Catch excSQL As Exception
                        intTipImp = 0
                    End Try
                    ' Changing SelectedIndex raises SelectedIndexChanged, so Habilitar_CheckBox
                    ' runs here and can clear boxes just set from the flags; for example, type 1
                    ' unchecks chkImpDup and chkHabImpPorUni. An index outside the combo's items
                    ' throws, and the outer Catch reports it with bolExiste still False.
                    cmbTipImp.SelectedIndex = intTipImp
                    intTipImpSeg = intTipImp

                    Try
                        intMin = darImp.GetInt32(6)
                    Catch excSQL As Exception
                        intMin = 15
                    End Try
                    ' Minutes go to nudCmd only for screens (type 1). A value outside the
                    ' control's Minimum and Maximum throws, which is ignored.
                    If intTipImp = 1 Then
                        Try
                            nudCmd.Value = intMin
                        Catch excSQL As Exception
                        End Try
                    End If
                    intMinSeg = intMin

                    Try
                        intFmt = darImp.GetInt32(7)
                    Catch excSQL As Exception
                        intFmt = 3
                    End Try
                    ' As with cmbTipImp, a stored format outside the combo's items ends the load
                    ' through the outer Catch.
                    cmbFormato.SelectedIndex = intFmt
                    intFmtSeg = intFmt

                    Try
                        txtAlt.Text = darImp.GetString(8).Trim
                    Catch excSQL As Exception
                        txtAlt.Text = ""
                    End Try
                    strImpAltSeg = txtAlt.Text

                    Try
                        txtRec.Text = darImp.GetString(9).Trim
                    Catch excSQL As Exception
                        txtRec.Text = ""
                    End Try
                    strRecSeg = txtRec.Text

                    ' Set only after every column has been applied, so a failure part way through
                    ' leaves bolExiste False.
                    bolExiste = True
                End If
            End If

        Catch excSQL As Exception
            MessageBox.Show(excSQL.Message.ToString)
        Finally
            cmdImp.Dispose()
            dapImp.Dispose()
            If Not darImp Is Nothing Then darImp.Close()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Checks only that the alternate key exists in PdvImp and records the answer in bolExisteAlt,
    ''' without touching the controls or bolExiste. A failed query shows the error and leaves
    ''' bolExisteAlt False, so the save is refused.
    ''' </summary>
    Private Sub Leer_ImpresoraAlt()
        Try
            bolExisteAlt = False

            cnnBDImp2.ConnectionString = modstrcnnBDPdv
            cnnBDImp2.Open()
            strImp = "SELECT * FROM PdvImp WHERE PdvImp_Cve = " + PreparaStr(txtAlt.Text)

            cmdImp = New SqlCommand(strImp, cnnBDImp2)
            dapImp.SelectCommand = New SqlCommand(strImp, cnnBDImp2)
            darImp = cmdImp.ExecuteReader()

            If darImp.HasRows = True Then
                'Existe el grupo y se va a modificar
                If darImp.Read Then
                    bolExisteAlt = True
                End If
            End If

        Catch excSQL As Exception
            MessageBox.Show(excSQL.Message.ToString)
        Finally
            cmdImp.Dispose()
            dapImp.Dispose()
            If Not darImp Is Nothing Then darImp.Close()
            cnnBDImp2.Close()
            cnnBDImp2.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Maps characters 1 to 7 of strVec onto the seven boxes, the same positions Proceso_grabar
    ''' writes. Any character other than "0" checks a box, so "1000100..." checks chkImpDup and
    ''' chkParp. A string shorter than seven characters gives an empty Mid, which also checks that
    ''' box.
    ''' </summary>
    Private Sub Exhibir_CheckBox()
        If Mid(strVec, 1, 1) = "0" Then
            chkImpDup.Checked = False
        Else
            chkImpDup.Checked = True
        End If
        If Mid(strVec, 2, 1) = "0" Then
            chkHabImpPorUni.Checked = False
        Else
            chkHabImpPorUni.Checked = True
        End If
        If Mid(strVec, 3, 1) = "0" Then
            chkPluCanc.Checked = False
        Else
            chkPluCanc.Checked = True
        End If
        If Mid(strVec, 4, 1) = "0" Then
            chkImpPan.Checked = False
        Else
            chkImpPan.Checked = True
        End If
        If Mid(strVec, 5, 1) = "0" Then
            chkParp.Checked = False
        Else
            chkParp.Checked = True
        End If
        If Mid(strVec, 6, 1) = "0" Then
            chkActSon.Checked = False
        Else
            chkActSon.Checked = True
        End If
        If Mid(strVec, 7, 1) = "0" Then
            chkEnPan.Checked = False
        Else
            chkEnPan.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Validates the description, rebuilds the flag string, then runs UPDATE when bolExiste is True
    ''' or INSERT otherwise through Actualiza_datos. An audit entry ("M" for a change, "A" for a new
    ''' printer) is written only when the statement ran, and for updates only when
    ''' Verificar_CambiosSeg found a difference. Once past validation, the form is cleared whether
    ''' or not the write succeeded.
    ''' </summary>
    Private Sub Proceso_grabar()

        If ValidaDesc() = False Then
            txtDes.Focus()
            Exit Sub
        End If

        Try
            strDes = txtDes.Text.Trim
        Catch excsql As Exception
            strDes = ""
        End Try

        Try
            strUrl = txtUrl.Text.Trim
        Catch excsql As Exception
            strUrl = ""
        End Try

        ' All 100 positions start as "0" and only 1 to 7 are set. With chkImpDup and chkParp
        ' checked the result is "1000100" followed by 93 zeros.
        strVec = StrDup(100, "0")
        Select Case chkImpDup.Checked
            Case False
                Mid(strVec, 1, 1) = "0"
            Case True
                Mid(strVec, 1, 1) = "1"
        End Select

        Select Case chkHabImpPorUni.Checked
            Case False
                Mid(strVec, 2, 1) = "0"
            Case True
                Mid(strVec, 2, 1) = "1"
        End Select

        Select Case chkPluCanc.Checked
            Case False
                Mid(strVec, 3, 1) = "0"
            Case True
                Mid(strVec, 3, 1) = "1"
        End Select

        Select Case chkImpPan.Checked
            Case False
                Mid(strVec, 4, 1) = "0"
            Case True
                Mid(strVec, 4, 1) = "1"
        End Select

        Select Case chkParp.Checked
            Case False
                Mid(strVec, 5, 1) = "0"
            Case True
                Mid(strVec, 5, 1) = "1"
        End Select

        Select Case chkActSon.Checked
            Case False
                Mid(strVec, 6, 1) = "0"
            Case True
                Mid(strVec, 6, 1) = "1"
        End Select

        Select Case chkEnPan.Checked
            Case False
                Mid(strVec, 7, 1) = "0"
            Case True
                Mid(strVec, 7, 1) = "1"
        End Select


        Try
            ' The combo position is stored as is: 0 printer, 1 screen, the same values
            ' Habilitar_CheckBox switches on.
            intTipImp = cmbTipImp.SelectedIndex
        Catch excsql As Exception
            intTipImp = 0
        End Try

        Try
            intMin = Convert.ToInt32(nudCmd.Value)
        Catch excsql As Exception
            intMin = 15
        End Try

        Try
            intFmt = cmbFormato.SelectedIndex
        Catch excsql As Exception
            intFmt = 3
        End Try

        Try
            strImpAlt = txtAlt.Text.Trim
        Catch excsql As Exception
            strImpAlt = ""
        End Try
        ' An empty alternate defaults to the printer's own key.
        If strImpAlt = "" Then
            strImpAlt = txtCve.Text
        End If

        strRec = txtRec.Text

        Try
            If bolExiste = True Then
                ' Integers reach PreparaStr as text, so type 1 is written as '1'; blank text
                ' fields become NULL.
                strImp = "UPDATE PdvImp " & _
                "SET PdvImp_Des = " + PreparaStr(strDes) + " " & _
                ",PdvImp_Url = " + PreparaStr(strUrl) + " " & _
                ",PdvImp_Vec = " + PreparaStr(strVec) + " " & _
                ",PdvImp_TipImp = " + PreparaStr(intTipImp) + " " & _
                ",PdvImp_Min = " + PreparaStr(intMin) + " " & _
                ",PdvImp_Fmt = " + PreparaStr(intFmt) + " " & _
                ",PdvImp_Alt = " + PreparaStr(strImpAlt) + " " & _
                ",PdvImp_Rec = " + PreparaStr(strRec) + " " & _
                "WHERE PdvImp_Cve = " + PreparaStr(txtCve.Text)
                dapImp.UpdateCommand = New SqlCommand(strImp, cnnBDImp)
                strDatos = strImp
                ' Actualiza_datos shows its own error and does not rethrow; bolActOk tells whether
                ' the statement succeeded.
                Actualiza_datos()

                ' Has to run after strVec is rebuilt above, since it compares the new flags with
                ' the loaded snapshot.
                Verificar_CambiosSeg()
                If bolCamSeg = True And bolActOk = True Then
                    Asignar_VecSeg()
                    'Registrar cambio
                    strTipo = "M"
                    strActividad = "Modificación Impresora de comandas:  " + strMsg
                    Registra_seguridad()
                End If
                Beep()
            Else
                ' The INSERT below lists eleven values in column order: key, description, path,
                ' '0' for the fourth column, flags, type, minutes, format, alternate, reminder
                ' sound, and strVecCmd, which becomes NULL.
                bolExiste = True

                'Creo la impresora
                strImp = "INSERT INTO PdvImp VALUES (" & PreparaStr(txtCve.Text) & "," & _
                    PreparaStr(strDes) & "," & _
                    PreparaStr(strUrl) & "," & _
                       PreparaStr(0) & "," & _
                    PreparaStr(strVec) & "," & _
                     PreparaStr(intTipImp) & "," & _
                        PreparaStr(intMin) & "," & _
                       PreparaStr(intFmt) & "," & _
                       PreparaStr(strImpAlt) & "," & _
                       PreparaStr(strRec) & "," & _
                       PreparaStr(strVecCmd) & ")"
                dapImp.InsertCommand = New SqlCommand(strImp, cnnBDImp)
                strDatos = strImp
                Actualiza_datos()

                If bolActOk = True Then
                    ' Asignar_VecSeg puts key and description into strMsg for the audit text.
                    Asignar_VecSeg()
                    'Registrar cambio
                    strTipo = "A"
                    strActividad = "Alta impresora de comandas:  " + strMsg
                    Registra_seguridad()
                End If

                Beep()
            End If

        Catch excSQL As Exception
            MessageBox.Show(excSQL.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapImp.Dispose()
        End Try

        Inicializar_Campos()

    End Sub
    ''' <summary>
    ''' Asks for confirmation with No as the default button, and only Yes deletes. strMsg is reset
    ''' to the key so the audit line names the key and description. The form is cleared either way.
    ''' </summary>
    Private Sub Proceso_Borrar()
        Beep()
        Respuesta = MessageBox.Show("¿ Desea borrar la impresora " + txtCve.Text + " " +
                                    txtDes.Text.Trim + " ?" + vbCr + vbCr + "Confirmar...", "Borrar impresora...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If Respuesta = MsgBoxResult.Yes Then
            strImp = "DELETE PdvImp WHERE PdvImp_Cve = " + PreparaStr(txtCve.Text)
            dapImp.DeleteCommand = New SqlCommand(strImp, cnnBDImp)
            strDatos = strImp
            Actualiza_datos()

            If bolActOk = True Then
                strMsg = txtCve.Text
                'Registrar borrado
                strTipo = "B"
                strActividad = "Borrar impresora de comandas:  " + strMsg + " " + txtDes.Text
                Registra_seguridad()
            End If

            Beep()
        End If

        Inicializar_Campos()

    End Sub
    ''' <summary>
    ''' Executes whatever SQL the caller left in strDatos on a fresh open of cnnBDImp, so strDatos
    ''' must be set before each call.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolActOk = False
        Try
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDImp)
            cmdDatos.ExecuteNonQuery()
            bolActOk = True
        Catch excsql As Exception
            MessageBox.Show(excsql.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rejects an empty description or one that starts with a space, such as " Caja". The message
    ''' is attached to txtDes through ErrorProv and cleared on success.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        'Rutina para validar que la descripción sea diferente de vacío
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, "Debe ingresar una descripción")
            Return (False)
        End If
        ErrorProv.SetError(txtDes, "")

        Return (True)
    End Function

    ''' <summary>
    ''' Returns the form to key entry: fields blank, type 0 with 15 minutes and format 3, every box
    ''' cleared, screen-only controls hidden, and save and delete off. The next complete key
    ''' therefore triggers a fresh lookup.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtCve.Text = ""
        txtDes.Text = ""
        txtUrl.Text = ""
        txtAlt.Text = ""
        txtRec.Text = ""

        cmbTipImp.SelectedIndex = 0
        nudCmd.Value = 15
        cmbFormato.SelectedIndex = 3

        chkImpDup.Checked = False
        chkHabImpPorUni.Checked = False
        chkPluCanc.Checked = False
        chkEnPan.Checked = False
        chkImpPan.Checked = False
        chkParp.Checked = False
        chkActSon.Checked = False

        txtCve.Enabled = True
        txtDes.Enabled = False
        txtUrl.Enabled = False
        txtAlt.Enabled = False
        txtRec.Enabled = False
        btnSonido.Enabled = False

        ' The boxes are disabled after the type is set, because setting cmbTipImp to 0 can run
        ' Habilitar_CheckBox, which enables three of them.
        chkImpDup.Enabled = False
        chkHabImpPorUni.Enabled = False
        chkPluCanc.Enabled = False
        chkEnPan.Enabled = False
        chkImpPan.Enabled = False
        chkParp.Enabled = False
        chkActSon.Enabled = False
        cmbTipImp.Enabled = False
        nudCmd.Visible = False
        cmbFormato.Visible = False
        lblMinutos.Visible = False
        lblFormato.Visible = False

        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtUrl, "")
        ErrorProv.SetError(txtAlt, "")
        ErrorProv.SetError(txtRec, "")

        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or all-space input becomes unquoted NULL; otherwise
    ''' single quotes are doubled and the text is trimmed and quoted, so "O'Hara " becomes
    ''' 'O''Hara'. Integer arguments arrive as text, so 0 becomes '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor.Trim + "'"
    End Function
    ''' <summary>
    ''' mCveImp is the key chosen in frmPdv_ConsultarImp and is empty when nothing was picked.
    ''' Setting txtCve.Text runs the TextChanged lookup, which resets bolExiste from the table when
    ''' the key length equals MaxLength.
    ''' </summary>
    Private Sub ConsultarImpresorasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarImpresorasToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor

        Dim cla As New frmPdv_ConsultarImp
        cla.ShowDialog()
        cla.Dispose()

        If mCveImp = "" Then
            txtCve.Focus()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        bolExiste = True
        txtCve.Text = mCveImp

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Uses the same picker, but the chosen key goes into txtAlt and is not checked until save.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor

        Dim cla As New frmPdv_ConsultarImp
        cla.ShowDialog()
        cla.Dispose()

        If mCveImp = "" Then
            txtCve.Focus()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        txtAlt.Text = mCveImp

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds strMsg for the audit log: key and description, then, when bolCamSeg is set, each
    ''' changed field with its new value, for example "001 Cocina  ActivarSonido:1". Flag entries
    ''' compare single characters of the old and new strVec.
    ''' </summary>
    Private Sub Asignar_VecSeg()
        strMsg = txtCve.Text + " " + strDes
        'Verificar cambios

        If bolCamSeg = True Then
            If strDesSeg <> txtDes.Text Then
            End If
            If strUrlSeg <> txtUrl.Text Then
                strMsg = strMsg + "  RutaImpresora:" + txtUrl.Text
            End If
            If intTipImpSeg <> cmbTipImp.SelectedIndex Then
                strMsg = strMsg + "  TipoImpresora:" + cmbTipImp.SelectedItem.ToString
            End If
            If intMinSeg <> nudCmd.Value Then
                strMsg = strMsg + "  MinutosPantalla:" + nudCmd.Value.ToString
            End If
            If intFmtSeg <> cmbFormato.SelectedIndex Then
                strMsg = strMsg + "  FormatoPantalla:" + cmbFormato.SelectedItem.ToString
            End If
            If strImpAltSeg <> txtAlt.Text Then
                strMsg = strMsg + "  ImpresorAlterno:" + txtAlt.Text
            End If
            If strRecSeg <> txtRec.Text Then
                strMsg = strMsg + "  SonidoRecordatorio:" + txtRec.Text
            End If

            If Mid(strVecSeg, 1, 1) <> Mid(strVec, 1, 1) Then
                strMsg = strMsg + "  ImprimirDuplicadoEnComanda:" + Mid(strVec, 1, 1)
            End If

            If Mid(strVecSeg, 2, 1) <> Mid(strVec, 2, 1) Then
                strMsg = strMsg + "  ImprimirPluPorUnidad:" + Mid(strVec, 2, 1)
            End If

            If Mid(strVecSeg, 3, 1) <> Mid(strVec, 3, 1) Then
                strMsg = strMsg + "  ImprimirPluCancelado:" + Mid(strVec, 3, 1)
            End If

            If Mid(strVecSeg, 4, 1) <> Mid(strVec, 4, 1) Then
                strMsg = strMsg + "  ImprimirTambién:" + Mid(strVec, 4, 1)
            End If

            If Mid(strVecSeg, 5, 1) <> Mid(strVec, 5, 1) Then
                strMsg = strMsg + "  ParpadearComanda:" + Mid(strVec, 5, 1)
            End If

            If Mid(strVecSeg, 6, 1) <> Mid(strVec, 6, 1) Then
                strMsg = strMsg + "  ActivarSonido:" + Mid(strVec, 6, 1)
            End If

            If Mid(strVecSeg, 7, 1) <> Mid(strVec, 7, 1) Then
                strMsg = strMsg + "  CancelEnPantalla:" + Mid(strVec, 7, 1)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Sets bolCamSeg when any control, or any of flag positions 1 to 7, differs from the snapshot
    ''' Leer_Impresora took; positions past 7 are ignored. nudCmd.Value is a Decimal compared with
    ''' the stored Integer, so 15 and 15.0 count as equal.
    ''' </summary>
    Private Sub Verificar_CambiosSeg()
        bolCamSeg = False

        If strDesSeg <> txtDes.Text Then
            bolCamSeg = True
        End If
        If strUrlSeg <> txtUrl.Text Then
            bolCamSeg = True
        End If
        If intTipImpSeg <> cmbTipImp.SelectedIndex Then
            bolCamSeg = True
        End If
        If intMinSeg <> nudCmd.Value Then
            bolCamSeg = True
        End If
        If intFmtSeg <> cmbFormato.SelectedIndex Then
            bolCamSeg = True
        End If
        If strImpAltSeg <> txtAlt.Text Then
            bolCamSeg = True
        End If
        If strRecSeg <> txtRec.Text Then
            bolCamSeg = True
        End If

        If Mid(strVecSeg, 1, 1) <> Mid(strVec, 1, 1) Then
            bolCamSeg = True
        End If
        If Mid(strVecSeg, 2, 1) <> Mid(strVec, 2, 1) Then
            bolCamSeg = True
        End If
        If Mid(strVecSeg, 3, 1) <> Mid(strVec, 3, 1) Then
            bolCamSeg = True
        End If
        If Mid(strVecSeg, 4, 1) <> Mid(strVec, 4, 1) Then
            bolCamSeg = True
        End If
        If Mid(strVecSeg, 5, 1) <> Mid(strVec, 5, 1) Then
            bolCamSeg = True
        End If
        If Mid(strVecSeg, 6, 1) <> Mid(strVec, 6, 1) Then
            bolCamSeg = True
        End If
        If Mid(strVecSeg, 7, 1) <> Mid(strVec, 7, 1) Then
            bolCamSeg = True
        End If
    End Sub

    ''' <summary>
    ''' Baseline for a key not yet read, applied before each lookup.
    ''' </summary>
    Private Sub Inicializar_VariablesSeg()
        strDesSeg = ""
        strUrlSeg = ""
        strImpDup = "0"
        intTipImpSeg = 0
        intMinSeg = 15
        intFmtSeg = 0
        strVecSeg = StrDup(100, "0")
    End Sub

    ''' <summary>
    ''' Passes the user number and name, the one-letter type (A, M or B as set in this form) and the
    ''' activity text to claRegSeg, then calls its Registra_Seguridad.
    ''' </summary>
    Public Sub Registra_seguridad()

        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()

    End Sub

    Private Sub cmbTipImp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipImp.SelectedIndexChanged
        Habilitar_CheckBox()
    End Sub
    ''' <summary>
    ''' Type 0 (printer) enables duplicate, per-unit and cancelled-item printing, clears and
    ''' disables the screen options, and hides minutes and format. Type 1 (screen) shows minutes and
    ''' format, clears and disables the two print options, and allows cancelled items only while
    ''' chkImpPan is checked. Any other index changes nothing.
    ''' </summary>
    Private Sub Habilitar_CheckBox()
        Select Case cmbTipImp.SelectedIndex
            Case 0 'Impresora
                nudCmd.Visible = False
                cmbFormato.Visible = False
                lblMinutos.Visible = False
                lblFormato.Visible = False


                chkImpDup.Enabled = True
                chkHabImpPorUni.Enabled = True
                chkPluCanc.Enabled = True
                chkEnPan.Enabled = False
                chkEnPan.Checked = False
                chkImpPan.Checked = False
                chkParp.Checked = False
                chkActSon.Checked = False
                chkImpPan.Enabled = False
                chkParp.Enabled = False
                chkActSon.Enabled = False


            Case 1 'Pantalla
                nudCmd.Visible = True
                cmbFormato.Visible = True
                lblMinutos.Visible = True
                lblFormato.Visible = True

                chkImpDup.Checked = False
                chkHabImpPorUni.Checked = False
                Select Case chkImpPan.Checked
                    Case False
                        chkPluCanc.Enabled = False
                        chkPluCanc.Checked = False
                    Case True
                        chkPluCanc.Enabled = True
                End Select

                chkEnPan.Enabled = True
                chkImpPan.Enabled = True
                chkImpDup.Enabled = False
                chkHabImpPorUni.Enabled = False

                chkParp.Enabled = True
                chkActSon.Enabled = True

        End Select
    End Sub

    ''' <summary>
    ''' Slot numbers must match the intJ values looped in Autoriza_Opciones.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = ConsultarImpresorasToolStripMenuItem
        ctrlMenu(2) = ToolStripMenuItem1
    End Sub
    ''' <summary>
    ''' Both menu items are governed by position 25 of modOpciones. Autoriza_opcion reads the intJ
    ''' and intAut fields, so both are set before each call.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 25
                Case 2
                    intAut = 25
                Case Else
                    Continue For
            End Select
            Autoriza_opcion()
        Next

    End Sub
    ''' <summary>
    ''' A "1" at position intAut enables ctrlMenu(intJ). Any other character, or a modOpciones
    ''' shorter than intAut, disables it.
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
    ''' chkImpDup and chkHabImpPorUni exclude each other: checking one clears and disables the
    ''' other, and unchecking re-enables it.
    ''' </summary>
    Private Sub chkImpDup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImpDup.CheckedChanged
        If chkImpDup.Checked = True Then
            chkHabImpPorUni.Checked = False
            chkHabImpPorUni.Enabled = False
        Else
            chkHabImpPorUni.Enabled = True
        End If
    End Sub

    Private Sub chkHabImpPorUni_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHabImpPorUni.CheckedChanged
        If chkHabImpPorUni.Checked = True Then
            chkImpDup.Checked = False
            chkImpDup.Enabled = False
        Else
            chkImpDup.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick the reminder sound starting in strPath. The chosen file is opened and
    ''' closed at once, and its full path goes into txtRec.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        'Seleccionar archivo
        Cursor.Current = Cursors.WaitCursor

        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPath
        opfExplorador.Filter = "key files (*.*)|*.*"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        If opfExplorador.ShowDialog() = DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile()
            If Not (stmRuta Is Nothing) Then
                strTxt = opfExplorador.FileName.Trim
                txtRec.Text = strTxt
                stmRuta.Close() 'Cerrar el archivo
            End If
        End If

    End Sub

    ''' <summary>
    ''' Plays the sound named in txtRec and blocks until it ends (WaitToComplete). A missing or
    ''' unplayable file is ignored.
    ''' </summary>
    Private Sub btnSonido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSonido.Click
        Try
            strSonido = txtRec.Text.Trim
        Catch excsql As Exception
            strSonido = ""
        End Try

        Try
            My.Computer.Audio.Play(strSonido, AudioPlayMode.WaitToComplete)
        Catch excsql As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Keeps the type rules when chkImpPan changes. For printers (type 0) chkEnPan stays cleared
    ''' and disabled and chkPluCanc stays enabled. For screens chkEnPan is enabled and chkPluCanc is
    ''' allowed only while chkImpPan is checked, matching Habilitar_CheckBox.
    ''' </summary>
    Private Sub chkImpPan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImpPan.CheckedChanged
        If chkImpPan.Checked = True Then
            chkPluCanc.Enabled = True
            If cmbTipImp.SelectedIndex = 0 Then
                chkEnPan.Enabled = False
                chkEnPan.Checked = False
            Else
                chkEnPan.Enabled = True
            End If
        Else
            If cmbTipImp.SelectedIndex = 0 Then
                chkPluCanc.Enabled = True
                chkEnPan.Enabled = False
                chkEnPan.Checked = False
            Else
                chkPluCanc.Enabled = False
                chkPluCanc.Checked = False
                chkEnPan.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drops the current entry and reloads the grid.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Exhibe_Grid()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Completes and checks the entry before writing, then enforces the licence cap. After
    ''' Proceso_grabar the grid is reloaded and the previously current row is reselected.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        If txtAlt.Text = "" Then
            txtAlt.Text = txtCve.Text
        End If
        ' An empty alternate takes the printer's key, and both are padded to three digits, so "7"
        ' becomes "007".
        txtAlt.Text = StrDup(3 - Len(txtAlt.Text), "0") + txtAlt.Text

        ' Only a printer already on file has its alternate checked; a new printer skips this step.
        If bolExiste = True Then
            Leer_ImpresoraAlt()
            If bolExisteAlt = False Then
                Beep()
                ErrorProv.SetError(txtAlt, "No existe la impresora")
                txtAlt.Focus()
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        'Validar número de remotos
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT COUNT(PdvImp_Cve) FROM PdvImp "
        cmdSum = New SqlCommand(strSum, cnnBDSum)

        ' A failed or NULL count is treated as zero rows, which lets the save proceed.
        Try
            Dim obj = cmdSum.ExecuteScalar
            If IsDBNull(obj) = True Then
                intRem = 0
            Else
                intRem = CInt(obj)
            End If
        Catch excSQL As Exception
            intRem = 0
        End Try


        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' With mRemAut 5 and 5 rows on file, a new key gives 6, which is over the limit and
        ' refused. Editing an existing printer stays at 5 and is allowed.
        If bolExiste = False Then
            intRem = intRem + 1
        End If

        If intRem > mRemAut Then
            Beep()
            MessageBox.Show("Sólo tiene autorizado  " & mRemAut & "  licencias de remotos.", "No Autorizado...",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Inicializar_Campos()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If



        Try
            ' Remembers the current row so it can be restored after the refresh.
            intCRI = grdImp.CurrentRowIndex
        Catch excsql As Exception
            intCRI = 0
        End Try

        Proceso_grabar()
        Exhibe_Grid()

        If grdImp.CurrentRowIndex <> -1 Then
            ' A -1 recorded from an empty grid before the save is treated as the first row.
            If intCRI = -1 Then
                intCRI = 0
            End If

            Try
                grdImp.CurrentRowIndex = intCRI
                ' UnSelect followed by Select leaves the restored row highlighted.
                grdImp.UnSelect(intCRI)
                grdImp.Select(intCRI)
            Catch excsql As Exception

            End Try

        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        ' The key goes into strImpX for the routing check, and deletion proceeds only if
        ' ValidaBaja allows it.
        strImpX = txtCve.Text

        If ValidaBaja() = False Then
            Exit Sub
        End If

        Proceso_Borrar()
        ' Moving intCRI back one makes the refreshed grid land on the row above the deleted one.
        ' From 0 it becomes -1, and Exhibe_Grid then skips the restore.
        intCRI = intCRI - 1
        Exhibe_Grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ComandasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComandasToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        ' Opens frmPdv_AltaReprodComandas modally and disposes it when it closes; nothing here
        ' reads its result.
        Dim cla As New frmPdv_AltaReprodComandas
        cla.ShowDialog()
        cla.Dispose()

        Cursor.Current = Cursors.Default
    End Sub


End Class
