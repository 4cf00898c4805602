' Decides whether a PLU may be deleted, resets the PLU form to its blank entry state, and
' normalizes the price text boxes. ValidaBaja runs three lookups in a fixed order (routing view,
' board view, sales view) and then checks a list of reserved codes. Each lookup writes form-level
' fields (bolExiste, davRef, intSum) that ValidaBaja reads right after the call, so a lookup must
' always run just before its flag is read. Menu handlers open modal lookup forms and copy the
' chosen code back into a text box. The price boxes filter keystrokes and reformat their text to
' two decimals when Enter or Down is pressed or focus is lost.
Option Strict Off
Option Explicit On
Imports ControlTextBoxEntero
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which beeps, shows a message and
    ''' returns False. bolExiste is shared by the first two lookups, so the board lookup overwrites
    ''' the routing result. Each flag must be read before the next Leer_ call. If a lookup query
    ''' throws, its Catch shows the error and bolExiste keeps whatever value it held before.
    ''' </summary>
    Private Function ValidaBaja() As Boolean

        'VALIDAR LA EXISTENCIA EN VWREF
        Call Leer_Enrutamiento()
        If bolExiste = True Then
            Beep()

            ' Row 0 exists here because bolExiste is True only when the routing view returned at
            ' least one row.
            MessageBox.Show("El plu existe en la tabla de enrutamiento pos " & davRef(0).Item("aPos"), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'VALIDAR LA EXISTENCIA EN TABLERO2 O TABLAS RELACIONADAS
        Call Leer_Tablero2()
        If bolExiste = True Then
            Beep()

            ' davRef now holds the vwTbc rows from Leer_Tablero2, not the routing rows, so aTab
            ' comes from the board result.
            MessageBox.Show("El plu está asignado al tablero" & davRef(0).Item("aTab"), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'VALIDAR LA EXISTENCIA EN VENTASREF
        Call Leer_Ventas()
        ' intSum is a row count from vwCdx. A failed query leaves it at 0, so in that case this
        ' check lets the deletion through.
        If intSum > 0 Then
            Beep()

            MessageBox.Show("El plu ya fue ordenado.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'PLUS RESERVADOS DEL SISTEMA
        Select Case txtCve.Text
            Case "88920", "88921", "88922", "88923", "88924", "88925"
                Beep()

                MessageBox.Show("Plu reservado por sistema.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
        End Select

        ' Reached only when the routing, board, sales and reserved-code checks have all passed.
        Return True

    End Function
    ''' <summary>
    ''' Only a strPluX whose length is not 5 is examined. For example, "12345" returns True at once,
    ''' while "1234567" runs Leer_Plus. Deletion is blocked when davPlu2 then holds more than one
    ''' row; one row or none passes.
    ''' </summary>
    Private Function ValidaBajaSup() As Boolean

        If Len(strPluX) <> 5 Then 'Si no es el plu 5, es que tiene superior

            Try
                ' intLen is set from strPluX before Leer_Plus runs. VB's Len returns 0 for
                ' Nothing, so this Catch is the only other way intLen becomes 0.
                intLen = Len(strPluX)
            Catch exUno As Exception
                intLen = 0
            End Try

            'Buscar los plus que estan en tablero abierto;
            Call Leer_Plus()

            'Si tiene mas plus es porque tiene modificadores, no dar de baja
            If davPlu2.Count > 1 Then
                Beep()

                MessageBox.Show("Tiene " & davPlu2.Count.ToString & " plus debajo de este nivel " & txtCve.Text, "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

        End If

        Return True

    End Function
    ''' <summary>
    ''' Counts matching rows in vwCdx into intSum for ValidaBaja.
    ''' </summary>
    Private Sub Leer_Ventas()

        cnnBDSum.ConnectionString = modstrcnnBDPdv

        ' Open sits outside the Try, so a connection failure propagates to the caller instead of
        ' setting intSum to 0.
        cnnBDSum.Open()
        strSum = "SELECT COUNT(aCve) FROM vwCdx WHERE aPlu = @aPlu"

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        ' A blank PLU is sent as DBNull. In SQL, "aPlu = NULL" matches no row, so COUNT returns 0
        ' and the sales check passes.
        cmdSum.Parameters.AddWithValue("@aPlu", If(strPluX.Trim = "", CObj(DBNull.Value), CObj(strPluX.Trim)))
        Try
            Dim zSum = cmdSum.ExecuteScalar
            ' The scalar is checked for DBNull before CInt, so a null result is read as 0.
            If IsDBNull(zSum) = True Then
                intSum = 0
            Else
                intSum = CInt(zSum)
            End If
        Catch exINS As Exception
            intSum = 0
        End Try
        ' The connection is closed and disposed on the normal path. An exception thrown before
        ' ExecuteScalar or after it would skip these two lines.
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub
    ''' <summary>
    ''' Loads the vwRef rows for strPluX into davRef and sets bolExiste, which ValidaBaja reads. The
    ''' connection, adapter, data set and view fields are shared with Leer_Tablero2.
    ''' </summary>
    Private Sub Leer_Enrutamiento()
        Try
            cnnBDRef.ConnectionString = modstrcnnBDPdv
            cnnBDRef.Open()

            strRef = "SELECT * FROM vwRef WHERE aPlu = @aPlu"

            dapRef.SelectCommand = New SqlClient.SqlCommand(strRef, cnnBDRef)
            ' A blank strPluX becomes DBNull, which matches no row, so bolExiste ends False.
            dapRef.SelectCommand.Parameters.AddWithValue("@aPlu", If(strPluX.Trim = "", CObj(DBNull.Value), CObj(strPluX.Trim)))
            dasRef = New DataSet
            dapRef.Fill(dasRef, "TabRef")
            datRef = dasRef.Tables("TabRef")
            If Not dasRef Is Nothing Then
                davRef = New DataView

                ' davRef must still expose its rows after the Finally block below, because
                ' ValidaBaja reads davRef(0) once this method returns.
                davRef = dasRef.Tables("TabRef").DefaultView
                bolExiste = davRef.Count > 0   ' ValidaBaja reads this flag: a routed PLU is not deleted.
            End If
        Catch exc As Exception
            ' On failure the error is shown and the method returns normally. bolExiste and davRef
            ' are not updated on this path.
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRef.Dispose()
            dasRef.Dispose()
            cnnBDRef.Close()
            cnnBDRef.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as Leer_Enrutamiento but against vwTbc. Because it reuses davRef and bolExiste,
    ''' it replaces the routing result.
    ''' </summary>
    Private Sub Leer_Tablero2()
        Try
            cnnBDRef.ConnectionString = modstrcnnBDPdv
            cnnBDRef.Open()

            strRef = "SELECT * FROM vwTbc WHERE aPlu = @aPlu"

            dapRef.SelectCommand = New SqlClient.SqlCommand(strRef, cnnBDRef)
            dapRef.SelectCommand.Parameters.AddWithValue("@aPlu", If(strPluX.Trim = "", CObj(DBNull.Value), CObj(strPluX.Trim)))
            dasRef = New DataSet
            dapRef.Fill(dasRef, "TabRef")
            datRef = dasRef.Tables("TabRef")
            If Not dasRef Is Nothing Then
                davRef = New DataView

                davRef = dasRef.Tables("TabRef").DefaultView
                bolExiste = davRef.Count > 0   ' ValidaBaja reads this flag: a PLU on a board is not deleted.
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRef.Dispose()
            dasRef.Dispose()
            cnnBDRef.Close()
            cnnBDRef.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the form to its entry state: every PLU field is cleared, only the code box is
    ''' editable, all option checkboxes are unchecked and disabled, combo boxes are emptied, and the
    ''' save, cut and combo toolbar buttons are off.
    ''' </summary>
    Private Sub Inicializar_Campos()

        chkNoHoy.Checked = False

        GroupBox10.Enabled = False

        'Limpiar todos los campos del plu
        lblPlu.Text = ""
        txtDes.Text = ""
        bolMod = False

        txtCve.Text = ""
        txtNomL.Text = ""
        txtNomC.Text = ""
        ' The previous image is disposed before the reference is dropped, which releases its
        ' resources at once instead of waiting for collection.
        If btnImg.BackgroundImage IsNot Nothing Then btnImg.BackgroundImage.Dispose()
        btnImg.BackgroundImage = Nothing
        ' SelectedIndex 0 requires cmbImg to have at least one item; an empty list would throw
        ' here.
        cmbImg.SelectedIndex = 0
        btnAsigImg.Enabled = False
        txtTab.Text = ""
        lblTab.Text = ""
        txtInv.Text = ""
        txtTabIva.Text = ""
        lblIva.Text = ""

        'Inicializa Campos de Precios
        Call Inicializa_TxtPre()

        'Limpia Txt Descripción de Aplicación a Comanda y Cantidad (Recibirá el default actualizado)
        txtAgrDesCc.Text = ""

        txtCanCc.Text = ""
        ' The command-text and quantity boxes are hidden, along with chk929Imp and the duplicate
        ' controls below, so they only reappear when other code shows them.
        txtAgrDesCc.Visible = False

        txtCanCc.Visible = False
        chk929Imp.Visible = False

        chkDup.Checked = False

        chkDup.Visible = False
        PicDup.Visible = False
        txtDup.Visible = False

        ' The PLU grid stays usable so a new PLU can be picked after the reset.
        grdPlu.Enabled = True

        chkCombo.Checked = False

        'Limpia los textbox de los combos
        Call Inicializar_combos()

        'Limpia la leyenda del tablero de modificadores
        lblTabMod.Text = "Tablero de modificadores"

        ' From here, txtCve is the only PLU field left enabled; every detail field and flag
        ' checkbox below is disabled.
        txtCve.Enabled = True
        txtNomL.Enabled = False
        txtNomC.Enabled = False
        fraPlat.Enabled = False
        cmbImg.Enabled = False
        btnAsigImg.Enabled = False
        chkMod.Enabled = False
        txtTab.Enabled = False
        txtInv.Enabled = False
        txtTabIva.Enabled = False
        Call Habilitar_ModFalse()
        chkSolProp.Enabled = False
        chkSolCom.Enabled = False
        chkPluAbi.Enabled = False
        chkNoDesc.Enabled = False
        chkPluTie.Enabled = False
        chkSolPerAut.Enabled = False
        chkNotDup.Enabled = False
        chkVel.Enabled = False
        chkInvLin.Enabled = False
        chkPluAgo.Enabled = False
        chkPagMayDeb.Enabled = False
        chkRedEnt.Enabled = False
        chkSolPesBas.Enabled = False
        chkSolTarjCre.Enabled = False
        chkSujPagCms.Enabled = False
        chkSujPagBon.Enabled = False
        chkNoAcumPtos.Enabled = False
        chkCmbMac.Enabled = False
        chkCmbMacCan.Enabled = False
        chkCmbCub.Enabled = False
        chkCmbCubPro.Enabled = False
        chkAgrCcmbCub.Enabled = False
        chkPreZro.Enabled = False
        chkSolRef.Enabled = False
        chkAsiCli.Enabled = False
        chkSolImp.Enabled = False
        chkDscPre1.Enabled = False
        chkMonExt.Enabled = False
        chkPagWeb.Enabled = False
        chkPagApp.Enabled = False
        chkSolTerBan.Enabled = False
        chkPinPad.Enabled = False
        chkCmbMacAut.Enabled = False
        chkMacPaq.Enabled = False
        chkAsigPreEnCM.Enabled = False
        chkCanCmbCub.Enabled = False
        chkAgrCcmbCub.Enabled = False
        chkPromo50.Enabled = False
        chkAgrPro.Enabled = False

        fraPrecios.Enabled = False
        fraAdi.Enabled = False
        btnAdi.Visible = False
        fraSemana.Enabled = False
        chkHabPreMod.Enabled = False

        ' Checked can be changed while a checkbox is disabled, so clearing after disabling still
        ' resets every flag.
        chkSolProp.Checked = False
        chkSolCom.Checked = False
        chkPluAbi.Checked = False
        chkNoDesc.Checked = False
        chkPluTie.Checked = False
        chkSolPerAut.Checked = False
        chkNotDup.Checked = False
        chkVel.Checked = False
        chkInvLin.Checked = False
        chkPluAgo.Checked = False
        chkPagMayDeb.Checked = False
        chkRedEnt.Checked = False
        chkSolPesBas.Checked = False
        chkSolTarjCre.Checked = False
        chkSujPagCms.Checked = False
        chkCanCmbCub.Checked = False
        chkAgrCcmbCub.Checked = False
        chkSujPagBon.Checked = False
        chkNoAcumPtos.Checked = False
        chkCmbMac.Checked = False
        chkCmbMacCan.Checked = False
        chkCmbCub.Checked = False
        chkCmbCubPro.Checked = False
        chkCanCmbCub.Checked = False
        chkAgrCcmbCub.Checked = False
        chkPreZro.Checked = False
        chkSolRef.Checked = False
        chkAsiCli.Checked = False
        chkSolImp.Checked = False
        chkDscPre1.Checked = False
        chkMonExt.Checked = False
        chkPagWeb.Checked = False
        chkPagApp.Checked = False
        chkCmbMacAut.Checked = False
        chkMacPaq.Checked = False
        chkAsigPreEnCM.Checked = False
        chkSolTerBan.Checked = False
        chkPinPad.Checked = False
        chkPromo50.Checked = False
        chkAgrPro.Checked = False
        ' The seven weekday checkboxes are cleared but not disabled here.
        fraDscCla.Enabled = False
        chkLun.Checked = False
        chkMar.Checked = False
        chkMie.Checked = False

        chkJue.Checked = False
        chkVie.Checked = False
        chkSab.Checked = False
        chkDom.Checked = False

        chkPluMod.Checked = False
        chkPluModAbi.Checked = False

        chkPluMod.Enabled = False
        chkPluModAbi.Enabled = False

        chkPerCmbPluRes.Checked = False
        chkPerCmbPluRes.Enabled = False

        chkTieAir.Checked = False
        chkTieAir.Enabled = False

        chkCombo.Enabled = False

        'Desdeshabilitar los controles necesarios para introducir los combos
        Call ActivarInactivar_combos(False)

        ' An empty string removes the ErrorProvider icon, so validation marks from the previous
        ' PLU disappear.
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtNomL, "")
        ErrorProv.SetError(txtNomC, "")
        ErrorProv.SetError(cmbImg, "")
        ErrorProv.SetError(txtTab, "")
        ErrorProv.SetError(txtInv, "")
        ErrorProv.SetError(txtCombo1, "")
        ErrorProv.SetError(txtCombo2, "")
        ErrorProv.SetError(txtCombo3, "")
        ErrorProv.SetError(txtCombo4, "")

        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False
        ComboToolStripButton1.Enabled = False



        ' Price captions and colors go back to their defaults in case they were relabeled or
        ' recolored for the last PLU.
        lblPre1.Text = "Precio 1"
        lblPre2.Text = "Precio 2"
        lblPre3.Text = "Precio 3"
        lblPre9.Text = "Precio 9"
        lblPre1.ForeColor = Color.Black
        lblPre2.ForeColor = Color.Black
        lblPre3.ForeColor = Color.Black
        lblPre9.ForeColor = Color.Black

        ' txtPre2 through txtPre9 are re-enabled, but fraPrecios was disabled above, so they
        ' cannot be reached until that frame is enabled again. txtPre1 is not touched here.
        txtPre2.Enabled = True
        txtPre3.Enabled = True
        txtPre4.Enabled = True
        txtPre5.Enabled = True
        txtPre6.Enabled = True
        txtPre7.Enabled = True
        txtPre8.Enabled = True
        txtPre9.Enabled = True

    End Sub
    Private Sub Inicializar_combos()
        txtCombo1.Text = ""
        txtCombo2.Text = ""
        txtCombo3.Text = ""
        txtCombo4.Text = ""
    End Sub
    Private Sub Inicializar_Semana()

        lblLun.Text = ""
        lblMar.Text = ""
        lblMie.Text = ""
        lblJue.Text = ""
        lblVie.Text = ""
        lblSab.Text = ""
        lblDom.Text = ""

    End Sub
    ''' <summary>
    ''' A single flag drives all seven weekday buttons, so they are always enabled or disabled
    ''' together.
    ''' </summary>
    Private Sub ActivarInactivar_botones(ByVal bolValor As Boolean)
        btnLun.Enabled = bolValor
        btnMar.Enabled = bolValor
        btnMie.Enabled = bolValor
        btnJue.Enabled = bolValor
        btnVie.Enabled = bolValor
        btnSab.Enabled = bolValor
        btnDom.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Same single-flag pattern for the four combo text boxes. Inicializar_Campos passes False.
    ''' </summary>
    Private Sub ActivarInactivar_combos(ByVal bolValor As Boolean)
        txtCombo1.Enabled = bolValor
        txtCombo2.Enabled = bolValor
        txtCombo3.Enabled = bolValor
        txtCombo4.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Gives each weekday button the same bitmap from strPathBtnCua with black text. Each button
    ''' loads its own copy, and Image.FromFile keeps that file open while the image lives.
    ''' </summary>
    Private Sub Asignar_ColorBlanco()

        'Usar los botones para mostrar los nombres de los días.

        Try
            ' A missing folder or file throws here; the Catch leaves the button without a
            ' background while its text is still set to black.
            btnLun.BackgroundImage = Image.FromFile(strPathBtnCua & "\59.bmp")
        Catch exFile As Exception
            btnLun.BackgroundImage = Nothing
        End Try
        btnLun.ForeColor = Color.Black

        Try
            btnMar.BackgroundImage = Image.FromFile(strPathBtnCua & "\59.bmp")
        Catch exFile As Exception
            btnMar.BackgroundImage = Nothing
        End Try
        btnMar.ForeColor = Color.Black

        Try
            btnMie.BackgroundImage = Image.FromFile(strPathBtnCua & "\59.bmp")
        Catch exFile As Exception
            btnMie.BackgroundImage = Nothing
        End Try
        btnMie.ForeColor = Color.Black

        Try
            btnJue.BackgroundImage = Image.FromFile(strPathBtnCua & "\59.bmp")
        Catch exFile As Exception
            btnJue.BackgroundImage = Nothing
        End Try
        btnJue.ForeColor = Color.Black

        Try
            btnVie.BackgroundImage = Image.FromFile(strPathBtnCua & "\59.bmp")
        Catch exFile As Exception
            btnVie.BackgroundImage = Nothing
        End Try
        btnVie.ForeColor = Color.Black

        Try
            btnSab.BackgroundImage = Image.FromFile(strPathBtnCua & "\59.bmp")
        Catch exFile As Exception
            btnSab.BackgroundImage = Nothing
        End Try
        btnSab.ForeColor = Color.Black

        Try
            btnDom.BackgroundImage = Image.FromFile(strPathBtnCua & "\59.bmp")
        Catch exFile As Exception
            btnDom.BackgroundImage = Nothing
        End Try
        btnDom.ForeColor = Color.Black

    End Sub
    ''' <summary>
    ''' Opens the board editor modally. A form shown with ShowDialog is not disposed on close, hence
    ''' the explicit Dispose.
    ''' </summary>
    Private Sub AltaDeTablerosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AltaDeTablerosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frmTab As New frmPdv_AltaTableros
        frmTab.ShowDialog()
        frmTab.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ConsultarTablerosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarTablerosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        'Hacer referencia al formulario de consulta

        Dim frmCons As New frmPdv_ConsultarTab
        frmCons.ShowDialog()
        frmCons.Dispose()

        ' mCveTab is read after the dialog closes. A blank value leaves txtTab as it was and
        ' focuses it; otherwise the chosen code replaces its text.
        If mCveTab = "" Then
            txtTab.Focus()
        Else
            txtTab.Text = mCveTab
        End If

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ConsultarPlusToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarPlusToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        'Hacer referencia al formulario de consulta

        Dim frmCons As New frmPdv_ConsultarPlu
        frmCons.ShowDialog()
        frmCons.Dispose()

        ' Same pattern as the board lookup. A non-blank mCvePlu is written into txtCve, and a
        ' blank one only focuses it.
        If mCvePlu = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = mCvePlu
        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds a quoted SQL literal. Blank input gives the unquoted word NULL. Otherwise quotes are
    ''' doubled before trimming, so " 5 o'clock " becomes "'5 o''clock'".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Enter or Down commits the price and moves to txtPre2. Unparsable text becomes 0, so "abc"
    ''' shows "0.00". Text like "1234.567" shows "1234.57" while decPre1 still holds 1234.567 until
    ''' LostFocus re-parses it.
    ''' </summary>
    Private Sub txtPre1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre1.KeyDown

        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            Try
                decPre1 = CDec(txtPre1.Text)
            Catch exprecalcular1 As Exception
                decPre1 = 0.0
            End Try
            txtPre1.Text = Format(decPre1, "##0.00")
            txtPre2.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Setting Handled on Enter, Tab and Escape stops them being typed into the box. Digits,
    ''' control keys, "." and "-" pass through. Other characters are dropped, but repeats such as
    ''' "1.2.3" still get through and later parse to 0.
    ''' </summary>
    Private Sub txtPre1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre1.KeyPress

        If (e.KeyChar = ChrW(Keys.Enter)) Or (e.KeyChar = ChrW(Keys.Tab)) Or (e.KeyChar = ChrW(Keys.Escape)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            ElseIf e.KeyChar = "." Then
            ElseIf e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moving focus from KeyDown raises this too, so the formatted text is parsed again. For
    ''' example, "1234.57" sets decPre1 to 1234.57, making the stored value the rounded one. Leaving
    ''' by mouse click is normalized the same way.
    ''' </summary>
    Private Sub txtPre1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre1.LostFocus

        Try
            decPre1 = CDec(txtPre1.Text)
        Catch exprecalcular1 As Exception
            decPre1 = 0.0
        End Try
        txtPre1.Text = Format(decPre1, "##0.00")
    End Sub
    ''' <summary>
    ''' Same commit rule as txtPre1, writing decPre2 and moving on to txtPre3.
    ''' </summary>
    Private Sub txtPre2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre2.KeyDown
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            Try
                decPre2 = CDec(txtPre2.Text)
            Catch exprecalcular2 As Exception
                decPre2 = 0.0
            End Try
            txtPre2.Text = Format(decPre2, "##0.00")
            txtPre3.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Same key filter as txtPre1: only digits, control keys, "." and "-" reach the text.
    ''' </summary>
    Private Sub txtPre2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre2.KeyPress
        If (e.KeyChar = ChrW(Keys.Enter)) Or (e.KeyChar = ChrW(Keys.Tab)) Or (e.KeyChar = ChrW(Keys.Escape)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            ElseIf e.KeyChar = "." Then
            ElseIf e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Re-parses on leaving, so a blank or invalid entry becomes "0.00" and decPre2 becomes 0.
    ''' </summary>
    Private Sub txtPre2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre2.LostFocus
        Try
            decPre2 = CDec(txtPre2.Text)
        Catch exprecalcular2 As Exception
            decPre2 = 0.0
        End Try
        txtPre2.Text = Format(decPre2, "##0.00")
    End Sub
    ''' <summary>
    ''' Commits decPre3 and moves to txtPre4. A failed parse stores the integer literal 0, which
    ''' gives the same 0.00 as the other boxes.
    ''' </summary>
    Private Sub txtPre3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre3.KeyDown
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            Try
                decPre3 = CDec(txtPre3.Text)
            Catch exprecalcular3 As Exception
                decPre3 = 0
            End Try
            txtPre3.Text = Format(decPre3, "##0.00")
            txtPre4.Focus()
        End If
    End Sub
    Private Sub txtPre3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre3.KeyPress
        If (e.KeyChar = ChrW(Keys.Enter)) Or (e.KeyChar = ChrW(Keys.Tab)) Or (e.KeyChar = ChrW(Keys.Escape)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            ElseIf e.KeyChar = "." Then
            ElseIf e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same leave-time normalization for decPre3.
    ''' </summary>
    Private Sub txtPre3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre3.LostFocus
        Try
            decPre3 = CDec(txtPre3.Text)
        Catch exprecalcular3 As Exception
            decPre3 = 0
        End Try
        txtPre3.Text = Format(decPre3, "##0.00")
    End Sub
    ''' <summary>
    ''' Commits decPre4 and moves to txtPre5, so Enter walks the price boxes in numeric order.
    ''' </summary>
    Private Sub txtPre4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre4.KeyDown
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            Try
                decPre4 = CDec(txtPre4.Text)
            Catch exprecalcular4 As Exception
                decPre4 = 0.0
            End Try
            txtPre4.Text = Format(decPre4, "##0.00")
            txtPre5.Focus()
        End If
    End Sub
    Private Sub txtPre4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre4.KeyPress
        If (e.KeyChar = ChrW(Keys.Enter)) Or (e.KeyChar = ChrW(Keys.Tab)) Or (e.KeyChar = ChrW(Keys.Escape)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            ElseIf e.KeyChar = "." Then
            ElseIf e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same leave-time normalization for decPre4.
    ''' </summary>
    Private Sub txtPre4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre4.LostFocus
        Try
            decPre4 = CDec(txtPre4.Text)
        Catch exprecalcular4 As Exception
            decPre4 = 0.0
        End Try
        txtPre4.Text = Format(decPre4, "##0.00")
    End Sub
    ''' <summary>
    ''' Commits decPre5 and moves to txtPre6.
    ''' </summary>
    Private Sub txtPre5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre5.KeyDown
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            Try
                decPre5 = CDec(txtPre5.Text)
            Catch exprecalcular5 As Exception
                decPre5 = 0.0
            End Try
            txtPre5.Text = Format(decPre5, "##0.00")
            txtPre6.Focus()
        End If
    End Sub
    Private Sub txtPre5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre5.KeyPress
        If (e.KeyChar = ChrW(Keys.Enter)) Or (e.KeyChar = ChrW(Keys.Tab)) Or (e.KeyChar = ChrW(Keys.Escape)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            ElseIf e.KeyChar = "." Then
            ElseIf e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same leave-time normalization for decPre5.
    ''' </summary>
    Private Sub txtPre5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre5.LostFocus
        Try
            decPre5 = CDec(txtPre5.Text)
        Catch exprecalcular5 As Exception
            decPre5 = 0.0
        End Try
        txtPre5.Text = Format(decPre5, "##0.00")
    End Sub
    ''' <summary>
    ''' Commits decPre6 and moves on to txtPre7.
    ''' </summary>
    Private Sub txtPre6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre6.KeyDown
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            Try
                decPre6 = CDec(txtPre6.Text)
            Catch exprecalcular6 As Exception
                decPre6 = 0.0
            End Try
            txtPre6.Text = Format(decPre6, "##0.00")
            txtPre7.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Same key filter for txtPre6. A lone "-" passes the filter but fails CDec and ends as "0.00".
    ''' </summary>
    Private Sub txtPre6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre6.KeyPress
        If (e.KeyChar = ChrW(Keys.Enter)) Or (e.KeyChar = ChrW(Keys.Tab)) Or (e.KeyChar = ChrW(Keys.Escape)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            ElseIf e.KeyChar = "." Then
            ElseIf e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

End Class
