''' <summary>
''' 012's own globals (its Module1 is in no part): what 012 reads and writes across its forms. The names
''' 008's Module1 also holds keep 008's types and initial values; the rest are typed from their use here.
''' Module members exist once per process: a value set by one screen stays until another overwrites it.
''' </summary>
Module Module1
    ' ---- Names shared with 008's Module1 (same types and initial values).
    Public mResolucion As String
    Public mRes As Integer
    Public mWidht as integer =1024
    Public mHeight As integer =768
    Public modstrBDPdv, modstrcnnBDPdvOri, modstrBDCer, modstrBDVip As String
    Public modstrBDRfc, modstrBDCxc, modstrBDOpe, modstrBDWeb As String
    Public modstrcnnBDPdv, modstrcnnBDCer, modstrcnnBDVip, modstrcnnBDRfc, modstrcnnBDSeg, modstrcnnBDCxc, modstrcnnBDOpe, modstrcnnBDWeb, modstrcnnBDCxp, modstrcnnBDCnt As String
    Public modPswSql As String = "<sql-password>"
    Public mCnxBdCxp, mCnxBdCnt As String
    Public mtipRep, mCtas, mPers, mintCerPag, mintPunPag As Integer
    Public mEmp, mNomEmpL, mNomEmpC, mCta, mPer, mNot, mPos, mLoc, mAut, mImp, mAbr, mPlu As String
    Public mPtr, modRep, mCre, mTel, mBasMan, mSta, mHom, mMuj As Integer
    Public modSvrSql As String
    Public modDataView, modDataView2, modDataView3, modDataView4, modDataView5 As New DataView
    Public modDataViewTip, modDataViewTipPag, modDataViewForPag As New DataView
    Public modDataViewMsg, modDataViewDsc, modDataViewCla As New DataView
    Public modDataViewPro, modDataViewIva, modDataViewAnv, modDataViewCodbar, modDataViewCli As New DataView
    Public modDataViewSalCer, modDataViewSalPun, modDataViewPag, modDataViewProSug, modDataViewTcr As New DataView
    Public mdavTpo As DataView
    Public mNomEmp, mDomEmp, mColEmp, mCiuEmp, mRfcEmp As String
    Public mNomEmpCom As String
    Public mVecPdv As String
    Public mVecPlu As String
    Public mstrFolio As String
    Public mNomSuc As String
    Public modImpTxt, mVecPos, mVecEmp, mMsg1, mMsg1Aut, mCaj, mNumLoc As String
    Public mdecTc, mDecDlls, mdecCam, mdecSub, mdecIva, mdecTot, mdecPro As Decimal
    Public mdecCamMn, mdecCamDl As Decimal
    Public mdecPlus, mdecImp, mPorCor As Decimal
    Public mSvrSmtp, mSegSmtp, mPtoSmtp, mDeEmi, mPswEmi, mAsuEmi, mMsgEmi, mCopia As String
    Public mStaEmp, mStaPos As String
    Public mNomCta, mAbrNom As String
    Public mintMsgAut, mintBtnRes, mImpCons, mTip, mPosAut, mRemAut As Integer
    Public mOpc As Integer
    Public mNomImpNot As String
    Public mTitPro, mMsgDup, mMsgCopCli, mVecSup, mPropInc As String
    Public mTur, mCodBar, mCli, mNomCli, mVecCli, mNum As String
    Public modClaveUsuarioAcceso, modNombreUsuarioAcceso As String
    Public mNomCaj As String
    Public mNomTip As String
    Public mMsg As String
    Public mNota, mNumNota, mCertificado, mSaldo, mPuntos, mFuente As String
    Public mCajPro As String
    Public mdecTotCob, mdecTotAbi, mdecPagos, mPromCta, mPromPer, mPorHom, mPorMuj As Decimal
    Public mdec91, mdec92, mdec93, mdec94, mdec95, mdec96, mdec97, mdec98, mdec99 As Decimal
    Public modNombreEmpresa As String
    Public mPathPdf, mImpSvr As String
    Public mSec As Integer
    Public mintMin1, mintMin2 As Integer
    Public mPunReq, mCanPes As Integer
    Public mTkt As Integer
    Public mCnxBdCxc As Integer
    Public mCnxBdOpe As Integer
    Public mCnxBdWeb As Integer
    Public mIntNum As Integer
    Public mCodSeg As String
    Public mMetCanjPun As String
    Public mMetAcumPun, mAutPdv, mAlm, mNomAlm As String
    Public mHorImp As String
    Public mdecEntEfe, mdecSalEfe, mdecEfeCob, mdecConCert, mdecSfCert, mdecProEfe, mdecProTar, mdecProInc As Decimal
    Public mdecProCre, mdecProCer, mdecProCua As Decimal
    Public mdecCmsGrl, mdecCmsDsc, mdecSalCert, mdecSalPunt, mdecCort, mdecSalAnt As Decimal
    Public mdecCms As Decimal
    Public mSuc, mSvrCer, mSvrRec, mSvrRfc, mSvrOpe, mSvrWeb As String
    Public mNumCert, mTarjPun, mTipAut, mHor1, mHor2 As String
    Public mCnxBdVip, mCnxBdCer, mCnxBdRfc As Integer
    Public mSelProRep, mSalir, mCtaAut, mSelEs As Integer
    Public mTotFolCan, mintRed, mStaDlls As Integer
    Public mdecTotPesos, mdecTotDeclarado, mdecTotCobrado, mPorIva As Decimal
    Public mImpFolCan, mPropPorc, mMaxCre As Decimal
    Public mPs1, mPs2, mPs3, mPs4, mPs5, mSvrCxc, mNumAlm As String
    Public mVecEmpPos, mMsgFolCan, mPropDes, mEmpleado, mCorteEmp, mNomPlu As String
    Public mEmail, mGpo, mNomGpo As String
    Public modstrcnnBDAnv, mQRCode, mLicCer, mLicPun As String
    Public mdatFecVta As Date
    Public mdecVtaUltDia, mdecVtaUltSem, mdecVtaUltMes, mdecVtaUltAno As Decimal
    Public mintFol, mintCtaCanc, mintCtaCort, mintNot, mintNotSep, mintPluSepNot, mintCancCta, mintCancPlu, mintTransfCta As Integer
    Public mintTransfPlu, mintFolMod, mPdf, mintCtaAbi As Integer
    Public mstrFolIni, mstrFolFin As String
    Public mNomSuc2 As String
    Public mVtaTot, mdecCortDesc, mdecCanc, mdecTransf, mdecPorProp, mdecProEje, mdecAnticip, mDsc1, mDsc2, mDsc3, mDsc4, mDsc5, mdecIvaT As Decimal
    Public mintEntEfe, mintSalEfe, mintAntici, mintVtaCer As Integer
    Public mTc, mPswKio As String
    Public mTiePrm As String
    Public mCveCli, mInstLoc As String
    Public mPrm As String
    Public mdecVtaCer, mdecTotVta, mdecImpDsc As Decimal
    Public mSel, mPoint, mStaDes, mintDiasCred, mTipCon As Integer
    Public mBolCedis As Boolean
    Public mdatFecSel As Date
    Public strTipo As String
    Public strActividad As String
    Public mGrdView As DataGridView
    Public claRegSeg As New claseRegistraSeguridad
    Public mTimeOut As Integer = 160
    Public mNumPos, mServerPos, mCajSel, mNomPos, mNomLoc As String
    Public mdecTotCta, mdecIeps, mdecPro929 As Decimal

    Public mAbo As String
    Public mCar As String
    Public mCveSmtp As String
    Public mExhRep As Integer
    Public mLicZalvirio As String
    Public mMinImp As Integer
    Public mPac As String
    Public mPswUsuario As String
    Public mStaFecVta As String
    Public mSvrCnt As String
    Public mSvrCxp As String
    Public mTabIvaG As String
    Public mUsuario As String
    Public mdecCob As Decimal
    Public mdecCobExc As Decimal
    Public mintKio As Integer
    Public mintTieAir As Integer

    Public mTktCli As Integer

    ' ---- 012's own: the keys a lookup hands back to its caller (as frmPdv_ConsultarTab/ConsultarCli do).
    Public mCveTab, mNomTab, mCvePlu, mCveLoc, mCvePos, mCveImp, mCveEmp, mCveMot, mCveSku, mTabIva As String
    Public mSucX, mNomSucX As String
    ' ---- Report and filter state passed between the screens and the report viewer.
    Public mStaRep, mintRep, mintTemp As Integer
    Public mFiltro, modFiltros, modStrFiltro, modStrSort, mMetVec, modNumLoc, mPathPdfAud As String
    ' ---- Combo being edited (AltaPlu -> AltaCmbMac*): its description and its 8-character groups.
    Public mDesCmb, mForCmb As String
    ' ---- Start: mode from the command line (4 Upc/Sku, 5 clients, 6 PLUs), licence and user.
    Public mMet As Integer
    Public modClaveLicencia, modAno, mVecLic, mPathLic, mLicPc, mAutorizaciones, mTabAut, mCelAut As String
    Public modOpciones, modClaveUsuario, modNombreUsuario, mPswUsr, mPathUrl, mVer As String
    Public mEnr, mResAnt As Integer
    ' ---- Databases and servers beyond 008's: Nom, Anv, Avt, the CEDIS BDPdv, backups.
    Public modstrBDNom, modstrcnnBDNom, mSvrNom, modstrBDAnv, mSvrAnv, modstrBDAvt, modstrcnnBDAvt, mSvrAvt As String
    Public modstrBDPdvC, modstrcnnBDPdvC, mSvrPdvC, mSvrPdv, mSvrBak, modPathBD As String
    Public mCnxBdNom, mCnxBdAnv, mCnxBdAvt, mCnxBdPdvC As Integer
    ''' <summary>
    ''' One position per database test (1 Pdv ... 13 PdvC), each "0" or "1"; the Mid statements that
    ''' write it need the positions to exist.
    ''' </summary>
    Public mVecCnx As String = New String("0"c, 13)
    ' ---- Parameters: backup days, last years' sales, ticket layout before/after.
    Public mDiaBak, mintMaxPer As Integer
    Public mdecVtaUltAno2, mdecVtaUltAno3, mdecVtaUltAno4 As Decimal
    Public mVec1, mVec2 As String
    ' ---- The PDF manual Proc_ManualUsuario opens.
    Public modManualSis, modPathMan As String

    ''' <summary>
    ''' A value for given SQL: blank becomes NULL, else quoted with its quotes doubled (O'Neil -> 'O''Neil').
    ''' The forms that hold their own PreparaStr use theirs; this serves those whose copy is in no part.
    ''' </summary>
    Friend Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>Writes one PdvSeguridad entry for the current user, as each form's own Registra_seguridad does.</summary>
    Friend Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' Creates the working objects a form declares without New (connections, adapters, commands,
    ''' data sets, views, tables) that are still Nothing; for the forms whose creating piece is lost.
    ''' </summary>
    Friend Sub Crear_Objetos(ByVal frm As Object)
        Dim tipos() As Type = {GetType(SqlConnection), GetType(SqlDataAdapter), GetType(SqlCommand), GetType(DataSet), GetType(DataView), GetType(DataTable)}
        For Each fld As Reflection.FieldInfo In frm.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
            If Array.IndexOf(tipos, fld.FieldType) >= 0 AndAlso fld.GetValue(frm) Is Nothing Then
                fld.SetValue(frm, Activator.CreateInstance(fld.FieldType))
            End If
        Next
    End Sub
    Public modDataViewEys, modDataViewEsEfe, modDataViewCan As New DataView, mdecVtaTot As Decimal ' Reports 15 to 19 (frmPdv_ReportesPos.Reports15To19.vb), typed as 008's.
    ' The grid claseResizeForm.ResizeGrid resizes: 013's own module global, set here.
    Public Property mGrd As DataGrid
        Get
            Return CmdPdv.Module1.mGrd
        End Get
        Set(value As DataGrid)
            CmdPdv.Module1.mGrd = value
        End Set
    End Property

    ' The tax tables Leer_Parametros matches mPorIva against (left empty, as in the forms it served: mTabIvaG stays "0").
    Private davIva As New DataView
    ' From its twin in frmPos_MenuPrincipal.ParameterSettings.vb; the one copy frmPdv_MenuPrincipal and frmPdv_ManParametros both call.
    ''' <summary>
    ''' Loads the single parameter record into the module-wide settings. Every field falls back to a
    ''' default of its own, so one bad column never blocks the others. Returns whether the record was
    ''' actually read (the callers' bolExiste); strVersionSvr gets the server's version.
    ''' </summary>
    Friend Function Leer_Parametros(Optional ByRef strVersionSvr As String = Nothing) As Boolean
        ' The form fields the twin used, as locals.
        Dim cnnBDPdv As New SqlConnection, cmdPdv As New SqlCommand, dapPdv As New SqlDataAdapter, darPdv As SqlDataReader = Nothing
        Dim strPdv As String, bolExiste As Boolean, intI As Integer, strLicZalvirio, strSvrAnv, strVecLic As String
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
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
        Return bolExiste
    End Function
End Module
