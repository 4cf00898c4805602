' Styles the form's on-screen key buttons, checks a client account for overdue balances, and
' validates a five-digit client number before it can be given credit. Proceso_Clave2 is the main
' path: it checks field lengths, looks the number up in the point-of-sale, RFC and CxC client
' tables, and inserts placeholder records named RESERVADO in whichever table lacks one. Most
' routines pass data through shared form fields rather than parameters: strAdj and the size and
' style flags drive button styling, strCveX feeds Leer_CliRfc, and the bolExi* flags carry lookup
' results back. Leer_CliRfc, Actualiza_datosRfc and Actualiza_datosCxc reuse one connection,
' cnnBDCli, setting its connection string on each call and closing it afterwards.
Imports System.Data.SqlClient

Partial Public Class frmPos_AsignarCredito
    Inherits Form

#Region "Botones Inicio "

    ''' <summary>
    ''' Styles the keypad button intB3(intBtn) from the shared fields strAdj, intNegBla, intTamLet,
    ''' intNorNeg, intExhTxt and strtxtT, so the caller must set intBtn and those fields first. Each
    ''' assignment sits in its own Try, so a bad index, missing image or bad font leaves that
    ''' property unchanged while the rest still applies.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Try
            ' Image and color are both cleared first so the previous style never shows through
            ' whichever branch runs next.
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Color.Empty
        Catch ex As Exception
        End Try

        Try
            ' Only text starting with a drive letter and ":\" is loaded as an image. Anything else
            ' takes the color branch.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                End Try

                ' Leer_Color takes its input from strImgX and leaves its result in strColor, which
                ' then becomes the back color.
                strImgX = strAdj
                Leer_Color()
                Try
                    intB3(intBtn).BackColor = strColor
                Catch ex As Exception
                End Try
            Else
                Try
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception
                End Try
            End If

            Try
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try
            ' Point size is the stored letter size plus 6; for example, a stored size of 10 gives
            ' a 16-point font.
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

        ' intExhTxt 0 shows strtxtT as the caption and 1 blanks it; any other value leaves the
        ' current text as it is.
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strtxtT
                Catch ex As Exception
                End Try
            Case 1
                Try
                    intB3(intBtn).Text = ""
                Catch ex As Exception
                End Try
        End Select
    End Sub

#End Region

#Region "Botones Inicio "

    ''' <summary>
    ''' Maps the designer buttons into btn so they can be styled by index: slot 0 stays unfilled,
    ''' slots 1 to 26 hold btnA to btnZ, and slots 27 to 31 hold btnNN, btnAro, btnPunto,
    ''' btnCancelar and btnBarra.
    ''' </summary>
    Private Sub Cargar_Btn()
        btn(1) = btnA
        btn(2) = btnB
        btn(3) = btnC
        btn(4) = btnD
        btn(5) = btnE
        btn(6) = btnF
        btn(7) = btnG
        btn(8) = btnH
        btn(9) = btnI
        btn(10) = btnJ
        btn(11) = btnK
        btn(12) = btnL
        btn(13) = btnM
        btn(14) = btnN
        btn(15) = btnO
        btn(16) = btnP
        btn(17) = btnQ
        btn(18) = btnR
        btn(19) = btnS
        btn(20) = btnT
        btn(21) = btnU
        btn(22) = btnV
        btn(23) = btnW
        btn(24) = btnX
        btn(25) = btnY
        btn(26) = btnZ
        btn(27) = btnNN
        btn(28) = btnAro
        btn(29) = btnPunto
        btn(30) = btnCancelar
        btn(31) = btnBarra
    End Sub

    ''' <summary>
    ''' Applies the same styling as Asignar_BotonPanTeclado to btn(intI), with the foreground picked
    ''' by intLet. Here a failed color or image falls back to no color or no image. The foreground
    ''' and font assignments have no Try, so an exception there reaches the caller.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        Try
            btn(intI).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            btn(intI).BackColor = Color.Empty
        Catch ex As Exception
        End Try

        Select Case intLet
            Case 0
                btn(intI).ForeColor = Color.Black
            Case 1
                btn(intI).ForeColor = Color.White
        End Select

        If Mid(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj
            Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
                btn(intI).BackColor = Color.Empty
            End Try
        Else
            Try
                btn(intI).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
                btn(intI).BackgroundImage = Nothing
            End Try
        End If
        intTam = intTamLet + 6
        Select Case intNorNeg
            Case 0
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
        End Select
    End Sub

#End Region

#Region "Verificar si existen Documentos Vencidos"

    ''' <summary>
    ''' Sets mBolVen when the client in txtCve has at least one document other than Pago whose due
    ''' date has passed and whose balance (debits minus credits) is above zero. Nothing is queried,
    ''' and mBolVen stays False, unless mCnxBdCxc is 1.
    ''' </summary>
    Private Sub Verificar_DocVencido()
        mBolVen = False

        If mCnxBdCxc = 1 Then
            strConexion = mSvrCxc + "  " + modstrBDCxc
            Exhibe_Conexion()

            cnnBDCxc.ConnectionString = modstrcnnBDCxc
            ' The connection opens outside the Try, so a failed open propagates to the caller;
            ' once it is open, the Finally always closes and disposes it.
            cnnBDCxc.Open()
            Try

            cmdSum = New SqlCommand(strSum, cnnBDCxc)

            ' Grouping by client, document and due date yields one balance per document and due
            ' date; the HAVING clause keeps only this client's rows and drops payment rows.
            strSum = "SELECT CxcCdx_Cli AS aCli, CxcCdx_Doc AS aDoc, SUM(CxcCdx_Deb) AS aDeb, SUM(CxcCdx_Hab) AS aHab, SUM(CxcCdx_Deb - CxcCdx_Hab) AS aSal, CxcCdx_Ven AS aVen FROM CxcCdx GROUP BY CxcCdx_Cli, CxcCdx_Doc, CxcCdx_Ven HAVING (CxcCdx_Cli = " + PreparaStr(txtCve.Text) + ") AND (NOT (CxcCdx_Doc = 'Pago'))"

            dapSum.SelectCommand = New SqlCommand(strSum, cnnBDCxc)

            dasSum = New DataSet
            dapSum.Fill(dasSum, "tabSum")
            datSum = dasSum.Tables("tabSum")
            If dasSum IsNot Nothing = True Then
                davSum = New DataView
                davSum = dasSum.Tables("tabSum").DefaultView
            End If

            ' The loop reuses the form-level intI, so after this call intI holds the index where
            ' the loop stopped, not whatever a caller had set.
            For intI = 0 To davSum.Count - 1
                Try
                    strDoc = davSum(intI).Item("aDoc")
                Catch ex As Exception
                    strDoc = ""
                End Try
                Try
                    ' A missing or unreadable due date becomes today, which never counts as past
                    ' due because the test below is strictly greater.
                    datVen = davSum(intI).Item("aVen")
                Catch ex As Exception
                    datVen = Today.Date
                End Try
                If Today.Date > datVen Then
                    Try
                        decSal = davSum(intI).Item("aSal")
                    Catch ex As Exception
                        decSal = 0
                    End Try
                    ' Example: a document due yesterday with debits 500 and credits 300 has a
                    ' balance of 200, so the account is flagged and the search stops at this first
                    ' such document. A fully paid document with a balance of 0 is ignored.
                    If decSal > 0 Then
                        mBolVen = True
                        Exit For
                    End If
                End If
            Next

            Finally
            cnnBDCxc.Close()
            cnnBDCxc.Dispose()
            End Try
        End If
    End Sub

#End Region

    Private Sub btnDeshacer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeshacer.Click
        Inicializar_Campos()
        txtCve.Text = ""
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Toggles mBolCedis and swaps the button image to show the state. The image path starts with
    ''' the drive of the current directory, which is its first two characters, such as C:. While
    ''' mBolCedis is True, Proceso_Clave2 does not reject a number that already exists in CxC.
    ''' </summary>
    Private Sub btnCedis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCedis.Click
        Select Case mBolCedis
            Case False
                Try
                    btnCedis.BackgroundImage = Image.FromFile(Mid$(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC9.png")
                Catch ex As Exception
                    btnCedis.BackgroundImage = Nothing
                End Try
                mBolCedis = True

            Case True
                Try
                    btnCedis.BackgroundImage = Image.FromFile(Mid$(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC5.png")
                Catch ex As Exception
                    btnCedis.BackgroundImage = Nothing
                End Try
                mBolCedis = False
        End Select
    End Sub

    ''' <summary>
    ''' Keeps a copy of the CxC lookup result in bolExiCliOpePri so it survives later lookups that
    ''' overwrite bolExiCliOpe.
    ''' </summary>
    Private Sub Asignar_BolOpePri()
        If bolExiCliOpe = True Then
            bolExiCliOpePri = True
        Else
            bolExiCliOpePri = False
        End If
    End Sub

#Region "Proceso de Validación"

    ''' <summary>
    ''' Validates the field selected by intSel and the client number, then reserves the number
    ''' across the client tables. Fields 1 and 6 need exactly 5 characters, and fields 8 and 9 need
    ''' 10. A failure shows NO AUTORIZADO. When mTarj is True, a failure also closes the form,
    ''' except on the phone fields, which only stop processing. Any other intSel skips the field
    ''' check.
    ''' </summary>
    Private Sub Proceso_Clave2()

        Select Case intSel
            Case 1
                Try
                    If Len(txtTxt(intSel).Text) <> 5 Then
                        mMsg1 = "El cliente debe ser de 5 dígitos"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        If mTarj = True Then
                            Close()
                            Exit Sub
                        Else
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                End Try

            Case 6
                Try
                    If Len(txtTxt(intSel).Text) <> 5 Then
                        mMsg1 = "El CP debe ser de 5 dígitos"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        If mTarj = True Then
                            Close()
                            Exit Sub
                        Else
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                End Try

            Case 8, 9
                Try
                    If Len(txtTxt(intSel).Text) <> 10 Then
                        mMsg1 = "El teléfono debe ser de 10 dígitos"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
        End Select

        Try
            ' The client key is checked whatever intSel is; for example, " 1234 " trims to 4
            ' characters and is rejected.
            If Len(txtCve.Text.Trim) <> 5 Then
                mMsg1 = "El cliente debe ser de 5 dígitos"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                If mTarj = True Then
                    Close()
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try

        ' From here the key is locked and input moves to the next field, so txtTxt(intSel + 1)
        ' must exist.
        GroupBox4.Enabled = True
        btnCreSi.Enabled = True
        btnCreNo.Enabled = True

        txtCve.Enabled = False
        txtTxt(9).Enabled = False
        intSel = intSel + 1
        txtTxt(intSel).Enabled = True
        txtTxt(intSel).Focus()

        Verificar_AutorizacionAltaMod()

        btnSel(1).Enabled = False

        Try
            strCve = txtCve.Text.Trim
        Catch ex As Exception
            strCve = ""
        End Try

        ' strCveX is the key Leer_CliRfc searches for, so it must be set before that call.
        strCveX = strCve

        ' bolExiCliPdv picks the branch. For a number unknown here, the code rejects it if another
        ' table already holds a real (non-RESERVADO) client under it, and otherwise creates
        ' placeholders. For a known client, it copies the client's data into whichever table lacks
        ' it.
        Leer_CliPdv()
        If bolExiCliPdv = False Then
            ' mVecPdv is a string of single-character flags read by position. Position 130 set to
            ' 1 turns off the RFC check and the RFC placeholder, position 26 enables the RFC
            ' lookup, and position 41 enables the CxC lookup.
            If Mid(mVecPdv, 130, 1) <> "1" Then
                If Mid(mVecPdv, 26, 1) = "1" Then
                    If mCnxBdRfc = "1" Then
                        Leer_CliRfc()
                        If bolExiCliRfc = True Then
                            ' A record named RESERVADO is a placeholder from an earlier
                            ' reservation, so the number may be reused; any other name means the
                            ' number belongs to a real client.
                            If strNom <> "RESERVADO" Then
                                Beep()
                                mMsg1 = "Número ya asignado en Fact RFC"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                Inicializar_Campos()
                                txtCve.Focus()
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If Mid(mVecPdv, 41, 1) = "1" Then
                If mCnxBdOpe = "1" Then
                    Leer_CliOpe2()
                    If bolExiCliOpe = True Then
                        If mBolCedis = False Then
                            If strNom <> "RESERVADO" Then
                                Beep()
                                mMsg1 = "Número ya asignado en CxC"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                Inicializar_Campos()
                                txtCve.Focus()
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            ' bolExiCliRfc holds whatever the most recent lookup left; a failed lookup sets it
            ' True, so no record is added after an error.
            If bolExiCliRfc = False Then
                If Mid(mVecPdv, 130, 1) <> "1" Then
                    Iniciar_VarRfc()
                    Alta_CliRfc()
                End If
            End If

            If bolExiCliOpe = False Then
                Iniciar_VarCxc()
                Alta_CliCxc()
            End If

        Else

            ' For a point-of-sale client, missing RFC or CxC rows are built from its own data via
            ' Asignar_Campos, with the city blanked, the fixed RFC value and a flag vector of 100
            ' zeros.
            If Mid(mVecPdv, 26, 1) = "1" Then
                If mCnxBdRfc = "1" Then
                    Leer_CliRfc()
                    If bolExiCliRfc = False Then
                        Asignar_Campos()
                        strCiu = ""
                        strRfc = "XAXX010101000"
                        Alta_CliRfc()
                    End If
                End If
            End If

            If Mid(mVecPdv, 41, 1) = "1" Then
                If mCnxBdOpe = "1" Then
                    Leer_CliOpe2()
                    If bolExiCliOpe = False Then
                        Asignar_Campos()
                        strCiu = ""
                        strVecCli = StrDup(100, "0")
                        Alta_CliCxc()
                    End If
                End If
            End If
        End If

        strTxt(intSel) = txtTxt(intSel).Text
        txtTxt(intSel).DeselectAll()
        ' After DeselectAll the selection length is 0, so this puts the caret at the end of the
        ' text.
        txtTxt(intSel).SelectionStart = txtTxt(intSel).SelectionLength + txtTxt(intSel).Text.Length
        btnSiNo.Enabled = True

        Verifica_BotonCredito()

        ' Employee flag 72 gates giving credit to a new number. This check runs after the
        ' placeholder inserts above, so a refused number keeps its reserved rows.
        If bolExiCliPdv = False Then
            If Mid(mVecPdv, 130, 1) <> "1" Then
                If Mid(mVecEmp, 72, 1) <> "1" Then
                    mMsg1 = "Opción no autorizada"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Inicializar_Campos()
                    txtCve.Text = ""
                    txtCve.Focus()
                    Exit Sub
                End If
            End If
        End If

        Try
            ' The four characters at position 97 of the client vector go into strNip; a vector
            ' shorter than 97 characters yields an empty string rather than an error.
            strNip = Mid$(mVecCli, 97, 4)
        Catch ex As Exception
            strNip = "0000"
        End Try

        ' Print and overdue-document buttons are shown only when mCnxBdCxc is 1.
        If mCnxBdCxc = 1 Then
            btnImp.Visible = True ' [04Ene21]
            btnImpDet.Visible = True
            btnImp.Enabled = True
            btnImpDet.Enabled = True

            btnDocVenc.Visible = True
            btnDocVenc.Enabled = True
        Else
            btnImp.Visible = False
            btnImpDet.Visible = False
            btnDocVenc.Visible = False
            btnDocVenc.Enabled = False
        End If

        'Permiso asignar credito [02Mar2021]
        If Mid(mVecEmp, 72, 1) <> "1" Then
            ' Disables the groups enabled earlier in this method even when the earlier steps
            ' succeeded, so an employee without flag 72 sees the client but cannot assign credit.
            GroupBox2.Enabled = False
            GroupBox4.Enabled = False
        End If

    End Sub

#End Region

#Region "Alta Cliente RFC"

    ''' <summary>
    ''' Placeholder values for a reserved RFC record: the fixed RFC value, the name RESERVADO that
    ''' later lookups treat as free to reuse, blank contact data and a default tax regime code.
    ''' </summary>
    Private Sub Iniciar_VarRfc()
        strRfc = "XAXX010101000"
        strNom = "RESERVADO"
        strDom = ""
        strCol = ""
        strCp = ""
        strTel = ""
        strCel = ""
        strCiu = ""
        strEma = ""
        strRegFis = "601"
    End Sub

    ''' <summary>
    ''' Inserts a row into RfcClientes with positional values, so their order must match the table's
    ''' column order. The name is the fourth value, which Leer_CliRfc reads back as column index 3.
    ''' Errors are reported inside Actualiza_datosRfc, so the Beep sounds whether or not the insert
    ''' worked.
    ''' </summary>
    Private Sub Alta_CliRfc()
        If strRegFis = Nothing Then ' [09May2021]
            strRegFis = "601"
        End If

        strCli = "INSERT INTO RfcClientes VALUES (" + PreparaStr(strCve) + "," + PreparaStr(strRfc) + "," + PreparaStr("") + "," + PreparaStr(strNom) + "," + PreparaStr(strDom) + "," + PreparaStr(strCol) + "," + PreparaStr(strCp) + "," + PreparaStr(strTel) + "," + PreparaStr(strCel) + "," + PreparaStr(strCiu) + "," + PreparaStr("") + "," + PreparaStr("0") + "," + PreparaStr("0") + "," + PreparaStr("000") + "," + PreparaStr(strEma) + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr(strRegFis) + ")"
        dapCli.InsertCommand = New SqlCommand(strCli, cnnBDCli)
        strDatos = strCli
        Actualiza_datosRfc()
        Beep()
    End Sub

#End Region

#Region "Alta Cliente CxC"

    ''' <summary>
    ''' Placeholder values for a reserved CxC record: the name RESERVADO, a flag vector of 100
    ''' zeros, zero credit days and monthly limit, zero tax and use codes, and payment form 2.
    ''' </summary>
    Private Sub Iniciar_VarCxc()
        strRfc = "XAXX010101000"
        strNom = "RESERVADO"
        strDom = ""
        strCol = ""
        strCiu = ""
        strCp = ""
        strTel = ""
        strCel = ""
        strEma = ""
        strVecCli = StrDup(100, "0")
        intDias = 0
        decLimCreMes = 0
        intRegFis = 0
        intUsoCfdi = 0
        intForPag = 2
    End Sub

    ''' <summary>
    ''' Inserts into OpeCli with positional values in table column order; the statement passes
    ''' through strDatos and runs in Actualiza_datosCxc on the Ope connection string.
    ''' </summary>
    Private Sub Alta_CliCxc()
        strCli = "INSERT INTO OpeCli VALUES (" + PreparaStr(strCve) + "," + PreparaStr(strRfc) + "," + PreparaStr(strNom) + "," + PreparaStr(strDom) + "," + PreparaStr(strCol) + "," + PreparaStr(strCiu) + "," + PreparaStr(strCp) + "," + PreparaStr(strTel) + "," + PreparaStr(strCel) + "," + PreparaStr(strEma) + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("000") + "," + PreparaStr(strVecCli) + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr(0) + "," + PreparaStr(0) + "," + PreparaStr(intDias) + "," + PreparaStr(decLimCreMes) + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr(intRegFis) + "," + PreparaStr(intForPag) + "," + PreparaStr(1) + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr(intUsoCfdi) + ")"
        dapCli.InsertCommand = New SqlCommand(strCli, cnnBDCli)
        strDatos = strCli
        Actualiza_datosCxc()
        Beep()
    End Sub

#End Region

#Region "Actualizar Datos Clientes"

    ''' <summary>
    ''' Runs strDatos against the RFC database on the shared cnnBDCli. A failure is only shown in a
    ''' message box and the caller is not told; the connection is closed and disposed either way.
    ''' </summary>
    Private Sub Actualiza_datosRfc()
        Try
            cnnBDCli.ConnectionString = modstrcnnBDRfc
            cnnBDCli.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works like Actualiza_datosRfc but against the database reached through modstrcnnBDOpe, where
    ''' OpeCli rows are inserted.
    ''' </summary>
    Private Sub Actualiza_datosCxc()
        Try
            cnnBDCli.ConnectionString = modstrcnnBDOpe
            cnnBDCli.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub
#End Region

#Region "Leer Clientes"

    ''' <summary>
    ''' Looks up strCveX in RfcClientes. When a row is found, it sets bolExiCliRfc and leaves the
    ''' trimmed name from the fourth column in strNom for the RESERVADO test in Proceso_Clave2. When
    ''' no row exists, strNom keeps its earlier value.
    ''' </summary>
    Private Sub Leer_CliRfc()
        strConexion = mSvrRfc + "  " + modstrBDRfc
        Exhibe_Conexion()

        Try
            ' Any failure in the lookup is shown and marks the number as taken, so callers add no
            ' record for it.
            bolExiCliRfc = False
            cnnBDCli.ConnectionString = modstrcnnBDRfc
            cnnBDCli.Open()

            strCli = "SELECT * FROM RfcClientes WHERE RfcClientes_Cli = " + PreparaStr(strCveX)

            cmdCli = New SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader()

            If darCli.HasRows = True Then
                If darCli.Read = True Then
                    Try
                        ' A NULL or non-string name reads as empty, which still counts as an
                        ' existing, non-reserved client.
                        strNom = darCli.GetString(3).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try

                    bolExiCliRfc = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            strNom = ""
            bolExiCliRfc = True
        Finally
            ' Resources are released on every path, with the reader closed before the connection.
            cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub

#End Region

End Class
