' Compares the current point-of-sale parameters against a snapshot held in fields whose names end
' in Seg, and writes each difference it checks as text for a change log. Asignar_VecSeg clears
' strMsg and bolCamSeg, then runs one test per parameter in a fixed order. Each test that finds a
' difference appends a space, a label, a colon and the new value to strMsg, and sets bolCamSeg.
' The snapshot must be captured before any edits, and this routine must run after the edited
' values reach the form fields and Module1; otherwise each test compares a value with itself and
' reports nothing. The later block walks Module1.mVecPdv against strVecSeg by position, treating
' each character, or pair of characters, as a separate setting.
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Template
Imports DPFP.Verification
Imports System.Security.Cryptography
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the change text from scratch on each call and leaves the outcome in strMsg and
    ''' bolCamSeg. Example: suppose only the exchange rate moved from 17.2 to 17.5 and the closing
    ''' hour from 22:00 to 23:00. Then strMsg ends as " TipoDeCambio:17.5000 HoraDeCierre:23:00",
    ''' with a leading space, and bolCamSeg is True. When nothing differs, strMsg stays empty and
    ''' bolCamSeg stays False.
    ''' </summary>
    Private Sub Asignar_VecSeg()
        ' Both results are reset first so a repeated call never carries text or the flag over from
        ' an earlier comparison; every later line only appends or sets True.
        bolCamSeg = False
        strMsg = ""
        ' In a single-line If, every colon-separated statement after Then belongs to the
        ' condition, so bolCamSeg becomes True only when this test finds a change. The logged
        ' value is the new one with four decimals: 17.5 becomes 17.5000, and 1234.5 becomes
        ' 1234.5000 because the # placeholders never drop whole digits.
        If decTcSeg <> Module1.mdecTc Then strMsg = strMsg & " TipoDeCambio:" & Format(Module1.mdecTc, "##0.0000").ToString : bolCamSeg = True
        ' The account number is left-padded with zeros to six characters: 42 has length 2, so
        ' StrDup adds four zeros and the log shows 000042. This relies on the value having at most
        ' six digits, since a seven-digit value gives StrDup a negative count, which it rejects
        ' with an ArgumentException.
        If intCtaAutSeg <> intCtaAut Then strMsg = strMsg & " CuentaAutomática:" & StrDup(6 - Len(intCtaAut.ToString), "0") & intCtaAut.ToString : bolCamSeg = True
        ' Unlike its neighbours, the closing hour is read straight from the text box, so the
        ' control's text at call time, not a stored field, is what gets compared and logged.
        If strHorCieSeg <> txtHorCie.Text Then strMsg = strMsg & " HoraDeCierre:" & txtHorCie.Text : bolCamSeg = True
        ' Two decimals are shown, so 15 logs as 15.00. A change below that precision, such as
        ' 15.001 against 15.000, is still detected but logs as the same-looking 15.00.
        If decCobExcSeg <> decCobExc Then strMsg = strMsg & " CobroExcesivo:" & Format(decCobExc, "##0.00").ToString : bolCamSeg = True
        ' The Date comparison includes the time of day, but only the short date is written. Two
        ' values on the same day with different times therefore count as a change yet log a date
        ' that looks unchanged. The written format follows the current culture.
        If datFecVtaSeg <> datFecVta Then strMsg = strMsg & " FecVta:" & datFecVta.ToShortDateString : bolCamSeg = True
        If decPorIvaSeg <> decPorIva Then strMsg = strMsg & " Porc Iva:" & Format(decPorIva, "##0.00").ToString : bolCamSeg = True
        ' The "##0" format prints the number with no decimals and no padding, so 5 logs as 5 and
        ' 1200 as 1200.
        If intTktSeg <> Module1.mTkt Then strMsg = strMsg & " MaxTktCons:" & Format(Module1.mTkt, "##0").ToString : bolCamSeg = True
        ' Same six-digit zero padding as the account number: 315 logs as 000315, and the same
        ' limit of six digits applies.
        If intFolSatSeg <> intFolSat Then strMsg = strMsg & " FolioSat:" & StrDup(6 - Len(intFolSat.ToString), "0") & intFolSat.ToString : bolCamSeg = True
        ' The supercategory setting is compared and logged as one whole string, not position by
        ' position like the vector further down.
        If strVecSupSeg <> strVecSup Then strMsg = strMsg & " ClasificaciónSupercategoria:" & strVecSup : bolCamSeg = True

        ' From here most current values come from Module1 rather than from this form's fields, so
        ' they reflect whatever Module1 holds when the routine runs.
        If strImpSvrSeg <> Module1.mImpSvr Then strMsg = strMsg & " ImpresoraServidor:" & Module1.mImpSvr : bolCamSeg = True
        ' The two monthly minute values are appended as they are, with no format applied, relying
        ' on the & operator's conversion to text.
        If strAdmMin1Seg <> Module1.mintMin1 Then strMsg = strMsg & " MinutosAdmMes1:" & Module1.mintMin1 : bolCamSeg = True
        If strAdmMin2Seg <> Module1.mintMin2 Then strMsg = strMsg & " MinutosAdmMes2:" & Module1.mintMin2 : bolCamSeg = True
        ' Both commission figures use two decimals, for example 5 as 5.00.
        If decCmsGrlSeg <> decCmsGrl Then strMsg = strMsg & " Comisión:" & Format(decCmsGrl, "##0.00").ToString : bolCamSeg = True
        If decCmsDscSeg <> decCmsDsc Then strMsg = strMsg & " Comisión TC:" & Format(decCmsDsc, "##0.00").ToString : bolCamSeg = True
        ' Branch and code values are compared and logged verbatim, without formatting.
        If strNumSucSeg <> Module1.mSuc Then strMsg = strMsg & " Sucursal:" & Module1.mSuc : bolCamSeg = True
        If strCodSegSeg <> Module1.mCodSeg Then strMsg = strMsg & " CódigoDeSeguridad:" & Module1.mCodSeg : bolCamSeg = True
        If intPunReqSeg <> Module1.mPunReq Then strMsg = strMsg & " PuntosRequeridos:" & Format(Module1.mPunReq, "##0").ToString : bolCamSeg = True
        If strMetCanjPunSeg <> Module1.mMetCanjPun Then strMsg = strMsg & " MétodoCanjearPuntos:" & Module1.mMetCanjPun : bolCamSeg = True
        If strMetAcumPunSeg <> Module1.mMetAcumPun Then strMsg = strMsg & " MétodoAcumularPuntos:" & Module1.mMetAcumPun : bolCamSeg = True
        ' When these hour values are strings, VB's <> treats Nothing and an empty string as equal,
        ' so moving between an unset value and an empty one is not reported.
        If strHor1Seg <> Module1.mHor1 Then strMsg = strMsg & " HoraIni:" & Module1.mHor1 : bolCamSeg = True
        If strHor2Seg <> Module1.mHor2 Then strMsg = strMsg & " HoraFin:" & Module1.mHor2 : bolCamSeg = True
        If strFueSeg <> Module1.mFuente Then strMsg = strMsg & " Fuente:" & Module1.mFuente : bolCamSeg = True
        If strPs1Seg <> Module1.mPs1 Then strMsg = strMsg & " PropSug1:" & Module1.mPs1 : bolCamSeg = True
        If strPs2Seg <> Module1.mPs2 Then strMsg = strMsg & " PropSug2:" & Module1.mPs2 : bolCamSeg = True
        If strPs3Seg <> Module1.mPs3 Then strMsg = strMsg & " PropSug3:" & Module1.mPs3 : bolCamSeg = True
        If strPs4Seg <> Module1.mPs4 Then strMsg = strMsg & " PropSug4:" & Module1.mPs4 : bolCamSeg = True
        If strPs5Seg <> Module1.mPs5 Then strMsg = strMsg & " PropSug5:" & Module1.mPs5 : bolCamSeg = True
        ' The discount text is logged raw, while its companion percentage on the next line gets
        ' two decimals.
        If strPropDesSeg <> Module1.mPropDes Then strMsg = strMsg & " PropDescMsro:" & Module1.mPropDes : bolCamSeg = True
        If decPropPorcSeg <> Module1.mPropPorc Then strMsg = strMsg & " PropPorcMsro:" & Format(Module1.mPropPorc, "##0.00").ToString : bolCamSeg = True
        ' Backup days use the same plain integer format as the ticket limit, so 7 logs as 7.
        If intDiaBakSeg <> Module1.mDiaBak Then strMsg = strMsg & " DiasRespaldo:" & Format(Module1.mDiaBak, "##0").ToString : bolCamSeg = True
        'Nomina
        If strCarSeg <> strCar Then strMsg = strMsg & " Cargo:" & strCar : bolCamSeg = True
        ' Cargo and Abono, under the Nomina heading, are compared as whole values and logged
        ' verbatim.
        If strAboSeg <> strAbo Then strMsg = strMsg & " Abono:" & strAbo : bolCamSeg = True
        'Vendedores
        If strMinImpSeg <> intMinImp.ToString Then strMsg = strMsg & " MinColorCta:" & intMinImp.ToString : bolCamSeg = True
        ' Pos is the last whole-value test; every test after it compares one slice of the
        ' configuration vector.
        If strPosSeg <> strCvePos Then strMsg = strMsg & " Pos:" & strCvePos : bolCamSeg = True
        ' Mid is 1-based, so position 1 is the first character. Mid returns an empty string when
        ' the start lies past the end. If strVecSeg is shorter than mVecPdv, any position only the
        ' longer one reaches counts as a change and logs its character. Positions past the end of
        ' both compare equal and stay silent.
        If Mid(Module1.mVecPdv, 1, 1) <> Mid(strVecSeg, 1, 1) Then strMsg = strMsg & " cDemo:" & Mid(Module1.mVecPdv, 1, 1) : bolCamSeg = True
        ' Positions 2 and 3 are not compared, so a change in either never reaches strMsg or sets
        ' bolCamSeg.
        If Mid(Module1.mVecPdv, 4, 1) <> Mid(strVecSeg, 4, 1) Then strMsg = strMsg & " cNumeroDeEnvíosPorCuenta:" & Mid(Module1.mVecPdv, 4, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 5, 1) <> Mid(strVecSeg, 5, 1) Then strMsg = strMsg & " cCierreAutomático:" & Mid(Module1.mVecPdv, 5, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 6, 1) <> Mid(strVecSeg, 6, 1) Then strMsg = strMsg & " cNoExhibirVtasSvr:" & Mid(Module1.mVecPdv, 6, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 7, 1) <> Mid(strVecSeg, 7, 1) Then strMsg = strMsg & " cNoActualizarImagen:" & Mid(Module1.mVecPdv, 7, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 8, 1) <> Mid(strVecSeg, 8, 1) Then strMsg = strMsg & " cNoExhibirGrlesEnCreditos:" & Mid(Module1.mVecPdv, 8, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 9, 1) <> Mid(strVecSeg, 9, 1) Then strMsg = strMsg & " cLiberarConcurrencia:" & Mid(Module1.mVecPdv, 9, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 10, 1) <> Mid(strVecSeg, 10, 1) Then strMsg = strMsg & " cCierreManual:" & Mid(Module1.mVecPdv, 10, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 11, 1) <> Mid(strVecSeg, 11, 1) Then strMsg = strMsg & " cExhibirBitacora:" & Mid(Module1.mVecPdv, 11, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 12, 1) <> Mid(strVecSeg, 12, 1) Then strMsg = strMsg & " cNoExhibirNombreAsignadoEnNota:" & Mid(Module1.mVecPdv, 12, 1) : bolCamSeg = True
        ' Positions 13 to 22 hold five two-character slots read with length 2. A change in either
        ' character of a pair logs the whole pair: 03 replacing 01 at positions 13–14 logs
        ' cPropSug1:03.
        If Mid(Module1.mVecPdv, 13, 2) <> Mid(strVecSeg, 13, 2) Then strMsg = strMsg & " cPropSug1:" & Mid(Module1.mVecPdv, 13, 2) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 15, 2) <> Mid(strVecSeg, 15, 2) Then strMsg = strMsg & " cPropSug2:" & Mid(Module1.mVecPdv, 15, 2) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 17, 2) <> Mid(strVecSeg, 17, 2) Then strMsg = strMsg & " cPropSug3:" & Mid(Module1.mVecPdv, 17, 2) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 19, 2) <> Mid(strVecSeg, 19, 2) Then strMsg = strMsg & " cPropSug4:" & Mid(Module1.mVecPdv, 19, 2) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 21, 2) <> Mid(strVecSeg, 21, 2) Then strMsg = strMsg & " cPropSug5:" & Mid(Module1.mVecPdv, 21, 2) : bolCamSeg = True
        ' Single-character flags resume at position 23 and run without gaps up to 59; each test
        ' logs only the new character.
        If Mid(Module1.mVecPdv, 23, 1) <> Mid(strVecSeg, 23, 1) Then strMsg = strMsg & " cNoPagarComisión:" & Mid(Module1.mVecPdv, 23, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 24, 1) <> Mid(strVecSeg, 24, 1) Then strMsg = strMsg & " cBDCer:" & Mid(Module1.mVecPdv, 24, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 25, 1) <> Mid(strVecSeg, 25, 1) Then strMsg = strMsg & " cBDVip:" & Mid(Module1.mVecPdv, 25, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 26, 1) <> Mid(strVecSeg, 26, 1) Then strMsg = strMsg & " cBDRfc:" & Mid(Module1.mVecPdv, 26, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 27, 1) <> Mid(strVecSeg, 27, 1) Then strMsg = strMsg & " cNoImpComandaConsolida:" & Mid(Module1.mVecPdv, 27, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 28, 1) <> Mid(strVecSeg, 28, 1) Then strMsg = strMsg & " cPromotorRepartidor:" & Mid(Module1.mVecPdv, 28, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 29, 1) <> Mid(strVecSeg, 29, 1) Then strMsg = strMsg & " cCrearBKenCierre:" & Mid(Module1.mVecPdv, 29, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 30, 1) <> Mid(strVecSeg, 30, 1) Then strMsg = strMsg & " cNoCierreSiHayCtaAbi:" & Mid(Module1.mVecPdv, 30, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 31, 1) <> Mid(strVecSeg, 31, 1) Then strMsg = strMsg & " cPagarBonoEnVezDe%Cms:" & Mid(Module1.mVecPdv, 31, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 32, 1) <> Mid(strVecSeg, 32, 1) Then strMsg = strMsg & " cNoExhNomEnCmd:" & Mid(Module1.mVecPdv, 32, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 33, 1) <> Mid(strVecSeg, 33, 1) Then strMsg = strMsg & " cNoExhTipEnNota:" & Mid(Module1.mVecPdv, 33, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 34, 1) <> Mid(strVecSeg, 34, 1) Then strMsg = strMsg & " cNoExhTipEnCmd:" & Mid(Module1.mVecPdv, 34, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 35, 1) <> Mid(strVecSeg, 35, 1) Then strMsg = strMsg & " cHabEnrAlt:" & Mid(Module1.mVecPdv, 35, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 36, 1) <> Mid(strVecSeg, 36, 1) Then strMsg = strMsg & " cNoIniEnrAltCie:" & Mid(Module1.mVecPdv, 36, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 37, 1) <> Mid(strVecSeg, 37, 1) Then strMsg = strMsg & " cAgrDescCmbComan:" & Mid(Module1.mVecPdv, 37, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 38, 1) <> Mid(strVecSeg, 38, 1) Then strMsg = strMsg & " cIvaNoIncluido:" & Mid(Module1.mVecPdv, 38, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 39, 1) <> Mid(strVecSeg, 39, 1) Then strMsg = strMsg & " cIniServidorComandas:" & Mid(Module1.mVecPdv, 39, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 40, 1) <> Mid(strVecSeg, 40, 1) Then strMsg = strMsg & " cActualizaciónEnLinea:" & Mid(Module1.mVecPdv, 40, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 41, 1) <> Mid(strVecSeg, 41, 1) Then strMsg = strMsg & " cBDOpe:" & Mid(Module1.mVecPdv, 41, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 42, 1) <> Mid(strVecSeg, 42, 1) Then strMsg = strMsg & " cBDNom:" & Mid(Module1.mVecPdv, 42, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 43, 1) <> Mid(strVecSeg, 43, 1) Then strMsg = strMsg & " cRegEyS:" & Mid(Module1.mVecPdv, 43, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 44, 1) <> Mid(strVecSeg, 44, 1) Then strMsg = strMsg & " cBDCxc:" & Mid(Module1.mVecPdv, 44, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 45, 1) <> Mid(strVecSeg, 45, 1) Then strMsg = strMsg & " cExhSuc:" & Mid(Module1.mVecPdv, 45, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 46, 1) <> Mid(strVecSeg, 46, 1) Then strMsg = strMsg & " cEnvRepAud:" & Mid(Module1.mVecPdv, 46, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 47, 1) <> Mid(strVecSeg, 47, 1) Then strMsg = strMsg & " cPrgImpCmd:" & Mid(Module1.mVecPdv, 47, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 48, 1) <> Mid(strVecSeg, 48, 1) Then strMsg = strMsg & " cEnvSvrCmd:" & Mid(Module1.mVecPdv, 48, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 49, 1) <> Mid(strVecSeg, 49, 1) Then strMsg = strMsg & " cCmdSepNot:" & Mid(Module1.mVecPdv, 49, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 50, 1) <> Mid(strVecSeg, 50, 1) Then strMsg = strMsg & " cReprodCmd:" & Mid(Module1.mVecPdv, 50, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 51, 1) <> Mid(strVecSeg, 51, 1) Then strMsg = strMsg & " cImpAdi:" & Mid(Module1.mVecPdv, 51, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 52, 1) <> Mid(strVecSeg, 52, 1) Then strMsg = strMsg & " cBDAnv:" & Mid(Module1.mVecPdv, 52, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 53, 1) <> Mid(strVecSeg, 53, 1) Then strMsg = strMsg & " cBDAvt:" & Mid(Module1.mVecPdv, 53, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 54, 1) <> Mid(strVecSeg, 54, 1) Then strMsg = strMsg & " cAlerta:" & Mid(Module1.mVecPdv, 54, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 55, 1) <> Mid(strVecSeg, 55, 1) Then strMsg = strMsg & " cIniFolCie:" & Mid(Module1.mVecPdv, 55, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 56, 1) <> Mid(strVecSeg, 56, 1) Then strMsg = strMsg & " cCmdCond:" & Mid(Module1.mVecPdv, 56, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 57, 1) <> Mid(strVecSeg, 57, 1) Then strMsg = strMsg & " cNoUnoCmd:" & Mid(Module1.mVecPdv, 57, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 58, 1) <> Mid(strVecSeg, 58, 1) Then strMsg = strMsg & " cEstPun:" & Mid(Module1.mVecPdv, 58, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 59, 1) <> Mid(strVecSeg, 59, 1) Then strMsg = strMsg & " cCtaAlf:" & Mid(Module1.mVecPdv, 59, 1) : bolCamSeg = True
        ' Position 60 falls between this test and the previous one and is not compared.
        If Mid(Module1.mVecPdv, 61, 1) <> Mid(strVecSeg, 61, 1) Then strMsg = strMsg & " cNoEliCtaZro:" & Mid(Module1.mVecPdv, 61, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 62, 1) <> Mid(strVecSeg, 62, 1) Then strMsg = strMsg & " cSolEfeArq:" & Mid(Module1.mVecPdv, 62, 1) : bolCamSeg = True
        ' Position 63 is likewise not compared.
        If Mid(Module1.mVecPdv, 64, 1) <> Mid(strVecSeg, 64, 1) Then strMsg = strMsg & " cValTarCer:" & Mid(Module1.mVecPdv, 64, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 65, 1) <> Mid(strVecSeg, 65, 1) Then strMsg = strMsg & " cValTarPun:" & Mid(Module1.mVecPdv, 65, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 66, 1) <> Mid(strVecSeg, 66, 1) Then strMsg = strMsg & " cBakEsp:" & Mid(Module1.mVecPdv, 66, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 67, 1) <> Mid(strVecSeg, 67, 1) Then strMsg = strMsg & " cActAutPos:" & Mid(Module1.mVecPdv, 67, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 68, 1) <> Mid(strVecSeg, 68, 1) Then strMsg = strMsg & " cHueDigTur:" & Mid(Module1.mVecPdv, 68, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 69, 1) <> Mid(strVecSeg, 69, 1) Then strMsg = strMsg & " cMskCer:" & Mid(Module1.mVecPdv, 69, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 70, 1) <> Mid(strVecSeg, 70, 1) Then strMsg = strMsg & " cMskPun:" & Mid(Module1.mVecPdv, 70, 1) : bolCamSeg = True
        ' Positions 71 through 98 have no tests; the sequence resumes at 99 and runs to 101.
        If Mid(Module1.mVecPdv, 99, 1) <> Mid(strVecSeg, 99, 1) Then strMsg = strMsg & " cSolNip:" & Mid(Module1.mVecPdv, 99, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 100, 1) <> Mid(strVecSeg, 100, 1) Then strMsg = strMsg & " cDesCorCmd:" & Mid(Module1.mVecPdv, 100, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 101, 1) <> Mid(strVecSeg, 101, 1) Then strMsg = strMsg & " cImpCie:" & Mid(Module1.mVecPdv, 101, 1) : bolCamSeg = True
        ' Positions 102 to 106 are not compared; tests cover 107 to 110.
        If Mid(Module1.mVecPdv, 107, 1) <> Mid(strVecSeg, 107, 1) Then strMsg = strMsg & " cResMes:" & Mid(Module1.mVecPdv, 107, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 108, 1) <> Mid(strVecSeg, 108, 1) Then strMsg = strMsg & " cCnxWeb:" & Mid(Module1.mVecPdv, 108, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 109, 1) <> Mid(strVecSeg, 109, 1) Then strMsg = strMsg & " cQrEnd:" & Mid(Module1.mVecPdv, 109, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 110, 1) <> Mid(strVecSeg, 110, 1) Then strMsg = strMsg & " cQrEnd:" & Mid(Module1.mVecPdv, 110, 1) : bolCamSeg = True
        ' Positions 111 to 116 are not compared; from 117 the tests run without gaps up to 156.
        If Mid(Module1.mVecPdv, 117, 1) <> Mid(strVecSeg, 117, 1) Then strMsg = strMsg & " cReCmd:" & Mid(Module1.mVecPdv, 117, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 118, 1) <> Mid(strVecSeg, 118, 1) Then strMsg = strMsg & " cNoSalir:" & Mid(Module1.mVecPdv, 118, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 119, 1) <> Mid(strVecSeg, 119, 1) Then strMsg = strMsg & " cNoIvaPun:" & Mid(Module1.mVecPdv, 119, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 120, 1) <> Mid(strVecSeg, 120, 1) Then strMsg = strMsg & " cResp:" & Mid(Module1.mVecPdv, 120, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 121, 1) <> Mid(strVecSeg, 121, 1) Then strMsg = strMsg & " cPlat:" & Mid(Module1.mVecPdv, 121, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 122, 1) <> Mid(strVecSeg, 122, 1) Then strMsg = strMsg & " cTodSuc:" & Mid(Module1.mVecPdv, 122, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 123, 1) <> Mid(strVecSeg, 123, 1) Then strMsg = strMsg & " cSalVen:" & Mid(Module1.mVecPdv, 123, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 124, 1) <> Mid(strVecSeg, 124, 1) Then strMsg = strMsg & " cCnxCxp:" & Mid(Module1.mVecPdv, 124, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 125, 1) <> Mid(strVecSeg, 125, 1) Then strMsg = strMsg & " cCnxCnt:" & Mid(Module1.mVecPdv, 125, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 126, 1) <> Mid(strVecSeg, 126, 1) Then strMsg = strMsg & " cNomCE:" & Mid(Module1.mVecPdv, 126, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 127, 1) <> Mid(strVecSeg, 127, 1) Then strMsg = strMsg & " cNoRSS:" & Mid(Module1.mVecPdv, 127, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 128, 1) <> Mid(strVecSeg, 128, 1) Then strMsg = strMsg & " cSol91Tc:" & Mid(Module1.mVecPdv, 128, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 129, 1) <> Mid(strVecSeg, 129, 1) Then strMsg = strMsg & " cSolDoc:" & Mid(Module1.mVecPdv, 129, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 130, 1) <> Mid(strVecSeg, 130, 1) Then strMsg = strMsg & " cNoRfc:" & Mid(Module1.mVecPdv, 130, 1) : bolCamSeg = True
        ' Each flag here follows the same rule as the rest of the vector: the new character is
        ' appended after its label, in position order, so strMsg lists changes in ascending
        ' position.
        If Mid(Module1.mVecPdv, 131, 1) <> Mid(strVecSeg, 131, 1) Then strMsg = strMsg & " cTieAir:" & Mid(Module1.mVecPdv, 131, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 132, 1) <> Mid(strVecSeg, 132, 1) Then strMsg = strMsg & " cNoExhDg:" & Mid(Module1.mVecPdv, 132, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 133, 1) <> Mid(strVecSeg, 133, 1) Then strMsg = strMsg & " cAdiTip:" & Mid(Module1.mVecPdv, 133, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 134, 1) <> Mid(strVecSeg, 134, 1) Then strMsg = strMsg & " cAcEpTip:" & Mid(Module1.mVecPdv, 134, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 135, 1) <> Mid(strVecSeg, 135, 1) Then strMsg = strMsg & " cHabEpTip:" & Mid(Module1.mVecPdv, 135, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 136, 1) <> Mid(strVecSeg, 136, 1) Then strMsg = strMsg & " cNoAbr92:" & Mid(Module1.mVecPdv, 136, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 137, 1) <> Mid(strVecSeg, 137, 1) Then strMsg = strMsg & " cBorAct:" & Mid(Module1.mVecPdv, 137, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 138, 1) <> Mid(strVecSeg, 138, 1) Then strMsg = strMsg & " cNoExhImp:" & Mid(Module1.mVecPdv, 138, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 139, 1) <> Mid(strVecSeg, 139, 1) Then strMsg = strMsg & " cNoNotas:" & Mid(Module1.mVecPdv, 139, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 140, 1) <> Mid(strVecSeg, 140, 1) Then strMsg = strMsg & " cEstTab:" & Mid(Module1.mVecPdv, 140, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 141, 1) <> Mid(strVecSeg, 141, 1) Then strMsg = strMsg & " cBDPdvC:" & Mid(Module1.mVecPdv, 141, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 142, 1) <> Mid(strVecSeg, 142, 1) Then strMsg = strMsg & " cCtaAbiLoc:" & Mid(Module1.mVecPdv, 142, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 143, 1) <> Mid(strVecSeg, 143, 1) Then strMsg = strMsg & " cActCtoIns:" & Mid(Module1.mVecPdv, 143, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 144, 1) <> Mid(strVecSeg, 144, 1) Then strMsg = strMsg & " cBorGpo:" & Mid(Module1.mVecPdv, 144, 1) : bolCamSeg = True
        ' The tests only record differences and never change either vector, so calling the routine
        ' twice with unchanged inputs produces the same strMsg.
        If Mid(Module1.mVecPdv, 145, 1) <> Mid(strVecSeg, 145, 1) Then strMsg = strMsg & " cBorIns:" & Mid(Module1.mVecPdv, 145, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 146, 1) <> Mid(strVecSeg, 146, 1) Then strMsg = strMsg & " cNomSuc:" & Mid(Module1.mVecPdv, 146, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 147, 1) <> Mid(strVecSeg, 147, 1) Then strMsg = strMsg & " cBorTab:" & Mid(Module1.mVecPdv, 147, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 148, 1) <> Mid(strVecSeg, 148, 1) Then strMsg = strMsg & " cEnvRep0:" & Mid(Module1.mVecPdv, 148, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 149, 1) <> Mid(strVecSeg, 149, 1) Then strMsg = strMsg & " cSolArq:" & Mid(Module1.mVecPdv, 149, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 150, 1) <> Mid(strVecSeg, 150, 1) Then strMsg = strMsg & " cNoAgr:" & Mid(Module1.mVecPdv, 150, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 151, 1) <> Mid(strVecSeg, 151, 1) Then strMsg = strMsg & " cTodEmp:" & Mid(Module1.mVecPdv, 151, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 152, 1) <> Mid(strVecSeg, 152, 1) Then strMsg = strMsg & " cNoImp09:" & Mid(Module1.mVecPdv, 152, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 153, 1) <> Mid(strVecSeg, 153, 1) Then strMsg = strMsg & " cEfeCaj:" & Mid(Module1.mVecPdv, 153, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 154, 1) <> Mid(strVecSeg, 154, 1) Then strMsg = strMsg & " cNoArq:" & Mid(Module1.mVecPdv, 154, 1) : bolCamSeg = True
        If Mid(Module1.mVecPdv, 155, 1) <> Mid(strVecSeg, 155, 1) Then strMsg = strMsg & " cNoDoc:" & Mid(Module1.mVecPdv, 155, 1) : bolCamSeg = True
        ' Position 156 is the highest one compared; characters beyond it in either vector can
        ' differ without being logged.
        If Mid(Module1.mVecPdv, 156, 1) <> Mid(strVecSeg, 156, 1) Then strMsg = strMsg & " cResEys:" & Mid(Module1.mVecPdv, 156, 1) : bolCamSeg = True
    End Sub
End Class
