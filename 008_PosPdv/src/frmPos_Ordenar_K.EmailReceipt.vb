' Partial form code that runs the closing steps of a point-of-sale ticket. It totals and filters
' the order lines held in the davCdx view, recomputes tax, fixes signs and tips, and builds the
' barcode and QR images. It then emails the ticket PDF and stores the customer's address in
' whichever database matches the identifier used on the sale. Most routines share form-level
' fields (mEmail, strDatos, bolInter, mdecIva and others) instead of parameters. The caller must
' fill those fields before calling, and afterwards it can read results such as bolInter. Errors
' are swallowed almost everywhere, so a failed step leaves its target value at its default or
' partial state.
Imports System.Resources
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Media
Imports System.Timers
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

#Region "Crear Objetos,Matrices y Variables"
#End Region

    Private Sub Calcular_SubVista()
        ' Adds aExt for every row in the view's current filter that is not voided ("V"). If any
        ' row fails to convert, the loop stops and decSubX keeps the partial sum.
        decSubX = 0
        Try
            For intI = 0 To davCdx.Count - 1
                If (Not davCdx(intI)("aVod") = "V") Then
                    decSubX = decSubX + davCdx(intI)("aExt")
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Verificar_CambioSalEfe()
        ' When intSta97 is 2, both change amounts (local currency and dollars) are cleared and the
        ' displayed figure reads 0.00.
        If intSta97 = 2 Then
            mdecCamMn = 0
            mdecCamDl = 0
            lblTotDeb.Text = Format((0), "#,##0.00").ToString
        End If
    End Sub

    Private Sub Asignar_Signo()
        ' Flips the sign of all nine dec9x totals, so calling it twice restores the originals.
        dec91 = dec91 * -1
        dec92 = dec92 * -1
        dec93 = dec93 * -1
        dec94 = dec94 * -1
        dec95 = dec95 * -1
        dec96 = dec96 * -1
        dec97 = dec97 * -1
        dec98 = dec98 * -1
        dec99 = dec99 * -1
    End Sub

    Private Sub Cargar_CodigoBarraOQrcode()
        ' Flag 75 of mVecPos moves the code into the Q QR image and blanks mCodBar, so the barcode
        ' is then built from an empty string.
        If Mid(mVecPos, 75, 1) = "1" Then
            mCodBarQ = mCodBar
            mCodBar = ""
        Else
            mCodBarQ = ""
        End If
        Crear_CodigoDeBarra()
        Carga_CodBar()
        Crear_QrImageQ(mCodBarQ)
        Carga_CodBarQ()
        mCodBarW = mQRCode
        ' Flag 109 of mVecPdv appends the barcode text to the W QR content. If flag 75 already
        ' blanked mCodBar, nothing is added.
        If Mid(mVecPdv, 109, 1) = "1" Then
            mCodBarW = mCodBarW & mCodBar
        End If
        Crear_QrImageW(mCodBarW)
        Carga_CodBarW()
    End Sub

    Private Sub Eliminar_Plu887()
        Try
            ' Walks backwards so that deleting a row does not shift the indexes still to be
            ' visited. Rows whose PLU starts with "887" are removed, and a failed delete only
            ' skips that row.
            For intI = davCdx.Count - 1 To 0 Step -1
                If (Mid(davCdx(intI)("aPlu"), 1, 3) = "887") Then
                    Try
                        davCdx(intI).Delete()
                    Catch ex As Exception
                    End Try
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Asigna_propina()
        ' A row is added to the tip view only for a positive tip. Flag 66 of mVecPos selects the
        ' fixed label "Tip" over the configured mPropPos text.
        If mdecPro > 0 Then
            Try
                Dim drwPro As DataRowView = davPro.AddNew()
                drwPro.BeginEdit()
                Dim strTemp As String
                strTemp = Mid(mVecPos, 66, 1)
                If strTemp = "1" Then
                    drwPro("aNomL") = "Tip"
                Else
                    drwPro("aNomL") = mPropPos
                End If
                drwPro("aPro") = mdecPro
                drwPro.EndEdit()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Asignar_Prop_a_Tc()
        For intJ = 0 To davCdx2.Count - 1
            ' Only rows whose PLU starts with "92" get a display amount. Their aPro value is
            ' formatted into aDls, so 1234.5 becomes "1,234.50". A zero, negative or unreadable
            ' value leaves aDls blank.
            If (Mid(davCdx2(intJ)("aPlu"), 1, 2) = "92") Then
                Try
                    decDlsX = davCdx2(intJ)("aPro")
                Catch ex As Exception
                    decDlsX = CDec(0)
                End Try
                Try
                    If decDlsX > 0 Then
                        davCdx2(intJ)("aDls") = Format((decDlsX), "#,##0.00").ToString
                    Else
                        davCdx2(intJ)("aDls") = ""
                    End If
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub

    Private Sub Enviar_Correo()
        bolInter = False
        ' Picks the first identifier present, in this order: loyalty card, certificate, card
        ' number, client. It sends the mail and records the address in that identifier's table
        ' only when mEmail is set. The final branch sends without checking mEmail.
        If mTarjPun <> "" Then
            If mEmail <> "" Then
                Enviar_Email()
                If mCnxBdVip = 1 Then
                    Actualizar_CorreoPun()
                End If
            End If
        ElseIf mNumCert <> "" Then
            If mEmail <> "" Then
                Enviar_Email()
                If mCnxBdCer = 1 Then
                    Actualizar_CorreoCer()
                End If
            End If
        ElseIf mNumTc <> "" Then
            If mEmail <> "" Then
                Enviar_Email()
                Actualizar_CorreoTar()
            End If
        ElseIf mCli <> "" Then
            If mEmail <> "" Then
                Enviar_Email()
                Actualizar_CorreoCli()
            End If
        Else
            Enviar_Email()
        End If
    End Sub

    Private Sub Asignar_Correo()
        Cursor.Current = Cursors.WaitCursor
        Dim frmAco As New frmPos_AsignarCorreo
        ' Modal dialog; the code after it runs only once the dialog has closed.
        frmAco.ShowDialog()
        frmAco.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Actualizar_CorreoPun()
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        ' The SQL text is assigned to the adapter, but it is actually run by Actualiza_datosRec
        ' through strDatos.
        strCli = "UPDATE VipCli SET VipCli_Ema = " & PreparaStr(mEmail) & " WHERE VipCli_Cve = " & PreparaStr(mTarjPun)
        Me.dapCli.UpdateCommand = New SqlCommand(strCli, cnnBDCli)
        strDatos = strCli
        Actualiza_datosRec()
    End Sub

    Private Sub Actualizar_CorreoCer()
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        strCli = "UPDATE CerCer SET CerCer_Ema = " & PreparaStr(mEmail) & " WHERE CerCer_Cve = " & PreparaStr(mNumCert)
        Me.dapCli.UpdateCommand = New SqlCommand(strCli, cnnBDCli)
        strDatos = strCli
        Actualiza_datosCrt()
    End Sub

    Private Sub Actualizar_CorreoTar()
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        ' Besides the address, stores the timestamp built above as PdvTar_Feu and writes mIntNum +
        ' 1 as PdvTar_Num.
        strCta = "UPDATE PdvTar SET PdvTar_Ema = " & PreparaStr(mEmail) & " ,PdvTar_Feu = " & PreparaStr(strFechaG) & " ,PdvTar_Num = " & PreparaStr(mIntNum + 1) & " WHERE PdvTar_Cve = " & PreparaStr(mNumTc)
        Me.dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datosCta()
    End Sub

    Private Sub Actualizar_CorreoCli()
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        strCta = "UPDATE PdvCli SET PdvCli_Email = " & PreparaStr(mEmail) & " WHERE PdvCli_Cve = " & PreparaStr(mCli)
        Me.dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datosCta()
        ' When the operations database is connected, the same address is also written to OpeCli
        ' for the same client key.
        If mCnxBdOpe = 1 Then
            strCta = "UPDATE OpeCli SET OpeCli_Ema = " & PreparaStr(mEmail) & " WHERE OpeCli_Cve = " & PreparaStr(mCli)
            Me.dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datosOpe()
        End If
    End Sub

    Private Sub Actualiza_datosRec()
        Try
            ' The Rec, Crt and Ope helpers share cnnBDCli, so each one sets its own connection
            ' string before opening. Any failure is swallowed, and the Finally block closes and
            ' disposes the connection every time.
            cnnBDCli.ConnectionString = modstrcnnBDVip
            cnnBDCli.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub

    Private Sub Actualiza_datosCrt()
        Try
            ' Runs strDatos against the certificates database.
            cnnBDCli.ConnectionString = modstrcnnBDCer
            cnnBDCli.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub

    Private Sub Actualiza_datosOpe()
        Try
            ' Runs strDatos against the operations database on cnnBDCli. The command placed on
            ' dapCta beforehand is not used here.
            cnnBDCli.ConnectionString = modstrcnnBDOpe
            cnnBDCli.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub

    Private Sub Enviar_Email()
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim filN As Net.Mail.Attachment
            ' bolInter becomes True only after a successful Send, so callers can read it to learn
            ' whether the mail went out.
            bolInter = False
            Try
                mNomEmp = mNomEmp.Trim
            Catch ex As Exception
                mNomEmp = ""
            End Try
            ' A setting of 1 turns SSL off; 0 or any other number turns it on. A non-numeric
            ' setting makes CInt throw, which the outer Catch absorbs, so no mail is sent.
            intSsl = CInt(mSegSmtp)
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select
            Try
                Dim smtp As Net.Mail.SmtpClient = New Net.Mail.SmtpClient
                Dim correo As Net.Mail.MailMessage = New Net.Mail.MailMessage
                smtp.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                smtp.Port = CInt(mPtoSmtp)
                smtp.Host = mSvrSmtp
                smtp.EnableSsl = bolSsl
                correo = New Net.Mail.MailMessage
                With correo
                    .From = New System.Net.Mail.MailAddress(mDeEmi)
                    .To.Add(mEmail)
                    .Subject = "Ticket  " & mstrFolio & "  " & mNomEmp
                    .Body = "Nota de consumo"
                End With
                bolEmail = False
                ' The PDF is looked up under Notas, then a folder for the current year, then the
                ' folio name. For folio 1050 that gives mPathPdf & "Notas\<current
                ' year>\1050.pdf".
                mRep = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & ".pdf"
                Try
                    ' If the file cannot be attached, for example because it does not exist,
                    ' bolEmail stays False and the message is not sent.
                    filN = New Net.Mail.Attachment(mRep)
                    correo.Attachments.Add(filN)
                    bolEmail = True
                Catch ex As Exception
                End Try
                If bolEmail = True Then
                    Try
                        smtp.Send(correo)
                        bolInter = True
                        correo.Attachments.Dispose()
                    Catch ex As Exception
                    Finally
                        ' Runs only when the attachment succeeded; on the other path the message
                        ' and client are left undisposed here.
                        correo.Dispose()
                        smtp.Dispose()
                    End Try
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Enviar_EmailPun()
        Cursor.Current = Cursors.WaitCursor
        Try
            bolInter = False
            Try
                mNomEmp = mNomEmp.Trim
            Catch ex As Exception
                mNomEmp = ""
            End Try
            intSsl = CInt(mSegSmtp)
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select
            Try
                Dim smtp As Net.Mail.SmtpClient = New Net.Mail.SmtpClient
                Dim correo As Net.Mail.MailMessage = New Net.Mail.MailMessage
                smtp.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                smtp.Port = CInt(mPtoSmtp)
                smtp.Host = mSvrSmtp
                smtp.EnableSsl = bolSsl
                correo = New Net.Mail.MailMessage
                With correo
                    .From = New System.Net.Mail.MailAddress(mDeEmi)
                    .To.Add(mEmail)
                    .Subject = "Ticket  " & mstrFolio & "  " & mNomEmp
                    ' Convert.ToInt32 rounds the points to the nearest whole number, with halves
                    ' going to the even one, so 12.5 becomes 12. If neither count is positive, the
                    ' body stays empty.
                    If decCar > 0 And decAbo > 0 Then
                        .Body = Convert.ToInt32(decCar).ToString & " Puntos acumulados  y  " & Convert.ToInt32(decAbo).ToString & " Puntos canjeados en este consumo"
                    ElseIf decCar > 0 Then
                        .Body = Convert.ToInt32(decCar).ToString & " Puntos acumulados por este consumo"
                    ElseIf decAbo > 0 Then
                        .Body = Convert.ToInt32(decAbo).ToString & " Puntos canjeados en este consumo  "
                    End If
                End With
                ' No attachment is used here, so the send always goes ahead.
                bolEmail = True
                If bolEmail = True Then
                    Try
                        smtp.Send(correo)
                        bolInter = True
                        correo.Attachments.Dispose()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Asignar_Totales()
        Try
            ' CDec reads the label text using the current culture, so "1,250.00" parses when the
            ' comma is the group separator. Text that cannot be parsed yields 0.
            decTotCta = CDec(lblTot.Text)
        Catch ex As Exception
            decTotCta = 0.0
        End Try
        mdecTotCta = decTotCta
        ' The grand total starts out equal to the account total.
        decTotTot = decTotCta
        Try
            mdecSub = CDec(lblSubTot.Text)
        Catch ex As Exception
            mdecSub = 0.0
        End Try
        Try
            decIva = CDec(lblIva.Text)
        Catch ex As Exception
            decIva = 0.0
        End Try
        mdecIva = decIva
    End Sub

