' Builds the text that records what changed in one terminal's settings on this form. The method
' first calls Verificar_CambiosSeg, which decides through bolCamSeg whether any comparison happens
' at all. It then checks each current setting against the copy kept in a matching field ending in
' Seg, and adds a "Label:value" entry to strMsg for each one that differs. The settings come from
' three places: controls on the form, form fields such as decLimCta, strPropInc and strProp, and
' the option string mVecPos, which is compared one character at a time with strVecSeg. The result
' is left in the shared field strMsg rather than returned, so the Seg copies must hold the saved
' values before this runs.
Partial Public Class frmPdv_AltaPos
    Inherits Form

#Region "Declaraciones"

#End Region

#Region "Funciones"
    ''' <summary>
    ''' Builds the change-log text for one terminal. Each current value on the form is compared with
    ''' its saved copy in the matching *Seg field, and every difference is appended to strMsg as "
    ''' Label:newValue" after the terminal key. Only the new values are written, never the old ones.
    ''' </summary>
    Private Sub Asignar_VecSeg()
        ' Must run first, because the whole body below is skipped unless bolCamSeg is True once
        ' this call returns.
        Verificar_CambiosSeg()
        ' When the flag is False, strMsg keeps whatever it held before this call and is not
        ' cleared.
        If bolCamSeg = True Then
            ' Starting from the key replaces any earlier text in strMsg, and if no check below
            ' finds a difference the message is just the key. For example, key "01" with the name
            ' changed to "Barra" and the scale port changed to 3 gives "01 NombrePos:Barra
            ' PuertoBáscula:3".
            strMsg = strCvePos
            ' The VB string <> operator treats Nothing and "" as equal, so a saved Nothing against
            ' an empty text box is not logged. Whether an edit that changes only letter case
            ' counts as a change depends on the Option Compare setting in effect.
            If strNomPosSeg <> txtDes.Text Then
                ' The new text is added exactly as typed. An emptied box gives " NombrePos:" with
                ' nothing after the colon, and a name that contains spaces, such as "Barra Norte",
                ' keeps those spaces inside the entry, so the message text alone does not mark
                ' where such a value ends.
                strMsg = strMsg + " NombrePos:" + txtDes.Text
                ' bolCamSeg is already True inside this block, so this assignment and the matching
                ' ones below leave it unchanged. Its value on exit is decided by
                ' Verificar_CambiosSeg alone.
                bolCamSeg = True
            End If
            ' Each text check reads only its own control and its own Seg copy. The checks do not
            ' depend on one another, so changing any number of these fields adds that many
            ' entries, each in the place its check holds here.
            If strNomComSeg <> txtNomCom.Text Then
                strMsg = strMsg + " NombreComercial:" + txtNomCom.Text
                bolCamSeg = True
            End If
            ' The comparison is on the text, not on any number the text may contain. A saved "2"
            ' against "02" on screen therefore counts as a change and adds " TableroInicial:02".
            If strTabIniSeg <> txtTabIni.Text Then
                strMsg = strMsg + " TableroInicial:" + txtTabIni.Text
                bolCamSeg = True
            End If
            ' Nothing is trimmed before comparing, so a trailing space typed into txtTabPag is
            ' enough to log an entry whose visible value looks the same as before.
            If strTabPagSeg <> txtTabPag.Text Then
                strMsg = strMsg + " TableroDePagos:" + txtTabPag.Text
                bolCamSeg = True
            End If
            ' Labels such as " Localización:" and " PuertoBáscula:" contain accented letters, so
            ' anything that stores or shows strMsg has to keep non-ASCII characters for these
            ' entries to read back correctly.
            If strLocSeg <> txtLoc.Text Then
                strMsg = strMsg + " Localización:" + txtLoc.Text
                bolCamSeg = True
            End If
            ' The printer path from txtUrl is written whole, with no shortening or escaping, so
            ' one long path can make this entry much longer than the others in the message.
            If strRutSeg <> txtUrl.Text Then
                strMsg = strMsg + " RutaImpresoraDeNotas:" + txtUrl.Text
                bolCamSeg = True
            End If
            ' Like every entry, this one starts with a single space and uses a colon with no space
            ' after it. Those two characters are the only separators between the key, the labels
            ' and the values.
            If strForNotSeg <> txtForNot.Text Then
                strMsg = strMsg + " FormatoImpresoraDeNotas:" + txtForNot.Text
                bolCamSeg = True
            End If
            ' NumericUpDown.Value is a Decimal, so the saved number is compared against a Decimal,
            ' and ToString formats it with the current culture.
            If intPanPreSeg <> nudPanPre.Value Then
                ' For example, a saved 2 against 3 on the control adds " PantallaDePrecios:3",
                ' while a saved 3 against 3 adds nothing, because the values are compared as
                ' numbers, not as text.
                strMsg = strMsg + " PantallaDePrecios:" + nudPanPre.Value.ToString
                bolCamSeg = True
            End If
            ' Only the value at call time matters. Moving the control up and back down to the same
            ' port before this runs leaves no entry.
            If intBasculaSeg <> nudBascula.Value Then
                strMsg = strMsg + " PuertoBáscula:" + nudBascula.Value.ToString
                bolCamSeg = True
            End If
            ' The section number follows the same rule as the two numeric checks above. Culture
            ' affects only the text written after the colon, never whether an entry appears.
            If intSeccionSeg <> nudSec.Value Then
                strMsg = strMsg + " Sección:" + nudSec.Value.ToString
                bolCamSeg = True
            End If
            ' SelectedIndex is -1 when nothing is chosen, which is logged as "ModeloBáscula:-1".
            ' The log holds the index rather than the item's text, so it only reads correctly
            ' while the combo's item order stays the same.
            If intCmbBasculaSeg <> cmbBascula.SelectedIndex Then
                ' For example, a saved index of 0 with the second item now chosen adds "
                ' ModeloBáscula:1".
                strMsg = strMsg + " ModeloBáscula:" + cmbBascula.SelectedIndex.ToString
                bolCamSeg = True
            End If
            ' This compares the decLimCta field, not a control, so the limit has to be in
            ' decLimCta already when this runs for an edit on screen to be seen here.
            If decLimCtaSeg <> decLimCta Then
                ' "#,##0.00" always gives two decimals plus the current culture's group separator.
                ' For example, 1234.5 becomes "1,234.50" under a culture that groups with commas
                ' and "1.234,50" under one that groups with dots.
                strMsg = strMsg + " LimiteCuenta:" + Format(decLimCta, "#,##0.00").ToString
                ' The entry just written is rounded to two decimals. A change below a cent, such
                ' as 1234.50 to 1234.504, is logged as "1,234.50", the same text the old amount
                ' gives. Decimal equality ignores trailing zeros, so 1234.5 saved against 1234.50
                ' logs nothing.
                bolCamSeg = True
            End If
            ' The change is detected on strPropInc against strPropIncSeg, while the value written
            ' to the log is read from txtPropInc.Text.
            If strPropIncSeg <> strPropInc Then
                ' For example, strPropInc "10" against a saved "5", with the box showing "12" at
                ' that moment, logs " PropInc:12". The entry shows the box's text, not the value
                ' that was compared.
                strMsg = strMsg + " PropInc:" + txtPropInc.Text
                bolCamSeg = True
            End If
            ' The same split as above applies here: strProp is compared, and txtProp.Text is what
            ' gets written.
            If strPropSeg <> strProp Then
                ' strProp and strPropSeg are compared under the same rule as the text boxes, where
                ' Nothing equals "", so a saved Nothing against a current "" logs no " Prop:"
                ' entry.
                strMsg = strMsg + " Prop:" + txtProp.Text
                bolCamSeg = True
            End If

            ' From here on, each option is one character of mVecPos (current) compared with the
            ' same position in strVecSeg (saved). Positions are 1-based, and Mid throws
            ' ArgumentException for a start below 1. A start past the end of a string yields "",
            ' so when one vector is shorter, its missing positions count as changed against any
            ' character in the other. When both vectors are too short for a position, no entry is
            ' made. Entries appear in the message in the order of these checks, so an option
            ' checked further down is always written after the ones above it.
            If Mid(mVecPos, 1, 1) <> Mid(strVecSeg, 1, 1) Then
                ' The character written is the new one from mVecPos. If the saved vector has a
                ' character here but mVecPos is too short, the entry ends up with an empty value,
                ' as in " cMensaje:".
                strMsg = strMsg + " cMensaje:" + Mid(mVecPos, 1, 1)
                bolCamSeg = True
            End If
            ' Each position is checked on its own, so changes at positions 1 and 2 give two
            ' separate entries, for example " cMensaje:1 cNombreComercial:0".
            If Mid(mVecPos, 2, 1) <> Mid(strVecSeg, 2, 1) Then
                strMsg = strMsg + " cNombreComercial:" + Mid(mVecPos, 2, 1)
                bolCamSeg = True
            End If
            ' Each check reads a fixed position. If every character after some point in mVecPos
            ' moves one place, each later position is compared with a neighbouring saved value,
            ' and many of them may log entries.
            If Mid(mVecPos, 3, 1) <> Mid(strVecSeg, 3, 1) Then
                strMsg = strMsg + " cTableroDePagos:" + Mid(mVecPos, 3, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 4, 1) <> Mid(strVecSeg, 4, 1) Then
                strMsg = strMsg + " cTarjetaRequerida:" + Mid(mVecPos, 4, 1)
                bolCamSeg = True
            End If
            ' For an edit that changed only positions 4 and 5, the message reads as the key
            ' followed by " cTarjetaRequerida:" and " cTotalPorClasificación:", each with its new
            ' character after the colon.
            If Mid(mVecPos, 5, 1) <> Mid(strVecSeg, 5, 1) Then
                strMsg = strMsg + " cTotalPorClasificación:" + Mid(mVecPos, 5, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 6, 1) <> Mid(strVecSeg, 6, 1) Then
                strMsg = strMsg + " cPropinaIncluida:" + Mid(mVecPos, 6, 1)
                bolCamSeg = True
            End If
            ' Mid with a length of 1 returns at most one character, so every vector entry carries
            ' a single character after its label.
            If Mid(mVecPos, 7, 1) <> Mid(strVecSeg, 7, 1) Then
                strMsg = strMsg + " cPropinaSugeridaDeb:" + Mid(mVecPos, 7, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 8, 1) <> Mid(strVecSeg, 8, 1) Then
                strMsg = strMsg + " cCódigoDeBarras:" + Mid(mVecPos, 8, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 9, 1) <> Mid(strVecSeg, 9, 1) Then
                strMsg = strMsg + " cImprimirFirmaEnNota:" + Mid(mVecPos, 9, 1)
                bolCamSeg = True
            End If
            ' With Option Compare Text in effect, a saved "S" against a current "s" here counts as
            ' equal and adds nothing. With Option Compare Binary the same pair adds an entry.
            If Mid(mVecPos, 10, 1) <> Mid(strVecSeg, 10, 1) Then
                strMsg = strMsg + " cExhibirModificadoresEnNota:" + Mid(mVecPos, 10, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 11, 1) <> Mid(strVecSeg, 11, 1) Then
                strMsg = strMsg + " cExhibirReportesPosAntesDeImprimir:" + Mid(mVecPos, 11, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 12, 1) <> Mid(strVecSeg, 12, 1) Then
                strMsg = strMsg + " cFormatoNotaPorPos:" + Mid(mVecPos, 12, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 13, 1) <> Mid(strVecSeg, 13, 1) Then
                strMsg = strMsg + " cPreguntarPorTipo:" + Mid(mVecPos, 13, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 14, 1) <> Mid(strVecSeg, 14, 1) Then
                strMsg = strMsg + " cPreguntarPorSexo:" + Mid(mVecPos, 14, 1)
                bolCamSeg = True
            End If
            ' A Nothing vector behaves like an empty one here, because what Mid returns for it
            ' compares equal to "" under the VB string operators. A Nothing mVecPos against a
            ' filled strVecSeg therefore logs entries with empty values.
            If Mid(mVecPos, 15, 1) <> Mid(strVecSeg, 15, 1) Then
                strMsg = strMsg + " cImprimirConsolidado:" + Mid(mVecPos, 15, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 16, 1) <> Mid(strVecSeg, 16, 1) Then
                strMsg = strMsg + " cNoExhibirDlls:" + Mid(mVecPos, 16, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 17, 1) <> Mid(strVecSeg, 17, 1) Then
                strMsg = strMsg + " cAdminMesas:" + Mid(mVecPos, 17, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 18, 1) <> Mid(strVecSeg, 18, 1) Then
                strMsg = strMsg + " cTipoDeCambio:" + Mid(mVecPos, 18, 1)
                bolCamSeg = True
            End If
            ' For example, if the two vectors match everywhere except position 19, which went from
            ' "0" to "1", the whole message is the key followed by " cNoImpComprobanteBono:1".
            If Mid(mVecPos, 19, 1) <> Mid(strVecSeg, 19, 1) Then
                strMsg = strMsg + " cNoImpComprobanteBono:" + Mid(mVecPos, 19, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 20, 1) <> Mid(strVecSeg, 20, 1) Then
                strMsg = strMsg + " cCódigoDeSeguridad:" + Mid(mVecPos, 20, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 21, 1) <> Mid(strVecSeg, 21, 1) Then
                strMsg = strMsg + " cNombreLargoCmdEle:" + Mid(mVecPos, 21, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 22, 1) <> Mid(strVecSeg, 22, 1) Then
                strMsg = strMsg + " cTokenCash:" + Mid(mVecPos, 22, 1)
                bolCamSeg = True
            End If
            ' The value written is the raw character, such as "1", "0" or "S", so the log shows
            ' exactly what the vector stores at that position, not a word for it.
            If Mid(mVecPos, 23, 1) <> Mid(strVecSeg, 23, 1) Then
                strMsg = strMsg + " cTokenImagen:" + Mid(mVecPos, 23, 1)
                bolCamSeg = True
            End If
            ' The position number appears three times in each block: twice in the comparison and
            ' once in the value written. All three have to agree for the entry to show the
            ' character that was actually compared.
            If Mid(mVecPos, 24, 1) <> Mid(strVecSeg, 24, 1) Then
                strMsg = strMsg + " cHuellaRequerida:" + Mid(mVecPos, 24, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 25, 1) <> Mid(strVecSeg, 25, 1) Then
                strMsg = strMsg + " cExhTabIvaEnNotCob:" + Mid(mVecPos, 25, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 26, 1) <> Mid(strVecSeg, 26, 1) Then
                strMsg = strMsg + " cNoExhBtnAsiNom:" + Mid(mVecPos, 26, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 27, 1) <> Mid(strVecSeg, 27, 1) Then
                strMsg = strMsg + " cAsigNomCliCtaVtaTel:" + Mid(mVecPos, 27, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 28, 1) <> Mid(strVecSeg, 28, 1) Then
                strMsg = strMsg + " cCtaAlafanumérica:" + Mid(mVecPos, 28, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 29, 1) <> Mid(strVecSeg, 29, 1) Then
                strMsg = strMsg + " cExhBtnModTabPre:" + Mid(mVecPos, 29, 1)
                bolCamSeg = True
            End If
            ' Each appended entry builds a new string from strMsg. The message grows step by step
            ' in check order, and a run with many differences copies the growing text many times.
            If Mid(mVecPos, 30, 1) <> Mid(strVecSeg, 30, 1) Then
                strMsg = strMsg + " cTabPreAsiTip:" + Mid(mVecPos, 30, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 31, 1) <> Mid(strVecSeg, 31, 1) Then
                strMsg = strMsg + " cExhCtaAbi:" + Mid(mVecPos, 31, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 32, 1) <> Mid(strVecSeg, 32, 1) Then
                strMsg = strMsg + " cPropinaSugeridaCob:" + Mid(mVecPos, 32, 1)
                bolCamSeg = True
            End If
            ' A position that changed and then changed back before this call holds equal
            ' characters in both vectors and adds no entry. Only the state at call time, compared
            ' with the saved copy, counts.
            If Mid(mVecPos, 33, 1) <> Mid(strVecSeg, 33, 1) Then
                strMsg = strMsg + " cImprimirCobrarEnUnaNota:" + Mid(mVecPos, 33, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 34, 1) <> Mid(strVecSeg, 34, 1) Then
                strMsg = strMsg + " cNoHabilitarSalir:" + Mid(mVecPos, 34, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 35, 1) <> Mid(strVecSeg, 35, 1) Then
                strMsg = strMsg + " cPropSugEnBaseTotal:" + Mid(mVecPos, 35, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 36, 1) <> Mid(strVecSeg, 36, 1) Then
                strMsg = strMsg + " cPregImpPagar:" + Mid(mVecPos, 36, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 37, 1) <> Mid(strVecSeg, 37, 1) Then
                strMsg = strMsg + " cDefVtaPorTel:" + Mid(mVecPos, 37, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 38, 1) <> Mid(strVecSeg, 38, 1) Then
                strMsg = strMsg + " cExhBtnAsiRep:" + Mid(mVecPos, 38, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 39, 1) <> Mid(strVecSeg, 39, 1) Then
                strMsg = strMsg + " cNoUsarTab1:" + Mid(mVecPos, 39, 1)
                bolCamSeg = True
            End If
            ' For example, with key "07" and only positions 40 and 41 now "1" where the saved
            ' vector had "0", strMsg ends as "07 cEnrImpTip:1 cBtnReportes:1".
            If Mid(mVecPos, 40, 1) <> Mid(strVecSeg, 40, 1) Then
                strMsg = strMsg + " cEnrImpTip:" + Mid(mVecPos, 40, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 41, 1) <> Mid(strVecSeg, 41, 1) Then
                strMsg = strMsg + " cBtnReportes:" + Mid(mVecPos, 41, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 42, 1) <> Mid(strVecSeg, 42, 1) Then
                strMsg = strMsg + " cBtnCtaAbi:" + Mid(mVecPos, 42, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 43, 1) <> Mid(strVecSeg, 43, 1) Then
                strMsg = strMsg + " cBtnCtaAut:" + Mid(mVecPos, 43, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 44, 1) <> Mid(strVecSeg, 44, 1) Then
                strMsg = strMsg + " cBtnVtaTel:" + Mid(mVecPos, 44, 1)
                bolCamSeg = True
            End If
            ' Mid counts characters, not bytes, so an accented or other non-ASCII character in
            ' either vector still takes exactly one position.
            If Mid(mVecPos, 45, 1) <> Mid(strVecSeg, 45, 1) Then
                strMsg = strMsg + " cBtnAdmMes:" + Mid(mVecPos, 45, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 46, 1) <> Mid(strVecSeg, 46, 1) Then
                strMsg = strMsg + " cBtnEsEfe:" + Mid(mVecPos, 46, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 47, 1) <> Mid(strVecSeg, 47, 1) Then
                strMsg = strMsg + " cBtnMasOpcCta:" + Mid(mVecPos, 47, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 48, 1) <> Mid(strVecSeg, 48, 1) Then
                strMsg = strMsg + " cBtnTraCta:" + Mid(mVecPos, 48, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 49, 1) <> Mid(strVecSeg, 49, 1) Then
                strMsg = strMsg + " cBtnCredito:" + Mid(mVecPos, 49, 1)
                bolCamSeg = True
            End If
            ' For a current vector of exactly 50 characters, every check after this one gets ""
            ' from Mid on that side. Those checks add entries only where strVecSeg still has a
            ' character at the position.
            If Mid(mVecPos, 50, 1) <> Mid(strVecSeg, 50, 1) Then
                strMsg = strMsg + " cBtnPluAgo:" + Mid(mVecPos, 50, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 51, 1) <> Mid(strVecSeg, 51, 1) Then
                strMsg = strMsg + " cBtnIngInv:" + Mid(mVecPos, 51, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 52, 1) <> Mid(strVecSeg, 52, 1) Then
                strMsg = strMsg + " cBtnDupNota:" + Mid(mVecPos, 52, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 53, 1) <> Mid(strVecSeg, 53, 1) Then
                strMsg = strMsg + " cBtnEnviar:" + Mid(mVecPos, 53, 1)
                bolCamSeg = True
            End If
            ' An option that is now set while the saved copy was not, and one that is now cleared,
            ' give the same kind of entry. Only the character after the colon tells the two apart.
            If Mid(mVecPos, 54, 1) <> Mid(strVecSeg, 54, 1) Then
                strMsg = strMsg + " cBtnReordenar:" + Mid(mVecPos, 54, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 55, 1) <> Mid(strVecSeg, 55, 1) Then
                strMsg = strMsg + " cBtnImprimir:" + Mid(mVecPos, 55, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 56, 1) <> Mid(strVecSeg, 56, 1) Then
                strMsg = strMsg + " cBtnMasOpcOrd:" + Mid(mVecPos, 56, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 57, 1) <> Mid(strVecSeg, 57, 1) Then
                strMsg = strMsg + " cBtnTotal:" + Mid(mVecPos, 57, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 58, 1) <> Mid(strVecSeg, 58, 1) Then
                strMsg = strMsg + " cBtnEfectivo:" + Mid(mVecPos, 58, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 59, 1) <> Mid(strVecSeg, 59, 1) Then
                strMsg = strMsg + " cExhRepCtaAbi:" + Mid(mVecPos, 59, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 61, 1) <> Mid(strVecSeg, 61, 1) Then
                strMsg = strMsg + " cExhBtnBasPer:" + Mid(mVecPos, 61, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 62, 1) <> Mid(strVecSeg, 62, 1) Then
                strMsg = strMsg + " cSepIvaNot:" + Mid(mVecPos, 62, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 63, 1) <> Mid(strVecSeg, 63, 1) Then
                strMsg = strMsg + " cEnvMail:" + Mid(mVecPos, 63, 1)
                bolCamSeg = True
            End If
            ' The label written is fixed text tied to the position, so nothing on screen changes
            ' what is logged for this character.
            If Mid(mVecPos, 64, 1) <> Mid(strVecSeg, 64, 1) Then
                strMsg = strMsg + " cColorCta:" + Mid(mVecPos, 64, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 65, 1) <> Mid(strVecSeg, 65, 1) Then
                strMsg = strMsg + " cExhNumImpNot:" + Mid(mVecPos, 65, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 66, 1) <> Mid(strVecSeg, 66, 1) Then
                strMsg = strMsg + " cMsgTktIngles:" + Mid(mVecPos, 66, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 67, 1) <> Mid(strVecSeg, 67, 1) Then
                strMsg = strMsg + " cNotaXpersona:" + Mid(mVecPos, 67, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 68, 1) <> Mid(strVecSeg, 68, 1) Then
                strMsg = strMsg + " cAsiNotAntOrd:" + Mid(mVecPos, 68, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 69, 1) <> Mid(strVecSeg, 69, 1) Then
                strMsg = strMsg + " cExhLLevarAdmMsa:" + Mid(mVecPos, 69, 1)
                bolCamSeg = True
            End If
            ' These checks never read the form's option controls, only the two strings. mVecPos
            ' must already reflect the screen when this runs for an on-screen change to be seen.
            If Mid(mVecPos, 70, 1) <> Mid(strVecSeg, 70, 1) Then
                strMsg = strMsg + " cExhImpEnCtas:" + Mid(mVecPos, 70, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 71, 1) <> Mid(strVecSeg, 71, 1) Then
                strMsg = strMsg + " cImpCmdLoc:" + Mid(mVecPos, 71, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 72, 1) <> Mid(strVecSeg, 72, 1) Then
                strMsg = strMsg + " cTipPos:" + Mid(mVecPos, 72, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 73, 1) <> Mid(strVecSeg, 73, 1) Then
                strMsg = strMsg + " cRepExiGpo:" + Mid(mVecPos, 73, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 74, 1) <> Mid(strVecSeg, 74, 1) Then
                strMsg = strMsg + " cAutoEnr:" + Mid(mVecPos, 74, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 75, 1) <> Mid(strVecSeg, 75, 1) Then
                strMsg = strMsg + " cQRCode:" + Mid(mVecPos, 75, 1)
                bolCamSeg = True
            End If
            ' For example, a current vector of 75 characters against a saved one of 153 adds "
            ' cNoExh887:" with an empty value here, and does the same for each later check whose
            ' saved position holds a character.
            If Mid(mVecPos, 76, 1) <> Mid(strVecSeg, 76, 1) Then
                strMsg = strMsg + " cNoExh887:" + Mid(mVecPos, 76, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 77, 1) <> Mid(strVecSeg, 77, 1) Then
                strMsg = strMsg + " cNoUniNot:" + Mid(mVecPos, 77, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 78, 1) <> Mid(strVecSeg, 78, 1) Then
                strMsg = strMsg + " cNoUnoNot:" + Mid(mVecPos, 78, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 79, 1) <> Mid(strVecSeg, 79, 1) Then
                strMsg = strMsg + " cImp2vec:" + Mid(mVecPos, 79, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 80, 1) <> Mid(strVecSeg, 80, 1) Then
                strMsg = strMsg + " cPreTipCtaAut:" + Mid(mVecPos, 80, 1)
                bolCamSeg = True
            End If
            ' Each change adds a space, a label, a colon and one character, and nothing here
            ' limits the length of strMsg, so many changes in one run give a long message.
            If Mid(mVecPos, 81, 1) <> Mid(strVecSeg, 81, 1) Then
                strMsg = strMsg + " cExhiImpPluSe:" + Mid(mVecPos, 81, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 82, 1) <> Mid(strVecSeg, 82, 1) Then
                strMsg = strMsg + " cExhTecAlfa:" + Mid(mVecPos, 82, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 83, 1) <> Mid(strVecSeg, 83, 1) Then
                strMsg = strMsg + " cPosMant:" + Mid(mVecPos, 83, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 84, 1) <> Mid(strVecSeg, 84, 1) Then
                strMsg = strMsg + " cAsiNomCtaAut:" + Mid(mVecPos, 84, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 85, 1) <> Mid(strVecSeg, 85, 1) Then
                strMsg = strMsg + " cNoSumPluCmb:" + Mid(mVecPos, 85, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 86, 1) <> Mid(strVecSeg, 86, 1) Then
                strMsg = strMsg + " cImpQrc:" + Mid(mVecPos, 86, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 87, 1) <> Mid(strVecSeg, 87, 1) Then
                strMsg = strMsg + " cFmtCov:" + Mid(mVecPos, 87, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 88, 1) <> Mid(strVecSeg, 88, 1) Then
                strMsg = strMsg + " cFmtCov:" + Mid(mVecPos, 88, 1)
                bolCamSeg = True
            End If
            ' This vector check and the earlier " PropInc:" check from strPropInc look at
            ' different data. One run can log both entries, either one alone, or neither.
            If Mid(mVecPos, 89, 1) <> Mid(strVecSeg, 89, 1) Then
                strMsg = strMsg + " cPropInc:" + Mid(mVecPos, 89, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 90, 1) <> Mid(strVecSeg, 90, 1) Then
                strMsg = strMsg + " cAgrSku:" + Mid(mVecPos, 90, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 91, 1) <> Mid(strVecSeg, 91, 1) Then
                strMsg = strMsg + " cZroPer:" + Mid(mVecPos, 91, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 92, 1) <> Mid(strVecSeg, 92, 1) Then
                strMsg = strMsg + " cNoAutArq:" + Mid(mVecPos, 92, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 93, 1) <> Mid(strVecSeg, 93, 1) Then
                strMsg = strMsg + " cAEnrSup:" + Mid(mVecPos, 93, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 94, 1) <> Mid(strVecSeg, 94, 1) Then
                strMsg = strMsg + " cAEnrSup:" + Mid(mVecPos, 94, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 95, 1) <> Mid(strVecSeg, 95, 1) Then
                strMsg = strMsg + " cAEnrSup:" + Mid(mVecPos, 95, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 96, 1) <> Mid(strVecSeg, 96, 1) Then
                strMsg = strMsg + " cAEnrSup:" + Mid(mVecPos, 96, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 97, 1) <> Mid(strVecSeg, 97, 1) Then
                strMsg = strMsg + " cAEnrSup:" + Mid(mVecPos, 97, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 98, 1) <> Mid(strVecSeg, 98, 1) Then
                strMsg = strMsg + " cAEnrSup:" + Mid(mVecPos, 98, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 99, 1) <> Mid(strVecSeg, 99, 1) Then
                strMsg = strMsg + " cAEnrSup:" + Mid(mVecPos, 99, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 100, 1) <> Mid(strVecSeg, 100, 1) Then
                strMsg = strMsg + " cAEnrSup:" + Mid(mVecPos, 100, 1)
                bolCamSeg = True
            End If
            ' Positions in the hundreds work the same way as the low ones. Mid accepts any start
            ' of 1 or more, so the only thing that limits a position is the length of each vector.
            If Mid(mVecPos, 101, 1) <> Mid(strVecSeg, 101, 1) Then
                strMsg = strMsg + " cEnvSvrImp:" + Mid(mVecPos, 101, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 102, 1) <> Mid(strVecSeg, 102, 1) Then
                strMsg = strMsg + " cSvrBak:" + Mid(mVecPos, 102, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 103, 1) <> Mid(strVecSeg, 103, 1) Then
                strMsg = strMsg + " cExInfoAm:" + Mid(mVecPos, 103, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 104, 1) <> Mid(strVecSeg, 104, 1) Then
                strMsg = strMsg + " cBtnLibCon:" + Mid(mVecPos, 104, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 105, 1) <> Mid(strVecSeg, 105, 1) Then
                strMsg = strMsg + " cRetro:" + Mid(mVecPos, 105, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 106, 1) <> Mid(strVecSeg, 106, 1) Then
                strMsg = strMsg + " cLogo:" + Mid(mVecPos, 106, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 107, 1) <> Mid(strVecSeg, 107, 1) Then
                strMsg = strMsg + " cDupCmd:" + Mid(mVecPos, 107, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 108, 1) <> Mid(strVecSeg, 108, 1) Then
                strMsg = strMsg + " cDupCom:" + Mid(mVecPos, 108, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 109, 1) <> Mid(strVecSeg, 109, 1) Then
                strMsg = strMsg + " cDupLle:" + Mid(mVecPos, 109, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 110, 1) <> Mid(strVecSeg, 110, 1) Then
                strMsg = strMsg + " cDupDom:" + Mid(mVecPos, 110, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 111, 1) <> Mid(strVecSeg, 111, 1) Then
                strMsg = strMsg + " cLogo:" + Mid(mVecPos, 111, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 112, 1) <> Mid(strVecSeg, 112, 1) Then
                strMsg = strMsg + " cDupAut:" + Mid(mVecPos, 112, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 113, 1) <> Mid(strVecSeg, 113, 1) Then
                strMsg = strMsg + " cDupS1:" + Mid(mVecPos, 113, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 114, 1) <> Mid(strVecSeg, 114, 1) Then
                strMsg = strMsg + " cDupS2:" + Mid(mVecPos, 114, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 115, 1) <> Mid(strVecSeg, 115, 1) Then
                strMsg = strMsg + " cDupS3:" + Mid(mVecPos, 115, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 116, 1) <> Mid(strVecSeg, 116, 1) Then
                strMsg = strMsg + " cDupS4:" + Mid(mVecPos, 116, 1)
                bolCamSeg = True
            End If
            ' For example, a "0" at position 117 in strVecSeg and a "1" there in mVecPos adds "
            ' cCtaExTrf:1". If position 118 also changed, " cEnvCorPun:" follows directly after
            ' it.
            If Mid(mVecPos, 117, 1) <> Mid(strVecSeg, 117, 1) Then
                strMsg = strMsg + " cCtaExTrf:" + Mid(mVecPos, 117, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 118, 1) <> Mid(strVecSeg, 118, 1) Then
                strMsg = strMsg + " cEnvCorPun:" + Mid(mVecPos, 118, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 119, 1) <> Mid(strVecSeg, 119, 1) Then
                strMsg = strMsg + " cPdvKio:" + Mid(mVecPos, 119, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 120, 1) <> Mid(strVecSeg, 120, 1) Then
                strMsg = strMsg + " cNoFle:" + Mid(mVecPos, 120, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 121, 1) <> Mid(strVecSeg, 121, 1) Then
                strMsg = strMsg + " cImpQrc:" + Mid(mVecPos, 121, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 122, 1) <> Mid(strVecSeg, 122, 1) Then
                strMsg = strMsg + " cImpCB:" + Mid(mVecPos, 122, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 123, 1) <> Mid(strVecSeg, 123, 1) Then
                strMsg = strMsg + " cExhLin:" + Mid(mVecPos, 123, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 124, 1) <> Mid(strVecSeg, 124, 1) Then
                strMsg = strMsg + " cEnvCorCer:" + Mid(mVecPos, 124, 1)
                bolCamSeg = True
            End If
            ' The cS1 to cS5 checks read consecutive positions one at a time, so each of the five
            ' characters is logged on its own, never as a group.
            If Mid(mVecPos, 127, 1) <> Mid(strVecSeg, 127, 1) Then
                strMsg = strMsg + " cS1:" + Mid(mVecPos, 127, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 128, 1) <> Mid(strVecSeg, 128, 1) Then
                strMsg = strMsg + " cS2:" + Mid(mVecPos, 128, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 129, 1) <> Mid(strVecSeg, 129, 1) Then
                strMsg = strMsg + " cS3:" + Mid(mVecPos, 129, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 130, 1) <> Mid(strVecSeg, 130, 1) Then
                strMsg = strMsg + " cS4:" + Mid(mVecPos, 130, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 131, 1) <> Mid(strVecSeg, 131, 1) Then
                strMsg = strMsg + " cS5:" + Mid(mVecPos, 131, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 133, 1) <> Mid(strVecSeg, 133, 1) Then
                strMsg = strMsg + " cCusDis:" + Mid(mVecPos, 133, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 134, 1) <> Mid(strVecSeg, 134, 1) Then
                strMsg = strMsg + " cMinModAbi:" + Mid(mVecPos, 134, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 135, 1) <> Mid(strVecSeg, 135, 1) Then
                strMsg = strMsg + " cNoSumModAbii:" + Mid(mVecPos, 135, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 136, 1) <> Mid(strVecSeg, 136, 1) Then
                strMsg = strMsg + " cNoExhPlu0:" + Mid(mVecPos, 136, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 137, 1) <> Mid(strVecSeg, 137, 1) Then
                strMsg = strMsg + " cNoDocArq:" + Mid(mVecPos, 137, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 138, 1) <> Mid(strVecSeg, 138, 1) Then
                strMsg = strMsg + " cUnoCmbCubCan:" + Mid(mVecPos, 138, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 139, 1) <> Mid(strVecSeg, 139, 1) Then
                strMsg = strMsg + " cRayita:" + Mid(mVecPos, 139, 1)
                bolCamSeg = True
            End If
            ' No check stops the ones after it. After a difference the remaining positions are
            ' still compared, so every check down to the last runs whenever bolCamSeg was True on
            ' entry.
            If Mid(mVecPos, 140, 1) <> Mid(strVecSeg, 140, 1) Then
                strMsg = strMsg + " cNoPluDup:" + Mid(mVecPos, 140, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 141, 1) <> Mid(strVecSeg, 141, 1) Then
                strMsg = strMsg + " cEnvCorCre:" + Mid(mVecPos, 141, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 142, 1) <> Mid(strVecSeg, 142, 1) Then
                strMsg = strMsg + " cExhTkt:" + Mid(mVecPos, 142, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 143, 1) <> Mid(strVecSeg, 143, 1) Then
                strMsg = strMsg + " cEntSal:" + Mid(mVecPos, 143, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 144, 1) <> Mid(strVecSeg, 144, 1) Then
                strMsg = strMsg + " cEntSal:" + Mid(mVecPos, 144, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 145, 1) <> Mid(strVecSeg, 145, 1) Then
                strMsg = strMsg + " cMin:" + Mid(mVecPos, 145, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 146, 1) <> Mid(strVecSeg, 146, 1) Then
                strMsg = strMsg + " cPreCre:" + Mid(mVecPos, 146, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 147, 1) <> Mid(strVecSeg, 147, 1) Then
                strMsg = strMsg + " cNoPluCob:" + Mid(mVecPos, 147, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 148, 1) <> Mid(strVecSeg, 148, 1) Then
                strMsg = strMsg + " cPreAdi:" + Mid(mVecPos, 148, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 149, 1) <> Mid(strVecSeg, 149, 1) Then
                strMsg = strMsg + " cOblCli:" + Mid(mVecPos, 149, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 150, 1) <> Mid(strVecSeg, 150, 1) Then
                strMsg = strMsg + " cCorteVta:" + Mid(mVecPos, 150, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 151, 1) <> Mid(strVecSeg, 151, 1) Then
                strMsg = strMsg + " cOrdNom:" + Mid(mVecPos, 151, 1)
                bolCamSeg = True
            End If
            If Mid(mVecPos, 152, 1) <> Mid(strVecSeg, 152, 1) Then
                strMsg = strMsg + " cRedPropInc:" + Mid(mVecPos, 152, 1)
                bolCamSeg = True
            End If
            ' This is the highest position compared. Characters past 153 in either vector never
            ' affect strMsg, so a longer vector can hold more data without adding entries.
            If Mid(mVecPos, 153, 1) <> Mid(strVecSeg, 153, 1) Then
                strMsg = strMsg + " cPropEfe:" + Mid(mVecPos, 153, 1)
                bolCamSeg = True
            End If
        End If
    End Sub
#End Region
End Class
