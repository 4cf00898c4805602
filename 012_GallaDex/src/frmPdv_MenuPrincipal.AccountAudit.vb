' A hidden maintenance audit, started by clicking the logo, that compares sale accounts with their
' kardex rows and payments and can rewrite account totals. After an access key and a confirmation
' it loads the three views, then runs four passes in a fixed order: per-account amount checks,
' kardex rows that point at no account, tip checks between payments and accounts, and IvaCalc
' totals between PdvCta and PdvCdx. Each pass places report lines in strMsgLog before calling
' Grabar_SvrLog, and bolSi decides whether the log at strTxt is opened in the editor afterwards.
' All state, such as intPtr, the dec* and str* fields, bolSi, bolErr and Respuesta, lives in
' form-level fields that the passes overwrite in turn.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Windows.Forms.Form
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dllActualizaBDPdv.ActualizaBD
Imports System.Net.Sockets
Imports dllCierreDiario

Partial Public Class frmPdv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens and closes cnnBDSum three times, and cnnBDPdv and cnnBDCta once each, resetting the
    ''' connection string before every open because each close is followed by Dispose.
    ''' </summary>
    Private Sub picLogoM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogoM.Click
        Dim strAcceso As String
        Dim strClave As String
        strAcceso = InputBox("Para uso exclusivo de Orvalia...", "Clave de acceso...")
        strClave = Now.Year + Now.Month + Now.Day + 1991
        ' Any answer that differs from the computed key beeps and ends the routine before any data
        ' is read.
        If strAcceso <> strClave Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Button2 makes No the default. A No here skips every pass, not only the first, because
        ' the check after the first pass exits when Respuesta is not Yes.
        Respuesta = MessageBox.Show("Este proceso audita las cuentas " & Chr(13) & _
            "Que el importe sea igual en tablas" & Chr(13) & _
            "PdvCta - PdvCdx - PdvPag" & Chr(13) & Chr(13) & _
            "Confirmar...", "Status", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            Cursor.Current = Cursors.WaitCursor
            ' strCdx is set before Leer_vwCdx runs, and all three reads come before any loop,
            ' since the loops only read davCta, davCdx, davPag, datCdx and datPag.
            strCdx = "SELECT * FROM vwCdx "
            Leer_vwCdx()
            Leer_vwCta()
            Leer_vwPag()

            ' Mid(CurDir, 1, 2) keeps only the drive, so a current directory of C:\Apps gives a
            ' log under C:\. The old file is deleted so the report starts empty; a missing file
            ' raises and is ignored.
            strTxt = Mid(CurDir, 1, 2) & "\OrvaliaDocs\Bitacoras\Pdv\Bitacora_Cuenta.log"
            Try
                Kill(strTxt)
            Catch ex As Exception
            End Try
            strMsgLog = "  Ptr      Cta      Fol       SubCdx       SubCta    =     Cre     -    Pro     +    Dsc    -    Camb"
            Grabar_SvrLog()

            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            ' bolSi records that this pass logged a line and later decides whether the log is
            ' shown; bolErr is set alongside it and is not cleared again in this routine.
            bolSi = False
            bolErr = False
            ' One iteration per account. Each column is read in its own Try, so a null or missing
            ' value becomes 0 or "" instead of stopping the audit.
            For intI = 0 To davCta.Count - 1
                Try
                    intPtr = davCta(intI).Item("aCon")
                Catch ex As Exception
                    intPtr = 0
                End Try
                Try
                    strCtaX = davCta(intI).Item("aCta").Trim
                Catch ex As Exception
                    strCtaX = 0
                End Try
                Try
                    strFolTxt = davCta(intI).Item("aFolTxt").Trim
                Catch ex As Exception
                    strFolTxt = ""
                End Try
                ' Left-pads the folio to six characters, so "123" becomes "   123". The four
                ' special folios tested below are six letters long, so padding leaves them
                ' unchanged.
                strFolTxt = StrDup(6 - Len(strFolTxt), " ") & strFolTxt
                Try
                    decSubCta = davCta(intI).Item("aSub")
                Catch ex As Exception
                    decSubCta = 0
                End Try
                Try
                    decIva = davCta(intI).Item("aIva")
                Catch ex As Exception
                    decIva = 0
                End Try
                Try
                    decCre = davCta(intI).Item("aCre")
                Catch ex As Exception
                    decCre = 0
                End Try
                Try
                    dec91 = davCta(intI).Item("a91")
                Catch ex As Exception
                    dec91 = 0
                End Try
                Try
                    decCam = davCta(intI).Item("aCam")
                Catch ex As Exception
                    decCam = 0
                End Try
                Try
                    decPro = davCta(intI).Item("aPro")
                Catch ex As Exception
                    decPro = 0
                End Try
                Try
                    decDsc = davCta(intI).Item("a94")
                Catch ex As Exception
                    decDsc = 0
                End Try

                ' PreparaStr quotes the pointer, giving a filter such as aPtr = '42'. Compute
                ' returns DBNull when no row matches, and converting that to Decimal throws, so
                ' the Catch yields 0.
                strFil = "aPtr = " & PreparaStr(CStr(intPtr))
                Try
                    decPag = datPag.Compute("SUM(aImp)", strFil)
                Catch ex As Exception
                    decPag = 0
                End Try
                ' Same account filter, but rows voided with aVod 'V' are left out of the kardex
                ' subtotal.
                strFil = "aPtr = " & PreparaStr(CStr(intPtr)) & " AND NOT aVod = " & PreparaStr("V")
                Try
                    decSub = datCdx.Compute("SUM(aSub)", strFil)
                Catch ex As Exception
                    decSub = 0
                End Try

                ' An account passes when kardex subtotal plus account IVA equals aCre minus aPro
                ' plus a94 plus aCam, and the account's own aSub equals the kardex subtotal.
                ' Example: 100 + 16 = 130 - 10 + 0 - 4 = 116 with aSub 100 passes.
                If decSub + decIva = decCre - decPro + decDsc + decCam Then
                    If decSubCta = decSub Then
                        bolCam = False
                    Else
                        bolCam = True
                    End If
                Else
                    bolCam = True
                End If
                ' Accounts with these folio texts are never reported, whatever their amounts.
                If strFolTxt = "Cancel" Or strFolTxt = "EntEfe" Or strFolTxt = "SalEfe" Or strFolTxt = "Certif" Then
                    bolCam = False
                End If

                ' Each amount is formatted with "#,##0.00" and left-padded to ten characters, so
                ' 1234.5 becomes "  1,234.50".
                If bolCam Then
                    Try
                        strSubCta = Format(decSubCta, "#,##0.00").ToString
                        strSubCta = StrDup(10 - Len(strSubCta), " ") & strSubCta
                    Catch ex As Exception
                    End Try
                    Try
                        strCre = Format(decCre, "#,##0.00").ToString
                        strCre = StrDup(10 - Len(strCre), " ") & strCre
                    Catch ex As Exception
                    End Try
                    Try
                        strCam = Format(decCam, "#,##0.00").ToString
                        strCam = StrDup(10 - Len(strCam), " ") & strCam
                    Catch ex As Exception
                    End Try
                    Try
                        str91 = Format(dec91, "#,##0.00").ToString
                        str91 = StrDup(10 - Len(str91), " ") & str91
                    Catch ex As Exception
                    End Try

                    Try
                        strPag = Format(decPag, "#,##0.00").ToString
                        strPag = StrDup(10 - Len(strPag), " ") & strPag
                    Catch ex As Exception
                    End Try
                    Try
                        strSub = Format(decSub, "#,##0.00").ToString
                        strSub = StrDup(10 - Len(strSub), " ") & strSub
                    Catch ex As Exception
                    End Try
                    Try
                        strPro = Format(decPro, "#,##0.00").ToString
                        strPro = StrDup(10 - Len(strPro), " ") & strPro
                    Catch ex As Exception
                    End Try
                    Try
                        strDsc = Format(decDsc, "#,##0.00").ToString
                        strDsc = StrDup(10 - Len(strDsc), " ") & strDsc
                    Catch ex As Exception
                    End Try
                    Try
                        strFolTxt = davCta(intI).Item("aFolTxt").Trim
                    Catch ex As Exception
                        strFolTxt = ""
                    End Try
                    strFolTxt = StrDup(6 - Len(strFolTxt), " ") & strFolTxt

                    ' A flagged account is still skipped when the equation holds and aSub differs
                    ' from the kardex subtotal by less than 0.1. For example, 100.05 against
                    ' 100.00 is tolerated, but 100.10 against 100.00 is logged.
                    If Math.Abs(decSubCta - decSub) < 0.1 AndAlso decSub + decIva = decCre - decPro + decDsc + decCam Then
                        Continue For
                    End If

                    ' The pointer is zero-padded to five digits (42 becomes "00042"), and the
                    ' columns are joined with three spaces.
                    strMsgLog = _
                        StrDup(5 - Len(intPtr.ToString), "0") & intPtr.ToString & "   " & _
                        strCtaX & "   " & _
                        strFolTxt & "   " & strSub & "   " & strSubCta & "   " & strCre & "   " & _
                        strPro & "   " & strDsc & "   " & strCam

                    Grabar_SvrLog()
                    bolSi = True
                    bolErr = True
                End If
            Next intI
            cnnBDSum.Close()
            cnnBDSum.Dispose()

            Beep()
            If bolSi Then
                Try
                    strTxt = Mid(CurDir, 1, 2) & "\OrvaliaDocs\Bitacoras\Pdv\Bitacora_Cuenta.log"
                    proProc = New Process
                    proProc.StartInfo.FileName = strPF & strDirUti & "\notepad.exe"
                    proProc.StartInfo.Arguments = strTxt
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proProc.Start()
                    proProc.WaitForExit()
                    proProc.Close()
                Catch ex As Exception
                End Try
            End If
        End If
        If Respuesta <> vbYes Then
            Exit Sub
        End If

        ' Deleting the log again means the editor opened after this pass shows only orphan kardex
        ' rows, since the first pass's lines were already shown.
        strTxt = Mid(CurDir, 1, 2) & "\OrvaliaDocs\Bitacoras\Pdv\Bitacora_Cuenta.log"
        Try
            Kill(strTxt)
        Catch ex As Exception
        End Try
        strMsgLog = "MOVIMIENTO DE CARDEX QUE NO APUNTAN A UNA CUENTA"
        Grabar_SvrLog()
        strMsgLog = "  Cve     Ptr      Cta      Fol  Pos          Sub    Hora     Plu  Nombre dle plu"
        Grabar_SvrLog()
        bolSi = False
        ' Voided rows are skipped, then davCta is scanned linearly for an aCon equal to the row's
        ' aPtr. The cost therefore grows as kardex rows times accounts.
        For intI = 0 To davCdx.Count - 1
            intPtr = davCdx(intI).Item("aPtr")
            Try
                strCve = davCdx(intI).Item("aCve")
            Catch ex As Exception
                strCve = ""
            End Try
            strCve = StrDup(5 - Len(strCve), " ") & strCve
            Try
                strPtr = davCdx(intI).Item("aPtr")
            Catch ex As Exception
                strPtr = ""

            End Try
            strPtr = StrDup(5 - Len(strPtr), " ") & strPtr
            strVodX = davCdx(intI).Item("aVod")
            Try
                strSubCta = Format(davCdx(intI).Item("aSub"), "#,##0.00").ToString
                strSubCta = StrDup(10 - Len(strSubCta), " ") & strSubCta
            Catch ex As Exception
            End Try
            Try
                strCta = davCdx(intI).Item("aCta").Trim
            Catch ex As Exception
                strCta = ""
            End Try
            strCta = StrDup(6 - Len(strCta), " ") & strCta
            Try
                strFolTxt = davCdx(intI).Item("aFolTxt").Trim
            Catch ex As Exception
                strFolTxt = ""
            End Try
            strFolTxt = StrDup(6 - Len(strFolTxt), " ") & strFolTxt
            If strVodX = "V" Then
                Continue For
            End If
            bolExiste = False
            For intJ = 0 To davCta.Count - 1
                If intPtr = davCta(intJ).Item("aCon") Then
                    bolExiste = True
                    Exit For
                End If
            Next intJ
            ' A kardex row with no matching account is logged with its position, time, PLU and PLU
            ' name.
            If Not bolExiste Then
                strMsgLog = strCve & "   " & strPtr & "   " & strCta & "   " & strFolTxt & "   " & _
               davCdx(intI).Item("aPos") & "   " & strSubCta & "   " & _
               davCdx(intI).Item("aHor") & "   " & _
               davCdx(intI).Item("aPlu") & "   " & _
               davCdx(intI).Item("aNomPluL")
                Grabar_SvrLog()
                bolSi = True
                bolErr = True
            End If
        Next intI
        If bolSi Then
            Try
                strTxt = Mid(CurDir, 1, 2) & "\OrvaliaDocs\Bitacoras\Pdv\Bitacora_Cuenta.log"
                proProc = New Process
                proProc.StartInfo.FileName = strPF & strDirUti & "\notepad.exe"
                proProc.StartInfo.Arguments = strTxt
                proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                proProc.Start()
                proProc.WaitForExit()
                proProc.Close()
            Catch ex As Exception
            End Try
        End If
        '::::::::::::::: Verifica propinas en cuentas
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        ' cnnBDPdv is opened here because the corrections below run through Actualiza_datos2 on
        ' that shared connection.
        cnnBDPdv.Open()
        ' intK counts payments with aPro above 0 whose account's summed PdvCta_Pro differs.
        ' Example: a payment for pointer 42 with aPro 15 against PdvCta rows summing 10 is
        ' counted. SUM over no rows yields DBNull, which lands in the Catch as 0.
        intK = 0
        For intJ = 0 To davPag.Count - 1
            Try
                intPtr = CDec(davPag(intJ).Item("aPtr"))
            Catch ex As Exception
                intPtr = 0
            End Try
            Try
                decPro = davPag(intJ).Item("aPro")
            Catch ex As Exception
                decPro = 0
            End Try
            If decPro > 0 Then
                strSum = "SELECT SUM(PdvCta_Pro) FROM PdvCta WHERE PdvCta_Con = " & PreparaStr(CStr(intPtr))
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decCta = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decCta = 0
                End Try
                If decCta <> decPro Then
                    intK = intK + 1
                End If
            End If
        Next
        If intK > 0 Then

            ' No is the default, so nothing is written unless the operator explicitly chooses Yes.
            Respuesta = MessageBox.Show("Se detectaron " & intK.ToString & " pagos con propina que no se" & Chr(13) & _
                "actualizaron en su cuenta. Desea corregir?" & Chr(13) & Chr(13) & _
                "Confirmar...", "Status", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            If Respuesta = vbYes Then
                ' Repeats the same comparison and writes the payment's aPro into PdvCta_Pro for
                ' the account. Actualiza_datos2 swallows errors, so intK counts attempted updates,
                ' and the message appears whenever any were attempted.
                intK = 0
                For intJ = 0 To davPag.Count - 1
                    Try
                        intPtr = CDec(davPag(intJ).Item("aPtr"))
                    Catch ex As Exception
                        intPtr = 0
                    End Try
                    Try
                        decPro = davPag(intJ).Item("aPro")
                    Catch ex As Exception
                        decPro = 0
                    End Try
                    If decPro > 0 Then
                        strSum = "SELECT SUM(PdvCta_Pro) FROM PdvCta WHERE PdvCta_Con = " & PreparaStr(CStr(intPtr))
                        cmdSum = New SqlCommand(strSum, cnnBDSum)
                        Try
                            decCta = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decCta = 0
                        End Try
                        If decCta <> decPro Then
                            intK = intK + 1
                            strPdv = "UPDATE PdvCta SET PdvCta_Pro = " & PreparaStr(CStr(decPro)) & " WHERE PdvCta_Con = " & PreparaStr(CStr(intPtr))
                            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
                            ' The UPDATE text reaches Actualiza_datos2 only through strDatos, so
                            ' strDatos must be set before the call.
                            strDatos = strPdv
                            Actualiza_datos2()
                        End If
                    End If
                Next
                If intK > 0 Then
                    Beep()
                    MessageBox.Show("Se actualizó propina.", "Fin de proceso.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        If bolSi Then
            Try
                strTxt = Mid(CurDir, 1, 2) & "\OrvaliaDocs\Bitacoras\Pdv\Bitacora_Cuenta.log"
                proProc = New Process
                proProc.StartInfo.FileName = strPF & strDirUti & "\notepad.exe"
                proProc.StartInfo.Arguments = strTxt
                proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                proProc.Start()
                proProc.WaitForExit()
                proProc.Close()
            Catch ex As Exception
            End Try

        Else
            MessageBox.Show("Todo OK", "Fin de auditoría", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' The IvaCalc pass first compares whole-table totals, leaving out cancelled accounts and
        ' voided kardex rows. The per-account scan runs only when the totals differ, for example
        ' 1,600.00 against 1,598.40.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT SUM(PdvCta_IvaCalc) FROM PdvCta " & _
            " WHERE NOT PdvCta_FolTxt = " & PreparaStr("Cancel")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decCta = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCta = 0
        End Try
        strSum = "SELECT SUM(PdvCdx_IvaCalc) FROM PdvCdx " & _
                    " WHERE NOT PdvCdx_Vod = " & PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decCdx = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCdx = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        ' cnnBDCta stays open from here to the end, because the correction loop executes its
        ' UPDATEs on it.
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()
        bolSi = False
        If decCdx <> decCta Then
            strTxt = Mid(CurDir, 1, 2) & "\OrvaliaDocs\Bitacoras\Pdv\Bitacora_Cuenta.log"
            Try
                Kill(strTxt)
            Catch ex As Exception
            End Try
            strMsgLog = "EL IVACALC DE LA CUENTA DIFIERE DEL CARDEX"
            Grabar_SvrLog()
            strMsgLog = "  Ptr      Cta      Fol       IvaCalcCta IvaCalcCdx          Dif"
            Grabar_SvrLog()
            bolSi = False
            ' The kardex is read again so that datCdx reflects any changes made by the earlier
            ' passes.
            strCdx = "SELECT * FROM vwCdx "
            Leer_vwCdx()
            For intI = 0 To davCta.Count - 1
                Try
                    intPtr = davCta(intI).Item("aCon")
                Catch ex As Exception
                    intPtr = 0
                End Try
                Try
                    strCtaX = davCta(intI).Item("aCta").Trim
                Catch ex As Exception
                    strCtaX = 0
                End Try
                strCtaX = StrDup(6 - Len(strCtaX), " ") & strCtaX
                Try
                    strFolTxt = davCta(intI).Item("aFolTxt").Trim
                Catch ex As Exception
                    strFolTxt = ""
                End Try
                strFolTxt = StrDup(6 - Len(strFolTxt), " ") & strFolTxt
                Try
                    decSubCalc = davCta(intI).Item("aSubCalc")
                Catch ex As Exception
                    decSubCalc = 0
                End Try
                Try
                    decIvaCalc = davCta(intI).Item("aIvaCalc")
                Catch ex As Exception
                    decIvaCalc = 0
                End Try
                ' decSubCta carries the account's IvaCalc here, not a subtotal; the variable is
                ' reused for the comparison and the report.
                decSubCta = decIvaCalc

                Try
                    decDscCalc = davCta(intI).Item("aDscCalc")
                Catch ex As Exception
                    decDscCalc = 0
                End Try
                Try
                    decIepsCalc = davCta(intI).Item("aIvaCalc")
                Catch ex As Exception
                    decIepsCalc = 0
                End Try

                strFil = "aPtr = " & PreparaStr(CStr(intPtr)) & " AND NOT aVod = " & PreparaStr("V")
                Try
                    decSubCdx = datCdx.Compute("SUM(aIvaCalc)", strFil)
                Catch ex As Exception
                    decSubCdx = 0
                End Try
                ' Both sides are rounded to two decimals before comparing, so 16.004 and 16.00
                ' both become 16.00 and are not reported.
                decSubCta = Round(decSubCta, 2)
                decSubCdx = Round(decSubCdx, 2)
                If decSubCta <> decSubCdx Then
                    Try
                        strPtr = intPtr.ToString
                        strPtr = StrDup(5 - Len(strPtr), " ") & strPtr
                    Catch ex As Exception
                    End Try
                    Try
                        strSubCta = Format(decSubCta, "#,##0.00").ToString
                        strSubCta = StrDup(10 - Len(strSubCta), " ") & strSubCta
                    Catch ex As Exception
                    End Try
                    Try
                        strSubCdx = Format(decSubCdx, "#,##0.00").ToString
                        strSubCdx = StrDup(10 - Len(strSubCdx), " ") & strSubCdx
                    Catch ex As Exception
                    End Try
                    Try
                        strDif = Format(Math.Abs(decSubCta - decSubCdx), "#,##0.00").ToString
                        strDif = StrDup(10 - Len(strDif), " ") & strDif
                    Catch ex As Exception
                    End Try
                    strMsgLog = "  Ptr      Cta      Fol       IvaCalcCta IvaCalcCdx          Dif"
                    ' The report line holds pointer, account, folio, account IvaCalc, kardex
                    ' IvaCalc and the absolute difference.
                    strMsgLog = strPtr & "   " & strCtaX & "   " & strFolTxt & "   " & strSubCta & "   " & strSubCdx & "   " & strDif
                    Grabar_SvrLog()
                    bolSi = True
                    bolErr = True
                End If
            Next intI
        End If
        ' The log is shown and a correction offered only when this pass wrote at least one
        ' mismatch line.
        If bolSi Then
            Try
                strTxt = Mid(CurDir, 1, 2) & "\OrvaliaDocs\Bitacoras\Pdv\Bitacora_Cuenta.log"
                proProc = New Process
                proProc.StartInfo.FileName = strPF & strDirUti & "\notepad.exe"
                proProc.StartInfo.Arguments = strTxt
                proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                proProc.Start()
                proProc.WaitForExit()
                proProc.Close()
            Catch ex As Exception
            End Try
            Respuesta = MessageBox.Show("Desea corregir ?" & Chr(13) & Chr(13) & _
            "Confirmar...", "Status", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            ' For each account that still mismatches, SubCalc, IvaCalc, DscCalc and IepsCalc are
            ' recomputed as sums over its non-voided kardex rows and written to the PdvCta row
            ' whose PdvCta_Con equals the pointer.
            If Respuesta = vbYes Then
                intK = 0
                For intI = 0 To davCta.Count - 1
                    Try
                        intPtr = davCta(intI).Item("aCon")
                    Catch ex As Exception
                        intPtr = 0
                    End Try
                    Try
                        decIvaCalc = davCta(intI).Item("aIvaCalc")
                    Catch ex As Exception
                        decIvaCalc = 0
                    End Try
                    decSubCta = decIvaCalc

                    strFil = "aPtr = " & PreparaStr(CStr(intPtr)) & " AND NOT aVod = " & PreparaStr("V")
                    Try
                        decSubCdx = datCdx.Compute("SUM(aIvaCalc)", strFil)
                    Catch ex As Exception
                        decSubCdx = 0
                    End Try
                    decSubCta = Round(decSubCta, 2)
                    decSubCdx = Round(decSubCdx, 2)
                    If decSubCta <> decSubCdx Then
                        Try
                            decSubCalc = datCdx.Compute("SUM(aSubCalc)", strFil)
                        Catch ex As Exception
                            decSubCalc = 0
                        End Try
                        Try
                            decIvaCalc = datCdx.Compute("SUM(aIvaCalc)", strFil)
                        Catch ex As Exception
                            decIvaCalc = 0
                        End Try
                        Try
                            decDscCalc = datCdx.Compute("SUM(adscCalc)", strFil)
                        Catch ex As Exception
                            decDscCalc = 0
                        End Try
                        Try
                            decIepsCalc = datCdx.Compute("SUM(aIepsCalc)", strFil)
                        Catch ex As Exception
                            decIepsCalc = 0
                        End Try
                        strCta = "UPDATE PdvCta SET " & _
                            "PdvCta_SubCalc = " & PreparaStr(CStr(decSubCalc)) & _
                            " ,PdvCta_IvaCalc = " & PreparaStr(CStr(decIvaCalc)) & _
                            " ,PdvCta_DscCalc = " & PreparaStr(CStr(decDscCalc)) & _
                            " ,PdvCta_IepsCalc = " & PreparaStr(CStr(decIepsCalc)) & _
                            " WHERE PdvCta_Con = " & PreparaStr(CStr(intPtr))
                        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
                        strDatos = strCta
                        ' Each UPDATE runs as its own command on cnnBDCta. Unlike
                        ' Actualiza_datos2, a failure is counted in intK and the loop moves on,
                        ' and Dispose in Finally releases the command either way.
                        Try
                            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
                            cmdDatos.ExecuteNonQuery()
                        Catch ex As Exception
                            intK = intK + 1
                        Finally
                            cmdDatos.Dispose()
                        End Try
                    End If
                Next
                Beep()
                ' intK 0 means every attempted update executed without an exception; otherwise the
                ' count of failures is shown.
                If intK = 0 Then
                    MessageBox.Show("Registros corregidos", "Fin de proceso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(intK.ToString & " registros no se pudieron corregir", "Fin de proceso", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            Beep()
        End If

        cnnBDCta.Close()
        cnnBDCta.Dispose()

    End Sub

End Class
