' Builds a readable change record for a PLU edited in this form by comparing current values with
' copies saved earlier in the variables ending in Seg and in the saved option string strVecSeg.
' Asignar_VecSeg reads only form-level state and writes one result, strMsg: the key from txtCve
' followed by one "  Label:value" entry per changed field, in a fixed order. Nothing is built
' unless bolCamSeg is True, so the flag and every Seg copy must be set before the call. Each entry
' carries the new value only; the old value is not written.
Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every test is independent, so any number of entries may be appended, and when no field
    ''' differs the record is just the key text. Example: key 123, long name changed to Cafe and
    ''' Precio1 changed from 10 to 12.5 gives "123  NombrePluLargo:Cafe  Precio1:12.50".
    ''' </summary>
    Private Sub Asignar_VecSeg()
        ' When the flag is False the method returns without touching strMsg, so anything read from
        ' it afterward is whatever an earlier step left there.
        If bolCamSeg = True Then 'si hubo cambio en algun dato, reasignar en vector segundario seguridad
            ' Assignment rather than concatenation discards any earlier record; every later step
            ' appends to this key.
            strMsg = txtCve.Text
            ' Both names are taken from the working variables strNomLx and strNomCx rather than
            ' from text boxes, so those must already hold the edited names before this runs.
            If strNomLSeg <> strNomLx Then
                strMsg = strMsg & "  NombrePluLargo:" & strNomLx
            End If
            If strNomCSeg <> strNomCx Then
                strMsg = strMsg & "  NombrePluCorto:" & strNomCx
            End If
            ' The modifier board is the only field here read straight from a text box, so its
            ' current text is what gets compared and logged.
            If strTabSeg <> txtTab.Text Then
                strMsg = strMsg & "  TableroDeModificadores:" & txtTab.Text
            End If
            ' Inventory is an integer compared numerically, and its new value is written with
            ' ToString, so 5 is logged as "5".
            If intInvSeg <> intInv Then
                strMsg = strMsg & "  InventarioEnLinea:" & intInv.ToString
            End If
            ' String fields compare exactly, so a change from blank to a value logs the new text,
            ' while a change from a value to blank logs the label followed by nothing.
            If strModSeg <> strMod Then
                strMsg = strMsg & "  Modificador:" & strMod
            End If
            If strTabIvaSeg <> strTabIva Then
                strMsg = strMsg & "  TablaDeIva:" & strTabIva
            End If
            ' Prices compare as Decimal values, so 10 and 10.00 count as equal and add no entry.
            ' The "##0.00" pattern writes two decimals and at least one integer digit: 12.5
            ' becomes "12.50", 0.5 becomes "0.50" and 1234.5 becomes "1234.50". Format already
            ' returns a string, so the ToString call leaves it unchanged.
            If decP1Seg <> decPre1 Then
                strMsg = strMsg & "  Precio1:" & Format(decPre1, "##0.00").ToString
            End If
            If decP2Seg <> decPre2 Then
                strMsg = strMsg & "  Precio2:" & Format(decPre2, "##0.00").ToString
            End If
            If decP3Seg <> decPre3 Then
                strMsg = strMsg & "  Precio3:" & Format(decPre3, "##0.00").ToString
            End If
            If decP4Seg <> decPre4 Then
                strMsg = strMsg & "  Precio4:" & Format(decPre4, "##0.00").ToString
            End If
            If decP5Seg <> decPre5 Then
                strMsg = strMsg & "  Precio5:" & Format(decPre5, "##0.00").ToString
            End If
            If decP6Seg <> decPre6 Then
                strMsg = strMsg & "  Precio6:" & Format(decPre6, "##0.00").ToString
            End If
            If decP7Seg <> decPre7 Then
                strMsg = strMsg & "  Precio7:" & Format(decPre7, "##0.00").ToString
            End If
            If decP8Seg <> decPre8 Then
                strMsg = strMsg & "  Precio8:" & Format(decPre8, "##0.00").ToString
            End If
            If decP9Seg <> decPre9 Then
                strMsg = strMsg & "  Precio9:" & Format(decPre9, "##0.00").ToString
            End If
            ' From here the option string mVecPlu is compared with its saved copy strVecSeg slice
            ' by slice, using 1-based Mid. Positions 1 to 51 are one-character flags, each logged
            ' under its own label with the new character. Mid returns an empty string past the
            ' end, so when both strings are too short the slice compares equal and adds nothing.
            ' When only one of them is short, the entry is written, and its value is empty if
            ' mVecPlu is the short one.
            If Mid(mVecPlu, 1, 1) <> Mid(strVecSeg, 1, 1) Then
                strMsg = strMsg & "  cPropina:" & Mid(mVecPlu, 1, 1)
            End If
            If Mid(mVecPlu, 2, 1) <> Mid(strVecSeg, 2, 1) Then
                strMsg = strMsg & "  cPluEspecial:" & Mid(mVecPlu, 2, 1)
            End If
            If Mid(mVecPlu, 3, 1) <> Mid(strVecSeg, 3, 1) Then
                strMsg = strMsg & "  cNotaDuplicada:" & Mid(mVecPlu, 3, 1)
            End If
            If Mid(mVecPlu, 4, 1) <> Mid(strVecSeg, 4, 1) Then
                strMsg = strMsg & "  cInventarioEnLínea:" & Mid(mVecPlu, 4, 1)
            End If
            If Mid(mVecPlu, 5, 1) <> Mid(strVecSeg, 5, 1) Then
                strMsg = strMsg & "  cPluAgotado:" & Mid(mVecPlu, 5, 1)
            End If
            If Mid(mVecPlu, 6, 1) <> Mid(strVecSeg, 6, 1) Then
                strMsg = strMsg & "  cNoPermitirPago>Debe:" & Mid(mVecPlu, 6, 1)
            End If
            If Mid(mVecPlu, 7, 1) <> Mid(strVecSeg, 7, 1) Then
                strMsg = strMsg & "  cDetenerPluDeTiempo:" & Mid(mVecPlu, 7, 1)
            End If
            If Mid(mVecPlu, 8, 1) <> Mid(strVecSeg, 8, 1) Then
                strMsg = strMsg & "  cNotaDupVel:" & Mid(mVecPlu, 8, 1)
            End If
            If Mid(mVecPlu, 9, 1) <> Mid(strVecSeg, 9, 1) Then
                strMsg = strMsg & "  cRedondearaEntero:" & Mid(mVecPlu, 9, 1)
            End If
            If Mid(mVecPlu, 10, 1) <> Mid(strVecSeg, 10, 1) Then
                strMsg = strMsg & "  cSolicitarPesoBascula:" & Mid(mVecPlu, 10, 1)
            End If
            If Mid(mVecPlu, 11, 1) <> Mid(strVecSeg, 11, 1) Then
                strMsg = strMsg & "  cNoHabilitarLunes:" & Mid(mVecPlu, 11, 1)
            End If
            If Mid(mVecPlu, 12, 1) <> Mid(strVecSeg, 12, 1) Then
                strMsg = strMsg & "  cNoHabilitarMartes:" & Mid(mVecPlu, 12, 1)
            End If
            If Mid(mVecPlu, 13, 1) <> Mid(strVecSeg, 13, 1) Then
                strMsg = strMsg & "  cNoHabilitarMiércoles:" & Mid(mVecPlu, 13, 1)
            End If
            If Mid(mVecPlu, 14, 1) <> Mid(strVecSeg, 14, 1) Then
                strMsg = strMsg & "  cNoHabilitarJueves:" & Mid(mVecPlu, 14, 1)
            End If
            If Mid(mVecPlu, 15, 1) <> Mid(strVecSeg, 15, 1) Then
                strMsg = strMsg & "  cNoHabilitarViernes:" & Mid(mVecPlu, 15, 1)
            End If
            If Mid(mVecPlu, 16, 1) <> Mid(strVecSeg, 16, 1) Then
                strMsg = strMsg & "  cNoHabilitarSabado:" & Mid(mVecPlu, 16, 1)
            End If
            If Mid(mVecPlu, 17, 1) <> Mid(strVecSeg, 17, 1) Then
                strMsg = strMsg & "  cNoHabilitarDomingo:" & Mid(mVecPlu, 17, 1)
            End If
            If Mid(mVecPlu, 18, 1) <> Mid(strVecSeg, 18, 1) Then
                strMsg = strMsg & "  cSolicitarTarjetCrédito:" & Mid(mVecPlu, 18, 1)
            End If
            If Mid(mVecPlu, 19, 1) <> Mid(strVecSeg, 19, 1) Then
                strMsg = strMsg & "  cSujetoPagoComisión:" & Mid(mVecPlu, 19, 1)
            End If
            If Mid(mVecPlu, 20, 1) <> Mid(strVecSeg, 20, 1) Then
                strMsg = strMsg & "  cSujetoPagoBono:" & Mid(mVecPlu, 20, 1)
            End If
            If Mid(mVecPlu, 21, 1) <> Mid(strVecSeg, 21, 1) Then
                strMsg = strMsg & "  cNoAcumulaPuntosVip:" & Mid(mVecPlu, 21, 1)
            End If
            If Mid(mVecPlu, 22, 1) <> Mid(strVecSeg, 22, 1) Then
                strMsg = strMsg & "  cComboMacro:" & Mid(mVecPlu, 22, 1)
            End If
            If Mid(mVecPlu, 23, 1) <> Mid(strVecSeg, 23, 1) Then
                strMsg = strMsg & "  cNSolicitarComentario:" & Mid(mVecPlu, 23, 1)
            End If
            If Mid(mVecPlu, 24, 1) <> Mid(strVecSeg, 24, 1) Then
                strMsg = strMsg & "  cPluAbierto:" & Mid(mVecPlu, 24, 1)
            End If
            If Mid(mVecPlu, 25, 1) <> Mid(strVecSeg, 25, 1) Then
                strMsg = strMsg & "  cHabCombo:" & Mid(mVecPlu, 25, 1)
            End If
            If Mid(mVecPlu, 26, 1) <> Mid(strVecSeg, 26, 1) Then
                strMsg = strMsg & "  cPerPreZro:" & Mid(mVecPlu, 26, 1)
            End If
            If Mid(mVecPlu, 27, 1) <> Mid(strVecSeg, 27, 1) Then
                strMsg = strMsg & "  cSolicitaRef:" & Mid(mVecPlu, 27, 1)
            End If
            If Mid(mVecPlu, 28, 1) <> Mid(strVecSeg, 28, 1) Then
                strMsg = strMsg & "  cAplDscPre1:" & Mid(mVecPlu, 28, 1)
            End If
            If Mid(mVecPlu, 29, 1) <> Mid(strVecSeg, 29, 1) Then
                strMsg = strMsg & "  cPagWeb:" & Mid(mVecPlu, 29, 1)
            End If
            If Mid(mVecPlu, 30, 1) <> Mid(strVecSeg, 30, 1) Then
                strMsg = strMsg & "  cCmbMacAut:" & Mid(mVecPlu, 30, 1)
            End If
            If Mid(mVecPlu, 31, 1) <> Mid(strVecSeg, 31, 1) Then
                strMsg = strMsg & "  cMacPaq:" & Mid(mVecPlu, 31, 1)
            End If
            If Mid(mVecPlu, 32, 1) <> Mid(strVecSeg, 32, 1) Then
                strMsg = strMsg & "  cAsigPreCmbM:" & Mid(mVecPlu, 32, 1)
            End If
            If Mid(mVecPlu, 33, 1) <> Mid(strVecSeg, 33, 1) Then
                strMsg = strMsg & "  cMonExt:" & Mid(mVecPlu, 33, 1)
            End If
            If Mid(mVecPlu, 34, 1) <> Mid(strVecSeg, 34, 1) Then
                strMsg = strMsg & "  cModAntPlu:" & Mid(mVecPlu, 34, 1)
            End If
            If Mid(mVecPlu, 35, 1) <> Mid(strVecSeg, 35, 1) Then
                strMsg = strMsg & "  cDscAli:" & Mid(mVecPlu, 35, 1)
            End If
            If Mid(mVecPlu, 36, 1) <> Mid(strVecSeg, 36, 1) Then
                strMsg = strMsg & "  cDscBeb:" & Mid(mVecPlu, 36, 1)
            End If
            If Mid(mVecPlu, 37, 1) <> Mid(strVecSeg, 37, 1) Then
                strMsg = strMsg & "  cDscCov:" & Mid(mVecPlu, 37, 1)
            End If
            If Mid(mVecPlu, 38, 1) <> Mid(strVecSeg, 38, 1) Then
                strMsg = strMsg & "  cDscTie:" & Mid(mVecPlu, 38, 1)
            End If
            If Mid(mVecPlu, 39, 1) <> Mid(strVecSeg, 39, 1) Then
                strMsg = strMsg & "  cDscOtr:" & Mid(mVecPlu, 39, 1)
            End If
            If Mid(mVecPlu, 40, 1) <> Mid(strVecSeg, 40, 1) Then
                strMsg = strMsg & "  cCmbCub:" & Mid(mVecPlu, 40, 1)
            End If
            If Mid(mVecPlu, 41, 1) <> Mid(strVecSeg, 41, 1) Then
                strMsg = strMsg & "  cCmbCubPro:" & Mid(mVecPlu, 41, 1)
            End If
            If Mid(mVecPlu, 42, 1) <> Mid(strVecSeg, 42, 1) Then
                strMsg = strMsg & "  cCanCmbCub:" & Mid(mVecPlu, 42, 1)
            End If
            If Mid(mVecPlu, 43, 1) <> Mid(strVecSeg, 43, 1) Then
                strMsg = strMsg & "  cAgrCcmbCub:" & Mid(mVecPlu, 43, 1)
            End If
            If Mid(mVecPlu, 44, 1) <> Mid(strVecSeg, 44, 1) Then
                strMsg = strMsg & "  cSolTerBan:" & Mid(mVecPlu, 44, 1)
            End If
            If Mid(mVecPlu, 45, 1) <> Mid(strVecSeg, 45, 1) Then
                strMsg = strMsg & "  cSolPinPad:" & Mid(mVecPlu, 45, 1)
            End If
            If Mid(mVecPlu, 46, 1) <> Mid(strVecSeg, 46, 1) Then
                strMsg = strMsg & "  cNoDescPa:" & Mid(mVecPlu, 46, 1)
            End If
            If Mid(mVecPlu, 47, 1) <> Mid(strVecSeg, 47, 1) Then
                strMsg = strMsg & "  cPluModif:" & Mid(mVecPlu, 47, 1)
            End If
            If Mid(mVecPlu, 48, 1) <> Mid(strVecSeg, 48, 1) Then
                strMsg = strMsg & "  cPerCmbPluRes:" & Mid(mVecPlu, 48, 1)
            End If
            If Mid(mVecPlu, 49, 1) <> Mid(strVecSeg, 49, 1) Then
                strMsg = strMsg & "  cPromo50:" & Mid(mVecPlu, 49, 1)
            End If
            If Mid(mVecPlu, 50, 1) <> Mid(strVecSeg, 50, 1) Then
                strMsg = strMsg & "  cAgrPromo:" & Mid(mVecPlu, 50, 1)
            End If
            If Mid(mVecPlu, 51, 1) <> Mid(strVecSeg, 51, 1) Then
                strMsg = strMsg & "  cPluModifAbi:" & Mid(mVecPlu, 51, 1)
            End If
            ' Position 52 is not compared, so a change there adds no entry; the scan resumes at
            ' 53.
            If Mid(mVecPlu, 53, 1) <> Mid(strVecSeg, 53, 1) Then
                strMsg = strMsg & "  cStatusCombo:" & Mid(mVecPlu, 53, 1)
            End If
            ' Positions 54 to 65 hold four 3-character combo board values compared as whole
            ' slices: 54–56, 57–59, 60–62 and 63–65. Changing any one character of a slice logs
            ' all three characters of it.
            If Mid(mVecPlu, 54, 3) <> Mid(strVecSeg, 54, 3) Then
                strMsg = strMsg & "  ComboTablero1:" & Mid(mVecPlu, 54, 3)
            End If
            If Mid(mVecPlu, 57, 3) <> Mid(strVecSeg, 57, 3) Then
                strMsg = strMsg & "  ComboTablero2:" & Mid(mVecPlu, 57, 3)
            End If
            If Mid(mVecPlu, 60, 3) <> Mid(strVecSeg, 60, 3) Then
                strMsg = strMsg & "  ComboTablero3:" & Mid(mVecPlu, 60, 3)
            End If
            If Mid(mVecPlu, 63, 3) <> Mid(strVecSeg, 63, 3) Then
                strMsg = strMsg & "  ComboTablero4:" & Mid(mVecPlu, 63, 3)
            End If
            ' Positions 66 to 100 hold seven 5-character per-day values starting with Monday. Each
            ' slice begins 5 after the previous one, so Tuesday at 71 covers 71–75 and Sunday at
            ' 96 covers 96–100, leaving no gap before the single flags that follow.
            If Mid(mVecPlu, 66, 5) <> Mid(strVecSeg, 66, 5) Then
                strMsg = strMsg & "  PluPorDiaLunes:" & Mid(mVecPlu, 66, 5)
            End If
            If Mid(mVecPlu, 71, 5) <> Mid(strVecSeg, 71, 5) Then
                strMsg = strMsg & "  PluPorDiaMartes:" & Mid(mVecPlu, 71, 5)
            End If
            If Mid(mVecPlu, 76, 5) <> Mid(strVecSeg, 76, 5) Then
                strMsg = strMsg & "  PluPorDiaMiércoles:" & Mid(mVecPlu, 76, 5)
            End If
            If Mid(mVecPlu, 81, 5) <> Mid(strVecSeg, 81, 5) Then
                strMsg = strMsg & "  PluPorDiaJueves:" & Mid(mVecPlu, 81, 5)
            End If
            If Mid(mVecPlu, 86, 5) <> Mid(strVecSeg, 86, 5) Then
                strMsg = strMsg & "  PluPorDiaViernes:" & Mid(mVecPlu, 86, 5)
            End If
            If Mid(mVecPlu, 91, 5) <> Mid(strVecSeg, 91, 5) Then
                strMsg = strMsg & "  PluPorDiaSabado:" & Mid(mVecPlu, 91, 5)
            End If
            If Mid(mVecPlu, 96, 5) <> Mid(strVecSeg, 96, 5) Then
                strMsg = strMsg & "  PluPorDiaDomingo:" & Mid(mVecPlu, 96, 5)
            End If
            ' Positions 101 to 103 go back to one-character flags, directly after the last day
            ' slice.
            If Mid(mVecPlu, 101, 1) <> Mid(strVecSeg, 101, 1) Then
                strMsg = strMsg & "  cHabPreMod:" & Mid(mVecPlu, 101, 1)
            End If
            If Mid(mVecPlu, 102, 1) <> Mid(strVecSeg, 102, 1) Then
                strMsg = strMsg & "  cCmbMacCan:" & Mid(mVecPlu, 102, 1)
            End If
            If Mid(mVecPlu, 103, 1) <> Mid(strVecSeg, 103, 1) Then
                strMsg = strMsg & "  cSolImp:" & Mid(mVecPlu, 103, 1)
            End If
            ' The scan jumps from 103 to 113, so changes in positions 104 to 112 add no entries.
            ' Positions 113 to 116 are the last ones checked, and any characters past 116 are
            ' ignored as well.
            If Mid(mVecPlu, 113, 1) <> Mid(strVecSeg, 113, 1) Then
                strMsg = strMsg & "  cImp929:" & Mid(mVecPlu, 113, 1)
            End If
            If Mid(mVecPlu, 114, 1) <> Mid(strVecSeg, 114, 1) Then
                strMsg = strMsg & "  cAsiCli:" & Mid(mVecPlu, 114, 1)
            End If
            If Mid(mVecPlu, 115, 1) <> Mid(strVecSeg, 115, 1) Then
                strMsg = strMsg & "  cTieAir:" & Mid(mVecPlu, 115, 1)
            End If
            If Mid(mVecPlu, 116, 1) <> Mid(strVecSeg, 116, 1) Then
                strMsg = strMsg & "  cRedProp:" & Mid(mVecPlu, 116, 1)
            End If
        End If
    End Sub

End Class
