' Filters keystrokes and completes the codes typed into the key, board, inventory and VAT boxes,
' and drives the PLU editing form from a grid of PLUs. Exhibe_Plu fills davPlu from vwPlu and
' binds it to grdPlu. A grid click then reads the selected row through davPlu, copies it into the
' key box or a weekday label, and calls Proceso_Cve. Leer_Plu loads one PdvPlu row into the
' controls and into module variables, keeping a second "Seg" copy of most values. The handlers
' share module state: intPluDia chooses what a click fills, bolPluMod governs whether the vector
' is reloaded, and bolExisteTab carries the result of the board and VAT lookups.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Runtime.InteropServices.Marshal

Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

#Region "Deshabilitar Campos"
    ''' <summary>
    ''' Puts the form into a read-only state by disabling the board, inventory and VAT boxes, the
    ''' price, additional and description frames and the option checkboxes. The additional-items
    ''' button is hidden rather than disabled. The key box and the name boxes are not in the list,
    ''' so they stay as they were.
    ''' </summary>
    Private Sub Habilitar_False()
        txtTab.Enabled = False
        chkMod.Enabled = False
        txtInv.Enabled = False
        txtTabIva.Enabled = False
        fraPrecios.Enabled = False
        fraAdi.Enabled = False
        btnAdi.Visible = False
        fraDscCla.Enabled = False
        chkSolProp.Enabled = False
        chkSolCom.Enabled = False
        chkPluAbi.Enabled = False
        chkNoDesc.Enabled = False
        chkPluTie.Enabled = False
        chkSolPerAut.Enabled = False
        chkTieAir.Enabled = False
        chkNotDup.Enabled = False
        chkVel.Enabled = False
        chkInvLin.Enabled = False
        chkPluAgo.Enabled = False
        chkPagMayDeb.Enabled = False
        chkRedEnt.Enabled = False
        chkSolPesBas.Enabled = False
        chkCombo.Enabled = False
        chkSolTarjCre.Enabled = False
        chkSujPagCms.Enabled = False
        chkCanCmbCub.Enabled = False
        chkAgrCcmbCub.Enabled = False
        chkSujPagBon.Enabled = False
        chkNoAcumPtos.Enabled = False
        chkCmbMac.Enabled = False
        chkCmbMacCan.Enabled = False
        chkCmbCub.Enabled = False
        chkCmbCubPro.Enabled = False
        chkPreZro.Enabled = False
        chkSolCom.Enabled = False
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
        chkHabPreMod.Enabled = False
    End Sub
#End Region