#Region "Filtrar_DavCDx/Verificar_IvaNota/Verificar_Iva"
    Private Sub Filtrar_DavCdx()
        Dim bolStaNR As Boolean = True
        ' Flag 51 of mVecPdv rebuilds the view from its original source before filtering;
        ' otherwise the view is only reassigned.
        If Mid(mVecPdv, 51, 1) = "1" Then
            Asignar_VistaOri()
            Inicializar_VistaNota()
            Exhibe_Cuenta()
        Else
            Reasignacion_Vista()
        End If
        ' With more than one note, a False mBolStaNR limits the view to the current note number,
        ' and True (matched through bolStaNR) shows every note. Flag 10 of mVecPos being off
        ' additionally hides modifier rows and rows with position 47 of aVec set.
        If Val(mNot) > 1 Then
            Select Case mBolStaNR
                Case False
                    If Mid(mVecPos, 10, 1) <> "1" Then
                        davCdx.RowFilter = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND aNot = " & PreparaStr(mNumNota)
                    Else
                        davCdx.RowFilter = "NOT aVod = " & PreparaStr("V") & " AND aNot = " & PreparaStr(mNumNota)
                    End If
                Case bolStaNR
                    If Mid(mVecPos, 10, 1) <> "1" Then
                        davCdx.RowFilter = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V")
                    Else
                        davCdx.RowFilter = "NOT aVod = " & PreparaStr("V")
                    End If
            End Select
        Else
            If Mid(mVecPos, 10, 1) <> "1" Then
                davCdx.RowFilter = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V")
            Else
                davCdx.RowFilter = "NOT aVod = " & PreparaStr("V")
            End If
        End If
        ' This filter replaces every filter set above rather than adding to it.
        If Mid(mVecEmp, 1, 1) = "1" Then
            davCdx.RowFilter = "aVod = " & PreparaStr("x")                      'No mostrar PLUS
        End If
        ' Feeds each visible row's aIva2 tax to Asignar_Iva through decIvaX, using 0 when the
        ' value cannot be read.
        For intI = 0 To davCdx.Count - 1
            Try
                decIvaX = davCdx(intI)("aIva2")
            Catch ex As Exception
                decIvaX = CDec(0)
            End Try
            Asignar_Iva()
        Next
    End Sub

    Private Sub Verificar_Iva()
        If Mid(mVecPdv, 38, 1) = "1" Then
            mdecIva = 0
            For intI = 0 To davCdx.Count - 1
                Try
                    decIvaCalc = davCdx(intI)("aIva2")
                Catch ex As Exception
                    decIvaCalc = 0
                End Try
                ' A positive discount multiplies the tax by (1 - d). A negative one multiplies by
                ' (1 + d), so -0.1 and 0.1 both scale 16 to 14.4, and zero leaves it unchanged.
                If decPorDsc > 0 Then
                    decIvaCalc = decIvaCalc * (1 - decPorDsc)
                Else
                    decIvaCalc = decIvaCalc * (1 + decPorDsc)
                End If
                ' Each line is rounded to four decimals before being added, and the sum itself is
                ' not rounded.
                decIvaCalc = Math.Round(decIvaCalc, 4)
                mdecIva = mdecIva + decIvaCalc
            Next
        End If
    End Sub

    Private Sub Verificar_IvaNota()
        If Mid(mVecPdv, 38, 1) = "1" Then
            mdecIva = 0
            mdecSub = 0
            For intI = 0 To davCdx.Count - 1
                ' Counts only rows of the current note that are not voided, whatever the view's
                ' filter is. The subtotal is rebuilt from aExt alongside the tax.
                If (mNumNota = davCdx(intI)("aNot")) And Not (davCdx(intI)("aVod") = "V") Then
                    Try
                        decIvaCalc = davCdx(intI)("aIva2")
                    Catch ex As Exception
                        decIvaCalc = 0
                    End Try
                    If decPorDsc > 0 Then
                        decIvaCalc = decIvaCalc * (1 - decPorDsc)
                    Else
                        decIvaCalc = decIvaCalc * (1 + decPorDsc)
                    End If
                    decIvaCalc = Math.Round(decIvaCalc, 4)
                    mdecIva = mdecIva + decIvaCalc
                    mdecSub = mdecSub + davCdx(intI)("aExt")
                End If
            Next
            ' Line amounts of 1.23456 and 2 round to 1.2346 + 2 = 3.2346, and the total is then
            ' stored as 3.23.
            mdecIva = Math.Round(mdecIva, 2)
        End If
    End Sub
#End Region

End Class
