' Rebuilds a closed account for the form from SQL Server: one header row keyed by mPtr, its item
' lines and its payments, plus message and classification lists. Leer_Cta reads the header into
' form-level fields and calls Leer_Pos and Leer_Emp along the way. Leer_Nota2 fills davNot, and
' Cargar_Nota then walks those rows together with davCdx from Exhibir_Nota. Leer_NotaPagos fills
' davCdx2, and Asignar_Prop_a_Tc rewrites it afterwards. Each query method repeats one cycle:
' assign the connection string, open, build the SQL with PreparaStr, read or fill, show any error
' in a message box, then close and dispose in Finally; results pass only through shared fields and
' DataViews, so the order of calls matters.
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared

Partial Public Class frmPos_CuentasCerradas
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"



#End Region

#Region "Procedimientos"
    ''' <summary>
    ''' Reads the first PdvCta row whose PdvCta_Con equals mPtr and copies its columns, by ordinal
    ''' position, into form fields. If no row matches, none of those fields is touched, so they keep
    ''' the previous account's values. Each column is read in its own Try, so a null or mistyped
    ''' value falls back to a default (Today, "", 0, "1" or 1) and the rest of the row is still
    ''' read.
    ''' </summary>
    Private Sub Leer_Cta()
        Try
            ' The same connection object is closed and disposed at the end of every call, so its
            ' connection string is assigned again before each open.
            cnnBDCta.ConnectionString = modstrcnnBDPdv                                                  'Abrir BD
            cnnBDCta.Open()                                                                             'Abrir CN

            strCta = "SELECT * FROM PdvCta " & _
                     "WHERE PdvCta_Con = " & PreparaStr(mPtr)                                         'Arma String
            cmdCta = New SqlCommand(strCta, cnnBDCta)
            ' dapCta only receives a select command here; the rows are actually read through the
            ' data reader on the next line.
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)                                     'Inicializa DataAdapter
            darCta = cmdCta.ExecuteReader()                                                             'Asigna Registros
            If darCta.HasRows = True Then                                                               'Tiene Registros
                If darCta.Read() = True Then                                                            'Hay dato

                    Try
                        datFec = darCta.GetDateTime(2)                                                  'Fecha
                    Catch ex As Exception
                        datFec = Today
                    End Try

                    ' The sale date is copied to mdatFecVta, and datFec itself is read again later
                    ' by Cargar_Nota to count elapsed minutes.
                    mdatFecVta = datFec

                    Try
                        mPos = darCta.GetString(3).Trim                                                 'Pos
                    Catch ex As Exception
                        mPos = ""
                    End Try
                    ' Leer_Pos is called only once mPos holds this account's value.
                    Leer_Pos()

                    ' mCertificado, mPuntos and mCodBar are blanked on every load, so nothing from
                    ' an earlier account carries over.
                    mCertificado = ""                                                                   'Certificado

                    mPuntos = ""
                    mCodBar = ""

                    Try
                        mCta = darCta.GetString(4).Trim                                                 'Cta
                    Catch ex As Exception
                        mCta = ""
                    End Try
                    ' Column 5 is read as an integer and kept as text; a null value gives "1".
                    Try
                        mPer = CStr(darCta.GetInt32(5))                                                 'Per
                    Catch ex As Exception
                        mPer = "1"
                    End Try

                    Try
                        mEmp = darCta.GetString(7).Trim                                                 'Emp
                    Catch ex As Exception
                        mEmp = ""
                    End Try
                    ' The employee from column 7 is looked up first, and its long name is copied
                    ' into mAbrNom before column 14 replaces mEmp and Leer_Emp runs again.
                    ' Reversing these steps would put the second employee's name into mAbrNom.
                    Leer_Emp()
                    mAbr = mEmp
                    mAbrNom = mNomEmpL

                    Try
                        mCli = darCta.GetString(9).Trim                                                 'Cli
                    Catch ex As Exception
                        mCli = ""
                    End Try
                    ' An account with a client gets mTel = 1 and one without gets 0; mCre is 0 in
                    ' both branches.
                    If mCli = "" Then
                        mCre = 0
                        mTel = 0
                    Else
                        mCre = 0                                                                        'No llevar nùmero de crèdito
                        mTel = 1                                                                        'Llevar tarjeta y nùmero de 
                    End If

                    Try
                        decSub = darCta.GetDecimal(10)                                                  'Sub
                    Catch ex As Exception
                        decSub = 0
                    End Try
                    ' mdecSub and decSubTot keep the column 10 subtotal. decSub is reused later
                    ' for column 42, so these copies are the only place column 10 survives.
                    mdecSub = decSub

                    decSubTot = mdecSub

                    Try
                        decCambio = darCta.GetDecimal(13)                                               'Cambio
                    Catch ex As Exception
                        decCambio = 0
                    End Try

                    ' Positive change is forced to zero, so only zero or negative amounts remain,
                    ' and the result is rounded to cents: -12.346 becomes -12.35.
                    mdecCamMn = decCambio
                    If mdecCamMn > 0 Then mdecCamMn = 0
                    mdecCamMn = Math.Round(mdecCamMn, 2)                                                'Redond. a 2 deci.

                    ' Decimal division by a zero mdecTc throws, and the Catch turns that into 0.
                    ' With mdecTc at 20, -40.00 gives -2.00.
                    Try
                        mdecCamDl = mdecCamMn / mdecTc                                                  'Cambio Dll.
                    Catch ex As Exception
                        mdecCamDl = 0
                    End Try
                    mdecCamDl = Math.Round(mdecCamDl, 2)                                                'Red a 2 posic 

                    ' mEmp is overwritten with column 14 and Leer_Emp runs again, replacing
                    ' mNomEmpL and mNomEmpC. If no employee row matches, Leer_Emp leaves both
                    ' names as the first lookup set them.
                    Try
                        mEmp = darCta.GetString(14).Trim                                                'Emp Cierre
                    Catch ex As Exception
                        mEmp = ""
                    End Try
                    Leer_Emp()

                    Try
                        mHorImp = darCta.GetString(17).Trim                                        'hor imp
                    Catch ex As Exception
                        mHorImp = ""
                    End Try

                    Try
                        mNomCta = darCta.GetString(20).Trim                                        'NomCta
                    Catch ex As Exception
                        mNomCta = ""
                    End Try

                    Try
                        mdecPro = darCta.GetDecimal(24)                                            'Pro
                    Catch ex As Exception
                        mdecPro = 0
                    End Try

                    ' A zero tip blanks both texts. Otherwise position 66 of mVecPos chooses the
                    ' "Tip" wording over "Propina", and mPropInc is filled only when position 6 is
                    ' also "1". For example, a tip of 15.5 with both positions set gives "Tip
                    ' Included       15.50".
                    If mdecPro = 0 Then
                        mTitPro = ""
                        mPropInc = ""
                    Else
                        If Mid(mVecPos, 66, 1) = "1" Then                                           '--- propina incluida
                            mTitPro = "Tip"
                        Else
                            mTitPro = "Propina"
                        End If

                        If Mid(mVecPos, 6, 1) = "1" Then

                            If Mid(mVecPos, 66, 1) = "1" Then
                                mPropInc = "Tip Included       " & Format(mdecPro, "##0.00").ToString
                            Else
                                mPropInc = "Propina Incluida   " & Format(mdecPro, "##0.00").ToString
                            End If
                        Else
                            mPropInc = ""
                        End If
                    End If

                    ' Folio, type and note number fall back to "", 1 and "1" when their columns
                    ' cannot be read.
                    Try
                        mstrFolio = darCta.GetString(34).Trim                                       'Folio
                    Catch ex As Exception
                        mstrFolio = ""
                    End Try
                    Try
                        mTip = darCta.GetInt32(36)                                                  'Tip
                    Catch ex As Exception
                        mTip = 1
                    End Try
                    Try
                        mNumNota = darCta.GetString(39).Trim                                        'Num "040127DK
                    Catch ex As Exception
                        mNumNota = "1"
                    End Try


                    ' Columns 42 and 43 supply the amounts used for the totals; they are separate
                    ' from the column 10 subtotal kept in mdecSub.
                    Try
                        decSub = darCta.GetDecimal(42)                                              'Sub
                    Catch ex As Exception
                        decSub = 0
                    End Try
                    Try
                        decIva = darCta.GetDecimal(43)                                              'Iva
                    Catch ex As Exception
                        decIva = 0
                    End Try

                    ' A subtotal of 100.00 and tax of 16.00 give decTotTot and decTotDeb of
                    ' 116.00. Convertir_ImporteAtexto is called only after that total is set.
                    decTotTot = decSub + decIva
                    decTotDeb = decTotTot '------------------------------------------------------------241110
                    Convertir_ImporteAtexto()
                    ' The tip is added after the text conversion, so mdecTot includes it while
                    ' decTotTot does not. For example, 116 plus a tip of 10 is 126, which at
                    ' mdecTc 20 gives mDecDlls of 6.30; a zero rate lands in the Catch and gives
                    ' 0.
                    mdecTot = decTotTot + mdecPro
                    Try
                        mDecDlls = mdecTot / mdecTc                                                'Dls
                        mDecDlls = Math.Round(mDecDlls, 2)
                    Catch ex As Exception
                        mDecDlls = 0
                    End Try

                    ' The duplicate and client-copy messages start empty for each account read.
                    mMsgDup = ""
                    mMsgCopCli = ""
                    Try
                        datFecImp = darCta.GetDateTime(45)                                     'fec Imp
                    Catch ex As Exception
                        datFecImp = Today
                    End Try
                    mFecImp = Format(datFecImp.Date, "dd/MM/yyyy").ToString

                End If
            End If

        Catch ex As Exception
            ' An error outside the per-column guards, such as a failed open, is shown here, and
            ' the method ends with whatever fields were already read.
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Cleanup runs even after an error. The command and reader are checked for Nothing
            ' because the failure can come before either exists.
            If cmdCta IsNot Nothing Then cmdCta.Dispose() 'Descarg. mĂ©todos y propiedades
            dapCta.Dispose()                                                                            'Descarg. mĂ©todos y propiedades
            If darCta IsNot Nothing Then darCta.Close() 'Cerrar DtaRdr
            cnnBDCta.Close()                                                                            'Cerrar CN
            cnnBDCta.Dispose()                                                                          'Descarg.mĂ©todos y propiedades
        End Try
    End Sub
    ''' <summary>
    ''' Looks up PdvEmp by mEmp and sets mNomEmpL from column 1 and mNomEmpC from column 2, each
    ''' defaulting to "" when its column cannot be read as a string. When no row matches, both
    ''' fields keep their earlier values. It uses its own connection, so it can run while Leer_Cta
    ''' still holds its reader open on cnnBDCta.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            cnnBDEmp.ConnectionString = modstrcnnBDPdv                                            'Abre BD
            cnnBDEmp.Open()                                                                             'Abre CN

            strEmp = "SELECT * FROM PdvEmp " & _
                     "WHERE PdvEmp_Cve = " & PreparaStr(mEmp)                                        'arma StrSQL
            cmdEmp = New SqlCommand(strEmp, cnnBDEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDEmp)                                     'Inicializa DatAdp
            darEmp = cmdEmp.ExecuteReader()                                                             'Asigna Registros

            If darEmp.HasRows = True Then                                                               'Tiene Registros
                If darEmp.Read() = True Then                                                            'Hay dato
                    Try
                        mNomEmpL = darEmp.GetString(1).Trim                                                 'NomEmpL 
                    Catch ex As Exception
                        mNomEmpL = ""
                    End Try

                    Try
                        mNomEmpC = darEmp.GetString(2).Trim                                                 'NomEmpC
                    Catch ex As Exception
                        mNomEmpC = ""
                    End Try

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdEmp.Dispose()                                                                            'Descarg. mĂ©todos y propiedades
            dapEmp.Dispose()                                                                            'Descarg. mĂ©todos y propiedades
            If darEmp IsNot Nothing Then darEmp.Close() 'Cerrar DtaRdr
            cnnBDEmp.Close()                                                                            'Cerrar CN
            cnnBDEmp.Dispose()                                                                          'Descarg.mĂ©todos y propiedades
        End Try
    End Sub

    ''' <summary>
    ''' Fills table tabNot of dasNot with the vwCdx lines for mPtr, leaving out rows whose aPlu
    ''' begins with "9" and rows with aVod = "V". It then exposes them through davNot and totals
    ''' their aCan into mdecPlus.
    ''' </summary>
    Private Sub Leer_Nota2()
        'exhibe conceptos y obtiene total que se consumiò de plus
        Try
            ' Clearing first stops Fill from appending these rows after those of an earlier
            ' account.
            dasNot.Clear()                                                                          'Descarga Ds

            cnnBDNot.ConnectionString = modstrcnnBDPdv                                              'Abre BD
            cnnBDNot.Open()                                                                         'Abre CN

            strNot = "SELECT * FROM vwCdx " & _
                     "WHERE aPtr = " & PreparaStr(mPtr) & _
                     " AND NOT SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9") & _
                     " AND NOT aVod = " & PreparaStr("V")               'aVod = V...Renglón voceado por erróneo

            dapNot.SelectCommand = New SqlCommand(strNot, cnnBDNot)                                 'Asigna SelectCommand=strSQL al DatAdp
            ' Fill creates tabNot on first use, and its default view becomes davNot, so the view
            ' always reflects this fill.
            dapNot.Fill(dasNot, "tabNot")                                                           '____________________________

            davNot = New DataView                                                                   'Crea Vista
            davNot = dasNot.Tables("tabNot").DefaultView                                            'Hace que DatVie tenga valores

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapNot.Dispose()
            cnnBDNot.Close()                                                                        'Cerrar CN
            cnnBDNot.Dispose()                                                                      'Descarg.mĂ©todos y propiedades
        End Try

        ' mdecPlus is reset before summing. A row whose aCan is null or not numeric is skipped, so
        ' quantities of 2, null and 1.5 total 3.5.
        mdecPlus = 0

        For intI = 0 To davNot.Count - 1                                                            'Recorre Ren Grid       
            Try
                mdecPlus += CDec(davNot.Item(intI).Item("aCan"))                                '--- plus
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Fills tabCdx of dasCdx from vwNot, limited to aPlu equal to "xxxxx", and exposes it as
    ''' davCdx. Cargar_Nota's tax loop walks this view, so this method must run before it.
    ''' </summary>
    Private Sub Exhibir_Nota()
        Try
            dasCdx.Clear()                                                                          'Descarga Ds
            cnnBDCdx.ConnectionString = modstrcnnBDPdv                                              'Abre BD
            cnnBDCdx.Open()                                                                         'Abre CN
            strCdx = "SELECT * FROM vwNot " & _
                     "WHERE aPlu = " & PreparaStr("xxxxx")                                   'arma StrSQL
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)                                 'Inicializa Dap
            dapCdx.Fill(dasCdx, "tabCdx")                                                           'Lee BD
            davCdx = New DataView()                                                                 'Crea Vista
            davCdx = dasCdx.Tables("tabCdx").DefaultView                                            'Asigna Vista
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()                                                                        'Descarg. mĂ©todos y propiedades
            cnnBDCdx.Close()                                                                        'Cerrar CN
            cnnBDCdx.Dispose()                                                                      'Descarg.mĂ©todos y propiedades
        End Try
    End Sub
    ''' <summary>
    ''' Replays the lines loaded by Leer_Nota2 into the grid one by one, repricing per-minute items
    ''' and carrying a combo state from row to row. It then passes each aIva2 value from davCdx to
    ''' Asignar_Iva. It needs Leer_Nota2 and Exhibir_Nota to have run, and Leer_Cta for datFec.
    ''' </summary>
    Private Sub Cargar_Nota()

        Dim strMin As String 'psz

        For intI = 0 To davNot.Count - 1                                                            'Recorre Ren Grid       
            Try
                ' davNot is the default view of tabNot and no sort or filter is applied to it
                ' here, so index intI selects the same row in both. If the lookup fails, dr3 still
                ' points at the previous row.
                dr3 = dasNot.Tables("tabNot").Rows(intI)                                            'Asigna Dat Row
            Catch ex As Exception
            End Try


            ' The checks below read strPluX, strNomCX, strNomLX, strVodX, mVecPlu and the price
            ' fields immediately after this call.
            Asignar_Valores()

            ' For item "88994" the card number is taken from the fourth character of strNomLX
            ' onward, so "TP 12345" yields "12345". The bolStaAcuPun entry indexed by mNota then
            ' records whether the line goes to the accumulator, which it does unless strVodX is
            ' "V".
            If strPluX = "88994" Then       '--- tarjeta de puntos

                mTarjPun = Mid(strNomLX, 4)                                 '--- Asigna Numero de Tarjeta
                Leer_TarjetaPuntos()                                        '--- lee tarjeta de puntos
                Leer_Porc()                                                 '--- lee Porcentaje
                If strVodX = "V" Then
                    bolStaAcuPun(CInt(mNota)) = False                       '--- no va al acumulador
                Else
                    bolStaAcuPun(CInt(mNota)) = True                       '--- va al acumulador
                End If
            End If

            ' For a per-minute item, a name starting with "." jumps to Sigue and keeps its price.
            ' Otherwise the minutes since datFec and the current time are appended to the name.
            ' The price is decPre1 below decPre2 minutes, or decPre1 plus decPre3 for each minute
            ' beyond it: with 50, 60 and 0.5, 90 minutes gives 50 + 30 × 0.5 = 65.
            If Mid(mVecPlu, 25, 1) = "1" Then                                               '--- consumo minuto

                strMin = Mid(strNomCX, 1, 1)
                If strMin = "." Then '--- es parte de la nota de consumo
                    GoTo Sigue
                Else
                    intMin = DateDiff(DateInterval.Minute, datFec, Now) ' --- 251012
                    strNomLX = strNomCX & "  " & intMin.ToString & "m  " & Now.ToString("HH:mm")

                    If Mid(strNomLX, 1, 1) = "." Then
                        strNomLX = Mid(strNomLX, 2)
                    End If
                    ' -----------251012---
                    If intMin < decPre2 Then
                        decUniX = decPre1
                    Else
                        decUniX = decPre1 + ((intMin - decPre2) * decPre3)
                    End If

                    ' The line total is set equal to the unit price, so the line counts as a
                    ' single unit.
                    decExtX = decUniX
                End If
            End If
