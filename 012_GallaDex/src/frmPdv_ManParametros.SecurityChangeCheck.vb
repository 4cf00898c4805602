' Detects whether any point-of-sale parameter on this form was edited. It compares each saved
' copy, held in a field ending in Seg, against its current value, checks the hour text box, and
' compares chosen character positions of the two flag strings mVecPdv and strVecSeg. The only
' result is the form-level bolCamSeg flag, which a caller reads after the call, and no other field
' is written here. A parameter with no comparison here, or a flag-string position left out, can
' change without setting the flag. Both numeric-text conversions can raise an exception that stops
' the remaining checks.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Partial Public Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form


    'verificamos si se hicieron cambios
    Private Sub Verificar_CambiosSeg()
        ' Sets bolCamSeg to True when any saved copy differs from its current value. The flag is
        ' cleared first, and every later check can only set it, never clear it. So the order of
        ' the checks does not change the result, and all checks still run after a difference is
        ' found.
        bolCamSeg = False
        ' Each check follows one pattern: the saved copy on the left, the current value on the
        ' right, and a difference can only set the flag. The current field here is mdecTc, which
        ' is not named after its copy decTcSeg, so pairs like this are tied together only by the
        ' line that compares them.
        If decTcSeg <> mdecTc Then
            ' A found difference does not end the routine. A non-numeric strAdmMin1Seg or
            ' strAdmMin2Seg still raises further down, even after this pair has set the flag.
            bolCamSeg = True
        End If
        ' An equal pair leaves the flag as earlier checks set it. For example, if decTcSeg
        ' differed above and these two match, bolCamSeg stays True.
        If intCtaAutSeg <> intCtaAut Then
            bolCamSeg = True
        End If
        ' This compares against the text box itself rather than a stored field. Whatever the box
        ' holds at the moment of the call decides this check, including leading or trailing
        ' spaces.
        If strHorCieSeg <> txtHorCie.Text Then
            bolCamSeg = True
        End If
        If decCobExcSeg <> decCobExc Then
            bolCamSeg = True
        End If
        ' When both sides hold Date values, the comparison includes the time of day. Two values on
        ' the same day but at different times count as a change.
        If datFecVtaSeg <> datFecVta Then
            bolCamSeg = True
        End If
        If decPorIvaSeg <> decPorIva Then
            bolCamSeg = True
        End If
        ' The saved ticket value intTktSeg is paired with mTkt, again not named after its copy.
        ' Renaming either side means updating this line to keep the pair checked.
        If intTktSeg <> mTkt Then
            bolCamSeg = True
        End If
        ' strVecSupSeg and strVecSup are compared as whole strings, so a difference at any
        ' position counts. This is separate from the position-by-position check of mVecPdv against
        ' strVecSeg at the end.
        If strVecSupSeg <> strVecSup Then
            bolCamSeg = True
        End If
        If intFolSatSeg <> intFolSat Then
            bolCamSeg = True
        End If
        If strImpSvrSeg <> mImpSvr Then
            bolCamSeg = True
        End If
        ' CDbl reads strAdmMin1Seg with the current culture's number format. It raises
        ' InvalidCastException when the text is empty or not numeric. That ends this routine
        ' before any later check runs, and bolCamSeg keeps only what earlier checks set.
        If CDbl(strAdmMin1Seg) <> mintMin1 Then
            bolCamSeg = True
        End If
        ' Same rule as the previous check: strAdmMin2Seg must hold numeric text, or CDbl raises
        ' InvalidCastException and the remaining checks are skipped.
        If CDbl(strAdmMin2Seg) <> mintMin2 Then
            ' Likewise, a saved "010" converts to 10 and matches mintMin2 10, so only a different
            ' number sets the flag.
            bolCamSeg = True
        End If
        If decCmsGrlSeg <> decCmsGrl Then
            bolCamSeg = True
        End If
        If decCmsDscSeg <> decCmsDsc Then
            bolCamSeg = True
        End If
        If strNumSucSeg <> mSuc Then
            bolCamSeg = True
        End If
        If strSvrCerSeg <> mSvrCer Then
            bolCamSeg = True
        End If
        If strSvrRecSeg <> mSvrRec Then
            bolCamSeg = True
        End If
        If strCodSegSeg <> mCodSeg Then
            bolCamSeg = True
        End If
        If intPunReqSeg <> mPunReq Then
            bolCamSeg = True
        End If
        If strMetCanjPunSeg <> mMetCanjPun Then
            bolCamSeg = True
        End If
        If strMetCanjPunSeg <> mMetCanjPun Then
            bolCamSeg = True
        End If
        ' The five strPs values are checked one at a time against mPs1 to mPs5. If two of them are
        ' swapped, both checks set the flag, and the result is the same as for a single
        ' difference.
        If strPs1Seg <> mPs1 Then
            bolCamSeg = True
        End If
        If strPs2Seg <> mPs2 Then
            bolCamSeg = True
        End If
        If strPs3Seg <> mPs3 Then
            bolCamSeg = True
        End If
        If strPs4Seg <> mPs4 Then
            bolCamSeg = True
        End If
        If strPs5Seg <> mPs5 Then
            bolCamSeg = True
        End If
        If strPropDesSeg <> mPropDes Then
            bolCamSeg = True
        End If
        If decPropPorcSeg <> mPropPorc Then
            bolCamSeg = True
        End If
        If intDiaBakSeg <> mDiaBak Then
            bolCamSeg = True
        End If
        If strCarSeg <> strCar Then
            bolCamSeg = True
        End If
        If strAboSeg <> strAbo Then
            bolCamSeg = True
        End If
        ' The saved value is compared as text, so formatting counts. For example, a saved "05"
        ' against intMinImp 5 gives "05" <> "5", which is flagged as a change even though the
        ' numbers match.
        If strMinImpSeg <> intMinImp.ToString Then
            bolCamSeg = True
        End If
        ' strPosSeg is paired with strCvePos. This is the last whole-value pair before the
        ' flag-string checks begin.
        If strPosSeg <> strCvePos Then
            bolCamSeg = True
        End If
        ' Mid$ counts from 1. A start past the end of a string yields an empty string. So if one
        ' flag string is shorter, each listed position it lacks counts as a change, while a
        ' position both lack counts as equal. Positions not listed here are never compared, so a
        ' change made only there leaves bolCamSeg False. These include 2, 3, 12, 60, 63, 71 to 98,
        ' 102 to 106 and 111 to 116.
        If Mid$(mVecPdv, 1, 1) <> Mid$(strVecSeg, 1, 1) Then
            ' Each character comparison follows the Option Compare setting in effect. Under
            ' Binary, "s" and "S" differ and set the flag; under Text they match and do not.
            bolCamSeg = True
        End If
        ' Positions 2 and 3 have no check, so the single-character run goes from 1 straight to 4
        ' and continues through 11.
        If Mid$(mVecPdv, 4, 1) <> Mid$(strVecSeg, 4, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 5, 1) <> Mid$(strVecSeg, 5, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 6, 1) <> Mid$(strVecSeg, 6, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 7, 1) <> Mid$(strVecSeg, 7, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 8, 1) <> Mid$(strVecSeg, 8, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 9, 1) <> Mid$(strVecSeg, 9, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 10, 1) <> Mid$(strVecSeg, 10, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 11, 1) <> Mid$(strVecSeg, 11, 1) Then
            bolCamSeg = True
        End If
        ' Positions 13 to 22 are compared as five two-character fields, so a change in either
        ' character of a pair is caught.
        If Mid$(mVecPdv, 13, 2) <> Mid$(strVecSeg, 13, 2) Then
            bolCamSeg = True
        End If
        ' Mid$ returns fewer characters when a string ends inside the field. If mVecPdv has 15
        ' characters and strVecSeg has 16, Mid$(mVecPdv, 15, 2) gives one character and
        ' Mid$(strVecSeg, 15, 2) gives two. The pair then differs and sets the flag even when the
        ' shared character matches.
        If Mid$(mVecPdv, 15, 2) <> Mid$(strVecSeg, 15, 2) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 17, 2) <> Mid$(strVecSeg, 17, 2) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 19, 2) <> Mid$(strVecSeg, 19, 2) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 21, 2) <> Mid$(strVecSeg, 21, 2) Then
            bolCamSeg = True
        End If
        ' Single-character comparisons resume at position 23 and run through 59.
        If Mid$(mVecPdv, 23, 1) <> Mid$(strVecSeg, 23, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 24, 1) <> Mid$(strVecSeg, 24, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 25, 1) <> Mid$(strVecSeg, 25, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 26, 1) <> Mid$(strVecSeg, 26, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 27, 1) <> Mid$(strVecSeg, 27, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 28, 1) <> Mid$(strVecSeg, 28, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 29, 1) <> Mid$(strVecSeg, 29, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 30, 1) <> Mid$(strVecSeg, 30, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 31, 1) <> Mid$(strVecSeg, 31, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 32, 1) <> Mid$(strVecSeg, 32, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 33, 1) <> Mid$(strVecSeg, 33, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 34, 1) <> Mid$(strVecSeg, 34, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 35, 1) <> Mid$(strVecSeg, 35, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 36, 1) <> Mid$(strVecSeg, 36, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 37, 1) <> Mid$(strVecSeg, 37, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 38, 1) <> Mid$(strVecSeg, 38, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 39, 1) <> Mid$(strVecSeg, 39, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 40, 1) <> Mid$(strVecSeg, 40, 1) Then
            ' Every position in this run is tested on its own. Swapping the characters at 40 and
            ' 41 is caught, because each of those positions then differs.
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 41, 1) <> Mid$(strVecSeg, 41, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 42, 1) <> Mid$(strVecSeg, 42, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 43, 1) <> Mid$(strVecSeg, 43, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 44, 1) <> Mid$(strVecSeg, 44, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 45, 1) <> Mid$(strVecSeg, 45, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 46, 1) <> Mid$(strVecSeg, 46, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 47, 1) <> Mid$(strVecSeg, 47, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 48, 1) <> Mid$(strVecSeg, 48, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 49, 1) <> Mid$(strVecSeg, 49, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 50, 1) <> Mid$(strVecSeg, 50, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 51, 1) <> Mid$(strVecSeg, 51, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 52, 1) <> Mid$(strVecSeg, 52, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 53, 1) <> Mid$(strVecSeg, 53, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 54, 1) <> Mid$(strVecSeg, 54, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 55, 1) <> Mid$(strVecSeg, 55, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 56, 1) <> Mid$(strVecSeg, 56, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 57, 1) <> Mid$(strVecSeg, 57, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 58, 1) <> Mid$(strVecSeg, 58, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 59, 1) <> Mid$(strVecSeg, 59, 1) Then
            bolCamSeg = True
        End If
        ' Positions 60 and 63 are skipped, so this stretch covers 61 and 62, then 64 through 70.
        If Mid$(mVecPdv, 61, 1) <> Mid$(strVecSeg, 61, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 62, 1) <> Mid$(strVecSeg, 62, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 64, 1) <> Mid$(strVecSeg, 64, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 65, 1) <> Mid$(strVecSeg, 65, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 66, 1) <> Mid$(strVecSeg, 66, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 67, 1) <> Mid$(strVecSeg, 67, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 68, 1) <> Mid$(strVecSeg, 68, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 69, 1) <> Mid$(strVecSeg, 69, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 70, 1) <> Mid$(strVecSeg, 70, 1) Then
            bolCamSeg = True
        End If
        ' Positions 99 to 101, 107 to 110 and 117 to 156 are compared one character each.
        If Mid$(mVecPdv, 99, 1) <> Mid$(strVecSeg, 99, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 100, 1) <> Mid$(strVecSeg, 100, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 101, 1) <> Mid$(strVecSeg, 101, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 107, 1) <> Mid$(strVecSeg, 107, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 108, 1) <> Mid$(strVecSeg, 108, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 109, 1) <> Mid$(strVecSeg, 109, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 110, 1) <> Mid$(strVecSeg, 110, 1) Then
            bolCamSeg = True
        End If
        ' From 117 the checks run without a gap up to 156, the last position examined anywhere in
        ' the routine.
        If Mid$(mVecPdv, 117, 1) <> Mid$(strVecSeg, 117, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 118, 1) <> Mid$(strVecSeg, 118, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 119, 1) <> Mid$(strVecSeg, 119, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 120, 1) <> Mid$(strVecSeg, 120, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 121, 1) <> Mid$(strVecSeg, 121, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 122, 1) <> Mid$(strVecSeg, 122, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 123, 1) <> Mid$(strVecSeg, 123, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 124, 1) <> Mid$(strVecSeg, 124, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 125, 1) <> Mid$(strVecSeg, 125, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 126, 1) <> Mid$(strVecSeg, 126, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 127, 1) <> Mid$(strVecSeg, 127, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 128, 1) <> Mid$(strVecSeg, 128, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 129, 1) <> Mid$(strVecSeg, 129, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 130, 1) <> Mid$(strVecSeg, 130, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 131, 1) <> Mid$(strVecSeg, 131, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 132, 1) <> Mid$(strVecSeg, 132, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 133, 1) <> Mid$(strVecSeg, 133, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 134, 1) <> Mid$(strVecSeg, 134, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 135, 1) <> Mid$(strVecSeg, 135, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 136, 1) <> Mid$(strVecSeg, 136, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 137, 1) <> Mid$(strVecSeg, 137, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 138, 1) <> Mid$(strVecSeg, 138, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 139, 1) <> Mid$(strVecSeg, 139, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 140, 1) <> Mid$(strVecSeg, 140, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 141, 1) <> Mid$(strVecSeg, 141, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 142, 1) <> Mid$(strVecSeg, 142, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 143, 1) <> Mid$(strVecSeg, 143, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 144, 1) <> Mid$(strVecSeg, 144, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 145, 1) <> Mid$(strVecSeg, 145, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 146, 1) <> Mid$(strVecSeg, 146, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 147, 1) <> Mid$(strVecSeg, 147, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 148, 1) <> Mid$(strVecSeg, 148, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 149, 1) <> Mid$(strVecSeg, 149, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 150, 1) <> Mid$(strVecSeg, 150, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 151, 1) <> Mid$(strVecSeg, 151, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 152, 1) <> Mid$(strVecSeg, 152, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 153, 1) <> Mid$(strVecSeg, 153, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 154, 1) <> Mid$(strVecSeg, 154, 1) Then
            bolCamSeg = True
        End If
        If Mid$(mVecPdv, 155, 1) <> Mid$(strVecSeg, 155, 1) Then
            bolCamSeg = True
        End If
        ' Nothing after position 156 is read. If both strings have 160 characters and differ only
        ' at 158, the flag-string checks add nothing, and bolCamSeg keeps whatever the earlier
        ' checks set.
        If Mid$(mVecPdv, 156, 1) <> Mid$(strVecSeg, 156, 1) Then
            bolCamSeg = True
        End If

    End Sub

End Class
