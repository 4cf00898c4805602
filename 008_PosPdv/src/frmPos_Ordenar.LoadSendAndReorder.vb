' The piece of frmPos_Ordenar that was missing: the routines its other pieces call, taken
' from its kiosk twin frmPos_Ordenar_K (same fields, same tables), with Ordenar's own where they differ.
Partial Public Class frmPos_Ordenar

    ''' <summary>
    ''' Cargar_Nota sets it to True before each Asignar_Grid call while it reloads saved lines.
    ''' Unlike bolCta, which is set and cleared around the same call, nothing in this file sets it
    ''' back to False.
    ''' </summary>
    Dim bolPag As Boolean

    ''' <summary>
    ''' Appends strMsgLog as one line of the terminal's error log, prefixed with the current date
    ''' and time; the caller must fill strMsgLog first. The file name carries mPos, so each terminal
    ''' has its own log, and it is opened in append mode so earlier entries stay. Any failure to
    ''' open or write is swallowed, so logging never stops the caller. Registrar_Cuenta,
    ''' Registrar_Cardex and Leer_EnvCta rely on that when they call it from inside their own Catch
    ''' blocks.
    ''' </summary>
    Private Sub Grabar_ErrLog()

        ' Declared outside the Try so the Catch can still reach a writer that opened but then
        ' failed while writing.
        Dim swAll As IO.StreamWriter = Nothing

        Try

            ' Mid(CurDir(), 1, 2) keeps only the drive letter and colon of the working directory,
            ' e.g. "D:", so the log sits on the same drive as the program's working folder. The
            ' True argument appends, and creates the file when it does not exist yet.
            swAll = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & ".log", True)

            ' ToUpper applies only to the formatted stamp, which turns the month abbreviation into
            ' capitals; strMsgLog follows it unchanged. The two trailing spaces in the format
            ' separate the stamp from the message.
            swAll.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            swAll.Close()

        Catch ex As Exception
            ' Disposing here releases the file handle after a failed write, so the next call can
            ' open the same log again.
            If swAll IsNot Nothing Then swAll.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the accounts listed in davCtaV that hold no lines. Exhibe_CtasAbiEmp refreshes
    ''' davCtaV first. For each row, the row's aCon is counted against aPtr in vwCdx, and
    ''' Elimina_CtaVacia runs only when the count comes back as 0. cnnBDSum carries the counts and
    ''' cnnBDCta is held open for the whole loop; both are closed and disposed at the end. With an
    ''' empty view no connection is opened at all.
    ''' </summary>
    Private Sub Borrar_Cta()
        Exhibe_CtasAbiEmp()
        If davCtaV.Count > 0 Then
            '----------------------------------------------------------------------
            'Verificar y eliminar cuentas inncesarias---------
            '----------------------------------------------------------------------
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDCta.ConnectionString = modstrcnnBDPdv         '11abr014
            cnnBDCta.Open()
            For intI = 0 To davCtaV.Count - 1
                Try
                    ' aCon is the key that the count below compares with aPtr in vwCdx.
                    intPtr = davCtaV(intI)("aCon")
                Catch ex As Exception
                    strPtr = 0
                End Try
                Try
                    ' The row's account number; an unreadable value leaves it empty instead of
                    ' stopping the loop.
                    strCtax = davCtaV(intI)("aCta")
                Catch ex As Exception
                    strCtax = ""
                End Try
                strSum = _
                "SELECT COUNT(aCve) FROM vwCdx" & _
                " WHERE aPtr = " & PreparaStr(intPtr)
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                ' Preset to a nonzero value so that a NULL result or a failed query keeps the
                ' account. Only a count that really comes back as 0 reaches Elimina_CtaVacia.
                intSum = 10
                Try
                    Dim obj As Object
                    obj = cmdSum.ExecuteScalar
                    ' A NULL leaves intSum at 10, so the account is kept.
                    If IsDBNull(obj) Then       'No existen articulos en la cuenta
                    Else
                        intSum = System.Convert.ToInt32(obj)
                        If intSum = 0 Then
                            ' Runs while both connections are still open, since they are only
                            ' closed after the loop.
                            Elimina_CtaVacia()
                        End If

                    End If
                Catch ex As Exception
                End Try
            Next
            ' Both connections are disposed here. For that reason every later user in this file
            ' sets ConnectionString again before Open.
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDCta.Close()                   '11abr014
            cnnBDCta.Dispose()                 '11abr014
        End If
    End Sub

    ''' <summary>
    ''' Copies the price of the board chosen by intTabEp (1 to 9) from the already loaded
    ''' decPre1..decPre9 into decPre1. Board 1 keeps decPre1 as it is. A value outside 1 to 9
    ''' matches no case and also leaves decPre1 unchanged. Example: intTabEp = 3 with decPre3 =
    ''' 45.50 gives decPre1 = 45.50, the price the line then uses.
    ''' </summary>
    Private Sub Asignar_PrecioTablero88999()
        Select Case intTabEp
            Case 1 'Tablero 1
                Try
                    decPre1 = decPre1
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 2 'Tablero 2
                Try
                    decPre1 = decPre2
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 3 'Tablero 3
                Try
                    decPre1 = decPre3
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 4 'Tablero 4
                Try
                    decPre1 = decPre4
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 5 'Tablero 5
                Try
                    decPre1 = decPre5
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 6 'Tablero 6
                Try
                    decPre1 = decPre6
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 7 'Tablero 7
                Try
                    decPre1 = decPre7
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 8 'Tablero 8
                Try
                    decPre1 = decPre8
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 9 'Tablero 9
                Try
                    decPre1 = decPre9
                Catch ex As Exception
                    decPre1 = 0
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Writes the cancellation data into grid row intV, which the caller must have set: the void
    ''' mark, the authorising employee, the time, the reason picked in frmPos_MotivosCanc, and "1"
    ''' in StaModx. Each cell has its own Try, so a missing column skips only that cell and the rest
    ''' are still written. Asignar_HoraDeCancelacion prepares strVodX, strGteCX and strHorCX for
    ''' this.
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
    ''' Opens cnnBDTkn only for Leer_PdvRep, which needs it open, then closes and disposes it.
    ''' Callers then read strNumRep: a nonempty value makes grdCdx_Click and btnReord_Click refuse
    ''' with the message that a delivery person is already assigned. A failure in Open is not caught
    ''' here and reaches the caller.
    ''' </summary>
    Private Sub Verificar_PdvRep()

        'Abre cnn con BDPdv Remoto
        cnnBDTkn.ConnectionString = modstrcnnBDPdv
        cnnBDTkn.Open()

        Leer_PdvRep()

        cnnBDTkn.Close()
        cnnBDTkn.Dispose()

    End Sub

    ''' <summary>
    ''' Sends the cancellations of lines already sent, then the new lines. Asignar_ImpVod first
    ''' routes each voided, sent and unprinted line to a printer. Those lines are printed per
    ''' printer, each printer code once, and marked aVodImp = 1 so they never print twice. When
    ''' terminal flag 71 is off and mVecPdv flag 48 is on, they go through Registrar_Comanda instead
    ''' and the method returns early. Otherwise Imprimir_Comandas at the end prints the unsent
    ''' lines. modRep = 2 is the report kind the printing forms read.
    ''' </summary>
    Private Sub Enviar_Comanda()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        modRep = 2
        Asignar_ImpVod()
        Asignar_Imp2()

        ' Selects lines that were sent (aStaEnv "s"), later voided (aVod "V"), and whose
        ' cancellation is not yet printed (aVodImp "0"). PLU 88992, which the reorder check calls
        ' memo, is left out.
        davCdx.RowFilter = "aPlu <> " & PreparaStr("88992") & " AND aStaEnv = " & PreparaStr("s") & " AND aVod = " & PreparaStr("V") & " AND aVodImp = " & PreparaStr("0")
        If davCdx.Count > 0 Then
            ' In this mode the cancellations are registered through Registrar_Comanda and printed
            ' by Imprimir_Comandas, and the per-printer loop below is skipped.
            If Mid(mVecPos, 71, 1) <> "1" AndAlso Mid(mVecPdv, 48, 1) = "1" Then
                strVodX = "V"
                ' Registrar_Cardex sets bolErrCdx when a line insert failed. The pending error is
                ' cleared here, and nothing is registered, printed or marked in this call.
                If bolErrCdx Then
                    bolErrCdx = False
                    Exit Sub
                End If

                Registrar_Comanda()
                Imprimir_Comandas()

                'Actualizar aVODIMP a 1
                cnnBDCta.ConnectionString = modstrcnnBDPdv
                cnnBDCta.Open()

                ' Imprimir_Comandas has just changed davCdx.RowFilter to the unsent lines. The
                ' cancellation filter is therefore set again before Actualiza_VodImp walks the
                ' view; without it the wrong rows would be marked.
                davCdx.RowFilter = ""
                davCdx.RowFilter = "aPlu <> " & PreparaStr("88992") & " AND aStaEnv = " & PreparaStr("s") & " AND aVod = " & PreparaStr("V") & " AND aVodImp = " & PreparaStr("0")

                ' Actualiza_VodImp builds its updates on cnnBDCta, which is why the connection is
                ' opened just around it.
                Actualiza_VodImp()

                cnnBDCta.Close()
                cnnBDCta.Dispose()

                Exit Sub
            End If

            ' Asks sp_FolioEnv for the account's next send folio; the code reads the number from
            ' intFolio right after Genera_Folio.
            strFol = "EXEC dbo.sp_FolioEnv " & PreparaStr(mCta)
            Genera_Folio()
            Try
                ' Pads the folio to three digits, so 7 becomes "007". A folio of 1000 or more is
                ' kept whole.
                strEnvCta = intFolio.ToString.Trim.PadLeft(3, "0"c)
            Catch ex As Exception
                strEnvCta = ""
            End Try

            ' The customer's data are read only when the account carries a customer code.
            If mCli <> "" Then
                Leer_Cliente()
            End If

            ' When davCli holds no rows, including when no customer was read, Cargar_DatosCliente
            ' fills it, so the tickets have customer data to print.
            If davCli.Count = 0 Then
                Cargar_DatosCliente()
            End If

            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            ' lstImp records the printer codes handled in this pass, so two printer rows with the
            ' same aAlt print only once.
            lstImp.Clear()

            ' Printer rows 0 to mintMaxImp - 1 are read by their aAlt code. A row that can't be
            ' read gives "", which is then filtered like any other code.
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
                ' Narrows the cancellations to those that Asignar_ImpVod routed to this printer
                ' through aImp.
                davCdx.RowFilter = "aPlu <> " & PreparaStr("88992") & " AND aStaEnv = " & PreparaStr("s") & " AND aVod = " & PreparaStr("V") & " AND aVodImp = " & PreparaStr("0") & " AND aImp = " & PreparaStr(mImp)
                If davCdx.Count > 0 Then

                    Leer_Impresora()

                    ' Leer_Impresora loads strVecImp for mImp, and its third character enables
                    ' cancellation tickets on that printer. When it is off, nothing prints and the
                    ' lines keep aVodImp "0", so a later send finds them again.
                    If Mid(strVecImp, 3, 1) = "1" Then
                        ' Character 4 of mVecPdv chooses the folio printed on the ticket. "0"
                        ' draws the printer's own next folio and "1" reuses the account folio from
                        ' above. Any other value leaves mstrEnv as it was.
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

                        ' Prints davCdx as filtered for this printer, then marks exactly those
                        ' rows, because Actualiza_VodImp walks the same filtered view.
                        Imprimir_Cancelacion()
                        Actualiza_VodImp()
                    End If
                    ' Flag 54 of mVecPdv raises alert 1 for any printer that had cancellations,
                    ' even when its vector kept the ticket from printing.
                    If Mid(mVecPdv, 54, 1) = "1" Then       'Avisa si se imprimió alguna comanda
                        intAlert = 1
                        intNumAlerta(1) = 1
                    End If
                End If
            Next

            ' Unless flag 27 of mVecPdv is set, a second pass prints the cancellations grouped by
            ' the alternate printer aImp2. intCom = 1 selects that filter in Imprimir_ComandaVod,
            ' and bolCmdCons records that this consolidated pass ran.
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

        ' Reached after the cancellation pass, or directly when there were none, so the new lines
        ' print in both cases. Only the two early exits above skip it.
        Imprimir_Comandas()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows or hides the board panel GroupBox1 and changes the toggle button to match. With
    ''' terminal flag 61 on, Asigna_BotonTec takes the button's text and image from row 6 of davBas
    ''' when the panel is shown and from row 24 when it is hidden. Otherwise the hide or show image
    ''' is loaded from the base button folder on the current drive. A missing image leaves the
    ''' button without a background instead of failing.
    ''' </summary>
    Private Sub Verificar_Tablero()
        Dim bolSi As Boolean = True
        Cursor.Current = Cursors.WaitCursor
        ' Select on a Boolean: Case False handles a hidden panel and Case bolSi, which is True, a
        ' visible one, so exactly one branch runs.
        Select Case GroupBox1.Visible
            Case False
                GroupBox1.Visible = True
                If Mid$(mVecPos, 61, 1) = "1" Then
                    intI = 6
                    intBtnT = 7
                    Asigna_BotonTec()
                Else
                    strImg = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\OcultarTablero.png"
                    Try
                        btnOcuTab.BackgroundImage = Image.FromFile(strImg)
                    Catch ex As Exception
                        btnOcuTab.BackgroundImage = Nothing
                    End Try
                End If
            Case bolSi
                GroupBox1.Visible = False
                If Mid$(mVecPos, 61, 1) = "1" Then
                    intI = 24
                    intBtnT = 7
                    Asigna_BotonTec()
                Else
                    strImg = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\ExhibirTablero.png"
                    Try
                        btnOcuTab.BackgroundImage = Image.FromFile(strImg)
                    Catch ex As Exception
                        btnOcuTab.BackgroundImage = Nothing
                    End Try
                End If
        End Select
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Prepares "more options" 18, the promoter assignment. The account must have a nonzero total
    ''' and every line must already be sent; either failure shows a refusal and returns. With no
    ''' promoter in mPro and mSalir = 1, the method returns there; before that it writes the empty
    ''' promoter to the open account when mAct = 1. Otherwise Actualizar_Promotor writes mPro to the
    ''' open account and mMasOpc is left at 18.
    ''' </summary>
    Private Sub MasOpciones_18()
        mSelProRep = 1

        Try
            ' A total that CDec can't read counts as 0 and is refused like an account without
            ' PLUs.
            mdecTotCta = CDec(lblTot.Text)

        Catch ex As Exception
            mdecTotCta = 0
        End Try

        If mdecTotCta = 0 Then
            mMsg1 = "La cuenta no tiene plus"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If

        ' One unsent line is enough to refuse. "s" in aStaEnv is the sent mark that every filter
        ' in this file uses.
        For intI = 0 To davCdx.Count - 1
            If Not (davCdx(intI)("aStaEnv") = "s") Then
                mMsg1 = "Debe Enviar los plus"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Exit Sub
            End If
        Next intI

        If mPro = "" Then
            mTipAut = "3"
            If mSalir = 1 Then
                If mAct = 1 Then
                    cnnBDCta.ConnectionString = modstrcnnBDPdv
                    cnnBDCta.Open()

                    ' The account is found by number among open accounts (PdvCta_StaAbi "0"), the
                    ' same condition Actualizar_Promotor uses.
                    strCta = "UPDATE PdvCta SET PdvCta_NumPro = " & PreparaStr(mPro) & _
                    " WHERE PdvCta_Cta = " & PreparaStr(mCta) & _
                    " AND PdvCta_StaAbi = " & PreparaStr("0")
                    Actualizar_Cuenta2()

                    cnnBDCta.Close()
                    cnnBDCta.Dispose()
                End If  'If mAct = 1 Then
                Exit Sub
            End If
        End If  'If mPro = "" Then

        Actualizar_Promotor()

        mMasOpc = 18
    End Sub

    ''' <summary>
    ''' Turns davCdxT into an empty view with vwNot's columns. The query asks for aPlu = "xxxxx",
    ''' so, as long as no PLU has that code, only the schema comes back. Callers then add the rows
    ''' they want to print, with AddNew or Asignar_davCdxT. dasCdxT.Clear first drops the rows of
    ''' the previous use. Errors are swallowed, and the connection is always closed and disposed in
    ''' Finally.
    ''' </summary>
    Private Sub Leer_vwNot()
        Try
            dasCdxT.Clear()

            cnnBDCdxT.ConnectionString = modstrcnnBDPdv
            cnnBDCdxT.Open()

            strCdxT = "SELECT * " & _
            "FROM vwNot WHERE aPlu = " & PreparaStr("xxxxx")
            dapCdxT.SelectCommand = New SqlCommand(strCdxT, cnnBDCdxT)
            dapCdxT.Fill(dasCdxT, "tabCdxT")
            davCdxT = New DataView
            davCdxT = dasCdxT.Tables("tabCdxT").DefaultView

        Catch ex As Exception
        Finally
            dapCdxT.Dispose()
            cnnBDCdxT.Close()
            cnnBDCdxT.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query the caller left in strSku on cnnBDSku, which must already be open, and takes
    ''' column 1 of the first row, trimmed, as strDes. bolExiste tells whether a row was found. Both
    ''' are reset first, so no row or any error leaves an empty description and bolExiste False. The
    ''' reader is closed in Finally so the connection can run its next command.
    ''' </summary>
    Private Sub Leer_Des()
        'Leer descripcion
        Try
            strDes = ""
            bolExiste = False
            cmdSku = New SqlCommand(strSku, cnnBDSku)
            dapSku.SelectCommand = New SqlCommand(strSku, cnnBDSku)
            darSku = cmdSku.ExecuteReader
            If darSku.HasRows Then
                If darSku.Read Then
                    Try
                        strDes = darSku.GetString(1).Trim()
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception
        Finally
            cmdSku.Dispose()
            dapSku.Dispose()
            If Not darSku Is Nothing Then darSku.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Keeps only the latest payment message. The previous file is deleted first, and any failure
    ''' such as a missing file is ignored. The message is then written in append mode to a fresh
    ''' file, with the stamp and error handling of Grabar_ErrLog.
    ''' </summary>
    Private Sub Grabar_CobLog()

        Dim swAll As IO.StreamWriter = Nothing

        Try
            Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & "_Cobro.log")
        Catch : End Try

        Try

            swAll = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & "_Cobro.log", True)

            swAll.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            swAll.Close()

        Catch ex As Exception
            If swAll IsNot Nothing Then swAll.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Converts the note total decTotTot into words through claImpTxt, in currency "P". The amount
    ''' and currency are set, and the result property cleared, before Clase_ConvierteImporteAtexto
    ''' runs; the result is read back from the same Clase_StrImporte. " M.N.)" is appended as is and
    ''' the text is left in modImpTxt.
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
    ''' Any nonzero intSta97 gives intStaEs = 1; 2 also becomes 1, and only 0 gives 0.
    ''' </summary>
    Private Sub Asignar_strStaEs()
        If intSta97 = 0 Then
            intStaEs = 0
        Else
            intStaEs = 1
        End If
    End Sub

    ''' <summary>
    ''' Like Asignar_PrecioTablero88999, but reads the board price from row intI of davTab, columns
    ''' aPre1 to aPre9, so intI must point at the PLU's row. A missing row or a NULL price gives 0.
    ''' An intTabEp outside 1 to 9 leaves decPre1 unchanged. Example: intTabEp = 2 reads aPre2 of
    ''' that row.
    ''' </summary>
    Private Sub Asignar_PrecioTablero()
        Select Case intTabEp
            Case 1 'Tablero 1
                Try
                    decPre1 = davTab(intI)("aPre1")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 2 'Tablero 2
                Try
                    decPre1 = davTab(intI)("aPre2")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 3 'Tablero 3
                Try
                    decPre1 = davTab(intI)("aPre3")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 4 'Tablero 4
                Try
                    decPre1 = davTab(intI)("aPre4")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 5 'Tablero 5
                Try
                    decPre1 = davTab(intI)("aPre5")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 6 'Tablero 6
                Try
                    decPre1 = davTab(intI)("aPre6")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 7 'Tablero 7
                Try
                    decPre1 = davTab(intI)("aPre7")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 8 'Tablero 8
                Try
                    decPre1 = davTab(intI)("aPre8")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 9 'Tablero 9
                Try
                    decPre1 = davTab(intI)("aPre9")
                Catch ex As Exception
                    decPre1 = 0
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Writes the void state of line intPtrX to PdvCdx: mark, authorising employee, time and
    ''' reason, as prepared by Asignar_HoraDeCancelacion and frmPos_MotivosCanc. It also clears the
    ''' seller number and sets the bonus to 0. strDatos hands the statement to Actualiza_datos2 on
    ''' cnnBDCta, which the caller must have open. strMsgLog gets the method name and the statement,
    ''' as the other updates here do.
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
    ''' Prints the unsent lines as a routing ticket on the note printer (mImpLoc = 1, mNomImpCom =
    ''' mNomImpNot); mImpLoc goes back to 0 so later tickets use their usual printers. With mVecPdv
    ''' flag 51, the contiguous-order view davCdxO from Asignar_VistaOri is used, minus voided and
    ''' sent lines. Otherwise only lines whose PLU family is enabled in mVecAut are copied into an
    ''' empty davCdxT. Nothing prints when no line qualifies.
    ''' </summary>
    Private Sub Verificar_Autoenrutamiento()
        modRep = 2
        If Mid$(mVecPdv, 51, 1) = "1" Then  'Orden Contigua
            Asignar_VistaOri()
            davCdxO.RowFilter = "NOT aVod = 'V' AND aStaEnv <> " & PreparaStr("s")
            If davCdxO.Count > 0 Then
                mImpLoc = 1
                mNomImpCom = mNomImpNot
                modDataView = davCdxO
                Dim f As New frmPos_ImpComanda
                f.ShowDialog()
                f.Dispose()
                mImpLoc = 0
            End If
        Else    'Orden no Contigua
            davCdx.RowFilter = ""
            davCdx.RowFilter = "aStaEnv <> " & PreparaStr("s")
            If davCdx.Count > 0 Then
                Leer_vwNot()
                For intT = 0 To davCdx.Count - 1
                    Try
                        ' The PLU's first digit indexes mVecAut, so PLU "31005" reads character 3.
                        ' A first digit of 0, or a character that is not a digit, falls back to
                        ' position 1.
                        intSup = Mid$(davCdx.Item(intT).Item("aPlu").Trim, 1, 1)
                        If intSup < 1 Then intSup = 1
                    Catch ex As Exception
                        intSup = 1
                    End Try
                    ' Called with no argument while intT, a shared field, holds the row's position
                    ' in davCdx.
                    If Mid$(mVecAut, intSup, 1) = "1" Then  'Los plu autorizados para en-rutamiento son los que pasan
                        Asignar_davCdxT()
                    End If
                Next
                If davCdxT.Count > 0 Then
                    mImpLoc = 1
                    mNomImpCom = mNomImpNot
                    modDataView = davCdxT
                    Dim f As New frmPos_ImpComanda
                    f.ShowDialog()
                    f.Dispose()
                    mImpLoc = 0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates or updates the account's open PdvRep row (PdvRep_Sta "0") with the displayed total,
    ''' the amount paid and the change. Leer_PdvRep, run first on cnnBDTkn, decides which through
    ''' bolExisteTkn and supplies the key intCon for the update. A new row takes employee, account,
    ''' date, time, the three amounts, an empty delivery number, status "0", the date twice and an
    ''' empty last value. The INSERT has no column list, so the values must follow PdvRep's column
    ''' order.
    ''' </summary>
    Private Sub Registrar_PdvRep()

        'Abre cnn con BDPdv Remoto
        cnnBDTkn.ConnectionString = modstrcnnBDPdv
        cnnBDTkn.Open()

        Leer_PdvRep()

        Try
            ' The label text is converted implicitly; text that does not convert writes a total of
            ' 0.
            decTotCta = lblTot.Text
        Catch ex As Exception
            decTotCta = 0
        End Try

        If bolExisteTkn Then

            strTkn = "UPDATE PdvRep SET PdvRep_Tot = " & _
                        PreparaStr(decTotCta) & _
                        " ,PdvRep_Pag = " & _
                        PreparaStr(mdecImpPag) & _
                        " ,PdvRep_Cam = " & _
                        PreparaStr(mdecImpCam) & _
                        "WHERE PdvRep_Con = " & _
                        PreparaStr(intCon) & _
                        " AND PdvRep_Sta = " & _
                        PreparaStr("0")

            'modifica 
            dapTkn.UpdateCommand = New SqlClient.SqlCommand(strTkn, cnnBDTkn)

            strDatos = strTkn
            Actualiza_datosTkn()
        Else

            ' "yyyyMMdd HH:mm:ss" is the text form that the inserts in this file use for dates.
            ' strHorG keeps only hours and minutes, e.g. "14:05".
            strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
            strHorG = Format(Now, "HH:mm").ToString

            strTkn = "INSERT INTO PdvRep VALUES (" & _
                        PreparaStr(mEmp) & "," & _
                        PreparaStr(mCta) & "," & _
                        PreparaStr(strFechaG) & "," & _
                        PreparaStr(strHorG) & "," & _
                        PreparaStr(decTotCta) & "," & _
                        PreparaStr(mdecImpPag) & "," & _
                        PreparaStr(mdecImpCam) & "," & _
                        PreparaStr("") & "," & _
                        PreparaStr("0") & "," & _
                        PreparaStr(strFechaG) & "," & _
                        PreparaStr(strFechaG) & "," & _
                        PreparaStr("") & _
                        ")"

            'Inserta nuevo tkn
            dapTkn.InsertCommand = New SqlClient.SqlCommand(strTkn, cnnBDTkn)

            strDatos = strTkn
            Actualiza_datosTkn()

        End If

        cnnBDTkn.Close()
        cnnBDTkn.Dispose()

    End Sub

    ''' <summary>
    ''' Set by Registrar_Cuenta when its insert or its read-back fails. Imprimir_EntSalEfectivo
    ''' checks it to restore mCta and stop before writing the line and the payment.
    ''' </summary>
    Private bolRegCtaErr As Boolean

    ''' <summary>
    ''' Inserts a new open account into PdvCta and reads it back through Leer_Ptr. The 53 values are
    ''' positional with no column list, so their order must match PdvCta's columns exactly; a new
    ''' table column makes the insert fail. The IEPS and discount totals are zeroed first, so the
    ''' last two values are always 0. Any exception sets bolRegCtaErr and logs the statement and
    ''' exception through Grabar_ErrLog, and the caller decides what to do.
    ''' </summary>
    Private Sub Registrar_Cuenta()
        decIepsCalc = 0
        decDscCalcCta = 0
        bolRegCtaErr = False
        Try
            strCta = "INSERT INTO PdvCta VALUES (" & PreparaStr(strHor) &
            "," & PreparaStr(strFechaG) &
            "," & PreparaStr(mPos) &
            "," & PreparaStr(mCta) &
            "," & PreparaStr(1) &
            "," & PreparaStr(1) &
            "," & PreparaStr(mAbr) &
            "," & PreparaStr(strAut) &
            "," & PreparaStr(mCli) &
            "," & PreparaStr(decSub) &
            "," & PreparaStr(0) &
            "," & PreparaStr(decSub) &
            "," & PreparaStr(0) &
            "," & PreparaStr(mAbr) &
            "," & PreparaStr(0) &
            "," & PreparaStr(strLoc) &
            "," & PreparaStr(strHor) &
            "," & PreparaStr("0") &
            "," & PreparaStr(1) &
            "," & PreparaStr(mNomCta) &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr("1") &
            "," & PreparaStr(0) &
            "," & PreparaStr(decSub) &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr(decTotCam) &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr(strNomCX) &
            "," & PreparaStr(intDiaX) &
            "," & PreparaStr(1) &
            "," & PreparaStr(1) &
            "," & PreparaStr("0") &
            "," & PreparaStr(mNumNota) &
            "," & PreparaStr("1") &
            "," & PreparaStr(mPro) &
            "," & PreparaStr(decSubCalc) &
            "," & PreparaStr(decIvaCalc) &
            "," & PreparaStr(0) &
            "," & PreparaStr(strFechaG) &
            "," & PreparaStr("") &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr("") &
            "," & PreparaStr(0) &
            "," & PreparaStr("0") &
            "," & PreparaStr(decIepsCalc) &
            "," & PreparaStr(decDscCalcCta) &
            ")"

            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)

            strDatos = strCta
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            ' Runs directly on cnnBDCta, which the caller must have open. If it fails, the Catch
            ' skips the read-back.
            cmdDatos.ExecuteNonQuery()

            ' The new row is looked up again by its account number among open accounts, for
            ' Leer_Ptr.
            strCta = "SELECT * " & _
                "FROM PdvCta " & _
                "WHERE PdvCta_Cta = " & PreparaStr(mCta) & _
                " AND PdvCta_StaAbi = " & PreparaStr("0")
            Leer_Ptr()

        Catch ex As Exception
            bolRegCtaErr = True
            ' If the failure happened in the read-back, strCta already holds the SELECT, so that
            ' is the statement the log shows.
            strMsgLog = "Registrar_Cuenta: " & strCta
            strMsgLog = strMsgLog & " - " & ex.ToString
            Grabar_ErrLog()
        End Try

    End Sub

    ''' <summary>
    ''' Same as Leer_vwNot but for davCdxO: an empty view with vwNot's columns, the previous rows
    ''' cleared, and the connection always closed.
    ''' </summary>
    Private Sub Leer_vwNotO()
        Try
            dasCdxO.Clear()
            cnnBDCdxO.ConnectionString = modstrcnnBDPdv
            cnnBDCdxO.Open()

            strCdxO = "SELECT * " & _
            "FROM vwNot WHERE aPlu = " & PreparaStr("xxxxx")
            dapCdxO.SelectCommand = New SqlCommand(strCdxO, cnnBDCdxO)
            dapCdxO.Fill(dasCdxO, "tabCdxO")
            davCdxO = New DataView
            davCdxO = dasCdxO.Tables("tabCdxO").DefaultView

        Catch ex As Exception
        Finally
            dapCdxO.Dispose()
            cnnBDCdxO.Close()
            cnnBDCdxO.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the WebCta query the caller left in strDatos on cnnBDWeb, which must be open. decPorDsc
    ''' becomes the discount over the subtotal, read by position from columns 10 and 11. Example:
    ''' subtotal 200 and discount 20 give 0.1. A zero or negative subtotal, no row, or a failed read
    ''' gives 0. bolExisteFol is True only when a row was read. Because the query is SELECT *, the
    ''' positions depend on WebCta's column order.
    ''' </summary>
    Private Sub Leer_Fol()
        decPorDsc = 0
        Try
            'Buscar fol
            bolExisteFol = False
            cmdDatos = New SqlCommand(strDatos, cnnBDWeb)
            dapDatos.SelectCommand = New SqlCommand(strDatos, cnnBDWeb)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                If darDatos.Read Then
                    Try
                        decSub2 = darDatos.GetDecimal(10)
                    Catch ex As Exception
                        decSub2 = 0
                    End Try
                    Try
                        decDsc2 = darDatos.GetDecimal(11)
                    Catch ex As Exception
                        decDsc2 = 0
                    End Try

                    If decSub2 > 0 Then
                        decPorDsc = decDsc2 / decSub2
                    Else
                        decPorDsc = 0
                    End If
                    bolExisteFol = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
            dapDatos.Dispose()
            If Not darDatos Is Nothing Then darDatos.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Prints the cash entry or cash withdrawal receipt for the amount in the account's open PdvRep
    ''' row. The amount is confirmed with frmPos_ExhibeCambio. A separate automatic account is then
    ''' booked, with one line of PLU 88971 (entry) or 88981 (withdrawal) and a payment of PLU 91101.
    ''' The receipt follows, plus a copy if the PLU asks for one. intTipEs (0 entry, 1 withdrawal)
    ''' selects PLU, names and signs throughout. mCta is switched to the new account and restored on
    ''' every path past the confirmation.
    ''' </summary>
    Private Sub Imprimir_EntSalEfectivo()
        ' Loads mdecTotCam from the open PdvRep row; with no row it stays 0 and nothing is done.
        Verificar_PdvRep()

        If mdecTotCam > 0 Then
            mMsgRep = mMsg1
            Cursor.Current = Cursors.WaitCursor
            Dim frmPos_ExhibeCambio As New frmPos_ExhibeCambio
            frmPos_ExhibeCambio.ShowDialog()
            frmPos_ExhibeCambio.Dispose()
            Cursor.Current = Cursors.Default

            ' 0 is what frmPos_ExhibeCambio leaves on "Salir"; nothing has been written yet at
            ' this point.
            If mintBtnRes = 0 Then
                Exit Sub
            End If

            ' The current account is kept in mCta2 because Asignar_CtaAutomatica replaces mCta
            ' with a new account number for the movement. mCta2 is also printed as the reference
            ' on the receipt.
            mCta2 = mCta
            Asignar_CtaAutomatica()
            ' Starts an empty printable view for the movement line.
            Leer_vwNot()

            Select Case intTipEs
                Case 0  'ENTRADA DE EFECTIVO
                    strPluX = "88971"
                    strNomLX = "ENTRADA EFECTIVO"
                    strNomCX = "EntEfe"
                Case 1  'SALIDA DE EFECTIVO
                    strPluX = "88981"
                    strNomLX = "SALIDA DE EFECTIVO"
                    strNomCX = "SalEfe"
            End Select

            Dim r As DataRowView
            Try
                ' The line for the printed receipt. A failure leaves the view without it, and the
                ' flow goes on.
                r = davCdxT.AddNew
                r.BeginEdit()
                r("aCan") = 1
                r("aPlu") = strPluX
                r("aNomL") = strNomLX
                r("aUni") = mdecTotCam
                r("aExt") = mdecTotCam
                r.EndEdit()
            Catch ex As Exception
            End Try
            modDataView = davCdxT

            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()

            strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString
            strHor = Format(Now(), "HH:mm").ToString

            strAut = mAut
            strLoc = mLoc

            strCdxStaAbi = "1"

            ' The movement amount feeds the totals that Calcular_CtaSubCalc and Registrar_Cuenta
            ' read.
            mdecTot = mdecTotCam
            decUniX = mdecTotCam
            decExtX = decUniX
            intDiaX = Now.Day
            decTotCta = mdecTot

            Calcular_CtaSubCalc()

            ' Entries and withdrawals are stored with opposite signs. An entry of 100 stores
            ' subtotal 100 and change -100. A withdrawal of 100 stores subtotal -100, change 100,
            ' and negative calculated subtotal and tax.
            Select Case intTipEs
                Case 0  'ENTRADA DE EFECTIVO
                    decSub = mdecTot
                    strNomCX = "EntEfe"
                    decTotCam = -mdecTotCam
                Case 1  'SALIDA DE EFECTIVO
                    decSub = -mdecTot
                    strNomCX = "SalEfe"
                    decTotCam = mdecTotCam
                    decSubCalc = -decSubCalc
                    decIvaCalc = -decIvaCalc
            End Select

            Registrar_Cuenta()
            ' Cleared after the account insert, so Registrar_Cardex below writes 0 for the line's
            ' calculated subtotal and tax.
            decSubCalc = 0
            decIvaCalc = 0

            ' Without an account row, the line and the payment would have nothing to belong to.
            ' The connection is closed, the original account restored, and nothing more is
            ' written.
            If bolRegCtaErr Then
                cnnBDCta.Close()
                cnnBDCta.Dispose()
                mCta = mCta2
                Exit Sub
            End If

            ' The line is written with the long caption as its short name; Registrar_Cardex only
            ' cuts names for PLU 88990.
            Select Case intTipEs
                Case 0  'ENTRADA DE EFECTIVO
                    strNomCX = "ENTRADA EFECTIVO"
                Case 1  'SALIDA DE EFECTIVO
                    strNomCX = "SALIDA DE EFECTIVO"
            End Select

            Registrar_Cardex()

            Try
                ' A second empty vwNot view, davCdxT2, holds the payment line for the receipt and
                ' is handed over as modDataView2.
                dasCdxT2.Clear()

                cnnBDCdxT.ConnectionString = modstrcnnBDPdv
                cnnBDCdxT.Open()

                strCdxT2 = "SELECT * " & _
                "FROM vwNot WHERE aPlu = " & PreparaStr("xxxxx")
                dapCdxT2.SelectCommand = New SqlCommand(strCdxT2, cnnBDCdxT)
                dapCdxT2.Fill(dasCdxT2, "tabCdxT2")
                davCdxT2 = New DataView
                davCdxT2 = dasCdxT2.Tables("tabCdxT2").DefaultView

            Catch ex As Exception
            Finally
                dapCdxT2.Dispose()
                cnnBDCdxT.Close()
                cnnBDCdxT.Dispose()
            End Try

            strPluX = "91101"   'Efectivo
            Asignar_Efectivo()

            ' The short name goes back to its short form before the payment is registered.
            Select Case intTipEs
                Case 0
                    strNomCX = "EntEfe"
                Case 1
                    strNomCX = "SalEfe"
            End Select

            Dim r2 As DataRowView
            Try
                r2 = davCdxT2.AddNew
                r2.BeginEdit()
                r2("aCan") = 1
                r2("aPlu") = strPluX
                r2("aNomL") = strNomLX
                r2("aUni") = mdecTotCam
                r2("aExt") = mdecTotCam
                r2.EndEdit()
            Catch ex As Exception
            End Try
            modDataView2 = davCdxT2

            ' strUni keeps the movement amount before decUniX is overwritten with the signed
            ' subtotal. strPago is the negated subtotal, so an entry of 100 gives "-100.00" and a
            ' withdrawal of 100 gives "100.00".
            strUni = Format((decUniX), "##0.00").ToString
            decUniX = decSub
            strPago = Format(-decUniX, "##0.00").ToString
            sPtr = strPtr
            Registra_Pago() 'Efectivo
            Leer_TarjetaDeCredito()

            cnnBDCta.Close()
            cnnBDCta.Dispose()

            ' Each Asignar_Tcr call takes the text in strDes as one footer line, in the order set
            ' here: three "." lines, the signature line, a "." line, the promoter, another "."
            ' line, then the account the movement refers to.
            strDes = "."
            Asignar_Tcr()

            strDes = "."
            Asignar_Tcr()

            strDes = "."
            Asignar_Tcr()

            strDes = "FIRMA             __________________________"
            Asignar_Tcr()

            strDes = "."
            Asignar_Tcr()

            strDes = Space(26) & mPro & " " & mNomProL
            Asignar_Tcr()

            strDes = "."
            Asignar_Tcr()

            strDes = "CUENTA REF: " & mCta2 & " / " & mAbr
            Asignar_Tcr()

            Select Case intTipEs
                Case 0
                    mstrFolio = "EntEfe"
                Case 1
                    mstrFolio = "SalEfe"
            End Select
            ' modRep = 3 and mstrFolio tell frmPos_ImpNotaEntSal which receipt it prints; an empty
            ' mMsgCopCli marks the original.
            modRep = 3

            mMsgCopCli = ""
            Dim frmEntSal As New frmPos_ImpNotaEntSal
            frmEntSal.ShowDialog()
            frmEntSal.Dispose()

            ' Leer_Plu reads the PLU in strPluX, so the movement PLU is put there only for the
            ' read and the payment PLU is restored afterwards.
            strPluXA = strPluX
            Select Case intTipEs
                Case 0
                    strPluX = "88971"
                Case 1
                    strPluX = "88981"
            End Select
            Leer_Plu() 'Obtiene el Status de CopiaCliente activada
            strPluX = strPluXA
            ' Character 3 of the movement PLU's vector asks for a customer copy, printed with the
            ' copy heading in mMsgCopCli.
            If Mid(mVecPlu, 3, 1) = "1" Then
                mMsgCopCli = "*****    C  O  P  I  A     *****"
                Dim frmEntSalCop As New frmPos_ImpNotaEntSal
                frmEntSalCop.ShowDialog()
                frmEntSalCop.Dispose()
            End If

            mCta = mCta2
        End If  'If mdecTotCam > 0 Then

    End Sub

    ''' <summary>
    ''' Records one line in WebPro for account strPtr and folio strFolCta: date, PLU, the name cut
    ''' to 8 characters, and the amount decPro. Example: a 10-character name keeps its first 8. The
    ''' insert goes through Actualiza_datosWeb on cnnBDWeb, which the caller must have open. Errors
    ''' are swallowed and the adapter is disposed in Finally. Grabar_PagWeb and Grabar_DscWeb follow
    ''' the same pattern.
    ''' </summary>
    Private Sub Grabar_PropWeb()
        Try
            If Len(strNol) > 8 Then
                strNol = Mid(strNol, 1, 8)
            End If
        Catch ex As Exception
        End Try
        Try
            strDatos = "INSERT INTO WebPro VALUES (" & _
                         PreparaStr(strPtr) & "," & _
                         PreparaStr(strFolCta) & "," & _
                         PreparaStr(strFechaG) & "," & _
                         PreparaStr(strPlu) & "," & _
                         PreparaStr(strNol) & "," & _
                         PreparaStr(decPro) & "," & _
                         PreparaStr(strRcd) & ")"
            dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDWeb)
            Actualiza_datosWeb()
        Catch ex As Exception
        Finally
            dapDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Like Grabar_PropWeb but for WebPag, with the payment amount decPag and the payment method
    ''' code that Leer_strMetPag first looks up into strMetPag.
    ''' </summary>
    Private Sub Grabar_PagWeb()
        Leer_strMetPag() 'Buscar strMetPag
        Try
            If Len(strNol) > 8 Then
                strNol = Mid(strNol, 1, 8)
            End If
        Catch ex As Exception
        End Try
        Try
            strDatos = "INSERT INTO WebPag VALUES (" & _
                         PreparaStr(strPtr) & "," & _
                         PreparaStr(strFolCta) & "," & _
                         PreparaStr(strFechaG) & "," & _
                         PreparaStr(strPlu) & "," & _
                         PreparaStr(strNol) & "," & _
                         PreparaStr(decPag) & "," & _
                         PreparaStr(strRcd) & "," & _
                         PreparaStr(strMetPag) & ")"
            dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDWeb)
            Actualiza_datosWeb()
        Catch ex As Exception
        Finally
            dapDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on leaving the note. With no lines, the empty account is deleted through Borrar_Cta
    ''' unless mBolStaImp is set. With lines, they are saved as open ("0") through Grabar_Cdx, but
    ''' only while bolImpCmd, which Load sets to True, is on.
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

    ''' <summary>
    ''' Same as Grabar_CobLog but for the printing log: the file is deleted and rewritten, so it
    ''' keeps only the latest message.
    ''' </summary>
    Private Sub Grabar_ImpLog()

        Dim swAll As IO.StreamWriter = Nothing

        Try
            Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & "_Imprime.log")
        Catch : End Try

        Try

            swAll = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & "_Imprime.log", True)

            swAll.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            swAll.Close()

        Catch ex As Exception
            If swAll IsNot Nothing Then swAll.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Like Grabar_PropWeb but for WebDsc, with the discount amount decDsc.
    ''' </summary>
    Private Sub Grabar_DscWeb()
        Try
            If Len(strNol) > 8 Then
                strNol = Mid(strNol, 1, 8)
            End If
        Catch ex As Exception
        End Try
        Try
            strDatos = "INSERT INTO WebDsc VALUES (" & _
                     PreparaStr(strPtr) & "," & _
                     PreparaStr(strFolCta) & "," & _
                     PreparaStr(strFechaG) & "," & _
                     PreparaStr(strPlu) & "," & _
                     PreparaStr(strNol) & "," & _
                     PreparaStr(decDsc) & "," & _
                     PreparaStr(strRcd) & ")"
            dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDWeb)
            Actualiza_datosWeb()
        Catch ex As Exception
        Finally
            dapDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Records the account summary in WebCta: subtotal, discount, net, tax, total, the WebPro
    ''' amount, gross, original subtotal and discount, status "0", an empty method, change and
    ''' location. It keys on strFol and runs its insert on cnnBDCta, which must be open. The 16
    ''' values are positional, so they must follow WebCta's column order; Leer_Fol reads positions
    ''' 10 and 11, which are decSub2 and decDsc2 here.
    ''' </summary>
    Private Sub Grabar_CtaWeb()
        Try
            strDatos = "INSERT INTO WebCta VALUES (" & _
                  PreparaStr(strPtr) & "," & _
                  PreparaStr(strFol) & "," & _
                  PreparaStr(strFechaG) & "," & _
                  PreparaStr(decSub) & "," & _
                  PreparaStr(decDsc) & "," & _
                  PreparaStr(decNet) & "," & _
                  PreparaStr(decIva) & "," & _
                  PreparaStr(decTot) & "," & _
                  PreparaStr(decPro) & "," & _
                  PreparaStr(decBru) & "," & _
                  PreparaStr(decSub2) & "," & _
                  PreparaStr(decDsc2) & "," & _
                  PreparaStr("0") & "," & _
                  PreparaStr("") & "," & _
                  PreparaStr(decCam) & "," & _
                  PreparaStr(strLoc) & ")"
            dapDatos.InsertCommand = New SqlCommand(strDatos, cnnBDCta)
            Actualiza_datosWeb()
        Catch ex As Exception
        Finally
            dapDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the note's saved lines. Asignar_Valores copies each row of tabNot
    ''' into the X fields; points cards and time PLUs are then updated, and Asignar_Grid adds the
    ''' row. Combo state carried from one row to the next decides how the following rows are priced.
    ''' The loop counts davNot but reads tabNot by position, so both must hold the same rows in the
    ''' same order. At the end the combo state is cleared, the total recomputed and the quantity
    ''' entry emptied.
    ''' </summary>
    Private Sub Cargar_Nota()

        For intIn = 0 To davNot.Count - 1
            Try
                dr3 = dasNot.Tables("tabNot").Rows(intIn)
            Catch ex As Exception

            End Try

            Asignar_Valores()

            ' PLU 88994 is the points card, and its short name is passed on as mTarjPun. A voided
            ' card stops point accumulation for note mNota; any other state turns it on.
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

            ' Character 25 of the PLU vector marks a time-charged PLU. A short name starting with
            ' "." is a stopped one, so only its names are written back. A running one is repriced
            ' from the minutes since datFec. Example: decPre1 = 50, decPre2 = 60 and decPre3 = 1
            ' charge 50 up to 59 minutes, and 50 + (90 - 60) × 1 = 80 at 90 minutes.
            If Mid(mVecPlu, 25, 1) = "1" Then       'Pluetiempo
                Select Case Mid(strNomCX, 1, 1)
                    Case "."
                        Actualizar_PluTiempo2()
                    Case Else
                        ' DateDiff with minutes counts the minute boundaries crossed between
                        ' datFec and now.
                        intMin = DateDiff(DateInterval.Minute, datFec, Now)
                        strNomLX = strNomCX & "  " & intMin.ToString & "m  " & Now.ToString("HH:mm")
                        If Mid(strNomLX, 1, 1) = "." Then
                            strNomLX = Mid(strNomLX, 2)
                        End If
                        If intMin < decPre2 Then
                            decUniX = decPre1
                        Else
                            decUniX = decPre1 + ((intMin - decPre2) * decPre3)
                        End If
                        decExtX = decUniX
                        Actualizar_PluTiempo()
                End Select
            End If


            Asignar_ValoresString()


            ' After a combo macro line (vector character 22 of an earlier row), Obtener_intRes
            ' checks each following priced line. An intRes of 0 ends the combo; anything else
            ' keeps it and sets decDifMac to quantity × unit price for Asignar_Grid. A line with
            ' unit price 0 leaves the state as it is.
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

            ' Same for a combo with subcombos (character 40), except that decDifMac is the unit
            ' price alone. Lines inside a subcombo (bolCmbCubPro, character 41) are not checked,
            ' so they can't end the combo.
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

            ' bolCta is True only during this Asignar_Grid call, marking it as part of reloading
            ' the saved account.
            bolCta = True
            bolPag = True
            Asignar_Grid()
            bolCta = False

            ' The combo flags are set after the row has been added, so they affect the rows that
            ' follow, not the combo line itself.
            If Mid(mVecPlu, 22, 1) = "1" Then
                bolCmbMac = True
                intM = 1
            End If

            If Mid(mVecPlu, 40, 1) = "1" Then           'Si es Combo con Subcombos
                bolCmbCub = True
                intM = 1
            End If
            If Mid(mVecPlu, 41, 1) = "1" Then           'Si es Subcombo
                bolCmbCubPro = True
                ' Character 49 marks a 50% promotion. Every row that is not a subcombo clears
                ' bolPro50, so it never carries past the subcombo.
                If Mid(mVecPlu, 49, 1) = "1" Then       '¿Es promoción del 50%?
                    Asignar_bolPro50()
                Else
                    bolPro50 = False
                End If
            Else
                bolPro50 = False
            End If
        Next intIn
        ' Cleared after the loop, so a combo still open at the last saved row does not affect the
        ' lines ordered next.
        bolCmbMac = False
        bolCmbCub = False
        bolCmbCubPro = False

        Calcular_TotalNota()
        strCan = ""
        lblCan.Text = strCan
        bolNvoCdx = True
    End Sub

    ''' <summary>
    ''' Saves and sends the account, then closes the order screen. A practice-only employee
    ''' (employee flag 65) just has the empty account removed, and the screen closes without
    ''' sending. An account with no lines or a zero total is registered and then closed as cancelled
    ''' when all its lines are voided; with mBtnImpTod = 1 that registration is skipped. Otherwise
    ''' Proceso_Registrar writes and sends. Routing tickets follow when terminal flag 74 is on, and
    ''' Inactivar_Cuenta runs before closing.
    ''' </summary>
    Private Sub Boton_Enviar()
        Try
            ' A failed connection check is ignored, and the send goes on.
            Verifica_CnxSvr()
        Catch ex As Exception
        End Try
        If Mid$(mVecEmp, 65, 1) = "1" Then
            Borrar_Cta()
            mSalirOrd = 0
            Me.Close()
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' Or evaluates both sides, so lblTot.Text is converted even when the note is empty.
        If (davCdx.Count = 0) Or CDec(lblTot.Text) = 0 Then
            If mBtnImpTod = 1 Then
                GoTo BtnIso
            End If
            Proceso_Registrar()

            ' The employee vector is saved and put back, so the screen keeps the employee's own
            ' flags whatever Borrar_Cta and Validar_CtaCanc leave in mVecEmp. mBolCancCta is True
            ' only during those two calls.
            strVecEmpAnt = mVecEmp
            mBolCancCta = True
            Borrar_Cta()
            Validar_CtaCanc()
            mBolCancCta = False
            mVecEmp = strVecEmpAnt
        Else
            Proceso_Registrar()
        End If
BtnIso:
        Cursor.Current = Cursors.Default
        modRep = 2
        If Mid$(mVecPos, 74, 1) = "1" Then
            Verificar_Autoenrutamiento()
        End If

        mSalirOrd = 0
        Inactivar_Cuenta()

        Me.Close()
    End Sub

    ''' <summary>
    ''' Same board selection as Asignar_PrecioTablero88999, used when a line is reordered: decPreN
    ''' of board intTabEp goes into decPre1, and board 1 or a value outside 1 to 9 leaves it
    ''' unchanged.
    ''' </summary>
    Private Sub Asignar_PrecioReorden()
        Select Case intTabEp
            Case 1 'Tablero 1
                Try
                    decPre1 = decPre1
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 2 'Tablero 2
                Try
                    decPre1 = decPre2
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 3 'Tablero 3
                Try
                    decPre1 = decPre3
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 4 'Tablero 4
                Try
                    decPre1 = decPre4
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 5 'Tablero 5
                Try
                    decPre1 = decPre5
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 6 'Tablero 6
                Try
                    decPre1 = decPre6
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 7 'Tablero 7
                Try
                    decPre1 = decPre7
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 8 'Tablero 8
                Try
                    decPre1 = decPre8
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 9 'Tablero 9
                Try
                    decPre1 = decPre9
                Catch ex As Exception
                    decPre1 = 0
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Toggles a line's cancellation data. A voided line ("V") gets "." in every field, which
    ''' un-voids it and clears employee, time and reason. Any other line is voided by the current
    ''' employee at the current time, e.g. "14:07". In the void case mMotCanc stays as
    ''' frmPos_MotivosCanc set it, so the reason must be picked before this runs.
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
    ''' Recomputes the web copy of the account with folio strFolCta. For each account it derives the
    ''' totals with and without tax and the payment methods ordered by amount; then for each line it
    ''' derives net unit price and discount. Finally account and lines are marked with status "1".
    ''' Everything uses the web database: cnnBDCta only to load the accounts, cnnBDWeb for the rest.
    ''' An error in one account or line skips only that one.
    ''' </summary>
    Private Sub Actualizar_Tablas()

        'Trae cuentas
        cnnBDCta.ConnectionString = modstrcnnBDWeb
        cnnBDCta.Open()
        Cargar_Cuentas() 'davCta
        cnnBDCta.Close()
        cnnBDCta.Dispose()

        cnnBDWeb.ConnectionString = modstrcnnBDWeb
        cnnBDWeb.Open()

        'Sección 3. Actualizar cuentas
        Dim intI As Integer = 0

        'Revisa cuentas
        For intI = 0 To davCta.Count - 1
            Try
                '    'Carga registro
                Try
                    strFol = davCta.Item(intI).Item("aFol").Trim
                Catch ex As Exception
                    strFol = ""
                End Try
                Try
                    strPtr = davCta.Item(intI).Item("aPtr")
                Catch ex As Exception
                    strPtr = ""
                End Try
                Try
                    datFec = davCta.Item(intI).Item("aFec")
                Catch ex As Exception
                    datFec = Today.Date
                End Try
                strfecG = Format(datFec.Date, "yyyyMMdd")
                Try
                    decSub = davCta.Item(intI).Item("aSub")
                Catch ex As Exception
                    decSub = 0
                End Try
                Try
                    decCam = davCta.Item(intI).Item("aCam")
                Catch ex As Exception
                    decCam = 0
                End Try
                Try
                    decDsc = davCta.Item(intI).Item("aDsc")
                Catch ex As Exception
                    decDsc = 0
                End Try

                ' The folio's WebPro amounts; NULL or a failure gives 0.
                strDatos = "SELECT SUM(WebPro_Imp) FROM WebPro WHERE WebPro_Fol = " & PreparaStr(strFol)
                cmdDatos = New SqlCommand(strDatos, cnnBDWeb)
                Try
                    decPro = cmdDatos.ExecuteScalar
                Catch ex As Exception
                    decPro = 0
                End Try
                decSub2 = decSub
                decDsc2 = decDsc

                If decDsc2 > 0 Then
                    decPorDsc = decSub2 / decDsc2
                Else
                    decPorDsc = 0
                End If

                ' With tax included, the amounts are split. With decPorIva = 16, subtotal 116 and
                ' discount 11.60: total 104.40, net 90, tax 14.40, subtotal without tax 100, and
                ' discount without tax 10. Without tax included, the tax stored in WebCta is added
                ' to subtotal minus discount.
                If strIvaInc = "1" Then
                    decTot = decSub - decDsc
                    decNet = decTot / (1 + decPorIva / 100)
                    decNet = Math.Round(decNet, 4)
                    decIva = decTot - decNet
                    decBru = decTot + decPro
                    decSub = decSub / (1 + decPorIva / 100)
                    decSub = Math.Round(decSub, 4)
                    decDsc = decSub - decNet
                Else
                    strDatos = "SELECT WebCta_Iva FROM WebCta WHERE WebCta_Fol = " & PreparaStr(strFol)
                    cmdDatos = New SqlCommand(strDatos, cnnBDWeb)
                    Try
                        decIva = cmdDatos.ExecuteScalar
                    Catch ex As Exception
                        decIva = 0
                    End Try

                    decNet = decSub - decDsc
                    decTot = decNet + decIva
                    decBru = decTot + decPro
                End If

                'Trae pagos del ticket
                strMetPag = ""
                Cargar_Pagos() 'davPag
                cnnBDMpa.ConnectionString = modstrcnnBDWeb
                cnnBDMpa.Open()
                Cargar_VistaMpa() 'Sección xx.3 MPA davMpa
                cnnBDMpa.Close()
                cnnBDMpa.Dispose()

                Dim intK As Integer = 0
                Dim intL As Integer = 0
                strMp = ""
                intEfe = 0

                For intL = 0 To davPag.Count - 1
                    Try
                        strMp = davPag.Item(intL).Item("aMetPag").ToString.Trim
                    Catch ex As Exception
                        strMp = "01"
                    End Try
                    ' intEfe counts the cash ("01") payments, so the change decCam is added to the
                    ' first one only. Example: cash payments of 100 and 50 with change 20 add up
                    ' to 170 under "01".
                    If strMp = "01" Then
                        intEfe += 1
                    End If
                    Try
                        decImp = davPag.Item(intL).Item("aImp")
                    Catch ex As Exception
                        decImp = 0
                    End Try
                    For intK = 0 To davMpa.Count - 1
                        Try
                            strCve = davMpa.Item(intK).Item("aCve").ToString.Trim
                        Catch ex As Exception
                            strCve = "01"
                        End Try
                        If strCve = strMp Then
                            Try
                                decImpA = davMpa.Item(intK).Item("aImp")
                            Catch ex As Exception
                                decImpA = 0
                            End Try
                            If strMp = "01" Then
                                If intEfe = 1 Then
                                    davMpa.Item(intK).Item("aImp") = decImpA + decImp + decCam
                                Else
                                    davMpa.Item(intK).Item("aImp") = decImpA + decImp
                                End If
                            Else
                                davMpa.Item(intK).Item("aImp") = decImpA + decImp
                            End If
                            Exit For
                        End If
                    Next
                Next
                ' Sorting by amount, largest first, puts the main payment method at the head of
                ' the list.
                davMpa.Sort = "aImp DESC"

                'Obtiene Metodos de pago
                strMetPag = ""
                ' Builds a comma-separated list of methods with a nonzero amount, largest first,
                ' e.g. "04,01". The first zero amount ends the list, and no methods, or a zero
                ' first, gives "01".
                If davMpa.Count = 0 Then
                    strMetPag = "01"
                End If
                For intK = 0 To davMpa.Count - 1
                    'Revisa registros
                    Try
                        strCve = davMpa.Item(intK).Item("aCve").ToString.Trim
                    Catch ex As Exception
                        strCve = "01"
                    End Try
                    Try
                        decImp = davMpa.Item(intK).Item("aImp")
                    Catch ex As Exception
                        decImp = 0
                    End Try
                    If decImp = 0 Then
                        If strMetPag = "" Then strMetPag = "01"
                        Exit For
                    End If
                    If strMetPag = "" Then
                        strMetPag = strCve
                    Else
                        strMetPag = strMetPag & "," & strCve
                    End If
                Next intK

                'WebCta actualiza sub
                strDatos = "UPDATE WebCta SET WebCta_Sub = " & PreparaStr(decSub) & _
                                      " ,WebCta_Dsc = " & PreparaStr(decDsc) & _
                                      " ,WebCta_Net = " & PreparaStr(decNet) & _
                                      " ,WebCta_Iva = " & PreparaStr(decIva) & _
                                      " ,WebCta_Tot = " & PreparaStr(decTot) & _
                                      " ,WebCta_Pro = " & PreparaStr(decPro) & _
                                      " ,WebCta_Bru = " & PreparaStr(decBru) & _
                                      " ,WebCta_Sub2 = " & PreparaStr(decSub2) & _
                                      " ,WebCta_Dsc2 = " & PreparaStr(decDsc2) & _
                                      " ,WebCta_MetPag = " & PreparaStr(strMetPag) & _
                                      " WHERE WebCta_Fol = " & PreparaStr(strFol)
                dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDWeb)
                Actualiza_datosWeb()
            Catch ex As Exception
            End Try
        Next intI
        '    'Termina seccion 1.8.1 WebCta agrega sub

        'Trae transacciones
        Cargar_Transacciones() 'davDatos

        'Agrega descuentos unitarios
        For intJ = 0 To davDatos.Count - 1
            Try
                '    '5.3.3.6 Trae registro en secuencia
                dr1 = dasDatos.Tables("tabCdx").Rows(intJ)
                '    '5.3.3.7 Carga registro
                Try
                    strFol = dr1.Item("aFol")
                Catch ex As Exception
                    strFol = ""
                End Try
                Try
                    strRcd = dr1.Item("aReg")
                Catch ex As Exception
                    strRcd = ""
                End Try
                Try
                    decCan = dr1.Item("aCan")
                Catch ex As Exception
                    decCan = 0
                End Try
                Try
                    decUni = dr1.Item("aUni")
                Catch ex As Exception
                    decUni = 0
                End Try
                '    'Busca la cuenta en WebCta por folio
                strDatos = "SELECT * FROM WebCta WHERE WebCta_Fol = " & PreparaStr(strFol)
                ' Leer_Fol reads into decPorDsc the discount ratio of the account this line
                ' belongs to.
                Leer_Fol() 'decPorDsc calcula el porcentaje de descuento

                ' With decPorIva = 16, ratio 0.1, unit price 116 and quantity 2: unit without tax
                ' 100, net unit 90, line discount (100 - 90) × 2 = 20. Without tax included the
                ' unit price is used as is.
                If strIvaInc = "1" Then
                    decUniNet = decUni / (1 + decPorIva / 100)
                    decUniSiv = decUniNet
                    decUniNet = decUniNet * (1 - decPorDsc)
                    decDscUni = (decUniSiv - decUniNet) * decCan
                Else
                    decUniNet = decUni
                    decUniSiv = decUni
                    decUniNet = decUniNet * (1 - decPorDsc)
                    decDscUni = (decUniSiv - decUniNet) * decCan
                End If
                decUniNet = Math.Round(decUniNet, 4)
                decUniSiv = Math.Round(decUniSiv, 4)
                decDscUni = Math.Round(decDscUni, 4)

                'WebCdx actualiza precios
                strDatos = "UPDATE WebCdx SET WebCdx_UniNet = " & PreparaStr(decUniNet) & _
                                      " ,WebCdx_Uni2 = " & PreparaStr(decUniSiv) & _
                                      " ,WebCdx_Dsc2 = " & PreparaStr(decDscUni) & _
                                      " WHERE WebCdx_Fol = " & PreparaStr(strFol) & _
                                      " AND WebCdx_Reg = " & PreparaStr(strRcd)
                dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDWeb)
                Actualiza_datosWeb()
                '    'Termina seccion 5.3.3.5.4.1 WebCdx actualiza precios
            Catch ex As Exception
            End Try
        Next intJ

        ' Marks as done ("1"), in WebCta and WebCdx, the folio left in strFol by the loops above.
        strDatos = "UPDATE WebCta SET WebCta_Sta = " & PreparaStr("1") & " WHERE WebCta_Fol = " & PreparaStr(strFol)
        dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDWeb)
        Actualiza_datosWeb()

        strDatos = "UPDATE WebCdx SET WebCdx_Sta = " & PreparaStr("1") & " WHERE WebCdx_Fol = " & PreparaStr(strFol)
        dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDWeb)
        Actualiza_datosWeb()
        cnnBDWeb.Close()
        cnnBDWeb.Dispose()
    End Sub

    ''' <summary>
    ''' Clears the reorder mark of every line of account mPtr; cnnBDCta must be open.
    ''' </summary>
    Private Sub Actualizar_Reorden()
        strCta = "UPDATE PdvCdx SET PdvCdx_Reo = " & PreparaStr("0") & " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)

        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        strMsgLog = "Actualizar_Reorden: " & strCta
        Actualiza_datos2()
    End Sub

    ''' <summary>
    ''' Writes the calculated subtotal, tax and discount of line intPtrX; cnnBDCta must be open.
    ''' </summary>
    Private Sub Actualizar_Calc()
        strCta = "UPDATE PdvCdx SET PdvCdx_SubCalc = " & PreparaStr(decSubCalc) & " ,PdvCdx_IvaCalc = " & PreparaStr(decIvaCalc) & " ,PdvCdx_DscCalc = " & PreparaStr(decDscCalc) & " WHERE PdvCdx_Cve = " & PreparaStr(intPtrX)

        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        strMsgLog = "Actualizar_Calc: " & strCta
        Actualiza_datos2()
    End Sub

    ''' <summary>
    ''' Walks davCdx with whatever filter the caller set and marks each voided row's cancellation as
    ''' printed. The update also requires PdvCdx_Vod "V", so a row no longer voided in the database
    ''' is left alone. A key that can't be read becomes 0. cnnBDCta must be open.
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
    ''' <summary>
    ''' Saves a running time PLU: the names with the elapsed minutes, and the price computed in
    ''' Cargar_Nota as both unit price and subtotal. Verificar_strNomCx runs on the short name
    ''' first.
    ''' </summary>
    Private Sub Actualizar_PluTiempo()
        Verificar_strNomCx()

        strCta = "UPDATE PdvCdx SET PdvCdx_NomL = " & PreparaStr(strNomLX) & " ,PdvCdx_NomC = " & PreparaStr(strNomCX) &
            " ,PdvCdx_Uni = " & PreparaStr(decUniX) & " ,PdvCdx_Sub = " & PreparaStr(decUniX) & " WHERE PdvCdx_Cve = " & PreparaStr(intPtrX)

        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos()
    End Sub
    ''' <summary>
    ''' Saves only the names of a stopped time PLU and leaves its price as stored.
    ''' </summary>
    Private Sub Actualizar_PluTiempo2()
        Verificar_strNomCx()

        strCta = "UPDATE PdvCdx SET PdvCdx_NomL = " & PreparaStr(strNomLX) & " ,PdvCdx_NomC = " & PreparaStr(strNomCX) &
            " WHERE PdvCdx_Cve = " & PreparaStr(intPtrX)

        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos()
    End Sub
    ''' <summary>
    ''' Opens its own connection for the single promoter update of the open account, then closes it.
    ''' </summary>
    Private Sub Actualizar_Promotor()
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()

        strCta = "UPDATE PdvCta SET PdvCta_NumPro = " & PreparaStr(mPro) & _
        " WHERE PdvCta_Cta = " & PreparaStr(mCta) & _
        " AND PdvCta_StaAbi = " & PreparaStr("0")
        Actualizar_Cuenta2()

        cnnBDCta.Close()
        cnnBDCta.Dispose()
    End Sub
    ''' <summary>
    ''' Reads button row intI of davBas (text, image, show-text flag, font, size and weight) into
    ''' the fields that Asignar_BotonPan applies. Missing values default to no text or image,
    ''' show-text 0, font 1, size 4 and weight 1. The caller sets intI and intBtnT.
    ''' </summary>
    Private Sub Asigna_BotonTec()
        Try
            strTxt = davBas(intI).Item("aTxt").Trim

        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = davBas(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub
    ''' <summary>
    ''' Gives the movement its own account number from sp_FolioCta. With terminal flag 28 the number
    ''' is used as it comes, e.g. 42 stays "42". A failure leaves mCta empty.
    ''' </summary>
    Private Sub Asignar_CtaAutomatica()
        strFol = "EXEC dbo.sp_FolioCta"
        Genera_Folio()

        Try
            If Mid(mVecPos, 28, 1) = "1" Then
                mCta = intFolio.ToString.Trim
            Else
                ' Pads the folio to six digits: 42 becomes "000042". A folio longer than six
                ' digits keeps its last six, as PdvCta_Cta holds six.
                mCta = Strings.Right(intFolio.ToString.Trim.PadLeft(6, "0"c), 6)
            End If
        Catch ex As Exception
            mCta = ""
        End Try
    End Sub
    ''' <summary>
    ''' For each grid row that is voided, sent and not yet printed as cancelled, writes strImpX, as
    ''' left by Leer_Enrutamiento, into Impx. A modifier row ("1" in Modx) skips the lookup and gets
    ''' the printer of the last row looked up. Weighed PLUs (vector characters 10 or 47) get
    ''' quantity 0 in Canx. davCdx is counted while the grid is read by position, so grid and view
    ''' rows must line up.
    ''' </summary>
    Private Sub Asignar_ImpVod()
        bolBascula = False
        '-----------------------------------------------------------------------
        'Visualizacion: Cargar clave de granel con cantidad cero
        '-----------------------------------------------------------------------
        For intI = 0 To davCdx.Count - 1
            Try
                strStaEnvX = grdCdx.Rows(intI).Cells("StaEnv").Value
            Catch ex As Exception
                strStaEnvX = ""
            End Try
            Try
                strPluX = grdCdx.Rows(intI).Cells("Plu").Value
            Catch ex As Exception
                strPluX = ""
            End Try
            Try
                strNomLX = grdCdx.Rows(intI).Cells("NomL").Value
            Catch ex As Exception
                strNomLX = ""
            End Try
            Try
                strVodX = grdCdx.Rows(intI).Cells("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try
            Try
                strVodImp = grdCdx.Rows(intI).Cells("VodImp").Value
            Catch ex As Exception
                strVodImp = "0"
            End Try
            Try
                strModX = grdCdx.Rows(intI).Cells("Modx").Value
            Catch ex As Exception
                strModX = "0"
            End Try
            If strVodX = "V" And strStaEnvX = "s" And strVodImp = "0" Then
                If strModX <> "1" Then
                    Leer_Enrutamiento()
                End If
                grdCdx.Rows(intI).Cells("Impx").Value = strImpX
            End If
            Try
                mVecPlu = grdCdx.Rows(intI).Cells("Vec").Value
            Catch ex As Exception
                mVecPlu = StrDup(200, "0")
            End Try
            Try
                If Mid(mVecPlu, 10, 1) = "1" Or Mid(mVecPlu, 47, 1) = "1" Then      'Bascula
                    grdCdx.Rows(intI).Cells("Canx").Value = 0
                    bolBascula = True
                End If
            Catch ex As Exception
            End Try
        Next
        ' When a weight cell was changed, davCdx is pointed at the table's DefaultView again.
        If bolBascula Then
            Try
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Copies saved line dr3 into the X fields that Asignar_Grid and the repricing read. Each field
    ''' has its own default for a missing or NULL column: key 0, voided ".", location and note "1",
    ''' prices 0, vector of 200 zeros. decBono is read from the same aPre9 column as decPre9. The
    ''' extension is computed before a weighed PLU's quantity is set to 0, so the line keeps its
    ''' amount: 0.75 at 80.00 keeps 60.00 with quantity 0.
    ''' </summary>
    Private Sub Asignar_Valores()
        'REORDENES.
        Try
            intPtrX = dr3("aCve")
        Catch ex As Exception
            intPtrX = 0
        End Try

        Try
            strStaEnvX = dr3("aStaEnv")
        Catch ex As Exception
            strStaEnvX = ""
        End Try

        Try
            datFec = dr3("aFec")
        Catch ex As Exception
            datFec = Now
        End Try

        Try
            strHorX = dr3("aHor").Trim
        Catch ex As Exception
            strHorX = "."
        End Try

        Try
            strPluX = dr3("aPlu")
        Catch ex As Exception
            strPluX = ""
        End Try

        Try
            strNomLX = dr3("aNomPluL").TrimEnd
        Catch ex As Exception
            strNomLX = ""
        End Try

        Try
            strNomCX = dr3("aNomPluC").Trim
        Catch ex As Exception
            strNomCX = ""
        End Try

        Try
            strPosX = dr3("aPos").Trim
        Catch ex As Exception
            strPosX = ""
        End Try

        Try
            strMeoX = dr3("aOrd").Trim
        Catch ex As Exception
            strMeoX = ""
        End Try

        Try
            strMeaX = dr3("aAbr").Trim
        Catch ex As Exception
            strMeaX = ""
        End Try

        Try
            strLocX = dr3("aLoc").Trim
        Catch ex As Exception
            strLocX = "1"
        End Try

        Try
            strNotX = dr3("aNot")
        Catch ex As Exception
            strNotX = "1"
        End Try

        Try
            strVodX = dr3("aVod").Trim
        Catch ex As Exception
            strVodX = "."
        End Try

        Try
            strStaEnvX = dr3("aStaEnv")
        Catch ex As Exception
            strStaEnvX = ""
        End Try

        Try
            decCanX = dr3("aCan")
        Catch ex As Exception
            decCanX = 0
        End Try

        Try
            decUniX = dr3("aUni")
        Catch ex As Exception
            decUniX = 0
        End Try

        Try
            decPre1 = dr3("aPre1")
        Catch ex As Exception
            decPre1 = 0
        End Try

        Try
            decPre2 = dr3("aPre2")
        Catch ex As Exception
            decPre2 = 0
        End Try

        Try
            decPre3 = dr3("aPre3")
        Catch ex As Exception
            decPre3 = 0
        End Try

        Try
            decPre4 = dr3("aPre4")
        Catch ex As Exception
            decPre4 = 0
        End Try

        Try
            decPre5 = dr3("aPre5")
        Catch ex As Exception
            decPre5 = 0
        End Try

        Try
            decPre6 = dr3("aPre6")
        Catch ex As Exception
            decPre6 = 0
        End Try

        Try
            decPre7 = dr3("aPre7")
        Catch ex As Exception
            decPre7 = 0
        End Try

        Try
            decPre8 = dr3("aPre8")
        Catch ex As Exception
            decPre8 = 0
        End Try

        Try
            decPre9 = dr3("aPre9")
        Catch ex As Exception
            decPre9 = 0
        End Try

        Try
            decBono = dr3("aPre9")
        Catch ex As Exception
            decBono = 0
        End Try

        Try
            mVecPlu = dr3("aVecPlu")
        Catch ex As Exception
            mVecPlu = StrDup(200, "0")
        End Try

        'Extension.
        decExtX = decCanX * decUniX

        'Peso variable.
        If (Mid(mVecPlu, 10, 1)) = "1" Then
            decCanX = 0
        End If

        Try
            strModX = dr3("aMod")
        Catch ex As Exception
            strModX = ""
        End Try

        Try
            strGteCX = dr3("aGteCanc")
        Catch ex As Exception
            strGteCX = "."
        End Try

        Try
            strHorCX = dr3("aHorCanc")
        Catch ex As Exception
            strHorCX = "."
        End Try

        Try
            strMotCancX = dr3("aMca")
        Catch ex As Exception
            strMotCancX = "."
        End Try

        Try
            strReoX = dr3("aReo")
        Catch ex As Exception
            strReoX = "0"
        End Try

        Try
            strVodImp = dr3("aVodImp")
        Catch ex As Exception
            strVodImp = "0"
        End Try

        Try
            strCveSku = dr3("aSku").Trim
        Catch ex As Exception
            strCveSku = ""
        End Try

        Try
            strNumVen = dr3("aNumVen").Trim
        Catch ex As Exception
            strNumVen = ""
        End Try

        'IVA.
        Try
            decIvaX = dr3("aIva")
        Catch ex As Exception
            decIvaX = 0
        End Try

        Try
            strCveSkuOri = dr3("aSku").Trim
        Catch ex As Exception
            strCveSkuOri = ""
        End Try

        Try
            strTabIva = dr3("aTabIva").Trim
        Catch ex As Exception
            strTabIva = "0"
        End Try
    End Sub
    ''' <summary>
    ''' Loads the vwCta rows of folio strFolCta into davCta on cnnBDCta, which the caller opens with
    ''' the web connection string. A failed fill leaves davCta as it was.
    ''' </summary>
    Private Sub Cargar_Cuentas()
        Try
            'Cargar información de WebCta de Cuentas
            strCta = "SELECT * FROM vwCta " & _
                         " WHERE aFol = " & PreparaStr(strFolCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")
            If dasCta Is Nothing Then
                'Do nothing
            Else
                davCta = New DataView
                davCta = dasCta.Tables("tabCta").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the payments of folio strFol from vwPag into davPag on cnnBDWeb. A failed fill leaves
    ''' davPag as it was.
    ''' </summary>
    Private Sub Cargar_Pagos()
        Try
            'Cargar información de pagos
            strPag = "SELECT * FROM vwPag " & _
                         " WHERE aFol = " & PreparaStr(strFol)
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDWeb)
            dasPag = New DataSet
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            If dasPag Is Nothing Then
                'Do nothing
            Else
                davPag = New DataView
                davPag = dasPag.Tables("tabPag").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapPag.Dispose()
            dasPag.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Prints davCdx, as the caller filtered it, under the cancellation heading. mMsgKon is cleared
    ''' so no unit count shows, and mintComp = 0 is the printer-ticket mode; 1 is the seller ticket.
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
    ''' Prints the cancellation tickets per printer. With terminal flag 40, the meal type's printer
    ''' (row mTip - 1 of davTpo, so mTip = 2 reads row 1) first replaces aImp on every line. Each
    ''' printer code is handled once. intCom = 0 selects unsent lines by aImp, and intCom = 1
    ''' selects voided, sent, unprinted lines by aImp2. A plain-text printer (intTipImp = 1) prints
    ''' only when character 4 of its vector allows it; other kinds always print.
    ''' </summary>
    Private Sub Imprimir_ComandaVod()
        lstImp.Clear()
        If Mid(mVecPos, 40, 1) = "1" Then       'Si trae Impresora por Tipo de Comida
            Try
                strImpTip = davTpo(mTip - 1)("aImp")
            Catch ex As Exception
                strImpTip = ""
            End Try

            If strImpTip <> "" Then
                ' Overwrites aImp in the rows themselves, not only in the view.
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
    ''' Prints the unsent lines. A pending line-insert error cancels the print. In registration mode
    ''' (terminal flag 71 off, mVecPdv flag 48 on) the lines go to Registrar_Comanda instead.
    ''' Otherwise the account's send counter is advanced and written back, customer data are loaded,
    ''' and the per-printer tickets are printed. The consolidated tickets by aImp2 follow unless
    ''' flag 27 of mVecPdv is set.
    ''' </summary>
    Private Sub Imprimir_Comandas()
        If bolErrCdx Then
            bolErrCdx = False
            Exit Sub
        End If
        davCdx.RowFilter = ""
        davCdx.RowFilter = "aStaEnv <> " & PreparaStr("s")
        If davCdx.Count > 0 Then
            If Mid(mVecPos, 71, 1) <> "1" AndAlso Mid(mVecPdv, 48, 1) = "1" Then
                strVodX = "."
                Registrar_Comanda()
                intCom = 0
                Exit Sub
            End If

            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            Leer_EnvCta()
            Try
                ' intFolio is the stored send counter plus one, from Leer_EnvCta; a stored 4
                ' prints as "005".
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
    ''' Reads the account's open PdvRep row (PdvRep_Sta "0") on cnnBDTkn, which the caller must
    ''' open. It takes key, total, paid, change, delivery number and status from column positions 0
    ''' and 5 to 9. All of them are reset first, so no row or a failed query leaves zeros, an empty
    ''' delivery number, status "0" and bolExisteTkn False.
    ''' </summary>
    Private Sub Leer_PdvRep()
        Try
            strStaRep = "0"
            strNumRep = ""

            mdecTotCta = 0
            mdecTotPag = 0
            mdecTotCam = 0

            bolExisteTkn = False

            strTkn = "SELECT * FROM PdvRep " & _
                     "WHERE PdvRep_Cta = " & PreparaStr(mCta) & " " & _
                     "AND PdvRep_Sta = " & PreparaStr("0")

            cmdTkn = New SqlCommand(strTkn, cnnBDTkn)
            dapTkn.SelectCommand = New SqlCommand(strTkn, cnnBDTkn)
            darTkn = cmdTkn.ExecuteReader()

            If darTkn.HasRows Then
                If darTkn.Read Then
                    Try
                        intCon = darTkn.GetInt32(0)
                    Catch ex As Exception
                        intCon = 0
                    End Try
                    Try
                        mdecTotCta = darTkn.GetDecimal(5)
                    Catch ex As Exception
                        mdecTotCta = 0
                    End Try
                    Try
                        mdecTotPag = darTkn.GetDecimal(6)
                    Catch ex As Exception
                        mdecTotPag = 0
                    End Try
                    Try
                        mdecTotCam = darTkn.GetDecimal(7)
                    Catch ex As Exception
                        mdecTotCam = 0
                    End Try
                    Try
                        strNumRep = darTkn.GetString(8)
                    Catch ex As Exception
                        strNumRep = ""
                    End Try
                    Try
                        strStaRep = darTkn.GetString(9)
                    Catch ex As Exception
                        strStaRep = "0"
                    End Try
                    bolExisteTkn = True
                End If
            End If

        Catch ex As Exception
        Finally
            cmdTkn.Dispose()
            dapTkn.Dispose()
            If Not darTkn Is Nothing Then darTkn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The send sequence, in this order: lines saved as open, cancellations and new lines printed
    ''' by Enviar_Comanda, payments saved, the cash-movement flag derived, and the totals assigned.
    ''' </summary>
    Private Sub Proceso_Registrar()
        strCdxStaAbi = "0"
        Grabar_Cdx()
        Enviar_Comanda()
        Grabar_CdxPagos()
        Asignar_strStaEs()
        Asignar_decTot()
    End Sub
    ''' <summary>
    ''' Inserts one line into PdvCdx from the X fields. The 36 values are positional, so they must
    ''' follow PdvCdx's column order, and decSub serves as unit price, extension and calculated
    ''' subtotal. On failure the statement and exception are logged and bolErrCdx is set, which
    ''' makes the next Enviar_Comanda or Imprimir_Comandas skip its printing. Msg_ErrCdx then tells
    ''' the user.
    ''' </summary>
    Private Sub Registrar_Cardex()
        ' In a single-line If, every statement after Then, including those after ":", runs only
        ' when the condition holds. So the 40-character cut applies only to PLU 88990, whose long
        ' name becomes its short name; a 55-character name keeps its first 40.
        If strPluX = "88990" Then strNomCX = strNomLX : If Len(strNomCX) > 40 Then strNomCX = Mid(strNomCX, 1, 40)
        ' Both assignments belong to the If: with character 51 of strVecPlu set, quantity and
        ' amount are written as 0.
        If Mid(strVecPlu, 51, 1) = "1" Then decCanX = 0 : decSub = 0
        Verificar_BonoEsEfe()
        bolErrCdx = False
        decIepsCalc = 0
        Try
            strCta = "INSERT INTO PdvCdx VALUES (" + PreparaStr(strPtr) + "," + PreparaStr(strHor) + "," + PreparaStr(strFechaG) + "," + PreparaStr(mPos) + "," + PreparaStr(mCta) + "," + PreparaStr(strNotX) + "," + PreparaStr("s") + "," + PreparaStr(decCanX) + "," + PreparaStr(decSub) + "," + PreparaStr(decSub) + "," + PreparaStr(".") + "," + PreparaStr(".") + "," + PreparaStr(".") + "," + PreparaStr(strPluX) + "," + PreparaStr(decIvaX) + "," + PreparaStr(mAbr) + "," + PreparaStr(mEmp) + "," + PreparaStr(mLoc) + "," + PreparaStr(mMotCanc) + "," + PreparaStr("1") + "," + PreparaStr(strNomLX) + "," + PreparaStr(strNomCX) + "," + PreparaStr("0") + "," + PreparaStr(strCdxStaAbi) + "," + PreparaStr("0") + "," + PreparaStr(strCveSku) + "," + PreparaStr(strNumVen) + "," + PreparaStr(decBono) + "," + PreparaStr("0") + "," + PreparaStr(strTabIva) + "," + PreparaStr(decSub) + "," + PreparaStr(decIvaCalc) + "," + PreparaStr(decDscCalc) + "," + PreparaStr(0) + "," + PreparaStr("") + "," + PreparaStr(decIepsCalc) + ")"
            dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch eCdx As Exception
            Verifica_Nothing()
            strMsgString = "Ptr:" + CStr(mPtr) + " Hor:" + strHor + " Fec:" + strFechaG + " Pos:" + mPos + " Cta:" + mCta + " Not:" + strNotX + " Can:" + CStr(decCanX) + " Uni:" + CStr(decSub) + " Ext:" + CStr(decSub) + " Plu:" + strPluX + " Iva:" + CStr(decIvaX) + " Abr:" + mAbr + " Emp:" + mEmp + " Loc:" + mLoc + " Mot:" + mMotCanc + " Nol:" + strNomLX + " Noc:" + strNomCX + " Abi:" + strCdxStaAbi + " Sku:" + strCveSku + " Ven:" + strNumVen + " Bon:" + CStr(decBono) + " Tiv:" + strTabIva + " Sbc:" + CStr(decSubCalc) + " Ivc:" + CStr(decIvaCalc) + " Dsc:" + CStr(decDscCalc)
            strMsgLog = "Registrar_Cardex: " + strCta
            bolErrCdx = True
            strMsgLog = strMsgLog + " - " + eCdx.ToString()
            Grabar_ErrLog()
            Msg_ErrCdx()
        End Try
    End Sub
    ''' <summary>
    ''' Closes the account as cancelled when all of its lines are voided. The vwCdx lines of intPtr
    ''' are counted in total and voided. When the counts match, the account is set closed with
    ''' "Cancel" as its text folio, its lines are closed and its payments deleted, all by mPtr.
    ''' Example: 3 lines with 3 voided close it; 3 with 1 voided do not. The counts use intPtr and
    ''' the updates mPtr, so both must name the same account.
    ''' </summary>
    Private Sub Validar_CtaCanc()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()

        strSum = "SELECT COUNT(aCve) FROM vwCdx WHERE aPtr = " & PreparaStr(intPtr)

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim oSum = cmdSum.ExecuteScalar()
            If IsDBNull(oSum) Then
                intSum = 0
            Else
                intSum = oSum
            End If
        Catch ex As Exception
            intSum = -1
        End Try

        strSum = "SELECT COUNT(aCve) FROM vwCdx WHERE aPtr = " & PreparaStr(intPtr) & " " & _
                 "AND aVod = " & PreparaStr("V")

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim oSum = cmdSum.ExecuteScalar()
            If IsDBNull(oSum) Then
                intCanX = 0
            Else
                intCanX = oSum
            End If
        Catch ex As Exception
            intCanX = 0
        End Try
        ' Both counts being zero also compare equal, so an account with no lines is closed as
        ' cancelled. A failed first count never compares equal.
        If intSum = intCanX Then
            strCta = "UPDATE PdvCta SET PdvCta_StaAbi = " & PreparaStr("1") & _
                          " ,PdvCta_FolTxt = " & PreparaStr("Cancel") & _
                        " WHERE PdvCta_Con = " & PreparaStr(mPtr)

            Actualizar_Cuenta2()
            strCta = "UPDATE PdvCdx SET PdvCdx_StaAbi = " & PreparaStr("1") & " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)
            Actualizar_Cuenta2()
            strCta = "DELETE PdvPag WHERE PdvPag_Ptr = " & PreparaStr(mPtr)
            Actualizar_Cuenta2()
        End If
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        cnnBDCta.Close()
        cnnBDCta.Dispose()
    End Sub

    ''' <summary>
    ''' Stores intFolio as the open account's send counter in PdvCta_Env, on cnnBDSum, which the
    ''' caller keeps open. Errors are ignored, so a failed write leaves the stored counter
    ''' unchanged.
    ''' </summary>
    Private Sub Actualizar_EnvCta()
        Try
            strSum = "UPDATE PdvCta" & _
            " SET PdvCta_Env = " & PreparaStr(intFolio) & _
            " WHERE PdvCta_Cta = " & PreparaStr(mCta) & _
            " AND PdvCta_StaAbi = '0'"
            dapSum.UpdateCommand = New SqlCommand(strSum, cnnBDSum)
            strDatos = strSum
            Try
                cmdDatos = New SqlCommand(strSum, cnnBDSum)
                cmdDatos.ExecuteNonQuery()
            Catch ex As Exception
            Finally
                cmdDatos.Dispose()
            End Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Marks line intPtrX's cancellation as printed, but only while the line is still voided in the
    ''' database.
    ''' </summary>
    Private Sub Actualizar_VodImp()
        strCta = "UPDATE PdvCdx SET PdvCdx_VodImp = " & PreparaStr("1") & " WHERE PdvCdx_Cve = " & PreparaStr(intPtrX) & " AND PdvCdx_Vod = " & PreparaStr("V")

        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        strMsgLog = "Actualizar_VodImp: " & strCta
        Actualiza_datos2()
    End Sub
    ''' <summary>
    ''' Prints the unsent lines per printer for the pass chosen by intCom: 0 filters by aImp, 1 by
    ''' aImp2. Meal-type routing (terminal flag 40) and contiguous-order regrouping (mVecPdv flag
    ''' 51, first pass only) happen before the loop. With intRegCmd = 0 each printer gets a folio
    ''' and Imprime_Comanda prints. With intRegCmd = 1 and flag 50 only the copies from
    ''' Reproducir_Comandas run. After the loop, unless terminal flag 19 is set, each seller in
    ''' davEmp6 gets a ticket with their own unsent lines.
    ''' </summary>
    Private Sub Imprimir_Comanda()
        lstImp.Clear()
        If Mid(mVecPos, 40, 1) = "1" Then
            Try
                strImpTip = davTpo(mTip - 1)("aImp")
            Catch ex As Exception
                strImpTip = ""
            End Try
            If strImpTip <> "" Then
                For intI = 0 To davCdx.Count - 1
                    davCdx(intI)("aImp") = strImpTip
                Next
                Reasignacion_Vista()
            End If
        End If
        If Mid(mVecPdv, 51, 1) = "1" AndAlso Not bolCmdCons Then     'Entrada cdx ya existente    
            Asignar_VistaOri()
            Agregar_Plus()
            Reasignar_Cdx()
        End If
        '----------------------------------------------
        'Impresiones filtram x ImpAlt
        '-----------------------------------------------
        For intI = 1 To mintMaxImp
            Try
                mImp = davImp(intI - 1)("aAlt")
            Catch ex As Exception
                mImp = ""
            End Try
            '----------------------------------------
            '    Importante si se duplica impresora   
            '---------------------------------------- 
            If lstImp.Contains(mImp) Then
                Continue For
            End If
            lstImp.Add(mImp)
            davCdx.RowFilter = ""
            Select Case intCom
                Case 0
                    davCdx.RowFilter = _
                       "aPlu <> " & PreparaStr("88992") & _
                       " AND aStaEnv <> " & PreparaStr("s") & _
                       " AND aImp = " & PreparaStr(mImp)

                Case 1
                    davCdx.RowFilter = _
                    "aPlu <> " & PreparaStr("88992") & _
                    " AND aStaEnv <> " & PreparaStr("s") & _
                     " AND aImp2 = " & PreparaStr(mImp)
            End Select
            If davCdx.Count > 0 Then
                '---------------------------------------------
                '28ago014 Condiciona generación folio imp
                '---------------------------------------------
                Select Case Mid(mVecPdv, 4, 1)
                    Case "0"        'Cambio de folio por impresora  
                        If intRegCmd = 0 Then        'Condiciona generación folio imp  
                            ' May switch mImp to the second-send printer before the folio is
                            ' drawn, so the folio belongs to that printer.
                            Verifica_Envio2daOrd()      '2015   
                            strFol = "EXEC dbo.sp_FolioImp " & PreparaStr(mImp)
                            Genera_Folio()              'Obtiene folio nuevo
                            Try
                                ' Pads the folio to three digits, so 7 becomes "007" and 42
                                ' becomes "042". A folio of four or more digits is kept whole.
                                strEnvImp = intFolio.ToString.Trim.PadLeft(3, "0"c)
                            Catch ex As Exception
                                strEnvImp = ""
                            End Try
                            mstrEnv = strEnvImp
                        End If
                    Case "1"                    'Mismo folio  
                        If intRegCmd = 0 Then        'Condiciona generación folio imp  
                            mstrEnv = strEnvCta
                        End If
                End Select
                Leer_Impresora()
                ' With intRegCmd = 1 nothing prints on this printer; only the copies from
                ' Reproducir_Comandas can run.
                If intRegCmd = 1 AndAlso Mid(mVecPdv, 50, 1) = "1" Then         'Reproducir comandas 
                    Reproducir_Comandas()
                End If
                If intRegCmd = 0 Then
                    If intTipImp = 1 Then
                        If Mid(strVecImp, 4, 1) = "1" Then
                            Imprime_Comanda()
                        End If
                    Else
                        Imprime_Comanda()
                    End If
                End If
            End If
        Next
        ' Seller tickets run only in the first pass and when printing is on. mintComp = 1 together
        ' with mVendedor selects the seller heading.
        If intRegCmd = 0 AndAlso Mid(mVecPos, 19, 1) <> "1" AndAlso intCom <> 1 Then
            Exhibe_Emp()
            For intK = 0 To davEmp6.Count - 1
                Try
                    strNumVen = davEmp6(intK)("aCve")
                Catch ex As Exception
                    strNumVen = ""
                End Try
                Try
                    strNomVen = davEmp6(intK)("aNomC").Trim
                Catch ex As Exception
                    strNomVen = ""
                End Try
                davCdx.RowFilter = _
                "aPlu <> " & PreparaStr("88992") & _
                " AND aStaEnv <> " & PreparaStr("s") & _
                " AND aNumVen = " & PreparaStr(strNumVen)
                If davCdx.Count > 0 Then
                    mVendedor = strNumVen & "   " & strNomVen
                    modDataView = davCdx            '29may014
                    mintComp = 1
                    With New frmPos_ImpComanda
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reads the open account's row from PdvCta on cnnBDSum and takes column 19, the stored send
    ''' counter, plus one as intFolio. Example: 4 gives 5, and NULL gives 1. bolExiste stays False
    ''' when there is no open row or the read fails; a failure is also logged through Grabar_ErrLog.
    ''' Because the query is SELECT *, position 19 depends on PdvCta's column order.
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

    ''' <summary>
    ''' Prints one printer's ticket from davCdx as the caller filtered it. mVecPdv settings can
    ''' change the rows first. Flag 100 replaces the long name with the short one, flag 49 prints a
    ''' note-style view built by Comanda_Nota, and flag 57 prints a quantity of 1 as 0. Character 2
    ''' of the printer vector then chooses between one ticket for all lines, followed by
    ''' Verificar_Duplicado, and one ticket per unit of each line.
    ''' </summary>
    Private Sub Imprime_Comanda()
        '--------------------------------------------------------------
        'Descripcion
        'Direcciona segun configuracion de impresion
        'Comanda Original - Duplicado - Kitchen
        'Crea vista para kitchen
        '2014
        '--------------------------------------------------------------
        If Mid(mVecPdv, 100, 1) = "1" Then      'Nombre largo en devuelta
            ' Writes into the rows of the underlying table, so the changed names stay for the rest
            ' of the screen's use, not just for this ticket.
            For intK = 0 To davCdx.Count - 1
                davCdx(intK)("aNomL") = davCdx(intK)("aNomC")
            Next
        End If
        '------------------------------------------------------
        'Nota
        '------------------------------------------------------       
        If Mid(mVecPdv, 49, 1) = "1" Then
            Leer_vwNot()
            Comanda_Nota()
            modDataView = davCdxT
        Else
            modDataView = davCdx            '29may014
        End If
        '------------------------------------------------------
        'Quitar cantidad pieza
        '------------------------------------------------------
        If Mid(mVecPdv, 57, 1) = "1" Then
            ' Also changes the rows themselves: a quantity of exactly 1 becomes 0, and other
            ' quantities stay.
            For intI = 0 To davCdx.Count - 1
                If davCdx(intI)("aCan") = 1 Then
                    davCdx(intI)("aCan") = 0
                End If
            Next
        End If
        mMsgDup = ""
        mMsgKon = ""
        Select Case Mid(strVecImp, 2, 1)
            Case "0"
                mintComp = 0
                lblSelPlu.Text = "Envío en proceso..."
                lblSelPlu.BackColor = Color.Yellow
                lblSelPlu.ForeColor = Color.Black
                ' mExhRep, which Load sets from flag 1 of mVecPdv, sends the ticket through the
                ' frmPos_ImpComanda dialog instead of Proceso_ImprimirComanda. In that mode, flag
                ' 48 prints nothing.
                If mExhRep <> "1" Then
                    Proceso_ImprimirComanda()
                Else
                    If Mid(mVecPdv, 48, 1) <> "1" Then
                        With New frmPos_ImpComanda
                            .ShowDialog()
                            .Dispose()
                        End With
                    End If
                End If
                Verificar_Duplicado()
            Case "1"
                cnnBDUno.ConnectionString = modstrcnnBDPdv
                cnnBDUno.Open()
                ' Reads the grid by position for each row of davCdx, so grid rows and view rows
                ' must match.
                For intK = 0 To davCdx.Count - 1
                    Try
                        strPlu = grdCdx.Rows(intK).Cells("Plu").Value
                    Catch ex As Exception
                        strPlu = ""
                    End Try
                    Try
                        strNomL = grdCdx.Rows(intK).Cells("NomL").Value
                    Catch ex As Exception
                        strNomL = ""
                    End Try
                    Try
                        decCan = grdCdx.Rows(intK).Cells("Can2").Value
                    Catch ex As Exception
                        decCan = 0
                    End Try
                    ' Drops the fraction, so 2.75 gives two tickets labelled "1 / 2" and "2 / 2".
                    ' A quantity above 0 and below 1 prints one ticket.
                    If decCan > 0 AndAlso decCan < 1 Then
                        decCan = 1
                    End If
                    decCan = Fix(decCan)
                    Try
                        intCan = System.Convert.ToInt32(decCan)
                    Catch ex As Exception
                        intCan = 1
                    End Try
                    ' Leer_Uno provides davUno, to which the line is added with quantity "1", so
                    ' each unit ticket shows a single piece.
                    Leer_Uno()
                    Try
                        With davUno.AddNew
                            .BeginEdit()
                            '----------------------------------------
                            '15may2014 Modificacion para kitchen
                            '----------------------------------------                            
                            .Item("aCan") = "1"                 'Cantidad fracc.
                            .Item("aNomL") = strNomL            'Asignar nombre largo  
                            .EndEdit()
                        End With
                    Catch ex As Exception
                    End Try
                    For intJ = 1 To intCan
                        mMsgKon = intJ.ToString & " / " & decCan.ToString           '10may2014
                        modDataView = davUno            '29may014
                        mintComp = 0
                        With New frmPos_ImpComanda
                            .ShowDialog()
                            .Dispose()
                        End With
                    Next
                Next
                cnnBDUno.Close()
                cnnBDUno.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Prints extra copies of the current printer's lines on up to five other printers. Their codes
    ''' sit in the command vector strVecCmd as three characters starting at 1, 6, 11, 16 and 21 (5 ×
    ''' (n - 1) + 1), and "   " marks an unused slot. For each code, davCdx's lines are copied into
    ''' a fresh davCdxT with aImp set to that printer. The copy prints unless intRegCmd = 1 or
    ''' mVecPdv flag 48 is set. mImp is restored at the end because the caller's loop still uses it.
    ''' </summary>
    Private Sub Reproducir_Comandas()
        strImpOri = mImp
        Leer_Impresora()
        strVecCmdOri = strVecCmd
        For intCrc = 1 To 5
            Try
                mImp = Mid(strVecCmdOri, 5 * (intCrc - 1) + 1, 3)
            Catch ex As Exception
                mImp = "   "
            End Try
            If mImp <> "   " Then
                Leer_Impresora()
                Leer_vwNot()
                ' Called with no argument while intT, a shared field, holds the row's position in
                ' davCdx.
                For intT = 0 To davCdx.Count - 1
                    Asignar_davCdxT()
                Next
                For intKrc = 0 To davCdxT.Count - 1
                    davCdxT(intKrc)("aImp") = mImp
                Next
                Leer_Impresora()
                modDataView = davCdxT
                mintComp = 0
                If intRegCmd = 0 AndAlso Mid(mVecPdv, 48, 1) <> "1" Then
                    With New frmPos_ImpComanda
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            End If
        Next
        mImp = strImpOri
    End Sub
    ''' <summary>
    ''' Redirects the second and later sends of an account. This needs mVecPdv flag 110, the current
    ''' printer equal to the code in characters 111 to 113, and an account folio above 1. mImp then
    ''' becomes the code in characters 114 to 116, unless that code is "000". Example: strEnvCta
    ''' "002" is a second send and is redirected.
    ''' </summary>
    Private Sub Verifica_Envio2daOrd()
        '------------------------------------------------------
        'enviar a mismo cliente en segunda impresion
        '------------------------------------------------------
        If Mid(mVecPdv, 110, 1) = "1" AndAlso mImp = Mid(mVecPdv, 111, 3) AndAlso _
           CInt(strEnvCta) > 1 AndAlso Mid(mVecPdv, 114, 3) <> "000" Then
            mImp = Mid(mVecPdv, 114, 3)
        End If
    End Sub

    ''' <summary>
    ''' Prints the duplicate ticket. Terminal character 107 "0" follows the printer vector's first
    ''' character. "1" follows the meal type and reads character mTip + 107, so mTip = 2 reads 109.
    ''' Then mVecPdv flag 50 prints the copies on other printers.
    ''' </summary>
    Private Sub Verificar_Duplicado()
        Select Case Mid(mVecPos, 107, 1)
            Case "0"
                If Mid(strVecImp, 1, 1) = "1" Then  'Duplicado sea activo
                    mMsgDup = "__ D U P L I C A D O __"
                    mintComp = 0
                    With New frmPos_ImpComanda
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            Case "1"
                If Mid(mVecPos, mTip + 107, 1) = "1" Then
                    mMsgDup = "__ D U P L I C A D O __"
                    mintComp = 0
                    With New frmPos_ImpComanda
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
        End Select
        If Mid(mVecPdv, 50, 1) = "1" Then         'Reproducir comandas 
            Reproducir_Comandas()
        End If
    End Sub

    ''' <summary>
    ''' Saves the current message mMsg1, cut to 250 characters, into PdvMsgErr with date, terminal,
    ''' employee and account. It goes through parameters, so quotes in the message need no escaping,
    ''' and PreparaPrm turns blank values into NULL. cmdMsg writes the row on its own connection,
    ''' which is always closed and disposed; any error is swallowed.
    ''' </summary>
    Private Sub Grabar_ErrLogMsg()

        strMsgLog = mMsg1

        Try

            strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString
            strMsgLog = mMsg1

            If Len(strMsgLog) > 250 Then
                strMsgLog = Mid(strMsgLog, 1, 250)
            End If

            Try

                strMsg = "INSERT INTO PdvMsgErr VALUES (@Fec,@Pos,@Emp,@Cta,@Msg)"

                dapMsg.InsertCommand = New SqlClient.SqlCommand(strMsg, cnnBDMsg)
                dapMsg.InsertCommand.Parameters.AddWithValue("@Fec", PreparaPrm(strFechaG))
                dapMsg.InsertCommand.Parameters.AddWithValue("@Pos", PreparaPrm(mPos))
                dapMsg.InsertCommand.Parameters.AddWithValue("@Emp", PreparaPrm(mEmp))
                dapMsg.InsertCommand.Parameters.AddWithValue("@Cta", PreparaPrm(mCta))
                dapMsg.InsertCommand.Parameters.AddWithValue("@Msg", PreparaPrm(strMsgLog))

                cnnBDMsg.ConnectionString = modstrcnnBDPdv
                cnnBDMsg.Open()
                cmdMsg = New SqlCommand(strMsg, cnnBDMsg)
                cmdMsg.Parameters.AddWithValue("@Fec", PreparaPrm(strFechaG))
                cmdMsg.Parameters.AddWithValue("@Pos", PreparaPrm(mPos))
                cmdMsg.Parameters.AddWithValue("@Emp", PreparaPrm(mEmp))
                cmdMsg.Parameters.AddWithValue("@Cta", PreparaPrm(mCta))
                cmdMsg.Parameters.AddWithValue("@Msg", PreparaPrm(strMsgLog))
                cmdMsg.ExecuteNonQuery()

            Catch ex As Exception

            Finally
                If Not cmdMsg Is Nothing Then cmdMsg.Dispose()
                cnnBDMsg.Close()
                cnnBDMsg.Dispose()
            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Written from its callers: the receivables write of a credit sale failed
    ''' (strMsgLog says which try), logged as Grabar_ErrLog does, in the receivables log of this terminal.
    ''' </summary>
    Private Sub Grabar_ErrLogCxc()
        Dim swCxc As IO.StreamWriter = Nothing
        Try
            ' Its own log per terminal, opened in append mode so earlier entries stay.
            swCxc = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Cxc" & mPos & ".log", True)
            swCxc.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            swCxc.Close()
        Catch ex As Exception
            If swCxc IsNot Nothing Then swCxc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Written from its callers: int95 is the number of certificate payments
    ''' (PLUs 95...) among the note's payment lines davCdx2, which decides whether the certificate
    ''' fields stand for one certificate or are blanked and each payment row written on its own.
    ''' </summary>
    Private Sub Calcular_PagosCert()
        int95 = 0
        Try
            For intX As Integer = 0 To davCdx2.Count - 1
                ' "95010" counts and "91101" does not; an error keeps the count reached so far.
                If Mid(davCdx2(intX)("aPlu").ToString, 1, 2) = "95" Then int95 += 1
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns Nothing or blank text into DBNull for a SQL parameter and trims anything else: "  12 "
    ''' becomes "12", and "   " becomes NULL.
    ''' </summary>
    Private Function PreparaPrm(ByVal strValor As String) As Object

        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If

    End Function

    ''' <summary>
    ''' Acts on the clicked line. A combo still being entered blocks it. Unless employee flag 6 is
    ''' set, a voided line is refused and a time PLU is stopped or resumed. An unsent line then
    ''' opens the quantity dialog to cancel it or change its quantity. A sent line is reordered, or
    ''' cancelled when employee flag 6 is set. Each refusal returns before anything is written.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        ' Leer el cdx seleccionado

        If bolCmb Or bolCmbMac Then
            Exhibir_MsgTerminarCmb()
            Exit Sub
        End If

        If davCdx.Count > 0 Then

            Try
                strStaEnvX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("StaEnv").Value
            Catch ex As Exception
                strStaEnvX = ""
            End Try

            Try
                strPluX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Plu").Value
            Catch ex As Exception
                strPluX = ""
            End Try

            Try
                strVodX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try

            Try
                strCveSku = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Sku").Value
            Catch ex As Exception
                strCveSku = ""
            End Try

            Try
                strNomLX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("NomL").Value
            Catch ex As Exception
                strNomLX = ""
            End Try

            Try
                strNomCX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("NomCx").Value
            Catch ex As Exception
                strNomCX = ""
            End Try

            Try
                strImgX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Img").Value
            Catch ex As Exception
                strImgX = ""
            End Try

            Try
                strTxtX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Txt").Value
            Catch ex As Exception
                strTxtX = ""
            End Try

            Try
                intNegBlaX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("NegBla").Value
            Catch ex As Exception
                intNegBlaX = 0
            End Try

            Try
                intNorNegX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("NorNeg").Value
            Catch ex As Exception
                intNorNegX = 0
            End Try

            Try
                intTamLetX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("TamLet").Value
            Catch ex As Exception
                intTamLetX = 0
            End Try

            Try
                strPtr = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Ptr").Value
            Catch ex As Exception
                strPtr = ""
            End Try

            Try
                mVecPlu = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Vec").Value
            Catch ex As Exception
                mVecPlu = StrDup(200, "0")
            End Try

            Try
                intCan = CInt(grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Can2").Value)
            Catch ex As Exception
                intCan = 1
            End Try

            Try
                ' CInt and the implicit conversion back to String give "1" or "0"; an empty or
                ' unreadable cell gives "0".
                strModX = CInt(grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Modx").Value)
            Catch ex As Exception
                strModX = "0"
            End Try

            If Mid(mVecEmp, 6, 1) <> "1" Then

                If strVodX = "V" Then
                    mMsg1 = "Plu cancelado"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    grdCdx.ClearSelection()
                    Exit Sub
                End If

                ' Stopping or resuming a time PLU requires employee flag 87.
                If Mid(mVecPlu, 25, 1) = "1" Then
                    If Mid(mVecEmp, 87, 1) <> "1" Then
                        Exhibir_MsgOpcNoAutorizada()
                        Exit Sub
                    End If
                    ' A leading "." in the short name marks a stopped time PLU. Confirming a stop
                    ' turns "X" into ".X", confirming a resume turns ".X" into "X", and declining
                    ' leaves the name as it was. The resulting name goes to the grid and to
                    ' PdvCdx.
                    Select Case Mid(strNomCX, 1, 1)
                        Case "."
                            mMsg1 = "¿ Reactivar Plu de Tiempo ?"
                            mMsg1Aut = "CONFIRMAR  REACTIVAR PLU DE TIEMPO"
                            Exhibir_Confirmacion()
                            If mintBtnRes = 1 Then
                                If Mid(strNomCX, 1, 1) = "." Then
                                    strNomCX = Mid(strNomCX, 2)
                                End If
                            Else
                                If Mid(strNomCX, 1, 1) <> "." Then
                                    strNomCX = "." & strNomCX
                                End If
                            End If
                        Case Else
                            mMsg1 = "¿ Detener Plu de Tiempo ?"
                            mMsg1Aut = "CONFIRMAR  DETENER PLU DE TIEMPO"
                            Exhibir_Confirmacion()
                            If mintBtnRes = 1 Then
                                If Mid(strNomCX, 1, 1) <> "." Then
                                    strNomCX = "." & strNomCX
                                End If
                            Else
                                If Mid(strNomCX, 1, 1) = "." Then
                                    strNomCX = Mid(strNomCX, 2)
                                End If
                            End If
                    End Select
                    grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("NomCx").Value = strNomCX
                    Verificar_strNomCx()
                    strPlu = "UPDATE PdvCdx SET PdvCdx_NomC = " & PreparaStr(strNomCX) & " WHERE PdvCdx_Cve = " & PreparaStr(strPtr)
                    dapPlu.UpdateCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
                    strDatos = strPlu
                    Actualiza_datosPlu()
                    Asignar_colorAmarillo()
                    Exit Sub
                End If

            End If

            If strStaEnvX <> "s" Then

                ' A line entered by code (Sku) can't be changed here unless employee flag 132 is
                ' set.
                If strCveSku <> "" Then
                    If Mid(mVecEmp, 132, 1) <> "1" Then
                        Exhibir_MsgEsCodUpc()
                        Me.ActiveControl = txtSku
                        Exit Sub
                    End If
                End If

                If bolCmbCub Or bolCmbCubPro Then
                    If bolCmbCubFin = False Then
                        If Mid(mVecPlu, 40, 1) = "1" Then
                            Exhibir_MsgCmbCub()
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                Asignar_Color()

                mDesPluKio = strTxtX
                mImgX = strImgX
                mTxtX = strTxtX
                mNegBlaX = intNegBlaX
                mNorNegX = intNorNegX
                mTamLetX = intTamLetX
                mintNumKio = CInt(intCan)
                mintVoid = 1
                mModX = strModX
                mstrPluX = strPluX
                mdecPre1 = decPre1
                Cursor.Current = Cursors.WaitCursor

                ' frmPos_Cantidad receives the row's data through the m fields, with mintVoid = 1.
                ' It leaves the new quantity in mintNumKio, and 1 in mintBtnRes when the line is
                ' to be cancelled.
                Dim frm As New frmPos_Cantidad
                frm.ShowDialog()
                frm.Dispose()
                Cursor.Current = Cursors.Default
                ' (the kiosk also shows the quantity in its lblNum; the order screen has lblCan only)
                lblCan.Text = mintNumKio.ToString

                If mintBtnRes = 1 Then

                    Try
                        intCan = CInt(grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Can2").Value)
                    Catch ex As Exception
                        intCan = 0
                    End Try

                    Try
                        strNomLX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("NomL").Value
                    Catch ex As Exception
                        strNomLX = ""
                    End Try

                    ' A long name starting with three spaces marks a line that is only removed
                    ' from the grid further down, without Cancelar_Plu.
                    If Mid(strNomLX, 1, 3) = "   " Then
                        bolVodCmb = True
                    Else
                        bolVodCmb = False
                    End If

                    If bolCmbCub = True Then
                        Leer_Plu()
                        ' Inside a subcombo the quantity is scaled by intCanCmbCub and taken off
                        ' the remaining intPluCub: 2 units with intCanCmbCub = 3 take off 6.
                        intCan = intCan * intCanCmbCub
                        intPluCub = intPluCub - CDbl(intCan)
                    Else
                        If strModX <> "1" Then
                            intKont = 0
                        End If
                    End If

                    ' These PLUs are cancelled without a correction record. Any other PLU records
                    ' one unless the employee is practice-only (flag 65), and then mVecPdv flag 54
                    ' raises alert 3.
                    Select Case strPluX
                        Case "88990", "88992", "88920", "88921", "88922", "88923", "88924", "88925"

                        Case Else
                            If Mid(mVecEmp, 65, 1) <> "1" Then
                                cnnBDTkn.ConnectionString = modstrcnnBDPdv
                                cnnBDTkn.Open()
                                Grabar_Correccion()
                                cnnBDTkn.Close()
                                cnnBDTkn.Dispose()
                                If Mid(mVecPdv, 54, 1) = "1" Then
                                    intAlert = 3
                                    intNumAlerta(3) = 1
                                End If
                            End If
                    End Select

                    Try
                        If Mid(strNomLX, 1, 3) = "   " Then
                            grdCdx.Rows.Remove(grdCdx.Rows(grdCdx.CurrentCell.RowIndex))
                            Reasignacion_Vista()
                            Calcular_TotalNota()
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try

                    ' An unsent voided line is removed from the grid at row intV, and bolRemove is
                    ' set before Cancelar_Plu runs.
                    If strStaEnvX = "" And strVodX = "V" Then
                        grdCdx.Rows.Remove(grdCdx.Rows(intV))
                        bolRemove = True
                    End If

                    Cancelar_Plu()
                    If strPluX = "88994" Then ' Puntos, quitar estado de acumulacion
                        bolStaAcuPun(CInt(mNota)) = False
                    End If

                Else ' Cancelar cambios

                    ' The dialog was cancelled, so the row's quantity, extension and hidden
                    ' columns 11 and 18 to 20 are rewritten from mintNumKio and the unit price.
                    ' Example: quantity 3 at 25.00 shows "75.00". A modifier row shows a blank
                    ' quantity and amount.
                    Asignar_Color()

                    Try
                        decUniX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Uni2").Value
                    Catch ex As Exception
                        decUniX = 0
                    End Try

                    decExtX = mintNumKio * decUniX

                    Try
                        If strModX = "1" Then
                            grdCdx(1, grdCdx.CurrentRow.Index).Value = ""
                            grdCdx(3, grdCdx.CurrentRow.Index).Value = ""
                        Else
                            grdCdx(1, grdCdx.CurrentRow.Index).Value = mintNumKio.ToString
                            grdCdx(3, grdCdx.CurrentRow.Index).Value = Format(decExtX, "##0.00").ToString
                        End If
                        grdCdx(11, grdCdx.CurrentRow.Index).Value = decUniX
                        grdCdx(18, grdCdx.CurrentRow.Index).Value = mintNumKio
                        grdCdx(19, grdCdx.CurrentRow.Index).Value = decUniX
                        grdCdx(20, grdCdx.CurrentRow.Index).Value = decExtX
                    Catch ex As Exception
                    End Try

                    decCanX = mintNumKio
                    Calcular_TotalNota()

                End If
                grdCdx.ClearSelection()

            Else ' Stat Env

                If Mid(mVecEmp, 6, 1) <> "1" Then
                    If strCveSku <> "" Then
                        Exhibir_MsgEsCodUpc()
                        Me.ActiveControl = txtSku
                        Exit Sub
                    End If

                    Select Case strPluX
                        Case "88994" ' Tarjeta puntos
                            mMsg1 = "Es tarjeta de puntos"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub
                    End Select

                    ' With terminal flag 36, a line can't be reordered once a delivery person is
                    ' assigned.
                    If Mid(mVecPos, 36, 1) = "1" Then ' Preguntar si cambia repartidores
                        Verificar_PdvRep()
                        If strNumRep <> "" Then
                            Exhibir_Msg_YaFueAsigRepartidor()
                            Exit Sub
                        End If
                    End If

                    mMsg1 = "¿ Desea reordenar el Plu ?"
                    mMsg1Aut = "CONFIRMAR  REORDENAR"
                    Exhibir_Confirmacion()

                    Select Case mintBtnRes
                        Case 0

                        Case 1

                            ' The reorder copies the clicked row; voided lines and modifiers are
                            ' refused.
                            intI = grdCdx.CurrentRow.Index

                            Asignar_ValoresNota()

                            If strVodX = "V" Then
                                mMsg1 = "Plu cancelado"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                Me.ActiveControl = txtSku
                                Exit Sub
                            End If

                            If strModX = "1" Then
                                mMsg1 = "Es modificador"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                Me.ActiveControl = txtSku
                                Exit Sub
                            End If

                            Leer_Plu()

                            ' Combos (vector characters 22, 53 or 40) are reordered under their
                            ' short name.
                            If Mid(mVecPlu, 22, 1) = "1" Then
                                strNomLX = strNomCX
                            ElseIf Mid(mVecPlu, 53, 1) = "1" Then
                                strNomLX = strNomCX
                            ElseIf Mid(mVecPlu, 40, 1) = "1" Then
                                strNomLX = strNomCX
                            End If

                            AsignarEstrategia_Precio()
                            Asignar_PrecioReorden()

                            ' A zero price is refused unless the PLU allows it: vector character
                            ' 26, a modifier, character 24 (open price) or PLU 88996. Without
                            ' terminal flag 39, Validar_PrecioCero first gets a chance to supply a
                            ' price.
                            If decPre1 = 0 Then
                                If Mid(mVecPos, 39, 1) = "1" Then
                                    If Mid(mVecPlu, 26, 1) <> "1" Then  'Cm
                                        If strModX = "0" Then
                                            If Mid(mVecPlu, 24, 1) <> "1" Then 'Fm
                                                Select Case strPluX
                                                    Case "88996"
                                                    Case Else
                                                        Exhibir_MsgPrecioCero()
                                                        Exit Sub
                                                End Select
                                            End If
                                        End If
                                    End If
                                Else
                                    Validar_PrecioCero()
                                    If decPre1 = 0 Then
                                        If Mid(mVecPlu, 26, 1) <> "1" Then  'Cm
                                            If strModX = "0" Then
                                                If Mid(mVecPlu, 24, 1) <> "1" Then 'Fm
                                                    Select Case strPluX
                                                        Case "88996"
                                                        Case Else
                                                            Exhibir_MsgPrecioCero()
                                                            Exit Sub
                                                    End Select
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            Asignar_ValoresString()
                            Leer_Enrutamiento()

                            Reordenar_Plu()
                            bolPluOrd = True

                    End Select
                    grdCdx.ClearSelection()
                Else
                    If strVodX = "V" Then
                        mMsg1 = "El Plu ya está cancelado"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        Me.ActiveControl = txtSku
                        Exit Sub
                    End If
                    Cancelar_Plu()
                    If strPluX = "88994" Then ' Puntos, quitar estado de acumulacion
                        bolStaAcuPun(CInt(mNota)) = False
                    End If
                End If

            End If
        End If

        Me.ActiveControl = txtSku
        txtSku.Focus()

    End Sub
    ''' <summary>
    ''' Reorders every line marked for reorder (aReo / Reox "1") as a new unsent line. It refuses
    ''' while any of these holds: a subcombo is unfinished, a charge is pending (btn88910), a
    ''' delivery person is assigned, a points card is on the account, the account has several notes,
    ''' a combo is open, or a cash entry must be charged. A practice-only employee has the empty
    ''' account removed instead. If any marked line is a time PLU, combo macro, combo, open-price
    ''' PLU or memo, nothing is reordered.
    ''' </summary>
    Private Sub btnReord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReord.Click

        If bolCmbCub Or bolCmbCubPro Then
            If bolCmbCubFin Then
                GoTo EstaFinCmbCub
            End If

            Exhibir_MsgCmbCub()
            Me.ActiveControl = txtSku
            txtSku.Focus()
            Exit Sub
        End If
EstaFinCmbCub:
        If btn88910 Then
            Msg_DebeCobrar()
            Exit Sub
        End If

        Try
            Verifica_CnxSvr()
        Catch ex As Exception
        End Try

        If Mid$(mVecPos, 36, 1) = "1" Then
            Verificar_PdvRep()
            If Not strNumRep = "" Then
                Exhibir_Msg_YaFueAsigRepartidor()

                Exit Sub
            End If
        End If
        If bolExistePun Then
            mMsg1 = "Tiene tarjeta de puntos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Me.ActiveControl = txtSku
            Exit Sub
        End If

        If Val(mNot) > 1 Then
            mMsg1 = "No autorizado para notas separadas"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()

            Exit Sub
        End If
        If bolCmb Or bolCmbMac Then
            Exhibir_MsgTerminarCmb()

            Exit Sub
        End If
        If intSta97 = 1 Then
            Exhibir_MsgEntEfeCobrar()
            Exit Sub
        End If

        If Mid$(mVecEmp, 65, 1) = "1" Then
            mMsg1 = "Sólo está autorizado para ordenar"
            mMsg1Aut = "SOLO  PRACTICAS"
            mintMsgAut = 0
            Exhibir_Mensaje()
            bolPago = False
            Borrar_Cta()
            Me.ActiveControl = txtSku
            txtSku.Focus()
            Exit Sub
        End If

        ' The Boolean is compared with the strings "0" and "1" converted to Boolean, so Case "1"
        ' runs when employee flag 54 is set and Case "0" when it is not.
        Select Case Mid$(mVecEmp, 54, 1) = "1"
            Case "0"
                Exhibir_MsgOpcNoAutorizada()

            Case "1"
                ' Only lines marked for reorder are checked.
                davNot.RowFilter = "aReo = " & PreparaStr("1")
                For intI = 0 To davNot.Count - 1
                    Try
                        strPluX = davNot(intI).Item("aPlu")
                    Catch ex As Exception
                        strPluX = ""
                    End Try
                    Try
                        strVecPlu = davNot(intI).Item("aVecPlu")
                    Catch ex As Exception
                        strVecPlu = StrDup(200, "0")
                    End Try

                    If Mid$(strVecPlu, 25, 1) = "1" Then    '----Plu de tiempo

                        mMsg1 = "No autorizado para plu de tiempo"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        GoTo Salir

                    ElseIf Mid$(strVecPlu, 22, 1) = "1" Then    '----Combomacro 10

                        mMsg1 = "No autorizado para combo macros"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        GoTo Salir

                    ElseIf Mid$(strVecPlu, 53, 1) = "1" Then    '----Combo

                        mMsg1 = "No autorizado para combos"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        GoTo Salir

                    ElseIf Mid$(strVecPlu, 24, 1) = "1" Then    '----Plu abierto

                        mMsg1 = "No autorizado para plu abierto"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        GoTo Salir

                    ElseIf strPluX = "88992" Then

                        mMsg1 = "No autorizado para memo"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        GoTo Salir

                    End If
                Next

                ' The grid is read by position for each row of davCdx, so both must list the lines
                ' in the same order.
                For intI = 0 To davCdx.Count - 1
                    Try
                        strReoX = grdCdx.Rows(intI).Cells("Reox").Value.ToString.Trim
                    Catch ex As Exception
                        strReoX = "0"
                    End Try
                    If strReoX = "1" Then
                        Asignar_ValoresNota()
                        If strVodX = "V" Then Continue For
                        If Mid$(strVecPlu, 22, 1) = "1" Then    '----Combomacro 10

                            mMsg1 = "No autorizado para combo macros"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            GoTo Salir

                        Else
                            Try
                                ' The mark is cleared before the line is copied, so a second press
                                ' does not reorder it again.
                                grdCdx.Rows(intI).Cells("Reox").Value = "0"
                            Catch ex As Exception
                            End Try
                        End If
                        AsignarEstrategia_Precio()
                        ' Leer_Plu overwrites strNomLX, so the line's own name is saved and put
                        ' back.
                        strNomLXant = strNomLX
                        Leer_Plu()
                        strNomLX = strNomLXant
                        Asignar_PrecioReorden()
                        ' Same zero-price rule as grdCdx_Click: refused unless vector character
                        ' 26, a modifier, character 24 or PLU 88996. Without terminal flag 39,
                        ' Validar_PrecioCero is tried first.
                        If decPre1 = 0 Then
                            If Mid$(mVecPos, 39, 1) = "1" Then
                                If Not Mid$(mVecPlu, 26, 1) = "1" AndAlso strModX = "0" Then
                                    If Mid$(mVecPlu, 24, 1) = "1" Then
                                        GoTo EstoBien
                                    End If
                                    If strPluX = "88996" Then   'Nombre Lib
                                        GoTo EstoBien
                                    End If
                                    Exhibir_MsgPrecioCero()

                                    GoTo Salir
                                End If
                                GoTo EstoBien
                            Else
                                Validar_PrecioCero()
                                If decPre1 = 0 Then
                                    If Not Mid$(mVecPlu, 26, 1) = "1" AndAlso strModX = "0" Then
                                        If Mid$(mVecPlu, 24, 1) = "1" Then
                                            GoTo EstoBien
                                        End If
                                        If strPluX = "88996" Then   'Nombre Lib
                                            GoTo EstoBien
                                        End If
                                        Exhibir_MsgPrecioCero()

                                        GoTo Salir
                                    End If
                                End If
                                GoTo EstoBien
                            End If

                        End If
EstoBien:
                        Asignar_ValoresString()
                        Leer_Enrutamiento()
                        Reordenar_Plu()
                    End If
                Next
        End Select
        Me.ActiveControl = txtSku
        txtSku.Focus()
' Jumping to Salir skips the focus reset, so after a refusal the focus stays where the message
' left it.
Salir:
    End Sub

    ''' <summary>
    ''' Turns the X fields of a copied line into a new line: unsent, not voided, no cancellation
    ''' data, on the current note, location, terminal and employee. Asignar_Grid adds it, the total
    ''' is recomputed, and the grid scrolls to the new last row.
    ''' </summary>
    Private Sub Reordenar_Plu()
        strStaEnvX = ""
        strVodX = "."
        strMotCancX = "."
        strGteCX = "."
        strHorCX = "."
        strNotX = mNot
        strLocX = mLoc
        strPosX = mPos
        strMeoX = mEmp
        Asignar_Grid()

        ' Remembers the printer that Leer_Enrutamiento chose for this line.
        strImpAntX = strImpX
        Calcular_TotalNota()

        strCan = ""
        lblCan.Text = strCan
        Try
            grdCdx.FirstDisplayedScrollingRowIndex = grdCdx.RowCount - 1
        Catch ex As Exception
        End Try
        bolNvoCdx = True
    End Sub

    ''' <summary>
    ''' Each Mid(mVecPos, n, 1) test reads one character of a 1-based flag string, so "1" in
    ''' position 81 is the 81st character. (The order screen's Load, from its kiosk twin's.)
    ''' </summary>
    Private Sub frmPos_Ordenar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run first, since every connection, adapter, view and array used below is created
        ' there.
        Crear_Objetos()

        ' (the kiosk also frees its BackSpace lock here, intStatus; the order screen has none)
        intK = 0 'Inicializa Variables de control

        Verificar_AudTie() 'Grabar Auditoria

        ' (the kiosk switches off flag 61 of mVecPos here, its custom keys; the order screen keeps the
        ' terminal's setting)

        stw1.Start()

        intTab = 3 'Tablero Principal - Menu Principal

        ' DataView is a reference type, so these fields point at the module's shared views; a
        ' RowFilter or Sort set here also applies to them.
        davCat = mdavCat 'arreglo de categorias
        davTbt = mdavTbt 'arreglo de almacenar los cuerpos de los tableros
        davTab = mdavTab 'arreglo de tableros
        davTip = mdavTip ' Indicador para tableros con tablas
        davIva = mdavIva 'Relacion porcentaje de IVA 
        davImp = mdavImp 'Relacion para impresoras
        davPep = mdavPep 'Indicador de PepTien
        davRef = mdavRef 'Almacena el numero de las referencias
        davMsg = mdavMsg 'Almacena los mensajes del pdv
        davTpo = mdavTpo 'Almacena los tipos de pago

        lblHora.Text = TimeOfDay.ToLongTimeString  'Cargar la hora del Pdv
        lblFecha.Text = Now.Date.ToShortDateString  'Cargar la fecha del Pdv

        Cargar_VistaTipos() 'Cargar - Vista  Para Tipos
        Cargar_Botones() 'Cargar Botones

        lblTot.Text = "$0.00"
        If Mid(mVecPos, 81, 1) = "1" Then
            lblTotSinEnv.Text = "0.00"
        Else
            lblTotSinEnv.Text = ""
        End If

        'Verifica Estatus de la Cuenta
        strCta = "UPDATE PdvCta SET PdvCta_Sta = " & _
                    PreparaStr("1") & _
                    " WHERE PdvCta_Con = " & _
                    PreparaStr(mPtr)   'mPTR representa Sierra que ve la pantalla

        'modifica la Cta
        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)

        strDatos = strCta
        ' Marks account mPtr with PdvCta_Sta "1" as the screen opens, through Actualiza_datosCta.
        Actualiza_datosCta()

        grdCdx.Visible = True 'Exhibir gridview
        grdCdx2.Visible = False

        fraTotPagos.Visible = False

        'Verifica si se exhibe el panel de cobro
        If Mid(mVecPos, 68, 1) = "1" Then 'Inhabilitada
            'Notas Inhabilitada se verifica si no es dos notas
            'Si es dos notas el boton de notas presenta dos botones no presenta panel de cobro
            If mNot > 1 Then

                ' With several notes the grid is resized to 1003 × 330 and the note buttons are
                ' shown, starting on note 1.
                grdCdx.Size = New System.Drawing.Size(1003, 330)
                grdCdx.Columns.Item(1).Width = 207
                Cargar_BotonesN() 'Boton de Notas

                InHabilitar_NotasSep()
                btnConNotSep.Visible = True

                fraNotas.Visible = True

                mNota = "1"

                strImg = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\" + "1.png"

                Try
                    btnN1.BackgroundImage = System.Drawing.Image.FromFile(strImg)
                Catch ex As Exception
                    btnN1.BackgroundImage = Nothing
                End Try

            End If

        Else

            Try
                If mNot > 1 Then
                    grdCdx.Columns.Item(1).Width = 207
                End If

            Catch ex As Exception
                ' An mNot that can't be compared counts as one note.
                mNot = 1
            End Try


        End If

        fraTeclado.Visible = False 'Ocultar Teclado
        bolPago = False

        ActivarInactivar_Botones(True) 'funcion que activa todos los botones

        strUltTab = mTabIni 'Ultima Tabla Exhibida
        strCveTab = mTabIni 'Tabla Actual

        bolRes = False  'No Reserva Insumos
        Cargar_NuevoTablero() 'Proceso para Nuevo Tablero

        bolRes = True  'Reserva Insumos

        Inicializar_VistaNota()
        Inicializar_VistaDsc()
        Inicializar_Variables()

        'Verificar si se imprime consultas
        If Mid(mVecPos, 15, 1) = "1" Then
            mImpCons = 1
        Else
            mImpCons = 0
        End If
        mFir = 0
        mNumNota = "1"
        bolTodCat = False

        If mCli <> "" Then 'Verificar si existe cliente
            lblCredito.Visible = True
        Else
            lblCredito.Visible = False
        End If
        Inicializar_Variables2()
        ' mCre = 1 shows "Crédito", and the previous balance is computed only when mCnxBdCxc = 1.
        If mCre = 1 Then 'Cliente Identificado el Titular
            lblCredito.Text = "Crédito"
            mdecSalAnt = 0
            If mCnxBdCxc = 1 Then ' Identificador que indica que ya esta actualizada la cuenta
                'Cargar datos de la cuenta
                Calcular_SaldoAnt()
            End If
        Else
            lblCredito.Text = ""
        End If

        'Exhibir Cuenta
        bolExhCta = True 'bolean que indica que se esta exhibiendo pantalla principal de un tablero
        Exhibe_Cuenta()
        strPtrOri = mPtr
        bolExhCta = False

        intM = 0 'Inicalizar Variable

        'Verifica si tiene mas de una nota para ordenar
        If mNot > 1 Then
            ' With several notes the lines are ordered by note first, then by key.
            davCdx.Sort = "aNot, aCve"
        End If

        'Exhibir Panel Presupuesto
        If mPanPre > 0 Then

            strLinea1 = ""
            ' The total is right-aligned in 9 characters, e.g. "$0.00" has length 5 and gets 4
            ' leading spaces; a longer total gets none.
            strLinea2 = "TOTAL Debe " & StrDup(Math.Max(9 - Len(lblTot.Text), 0), " ") & lblTot.Text

            If mBolPanPre = True Then

                ExhibirPanPre(strLinea1, strLinea2)

            End If

        End If

        'Inhabilitar lblPago
        lblPago.Text = ""
        lblPago.Visible = False

        bolNvoReg = False 'No Incluye Nuevo Registro

        bolTotal = False 'No es Total
        'Almacena el total por clasificacion
        For intI = 1 To 8
            ' decTotCla has indexes 0 to 8 (ReDim 8); the loop clears 1 to 8.
            decTotCla(intI) = 0
        Next intI
        Asignar_PrmGrdCdx()
        bolImpCmd = True 'Imprimir Comandas
        bolNotSep = False 'Notas Separadas
        mdecImp = 0
        strPeso = ""

        '**********************************
        'Verificar Inhabilitar Nombre
        'Mid(mVecPos, 26, 1) indica si se asigna nombre o no
        If Mid(mVecPos, 26, 1) = "1" Then
            btnAsiNom.Visible = False
        End If
        '**********************************

        '**********************************
        'Verificar Inhabilitar Repartidor
        'Mid(mVecPos, 38, 1) indica si se asigna repartidor o no
        If Mid(mVecPos, 38, 1) = "1" Then
            btnAsiRep.Visible = True
        End If
        '**********************************

        'Cargar Botones de Cliente General
        'ver si se tiene que llenar lista de precios
        Leer_CliGrl()
        'Verifica si tiene clasificación o No
        Leer_Clasificacion()

        Inicializar_VistaPagos() 'Cargar Vista Cantidad de Pagos
        Leer_TarjetaDeCredito()
        Leer_SaldoCert()
        Leer_SaldoPuntos()

        'Ocultar el boton efectivo, solo se va a cobrar digital
        If Mid(mVecEmp, 96, 1) = "1" Then
            ' Employee flag 96 hides the cash button, leaving only the other payment buttons.
            btnEfectivo.Visible = False
        End If

        'Exhibir Teclado nummerico para Ordenar pdv_kiosco
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer Then

            Combo_Colores()
            Cargar_teclado()
            Exhibe_Teclado()
            Cargar_BotonesT()
            Exhibir_Botones()

        End If

        'verificar si se tiene resolusion diferente 
        If mRes = 1 Then
            ' mRes = 1 scales the form and both grids to mWidht × mHeight and centres the screen.
            claResize.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdCdx
            claResize.ResizeGridView(mGrdView)
            mGrd = grdCdx2
            claResize.ResizeGrid()
            Me.CenterToScreen()
        End If

        'Verificar_Botones
        Verificar_Botones()

        'Verifica Si se exhibe Repartidor
        If Mid(mVecPdv, 1, 1) = "1" Then
            mExhRep = "1"
        Else
            mExhRep = "0"
        End If
        'Asignar color amarillo a la celda del renglon 1 del gridview 
        Asignar_colorAmarillo()

        ' Select on the Boolean mbolCobNotSep. False gives focus to the code entry. True goes
        ' straight to the total, or clears the flag when no separate notes are left to charge; the
        ' order buttons are disabled in that mode.
        Select Case mbolCobNotSep
            Case False
                Me.ActiveControl = txtSku
                txtSku.Focus()
            Case True
                'si no hay notas separadas que pagar, esta variable se queda visible todo el dia, mostrando que se selecciono la opcion que no toca,
                'es necesario apagarla de forma manual.
                If mNotSep = 0 Then
                    mbolCobNotSep = False
                Else
                    Btn_Total()
                End If
                ActivarInactivar_BotonesOrd(False) 'Inhabilitar Botones durante la cobranza de notas separadas            

        End Select

        ' Several notes hide cash payment.
        If Val(mNot) > 1 Then
            btnEfectivo.Visible = False
        End If

        ' intStw1 keeps the load time in milliseconds, measured from stw1.Start above.
        stw1.Stop()

        intStw1 = stw1.ElapsedMilliseconds

        ' mstaImp = 1 prints right after loading.
        If mstaImp = 1 Then
            Proceso_imprimir()
        End If

        strForma = "Ordenar  "

        Verificar_AudTieB() 'Grabar Auditoria

        ' Alerts 1 to 3 are cleared; the array has indexes 0 to 3.
        For intI = 1 To 3
            intNumAlerta(intI) = 0 'Inicializar Alertas Verificadas
        Next intI

        Verificar_ExhibeNumerico()

        ' The kiosk goes on here with its promotion banner, its quantity label, its arrow, home and
        ' cancel images and its pay/confirm buttons; the order screen has none of them.

    End Sub
    Private Sub frmPos_Ordenar_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' The objects the order screen's fields are declared for and never given (its twin creates them in
    ''' its field initializers, frmPos_Ordenar_K.FieldsAndConstructor): connections, adapters, data sets and views, commands,
    ''' the button arrays; also the Cdx4 connection, adapter and data set, which only this screen has (the
    ''' customer's PLU history when an account with a customer is paid, the paid tips). Load runs it first.
    ''' </summary>
    Private Sub Crear_Objetos()
        Bascula = New dllBascula.PesoBascula
        ' The report folder the templates (cyrComanda, cyrComprobante) are read from, as the twin declares it.
        strDirZalvirio = "\Zentrix Apps" : strDirPdv = "\Punto de Venta\Reps"
        ' ReDim 9 gives indexes 0 to 9, so note numbers up to 9 index these arrays directly, as in
        ' bolStaAcuPun(CInt(mNota)).
        ReDim bolStaAcuPun(9)
        ReDim btnNota(9)
        claResize = New claseResizeForm
        cmdBas = New System.Data.SqlClient.SqlCommand
        cmdCdx = New System.Data.SqlClient.SqlCommand
        cmdCdx2 = New System.Data.SqlClient.SqlCommand
        cmdCdx3 = New System.Data.SqlClient.SqlCommand
        cmdCdxC = New System.Data.SqlClient.SqlCommand
        cmdCdxN = New System.Data.SqlClient.SqlCommand
        cmdCdxO = New System.Data.SqlClient.SqlCommand
        cmdCdxT = New System.Data.SqlClient.SqlCommand
        cmdCdxT2 = New System.Data.SqlClient.SqlCommand
        cmdCer = New System.Data.SqlClient.SqlCommand
        cmdCli = New System.Data.SqlClient.SqlCommand
        cmdCodBar = New System.Data.SqlClient.SqlCommand
        cmdCon = New System.Data.SqlClient.SqlCommand
        cmdCta = New System.Data.SqlClient.SqlCommand
        cmdCtaV = New System.Data.SqlClient.SqlCommand
        cmdDatos = New System.Data.SqlClient.SqlCommand
        cmdDsc = New System.Data.SqlClient.SqlCommand
        cmdEmp = New System.Data.SqlClient.SqlCommand
        cmdEmp6 = New System.Data.SqlClient.SqlCommand
        cmdFir = New System.Data.SqlClient.SqlCommand
        cmdFol = New System.Data.SqlClient.SqlCommand
        cmdImp = New System.Data.SqlClient.SqlCommand
        cmdIns = New System.Data.SqlClient.SqlCommand
        cmdInv = New System.Data.SqlClient.SqlCommand
        cmdIva = New System.Data.SqlClient.SqlCommand
        cmdIva2 = New System.Data.SqlClient.SqlCommand
        cmdIvas = New System.Data.SqlClient.SqlCommand
        cmdMpa = New System.Data.SqlClient.SqlCommand
        cmdMsg = New System.Data.SqlClient.SqlCommand
        cmdNot = New System.Data.SqlClient.SqlCommand
        cmdPag = New System.Data.SqlClient.SqlCommand
        cmdPep = New System.Data.SqlClient.SqlCommand
        cmdPlu = New System.Data.SqlClient.SqlCommand
        cmdPro = New System.Data.SqlClient.SqlCommand
        cmdPun = New System.Data.SqlClient.SqlCommand
        cmdRef = New System.Data.SqlClient.SqlCommand
        cmdSku = New System.Data.SqlClient.SqlCommand
        cmdSum = New System.Data.SqlClient.SqlCommand
        cmdTab = New System.Data.SqlClient.SqlCommand
        cmdTbt = New System.Data.SqlClient.SqlCommand
        cmdTip = New System.Data.SqlClient.SqlCommand
        cmdTkn = New System.Data.SqlClient.SqlCommand
        cmdTpo = New System.Data.SqlClient.SqlCommand
        cmdUno = New System.Data.SqlClient.SqlCommand
        cnnBDBas = New System.Data.SqlClient.SqlConnection
        cnnBDCdx = New System.Data.SqlClient.SqlConnection
        cnnBDCdx2 = New System.Data.SqlClient.SqlConnection
        cnnBDCdx3 = New System.Data.SqlClient.SqlConnection
        cnnBDCdx4 = New System.Data.SqlClient.SqlConnection
        cnnBDCdxC = New System.Data.SqlClient.SqlConnection
        cnnBDCdxN = New System.Data.SqlClient.SqlConnection
        cnnBDCdxO = New System.Data.SqlClient.SqlConnection
        cnnBDCdxT = New System.Data.SqlClient.SqlConnection
        cnnBDCer = New System.Data.SqlClient.SqlConnection
        cnnBDCli = New System.Data.SqlClient.SqlConnection
        cnnBDCon = New System.Data.SqlClient.SqlConnection
        cnnBDCta = New System.Data.SqlClient.SqlConnection
        cnnBDCtaV = New System.Data.SqlClient.SqlConnection
        cnnBDCxc = New System.Data.SqlClient.SqlConnection
        cnnBDDsc = New System.Data.SqlClient.SqlConnection
        cnnBDEmp = New System.Data.SqlClient.SqlConnection
        cnnBDEmp6 = New System.Data.SqlClient.SqlConnection
        cnnBDFir = New System.Data.SqlClient.SqlConnection
        cnnBDFol = New System.Data.SqlClient.SqlConnection
        cnnBDInv = New System.Data.SqlClient.SqlConnection
        cnnBDIva2 = New System.Data.SqlClient.SqlConnection
        cnnBDMpa = New System.Data.SqlClient.SqlConnection
        cnnBDNot = New System.Data.SqlClient.SqlConnection
        cnnBDOpe = New System.Data.SqlClient.SqlConnection
        cnnBDPag = New System.Data.SqlClient.SqlConnection
        cnnBDPdv = New System.Data.SqlClient.SqlConnection
        cnnBDPlu = New System.Data.SqlClient.SqlConnection
        cnnBDPro = New System.Data.SqlClient.SqlConnection
        cnnBDPun = New System.Data.SqlClient.SqlConnection
        cnnBDSku = New System.Data.SqlClient.SqlConnection
        cnnBDSum = New System.Data.SqlClient.SqlConnection
        cnnBDTab = New System.Data.SqlClient.SqlConnection
        cnnBDTbt = New System.Data.SqlClient.SqlConnection
        cnnBDTip = New System.Data.SqlClient.SqlConnection
        cnnBDTkn = New System.Data.SqlClient.SqlConnection
        cnnBDTpo = New System.Data.SqlClient.SqlConnection
        cnnBDUno = New System.Data.SqlClient.SqlConnection
        cnnBDWeb = New System.Data.SqlClient.SqlConnection
        cyrReporte2 = New CrystalDecisions.CrystalReports.Engine.ReportDocument
        dapBas = New System.Data.SqlClient.SqlDataAdapter
        dapCdx = New System.Data.SqlClient.SqlDataAdapter
        dapCdx2 = New System.Data.SqlClient.SqlDataAdapter
        dapCdx3 = New System.Data.SqlClient.SqlDataAdapter
        dapCdx4 = New System.Data.SqlClient.SqlDataAdapter
        dapCdxC = New System.Data.SqlClient.SqlDataAdapter
        dapCdxN = New System.Data.SqlClient.SqlDataAdapter
        dapCdxO = New System.Data.SqlClient.SqlDataAdapter
        dapCdxT = New System.Data.SqlClient.SqlDataAdapter
        dapCdxT2 = New System.Data.SqlClient.SqlDataAdapter
        dapCer = New System.Data.SqlClient.SqlDataAdapter
        dapCli = New System.Data.SqlClient.SqlDataAdapter
        dapCodBar = New System.Data.SqlClient.SqlDataAdapter
        dapCon = New System.Data.SqlClient.SqlDataAdapter
        dapCta = New System.Data.SqlClient.SqlDataAdapter
        dapCtaV = New System.Data.SqlClient.SqlDataAdapter
        dapDatos = New System.Data.SqlClient.SqlDataAdapter
        dapDsc = New System.Data.SqlClient.SqlDataAdapter
        dapEmp = New System.Data.SqlClient.SqlDataAdapter
        dapEmp6 = New System.Data.SqlClient.SqlDataAdapter
        dapFir = New System.Data.SqlClient.SqlDataAdapter
        dapFol = New System.Data.SqlClient.SqlDataAdapter
        dapImp = New System.Data.SqlClient.SqlDataAdapter
        dapIns = New System.Data.SqlClient.SqlDataAdapter
        dapIva = New System.Data.SqlClient.SqlDataAdapter
        dapIva2 = New System.Data.SqlClient.SqlDataAdapter
        dapIvas = New System.Data.SqlClient.SqlDataAdapter
        dapMpa = New System.Data.SqlClient.SqlDataAdapter
        dapMsg = New System.Data.SqlClient.SqlDataAdapter
        dapNot = New System.Data.SqlClient.SqlDataAdapter
        dapPag = New System.Data.SqlClient.SqlDataAdapter
        dapPep = New System.Data.SqlClient.SqlDataAdapter
        dapPlu = New System.Data.SqlClient.SqlDataAdapter
        dapPro = New System.Data.SqlClient.SqlDataAdapter
        dapPun = New System.Data.SqlClient.SqlDataAdapter
        dapRef = New System.Data.SqlClient.SqlDataAdapter
        dapSku = New System.Data.SqlClient.SqlDataAdapter
        dapSum = New System.Data.SqlClient.SqlDataAdapter
        dapTab = New System.Data.SqlClient.SqlDataAdapter
        dapTbt = New System.Data.SqlClient.SqlDataAdapter
        dapTip = New System.Data.SqlClient.SqlDataAdapter
        dapTkn = New System.Data.SqlClient.SqlDataAdapter
        dapTpo = New System.Data.SqlClient.SqlDataAdapter
        dapUno = New System.Data.SqlClient.SqlDataAdapter
        dasBas = New System.Data.DataSet
        dasCdx = New System.Data.DataSet
        dasCdx2 = New System.Data.DataSet
        dasCdx3 = New System.Data.DataSet
        dasCdx4 = New System.Data.DataSet
        dasCdxC = New System.Data.DataSet
        dasCdxN = New System.Data.DataSet
        dasCdxO = New System.Data.DataSet
        dasCdxT = New System.Data.DataSet
        dasCdxT2 = New System.Data.DataSet
        dasCer = New System.Data.DataSet
        dasCli = New System.Data.DataSet
        dasCodBar = New System.Data.DataSet
        dasCon = New System.Data.DataSet
        dasCta = New System.Data.DataSet
        dasCtaV = New System.Data.DataSet
        dasDatos = New System.Data.DataSet
        dasDsc = New System.Data.DataSet
        dasEmp = New System.Data.DataSet
        dasEmp6 = New System.Data.DataSet
        dasFir = New System.Data.DataSet
        dasImp = New System.Data.DataSet
        dasIns = New System.Data.DataSet
        dasIva = New System.Data.DataSet
        dasIva2 = New System.Data.DataSet
        dasIvas = New System.Data.DataSet
        dasMpa = New System.Data.DataSet
        dasMsg = New System.Data.DataSet
        dasNot = New System.Data.DataSet
        dasPag = New System.Data.DataSet
        dasPep = New System.Data.DataSet
        dasPlu = New System.Data.DataSet
        dasPro = New System.Data.DataSet
        dasPun = New System.Data.DataSet
        dasRef = New System.Data.DataSet
        dasSku = New System.Data.DataSet
        dasSum = New System.Data.DataSet
        dasTab = New System.Data.DataSet
        dasTbt = New System.Data.DataSet
        dasTip = New System.Data.DataSet
        dasTkn = New System.Data.DataSet
        dasTpo = New System.Data.DataSet
        dasUno = New System.Data.DataSet
        datBas = New System.Data.DataTable
        datCdx = New System.Data.DataTable
        datCdx2 = New System.Data.DataTable
        datCdx3 = New System.Data.DataTable
        datCdxC = New System.Data.DataTable
        datCdxN = New System.Data.DataTable
        datCdxO = New System.Data.DataTable
        datCdxT = New System.Data.DataTable
        datCdxT2 = New System.Data.DataTable
        datCer = New System.Data.DataTable
        datCli = New System.Data.DataTable
        datCodBar = New System.Data.DataTable
        datCon = New System.Data.DataTable
        datCta = New System.Data.DataTable
        datCtaV = New System.Data.DataTable
        datDatos = New System.Data.DataTable
        datDsc = New System.Data.DataTable
        datEmp = New System.Data.DataTable
        datEmp6 = New System.Data.DataTable
        datFir = New System.Data.DataTable
        datImp = New System.Data.DataTable
        datIva = New System.Data.DataTable
        datIva2 = New System.Data.DataTable
        datIvas = New System.Data.DataTable
        datMpa = New System.Data.DataTable
        datMsg = New System.Data.DataTable
        datNot = New System.Data.DataTable
        datPag = New System.Data.DataTable
        datPep = New System.Data.DataTable
        datPlu = New System.Data.DataTable
        datPro = New System.Data.DataTable
        datPun = New System.Data.DataTable
        datRef = New System.Data.DataTable
        datSku = New System.Data.DataTable
        datSum = New System.Data.DataTable
        datTab = New System.Data.DataTable
        datTabla = New DataTable
        datTbt = New System.Data.DataTable
        datTip = New System.Data.DataTable
        datTkn = New System.Data.DataTable
        datUno = New System.Data.DataTable
        davBas = New System.Data.DataView
        davCat = New System.Data.DataView
        davCdx = New System.Data.DataView
        davCdx2 = New System.Data.DataView
        davCdx3 = New System.Data.DataView
        davCdxC = New System.Data.DataView
        davCdxN = New System.Data.DataView
        davCdxO = New System.Data.DataView
        davCdxT = New System.Data.DataView
        davCdxT2 = New System.Data.DataView
        davCer = New System.Data.DataView
        davCli = New System.Data.DataView
        davCodBar = New System.Data.DataView
        davCon = New System.Data.DataView
        davCta = New System.Data.DataView
        davCtaV = New System.Data.DataView
        davDatos = New System.Data.DataView
        davDsc = New System.Data.DataView
        davEmp = New System.Data.DataView
        davEmp6 = New System.Data.DataView
        davFir = New System.Data.DataView
        davImp = New System.Data.DataView
        davIva = New System.Data.DataView
        davIva2 = New System.Data.DataView
        davIvas = New System.Data.DataView
        davMpa = New System.Data.DataView
        davMsg = New System.Data.DataView
        davNot = New System.Data.DataView
        davPag = New System.Data.DataView
        davPep = New System.Data.DataView
        davPlu = New System.Data.DataView
        davPro = New System.Data.DataView
        davPun = New System.Data.DataView
        davRef = New System.Data.DataView
        davSku = New System.Data.DataView
        davSum = New System.Data.DataView
        davTab = New System.Data.DataView
        davTbt = New System.Data.DataView
        davTip = New System.Data.DataView
        davTkn = New System.Data.DataView
        davTpo = New System.Data.DataView
        davUno = New System.Data.DataView
        ReDim decTotCla(8)
        ReDim decTotSup(8)
        FuncCls = New EncDecMD5
        grdDsc = New DataGrid
        ' ReDim 50 gives 51 elements, indexes 0 to 50.
        ReDim intB(50)
        ReDim intB2(50)
        ReDim intB3(14)
        intMaxDig = 3
        ReDim intNumAlerta(3)
        ' The list that Enviar_Comanda, Imprimir_ComandaVod and Imprimir_Comanda use to handle
        ' each printer code only once.
        lstImp = New List(Of String)
        ReDim pluB(50)
        ReDim strVecP(100)
        stw = New Stopwatch
    End Sub

    ' btnEnviar had no handler in any piece: the kiosk twin's send (Confirmar_Pedido, send mode) without its
    ' kiosk-only parts (timer, customer confirmation, kiosk payment).
    Private Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviar.Click
        ' Sends the account from the button. An account already closed elsewhere (Leer_StaAbi
        ' gives "1") is only made inactive, and the screen closes. Otherwise the separate-note
        ' charge mode is dropped, and an unfinished combo, a pending charge or a pending cash
        ' entry blocks the send. Boton_Enviar runs between two audit records. Me.Close inside
        ' Boton_Enviar does not end this handler, so the second audit and the temporary-file
        ' cleanup still run after it.
        Cursor.Current = Cursors.WaitCursor
        Leer_StaAbi()
        If strStaAbi = "1" Then
            Inactivar_Cuenta2()
            Me.Close()
            Exit Sub
        End If
        mbolCobNotSep = False
        If (bolCmbCub Or bolCmbCubPro) AndAlso Not bolCmbCubFin Then
            Exhibir_MsgCmbCub() : Me.ActiveControl = txtSku : txtSku.Focus() : Exit Sub
        End If
        If btn88910 Then Msg_DebeCobrar() : Exit Sub
        Asignar_Imp2()
        If bolCmb Or bolCmbMac Then Exhibir_MsgTerminarCmb() : Exit Sub
        If intSta97 = 1 Then Exhibir_MsgEntEfeCobrar() : Exit Sub
        Verificar_AudTie()
        Boton_Enviar()
        strForma = "Enviar   "
        Verificar_AudTieB()
        Borrar_Archivos_Temp()
    End Sub

End Class
