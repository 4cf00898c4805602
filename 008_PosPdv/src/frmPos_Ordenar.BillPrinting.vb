' Prints the customer bill for the current account. It first checks reprint rules and feature
' flags, then saves the note and its payments. It works out the subtotal, tax, discount, tip and
' the amount still owed, and prepares signature lines, QR and bar codes and row filters for the
' print views. It then prints through a queued PdvImpTab row, the print form or claseImpNotDeb,
' and finally updates the account in PdvCta. Feature flags are single characters read by position
' from mVecEmp, mVecPdv and mVecPos, with "1" meaning on. The helpers share form fields such as
' mPtr, mNumNota, decTot, decIva and davCdx, so call order matters: Recalcular_decTot refreshes
' decTot before each PdvCta update, and davCdx's filter is set just before printing and cleared
' after the final update.
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form






    Dim g As Random

#Region "ImprimeNota"
    ''' <summary>
    ''' Runs the whole bill-printing sequence. mImpNot holds the folio of an earlier print and is 0
    ''' until the first print. mbolImp and mbolMsgImp keep the "only once" refusal from being shown
    ''' more than once.
    ''' </summary>
    Private Sub Imprimir_Nota()

        ' With flag 59 on, a note that already has a folio is refused. The first refusal shows the
        ' message and sets both flags, so the next attempt leaves through the Exit Sub in the Else
        ' branch without another message.
        If Mid(mVecEmp, 59, 1) = "1" Then
            If mImpNot > 0 Then
                If mbolImp = False Then
                    If mbolMsgImp = False Then
                        mMsg1 = "Sólo puede imprimir una vez"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        mbolImp = True
                        mbolMsgImp = True
                        Exit Sub
                    End If
                Else
                    If mbolMsgImp = False Then
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' Flag 65 stops printing altogether and only shows a message.
        If Mid(mVecEmp, 65, 1) = "1" Then
            Exhibir_MsgSoloAutParaOrdenar()
            Exit Sub
        End If

        Select Case Mid(mVecEmp, 53, 1) = "1"
            Case "0"
                Exhibir_MsgOpcNoAutorizada()
            Case "1"

                ' Boton_Total runs before anything is saved; its comment says it checks that the
                ' grid is not empty.
                Boton_Total()  'verifca que lgrid no este vacio
                ' Client data is read only when a client code is set.
                If mCli = "" Then
                Else
                    Leer_Cliente()
                End If
                Cursor.Current = Cursors.WaitCursor
                ' The note and its payment rows are saved before any totals are read, so the later
                ' queries in Calcular_Pagos and Recalcular_decTot include them.
                Grabar_Nota()
                Grabar_CdxPagos()

                ' When the account view has no rows, everything up to the cursor reset is skipped.
                If davCdx.Count > 0 Then
                    modRep = 1


                    ' On a split bill (mNot above 1), the total comes from decTotCta unless
                    ' mBolStaNR is set, in which case it comes from the total label. A label that
                    ' doesn't parse gives 0. Verificar_IvaIncluido then derives mdecSub from that
                    ' total.
                    If (Val(mNot)) > 1 Then


                        If mBolStaNR = False Then
                            decTotTot = decTotCta
                            Verificar_IvaIncluido()
                        Else
                            Try
                                decTotTot = lblTot.Text
                            Catch ex As Exception
                                decTotTot = 0
                            End Try

                            Verificar_IvaIncluido()
                        End If
                    Else
                        Try
                            decTotTot = lblTot.Text
                        Catch ex As Exception
                            decTotTot = 0
                        End Try

                        ' The single-note path applies the same subtotal rule inline. Only the
                        ' flag-off branch changes mdecSub, for example total 116 minus mdecIva 16
                        ' gives 100.
                        If Mid(mVecPdv, 38, 1) = "1" Then
                        Else
                            mdecSub = decTotTot - mdecIva
                        End If
                    End If

                    decTotCta = decTotTot

                    mdecTotCta = decTotTot

                    ' With no tip amount, the tip title and text are blanked. Otherwise flag 66
                    ' chooses the literal "Tip" over mPropPos; the same flag chooses the English
                    ' signature lines below.
                    If mdecPro = 0 Then
                        mTitPro = ""
                        mPropInc = ""
                    Else
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"
                                mTitPro = "Tip"
                            Case Else
                                mTitPro = mPropPos
                        End Select
                    End If

                    Leer_PropSugerida()

                    ' Flag 7 applies the suggested tip that Leer_PropSugerida has just read.
                    If Mid(mVecPos, 7, 1) = "1" Then
                        Asignar_PropinaSugerida()
                    End If

                    If mNot > 1 Then
                        Filtrar_PorNota()
                    End If


                    ' davCdx2 hides rows whose PLU starts with "94" or "929". Calcular_Pagos
                    ' leaves the same two prefixes out of the payment sum, and the "94" rows are
                    ' loaded separately by the vwPag query built at 124.
                    davCdx2.RowFilter = "NOT" & " " & "substring(aPlu, 1, 2) =" & " " & PreparaStr("94") & " AND" & " " & "NOT" & " " & "substring(aPlu, 1, 3) =" & " " & PreparaStr("929")
                    Verificar_Dls()

                    ' The finished davCdx2 and davMsg views are published through the module-level
                    ' modDataView fields.
                    Asignar_Prop_a_Tc()

                    modDataView2 = davCdx2
                    modDataViewMsg = davMsg

                    strDsc = "SELECT * FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & " AND aPtr = " & PreparaStr(mPtr) & " AND aNota = " & PreparaStr(mNumNota)
                    Exhibir_NotaDsc()
                    If Mid(mVecPdv, 38, 1) = "1" Then
                        Asignar_DscSinIva()
                    End If
                    modDataViewDsc = davDsc
                    If davCli.Count = 0 Then
                        Cargar_DatosCliente()
                    End If

                    ' Either Leer_Firma or flag 9 can set mFir, and when it is 1 the signature
                    ' block is added.
                    Leer_Firma()
                    If Mid(mVecPos, 9, 1) = "1" Then
                        mFir = 1
                    End If

                    If mFir = 1 Then

                        ' Builds six signature lines. Odd lines carry text and even lines are
                        ' blank spacers, and each one passes through strDesFir to
                        ' Asignar_GridFirma. mFir is then reset to 0 so the next print decides
                        ' again.
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"
                                intC = 1
                                Do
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

                                    intC = intC + 1
                                Loop Until intC > 6
                            Case Else
                                intC = 1
                                Do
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

                                    intC = intC + 1
                                Loop Until intC > 6
                        End Select


                        mFir = 0

                        Inicializar_SelPlu()
                    End If

                    modDataViewFir = davFir

                    ' Only on the first print (mImpNot still 0) is the print timestamp written to
                    ' PdvCta. The subtotal is recomputed from vwCdx just before that update.
                    If mImpNot = 0 Then

                        Recalcular_decTot()

                        strCta = "UPDATE PdvCta SET PdvCta_FecImp = " & PreparaStr(Format(Now, "yyyyMMdd HH:mm:ss").ToString) & " ,PdvCta_Sub = " & PreparaStr(decTot) & " ,PdvCta_Iva = " & PreparaStr(decIva) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                        Actualizar_Cuenta()

                    End If


                    ' sp_ImpNot yields the folio through Genera_Folio. Storing it in mImpNot is
                    ' what makes the reprint check at the top apply to later calls.
                    strFol = "EXEC dbo.sp_ImpNot " & PreparaStr(mPtr)
                    Genera_Folio()
                    mImpNot = intFolio

                    Calcular_Plus()
                    Asignar_modDataView()


                    'Recalcula los dscctos tomando en cuenta las propinas
                    Calcular_DscProp()

                    strPro = "SELECT * FROM vwPag WHERE aCta = " & PreparaStr("aaa")
                    Exhibir_Propina()

                    Asigna_propina()

                    modDataViewPro = davPro


                    Verificar_Iva()

                    ' Total is subtotal plus tax minus discount plus tip, with flag 38 taking the
                    ' discount from decTotDscCalc instead of decTotDsc. Example: 100 + 16 − 10 + 5
                    ' = 111.
                    If Mid(mVecPdv, 38, 1) = "1" Then
                        mdecTot = mdecSub + mdecIva - decTotDscCalc + mdecPro
                    Else
                        mdecTot = mdecSub + mdecIva - decTotDsc + mdecPro
                    End If

                    Calcular_Pagos()

                    ' Amount owed is the total minus payments already recorded for this note, for
                    ' example 111 − 50 = 61. The dollar amount is the owed amount divided by
                    ' mdecTc, rounded to two places, and any error in that division gives 0.
                    mdecTotDeb = mdecTot - decPag
                    decTotTot = mdecTot
                    Convertir_ImporteAtexto()
                    Try
                        mDecDlls = mdecTotDeb / mdecTc
                        mDecDlls = Math.Round(mDecDlls, 2)
                    Catch ex As Exception
                        mDecDlls = 0
                    End Try




                    ' With flag 22, token text is built from mCodBar after Token_Cash runs, and a
                    ' failure leaves both texts empty. In every branch a QR image is then made
                    ' from mCodBar.
                    If Mid(mVecPos, 22, 1) = "1" Then

                        Token_Cash()
                        Try
                            mTknCash = "TOKEN  " & (mCodBar.PadLeft(6, " "))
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


                    ' The assigned-to line appears only when mPro is set.
                    If mPro = "" Then
                        mMsgPro = ""
                    Else
                        mMsgPro = "  ASIGNADO A: " & mPro & " " & mNomProL
                    End If

                    If Mid(mVecPos, 76, 1) = "1" Then
                        Eliminar_Plu887()
                    End If


                    Verifica_CantUno()


                    ' Flag 79 sets mbolDupDeb, which makes the print form below open a second time
                    ' for a duplicate copy.
                    If Mid(mVecPos, 79, 1) = "1" Then
                        mbolDupDeb = True

                    End If

                    Verificar_PlusEnCombo()
                    ' The account total becomes a digit string with the decimal point removed, for
                    ' example 1234.5 becomes "1234.50" and then "123450".
                    Try
                        strTot = Format(decTotCta, "##0.00").ToString.Trim
                    Catch ex As Exception
                        strTot = ""
                    End Try

                    strTot = Replace(strTot, ".", "")

                    mCodBarW = ""
                    ' With flag 86, the code text is mPtr zero-padded to 6 characters, then the
                    ' sale date as ddMMyyyy, then the total digits zero-padded to 12. For example,
                    ' mPtr 42 and total "123450" give "000042", eight date digits and
                    ' "000000123450". If either value is longer than its width, StrDup's count
                    ' goes negative and throws, and the Catch leaves the text empty.
                    If Mid(mVecPos, 86, 1) = "1" Then
                        Try
                            mCodBarW = StrDup(6 - Len(mPtr.ToString.Trim), "0") & _
                            mPtr.ToString.Trim & _
                            Format(mdatFecVta, "ddMMyyyy").ToString & _
                            StrDup(12 - Len(strTot), "0") & _
                            strTot
                        Catch ex As Exception

                            mCodBarW = ""
                        End Try


                    End If

                    Crear_QrImageW(mCodBarW)
                    Carga_CodBarW()

                    ' Flags 121 and 122 replace mCodBar with the account number mCta, as a QR
                    ' image or as a bar code. With both on, the bar code is loaded last.
                    If Mid(mVecPos, 121, 1) = "1" Then

                        mCodBar = mCta
                        Crear_QrImage(mCodBar)
                        Carga_CodBar()

                    End If

                    If Mid(mVecPos, 122, 1) = "1" Then

                        mCodBar = mCta
                        Crear_CodigoDeBarra()
                        Carga_CodBar()

                    End If

                    If Mid(mVecPos, 136, 1) = "1" Then
                        Verificar_Plu88()
                        If bol88 = False Then
                            If mNot > 1 Then
                                davCdx.RowFilter = "aExt > '0'" & " " & "AND NOT aVod = 'V'" & " " & "AND aNot = " & PreparaStr(mNumNota)
                            Else
                                davCdx.RowFilter = "aExt > '0'" & " " & "AND NOT aVod = 'V'"
                            End If
                        End If

                    End If

                    ' Voided ('V') rows are always hidden, and on a split bill only the current
                    ' note's rows remain.
                    If mNot > 1 Then
                        davCdx.RowFilter = "NOT aVod = 'V'" & " " & "AND aNot = " & PreparaStr(mNumNota)
                    Else
                        davCdx.RowFilter = "NOT aVod = 'V'"
                    End If

                    Verificar_ExhibirModificadores()
                    ' Verificar_ExhibirModificadores replaces the filter, so the flag 136 condition
                    ' that hides zero-amount rows is added to its filter here.
                    If Mid(mVecPos, 136, 1) = "1" AndAlso bol88 = False Then
                        davCdx.RowFilter = "aExt > '0' AND (" & davCdx.RowFilter & ")"
                    End If

                    ' With flag 101 on, the print job is queued as a PdvImpTab row in both
                    ' branches instead of being printed here. Otherwise the print form is shown,
                    ' twice when mbolDupDeb is set. In the mOpcImpAm branch, 0 uses
                    ' claseImpNotDeb, 1 uses the form, and any other value prints nothing.
                    If mExhRep = "1" Then
                        If Mid(mVecPos, 101, 1) = "1" Then

                            Grabar_ImpTab()
                        Else
                            Dim frmImp As New PosPdv.frmPos_ImpNotaDebe
                            frmImp.ShowDialog()
                            If mbolDupDeb = True Then
                                frmImp.ShowDialog()
                            End If
                            frmImp.Dispose()
                        End If
                    Else
                        If Mid(mVecPos, 101, 1) = "1" Then

                            Grabar_ImpTab()
                        Else
                            Select Case mOpcImpAm
                                Case 0
                                    Dim rep As New claseImpNotDeb
                                    Call rep.ImprimeReposteria()
                                Case 1
                                    Dim frmImp As New PosPdv.frmPos_ImpNotaDebe
                                    frmImp.ShowDialog()
                                    If mbolDupDeb = True Then
                                        frmImp.ShowDialog()
                                    End If
                                    frmImp.Dispose()
                            End Select

                        End If
                    End If

                    ' The command ticket is sent only when bolImpCmd is set and mWeb isn't 6.
                    If bolImpCmd = True Then
                        If mWeb <> 6 Then Enviar_Comanda()
                    End If

                    ' The final update sets the account status to "0", stores intStaEs and writes
                    ' a freshly summed subtotal. Clearing the filter afterwards lets later users
                    ' of davCdx see every row again.
                    Recalcular_decTot()

                    strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " ,PdvCta_StaEsEfe = " & PreparaStr(intStaEs.ToString) & " ,PdvCta_Sub = " & PreparaStr(decTot) & " ,PdvCta_Iva = " & PreparaStr(decIva) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                    Actualizar_Cuenta()

                    davCdx.RowFilter = ""

                End If

                Cursor.Current = Cursors.Default
        End Select


    End Sub
    ''' <summary>
    ''' Clears davCdx's filter and points modDataView back at it only when mImpCons isn't 1 and the
    ''' bill is not split; in any other case it does nothing.
    ''' </summary>
    Private Sub Reasigna_DavCdx()
        If mImpCons = 1 Then
        Else
            If mNot > 1 Then
            Else
                davCdx.RowFilter = ""
                modDataView = davCdx
            End If
        End If
    End Sub
    ''' <summary>
    ''' Queues a print request by inserting the ticket, POS, company, a "0" status and the note
    ''' number into PdvImpTab. The SQL goes to Actualiza_datos2 through strDatos, with strMsgLog
    ''' holding the log text.
    ''' </summary>
    Private Sub Grabar_ImpTab()

        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()

        strCta = "INSERT INTO PdvImpTab VALUES (" & PreparaStr(mPtr) & "," & PreparaStr(mPos) & "," & PreparaStr(mEmp) & "," & PreparaStr("0") & "," & PreparaStr(mNumNota) & ")"
        dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        strMsgLog = "Grabar_ImpTab: " & strCta
        Actualiza_datos2()
        cnnBDCta.Close()
        cnnBDCta.Dispose()
    End Sub

    ''' <summary>
    ''' Sums aSub over all non-voided rows of the ticket across every note, since the query has no
    ''' note filter. With no rows the SUM is NULL, which becomes 0, and any query error also gives
    ''' 0.
    ''' </summary>
    Private Sub Recalcular_decTot()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & " AND NOT aVod = " & PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim aux As Object = cmdSum.ExecuteScalar()
            If IsDBNull(aux) Then
                decTot = 0
            Else
                decTot = aux
            End If
        Catch ex As Exception
            decTot = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

    ''' <summary>
    ''' With flag 85, rows whose aNomL starts with three spaces get their quantities cleared, so
    ''' mdecPlus counts only the other rows. For example, quantities 2, 1 (indented) and 3 give 5.
    ''' </summary>
    Private Sub Verificar_PlusEnCombo()
        If Mid(mVecPos, 85, 1) = "1" Then
            mdecPlus = 0
            For intI = 0 To davCdx.Count - 1
                If Mid(davCdx(intI).Item("aNomL"), 1, 3) = "   " Then
                    davCdx(intI).Item("aCan2") = ""
                    davCdx(intI).Item("aCan") = 0
                End If
                mdecPlus = mdecPlus + davCdx(intI).Item("aCan")
            Next

        End If

    End Sub

    ''' <summary>
    ''' With flag 38, the subtotal is the whole total. Otherwise tax is subtracted, so 116 with
    ''' mdecIva 16 gives 100.
    ''' </summary>
    Private Sub Verificar_IvaIncluido()

        If Mid(mVecPdv, 38, 1) = "1" Then
            mdecSub = decTotTot
        Else
            mdecSub = decTotTot - mdecIva
        End If

    End Sub

    ''' <summary>
    ''' For each row of davCdx2 with PLU "91102", writes the absolute amount divided by the exchange
    ''' rate into aDls as text, so aExt −200 at rate 20 gives "10.00". A zero result or any error
    ''' leaves the field empty.
    ''' </summary>
    Private Sub Verificar_Dls()
        For intI = 0 To davCdx2.Count - 1
            Try
                strPluX = davCdx2(intI).Item("aPlu")
            Catch ex As Exception
                strPluX = ""
            End Try

            If strPluX = "" Then
            Else
                Select Case strPluX
                    Case "91102"
                        strDls = ""
                        Try
                            decDlsX = Abs(davCdx2(intI).Item("aExt") / mdecTc)
                            If decDlsX > 0 Then
                                strDls = Format(decDlsX, "##0.00").ToString
                            End If
                        Catch ex As Exception
                            decDlsX = 0
                            strDls = ""
                        End Try
                        Try
                            davCdx2(intI).Item("aDls") = strDls
                        Catch ex As Exception
                            davCdx2(intI).Item("aDls") = ""
                        End Try

                End Select

            End If

        Next
    End Sub


    ''' <summary>
    ''' Flag 78 sets every quantity of exactly 1 to 0; larger quantities are kept.
    ''' </summary>
    Private Sub Verifica_CantUno()

        If Mid(mVecPos, 78, 1) = "1" Then
            For intI = 0 To davCdx.Count - 1
                If davCdx(intI).Item("aCan") = 1 Then
                    davCdx(intI).Item("aCan") = 0
                End If
            Next
        End If


    End Sub


    ''' <summary>
    ''' Sums payments for this ticket and note, leaving out PLUs starting with "94" or "929". A NULL
    ''' sum or an error gives 0.
    ''' </summary>
    Private Sub Calcular_Pagos()

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()


        strSum = "SELECT SUM(aImp) FROM vwPag WHERE NOT SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & " AND" & " " & "NOT SUBSTRING(aPlu,1,3)= " & PreparaStr("929") & " AND aPtr = " & PreparaStr(mPtr) & " AND aNota = " & PreparaStr(mNumNota)

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim aux As Object = cmdSum.ExecuteScalar()
            If IsDBNull(aux) Then
                decPag = 0
            Else
                decPag = aux
            End If
        Catch ex As Exception
            decPag = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

    ''' <summary>
    ''' Works on the row at the shared index intI using decIvaX, both set by the caller. The row's
    ''' aTabIva is "g" only when decIvaX is positive and flag 25 is on; otherwise it is empty.
    ''' </summary>
    Private Sub Asignar_Iva()

        If decIvaX > 0 Then
            If Mid(mVecPos, 25, 1) = "1" Then
                davCdx(intI).Item("aTabIva") = "g"
            Else
                davCdx(intI).Item("aTabIva") = ""
            End If

        Else
            davCdx(intI).Item("aTabIva") = ""
        End If

    End Sub
#End Region


End Class
