' Keeps nine payment-form totals (dec91 to dec99) taken from the current account row, moves an
' amount from one of them to another, and records each such move as a row in PdvApm. A label opens
' a payment-form picker, and a clear button resets that picker area. A separate alert path builds
' a cancelled-folios PDF from vwCtaCer and then emails it to each qualifying employee. All of
' these methods share form-level fields rather than parameters, so order matters: Asigna_Valores9
' must run before Reasigna_Valores9, and Crear_Pdf49 must run before any mail is sent.
Imports System.Data.SqlClient
Partial Public Class frmPos_CuentasCerradas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies columns a91 to a99 of the first row of davCta into dec91 to dec99. Each field falls
    ''' back to 0 on its own when a read fails, for example a missing column or a value that cannot
    ''' convert. If the view is empty, all nine become 0. Any earlier adjustment made by
    ''' Reasigna_Valores9 is overwritten.
    ''' </summary>
    Private Sub Asigna_Valores9()
        Try
            dec91 = davCta(0).Item("a91")
        Catch ex As Exception
            dec91 = 0
        End Try
        Try
            dec92 = davCta(0).Item("a92")
        Catch ex As Exception
            dec92 = 0
        End Try
        Try
            dec93 = davCta(0).Item("a93")
        Catch ex As Exception
            dec93 = 0
        End Try
        Try
            dec94 = davCta(0).Item("a94")
        Catch ex As Exception
            dec94 = 0
        End Try
        Try
            dec95 = davCta(0).Item("a95")
        Catch ex As Exception
            dec95 = 0
        End Try
        Try
            dec96 = davCta(0).Item("a96")
        Catch ex As Exception
            dec96 = 0
        End Try
        Try
            dec97 = davCta(0).Item("a97")
        Catch ex As Exception
            dec97 = 0
        End Try
        Try
            dec98 = davCta(0).Item("a98")
        Catch ex As Exception
            dec98 = 0
        End Try
        Try
            dec99 = davCta(0).Item("a99")
        Catch ex As Exception
            dec99 = 0
        End Try
    End Sub
    ''' <summary>
    ''' Moves decImp out of the total named by strPluF and into the one named by strPluD. For
    ''' example, with dec91 = 100, dec93 = 20, decImp = 30, strPluF = "91" and strPluD = "93", the
    ''' result is dec91 = 70 and dec93 = 50, and the sum is unchanged. If strPluF is outside 91 to
    ''' 99, nothing changes. If strPluD equals strPluF or is outside that range, the amount is only
    ''' subtracted, so the nine totals drop by decImp.
    ''' </summary>
    Private Sub Reasigna_Valores9()
        Select Case strPluF
            Case "91"
                dec91 = dec91 - decImp
                Select Case strPluD
                    Case "92" : dec92 = dec92 + decImp
                    Case "93" : dec93 = dec93 + decImp
                    Case "94" : dec94 = dec94 + decImp
                    Case "95" : dec95 = dec95 + decImp
                    Case "96" : dec96 = dec96 + decImp
                    Case "97" : dec97 = dec97 + decImp
                    Case "98" : dec98 = dec98 + decImp
                    Case "99" : dec99 = dec99 + decImp
                End Select
            Case "92"
                dec92 = dec92 - decImp
                Select Case strPluD
                    Case "91" : dec91 = dec91 + decImp
                    Case "93" : dec93 = dec93 + decImp
                    Case "94" : dec94 = dec94 + decImp
                    Case "95" : dec95 = dec95 + decImp
                    Case "96" : dec96 = dec96 + decImp
                    Case "97" : dec97 = dec97 + decImp
                    Case "98" : dec98 = dec98 + decImp
                    Case "99" : dec99 = dec99 + decImp
                End Select
            Case "93"
                dec93 = dec93 - decImp
                Select Case strPluD
                    Case "91" : dec91 = dec91 + decImp
                    Case "92" : dec92 = dec92 + decImp
                    Case "94" : dec94 = dec94 + decImp
                    Case "95" : dec95 = dec95 + decImp
                    Case "96" : dec96 = dec96 + decImp
                    Case "97" : dec97 = dec97 + decImp
                    Case "98" : dec98 = dec98 + decImp
                    Case "99" : dec99 = dec99 + decImp
                End Select
            Case "94"
                dec94 = dec94 - decImp
                Select Case strPluD
                    Case "91" : dec91 = dec91 + decImp
                    Case "92" : dec92 = dec92 + decImp
                    Case "93" : dec93 = dec93 + decImp
                    Case "95" : dec95 = dec95 + decImp
                    Case "96" : dec96 = dec96 + decImp
                    Case "97" : dec97 = dec97 + decImp
                    Case "98" : dec98 = dec98 + decImp
                    Case "99" : dec99 = dec99 + decImp
                End Select
            Case "95"
                dec95 = dec95 - decImp
                Select Case strPluD
                    Case "91" : dec91 = dec91 + decImp
                    Case "92" : dec92 = dec92 + decImp
                    Case "93" : dec93 = dec93 + decImp
                    Case "94" : dec94 = dec94 + decImp
                    Case "96" : dec96 = dec96 + decImp
                    Case "97" : dec97 = dec97 + decImp
                    Case "98" : dec98 = dec98 + decImp
                    Case "99" : dec99 = dec99 + decImp
                End Select
            Case "96"
                dec96 = dec96 - decImp
                Select Case strPluD
                    Case "91" : dec91 = dec91 + decImp
                    Case "92" : dec92 = dec92 + decImp
                    Case "93" : dec93 = dec93 + decImp
                    Case "94" : dec94 = dec94 + decImp
                    Case "95" : dec95 = dec95 + decImp
                    Case "97" : dec97 = dec97 + decImp
                    Case "98" : dec98 = dec98 + decImp
                    Case "99" : dec99 = dec99 + decImp
                End Select
            Case "97"
                dec97 = dec97 - decImp
                Select Case strPluD
                    Case "91" : dec91 = dec91 + decImp
                    Case "92" : dec92 = dec92 + decImp
                    Case "93" : dec93 = dec93 + decImp
                    Case "94" : dec94 = dec94 + decImp
                    Case "95" : dec95 = dec95 + decImp
                    Case "96" : dec96 = dec96 + decImp
                    Case "98" : dec98 = dec98 + decImp
                    Case "99" : dec99 = dec99 + decImp
                End Select
            Case "98"
                dec98 = dec98 - decImp
                Select Case strPluD
                    Case "91" : dec91 = dec91 + decImp
                    Case "92" : dec92 = dec92 + decImp
                    Case "93" : dec93 = dec93 + decImp
                    Case "94" : dec94 = dec94 + decImp
                    Case "95" : dec95 = dec95 + decImp
                    Case "96" : dec96 = dec96 + decImp
                    Case "97" : dec97 = dec97 + decImp
                    Case "99" : dec99 = dec99 + decImp
                End Select
            Case "99"
                dec99 = dec99 - decImp
                Select Case strPluD
                    Case "91" : dec91 = dec91 + decImp
                    Case "92" : dec92 = dec92 + decImp
                    Case "93" : dec93 = dec93 + decImp
                    Case "94" : dec94 = dec94 + decImp
                    Case "95" : dec95 = dec95 + decImp
                    Case "96" : dec96 = dec96 + decImp
                    Case "97" : dec97 = dec97 + decImp
                    Case "98" : dec98 = dec98 + decImp
                End Select
        End Select
    End Sub
    Private Sub Grabar_AudApm()
        ' Renders datFec as four-digit year, month and day with no separators, then a space and
        ' the time.
        strFechaG = Format(datFec, "yyyyMMdd HH:mm:ss").ToString
        Try
            ' The VALUES list is positional, with no column names. These sixteen values must
            ' therefore match the column order of PdvApm, and a new column requires this list to
            ' change in the same order.
            strCta = "INSERT INTO PdvApm VALUES (" & _
                     PreparaStr(CStr(intFolio)) & "," & _
                     PreparaStr(strNumCta) & "," & _
                     PreparaStr(strPos) & "," & _
                     PreparaStr(strLoc) & "," & _
                     PreparaStr(strFechaG) & "," & _
                     PreparaStr(strHor) & "," & _
                     PreparaStr(strAbr) & "," & _
                     PreparaStr(strCaj) & "," & _
                     PreparaStr(mEmp) & "," & _
                     PreparaStr(strPlu1) & "," & _
                     PreparaStr(strNo1) & "," & _
                     PreparaStr(strPlu2) & "," & _
                     PreparaStr(strNo2) & "," & _
                     PreparaStr(CStr(decImp)) & "," & _
                     PreparaStr(strFolTxt) & "," & _
                     PreparaStr(CStr(intPer)) & ")"
            ' The statement is attached as the adapter's InsertCommand and copied into strDatos
            ' before Actualiza_datos runs. Any exception raised while building or running it is
            ' swallowed, so a failed audit insert shows nothing on screen.
            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnLimp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimp.Click
        Inicializa_Act()
    End Sub
    ''' <summary>
    ''' Returns the picker area to its empty state: no PLU text, with the label and both buttons
    ''' hidden.
    ''' </summary>
    Private Sub Inicializa_Act()
        lblPluPag.Text = ""
        lblPluPag.Visible = False
        btnGrabar.Visible = False
        btnLimp.Visible = False
    End Sub
    Private Sub lblPluPag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPluPag.Click
        Dim frm As frmPos_ConsultarFormasPago
        ' mPlu is cleared before the dialog opens so that an empty value after it closes means
        ' nothing was picked. In that case the label and btnGrabar stay as they were.
        mPlu = ""
        Cursor.Current = Cursors.WaitCursor
        frm = New frmPos_ConsultarFormasPago
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
        ' Re-choosing the PLU already shown is refused with a warning. A different, non-empty
        ' choice replaces the label text and enables btnGrabar.
        If lblPluPag.Text = mPlu Then
            Beep()
            MessageBox.Show("Es el mismo PLU.", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            If mPlu = "" Then
            Else
                lblPluPag.Text = mPlu
                btnGrabar.Enabled = True
            End If
        End If
    End Sub
    Private Sub Enviar_Alerta()
        ' The PDF is produced first so that the file attached later in Enviar_EmailAlerta reflects
        ' the cancellations just queried.
        Carga_Cancelaciones()
        Cursor.Current = Cursors.WaitCursor
        modRep = 49
        ' Recipients are employees whose aAut is 7 or 9, returned in aCve order.
        strEmpX = "SELECT * FROM vwEmp " & _
                  " WHERE aAut = " & PreparaStr("7") & _
                  " OR aAut = " & PreparaStr("9") & _
                  " ORDER BY aCve"
        Exhibir_Emp()
        ' The loop counts rows through davEmp but reads them by index from the table. This works
        ' because davEmp is the table's default view, which is not given any sort or filter here,
        ' so its positions match the table's rows.
        For intI = 0 To (davEmp.Count - 1)
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                Try
                    strNumEmp = dr1.Item("aCve")
                Catch ex As Exception
                    strNumEmp = ""
                End Try
                Try
                    strVecEmp = dr1.Item("aVec")
                    ' Builds a 54-character flag string: 39 characters from aVec position 11, 7
                    ' from position 100, 4 from position 108 and 4 from position 118 (39 + 7 + 4 +
                    ' 4 = 54). A shorter aVec gives a shorter string. That string never equals 54
                    ' zeros, yet it lacks position 54, so no attachment is added and no mail is
                    ' sent.
                    strVecRep = Mid(strVecEmp, 11, 39) & Mid(strVecEmp, 100, 7) & Mid(strVecEmp, 108, 4) & Mid(strVecEmp, 118, 4)
                Catch ex As Exception
                    ' On failure both strings become all zeros, so the check below skips this
                    ' employee.
                    strVecEmp = StrDup(200, "0")
                    strVecRep = StrDup(54, "0")
                End Try
                Try
                    strEmail1 = dr1.Item("aEmail").trim
                Catch ex As Exception
                    strEmail1 = ""
                End Try
            Catch ex As Exception
            End Try
            If strEmail1 = "" Then
            Else
                bolInter = False
                modNombreEmpresa = mNomEmp
                ' An all-zero flag string means none of the employee's report flags is set, so no
                ' mail is attempted.
                If strVecRep = StrDup(54, "0") Then
                Else
                    Enviar_EmailAlerta()
                    mMsgEmi = mMsgEmi.Trim
                End If
            End If
        Next
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Enviar_EmailAlerta()
        Dim myEmail As System.Net.Mail.MailMessage = Nothing
        Dim miEnvio As System.Net.Mail.SmtpClient = Nothing
        Dim miadjunto1 As System.Net.Mail.Attachment
        Cursor.Current = Cursors.WaitCursor
        Try
            bolInter = False
            modNombreEmpresa = mNomEmp

            ' A mSegSmtp value of 1 turns SSL off. A value of 0, or any other value, turns it on.
            intSsl = mSegSmtp
            Select Case intSsl
                Case 0 : bolSsl = True
                Case 1 : bolSsl = False
                Case Else : bolSsl = True
            End Select
            Try
                miEnvio = New System.Net.Mail.SmtpClient
                myEmail = New System.Net.Mail.MailMessage
                miEnvio.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                miEnvio.Port = mPtoSmtp
                miEnvio.Host = mSvrSmtp

                miEnvio.EnableSsl = bolSsl
                myEmail = New System.Net.Mail.MailMessage
                With myEmail
                    .From = New System.Net.Mail.MailAddress(mDeEmi)
                    .To.Add(strEmail1)
                    .Subject = "Alerta cancelación de folios cobrados " & mAsuEmi
                    .Body = "Alerta cancelación de folios cobrados " & vbNewLine & mMsgEmi
                    bolEmail = False

                    'Adjunto 1
                    If Mid(strVecRep, 54, 1) = "1" Then
                        ' Position 54 of strVecRep is the last of the four characters taken from
                        ' aVec position 118, which is aVec character 121. A "1" there enables the
                        ' cancelled-folios attachment.
                        strRepPos = "49_FoliosCancelados"
                        ' The path is the first two characters of the current directory (the
                        ' drive, such as "C:") plus a fixed folder. It matches the path
                        ' Crear_Pdf49 exports to.
                        strPath1 = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Pdf\Reps\" + strRepPos + ".pdf"
                        Try
                            miadjunto1 = New System.Net.Mail.Attachment(strPath1)
                            .Attachments.Add(miadjunto1)
                            ' bolEmail becomes True only once the attachment is created. If the
                            ' PDF is missing or cannot be opened, the message is never sent.
                            bolEmail = True
                        Catch ex As Exception
                        End Try
                    End If

                End With
                ' A send failure is swallowed. bolInter becomes True only after Send returns
                ' without error.
                If bolEmail = True Then
                    Try
                        miEnvio.Send(myEmail)
                        myEmail.Attachments.Dispose()
                        bolInter = True
                    Catch ex As Exception
                    End Try
                End If

            Catch ex As Exception
            Finally
                ' Both objects are disposed whether or not sending succeeded, which also releases
                ' the attached file.
                If myEmail IsNot Nothing Then myEmail.Dispose()
                If miEnvio IsNot Nothing Then miEnvio.Dispose()
            End Try
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Exhibir_Emp()
        Try
            ' Runs whatever query is in strEmpX, so callers must set strEmpX before calling. The
            ' connection string is modstrcnnBDPdv.
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            dapEmp.SelectCommand = New SqlCommand(strEmpX, cnnBDEmp)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If dasEmp Is Nothing Then
            Else
                davEmp = New DataView
                ' If opening the connection or filling the table throws, the exception is
                ' swallowed and davEmp keeps whatever view it held before.
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch ex As Exception
        Finally
            ' The adapter, dataset and connection are released every time. Enviar_Alerta then
            ' keeps reading rows through davEmp and the table reference after this returns.
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try
    End Sub

    Private Sub Carga_Cancelaciones()
        ' Takes every row of vwCtaCer with no filter, so the report covers all cancelled folios
        ' the view exposes.
        strCdxC = "SELECT * " & _
                   "FROM vwCtaCer "
        Exhibe_CdxC()
        ' Crear_Pdf49 reads modDataView, so it has to be assigned before that call.
        modDataView = davCdxC
        Crear_Pdf49()
    End Sub
    Private Sub Crear_Pdf49()
        Dim objRep As cyrAudCtaCer = Nothing
        Try
            objRep = New cyrAudCtaCer
            strRepPos = "49_FoliosCancelados"
            strPath1 = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Pdf\Reps\" + strRepPos + ".pdf"
            strRepPos = "49_FoliosCancelados"
            ' ToTable copies the rows currently visible through the view, in the view's order,
            ' into a new table for the report.
            datTabla = modDataView.ToTable
            ' The cancelled folios were read into datTabla and never handed to the report: the PDF came out empty.
            objRep.SetDataSource(datTabla)
            objRep.SetParameterValue("NombreEmpresa", mNomEmp)
            objRep.SetParameterValue("Titulo", "49  FOLIOS  CANCELADOS")
            objRep.SetParameterValue("Tarjeta", mEmp & " " & mNomEmpL)
            ' Builds the terminal text. For example, mPos "3" and mLoc "1" give "t3  L1".
            objRep.SetParameterValue("Terminal", "t" & mPos & "  L" & mLoc)
            objRep.SetParameterValue("Sucursal", mNomSuc)
            objRep.SetParameterValue("FechaVenta", "Ventas del día " & mdatFecVta.ToShortDateString)

            objRep.PrintOptions.PrinterName = mNomImpNot

            ' Export replaces the PDF at strPath1. Errors here are swallowed, so if export fails,
            ' whatever file already sits at that path is what Enviar_EmailAlerta attaches.
            objRep.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strPath1)
        Catch ex As Exception
        Finally
            If objRep IsNot Nothing Then
                objRep.Close()
                objRep.Dispose()
            End If
        End Try
    End Sub
End Class
