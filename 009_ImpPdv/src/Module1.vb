''' <summary>
''' The module globals 009 uses, declared as 008's Module1 declares them (the till and this print
''' server share their names and meaning; each program has its own copy).
''' </summary>
Module Module1
    ''' <summary>
    ''' Holds the process-wide state that the print form reads and writes: sale fields, flag strings
    ''' such as mVecPdv and mVecPos that are read one position at a time, totals, and the DataViews
    ''' and DataTables bound to the receipt report and its subreports.
    ''' </summary>
    Public mAbr, mAbrNom, mCertificado, mCiuEmp, mCli, mCodBar, mCodBarQ, mCodBarW As String
    Public mColEmp, mCta, mDomEmp, mEmp, mFec, mFecImp, mForNot, mHorImp As String
    Public mImp, mLoc, mMsg1, mMsg1Aut, mMsgCopCli, mMsgDup, mMsgKon, mNomCta As String
    Public mNomEmp, mNomEmpC, mNomEmpCom, mNomEmpL, mNomImpCom, mNomImpNot, mNomSuc, mNomSuc2 As String
    Public mNumNota, mPathPdf, mPer, mPos, mPropInc, mPuntos, mQRCode, mRep As String
    Public mRfcEmp, mServerPos, mSuc, mTitPro, mVecCli, mVecPdv, mVecPos, modImpTxt As String
    Public modSvrSql, modstrBDPdv, modstrcnnBDPdv, mstrEnvCta, mstrFolio As String
    Public mCre, mExhRep, mPtr, mRes, mTel, mTip, mintComp, mintMaxImp As Integer
    Public mintMsgAut, modRep As Integer
    ''' <summary>
    ''' These views start as Nothing; mdavTpo is indexed with mTip - 1 to get the sale type.
    ''' </summary>
    Public mdavTpo, mdavImp, mdavPrg, mdavRef, mdavTip As DataView
    Public mDecDlls, mPorIva, mdecCamDl, mdecIva, mdecPlus, mdecPro, mdecSub, mdecTc As Decimal
    Public mdecTot As Decimal
    Public mdatCodBar, mdatCodBarQ, mdatCodBarW, mdatTcr As DataTable
    Public mdatFecVta As Date
    ''' <summary>
    ''' Unlike those above, these start as empty DataView objects, so they are never Nothing unless
    ''' reassigned.
    ''' </summary>
    Public mdavCdx, modDataView, modDataView2, modDataViewCla, modDataViewCli, modDataViewDsc, modDataViewIva, modDataViewMsg As New DataView
    Public modDataViewPro, modDataViewProSug, modDataViewSalCer, modDataViewSalPun, modDataViewTcr As New DataView
    Public modPswSql As String = "<sql-password>"
    Public modSvrPos As String
    ''' <summary>
    ''' Width and height handed to claseResizeForm when mRes is 1.
    ''' </summary>
    Public mWidht As Integer = 1024
    Public mHeight As Integer = 768
    Public mNomRep, mVendedor, mstrEnv As String
    Public mdecCamMn As Decimal
    Public mBolStaNR As Boolean
End Module