#Region "Clave"
    ''' <summary>
    ''' Enter or Down arrow completes the key. An empty box keeps the focus. Otherwise the text is
    ''' trimmed and right-padded with spaces to five characters, so "123" becomes "123  ". A trimmed
    ''' key longer than five characters would give StrDup a negative count, which it rejects with an
    ''' exception.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) = 0 Then
                txtCve.Focus()
            Else
                txtCve.Text = txtCve.Text.Trim & StrDup(5 - Len(txtCve.Text.Trim), " ")
            End If
        End If
    End Sub
    ''' <summary>
    ''' KeyDown fires before KeyPress, so swallowing Enter here does not stop txtCve_KeyDown from
    ''' seeing it. Only digits and control characters such as Backspace reach the box. Char.IsNumber
    ''' also accepts non-ASCII numeric characters.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        'Si presiono enter, tab o escape, lo controlo
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            'si el caracter tecleado es un numero o una entidad de control, entonces lo acepto...
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
#End Region

#Region "Tablero"
    ''' <summary>
    ''' Looks the board up only once the typed code has reached txtTab.MaxLength, and only while
    ''' bLoad is False, so text set during loading triggers no lookup. A shorter code leaves the
    ''' error marker as it was.
    ''' </summary>
    Private Sub txtTab_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab.TextChanged
        If bLoad = False Then
            If Len(txtTab.Text) = txtTab.MaxLength Then
                ' Leer_Tablero receives the code through strTabX, and the connection opened here
                ' is closed and disposed right after the call.
                strTabX = txtTab.Text
                cnnBDTab.ConnectionString = modstrcnnBDPdv
                cnnBDTab.Open()
                Call Leer_Tablero()
                cnnBDTab.Close()
                cnnBDTab.Dispose()
                ' A missing board beeps and flags the box; a found board clears the flag by
                ' setting an empty error text.
                If bolExisteTab = False Then
                    Beep()
                    ErrorProv.SetError(txtTab, "El tablero no existe")
                    Exit Sub
                Else
                    ErrorProv.SetError(txtTab, "")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The padding assignment raises TextChanged, which runs the board lookup once the padded text
    ''' reaches MaxLength. Text longer than three characters would give StrDup a negative count,
    ''' which it rejects with an exception.
    ''' </summary>
    Private Sub txtTab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtTab.Text) > 0 Then
                ' Left-pads with zeros to three characters, for example "7" becomes "007". It
                ' runs whenever the text is not empty.
                txtTab.Text = StrDup(3 - Len(txtTab.Text), "0") & txtTab.Text
            Else
                txtTab.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same filter as the key box: Enter, Tab and Escape are swallowed, and digits and control
    ''' characters pass.
    ''' </summary>
    Private Sub txtTab_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTab.KeyPress
        'Si presiono enter, tab o escape, lo controlo
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            'si el caracter tecleado es un numero o una entidad de control, entonces lo acepto...
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
#End Region

#Region "Inventario"
    ''' <summary>
    ''' Enter or Down arrow hands the typed inventory to Actualizar_InvPlat. No check is made here
    ''' beyond the digit-only filter in txtInv_KeyPress.
    ''' </summary>
    Private Sub txtInv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInv.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Call Actualizar_InvPlat()
        End If
    End Sub
    Private Sub txtInv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInv.KeyPress
        'Si presiono enter, tab o escape, lo controlo
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            'si el caracter tecleado es un numero o una entidad de control, entonces lo acepto...
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
#End Region

#Region "Tabla Iva"
    ''' <summary>
    ''' Same digit-only filter as the other code boxes.
    ''' </summary>
    Private Sub txtTabIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTabIva.KeyPress
        'Si presiono enter, tab o escape, lo controlo
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            'si el caracter tecleado es un numero o una entidad de control, entonces lo acepto...
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs Leer_Iva once the text reaches MaxLength and reads the outcome from bolExisteTab, the
    ''' same flag the board lookup sets. Focus moves on to the inventory box when the code exists
    ''' and stays otherwise. Unlike txtTab_TextChanged there is no bLoad guard, so this also fires
    ''' when Leer_Plu assigns the VAT code.
    ''' </summary>
    Private Sub txtTabIva_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTabIva.TextChanged
        If Len(txtTabIva.Text) = txtTabIva.MaxLength Then
            Call Leer_Iva()
            If bolExisteTab Then
                txtInv.Focus()
            Else
                txtTabIva.Focus()
            End If
        End If
    End Sub
#End Region

