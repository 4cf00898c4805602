Imports System.Data.SqlClient
Imports System.Data
Imports System.Security.Cryptography
Imports System.Text
Imports ZXing
Imports CrystalDecisions.Shared

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    '******************************************************************************************************************************
    '******************************************************************************************************************************
    '******************************************  INICIO DECLARACION TABLA AUDITORIAS **********************************************
    '******************************************************************************************************************************
    '******************************************************************************************************************************
    '*** Declaracion de Objetos

    Private Sub Carga_Cancelaciones()
        strCdxC = "SELECT * FROM vwMca  ORDER BY aCve"
        Exhibe_CdxC()
        ' The reason codes must be captured before the second query, because Exhibe_CdxC replaces
        ' davCdxC with a new view on each call. Crear_Pdf17 feeds them to the MotCan subreport.
        modDataViewCan = davCdxC                                                                'Apunta en el DataViews de los codigos de cancelacion
        ' Only lines with aVod "V" and aMod "0" are listed, and a PLU starting with 889 is left
        ' out.
        strCdxC = "SELECT * FROM vwCdx WHERE aVod = " & PreparaStr("V") & " AND aMod = " & PreparaStr("0") & " AND NOT SUBSTRING(aPlu, 1, 3) = " & PreparaStr("889") & " ORDER BY aCve" 'Cancelaciones
        davCdxC = Nothing
        Exhibe_CdxC()
        modDataView = davCdxC
        Crear_Pdf17()
    End Sub

    Private Sub Carga_CortesiasYdescuentos()
        ' Only payment lines whose PLU starts with "94" are listed.
        strCdxC = "SELECT * FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & "ORDER BY aCon"
        davCdxC = Nothing
        Exhibe_CdxC()
        modDataView = davCdxC                                        'Apunta en el DataViews

        ''Cortesias y Descuentos
        Crear_Pdf16()
    End Sub

    Private Sub Carga_Correcciones()
        strCdxC = "SELECT * FROM vwCor "
        davCdxC = Nothing
        Exhibe_CdxC()
        modDataView = davCdxC                                        'Apunta en el DataViews

        ''Correcciones
        Crear_Pdf47()
    End Sub

    Private Sub Crear_Pdf16()
        Dim rptDoc As cyrAudDsc = Nothing
        Try
            rptDoc = New cyrAudDsc

            strRepPos = "16_CortesiasDescuentos"

            ' The drive is taken from the current directory. A current directory of "C:\Pdv" gives
            ' "C:\SybeDex\Pdv\Pdf\Reps\16_CortesiasDescuentos.pdf".
            strPath1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf\Reps\" & strRepPos & ".pdf"
            datTabla = modDataView.ToTable
            datTabla = modDataView.ToTable
            rptDoc.SetDataSource(datTabla)
            rptDoc.SetParameterValue("NombreEmpresa", mNomEmp)
            rptDoc.SetParameterValue("Titulo", "16  CORTESIAS Y DESCUENTOS")
            rptDoc.SetParameterValue("Tarjeta", mEmp & " " & mNomEmpL)
            rptDoc.SetParameterValue("Terminal", "t" & mPos & "  L" & mLoc)
            rptDoc.SetParameterValue("Sucursal", mNomSuc)
            rptDoc.SetParameterValue("FechaVenta", "Ventas del día " & mdatFecVta.ToShortDateString)

            rptDoc.PrintOptions.PrinterName = mNomImpNot                                        'Selección de impresora
            rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, strPath1)    'Ruta de destino del reporte
        Catch excError As Exception
            strMsgLog = "Crear_Pdf: " & strRepPos & " - " & excError.ToString
            Grabar_ErrLog()
        Finally
            If Not rptDoc Is Nothing Then
                rptDoc.Close()
                rptDoc.Dispose()
            End If
        End Try
    End Sub

    Private Sub Crear_Pdf17()
        Dim rptDoc As cyrAudCan = Nothing
        Try
            rptDoc = New cyrAudCan
            strRepPos = "17_Cancelaciones"

            ' Same folder rule as Crear_Pdf16, with file name 17_Cancelaciones.pdf.
            strPath1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf\Reps\" & strRepPos & ".pdf"
            ' The MotCan subreport takes the reason codes, and the main report takes the
            ' cancellation lines that were loaded second.
            datTabla = modDataViewCan.ToTable
            rptDoc.Subreports("MotCan").SetDataSource(datTabla)
            datTabla = modDataView.ToTable
            rptDoc.SetDataSource(datTabla)
            rptDoc.SetParameterValue("NombreEmpresa", mNomEmp)
            rptDoc.SetParameterValue("Titulo", "17  CANCELACIONES")
            rptDoc.SetParameterValue("Tarjeta", mEmp & " " & mNomEmpL)
            rptDoc.SetParameterValue("Terminal", "t" & mPos & "  L" & mLoc)
            rptDoc.SetParameterValue("Sucursal", mNomSuc)
            rptDoc.SetParameterValue("FechaVenta", "Ventas del día " & mdatFecVta.ToShortDateString)
            rptDoc.PrintOptions.PrinterName = mNomImpNot                                        'Selección de impresora
            rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, strPath1)    'Ruta de destino del reporte
        Catch excError As Exception
            strMsgLog = "Crear_Pdf: " & strRepPos & " - " & excError.ToString
            Grabar_ErrLog()
        Finally
            If Not rptDoc Is Nothing Then
                rptDoc.Close()
                rptDoc.Dispose()
            End If
        End Try
    End Sub

    Private Sub Crear_Pdf47()
        Dim rptDoc As cyrCor = Nothing
        Try
            rptDoc = New cyrCor
            strRepPos = "47_Correcciones"

            ' Same folder rule as Crear_Pdf16, with file name 47_Correcciones.pdf.
            strPath1 = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf\Reps\" & strRepPos & ".pdf"
            datTabla = modDataView.ToTable
            rptDoc.SetDataSource(datTabla)
            rptDoc.SetParameterValue("NombreEmpresa", mNomEmp)
            rptDoc.SetParameterValue("Titulo", "47 CORRECCIONES")
            rptDoc.SetParameterValue("Tarjeta", mEmp & " " & mNomEmpL)
            rptDoc.SetParameterValue("Terminal", "t" & mPos & "  L" & mLoc)
            rptDoc.SetParameterValue("Sucursal", mNomSuc)
            rptDoc.SetParameterValue("FechaVenta", "Ventas del día " & mdatFecVta.ToShortDateString)
            rptDoc.PrintOptions.PrinterName = mNomImpNot                                        'Selección de impresora
            rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, strPath1)    'Ruta de destino del reporte
        Catch excError As Exception
            strMsgLog = "Crear_Pdf: " & strRepPos & " - " & excError.ToString
            Grabar_ErrLog()
        Finally
            If Not rptDoc Is Nothing Then
                rptDoc.Close()
                rptDoc.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query held in strCdxC and leaves the result in davCdxC. If the query fails, davCdxC
    ''' keeps what it held before the call; the report loaders clear it first, so no old rows are
    ''' reported.
    ''' </summary>
    Private Sub Exhibe_CdxC()
        Try
            cnnBDCdxC.ConnectionString = modstrcnnBDPdv
            cnnBDCdxC.Open()                                              'Apertura de conexion a BD
            dapCdxC.SelectCommand = New SqlCommand(strCdxC, cnnBDCdxC)
            dasCdxC = New DataSet
            dapCdxC.Fill(dasCdxC, "tabCdxC")
            datCdxC = dasCdxC.Tables("tabCdxC")

            If Not dasCdxC Is Nothing Then
                davCdxC = New DataView                                   'Apunta en el DataViews
                davCdxC = dasCdxC.Tables("tabCdxC").DefaultView
            End If
        Catch excError As Exception
            'Excepcion

        Finally
            'Cancelar adaptadores, conexiones y limpiar el DataSet
            dapCdxC.Dispose()
            dasCdxC.Dispose()
            cnnBDCdxC.Close()
            cnnBDCdxC.Dispose()
        End Try

    End Sub

    Private Sub grdCdx2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx2.Click
        If grdCdx2.CurrentRowIndex <> -1 Then     'Regresa el indice del renglon actual
            grdCdx2.Select(grdCdx2.CurrentRowIndex) 'Si es diferente de -1, selecciona el elemento actual

            mMsg1 = "¿ Desea cancelar el pago ?"
            mMsg1Aut = "CONFIRMAR  CANCELACION"
            Exhibir_Confirmacion()
            If mintBtnRes = 1 Then
                Try
                    ' The three values are read before Delete because removing the row shifts the
                    ' view, so the same index would then point at the next row.
                    intCon = davCdx2.Item(grdCdx2.CurrentRowIndex)("aCon")
                    strStaEnv = davCdx2.Item(grdCdx2.CurrentRowIndex)("aStaEnv")
                    strPluX = davCdx2.Item(grdCdx2.CurrentRowIndex)("aPlu")
                    davCdx2.Delete(grdCdx2.CurrentRowIndex) 'Si esta seleccionado lo elimina

                    Select Case Mid(strPluX, 1, 3)
                        Case "929"
                            bol929 = False
                        Case "943"
                            ' Recalcular_PropInc runs while bol943 is still True; the flag is
                            ' cleared only afterwards.
                            Recalcular_PropInc()
                            bol943 = False
                        Case Else

                    End Select
                    ' Only a line with a non-empty aStaEnv was stored in PdvPag, so only such a
                    ' line is deleted from the database; a stored 929 line also sets bolCan929.
                    If Not strStaEnv = "" Then
                        Borrar_Pago()
                        If Mid(strPluX, 1, 3) = "929" Then
                            bolCan929 = True
                        End If
                    End If
                    ' Totals are recalculated after the row is gone, so the 929 and 943 resets
                    ' below show the new totals.
                    Calcular_TotalPagos()
                    Select Case Mid(strPluX, 1, 3)
                        Case "929"
                            lblTotPro.Text = "0.00"
                            decPro929 = 0
                            bol929 = False
                            Exhibir_Totales()
                        Case "943"
                            bol943 = False
                            Exhibir_Totales()
                        Case Else

                    End Select
                    ' A line already marked "s" also gets a correction record, written over its
                    ' own connection that is opened and closed just for this.
                    If strStaEnv = "s" Then
                        cnnBDTkn.ConnectionString = modstrcnnBDPdv
                        cnnBDTkn.Open()
                        Grabar_Correccion()
                        cnnBDTkn.Close()
                        cnnBDTkn.Dispose()
                    End If
                Catch excError As Exception          'Excepcion
                End Try
            End If
        End If
    End Sub

    Private Sub Borrar_Pago()
        Try
            ' Deletes by the aCon value of the grid row that was just removed, through cnnBDCta.
            strIns = "DELETE PdvPag WHERE PdvPag_Con = " & PreparaStr(CStr(intCon))
            dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDCta)
            strDatos = strIns
            'Módulo Actualiza datos en BD Cta
            Actualiza_datos()                         'Actualizacion de datos de la micro en Pdv
            Beep()
        Catch excError As Exception
            'Excepcion
        Finally
            dapIns.Dispose()
        End Try
    End Sub

    Private Sub Asignar_mNomTip()
        Try
            ' mTip counts from 1, so type 1 is row 0 of mdavTpo. An index out of range or a null
            ' description gives "".
            mNomTip = mdavTpo(mTip - 1)("aDes").Trim
        Catch excError As Exception
            mNomTip = ""
        End Try
    End Sub

    Private Sub Reasignar_NombreLargo()
        For intZ = 0 To davCat.Count - 1                'Repetir para todos los renglones del dataview de plus pdv
            Try
                ' Mid is 1-based. A "1" at vector position 22, 30, 40, 41 or 102, or a key
                ' starting with 888, makes the short name replace the long one.
                If Mid(davCat.Item(intZ)("aVec"), 22, 1) = "1" Or Mid(davCat.Item(intZ)("aVec"), 30, 1) = "1" Or Mid(davCat.Item(intZ)("aVec"), 40, 1) = "1" Or Mid(davCat.Item(intZ)("aVec"), 41, 1) = "1" Or Mid(davCat.Item(intZ)("aCve"), 1, 3) = "888" Or Mid(davCat.Item(intZ)("aVec"), 102, 1) = "1" Then 'Tabacos, activar negocio y canasto
                    davCat.Item(intZ)("aNomL") = davCat.Item(intZ)("aNomC")                              'Sustitucion del nombre largo por el nombre largo sin iva incluido en plus
                Else
                    davCat.Item(intZ)("aNomL") = davCat.Item(intZ)("aNomL")
                End If
            Catch excError As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' For each line, the first catalog row with the same key supplies the name, and Exit For stops
    ''' the search there.
    ''' </summary>
    Private Sub Reasignar_Nombrelargo2()
        'Sustitucion de Nombres Largos 
        Try
            For intZ = 0 To davCdx3.Count - 1                                   'Repetir para todos los renglones en estafeta
                Try
                    strPluX = davCdx3.Item(intZ)("aPlu")                                                                      'Se lee el codigo de cancelacion
                Catch excError As Exception
                    ' A line whose aPlu cannot be read keeps its current name.
                    strPluX = ""
                End Try

                If Not strPluX = "" Then
                    For intC = 0 To davCat.Count - 1                            'Buscar en todos los renglones del catalogo
                        Try
                            If strPluX = davCat.Item(intC)("aCve") Then
                                Try
                                    strVecPlu = davCat.Item(intC)("aVec")                                                         'Se lee el vector de iva en plus pdv
                                Catch excError As Exception
                                    ' With no vector, 200 zeros match no flag, so the catalog long
                                    ' name is used.
                                    strVecPlu = StrDup(200, "0")              'Si no tiene vector, se llena con ceros
                                End Try

                                Try                                                                 'Si hay error, es por que no tiene un vector donde buscar los impuestos
                                    ' Unlike Reasignar_NombreLargo, vector position 102 is not
                                    ' tested here.
                                    If Mid(strVecPlu, 22, 1) = "1" Or Mid(strVecPlu, 30, 1) = "1" Or Mid(strVecPlu, 40, 1) = "1" Or Mid(strVecPlu, 41, 1) = "1" Or Mid(strPluX, 1, 3) = "888" Then 'Tabacos, activar negocio y canasto
                                        davCdx3.Item(intZ)("aNomL") = davCat.Item(intC)("aNomC")                             'Sustitucion del nombre con ivas incluidos
                                    Else
                                        davCdx3.Item(intZ)("aNomL") = davCat.Item(intC)("aNomL")                                                 'Sustitucion del nombre largo
                                    End If

                                    Exit For
                                Catch excError As Exception
                                End Try
                            End If
                        Catch excError As Exception
                            'Excepcion
                        End Try
                    Next
                End If
            Next
        Catch excError As Exception
            'Excepcion
        End Try
    End Sub

    ''' <summary>
    ''' strStaAbi starts at "0". The account is looked up only if at least one line has an aStaEnv
    ''' other than "s". With no lines, or every line already "s", the database is not queried.
    ''' </summary>
    Private Sub Leer_StaAbi()                                                       'Determina si la cuenta ya se encuentra abierta y obtiene el estatus abierto
        strStaAbi = "0"
        bolStaEnv = False
        For intK = 0 To davCdx.Count - 1
            If Not davCdx.Item(intK)("aStaEnv") = "s" Then
                bolStaEnv = True
                Exit For
            End If
        Next
        If bolStaEnv Then
            Leer_CtaAbi()
        End If
    End Sub

    Private Sub Leer_CtaAbi()                                                       'Determina si la cuenta ya se encuentra abierta y obtiene el estatus abierto
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()                                                     'Apertura de conexion a BD
            strCta = "SELECT * FROM PdvCta WHERE PdvCta_Con = " & PreparaStr(mPtr)
            cmdCta = New SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)                  'Asignacion de instruccion SQL
            darCta = cmdCta.ExecuteReader               'Llena el DataReader

            ' If the account does not exist, strStaAbi stays "0" and bolExisteCta is left
            ' unchanged.
            If darCta.HasRows Then                      'Si tiene filas, existe la cuenta
                If darCta.Read Then
                    Try
                        ' Ordinal 23 is the 24th column of SELECT *, so this depends on the column
                        ' order of PdvCta. A null or non-text value falls back to "0".
                        strStaAbi = darCta.GetString(23)         'Asignacion de estatus abierto de la cuenta
                    Catch excError As Exception
                        strStaAbi = "0"
                    End Try
                    ' bolExisteCta is only ever set to True here; it is never cleared in this
                    ' routine.
                    bolExisteCta = True
                End If
            End If

        Catch excError As Exception         'Error con la BD
            'Excepcion
        Finally                                         'Cerrar adaptadores, conexiones y limpiar el DataSet
            cmdCta.Dispose()
            dapCta.Dispose()
            If Not darCta Is Nothing Then darCta.Close()                              'Cerrar el DataReader
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    Public Sub VentaEvoPayment()
        Dim MiEvoPaymentRespuestaTransaccion As EvoPaymentRespuestaTransaccion

        ConfiguracionEvoPayments = EvoPaymentsLeerConfiguracionBDPdv(mPos)
        ' The sale is always sent with sequence "1". CancelacionEvoPayment and
        ' ReimpresionEvoPayment reuse this value.
        strSegPP = "1"
        MiEvoPaymentRespuestaTransaccion = EvoPaymentsVenta(decPagPP, decProPP, mPos, mEmp, mCta, mPtr, "", "")

        ' -1 is the only approval code. Any other code except 6 is stored in mCodBco together with
        ' the host message.
        If MiEvoPaymentRespuestaTransaccion.trn_internal_respcode = -1 Then 'Pago autorizado por el banco'-1, pago sobre propina si es autorizado por el host_response'-17 tiempo agotado'-3 'Excepcion de Java'-28 sin respuesta del servidor'-29 pinpad desconectado'-19 Por instruccion del cliente
            bolAutPinPad = True         'Indica que ya se autorizo el pago en el pin pad
            mCodBco = ""

        ElseIf MiEvoPaymentRespuestaTransaccion.trn_internal_respcode = 6 Then                   'Tiempo espera para usuario excedido

            Dim intBtnRes As Integer
            intBtnRes = MessageBox.Show("Tiempo de espera excedido, quiere reintentar ?", "Inserte bien su tarjeta.", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            ' MessageBox.Show returns DialogResult, and 6 is DialogResult.Yes.
            If intBtnRes = 6 Then
                ' A retry repeats the whole sale, including rereading the configuration. Exit Sub
                ' keeps the folio update to the innermost call only, so it runs once.
                VentaEvoPayment()
                Exit Sub
            End If
        Else
            Try
                mCodBco = MiEvoPaymentRespuestaTransaccion.trn_internal_respcode & "  " & MiEvoPaymentRespuestaTransaccion.trn_msg_host
            Catch excError As Exception
                mCodBco = ""
            End Try
        End If

        ' Runs after every outcome, including a decline and a timeout the user chose not to retry.
        EvoPaymentsActualizaFolioTransaccionBDPdv(mPtr, mstrFolio)

    End Sub

    Public Sub CancelacionEvoPayment()
        Dim MiEvoPaymentRespuestaTransaccion As EvoPaymentRespuestaTransaccion

        MiEvoPaymentRespuestaTransaccion = EvoPaymentsCancelacion(strSegPP, mPos, mEmp)

        ' "-1" means the terminal accepted the cancellation. The code and the host message are
        ' shown either way.
        If MiEvoPaymentRespuestaTransaccion.trn_internal_respcode = "-1" Then 'Pago autorizado por el banco'-1, pago sobre propina si es autorizado por el host_response'-17 tiempo agotado'-3 'Excepcion de Java'-28 sin respuesta del servidor'-29 pinpad desconectado'-19 Por instruccion del cliente
            MsgBox("Cancelacion realizada correctamente." & vbCrLf & vbCrLf & "Codigo: " & MiEvoPaymentRespuestaTransaccion.trn_internal_respcode & vbCrLf & vbCrLf & "Msg: " & MiEvoPaymentRespuestaTransaccion.trn_msg_host)
        Else
            MsgBox("Error en cancelacion." & vbCrLf & vbCrLf & "Codigo: " & MiEvoPaymentRespuestaTransaccion.trn_internal_respcode & vbCrLf & vbCrLf & "Msg: " & MiEvoPaymentRespuestaTransaccion.trn_msg_host)
        End If
    End Sub

    Public Sub ReimpresionEvoPayment()
        Dim MiEvoPaymentRespuestaTransaccion As EvoPaymentRespuestaTransaccion

        MiEvoPaymentRespuestaTransaccion = EvoPaymentsReimpresion(strSegPP, mPos, mEmp)

        ' On success the full terminal response text is also shown.
        If MiEvoPaymentRespuestaTransaccion.trn_internal_respcode = "-1" Then 'Pago autorizado por el banco'-1, pago sobre propina si es autorizado por el host_response'-17 tiempo agotado'-3 'Excepcion de Java'-28 sin respuesta del servidor'-29 pinpad desconectado'-19 Por instruccion del cliente
            MsgBox("Reimpresion de transaccion." & vbCrLf & vbCrLf & "Codigo: " & MiEvoPaymentRespuestaTransaccion.trn_internal_respcode & vbCrLf & vbCrLf & "Msg: " & MiEvoPaymentRespuestaTransaccion.trn_msg_host & vbCrLf & vbCrLf & MiEvoPaymentRespuestaTransaccion.trn_string_respuesta)
        Else
            MsgBox("Error en Reimpresion." & vbCrLf & vbCrLf & "Codigo: " & MiEvoPaymentRespuestaTransaccion.trn_internal_respcode & vbCrLf & vbCrLf & "Msg: " & MiEvoPaymentRespuestaTransaccion.trn_msg_host)
        End If
    End Sub

    Public Sub InicializacionPinPad()
        ConfiguracionEvoPayments = EvoPaymentsLeerConfiguracionBDPdv(mPos)
        Dim MiEvoPaymentsRespuestaPinpad As EvoPaymentsRespuestaPinpad

        MiEvoPaymentsRespuestaPinpad = EvoPaymentsInicializarPinpadStunnel(mPos, mEmp, False)
        ' The message is shown without reading the returned pinpad response.
        MessageBox.Show("Pin Pad inicializado.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

    End Sub

    ''' <summary>
    ''' Position 38 of mVecPdv is read inversely: "1" sets strIvaInc to "0", anything else sets it
    ''' to "1".
    ''' </summary>
    Private Sub Registrar_Web()             'regresar la fecha 
        If Mid(mVecPdv, 38, 1) = "1" Then
            strIvaInc = "0"
        Else
            strIvaInc = "1"
        End If
        decPorIva = mPorIva
        strFecOG = strFechaG
        ' For these three calls, strFechaG holds today's date as eight digits, year then month
        ' then day. The previous value is put back afterwards.
        strFechaG = Format(Today.Date, "yyyyMMdd")
        Registrar_CuentasPdv()
        Registrar_TransaccionesPdv()
        Actualizar_Tablas()
        ' There is no Try here, so an exception in the calls above leaves strFechaG at today's
        ' date.
        strFechaG = strFecOG
    End Sub

End Class
