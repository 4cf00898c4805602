Partial Public Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPdv_ActualizarTablas.vb.
    ''' <summary>
    ''' Runs strDatos on the open cnnBDPdv. The caller must open the connection first. Errors are
    ''' shown and not rethrown.
    ''' </summary>
    Private Sub Actualiza_datos(Optional ByVal parametros() As SqlParameter = Nothing)
        ' Propósito: Actualiza la base de datos
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            If parametros IsNot Nothing Then cmdDatos.Parameters.AddRange(parametros)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub


    ' From its twin in frmPdv_MenuPrincipal.7.vb.
    Private Sub Cargar_Pos()
        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM vwPos "
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dasPos = New DataSet
            dapPos.Fill(dasPos, "tabPos")
            datPos = dasPos.Tables("tabPos")
            If Not dasPos Is Nothing Then
                davPos = New DataView
                davPos = dasPos.Tables("tabPos").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
    End Sub


    ' From its twin in frmPdv_MenuPrincipal.3.vb.
   Private Sub Actualiza_datos2()
      Try
         ' Uses the shared cnnBDPdv, which must already be open; any error is swallowed and the
         ' caller is not told.
         cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
         cmdDatos.ExecuteNonQuery()
      Catch exc As Exception

      Finally
      End Try
   End Sub


    ' From its twin in frmPos_MenuPrincipal.5.vb.
    ''' <summary>
    ''' Loads the single parameter record into the module-wide settings. Every field falls back to a
    ''' default of its own, so one bad column never blocks the others. bolExiste tells callers
    ''' whether the record was actually read.
    ''' </summary>
    Private Sub Leer_Parametros()
        '-------------------------------------------
        '-- Se recupera el registro de parametros --
        '-------------------------------------------
        Try
            ' These defaults are set before the connection opens. They remain if the query fails
            ' or finds no row, because the outer Catch swallows the error. Values assigned only
            ' inside the row block keep whatever they held before this call.
            mdecTc = 1
            mSvrSmtp = ""
            mCveSmtp = ""
            mSegSmtp = ""
            mPtoSmtp = ""
            mDeEmi = ""
            mPswEmi = ""
            mAsuEmi = ""
            mCopia = ""
            mPac = ""   '--- Proveedor de telefonia celular
            '--
            mUsuario = ""
            mPswUsuario = ""
            '--
            mVecSup = StrDup(8, "4")
            '--
            mStaFecVta = "0"  '-- Los dias de tolerancia para la fecha de la venta
            mintMin1 = 60     '-- Minutos para venta maxima
            mintMin2 = 120    '-- Minutos para venta maxima
            '--
            mImpSvr = ""      '--- Impresora remota
            mTkt = 10
            mAutPdv = StrDup(50, "0")  '-- Autorizacion de precios
            '--
            mintTieAir = 0     '-- Tiempo aire
            '--
            bolExiste = False
            '--
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' Fields are later read by ordinal from SELECT *, so the physical column order of
            ' PdvPrm must match the indexes used below.
            strPdv = "SELECT * FROM PdvPrm WHERE " & _
                     "PdvPrm_Cve = " & PreparaStr("0001")
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                ' Only the first row returned is read. Any further rows are ignored.
                If darPdv.Read Then
                    ' Each column is read in its own Try. A NULL or wrongly typed column throws on
                    ' the Get call, and the Catch puts that field's default in place without
                    ' affecting the rest.
                    Try
                        mdecTc = darPdv.GetDecimal(1)   '--- Tipo de cambio para dls
                    Catch ex As Exception
                        mdecTc = 1
                    End Try
                    ' A stored zero rate is treated like a missing one, so the rate is never 0
                    ' after this point.
                    If mdecTc = 0 Then
                        mdecTc = 1
                    End If

                    Try
                        mVecPdv = darPdv.GetString(2)   '-- Vector para el manejo de distintas personalizaciones
                    Catch ex As Exception
                        ' With the default vector, every position read from it yields "0".
                        mVecPdv = StrDup(250, "0")
                    End Try
                    ' Mid is 1-based. On a vector shorter than the position it returns "" instead
                    ' of throwing.
                    mExhRep = Mid(mVecPdv, 1, 1)        '-- Muestra antigueadad de saldos
                    Try
                        ' Character 131 of the vector. If the vector is shorter, or that character
                        ' does not convert, the Catch leaves 0.
                        mintTieAir = Mid(mVecPdv, 131, 1)   '-- Tiempo aire
                    Catch ex As Exception
                        mintTieAir = 0
                    End Try

                    Try
                        mSvrSmtp = darPdv.GetString(3).Trim  '--- Servidor SMTP para email
                    Catch ex As Exception
                        mSvrSmtp = ""
                    End Try
                    Try
                        mCveSmtp = darPdv.GetString(4).Trim  '-- Clave SMTP para email
                    Catch ex As Exception
                        mCveSmtp = ""
                    End Try
                    Try
                        mSegSmtp = darPdv.GetString(5).Trim  '--- Seguridad SMTP para email
                    Catch ex As Exception
                        mSegSmtp = ""
                    End Try
                    Try
                        mPtoSmtp = darPdv.GetString(6).Trim  '-- Puerto SMTP para email
                    Catch ex As Exception
                        mPtoSmtp = ""
                    End Try
                    Try
                        mDeEmi = darPdv.GetString(7).Trim  '-- Cuenta de email
                    Catch ex As Exception
                        mDeEmi = ""
                    End Try
                    Try
                        mPswEmi = darPdv.GetString(8).Trim  '-- Clave de email
                    Catch ex As Exception
                        mPswEmi = ""
                    End Try
                    Try
                        mAsuEmi = darPdv.GetString(9).Trim  '-- Asunto de email
                    Catch ex As Exception
                        mAsuEmi = ""
                    End Try
                    Try
                        mMsgEmi = darPdv.GetString(10).Trim  '-- Mensaje de email
                    Catch ex As Exception
                        mMsgEmi = ""
                    End Try
                    Try
                        mCopia = darPdv.GetString(11).Trim  '-- Copia de email
                    Catch ex As Exception
                        mCopia = ""
                    End Try
                    '--
                    Try
                        mPac = darPdv.GetInt32(12)  '-- Proveedor de telefonia celular
                    Catch ex As Exception
                        mPac = ""
                    End Try
                    Try
                        mUsuario = darPdv.GetString(13).Trim  '-- Usuario del mail
                    Catch ex As Exception
                        mUsuario = ""
                    End Try
                    Try
                        mPswUsuario = darPdv.GetString(14).Trim  '-- Password del mail
                    Catch ex As Exception
                        mPswUsuario = ""
                    End Try
                    '
                    Try
                        mCtaAut = darPdv.GetInt32(17)  '-- Cuenta para la que se solicita autorizacion
                    Catch ex As Exception
                        mCtaAut = 1000
                    End Try
                    Try
                        mVecSup = darPdv.GetString(18)  '-- Vector de supervisores
                    Catch ex As Exception
                        mVecSup = StrDup(8, "4")
                    End Try
                    Try
                        mdecCobExc = darPdv.GetDecimal(20)  '-- Cobro excesivo
                    Catch ex As Exception
                        mdecCobExc = 1000
                    End Try
                    Try
                        mdatFecVta = darPdv.GetDateTime(21)  '-- La fecha de sistema
                    Catch ex As Exception
                        ' Without a stored date, the sale date becomes the local machine's current
                        ' date.
                        mdatFecVta = Today.Date()
                    End Try

                    Try
                        strVersionSvr = darPdv.GetString(24)  '-- La version del servidor
                    Catch ex As Exception
                        strVersionSvr = ""
                    End Try
                    '--
                    Try
                        mImpSvr = darPdv.GetString(25).Trim       '--- Impresora remota
                    Catch ex As Exception
                        mImpSvr = ""
                    End Try
                    Try
                        mStaFecVta = darPdv.GetString(26)        '-- Tolerancia en fecha de venta
                    Catch ex As Exception
                        mStaFecVta = "0"
                    End Try
                    Try
                        mintMin1 = darPdv.GetInt32(27)           '-- Minutos para venta maxima
                    Catch ex As Exception
                        mintMin1 = 60
                    End Try
                    Try
                        mintMin2 = darPdv.GetInt32(28)           '-- Minutos para venta maxima
                    Catch ex As Exception
                        mintMin2 = 120
                    End Try
                    Try
                        mdecCmsGrl = darPdv.GetDecimal(29)    '-- Comision general por venta
                    Catch ex As Exception
                        mdecCmsGrl = 0
                    End Try
                    Try
                        mdecCmsDsc = darPdv.GetDecimal(33)
                    Catch ex As Exception
                        mdecCmsDsc = 0
                    End Try
                    Try
                        mSuc = darPdv.GetString(34)             '-- Sucursal
                    Catch ex As Exception
                        mSuc = "000"
                    End Try
                    Try
                        ' Short branch codes are left-padded to three digits, so "7" becomes "007"
                        ' and "12" becomes "012". The value is not trimmed, so spaces count toward
                        ' the length.
                        If Len(mSuc) <> 3 Then
                            mSuc = StrDup(3 - Len(mSuc), "0") + mSuc
                        End If
                    Catch ex As Exception
                        mSuc = "000"
                    End Try
                    Try
                        mSvrCer = darPdv.GetString(35).Trim   '-- Ruta del certificado
                    Catch ex As Exception
                        mSvrCer = ""
                    End Try
                    Try
                        mSvrRec = darPdv.GetString(36).Trim   '-- Reporte de recepcion
                    Catch ex As Exception
                        mSvrRec = ""
                    End Try
                    Try
                        mCodSeg = darPdv.GetString(37)        '-- Codigo de seguridad
                    Catch ex As Exception
                        mCodSeg = ""
                    End Try
                    Try
                        mPunReq = darPdv.GetInt32(38)         '-- Puntos requeridos
                    Catch ex As Exception
                        mPunReq = 0
                    End Try
                    Try
                        mMetCanjPun = darPdv.GetString(39)    '-- Metodo para canje de puntos
                    Catch ex As Exception
                        mMetCanjPun = "0"
                    End Try
                    Try
                        mMetAcumPun = darPdv.GetString(40)    '-- Metodo para acumular puntos
                    Catch ex As Exception
                        mMetAcumPun = "0"
                    End Try
                    '--
                    Try
                        strLicZalvirio = darPdv.GetString(41)    '-- Licencia zalvirio
                    Catch ex As Exception
                        strLicZalvirio = ""
                    End Try
                    ' Copied after the read, so mLicZalvirio becomes "" whenever the column is
                    ' unreadable.
                    mLicZalvirio = strLicZalvirio
                    '--
                    Try
                        mSvrRfc = darPdv.GetString(42).Trim   '-- RFC
                    Catch ex As Exception
                        mSvrRfc = ""
                    End Try
                    Try
                        mSvrOpe = darPdv.GetString(49).Trim   '-- Operador
                    Catch ex As Exception
                        mSvrOpe = ""
                    End Try
                    '--
                    Try
                        mHor1 = darPdv.GetString(51).Trim   '-- Hora inicio operativo
                    Catch ex As Exception
                        ' The 00:00 start and 24:00 end defaults together span the whole day.
                        mHor1 = "00:00"
                    End Try
                    Try
                        mHor2 = darPdv.GetString(52).Trim   '-- Hora Fin inicio operativo
                    Catch ex As Exception
                        mHor2 = "24:00"
                    End Try
                    '--
                    Try
                        mFuente = darPdv.GetString(53).Trim   '-- Fuente de datos
                    Catch ex As Exception
                        mFuente = "Arial"
                    End Try
                    Try
                        mPorIva = darPdv.GetDecimal(54)  '-- Porcentaje del IVA
                    Catch ex As Exception
                        ' A default of 16 means a 16 percent rate is used for the tax-table lookup
                        ' below.
                        mPorIva = 16
                    End Try
                    ' davIva must already be filled before this call. "0" stays when no row's aPor
                    ' equals mPorIva. The loop does not stop at a match, so when several rows
                    ' share the rate, the last one's aCve wins.
                    mTabIvaG = "0"
                    For intI = 0 To davIva.Count - 1
                        If davIva(intI)("aPor") = mPorIva Then
                            mTabIvaG = davIva(intI)("aCve")
                        End If
                    Next
                    '--
                    Try
                        mTkt = darPdv.GetInt32(55)           '-- Maxima linea en ticket
                    Catch ex As Exception
                        mTkt = 10
                    End Try
                    Try
                        mPs1 = darPdv.GetString(56).Trim   '-- Propina 1
                    Catch ex As Exception
                        mPs1 = "Propina"
                    End Try
                    Try
                        mPs2 = darPdv.GetString(57).Trim   '-- Propina 2
                    Catch ex As Exception
                        mPs2 = "Propina"
                    End Try
                    Try
                        mPs3 = darPdv.GetString(58).Trim   '-- Propina 3
                    Catch ex As Exception
                        mPs3 = "Propina"
                    End Try
                    Try
                        mPs4 = darPdv.GetString(59).Trim   '-- Propina 4
                    Catch ex As Exception
                        mPs4 = "Propina"
                    End Try
                    Try
                        mPs5 = darPdv.GetString(60).Trim   '-- Propina 5
                    Catch ex As Exception
                        mPs5 = "Propina"
                    End Try
                    '--
                    Try
                        mAutPdv = darPdv.GetString(61).Trim       '-- Autorizacion de precios
                    Catch ex As Exception
                        mAutPdv = StrDup(50, "0")
                    End Try
                    Try
                        ' Characters 45 and 46 of the authorization vector form a two-digit
                        ' number, so "07" gives 7. A vector shorter than 45 characters, or
                        ' non-digits there, make CInt throw, and 0 is used.
                        mPosAut = CInt(Mid(mAutPdv, 45, 2))  '-- Posicion de precios
                    Catch ex As Exception
                        ' CInt("00") is 0, the same value the default vector of 50 zeros would
                        ' produce.
                        mPosAut = CInt("00")
                    End Try
                    '--
                    Try
                        mPropDes = darPdv.GetString(63).Trim   '-- Descripcion de la propina
                    Catch ex As Exception
                        mPropDes = ""
                    End Try
                    Try
                        mPropPorc = darPdv.GetDecimal(64)  '-- Porcentaje de la propina
                    Catch ex As Exception
                        mPropPorc = 0
                    End Try
                    '--
                    Try
                        strSvrAnv = darPdv.GetString(67).Trim   '-- Servidor archivos para anverso y reverso
                    Catch ex As Exception
                        strSvrAnv = ""
                    End Try
                    '--
                    Try
                        mSvrCxc = darPdv.GetString(69).Trim   '-- Servidor cxc
                    Catch ex As Exception
                        mSvrCxc = ""
                    End Try
                    '--
                    Try
                        mCar = darPdv.GetString(72).Trim
                    Catch ex As Exception
                        mCar = "001"
                    End Try
                    Try
                        mAbo = darPdv.GetString(73).Trim
                    Catch ex As Exception
                        mAbo = "010"
                    End Try
                    Try
                        mMinImp = darPdv.GetInt32(74)
                    Catch ex As Exception
                        mMinImp = 10
                    End Try
                    Try
                        strVecLic = darPdv.GetString(75)     '-- Vector para las autorizaciones
                    Catch ex As Exception
                        ' The default is 90 spaces, so positional reads from this vector get
                        ' blanks rather than digits.
                        strVecLic = StrDup(90, " ")
                    End Try
                    Try
                        mQRCode = darPdv.GetString(85).Trim         '-- QRCode
                    Catch ex As Exception
                        mQRCode = ""
                    End Try
                    Try
                        mLicCer = darPdv.GetString(86).Trim       '-- Licencia cer
                    Catch ex As Exception
                        mLicCer = ""
                    End Try
                    Try
                        mLicPun = darPdv.GetString(87).Trim       '-- Licencia pun
                    Catch ex As Exception
                        mLicPun = ""
                    End Try
                    Try
                        mSvrWeb = darPdv.GetString(88).Trim         '-- URL para trabajos web
                    Catch ex As Exception
                        mSvrWeb = ""
                    End Try
                    Try
                        mintKio = darPdv.GetInt32(89)         '-- Activa o no la opcion de Kiosko
                    Catch ex As Exception
                        mintKio = 1
                    End Try
                    Try
                        mPswKio = darPdv.GetString(90).Trim       '-- Password de seguridad de kiosko
                    Catch ex As Exception
                        mPswKio = "1234"
                    End Try
                    Try
                        mSvrCxp = darPdv.GetString(91).Trim         '-- cxp
                    Catch ex As Exception
                        mSvrCxp = ""
                    End Try
                    '--
                    Try
                        mSvrCnt = darPdv.GetString(92).Trim   '-- Servidor de contratos
                    Catch ex As Exception
                        mSvrCnt = ""
                    End Try
                    ' Set only after every field above has been processed. It stays False when no
                    ' row exists or the connection or query failed.
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
        Finally
            ' The Finally block always runs, whether or not the read succeeded. The reader is
            ' closed before its connection is closed and disposed.
            cmdPdv.Dispose()
            dapPdv.Dispose()
            darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub


    ' From its twin in frmPdv_MenuPrincipal.2.vb.
    Public Function PruebaConexion_BDCer(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Mid(mVecCnx, 7, 1) = "0"
        If cnnBDCer.State <> ConnectionState.Open Then
            Try
                cnnBDCer.ConnectionString = modstrCnnBDCer
                cnnBDCer.Open()
                Mid(mVecCnx, 7, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                cnnBDCer.Close()
                cnnBDCer.Dispose()
            End Try
        End If
        Return ""
    End Function

    ' The tax tables the twin above matches mPorIva against (left empty here: mTabIvaG stays "0").
    Private davIva As New DataView
    Private strDesC, strVecLic, strVecPlu, strVersionSvr, strSvrAnv As String

    ' Graba: the screen's values back into the globals and PdvPrm (the check boxes into the
    ' positions of mVecPdv that Exhibe_parametros reads them from).
    Private Sub Grabar_parametros()
        If mVecPdv Is Nothing Then mVecPdv = ""
        If Len(mVecPdv) < 250 Then mVecPdv = mVecPdv.PadRight(250, "0"c)
        Mid(mVecPdv, 1, 1) = If(chkExhNotCom.Checked, "1", "0")
        Mid(mVecPdv, 4, 1) = If(chkEnvCta.Checked, "1", "0")
        Mid(mVecPdv, 5, 1) = If(chkCieAut.Checked, "1", "0")
        Mid(mVecPdv, 6, 1) = If(chkExhVta.Checked, "1", "0")
        Mid(mVecPdv, 7, 1) = If(chkNoActImg.Checked, "1", "0")
        Mid(mVecPdv, 8, 1) = If(chkNoDatGrl.Checked, "1", "0")
        Mid(mVecPdv, 9, 1) = If(chkLibCon.Checked, "1", "0")
        Mid(mVecPdv, 10, 1) = If(chkCieMan.Checked, "1", "0")
        Mid(mVecPdv, 11, 1) = If(chkExhBit.Checked, "1", "0")
        Mid(mVecPdv, 12, 1) = If(chkNoExhNomAsig.Checked, "1", "0")
        Mid(mVecPdv, 23, 1) = If(chkNoCms.Checked, "1", "0")
        Mid(mVecPdv, 24, 1) = If(chkBDCer.Checked, "1", "0")
        Mid(mVecPdv, 25, 1) = If(chkBDRec.Checked, "1", "0")
        Mid(mVecPdv, 26, 1) = If(chkBDRfc.Checked, "1", "0")
        Mid(mVecPdv, 27, 1) = If(chkNoCmdCons.Checked, "1", "0")
        Mid(mVecPdv, 29, 1) = If(chkBKnoVta.Checked, "1", "0")
        Mid(mVecPdv, 30, 1) = If(chkNoCieCtaAbi.Checked, "1", "0")
        Mid(mVecPdv, 31, 1) = If(chkBonCms.Checked, "1", "0")
        Mid(mVecPdv, 32, 1) = If(chkNoExhNomAsigCmd.Checked, "1", "0")
        Mid(mVecPdv, 33, 1) = If(chkNoExhTipEnNot.Checked, "1", "0")
        Mid(mVecPdv, 34, 1) = If(chkNoExhTipEnCmd.Checked, "1", "0")
        Mid(mVecPdv, 35, 1) = If(chkEnrAlt.Checked, "1", "0")
        Mid(mVecPdv, 36, 1) = If(chkIniEnrAlt.Checked, "1", "0")
        Mid(mVecPdv, 37, 1) = If(chkAgrCmb.Checked, "1", "0")
        Mid(mVecPdv, 38, 1) = If(chkIvaNo.Checked, "1", "0")
        Mid(mVecPdv, 39, 1) = If(chkIniSvrImp.Checked, "1", "0")
        Mid(mVecPdv, 40, 1) = If(chkActLin.Checked, "1", "0")
        Mid(mVecPdv, 41, 1) = If(chkBdOpe.Checked, "1", "0")
        Mid(mVecPdv, 42, 1) = If(chkBdNom.Checked, "1", "0")
        Mid(mVecPdv, 43, 1) = If(chkEyS.Checked, "1", "0")
        Mid(mVecPdv, 44, 1) = If(chkBdCxc.Checked, "1", "0")
        Mid(mVecPdv, 45, 1) = If(chkExhSuc.Checked, "1", "0")
        Mid(mVecPdv, 46, 1) = If(chkEnvRepAud.Checked, "1", "0")
        Mid(mVecPdv, 47, 1) = If(chkPrgImp.Checked, "1", "0")
        Mid(mVecPdv, 48, 1) = If(chkSvrCmd.Checked, "1", "0")
        Mid(mVecPdv, 49, 1) = If(chkCmdSepNot.Checked, "1", "0")
        Mid(mVecPdv, 50, 1) = If(chkRepCmd.Checked, "1", "0")
        Mid(mVecPdv, 51, 1) = If(chkImpAdi.Checked, "1", "0")
        Mid(mVecPdv, 52, 1) = If(chkBDAnv.Checked, "1", "0")
        Mid(mVecPdv, 53, 1) = If(chkBDAvt.Checked, "1", "0")
        Mid(mVecPdv, 54, 1) = If(chkAlert.Checked, "1", "0")
        Mid(mVecPdv, 55, 1) = If(chkIniFol.Checked, "1", "0")
        Mid(mVecPdv, 56, 1) = If(chkCmdCon.Checked, "1", "0")
        Mid(mVecPdv, 57, 1) = If(chkNoUno.Checked, "1", "0")
        Mid(mVecPdv, 58, 1) = If(chkEstPun.Checked, "1", "0")
        Mid(mVecPdv, 59, 1) = If(chkCtaAlfa.Checked, "1", "0")
        Mid(mVecPdv, 61, 1) = If(chkNoEliCtaZro.Checked, "1", "0")
        Mid(mVecPdv, 62, 1) = If(chkSolEfeArq.Checked, "1", "0")
        Mid(mVecPdv, 64, 1) = If(chkValCer.Checked, "1", "0")
        Mid(mVecPdv, 65, 1) = If(chkValPun.Checked, "1", "0")
        Mid(mVecPdv, 66, 1) = If(chkBakEsp.Checked, "1", "0")
        Mid(mVecPdv, 67, 1) = If(chkActVerPos.Checked, "1", "0")
        Mid(mVecPdv, 68, 1) = If(chkSolHueDig.Checked, "1", "0")
        Mid(mVecPdv, 69, 1) = If(chkMskCer.Checked, "1", "0")
        Mid(mVecPdv, 70, 1) = If(chkMskPun.Checked, "1", "0")
        Mid(mVecPdv, 99, 1) = If(chkNip.Checked, "1", "0")
        Mid(mVecPdv, 100, 1) = If(chkCmd.Checked, "1", "0")
        Mid(mVecPdv, 101, 1) = If(chkImpCie.Checked, "1", "0")
        Mid(mVecPdv, 107, 1) = If(chkResMes.Checked, "1", "0")
        Mid(mVecPdv, 108, 1) = If(chkBdWeb.Checked, "1", "0")
        Mid(mVecPdv, 109, 1) = If(chkAgrCB.Checked, "1", "0")
        Mid(mVecPdv, 110, 1) = If(chkEnr2da.Checked, "1", "0")
        Mid(mVecPdv, 117, 1) = If(chkReEnv.Checked, "1", "0")
        Mid(mVecPdv, 118, 1) = If(chkNoSal.Checked, "1", "0")
        Mid(mVecPdv, 119, 1) = If(chkNoIvaPun.Checked, "1", "0")
        Mid(mVecPdv, 120, 1) = If(chkRes.Checked, "1", "0")
        Mid(mVecPdv, 121, 1) = If(chkPlat.Checked, "1", "0")
        Mid(mVecPdv, 122, 1) = If(chkTodSuc.Checked, "1", "0")
        Mid(mVecPdv, 123, 1) = If(chkSalVen.Checked, "1", "0")
        Mid(mVecPdv, 124, 1) = If(chkBdCxp.Checked, "1", "0")
        Mid(mVecPdv, 125, 1) = If(chkBdCnt.Checked, "1", "0")
        Mid(mVecPdv, 126, 1) = If(chkNomCE.Checked, "1", "0")
        Mid(mVecPdv, 127, 1) = If(chkNbRss.Checked, "1", "0")
        Mid(mVecPdv, 128, 1) = If(chkSolo91Tc.Checked, "1", "0")
        Mid(mVecPdv, 129, 1) = If(chkSolDoc.Checked, "1", "0")
        Mid(mVecPdv, 130, 1) = If(chkNoValRfc.Checked, "1", "0")
        Mid(mVecPdv, 132, 1) = If(chkNoExhDatEnCmd.Checked, "1", "0")
        Mid(mVecPdv, 133, 1) = If(chkAdi.Checked, "1", "0")
        Mid(mVecPdv, 134, 1) = If(chkEpTip.Checked, "1", "0")
        Mid(mVecPdv, 135, 1) = If(chkHabEPT.Checked, "1", "0")
        Mid(mVecPdv, 136, 1) = If(chkNoAbrCaj92.Checked, "1", "0")
        Mid(mVecPdv, 137, 1) = If(chkBorRec.Checked, "1", "0")
        Mid(mVecPdv, 138, 1) = If(chkNoImp.Checked, "1", "0")
        Mid(mVecPdv, 139, 1) = If(ChkNoBakNotas.Checked, "1", "0")
        Mid(mVecPdv, 140, 1) = If(chkEsTab.Checked, "1", "0")
        Mid(mVecPdv, 141, 1) = If(chkPdvC.Checked, "1", "0")
        Mid(mVecPdv, 142, 1) = If(chkPorLoc.Checked, "1", "0")
        Mid(mVecPdv, 143, 1) = If(chkActCto.Checked, "1", "0")
        Mid(mVecPdv, 144, 1) = If(chkBorGpo.Checked, "1", "0")
        Mid(mVecPdv, 145, 1) = If(chkBorIns.Checked, "1", "0")
        Mid(mVecPdv, 146, 1) = If(chkNomSuc.Checked, "1", "0")
        Mid(mVecPdv, 147, 1) = If(chkBorTab.Checked, "1", "0")
        Mid(mVecPdv, 148, 1) = If(chkEnvRep.Checked, "1", "0")
        Mid(mVecPdv, 149, 1) = If(chkSolArq.Checked, "1", "0")
        Mid(mVecPdv, 150, 1) = If(chkNoAgr.Checked, "1", "0")
        Mid(mVecPdv, 151, 1) = If(chkTodEmp.Checked, "1", "0")
        Mid(mVecPdv, 152, 1) = If(chkNoImp09.Checked, "1", "0")
        Mid(mVecPdv, 153, 1) = If(chkEfeCaj.Checked, "1", "0")
        Mid(mVecPdv, 154, 1) = If(ChkNoArq.Checked, "1", "0")
        Mid(mVecPdv, 155, 1) = If(chkNoDocZro.Checked, "1", "0")
        Mid(mVecPdv, 156, 1) = If(chkResEys.Checked, "1", "0")

        mdecTc = CDec(Val(Replace(txtTc.Text, ",", "")))
        mdecCobExc = CDec(Val(Replace(txtCobExc.Text, ",", "")))
        mImpSvr = txtImpSvr.Text.Trim
        mintMin1 = CInt(nud1.Value) : mintMin2 = CInt(nud2.Value)
        mdecCmsGrl = CDec(Val(txtCmsGrl.Text)) : mdecCmsDsc = CDec(Val(txtCmsDsc.Text))
        mSuc = txtSuc.Text.Trim
        mSvrCer = txtSvrCer.Text.Trim : mSvrRec = txtSvrRec.Text.Trim : mSvrRfc = txtSvrRfc.Text.Trim
        mCodSeg = txtCodSeg.Text.Trim
        mPunReq = CInt(Val(txtPunReq.Text))
        mMetCanjPun = CStr(Math.Max(cmbCanjPun.SelectedIndex, 0)) : mMetAcumPun = CStr(Math.Max(cmbAcumPun.SelectedIndex, 0))
        mdatFecVta = dtpFecVta.Value.Date
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            cnnBD.Open()
            Dim cmd As New SqlCommand("UPDATE PdvPrm SET PdvPrm_Tca = @Tca, PdvPrm_VecPdv = @Vec, PdvPrm_CobExc = @CobExc, PdvPrm_ImpSvr = @ImpSvr," &
                " PdvPrm_Min1 = @Min1, PdvPrm_Min2 = @Min2, PdvPrm_CmsGrl = @CmsGrl, PdvPrm_CmsDsc = @CmsDsc, PdvPrm_Suc = @Suc," &
                " PdvPrm_SvrCer = @SvrCer, PdvPrm_SvrRec = @SvrRec, PdvPrm_SvrRfc = @SvrRfc, PdvPrm_CodSeg = @CodSeg, PdvPrm_PunReq = @PunReq," &
                " PdvPrm_MetCanjPun = @Canj, PdvPrm_MetAcumPun = @Acum, PdvPrm_FecVta = @FecVta WHERE PdvPrm_Cve = @Cve", cnnBD)
            cmd.Parameters.AddWithValue("@Tca", mdecTc)
            cmd.Parameters.AddWithValue("@Vec", mVecPdv)
            cmd.Parameters.AddWithValue("@CobExc", mdecCobExc)
            cmd.Parameters.AddWithValue("@ImpSvr", mImpSvr)
            cmd.Parameters.AddWithValue("@Min1", mintMin1)
            cmd.Parameters.AddWithValue("@Min2", mintMin2)
            cmd.Parameters.AddWithValue("@CmsGrl", mdecCmsGrl)
            cmd.Parameters.AddWithValue("@CmsDsc", mdecCmsDsc)
            cmd.Parameters.AddWithValue("@Suc", mSuc)
            cmd.Parameters.AddWithValue("@SvrCer", mSvrCer)
            cmd.Parameters.AddWithValue("@SvrRec", mSvrRec)
            cmd.Parameters.AddWithValue("@SvrRfc", mSvrRfc)
            cmd.Parameters.AddWithValue("@CodSeg", mCodSeg)
            cmd.Parameters.AddWithValue("@PunReq", mPunReq)
            cmd.Parameters.AddWithValue("@Canj", mMetCanjPun)
            cmd.Parameters.AddWithValue("@Acum", mMetAcumPun)
            cmd.Parameters.AddWithValue("@FecVta", mdatFecVta)
            cmd.Parameters.AddWithValue("@Cve", "0001")
            cmd.ExecuteNonQuery()
            strTipo = "M"
            strActividad = "Modificación de parámetros"
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
    End Sub

    ' The certificates database check, as Verifica_BDVip checks its own.
    Private Sub Verifica_BDCer()
        If chkBDCer.Checked Then
            If PruebaConexion_BDCer() <> "" Then
                ErrorProv.SetError(chkBDCer, "No hay conexión a " & modstrBDCer)
                bolError = True
            Else
                ErrorProv.SetError(chkBDCer, "")
            End If
        Else
            ErrorProv.SetError(chkBDCer, "")
        End If
    End Sub

End Class
