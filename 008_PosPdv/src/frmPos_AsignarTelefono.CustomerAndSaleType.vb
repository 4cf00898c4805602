' The logic frmPos_AsignarTelefono's designer and callers imply and no piece held: the
' telephone / home-delivery customer. The phone (10 digits) is keyed in txtCve and looked up in PdvCli;
' the fields are keyed with the on-screen keyboard (btnSel1..13 choose the field) and saved with
' "Grabar"; the sale-type buttons (Aquí 1, Llevar 2, Domicilio 4, Uber Eats 6, Sin Delantal 7, Rappi 8,
' Didi Food 9: PdvTpo, as frmPos_AsignarTipo numbers them) leave the customer in mCli/mNomCli, the type
' in mTip/mNomTip and mTel = 1 for frmPos_Cuenta / frmPos_Ordenar; "Cancelar venta" sets mbolCanTel.
Partial Public Class frmPos_AsignarTelefono

    ''' <summary>
    ''' The field the on-screen keyboard types into. The field buttons (btnSel) and focusing a field
    ''' set it, and Teclear and btnBack fall back to txtCve while it is Nothing.
    ''' </summary>
    Private txtActivo As TextBox
    ''' <summary>
    ''' True once Leer_Cliente has found the phone in PdvCli or Grabar_Cliente has saved it. It
    ''' decides UPDATE against INSERT, and whether Asignar_Venta saves first. Inicializar_Campos
    ''' clears it.
    ''' </summary>
    Private bolExiste As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmPos_AsignarTelefono_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Cleared on load so that a close without choosing a sale type hands the caller no
        ' customer left over from an earlier use.
        mCli = "" : mNomCli = ""
        Inicializar_Campos()
        ' With mRes = 1 the form is rescaled to mWidht by mHeight.
        If mRes = 1 Then
            Dim objResize As New claseResizeForm
            objResize.ResizeForm(Me, mWidht, mHeight)
        End If
        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        ' A logo that cannot be loaded is ignored, and the picture box keeps its designer image.
        Try : If objLogo.clase_picLogo1c IsNot Nothing Then PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception : End Try
        txtActivo = txtCve
        ActiveControl = txtCve
    End Sub

    Private Sub Inicializar_Campos()
        ' Every customer field is blanked except txtCve, so the phone just keyed survives a new
        ' look-up. bolExiste is reset, so a later save inserts unless a read sets it again.
        For Each txtX In {txtNom, txtDom, txtCol, txtCiu, txtCp, txtEma, txtTel, txtCel, txtLin1, txtLin2, txtLin3, txtLin4}
            txtX.Text = ""
        Next
        lblFec.Text = ""
        bolExiste = False
    End Sub

    Private Sub Leer_Color()
        ' Without strImgX, strColor becomes Nothing. Otherwise the matching name is selected in
        ' cmbWebColor and converted with Color.FromName. If the name is not in the list,
        ' SelectedIndex stays -1, Items(-1) throws, and strColor becomes Nothing.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            cmbWebColor.SelectedIndex = -1
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception
        End Try
        Try
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub

    ' ---- keyboard: the letter, number and sign keys type into the chosen field ----
    Private Sub Tecla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnA.Click, btnB.Click, btnC.Click, btnD.Click, btnE.Click, btnF.Click, btnG.Click, btnH.Click, btnI.Click, btnJ.Click, btnK.Click, btnL.Click, btnM.Click, btnN.Click, btnNN.Click, btnO.Click, btnP.Click, btnQ.Click, btnR.Click, btnS.Click, btnT.Click, btnU.Click, btnV.Click, btnW.Click, btnX.Click, btnY.Click, btnZ.Click, btnAro.Click, btnPunto.Click, btn0.Click, btn1.Click, btn2.Click, btn3.Click, btn4.Click, btn5.Click, btn6.Click, btn7.Click, btn8.Click, btn9.Click
        ' The button's caption is the text typed, so each key's Text must be exactly the character
        ' it enters.
        Teclear(CType(sender, Button).Text)
    End Sub

    Private Sub btnBarra_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBarra.Click
        Teclear(" ")
    End Sub

    Private Sub Teclear(ByVal strTec As String)
        If txtActivo Is Nothing Then txtActivo = txtCve
        ' A positive MaxLength caps the field. For example, with MaxLength 10 and ten characters
        ' already typed, further keys are ignored rather than truncated.
        If txtActivo.MaxLength > 0 AndAlso Len(txtActivo.Text) >= txtActivo.MaxLength Then Exit Sub
        txtActivo.Text &= strTec
        ' The caret goes to the end so that a physical keyboard keeps typing after the on-screen
        ' keys.
        txtActivo.SelectionStart = Len(txtActivo.Text)
        ActiveControl = txtActivo
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        If txtActivo Is Nothing Then txtActivo = txtCve
        ' Drops the last character; on an empty field nothing changes.
        If Len(txtActivo.Text) > 0 Then txtActivo.Text = Mid(txtActivo.Text, 1, Len(txtActivo.Text) - 1)
        txtActivo.SelectionStart = Len(txtActivo.Text)
        ActiveControl = txtActivo
    End Sub

    Private Sub btnSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSel1.Click, btnSel2.Click, btnSel3.Click, btnSel4.Click, btnSel5.Click, btnSel6.Click, btnSel7.Click, btnSel8.Click, btnSel9.Click, btnSel10.Click, btnSel11.Click, btnSel12.Click, btnSel13.Click
        Dim txtX() As TextBox = {txtCve, txtNom, txtDom, txtCol, txtCiu, txtCp, txtEma, txtTel, txtCel, txtLin1, txtLin2, txtLin3, txtLin4}
        ' "btnSel" is six characters, so the rest of the name is the number. For example, btnSel10
        ' gives 10 and picks txtX(9), txtLin1. The array order must therefore match the button
        ' numbers, with btnSel1 being the phone.
        Dim intSel As Integer = CInt(Mid(CType(sender, Button).Name, 7))
        txtActivo = txtX(intSel - 1)
        ActiveControl = txtActivo
    End Sub

    Private Sub txt_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtCve.Enter, txtNom.Enter, txtDom.Enter, txtCol.Enter, txtCiu.Enter, txtCp.Enter, txtEma.Enter, txtTel.Enter, txtCel.Enter, txtLin1.Enter, txtLin2.Enter, txtLin3.Enter, txtLin4.Enter
        ' Clicking or tabbing into a field also makes it the keyboard's target.
        txtActivo = CType(sender, TextBox)
    End Sub

    ' ---- the phone: Enter looks the customer up ----
    Private Sub btnEnter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEnter.Click
        Proceso_Enter()
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            ' Marking the key handled keeps the carriage return out of the text; Enter then starts
            ' the look-up.
            e.Handled = True
            Proceso_Enter()
        End If
    End Sub

    Private Sub Proceso_Enter()
        ' Requires exactly 10 characters after trimming; digits are not checked. The message
        ' fields mMsg1, mMsg1Aut and mintMsgAut are set before Exhibir_Mensaje opens the message
        ' form, and focus returns to the phone.
        If Len(txtCve.Text.Trim) <> 10 Then
            mMsg1 = "Debe ser de 10 dígitos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            txtActivo = txtCve
            ActiveControl = txtCve
            Exit Sub
        End If
        ' After a look-up, found or not, typing continues in the name field.
        Leer_Cliente()
        txtActivo = txtNom
        ActiveControl = txtNom
    End Sub

    Private Sub Leer_Cliente()
        ' Clearing first keeps a previous customer's data from staying on screen when the new
        ' phone is not in PdvCli.
        Inicializar_Campos()
        Try
            Using cnnCli As New SqlConnection(modstrcnnBDPdv)
                cnnCli.Open()
                Using cmdCli As New SqlCommand("SELECT * FROM PdvCli WHERE PdvCli_Cve = @Cve", cnnCli)
                    cmdCli.Parameters.AddWithValue("@Cve", txtCve.Text.Trim)
                    Using darCli = cmdCli.ExecuteReader()
                        ' Only the first matching row is used.
                        If darCli.Read() Then
                            bolExiste = True
                            txtNom.Text = Campo(darCli, "PdvCli_Nom")
                            txtDom.Text = Campo(darCli, "PdvCli_Dom")
                            txtCol.Text = Campo(darCli, "PdvCli_Col")
                            txtCiu.Text = Campo(darCli, "PdvCli_Ciu")
                            txtCp.Text = Campo(darCli, "PdvCli_Cp")
                            txtEma.Text = Campo(darCli, "PdvCli_Email")
                            txtTel.Text = Campo(darCli, "PdvCli_Tel")
                            txtCel.Text = Campo(darCli, "PdvCli_Cel")
                            txtLin1.Text = Campo(darCli, "PdvCli_Lin1")
                            txtLin2.Text = Campo(darCli, "PdvCli_Lin2")
                            txtLin3.Text = Campo(darCli, "PdvCli_Lin3")
                            txtLin4.Text = Campo(darCli, "PdvCli_Lin4")
                            ' The customer-since value is read by position (column 10), not by
                            ' name. Any failure leaves the label empty.
                            Try : lblFec.Text = "Cliente desde  " & CStr(darCli.GetValue(10)).Trim : Catch ex As Exception : End Try
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
        End Try
        ' For a new customer the phone is copied into the telephone field as its default.
        If Not bolExiste Then txtTel.Text = txtCve.Text.Trim
    End Sub

    ''' <summary>
    ''' Returns the trimmed text of a column, or "" when the value is DBNull or the column cannot be
    ''' read or converted.
    ''' </summary>
    Private Shared Function Campo(ByVal darCli As SqlDataReader, ByVal strCol As String) As String
        Try
            Dim objX = darCli(strCol)
            Return If(IsDBNull(objX), "", CStr(objX).Trim)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ' ---- save: a new customer is inserted in PdvCli (no credit: PdvCli_StaCre '0'), a known one updated ----
    Private Sub btnGrabar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGrabar.Click
        ' With a phone of the wrong length, Proceso_Enter only shows the 10-digit message and
        ' nothing is saved.
        If Len(txtCve.Text.Trim) <> 10 Then Proceso_Enter() : Exit Sub
        If txtNom.Text.Trim = "" Then
            mMsg1 = "Falta el nombre"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If
        Grabar_Cliente()
    End Sub

    Private Sub Grabar_Cliente()
        Try
            Using cnnCli As New SqlConnection(modstrcnnBDPdv)
                cnnCli.Open()
                Dim strCli As String
                ' A known customer is updated in place. A new one is inserted, and only the INSERT
                ' sets the vector, the creation date and PdvCli_StaCre.
                If bolExiste Then
                    strCli = "UPDATE PdvCli SET PdvCli_Nom = @Nom, PdvCli_Dom = @Dom, PdvCli_Col = @Col, PdvCli_Ciu = @Ciu, PdvCli_Cp = @Cp, PdvCli_Email = @Ema, PdvCli_Tel = @Tel, PdvCli_Cel = @Cel, PdvCli_Lin1 = @Lin1, PdvCli_Lin2 = @Lin2, PdvCli_Lin3 = @Lin3, PdvCli_Lin4 = @Lin4 WHERE PdvCli_Cve = @Cve"
                Else
                    strCli = "INSERT INTO PdvCli (PdvCli_Cve, PdvCli_Nom, PdvCli_Dom, PdvCli_Col, PdvCli_Ciu, PdvCli_Cp, PdvCli_Email, PdvCli_Tel, PdvCli_Cel, PdvCli_Vec, PdvCli_FecAlt, PdvCli_Lin1, PdvCli_Lin2, PdvCli_Lin3, PdvCli_Lin4, PdvCli_StaCre) VALUES (@Cve, @Nom, @Dom, @Col, @Ciu, @Cp, @Ema, @Tel, @Cel, @Vec, @Fec, @Lin1, @Lin2, @Lin3, @Lin4, '0')"
                End If
                Using cmdCli As New SqlCommand(strCli, cnnCli)
                    With cmdCli.Parameters
                        .AddWithValue("@Cve", txtCve.Text.Trim) : .AddWithValue("@Nom", txtNom.Text.Trim)
                        .AddWithValue("@Dom", txtDom.Text.Trim) : .AddWithValue("@Col", txtCol.Text.Trim)
                        .AddWithValue("@Ciu", txtCiu.Text.Trim) : .AddWithValue("@Cp", txtCp.Text.Trim)
                        .AddWithValue("@Ema", txtEma.Text.Trim) : .AddWithValue("@Tel", txtTel.Text.Trim)
                        .AddWithValue("@Cel", txtCel.Text.Trim) : .AddWithValue("@Lin1", txtLin1.Text.Trim)
                        .AddWithValue("@Lin2", txtLin2.Text.Trim) : .AddWithValue("@Lin3", txtLin3.Text.Trim)
                        .AddWithValue("@Lin4", txtLin4.Text.Trim)
                        ' @Vec and @Fec are referenced only by the INSERT text. The vector is
                        ' mVecCli, or 100 "0" characters when mVecCli is Nothing.
                        .AddWithValue("@Vec", If(mVecCli, StrDup(100, "0")))
                        ' The creation date is stored as text: an 8-digit year-month-day, a space,
                        ' then 24-hour time with seconds.
                        .AddWithValue("@Fec", Format(Now, "yyyyMMdd HH:mm:ss"))
                    End With
                    cmdCli.ExecuteNonQuery()
                End Using
            End Using
            ' Reached only after ExecuteNonQuery succeeds, so any later save becomes an UPDATE. On
            ' failure bolExiste is unchanged and the error text is shown.
            bolExiste = True
        Catch ex As Exception
            mMsg1 = "No se grabó el cliente: " & ex.Message
            mMsg1Aut = "ERROR"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End Try
    End Sub

    ' ---- the sale types ----
    Private Sub btnAqui_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAqui.Click
        ' Each sale-type button passes its PdvTpo code; this one is 1.
        Asignar_Venta(1)
    End Sub
    Private Sub btnLlev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLlev.Click
        Asignar_Venta(2)
    End Sub
    Private Sub btnDom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDom.Click
        Asignar_Venta(4)
    End Sub
    Private Sub btnUberEat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUberEat.Click
        Asignar_Venta(6)
    End Sub
    Private Sub btnSinDelantal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSinDelantal.Click
        Asignar_Venta(7)
    End Sub
    Private Sub btnRappi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRappi.Click
        Asignar_Venta(8)
    End Sub
    Private Sub btnDidiFood_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDidiFood.Click
        Asignar_Venta(9)
    End Sub

    Private Sub Asignar_Venta(ByVal intTip As Integer)
        ' An unknown customer is saved first, with the phone as the name when no name was keyed.
        ' If that save fails, its message is shown and the sale type is still assigned.
        If Len(txtCve.Text.Trim) <> 10 Then Proceso_Enter() : Exit Sub
        If Not bolExiste Then
            If txtNom.Text.Trim = "" Then txtNom.Text = txtCve.Text.Trim
            Grabar_Cliente()
        End If
        ' mNomTip stays "" when PdvTpo has no row for the code or the read fails.
        mTip = intTip
        mNomTip = ""
        Try
            Using cnnTpo As New SqlConnection(modstrcnnBDPdv)
                cnnTpo.Open()
                Using cmdTpo As New SqlCommand("SELECT * FROM PdvTpo WHERE PdvTpo_Cve = @Cve", cnnTpo)
                    cmdTpo.Parameters.AddWithValue("@Cve", CStr(intTip))
                    Using darTpo = cmdTpo.ExecuteReader()
                        ' The type's name is column 1 of PdvTpo.
                        If darTpo.Read() Then mNomTip = CStr(darTpo.GetValue(1)).Trim
                    End Using
                End Using
            End Using
        Catch ex As Exception
        End Try
        ' These are what the calling screens read. mTel = 1 marks a phone customer, and mbolCanTel
        ' False tells frmPos_Cuenta the phone sale was not cancelled.
        mCli = txtCve.Text.Trim
        mNomCli = txtNom.Text.Trim
        mTel = 1
        mbolCanTel = False
        Close()
    End Sub

    Private Sub btnCanc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCanc.Click
        ' Cancels the phone sale. On the next Proceso_CtaSiExiste, mTel 0 with mbolCanTel True
        ' clears the account's customer and name and sets its sale type to 1.
        mbolCanTel = True
        mCli = "" : mNomCli = ""
        mTel = 0
        Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click, btnCancelar.Click
        ' Leaves without a customer but does not touch mTel or mbolCanTel, so the account keeps
        ' whatever those already held.
        mCli = "" : mNomCli = ""
        Close()
    End Sub

    Private Sub btnConTel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConTel.Click
        Cursor.Current = Cursors.WaitCursor
        ' mTipCli 1 makes the look-up list only 10-character keys. The picked key arrives in mCli
        ' and is moved into txtCve. mCli is cleared so that it is not mistaken for an assigned
        ' customer, and the phone is then looked up as if keyed.
        mTipCli = 1
        Dim frmCli As New frmPos_ConsultarCli
        frmCli.ShowDialog()
        frmCli.Dispose()
        Cursor.Current = Cursors.Default
        If mCli <> "" Then
            txtCve.Text = mCli
            mCli = ""
            Proceso_Enter()
        End If
    End Sub

    Private Sub btnConsumos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConsumos.Click
        ' Needs a complete phone. The key is passed to the consumption screen through mCli and
        ' cleared again afterwards.
        If Len(txtCve.Text.Trim) <> 10 Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        mCli = txtCve.Text.Trim
        Dim frmCon As New frmPos_Consumos
        frmCon.ShowDialog()
        frmCon.Dispose()
        mCli = ""
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Exhibir_Mensaje()
        ' Shows the module's current message modally; callers set mMsg1, mMsg1Aut and mintMsgAut
        ' before calling.
        Cursor.Current = Cursors.WaitCursor
        Dim frmMsg As New frmPos_Mensaje
        frmMsg.ShowDialog()
        frmMsg.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

End Class
