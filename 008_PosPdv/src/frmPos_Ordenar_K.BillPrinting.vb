' Prints the customer bill for the current account and then closes the order form.
' Proceso_imprimir runs a chain of guards on the account, the entered plus and configuration
' flags. It then sends one note, or each of several notes, to Proceso_ImprimirNota, which can show
' the note menu before calling Imprimir_Nota. Imprimir_Nota works out totals, tip, discounts,
' signature lines and barcodes, and puts them in the modDataView* fields and m* fields. It records
' a folio, prints through a form, a class or Grabar_ImpTab, and writes the account status back to
' PdvCta. Single-character flags read with Mid from mVecEmp, mVecPos and mVecPdv switch most of
' the optional steps.
Imports System.Data.SqlClient
Imports DPFPShared
Imports DPFPHash
Imports System

Imports System.IO.Ports

Imports System.Net.Sockets

Imports System.Configuration.ConfigurationSettings
Imports System.Management

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the text of the signature line being built; Imprimir_Nota sets it before each call to
    ''' Asignar_GridFirma.
    ''' </summary>
    Private strDesFir As String

    ''' <summary>
    ''' Runs every guard first, and each failing guard shows a message and returns without printing.
    ''' It then takes the several-note path, which loops through label 10, or the single-note path,
    ''' which is timed and logged. Both paths end with the form closed.
    ''' </summary>
    Private Sub Proceso_imprimir()
        Dim bolOk As Boolean = True
        ' When the status read here is "1", the account is deactivated and the form closes before
        ' anything else is checked.
        Leer_StaAbi()
        If strStaAbi = "1" Then
            Inactivar_Cuenta2()
            Me.Close()
            Exit Sub
        End If
        mbolCobNotSep = False
        ' With no plus rows there is nothing to bill, so payment is cancelled and focus returns to
        ' the SKU box.
        If davCdx.Count = 0 Then
            mMsg1 = "Debe registrar plus"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            bolPago = False
            Me.ActiveControl = txtSku
            txtSku.Focus()
            Exit Sub
        End If
        ' A combo that is open but not finished must be completed before the bill can print.
        If bolCmbCub = True Or bolCmbCubPro = True Then
            If bolCmbCubFin = False Then
                Exhibir_MsgCmbCub()
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If

        If btn88910 = True Then
            Msg_DebeCobrar()
            Exit Sub
        End If

        If mTabPag = "" Then
            mMsg1 = "No tiene asignado tablero de pagos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            bolPago = False
            Exit Sub
        End If
        ' Connection check failures are swallowed, so printing goes on even if the server check
        ' throws.
        Try
            Verifica_CnxSvr()
        Catch ex As Exception

        End Try
        Asignar_Imp2()


        mdecImpPag = 0
        ' With more than one note, every row must already be sent: a StaEnv cell that is not "s",
        ' or one that cannot be read (treated as ""), blocks printing. The loop uses the view
        ' count to index the grid rows.
        If Val(mNot) > 1 Then
            bolStaEnv = False
            For intCR = 0 To davCdx.Count - 1
                Try
                    strStaEnvX = CType(grdCdx.Rows(intCR).Cells("StaEnv").Value, String)
                Catch ex As Exception
                    strStaEnvX = ""
                End Try
                If strStaEnvX <> "s" Then
                    bolStaEnv = True
                    Exit For
                End If
            Next
            If bolStaEnv = True Then
                mMsg1 = "Debe Enviar los plus"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Exit Sub
            End If
        End If
        ' Position 65 of the company vector limits this user to ordering; Imprimir_Nota checks the
        ' same flag again.
        If Mid(mVecEmp, 65, 1) = "1" Then
            Exhibir_MsgSoloAutParaOrdenar()
            Exit Sub
        End If
        If bolCmb = True Or bolCmbMac = True Then
            Exhibir_MsgTerminarCmb()
            Exit Sub
        End If
        If intSta97 = 1 Then 'EFECTIVO PENDIENTE DE COBRAR
            Exhibir_MsgEntEfeCobrar()
            Exit Sub
        End If
        ' mBolStaNR starts False here and decides which branch of the print-all Select below runs.
        mBolStaImp = True
        mBolStaNR = False
        If Val(mNot) > 1 Then
            Exhibe_Notas()
            ' When Exhibe_Notas leaves no rows in the note view, the kitchen order is sent now and
            ' bolImpCmd is cleared, so Imprimir_Nota does not send it again.
            If davCdxN.Count = 0 Then
                Enviar_ComandaImp()
                bolImpCmd = False
            End If
        End If
10:
        ' Label 10 brings control back here after each single-note print. The loop ends only
        ' through the mBtnSalir or mBtnImpTod branches.
        If Val(mNot) > 1 Then
            ' The view may have been emptied by an earlier pass, so the account is reloaded before
            ' the flags are checked.
            If davCdx.Count = 0 Then
                Exhibe_Cuenta()
            End If
            If mBtnSalir = 1 Then
                mSalirOrd = 0
                Inactivar_Cuenta()
                Me.Close()
                GoTo salir
            End If
            If mBtnImpTod = 1 Then
                ' The second Case compares against bolOk, which is True, so it acts as the True
                ' branch.
                Select Case mBolStaNR
                    Case False
                        mNumNotas = CInt(mNot)
                        ' Snapshots the current rows into davCdxO so each per-note filter can be
                        ' undone at the bottom of the loop.
                        Asignar_VistaOri()
                        Select Case mEnUnaNota
                            Case 0
                                ' Prints notes 1 to mNumNotas in order, skipping any note whose
                                ' total is 0 or less. Example: mNot "3" with note 2 totalling 0
                                ' prints only notes 1 and 3.
                                For intNota = 1 To mNumNotas
                                    If davCdx.Count = 0 Then
                                        Exhibe_Cuenta()
                                    End If
                                    mNumNota = intNota.ToString
                                    Filtrar_PorNota()
                                    Calcular_TotalNota()
                                    mdecTotNota = mdecTotCta
                                    If mdecTotNota > 0 Then
                                        Proceso_ImprimirNota()
                                    End If
                                    davCdx.RowFilter = ""
                                    ' Replaces davCdx with the snapshot view, so the next note
                                    ' filters the full set of rows again.
                                    davCdx = davCdxO
                                Next
                            Case 1
                                ' Forcing mNot to "1" makes Imprimir_Nota take its single-note
                                ' total path and print all rows as one note. This branch cleans up
                                ' and returns by itself instead of jumping to salir.
                                mNot = CStr(1)
                                Imprimir_Nota()
                                mSalirOrd = 0
                                Inactivar_Cuenta()
                                Borrar_Archivos_Temp()
                                Me.Close()
                                Exit Sub
                        End Select
                    Case bolOk
                        ' Sorting by note number groups rows by note. mBolStaNR = True makes
                        ' Imprimir_Nota read its total from lblTot.
                        davCdx.Sort = "aNot"
                        mBolStaNR = True
                        Imprimir_Nota()
                End Select
                mSalirOrd = 0
                Inactivar_Cuenta()
                Me.Close()
                GoTo salir
            End If
            Proceso_ImprimirNota()          'para cada nota
            GoTo 10
        End If
        ' Only the single-note print is timed. The elapsed milliseconds go into the log line with
        ' intStw1 and the plu count, for example "ENT:120  IMP:850  Plus:7".
        stw2.Start()
        Proceso_ImprimirNota()          'para una nota

        stw2.Stop()
        intStw2 = CInt(stw2.ElapsedMilliseconds)
        mSalirOrd = 0
        Inactivar_Cuenta()
        strMsgLog = "ENT:" & intStw1.ToString & "  IMP:" & intStw2.ToString & "  Plus:" & davCdx.Count.ToString
        Grabar_ImpLog()
        Me.Close()

' Both the several-note exits and the single-note path fall through to here, so temporary files
' are deleted after the form closes.
salir:
        Borrar_Archivos_Temp()

    End Sub

    ''' <summary>
    ''' Copies each row of davCdx into davCdxO column by column through AddNew and
    ''' BeginEdit/EndEdit. An exception on any row is swallowed and the loop moves on to the next
    ''' row.
    ''' </summary>
    Private Sub Asignar_VistaOri()
        ' Leer_vwNotO is called before copying so davCdxO is ready to receive the new rows.
        Leer_vwNotO()
        For intT = 0 To davCdx.Count - 1
            Try
                Dim drvNew As DataRowView = davCdxO.AddNew
                drvNew.BeginEdit()

                drvNew("aCan2") = davCdx(intT).Item("aCan2")
                drvNew("aNomL") = davCdx(intT).Item("aNomL")
                drvNew("aExt2") = davCdx(intT).Item("aExt2")

                drvNew("aStaEnv") = davCdx(intT).Item("aStaEnv")
                drvNew("aHor") = davCdx(intT).Item("aHor")
                drvNew("aPlu") = davCdx(intT).Item("aPlu")
                drvNew("aVod") = davCdx(intT).Item("aVod")

                drvNew("aMotCanc") = davCdx(intT).Item("aMotCanc")
                drvNew("aGteCanc") = davCdx(intT).Item("aGteCanc")
                drvNew("aHorCanc") = davCdx(intT).Item("aHorCanc")

                drvNew("aUni2") = davCdx(intT).Item("aUni2")
                drvNew("aNot") = davCdx(intT).Item("aNot")
                drvNew("aLoc") = davCdx(intT).Item("aLoc")
                drvNew("aPos") = davCdx(intT).Item("aPos")
                drvNew("aAbr") = davCdx(intT).Item("aAbr")
                drvNew("aMeo") = davCdx(intT).Item("aMeo")
                drvNew("aPtr") = davCdx(intT).Item("aPtr")
                drvNew("aCan") = davCdx(intT).Item("aCan")
                drvNew("aUni") = davCdx(intT).Item("aUni")
                drvNew("aExt") = davCdx(intT).Item("aExt")
                drvNew("aNomC") = davCdx(intT).Item("aNomC")
                drvNew("aDls") = davCdx(intT).Item("aDls")
                drvNew("aMod") = davCdx(intT).Item("aMod")
                drvNew("aImp") = davCdx(intT).Item("aImp")
                drvNew("aNomImp") = davCdx(intT).Item("aNomImp")
                drvNew("aStaMod") = davCdx(intT).Item("aStaMod")
                drvNew("aReo") = davCdx(intT).Item("aReo")
                drvNew("aTabPre") = davCdx(intT).Item("aTabPre")
                drvNew("aVec") = davCdx(intT).Item("aVec")
                drvNew("aVodImp") = davCdx(intT).Item("aVodImp")
                drvNew("aPro") = davCdx(intT).Item("aPro")


                drvNew("aSku") = davCdx(intT).Item("aSku")
                drvNew("aNumVen") = davCdx(intT).Item("aNumVen")
                drvNew("aBono") = davCdx(intT).Item("aBono")
                drvNew("aImp2") = davCdx(intT).Item("aImp2")
                drvNew("aCve") = davCdx(intT).Item("aCve")
                drvNew("aIva2") = davCdx(intT).Item("aIva2")
                drvNew("aTabIva") = davCdx(intT).Item("aTabIva")

                drvNew.EndEdit()


            Catch ex As Exception
            End Try
        Next


    End Sub

    ''' <summary>
    ''' With several notes and print-all off, the note menu (frmNotas) is shown unless mMasOpc is
    ''' 16. Imprimir_Nota then runs only if mBtnSalir and mBtnImpTod are still both 0 after the
    ''' menu. All other cases print at once.
    ''' </summary>
    Private Sub Proceso_ImprimirNota()
        If Val(mNot) > 1 Then           'para menu
            If mBtnImpTod = 0 Then
                If mMasOpc <> 16 Then
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Dim frmDoc As New frmNotas
                    frmDoc.ShowDialog()
                    frmDoc.Dispose()
                    Cursor.Current = System.Windows.Forms.Cursors.Default

                End If

                ' Passes the per-note total worked out by the caller into decTotCta, which
                ' Imprimir_Nota uses as the bill total when mBolStaNR is False.
                decTotCta = mdecTotNota

                If mBtnSalir = 0 And mBtnImpTod = 0 Then
                    Imprimir_Nota()
                End If

            Else
                Imprimir_Nota()
            End If
        Else
            Imprimir_Nota()
        End If


    End Sub

    ''' <summary>
    ''' Builds and prints one note. Both early refusals jump to salir without printing.
    ''' </summary>
    Private Sub Imprimir_Nota()
        ' With position 59 of the company vector set, a note that already has a folio (mImpNot >
        ' 0) cannot be printed again.
        If Mid(mVecEmp, 59, 1) = "1" Then
            If mImpNot > 0 Then
                mMsg1 = "Sólo puede imprimir una vez"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                GoTo salir
            End If
        End If
        If Mid(mVecEmp, 65, 1) = "1" Then
            Exhibir_MsgSoloAutParaOrdenar()
            GoTo salir
        End If
        ' Position 53 of the company vector decides between showing the not-authorized message and
        ' printing the note.
        Select Case Mid(mVecEmp, 53, 1) = "1"
            Case "0"
                Exhibir_MsgOpcNoAutorizada()

            Case "1"
                Boton_Total()
                If mCli <> "" Then
                    Leer_Cliente()
                End If
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Grabar_Nota()
                Grabar_CdxPagos()
                ' Everything below needs at least one plu row; an empty view prints nothing and
                ' only restores the cursor.
                If davCdx.Count > 0 Then
                    modRep = 1
                    ' The total comes from decTotCta on the per-note path, or from lblTot
                    ' otherwise, with 0 when the label is not a number. Only the single-note path
                    ' derives the subtotal here, as total minus mdecIva.
                    If Val(mNot) > 1 Then
                        Select Case mBolStaNR
                            Case False
                                decTotTot = decTotCta
                                Verificar_IvaIncluido()
                            Case True
                                Try
                                    decTotTot = CType(lblTot.Text, Decimal)
                                Catch ex As Exception
                                    decTotTot = 0
                                End Try
                                Verificar_IvaIncluido()
                        End Select
                    Else
                        Try
                            decTotTot = CType(lblTot.Text, Decimal)
                        Catch ex As Exception
                            decTotTot = 0
                        End Try
                        mdecSub = decTotTot - mdecIva
                    End If
                    decTotCta = decTotTot
                    mdecTotCta = decTotTot
                    Dim strTab As String

                    ' With no tip, the tip title and text are cleared. Otherwise position 66 of
                    ' the POS vector picks the English "Tip" title over mPropPos.
                    If mdecPro = 0 Then
                        mTitPro = ""
                        mPropInc = ""
                        GoTo saltoPropina
                    End If
                    strTab = Mid(mVecPos, 66, 1)
                    If strTab = "1" Then
                        mTitPro = "Tip"
                    Else
                        mTitPro = mPropPos
                    End If
