' Emails report PDFs to employees and loads the current user's option vector for the point-of-sale
' main menu. Enviar_ReportesPos drives the run: Leer_FechaVenta supplies the sale date from a text
' file, Exhibir_Emp loads employees into dasEmp and davEmp, and for each employee with an email
' address the flag string in aVec is cut into one section per report family. Each section is
' handed through strVecRep or mMetVec to a sender. Enviar_Email_Pos and Enviar_Email_Avt each
' build one MailMessage, attach the PDFs whose flag is "1", and set the shared bolInter to True
' only after a successful send; the caller reads bolInter to choose strMensaje before Grabar_Mail.
' Leer_Opciones separately fills modOpciones from the SegOpciones table.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Net.Mail
Partial Public Class frmPdv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the SegOpciones row for strUsuarioSistema, keeps its name and option vector, and
    ''' counts the enabled options into intOpc. A missing name or vector is replaced by 100 zeros,
    ''' so modOpciones is never left empty.
    ''' </summary>
    Private Sub Leer_Opciones()

        Try
            cnnBDSeg.ConnectionString = modstrCnnBDSeg
            cnnBDSeg.Open()
            ' The user key is concatenated into the SQL text after passing through PreparaStr, and
            ' only the first returned row is read.
            strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = " & PreparaStr(strUsuarioSistema.ToString)
            cmdDatos = New SqlCommand(strOpciones, cnnBDSeg)

            darTemp = cmdDatos.ExecuteReader
            If darTemp.HasRows Then
                If darTemp.Read Then
                    ' Columns are read by position: ordinal 1 is the name and ordinal 2 the option
                    ' vector, so changing the column order of SegOpciones changes what is read
                    ' here. A NULL in either column throws and is reported by the Catch below.
                    strNombre = darTemp.GetString(1).Trim
                    strVectorOpciones = darTemp.GetString(2)
                    intOpc = 0
                    ' Each of the first intMaxOpc characters is one flag. Val turns "1" into 1,
                    ' and turns "0", a non-digit or a position past the end into 0; for example
                    ' "10110" with intMaxOpc = 5 gives intOpc = 3.
                    For intI = 1 To intMaxOpc
                        intOpc = intOpc + Val(Mid(strVectorOpciones, intI, 1))
                    Next
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' No row for this user counts as no options enabled.
                intOpc = 0
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not cmdDatos Is Nothing Then cmdDatos.Dispose()
            If Not darTemp Is Nothing Then darTemp.Close()
            cnnBDSeg.Close()
            cnnBDSeg.Dispose()
        End Try
        ' strNombre decides whether the user has a stored record; the 100-character zero vector
        ' stands for all options off.
        If strNombre = "" Then
            bolExisteRegistro = False
            strVectorOpciones = StrDup(100, "0")
        Else
            bolExisteRegistro = True
            If strVectorOpciones = "" Then
                strVectorOpciones = StrDup(100, "0")
            End If
        End If
        modOpciones = strVectorOpciones


    End Sub
    ''' <summary>
    ''' Sends every configured report family to each employee returned by the query below, then logs
    ''' the run. aVec is a fixed-position flag layout: characters 11-49, 100-111, 123-125 and 130
    ''' form the 55 point-of-sale flags, 151-158 the Avt flags, 166-171 Anv, 181-185 Iar and 191-195
    ''' Pru. A section that is all zeros skips that email.
    ''' </summary>
    Private Sub Enviar_ReportesPos()

        Leer_FechaVenta()
        ' Leer_FechaVenta returns its result in strLinea. Copying it to strFechaVta is what puts
        ' the date into each subject and body, and an unreadable file leaves the date empty.
        strFechaVta = strLinea
        Cursor.Current = Cursors.WaitCursor
        modRep = 21
        ' Only employees whose aAut matches the value PreparaStr(7) produces are loaded. The
        ' ordering by aCve fixes both the order of the emails and the order of the codes in
        ' strVector.
        strEmp = "SELECT * FROM vwEmp " _
                 & " WHERE aAut = " & PreparaStr(7) _
                 & " ORDER BY aCve"
        Exhibir_Emp()
        strVector = ""
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        ' modNumLoc is the prefix of the Avt PDF file names, so those files are opened as "000
        ' AvtVtaEmp.pdf" and so on.
        modNumLoc = "000"
        frmPdv_Enviando.Show("Enviando Email...")
        ' davEmp.Count bounds the loop, but rows are read from dasEmp.Tables("tabEmp"); both come
        ' from the same table filled in Exhibir_Emp.
        For intI = 0 To (davEmp.Count - 1)
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)

                ' Each column has its own Try, so a NULL in one column blanks only that value
                ' while the other columns are still read.
                Try
                    strNumEmp = dr1.Item("aCve")
                Catch ex As System.Exception
                    strNumEmp = ""
                End Try

                Try
                    strNomEmp = dr1.Item("aNomL").Trim
                Catch ex As System.Exception
                    strNomEmp = ""
                End Try

                Try
                    strVecEmp = dr1.Item("aVec")
                    ' Four slices of lengths 39 + 12 + 3 + 1 give the 55 point-of-sale flags. A
                    ' NULL aVec throws, and both strings fall back to zeros. A shorter aVec makes
                    ' Mid return short or empty slices, so strVecRep has fewer than 55 characters
                    ' and never equals the 55-zero string tested below.
                    strVecRep = Mid(strVecEmp, 11, 39) _
                         & Mid(strVecEmp, 100, 12) _
                         & Mid(strVecEmp, 123, 3) _
                            & Mid(strVecEmp, 130, 1)
                Catch ex As System.Exception
                    strVecEmp = StrDup(200, "0")
                    strVecRep = StrDup(55, "0")
                End Try

                mMetVec = strVecRep
                Try
                    strEmail1 = dr1.Item("aEmail").Trim
                Catch ex As System.Exception
                    strEmail1 = ""
                End Try
            Catch ex As System.Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            ' Employees without an address get nothing sent and are not listed in strVector.
            If strEmail1 <> "" Then
                ' strVector collects employee codes for the security log. The first employee with
                ' an address is listed even if all their point-of-sale flags are off; later
                ' employees are listed only when some point-of-sale flag is on.
                If strVector = "" Then
                    strVector = strNumEmp
                Else
                    If strVecRep <> StrDup(55, "0") Then
                        strVector = strVector & "," & strNumEmp
                    End If
                End If
                bolInter = False
                Try
                    modNombreEmpresa = modNombreEmpresa.Trim
                Catch ex As System.Exception
                    modNombreEmpresa = ""
                End Try

                ' The point-of-sale email goes out only when one of its 55 flags differs from "0".
                ' Enviar_Email_Pos reads strVecRep and sets bolInter, which picks the message
                ' stored by Grabar_Mail.
                If strVecRep <> StrDup(55, "0") Then
                    Enviar_Email_Pos()
                    mMsgEmi = mMsgEmi.Trim
                    If bolInter = False Then
                        Beep()
                        strMensaje = "No se envió correo.  Error en internet - Pdv."
                    Else
                        strMensaje = "Reportes Pdv enviados"
                    End If
                    Grabar_Mail()
                End If

                ' The remaining families are sent only when bolSoloPdv is False. Each one slices
                ' aVec, stores the slice in mMetVec, sends, and records the outcome the same way.
                If bolSoloPdv = False Then

                    Try
                        ' Characters 151-158 are the Avt flags; Enviar_Email_Avt reads only the
                        ' first seven of them from mMetVec.
                        strVecRep = Mid(strVecEmp, 151, 8)
                    Catch ex As System.Exception
                        strVecEmp = StrDup(200, "0")
                        strVecRep = StrDup(8, "0")
                    End Try

                    mMetVec = strVecRep
                    If strVecRep <> StrDup(8, "0") Then
                        Enviar_Email_Avt()
                        mMsgEmi = mMsgEmi.Trim
                        If bolInter = False Then
                            Beep()
                            strMensaje = "No se envió correo.  Error en internet - Avt."
                        Else
                            strMensaje = "Reportes Avt enviados"
                        End If
                        Grabar_Mail()

                    End If


                End If


                If bolSoloPdv = False Then


                    Try
                        ' Characters 166-171 hold the six Anv flags.
                        strVecRep = Mid(strVecEmp, 166, 6)
                    Catch ex As System.Exception
                        strVecEmp = StrDup(200, "0")
                        strVecRep = StrDup(6, "0")
                    End Try

                    mMetVec = strVecRep
                    If strVecRep <> StrDup(6, "0") Then
                        Enviar_Email_Anv()
                        mMsgEmi = mMsgEmi.Trim
                        If bolInter = False Then
                            Beep()
                            strMensaje = "No se envió correo.  Error en internet - Anv."
                        Else
                            strMensaje = "Reportes Anv enviados"
                        End If
                        Grabar_Mail()

                    End If

                End If

                If bolSoloPdv = False Then

                    Try
                        ' Characters 181-185 hold the five Iar flags.
                        strVecRep = Mid(strVecEmp, 181, 5)
                    Catch ex As System.Exception
                        strVecEmp = StrDup(200, "0")
                        strVecRep = StrDup(5, "0")
                    End Try

                    mMetVec = strVecRep
                    If strVecRep <> StrDup(5, "0") Then
                        Enviar_Email_Iar()
                        mMsgEmi = mMsgEmi.Trim
                        If bolInter = False Then
                            Beep()
                            strMensaje = "No se envió correo.  Error en internet - Iar."
                        Else
                            strMensaje = "Reportes Iar enviados"
                        End If
                        Grabar_Mail()

                    End If

                End If

                If bolSoloPdv = False Then
                    Try
                        ' Characters 191-195 hold the five Pru flags.
                        strVecRep = Mid(strVecEmp, 191, 5)
                    Catch ex As System.Exception
                        strVecEmp = StrDup(200, "0")
                        strVecRep = StrDup(5, "0")
                    End Try

                    mMetVec = strVecRep
                    If strVecRep <> StrDup(5, "0") Then
                        Enviar_Email_Pru()
                        mMsgEmi = mMsgEmi.Trim
                        If bolInter = False Then
                            Beep()
                            strMensaje = "No se envió correo.  Error en internet - Pru."
                        Else
                            strMensaje = "Reportes Pru enviados"
                        End If
                        Grabar_Mail()

                    End If
                End If

            End If

        Next

        ' After the loop, the progress form is hidden and the PDV connection is closed. The log
        ' entry of type "P" lists the codes gathered in strVector, which is empty when no employee
        ' had an address.
        frmPdv_Enviando.Hide()
        cmdDatos.Dispose()
        cnnBDPdv.Close()
        strTipo = "P"
        strActividad = "Envío de reportes pos a " & strVector
        Registra_seguridad()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reads the sale date as the first "|"-separated field of the first line of FechaVenta.txt and
    ''' returns it trimmed in strLinea, so a line "xx|yy" yields "xx". Any failure, such as a
    ''' missing file, is swallowed and leaves strLinea empty.
    ''' </summary>
    Private Sub Leer_FechaVenta()

        ' This takes the first two characters of the current directory, such as "C:". The file is
        ' then read from that drive's \SybeDex\Pdv\Pdf\Reps\ folder.
        strRuta = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf\Reps\"
        strFechaVta = ""
        strLinea = ""
        Try

            objStreamReader = New StreamReader(strRuta & "FechaVenta.txt")
            strLinea = objStreamReader.ReadLine()
            Dim strDelim As String = "|"
            Dim strVector() As String = Split(strLinea, strDelim)
            Try
                strLinea = strVector(0).Trim
            Catch ex As System.Exception
                strLinea = ""
            End Try
            objStreamReader.Close()

        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the query text that the caller left in strEmp against the PDV connection string, fills
    ''' table "tabEmp" of dasEmp, and exposes its DefaultView as davEmp. On an error a message is
    ''' shown and davEmp keeps whatever it held before.
    ''' </summary>
    Private Sub Exhibir_Emp()

        Try
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDEmp)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")

            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                ' This replaces the DataView made on the line above with the new table's default
                ' view, which has no sort or filter.
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If

        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' The adapter, data set and connection are released here, yet Enviar_ReportesPos keeps
            ' reading rows through dasEmp and davEmp after this returns.
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Builds one message to strEmail1, with a copy to mCopia when that is set, attaching a PDF for
    ''' each "1" among the first intMaxRep flags of strVecRep. The message is sent only if at least
    ''' one file was attached. bolInter is False on entry and becomes True only after SmtpMail.Send
    ''' returns; errors are shown in a message box.
    ''' </summary>
    Private Sub Enviar_Email_Pos()

        Cursor.Current = Cursors.WaitCursor
        Try
            Dim datAdjunto As System.Net.Mail.Attachment
            bolInter = False
            Try
                modNombreEmpresa = modNombreEmpresa.Trim
            Catch ex As System.Exception
                modNombreEmpresa = ""
            End Try

            intSsl = mSegSmtp
            ' mSegSmtp 1 turns SSL off; 0 and every other value turn it on.
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1

                    bolSsl = False
                Case Else

                    bolSsl = True
            End Select

            Try
                Dim SmtpMail As New SmtpClient()
                Dim MyMail As New MailMessage()

                SmtpMail.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                SmtpMail.Port = mPtoSmtp
                SmtpMail.Host = mSvrSmtp
                SmtpMail.EnableSsl = bolSsl


                MyMail = New MailMessage
                With MyMail
                    'Quien lo Manda 
                    .From = New MailAddress(mDeEmi)

                    'A quien se lo Manda
                    Try
                        ' An empty or invalid address is ignored here instead of ending the
                        ' method.
                        .To.Add(strEmail1)
                    Catch ex As System.Exception

                    End Try

                    'A quienes se les envia copia
                    If Len(mCopia) > 0 Then
                        Try
                            .CC.Add(mCopia)
                        Catch ex As System.Exception

                        End Try
                    End If

                    .Subject = "Ventas del " & strFechaVta & "  " & mAsuEmi
                    .Body = "Ventas del " & strFechaVta & "  " & vbCrLf & mMsgEmi

                    strRepEnv = ""
                    ' Flag n of strVecRep selects report n. Asignar_Reporte runs before the path
                    ' is built, and the strRepPos read afterwards names the file. bolSvr picks
                    ' mPathPdf or strPathReps as the base folder, each followed by "Reps\".
                    For intRep = 1 To intMaxRep
                        If Mid(strVecRep, intRep, 1) = "1" Then
                            Asignar_Reporte()
                            Select Case bolSvr
                                Case True
                                    strPath1 = mPathPdf & "Reps\" & strRepPos & ".pdf"
                                Case False
                                    strPath1 = strPathReps & "Reps\" & strRepPos & ".pdf"
                            End Select

                            ' A file that cannot be opened is skipped without a message and is not
                            ' listed in strRepEnv. For each attached file, the first two
                            ' characters of its name are listed, so files starting "03" and "12"
                            ' give "03,12".
                            Try
                                datAdjunto = New System.Net.Mail.Attachment(strPath1)
                                .Attachments.Add(datAdjunto)
                                If strRepEnv = "" Then
                                    strRepEnv = Mid(strRepPos, 1, 2)
                                Else
                                    strRepEnv += "," & Mid(strRepPos, 1, 2)
                                End If
                            Catch ex As System.Exception

                            End Try

                        End If
                    Next
                End With
                ' With no attachment nothing is sent and bolInter stays False, so the caller
                ' records the internet-error message.
                If strRepEnv <> "" Then
                    Try

                        SmtpMail.Send(MyMail)
                        bolInter = True
                        ' Disposing the attachments releases the PDF file handles, after a
                        ' successful send and after a failed one.
                        MyMail.Attachments.Dispose()
                    Catch ex As System.Exception
                        MyMail.Attachments.Dispose()
                        MessageBox.Show(ex.Message.ToString)

                    End Try
                End If

            Catch ex As System.Exception
                MessageBox.Show(ex.Message.ToString)
            End Try

        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Follows the same flow as Enviar_Email_Pos for the Avt reports, with three differences: there
    ''' is no copy recipient, files come from mPathPdfAud, and every error is swallowed silently.
    ''' bolInter again becomes True only after a successful send.
    ''' </summary>
    Private Sub Enviar_Email_Avt()

        Cursor.Current = Cursors.WaitCursor
        Try
            Dim datAdjunto As System.Net.Mail.Attachment
            bolInter = False
            Try
                modNombreEmpresa = modNombreEmpresa.Trim
            Catch ex As System.Exception
                modNombreEmpresa = ""
            End Try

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
                Dim SmtpMail As New SmtpClient()
                Dim MyMail As New MailMessage()

                SmtpMail.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                SmtpMail.Port = mPtoSmtp
                SmtpMail.Host = mSvrSmtp
                SmtpMail.EnableSsl = bolSsl

                MyMail = New MailMessage
                With MyMail
                    'Quien lo Manda 
                    .From = New MailAddress(mDeEmi)

                    'A quien se lo Manda
                    .To.Add(strEmail1)

                    .Subject = "Ventas del " & strFechaVta & "  " & mAsuEmi
                    .Body = "Ventas del " & strFechaVta & "  " & vbCrLf & mMsgEmi
                    bolEmail = False
                    ' Builds yesterday's date as day-month-year, padding day and month to two
                    ' digits. For example, day 3 of month 9 gives "03-09-" followed by the
                    ' four-digit year, and StrDup with a count of 0 adds nothing for two-digit
                    ' values.
                    strFecVta = StrDup(2 - Len(Today.AddDays(-1).Day.ToString.Trim), "0") & Today.AddDays(-1).Day.ToString.Trim _
                              & "-" _
                              & StrDup(2 - Len(Today.AddDays(-1).Month.ToString.Trim), "0") & Today.AddDays(-1).Month.ToString.Trim _
                              & "-" _
                              & Today.AddDays(-1).Year
                    strRepEnv = ""
                    strRep = ""
                    ' Only the first seven characters of mMetVec are checked. Each position maps
                    ' to one audit PDF and a three-letter code listed in strRepEnv; for example,
                    ' flags "1000001" attach "000 AvtVtaEmp.pdf" and "000 AvtAudCar.pdf" and give
                    ' "Vta,Car".
                    For intRep = 1 To 7
                        If Mid(mMetVec, intRep, 1) = "1" Then
                            Select Case intRep
                                Case 1
                                    strPdf = modNumLoc & " AvtVtaEmp"
                                    strRep = "Vta"
                                Case 2
                                    strPdf = modNumLoc & " AvtAudCaj"
                                    strRep = "Caj"
                                Case 3
                                    strPdf = modNumLoc & " AvtAudCan"
                                    strRep = "Can"
                                Case 4
                                    strPdf = modNumLoc & " AvtAudCor"
                                    strRep = "Cor"
                                Case 5
                                    strPdf = modNumLoc & " AvtEntSal"
                                    strRep = "EyS"
                                Case 6
                                    strPdf = modNumLoc & " AvtVtaHor"
                                    strRep = "Hor"
                                Case 7
                                    strPdf = modNumLoc & " AvtAudCar"
                                    strRep = "Car"
                            End Select
                            strPath1 = mPathPdfAud & strPdf & ".pdf"
                            Try
                                datAdjunto = New System.Net.Mail.Attachment(strPath1)
                                .Attachments.Add(datAdjunto)
                                bolEmail = True
                                If strRepEnv = "" Then
                                    strRepEnv = strRep
                                Else
                                    strRepEnv += "," & strRep
                                End If

                            Catch ex As System.Exception

                            End Try

                        End If
                    Next
                End With

                ' bolEmail is True only when at least one file was attached; otherwise nothing is
                ' sent.
                If bolEmail Then
                    Try

                        SmtpMail.Send(MyMail)
                        bolInter = True
                        MyMail.Attachments.Dispose()
                    Catch ex As System.Exception
                        MyMail.Attachments.Dispose()

                    End Try

                End If
            Catch ex As System.Exception

            End Try

        Catch ex As System.Exception

        End Try

        Cursor.Current = Cursors.Default

    End Sub

End Class
