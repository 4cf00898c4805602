' Builds a PDF report of the rows in vwCtaCer and emails it as an alert to selected employees.
' Enviar_Alerta drives the process: Carga_Cancelaciones loads the rows through Exhibe_CdxC and
' exports them with Crear_Pdf49. Exhibir_Emp then loads the candidate recipients, and
' Enviar_EmailAlerta sends one message per qualifying employee with the exported file attached.
' Both Crear_Pdf49 and Enviar_EmailAlerta rebuild the same PDF path, so the export must run before
' any send. Data passes between the methods through form-level fields such as strEmail1,
' strVecRep, strErrEnv, davCdxC and davEmp, not through parameters.
Imports System.Data.SqlClient
Partial Public Class frmPdv_AuditoriaCuentasCerr
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "
    ''' <summary>
    ''' Holds the message of a failed SMTP send; each failure overwrites it, so only the latest one
    ''' is shown.
    ''' </summary>
    Private strErrEnv As String
#End Region

#Region " Procedimientos "

    Private Sub btnLimp_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Enviar_Alerta()

        Carga_Cancelaciones()
        ' A load failure leaves davCdxC as Nothing, which ends the alert before any employee is
        ' queried or any mail is sent.
        If davCdxC Is Nothing Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        modRep = 49

        ' Only employees whose aAut is 7 or 9 are candidate recipients, ordered by aCve.
        strEmpX = "SELECT * FROM vwEmp  WHERE aAut = " & PreparaStr("7") & " OR aAut = " & PreparaStr("9") & " ORDER BY aCve"

        Exhibir_Emp()
        If davEmp Is Nothing Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' A failed send is shown once, after the loop.
        strErrEnv = ""
        ' The loop count comes from the default view, while rows are read from the underlying
        ' table by the same index; the two match because no sort or filter is set on the view.
        For intI = 0 To davEmp.Count - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)

                Try : strNumEmp = dr1("aCve") : Catch ex As Exception : strNumEmp = ""

                End Try

                Try
                    strVecEmp = dr1("aVec")
                    ' Builds a 54-character string from aVec: positions 11–49, 100–106, 108–111
                    ' and 118–121. Position 54 of the result is therefore position 121 of aVec,
                    ' which Enviar_EmailAlerta checks.
                    strVecRep = Mid(strVecEmp, 11, 39) & Mid(strVecEmp, 100, 7) & Mid(strVecEmp, 108, 4) & Mid(strVecEmp, 118, 4)
                Catch ex As Exception
                    ' A missing or unreadable aVec yields all zeros, which the check below treats
                    ' as having no permissions.
                    strVecEmp = StrDup(200, "0")
                    strVecRep = StrDup(54, "0")
                End Try

                Try : strEmail1 = dr1("aEmail").trim : Catch ex As Exception : strEmail1 = ""
                End Try

            Catch ex As Exception

            End Try

            ' No mail goes out when the address is empty or when the extracted vector is all
            ' zeros.
            If strEmail1 = "" Then
            Else
                bolInter = False
                modNombreEmpresa = mNomEmp
                If strVecRep = StrDup(54, "0") Then
                Else
                    Enviar_EmailAlerta()
                    mMsgEmi = mMsgEmi.Trim
                End If
            End If
        Next
        Cursor.Current = Cursors.Default
        If strErrEnv <> "" Then MessageBox.Show(strErrEnv, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub Enviar_EmailAlerta()
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim objSmtpCliente As System.Net.Mail.SmtpClient = Nothing
            Dim objMsgMensaje As System.Net.Mail.MailMessage = Nothing

            bolInter = False
            modNombreEmpresa = mNomEmp

            intSsl = mSegSmtp
            ' A value of 1 turns SSL off; 0 and any other value turn it on.
            Select Case intSsl
                Case 0 : bolSsl = True
                Case 1 : bolSsl = False
                Case Else : bolSsl = True
            End Select

            Try
                objSmtpCliente = New System.Net.Mail.SmtpClient
                objMsgMensaje = New System.Net.Mail.MailMessage

                objSmtpCliente.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                objSmtpCliente.Port = mPtoSmtp
                objSmtpCliente.Host = mSvrSmtp
                objSmtpCliente.EnableSsl = bolSsl

                With objMsgMensaje

                    .From = New System.Net.Mail.MailAddress(mDeEmi)
                    .To.Add(strEmail1)
                    .Subject = "Alerta cancelación de folios cobrados " & mAsuEmi

                    .Body = "Alerta cancelación de folios cobrados " & vbCrLf & mMsgEmi

                    bolEmail = False
                    ' The report is attached only when the last character of strVecRep is "1". For
                    ' example, a vector ending in "0001" passes this check.
                    If Mid(strVecRep, 54, 1) = "1" Then
                        strRepPos = "49_FoliosCancelados"
                        ' The path takes the drive from the current directory. With the current
                        ' directory at "C:\Pdv", it becomes
                        ' "C:\SierraDocs\Pdv\Pdf\Reps\49_FoliosCancelados.pdf", the same file
                        ' Crear_Pdf49 wrote.
                        strPath1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Pdf\Reps\" & strRepPos & ".pdf"

                        Try
                            ' If the file is missing or locked, the constructor throws and
                            ' bolEmail stays False, so this employee gets no mail.
                            Dim adjunto As System.Net.Mail.Attachment = New System.Net.Mail.Attachment(strPath1)
                            .Attachments.Add(adjunto)
                            bolEmail = True
                        Catch ex As Exception
                        End Try
                    End If
                End With

                ' A message is sent only when the attachment was added; bolInter becomes True only
                ' after a successful send.
                If bolEmail Then
                    Try
                        objSmtpCliente.Send(objMsgMensaje)
                        objMsgMensaje.Attachments.Dispose()
                        bolInter = True
                    Catch ex As Exception
                        strErrEnv = ex.Message
                    End Try
                End If

            Catch ex As Exception

            Finally
                ' Disposing the message also releases the attached PDF.
                If objMsgMensaje IsNot Nothing Then objMsgMensaje.Dispose()
                If objSmtpCliente IsNot Nothing Then objSmtpCliente.Dispose()
            End Try
        Catch ex As Exception

        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Exhibir_Emp()
        Try
            ' Reuses form-level connection and adapter objects. On any failure, it shows the error
            ' and sets davEmp to Nothing, which the caller tests.
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            dapEmp.SelectCommand = New SqlCommand(strEmpX, cnnBDEmp)
            dasEmp = New DataSet()
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If dasEmp Is Nothing Then
            Else
                davEmp = New DataView()
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            davEmp = Nothing
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try
    End Sub

    Private Sub Carga_Cancelaciones()

        ' Loads every row of vwCtaCer with no filter.
        strCdxC = "SELECT * FROM vwCtaCer "
        Exhibe_CdxC()
        If davCdxC Is Nothing Then Exit Sub
        ' modDataView is the source that Crear_Pdf49 reads.
        modDataView = davCdxC
        Crear_Pdf49()

    End Sub

#End Region

#Region " Reporte "

    Private Sub Crear_Pdf49()
        Dim rptCueCer As New cyrAudCtaCer
        strRepPos = "49_FoliosCancelados"
        strPath1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Pdf\Reps\" & strRepPos & ".pdf"

        strRepPos = "49_FoliosCancelados"
        ' ToTable copies the view's rows into a new table that serves as the report's data source.
        datTabla = modDataView.ToTable
        With rptCueCer
            .SetDataSource(datTabla)
            .SetParameterValue("NombreEmpresa", mNomEmp)
            .SetParameterValue("Titulo", "49  FOLIOS  CANCELADOS")
            .SetParameterValue("Tarjeta", mEmp & " " & mNomEmpL)
            .SetParameterValue("Terminal", "t" & mPos & "  L" & mLoc)
            .SetParameterValue("Sucursal", mNomSuc)
            .PrintOptions.PrinterName = mNomImpNot
            ' Writes the PDF to strPath1, where Enviar_EmailAlerta later opens it as the
            ' attachment.
            .ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strPath1)
            .Close()
            .Dispose()
        End With
    End Sub

#End Region

#Region " Data "

    Private Sub Exhibe_CdxC()
        Try
            ' Follows the same pattern as Exhibir_Emp; on failure davCdxC becomes Nothing, which
            ' stops Enviar_Alerta.
            cnnBDCdxC.ConnectionString = modstrcnnBDPdv
            cnnBDCdxC.Open()
            dapCdxC.SelectCommand = New SqlCommand(strCdxC, cnnBDCdxC)

            ' Definir DataSet.
            dasCdxC = New DataSet()

            ' Definir tabla.
            dapCdxC.Fill(dasCdxC, "tabCdxC")

            ' Establecer DataTable.
            datCdxC = dasCdxC.Tables("tabCdxC")
            If dasCdxC Is Nothing Then
            Else
                ' Definir DataView.
                davCdxC = New DataView()
                davCdxC = dasCdxC.Tables("tabCdxC").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            davCdxC = Nothing
        Finally
            ' Cerra conexión con la base de datos.
            dapCdxC.Dispose()
            dasCdxC.Dispose()
            cnnBDCdxC.Close()
            cnnBDCdxC.Dispose()
        End Try
    End Sub

#End Region

End Class