saltoPropina:
                    Leer_PropSugerida()
                    If Mid(mVecPos, 7, 1) = "1" Then
                        Asignar_PropinaSugerida()
                    End If

                    Filtrar_PorNota()
                    ' Rows whose plu starts with "94" or "929" are left out of the item list. The
                    ' "94" rows are loaded separately as the discount section by the vwPag query
                    ' below.
                    davCdx2.RowFilter = "NOT substring(aPlu, 1, 2) = " & PreparaStr("94") _
                                        & " AND NOT substring(aPlu, 1, 3) = " & PreparaStr("929")
                    Verificar_Dls()
                    Asignar_Prop_a_Tc()
                    modDataView2 = davCdx2
                    modDataViewMsg = davMsg
                    strDsc = "SELECT * FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & " AND aPtr = " & PreparaStr(mPtr) & " AND aNota = " & PreparaStr(mNumNota)
                    Exhibir_NotaDsc()

                    ' Position 38 of the PDV vector turns on discounts without IVA; the same flag
                    ' later picks decTotDscCalc over decTotDsc in the total.
                    If Mid(mVecPdv, 38, 1) = "1" Then
                        Asignar_DscSinIva()
                    End If

                    modDataViewDsc = davDsc

                    If davCli.Count = 0 Then
                        Cargar_DatosCliente()
                    End If
                    Leer_Firma()
                    ' Position 9 of the POS vector forces the signature block even when Leer_Firma
                    ' did not set mFir.
                    If Mid(mVecPos, 9, 1) = "1" Then
                        mFir = 1
                    End If
                    If mFir = 1 Then
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"
                                For intC = 1 To 6 Step 1
                                    Select Case intC
                                        Case 1
                                            strDesFir = Space(35) & "Tip      _______________"

                                        Case 2
                                            strDesFir = ""
                                        Case 3
                                            strDesFir = Space(35) & "TOTAL   _______________"

                                        Case 4
                                            strDesFir = ""

                                        Case 5
                                            strDesFir = "Sign  __________________________________"
                                        Case 6
                                            strDesFir = ""
                                    End Select
                                    Asignar_GridFirma()
                                Next
                            Case Else
                                For intC = 1 To 6 Step 1
                                    Select Case intC
                                        Case 1
                                            strDesFir = Space(35) & "Propina  _______________"

                                        Case 2
                                            strDesFir = ""
                                        Case 3
                                            strDesFir = Space(35) & "TOTAL   _______________"

                                        Case 4
                                            strDesFir = ""

                                        Case 5
                                            strDesFir = "Firma  __________________________________"
                                        Case 6
                                            strDesFir = ""
                                    End Select
                                    Asignar_GridFirma()
                                Next
                        End Select

                        mFir = 0
                        Inicializar_SelPlu()
                    End If
                    modDataViewFir = davFir
                    ' Only on the first print (no folio yet) the account is stamped with the print
                    ' time ("yyyyMMdd HH:mm:ss") and the recalculated subtotal and IVA.
                    If mImpNot = 0 Then
                        Recalcular_decTot()
                        strCta = "UPDATE PdvCta SET PdvCta_FecImp = " & PreparaStr(Format(Now, "yyyyMMdd HH:mm:ss").ToString) _
                                 & " ,PdvCta_Sub = " & PreparaStr(decTot) _
                                 & " ,PdvCta_Iva = " & PreparaStr(decIva) _
                                 & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                        Actualizar_Cuenta()
                    End If

                    ' The stored procedure returns the folio for this account. mImpNot takes it,
                    ' and a positive folio then makes the position-59 check refuse another print.
                    strFol = "EXEC dbo.sp_ImpNot " & PreparaStr(mPtr)
                    Genera_Folio()
                    mImpNot = intFolio

                    Calcular_Plus()
                    Asignar_modDataView()
                    Calcular_DscProp()
                    strPro = "SELECT * FROM vwPag WHERE aCta = " & PreparaStr("aaa")

                    Exhibir_Propina()
                    Asigna_propina()
                    modDataViewPro = davPro
                    Verificar_Iva()

                    ' Bill total = subtotal + IVA - discount + tip. Example: 100 + 16 - 10 + 5 =
                    ' 111.
                    If Mid(mVecPdv, 38, 1) = "1" Then
                        mdecTot = (mdecSub + mdecIva) - decTotDscCalc + mdecPro
                    Else
                        mdecTot = (mdecSub + mdecIva) - decTotDsc + mdecPro
                    End If
                    If decPag <> 0 Then
                        Calcular_Pagos()
                    End If

                    ' The balance due is the total minus payments already applied. Example: 111
                    ' total with 50 paid gives 61.
                    mdecTotDeb = mdecTot - decPag
                    decTotTot = mdecTot
                    Convertir_ImporteAtexto()
                    ' The balance is converted to dollars at mdecTc and rounded to 2 decimals; any
                    ' exception, such as a zero rate, leaves 0. Example: 61 / 18.50 = 3.30.
                    Try
                        mDecDlls = mdecTotDeb / mdecTc
                        mDecDlls = Math.Round(mDecDlls, 2)
                    Catch ex As Exception
                        mDecDlls = 0
                    End Try

                    ' Position 22 of the POS vector adds the TokenCash code and legend, with the
                    ' code padded to 6 characters. In every branch a QR image is created from
                    ' mCodBar and loaded.
                    If Mid(mVecPos, 22, 1) = "1" Then
                        Token_Cash()
                        Try
                            mTknCash = "TOKEN  " + mCodBar.PadLeft(6, " "c)
                            mLeyTkn = "Descarga TokenCash, Android / IOS"
                        Catch ex As Exception
                            mTknCash = ""
                            mLeyTkn = ""
                        End Try
                        If Mid(mVecPos, 23, 1) = "1" Then
                            Crear_QrImage(mCodBar)
                            Carga_CodBar()
                        Else
                            Crear_QrImage(mCodBar)
                            Carga_CodBar()
                        End If

                    Else
                        mTknCash = ""
                        mLeyTkn = ""
                        Crear_QrImage(mCodBar)
                        Carga_CodBar()

                    End If
                    Cargar_Iva()
                    If mPro = "" Then
                        mMsgPro = ""
                    Else
                        mMsgPro = "  ASIGNADO A: " + mPro + " " + mNomProL
                    End If

                    If Mid(mVecPos, 76, 1) = "1" Then
                        Eliminar_Plu887()
                    End If

                    Verifica_CantUno()
                    ' Position 79 of the POS vector sets mbolDupDeb, which makes the form print
                    ' paths below show the print form a second time.
                    If Mid(mVecPos, 79, 1) = "1" Then
                        mbolDupDeb = True
                    End If
                    Verificar_PlusEnCombo()
                    ' The total is formatted with two decimals and the point is removed to give a
                    ' digits-only amount. Example: 111.50 becomes "11150".
                    Try
                        strTot = Format(decTotCta, "##0.00").ToString.Trim
                    Catch ex As Exception
                        strTot = ""
                    End Try

                    strTot = Replace(strTot, ".", "")
                    mCodBarW = ""
                    ' With position 86 set, the code is the account number zero-padded to 6, then
                    ' the sale date as ddMMyyyy, then the amount zero-padded to 12. Example:
                    ' account 123 and "11150" give "000123" + date + "000000011150". An account
                    ' longer than 6 or an amount longer than 12 makes StrDup throw, which leaves
                    ' the code empty.
                    If Mid(mVecPos, 86, 1) = "1" Then
                        Try
                            mCodBarW = StrDup(6 - Len(mPtr.ToString.Trim), "0") & mPtr.ToString.Trim & Format(mdatFecVta, "ddMMyyyy").ToString & StrDup(12 - Len(strTot), "0") & strTot

                        Catch ex As Exception
                            mCodBarW = ""
                        End Try

                    End If

                    ' The second QR image is built even when mCodBarW is empty.
                    Crear_QrImageW(mCodBarW)
                    Carga_CodBarW()
                    ' Position 101 of the POS vector sends the note to Grabar_ImpTab instead of
                    ' printing it. Otherwise mExhRep "1" always uses the print form. With any
                    ' other mExhRep, mOpcImpAm picks the class report (0) or the form (1), and
                    ' other values print nothing.
                    If mExhRep = "1" Then
                        If Mid(mVecPos, 101, 1) = "1" Then
                            Grabar_ImpTab()
                        Else
                            Dim FImpND As New frmPos_ImpNotaDebe
                            FImpND.ShowDialog()
                            If mbolDupDeb = True Then
                                FImpND.ShowDialog()
                            End If
                            FImpND.Dispose()
                        End If
                    Else
                        If Mid(mVecPos, 101, 1) = "1" Then
                            Grabar_ImpTab()
                        Else
                            Select Case mOpcImpAm
                                Case 0
                                    Dim clsImpND As New claseImpNotDeb
                                    clsImpND.Reporte()
                                Case 1
                                    Dim FImpND As New frmPos_ImpNotaDebe
                                    FImpND.ShowDialog()
                                    If mbolDupDeb = True Then
                                        FImpND.ShowDialog()
                                    End If
                                    FImpND.Dispose()
                            End Select
                        End If
                    End If

                    ' The kitchen order is sent here only if Proceso_imprimir did not already send
                    ' it and clear bolImpCmd.
                    If bolImpCmd = True Then
                        Enviar_Comanda()
                    End If
                    Recalcular_decTot()
                    ' After printing, the account status is set to "0" along with the cash flag
                    ' and the recalculated subtotal and IVA. The note filter is then cleared for
                    ' the caller.
                    strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") _
                             & " ,PdvCta_StaEsEfe = " & PreparaStr(intStaEs.ToString) _
                             & " ,PdvCta_Sub = " & PreparaStr(decTot) _
                             & " ,PdvCta_Iva = " & PreparaStr(decIva) _
                             & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                    Actualizar_Cuenta()
                    davCdx.RowFilter = ""
                End If
                Cursor.Current = System.Windows.Forms.Cursors.Default
        End Select
salir:

    End Sub


End Class