Sigue:
            Asignar_ValoresString()

            ' While bolCmbMac is on, each line with a nonzero unit price consults Obtener_intRes.
            ' A result of 0 ends the combo state; any other result keeps it and stores the price
            ' in decDifMac. Lines with a zero price leave the state unchanged.
            If bolCmbMac Then
                decDifMac = 0
                If decUniX <> 0 Then
                    Obtener_intRes()                                                            'Obtiene intRes:M=Contro
                    Select Case intRes
                        Case 0
                            bolCmbMac = False
                        Case Else
                            decDifMac = decUniX
                            bolCmbMac = True
                    End Select
                End If
            End If

            ' bolCta is raised only for the duration of Asignar_Grid and lowered right after it.
            bolCta = True
            Asignar_Grid()
            bolCta = False

            ' A line with position 22 of mVecPlu set to "1" turns combo handling on and sets intM
            ' to 1. This affects the lines that follow it, not the line itself.
            If Mid(mVecPlu, 22, 1) = "1" Then
                bolCmbMac = True
                intM = 1
            End If
        Next

        ' The flag is cleared after the loop so the combo state does not carry into a later
        ' account.
        bolCmbMac = False

        strCan = ""


        ' bolNvoCdx is set before the tax loop. Each davCdx row then hands its aIva2 value to
        ' Asignar_Iva, with 0 when the value cannot be read.
        bolNvoCdx = True '250213

        For intI = 0 To davCdx.Count - 1
            Try
                decIvaX = davCdx.Item(intI).Item("aIva2")
            Catch ex As Exception
                decIvaX = 0
            End Try

            Asignar_Iva()
        Next
    End Sub

    ''' <summary>
    ''' Adds the payments through Exhibir_Pagos, then loads the vwPag rows for mPtr into davCdx2,
    ''' excluding aPlu codes that start with "94" or "929". It fills each row's aDls text and totals
    ''' aExt into decTotPag.
    ''' </summary>
    Private Sub Leer_NotaPagos()
        'agrega la parte de los pagos
        Exhibir_Pagos()
        'obtiene monto en pesos y en dls
        Try
            dasCdx2.Clear()                                                                         'Descarga Ds
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv                                             'Abre BD
            cnnBDCdx2.Open()                                                                        'Abre CN
            strFil = "NOT substring(aPlu, 1, 2) = " & PreparaStr("94") & _
                     " AND NOT substring(aPlu, 1, 3) = " & PreparaStr("929")
            strCdx2 = "SELECT * FROM vwPag " & _
                     "WHERE  aPtr = " & PreparaStr(mPtr) & _
                      " AND " & strFil                                                               'arma StrSQL
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)                              'Inicializa Dap
            dapCdx2.Fill(dasCdx2, "tabCdx2")                                                        'Lee BD
            davCdx2 = New DataView()                                                                'Crea Vista
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView                                         'Asigna Vista
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()                                                                       'Descarg. mĂ©todos y propiedades
            cnnBDCdx2.Close()                                                                       'Cerrar CN
            cnnBDCdx2.Dispose()                                                                     'Descarg.mĂ©todos y propiedades
        End Try

        decTotPag = 0
        'determina moneda que paga y monto en dlls

        For intI = 0 To davCdx2.Count - 1                                                           'Recorre Ren Grid 
            Try
                strPluX = davCdx2.Item(intI).Item("aPlu")
            Catch ex As Exception
                strPluX = ""
            End Try

            ' When position 33 of mVecPlu is "1", aDls receives the current strDls text, which may
            ' have been set by an earlier row.
            If Mid(mVecPlu, 33, 1) = "1" Then                                                       '--- pago en dls
                Try
                    davCdx2.Item(intI).Item("aDls") = strDls                                        '--- verificar moneda
                Catch ex As Exception
                    davCdx2.Item(intI).Item("aDls") = ""                                            '--- no imprim
                End Try
            Else
                ' For card payment "91102", dollars are aImp divided by aTca: 400 at a rate of 20
                ' gives "20.00". A null rate falls back to 1, a zero rate makes the division fail
                ' and gives 0, and a result that is not positive leaves aDls empty.
                Select Case strPluX
                    Case "91102"                                                                   '--- pag con tarj
                        strDls = ""
                        Try
                            decDlsX = davCdx2.Item(intI).Item("aImp")                               '--- obtiene monto tarj
                        Catch ex As Exception
                            decDlsX = 0
                        End Try
                        Try
                            decTca = davCdx2.Item(intI).Item("aTca")
                        Catch ex As Exception
                            decTca = 1
                        End Try
                        Try
                            decDlsX = decDlsX / decTca                                              '--- pesos a dolares
                        Catch ex As Exception
                            decDlsX = 0
                        End Try
                        If decDlsX > 0 Then
                            strDls = Format(decDlsX, "##0.00").ToString
                        End If
                        Try
                            davCdx2.Item(intI).Item("aDls") = strDls
                        Catch ex As Exception
                            davCdx2.Item(intI).Item("aDls") = ""
                        End Try
                End Select
            End If
            ' Every row's aExt is added to decTotPag, whichever branch ran for it.
            decTotPag += davCdx2.Item(intI).Item("aExt")                                            '--- monto de pagos
        Next

    End Sub
    ''' <summary>
    ''' Overwrites aDls with the aPro amount, in "#,##0.00" form, on every davCdx2 row whose aPlu
    ''' begins with "92". It must run after Leer_NotaPagos, which fills davCdx2 and sets aDls first.
    ''' Codes starting with "929" were already excluded by that query, and an unreadable aPro leaves
    ''' aDls as it was.
    ''' </summary>
    Private Sub Asignar_Prop_a_Tc()
        For intJ = 0 To davCdx2.Count - 1                                                           'Recorre Ren Grid 
            If Mid(CStr(davCdx2.Item(intJ).Item("aPlu")), 1, 2) = "92" Then                         '--- propina en PC?
                Try
                    davCdx2.Item(intJ).Item("aDls") = Format(CDec(davCdx2.Item(intJ).Item("aPro")), "#,##0.00").ToString      '--- reemplaza la Tc 050305
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads vwMsg rows into davMsg, choosing the aPos filter from the first character of mVecPos:
    ''' "0" selects rows with aPos "00", and "1" selects rows for mPos, which Leer_Cta sets. For any
    ''' other character strMsg keeps its previous text, so that query runs again.
    ''' </summary>
    Private Sub Exhibir_davMsg()
        Try
            dasMsg.Clear()                                                                      'Descarga Ds
            cnnBDMsg.ConnectionString = modstrcnnBDPdv                                          'Abre BD
            cnnBDMsg.Open()                                                                     'Abre CN
            Select Case Mid(mVecPos, 1, 1)
                Case "0"
                    strMsg = "SELECT * FROM vwMsg " & _
                             "WHERE aPos = " & PreparaStr("00")                                                 'arma StrSQL
                Case "1"
                    strMsg = "SELECT * FROM vwMsg " & _
                             "WHERE aPos = " & PreparaStr(mPos)                                                 'arma StrSQL
            End Select
            dapMsg.SelectCommand = New SqlCommand(strMsg, cnnBDMsg)                             'Inicializa Dap
            dapMsg.Fill(dasMsg, "tabMsg")                                                       'Lee BD
            davMsg = New DataView()                                                             'Crea Vista
            davMsg = dasMsg.Tables("tabMsg").DefaultView                                        'Asigna Vista

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapMsg.Dispose()                                                                    'Descarg. mĂ©todos y propiedades
            cnnBDMsg.Close()                                                                    'Cerrar CN
            cnnBDMsg.Dispose()                                                                  'Descarg.mĂ©todos y propiedades
        End Try


    End Sub

    ''' <summary>
    ''' Fills tabCla of dasCla from vwCla with aDes equal to "xxx" and exposes it as davCla. Like
    ''' the other loaders, it clears the DataSet first and shows any error in a message box.
    ''' </summary>
    Private Sub Leer_Clasificacion()
        Try
            dasCla.Clear()                                                                          'Descarga Ds
            cnnBDCla.ConnectionString = modstrcnnBDPdv                                              'Abre BD
            cnnBDCla.Open()                                                                         'Abre CN
            strCla = "SELECT * FROM vwCla " & _
                     "WHERE aDes = " & PreparaStr("xxx")                              'arma StrSQL
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDCla)                                 'Inicializa Dap
            dapCla.Fill(dasCla, "tabCla")                                                           'Lee BD
            davCla = New DataView()                                                                 'Crea Vista
            davCla = dasCla.Tables("tabCla").DefaultView                                            'Asigna Vista

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapCla.Dispose()                                                                        'Descarg. mĂ©todos y propiedades
            cnnBDCla.Close()                                                                        'Cerrar CN
            cnnBDCla.Dispose()                                                                      'Descarg.mĂ©todos y propiedades
        End Try
    End Sub
#End Region

End Class
