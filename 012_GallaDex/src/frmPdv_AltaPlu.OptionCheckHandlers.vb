' Manages the price, currency, combo, duplicate-PLU and image option controls of the PLU form,
' enabling, relabelling or clearing dependent controls whenever a checkbox changes. Most handlers
' call a helper that sets the same controls on and off again, so opposing branches stay symmetric.
' Some settings cascade: clearing a checkbox here can raise another handler shown here, such as
' the combo promotion one. The duplicate flow uses txtDup's key, keypress and text handlers
' together with bolExistePlu to accept only an unused five-digit key before save and cut are
' re-enabled. Row, file and process helpers at the end work on davPlu, a text file and an external
' editor.
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Diagnostics.Process


Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Switches the first price field between a normal price and a percentage entry, following
    ''' chkDscPre1. Case Not Bandera matches False and Case Bandera matches True, so each branch is
    ''' simply the unchecked or checked state; the other handlers use the same pattern.
    ''' </summary>
    Private Sub Asignar_Precio1()
        Dim Bandera As Boolean = True
        Select Case chkDscPre1.Checked
            Case Not Bandera
                lblPre1.Text = "Precio 1"
                lblPre1.ForeColor = Color.Black
                fraPrecios.Enabled = False
                fraAdi.Enabled = False
                btnAdi.Visible = False
                ' Unchecking resets every class option and hides the prefix-specific import
                ' option, so no state remains from the percentage mode.
                chkCla1.Checked = False
                chkCla2.Checked = False
                chkCla3.Checked = False
                chkCla4.Checked = False
                chkCla5.Checked = False
                fraDscCla.Visible = False
                chk929Imp.Checked = False
                chk929Imp.Visible = False
                txtPre1.Text = ""

            Case Bandera
                lblPre1.Text = "% Porc"
                lblPre1.ForeColor = Color.Red
                Exhibe_Precio1()
                fraDscCla.Visible = True

                ' Only keys starting with "929" show chk929Imp; when it is checked the label reads
                ' "Importe" instead of the percentage caption.
                If Mid(txtCve.Text, 1, 3) = "929" Then
                    fraAdi.Enabled = False
                    btnAdi.Visible = False
                    chk929Imp.Visible = True
                    If chk929Imp.Checked Then
                        lblPre1.Text = "Importe"
                    End If
                Else
                    chk929Imp.Visible = False
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Opens the price frame with only txtPre1 editable; txtPre2 to txtPre9 are locked.
    ''' </summary>
    Private Sub Exhibe_Precio1()
        fraPrecios.Enabled = True
        fraAdi.Enabled = False
        btnAdi.Visible = False
        txtPre1.Enabled = True
        txtPre2.Enabled = False
        txtPre3.Enabled = False
        txtPre4.Enabled = False
        txtPre5.Enabled = False
        txtPre6.Enabled = False
        txtPre7.Enabled = False
        txtPre8.Enabled = False
        txtPre9.Enabled = False
    End Sub

    Private Sub chkMonExt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMonExt.CheckedChanged
        Asignar_TipoCambio()
    End Sub

    ''' <summary>
    ''' Turns the first two price fields into exchange-rate and maximum-payment entries while
    ''' foreign currency is checked.
    ''' </summary>
    Private Sub Asignar_TipoCambio()
        Dim Bandera As Boolean = True
        Select Case chkMonExt.Checked
            Case Not Bandera
                lblPre1.Text = "Precio 1"
                lblPre1.ForeColor = Color.Black
                lblPre2.Text = "Precio 2"
                lblPre2.ForeColor = Color.Black
                fraPrecios.Enabled = False
                fraAdi.Enabled = False
                btnAdi.Visible = False

            Case Bandera
                ' For key "91102" the rate comes from mdecTc and cannot be edited, e.g. 17.5 is
                ' shown as "17.50"; other keys type it by hand.
                If txtCve.Text = "91102" Then
                    txtPre1.Text = Format(mdecTc, "##0.00").ToString()
                    txtPre1.Enabled = False
                    ' Called after txtPre1.Enabled is set, and Campo_TipoCambio never touches
                    ' txtPre1, so the lock chosen above is kept.
                    Campo_TipoCambio()
                Else
                    txtPre1.Enabled = True
                    Campo_TipoCambio()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Relabels prices 1 and 2 in red and leaves only txtPre2 open among fields 2 to 9.
    ''' </summary>
    Private Sub Campo_TipoCambio()
        lblPre1.Text = "Tip cambio"
        lblPre1.ForeColor = Color.Red
        fraPrecios.Enabled = True
        fraAdi.Enabled = False
        btnAdi.Visible = False
        lblPre2.Text = "Max pago"
        lblPre2.ForeColor = Color.Red
        txtPre2.Enabled = True
        txtPre3.Enabled = False
        txtPre4.Enabled = False
        txtPre5.Enabled = False
        txtPre6.Enabled = False
        txtPre7.Enabled = False
        txtPre8.Enabled = False
        txtPre9.Enabled = False
    End Sub

    Private Sub btnAsigImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsigImg.Click
        Asignar_Boton2()
    End Sub

    ''' <summary>
    ''' Lets the user pick an image; the chosen path is stored in both strAdj and strImg before
    ''' loading.
    ''' </summary>
    Private Sub Asignar_Boton2()
        ofd.InitialDirectory = strPathImg
        ofd.Filter = "all files |*.*"
        If ofd.ShowDialog() = DialogResult.OK Then
            strAdj = ofd.FileName
            strImg = strAdj
            Try
                ' The old image is disposed before it is replaced so its resources are released;
                ' because the filter allows any file, a load that throws leaves the button with no
                ' image instead of a disposed one.
                If btnImg.BackgroundImage IsNot Nothing Then btnImg.BackgroundImage.Dispose()
                btnImg.BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
                btnImg.BackgroundImage = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A checked chkCmbMac locks the inventory, tax and long-name inputs and turns on the combo
    ''' button; unchecking restores them and clears the automatic option. In both states the combo
    ''' promotion and add options stay disabled and chkCmbMacCan is cleared.
    ''' </summary>
    Private Sub chkCmbMac_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCmbMac.CheckedChanged
        Dim Bandera As Boolean = True
        Select Case chkCmbMac.Checked
            Case Not Bandera
                chkCmbMacAut.Checked = False
                chkCmbMacAut.Enabled = False
                txtTab.Enabled = True
                txtInv.Enabled = True
                txtTabIva.Enabled = True
                GroupBox7.Enabled = True
                chkMod.Enabled = True
                chkCmbCub.Enabled = True
                chkCmbCubPro.Enabled = False
                chkAgrCcmbCub.Enabled = False
                chkCmbMacCan.Enabled = True
                chkCmbMacCan.Checked = False
                ComboToolStripButton1.Enabled = False
                txtNomL.Enabled = True
                fraAdi.Enabled = True
                btnAdi.Visible = False

            Case Bandera
                chkCmbMacAut.Enabled = True
                txtTab.Enabled = False
                txtInv.Enabled = False
                txtTabIva.Enabled = False
                GroupBox7.Enabled = False
                chkMod.Enabled = False
                ' Disabling chkCmbCub here, and chkCmbMac in Verificar_CmbCub, keeps the two combo
                ' types from being checked together.
                chkCmbCub.Enabled = False
                chkCmbCubPro.Enabled = False
                chkAgrCcmbCub.Enabled = False
                chkCmbMacCan.Enabled = False
                chkCmbMacCan.Checked = False
                ComboToolStripButton1.Enabled = True
                txtNomL.Enabled = False
                fraAdi.Enabled = True
                btnAdi.Visible = False

        End Select
    End Sub

    Private Sub btnImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImg.Click
        ' Clears all three image paths; the following load uses the cleared path, and whenever it
        ' throws the catch leaves the button without an image.
        strImg = "" : strAdj = strImg : strImgSeg = strImg
        Try
            If btnImg.BackgroundImage IsNot Nothing Then btnImg.BackgroundImage.Dispose()
            btnImg.BackgroundImage = Image.FromFile(strAdj)
        Catch ex As Exception
            btnImg.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub chkCmbCub_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCmbCub.CheckedChanged
        Verificar_CmbCub()
    End Sub

    Private Sub Verificar_CmbCub()
        Dim Bandera As Boolean = True
        Select Case chkCmbCub.Checked
            Case Not Bandera
                txtTab.Enabled = True
                txtInv.Enabled = True
                txtTabIva.Enabled = True
                GroupBox7.Enabled = True
                chkMod.Enabled = True
                chkCmbMac.Enabled = True
                ' Clearing chkCmbCubPro raises its own handler, which also unchecks and disables
                ' chkPromo50 and chkAgrPro.
                chkCmbCubPro.Checked = False
                chkCmbCubPro.Enabled = False
                chkCmbMacCan.Enabled = True
                ComboToolStripButton1.Enabled = False
                txtNomL.Enabled = True

            Case Bandera
                txtTab.Enabled = False
                txtInv.Enabled = False
                txtTabIva.Enabled = False
                GroupBox7.Enabled = False
                chkMod.Enabled = False
                chkCmbMac.Enabled = False
                chkCmbCubPro.Enabled = True
                chkCmbMacCan.Enabled = False
                ComboToolStripButton1.Enabled = True
                txtNomL.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' For each davPlu row, the long name is replaced by the short name when the key starts with
    ''' "888" or any of aVec positions 22, 30, 40, 41 or 102 holds "1".
    ''' </summary>
    Private Sub Reasignar_NombreLargo()
        For intZ = 0 To davPlu.Count - 1
            ' An exception on one row is swallowed so the loop goes on with the next row.
            Try
                If Mid(davPlu(intZ)("aVec"), 22, 1) = "1" Or Mid(davPlu(intZ)("aVec"), 30, 1) = "1" Or Mid(davPlu(intZ)("aVec"), 40, 1) = "1" Or Mid(davPlu(intZ)("aVec"), 41, 1) = "1" Or Mid(davPlu(intZ)("aCve"), 1, 3) = "888" Or Mid(davPlu(intZ)("aVec"), 102, 1) = "1" Then
                    davPlu(intZ)("aNomL") = davPlu(intZ)("aNomC")
                Else
                    davPlu(intZ)("aNomL") = davPlu(intZ)("aNomL")
                End If

            Catch
            End Try
        Next
    End Sub

    Private Sub chkCanCmbCub_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCanCmbCub.CheckedChanged
        Dim Bandera As Boolean = True
        Select Case chkCanCmbCub.Checked
            Case Not Bandera
                txtCanCc.Visible = False
            Case Bandera
                txtCanCc.Visible = True
        End Select
    End Sub

    Private Sub chkAgrCcmbCub_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAgrCcmbCub.CheckedChanged
        Dim Bandera As Boolean = True
        Select Case chkAgrCcmbCub.Checked
            Case Not Bandera
                txtAgrDesCc.Visible = False
            Case Bandera
                txtAgrDesCc.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' chkNoDesc is only available while chkPluAbi is checked; unchecking chkPluAbi also clears it.
    ''' </summary>
    Private Sub Verifica_NoDesc()
        Dim Bandera As Boolean = True
        Select Case chkPluAbi.Checked
            Case Not Bandera
                chkNoDesc.Checked = False
                chkNoDesc.Enabled = False

            Case Bandera
                chkNoDesc.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' The pin pad option depends on chkSolTarjCre and is cleared whenever that is unchecked.
    ''' </summary>
    Private Sub chkSolTarjCre_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSolTarjCre.CheckedChanged
        Dim Bandera As Boolean = True
        Select Case chkSolTarjCre.Checked
            Case Not Bandera
                chkPinPad.Checked = False
                chkPinPad.Enabled = False
            Case Bandera
                chkPinPad.Enabled = True
        End Select
    End Sub

    Private Sub chkPluMod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPluMod.CheckedChanged
        Dim Bandera As Boolean = True
        Select Case chkPluMod.Checked
            Case Not Bandera
                ' The Mid statement overwrites position 47 of strVecPlu in place, "0" here and "1"
                ' below, before the branch's follow-up call.
                Mid(strVecPlu, 47, 1) = "0" : Proceso_Cve()
                chkMod.Enabled = True
                chkPreZro.Checked = False
                chkPerCmbPluRes.Enabled = True

            Case Bandera
                Mid(strVecPlu, 47, 1) = "1" : Inicializa_Campos2()
                chkMod.Enabled = False
                chkPreZro.Checked = True
                chkPerCmbPluRes.Enabled = False

        End Select
        ' Runs after either branch, so mVecPlu always receives the updated flag string.
        mVecPlu = strVecPlu
    End Sub

    Private Sub chkCmbCubPro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCmbCubPro.CheckedChanged
        Dim Bandera As Boolean = True
        Select Case chkCmbCubPro.Checked
            Case Not Bandera
                chkPromo50.Enabled = False
                chkAgrPro.Enabled = False
                chkPromo50.Checked = False
                chkAgrPro.Checked = False

            Case Bandera
                chkPromo50.Enabled = True
                chkAgrPro.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' chkVel is shown only while chkNotDup is checked and is cleared when it is hidden.
    ''' </summary>
    Private Sub chkNotDup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNotDup.CheckedChanged
        Dim Bandera As Boolean = True
        Select Case chkNotDup.Checked
            Case Not Bandera
                chkVel.Checked = False
                chkVel.Visible = False
            Case Bandera
                chkVel.Visible = True
        End Select
    End Sub

    Private Sub chkDup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDup.CheckedChanged
        Dim Bandera As Boolean = True
        Select Case chkDup.Checked
            Case Not Bandera
                txtDup.Text = ""
                PicDup.Visible = False
                txtDup.Visible = False
                grdPlu.Enabled = True
                GuardarToolStripButton.Enabled = True
                CortarToolStripButton.Enabled = True
                ' The long name is locked again only where a combo locks it, with its combo button on.
                txtNomL.Enabled = Not ComboToolStripButton1.Enabled
                bolExistePlu = True
                txtNomL.Focus()

            ' Entering duplicate mode blocks the grid, save and cut until txtDup_TextChanged
            ' accepts an unused key; setting bolExistePlu to False stops a stale lookup result
            ' from counting.
            Case Bandera
                ' Clearing txtDup raises TextChanged, but an empty text never reaches MaxLength,
                ' so no lookup runs.
                txtDup.Text = ""
                PicDup.Visible = True
                txtDup.Visible = True
                grdPlu.Enabled = False
                GuardarToolStripButton.Enabled = False
                CortarToolStripButton.Enabled = False
                txtNomL.Enabled = True
                bolExistePlu = False
                txtDup.Focus()
        End Select
    End Sub

    Private Sub txtDup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDup.KeyDown
        ' Only shows or clears the ErrorProvider message on Enter or Down; it does not stop the
        ' focus from moving.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtDup.Text) <> 5 Then
                Beep()
                ErrorProv.SetError(txtDup, "El Plu debe ser de 5 dígitos")
                txtDup.Focus()
            Else
                ErrorProv.SetError(txtDup, "")
            End If

        End If
    End Sub

    Private Sub txtDup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDup.KeyPress
        ' Enter, Tab and Escape characters are swallowed, digits and other control characters such
        ' as backspace pass, and any other character is rejected.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) _
            Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDup_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDup.TextChanged
        ' bLoad skips the lookup while the form is filling fields itself.
        If bLoad = False Then
            ' The lookup runs once the key reaches txtDup.MaxLength; the branch uses bolExistePlu
            ' as it stands after Leer_Plux returns.
            If Len(txtDup.Text) = txtDup.MaxLength Then
                strCvePlu = txtDup.Text
                Leer_Plux()
                If bolExistePlu Then
                    Beep()
                    ErrorProv.SetError(txtDup, "El Plu " & strCvePlu & " ya existe...")
                    txtDup.Focus() : Exit Sub
                Else
                    GuardarToolStripButton.Enabled = True
                    CortarToolStripButton.Enabled = True
                    ErrorProv.SetError(txtDup, "")
                    ' Combo items and "888" keys clear and focus only the short name, since their
                    ' long name is locked or taken from the short name.
                    If chkCmbMac.Checked = True Or chkCmbCub.Checked = True _
                       Or Mid(txtCve.Text, 1, 3) = "888" Then
                        txtNomC.Text = "" : txtNomC.Focus()
                    Else
                        txtNomL.Text = "" : txtNomC.Text = ""
                        txtNomL.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts the lines of strTxt into intKont through file number 1; an empty file leaves 0.
    ''' </summary>
    Private Sub Calcular_registros()
        FileOpen(1, strTxt, OpenMode.Input)
        intKont = 0
        While Not EOF(1)
            strLinea = LineInput(1)
            intKont += 1
        End While
        FileClose(1)
    End Sub

    Private Sub Exhibe_Errores()
        Dim strPath As String
        strPath = strPathDocs
        ' The working directory is set to the documents path before the editor starts.
        ChDir(strPath)

        Try
            proLoc = New Process()
            ' Opens the error file strPathErr & strArch in the notepad copy under the utilities
            ' folder and waits until it is closed; any start failure is shown as a message.
            proLoc.StartInfo.FileName = strPf & strDirUti & "\Utilerias de Base de Datos SQL\" & "notepad.exe"

            proLoc.StartInfo.Arguments = strPathErr & strArch
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        End Try
    End Sub

End Class