#Region "Grid Plu"
    ''' <summary>
    ''' Handles both single and double clicks. Valida_Cortesia runs after GridPlu_Clic has loaded
    ''' the selection.
    ''' </summary>
    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.Click, grdPlu.DoubleClick
        Call GridPlu_Clic()
        Valida_Cortesia()
    End Sub
    ''' <summary>
    ''' Does nothing when the grid has no current row (index -1). The row index is used directly as
    ''' an index into davPlu, which is the grid's data source, so grid rows and view rows line up.
    ''' intCR keeps the selected index for other methods.
    ''' </summary>
    Private Sub GridPlu_Clic()
        If grdPlu.CurrentRowIndex <> -1 Then
            grdPlu.Select(grdPlu.CurrentRowIndex)
            intCR = grdPlu.CurrentRowIndex
            ' In normal mode (intPluDia 0) the key and both names come from the selected row. In
            ' weekday mode (1 to 7) txtCve is not overwritten, so the five-character test below
            ' checks whatever key the box already held.
            If intPluDia = 0 Then
                txtCve.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                txtNomL.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aNomL").ToString.Trim
                txtNomC.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aNomC").ToString.Trim
            End If
            ' A full five-character key either reloads the PLU (mode 0) or writes the selected
            ' row's key into the weekday label: 1 is lblLun through 7 is lblDom. A key of any
            ' other length always goes to Proceso_Cve, whatever the mode.
            If Len(txtCve.Text) = 5 Then
                Select Case intPluDia
                    Case 0
                        ' Clearing bolPluMod makes a later Leer_Plu read the vector column from
                        ' the database again instead of keeping mVecPlu.
                        bolPluMod = False
                        Call Proceso_Cve()
                    Case 1 : lblLun.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                    Case 2 : lblMar.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                    Case 3 : lblMie.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                    Case 4 : lblJue.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                    Case 5 : lblVie.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                    Case 6 : lblSab.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                    Case 7 : lblDom.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                End Select
                ' When the modifier box is ticked and chkHabPreMod is also ticked, only prices 2
                ' to 6 stay editable, and prices 1, 7, 8 and 9 and the additional frame are
                ' locked. Without chkHabPreMod the layout comes from Inicializa_Campos2.
                If chkMod.Checked = True Then
                    If chkHabPreMod.Checked Then
                        fraAdi.Enabled = False
                        btnAdi.Visible = False
                        txtPre1.Enabled = False
                        txtPre2.Enabled = True
                        txtPre3.Enabled = True
                        txtPre4.Enabled = True
                        txtPre5.Enabled = True
                        txtPre6.Enabled = True
                        txtPre7.Enabled = False
                        txtPre8.Enabled = False
                        txtPre9.Enabled = False
                    Else
                        Call Inicializa_Campos2()
                    End If
                End If
                'MASTER PAQ
                If Mid(txtCve.Text, 1, 3) = "888" Then
                    chkMacPaq.Enabled = True
                End If
            Else
                Call Proceso_Cve()
            End If
            ' A ticked chkCmbMacCan disables the chkCmbCub and chkCmbMac boxes; otherwise both are
            ' re-enabled. Verifica_LenPlu runs afterwards and can disable them again for short
            ' keys.
            Select Case chkCmbMacCan.Checked
                Case False
                    chkCmbCub.Enabled = True
                    chkCmbMac.Enabled = True
                Case True
                    chkCmbCub.Enabled = False
                    chkCmbMac.Enabled = False
            End Select
            Call Verifica_LenPlu()
            Call Verifica_Plat()
            txtCve.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Keys of one to three trimmed characters lose the two combo options and gain the
    ''' inventory-line option. Longer keys leave the checkboxes as GridPlu_Clic set them. Any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub Verifica_LenPlu()
        Dim exc As Exception
        Try
            Select Case Len(txtCve.Text.Trim)
                Case 1, 2, 3
                    chkCmbCub.Enabled = False
                    chkCmbMac.Enabled = False
                    chkInvLin.Enabled = True
                Case Else
            End Select
        Catch exc
        End Try
    End Sub
    ''' <summary>
    ''' Reloads every row of vwPlu ordered by aCve into table "tabPlu" and binds its DefaultView to
    ''' the grid, so the grid order follows the key. Errors are shown in a message box, and the
    ''' adapter, data set and connection are released in every case.
    ''' </summary>
    Private Sub Exhibe_Plu()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM vwPlu ORDER BY aCve"
            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet()
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If Not dasPlu Is Nothing Then
                davPlu = New DataView()
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                grdPlu.DataSource = davPlu
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        ' Runs after the Try, so it executes even when the load failed. In that case it counts
        ' whatever view davPlu already held.
        lblReg.Text = davPlu.Count.ToString
        Call Reasignar_NombreLargo()
    End Sub
#End Region

#Region "Leer Plu"
    Private Sub Leer_Plu()
        ' One exception variable per Catch below, so each column read can fail on its own without
        ' ending the record load.
        Dim exc, exc1, exc2, exc3, exc4, exc5, exc6, exc7, exc8, exc9, exc10, exc11, exc12, exc13, sib, sib2, sib3, sib4, sib5, sib6, sib7, sib8, sib9, s10, s11, s12, s13, s14, s15, s16, s17, sib18, sib19, sib20, sib21, sib22, sib23, sib24, sib25, sib26, sib27, sib28, sib29, sib30, s29, s30, s31, s32, s33, s34, s35, s36, s37 As Exception
        Try
            ' bolExistePlu becomes True only after every column has been processed. It stays False
            ' when no row matches or the query throws.
            bolExistePlu = False
            Call Inicializar_VariablesSeg()
            'Variables nuevas
            txtNomL.Text = ""
            intCanCc = 0                                           'Asignar la Cantidad de Cocina
            strDesCc = ""                                          'Asignar la Descripcion de Cocina
            strCmbMac = "0"
            strImg = ""
            ' The vector defaults to 200 zero characters. The same default replaces column 14 when
            ' it cannot be read.
            strVecPlu = StrDup(200, "0")
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' Looks the record up by the key as it stands in txtCve, including any space padding,
            ' passed through PreparaStr.
            strPlu = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(txtCve.Text)
            cmdPlu = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            ' The reader is consumed column by column through ordinals. Columns 17 to 21 and 23 to
            ' 25 are not read here.
            darPlu = cmdPlu.ExecuteReader
            If darPlu.HasRows Then
                If darPlu.Read() Then
                    Try
                        ' Each column sits in its own Try. A read that throws, for example on a
                        ' NULL, substitutes an empty string, "0" or zero, so one bad field does
                        ' not abort the load.
                        strNomLx = darPlu.GetString(1).Trim                     'To 18
                    Catch sib
                        strNomLx = ""
                    End Try
                    txtNomL.Text = strNomLx
                    strNomLSeg = strNomLx
                    Try
                        strNomCx = darPlu.GetString(2).Trim                     'Ticket To 18
                    Catch sib2
                        strNomCx = ""
                    End Try
                    txtNomC.Text = strNomCx
                    strNomCSeg = strNomCx
                    Try
                        ' Prices are rounded to two decimals by formatting and converting back, so
                        ' 12.3 becomes 12.30, and 7 is shown as "7.00". Each value is kept both in
                        ' decPreN and in decPNSeg.
                        decPre1 = CDec(Format(darPlu.GetDecimal(3), "##0.00").ToString)
                    Catch sib3
                        decPre1 = 0
                    End Try
                    txtPre1.Text = Format(decPre1, "##0.00").ToString
                    decP1Seg = decPre1
                    Try
                        strTabMod = darPlu.GetString(4).Trim
                    Catch sib4
                        strTabMod = ""
                    End Try
                    strTabSeg = strTabMod
                    strTabX = strTabMod
                    ' Assigning txtTab.Text raises txtTab_TextChanged, which looks the board up
                    ' unless bLoad is True.
                    txtTab.Text = strTabMod
                    'Lo titulé Mod aunque se esta pasando TabMod
                    Try
                        strMod = darPlu.GetString(5).Trim
                    Catch sib5
                        strMod = "0"
                    End Try
                    ' "0" runs Habilitar_ModFalse, and "1" ticks the modifier box and locks both
                    ' combo options. Any other value matches neither case and leaves the controls
                    ' untouched.
                    Select Case strMod
                        Case "0"
                            Call Habilitar_ModFalse()
                        Case "1"
                            ' bolMod is True only while chkMod is being set and is cleared
                            ' straight afterwards.
                            bolMod = True
                            chkMod.Enabled = True
                            chkMod.Checked = True
                            chkCmbMac.Checked = False
                            chkCmbMac.Enabled = False
                            chkCmbMacCan.Enabled = False
                            bolMod = False
                    End Select
                    strModSeg = strMod
                    Try
                        decPre2 = CDec(Format(darPlu.GetDecimal(6), "##0.00").ToString)
                    Catch sib6
                        decPre2 = 0
                    End Try
                    txtPre2.Text = Format(decPre2, "##0.00").ToString
                    decP2Seg = decPre2
                    Try
                        decPre3 = CDec(Format(darPlu.GetDecimal(7), "##0.00").ToString)
                    Catch sib7
                        decPre3 = 0
                    End Try
                    txtPre3.Text = Format(decPre3, "##0.00").ToString
                    decP3Seg = decPre3
                    Try
                        decPre4 = CDec(Format(darPlu.GetDecimal(8), "##0.00").ToString)
                    Catch sib8
                        decPre4 = 0
                    End Try
                    txtPre4.Text = Format(decPre4, "##0.00").ToString
                    decP4Seg = decPre4
                    Try
                        decPre5 = CDec(Format(darPlu.GetDecimal(9), "##0.00").ToString)
                    Catch sib9
                        decPre5 = 0
                    End Try
                    txtPre5.Text = Format(decPre5, "##0.00").ToString
                    decP5Seg = decPre5
                    Try
                        decPre6 = CDec(Format(darPlu.GetDecimal(10), "##0.00").ToString)
                    Catch s10
                        decPre6 = 0
                    End Try
                    txtPre6.Text = Format(decPre6, "##0.00").ToString
                    decP6Seg = decPre6
                    Try
                        decPre7 = CDec(Format(darPlu.GetDecimal(11), "##0.00").ToString)
                    Catch s11
                        decPre7 = 0
                    End Try
                    txtPre7.Text = Format(decPre7, "##0.00").ToString
                    decP7Seg = decPre7
                    Try
                        decPre8 = CDec(Format(darPlu.GetDecimal(12), "##0.00").ToString)
                    Catch s12
                        decPre8 = 0
                    End Try
                    txtPre8.Text = Format(decPre8, "##0.00").ToString
                    decP8Seg = decPre8
                    Try
                        decPre9 = CDec(Format(darPlu.GetDecimal(13), "##0.00").ToString)
                    Catch s13
                        decPre9 = 0
                    End Try
                    txtPre9.Text = Format(decPre9, "##0.00").ToString
                    decP9Seg = decPre9
                    'Vector
                    If bolPluMod = False Then
                        Try
                            mVecPlu = darPlu.GetString(14)
                        Catch s14
                            mVecPlu = StrDup(200, "0")
                        End Try
                        bolPluMod = True
                    End If
                    Try
                        If Len(txtCve.Text.Trim) <> 5 Then
                            Try
                                mVecPlu = darPlu.GetString(14)
                            Catch s14
                                mVecPlu = StrDup(200, "0")
                            End Try
                        End If
                    Catch s15
                    End Try
                    ' The vector, whether fresh or kept, becomes both the working and the "Seg"
                    ' copy before Exhibir_VecPlu displays it.
                    strVecPlu = mVecPlu
                    strVecSeg = mVecPlu
                    Call Exhibir_VecPlu()
                    'El inventario
                    Try
                        intInv = darPlu.GetInt32(15)
                    Catch s16
                        intInv = 0
                    End Try
                    ' Inventory is shown without decimals, so 0 displays as "0".
                    txtInv.Text = Format$(intInv, "##0")
                    intInvSeg = intInv
                    Try
                        strTabIva = darPlu.GetString(16)
                    Catch s17
                        strTabIva = "0"
                    End Try
                    txtTabIva.Text = strTabIva
                    strTabIvaSeg = strTabIva
                    ' Leer_Iva is called explicitly here in addition to any call made by
                    ' txtTabIva_TextChanged when the text above reaches MaxLength.
                    Call Leer_Iva()
                    Try
                        strCmbMac = darPlu.GetString(22).Trim
                    Catch sib22
                        strCmbMac = "0"
                    End Try
                    Try
                        strImg = darPlu.GetString(26).Trim
                    Catch sib26
                        strImg = ""
                    End Try
                    strAdj = strImg
                    strImgSeg = strImg
                    Try
                        ' Image.FromFile keeps the file locked until the image is disposed, so the
                        ' previous background is disposed first. An empty or missing path leaves
                        ' the button without an image.
                        If Me.btnImg.BackgroundImage IsNot Nothing Then Me.btnImg.BackgroundImage.Dispose()
                        Me.btnImg.BackgroundImage = Image.FromFile(strAdj)
                    Catch sib20
                        Me.btnImg.BackgroundImage = Nothing
                    End Try
                    'Cantidad de Cocina
                    Try
                        intCanCc = darPlu.GetInt32(27)
                    Catch sib27
                        intCanCc = 0
                    End Try
                    intCanCcSeg = intCanCc
                    ' Kitchen quantity and description get the same default-on-failure handling
                    ' and their own "Seg" copies.
                    txtCanCc.Text = Format$(intCanCc, "#0").ToString
                    'Descripcion de Cocina
                    Try
                        strDesCc = darPlu.GetString(28).Trim
                    Catch sib28
                        strDesCc = ""
                    End Try
                    strDesCcSeg = strDesCc
                    txtAgrDesCc.Text = strDesCc

                    'Adicionales
                    Try
                        ' The nine additional amounts use the same two-decimal rounding as the
                        ' prices, from columns 29 to 37.
                        decAdi1 = CDec(Format(darPlu.GetDecimal(29), "##0.00").ToString)
                    Catch s29
                        decAdi1 = 0
                    End Try
                    txtAdi1.Text = Format(decAdi1, "##0.00").ToString
                    decA1Seg = decAdi1
                    Try
                        decAdi2 = CDec(Format(darPlu.GetDecimal(30), "##0.00").ToString)
                    Catch s30
                        decAdi2 = 0
                    End Try
                    txtAdi2.Text = Format(decAdi2, "##0.00").ToString
                    decA2Seg = decAdi2
                    Try
                        decAdi3 = CDec(Format(darPlu.GetDecimal(31), "##0.00").ToString)
                    Catch s31
                        decAdi3 = 0
                    End Try
                    txtAdi3.Text = Format(decAdi3, "##0.00").ToString
                    decA3Seg = decAdi3
                    Try
                        decAdi4 = CDec(Format(darPlu.GetDecimal(32), "##0.00").ToString)
                    Catch s32
                        decAdi4 = 0
                    End Try
                    txtAdi4.Text = Format(decAdi4, "##0.00").ToString
                    decA4Seg = decAdi4
                    Try
                        decAdi5 = CDec(Format(darPlu.GetDecimal(33), "##0.00").ToString)
                    Catch s33
                        decAdi5 = 0
                    End Try
                    txtAdi5.Text = Format(decAdi5, "##0.00").ToString
                    decA5Seg = decAdi5
                    Try
                        decAdi6 = CDec(Format(darPlu.GetDecimal(34), "##0.00").ToString)
                    Catch s34
                        decAdi6 = 0
                    End Try
                    txtAdi6.Text = Format(decAdi6, "##0.00").ToString
                    decA6Seg = decAdi6
                    Try
                        decAdi7 = CDec(Format(darPlu.GetDecimal(35), "##0.00").ToString)
                    Catch s35
                        decAdi7 = 0
                    End Try
                    txtAdi7.Text = Format(decAdi7, "##0.00").ToString
                    decA7Seg = decAdi7
                    Try
                        decAdi8 = CDec(Format(darPlu.GetDecimal(36), "##0.00").ToString)
                    Catch s36
                        decAdi8 = 0
                    End Try
                    txtAdi8.Text = Format(decAdi8, "##0.00").ToString
                    decA8Seg = decAdi8
                    Try
                        decAdi9 = CDec(Format(darPlu.GetDecimal(37), "##0.00").ToString)
                    Catch s37
                        decAdi9 = 0
                    End Try
                    txtAdi9.Text = Format(decAdi9, "##0.00").ToString
                    decA9Seg = decAdi9
                    bolExistePlu = True
                End If
            End If
            ' Leaving through Exit Sub still runs the Finally block, so the reader and the
            ' connection are closed on success as well as on error.
            Exit Sub
        Catch exc13
            MessageBox.Show(exc13.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cleanup closes the reader only when one was created. The connection is disposed
            ' after each load and is configured again by the next call.
            cmdPlu.Dispose()
            dapPlu.Dispose()
            If Not darPlu Is Nothing Then darPlu.Close()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub
#End Region


End Class
