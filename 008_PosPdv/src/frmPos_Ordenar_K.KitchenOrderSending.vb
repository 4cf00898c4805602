' Loads a note's saved rows into the order grid, toggles and stores item cancellations, and sends
' kitchen orders and cancellation tickets to each printer. Enviar_Comanda handles sent items that
' were voided but whose cancellation has not yet printed, then calls Imprimir_Comandas for items
' never sent. Both narrow the shared davCdx view with RowFilter before each step. They also share
' form-level fields, mainly strCta, intPtrX, strVodX, intFolio, mImp and lstImp. A step that reads
' davCdx depends on the filter the step before it set, and each database step opens and closes its
' connection around its own group of calls.
Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports System.Linq

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Printer flag string, read by position right after each Leer_Impresora call: position 3
    ''' controls cancellation printing in Enviar_Comanda, and position 4 controls it for text
    ''' printers in Imprimir_ComandaVod.
    ''' </summary>
    Dim strVecImp As String


    ''' <summary>
    ''' Rebuilds the grid from the note rows one at a time. Per-row flags carry combo state forward,
    ''' so a row flagged as a combo affects how the rows after it are priced, not the row itself.
    ''' </summary>
    Private Sub Cargar_Nota()

        For intIn = 0 To davNot.Count - 1
            Try
                dr3 = dasNot.Tables("tabNot").Rows(intIn)
            Catch ex As Exception

            End Try

            Asignar_Valores()

            ' A row with PLU 88994 carries a points-card number in strNomCX; a voided row turns
            ' off point accrual for the current note.
            If strPluX = "88994" Then
                mTarjPun = strNomCX
                Leer_TarjetaPuntos()
                Leer_Porc()
                If strVodX = "V" Then
                    bolStaAcuPun(mNota) = False
                Else
                    bolStaAcuPun(mNota) = True
                End If
            End If

            ' Time-priced item. Names starting with "." only refresh their stored names; any other
            ' name gets its price recomputed from the minutes elapsed since datFec.
            If Mid(mVecPlu, 25, 1) = "1" Then       'Pluetiempo
                Select Case Mid(strNomCX, 1, 1)
                    Case "."
                        Actualizar_PluTiempo2()
                    Case Else
                        intMin = DateDiff(DateInterval.Minute, datFec, Now)
                        ' The long name becomes the short name, two spaces, the minutes with "m",
                        ' two spaces, then the current time as HH:mm.
                        strNomLX = strNomCX & "  " & intMin.ToString & "m  " & Now.ToString("HH:mm")
                        If Mid(strNomLX, 1, 1) = "." Then
                            strNomLX = Mid(strNomLX, 2)
                        End If
                        ' Below decPre2 minutes the base price decPre1 applies. Beyond it, each
                        ' extra minute adds decPre3; with decPre1=50, decPre2=60, decPre3=1 and 75
                        ' minutes the unit price is 50+15*1=65.
                        If intMin < decPre2 Then
                            decUniX = decPre1
                        Else
                            decUniX = decPre1 + ((intMin - decPre2) * decPre3)
                        End If
                        ' The extended amount is set to the unit price, and the same single price
                        ' is written to both Uni and Sub.
                        decExtX = decUniX
                        Actualizar_PluTiempo()
                End Select
            End If


            Asignar_ValoresString()


            ' When a previous row opened a combo, a zero result from Obtener_intRes ends it.
            ' Otherwise, a priced component contributes quantity times unit price to decDifMac.
            If bolCmbMac Then
                decDifMac = 0
                If decUniX <> 0 Then
                    Obtener_intRes()
                    Select Case intRes
                        Case 0
                            bolCmbMac = False
                        Case Else
                            decDifMac = decCanX * decUniX
                            bolCmbMac = True
                    End Select
                End If
            End If

            ' In a combo with subcombos, only the unit price counts as the difference, and rows
            ' that follow a subcombo row are not checked here.
            If bolCmbCub Then
                decDifMac = 0
                If decUniX <> 0 Then
                    If Not bolCmbCubPro Then
                        Obtener_intRes()
                        Select Case intRes
                            Case 0
                                bolCmbCub = False
                                bolCmbCubPro = False
                            Case Else
                                decDifMac = decUniX
                                bolCmbCub = True
                        End Select
                    End If

                End If
            End If

            ' bolCta is true only while Asignar_Grid runs; bolPag stays set afterward.
            bolCta = True
            bolPag = True
            Asignar_Grid()
            bolCta = False

            ' Set after the grid row is added, so the combo flags apply to the following rows.
            If Mid(mVecPlu, 22, 1) = "1" Then
                bolCmbMac = True
                intM = 1
            End If

            If Mid(mVecPlu, 40, 1) = "1" Then           'Si es Combo con Subcombos
                bolCmbCub = True
                intM = 1
            End If
            ' bolPro50 is recomputed for every row: only a subcombo row with flag 49 set calls
            ' Asignar_bolPro50; every other row clears it.
            If Mid(mVecPlu, 41, 1) = "1" Then           'Si es Subcombo
                bolCmbCubPro = True
                If Mid(mVecPlu, 49, 1) = "1" Then       '¿Es promoción del 50%?
                    Asignar_bolPro50()
                Else
                    bolPro50 = False
                End If
            Else
                bolPro50 = False
            End If
        Next intIn
        ' Combo flags are cleared so no combo state carries into the next load or into items
        ' entered later.
        bolCmbMac = False
        bolCmbCub = False
        bolCmbCubPro = False

        ' Totals are calculated once after all rows are loaded, and the quantity entry is cleared.
        Calcular_TotalNota()
        strCan = ""
        lblCan.Text = strCan
        bolNvoCdx = True
    End Sub

    ''' <summary>
    ''' Copies the cancellation fields into grid row intV and marks it modified. Each cell has its
    ''' own Try, so a missing column does not stop the other cells.
    ''' </summary>
    Private Sub Void_Plu()
        Try
            grdCdx.Rows(intV).Cells("Vod").Value = strVodX
        Catch ex As Exception
        End Try
        Try
            grdCdx.Rows(intV).Cells("GteCanc").Value = strGteCX
        Catch ex As Exception
        End Try
        Try
            grdCdx.Rows(intV).Cells("HorCanc").Value = strHorCX
        Catch ex As Exception
        End Try
        Try
            grdCdx.Rows(intV).Cells("MotCanc").Value = mMotCanc
        Catch ex As Exception
        End Try
        Try
            grdCdx.Rows(intV).Cells("StaModx").Value = "1"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles cancellation. Voiding records mEmp and the current time and leaves mMotCanc
    ''' unchanged; un-voiding resets every field, including the reason, to ".".
    ''' </summary>
    Private Sub Asignar_HoraDeCancelacion()
        If strVodX = "V" Then
            strVodX = "."
            strEmp = ""
            strHor = "."
            strGteCX = "."
            strHorCX = "."
            mMotCanc = "."
        Else
            strVodX = "V"
            strEmp = mEmp
            strHor = Now.ToString("HH:mm")
            strGteCX = mEmp
            strHorCX = strHor
        End If
    End Sub

    ''' <summary>
    ''' Saves the void fields held in strVodX, strGteCX, strHorCX and mMotCanc for the row whose key
    ''' is intPtrX, and also clears NumVen and Bono.
    ''' </summary>
    Private Sub Actualizar_Plu()
        strCta = "UPDATE PdvCdx SET PdvCdx_Vod = " & PreparaStr(strVodX) & " ,PdvCdx_GteCanc = " & PreparaStr(strGteCX) &
            " ,PdvCdx_HorCanc = " & PreparaStr(strHorCX) & " ,PdvCdx_Mca = " & PreparaStr(mMotCanc) & " ,PdvCdx_NumVen = " & PreparaStr("") &
            " ,PdvCdx_Bono = " & PreparaStr(0) & " WHERE PdvCdx_Cve = " & PreparaStr(intPtrX)

        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        strMsgLog = "Actualizar_Plu: " & strCta
        Actualiza_datos2()
    End Sub

    ''' <summary>
    ''' Stores the calculated subtotal, tax and discount for row intPtrX.
    ''' </summary>
    Private Sub Actualizar_Calc()
        strCta = "UPDATE PdvCdx SET PdvCdx_SubCalc = " & PreparaStr(decSubCalc) & " ,PdvCdx_IvaCalc = " & PreparaStr(decIvaCalc) & " ,PdvCdx_DscCalc = " & PreparaStr(decDscCalc) & " WHERE PdvCdx_Cve = " & PreparaStr(intPtrX)

        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        strMsgLog = "Actualizar_Calc: " & strCta
        Actualiza_datos2()
    End Sub

    ''' <summary>
    ''' The PdvCdx_Vod = 'V' condition means a row that is no longer voided is not marked as having
    ''' its cancellation printed.
    ''' </summary>
    Private Sub Actualizar_VodImp()
        strCta = "UPDATE PdvCdx SET PdvCdx_VodImp = " & PreparaStr("1") & " WHERE PdvCdx_Cve = " & PreparaStr(intPtrX) & " AND PdvCdx_Vod = " & PreparaStr("V")

        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        strMsgLog = "Actualizar_VodImp: " & strCta
        Actualiza_datos2()
    End Sub

    ''' <summary>
    ''' Unlike the log-writing updates, the two time-price updates call Actualiza_datos and set no
    ''' strMsgLog.
    ''' </summary>
    Private Sub Actualizar_PluTiempo()
        Verificar_strNomCx()

        strCta = "UPDATE PdvCdx SET PdvCdx_NomL = " & PreparaStr(strNomLX) & " ,PdvCdx_NomC = " & PreparaStr(strNomCX) &
            " ,PdvCdx_Uni = " & PreparaStr(decUniX) & " ,PdvCdx_Sub = " & PreparaStr(decUniX) & " WHERE PdvCdx_Cve = " & PreparaStr(intPtrX)

        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos()
    End Sub

    Private Sub Actualizar_PluTiempo2()
        Verificar_strNomCx()

        strCta = "UPDATE PdvCdx SET PdvCdx_NomL = " & PreparaStr(strNomLX) & " ,PdvCdx_NomC = " & PreparaStr(strNomCX) &
            " WHERE PdvCdx_Cve = " & PreparaStr(intPtrX)

        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos()
    End Sub


    ''' <summary>
    ''' Matches on PdvCdx_Ptr rather than PdvCdx_Cve, so every row with pointer mPtr gets Reo reset
    ''' to "0".
    ''' </summary>
    Private Sub Actualizar_Reorden()
        strCta = "UPDATE PdvCdx SET PdvCdx_Reo = " & PreparaStr("0") & " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)

        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        strMsgLog = "Actualizar_Reorden: " & strCta
        Actualiza_datos2()
    End Sub

    ''' <summary>
    ''' Turns decTotTot into words through claImpTxt with currency code "P", then appends " M.N.)"
    ''' to the text.
    ''' </summary>
    Private Sub Convertir_ImporteAtexto()
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImpTxt = claImpTxt.Clase_StrImporte
        modImpTxt = modImpTxt & " M.N.)"
    End Sub

    ''' <summary>
    ''' An empty note deletes the account unless mBolStaImp is set. A non-empty note is saved, with
    ''' strCdxStaAbi set to "0", only when bolImpCmd is true.
    ''' </summary>
    Private Sub Grabar_Nota()
        If davCdx.Count = 0 Then
            If Not mBolStaImp Then
                Borrar_Cta()
            End If
        Else
            If bolImpCmd Then
                strCdxStaAbi = "0"
                Grabar_Cdx()
            End If
        End If
    End Sub

    Private Sub Enviar_Comanda()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        modRep = 2
        Asignar_ImpVod()
        Asignar_Imp2()

        ' Selects rows already sent (aStaEnv "s"), voided, and whose cancellation is unprinted,
        ' excluding PLU 88992.
        davCdx.RowFilter = "aPlu <> " & PreparaStr("88992") & " AND aStaEnv = " & PreparaStr("s") & " AND aVod = " & PreparaStr("V") & " AND aVodImp = " & PreparaStr("0")
        If davCdx.Count > 0 Then
            ' In registration mode (POS flag 71 off, PDV flag 48 on), cancellations are recorded
            ' through Registrar_Comanda instead of being printed per printer.
            If Mid(mVecPos, 71, 1) <> "1" AndAlso Mid(mVecPdv, 48, 1) = "1" Then
                strVodX = "V"
                If bolErrCdx Then
                    bolErrCdx = False
                    Exit Sub
                End If

                Registrar_Comanda()
                Imprimir_Comandas()

                'Actualizar aVODIMP a 1
                cnnBDCta.ConnectionString = modstrcnnBDPdv
                cnnBDCta.Open()

                ' Imprimir_Comandas replaces the filter, so the cancellation filter is applied
                ' again before the matching rows are marked printed.
                davCdx.RowFilter = ""
                davCdx.RowFilter = "aPlu <> " & PreparaStr("88992") & " AND aStaEnv = " & PreparaStr("s") & " AND aVod = " & PreparaStr("V") & " AND aVodImp = " & PreparaStr("0")

                Actualiza_VodImp()

                cnnBDCta.Close()
                cnnBDCta.Dispose()

                Exit Sub
            End If

            ' Account folio from sp_FolioEnv. intFolio is read after Genera_Folio and becomes the
            ' ticket number when PDV flag 4 is "1".
            strFol = "EXEC dbo.sp_FolioEnv " & PreparaStr(mCta)
            Genera_Folio()
            Try
                ' Pads the folio to three digits, so 7 becomes "007". A folio of 1000 or more is
                ' kept whole.
                strEnvCta = intFolio.ToString.Trim.PadLeft(3, "0"c)
            Catch ex As Exception
                strEnvCta = ""
            End Try

            If mCli <> "" Then
                Leer_Cliente()
            End If

            If davCli.Count = 0 Then
                Cargar_DatosCliente()
            End If

            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            lstImp.Clear()

            ' One pass per configured printer. lstImp skips printer names already handled, so each
            ' distinct name, including "" from an unreadable row, is processed once.
            For intI = 1 To mintMaxImp
                Try
                    mImp = davImp(intI - 1)("aAlt")
                Catch ex As Exception
                    mImp = ""
                End Try
                If lstImp.Contains(mImp) Then
                    Continue For
                Else
                    lstImp.Add(mImp)
                End If
                davCdx.RowFilter = ""
                davCdx.RowFilter = "aPlu <> " & PreparaStr("88992") & " AND aStaEnv = " & PreparaStr("s") & " AND aVod = " & PreparaStr("V") & " AND aVodImp = " & PreparaStr("0") & " AND aImp = " & PreparaStr(mImp)
                If davCdx.Count > 0 Then

                    Leer_Impresora()

                    ' Cancellations print here only on printers whose flag 3 is set, and only
                    ' those rows are then marked printed, so a later call will not print them
                    ' again.
                    If Mid(strVecImp, 3, 1) = "1" Then
                        Select Case Mid(mVecPdv, 4, 1)
                            ' Flag "0" draws a separate folio for each printer from sp_FolioImp;
                            ' "1" reuses the account folio.
                            Case "0"       'Envía Folio Impresora
                                strFol = "EXEC dbo.sp_FolioImp " & PreparaStr(mImp)
                                Genera_Folio()
                                Try
                                    strEnvImp = intFolio.ToString.Trim.PadLeft(3, "0"c)
                                Catch ex As Exception
                                    strEnvImp = ""
                                End Try
                                mstrEnv = strEnvImp

                            Case "1"        'Envía Folio Cuenta
                                mstrEnv = strEnvCta
                        End Select

                        Imprimir_Cancelacion()
                        Actualiza_VodImp()
                    End If
                    ' The alert is raised whenever this printer had matching rows, even if flag 3
                    ' stopped the print.
                    If Mid(mVecPdv, 54, 1) = "1" Then       'Avisa si se imprimió alguna comanda
                        intAlert = 1
                        intNumAlerta(1) = 1
                    End If
                End If
            Next

            ' Unless PDV flag 27 is "1", a consolidated cancellation pass runs with intCom 1,
            ' which matches rows on aImp2 instead of aImp.
            If Mid(mVecPdv, 27, 1) <> "1" Then
                intCom = 1
                bolCmdCons = True
                Imprimir_ComandaVod()
            Else
                bolCmdCons = False
            End If
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End If

        ' Runs for unsent items on every path except the early exits above.
        Imprimir_Comandas()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Prints once per distinct printer. intCom picks the rows: 0 is unsent items on aImp; 1 is
    ''' unprinted cancellations on aImp2. lstImp is cleared first, so printers seen by the caller
    ''' are handled again.
    ''' </summary>
    Private Sub Imprimir_ComandaVod()
        lstImp.Clear()
        If Mid(mVecPos, 40, 1) = "1" Then       'Si trae Impresora por Tipo de Comida
            Try
                strImpTip = davTpo(mTip - 1)("aImp")
            Catch ex As Exception
                strImpTip = ""
            End Try

            ' Overwrites aImp on every row in the current davCdx view with the printer of food
            ' type mTip, then Reasignacion_Vista refreshes the view.
            If strImpTip <> "" Then
                For intI = 0 To davCdx.Count - 1
                    davCdx(intI)("aImp") = strImpTip       'Da de ALTA Impresora de Tipo
                Next
                Reasignacion_Vista()

            End If
        End If

        For intI = 1 To mintMaxImp
            Try
                mImp = davImp(intI - 1)("aAlt")
            Catch ex As Exception
                mImp = ""
            End Try
            If lstImp.Contains(mImp) Then
                Continue For
            Else
                lstImp.Add(mImp)
            End If

            davCdx.RowFilter = ""
            Select Case intCom
                Case 0                           'Comanda Vod
                    davCdx.RowFilter = "aPlu <> " & PreparaStr("88992") & " AND aStaEnv <> " & PreparaStr("s") &
                                       " AND aImp = " & PreparaStr(mImp)
                Case 1                           'Cancelación Impresoras
                    davCdx.RowFilter = "aPlu <> " & PreparaStr("88992") & " AND aStaEnv = " & PreparaStr("s") & " AND aVod = " &
                                       PreparaStr("V") & " AND aVodImp = " & PreparaStr("0") & " AND aImp2 = " & PreparaStr(mImp)
            End Select

            If davCdx.Count > 0 Then
                Select Case Mid(mVecPdv, 4, 1)
                    Case "0"       'Envía Folio Impresora
                        strFol = "EXEC dbo.sp_FolioImp " & PreparaStr(mImp)
                        Genera_Folio()
                        Try
                            strEnvImp = intFolio.ToString.Trim.PadLeft(3, "0"c)
                        Catch ex As Exception
                            strEnvImp = ""
                        End Try
                        mstrEnv = strEnvImp

                    Case "1"        'Envía Folio Cuenta
                        mstrEnv = strEnvCta
                End Select

                Leer_Impresora()

                ' Plain-text printers (intTipImp 1) print only when printer flag 4 is set; any
                ' other printer type always prints.
                If intTipImp = 1 Then            'Impresora de texto plano
                    If Mid(strVecImp, 4, 1) = "1" Then
                        Imprimir_Cancelacion()
                    End If
                Else
                    Imprimir_Cancelacion()
                End If
                If Mid(mVecPdv, 54, 1) = "1" Then
                    intAlert = 1
                    intNumAlerta(1) = 1       'Avisa que se imprimió alguna comanda
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Passes the filtered davCdx through modDataView along with the cancellation header. The
    ''' dialog is modal, so the caller marks rows printed only after printing finishes.
    ''' </summary>
    Private Sub Imprimir_Cancelacion()
        modDataView = davCdx
        mMsgDup = ""
        mMsgKon = ""
        mMsgDup = "__ C A N C E L A D O __"
        mintComp = 0
        Dim x As New frmPos_ImpComanda
        x.ShowDialog()
        x.Dispose()
    End Sub

    ''' <summary>
    ''' Walks the current davCdx view and marks each voided row printed, using aPtr as the key. A
    ''' row whose aVod cannot be read gets "." and is skipped. strVodX is overwritten with the last
    ''' row's value.
    ''' </summary>
    Private Sub Actualiza_VodImp()
        For intJ = 0 To davCdx.Count - 1
            Try
                intPtrX = davCdx(intJ)("aPtr")
            Catch ex As Exception
                intPtrX = 0
            End Try
            Try
                strVodX = davCdx(intJ)("aVod")
            Catch ex As Exception
                strVodX = "."
            End Try
            If strVodX = "V" Then
                Actualizar_VodImp()
            End If
        Next
    End Sub

    Private Sub Imprimir_Comandas()
        ' A pending error flag is consumed here and the print is skipped once.
        If bolErrCdx Then
            bolErrCdx = False
            Exit Sub
        End If
        davCdx.RowFilter = ""
        ' Selects every item not yet sent to the kitchen.
        davCdx.RowFilter = "aStaEnv <> " & PreparaStr("s")
        If davCdx.Count > 0 Then
            ' In registration mode, items are recorded with strVodX "." and nothing is printed;
            ' intCom is reset to 0.
            If Mid(mVecPos, 71, 1) <> "1" AndAlso Mid(mVecPdv, 48, 1) = "1" Then
                strVodX = "."
                Registrar_Comanda()
                intCom = 0
                Exit Sub
            End If

            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            ' With the account open, intFolio becomes the stored folio plus one. A stored 6 gives
            ' 7, which prints as "007".
            Leer_EnvCta()
            Try
                strEnvCta = intFolio.ToString.Trim.PadLeft(3, "0"c)
            Catch ex As Exception
                strEnvCta = ""
            End Try
            ' A failed read leaves bolExiste False and intFolio stale, so no folio is written.
            If bolExiste Then Actualizar_EnvCta()
            cnnBDSum.Close()
            cnnBDSum.Dispose()

            If mCli <> "" Then
                Leer_Cliente()
            End If

            If davCli.Count = 0 Then
                Cargar_DatosCliente()
            End If

            ' Prints the per-printer order first, then, unless PDV flag 27 is "1", the
            ' consolidated copy with intCom 1 and bolCmdCons set.
            intCom = 0
            Imprimir_Comanda()
            If Mid(mVecPdv, 27, 1) <> "1" Then
                intCom = 1
                bolCmdCons = True
                Imprimir_Comanda()
            Else
                bolCmdCons = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The caller must open cnnBDSum first. Only an open account (PdvCta_StaAbi '0') is read, and
    ''' the folio is taken from column ordinal 19. A null or non-integer value counts as 0, giving
    ''' folio 1.
    ''' </summary>
    Private Sub Leer_EnvCta()
        Try
            bolExiste = False
            strSum = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta) & " AND PdvCta_StaAbi = '0'"
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            dapSum.SelectCommand = New SqlCommand(strSum, cnnBDSum)
            darSum = cmdSum.ExecuteReader()
            If darSum.HasRows AndAlso darSum.Read() Then
                Try
                    intFolio = darSum.GetInt32(19)
                Catch ex As Exception
                    intFolio = 0
                End Try
                intFolio = intFolio + 1
                bolExiste = True
            End If

        Catch ex As System.Exception
            strMsgLog = "Leer_EnvCta: " & strSum & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            cmdSum.Dispose()
            dapSum.Dispose()
            If Not darSum Is Nothing Then darSum.Close()
        End Try
    End Sub


End Class
