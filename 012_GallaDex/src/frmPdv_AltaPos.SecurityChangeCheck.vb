' Decides whether the settings on this form differ from a set of held values, and records the
' answer in the form-level flag bolCamSeg instead of returning it. Its one method clears the flag
' and compares each held *Seg field against a live control's text, spinner value or combo index,
' or against another form field. It then walks the menu strings mVecPos and strVecSeg one
' character at a time over positions 1 to 153. A difference can only raise the flag, so the
' outcome is the logical OR of all comparisons, and the held values must be set before it runs.
Partial Public Class frmPdv_AltaPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing, so callers read bolCamSeg afterwards. It never exits
    ''' early, which means every comparison runs even after the first difference is found. That
    ''' costs nothing in correctness, because the flag can only move from False to True. It reads
    ''' Text, Value and SelectedIndex from controls, so it belongs on the UI thread that owns them.
    ''' </summary>
    Private Sub Verificar_CambiosSeg()

        ' Resetting here makes the result reflect only the current call. Without it, a True left
        ' from an earlier check would stick even after the user undid every edit. Nothing below
        ' sets the flag back to False.
        bolCamSeg = False

        'Nombre del punto de venta
        If strNomPosSeg <> txtDes.Text Then
            ' Text is compared exactly, character by character, under the default Option Compare
            ' Binary. A trailing space or a change of case counts as a change, so "Caja 1 "
            ' against "Caja 1" sets the flag.
            bolCamSeg = True
        End If

        'Nombre comercial
        If strNomComSeg <> txtNomCom.Text Then
            ' VB's string <> treats Nothing and an empty string as equal. A held value that was
            ' never assigned therefore matches an empty text box and does not raise the flag.
            bolCamSeg = True
        End If

        'Tabla inicial
        If strTabIniSeg <> txtTabIni.Text Then
            ' Values are compared as typed, with no trimming or number parsing, so "01" against
            ' "1" is a change even if both name the same table.
            bolCamSeg = True

        End If
        'Tabla default
        If strTabPagSeg <> txtTabPag.Text Then
            ' The checks are independent, and their order does not affect the result, since each
            ' one can only set the flag to True.
            bolCamSeg = True
        End If

        'Localidad
        If strLocSeg <> txtLoc.Text Then
            bolCamSeg = True
        End If

        'Ruta del servidor
        If strRutSeg <> txtUrl.Text Then
            ' Only the raw text box content is compared, with no normalization of the route. A
            ' trailing slash added or removed counts as a change.
            bolCamSeg = True
        End If

        If strForNotSeg <> txtForNot.Text Then
            bolCamSeg = True
        End If

        'Ruta del servidor
        If strRutSeg <> txtUrl.Text Then
            bolCamSeg = True
        End If

        'Cantidad de pantallas
        If intPanPreSeg <> nudPanPre.Value Then
            ' NumericUpDown.Value is a Decimal, so the held number is compared numerically rather
            ' than as text. A held 3 against a spinner showing 3 matches, while 3 against 4 sets
            ' the flag.
            bolCamSeg = True
        End If

        ' A NumericUpDown always keeps its Value between Minimum and Maximum. A held value outside
        ' that range can therefore never match the control and will always report a change.
        If intBasculaSeg <> nudBascula.Value Then
            bolCamSeg = True
        End If

        ' Value follows the spinner's DecimalPlaces and Increment. If those allow fractions, a
        ' held 2 against a displayed 2.5 counts as a change.
        If intSeccionSeg <> nudSec.Value Then
            bolCamSeg = True
        End If

        ' SelectedIndex is -1 when the combo has no selection, so a held -1 matches an empty combo
        ' while a held 0 against no selection counts as a change. The index, not the shown text,
        ' is compared, so reordering the items can change the outcome even when the same text is
        ' displayed.
        If intCmbBasculaSeg <> cmbBascula.SelectedIndex Then
            bolCamSeg = True
        End If

        ' These three checks compare two fields of the form rather than a field and a control. The
        ' result depends on the field values at call time, not on what any control currently
        ' shows.
        If decLimCtaSeg <> decLimCta Then
            bolCamSeg = True
        End If

        If strPropIncSeg <> strPropInc Then
            bolCamSeg = True
        End If

        If strPropSeg <> strProp Then
            bolCamSeg = True
        End If

        'MENU
        '--------------------------------------------------------------------
        'Menu 1
        If Mid(mVecPos, 1, 1) <> Mid(strVecSeg, 1, 1) Then
            ' Each menu check takes one character from the same position in mVecPos and strVecSeg
            ' with Mid(s, n, 1), where positions are 1-based. Mid returns an empty string when the
            ' position lies past the end of its string, so a position beyond both lengths compares
            ' equal and is not a change.
            bolCamSeg = True
        End If

        'Menu 2
        If Mid(mVecPos, 2, 1) <> Mid(strVecSeg, 2, 1) Then
            ' When the two strings differ in length, positions past the shorter one compare an
            ' empty string with a character and raise the flag. For example, if mVecPos has 150
            ' characters and strVecSeg has 153, positions 151 to 153 each report a change even
            ' when the first 150 match.
            bolCamSeg = True
        End If

        'Menu 3
        If Mid(mVecPos, 3, 1) <> Mid(strVecSeg, 3, 1) Then
            ' Because the checks work per character, one differing position is enough. "1101"
            ' against "1111" differs only at position 3, and that alone sets the flag.
            bolCamSeg = True

        End If

        'Menu 4
        If Mid(mVecPos, 4, 1) <> Mid(strVecSeg, 4, 1) Then
            bolCamSeg = True
        End If

        'Menu 5
        If Mid(mVecPos, 5, 1) <> Mid(strVecSeg, 5, 1) Then
            bolCamSeg = True
        End If

        'Menu 6
        If Mid(mVecPos, 6, 1) <> Mid(strVecSeg, 6, 1) Then
            bolCamSeg = True
        End If

        'Menu 7
        If Mid(mVecPos, 7, 1) <> Mid(strVecSeg, 7, 1) Then
            bolCamSeg = True
        End If

        'Menu 8
        If Mid(mVecPos, 8, 1) <> Mid(strVecSeg, 8, 1) Then
            bolCamSeg = True
        End If

        'Menu 9
        If Mid(mVecPos, 9, 1) <> Mid(strVecSeg, 9, 1) Then
            bolCamSeg = True
        End If

        'Menu 10
        If Mid(mVecPos, 10, 1) <> Mid(strVecSeg, 10, 1) Then
            bolCamSeg = True
        End If

        'Menu 11
        If Mid(mVecPos, 11, 1) <> Mid(strVecSeg, 11, 1) Then
            bolCamSeg = True
        End If

        'Menu 12
        If Mid(mVecPos, 12, 1) <> Mid(strVecSeg, 12, 1) Then
            bolCamSeg = True
        End If

        'Menu 13
        If Mid(mVecPos, 13, 1) <> Mid(strVecSeg, 13, 1) Then
            bolCamSeg = True
        End If

        'Menu 14
        If Mid(mVecPos, 14, 1) <> Mid(strVecSeg, 14, 1) Then
            bolCamSeg = True
        End If

        'Menu 15
        If Mid(mVecPos, 15, 1) <> Mid(strVecSeg, 15, 1) Then
            bolCamSeg = True
        End If

        'Menu 16
        If Mid(mVecPos, 16, 1) <> Mid(strVecSeg, 16, 1) Then
            bolCamSeg = True
        End If

        'Menu 17
        If Mid(mVecPos, 17, 1) <> Mid(strVecSeg, 17, 1) Then
            bolCamSeg = True
        End If

        'Menu 18
        If Mid(mVecPos, 18, 1) <> Mid(strVecSeg, 18, 1) Then
            bolCamSeg = True
        End If

        'Menu 19
        If Mid(mVecPos, 19, 1) <> Mid(strVecSeg, 19, 1) Then
            bolCamSeg = True
        End If

        'Menu 20
        If Mid(mVecPos, 20, 1) <> Mid(strVecSeg, 20, 1) Then
            bolCamSeg = True
        End If

        'Menu 21
        If Mid(mVecPos, 21, 1) <> Mid(strVecSeg, 21, 1) Then
            bolCamSeg = True
        End If

        'Menu 22
        If Mid(mVecPos, 22, 1) <> Mid(strVecSeg, 22, 1) Then
            bolCamSeg = True
        End If

        'Menu 23
        If Mid(mVecPos, 23, 1) <> Mid(strVecSeg, 23, 1) Then
            bolCamSeg = True
        End If

        'Menu 24
        If Mid(mVecPos, 24, 1) <> Mid(strVecSeg, 24, 1) Then
            bolCamSeg = True
        End If

        'Menu 25
        If Mid(mVecPos, 25, 1) <> Mid(strVecSeg, 25, 1) Then
            bolCamSeg = True
        End If

        'Menu 26
        If Mid(mVecPos, 26, 1) <> Mid(strVecSeg, 26, 1) Then
            bolCamSeg = True
        End If

        'Menu 27
        If Mid(mVecPos, 27, 1) <> Mid(strVecSeg, 27, 1) Then
            bolCamSeg = True
        End If

        'Menu 28
        If Mid(mVecPos, 28, 1) <> Mid(strVecSeg, 28, 1) Then
            bolCamSeg = True
        End If

        'Menu 29
        If Mid(mVecPos, 29, 1) <> Mid(strVecSeg, 29, 1) Then
            bolCamSeg = True
        End If

        'Menu 30
        If Mid(mVecPos, 30, 1) <> Mid(strVecSeg, 30, 1) Then
            bolCamSeg = True
        End If

        'Menu 31
        If Mid(mVecPos, 31, 1) <> Mid(strVecSeg, 31, 1) Then
            bolCamSeg = True
        End If

        'Menu 32
        If Mid(mVecPos, 32, 1) <> Mid(strVecSeg, 32, 1) Then
            bolCamSeg = True
        End If

        'Menu 33
        If Mid(mVecPos, 33, 1) <> Mid(strVecSeg, 33, 1) Then
            bolCamSeg = True
        End If

        'Menu 34
        If Mid(mVecPos, 34, 1) <> Mid(strVecSeg, 34, 1) Then
            bolCamSeg = True
        End If

        'Menu 35
        If Mid(mVecPos, 35, 1) <> Mid(strVecSeg, 35, 1) Then
            bolCamSeg = True
        End If

        'Menu 36
        If Mid(mVecPos, 36, 1) <> Mid(strVecSeg, 36, 1) Then
            ' Under Option Compare Binary the menu characters are also case-sensitive, so "s"
            ' against "S" at the same position counts as a change.
            bolCamSeg = True
        End If

        'Menu 37
        If Mid(mVecPos, 37, 1) <> Mid(strVecSeg, 37, 1) Then
            bolCamSeg = True
        End If

        'Menu 38
        If Mid(mVecPos, 38, 1) <> Mid(strVecSeg, 38, 1) Then
            bolCamSeg = True
        End If

        'Menu 39
        If Mid(mVecPos, 39, 1) <> Mid(strVecSeg, 39, 1) Then
            bolCamSeg = True
        End If

        'Menu 40
        If Mid(mVecPos, 40, 1) <> Mid(strVecSeg, 40, 1) Then
            bolCamSeg = True
        End If

        'Menu 41
        If Mid(mVecPos, 41, 1) <> Mid(strVecSeg, 41, 1) Then
            bolCamSeg = True
        End If

        'Menu 42
        If Mid(mVecPos, 42, 1) <> Mid(strVecSeg, 42, 1) Then
            bolCamSeg = True
        End If

        'Menu 43
        If Mid(mVecPos, 43, 1) <> Mid(strVecSeg, 43, 1) Then
            bolCamSeg = True
        End If

        'Menu 44
        If Mid(mVecPos, 44, 1) <> Mid(strVecSeg, 44, 1) Then
            bolCamSeg = True
        End If

        'Menu 45
        If Mid(mVecPos, 45, 1) <> Mid(strVecSeg, 45, 1) Then
            bolCamSeg = True
        End If

        'Menu 46
        If Mid(mVecPos, 46, 1) <> Mid(strVecSeg, 46, 1) Then
            bolCamSeg = True
        End If

        'Menu 47
        If Mid(mVecPos, 47, 1) <> Mid(strVecSeg, 47, 1) Then
            bolCamSeg = True
        End If

        'Menu 48
        If Mid(mVecPos, 48, 1) <> Mid(strVecSeg, 48, 1) Then
            bolCamSeg = True
        End If

        'Menu 49
        If Mid(mVecPos, 49, 1) <> Mid(strVecSeg, 49, 1) Then
            bolCamSeg = True
        End If

        'Menu 50
        If Mid(mVecPos, 50, 1) <> Mid(strVecSeg, 50, 1) Then
            bolCamSeg = True
        End If

        'Menu 51
        If Mid(mVecPos, 51, 1) <> Mid(strVecSeg, 51, 1) Then
            bolCamSeg = True
        End If

        'Menu 52
        If Mid(mVecPos, 52, 1) <> Mid(strVecSeg, 52, 1) Then
            bolCamSeg = True
        End If

        'Menu 53
        If Mid(mVecPos, 53, 1) <> Mid(strVecSeg, 53, 1) Then
            bolCamSeg = True
        End If

        'Menu 54
        If Mid(mVecPos, 54, 1) <> Mid(strVecSeg, 54, 1) Then
            bolCamSeg = True
        End If

        'Menu 55
        If Mid(mVecPos, 55, 1) <> Mid(strVecSeg, 55, 1) Then
            bolCamSeg = True
        End If

        'Menu 56
        If Mid(mVecPos, 56, 1) <> Mid(strVecSeg, 56, 1) Then
            bolCamSeg = True
        End If

        'Menu 57
        If Mid(mVecPos, 57, 1) <> Mid(strVecSeg, 57, 1) Then
            bolCamSeg = True
        End If

        'Menu 58
        If Mid(mVecPos, 58, 1) <> Mid(strVecSeg, 58, 1) Then
            bolCamSeg = True
        End If

        'Menu 59
        If Mid(mVecPos, 59, 1) <> Mid(strVecSeg, 59, 1) Then
            bolCamSeg = True
        End If

        'Menu 60
        If Mid(mVecPos, 60, 1) <> Mid(strVecSeg, 60, 1) Then
            bolCamSeg = True
        End If

        'Menu 61
        If Mid(mVecPos, 61, 1) <> Mid(strVecSeg, 61, 1) Then
            bolCamSeg = True
        End If

        'Menu 62
        If Mid(mVecPos, 62, 1) <> Mid(strVecSeg, 62, 1) Then
            bolCamSeg = True
        End If

        ' The unlabelled checks from here on continue the same pattern, each comparing the single
        ' character at its own position in both strings.
        If Mid(mVecPos, 63, 1) <> Mid(strVecSeg, 63, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 64, 1) <> Mid(strVecSeg, 64, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 65, 1) <> Mid(strVecSeg, 65, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 66, 1) <> Mid(strVecSeg, 66, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 67, 1) <> Mid(strVecSeg, 67, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 68, 1) <> Mid(strVecSeg, 68, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 69, 1) <> Mid(strVecSeg, 69, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 70, 1) <> Mid(strVecSeg, 70, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 71, 1) <> Mid(strVecSeg, 71, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 72, 1) <> Mid(strVecSeg, 72, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 73, 1) <> Mid(strVecSeg, 73, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 74, 1) <> Mid(strVecSeg, 74, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 75, 1) <> Mid(strVecSeg, 75, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 76, 1) <> Mid(strVecSeg, 76, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 77, 1) <> Mid(strVecSeg, 77, 1) Then
            bolCamSeg = True
        End If

        ' mVecPos and strVecSeg are only read, never written, so the menu strings come out of the
        ' method unchanged and bolCamSeg is its only output.
        If Mid(mVecPos, 78, 1) <> Mid(strVecSeg, 78, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 79, 1) <> Mid(strVecSeg, 79, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 80, 1) <> Mid(strVecSeg, 80, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 81, 1) <> Mid(strVecSeg, 81, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 82, 1) <> Mid(strVecSeg, 82, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 83, 1) <> Mid(strVecSeg, 83, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 84, 1) <> Mid(strVecSeg, 84, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 85, 1) <> Mid(strVecSeg, 85, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 86, 1) <> Mid(strVecSeg, 86, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 87, 1) <> Mid(strVecSeg, 87, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 88, 1) <> Mid(strVecSeg, 88, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 89, 1) <> Mid(strVecSeg, 89, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 90, 1) <> Mid(strVecSeg, 90, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 91, 1) <> Mid(strVecSeg, 91, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 92, 1) <> Mid(strVecSeg, 92, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 93, 1) <> Mid(strVecSeg, 93, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 94, 1) <> Mid(strVecSeg, 94, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 95, 1) <> Mid(strVecSeg, 95, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 96, 1) <> Mid(strVecSeg, 96, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 97, 1) <> Mid(strVecSeg, 97, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 98, 1) <> Mid(strVecSeg, 98, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 99, 1) <> Mid(strVecSeg, 99, 1) Then
            bolCamSeg = True
        End If

        ' The comparison looks at characters, not at what they mean. Any change counts, whether
        ' "1" to "0" or "1" to another letter, and swapping two characters registers at both
        ' positions.
        If Mid(mVecPos, 100, 1) <> Mid(strVecSeg, 100, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 101, 1) <> Mid(strVecSeg, 101, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 102, 1) <> Mid(strVecSeg, 102, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 103, 1) <> Mid(strVecSeg, 103, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 104, 1) <> Mid(strVecSeg, 104, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 105, 1) <> Mid(strVecSeg, 105, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 106, 1) <> Mid(strVecSeg, 106, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 107, 1) <> Mid(strVecSeg, 107, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 108, 1) <> Mid(strVecSeg, 108, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 109, 1) <> Mid(strVecSeg, 109, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 110, 1) <> Mid(strVecSeg, 110, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 111, 1) <> Mid(strVecSeg, 111, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 112, 1) <> Mid(strVecSeg, 112, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 113, 1) <> Mid(strVecSeg, 113, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 114, 1) <> Mid(strVecSeg, 114, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 115, 1) <> Mid(strVecSeg, 115, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 116, 1) <> Mid(strVecSeg, 116, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 117, 1) <> Mid(strVecSeg, 117, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 118, 1) <> Mid(strVecSeg, 118, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 119, 1) <> Mid(strVecSeg, 119, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 120, 1) <> Mid(strVecSeg, 120, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 121, 1) <> Mid(strVecSeg, 121, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 122, 1) <> Mid(strVecSeg, 122, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 123, 1) <> Mid(strVecSeg, 123, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 124, 1) <> Mid(strVecSeg, 124, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 125, 1) <> Mid(strVecSeg, 125, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 126, 1) <> Mid(strVecSeg, 126, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 127, 1) <> Mid(strVecSeg, 127, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 128, 1) <> Mid(strVecSeg, 128, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 129, 1) <> Mid(strVecSeg, 129, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 130, 1) <> Mid(strVecSeg, 130, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 131, 1) <> Mid(strVecSeg, 131, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 132, 1) <> Mid(strVecSeg, 132, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 133, 1) <> Mid(strVecSeg, 133, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 134, 1) <> Mid(strVecSeg, 134, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 135, 1) <> Mid(strVecSeg, 135, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 136, 1) <> Mid(strVecSeg, 136, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 137, 1) <> Mid(strVecSeg, 137, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 138, 1) <> Mid(strVecSeg, 138, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 139, 1) <> Mid(strVecSeg, 139, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 140, 1) <> Mid(strVecSeg, 140, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 141, 1) <> Mid(strVecSeg, 141, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 142, 1) <> Mid(strVecSeg, 142, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 143, 1) <> Mid(strVecSeg, 143, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 144, 1) <> Mid(strVecSeg, 144, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 145, 1) <> Mid(strVecSeg, 145, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 146, 1) <> Mid(strVecSeg, 146, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 147, 1) <> Mid(strVecSeg, 147, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 148, 1) <> Mid(strVecSeg, 148, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 149, 1) <> Mid(strVecSeg, 149, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 150, 1) <> Mid(strVecSeg, 150, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 151, 1) <> Mid(strVecSeg, 151, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPos, 152, 1) <> Mid(strVecSeg, 152, 1) Then
            bolCamSeg = True
        End If

        ' Position 153 is the last one examined. Characters after it in either string are ignored,
        ' so a difference only at position 154 leaves the flag False if nothing earlier differed.
        If Mid(mVecPos, 153, 1) <> Mid(strVecSeg, 153, 1) Then
            bolCamSeg = True
        End If

        '--------------------------------------------------------------------

    End Sub


End Class
