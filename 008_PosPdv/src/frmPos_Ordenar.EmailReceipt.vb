' Emails a sale's PDF receipt, stores the address on the customer record the sale was tied to, and
' works out VAT and totals from the rows of davCdx. Enviar_Correo picks one record in a fixed
' priority order. The matching Actualizar_Correo method builds an UPDATE in strDatos, and an
' Actualiza_datos method runs it against that record's database. Enviar_Email chooses the message
' body from intEnv and sends only when the PDF could be attached. The VAT routines walk davCdx,
' which Filtrar_DavCdx filters, using the shared loop index intI and summing into module fields
' such as mdecIva and mdecSub.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Net.Mail

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

#Region "Ordenar Comprobante"
    Private Sub Enviar_Correo()

        ' bolInter becomes True only after a successful send in Enviar_Email, so resetting it here
        ' makes it report this call alone.
        bolInter = False

        ' Priority is points card, then certificate, then charge card, then client. If the first
        ' non-empty key has no email, nothing is sent and the later keys are not tried.
        If mTarjPun <> "" Then

            If mEmail <> "" Then
                ' intEnv 0 selects the plain "Nota de consumo" body.
                intEnv = 0
                Enviar_Email()
                If mCnxBdVip = 1 Then
                    Actualizar_CorreoPun()
                End If
            End If

        ElseIf mNumCert <> "" Then

            If mEmail <> "" Then
                intEnv = 0
                Enviar_Email()
                If mCnxBdCer = 1 Then
                    Actualizar_CorreoCer()
                End If
            End If

        ElseIf mNumTc <> "" Then

            If mEmail <> "" Then
                intEnv = 0
                Enviar_Email()
                Actualizar_CorreoTar()
            End If

        ElseIf mCli <> "" Then

            If mEmail <> "" Then
                intEnv = 0
                Enviar_Email()
                Actualizar_CorreoCli()
            End If

        Else

            ' This branch has no email check. With an empty mEmail, To.Add throws inside
            ' Enviar_Email, the Try there swallows it, and nothing is sent.
            intEnv = 0
            Enviar_Email()

        End If

    End Sub
    Private Sub Asignar_Correo()

        ' The wait cursor covers only building the dialog. ShowDialog blocks until the user closes
        ' it.
        Cursor.Current = Cursors.WaitCursor
        Dim frmCor As New frmPos_AsignarCorreo

        frmCor.ShowDialog()
        frmCor.Dispose()

        Cursor.Current = Cursors.Default

    End Sub
    Private Sub Actualizar_CorreoPun()

        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString

        ' Actualiza_datosRec executes this statement through strDatos, so strDatos must be set
        ' before that call.
        strCli = "UPDATE VipCli SET VipCli_Ema = " & PreparaStr(mEmail) & " WHERE VipCli_Cve = " & PreparaStr(mTarjPun)
        dapCli.UpdateCommand = New SqlCommand(strCli, cnnBDCli)

        strDatos = strCli
        Actualiza_datosRec()

    End Sub
    Private Sub Actualizar_CorreoCer()

        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString

        strCli = "UPDATE CerCer SET CerCer_Ema = " & PreparaStr(mEmail) & " WHERE CerCer_Cve = " & PreparaStr(mNumCert)
        dapCli.UpdateCommand = New SqlCommand(strCli, cnnBDCli)

        strDatos = strCli
        Actualiza_datosCrt()

    End Sub
    Private Sub Actualizar_CorreoTar()

        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString

        ' Besides the email, this stores the timestamp and mIntNum + 1 as text, so an mIntNum of 4
        ' writes "5".
        strCta = "UPDATE PdvTar SET PdvTar_Ema = " & PreparaStr(mEmail) & " ,PdvTar_Feu = " & PreparaStr(strFechaG) & " ,PdvTar_Num = " & PreparaStr(CStr(mIntNum + 1)) & " WHERE PdvTar_Cve = " & PreparaStr(mNumTc)
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)

        strDatos = strCta
        Actualiza_datosCta()

    End Sub
    Private Sub Actualizar_CorreoCli()

        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString

        strCta = "UPDATE PdvCli SET PdvCli_Email = " & PreparaStr(mEmail) & " WHERE PdvCli_Cve = " & PreparaStr(mCli)
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)

        strDatos = strCta
        Actualiza_datosCta()

        ' strCta and strDatos are overwritten here, so the PdvCli update has to run before this
        ' second statement is built.
        If mCnxBdOpe = 1 Then
            strCta = "UPDATE OpeCli SET OpeCli_Ema = " & PreparaStr(mEmail) & " WHERE OpeCli_Cve = " & PreparaStr(mCli)
            dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)

            strDatos = strCta
            Actualiza_datosOpe()
        End If

    End Sub
    Private Sub Actualiza_datosRec()

        Try

            ' cnnBDCli is shared with Actualiza_datosCrt, Actualiza_datosOpe and Leer_Cliente, so
            ' each one sets its own connection string before Open. A failed update is swallowed,
            ' and the caller gets no signal.
            cnnBDCli.ConnectionString = modstrcnnBDVip
            cnnBDCli.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            If Not cmdDatos Is Nothing Then cmdDatos.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datosCrt()

        Try

            cnnBDCli.ConnectionString = modstrcnnBDCer
            cnnBDCli.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            If Not cmdDatos Is Nothing Then cmdDatos.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datosOpe()

        Try

            cnnBDCli.ConnectionString = modstrcnnBDOpe
            cnnBDCli.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            If Not cmdDatos Is Nothing Then cmdDatos.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub
    Private Sub Enviar_Email()

        Cursor.Current = Cursors.WaitCursor

        Try

            bolInter = False

            Try
                mNomEmp = mNomEmp.Trim()
            Catch ex As Exception
                mNomEmp = ""
            End Try

            ' mSegSmtp 1 turns SSL off. A value of 0, or any other value, turns it on.
            intSsl = mSegSmtp

            Select Case intSsl

                Case 0
                    bolSsl = True

                Case 1
                    bolSsl = False

                Case Else
                    bolSsl = True

            End Select

            Try

                Dim client As New SmtpClient()
                Dim message As New MailMessage()

                client.Credentials = (New System.Net.NetworkCredential(mDeEmi, mPswEmi))
                client.Port = mPtoSmtp
                client.Host = mSvrSmtp
                client.EnableSsl = bolSsl

                message = New MailMessage()

                With message
                    .From = New MailAddress(mDeEmi)
                    .To.Add(mEmail)
                    ' For example, folio "00001234" and company "Cafe" give "Ticket  00001234
                    ' Cafe". mNomEmp was trimmed just above.
                    .Subject = "Ticket  " & mstrFolio & "  " & mNomEmp

                    Select Case intEnv

                        Case 0
                            .Body = "Nota de consumo"

                        Case 1
                            ' Points are shown as Integer, which rounds half to even, so 12.5
                            ' becomes 12. If both amounts are 0, the body stays empty.
                            If decCar > 0 And decAbo > 0 Then
                                .Body = CType(decCar, Integer).ToString + "  Puntos acumulados  y  " + CType(decAbo, Integer).ToString + "  Puntos canjeados en este consumo"
                            ElseIf decCar > 0 Then
                                .Body = CType(decCar, Integer).ToString + "  Puntos acumulados por este consumo"
                            ElseIf decAbo > 0 Then
                                .Body = CType(decAbo, Integer).ToString + "  Puntos canjeados en este consumo  "
                            End If

                        Case 2
                            If decCar > 0 Then
                                ' Purchase is checked before payment, so a sale with both amounts
                                ' positive mentions only the purchase.
                                .Body = Format(decCar, "$#,##0.00").ToString + "  Compra de certificado"
                            ElseIf decAbo > 0 Then
                                .Body = Format(decAbo, "$#,##0.00").ToString + "  Pagado con certificado en este consumo"
                            End If

                        Case 3
                            .Body = "Consumo cargado a crédito  " & mCli & " " & mNomCli

                    End Select

                    bolEmail = False

                    ' The folder uses the current year, so a note filed under an earlier year is
                    ' looked for in the wrong folder and is not attached.
                    mRep = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & ".pdf"

                    Try
                        Dim attachment As Attachment
                        ' The Attachment constructor opens the file, so a missing PDF throws here,
                        ' leaves bolEmail False and cancels the send.
                        attachment = New Attachment(mRep)
                        .Attachments.Add(attachment)
                        bolEmail = True
                    Catch ex As Exception
                    End Try

                End With

                If bolEmail Then
                    Try
                        client.Send(message)
                        bolInter = True
                        ' Disposing the attachments releases the open PDF file after a successful
                        ' send.
                        message.Attachments.Dispose()
                    Catch ex As Exception
                    End Try
                End If

                message.Dispose()
                client.Dispose()

            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try

        Cursor.Current = Cursors.Default

    End Sub
    Private Sub Asignar_Totales()

        Try
            ' Option Strict Off converts the label text implicitly. Text that does not parse as a
            ' number throws and gives 0.
            decTotCta = lblTot.Text
        Catch ex As Exception
            decTotCta = 0
        End Try

        mdecTotCta = decTotCta
        decTotTot = decTotCta

        Try
            mdecSub = lblSubTot.Text
        Catch ex As Exception
            mdecSub = 0
        End Try

        Try
            decIva = lblIva.Text
        Catch ex As Exception
            decIva = 0
        End Try

        mdecIva = decIva

    End Sub
    Private Sub Filtrar_DavCdx()

        Dim blnStaNR As Boolean

        blnStaNR = True

        ' Position 51 of mVecPdv chooses how the view is rebuilt before any filter is applied.
        If Mid(mVecPdv, 51, 1) = "1" Then
            Asignar_VistaOri()
            Inicializar_VistaNota()
            Exhibe_Cuenta()
        Else
            Reasignacion_Vista()
        End If

        ' With more than one note, mBolStaNR False limits rows to note mNumNota, and True shows
        ' every note. Voided "V" rows are always excluded.
        If Val(mNot) > 1 Then

            Select Case mBolStaNR

                Case False

                    ' Unless position 10 of mVecPos is "1", rows with aMod "1" and rows whose 47th
                    ' aVec character is "1" are hidden too.
                    If Mid(mVecPos, 10, 1) <> "1" Then
                        davCdx.RowFilter = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND aNot = " & PreparaStr(mNumNota)
                    Else
                        davCdx.RowFilter = "NOT aVod = " & PreparaStr("V") & " AND aNot = " & PreparaStr(mNumNota)
                    End If

                Case blnStaNR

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

        ' This replaces any filter built above, so the view keeps only rows with aVod "x".
        If Mid(mVecEmp, 1, 1) = "1" Then
            davCdx.RowFilter = "aVod = " & PreparaStr("x")
        End If

        ' Each row still visible after filtering passes its aIva2 through decIvaX to Asignar_Iva.
        ' A non-numeric value counts as 0.
        For intI = 0 To davCdx.Count - 1
            Try
                decIvaX = davCdx(intI).Item("aIva2")
            Catch ex As Exception
                decIvaX = 0
            End Try
            Asignar_Iva()
        Next

    End Sub
    Private Sub Verificar_Iva()

        ' Per-row VAT is recomputed only when position 38 of mVecPdv is "1". Otherwise mdecIva is
        ' left unchanged.
        If Mid(mVecPdv, 38, 1) = "1" Then
            mdecIva = 0
            For intI = 0 To davCdx.Count - 1
                If Not davCdx(intI).Item("aVod") = "V" Then

                    Try
                        decIvaCalc = davCdx(intI).Item("aIva2")
                    Catch ex As Exception
                        decIvaCalc = 0
                    End Try

                    ' Both branches scale by 1 minus the size of the discount. With aIva2 16 and
                    ' decPorDsc -0.1, the result is 16 × 0.9 = 14.4.
                    If decPorDsc > 0 Then
                        decIvaCalc = decIvaCalc * (1 - decPorDsc)
                    Else
                        decIvaCalc = decIvaCalc * (1 + decPorDsc)
                    End If

                    decIvaCalc = Math.Round(decIvaCalc, 4)
                    mdecIva += decIvaCalc

                End If
            Next intI
        End If

    End Sub
    Private Sub Verificar_IvaNota()

        If Mid(mVecPdv, 38, 1) = "1" Then
            mdecIva = 0
            mdecSub = 0
            For intI = 0 To davCdx.Count - 1
                Try
                    ' The Try around the whole row means a row that fails to compare or add is
                    ' skipped, and the loop continues.
                    If mNumNota = davCdx(intI).Item("aNot") And Not davCdx(intI).Item("aVod") = "V" Then

                        Try
                            decIvaCalc = davCdx(intI).Item("aIva2")
                        Catch ex As Exception
                            decIvaCalc = 0
                        End Try

                        If decPorDsc > 0 Then
                            decIvaCalc = decIvaCalc * (1 - decPorDsc)
                        Else
                            decIvaCalc = decIvaCalc * (1 + decPorDsc)
                        End If

                        decIvaCalc = Math.Round(decIvaCalc, 4)
                        mdecIva += decIvaCalc
                        mdecSub += davCdx(intI).Item("aExt")

                    End If
                Catch ex As Exception
                End Try
            Next intI
            ' Rows are rounded to 4 places and the sum to 2, so 14.4 + 0.00333 gives 14.40.
            ' Verificar_Iva leaves its sum unrounded.
            mdecIva = Math.Round(mdecIva, 2)
        End If

    End Sub
    Private Sub Calcular_IvaNota()

        If Mid(mVecPdv, 38, 1) = "1" Then
            mdecIva = 0
            For intI = 0 To davCdx.Count - 1
                If mNumNota = davCdx(intI).Item("aNot") And Not davCdx(intI).Item("aVod") = "V" Then
                    Try
                        strTabIva = davCdx(intI).Item("aTabIva")
                    Catch ex As Exception
                        strTabIva = "0"
                    End Try
                    ' Code "0" means 0% and "1" means 16%. Any other code keeps the previous row's
                    ' decPorIva.
                    Select Case strTabIva
                        Case "0"
                            decPorIva = 0
                        Case "1"
                            decPorIva = 16
                    End Select
                    decSubX = davCdx(intI).Item("aExt")
                    ' With the negative rate set by Calcular_TotalesCalc, aExt 100 and decPorDsc
                    ' -0.1 give 90, and 90 × 16% = 14.4.
                    decSubX = decSubX * (1 + decPorDsc)
                    Try
                        decIva = decSubX * (decPorIva / 100)
                    Catch ex As Exception
                        decIva = 0
                    End Try
                    decIva = Math.Round(decIva, 4)
                    mdecIva += decIva
                End If
            Next intI
        End If

    End Sub
