' Copies a closed account's payment rows into PdvPagCer, lets the user change the payment form of
' a paid, closed account while writing an audit row, and mails a cancelled-folios PDF to
' authorised employees. Each loader opens its own connection, fills a DataSet with one query and
' leaves only a DataView in a form field. Writes go through Actualiza_datos on cnnBDCta, which the
' caller must already have opened. State passes between methods through form fields: Verificar_Pag
' reads the loop counter intI, strFechaG carries a formatted date into the next INSERT, and
' strPath1 ties the report export to the mail attachment. Enviar_Alerta runs Carga_Cancelaciones
' first, so the PDF exists before any mail tries to attach it.
Imports System.Data.SqlClient

Imports System.Security.Cryptography.X509Certificates

Imports iTextSharp.text
Imports iTextSharp.text.pdf

Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Imports System.Net.Mail


Partial Public Class frmPdv_AuditoriaCuentasAbie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True only after Actualiza_datos runs its statement without error; btnGrabar_Click
    ''' reads it to decide whether to write the audit row.
    ''' </summary>
    Private bolActOk As Boolean
    ''' <summary>
    ''' Holds the message of a failed mail send; each failure overwrites it, so Enviar_Alerta shows
    ''' at most one message, the one from the last failure.
    ''' </summary>
    Private strErrEnv As String


