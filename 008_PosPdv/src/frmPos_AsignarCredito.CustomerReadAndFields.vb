' Loads a customer from the point-of-sale customer table into the form's text boxes and
' module-level fields, and keeps a snapshot of the loaded values in the fields ending in Seg so
' later edits can be detected. Leer_CliPdv clears the snapshot, fills both the working fields and
' the snapshot from one row, and calls Calcular_SaldoAnt for a previous balance when mCnxBdCxc is
' 1. Verificar_CambiosSeg then compares the current boxes and credit status against that snapshot.
' Cargar_TextBox and Cargar_Botones fill the indexed arrays txtTxt and btnSel, which
' Inicializar_Campos, Asignar_Boton and the enabling helpers walk over, so those arrays need
' filling first.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.shared
Imports PdvUserClass
Imports PosPdv.Module1
Imports ConsultaMovimientos
Imports ConsultaMovimientos.Cls_Movimientos
Imports SC_TIENDAS.Module_Conexiones
Imports Scdll
Imports Factura_Xml_CdVal
Imports DPXAdminClass
Imports System.Text
Imports SC_Class_Cancelar
Imports SC_Class_Timbos
Imports SC_Class_Pacb
Imports Select_Fun

Partial Public Class frmPos_AsignarCredito
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Looks up the customer whose key is in txtCve and copies each column into the form and into
    ''' the Seg snapshot. bolExiCliPdv ends True only when a row was read to the end. Each column
    ''' read has its own Try, so a NULL or mistyped column falls back to a default instead of
    ''' abandoning the remaining fields. Any other error is swallowed by the outer Catch, which
    ''' leaves bolExiCliPdv False.
    ''' </summary>
    Private Sub Leer_CliPdv()
        'Busca al Cliente en PdvCli
        Try
            ' Clearing first means that when no row matches, the name and address boxes and
            ' mNomCli stay empty and mVecCli stays at its 100-character default.
            bolExiCliPdv = False
            Inicializar_VariablesSeg()
            txtNom.Text = ""
            txtDom.Text = ""
            mNomCli = ""
            mVecCli = StrDup(100, "0")
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()

            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = @Cve"
            cmdCli = New SqlCommand(strCli, cnnBDCli)
            ' ValorParametro sends DBNull for a blank key, and under SQL's usual NULL comparison
            ' rules that matches no row.
            cmdCli.Parameters.AddWithValue("@Cve", ValorParametro(txtCve.Text))
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand.Parameters.AddWithValue("@Cve", ValorParametro(txtCve.Text))
            ' Columns are read by ordinal (1 name, 2 address, up to 26 city key), so every field
            ' depends on the column order that SELECT * returns from PdvCli.
            darCli = cmdCli.ExecuteReader

            If darCli.HasRows Then
                If darCli.Read Then
                    Try
                        txtNom.Text = darCli.GetString(1).Trim  'Nombre
                    Catch ex As Exception
                        txtNom.Text = ""
                    End Try
                    strNomSeg = txtNom.Text
                    mNomCli = txtNom.Text
                    Try
                        txtDom.Text = darCli.GetString(2).Trim  'Domicilio
                    Catch ex As Exception
                        txtDom.Text = ""
                    End Try
                    strDomSeg = txtDom.Text
                    Try
                        txtCol.Text = darCli.GetString(3).Trim  'Colonia
                    Catch ex As Exception
                        txtCol.Text = ""
                    End Try
                    strColSeg = txtCol.Text
                    Try
                        txtCiu.Text = darCli.GetString(4).Trim  'Ciudad
                    Catch ex As Exception
                        txtCiu.Text = ""
                    End Try
                    strCiuSeg = txtCiu.Text
                    Try
                        txtCp.Text = darCli.GetString(5).Trim  'CP
                    Catch ex As Exception
                        txtCp.Text = ""
                    End Try
                    strCpSeg = txtCp.Text
                    Try
                        txtEma.Text = darCli.GetString(6).Trim  'Email
                    Catch ex As Exception
                        txtEma.Text = ""
                    End Try
                    strEmaSeg = txtEma.Text
                    Try
                        txtTel.Text = darCli.GetString(7).Trim  'Telefono
                    Catch ex As Exception
                        txtTel.Text = ""
                    End Try
                    strTelSeg = txtTel.Text
                    Try
                        txtCel.Text = darCli.GetString(8).Trim  'Celular
                    Catch ex As Exception
                        txtCel.Text = ""
                    End Try
                    strCelSeg = txtCel.Text
                    Try
                        ' Column 9 is a positional string of flags. When it is NULL, the
                        ' 100-character default keeps the Mid reads below in range.
                        mVecCli = darCli.GetString(9).Trim
                    Catch ex As Exception
                        mVecCli = StrDup(100, "0")
                    End Try
                    strVecSeg = mVecCli
                    Try
                        ' Characters 97 to 100 become strNip. If the string is shorter, Mid
                        ' returns fewer or no characters instead of failing.
                        strNip = Mid(mVecCli, 97, 4)
                    Catch ex As Exception
                        strNip = "0000"
                    End Try
                    Try
                        ' Characters 94 to 96 are converted implicitly to the day count. For
                        ' example, "030" gives 30, while a blank or non-numeric slice fails the
                        ' conversion and falls back to 0.
                        intDias = Mid(mVecCli, 94, 3)  'Dias de Credito
                    Catch ex As Exception
                        intDias = 0
                    End Try
                    txtDia.Text = intDias.ToString
                    mintDiasCred = intDias
                    Try
                        ' A NULL registration date shows today's date in the label.
                        datFec = darCli.GetDateTime(10)  'Fecha de Alta
                    Catch ex As Exception
                        datFec = Today
                    End Try
                    lblFec.Text = "Cliente desde  " + datFec.ToShortDateString
                    Try
                        ' Column 15 is the credit status. Only "0" and "1" pick a button image;
                        ' any other value keeps the current image and stays in strStaCre as read,
                        ' including in the snapshot.
                        strStaCre = darCli.GetString(15).Trim  'Activo
                    Catch ex As Exception
                        strStaCre = "0"
                    End Try
                    Select Case strStaCre
                        Case "0"
                            Try
                                ' The old image is disposed before the new one loads so its
                                ' resources are released. The path starts with the first two
                                ' characters of the current directory, and a missing file leaves
                                ' the button with no image.
                                If btnSiNo.BackgroundImage IsNot Nothing Then btnSiNo.BackgroundImage.Dispose()
                                btnSiNo.BackgroundImage = Image.FromFile(Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\No2.png")
                            Catch ex As Exception
                                btnSiNo.BackgroundImage = Nothing
                            End Try
                            strStaCre = "0"
                        Case "1"
                            Try
                                If btnSiNo.BackgroundImage IsNot Nothing Then btnSiNo.BackgroundImage.Dispose()
                                btnSiNo.BackgroundImage = Image.FromFile(Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\Si2.png")
                            Catch ex As Exception
                                btnSiNo.BackgroundImage = Nothing
                            End Try
                            strStaCre = "1"
                    End Select
                    strStaCreSeg = strStaCre
                    Try
                        ' Both limits default to 0 when the column is NULL. Only the overall limit
                        ' is copied to mMaxCre.
                        decMaxCreDia = darCli.GetDecimal(16)  'Maximo de credito por dia
                    Catch ex As Exception
                        decMaxCreDia = 0
                    End Try
                    Try
                        decMaxCre = darCli.GetDecimal(17)  'Maximo de Credito
                    Catch ex As Exception
                        decMaxCre = 0
                    End Try
                    mMaxCre = decMaxCre
                    Try
                        txtRfc.Text = darCli.GetString(19).Trim  'RFC
                    Catch ex As Exception
                        txtRfc.Text = ""
                    End Try
                    Try
                        intRegFis = darCli.GetInt32(20)  'Regimen Fiscal
                    Catch ex As Exception
                        intRegFis = 0
                    End Try
                    Try
                        intUsoCfdi = darCli.GetInt32(22)  'Uso CFDI
                    Catch ex As Exception
                        intUsoCfdi = 2
                    End Try
                    Try
                        txtNum.Text = darCli.GetString(25).Trim  'N.Exterior
                    Catch ex As Exception
                        txtNum.Text = ""
                    End Try
                    Try
                        txtCveCiu.Text = darCli.GetString(26).Trim  'Cve Ciudad
                    Catch ex As Exception
                        txtCveCiu.Text = ""
                    End Try
                    ' The previous balance is reset for every customer and computed only when the
                    ' receivables connection is enabled. Calcular_SaldoAnt filters by mCli, not
                    ' txtCve, so mCli must already hold this customer's key.
                    mdecSalAnt = 0
                    If mCnxBdCxc = 1 Then
                        mintMc = 2
                        Calcular_SaldoAnt()
                    End If

                    ' Set last, so any exception earlier in the row leaves the customer marked as
                    ' not found.
                    bolExiCliPdv = True
                End If
            End If
        Catch ex As Exception
        Finally
            ' Cleanup runs on every path. The reader is closed before its connection, and the
            ' connection is disposed so it can be reopened by a later lookup.
            If cmdCli IsNot Nothing Then cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets mdecSalAnt for customer mCli according to mintMc. Mode 1 sums a93 from vwCta in the
    ''' point-of-sale database. Mode 2 subtracts credits from debits in vwCdx of the receivables
    ''' database. Any other value leaves mdecSalAnt unchanged. Query errors count as 0, but Open
    ''' sits outside the Try, so a connection failure propagates to the caller. Inside Leer_CliPdv,
    ''' that failure skips the remaining steps and leaves bolExiCliPdv False.
    ''' </summary>
    Private Sub Calcular_SaldoAnt()
        Select Case mintMc
            Case 1
                cnnBDSum.ConnectionString = modstrcnnBDPdv
                cnnBDSum.Open()
                strSum = "SELECT SUM(a93) FROM vwCta WHERE aCli = @Cli"
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                cmdSum.Parameters.AddWithValue("@Cli", ValorParametro(mCli))
                Try
                    Dim obj As Object = cmdSum.ExecuteScalar
                    ' SUM over no matching rows returns DBNull, which becomes 0. Any other value
                    ' is converted implicitly to Decimal.
                    If IsDBNull(obj) Then
                        mdecSalAnt = 0
                    Else
                        mdecSalAnt = obj
                    End If
                Catch ex As Exception
                    mdecSalAnt = 0
                End Try
                cnnBDSum.Close()
                cnnBDSum.Dispose()
            Case 2
                'Busca Cargos
                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                cnnBDCxc.Open()
                ' Debits and credits are two separate scalar queries on the same open connection.
                ' A failure in one zeroes only that side.
                strSum = "SELECT SUM(aDeb) FROM vwCdx WHERE aCli = @Cli"
                cmdSum = New SqlCommand(strSum, cnnBDCxc)
                cmdSum.Parameters.AddWithValue("@Cli", ValorParametro(mCli))
                Try
                    Dim obj As Object = cmdSum.ExecuteScalar
                    If IsDBNull(obj) Then
                        decCar = 0
                    Else
                        decCar = obj
                    End If
                Catch ex As Exception
                    decCar = 0
                End Try

                'Aqui busca los abonos
                strSum = "SELECT SUM(aHab) FROM vwCdx WHERE aCli = @Cli"
                cmdSum = New SqlCommand(strSum, cnnBDCxc)
                cmdSum.Parameters.AddWithValue("@Cli", ValorParametro(mCli))
                Try
                    Dim obj As Object = cmdSum.ExecuteScalar
                    If IsDBNull(obj) Then
                        decAbo = 0
                    Else
                        decAbo = obj
                    End If
                Catch ex As Exception
                    decAbo = 0
                End Try
                ' For example, debits of 1500 and credits of 400 give a previous balance of 1100.
                ' Credits alone give a negative balance.
                mdecSalAnt = decCar - decAbo

                cnnBDCxc.Close()
                cnnBDCxc.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' Returns True only when both name and address are non-blank and do not start with a space. A
    ''' value such as " Juan" fails. Otherwise it beeps, shows the message for the first failing
    ''' field, and returns the Boolean default False.
    ''' </summary>
    Private Function ValidaNom() As Boolean
        If txtNom.Text = "" Or Len(txtNom.Text) = 0 Or Mid(txtNom.Text, 1, 1) = " " Then
            Beep()

            mMsg1 = "Debe ingresar un nombre"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        ElseIf txtDom.Text = "" Or Len(txtDom.Text) = 0 Or Mid(txtDom.Text, 1, 1) = " " Then
            Beep()

            mMsg1 = "Debe ingresar un domicilio"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        Else
            ValidaNom = True
        End If
    End Function

    ''' <summary>
    ''' Cuts each field to a fixed maximum: key 5, name, address, neighbourhood and email 80, city
    ''' 40, postal code 20, and each phone 12. For example, a 15-digit phone keeps its first 12
    ''' characters. Shorter values are untouched.
    ''' </summary>
    Private Sub Validar_Longitud()
        Try
            If Len(txtCve.Text) > 5 Then
                txtCve.Text = Mid(txtCve.Text, 1, 5)
            End If
        Catch ex As Exception

        End Try

        Try
            If Len(txtNom.Text) > 80 Then
                txtNom.Text = Mid(txtNom.Text, 1, 80)
            End If
        Catch ex As Exception

        End Try

        Try
            If Len(txtDom.Text) > 80 Then
                txtDom.Text = Mid(txtDom.Text, 1, 80)
            End If
        Catch ex As Exception

        End Try
        Try
            If Len(txtCol.Text) > 80 Then
                txtCol.Text = Mid(txtCol.Text, 1, 80)
            End If
        Catch ex As Exception

        End Try
        Try
            If Len(txtCiu.Text) > 40 Then
                txtCiu.Text = Mid(txtCiu.Text, 1, 40)
            End If
        Catch ex As Exception

        End Try
        Try
            If Len(txtCp.Text) > 20 Then
                txtCp.Text = Mid(txtCp.Text, 1, 20)
            End If
        Catch ex As Exception

        End Try
        Try
            If Len(txtEma.Text) > 80 Then
                txtEma.Text = Mid(txtEma.Text, 1, 80)
            End If
        Catch ex As Exception

        End Try
        Try
            If Len(txtTel.Text) > 12 Then
                txtTel.Text = Mid(txtTel.Text, 1, 12)
            End If
        Catch ex As Exception

        End Try
        Try
            If Len(txtCel.Text) > 12 Then
                txtCel.Text = Mid(txtCel.Text, 1, 12)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The statement is run on a fresh connection to the point-of-sale database, which is disposed
    ''' afterwards like the other database methods here.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            ' strDatos must already hold the full statement; any error is shown to the user, though
            ' the caller cannot tell whether the update ran.
            cmdDatos = New SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            Beep()
            mMsg1 = "No se pudieron grabar los datos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        Finally
            cmdDatos.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub

    Private Sub Exhibir_CheckBox()
    End Sub

    ''' <summary>
    ''' Always disables box 9. When the selection is past the first box, it disables the preceding
    ''' box, saves the current box's text into strTxt, re-enables the current box, and lets
    ''' Asignar_txtCve restore the text and place the caret. With intSel at 1, only box 9 changes.
    ''' </summary>
    Private Sub Asignar_Boton()
        txtTxt(9).Enabled = False
        If intSel <> 1 Then
            txtTxt(intSel - 1).Enabled = False
            strTxt(intSel) = txtTxt(intSel).Text
            txtTxt(intSel).Enabled = True
            Asignar_txtCve()
        End If
    End Sub

    ''' <summary>
    ''' Returns the form to its empty state: clears boxes and working strings, sets credit status to
    ''' "0" with the matching image, and hides printing, saving and overdue-document buttons.
    ''' </summary>
    Private Sub Inicializar_Campos()
        For intI = 1 To 9
            strTxt(intI) = ""
        Next
        bolNvaCve = False
        lblFec.Text = ""
        txtCve.Text = ""
        txtNom.Text = ""
        txtDom.Text = ""
        txtCol.Text = ""
        txtCiu.Text = ""
        txtCp.Text = ""
        txtTel.Text = ""
        txtCel.Text = ""
        txtEma.Text = ""
        lblFec.Text = ""
        strCve = ""
        strNom = ""
        strDom = ""
        strCol = ""
        strCiu = ""
        strCp = ""
        strTel = ""
        strCel = ""
        strEma = ""
        strLin1 = ""
        strLin2 = ""
        strLin3 = ""
        strLin4 = ""
        mCre = 0
        strStaCre = "0"
        ' All nine boxes and buttons are disabled and then index 1, the key, is re-enabled, so
        ' entry starts at the key.
        ActivarInactivar_Campos(False)
        ActivarInactivar_Botones(False)
        lblCre.Visible = False
        btnSiNo.Visible = False
        intSel = 1
        txtTxt(intSel).Enabled = True
        btnSel(intSel).Enabled = True
        txtTxt(intSel).Focus()
        btnCreSi.Enabled = False
        btnCreNo.Enabled = True
        btnSiNo.Enabled = False
        btnGrabar.Visible = False
        lblGrabar.Visible = False
        Try
            If btnSiNo.BackgroundImage IsNot Nothing Then btnSiNo.BackgroundImage.Dispose()
            btnSiNo.BackgroundImage = Image.FromFile(Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\No2.png")
        Catch ex As Exception
            btnSiNo.BackgroundImage = Nothing
        End Try
        btnSiNo.Text = ""
        strStaCre = "0"
        btnImp.Visible = False
        btnImpDet.Visible = False
        btnImp.Enabled = False
        btnImpDet.Enabled = False
        btnDocVenc.Visible = False
        btnDocVenc.Enabled = False
        GroupBox4.Enabled = False
        ' When the character at position 72 of mVecEmp is "1", the key can be typed. Otherwise the
        ' key box and all nine box and button pairs are disabled, overriding the enabling above.
        If Mid(mVecEmp, 72, 1) = "1" Then
            txtCve.Enabled = True
        Else
            txtCve.Enabled = False
            For intJ = 1 To 9
                btnSel(intJ).Enabled = False
                txtTxt(intJ).Enabled = False
            Next
        End If
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Covers indices 1 to 9, the same range that Cargar_TextBox and Cargar_Botones fill.
    ''' </summary>
    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)
        For intI = 1 To 9
            txtTxt(intI).Enabled = bolValor
        Next
    End Sub

    Private Sub ActivarInactivar_Botones(ByVal bolValor As Boolean)
        For intI = 1 To 9
            btnSel(intI).Enabled = bolValor
        Next
    End Sub

    ''' <summary>
    ''' The order fixes what each intSel value means: 1 key, 2 name, through 9 cell phone. It also
    ''' makes intSel - 1 in Asignar_Boton refer to the preceding field.
    ''' </summary>
    Private Sub Cargar_TextBox()
        txtTxt(1) = txtCve
        txtTxt(2) = txtNom
        txtTxt(3) = txtDom
        txtTxt(4) = txtCol
        txtTxt(5) = txtCiu
        txtTxt(6) = txtCp
        txtTxt(7) = txtEma
        txtTxt(8) = txtTel
        txtTxt(9) = txtCel
    End Sub

    Private Sub Cargar_Botones()
        btnSel(1) = btnSel1
        btnSel(2) = btnSel2
        btnSel(3) = btnSel3
        btnSel(4) = btnSel4
        btnSel(5) = btnSel5
        btnSel(6) = btnSel6
        btnSel(7) = btnSel7
        btnSel(8) = btnSel8
        btnSel(9) = btnSel9
    End Sub

    ''' <summary>
    ''' The on-screen keypad buttons are stored by position: 1 to 9 are the digits, 10 is zero and
    ''' 11 is the point.
    ''' </summary>
    Private Sub Cargar_Numeros()
        intBtnNum(1) = btn1
        intBtnNum(2) = btn2
        intBtnNum(3) = btn3
        intBtnNum(4) = btn4
        intBtnNum(5) = btn5
        intBtnNum(6) = btn6
        intBtnNum(7) = btn7
        intBtnNum(8) = btn8
        intBtnNum(9) = btn9
        intBtnNum(10) = btn0
        intBtnNum(11) = btnPunto
    End Sub

    ''' <summary>
    ''' The letter buttons are stored in keyboard row order, with btnNN at 26 and btnBarra at 28.
    ''' </summary>
    Private Sub Cargar_Letras()
        intBtnLet(1) = btnQ
        intBtnLet(2) = btnW
        intBtnLet(3) = btnE
        intBtnLet(4) = btnR
        intBtnLet(5) = btnT
        intBtnLet(6) = btnY
        intBtnLet(7) = btnU
        intBtnLet(8) = btnI
        intBtnLet(9) = btnO
        intBtnLet(10) = btnP
        intBtnLet(11) = btnA
        intBtnLet(12) = btnS
        intBtnLet(13) = btnD
        intBtnLet(14) = btnF
        intBtnLet(15) = btnG
        intBtnLet(16) = btnH
        intBtnLet(17) = btnJ
        intBtnLet(18) = btnK
        intBtnLet(19) = btnL
        intBtnLet(20) = btnZ
        intBtnLet(21) = btnX
        intBtnLet(22) = btnC
        intBtnLet(23) = btnV
        intBtnLet(24) = btnB
        intBtnLet(25) = btnN
        intBtnLet(26) = btnNN
        intBtnLet(27) = btnM
        intBtnLet(28) = btnBarra
    End Sub

    ''' <summary>
    ''' Zeroes the result code, credit mode and credit, and blanks the customer key and email before
    ''' closing, so leaving by this button carries no customer selection out of the form.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mintBtnRes = 0
        mModCre = 0
        mCre = 0
        mCli = ""
        mEmail = ""
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Puts the saved text back in the selected box and moves the caret to the end. After
    ''' DeselectAll the selection length is 0, so the start equals the text length.
    ''' </summary>
    Private Sub Asignar_txtCve()
        txtTxt(intSel).Text = strTxt(intSel)
        txtTxt(intSel).Focus()
        txtTxt(intSel).DeselectAll()
        txtTxt(intSel).SelectionStart = txtTxt(intSel).SelectionLength + txtTxt(intSel).Text.Length
    End Sub

    ''' <summary>
    ''' Builds an inline SQL literal. Blank input gives the unquoted word NULL; otherwise single
    ''' quotes are doubled and the trimmed value is quoted, so "O'Neil" becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' The parameter counterpart of PreparaStr: blank input becomes DBNull, and anything else is
    ''' sent trimmed.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' Resets the snapshot to empty values with status "0" and the default flag string, so a new
    ''' form compares against blanks.
    ''' </summary>
    Private Sub Inicializar_VariablesSeg()
        strNomSeg = ""
        strDomSeg = ""
        strColSeg = ""
        strCiuSeg = ""
        strCpSeg = ""
        strEmaSeg = ""
        strTelSeg = ""
        strCelSeg = ""
        mVecCli = StrDup(100, "0")
        strLin1Seg = ""
        strLin2Seg = ""
        strLin3Seg = ""
        strLin4Seg = ""
        strStaCreSeg = "0"

    End Sub

    ''' <summary>
    ''' Sets bolCamSeg when any of the eight text boxes or the credit status differs from the
    ''' snapshot. Because Leer_CliPdv stored trimmed values, even an added trailing space counts as
    ''' a change.
    ''' </summary>
    Private Sub Verificar_CambiosSeg()
        bolCamSeg = False
        If strNomSeg <> txtNom.Text Then
            bolCamSeg = True
        End If
        If strDomSeg <> txtDom.Text Then
            bolCamSeg = True
        End If
        If strColSeg <> txtCol.Text Then
            bolCamSeg = True
        End If
        If strCiuSeg <> txtCiu.Text Then
            bolCamSeg = True
        End If
        If strCpSeg <> txtCp.Text Then
            bolCamSeg = True
        End If
        If strEmaSeg <> txtEma.Text Then
            bolCamSeg = True
        End If
        If strTelSeg <> txtTel.Text Then
            bolCamSeg = True
        End If
        If strCelSeg <> txtCel.Text Then
            bolCamSeg = True
        End If
        If strStaCreSeg <> strStaCre Then
            bolCamSeg = True
        End If

    End Sub


End Class
