' Lets a user change the payment form of a closed, collected account, record the change for audit,
' and email an alert with a PDF report of cancelled folios. The Grabar button updates one PdvPag
' row, then writes an audit row to PdvApm, both as SQL text run by Actualiza_datos or inline on
' the shared connection cnnBDCta. The alert path loads vwCtaCer, exports it as a PDF, selects
' employees and mails each eligible one with that PDF attached. Helper routines load a table into
' a DataView, coerce a row's columns to usable values, and copy payment rows into PdvPagCer.
' Methods pass data through form fields such as intI, strFechaG, strCta and strDatos, so the order
' of calls matters.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Net.Mail 'para envio de correo
Partial Public Class frmPdv_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

#Region "Declaraciones - Form Variables Formato Controles"
    ''' <summary>
    ''' Holds the message of the most recent failed send during one Enviar_Alerta run; it is cleared
    ''' before the loop and read after it.
    ''' </summary>
    Private strErrEnv As String
#End Region

#Region "declaraciones anteriores"
    ''' <summary>
    ''' Normalizes columns 1 to 33 of row intI of davCdx2, which the caller must set, replacing
    ''' values that cannot be converted with "" or 0 and writing them back, so later string building
    ''' does not fail. Column 1 is left as it is.
    ''' </summary>
    Private Sub Verificar_Cdx()
        For intJ = 1 To 33
            Select Case intJ
                Case 2, 4, 5, 7, 11, 12, 13, 14, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 29, 30
                    Try
                        ' Reading a null column into a String throws, and that is what sends the
                        ' value to "".
                        strX = davCdx2(intI).Item(intJ)
                    Catch exc As Exception
                        strX = ""
                    End Try
                    davCdx2(intI).Item(intJ) = strX
                Case 6
                    Try
                        intX = davCdx2(intI).Item(intJ)
                    Catch exc As Exception
                        intX = 0
                    End Try
                    davCdx2(intI).Item(intJ) = intX
                Case 3
                    Try
                        ' Column 3 is not written back; it only sets strFechaG, and a value that
                        ' cannot be formatted falls back to the current time.
                        strFechaG = Format(davCdx2(intI).Item(intJ), "yyyyMMdd HH:mm:ss").ToString
                    Catch exc As Exception
                        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                    End Try
                Case 8, 9, 10, 15, 28, 31, 32, 33
                    Try
                        decX = davCdx2(intI).Item(intJ)
                    Catch exc As Exception
                        decX = 0
                    End Try
                    davCdx2(intI).Item(intJ) = decX
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Copies payment rows into PdvPagCer under the pointer intPtrNvo. cnnBDCta must already be
    ''' open, because Actualiza_datos runs the text on it without opening it.
    ''' </summary>
    Private Sub Registar_Pago()
        ' The bound comes from davPag while the values are read from davPag2, so davPag2 must have
        ' at least as many rows as davPag.
        For intI = 0 To davPag.Count - 1
            ' Each pass reloads davPag2 for intPtr before Verificar_Pag cleans row intI, and
            ' Verificar_Pag also sets strFechaG for the insert.
            Exhibe_Pag2()
            Verificar_Pag()
            ' The values go in table column order: the new pointer, column 2, the formatted date
            ' from column 3, then columns 4 to 18.
            strCta = "INSERT INTO PdvPagCer VALUES (" & PreparaStr(intPtrNvo) & "," & PreparaStr(davPag2(intI).Item(2)) & "," & PreparaStr(strFechaG) & "," & PreparaStr(davPag2(intI).Item(4)) & "," & PreparaStr(davPag2(intI).Item(5)) & "," & PreparaStr(davPag2(intI).Item(6)) & "," & PreparaStr(davPag2(intI).Item(7)) & "," & PreparaStr(davPag2(intI).Item(8)) & "," & PreparaStr(davPag2(intI).Item(9)) & "," & PreparaStr(davPag2(intI).Item(10)) & "," & PreparaStr(davPag2(intI).Item(11)) & "," & PreparaStr(davPag2(intI).Item(12)) & "," & PreparaStr(davPag2(intI).Item(13)) & "," & PreparaStr(davPag2(intI).Item(14)) & "," & PreparaStr(davPag2(intI).Item(15)) & "," & PreparaStr(davPag2(intI).Item(16)) & "," & PreparaStr(davPag2(intI).Item(17)) & "," & PreparaStr(davPag2(intI).Item(18)) & ")"
            ' Assigning the adapter command does not run it; the insert runs only through strDatos
            ' in Actualiza_datos.
            Me.dapCta.InsertCommand = New System.Data.SqlClient.SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()
        Next
    End Sub

    ''' <summary>
    ''' Works like Verificar_Cdx on 18 columns of davPag2 row intI. Text columns become "", column 6
    ''' becomes an integer, columns 14 to 16 become decimals, and column 3 gives strFechaG.
    ''' </summary>
    Private Sub Verificar_Pag()
        For intJ = 1 To 18
            Select Case intJ
                Case 2, 4, 5, 7 To 13, 17, 18
                    Try
                        strX = davPag2(intI).Item(intJ)
                    Catch exc As Exception
                        strX = ""
                    End Try
                    davPag2(intI).Item(intJ) = strX
                Case 6
                    Try
                        intX = davPag2(intI).Item(intJ)
                    Catch exc As Exception
                        intX = 0
                    End Try
                    davPag2(intI).Item(intJ) = intX
                Case 3
                    Try
                        strFechaG = Format(davPag2(intI).Item(intJ), "yyyyMMdd HH:mm:ss").ToString
                    Catch exc As Exception
                        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                    End Try
                Case 14, 15, 16
                    Try
                        decX = davPag2(intI).Item(intJ)
                    Catch exc As Exception
                        decX = 0
                    End Try
                    davPag2(intI).Item(intJ) = decX
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Loads the PdvCta rows whose PdvCta_Con equals intPtr into davCta2. On an error it shows the
    ''' message and leaves davCta2 as it was.
    ''' </summary>
    Private Sub Exhibe_Cta2()
        'leer de la tabla de Cuentas de Pdv para obtener las cuentas
        'se abode la conexión con la base de datos
        Try
            'leer de la tabla de Cuentas de Pdv para obtener las cuentas
            'se abode la conexión con la base de datos
            Me.cnnBDCta2.ConnectionString = modstrcnnBDPdv
            Me.cnnBDCta2.Open()
            ' PreparaStr formats intPtr as it appears in the SQL text.
            strCta2 = "SELECT * FROM PdvCta WHERE PdvCta_Con = " & PreparaStr(intPtr)
            Me.dapCta2.SelectCommand = New SqlCommand(strCta2, cnnBDCta2)
            dasCta2 = New DataSet()
            Me.dapCta2.Fill(dasCta2, "tabCta2")
            datCta2 = dasCta2.Tables("tabCta2")
            If Not dasCta2 Is Nothing Then
                davCta2 = New DataView()
                davCta2 = dasCta2.Tables("tabCta2").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.dapCta2.Dispose()
            Me.dasCta2.Dispose()
            Me.cnnBDCta2.Close()
            Me.cnnBDCta2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the PdvCdx rows for intPtr into davCdx2, the view that Verificar_Cdx reads.
    ''' </summary>
    Private Sub Exhibe_Cdx2()
        'leer de la tabla de Cuentas de Pdv para obtener las cuentas
        'se abode la conexión con la base de datos
        Try
            'leer de la tabla de Cuentas de Pdv para obtener las cuentas
            'se abode la conexión con la base de datos
            Me.cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            Me.cnnBDCdx2.Open()
            strCdx2 = "SELECT * FROM PdvCdx WHERE PdvCdx_Ptr = " & PreparaStr(intPtr)
            Me.dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet()
            Me.dapCdx2.Fill(dasCdx2, "tabCdx2")
            datCdx2 = dasCdx2.Tables("tabCdx2")
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView()
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.dapCdx2.Dispose()
            Me.dasCdx2.Dispose()
            Me.cnnBDCdx2.Close()
            Me.cnnBDCdx2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the PdvPag rows for intPtr into davPag2, the view that Verificar_Pag and Registar_Pago
    ''' read.
    ''' </summary>
    Private Sub Exhibe_Pag2()
        'leer de la tabla de Cuentas de Pdv para obtener las cuentas
        'se abode la conexión con la base de datos
        Try
            'leer de la tabla de Cuentas de Pdv para obtener las cuentas
            'se abode la conexión con la base de datos
            Me.cnnBDPag2.ConnectionString = modstrcnnBDPdv
            Me.cnnBDPag2.Open()
            strPag2 = "SELECT * FROM PdvPag WHERE PdvPag_Ptr = " & PreparaStr(intPtr)
            Me.dapPag2.SelectCommand = New SqlCommand(strPag2, cnnBDPag2)
            dasPag2 = New DataSet()
            Me.dapPag2.Fill(dasPag2, "tabPag2")
            datPag2 = dasPag2.Tables("tabPag2")
            If Not dasPag2 Is Nothing Then
                davPag2 = New DataView()
                davPag2 = dasPag2.Tables("tabPag2").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.dapPag2.Dispose()
            Me.dasPag2.Dispose()
            Me.cnnBDPag2.Close()
            Me.cnnBDPag2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever SQL text is in strDatos on cnnBDCta, which the caller must open and close. A
    ''' failure is shown to the user and not passed back, so callers cannot tell it happened.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cmdDatos = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub grdPag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPag.Click

    End Sub
#End Region
'btnGrabar_Click Actualiza los datos del usuario en la base de datos
Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
    ' Does nothing unless a new code mPlu was captured and it differs from the current code
    ' strPluX; the capture controls are hidden in every case.
    If Not mPlu = "" Then
        If Not mPlu = strPluX Then
            'pedir confirmacion y si es asi, cancelar
            Beep()
            ' Button2 makes No the default answer, so pressing Enter does not change a collected
            ' account.
            Respuesta = MessageBox.Show("DESEA SUSTITUIR LA FORMA DE PAGO ?." & Chr(13) & strPluX & "  por  " & mPlu & "  ? " & Chr(13) & "Es una cuenta cerrada y COBRADA." & Chr(13) & Chr(13) & "Confirmar...", "IMPORTANTE:  Modificar forma de pago.", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            If Respuesta = vbYes Then
                cnnBDCta.ConnectionString = modstrcnnBDPdv
                cnnBDCta.Open()
                ' Only the short name is cut: a 52-character name stores its first 40 characters
                ' in PdvPag_NomC and all 52 in PdvPag_NomL.
                If Len(mNomPlu) > 40 Then
                    strNomC = Mid(mNomPlu, 1, 40)
                Else
                    strNomC = mNomPlu
                End If

                Dim bolGrabado As Boolean = False
                Try
                    strCta = "UPDATE PdvPag SET PdvPag_Plu = " & PreparaStr(mPlu) & " ,PdvPag_NomL = " & PreparaStr(mNomPlu) & " ,PdvPag_NomC = " & PreparaStr(strNomC) & " WHERE PdvPag_Con = " & PreparaStr(intPtrPag)
                    Me.dapCta.UpdateCommand = New System.Data.SqlClient.SqlCommand(strCta, cnnBDCta)
                    strDatos = strCta
                    ' The new code and name become the after values of the audit record built in
                    ' Grabar_AudApm.
                    strPlu2 = mPlu
                    strNo2 = mNomPlu
                    ' Run here rather than through Actualiza_datos, so a failed update skips the
                    ' audit record and leaves the grid as it was.
                    cmdDatos = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDCta)
                    cmdDatos.ExecuteNonQuery()
                    cmdDatos.Dispose()
                    ' Grabar_AudApm runs while cnnBDCta is still open, and it must, because
                    ' Actualiza_datos uses that connection.
                    Grabar_AudApm()
                    bolGrabado = True
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                cnnBDCta.Close()
                cnnBDCta.Dispose()
                ' The grid shows the new code and name only when the update and audit steps
                ' finished without an exception.
                If bolGrabado Then
                    grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("PluPag").Value = mPlu
                    grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("Nom").Value = mNomPlu
                End If
                Beep()
            End If
        End If
    End If
    lblPluPag.Text = ""
    lblPluPag.Visible = False
    btnGrabar.Visible = False
    btnLimp.Visible = False
End Sub

    ''' <summary>
    ''' Writes one PdvApm audit row with the account, terminal, cashier, employee, the before and
    ''' after payment codes and names, and the amount. It uses the open cnnBDCta through
    ''' Actualiza_datos.
    ''' </summary>
    Private Sub Grabar_AudApm()
        ' The audit date comes from datFec, not from the current time.
        strFechaG = Format(datFec, "yyyyMMdd HH:mm:ss").ToString
        Try
            ' PdvApm receives 16 values in table column order, so the order of this list must
            ' match the table.
            strCta = "INSERT INTO PdvApm VALUES (" & PreparaStr(intFolio) & "," & PreparaStr(strNumCta) & "," & PreparaStr(strPos) & "," & PreparaStr(strLoc) & "," & PreparaStr(strFechaG) & "," _
                     & PreparaStr(strHor) & "," & PreparaStr(strAbr) & "," & PreparaStr(strCaj) & "," & PreparaStr(mEmp) & "," & PreparaStr(strPlu1) & "," & PreparaStr(strNo1) & "," & PreparaStr(strPlu2) & "," _
                     & PreparaStr(strNo2) & "," & PreparaStr(decImp) & "," & PreparaStr(strFolTxt) & "," & PreparaStr(intPer) & ")"

            Me.dapCta.InsertCommand = New System.Data.SqlClient.SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()


        Catch exc As Exception
        End Try
    End Sub

