' Exports the cancellations and corrections reports to PDF, loads query results into views,
' removes a payment chosen in the payments grid, picks long or short item names from catalog
' flags, checks the account row for the current ticket, drives EvoPayments pin-pad sale, cancel,
' reprint and setup, and chains the web registration steps. Routines share form-level fields
' rather than parameters: one sets strPath1, datTabla, intCon, strPluX, strSegPP or mPtr and
' another reads them. Errors are reported by filling strMsgLog and then calling Grabar_ErrLog. Web
' registration runs its three steps in order and stops at the first that sets bolErrWeb.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region
#Region "Reportes"

    ''' <summary>
    ''' Builds the cancellations report: rows from modDataViewCan feed the "MotCan" subreport and
    ''' rows from modDataView feed the main report. The header parameters come from form fields. Any
    ''' failure is logged with the exception message, and the report object is closed and disposed
    ''' whatever happens.
    ''' </summary>
    Private Sub Crear_Pdf17()
        Dim rep17 As cyrAudCan = Nothing
        Try
            rep17 = New cyrAudCan
            strRepPos = "17_Cancelaciones"
            ' The first two characters of the current directory give the drive, so with "C:\Pos"
            ' as the current directory the file is
            ' "C:\SybeDex\Pdv\Pdf\Reps\17_Cancelaciones.pdf".
            strPath1 = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Pdf\Reps\" + strRepPos + ".pdf"
            ' Any earlier copy is deleted first, so after a failed export no PDF from a previous
            ' run is left at this path.
            If System.IO.File.Exists(strPath1) Then System.IO.File.Delete(strPath1)

            ' ToTable copies the view's current rows into a new table. datTabla is reused, so the
            ' subreport's source is set before the variable is overwritten for the main report.
            datTabla = modDataViewCan.ToTable
            rep17.Subreports("MotCan").SetDataSource(datTabla)
            datTabla = modDataView.ToTable
            rep17.SetDataSource(datTabla)
            rep17.SetParameterValue("NombreEmpresa", mNomEmp)
            rep17.SetParameterValue("Titulo", "17  CANCELACIONES")
            rep17.SetParameterValue("Tarjeta", mEmp + " " + mNomEmpL)
            ' With mPos "3" and mLoc "1" the terminal text is "t3  L1".
            rep17.SetParameterValue("Terminal", "t" + mPos + "  L" + mLoc)
            rep17.SetParameterValue("Sucursal", mNomSuc)
            rep17.SetParameterValue("FechaVenta", "Ventas del día " + mdatFecVta.ToShortDateString)

            rep17.PrintOptions.PrinterName = mNomImpNot
            rep17.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strPath1)
        Catch ex As Exception
            strMsgLog = "No se generó el reporte 17_Cancelaciones  " + ex.Message
            Grabar_ErrLog()
        Finally
            ' rep17 stays Nothing if the constructor threw, so the check keeps Close from running
            ' on an object that was never created.
            If Not rep17 Is Nothing Then
                rep17.Close()
                rep17.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Crear_Pdf17, with a single data source from modDataView and no subreport.
    ''' </summary>
    Private Sub Crear_Pdf47()
        Dim rep47 As cyrCor = Nothing
        Try
            rep47 = New cyrCor
            strRepPos = "47_Correcciones"
            strPath1 = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Pdf\Reps\" + strRepPos + ".pdf"
            If System.IO.File.Exists(strPath1) Then System.IO.File.Delete(strPath1)

            datTabla = modDataView.ToTable
            rep47.SetDataSource(datTabla)
            rep47.SetParameterValue("NombreEmpresa", mNomEmp)
            rep47.SetParameterValue("Titulo", "47 CORRECCIONES")
            rep47.SetParameterValue("Tarjeta", mEmp + " " + mNomEmpL)
            rep47.SetParameterValue("Terminal", "t" + mPos + "  L" + mLoc)
            rep47.SetParameterValue("Sucursal", mNomSuc)
            rep47.SetParameterValue("FechaVenta", "Ventas del día " + mdatFecVta.ToShortDateString)
            rep47.PrintOptions.PrinterName = mNomImpNot
            rep47.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strPath1)
        Catch ex As Exception
            strMsgLog = "No se generó el reporte 47_Correcciones  " + ex.Message
            Grabar_ErrLog()
        Finally
            If Not rep47 Is Nothing Then
                rep47.Close()
                rep47.Dispose()
            End If
        End Try
    End Sub
#End Region
#Region "Rutinas"

    ''' <summary>
    ''' Runs the SQL in strCdxC on a new connection and fills table "tabCdxC". It keeps that table
    ''' in datCdxC and its default view in davCdxC. The connection is closed in Finally even when
    ''' the query fails.
    ''' </summary>
    Private Sub Exhibe_CdxC()

        Try
            cnnBDCdxC.ConnectionString = modstrcnnBDPdv
            cnnBDCdxC.Open()

            dapCdxC.SelectCommand = New SqlCommand(strCdxC, cnnBDCdxC)
            dasCdxC = New DataSet
            dapCdxC.Fill(dasCdxC, "tabCdxC")
            datCdxC = dasCdxC.Tables("tabCdxC")
            If Not dasCdxC Is Nothing Then
                davCdxC = New DataView
                davCdxC = dasCdxC.Tables("tabCdxC").DefaultView
            End If
        Catch ex As Exception
            ' The log keeps the query text and the full exception text, so a failing statement can
            ' be seen as it was sent.
            strMsgLog = "Exhibe_CdxC: " & strCdxC & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            dapCdxC.Dispose()
            dasCdxC.Dispose()
            cnnBDCdxC.Close()
            cnnBDCdxC.Dispose()
        End Try
    End Sub

