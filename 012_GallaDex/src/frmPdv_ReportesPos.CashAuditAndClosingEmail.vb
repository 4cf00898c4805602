' Audits cash entry and exit rows and fixes them, and sends the closing sales report. The audit is
' a protected handler. It finds rows whose signed amounts don't match their type and rewrites
' those rows. The second handler is a button that asks for confirmation and then generates the
' closing report with report flags raised. The audit loads the accounts through Leer_CtaEs,
' reopens cnnBDCta, and passes each correction through strDatos to Actualiza_datosCta, so that
' connection must stay open for the whole loop. Both handlers keep the dialog answer in the shared
' Respuesta field.
Imports System.Data.SqlClient

Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

    Dim Respuesta As Object

    Private Sub PicLogo_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strAcc As String
        strAcc = InputBox("Para uso exclusivo de Sistemas Delta...", "Clave de acceso...")
        ' A wrong access code beeps, shows an error and leaves before any data is read or changed.
        If strAcc <> (Now.Year + Now.Month + Now.Day + 1991).ToString Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        '********************************************************************************************************************************
        Respuesta = MessageBox.Show("Este proceso audita y corrige " & vbCr & "entradas y salidas de efectivo" & vbCr & vbCr & "Confirmar...", "Auditar EyS de efectivo", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        ' Respuesta holds a DialogResult, and comparing it with MsgBoxResult.Yes works because
        ' both give Yes the value 6. The default button is No, so pressing Enter cancels the
        ' audit.
        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            Leer_CtaEs()
            ' Leer_CtaEs closes and disposes cnnBDCta when it finishes, so it is opened again here
            ' for the UPDATE statements that Actualiza_datosCta runs on it.
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            intErr = 0
            ' Each column is read on its own with a fallback of zero or empty text, so one
            ' unreadable value doesn't stop the row or the loop.
            For intI = 0 To davCta.Count - 1
                Try
                    intPtr = davCta.Item(intI).Item("aCon")
                Catch ex As Exception
                    intPtr = 0
                End Try
                Try
                    strCtaX = davCta.Item(intI).Item("aCta").Trim
                Catch ex As Exception
                    strCtaX = 0
                End Try
                Try
                    strFolTxt = davCta.Item(intI).Item("aFolTxt").Trim
                Catch ex As Exception
                    strFolTxt = ""
                End Try
                Try
                    decSubCta = davCta.Item(intI).Item("aSub")
                Catch ex As Exception
                    decSubCta = 0
                End Try
                Try
                    decCre = davCta.Item(intI).Item("aCre")
                Catch ex As Exception
                    decCre = 0
                End Try
                Try
                    dec91 = davCta.Item(intI).Item("a91")
                Catch ex As Exception
                    dec91 = 0
                End Try
                Try
                    dec97 = davCta.Item(intI).Item("a97")
                Catch ex As Exception
                    dec97 = 0
                End Try
                bolError = False
                ' An entry type is correct only when aSub, aCre and a91 are all zero or more and
                ' a97 is below zero, and every other combination is flagged. An exit is correct
                ' only when the first three are zero or less and a97 is above zero. Other folio
                ' texts are never flagged.
                Select Case strFolTxt
                    Case "EntEfe", "Antici", "Certif"
                        If decSubCta < 0 Then                       '1ra opc. Cta.Sub < 0 --> Error 
                            bolError = True
                        ElseIf decCre < 0 Then                      '2da opc. Error de negativo (resta) que debe ser positivo (suma)
                            bolError = True
                        ElseIf dec91 < 0 Then                       '3ra opc. Error de negativo (resta) que debe ser positivo (suma)
                            bolError = True
                        ElseIf dec97 < 0 Then                       '4ta opc. Error oo.kk. en cta sub, cre y 91
                        Else
                            bolError = True                         '5ta opc. Mensaje de error de valores sub - cre - 91 - 97
                        End If
                    Case "SalEfe"
                        If decSubCta > 0 Then
                            bolError = True
                        ElseIf decCre > 0 Then
                            bolError = True
                        ElseIf dec91 > 0 Then
                            bolError = True
                        ElseIf dec97 <= 0 Then
                            bolError = True
                        End If
                End Select
                If bolError = True Then
                    Select Case strFolTxt
                        Case "EntEfe", "Antici", "Certif"
                            ' The sign comes from the type, and only the size of aSub is kept. For
                            ' example, an entry with aSub -50 becomes aSub 50, aCre 50, a91 50 and
                            ' a97 -50. An exit with aSub 30 becomes -30, -30 and -30, with a97 30.
                            decSubCta = Math.Abs(decSubCta)
                            decCre = decSubCta
                            dec91 = decSubCta
                            dec97 = -1 * decSubCta
                        Case "SalEfe"
                            decSubCta = Math.Abs(decSubCta)
                            decSubCta = -1 * decSubCta
                            decCre = decSubCta
                            dec91 = decSubCta
                            dec97 = Math.Abs(decSubCta)
                    End Select
                    ' Each row is matched on its aCon value. A row whose aCon could not be read
                    ' uses 0 as the key.
                    strCta = "UPDATE PdvCta SET PdvCta_Sub = " & PreparaStr(decSubCta) & " ,PdvCta_Cre = " & PreparaStr(decCre) & " ,PdvCta_91 = " & PreparaStr(dec91) & " ,PdvCta_97 = " & PreparaStr(dec97) & " WHERE PdvCta_Con = " & PreparaStr(intPtr)
                    dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
                    strDatos = strCta
                    Actualiza_datosCta()
                    ' intErr counts only corrected rows, and the closing message reports it
                    ' against all rows loaded by Leer_CtaEs.
                    intErr = intErr + 1
                End If
            Next
            cnnBDCta.Close()
            cnnBDCta.Dispose()
            Beep()
            MessageBox.Show("Se corrigieron " & intErr.ToString & " de " & davCta.Count.ToString & " entradas y salidas de efectivo", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnEnvRepCie_Click(sender As Object, e As EventArgs) Handles btnEnvRepCie.Click
        Beep()
        Respuesta = MessageBox.Show("Desea generar y enviar corte de ventas a gerencia general?" & vbCr & "Este reporte debe enviarlo al final del dia." & vbCr & vbCr & "Confirmar...", "Enviar corte de ventas a gerencia general...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            ' bolGenRep True is the flag that in Rep_54 selects the minimized period comparison
            ' report. It is raised with mOpc and mPdf before Rep_27x, and bolGenRep and mPdf are
            ' cleared once Rep_27x returns.
            bolGenRep = True
            mOpc = 1
            mPdf = 1
            Cursor.Current = Cursors.WaitCursor
            Rep_27x()
            mPdf = 0 : bolGenRep = False    ' The day's sales stay as a PDF; the reports after it are shown again.
            Cursor.Current = Cursors.Default
            Beep()
        End If
    End Sub
End Class