#Region "Registar_Pago"
    ''' <summary>
    ''' Copies each payment row of account intPtr into PdvPagCer under the pointer intPtrNvo, one
    ''' INSERT per row, on cnnBDCta without opening it, so the caller must have it open. The loop
    ''' counter is the form field intI, which Verificar_Pag also reads to pick the row it cleans.
    ''' </summary>
    Private Sub Registar_Pago()
        For intI = 0 To davPag.Count - 1
            ' Exhibe_Pag2 re-runs the PdvPag query on every pass, so the row cleaned and copied
            ' comes from a freshly loaded davPag2.
            Exhibe_Pag2()
            Verificar_Pag()

            ' Columns 0 and 1 of the source row are not copied. The new pointer takes the first
            ' value, and strFechaG, set by Verificar_Pag from column 3, replaces the raw date, so
            ' the value order must match PdvPagCer's columns.
            strCta = "INSERT INTO PdvPagCer VALUES (" _
                    + PreparaStr(intPtrNvo) + "," _
                    + PreparaStr(davPag2(intI)(2)) + "," _
                    + PreparaStr(strFechaG) + "," _
                    + PreparaStr(davPag2(intI)(4)) + "," _
                    + PreparaStr(davPag2(intI)(5)) + "," _
                    + PreparaStr(davPag2(intI)(6)) + "," _
                    + PreparaStr(davPag2(intI)(7)) + "," _
                    + PreparaStr(davPag2(intI)(8)) + "," _
                    + PreparaStr(davPag2(intI)(9)) + "," _
                    + PreparaStr(davPag2(intI)(10)) + "," _
                    + PreparaStr(davPag2(intI)(11)) + "," _
                    + PreparaStr(davPag2(intI)(12)) + "," _
                    + PreparaStr(davPag2(intI)(13)) + "," _
                    + PreparaStr(davPag2(intI)(14)) + "," _
                    + PreparaStr(davPag2(intI)(15)) + "," _
                    + PreparaStr(davPag2(intI)(16)) + "," _
                    + PreparaStr(davPag2(intI)(17)) + "," _
                    + PreparaStr(davPag2(intI)(18)) + ")"

            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)

            strDatos = strCta
            Actualiza_datos()
        Next intI
    End Sub
    ''' <summary>
    ''' Normalises columns 2 to 18 of row intI of davPag2 in place so that no null reaches
    ''' PreparaStr. Text columns become strings, column 6 an integer and columns 14 to 16 decimals,
    ''' each falling back to an empty string or 0 when the conversion throws, as it does for DBNull.
    ''' Column 1 matches no case and is left untouched.
    ''' </summary>
    Private Sub Verificar_Pag()

        For intJ = 1 To 18
            Select Case intJ
                Case 2, 4, 5, 7, 8, 9, 10, 11, 12, 13, 17, 18
                    Try
                        strX = davPag2(intI)(intJ)
                    Catch ex As Exception
                        strX = ""
                    End Try
                    davPag2(intI)(intJ) = strX
                Case 6
                    Try
                        intX = davPag2(intI)(intJ)
                    Catch ex As Exception
                        intX = 0
                    End Try
                    davPag2(intI)(intJ) = intX
                Case 14, 15, 16
                    Try
                        decX = davPag2(intI)(intJ)
                    Catch ex As Exception
                        decX = 0
                    End Try
                    davPag2(intI)(intJ) = decX
                Case 3
                    Try
                        ' Column 3 is not written back; its text goes to strFechaG as eight date
                        ' digits, a space and a 24-hour time, and if formatting throws, the
                        ' current time is used instead.
                        strFechaG = Format(davPag2(intI)(intJ), "yyyyMMdd HH:mm:ss").ToString
                    Catch ex As Exception
                        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                    End Try

            End Select
        Next intJ
    End Sub
    ''' <summary>
    ''' Loads the PdvCta rows whose PdvCta_Con equals intPtr into davCta2 on a connection of its
    ''' own. On failure it shows the message and leaves davCta2 as it was, whereas Exhibir_Emp and
    ''' Exhibe_CdxC set their view to Nothing.
    ''' </summary>
    Private Sub Exhibe_Cta2()

        Try
            cnnBDCta2.ConnectionString = modstrcnnBDPdv
            cnnBDCta2.Open()

            strCta2 = "SELECT * FROM PdvCta WHERE PdvCta_Con = " + PreparaStr(intPtr)

            dapCta2.SelectCommand = New SqlCommand(strCta2, cnnBDCta2)

            dasCta2 = New DataSet()
            dapCta2.Fill(dasCta2, "tabCta2")

            datCta2 = dasCta2.Tables("tabCta2")

            If Not dasCta2 Is Nothing Then
                davCta2 = New DataView()
                davCta2 = dasCta2.Tables("tabCta2").DefaultView
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Disposing the adapter and DataSet and closing the connection does not empty the
            ' view's table, so davCta2 keeps its rows after this method returns.
            dapCta2.Dispose()
            dasCta2.Dispose()
            cnnBDCta2.Close()
            cnnBDCta2.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Same pattern for the PdvCdx rows whose PdvCdx_Ptr equals intPtr, leaving them in davCdx2.
    ''' </summary>
    Private Sub Exhibe_Cdx2()

        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()

            strCdx2 = "SELECT * FROM PdvCdx WHERE PdvCdx_Ptr = " + PreparaStr(intPtr)

            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)

            dasCdx2 = New DataSet()
            dapCdx2.Fill(dasCdx2, "tabCdx2")

            datCdx2 = dasCdx2.Tables("tabCdx2")

            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView()
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Same pattern for the PdvPag rows whose PdvPag_Ptr equals intPtr; Registar_Pago calls it once
    ''' before each row it copies.
    ''' </summary>
    Private Sub Exhibe_Pag2()

        Try
            cnnBDPag2.ConnectionString = modstrcnnBDPdv
            cnnBDPag2.Open()

            strPag2 = "SELECT * FROM PdvPag WHERE PdvPag_Ptr = " + PreparaStr(intPtr)

            dapPag2.SelectCommand = New SqlCommand(strPag2, cnnBDPag2)

            dasPag2 = New DataSet()
            dapPag2.Fill(dasPag2, "tabPag2")

            datPag2 = dasPag2.Tables("tabPag2")

            If Not dasPag2 Is Nothing Then
                davPag2 = New DataView()
                davPag2 = dasPag2.Tables("tabPag2").DefaultView
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPag2.Dispose()
            dasPag2.Dispose()
            cnnBDPag2.Close()
            cnnBDPag2.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Executes strDatos, not the adapter's Insert or Update command. Any failure is shown to the
    ''' user and not raised, so callers carry on to their next step; bolActOk says whether it ran.
    ''' </summary>
    Private Sub Actualiza_datos()

        ' Reset first, so a failure leaves False even after an earlier call succeeded.
        bolActOk = False
        Try
            ' cnnBDCta must already be open; if it is closed, the call ends up in the Catch and is
            ' only reported.
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
            bolActOk = True

        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub
    'F O R M A     D E      P A G O 
    Private Sub btnGrabar_Click(sender As Object, e As EventArgs)
        ' An empty choice, or the same form as the current strPluX, leaves nothing to change.
        If mPlu = "" Then
            Exit Sub
        End If
        If mPlu = strPluX Then
            Exit Sub
        End If
        Beep()

        ' Button2 makes No the default, so pressing Enter alone does not change a paid account.
        Respuesta = MessageBox.Show("DESEA SUSTITUIR LA FORMA DE PAGO ?." + Chr(13) +
                                    strPluX + "  por  " + mPlu + "  ? " + Chr(13) +
                                    "Es una cuenta cerrada y COBRADA." + Chr(13) + Chr(13) +
                                    "Confirmar...", "IMPORTANTE:  Modificar forma de pago.", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then

            'Grabando ...
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()

            ' The short name keeps the first 40 characters, so a 45-character name loses its last
            ' 5; the long name is stored whole.
            If Len(mNomPlu) > 40 Then
                strNomC = Mid(mNomPlu, 1, 40)
            Else
                strNomC = mNomPlu
            End If

            Try
                strCta = "UPDATE PdvPag SET PdvPag_Plu = " + PreparaStr(mPlu) + " " _
                + ",PdvPag_NomL = " + PreparaStr(mNomPlu) + " " _
                + ",PdvPag_NomC = " + PreparaStr(strNomC) + " " _
                + "WHERE PdvPag_Con = " + PreparaStr(intPtrPag)

                dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)

                strDatos = strCta
                ' strPlu2 and strNo2 hold the new form that Grabar_AudApm records next to strPlu1
                ' and strNo1.
                strPlu2 = mPlu
                strNo2 = mNomPlu
                Actualiza_datos()
                ' The audit row is written only when the UPDATE ran, on the same cnnBDCta, which
                ' is closed only afterwards.
                If bolActOk Then Grabar_AudApm()
            Catch excepcion As Exception
                MessageBox.Show(excepcion.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            cnnBDCta.Close()
            cnnBDCta.Dispose()

            Beep()

        End If
    End Sub
    ''' <summary>
    ''' Writes one PdvApm audit row for the change of payment form, with strFechaG taken from
    ''' datFec, on the cnnBDCta its caller left open. Actualiza_datos already shows statement
    ''' errors, so the empty Catch only catches anything thrown while the statement is being built.
    ''' </summary>
    Private Sub Grabar_AudApm()
        strFechaG = Format(datFec, "yyyyMMdd HH:mm:ss").ToString
        Try
            strCta = "INSERT INTO PdvApm VALUES (" _
                    + PreparaStr(intFolio) + "," _
                    + PreparaStr(strNumCta) + "," _
                    + PreparaStr(strPos) + "," _
                    + PreparaStr(strLoc) + "," _
                    + PreparaStr(strFechaG) + "," _
                    + PreparaStr(strHor) + "," _
                    + PreparaStr(strAbr) + "," _
                    + PreparaStr(strCaj) + "," _
                    + PreparaStr(mEmp) + "," _
                    + PreparaStr(strPlu1) + "," _
                    + PreparaStr(strNo1) + "," _
                    + PreparaStr(strPlu2) + "," _
                    + PreparaStr(strNo2) + "," _
                    + PreparaStr(decImp) + "," _
                    + PreparaStr(strFolTxt) + "," _
                    + PreparaStr(intPer) + ")"

            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)

            strDatos = strCta
            Actualiza_datos()

        Catch excepcion As Exception

        End Try

    End Sub
    Private Sub btnLimp_Click(sender As Object, e As EventArgs)

    End Sub
