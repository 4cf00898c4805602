' Loads a customer by the key in txtCve from the OpeCli table, shows its data on the form and,
' when no PdvCli record exists yet, inserts one and writes a security-log entry. Leer_CliOpe fills
' form-level fields such as strNom, intDias and decLimCreMes. Leer_Cli_EnOpe copies those fields
' into the text boxes and snapshots them into the *Seg fields, which Asignar_VecSeg later compares
' against to build the audit text. btnSiNo toggles the credit flag strStaCre, and btnImp walks the
' rows in davCdx to build a running balance before opening the report form.
Imports System.Environment
Imports System.Drawing.Printing
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Net.Mail
Imports System.Runtime.Versioning
Imports System.Text
Imports System.Convert
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.VisualBasic
Imports Microsoft.Win32

Partial Public Class frmPos_AsignarCredito
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only runs when bolCamSeg is set: strMsg starts with the key and gains one tagged entry for
    ''' each field that differs from its snapshot. For example, if only the phone changed to 556,
    ''' strMsg becomes "C001  Tel:556". When bolCamSeg is false, strMsg keeps whatever it already
    ''' held.
    ''' </summary>
    Private Sub Asignar_VecSeg()
        If bolCamSeg Then
            'Asigna valores anteriores para seguridad
            strMsg = txtCve.Text
            If strNomSeg <> txtNom.Text Then
                strMsg = strMsg + "  Nom:" + txtNom.Text
            End If
            If strDomSeg <> txtDom.Text Then
                strMsg = strMsg + "  Dom:" + txtDom.Text
            End If
            If strColSeg <> txtCol.Text Then
                strMsg = strMsg + "  Col:" + txtCol.Text
            End If
            If strCiuSeg <> txtCiu.Text Then
                strMsg = strMsg + "  Ciu:" + txtCiu.Text
            End If
            If strCpSeg <> txtCp.Text Then
                strMsg = strMsg + "  Cp:" + txtCp.Text
            End If
            If strEmaSeg <> txtEma.Text Then
                strMsg = strMsg + "  CorreoE:" + txtEma.Text
            End If
            If strTelSeg <> txtTel.Text Then
                strMsg = strMsg + "  Tel:" + txtTel.Text
            End If
            If strCelSeg <> txtCel.Text Then
                strMsg = strMsg + "  Cel:" + txtCel.Text
            End If
            ' The credit flag is compared with strStaCreSeg, not with a text box, because btnSiNo
            ' changes strStaCre directly.
            If strStaCreSeg <> strStaCre Then
                strMsg = strMsg + "  Cred:" + strStaCre
            End If

        End If
    End Sub

    ''' <summary>
    ''' Callers must set strTipo and strActividad before calling, as Alta_Cliente does; the user
    ''' number and the trimmed user name come from module-level fields.
    ''' </summary>
    Public Sub Registra_seguridad()
        'llena las propiedades del modulo de seguridad
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub


    ''' <summary>
    ''' Flips strStaCre between "0" and "1" and swaps the button picture to match. Any other value
    ''' leaves both unchanged. Mid(CurDir, 1, 2) keeps only the drive, so a current directory of
    ''' C:\Apps looks for the picture under C:\SierraDocs. If the picture fails to load, the button
    ''' is left without an image but the flag still flips.
    ''' </summary>
    Private Sub btnSiNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSiNo.Click
        Select Case strStaCre
            Case "0"
                ' The old bitmap is disposed before it is replaced so its GDI resources are
                ' released on every toggle.
                If btnSiNo.BackgroundImage IsNot Nothing Then btnSiNo.BackgroundImage.Dispose()
                Try
                    btnSiNo.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir, 1, 2) + "\" + "SierraDocs\Pdv" + "\Botones\Base\BaseSistema\Si2.png")
                Catch ex As System.Exception
                    btnSiNo.BackgroundImage = Nothing
                End Try
                strStaCre = "1"
            Case "1"
                If btnSiNo.BackgroundImage IsNot Nothing Then btnSiNo.BackgroundImage.Dispose()
                Try
                    btnSiNo.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir, 1, 2) + "\" + "SierraDocs\Pdv" + "\Botones\Base\BaseSistema\No2.png")
                Catch ex As System.Exception
                    btnSiNo.BackgroundImage = Nothing
                End Try
                strStaCre = "0"
        End Select

    End Sub


    ''' <summary>
    ''' Nothing is saved while the key box is empty; after saving, the form is reset and the key box
    ''' is cleared for the next entry.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        If txtCve.Text <> "" Then
            Proceso_Grabar2()
            If bolNvaCve = True Then
                txtCve.Text = strCve
            End If
            Inicializar_Campos()
            txtCve.Text = ""
            txtCve.Focus()
        End If

    End Sub


    ''' <summary>
    ''' mTipCli is set to 2 before the lookup dialog opens. After it closes, the customer is loaded
    ''' only when both mCli and mCveCli are non-empty, and the key box is then locked so the loaded
    ''' key cannot be edited.
    ''' </summary>
    Private Sub btnConCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConCli.Click
        Cursor.Current = Cursors.WaitCursor

        mTipCli = 2
        Dim dlg As New frmPos_ConsultarCli
        dlg.ShowDialog()
        dlg.Dispose()

        Cursor.Current = Cursors.Default
        If mCli <> "" Then
            If mCveCli <> "" Then
                Inicializar_Campos()
                txtCve.Text = mCveCli
                Leer_Cli_EnOpe()
                Leer_CliPdv2()
                txtCve.Enabled = False
                txtNom.Focus()
            End If
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Does nothing if OpeCli has no row for the key. Each contact field is copied to its text box
    ''' and then snapshotted into its *Seg field, so Asignar_VecSeg can report only what the user
    ''' later edits.
    ''' </summary>
    Private Sub Leer_Cli_EnOpe()
        Leer_CliOpe()
        If bolExiCliOpe = True Then
            Try
                txtRfc.Text = strRfc
            Catch ex As System.Exception
                txtRfc.Text = ""
            End Try
            Try
                txtDia.Text = CStr(intDias)
            Catch ex As System.Exception
                txtDia.Text = "0"
            End Try
            Try
                txtLimCre.Text = CStr(decLimCreMes)
            Catch ex As System.Exception
                txtLimCre.Text = "0"
            End Try
            Try
                txtRegFis.Text = intRegFis.ToString
            Catch ex As System.Exception
                txtRegFis.Text = "0"
            End Try
            Try
                txtUsoCfdi.Text = intUsoCfdi.ToString
            Catch ex As System.Exception
                ' Unlike the other numeric boxes, the usage-code box falls back to "2", not "0".
                txtUsoCfdi.Text = "2"
            End Try
            Try
                txtNom.Text = strNom
            Catch ex As System.Exception
                txtNom.Text = ""
            End Try
            strNomSeg = txtNom.Text
            Try
                txtDom.Text = strDom
            Catch ex As System.Exception
                txtDom.Text = ""
            End Try
            strDomSeg = txtDom.Text
            Try
                txtCol.Text = strCol
            Catch ex As System.Exception
                txtCol.Text = ""
            End Try
            strColSeg = txtCol.Text
            Try
                txtCiu.Text = strCiu
            Catch ex As System.Exception
                txtCiu.Text = ""
            End Try
            strCiuSeg = txtCiu.Text
            Try
                txtCp.Text = strCp
            Catch ex As System.Exception
                txtCp.Text = ""
            End Try
            strCpSeg = txtCp.Text
            Try
                txtEma.Text = strEma
            Catch ex As System.Exception
                txtEma.Text = ""
            End Try
            strEmaSeg = txtEma.Text
            Try
                txtTel.Text = strTel
            Catch ex As System.Exception
                txtTel.Text = ""
            End Try
            strTelSeg = txtTel.Text
            Try
                txtCel.Text = strCel
            Catch ex As System.Exception
                txtCel.Text = ""
            End Try
            strCelSeg = txtCel.Text
            Try
                ' Writes the credit days, zero-padded to 3 characters, at positions 94 to 96 of
                ' mVecCli; for example, 7 days gives "007". A value of 1000 or more makes StrDup
                ' get a negative count, which throws, and the catch leaves mVecCli as it was.
                Mid(mVecCli, 94, 3) = StrDup(3 - Len(intDias.ToString), "0") + intDias.ToString
            Catch ex As System.Exception
            End Try

            ' strCve must hold the key before the PdvCli lookup. If there is no PdvCli record, the
            ' defaults are prepared and the customer is inserted with empty text descriptions
            ' beside the numeric tax codes.
            strCve = txtCve.Text
            Leer_CliPdv2()
            If bolExiCliPdv = False Then
                Asignar_Valores()
                If bolNvaCve = False Then
                    strCve = txtCve.Text
                End If
                strRegFis = ""
                strUsoCfdi = ""
                Alta_Cliente()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens and closes its own connection on each call and reads the first matching OpeCli row by
    ''' column ordinal: 1 is the RFC, 2 to 6 are name through postal code, 7 phone, 8 mobile, 9
    ''' email, 22 credit days, 23 monthly limit, 30 tax regime and 38 usage code. Each read falls
    ''' back to empty or 0 on a null or mismatched column. Any other error is shown in a message
    ''' box.
    ''' </summary>
    Private Sub Leer_CliOpe()
        strConexion = mSvrOpe + "  " + modstrBDOpe
        Exhibe_Conexion()

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' The flag is reset before the query, so a failed or empty read leaves the customer
            ' marked as not found.
            bolExiCliOpe = False

            strCli = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " + PreparaStr(txtCve.Text)
            cmdCli = New SqlCommand(strCli, cnnBDOpe)
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDOpe)

            'Aqui se lee el o los registros que cumplen  con la condicion
            darCli = cmdCli.ExecuteReader

            If darCli.HasRows = True Then
                If darCli.Read = True Then
                    Try
                        strRfc = darCli.GetString(1).Trim
                    Catch ex As System.Exception
                        strRfc = ""
                    End Try
                    Try
                        strNom = darCli.GetString(2).Trim
                    Catch ex As System.Exception
                        strNom = ""
                    End Try
                    Try
                        strDom = darCli.GetString(3).Trim
                    Catch ex As System.Exception
                        strDom = ""
                    End Try
                    Try
                        strCol = darCli.GetString(4).Trim
                    Catch ex As System.Exception
                        strCol = ""
                    End Try
                    Try
                        strCiu = darCli.GetString(5).Trim
                    Catch ex As System.Exception
                        strCiu = ""
                    End Try
                    Try
                        strCp = darCli.GetString(6).Trim
                    Catch ex As System.Exception
                        strCp = ""
                    End Try
                    Try
                        strEma = darCli.GetString(9).Trim
                    Catch ex As System.Exception
                        strEma = ""
                    End Try
                    Try
                        strTel = darCli.GetString(7).Trim
                    Catch ex As System.Exception
                        strTel = ""
                    End Try
                    Try
                        strCel = darCli.GetString(8).Trim
                    Catch ex As System.Exception
                        strCel = ""
                    End Try
                    ' mVecCli is rebuilt as 100 "0" characters for each customer. The days field
                    ' is later written at position 94 and the NIP at position 97.
                    mVecCli = StrDup(100, "0")
                    strNip = "0000"
                    Try
                        intDias = darCli.GetInt32(22)
                    Catch ex As System.Exception
                        intDias = 0
                    End Try
                    Try
                        intRegFis = darCli.GetInt32(30)
                    Catch ex As System.Exception
                        intRegFis = 0
                    End Try
                    Try
                        intUsoCfdi = darCli.GetInt32(38)
                    Catch ex As System.Exception
                        intUsoCfdi = 0
                    End Try
                    ' Every customer found in OpeCli starts with credit enabled and a daily limit
                    ' of 0, whatever was stored before.
                    strStaCre = "1"
                    decLimCreDia = 0
                    Try
                        decLimCreMes = darCli.GetDecimal(23)
                    Catch ex As System.Exception
                        decLimCreMes = 0
                    End Try
                    bolExiCliOpe = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdCli IsNot Nothing Then cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the values that the insert needs and that Leer_CliOpe does not supply: a zero daily
    ''' limit, a timestamp in "yyyyMMdd HH:mm:ss" form and the NIP "0000" at positions 97 to 100 of
    ''' mVecCli.
    ''' </summary>
    Private Sub Asignar_Valores()
        Try
            decLimCreDia = 0
        Catch ex As System.Exception
            decLimCreDia = 0
        End Try

        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        Try
            strNip = "0000"
            ' strNip is already 4 characters, so StrDup gets a count of 0 and adds no padding.
            strNip = StrDup(4 - Len(strNip), "0") + strNip
            Mid(mVecCli, 97, 4) = strNip
        Catch ex As System.Exception
            strNip = "0000"
        End Try
    End Sub

    ''' <summary>
    ''' bolExiCliPdv is set first so later code treats the customer as existing. The INSERT lists 27
    ''' values without column names, so their order must match the PdvCli column order exactly. The
    ''' statement is passed through strDatos to Actualiza_datos, and then a security entry of type
    ''' "A" is logged.
    ''' </summary>
    Private Sub Alta_Cliente()
        bolExiCliPdv = True
        strCli = "INSERT INTO PdvCli VALUES (" + PreparaStr(strCve) + "," + PreparaStr(txtNom.Text) + "," + PreparaStr(txtDom.Text) + "," + PreparaStr(txtCol.Text) + "," + PreparaStr(txtCiu.Text) + "," + PreparaStr(txtCp.Text) + "," + PreparaStr(txtEma.Text) + "," + PreparaStr(txtTel.Text) + "," + PreparaStr(txtCel.Text) + "," + PreparaStr(mVecCli) + "," + PreparaStr(strFechaG) + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr(strStaCre) + "," + PreparaStr(decLimCreDia) + "," + PreparaStr(decLimCreMes) + "," + PreparaStr(0) + "," + PreparaStr(strRfc) + "," + PreparaStr(intRegFis) + "," + PreparaStr(strRegFis) + "," + PreparaStr(intUsoCfdi) + "," + PreparaStr(strUsoCfdi) + "," + PreparaStr(0) + "," + PreparaStr(txtNum.Text) + "," + PreparaStr(txtCveCiu.Text) + ")"
        dapCli.InsertCommand = New SqlCommand(strCli, cnnBDCli)

        strDatos = strCli

        Actualiza_datos()

        'Seguridad
        Asignar_VecSeg()
        ' If no field changed, or bolCamSeg was off and strMsg is still empty, the log records the
        ' key and name instead.
        If strMsg = "" Then
            strMsg = txtCve.Text + " " + txtNom.Text
        End If

        strTipo = "A"
        strActividad = "Alta cliente: " + strMsg
        Registra_seguridad()


        Beep()

    End Sub

    ''' <summary>
    ''' Reads only the credit days (column 22) for strCveX into mintDiasCred, leaving 0 when there
    ''' is no row. It uses cnnBDCli without opening it, so the caller must open that connection
    ''' first.
    ''' </summary>
    Private Sub Leer_CliCxc()
        mintDiasCred = 0
        Try
            bolExiCliOpe = False

            strCli = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " + PreparaStr(strCveX)
            cmdCli = New SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)

            'Aqui se lee el o los registros que cumplen  con la condicion
            darCli = cmdCli.ExecuteReader

            If darCli.HasRows = True Then
                If darCli.Read = True Then
                    Try
                        mintDiasCred = darCli.GetInt32(22)
                    Catch ex As System.Exception
                        mintDiasCred = 0
                    End Try
                    bolExiCliOpe = True
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever statement is in strDatos on cnnBDCli, which must already be open; errors are
    ''' shown in a message box, not raised.
    ''' </summary>
    Private Sub Actualiza_datosOpe()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Runs only when mCnxBdCxc is 1. After Exhibir_Cdx it walks davCdx with the form-level intI
    ''' and shortens descriptions and folios for printing. Nature "0" rows add their debit to
    ''' decSal; nature "1" rows subtract their credit and store it negated in aDeb. For example, a
    ''' debit of 500 and a credit of 200 give a balance of 300, and the second row shows -200.
    ''' </summary>
    Private Sub btnImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImp.Click
        Dim bolLleImp As Boolean
        bolLleImp = True
        If mCnxBdCxc = 1 Then
            Try
                mCli = txtCve.Text
            Catch ex As System.Exception
                mCli = ""
            End Try
            decSal = 0
            Exhibir_Cdx()
            modRep = 52
            For intI = 0 To davCdx.Count - 1
                Try
                    strNat = davCdx(intI)!aNat
                Catch ex As System.Exception
                    strNat = "0"
                End Try
                Try
                    strDes = davCdx(intI)!aDes.Trim
                Catch ex As System.Exception
                    strDes = ""
                End Try
                Try
                    ' A credit row whose description does not start with "Pago" becomes "Pag:"
                    ' plus characters 11 to 16; for example, "ABONO REC 004521" becomes
                    ' "Pag:004521". Debit descriptions are cut to 10 characters.
                    If davCdx(intI)!aHab > 0 Then
                        If Mid(strDes, 1, 4) <> "Pago" Then
                            Try
                                davCdx(intI)!aDes = "Pag:" + Mid(davCdx(intI)!aDes, 11, 6)
                            Catch ex As System.Exception
                            End Try
                        End If
                    Else
                        If Len(strDes) > 10 Then
                            strDes = Mid(strDes, 1, 10)
                            davCdx(intI)!aDes = strDes
                        End If
                    End If
                Catch ex As System.Exception
                End Try
                Try
                    strCve = davCdx(intI)!aCve.Trim
                Catch ex As System.Exception
                    strCve = ""
                End Try
                ' Rows keyed "Pago" get an empty document so no folio is printed for them.
                If strCve = "Pago" Then
                    davCdx(intI)!aDoc = ""
                End If
                Try
                    strFol = davCdx(intI)!aDoc.Trim
                Catch ex As System.Exception
                    strFol = ""
                End Try
                ' Folios of 8 or more characters keep characters 3 to 8; for example, "FA001234"
                ' becomes "001234".
                If Len(strFol) >= 8 Then
                    strFol = Mid(strFol, 3, 6)
                    davCdx(intI)!aDoc = strFol
                End If
                Select Case strNat
                    Case "0"
                        Try
                            decCar = davCdx(intI)!aDeb
                        Catch ex As System.Exception
                            decCar = 0
                        End Try
                        decSal = decSal + decCar
                    Case "1"
                        Try
                            decAbo = davCdx(intI)!aHab
                        Catch ex As System.Exception
                            decAbo = 0
                        End Try
                        davCdx(intI)!aDeb = -1 * decAbo
                        decSal = decSal - decAbo
                End Select
            Next
            mSaldo = CStr(decSal)
            ' mSaldo holds the balance as a string, so the subtraction relies on implicit
            ' conversion. With a credit limit of 1000 and a balance of 300, mDisp is 700.
            mDisp = ToDouble(mMaxCre) - mSaldo

            ' mtipRep is 0 when bolImpDet is False and 1 when it is True; it is set, along with
            ' modRep, mSaldo, mDisp and modDataView, before the report dialog opens.
            Select Case bolImpDet
                Case False
                    mtipRep = 0
                Case True
                    mtipRep = 1
            End Select

            modDataView = davCdx
            Cursor.Current = Cursors.WaitCursor

            Dim dlg As New frmPos_ImpReportes
            dlg.ShowDialog()
            dlg.Dispose()

            Cursor.Current = Cursors.Default
        End If
    End Sub
End Class