#End Region
#Region "Evento Click"

    ''' <summary>
    ''' Asks for confirmation, then removes the current payment row from davCdx2. A payment that was
    ''' already stored (aStaEnv not empty) is also deleted from PdvPag. A payment marked "s" also
    ''' has a correction written.
    ''' </summary>
    Private Sub grdCdx2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx2.Click
        ' CurrentRowIndex is -1 when the grid has no current row, so a click on an empty grid does
        ' nothing.
        If grdCdx2.CurrentRowIndex <> -1 Then
            grdCdx2.Select(grdCdx2.CurrentRowIndex)

            mMsg1 = "¿ Desea cancelar el pago ?"
            mMsg1Aut = "CONFIRMAR  CANCELACION"
            Exhibir_Confirmacion()
            ' Only a result of 1 from Exhibir_Confirmacion goes on with the cancellation.
            If mintBtnRes = 1 Then
                Try
                    Try
                        ' A payment not yet stored has no aCon. intCon is then 0, which no stored
                        ' payment has, so Borrar_Pago never deletes by an earlier click's value.
                        intCon = CInt(davCdx2(grdCdx2.CurrentRowIndex)("aCon"))
                    Catch ex As Exception
                        intCon = 0
                    End Try
                    ' aStaEnv and aPlu are read before the row is deleted, because the values are
                    ' no longer reachable through the view afterwards.
                    strStaEnv = CStr(davCdx2(grdCdx2.CurrentRowIndex)("aStaEnv"))
                    strPluX = CStr(davCdx2(grdCdx2.CurrentRowIndex)("aPlu"))

                    davCdx2.Delete(grdCdx2.CurrentRowIndex)

                    ' Only the first three characters of the PLU decide the case, so "929001" is
                    ' handled as "929".
                    Select Case Mid(strPluX, 1, 3)
                        Case "929"
                            bol929 = False

                        Case "943"
                            Recalcular_PropInc()
                            bol943 = False
                    End Select
                    ' An empty aStaEnv means the payment exists only in the grid, so removing the
                    ' view row is all that is needed.
                    If strStaEnv <> "" Then
                        Borrar_Pago()
                        Exhibe_Pagos()
                        If Mid(strPluX, 1, 3) = "929" Then
                            ' bolCan929 is set only when a stored "929" payment was removed, not
                            ' when one existed only in the grid.
                            bolCan929 = True
                        End If
                    End If
                    ' Totals are recomputed after the delete, so they no longer include the
                    ' removed payment.
                    Calcular_TotalPagos()
                    Recalcular_Totales()
                    ' This block runs after Recalcular_Totales. The zeroed lblTotPro and decPro929
                    ' are therefore the last values written before Exhibir_Totales shows them.
                    Select Case Mid(strPluX, 1, 3)
                        Case "929"
                            lblTotPro.Text = "0.00"
                            decPro929 = 0
                            bol929 = False
                            Exhibir_Totales()

                        Case "943"
                            bol943 = False
                            Exhibir_Totales()
                    End Select
                    ' Only status "s" leads to Grabar_Correccion. It runs on a cnnBDTkn connection
                    ' opened just for it.
                    If strStaEnv = "s" Then
                        cnnBDTkn.ConnectionString = modstrcnnBDPdv
                        cnnBDTkn.Open()
                        Grabar_Correccion()
                        cnnBDTkn.Close()
                        cnnBDTkn.Dispose()
                    End If

                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

#End Region
#Region "Rutinas"

    ''' <summary>
    ''' Builds a DELETE for the PdvPag row whose PdvPag_Con equals intCon and hands the statement
    ''' text to Actualiza_datos through strDatos. With intCon 57 the key part is PreparaStr("57").
    ''' </summary>
    Private Sub Borrar_Pago()

        Try
            strIns = "DELETE PdvPag WHERE PdvPag_Con = " + PreparaStr(CStr(intCon))
            dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDCta)

            strDatos = strIns
            Actualiza_datos()
            Beep()
        Catch ex As Exception

        Finally
            dapIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' mTip counts from 1 while the view counts from 0, so mTip 1 reads row 0. An out-of-range
    ''' index or an unreadable aDes gives an empty name.
    ''' </summary>
    Private Sub Asignar_mNomTip()
        Try
            mNomTip = mdavTpo(mTip - 1)("aDes").Trim
        Catch ex As Exception
            mNomTip = ""
        End Try
    End Sub

    ''' <summary>
    ''' For each catalog row, aNomL is replaced by aNomC when character 22, 30, 40, 41 or 102 of
    ''' aVec is "1", or when aCve starts with "888". Otherwise aNomL is written back unchanged. Mid
    ''' counts from 1 and returns "" past the end, so a shorter aVec never matches those positions.
    ''' A failing row is skipped and the loop goes on.
    ''' </summary>
    Private Sub Reasignar_NombreLargo()

        For intZ = 0 To davCat.Count - 1
            Try
                If Mid(CStr(davCat(intZ)("aVec")), 22, 1) = "1" Or Mid(davCat(intZ)("aVec"), 30, 1) = "1" Or Mid(davCat(intZ)("aVec"), 40, 1) = "1" Or
                    Mid(davCat(intZ)("aVec"), 41, 1) = "1" Or Mid(davCat(intZ)("aCve"), 1, 3) = "888" Or Mid(davCat(intZ)("aVec"), 102, 1) = "1" Then
                    'Largo
                    davCat(intZ)("aNomL") = davCat(intZ)("aNomC")
                Else
                    'Corto
                    davCat(intZ)("aNomL") = davCat(intZ)("aNomL")
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' For each line in davCdx3, finds the first catalog row whose aCve equals the line's aPlu. It
    ''' copies the long name (aNomC) or the short name (aNomL) into the line, using the same flags
    ''' as Reasignar_NombreLargo but without position 102.
    ''' </summary>
    Private Sub Reasignar_Nombrelargo2()

        Try
            For intZ = 0 To davCdx3.Count - 1
                Try
                    strPluX = davCdx3(intZ)("aPlu")
                Catch ex As Exception
                    strPluX = ""
                End Try
                If strPluX <> "" Then
                    For intC = 0 To davCat.Count - 1
                        Try
                            If strPluX = davCat(intC)("aCve") Then
                                Try
                                    strVecPlu = CStr(davCat(intC)("aVec"))
                                Catch ex As Exception
                                    ' A vector of 200 zeros has no flag set, so a catalog row
                                    ' without a readable aVec gets the short name.
                                    strVecPlu = StrDup(200, "0")
                                End Try

                                Try
                                    If Mid(strVecPlu, 22, 1) = "1" Or Mid(strVecPlu, 30, 1) = "1" Or Mid(strVecPlu, 40, 1) = "1" Or
                                        Mid(strVecPlu, 41, 1) = "1" Or Mid(strPluX, 1, 3) = "888" Then
                                        'largo
                                        davCdx3(intZ)("aNomL") = davCat(intC)("aNomC")
                                    Else
                                        'corto
                                        davCdx3(intZ)("aNomL") = davCat(intC)("aNomL")
                                    End If
                                    ' Only the first matching catalog key is used for each line.
                                    Exit For
                                Catch ex As Exception
                                End Try
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' strStaAbi is reset to "0", and the account is read only when at least one line in davCdx has
    ''' aStaEnv other than "s". With no lines, or with every line sent, it stays "0".
    ''' </summary>
    Private Sub Leer_StaAbi()

        strStaAbi = "0"
        bolStaEnv = False
        For intK = 0 To davCdx.Count - 1
            If Not davCdx(intK)("aStaEnv") = "s" Then
                bolStaEnv = True
                Exit For
            End If
        Next
        If bolStaEnv Then
            Leer_CtaAbi()
        End If
    End Sub

    ''' <summary>
    ''' Reads the PdvCta row keyed by mPtr. strStaAbi takes column ordinal 23 of SELECT *, so it
    ''' depends on the table's column order. A missing or non-string value gives "0". bolExisteCta
    ''' is only ever set True here, never reset.
    ''' </summary>
    Private Sub Leer_CtaAbi()

        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()

            strCta = "SELECT * FROM PdvCta WHERE PdvCta_Con = " + PreparaStr(CStr(mPtr))

            cmdCta = New SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader

            If darCta.HasRows Then

                If darCta.Read Then

                    Try
                        strStaAbi = darCta.GetString(23)
                    Catch ex As Exception
                        strStaAbi = "0"
                    End Try
                    bolExisteCta = True
                End If
            End If
        Catch ex As Exception

        Finally
            If Not cmdCta Is Nothing Then cmdCta.Dispose()
            dapCta.Dispose()
            If Not darCta Is Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' bolExisteCta is cleared before the query, so a missing row or a failed query both leave it
    ''' False.
    ''' </summary>
    Private Sub Leer_ExisteCta()

        Try

            bolExisteCta = False

            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()

            strCta = "SELECT * FROM PdvCta WHERE PdvCta_Con = " + PreparaStr(CStr(mPtr))

            cmdCta = New SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader

            If darCta.HasRows Then

                If darCta.Read Then

                    bolExisteCta = True
                End If
            End If
        Catch ex As Exception

        Finally
            If Not cmdCta Is Nothing Then cmdCta.Dispose()
            dapCta.Dispose()
            If Not darCta Is Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the terminal's EvoPayments settings and runs a sale for decPagPP and decProPP.
    ''' Response code -1 marks the pin-pad as authorized and clears mCodBco. Code 6 offers a retry.
    ''' Any other code goes into mCodBco, for example code 5 gives "5  " followed by the host
    ''' message. The folio update and the fii, ctls and signature fields are then stored.
    ''' </summary>
    Public Sub VentaEvoPayment()
        EvoPayments.ConfiguracionEvoPayments = EvoPayments.EvoPaymentsLeerConfiguracionBDPdv(mPos)
        ' CancelacionEvoPayment and ReimpresionEvoPayment convert strSegPP with CLng, so it has to
        ' hold digits.
        strSegPP = "1"

        Dim respuesta As EvoPaymentRespuestaTransaccion = EvoPayments.EvoPaymentsVenta(decPagPP, decProPP, mPos, mEmp, mCta, mPtr,
                                                                           "", "")

        If respuesta.trn_internal_respcode = -1 Then

            bolAutPinPad = True
            mCodBco = ""

        ElseIf respuesta.trn_internal_respcode = 6 Then

            Dim resp As Integer = System.Windows.Forms.MessageBox.Show("Tiempo de espera excedido, quiere reintentar ?",
                                                          "Inserte bien su tarjeta.", MessageBoxButtons.YesNo,
                                                          MessageBoxIcon.Exclamation)
            ' 6 is the value of DialogResult.Yes. The retry calls the method again and returns, so
            ' the code below runs only once, in the innermost call.
            If resp = 6 Then
                ' Answering No falls through: bolAutPinPad and mCodBco keep their earlier values
                ' while the folio update and response fields still run.
                VentaEvoPayment()
                Return
            End If
        Else
            Try
                mCodBco = CStr(respuesta.trn_internal_respcode) + "  " + respuesta.trn_msg_host
            Catch ex As Exception
                mCodBco = ""
            End Try
        End If
        ' CInt needs mstrFolio to hold a whole number. Otherwise the conversion throws here.
        EvoPayments.EvoPaymentsActualizaFolioTransaccionBDPdv(mPtr, CInt(mstrFolio))
        Static aleatorio As New Random()
        Dim x As Integer = aleatorio.Next(1, 99999)
        Dim y As Integer = aleatorio.Next(1, 99)
        Dim z As Integer = aleatorio.Next(1, 9999)

        strFII = respuesta.fii
        strCtls = respuesta.ctlsString
        strFirma = respuesta.firma
    End Sub

    Public Sub CancelacionEvoPayment()
        ' Cancels the transaction numbered by strSegPP. The code and host message are shown
        ' whether it succeeds or fails.
        Dim respuesta As EvoPaymentRespuestaTransaccion = EvoPayments.EvoPaymentsCancelacion(CLng(strSegPP), mPos, mEmp)

        If respuesta.trn_internal_respcode = "-1" Then
            MsgBox("Cancelacion realizada correctamente." + vbCrLf + vbCrLf + "Codigo: " +
                   CStr(respuesta.trn_internal_respcode) + vbCrLf + vbCrLf + "Msg: " + respuesta.trn_msg_host)
        Else
            MsgBox("Error en cancelacion." + vbCrLf + vbCrLf + "Codigo: " + CStr(respuesta.trn_internal_respcode) +
                   vbCrLf + vbCrLf + "Msg: " + respuesta.trn_msg_host)
        End If


    End Sub

    Public Sub ReimpresionEvoPayment()
        ' On success the message also shows trn_string_respuesta, the text returned for the
        ' reprinted transaction.
        Dim respuesta As EvoPaymentRespuestaTransaccion = EvoPayments.EvoPaymentsReimpresion(CLng(strSegPP), mPos, mEmp)

        If respuesta.trn_internal_respcode = "-1" Then
            MsgBox("Reimpresion de transaccion." + vbCrLf + vbCrLf + "Codigo: " +
                   CStr(respuesta.trn_internal_respcode) + vbCrLf + vbCrLf + "Msg: " + respuesta.trn_msg_host + vbCrLf +
                   vbCrLf + respuesta.trn_string_respuesta)
        Else
            MsgBox("Error en Reimpresion." + vbCrLf + vbCrLf + "Codigo: " + CStr(respuesta.trn_internal_respcode) +
                   vbCrLf + vbCrLf + "Msg: " + respuesta.trn_msg_host)
        End If

    End Sub

    ''' <summary>
    ''' Loads the terminal's settings and then initializes the pin-pad. The confirmation is shown
    ''' without checking the response.
    ''' </summary>
    Public Sub InicializacionPinPad()
        EvoPayments.ConfiguracionEvoPayments = EvoPayments.EvoPaymentsLeerConfiguracionBDPdv(mPos)
        Dim respuesta As EvoPaymentsRespuestaPinpad = EvoPayments.EvoPaymentsInicializarPinpadStunnel(mPos, mEmp, False)
        MessageBox.Show("Pin Pad inicializado.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Asterisk,
                        MessageBoxDefaultButton.Button1)
    End Sub
#End Region
#Region "Web Service Registrar"

    ''' <summary>
    ''' Sets strIvaInc from character 38 of mVecPdv ("1" there means prices exclude VAT). It then
    ''' runs accounts, transactions and table updates in that order, each only if the previous step
    ''' left bolErrWeb False. Any failure is logged once through Grabar_ErrorTkt.
    ''' </summary>
    Private Sub Registrar_Web()
        If Mid(mVecPdv, 38, 1) = "1" Then
            strIvaInc = "0" 'precios de productos no incluyen iva
        Else
            strIvaInc = "1" 'precios de productos si incluyen iva
        End If
        decPorIva = mPorIva
        strFecOG = strFechaG
        ' strFechaG holds today's date as eight digits, year then month then day, while the steps
        ' run. The earlier value is kept in strFecOG.
        strFechaG = Format(Today.Date, "yyyyMMdd")
        bolErrWeb = False

        Registrar_CuentasPdv()

        If Not bolErrWeb Then
            Registrar_TransaccionesPdv()
            If Not bolErrWeb Then
                Actualizar_Tablas()
                If bolErrWeb Then
                    Grabar_ErrorTkt()
                End If
            Else
                Grabar_ErrorTkt()
            End If
        Else
            Grabar_ErrorTkt()
        End If
        ' The caller's strFechaG is restored whether or not a step failed.
        strFechaG = strFecOG
    End Sub


    Private Sub Grabar_ErrorTkt()
        ' The log line identifies the ticket, with the subtotal formatted so that 1234.5 shows as
        ' "1,234.50".
        strMsgLog = "No grabó ticket en Web  Ptr:" + mPtr.ToString + "  Folio:" + mstrFolio + "  Cuenta:" + mCta +
                    "  Pos:" + mPos + "  Sub:" + Format(mdecTotCta, "#,##0.00").ToString
        Grabar_ErrLog()
    End Sub

#End Region

End Class
