' Holds two menu handlers and a file writer of the main menu. The manual item sets the manual's
' name and path globals and hands off to claManUsu. Clicking lblVer passes a flag check, an access
' key and a confirmation, then walks every account of vwCta: it takes off the account's discount,
' splits the rest into a pre-tax amount and tax at decPorIva, and writes both to PdvCta. It then
' spreads the account's discount percentage over each non-voided line of vwCdx whose aPtr is that
' account and writes the line's values to PdvCdx. Grabar_Resolucion marks the second character of
' mResolucion and rewrites the resolution file with it.
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Imports Microsoft.Win32

Imports System.Xml.XPath

Partial Public Class frmPdv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    '-------------------------
    '---------------------

    '-----------------------


    Private Sub ManualDeActualizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeActualizacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor

        ' The globals are set before Proc_ManualUsuario is called. Its errors are swallowed, and
        ' the cursor is restored either way.
        modManualSis = "Act_PuntoDeVenta.pdf"
        modPathMan = "/NortecDocumentacion/Nortec/Actualizaciones/Ventas/"
        Try
            claManUsu.Proc_ManualUsuario()
        Catch exc As Exception

        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub lblVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVer.Click


        ' The process is refused when character 38 of mVecPdv is "1". Per the message, it handles
        ' only prices that include tax.
        If Mid(mVecPdv, 38, 1) = "1" Then
            Beep()
            MessageBox.Show("Por el momento esta función sólo aplica para IVA incluido en el precio", "Recalcular SubCalc e IvaCalc. No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Any entry other than the expected key ends the process here with nothing changed.
        Dim mLlave As String = InputBox("Para uso exclusivo de Nortec...", "Clave de acceso...")
        Select Case mLlave
            Case CStr(Now.Year + Now.Month + Now.Day + 1991)
            Case Else
                Beep()
                MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
        End Select

        Respuesta = MessageBox.Show("Este proceso recalcula los campos" & Chr(13) & _
                                    "SubCalc e IvaCalc para facturación" & Chr(13) & _
                                    "basado en el IVA general " & Format(decPorIva, "#0.00") & "%." & Chr(13) & Chr(13) & _
                                    "Confirmar...", "Status", _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Warning, _
                                    MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then

            ' Parameters are read again here so decPorIva is current. The confirmation text was
            ' formatted with the value from before this reread.
            Leer_Parametros()

            Cursor.Current = Cursors.WaitCursor
            strCdx = "SELECT * FROM vwCta"
            Exhibe_Ctas()

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()

            ' intMax sizes the progress bar, one step per account.
            intMax = davCdx.Count
            Parametros_ProgressBar()
            For intI = 0 To davCdx.Count - 1
                pbar1.PerformStep()


                Try : intCon = davCdx(intI).Item("aCon") : Catch exc As Exception : intCon = 0 : End Try
                Try : decSub = davCdx(intI).Item("aSub") : Catch exc As Exception : decSub = 0 : End Try
                Try : decDsc = davCdx(intI).Item("a94") : Catch exc As Exception : decDsc = 0 : End Try
                ' Discount as a percentage of the account subtotal, e.g. aSub 200 and a94 20 give
                ' 10. If the division throws, the percentage is 0 and the lines get no discount.
                Try : decPorDsc = (decDsc / decSub) * 100 : Catch exc As Exception : decPorDsc = 0 : End Try
                decSub = decSub - decDsc


                ' A net of 180 at 16% tax gives 180 / 1.16 = 155.1724 pre-tax and 24.8276 tax. Tax
                ' is taken as the remainder, so the two always add back to the net.
                decSubCalc = Math.Round(decSub / (1 + (decPorIva / 100)), 4)
                decIvaCalc = decSub - decSubCalc


                strPdv = "UPDATE PdvCta" & _
                            " SET PdvCta_SubCalc = " & PreparaStr(CStr(decSubCalc)) & _
                            " ,PdvCta_IvaCalc = " & PreparaStr(CStr(decIvaCalc)) & _
                            "WHERE PdvCta_Con = " & PreparaStr(CStr(intCon))

                dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
                strDatos = strPdv
                Actualiza_datos2()

                '-------------------------Modificacion para reliazar un menor trafico de datos---------------
                strCdx2 = "SELECT * FROM vwCdx" & _
                           " WHERE aPtr = " & PreparaStr(CStr(intCon)) & _
                           " AND NOT aVod = " & PreparaStr("V")
                ' Only this account's non-voided lines are loaded, not the whole view.
                Exhibe_Ctas2()
                '-------------------------------------------------------------------------------------------------------
                'Exhibe platillos:
                If davCdx2.Count > 0 Then

                    For intJ = 0 To davCdx2.Count - 1

                        Try : intCve = davCdx2(intJ).Item("aCve") : Catch exc As Exception : intCve = 0 : End Try
                        Try : decSub = davCdx2(intJ).Item("aSub") : Catch exc As Exception : decSub = 0 : End Try

                        ' Each line carries the account's percentage: 10% of a line of 50 is 5,
                        ' leaving 45, which splits into 38.7931 and 6.2069.
                        decDscPlu = Math.Round((decSub * decPorDsc) / 100, 4)


                        decSub = decSub - decDscPlu

                        decSubCalc = Math.Round(decSub / (1 + (decPorIva / 100)), 4)
                        decIvaCalc = decSub - decSubCalc

                        decDscCalc = decDscPlu

                        strPdv = "UPDATE PdvCdx" & _
                                   " SET PdvCdx_SubCalc = " & PreparaStr(CStr(decSubCalc)) & _
                                   " ,PdvCdx_IvaCalc = " & PreparaStr(CStr(decIvaCalc)) & _
                                   " ,PdvCdx_DscCalc = " & PreparaStr(CStr(decDscCalc)) & _
                                   "WHERE PdvCdx_Cve = " & PreparaStr(CStr(intCve))

                        dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
                        strDatos = strPdv
                        Actualiza_datosPlu()

                    Next
                End If
            Next
            pbar1.Visible = False

            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
            Cursor.Current = Cursors.Default
            Beep()
            ' The count reported is davCdx.Count, the number of accounts read.
            MessageBox.Show(davCdx.Count.ToString & " cuentas actualizadas al " & Format(decPorIva, "#0.00") & "% Iva", "Fin de proceso.", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub Grabar_Resolucion()
        ' The Mid statement replaces character 2 of mResolucion in place before the whole string
        ' is written.
        Mid(mResolucion, 2, 1) = "1"
        Try
            ' File number 1 is fixed, and OpenMode.Output truncates the file. FileClose below runs
            ' even when the open fails.
            FileOpen(1, "c:\NortecDocs\Resolucion.txt", OpenMode.Output)
            Try
                Print(1, mResolucion)
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        Catch EX As Exception

        End Try
        FileClose(1)
        Beep()
    End Sub

End Class
