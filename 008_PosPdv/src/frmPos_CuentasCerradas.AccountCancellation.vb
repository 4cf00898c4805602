' Cancels a closed, already paid ticket from the closed-accounts screen. The cancel button checks
' a permission flag and refuses when the billing database shows the ticket in an individual or a
' global invoice. It then asks for confirmation, writes the account row into PdvCtaCer, deletes
' the account, its detail rows and its payments, and optionally removes the matching receivables
' document. Form-level fields carry state between steps: intFolio and strRfc feed the invoice
' lookups, which fill bolFac and the strFacF/strFecF/strRfcF/strCliF/strNomF fields used in the
' refusal message. Each SQL statement travels in strDatos to an Actualiza_datos* routine, and
' audit entries use strTipo and strActividad set just before Registra_seguridad.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports dllBascula.ClaBascula
Imports dllActualizaBDCxc.cActualizaBDCxc

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Text

Partial Public Class frmPos_CuentasCerradas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The invoice checks run only when the billing database is connected (mCnxBdRfc = 1). Every
    ''' destructive step waits for a Yes, and the default button is the second one (No), so pressing
    ''' Enter does not cancel.
    ''' </summary>
    Private Sub btnCanc_Click(sender As Object, e As EventArgs) Handles btnCanc.Click
        ' Mid is 1-based, so this reads the 99th character of mVecEmp. Any other value denies the
        ' option, including the empty result Mid gives when the string is shorter than 99.
        If Mid(mVecEmp, 99, 1) <> "1" Then
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0

            Exhibir_Mensaje()
        Else
            If mCnxBdRfc = 1 Then
                ' Looks for an individual invoice (type "F") whose note folio is this ticket;
                ' Leer_Fac runs whatever is in strRfc, so it must be set first.
                strRfc = "SELECT * FROM rfcFacturas WHERE rfcFacturas_FolioNota = " & PreparaStr(intFolio) & " AND rfcFacturas_Tip = " & PreparaStr("F")
                Leer_Fac()
                If bolFac Then
                    Beep()
                    ' The folio is left-padded to 8 digits, e.g. 1234 becomes "00001234".
                    MessageBox.Show("El ticket " & StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString & " ya fué facturado" & vbCr & "Factura " & strFacF & "  " & strFecF & "  " & strRfcF & vbCr & strCliF & " " & strNomF, "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Else
                    ' Reached only when no individual invoice exists; Leer_Tkt builds its own
                    ' query against vwTkt and overwrites strRfc.
                    Leer_Tkt()
                    If bolFac Then
                        Beep()
                        MessageBox.Show("El ticket " & StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString & " ya fué facturado" & vbCr & "Factura global " & strFacF & "  " & strFecF & "  " & strRfcF & vbCr & strCliF & " " & strNomF, "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If
            End If
            ' The result is a DialogResult, and comparing it to MsgBoxResult.Yes works because
            ' both enumerations give Yes the value 6.
            Respuesta = MessageBox.Show("DESEA CANCELAR EL FOLIO SELECCIONADO ?." & vbCr & "Es una cuenta cerrada y COBRADA." & vbCr & vbCr & "CANCELAR UN FOLIO IMPLICA:" & vbCr & "  - Que ya se tuvo una entrada de efectivo." & vbCr & "  - Que no se descontará de inventarios." & vbCr & vbCr & "Está completamente seguro de cancelar el folio ?" & vbCr & vbCr & "AVISO: Una vez cancelado, ya no podrá recuperarlo..." & vbCr & vbCr & "Confirmar...", "IMPORTANTE:  Cancelar folio.", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            If Respuesta = MsgBoxResult.Yes Then
                Imprimir_FolioCancelado()

                ' Borrar_Cuenta has no Catch, so a failure there, such as the rethrown INSERT from
                ' Grabar_Cta, leaves this handler before the receivables delete, the alert and the
                ' audit entry.
                Borrar_Cuenta()

                ' The receivables document is removed only when the receivables database is
                ' connected.
                If mCnxBdCxc = 1 Then
                    Borrar_Cxc()
                End If

                ' The 54th character of mVecPdv decides whether an alert is sent for the
                ' cancellation.
                If Mid(mVecPdv, 54, 1) = "1" Then
                    Enviar_Alerta()
                End If

                ' "B" is the type written with this audit entry, the same one Borrar_Cxc uses for
                ' its own entry.
                strTipo = "B"
                strActividad = "Fué cancelado el folio " & strFolTxt
                Registra_seguridad()

                Beep()
                MessageBox.Show("El folio  " & strFolTxt & "  fué cancelado.", "FOLIO  CANCELADO", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Reloads the closed-accounts grid after the deletions and reselects its first
                ' row.
                Exhibe_CtasCerradas()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the first row of strRfc from the billing database: column 0 is the invoice number, 1
    ''' the RFC, 2 the date and 25 the client key. Any unreadable field falls back to 0, "" or Now.
    ''' bolFac becomes True only when a row was read or an error occurred.
    ''' </summary>
    Private Sub Leer_Fac()
        bolFac = False
        strRfcF = ""
        strCliF = ""
        strFecF = ""
        Try
            cnnBDRfc.ConnectionString = modstrcnnBDRfc
            cnnBDRfc.Open()

            cmdRfc = New SqlCommand(strRfc, cnnBDRfc)
            dapRfc.SelectCommand = New SqlCommand(strRfc, cnnBDRfc)

            darRfc = cmdRfc.ExecuteReader

            If darRfc.Read Then
                If darRfc.HasRows Then
                    Try
                        intFac = darRfc.GetInt32(0)
                    Catch ex As Exception
                        intFac = 0
                    End Try
                    ' Pads the invoice number to 8 digits, e.g. 57 gives "00000057"; an unreadable
                    ' number gives "00000000".
                    strFacF = StrDup(8 - Len(intFac.ToString), "0") & intFac.ToString
                    Try
                        strRfcF = darRfc.GetString(1).Trim
                    Catch ex As Exception
                        strRfcF = ""
                    End Try
                    Try
                        strCliF = darRfc.GetString(25).Trim
                    Catch ex As Exception

                        strCliF = ""
                    End Try

                    ' Runs while darRfc is still open, but Leer_Cli uses its own connection
                    ' object, so its reader does not share this connection. It resets strNomF and
                    ' fills it from strCliF.
                    Leer_Cli()

                    Try
                        datFecF = darRfc.GetDateTime(2)
                    Catch ex As Exception
                        datFecF = Now
                    End Try
                    strFecF = datFecF.ToShortDateString

                    bolFac = True
                End If
            End If

        Catch ex As Exception
            ' Fails closed: a connection or query error counts as invoiced, so the caller refuses
            ' the cancellation.
            bolFac = True
            MessageBox.Show(ex.Message.ToString())
        Finally
            ' The same connection object is closed and disposed after every lookup, which is why
            ' each call assigns ConnectionString again before Open.
            cmdRfc.Dispose()
            dapRfc.Dispose()
            If darRfc IsNot Nothing Then darRfc.Close()
            cnnBDRfc.Close()
            cnnBDRfc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Checks the global-invoice view vwTkt by ticket number. Column 6 is the invoice number, 2 the
    ''' date, 3 the RFC, 4 the client key and 5 the name, so no separate client lookup is needed.
    ''' Errors block cancellation exactly as in Leer_Fac.
    ''' </summary>
    Private Sub Leer_Tkt()
        bolFac = False
        strRfcF = ""
        strFecF = ""
        Try

            cnnBDRfc.ConnectionString = modstrcnnBDRfc
            cnnBDRfc.Open()

            strRfc = "SELECT * FROM vwTkt WHERE aTkt = " & PreparaStr(intFolio)
            cmdRfc = New SqlCommand(strRfc, cnnBDRfc)
            dapRfc.SelectCommand = New SqlCommand(strRfc, cnnBDRfc)

            darRfc = cmdRfc.ExecuteReader

            If darRfc.Read Then
                If darRfc.HasRows Then
                    Try
                        intFac = darRfc.GetInt32(6)
                    Catch ex As Exception
                        intFac = 0
                    End Try
                    strFacF = StrDup(8 - Len(intFac.ToString), "0") & intFac.ToString
                    Try
                        datFecF = darRfc.GetDateTime(2)
                    Catch ex As Exception
                        datFecF = Now
                    End Try
                    strFecF = datFecF.ToShortDateString

                    Try
                        strRfcF = darRfc.GetString(3).Trim
                    Catch ex As Exception
                        strRfcF = ""
                    End Try
                    Try
                        strCliF = darRfc.GetString(4).Trim
                    Catch ex As Exception
                        strCliF = ""
                    End Try

                    Try
                        strNomF = darRfc.GetString(5).Trim
                    Catch ex As Exception
                        strNomF = ""
                    End Try
                    bolFac = True
                End If
            End If

        Catch ex As Exception
            bolFac = True
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdRfc.Dispose()
            dapRfc.Dispose()
            If darRfc IsNot Nothing Then darRfc.Close()
            cnnBDRfc.Close()
            cnnBDRfc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the client name (column 3) in rfcClientes by strCliF, using the billing connection
    ''' string. Errors only show a message and leave strNomF empty; they never change bolFac.
    ''' </summary>
    Private Sub Leer_Cli()
        strNomF = ""
        Try
            cnnBDCli.ConnectionString = modstrcnnBDRfc
            cnnBDCli.Open()

            strCli = "SELECT * FROM rfcClientes WHERE rfcClientes_Cli = " & PreparaStr(strCliF)
            cmdCli = New SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)

            darCli = cmdCli.ExecuteReader

            If darCli.Read Then
                If darCli.HasRows Then
                    Try
                        strNomF = darCli.GetString(3).Trim
                    Catch ex As Exception
                        strNomF = ""
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub

    Private Sub Borrar_Cxc()

        ' The receivables document key is the folio text padded to 8 characters, e.g. "1234" gives
        ' "00001234".
        strClave = StrDup(8 - Len(strFolTxt), "0") & strFolTxt

        cnnBDCxc.ConnectionString = modstrcnnBDCxc
        ' The Open sits outside both Try blocks, so a connection failure propagates to the caller.
        ' No delete runs and no audit entry is written.
        cnnBDCxc.Open()

        Try

            ' Statements run through strDatos and Actualiza_datosCxc; the DeleteCommand assigned
            ' to dapDoc is only disposed afterwards.
            strDoc = "DELETE CxcDoc WHERE CxcDoc_Doc = " & PreparaStr(strClave) & " AND CxcDoc_Cli = " & PreparaStr(strNumCli)
            dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDCxc)

            strDatos = strDoc

            Actualiza_datosCxc()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapDoc.Dispose()
        End Try

        ' The detail delete has its own Try, so it is still attempted when the document delete
        ' fails.
        Try

            strDoc = "DELETE CxcCdx WHERE CxcCdx_Doc = " & PreparaStr(strClave) & " AND CxcCdx_Cli = " & PreparaStr(strNumCli)
            dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDCxc)

            strDatos = strDoc

            Actualiza_datosCxc()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapDoc.Dispose()
        End Try

        cnnBDCxc.Close()
        cnnBDCxc.Dispose()

        strTipo = "B"
        ' decImp, datFec and strNomCli are not set in this routine; the audit text uses whatever
        ' values the form already holds.
        strActividad = "Baja Cxc. Documento: " & strClave & " " & Format(decImp, "#,##0.00").ToString & " " & datFec.ToShortDateString & ",  Cliente: " & strNumCli & " " & strNomCli
        Registra_seguridad()

        Beep()

    End Sub

    ''' <summary>
    ''' Marks the accounting policy lines keyed by strClavePol as cancelled instead of deleting
    ''' them. Their name and description become the spaced text and their debit and credit become 0,
    ''' so the rows stay but carry no amounts.
    ''' </summary>
    Private Sub Proceso_BorrarPoliza()

        strDoc = "UPDATE CntCdx SET CntCdx_Nom = " & PreparaStr("C A N C E L A D O") & " ,CntCdx_Des = " & PreparaStr("C A N C E L A D O") & " ,CntCdx_Deb = " & PreparaStr(0) & " ,CntCdx_Hab = " & PreparaStr(0) & " WHERE CntCdx_Clave = " & PreparaStr(strClavePol)
        dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDCnt)

        strDatos = strDoc

        Actualiza_datosCnt()

        dapDoc.Dispose()

    End Sub

    ''' <summary>
    ''' Runs strDatos on the accounting database. Errors are shown and swallowed, so the caller
    ''' continues as if the update succeeded.
    ''' </summary>
    Private Sub Actualiza_datosCnt()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)

            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Callers must set strTipo and strActividad before calling; the user number and name come from
    ''' the module-level login values.
    ''' </summary>
    Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()

    End Sub

    Private Sub Exhibe_CtasCerradas()
        ' Lists accounts with aStaAbi "1", leaving out rows whose aFolTxt is any of the five
        ' listed markers, ordered by aFol.
        strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & "  AND NOT (aFolTxt = " & PreparaStr("EntEfe") & "  OR aFolTxt = " & PreparaStr("SalEfe") & "  OR aFolTxt = " & PreparaStr("Cancel") & "  OR aFolTxt = " & PreparaStr("Certif") & "  OR aFolTxt = " & PreparaStr("Certific") & ") ORDER BY aFol"

        Exhibe_Ctas()
        Ordenar_ColumnasCta()
        Try
            ' With an empty grid, RowCount - 1 is -1 and the assignment throws. The empty Catch
            ' ignores it, as it does when Rows(0) does not exist.
            grdCta.FirstDisplayedScrollingRowIndex = grdCta.RowCount - 1
        Catch ex As Exception

        End Try

        Asignar_PrmGrdCta()
        Try
            grdCta.Rows(0).Selected = True
        Catch ex As Exception

        End Try

        Exhibe_Nota()

    End Sub

    ''' <summary>
    ''' The order is fixed: the row is written to PdvCtaCer first, then Leer_Ptr, the cardex and
    ''' payment records run, and only then are the deletes keyed on intPtr. There is no Catch, so
    ''' any exception propagates after Finally closes the connection.
    ''' </summary>
    Private Sub Borrar_Cuenta()
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()
        Try

            Grabar_Cta()

            Leer_Ptr()
            Registrar_Cardex()
            Registar_Pago()

            ' The header row is matched by PdvCta_Con, while the detail and payment deletes below
            ' match their Ptr columns on the same intPtr.
            strCta = "DELETE PdvCta WHERE PdvCta_Con = " & PreparaStr(intPtr)
            dapCta.DeleteCommand = New SqlCommand(strCta, cnnBDCta)

            strDatos = strCta

            Actualiza_datos()

            strMsgLog = "Cuentas cerradas Borra cuenta Ptr:" & mPtr.ToString & "  Cta:" & mCta & "  Pos:" & mPos
            Grabar_ErrLog()

            strCta = "DELETE PdvCdx WHERE PdvCdx_Ptr = " & PreparaStr(intPtr)
            dapCta.DeleteCommand = New SqlCommand(strCta, cnnBDCta)

            strDatos = strCta

            Actualiza_datos()

            strCta = "DELETE PdvPag WHERE PdvPag_Ptr = " & PreparaStr(intPtr)
            dapCta.DeleteCommand = New SqlCommand(strCta, cnnBDCta)

            strDatos = strCta

            Actualiza_datos()

        Finally
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Exhibe_Cta2 loads the account into davCta2, and Verificar_Cta normalises it and builds
    ''' strFechaG before the INSERT is assembled.
    ''' </summary>
    Private Sub Grabar_Cta()

        Exhibe_Cta2()
        Verificar_Cta()

        ' Any exception here is thrown on, as Actualiza_datos does, so Borrar_Cuenta stops before
        ' it deletes an account whose copy was not written.
        Try

            ' The insert takes columns 1 to 43 of the first row in order, with column 2 replaced
            ' by the formatted strFechaG; column 0 is not copied. The 43 values must match the
            ' column order of PdvCtaCer.
            strCta = "INSERT INTO PdvCtaCer VALUES (" _
            & PreparaStr(davCta2(0)(1)) & "," _
            & PreparaStr(strFechaG) & "," _
            & PreparaStr(davCta2(0)(3)) & "," _
            & PreparaStr(davCta2(0)(4)) & "," _
            & PreparaStr(davCta2(0)(5)) & "," _
            & PreparaStr(davCta2(0)(6)) & "," _
            & PreparaStr(davCta2(0)(7)) & "," _
            & PreparaStr(davCta2(0)(8)) & "," _
            & PreparaStr(davCta2(0)(9)) & "," _
            & PreparaStr(davCta2(0)(10)) & "," _
            & PreparaStr(davCta2(0)(11)) & "," _
            & PreparaStr(davCta2(0)(12)) & "," _
            & PreparaStr(davCta2(0)(13)) & "," _
            & PreparaStr(davCta2(0)(14)) & "," _
            & PreparaStr(davCta2(0)(15)) & "," _
            & PreparaStr(davCta2(0)(16)) & "," _
            & PreparaStr(davCta2(0)(17)) & "," _
            & PreparaStr(davCta2(0)(18)) & "," _
            & PreparaStr(davCta2(0)(19)) & "," _
            & PreparaStr(davCta2(0)(20)) & "," _
            & PreparaStr(davCta2(0)(21)) & "," _
            & PreparaStr(davCta2(0)(22)) & "," _
            & PreparaStr(davCta2(0)(23)) & "," _
            & PreparaStr(davCta2(0)(24)) & "," _
            & PreparaStr(davCta2(0)(25)) & "," _
            & PreparaStr(davCta2(0)(26)) & "," _
            & PreparaStr(davCta2(0)(27)) & "," _
            & PreparaStr(davCta2(0)(28)) & "," _
            & PreparaStr(davCta2(0)(29)) & "," _
            & PreparaStr(davCta2(0)(30)) & "," _
            & PreparaStr(davCta2(0)(31)) & "," _
            & PreparaStr(davCta2(0)(32)) & "," _
            & PreparaStr(davCta2(0)(33)) & "," _
            & PreparaStr(davCta2(0)(34)) & "," _
            & PreparaStr(davCta2(0)(35)) & "," _
            & PreparaStr(davCta2(0)(36)) & "," _
            & PreparaStr(davCta2(0)(37)) & "," _
            & PreparaStr(davCta2(0)(38)) & "," _
            & PreparaStr(davCta2(0)(39)) & "," _
            & PreparaStr(davCta2(0)(40)) & "," _
            & PreparaStr(davCta2(0)(41)) & "," _
            & PreparaStr(davCta2(0)(42)) & "," _
            & PreparaStr(davCta2(0)(43)) & ")"

            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)

            strDatos = strCta

            Actualiza_datos()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Coerces every column 1 to 43 of the first davCta2 row by type: text columns become strings,
    ''' the second group integers, the third decimals. A value that cannot convert, such as DBNull,
    ''' becomes "", 0 or 0, so the INSERT never receives a null.
    ''' </summary>
    Private Sub Verificar_Cta()
        For intJ = 1 To 43
            Select Case intJ
                Case 1, 3, 4, 7, 8, 9, 14, 16, 17, 18, 20, 22, 23, 34, 38, 39, 40
                    Try
                        strX = davCta2(0)(intJ)
                    Catch ex As Exception
                        strX = ""
                    End Try
                    davCta2(0)(intJ) = strX
                Case 5, 6, 15, 19, 21, 35, 36, 37
                    Try
                        intX = davCta2(0)(intJ)
                    Catch ex As Exception
                        intX = 0
                    End Try
                    davCta2(0)(intJ) = intX
                Case 10, 11, 12, 13, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 42, 43
                    Try
                        decX = davCta2(0)(intJ)
                    Catch ex As Exception
                        decX = 0
                    End Try
                    davCta2(0)(intJ) = decX
                Case 2
                    Try
                        ' Column 2 is not rewritten in the row; it becomes strFechaG in "yyyyMMdd
                        ' HH:mm:ss" form, and the current time is used when it cannot be
                        ' formatted.
                        strFechaG = Format(davCta2(0)(intJ), "yyyyMMdd HH:mm:ss").ToString
                    Catch ex As Exception
                        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                    End Try
                Case 41
                    ' Column 41 is always replaced with mEmp, whatever the loaded row held.
                    davCta2(0)(intJ) = mEmp
            End Select
        Next
    End Sub

End Class
