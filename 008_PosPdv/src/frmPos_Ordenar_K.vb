' Declares the designer-managed half of a Windows Form: the buttons, labels, group boxes, panel,
' timer and grid-column objects whose events the form handles, plus a large set of form-level
' fields that its methods share. Every field lives as long as the form instance, so a value left
' by one event handler is what the next handler reads, and nothing resets it unless a method does
' so. Database access is laid out as SqlDataReader fields, most declared beside a String field
' with the same suffix. Most fields start at their type defaults (Nothing, 0, False, 0D), a few
' Booleans are set here, and two helper objects are constructed with the form.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports System.IO.Ports
Imports com.google
Imports System.Security.Cryptography
Imports PosPdv.FuncBacula

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class bind to these controls with Handles clauses; assigning
    ''' a different control to one of these fields unhooks those handlers from the old control and
    ''' hooks them to the new one.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The numbered btn fields run from btn01 to btn41 but skip btn10, btn19, btn20, btn22, btn23
    ''' and btn32, and declaration order has no effect, so anything that composes a name from a
    ''' number must allow for those gaps.
    ''' </summary>
    Friend WithEvents btn17 As System.Windows.Forms.Button
    Friend WithEvents btn16 As System.Windows.Forms.Button
    Friend WithEvents btn15 As System.Windows.Forms.Button
    Friend WithEvents btn21 As System.Windows.Forms.Button
    Friend WithEvents btn11 As System.Windows.Forms.Button
    Friend WithEvents btn01 As System.Windows.Forms.Button
    Friend WithEvents btn12 As System.Windows.Forms.Button
    Friend WithEvents btn41 As System.Windows.Forms.Button
    Friend WithEvents btn31 As System.Windows.Forms.Button
    Friend WithEvents btn14 As System.Windows.Forms.Button
    Friend WithEvents btn13 As System.Windows.Forms.Button
    Friend WithEvents lblHora As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick through the message loop on the UI thread, so its handler
    ''' can update labels such as lblHora and lblFecha directly; it fires only while Enabled is True
    ''' and the form is pumping messages.
    ''' </summary>
    Friend WithEvents tmrHora As System.Windows.Forms.Timer
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents lblNom As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnTabIni As System.Windows.Forms.Button
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnBorCan As System.Windows.Forms.Button
    Friend WithEvents btnTotal As System.Windows.Forms.Button
    Friend WithEvents btnDer As System.Windows.Forms.Button
    Friend WithEvents btnIzq As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEnviar As System.Windows.Forms.Button
    Friend WithEvents btnEfectivo As System.Windows.Forms.Button
    Friend WithEvents btnOcuTab As System.Windows.Forms.Button
    Friend WithEvents btn08 As System.Windows.Forms.Button
    Friend WithEvents btn07 As System.Windows.Forms.Button
    Friend WithEvents btn06 As System.Windows.Forms.Button
    Friend WithEvents btn05 As System.Windows.Forms.Button
    Friend WithEvents btn04 As System.Windows.Forms.Button
    Friend WithEvents btn03 As System.Windows.Forms.Button
    Friend WithEvents btn02 As System.Windows.Forms.Button
    Friend WithEvents btn18 As System.Windows.Forms.Button
    ''' <summary>
    ''' Boton0 through Boton9 are ten separate fields with no array behind them, so code that treats
    ''' them as a set has to name each one or reach them through their container.
    ''' </summary>
    Friend WithEvents Boton0 As System.Windows.Forms.Button
    Friend WithEvents btn09 As System.Windows.Forms.Button
    Friend WithEvents Boton8 As System.Windows.Forms.Button
    Friend WithEvents Boton7 As System.Windows.Forms.Button
    Friend WithEvents Boton6 As System.Windows.Forms.Button
    Friend WithEvents Boton5 As System.Windows.Forms.Button
    Friend WithEvents Boton4 As System.Windows.Forms.Button
    Friend WithEvents Boton3 As System.Windows.Forms.Button
    Friend WithEvents Boton2 As System.Windows.Forms.Button
    Friend WithEvents Boton1 As System.Windows.Forms.Button
    Friend WithEvents Boton9 As System.Windows.Forms.Button
    Friend WithEvents btn40 As System.Windows.Forms.Button
    Friend WithEvents btn39 As System.Windows.Forms.Button
    Friend WithEvents btn38 As System.Windows.Forms.Button
    Friend WithEvents btn37 As System.Windows.Forms.Button
    Friend WithEvents btn36 As System.Windows.Forms.Button
    Friend WithEvents btn35 As System.Windows.Forms.Button
    Friend WithEvents btn34 As System.Windows.Forms.Button
    Friend WithEvents btn33 As System.Windows.Forms.Button
    Friend WithEvents btn30 As System.Windows.Forms.Button
    Friend WithEvents btn29 As System.Windows.Forms.Button
    Friend WithEvents btn28 As System.Windows.Forms.Button
    Friend WithEvents btn27 As System.Windows.Forms.Button
    Friend WithEvents btn26 As System.Windows.Forms.Button
    Friend WithEvents btn25 As System.Windows.Forms.Button
    Friend WithEvents btn24 As System.Windows.Forms.Button
    ''' <summary>
    ''' A DataGridViewTextBoxColumn can belong to only one DataGridView at a time; adding one of
    ''' these columns to a second grid throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents NegBla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NorNeg As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TamLet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnContinuar As System.Windows.Forms.Button
    Friend WithEvents btnConfirmar As System.Windows.Forms.Button
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label

    'variables generales
    Dim strCve, strPan As String
    ''' <summary>
    ''' At class level Dim means Private, so intI and int2 are shared by every method of the form; a
    ''' method that calls another method using the same counter will see it changed on return.
    ''' </summary>
    Dim intI As Integer
    Dim int2 As Integer
    ''' <summary>
    ''' In VB.NET a single As clause types every name in the list, so all thirteen of these are
    ''' Integer and start at 0.
    ''' </summary>
    Dim intBtn, intTam, intD, intDw, intPSup, intDia, intNota, intTabPre, intImp, intA, intII, intDiaEp, intF As Integer
    ''' <summary>
    ''' Both rows are Nothing until a method assigns them, and reading a column through Nothing
    ''' throws NullReferenceException.
    ''' </summary>
    Dim dr1, dr3 As DataRow
    'variables para el dataadapter
    ''' <summary>
    ''' A SqlConnection carries only one open SqlDataReader at a time unless MARS is enabled in its
    ''' connection string, and every reader here is a field that outlives the method using it. A
    ''' reader left open blocks every later command on the same connection until it is closed, so
    ''' work that must overlap needs a connection of its own.
    ''' </summary>
    Dim darCer As SqlDataReader
    ''' <summary>
    ''' Each reader field is Nothing until assigned; calling Read or Close on it while it is Nothing
    ''' throws NullReferenceException, so a method reusing a reader that another method opened must
    ''' check it first.
    ''' </summary>
    Dim strCer As String
    '
    Dim darPag As SqlDataReader
    ''' <summary>
    ''' Assigning a new reader to one of these fields does not close the reader it held; the old one
    ''' stays open until it is closed or collected, which keeps the connection busy as the summary
    ''' above describes.
    ''' </summary>
    Dim strPag As String
    '
    Dim darFol As SqlDataReader
    Dim strFol As String
    Dim strInv As String
    '
    Dim strSum As String
    Dim darSum As SqlDataReader
    '
    Dim darEmp As SqlDataReader
    Dim strEmpX As String
    '
    Dim darCtaV As SqlDataReader
    Dim strCtaV As String
    '
    Dim darCdxC As SqlDataReader
    Dim strCdxC As String
    '
    Dim darImp As SqlDataReader
    Dim strImp As String
    '
    Dim darPep As SqlDataReader
    Dim strPep As String
    '
    Dim darIva As SqlDataReader
    Dim strIva As String
    '
    Dim darIva2 As SqlDataReader
    Dim strIva2 As String
    '
    Dim darIvas As SqlDataReader
    Dim strIvas As String
    '
    Dim darPun As SqlDataReader
    Dim strPun As String
    '
    Dim darSku As SqlDataReader
    Dim strSku As String
    '
    Dim darCli As SqlDataReader
    Dim strCli As String
    '
    Dim strEmp6 As String
    '
    Dim strCon As String
    '
    Dim darFir As SqlDataReader
    Dim strFir As String
    '
    Dim darUno As SqlDataReader
    Dim strUno As String
    '
    Dim darCodBar As SqlDataReader
    Dim strCodBar As String
    '
    Dim darPlu As SqlDataReader
    Dim strPlu As String
    '
    '
    Dim darRef As SqlDataReader
    Dim strRef As String
    '
    Dim darTab As SqlDataReader
    Dim strTab As String
    '
    Dim darTbt As SqlDataReader
    Dim strTbt As String
    '
    Dim darCdx As SqlDataReader
    Dim strCdx As String
    '
    Dim darCdxT As SqlDataReader
    Dim strCdxT As String
    '
    Dim darCdxO As SqlDataReader
    Dim strCdxO As String
    '
    Dim darCdxT2 As SqlDataReader
    Dim strCdxT2 As String
    '
    Dim darCdx2 As SqlDataReader
    Dim strCdx2 As String
    '
    Dim darCdx3 As SqlDataReader
    Dim strCdx3 As String
    '
    Dim darCdxN As SqlDataReader
    Dim strCdxN As String
    '
    Dim darNot As SqlDataReader
    ''' <summary>
    ''' darNot, darTip and darMsg are three independent readers; on one connection without MARS only
    ''' one of them can be open at a time.
    ''' </summary>
    Dim strNot As String
    Dim darTip As SqlDataReader
    Dim strTip As String
    Dim darMsg As SqlDataReader
    Dim strMsg As String
    '
    Dim darDsc As SqlDataReader
    Dim strDsc As String
    '
    Dim darIns As SqlDataReader
    Dim strIns As String
    '
    Dim darPro As SqlDataReader
    Dim strPro As String
    '
    Dim darCta As SqlDataReader
    Dim strCta As String
    '
    Dim darMpa As SqlDataReader
    Dim strMpa As String
    '
    Dim darTkn As SqlDataReader
    Dim strTkn As String
    '
    Dim strTpo As String
    Dim darBas As SqlDataReader
    Dim strBas As String
    '
    Private strDatos As String
    ''' <summary>
    ''' Private here behaves the same as Dim on the fields above; both limit access to this class.
    ''' </summary>
    Private darDatos As SqlDataReader
    '
    '

    Private strPanX As String
    Private strTabX As String
    Private strBtnX As String
    Private strPluX As String
    Private strImgX As String
    Private strTxtX As String
    Private strCveTab As String
    Private strCveNot As String
    Private strCveBtn As String
    Private strHor As String
    Private strFechaG As String
    Private strGteCX As String
    Private strHorCX As String
    Private strPago As String
    Private strUni As String
    Private strHorX As String
    Private strMeaX As String
    Private strDls As String
    Private strModX As String
    Private strImpX As String
    Private strStaX As String
    ''' <summary>
    ''' These three Integers share their suffixes with the columns NegBla, NorNeg and TamLet, but
    ''' nothing in the declarations links them; a second trio without the X appears at the end of
    ''' the class.
    ''' </summary>
    Private intNegBlaX As Integer
    Private intNorNegX As Integer
    Private intTamLetX As Integer
    ''' <summary>
    ''' intPtrX and intPtr are distinct fields, as are intInv and the String strInv; each starts at
    ''' its own default.
    ''' </summary>
    Dim intPtrX, intCR, intFolio, intTem, intReo, intS, intK, intJ, intPtr, intInv As Integer
    Dim intSc As Integer
    Private bolNvoCdx As Boolean
    ''' <summary>
    ''' All of these flags start False, so any check on them before a method sets them takes the
    ''' False branch.
    ''' </summary>
    Private bolExiste, bolPago, bolTotal, bolNvoReg, bolExisteCert, bolCta As Boolean
    Private strNomLX As String
    Private strPosX As String
    Private strLocX As String
    Private strMeoX As String
    Private strNomCX As String
    Private strNotX As String
    Private strCan As String
    Private strVodX As String
    Private strStaEnvX As String
    Private strEmp As String
    Private strTabAltX As String
    ''' <summary>
    ''' Decimal arithmetic is exact in base ten, so 0.1D + 0.2D gives exactly 0.3D; an out-of-range
    ''' result throws OverflowException instead of wrapping.
    ''' </summary>
    Private decCanX, decUniX, decExtX As Decimal
    Private decTot As Decimal
    Private decSubX, decIvaX, decTotPag, decPag, decTotCta, decTotDeb, decTotCam As Decimal
    Private decPre1, decPre2, decPre3, decPre4, decPre5, decPre6, decPre7 As Decimal
    Private decTotTot As Decimal
    Private decPre8, decPre9 As Decimal
    Private decDlsX As Decimal
    Private decCan As Decimal
    Private decPorDsc As Decimal
    Private decTotDsc, decDsc As Decimal
    Private decProp As Decimal
    Private decTotPro As Decimal
    Private decPro929, decBono As Decimal
    Private decPorTab As Decimal
    Private strCanX As String
    Private strUniX As String
    Private strExtX As String
    Private strImpAntX As String
    Private strEnvCta As String
    Private strEnvImp As String
    Private strBoton As String
    Private strMotCancX As String
    Private strVodXA As String
    Private strStaMod As String
    Private strPluXA As String
    Private strReoX As String
    Private strTot As String
    Private strPor As String
    Private strDes As String
    Private strNomL As String
    Dim strDw As String
    Private strTabEp, strNumVen, strNomVen As String
    ''' <summary>
    ''' With no As clause this field is typed Object, so whatever is assigned is stored as is and
    ''' any use of it is late-bound.
    ''' </summary>
    Private Respuesta
    Private strPluS As String
    ''' <summary>
    ''' Although its prefix suggests a number, this field is a String, so it holds text and any
    ''' arithmetic on it depends on conversion at the point of use.
    ''' </summary>
    Private intCan As String
    Private strCodBarX As String
    Private decExtS As Decimal
    Private decTotClasif, decPor, decProSug, decPorPro As Decimal
    Private decImp As Decimal
    ''' <summary>
    ''' A FileStream keeps its file handle open until it is closed or disposed, and disposing a
    ''' BinaryReader built over it closes that stream as well.
    ''' </summary>
    Private fs As System.IO.FileStream
    Private br As System.IO.BinaryReader
    ''' <summary>
    ''' An Image holds GDI+ resources until it is disposed; replacing the field's value does not
    ''' dispose the previous image.
    ''' </summary>
    Private imgCodBar As Image
    '
    Dim strFoln, strFecn, strCven, strSuma As String
    Dim strLinea1, strLinea2 As String
    Dim strNomTp, strPreTp As String
    Dim intSum, intDig, intSup, intN, intC, intMin, intTabEp, intMax As Integer
    Dim intM, intV As Integer
    Private bolExisteSku As Boolean
    Private bol8895 As Boolean 'saber si es cliente
    Private bol943 As Boolean 'saber si es cliente
    Private bol929 As Boolean 'saber si se va a efectuar el proceso de premios 929
    Private bol94 As Boolean 'activado o desactivado el proceso 94
    Private bolStaCert As Boolean
    Private bolExistePun As Boolean
    Private bolCancPlu As Boolean
    Private bolImpCB As Boolean
    ''' <summary>
    ''' bolRemove is one of the few Booleans that starts True, so code that tests it before any
    ''' method has cleared it takes the True branch.
    ''' </summary>
    Private bolRemove As Boolean = True
    Private bolEmail As Boolean
    Private strVecSku, strTabIva, strCveAlt, strCveSku, strImp2 As String
    Dim decCanEp1, decCanEp2, decCanEp3, decPreEp1, decPreEp2, decPreEp3, decPun, decImpP, decPre, decPre912 As Decimal 'variables para casustica de kits ep
    Dim strNomCli, strCpCli, strCveEp, strNomTip As String
    ''' <summary>
    ''' An unassigned Date field holds Date.MinValue, not the current time, so code that reads it
    ''' before assignment works with that minimum value.
    ''' </summary>
    Private datFec As Date
    Dim decSub, decIva, decCre, decCam, decPro, decProAnt, decPagCer, decCar, decAbo As Decimal
    Dim decTotCor, decImpDisp, dec91, dec92, dec93, dec94, dec95, dec96, dec97, dec98, dec99 As Decimal
    Dim decPunUtil, decPunDisp, decPunPorAcu, decPunAcum, decPuntos, decCanPun, decPunCal As Decimal
    Dim decCtaPun, decIepsCalc As Decimal
    'Declaración de variables 09072012
    Dim strSvrPos As String
    Dim returndata As String
    ''' <summary>
    ''' The EncDecMD5 instance is created once when the form is constructed and is then shared by
    ''' every method of the form.
    ''' </summary>
    Dim FuncCls As New EncDecMD5
    ''' <summary>
    ''' bolCnx starts True, unlike most flags here, and stays True until some method sets it False.
    ''' </summary>
    Dim bolCnx As Boolean = True
    Dim bolExisteCta As Boolean
    ''' <summary>
    ''' Setting False here only restates the Boolean default.
    ''' </summary>
    Dim bolImpCmd As Boolean = False
    ''' <summary>
    ''' Each of these flags starts False and is shared across the form's handlers, so a value set
    ''' during one operation carries into the next until a method resets it.
    ''' </summary>
    Dim bolTodCat, bolPlu888, bolCmbMac, bolCmbMacAut, bolCmb, bolPluOrd, bolPlusSinEnviar, bolNoImpCodBar, bolCmbCub, bolCmbCubPro, bolBascula, bolRes, bolTabPre, bolMacPluMod As Boolean
    Private bolInter, bolSsl, bolStaProp, bolMacPaq As Boolean
    Dim bolDiaSem As Boolean
    Dim bolExhCta As Boolean
    Private strStaAct, strStaAbi, strAut, strLoc, strPtr, strPtrOri, strPeso, strNomLX887, strNomLX888, strNumCert, strTabCmb1, strTabCmb2, strTabCmb3, strTabCmb4 As String
    Private strStaEnv, strVecPlu, strStaCort As String
    Private strTarjPun, strDesCc As String
    Private intDiaX, intCmb, intSend, intSta97, intStaEs, intCom, intCertPago, intPunPago, intKont, intQ As Integer
    Private intMac, intCat, intE, intPs1, intPs2, intPs3, intPs4, intPs5, intPriVez, intTipImp As Integer
    Dim intCC, intEp, intT As Integer
    Dim intExhTxt As Integer
    Private strVecExh, strVecTip, strCatCli As String
    Dim strNumTc, strNomCmdEle, strNomLXant, strCveSkuOri, strImpY, strCmbDes As String
    Dim strCdxStaAbi As String
    Dim intBtnX, intTkn, intCanTkn, intP, intFolTkt, intCon, intNum, intTipEs, intSsl, intCanCc As Integer
    Dim strTrn, strPtrCdx, strNomMod, strTab1, strTab2, strTabCmb, strImpT, strImpT2, strPluT, strModT, strFecBor, strHorG, strPluSup As String
    Dim bolExisteTkn, bolNotSep, bolMod, bolStaEnv, bolCamTab, bolExistePlu, bolDlls, bolExi, bolStaCmb, bolVodCmb As Boolean
    'Variables Para la Serie 1
    Dim decImpTkn, decSubTot, decTotIva As Decimal
    Dim decTem, decImpCon As Decimal
    Dim decProp929, decPropTar As Decimal
    ''' <summary>
    ''' Color is a structure, so this field never holds Nothing; unassigned, it equals Color.Empty,
    ''' whose IsEmpty property returns True.
    ''' </summary>
    Dim strColor As Color
    Dim decSubCalc, decIvaCalc, decDscCalc, decTotSubCalc, decTotIvaCalc, decTotDscCalc, decTotSinEnv As Decimal
    Private strPosPep, strDiaPep, strHr1Pep, strHr2Pep As String
    Private strTkt, strVecEmpAnt, strStaRep, strNumRep, strImpTip As String
    Private strSonNvo, strSonRec As String
    Private strFil, strImg As String
    Dim datFecCon As Date
    ''' <summary>
    ''' The claseResizeForm instance is created with the form and lives as long as the form does.
    ''' </summary>
    Dim claResize As New claseResizeForm
    Dim intBtnT, intPan, intLet, intZ As Integer
    Dim strTxt, strAdj, strFolio, strFolio2 As String
    Dim decSub62, decIva62 As Decimal
    Dim strTipCA, strNat As String
    Dim intCanXX, intJJ As Integer
    Dim strPF, strNomCta, strDesTel As String
    Dim strTel As String
    'Variables declaradas 18/01/2016
    Dim strMsgDlls, strTipCam As String
    'Variables declaradas 26/06/2017
    Dim strPathReps As String
    Dim strRepPos As String
    Dim strRep As String
    Dim strNotAnt, strNotaX As String
    Dim strCveIns, strFilEnt, strFilSal As String
    ''' <summary>
    ''' These six Decimals start at 0D; a sum built from them without first assigning each one
    ''' simply counts the unassigned ones as zero.
    ''' </summary>
    Dim decIni, decEnt, decSal, decVta, decExi, decDifMac As Decimal
    Dim strImpOri, strVecCmdOri, strVecCmd, strCvePlu, strCvePos, strPosPlu As String
    Dim intCrc, intKrc, intIm, intRes, intAlert, intMaxCub, intPluCub, intCanCmbCub As Integer
    Dim intIn, intCmbCub, intX As Integer
    Dim strEmail1, strVecRep, strPath1, strPath2, strMensaje, strNumEmp, strVecEmp, strRepAnt, strPtrA, strPlu929, strPluPro, strPluPro2, strPluPro3, strPromo, strHorNow As String
    Dim intRep, intMaxRep, intAl, intCanX, intCanTot, intKe, intKv As Integer
    Dim bolCmbCubFin, bolPluAgotado, bolExcCubPro, bolPlu929, bolErrCdx As Boolean
    Dim decPagPP, decProPP, decImpAnt, decMaxPagDls As Decimal
    Dim strSegPP, strImporte, strUltTab, strSub, strTelCli, strMsgLog, strMsgString, strTarjPunOri, strArchBita As String
    Dim strPluY As String
    Dim bolAutPinPad, bolPro50, bolCrea929, bolCob, bolCan929 As Boolean
    Dim decPreX, decPorcPro, decPorcProOri, decImpA, decSubg, decPorIva As Decimal
    Dim intPreX As Integer
    Dim intPre As Integer
    Dim intPreIni As Integer
    Dim intMaxCubX As Integer
    Dim intMod As Integer
    Dim intUlt As Integer
    Dim intCE As Integer
    Dim intR As Integer
    Dim intRegCmd As Integer
    ''' <summary>
    ''' intStw1, intStw2 and intStw3 are separate from the single intStw declared further down, so
    ''' setting one leaves the others unchanged.
    ''' </summary>
    Dim intStw1, intStw2, intStw3, intTot As Integer
    Dim decBru, decSub2, decDsc2, decUni, decUniNet, decUniSiv, decDscUni, decPorcIva As Decimal
    Private strCveSatDes, strUniSatDes, strStaSku, strSkuX, strNol, strFolCta As String
    Dim strFecOG, strRcd, strCarX, strCveSat, strUniSat, strMetPag, strCtax, strIvaInc, strfecG, strMp, sPtr As String
    Private decNet, decUni2, decTc, decEfeNet, decRes, decPagPun, decDscCalcCta As Decimal
    Private intEfe As Integer
    Dim bolExisteFol, bolSku, bolPag As Boolean
    ''' <summary>
    ''' VB names are case-insensitive, so a local variable with any of these names, spelled in any
    ''' case, hides the field within that method; intTamLet is also distinct from both intTamLetX
    ''' and the TamLet column.
    ''' </summary>
    Dim intTamLet, intNorNeg, intNegBla, intTab, intKio, intStatus, intNumAlert As Integer
    Dim intStw As Integer
    Private strLinea, strForma, strKio As String
End Class