#End Region

#Region "Generar Consumo"
    Private Sub Registrar_Consumo()

        ' The connection is opened outside any Try, so a failed Open propagates to the caller.
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()

        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString

        Try
            ' The folio is padded to 8 digits, so 1234 becomes "00001234". A folio longer than 8
            ' digits makes StrDup's count negative, which throws and leaves strTkt empty.
            strTkt = StrDup(8 - (Len(intFolTkt.ToString.Trim)), "0") & intFolTkt.ToString.Trim
        Catch ex As Exception
            strTkt = ""
        End Try

        ' The VALUES list is positional, so it must match PdvCon's column order: client, folio,
        ' timestamp, amount, padded ticket.
        strCta = "INSERT INTO PdvCon VALUES (" & PreparaStr(mCli) & "," & PreparaStr(intFolTkt) & "," & PreparaStr(strFechaG) & "," & PreparaStr(decImpCon) & "," & PreparaStr(strTkt) & ")"
        dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)

        strDatos = strCta

        strMsgLog = "Registrar_Consumo: " & strCta
        Actualiza_datos2()

        cnnBDCta.Close()
        cnnBDCta.Dispose()

    End Sub
    Private Sub Calcular_CtaSubCalc()

        Select Case Mid(mVecPdv, 38, 1)

            ' With prices including tax, the net is backed out. A total of 116, no discount and
            ' mPorIva 16 give 116 / 1.16 = 100 subtotal and 16 VAT. A character other than "0" or
            ' "1" changes nothing.
            Case "0"
                decDscCalc = Math.Abs(dec94)

                decTem = decTotCta - decDscCalc
                decSubCalc = Math.Round(decTem / (1 + (mPorIva / 100)), 4)
                decIvaCalc = Math.Round(decTem - decSubCalc, 4)

            Case "1"
                Calcular_TotalesCalc()
                decDscCalc = decTotDscCalc
                decSubCalc = decTotSubCalc
                decIvaCalc = decTotIvaCalc
                decIva = decIvaCalc

        End Select

    End Sub
    Private Sub Calcular_TotalesCalc()

        mdecIva = 0

        'Calcular Porcentaje de descuento
        Try
            ' A zero mdecTotCta throws on Decimal division, which makes the rate 0. A dec94 of 10
            ' on 100 gives 0.1.
            decPorDsc = Math.Round(dec94 / mdecTotCta, 4)
        Catch ex As Exception
            decPorDsc = 0
        End Try

        If decPorDsc <> 0 Then
            ' The sign is flipped, so 0.1 becomes -0.1, the form that Verificar_Iva and
            ' Calcular_IvaNota treat as a 10% reduction.
            decPorDsc = -1 * decPorDsc
        End If

        decTotSubCalc = 0
        decTotIvaCalc = 0
        decTotDscCalc = 0

        For intI = 0 To davCdx.Count - 1
            Try
                ' Only non-voided rows of note mNumNota count. Rows whose strStaMod is "1" still
                ' add their decIvaX but skip Asignar_Calc.
                If mNumNota = davCdx(intI).Item("aNot") And Not davCdx(intI).Item("aVod") = "V" Then
                    Asignar_ValoresNota()

                    mdecIva += decIvaX

                    If strStaMod <> "1" Then
                        Asignar_Calc()
                    End If

                End If
            Catch ex As Exception
            End Try
        Next

    End Sub
#End Region

End Class
