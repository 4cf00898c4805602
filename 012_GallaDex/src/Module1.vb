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
    Public modDataViewEys, modDataViewEsEfe, modDataViewCan As New DataView, mdecVtaTot As Decimal ' Reports 15 to 19 (frmPdv_ReportesPos.Rep15.vb), typed as 008's.
    ' The grid claseResizeForm.ResizeGrid resizes: 013's own module global, set here.
    Public Property mGrd As DataGrid
        Get
            Return CmdPdv.Module1.mGrd
        End Get
        Set(value As DataGrid)
            CmdPdv.Module1.mGrd = value
        End Set
    End Property
End Module