#End Region

    ''' <summary>
    ''' Builds the cancelled-folios PDF, then mails it to each employee with aAut 7 or 9 who has an
    ''' e-mail address and a non-zero report vector. If the report data or the employee list fails
    ''' to load, the method ends before any mail is sent.
    ''' </summary>
    Private Sub Enviar_Alerta()

        Carga_Cancelaciones()
        If davCdxC Is Nothing Then Exit Sub

        'En curso.. 
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        modRep = 49

        strEmpX = "SELECT * FROM vwEmp " _
                    + " WHERE aAut = " + PreparaStr("7") _
                    + " OR aAut = " + PreparaStr("9") _
                    + " ORDER BY aCve"

        Exhibir_Emp()
        If davEmp Is Nothing Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' A failed send is shown once, after the loop.
        strErrEnv = ""
        'Poner el email de la empresa
        For intI = 0 To davEmp.Count - 1
            Try

                ' Rows are read from the table by the view's index; the default view has no sort
                ' or filter, so both follow the query's aCve order.
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)

                Try
                    strNumEmp = dr1.Item("aCve")
                Catch ex As Exception
                    strNumEmp = ""
                End Try

                Try
                    strVecEmp = dr1.Item("aVec")
                    ' Four slices of aVec make a 54-character report vector: 39 characters from
                    ' position 11, 7 from 100, 4 from 108 and 4 from 118, so its character 54 is
                    ' aVec's character 121.
                    strVecRep = Mid(strVecEmp, 11, 39) + Mid(strVecEmp, 100, 7) + Mid(strVecEmp, 108, 4) + Mid(strVecEmp, 118, 4)
                Catch ex As Exception
                    ' A null aVec gives all zeros, which the check below treats as "no reports",
                    ' and the employee is skipped.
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

            ' Mail is attempted only when there is an address and the vector has at least one
            ' non-zero character; Enviar_EmailAlerta decides whether the PDF is actually attached.
            If strEmail1 <> "" Then

                bolInter = False
                modNombreEmpresa = mNomEmp
                If strVecRep <> StrDup(54, "0") Then
                    Enviar_EmailAlerta()
                    mMsgEmi = mMsgEmi.Trim
                End If
            End If
        Next intI

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If strErrEnv <> "" Then MessageBox.Show(strErrEnv, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub
    ''' <summary>
    ''' Sends one alert to strEmail1 using the SMTP settings held in the m fields, attaching the PDF
    ''' only when character 54 of strVecRep is "1". Nothing is sent when that flag is off or the
    ''' file cannot be attached; a send failure is stored in strErrEnv, and a successful send sets
    ''' bolInter.
    ''' </summary>
    Private Sub Enviar_EmailAlerta()

        'En curso.. 
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try
            bolInter = False
            modNombreEmpresa = mNomEmp

            intSsl = mSegSmtp
            ' mSegSmtp 1 turns SSL off; 0 and any other value turn it on.
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select

            Try


                Dim cliente As New Net.Mail.SmtpClient
                Dim correo As New Net.Mail.MailMessage

                cliente.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                cliente.Port = mPtoSmtp
                cliente.Host = mSvrSmtp

                cliente.EnableSsl = bolSsl

                'AQUI CARGA EL MENSAJE
                correo = New System.Net.Mail.MailMessage()
                With correo
                    .From = New Net.Mail.MailAddress(mDeEmi)
                    'Carga la direccion a quien va destinado el correo.
                    .To.Add(strEmail1)
                    .Subject = "Alerta cancelación de folios cobrados " + mAsuEmi
                    .Body = "Alerta cancelación de folios cobrados " + vbCrLf + mMsgEmi
                    bolEmail = False
                    'REPORTE PDF

                    If Mid(strVecRep, 54, 1) = "1" Then

                        strRepPos = "49_FoliosCancelados"

                        ' This path must match the one in Crear_Pdf49. Mid(CurDir(), 1, 2) keeps
                        ' the drive, so "C:\Apps" gives
                        ' "C:\SybeDex\Pdv\Pdf\Reps\49_FoliosCancelados.pdf".
                        strPath1 = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Pdf\Reps\" + strRepPos + ".pdf"

                        Try
                            Dim Archivo As New Net.Mail.Attachment(strPath1)
                            .Attachments.Add(Archivo)
                            bolEmail = True
                        Catch excepcion As Exception
                        End Try
                    End If

                End With

                If bolEmail = True Then

                    Try
                        'MANDA EL CORREO.
                        cliente.Send(correo)

                        ' elimina los archivos adjuntos antes de terminar
                        correo.Attachments.Dispose()

                        bolInter = True

                    Catch ex As Exception
                        strErrEnv = ex.Message
                    Finally
                        ' Disposing the message also releases the attached PDF.
                        correo.Dispose()
                        cliente.Dispose()
                    End Try

                End If


            Catch ex As Exception

            End Try

        Catch ex As Exception
        End Try

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub
    ''' <summary>
    ''' Runs the query the caller left in strEmpX and exposes the rows as davEmp, which is set to
    ''' Nothing on failure so Enviar_Alerta can stop.
    ''' </summary>
    Private Sub Exhibir_Emp()

        Try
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
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            davEmp = Nothing
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try

    End Sub

#Region "Generar PDF"
    ''' <summary>
    ''' Loads every vwCtaCer row and exports it as the report PDF through modDataView. When the load
    ''' fails, davCdxC is Nothing and no PDF is written; an empty result still produces a PDF.
    ''' </summary>
    Private Sub Carga_Cancelaciones()

        strCdxC = "SELECT * FROM vwCtaCer "

        Exhibe_CdxC()
        If davCdxC Is Nothing Then Exit Sub

        modDataView = davCdxC

        Crear_Pdf49()

    End Sub
    ''' <summary>
    ''' Exports the rows in modDataView to strPath1 through the cyrAudCtaCer report, overwriting the
    ''' file from the previous run. ToTable copies the view's visible rows into a new table for
    ''' SetDataSource. There is no Try here, so an export error rises to the caller.
    ''' </summary>
    Private Sub Crear_Pdf49()
        Dim Reporte As cyrAudCtaCer = New cyrAudCtaCer()

        strRepPos = "49_FoliosCancelados"

        strPath1 = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Pdf\Reps\" + strRepPos + ".pdf"

        strRepPos = "49_FoliosCancelados"

        datTabla = modDataView.ToTable()
        Reporte.SetDataSource(datTabla)

        Reporte.SetParameterValue("NombreEmpresa", mNomEmp)
        Reporte.SetParameterValue("Titulo", "49  FOLIOS  CANCELADOS")
        Reporte.SetParameterValue("Tarjeta", mEmp + " " + mNomEmpL)
        ' Terminal is "t", the POS, two spaces, "L" and the location; for example, mPos "3" and
        ' mLoc "1" give "t3  L1".
        Reporte.SetParameterValue("Terminal", "t" + mPos + "  L" + mLoc)
        Reporte.SetParameterValue("Sucursal", mNomSuc)
        Reporte.PrintOptions.PrinterName = mNomImpNot

        Reporte.ExportToDisk(ExportFormatType.PortableDocFormat, strPath1)
        Reporte.Close()
        Reporte.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the strCdxC query set by Carga_Cancelaciones into davCdxC, which is set to Nothing on
    ''' failure so both callers stop before building or mailing the report.
    ''' </summary>
    Private Sub Exhibe_CdxC()

        Try
            cnnBDCdxC.ConnectionString = modstrcnnBDPdv
            cnnBDCdxC.Open()

            dapCdxC.SelectCommand = New SqlCommand(strCdxC, cnnBDCdxC)

            dasCdxC = New DataSet()
            dapCdxC.Fill(dasCdxC, "tabCdxC")

            datCdxC = dasCdxC.Tables("tabCdxC")

            If Not dasCdxC Is Nothing Then
                davCdxC = New DataView()
                davCdxC = dasCdxC.Tables("tabCdxC").DefaultView
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            davCdxC = Nothing
        Finally
            dapCdxC.Dispose()
            dasCdxC.Dispose()
            cnnBDCdxC.Close()
            cnnBDCdxC.Dispose()
        End Try

    End Sub
#End Region

End Class
