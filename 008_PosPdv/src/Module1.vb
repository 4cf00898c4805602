''' <summary>
''' Holds the program's shared state as public fields in a VB module, so any code in the project can
''' read or change them without qualifying the name. The state covers database and server names with
''' their connection strings, identity and settings strings, running decimal totals, DataView and
''' DataTable caches, a serial port and printer control characters. The module has no methods, and
''' it enforces no order of calls. Only a few fields get a value here; the rest hold their type's
''' default (Nothing, zero or False) until some code assigns them. Any write is seen by every other
''' reader, because each field exists only once.
''' </summary>
Module Module1
    Public mRes As Integer
    ''' <summary>
    ''' Starts at 1024 by 768. Because the field is shared, changing it affects every reader from
    ''' then on.
    ''' </summary>
    Public mWidht as integer =1024
    Public mHeight As integer =768
    ''' <summary>
    ''' When several names share one As clause, VB gives every name that type, so every name on this
    ''' line is a String. Each starts as Nothing rather than an empty string until assigned.
    ''' </summary>
    Public modstrBDPdv, modstrcnnBDPdvOri, modstrBDCer, modstrBDVip As String
    Public modstrBDRfc, modstrBDSeg, modstrBDCxc, modstrBDOpe, modstrBDWeb As String
    Public modstrcnnBDPdv, modstrcnnBDCer, modstrcnnBDVip, modstrcnnBDRfc, modstrcnnBDSeg, modstrcnnBDCxc, modstrcnnBDOpe, modstrcnnBDWeb, modstrcnnBDCxp, modstrcnnBDCnt As String
    Public modPswSql As String = "<sql-password>"
    Public mSvrCxp, mSvrCnt, modstrBDCxp, mCnxBdCxp, modstrBDCnt, mCnxBdCnt As String
    ''' <summary>
    ''' Starts at 15. It is an ordinary writable field, not a constant, so any code can replace it
    ''' at run time.
    ''' </summary>
    Public intTmr As Integer = 15
    Public mPan, mCerApl, mSalirCta, mSalirOrd, mExhPre, mtipRep, mCtas, mPers, mintComp, mintCerPag, mintPunPag As Integer
    Public mEmp, mNomEmpL, mNomEmpC, mCta, mCta2, mPer, mNot, mPos, mPosOri, mLoc, mAut, mAut2, mstrEnv, mstrEnvCta, mImp, mAbr, mAbr2, mOrd, mPlu, mPosCta As String
    Public mPtr, mPtr2, modRep, mExhRep, mCdx, mintFolio, mintMaxImp, mCre, mModCre, mTel, mModTel, mFir, mBasMan, mSta, mHom, mMuj, mRei, mPtrTrf As Integer
    Public modSvrSql As String
    ''' <summary>
    ''' With As New in a comma list, VB creates a separate DataView for each name, so these views
    ''' never share one instance. Each starts with no table attached until its Table is set.
    ''' </summary>
    Public modDataView, modDataView2, modDataView3, modDataView4, modDataView5 As New DataView
    Public modDataViewTip, modDataViewTipPag, modDataViewForPag, modDataViewCtaPerCan As New DataView
    Public mdavCdx As New DataView
    Public modDataViewMsg, modDataViewDsc, modDataViewCla As New DataView
    Public modDataViewEys, modDataViewPro, modDataViewIva, modDataViewCan, modDataViewAnv, modDataViewCodbar, modDataViewCli As New DataView
    Public modDataViewSalCer, modDataViewSalPun, modDataViewEsEfe, modDataViewPag, modDataViewProSug, modDataViewFir, modDataViewTcr As New DataView
    Public modDataViewCdx As New DataView
    ''' <summary>
    ''' These names have no New, so each stays Nothing until a view is assigned. Calling a member on
    ''' one before that throws a NullReferenceException.
    ''' </summary>
    Public mdavCat, mdavTbt, mdavTab, mdavTip, mdavIva, mdavIeps, mdavImp, mdavPep, mdavEpt, mdavRef, mdavMsg, mdavTpo, mdavPrg, mdavEpu, mdavDoc, mdavEta As DataView

    ''' <summary>
    ''' DataTables declared here are never created, so each is Nothing until a table is assigned to
    ''' it.
    ''' </summary>
    Public mdatProSug As DataTable
    Public mdatCli As DataTable
    Public mdatTcr As DataTable

    Public mdatSalCer As DataTable
    Public mdatSalPun As DataTable

    Public mdatCla As DataTable
    Public mdatCodBar As DataTable
    Public mdatCodBarW As DataTable
    Public mdatCodBarQ As DataTable
    Public mdatCdx As DataTable
    Public mdatDoc As DataTable

    Public mNomEmp, mDomEmp, mColEmp, mCiuEmp, mRfcEmp As String
    Public mNomEmpCom As String
    Public mVecPdv As String
    Public mVecPlu As String
    Public mstrFolio As String
    Public mNomPos, mNomLoc, mNomSuc As String
    Public modImpTxt, mVecPos, mVecEmp, mMsg1, mMsg1Aut, mCaj, mCajSel, mNumPos, mNumLoc As String
    ''' <summary>
    ''' Decimal stores base-10 values exactly, so sums of amounts such as 0.10 + 0.20 come to 0.30
    ''' with no binary rounding drift. All of these start at 0.
    ''' </summary>
    Public mdecTc, mDecDlls, mdecCam, mdecSub, mdecIva, mdecTot, mdecPro, mdecPro929 As Decimal
    Public mdecCamMn, mdecCamDl, mdecTotCta As Decimal
    Public mPre, mdecTotDeb, mdecTotPag, mdecPlus, mdecPluExt, mdecPluAbiCan, mdecPluAbiUni, mdecImp, mdecCobExc, mPorCor, mdecTotCam As Decimal
    Public mSvrSmtp, mCveSmtp, mSegSmtp, mPtoSmtp, mDeEmi, mPswEmi, mAsuEmi, mMsgEmi, mCopia, mPac As String
    Public mUsuario, mPswUsuario As String
    Public mTabPag, mTabIni, mStaEmp, mStaPos As String
    Public mForNot, mSalPer, mSalNot, mNomCta, mAbrNom As String
    ''' <summary>
    ''' These Integer fields start at 0, so code that tests one for a nonzero setting reads "off"
    ''' until it is assigned.
    ''' </summary>
    Public mintBtn, mintMsgAut, mintBtnRes, mUltCta, mPanPre, mComBascula, mModBascula, mImpCons, mMasOpc, mImpNot, mTip, mPosAut, mRemAut As Integer
    Public mOpc, mintMc, mMinImp As Integer
    Public mNomImpNot, mNomImpCom, mMotCanc As String
    Public mTitPro, mModAbi, mPluAbiNom, mPluAbiImpCom, mMsgDup, mMsgCopCli, mVecSup, mPropInc, mMsgKon As String
    Public mPswEmp, mPswIng, mTur, mCodBar, mCodBarW, mCodBarQ, mSku, mUpc, mCli, mNomCli, mVecCli, mNum, mDes As String
    ''' <summary>
    ''' Every Boolean here starts as False until code sets it.
    ''' </summary>
    Public mBolPanPre, mBolStaImp, mbolCanTel, mBolStaNR, mBolCancCta, mbolES, mBolNotAsig, mbolDupCob, mbolDupDeb, mBolDupVel As Boolean
    Public modClaveUsuarioAcceso, modNombreUsuarioAcceso As String
    Public mNomCaj As String
    Public mNomTip As String
    Public mMsg As String
    Public mMsgCam As String
    Public mServerPos As String
    Public mNota, mNumNota, mVen, mNomVen, mCertificado, mSaldo, mPuntos, mFuente As String
    Public mEmp5 As String
    Public mNom5 As String
    Public mCajPro As String
    Public mPtrUltCtaSel As String
    Public mdecTotCob, mdecTotAbi, mdecPagos, mPromCta, mPromPer, mPorHom, mPorMuj As Decimal
    Public mdecVtaTot, mdec91, mdec92, mdec93, mdec94, mdec95, mdec96, mdec97, mdec98, mdec99, mdecTotNota As Decimal
    Public modVersionSoftware As String
    Public modNombreEmpresa As String

    Public mPathPdf, mRep, mImpSvr, mTknCash, mLeyTkn, mDesPlu As String
    Public mNumNotas, mBtnSalir, mBtnImpTod As Integer
    Public mTit, mRepAc, mSec As Integer
    Public mintMin1, mintMin2 As Integer
    Public mPunReq, mCanPes As Integer
    Public mTkt As Integer
    Public mCnxBdCxc As Integer
    Public mCnxBdOpe As Integer
    Public mCnxBdWeb As Integer
    Public mIntNum As Integer
    Public mSoloEnv As Integer
    Public mWeb, mWebOri As Integer

    Public mNumTc, mNomTc, mExpTc, mStaFecVta, mNomRep, mVendedor, mCodSeg As String
    Public mMetCanjPun As String
    Public mMetAcumPun, mAutPdv, mMsgPro, mAlm, mNomAlm As String
    Public mHorImp, mFecImp As String
    Public mdecEntEfe, mdecSalEfe, mdecEfeCob, mdecSiCert, mdecConCert, mdecSfCert, mdecSfPun, mdecProEfe, mdecProTar, mdecProInc As Decimal
    Public mdecProCre, mdecProCer, mdecProCua As Decimal
    Public mdecImpTc, mdecAmtTc, mdecTipTc As Decimal
    ''' <summary>
    ''' An unassigned Date holds Date.MinValue, so code that reads this field first should check for
    ''' that value.
    ''' </summary>
    Public mFecSal As Date
    Public mdecCmsGrl, mdecCms1, mdecCms2, mdecCms3, mdecCmsDsc, mdecSalCert, mdecSalPunt, mdecCort, mdecSalAnt As Decimal
    Public mDisp As Decimal
    Public mdecCmbCub, mdecCms As Decimal

    Public mSuc, mSvrCer, mSvrRec, mSvrRfc, mSvrOpe, mSvrWeb As String
    Public mNumCert, mTarjPun, mProRep, mTipAut, mPro, mNomPro, mNomProL, mMailEmp, mHor1, mHor2, mDesTel, mPluAp, mMsgRep As String
    Public mCnxBdVip, mCnxBdCer, mCnxBdRfc As Integer
    Public mNumCheques, mAct, mCatPlu, mCuarto As Integer
    Public mSelProRep, mSalir, mTabPre, mAsiNomDes, mCtaAut, mTipMsg, mSelEs As Integer
    Public mTotFolCan, mCtaW, mTipCli, mUsa, mEnUnaNota, mSilla, mTiempo, mImpLoc, mintMaxCta, mTrnFe, mtestEnv, mintRed, mNotSep, mNotAud, mStaDlls, mintRsv As Integer
    ''' <summary>
    ''' These Decimal fields also start at 0. A division by one of them before it is assigned throws
    ''' DivideByZeroException.
    ''' </summary>
    Public mdecChe, mdecTotPesos, mdecTotDeclarado, mdecTotCobrado, mLimCta, mMaxEfe, mEfeCaj, mPorIva, mdecImpPag, mdecImpCam As Decimal
    Public mImpFolCan, mPropPorc, mMaxCre, mImpW As Decimal
    Public mPs1, mPs2, mPs3, mPs4, mPs5, mSvrCxc, mNumAlm, mTerBan, mCodAut, mNomBco, mCodBco, mNumTarj As String
    Public mPlu94199, mNom94199, mVecEmpPos, mSvrPos, mMsgFolCan, mPropDes, mEmpleado, mCorteEmp, mNomPlu, mFec As String
    Public mHorario, mLic, mCar, mAbo, mEmail, mGpo, mNomGpo As String
    Public mbolSalEmp, mBolAutTabPre, mbolTarj, mbolCobNotSep, mStaCtaAut, mbolDemBco, mbolCredBco, mBolHd As Boolean
    Public mNeg_Leyend1, mDirCom_Leyend2, mDirCom2_Leyend3, mNeg_Id, mTer_id, mFec_Host, mLab_label As String
    Public mCre_aprnam, mArqc_arqc, mintTerId, mAid_aid, mSeg, mComNor, mTerInt As String
    Public modstrcnnBDAnv, mQRCode, mCtaUso, mLicCer, mLicPun, mPluProInc, mVecAut, mEmpHd, mPropPos, mNip As String

    ''' <summary>
    ''' This field also starts at Date.MinValue until assigned.
    ''' </summary>
    Public mdatFecVta As Date
    Public mdecVtaUltDia, mdecVtaUltSem, mdecVtaUltMes, mdecVtaUltAno As Decimal
    Public mintFol, mintCtaCanc, mintCtaCort, mintNot, mintNotSep, mintPluSepNot, mintCancCta, mintCancPlu, mintTransfCta As Integer
    Public mintTransfPlu, mintFolMod, mPdf, mintCtaAbi As Integer
    Public mstrFolIni, mstrFolFin As String
    Public mTabIvaG, mPerNot, mstrMin As String
    Public mEmpAm, mNomEmpAm, mNomTarj, mNomCxc, mNomSuc2 As String
    Public mVtaTot, mdecCortDesc, mdecCanc, mdecTransf, mdecPorProp, mdecProEje, mdecAnticip, mDsc1, mDsc2, mDsc3, mDsc4, mDsc5, mdecIvaT As Decimal
    Public mintEntEfe, mintSalEfe, mintAntici, mintVtaCer, mOpcAm, mintX, mintY As Integer
    Public mstaImp, mOpcImpAm, mTktCli, mAudTie As Integer

    Public mCnx, mintKio, mintNumKio, mintVoid As Integer
    Public mTc, mPswKio, mDesPluKio, mImgX, mModX, mTxtX, mstrNoExh, mstrPluX As String
    Public mTiePrm As String
    Public mCveCli, mPluK, mNomLK, mNumSku, mVecVerCxc, mInstLoc, mLicZalvirio As String
    Public mPrm As String
    Public mdecVtaCer, mdecCob, mdecPre1, mdecTotVta, mPorDsc, mdecOtrPag, mdecSalVenc, mdecPorVenc, mdecDiasCred, mdecIeps, mdecProX, mdecImpDsc As Decimal
    Public mNegBlaX, mNorNegX, mTamLetX, mKio, mCan, mGte, mSel, mPoint, mCud, mStaDes, mintDiasCred, mTipCon, mAdmMes, mTrf, mCorteGte, mintRes As Integer
    Public mExisteBotPer, mBolHuella, mBolVen, mBolBanda, mEtiSku, mBolCobNS, mBolCedis, mTarj, mBolDlls, mbolImp, mbolMsgImp As Boolean
    Public mdatFecSel As Date
    Public modStaCnx As String
    Public mdecTarDeb, mdecTarCre As Decimal

    ''' <summary>
    ''' Color is a structure, so this field starts as Color.Empty rather than Nothing.
    ''' </summary>
    Public mColor As Color

    Public strTipo As String
    Public strActividad As String
    ''' <summary>
    ''' The port name is kept as text and the baud rate as an Integer. Nothing on these lines links
    ''' them to the serial port object below.
    ''' </summary>
    Public port As String
    Public bauds As Integer
    Public count As Integer

    Public mAlto, mAncho As Integer
    ''' <summary>
    ''' This field holds only a reference and creates no grid. It stays Nothing until a grid is
    ''' assigned, and then it points at that same control object.
    ''' </summary>
    Public mGrdView As DataGridView

    Public mbolTieAir, mbolCerTieAir, mPropEfe As Boolean
    Public mintTieAir, mKont As Integer
    Public mPluPagTieAir, mPluTieAir, mTelTieAir, mRefTieAir As String

    ''' <summary>
    ''' VB array bounds give the upper index, so this array has five slots, 0 through 4, and each
    ''' starts as Nothing.
    ''' </summary>
    Public mMemo(4) As String
    ''' <summary>
    ''' One shared instance is created when the module's fields are first initialized. Every caller
    ''' then uses that same object.
    ''' </summary>
    Public claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' Creating a SerialPort does not open it. Open must be called before reading or writing, and
    ''' until PortName and BaudRate are set they keep their defaults of COM1 and 9600.
    ''' </summary>
    Public mySerialPort As New System.IO.Ports.SerialPort
    ''' <summary>
    ''' Chr(27) is the ASCII ESC control character, matching the field's name. Storing it as a
    ''' one-character string lets it be joined directly onto text.
    ''' </summary>
    Public ESC As String = Chr(27)
    ''' <summary>
    ''' Chr(29) is the character with hex code 1D, which matches the field's name.
    ''' </summary>
    Public h1D As String = Chr(29)

    ''' <summary>
    ''' Starts at 160 and, like intTmr, can be changed at run time by any code.
    ''' </summary>
    Public mTimeOut As Integer = 160
End Module
