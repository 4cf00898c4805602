' Records a kitchen order (comanda) in the point-of-sale database, prints its ticket through
' Crystal Reports, and handles the note-number buttons of the order form. Registrar_Comanda gets a
' folio, writes one PdvCdxTab row per row of grdCdx/davCdx, then one PdvCtaTab and one PdvCtaTabX
' row. Each statement goes through dapCta.InsertCommand and strDatos to Actualiza_datos2 on the
' shared connection cnnBDCta. Proceso_ImprimirComanda builds the path and header strings from the
' profile flag strings mVecPdv and mVecPos, calls Verifica_Nulos, then calls ExhibeReporte, which
' prints only when modRep is 2. All of these methods share state through form-level fields rather
' than parameters.
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    Private Sub Registrar_Comanda()
        ' The order is only written when the grid view has rows; with zero rows the method returns
        ' before the connection is opened, so nothing reaches the database. intFolio is not
        ' assigned in this file, yet every insert below uses it as its key, so it has to be ready
        ' once the folio step finishes.
        If davCdx.Count > 0 Then 'si trae comanda genera nuevo folio
            strFol = "EXEC dbo.sp_FolioCmd "
            Genera_Folio()
        Else
            Exit Sub
        End If

        '-->Pdv.
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        ' One connection is opened here and reused by every insert in the loop and in the header
        ' block; it is closed and disposed at the end of the method.
        cnnBDCta.Open()

        bolCC = False

        ' Rows of grdCdx are read by position using davCdx.Count, so the grid and the view must
        ' hold the same rows in the same order. Each cell read is wrapped in its own Try, so a
        ' missing column or a failed conversion falls back to a default instead of stopping the
        ' order. The defaults are PLU "", vector 200 zeros, quantity 1, names "" and note 1.
        For intCC = 0 To davCdx.Count - 1
            Try
                strPluX = grdCdx.Rows(intCC).Cells("Plu").Value
            Catch ex As Exception
                strPluX = ""
            End Try
            Try
                strVecPlu = grdCdx.Rows(intCC).Cells("Vec").Value
            Catch ex As Exception
                strVecPlu = StrDup(200, "0")
            End Try
            Try
                intCanX = grdCdx.Rows(intCC).Cells("Canx").Value
            Catch ex As Exception
                intCanX = 1
            End Try
            Try
                strNomLX = grdCdx.Rows(intCC).Cells("NomL").Value
            Catch ex As Exception
                strNomLX = ""
            End Try
            Try
                strNomCX = grdCdx.Rows(intCC).Cells("NomCx").Value
            Catch ex As Exception
                strNomCX = ""
            End Try
            Try
                intNota = grdCdx.Rows(intCC).Cells("Nota").Value
            Catch ex As Exception
                intNota = 1
            End Try

            ' Mid is 1-based, so this tests character 100 of the profile vector; when it is "1",
            ' the ticket line stores the NomCx text in place of NomL.
            If Mid(mVecPdv, 100, 1) = "1" Then
                strNomLX = strNomCX
            End If

            ' VALUES has no column list, so the order here (folio, PLU, quantity, name, strVodX,
            ' note) must match the column order of PdvCdxTab. strVodX is not set in this method,
            ' so it carries whatever value the form last gave it.
            strCta = "INSERT INTO PdvCdxTab VALUES (" & PreparaStr(intFolio) & "," & PreparaStr(strPluX) & "," & PreparaStr(intCanX) & "," & PreparaStr(strNomLX) & "," & PreparaStr(strVodX) & "," & PreparaStr(intNota) & ")"
            dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            strDatos = strCta

            ' The full SQL text is kept in strMsgLog so that a later log entry shows the exact
            ' statement.
            strMsgLog = "Registrar_Comanda: " + strCta

            Actualiza_datos2()
        Next

        ' This repeats the guard at the top of the method, which has already returned when there
        ' are no rows, so the header rows are written once per registered order.
        If davCdx.Count > 0 Then 'para que solo inserte en las tablas si existe comanda
            'CtaTab-->
            'intFolio mandar el generado.
            '-->PDV
            strCta = "INSERT INTO PdvCtaTab VALUES (" & PreparaStr(intFolio) & "," & PreparaStr(mCta) & "," & PreparaStr(mAbr) & "," & PreparaStr(mPer) & "," & PreparaStr(mNumNota) & "," & PreparaStr(mPos) & "," & PreparaStr(mTip) & "," & PreparaStr("0") & "," & PreparaStr(mCli) & "," & PreparaStr(0) & ")"
            ' This header row reuses the same intFolio as the detail rows, which ties them
            ' together; positions 8 and 10 are fixed to "0" and 0.
            dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            strDatos = strCta

            strMsgLog = "Registrar_Comanda: " + strCta

            Actualiza_datos2()

            'CtaTabX-->
            'intFolio mandar el generado.
            'mPtr=0 (es Sky)   mPtr=1 (es Vtex)
            'Genera vtas. en Comandas y en Servicios a Vtex.
            'Genera vtas. solo en Comandas.(en el caso de Sky/Vtex)
            '-->PDV
            strCta = "INSERT INTO PdvCtaTabX VALUES (" & PreparaStr(intFolio) & "," & PreparaStr(mPtr) & "," & PreparaStr(0) & "," & PreparaStr(1) & ")"
            ' strMsgLog is not refreshed for this third statement, so it still holds the PdvCtaTab
            ' text.
            dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos2()
        End If
        ' Close and Dispose run only when the method reaches its end normally.
        cnnBDCta.Close()
        cnnBDCta.Dispose()
    End Sub

    ''' <summary>
    ''' Prepares every header value the ticket shows and then prints it. Several strings are chosen
    ''' or blanked according to single-character flags in mVecPdv and mVecPos, where a "1" at a
    ''' given position turns a feature off or on.
    ''' </summary>
    Private Sub Proceso_ImprimirComanda()
        '-> Manejo de ProgramFiles/(x86) para imprimir reportes
        '-->Pdv
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        ' PROCESSOR_ARCHITECTURE reflects the bitness of the running process. A 64-bit process
        ' takes the "ProgramFiles(x86)" variable, while a 32-bit process on 64-bit Windows already
        ' gets the x86 folder from "ProgramFiles". Either way, strPF becomes the base of the .rpt
        ' path built in ExhibeReporte.
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        '-->Pdv
        strPathReps = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Pdf\"

        ' The wait cursor stays on through the whole print and is reset at the end of the method.
        Cursor.Current = Cursors.WaitCursor

        ' The Catch covers mNomCta being Nothing, where Trim would throw, and leaves an empty
        ' account name.
        Try
            strNomCta = mNomCta.Trim
        Catch ex As Exception
            strNomCta = ""
        End Try

        ' Flag 12 removes the account name. Otherwise a non-empty name gets a ">>" prefix unless
        ' modRep is 2. For example, mNomCta " Mesa 5 " with modRep 1 becomes ">>Mesa 5", while
        ' with modRep 2 it stays "Mesa 5".
        If Mid(mVecPdv, 12, 1) = "1" Then
            strNomCta = ""
        Else
            Try
                If Len(strNomCta.Trim) = 0 Then
                    strNomCta = ""
                Else
                    If modRep = 2 Then
                    Else
                        strNomCta = ">>" + strNomCta
                    End If
                End If
            Catch ex As Exception
                strNomCta = ""
            End Try
        End If

        ' For modRep 1 or 3, flag 12 has already been applied above, so this case changes nothing
        ' further. For modRep 2, flag 32 blanks the name separately. Other modRep values keep the
        ' name as built above.
        Select Case modRep 'modRep=0(antes) modRep=1(despues)
            Case 1, 3 'para que no imprima el nombre de la cuenta
                If Mid(mVecPdv, 12, 1) = "1" Then 'En la primera posicion del vector de perfil campo de Elimina_RepNomCta, se pone a 1.
                    strNomCta = ""
                End If
            Case 2
                If Mid(mVecPdv, 32, 1) = "1" Then 'En la primera posicion del vector de perfil campo de Elimina_RepNomCtaDesp, se pone a 1.
                    strNomCta = ""
                End If
        End Select

        ' mTip is 1-based while mdavTpo is 0-based. An mTip of 0, an mTip past the end or a null
        ' column lands in the Catch and gives an empty sale-type text.
        Try
            strDesTel = mdavTpo(mTip - 1)("aDes").Trim
        Catch ex As Exception
            strDesTel = ""
        End Try

        ' The sale-type text is blanked by flag 33 for modRep 1 or 3 and by flag 34 for modRep 2.
        Select Case modRep 'modRep=0(antes) modRep=1(despues)
            Case 1, 3 'para que no imprima lo que está en aDes de la tabla pdvTpoTab
                If Mid(mVecPdv, 33, 1) = "1" Then 'En la segunda posicion del vector de perfil campo de Elimina_RepaDes, se pone a 1.
                    strDesTel = ""
                End If
            Case 2
                If Mid(mVecPdv, 34, 1) = "1" Then 'En la segunda posicion del vector de perfil campo de Elimina_RepaDesDesp, se pone a 1.
                    strDesTel = ""
                End If
        End Select

        ' An empty mCli prints no contact line. Otherwise mTel picks the label: mTel 0 with mCli
        ' "42" gives "Cliente  42", and any other mTel gives "Teléfono  42".
        If mCli = "" Then
            strTel = ""
        Else
            If mTel = 0 Then
                strTel = "Cliente  " & mCli
            Else
                strTel = "Teléfono  " & mCli
            End If
        End If

        ' Flag 16 in mVecPos blanks the dollar caption and zeroes both dollar amounts.
        If Mid(mVecPos, 16, 1) = "1" Then
            strMsgDlls = ""
            mDecDlls = 0
            mdecCamDl = 0
        Else
            strMsgDlls = "Dlls USA"
        End If

        ' mTip values other than 1 and 2 leave mNomRep with whatever value it already had.
        strRepPos = "00"

        Select Case mTip
            Case 1
                mNomRep = "15  CORTE DE CAJERO"
            Case 2
                mNomRep = "FIN  DE  TURNO"
        End Select

        ' The "###.00" format drops a leading zero: mdecTc 17.5 gives "Tc:  17.50", and 0.5 gives
        ' "Tc:  .50".
        If Mid(mVecPos, 18, 1) = "1" Then
            strTipCam = "Tc:  " & Format(mdecTc, "###.00").ToString
        Else
            strTipCam = ""
        End If

        ' Verifica_Nulos must run before ExhibeReporte so that none of the values passed as report
        ' parameters is Nothing.
        Verifica_Nulos()
        ExhibeReporte()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Prints only when modRep is 2. mintComp 0 prints the comanda layout and mintComp 1 prints the
    ''' receipt (comprobante) layout; any other combination prints nothing and only toggles the
    ''' cursor.
    ''' </summary>
    Private Sub ExhibeReporte()
        Cursor.Current = Cursors.WaitCursor

        Select Case modRep
            Case 2 'Desp.
                Select Case mintComp
                    Case 0 'cambio
                        Try
                            cyrReporte2 = New CrystalDecisions.CrystalReports.Engine.ReportDocument

                            ' The layout file is chosen by mForNot, with a fallback to the "000"
                            ' layout. For example, with mForNot "001" the code tries
                            ' "...\cyrComanda001.rpt" and uses "...\cyrComanda000.rpt" if that
                            ' file does not exist.
                            strRep = strPF & strDirZalvirio & strDirPdv & "\" + "cyrComanda" & mForNot & ".rpt"
                            If IO.File.Exists(strRep) = True Then
                                strRep = strPF & strDirZalvirio & strDirPdv & "\" + "cyrComanda" & mForNot & ".rpt"
                            Else
                                strRep = strPF & strDirZalvirio & strDirPdv & "\" + "cyrComanda000.rpt"
                            End If

                            ' If the fallback file is also missing, Load throws and the outer
                            ' Catch logs the error, so no ticket is printed.
                            cyrReporte2.Load(strRep)

                            ' The main section is fed from a table copied out of modDataView. The
                            ' "DatosCli" subreport gets mdatCli, so the .rpt must contain a
                            ' subreport with that name.
                            datTabla = modDataView.ToTable
                            cyrReporte2.SetDataSource(datTabla)
                            datTabla = mdatCli
                            cyrReporte2.Subreports("DatosCli").SetDataSource(datTabla)

                            ' Each parameter name must exist in the loaded .rpt, or
                            ' SetParameterValue throws and the outer Catch skips printing.
                            ' Suffixes are added to the values: mPer "4" becomes "4p", mNumNota
                            ' "2" becomes "N2" and mPos "3" becomes "3t".
                            cyrReporte2.SetParameterValue("Cuenta", mCta)
                            cyrReporte2.SetParameterValue("Mesero", mEmp)
                            cyrReporte2.SetParameterValue("NombreM", mNomEmpC)
                            cyrReporte2.SetParameterValue("Envio", mstrEnv & "s")
                            cyrReporte2.SetParameterValue("Personas", mPer & "p")
                            cyrReporte2.SetParameterValue("Notas", "N" & mNumNota)
                            cyrReporte2.SetParameterValue("Pos", mPos & "t")
                            cyrReporte2.SetParameterValue("Impresor", mImp)
                            cyrReporte2.SetParameterValue("Duplicado", mMsgDup)
                            cyrReporte2.SetParameterValue("MsgKon", mMsgKon)
                            cyrReporte2.SetParameterValue("Telefono", strTel)
                            cyrReporte2.SetParameterValue("TipVta", strDesTel)
                            cyrReporte2.SetParameterValue("NomCta", strNomCta)

                            ' Td01 to Td04 are sent empty and Td05 carries the branch name
                            ' mNomSuc.
                            cyrReporte2.SetParameterValue("Td01", "")
                            cyrReporte2.SetParameterValue("Td02", "")
                            cyrReporte2.SetParameterValue("Td03", "")
                            cyrReporte2.SetParameterValue("Td04", "")
                            cyrReporte2.SetParameterValue("Td05", mNomSuc)

                            ' A printer failure is caught here, so the error is logged with the
                            ' position, account and printer name, and the Finally block still
                            ' releases the report.
                            Try
                                cyrReporte2.PrintOptions.PrinterName = mNomImpCom
                                cyrReporte2.PrintToPrinter(1, False, 0, 0)
                            Catch ex As Exception
                                strMsgLog = "ExhibeReporte: " & ex.Message & "  Pos:" & mPos & "  Cta:" & mCta & "  Imp:" & mNomImpCom
                                Grabar_ErrLog()
                            End Try
                        Catch ex As Exception
                            strMsgLog = "ExhibeReporte: " & ex.Message & "  Pos:" & mPos & "  Cta:" & mCta & "  Imp:" & mNomImpCom
                            Grabar_ErrLog()
                        Finally
                            ' The Finally runs on success and on failure. Setting the field to
                            ' Nothing afterwards makes the next call create a fresh
                            ' ReportDocument.
                            If cyrReporte2 IsNot Nothing Then
                                cyrReporte2.Close()
                                cyrReporte2.Dispose()
                                cyrReporte2 = Nothing
                            End If
                        End Try
                    ' The receipt layout has no client subreport. It does not set Duplicado,
                    ' Telefono, TipVta or NomCta, and it adds Vendedor, so its .rpt must declare
                    ' exactly these parameter names.
                    Case 1 'sin cambio (Comprobante)
                        Try
                            cyrReporte2 = New CrystalDecisions.CrystalReports.Engine.ReportDocument

                            strRep = strPF & strDirZalvirio & strDirPdv & "\" + "cyrComprobante" & mForNot & ".rpt"
                            If IO.File.Exists(strRep) = True Then
                                strRep = strPF & strDirZalvirio & strDirPdv & "\" + "cyrComprobante" & mForNot & ".rpt"
                            Else
                                strRep = strPF & strDirZalvirio & strDirPdv & "\" + "cyrComprobante000.rpt"
                            End If

                            cyrReporte2.Load(strRep)

                            datTabla = modDataView.ToTable
                            cyrReporte2.SetDataSource(datTabla)

                            cyrReporte2.SetParameterValue("Cuenta", mCta)
                            cyrReporte2.SetParameterValue("Mesero", mEmp)
                            cyrReporte2.SetParameterValue("NombreM", mNomEmpC)
                            cyrReporte2.SetParameterValue("Envio", mstrEnv & "s")
                            cyrReporte2.SetParameterValue("Personas", mPer & "p")
                            cyrReporte2.SetParameterValue("Notas", "N" & mNumNota)
                            cyrReporte2.SetParameterValue("Pos", mPos & "t")
                            cyrReporte2.SetParameterValue("Impresor", mImp)
                            cyrReporte2.SetParameterValue("MsgKon", mMsgKon)
                            cyrReporte2.SetParameterValue("Vendedor", mVendedor)

                            cyrReporte2.SetParameterValue("Td01", "")
                            cyrReporte2.SetParameterValue("Td02", "")
                            cyrReporte2.SetParameterValue("Td03", "")
                            cyrReporte2.SetParameterValue("Td04", "")
                            cyrReporte2.SetParameterValue("Td05", mNomSuc)

                            Try
                                cyrReporte2.PrintOptions.PrinterName = mNomImpCom
                                cyrReporte2.PrintToPrinter(1, False, 0, 0)
                            Catch ex As Exception
                                strMsgLog = "ExhibeReporte: " & ex.Message & "  Pos:" & mPos & "  Cta:" & mCta & "  Imp:" & mNomImpCom
                                Grabar_ErrLog()
                            End Try
                        Catch ex As Exception
                            strMsgLog = "ExhibeReporte: " & ex.Message & "  Pos:" & mPos & "  Cta:" & mCta & "  Imp:" & mNomImpCom
                            Grabar_ErrLog()
                        Finally
                            If cyrReporte2 IsNot Nothing Then
                                cyrReporte2.Close()
                                cyrReporte2.Dispose()
                                cyrReporte2 = Nothing
                            End If
                        End Try
                End Select
        End Select
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each field is compared with Nothing and replaced by an empty string, so the report
    ''' parameters and ticket strings get text instead of Nothing.
    ''' </summary>
    Private Sub Verifica_Nulos()
        If mCta = Nothing Then
            mCta = ""
        End If
        If mEmp = Nothing Then
            mEmp = ""
        End If
        If mNomEmpC = Nothing Then
            mNomEmpC = ""
        End If
        If mstrEnv = Nothing Then
            mstrEnv = ""
        End If

        If mstrEnvCta = Nothing Then
            mstrEnvCta = ""
        End If

        If mPer = Nothing Then
            mPer = ""
        End If
        If mNumNota = Nothing Then
            mNumNota = ""
        End If
        If mPos = Nothing Then
            mPos = ""
        End If
        If mImp = Nothing Then
            mImp = ""
        End If
        If mMsgDup = Nothing Then
            mMsgDup = ""
        End If
        If mMsgKon = Nothing Then
            mMsgKon = ""
        End If
        If strTel = Nothing Then
            strTel = ""
        End If
        If strDesTel = Nothing Then
            strDesTel = ""
        End If
        If strNomCta = Nothing Then
            strNomCta = ""
        End If
        If mVendedor = Nothing Then
            mVendedor = ""
        End If
    End Sub

    ''' <summary>
    ''' Fills slots 1 to 9 of btnNota and leaves slot 0 unset, so code using this array must index
    ''' from 1, and this method must run before that code.
    ''' </summary>
    Private Sub Cargar_BotonesN()
        btnNota(1) = btnN1
        btnNota(2) = btnN2
        btnNota(3) = btnN3
        btnNota(4) = btnN4
        btnNota(5) = btnN5
        btnNota(6) = btnN6
        btnNota(7) = btnN7
        btnNota(8) = btnN8
        btnNota(9) = btnN9
    End Sub

    ''' <summary>
    ''' The previous background image is disposed before the new one is loaded so that its image
    ''' handle is released. If the file is missing or unreadable, the button is left with no image
    ''' rather than an error. Focus then returns to txtSku so the next item can be entered.
    ''' </summary>
    Private Sub btnN1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN1.Click
        Inicializar_Boton()
        mNota = "1"
        strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\" + "1.png"
        If btnN1.BackgroundImage IsNot Nothing Then btnN1.BackgroundImage.Dispose()
        Try
            btnN1.BackgroundImage = Image.FromFile(strImg)
        Catch ex As Exception
            btnN1.BackgroundImage = Nothing
        End Try
        ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as btnN1_Click, for note 2 and its image 2.png.
    ''' </summary>
    Private Sub btnN2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN2.Click
        Inicializar_Boton()
        mNota = "2"
        strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\" + "2.png"
        If btnN2.BackgroundImage IsNot Nothing Then btnN2.BackgroundImage.Dispose()
        Try
            btnN2.BackgroundImage = Image.FromFile(strImg)
        Catch ex As Exception
            btnN2.BackgroundImage = Nothing
        End Try
        ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as btnN1_Click, for note 3 and its image 3.png.
    ''' </summary>
    Private Sub btnN3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN3.Click
        Inicializar_Boton()
        mNota = "3"
        strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\" + "3.png"
        If btnN3.BackgroundImage IsNot Nothing Then btnN3.BackgroundImage.Dispose()
        Try
            btnN3.BackgroundImage = Image.FromFile(strImg)
        Catch ex As Exception
            btnN3.BackgroundImage = Nothing
        End Try
        ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as btnN1_Click, for note 4 and its image 4.png.
    ''' </summary>
    Private Sub btnN4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN4.Click
        Inicializar_Boton()
        mNota = "4"
        strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\" + "4.png"
        If btnN4.BackgroundImage IsNot Nothing Then btnN4.BackgroundImage.Dispose()
        Try
            btnN4.BackgroundImage = Image.FromFile(strImg)
        Catch ex As Exception
            btnN4.BackgroundImage = Nothing
        End Try
        ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as btnN1_Click, for note 5 and its image 5.png.
    ''' </summary>
    Private Sub btnN5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN5.Click
        Inicializar_Boton()
        mNota = "5"
        strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\" + "5.png"
        If btnN5.BackgroundImage IsNot Nothing Then btnN5.BackgroundImage.Dispose()
        Try
            btnN5.BackgroundImage = Image.FromFile(strImg)
        Catch ex As Exception
            btnN5.BackgroundImage = Nothing
        End Try
        ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as btnN1_Click, for note 6 and its image 6.png.
    ''' </summary>
    Private Sub btnN6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN6.Click
        Inicializar_Boton()
        mNota = "6"
        strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\" + "6.png"
        If btnN6.BackgroundImage IsNot Nothing Then btnN6.BackgroundImage.Dispose()
        Try
            btnN6.BackgroundImage = Image.FromFile(strImg)
        Catch ex As Exception
            btnN6.BackgroundImage = Nothing
        End Try
        ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as btnN1_Click, for note 7 and its image 7.png.
    ''' </summary>
    Private Sub btnN7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN7.Click
        Inicializar_Boton()
        mNota = "7"
        strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\" + "7.png"
        If btnN7.BackgroundImage IsNot Nothing Then btnN7.BackgroundImage.Dispose()
        Try
            btnN7.BackgroundImage = Image.FromFile(strImg)
        Catch ex As Exception
            btnN7.BackgroundImage = Nothing
        End Try
        ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as btnN1_Click, for note 8 and its image 8.png.
    ''' </summary>
    Private Sub btnN8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN8.Click
        Inicializar_Boton()
        mNota = "8"
        strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\" + "8.png"
        If btnN8.BackgroundImage IsNot Nothing Then btnN8.BackgroundImage.Dispose()
        Try
            btnN8.BackgroundImage = Image.FromFile(strImg)
        Catch ex As Exception
            btnN8.BackgroundImage = Nothing
        End Try
        ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as btnN1_Click, for note 9 and its image 9.png.
    ''' </summary>
    Private Sub btnN9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN9.Click
        Inicializar_Boton()
        mNota = "9"
        strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\" + "9.png"
        If btnN9.BackgroundImage IsNot Nothing Then btnN9.BackgroundImage.Dispose()
        Try
            btnN9.BackgroundImage = Image.FromFile(strImg)
        Catch ex As Exception
            btnN9.BackgroundImage = Nothing
        End Try
        ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    ''' <summary>
    ''' mBolCobNS is reset before the note-splitting dialog opens. A form shown with ShowDialog is
    ''' not disposed when it closes, so Dispose is called explicitly afterwards.
    ''' </summary>
    Private Sub btnConNotSep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConNotSep.Click
        Cursor.Current = Cursors.WaitCursor
        mBolCobNS = False
        With New frmPos_SepararNotas2
            .ShowDialog()
            .Dispose()
        End With
        Cursor.Current = Cursors.Default
        ActiveControl = txtSku
        txtSku.Focus()
    End Sub

End Class