'btnLimp_Click Limpia los controles de captura
Private Sub btnLimp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimp.Click
        lblPluPag.Text = ""
    lblPluPag.Visible = False
    btnGrabar.Visible = False
    btnLimp.Visible = False
End Sub

    ''' <summary>
    ''' Builds the cancelled-folios PDF, then emails it to every employee with aAut 7 or 9 who has
    ''' an email address and an enabled report flag. It stops early if the folios or the employees
    ''' cannot be loaded.
    ''' </summary>
    Private Sub Enviar_Alerta()
        Carga_Cancelaciones()
        If davCdxC Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        modRep = 49        'Folios cancelados
        strEmpX = "SELECT * FROM vwEmp  WHERE aAut = " & PreparaStr("7") & " OR aAut = " & PreparaStr("9") & " ORDER BY aCve"
        Exhibir_Emp()
        If davEmp Is Nothing Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' A failed send is shown once, after the loop.
        strErrEnv = ""
        For intI = 0 To davEmp.Count - 1
            Try
            ' Rows are read from the table in the order of the view, which has no sort.
            dr1 = dasEmp.Tables("tabEmp").Rows(intI)
            Try
                strNumEmp = dr1("aCve")
            Catch exc As Exception
                strNumEmp = ""
            End Try
            Try
                strVecEmp = dr1("aVec")
                ' Cuts four pieces of aVec, 39, 7, 4 and 4 characters long, into one 54-character
                ' report flag string; an unreadable aVec gives 54 zeros.
                strVecRep = Mid(strVecEmp, 11, 39) & Mid(strVecEmp, 100, 7) & Mid(strVecEmp, 108, 4) & Mid(strVecEmp, 118, 4)
            Catch exc As Exception
                strVecEmp = StrDup(200, "0")
                strVecRep = StrDup(54, "0")
            End Try
            Try
                strEmail1 = dr1("aEmail").trim
            Catch exc As Exception
                    strEmail1 = ""
            End Try
            Catch exc As Exception
            End Try
            If Not strEmail1 = "" Then
                bolInter = False
                modNombreEmpresa = mNomEmp
                ' A string of 54 zeros means no reports are enabled for this employee, so no mail
                ' is tried.
                If Not strVecRep = StrDup(54, "0") Then
                    Enviar_EmailAlerta()
                    mMsgEmi = mMsgEmi.Trim
                End If
            End If
        Next
        Cursor.Current = Cursors.Default
        ' Several failures still give one message, the text of the last one.
        If strErrEnv <> "" Then MessageBox.Show(strErrEnv, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Sends one alert to strEmail1 using the SMTP settings held in form fields. It sets bolInter
    ''' to True only when Send succeeds.
    ''' </summary>
    Private Sub Enviar_EmailAlerta()
        Cursor.Current = Cursors.WaitCursor
        Try
            bolInter = False
            modNombreEmpresa = mNomEmp
            intSsl = mSegSmtp
            ' Only 1 turns SSL off; 0 and any other value, such as 2, turn it on.
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select
            Dim smtpMail As System.Net.Mail.SmtpClient = Nothing
            Dim msgMail As System.Net.Mail.MailMessage = Nothing
            Try
                smtpMail = New System.Net.Mail.SmtpClient()
                msgMail = New System.Net.Mail.MailMessage()
                smtpMail.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                smtpMail.Port = mPtoSmtp
                smtpMail.Host = mSvrSmtp
                smtpMail.EnableSsl = bolSsl
                With msgMail
                    .From = New System.Net.Mail.MailAddress(mDeEmi)
                    .To.Add(strEmail1)
                    .Subject = "Alerta cancelación de folios cobrados " & mAsuEmi
                    .Body = "Alerta cancelación de folios cobrados " & vbCrLf & mMsgEmi
                    bolEmail = False
                    'Verificar si existe el reporte para adjuntar
                    If Mid(strVecRep, 54, 1) = "1" Then
                        strRepPos = "49_FoliosCancelados"
                        ' Uses the drive of the current directory: a current directory of D:\App
                        ' gives D:\SierraDocs\Pdv\Pdf\Reps\49_FoliosCancelados.pdf, the file
                        ' Crear_Pdf49 writes.
                        strPath1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Pdf\Reps\" & strRepPos & ".pdf"
                        Try
                            Dim sattach As New System.Net.Mail.Attachment(strPath1)
                            .Attachments.Add(sattach)
                            bolEmail = True
                        Catch exc As Exception
                            'no adjuntar
                        End Try
                    End If
                End With
                ' Mail goes out only when the PDF was attached. bolInter becomes True only after
                ' Send succeeds; a send error is kept for Enviar_Alerta to show once.
                If bolEmail = True Then
                    Try
                        smtpMail.Send(msgMail)
                        msgMail.Attachments.Dispose()
                        bolInter = True
                    Catch exc As Exception
                        'no se envió
                        strErrEnv = exc.Message
                    End Try
                End If
            Catch exc As Exception
                'no envió
            Finally
                ' Disposing the message also releases the attached PDF.
                If Not msgMail Is Nothing Then msgMail.Dispose()
                ' Both objects are disposed even when building the message fails, so the PDF is
                ' not held open for the next employee.
                If Not smtpMail Is Nothing Then smtpMail.Dispose()
            End Try
        Catch ex As Exception

        End Try
        Cursor.Current = Cursors.Default
    End Sub

#Region " Cancelaciones"
    'Exhibir_emp -----------------------------<
    Private Sub Exhibir_Emp()
        'leer de la tabla de empleados
        'se abre la conexión con la base de datos
        Try
            ' Runs the query already stored in strEmpX and loads the result into davEmp. On an
            ' error it sets davEmp to Nothing, which Enviar_Alerta checks to stop.
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            dapEmp.SelectCommand = New SqlCommand(strEmpX, cnnBDEmp)
            dasEmp = New DataSet()
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not dasEmp Is Nothing Then
                davEmp = New DataView()
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            davEmp = Nothing
        Finally
            dapEmp.Dispose()
            If Not dasEmp Is Nothing Then dasEmp.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the closed-account view and, only if that worked, passes it through modDataView to
    ''' Crear_Pdf49.
    ''' </summary>
    Private Sub Carga_Cancelaciones()
        strCdxC = "SELECT * FROM vwCtaCer "
        Exhibe_CdxC()
        If davCdxC Is Nothing Then Exit Sub
        modDataView = davCdxC
        Crear_Pdf49()
    End Sub

    ''' <summary>
    ''' Exports the report built from modDataView as a PDF to the path that Enviar_EmailAlerta later
    ''' attaches, filling its header parameters from company, employee, terminal and branch fields.
    ''' </summary>
    Private Sub Crear_Pdf49()
        Dim myReport49 As New cyrAudCtaCer

        strRepPos = "49_FoliosCancelados"
        strPath1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Pdf\Reps\" & strRepPos & ".pdf"
        strRepPos = "49_FoliosCancelados"
        ' ToTable gives the report a table that holds only the rows and order of the view.
        datTabla = modDataView.ToTable
        myReport49.SetDataSource(datTabla)
        myReport49.SetParameterValue("NombreEmpresa", mNomEmp)
        myReport49.SetParameterValue("Titulo", "49  FOLIOS  CANCELADOS")
        myReport49.SetParameterValue("Tarjeta", mEmp & " " & mNomEmpL)
        myReport49.SetParameterValue("Terminal", "t" & mPos & "  L" & mLoc)
        myReport49.SetParameterValue("Sucursal", mNomSuc)
        ' The printer name is set even though the report is only exported to disk here.
        myReport49.PrintOptions.PrinterName = mNomImpNot
        myReport49.ExportToDisk(ExportFormatType.PortableDocFormat, strPath1)
        myReport49.Close()
        myReport49.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the query in strCdxC and sets davCdxC to Nothing on an error, which makes
    ''' Carga_Cancelaciones and Enviar_Alerta stop.
    ''' </summary>
    Private Sub Exhibe_CdxC()
        'leer de la tabla de Cuentas de Pdv para obtener las cuentas
        'se abode la conexión con la base de datos
        Try
            'leer de la tabla de Cuentas de Pdv para obtener las cuentas
            'se abode la conexión con la base de datos
            Me.cnnBDCdxC.ConnectionString = modstrcnnBDPdv
            Me.cnnBDCdxC.Open()
            Me.dapCdxC.SelectCommand = New SqlCommand(strCdxC, cnnBDCdxC)
            dasCdxC = New DataSet()
            Me.dapCdxC.Fill(dasCdxC, "tabCdxC")
            datCdxC = dasCdxC.Tables("tabCdxC")
            If Not dasCdxC Is Nothing Then
                davCdxC = New DataView()
                davCdxC = dasCdxC.Tables("tabCdxC").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            davCdxC = Nothing
        Finally
            Me.dapCdxC.Dispose()
            If Not Me.dasCdxC Is Nothing Then Me.dasCdxC.Dispose()
            Me.cnnBDCdxC.Close()
            Me.cnnBDCdxC.Dispose()
        End Try
    End Sub
#End Region

''' <summary>
''' Prints the collection note by passing the work to Imprimir_NotaCobro.
''' </summary>
Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
    'Imprime la nota de cobro---------------------------<
    Imprimir_NotaCobro()
End Sub

End Class
