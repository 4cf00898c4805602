' Gathers the pieces of a closed account's receipt into form-level DataViews so the receipt can be
' printed again. Asignar_CamposNota drives the sequence. It takes the account key mPtr from the
' selected grid row and calls Leer_Cta to read the PdvCta row, which in turn calls Leer_Pos and
' Leer_Emp. It then loads items, payments, discounts, classifications, barcode, customer, credit
' notes, tip, certificate and points balances, suggested tip and tax, copying each view into a
' mod* variable. The methods pass data through shared form fields rather than parameters; mVecPos,
' a string of "0"/"1" flags read per POS, switches optional sections on and picks English or
' Spanish labels.
Imports System.Data.SqlClient
Partial Public Class frmPdv_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

#Region "Procedimientos generados al cargar o actualizar la cuenta"
    ''' <summary>
    ''' Order matters here: Leer_Cta must run before any Mid(mVecPos, n, 1) test, because only
    ''' Leer_Pos, called from inside Leer_Cta, loads mVecPos. Leer_Cta also sets mNumNota, which the
    ''' payment-discount filter below uses. Mid positions are 1-based, and a position past the end
    ''' of mVecPos returns an empty string, so that flag counts as off. Position 66 set to "1"
    ''' switches every label built in this method to English.
    ''' </summary>
    Private Sub Asignar_CamposNota()
        '******************************************
        'Se lee la configuracion general del sistema
        '******************************************
        Leer_DatGrl()

        '*****************************************
        'Se obtiene el numero de la cuenta a cerrar
        '*****************************************
        If bolTodo = False Then
            ' When bolTodo is True, the mPtr already set is kept. If there is no current cell, the
            ' row has no "Con" column, or its value cannot convert, mPtr falls back to 0 and the
            ' queries below then ask for account 0.
            Try
                mPtr = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Con").Value
            Catch ex As Exception
                mPtr = 0
            End Try
        End If

        '**********************************************************************
        'Se leen los datos de la cuenta a cerrar que se tiene en la tabla PdvCta
        '**********************************************************************
        Leer_Cta()
        '**************************************************************************
        'Si se tiene el nombre del comercio se obtiene de archivo de configuracion.
        '**************************************************************************
        If Mid(mVecPos, 2, 1) = "1" Then
            ' strNomComPos comes from column 6 of the PdvPos row read by Leer_Pos; without flag 2,
            ' mNomEmpCom keeps whatever value it held before.
            mNomEmpCom = strNomComPos
        End If

        '*******************************
        'Leer la nota en la tabla PdvNot
        '******************************
        strNot = "SELECT * FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & " AND NOT SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9")
        'Cargar la nota de la cuenta a cerrar
        Leer_Nota2()

        '***********************************************************************************************
        'Se pasa la nota de la cuenta a la vista del DataGrid. Se pasa un Select que no trae registos.
        '***********************************************************************************************
        strCdx = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr("xxxxx")
        ' The aPlu filter on vwNot gives davCdx the vwNot column layout without item rows;
        ' Exhibir_Nota builds the same query text itself.
        Exhibir_Nota()
        'Cargar datagrid pasando la variable strPedNotCta
        Cargar_Nota()

        'Asignar el contenido de davCdx a davComInd
        modDataView = davCdx

        '************************************************************************************************
        'Sep 2005
        'Se Leen los pagos(formas de pago) efectutados de la cuenta
        '************************************************************************************************
        Leer_NotaPagos()

        '*************************************************
        'Se crea la estructura de davCdx
        '*************************************************
        Asignar_Prop_a_Tc()

        ' davCdx2 is copied only after Asignar_Prop_a_Tc has run, so the view handed over includes
        ' what that step built.
        modDataView2 = davCdx2

        ' Loads the receipt messages, either the general set or the set for this POS, depending on
        ' flag 1.
        Exhibir_davMsg()
        modDataViewMsg = davMsg
        '**********************************************************
        'Se leen los descuentos de la cuenta en el select de vwNot2
        '**********************************************************
        strDsc = "SELECT * FROM vwNot2 WHERE aPlu = " & PreparaStr("aaa")
        ' strDsc is assigned before each of the two Exhibir_NotaDsc calls. The first uses a
        ' placeholder filter; the second keeps vwPag rows whose aPlu starts with "94" for this
        ' account and for mNumNota, which comes from column 39 of PdvCta.
        Exhibir_NotaDsc()
        strDsc = "SELECT * FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & " AND aPtr = " & PreparaStr(mPtr) & " AND aNota = " & PreparaStr(mNumNota)
        Exhibir_NotaDsc()

        '******************************************************
        'Sep 2005
        'Se realiza cambios par aobtener el vwNot2 sin subtotal
        'de IVA del descuento
        '******************************************************
        If Mid(mVecPdv, 38, 1) = "1" Then
            ' With flag 38 set, Asignar_DscSinIva runs before davDsc is copied, so modDataViewDsc
            ' receives the result of that step.
            Asignar_DscSinIva()
        End If

        '*******************************************************************************
        'Se copia el contenido de la vista vwNot2 de davDsc a la variable modDataViewDsc
        '*******************************************************************************
        modDataViewDsc = davDsc

        '*******************************************************************************
        'Sep 2005
        'Se leen las clasificaciones
        '*******************************************************************************
        Leer_Clasificacion()

        '*******************************************************************************
        'Sep 2005
        'Se calcula el total por cada grupo de las clasificaciones creadas
        '*******************************************************************************
        Calcular_TotalesClasif()

        '*******************************************************************************
        'Sep 2005
        'Se crea la estructura de la vista de clasificaciones en davCla con la info leida
        '*******************************************************************************
        Asignar_Clasificacion()

        '************************************************************************
        ' Apr 2010
        ' Se pasan resumen de clasificaciones de davCla y se asigna a modDataViewCla
        '************************************************************************
        modDataViewCla = davCla

        '********************************
        'Se crea el codigo de barra 2009.i
        '********************************
        Crear_CodigoBarra()

        '************************************************************************
        ' Apr 2010
        ' Se pasan codigo de barras de davCodBar a modDataViewCodbar
        '************************************************************************
        modDataViewCodbar = davCodBar

        '***********************************
        'Se lee el cliene de la cuenta
        '***********************************
        Leer_CliGrl()
        '************************************************************
        'Se verifica que se tenga el codigo del cliente
        'Se lee el cliente para obtener los datos adicionales
        '************************************************************
        If mCli <> "" Then
            ' mCli is column 9 of PdvCta, trimmed; an empty code skips the customer lookup.
            Leer_Cliente()
        End If

        '*********************************
        'Se verifica la informacion del cliente
        '*********************************
        If davCli.Count = 0 Then
            ' This also covers the case where mCli was empty and Leer_Cliente was skipped, as long
            ' as davCli holds no rows.
            Cargar_DatosCliente()
        End If

        '************************************************************************
        'Apr 2010
        'Agregar a la vista davCli el cliente leido, se usa nombre de la vista davCli2
        '************************************************************************
        modDataViewCli = davCli



        '***********************************
        'Se leen las notas de credito
        '***********************************
        Exhibir_davTcr()

        '************************************************************************
        'Apr 2010
        'Agregar a la vista davTcr las notas de credito usadas
        '************************************************************************
        modDataViewTcr = davTcr

        '*****************************************
        'Se lee la propina
        '*****************************************
        strPro = "SELECT * FROM vwPag WHERE aCta = " & PreparaStr("aaa")
        ' Asigna_propina runs after Exhibir_Propina has loaded davPro, and davPro is copied only
        ' after both have run.
        Exhibir_Propina()
        'Se lee la propina da aoo 740.i
        Asigna_propina()

        '************************************************************************
        ' Apr 2010
        ' Agregar a la vista davPro la propina leida
        '************************************************************************
        modDataViewPro = davPro

        '*************************************
        ' Apr 2010
        ' Obtener el saldo del certificado:
        ' 1.- El monto
        ' 2.- Abonos
        ' 3.- Consumo
        '*************************************
        Exhibir_davSalCer()
        'Verificar que se tenga el codigo del certificado
        Try
            ' Value.Trim is late-bound, so a null or DBNull cell raises and the catch leaves
            ' mNumCert empty. The next two blocks use the same pattern to set the balance and the
            ' consumption to 0 when their cells are missing or empty.
            mNumCert = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("TarCer").Value.Trim
        Catch ex As Exception
            mNumCert = ""
        End Try

        Try
            mdecSalCert = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("SalCer").Value
        Catch ex As Exception
            mdecSalCert = 0
        End Try

        Try
            'Se busca la suma de los orbros cerrados con tig
            mdecConCert = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("PagCer").Value
        Catch ex As Exception
            mdecConCert = 0
        End Try

        ' The new balance is the plain sum of the two grid values: for example, SalCer 500 and
        ' PagCer -120 give 380. The sign stored for the consumption therefore decides whether the
        ' balance goes down.
        mdecSfCert = mdecSalCert + mdecConCert

        ' Math.Abs lets any nonzero consumption, positive or negative, produce the certificate
        ' section. With zero consumption, no rows are added to davSalcer here and mCertificado
        ' stays empty, as Leer_Cta set it when it read the account.
        If Math.Abs(mdecConCert) > 0 Then
            'Colocar el parametro del numero del certificado.i 941
            If Mid(mVecPos, 66, 1) = "1" Then
                mCertificado = "GIFT CARD " & mNumCert
            Else
                mCertificado = "CERTIFICADO " & mNumCert
            End If

            '**************************************
            'Se generen los reglones de certificados
            '**************************************
            For intK = 1 To 3
                Select Case intK
                    Case 1
                        If Mid(mVecPos, 66, 1) = "1" Then
                            strDes = "Previous balance"
                        Else
                            strDes = "Saldo anterior"
                        End If
                        decImp = mdecSalCert
                        Asignar_SalCert()
                    Case 2
                        If Mid(mVecPos, 66, 1) = "1" Then
                            strDes = "Paid amt"
                        Else
                            strDes = "Consumo"
                        End If
                        decImp = mdecConCert
                        Asignar_SalCert()
                    Case 3
                        If Mid(mVecPos, 66, 1) = "1" Then
                            strDes = "New balance"
                        Else
                            strDes = "Nuevo saldo"
                        End If
                        decImp = mdecSfCert
                        Asignar_SalCert()
                End Select
            Next
        End If

        'Se pasa el dataview del saldo al vector
        modDataViewSalCer = davSalcer

        ' Points rows are added only when mTarjPun holds a card number; otherwise davSalPun is
        ' passed on as Exhibir_davSalPun left it.
        Exhibir_davSalPun()

        'Si se tiene la tarjeta de puntos
        If mTarjPun <> "" Then
            If Mid(mVecPos, 66, 1) = "1" Then
                mPuntos = "CARD   " & mTarjPun
            Else
                mPuntos = "TARJETA   " & mTarjPun
            End If

            ' The loop body runs once and adds a single balance row.
            For intK = 1 To 1
                Select Case intK
                    Case 1
                        If Mid(mVecPos, 66, 1) = "1" Then
                            strDes = "Balance  "
                            ' The "##0" format rounds the points to a whole number, so 1234.6
                            ' becomes "1235 Points". The amount travels as text in strImpY, not in
                            ' decImp.
                            strImpY = Format(mdecSalPunt, "##0").ToString & " Points"
                        Else
                            strDes = "Saldo    "
                            strImpY = Format(mdecSalPunt, "##0").ToString & " Puntos"
                        End If
                        Asignar_SalPunt()
                End Select
            Next
        End If

        'Se pasa el dataview del saldo al vector
        modDataViewSalPun = davSalPun


        '***********************************
        'Se lee la propina sugerida
        '***********************************
        Leer_PropSugerida()
        ' The suggested tip is read every time, but its rows are assigned only when flag 32 is
        ' set.
        If Mid(mVecPos, 32, 1) = "1" Then
            Asignar_PropinaSugerida()
        End If
        modDataViewProSug = davProSug

        ' Cargar_Iva fills davIva2, the last view handed over by this method.
        Cargar_Iva()
        modDataViewIva = davIva2

    End Sub
    ''' <summary>
    ''' Appends one row to davSalcer from the shared fields strDes and decImp, so callers must set
    ''' both first. AddNew creates the row in the view and EndEdit commits it to the underlying
    ''' table; if a column is missing or a value cannot be stored, the empty catch drops the row
    ''' without a message.
    ''' </summary>
    Private Sub Asignar_SalCert()
        '*********************************************
        'Se crea la estructura de la tabla a exhibir
        '*********************************************
        Try
            Dim dvwCta As DataRowView = davSalcer.AddNew()
            dvwCta.BeginEdit()

            dvwCta("aDes") = strDes
            dvwCta("aImp") = decImp
            dvwCta.EndEdit()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Works like Asignar_SalCert but targets davSalPun, and takes the amount as the formatted text
    ''' in strImpY.
    ''' </summary>
    Private Sub Asignar_SalPunt()
        '*********************************************
        'Se crea la estructura de la tabla a exhibir
        '*********************************************
        Try
            Dim dvwCta As DataRowView = davSalPun.AddNew()
            dvwCta.BeginEdit()

            dvwCta("aDes") = strDes
            dvwCta("aImp") = strImpY
            dvwCta.EndEdit()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' With flag 8 set, builds the barcode text by joining, in order, mSuc, the folio from column
    ''' 34 of PdvCta, the sale date as six digits MMddyy and the check digit intDig. For example,
    ''' mSuc "S1", folio "77" and check digit 4 give "S177", then the six date digits, then "4".
    ''' </summary>
    Private Sub Crear_CodigoBarra()
        If Mid(mVecPos, 8, 1) = "1" Then
            strFoln = mstrFolio


            strFecn = Format(datFec, "MMddyy").ToString
            'Se calcula el digito verificador
            Calcular_DigVer()
            strCodBar = mSuc + strFoln + strFecn + intDig.ToString

            ' Leer_CodBar reuses strCodBar to hold its SQL text, so the barcode value must be
            ' saved in mCodBar first; Crear_QrImage receives mCodBar, not strCodBar.
            mCodBar = strCodBar

            Leer_CodBar()

            'Crear el codigo QR del codigo de barras en vez del codigo regular
            If Mid(mVecPos, 75, 1) = "1" Then
                ' Flag 75 chooses a QR image over the regular barcode; Cargar_Imagen runs in
                ' either case.
                Crear_QrImage(mCodBar)
            Else
                Crear_CodigoDeBarra()
            End If

            Cargar_Imagen()

        Else
            ' Without flag 8, the code is cleared but davCodBar is still loaded, so
            ' modDataViewCodbar still receives the vwCodBar rows.
            mCodBar = ""
            Leer_CodBar()
        End If

    End Sub
    ''' <summary>
    ''' Loads the vwCodBar rows with aCve "9" into davCodBar. The dataset is cleared first so that
    ''' repeated reprints do not pile up rows from earlier fills. Errors appear in a message box,
    ''' and the Finally block disposes the adapter and closes and disposes the connection whether or
    ''' not the fill succeeded.
    ''' </summary>
    Private Sub Leer_CodBar()
        Try
            '*****************************************
            'Leer los datos del codigo de barras de tabla
            'Se usa vista vwCodBar
            dasCodBar.Clear()

            cnnBDCodBar.ConnectionString = modstrcnnBDPdv
            cnnBDCodBar.Open()
            strCodBar = "SELECT * FROM vwCodBar" & _
                            " WHERE aCve = " & PreparaStr("9")
            dapCodBar.SelectCommand = New SqlClient.SqlCommand(strCodBar, cnnBDCodBar)
            dapCodBar.Fill(dasCodBar, "tabCodBar")
            davCodBar = New DataView
            davCodBar = dasCodBar.Tables("tabCodBar").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCodBar.Dispose()
            cnnBDCodBar.Close()
            cnnBDCodBar.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the PdvCta row whose PdvCta_Con equals mPtr and spreads its columns into form fields
    ''' by ordinal position, so changing the column order of PdvCta changes which value lands in
    ''' each field. Each read has its own Try, so a null or wrongly typed column falls back to a
    ''' default instead of ending the method. If no row matches, no field is touched and each keeps
    ''' the previous account's value.
    ''' </summary>
    Private Sub Leer_Cta()
        '*****************************************
        'Leer los datos de la cuenta de tabla
        'PdvCta
        'Lee el numero de cuenta de mPtr
        '*****************************************
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            strCta = "SELECT * FROM PdvCta" & _
                            " WHERE PdvCta_Con = " & PreparaStr(mPtr)
            cmdCta = New SqlClient.SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader
            If darCta.HasRows Then
                If darCta.Read Then
                    Try
                        ' A missing sale date falls back to today, and that date also feeds the
                        ' MMddyy part of the barcode.
                        datFec = darCta.GetDateTime(2)
                    Catch ex As Exception
                        datFec = Today()
                    End Try
                    mdatFecVta = datFec


                    Try
                        mPos = darCta.GetString(3).Trim
                    Catch ex As Exception
                        mPos = ""
                    End Try
                    ' Leer_Pos must run here, right after mPos is known, because the flag tests
                    ' below (positions 6 and 66) and every flag test in Asignar_CamposNota read
                    ' the mVecPos it loads.
                    Leer_Pos()

                    ' These are reset for each account so that texts from a previously reprinted
                    ' account do not carry over into this receipt.
                    mCertificado = ""
                    mPuntos = ""
                    mCodBar = ""

                    Try
                        mCta = darCta.GetString(4).Trim
                    Catch ex As Exception
                        mCta = ""
                    End Try


                    Try
                        mPer = darCta.GetInt32(5)
                    Catch ex As Exception
                        mPer = "1"
                    End Try

                    Try
                        mEmp = darCta.GetString(7).Trim
                    Catch ex As Exception
                        mEmp = ""
                    End Try
                    Leer_Emp()
                    ' The first employee (column 7) is copied into mAbr and mAbrNom now, because
                    ' column 14 later replaces mEmp and the second Leer_Emp call overwrites
                    ' mNomEmpL. If no PdvEmp row matches, Leer_Emp leaves mNomEmpL unchanged, so
                    ' mAbrNom may hold an earlier name.
                    mAbr = mEmp
                    mAbrNom = mNomEmpL

                    Try
                        mCli = darCta.GetString(9).Trim
                    Catch ex As Exception
                        mCli = ""
                    End Try
                    ' mTel is 1 only when the account has a customer code; mCre is 0 in both
                    ' cases.
                    If mCli = "" Then
                        mCre = 0
                        mTel = 0
                    Else
                        mCre = 0
                        mTel = 1
                    End If

                    Try
                        decSub = darCta.GetDecimal(10)
                    Catch ex As Exception
                        decSub = 0
                    End Try
                    ' The subtotal from column 10 is kept in mdecSub and decSubTot because decSub
                    ' is reused below for column 42.
                    mdecSub = decSub
                    decSubTot = mdecSub

                    Try
                        decCambio = darCta.GetDecimal(13)
                    Catch ex As Exception
                        decCambio = 0
                    End Try
                    mdecCamMn = decCambio
                    ' Only zero or negative change is kept: a positive value becomes 0, and the
                    ' result is then rounded to cents. For example, 15.5 gives 0, and -15.456
                    ' gives -15.46.
                    If mdecCamMn > 0 Then
                        mdecCamMn = 0
                    End If
                    mdecCamMn = Math.Round(mdecCamMn, 2)

                    Try
                        ' Converts the change using the rate mdecTc; for example, -100 at a rate
                        ' of 20 gives -5.00. If the division raises, the converted change is 0.
                        mdecCamDl = (mdecCamMn) / mdecTc
                    Catch ex As Exception
                        mdecCamDl = 0
                    End Try
                    mdecCamDl = Math.Round(mdecCamDl, 2)


                    Try
                        ' Column 14 holds a second employee key; calling Leer_Emp again makes
                        ' mNomEmpL and mNomEmpC describe this employee.
                        mEmp = darCta.GetString(14).Trim
                    Catch ex As Exception
                        mEmp = ""
                    End Try
                    Leer_Emp()

                    Try
                        mHorImp = darCta.GetString(17).Trim
                    Catch ex As Exception
                        mHorImp = ""
                    End Try

                    Try
                        mNomCta = darCta.GetString(20).Trim
                    Catch ex As Exception
                        mNomCta = ""
                    End Try


                    Try
                        mdecPro = darCta.GetDecimal(24)
                    Catch ex As Exception
                        mdecPro = 0
                    End Try

                    ' A zero tip clears both tip texts. Otherwise flag 66 picks the language of
                    ' the title, and flag 6 adds an included-tip line whose amount is decPro929,
                    ' not mdecPro, formatted with two decimals, so 12.5 prints as "12.50".
                    If mdecPro = 0 Then
                        mTitPro = ""
                        mPropInc = ""
                    Else
                        If Mid(mVecPos, 66, 1) = "1" Then
                            mTitPro = "Tip"
                        Else
                            mTitPro = "Propina"
                        End If
                        If Mid(mVecPos, 6, 1) = "1" Then
                            If Mid(mVecPos, 66, 1) = "1" Then
                                mPropInc = "Tip Included       " & Format(decPro929, "##0.00").ToString
                            Else
                                mPropInc = "Propina Incluida   " & Format(decPro929, "##0.00").ToString
                            End If
                        Else
                            mPropInc = ""
                        End If

                    End If

                    Try
                        mstrFolio = darCta.GetString(34).Trim
                    Catch ex As Exception
                        mstrFolio = ""
                    End Try

                    Try
                        mTip = darCta.GetInt32(36)
                    Catch ex As Exception
                        mTip = 1
                    End Try

                    Try
                        mNumNota = darCta.GetString(39).Trim
                    Catch ex As Exception
                        mNumNota = "1"
                    End Try

                    Try
                        decSub = darCta.GetDecimal(42)
                    Catch ex As Exception
                        decSub = 0
                    End Try

                    Try
                        decIva = darCta.GetDecimal(43)
                    Catch ex As Exception
                        decIva = 0
                    End Try

                    ' The total comes from columns 42 and 43, not from the column 10 subtotal, and
                    ' the tip is added afterwards. For example, 100 + 16 with a tip of 10 gives
                    ' mdecTot 126, and at a rate of 18 mDecDlls is 7.00.
                    decTotTot = decSub + decIva

                    decTotDeb = decTotTot

                    Convertir_ImporteAtexto()

                    mdecTot = decTotTot + mdecPro

                    Try
                        mDecDlls = (mdecTot) / mdecTc
                        mDecDlls = Math.Round(mDecDlls, 2)
                    Catch ex As Exception
                        mDecDlls = 0
                    End Try

                    ' The duplicate and customer-copy texts are cleared on every account read.
                    mMsgDup = ""
                    mMsgCopCli = ""

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' cmdCta and darCta may still be Nothing if the failure happened before they were
            ' created, hence the checks; the connection is closed and disposed on every path.
            If Not cmdCta Is Nothing Then cmdCta.Dispose()
            dapCta.Dispose()
            If Not darCta Is Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the account's items from vwCdx into davNot, leaving out any whose aPlu starts with
    ''' "9", then sums the aCan column into mdecPlus. A row whose aCan is null or not numeric is
    ''' skipped by the inner catch; for example, values 2, 1.5 and a null give 3.5.
    ''' </summary>
    Private Sub Leer_Nota2()
        Try
            ' Clearing dasNot first keeps rows from an earlier fill out of the view and out of the
            ' sum.
            dasNot.Clear()
            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()
            strNot = "SELECT * FROM vwCdx" & _
                            " WHERE aPtr = " & PreparaStr(mPtr) & " AND NOT SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9")
            dapNot.SelectCommand = New SqlClient.SqlCommand(strNot, cnnBDNot)
            dapNot.Fill(dasNot, "tabNot")
            davNot = New DataView
            davNot = dasNot.Tables("tabNot").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapNot.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()
        End Try
        mdecPlus = 0
        For intI = 0 To davNot.Count - 1
            Try
                mdecPlus = mdecPlus + CDec(davNot.Item(intI)("aCan"))
            Catch ex As Exception

            End Try
        Next intI

    End Sub
    ''' <summary>
    ''' Fills davCdx from vwNot with an aPlu filter that gives the view its columns. Unlike the
    ''' other readers, this one shows no message when it fails, so an error here passes silently.
    ''' </summary>
    Private Sub Exhibir_Nota()
        Try
            dasCdx.Clear()

            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            strCdx = "SELECT * FROM vwNot" & _
                            " WHERE aPlu = " & PreparaStr("xxxxx")
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dapCdx.Fill(dasCdx, "tabCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView

        Catch ex As Exception
        Finally
            dapCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Looks up the employee whose PdvEmp_Cve equals mEmp and sets mNomEmpL from column 1 and
    ''' mNomEmpC from column 2, each trimmed and left empty if unreadable. The caller must set mEmp
    ''' first; Leer_Cta calls this method twice with different keys.
    ''' </summary>
    Private Sub Leer_Emp()
        '*****************************************************
        'Febrero 2006
        'Se crean variables mNomEmpL y mNomEmpC para componer
        'el nombre del empleado corto y largo
        '*****************************************************
        Try
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            strEmp = "SELECT * FROM PdvEmp" & _
                            " WHERE PdvEmp_Cve = " & PreparaStr(mEmp)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        mNomEmpL = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        mNomEmpL = ""
                    End Try
                    Try
                        mNomEmpC = darEmp.GetString(2).Trim
                    Catch ex As Exception
                        mNomEmpC = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If Not cmdEmp Is Nothing Then cmdEmp.Dispose()
            dapEmp.Dispose()
            If Not darEmp Is Nothing Then darEmp.Close()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Reads the PdvPos row for mPos. Column 4 becomes mVecPos without Trim, so each flag stays at
    ''' the character position that Mid checks. If that column cannot be read, 200 "0" characters
    ''' are used and every Mid(...) = "1" test fails; if no row matches, mVecPos keeps its previous
    ''' value.
    ''' </summary>
    Private Sub Leer_Pos()
        '*****************************************
        'Leer los datos del POS 
        '*****************************************
        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM PdvPos" & _
                            " WHERE PdvPos_Cve = " & PreparaStr(mPos)
            cmdPos = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            darPos = cmdPos.ExecuteReader
            If darPos.HasRows Then
                If darPos.Read Then
                    Try
                        mVecPos = darPos.GetString(4)
                    Catch ex As Exception
                        mVecPos = StrDup(200, "0")
                    End Try

                    Try
                        ' Column 6 holds the name that Asignar_CamposNota uses when flag 2 is set.
                        strNomComPos = darPos.GetString(6).Trim
                    Catch ex As Exception
                        strNomComPos = ""
                    End Try

                    Try
                        mNomImpNot = darPos.GetString(8).Trim
                    Catch ex As Exception
                        mNomImpNot = ""
                    End Try

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If Not cmdPos Is Nothing Then cmdPos.Dispose()
            dapPos.Dispose()
            If Not darPos Is Nothing Then darPos.Close()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Flag 1 decides which messages are loaded: "0" selects the rows for aPos "00", and "1"
    ''' selects the rows for this mPos. Any other character leaves strMsg holding the text from an
    ''' earlier call.
    ''' </summary>
    Private Sub Exhibir_davMsg()
        Try
            dasMsg.Clear()
            cnnBDMsg.ConnectionString = modstrcnnBDPdv
            cnnBDMsg.Open()
            Select Case Mid(mVecPos, 1, 1)
                Case "0"
                    strMsg = "SELECT * FROM vwMsg" & _
                           " WHERE aPos = " & PreparaStr("00")
                Case "1"
                    strMsg = "SELECT * FROM vwMsg" & _
                   " WHERE aPos = " & PreparaStr(mPos)
            End Select
            dapMsg.SelectCommand = New SqlClient.SqlCommand(strMsg, cnnBDMsg)
            dapMsg.Fill(dasMsg, "tabMsg")
            davMsg = New DataView
            davMsg = dasMsg.Tables("tabMsg").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapMsg.Dispose()
            cnnBDMsg.Close()
            cnnBDMsg.Dispose()
        End Try
    End Sub
#End Region

End Class
