' Loads one order line's fields into form-level variables shared with the rest of the form, from
' one of three sources: the data row dr3, row intI of grdCdx, or the current row of grdCdx2 via
' davCdx2. Each field is read in its own Try block, so a missing column, DBNull or failed
' conversion falls back to a default instead of aborting the whole load. Asignar_ValoresPag and
' Asignar_ValoresPago make amounts negative unless the PLU starts with "929".
' Asignar_ValoresString then turns decCanX, decUniX and decExtX into display strings, so it must
' run after a loader has filled them.
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller must position dr3 on the wanted row first; every field is overwritten on each
    ''' call.
    ''' </summary>
    Private Sub Asignar_ValoresPag()

        Try
            ' Assigning DBNull to a numeric or date variable throws an InvalidCastException, which
            ' the Catch turns into the default.
            intPtrX = dr3.Item("aCon")
        Catch ex As Exception
            intPtrX = 0
        End Try

        Try
            strStaEnvX = dr3.Item("aStaEnv")
        Catch ex As Exception
            strStaEnvX = ""
        End Try

        Try
            datFec = dr3.Item("aFec")
        Catch ex As Exception
            datFec = Now
        End Try

        Try
            ' A null value cannot be trimmed, so the call throws and the fallback "." is used.
            strHorX = dr3.Item("aHor").Trim
        Catch ex As Exception
            strHorX = "."
        End Try
        Try
            strPluX = dr3.Item("aPlu")
        Catch ex As Exception
            strPluX = ""
        End Try

        Try
            ' TrimEnd keeps leading spaces in the long name, while the other text columns are
            ' trimmed on both ends.
            strNomLX = dr3.Item("aNomL").TrimEnd
        Catch ex As Exception
            strNomLX = ""
        End Try

        Try
            strNomCX = dr3.Item("aNomC").Trim
        Catch ex As Exception
            strNomCX = ""
        End Try

        Try
            strPosX = dr3.Item("aPos").Trim
        Catch ex As Exception
            strPosX = ""
        End Try

        Try
            ' strMeoX is read from column aOrd here, while Asignar_ValoresPago reads it from aMeo.
            strMeoX = dr3.Item("aOrd").Trim
        Catch ex As Exception
            strMeoX = ""
        End Try

        Try
            strMeaX = dr3.Item("aAbr").Trim
        Catch ex As Exception
            strMeaX = ""
        End Try

        Try
            strLocX = dr3.Item("aLoc").Trim
        Catch ex As Exception
            strLocX = "1"
        End Try

        Try
            strNotX = dr3.Item("aNot")
        Catch ex As Exception
            strNotX = "1"
        End Try

        Try
            strVodX = dr3.Item("aVod").Trim
        Catch ex As Exception
            strVodX = "."
        End Try

        Try
            ' The quantity defaults to 1 here, so a missing quantity still yields an extension
            ' equal to the unit price; Asignar_ValoresNota defaults it to 0 instead.
            decCanX = dr3.Item("aCan")
        Catch ex As Exception
            decCanX = 1
        End Try
        Try
            decUniX = dr3.Item("aImp")
        Catch ex As Exception
            decUniX = 0
        End Try

        ' Example: aCan 2 and aImp 15.5 give 31; PLU "92901" keeps 31, while PLU "12345" gives -31
        ' and strPago "-31.00".
        decExtX = decCanX * decUniX
        If Mid(strPluX, 1, 3) = "929" Then
            decExtX = decExtX
        Else
            decExtX = -1 * decExtX
        End If

        ' "##0.00" always shows at least one integer digit and two decimals, so 0.5 becomes
        ' "0.50".
        strPago = Format(decExtX, "##0.00").ToString

        Try
            strGteCX = dr3.Item("aGteCanc")
        Catch ex As Exception
            strGteCX = "."
        End Try

        Try
            strHorCX = dr3.Item("aHorCanc")
        Catch ex As Exception
            strHorCX = "."
        End Try

        Try
            decPro = dr3.Item("aPro")
        Catch ex As Exception
            decPro = 0
        End Try


        ' These flags are only ever set to True here, never cleared, so they stay set across later
        ' calls. A "943" PLU also starts with "94", so it sets both bol94 and bol943.
        If Mid(strPluX, 1, 2) = "94" Then bol94 = True

        If Mid(strPluX, 1, 3) = "943" Then bol943 = True

        If Mid(strPluX, 1, 3) = "929" Then
            bol929 = True
            ' strPlu929 keeps the most recent PLU seen that starts with "929".
            strPlu929 = strPluX
        End If

    End Sub

    ''' <summary>
    ''' Reads row intI of grdCdx, which the caller must set first; the grid column names differ from
    ''' the dr3 column names.
    ''' </summary>
    Private Sub Asignar_ValoresNota()
        Try
            intPtrX = grdCdx.Rows(intI).Cells("Ptr").Value
        Catch ex As Exception
            intPtrX = 0
        End Try


        Try
            ' Passing through CDec drops leading zeros ("00123" becomes "123"), which affects the
            ' "88990" comparison below. An empty or non-numeric cell throws, giving "".
            strPluX = CDec(grdCdx.Rows(intI).Cells("Plu").Value)
        Catch ex As Exception
            strPluX = ""
        End Try

        Try
            strNomLX = grdCdx.Rows(intI).Cells("NomL").Value
        Catch ex As Exception
            strNomLX = ""
        End Try

        Try
            strNomCX = grdCdx.Rows(intI).Cells("NomCx").Value
        Catch ex As Exception
            strNomCX = ""
        End Try

        Try
            strPosX = grdCdx.Rows(intI).Cells("Pos").Value
        Catch ex As Exception
            strPosX = ""
        End Try

        Try
            strMeaX = grdCdx.Rows(intI).Cells("Abr").Value
        Catch ex As Exception
            strMeaX = ""
        End Try

        Try
            strMeoX = grdCdx.Rows(intI).Cells("Meo").Value
        Catch ex As Exception
            strMeoX = ""
        End Try

        Try
            strLocX = grdCdx.Rows(intI).Cells("Loc").Value
        Catch ex As Exception
            strLocX = "1"
        End Try

        Try
            strNotX = grdCdx.Rows(intI).Cells("Nota").Value
        Catch ex As Exception
            strNotX = "1"
        End Try

        Try
            strVodX = grdCdx.Rows(intI).Cells("Vod").Value
        Catch ex As Exception
            strVodX = "."
        End Try

        Try
            strStaEnvX = grdCdx.Rows(intI).Cells("StaEnv").Value
        Catch ex As Exception
            strStaEnvX = ""
        End Try

        Try
            strModX = grdCdx.Rows(intI).Cells("Modx").Value
        Catch ex As Exception
            strModX = ""
        End Try

        Try
            decCanX = grdCdx.Rows(intI).Cells("Canx").Value
        Catch ex As Exception
            decCanX = 0
        End Try

        ' A Modx of "1" or PLU 88990 forces the quantity to 0. Otherwise a zero quantity is
        ' recovered from the first word of the long name: "3 TACOS" gives 3, while "TACOS" or an
        ' empty name fails conversion and gives 0.
        If strModX = "1" Or strPluX = "88990" Then
            decCanX = 0
        ElseIf decCanX = 0 Then
            Dim strElmCan() As String
            strElmCan = Split(strNomLX.Trim, " ")
            Try
                decCanX = strElmCan(0).Trim()
            Catch ex As Exception
                decCanX = 0
            End Try

        End If

        Try
            decUniX = grdCdx.Rows(intI).Cells("Uni2").Value
        Catch ex As Exception
            decUniX = 0
        End Try

        Try
            ' The extension is taken from the grid as stored, not computed from quantity and
            ' price, and no sign rule is applied.
            decExtX = grdCdx.Rows(intI).Cells("Ext2").Value
        Catch ex As Exception
            decExtX = 0
        End Try

        Try
            strGteCX = grdCdx.Rows(intI).Cells("GteCanc").Value
        Catch ex As Exception
            strGteCX = "."
        End Try

        Try
            strHorCX = grdCdx.Rows(intI).Cells("HorCanc").Value
        Catch ex As Exception
            strHorCX = "."
        End Try

        Try
            mMotCanc = grdCdx.Rows(intI).Cells("MotCanc").Value
        Catch ex As Exception
            mMotCanc = "."
        End Try

        Try
            strStaMod = grdCdx.Rows(intI).Cells("StaModx").Value
        Catch ex As Exception
            strStaMod = ""
        End Try

        Try
            strCveSku = grdCdx.Rows(intI).Cells("Sku").Value
        Catch ex As Exception
            strCveSku = ""
        End Try

        Try
            strNumVen = grdCdx.Rows(intI).Cells("NumVen").Value
        Catch ex As Exception
            strNumVen = ""
        End Try

        Try
            decBono = grdCdx.Rows(intI).Cells("Bono").Value
        Catch ex As Exception
            decBono = 0
        End Try

        Try
            decIvaX = grdCdx.Rows(intI).Cells("Iva").Value
        Catch ex As Exception
            decIvaX = 0
        End Try

        ' Lines marked "V" in Vod carry no tax.
        If strVodX = "V" Then
            decIvaX = 0
        End If

        Try
            strTabIva = grdCdx.Rows(intI).Cells("TabIva").Value
        Catch ex As Exception
            strTabIva = "0"
        End Try

        Try
            strVecPlu = grdCdx.Rows(intI).Cells("Vec").Value
        Catch ex As Exception
            ' The fallback is 200 "0" characters, so positional Mid checks on this vector read "0"
            ' rather than an empty string.
            strVecPlu = StrDup(200, "0")
        End Try

    End Sub

    ''' <summary>
    ''' Zero amounts become empty strings, so blank cells are shown rather than "0" or "0.00".
    ''' </summary>
    Private Sub Asignar_ValoresString()

        ' strCanX is built from the quantity before it may be replaced by mdecImp below. A "1" at
        ' position 10 of mVecPlu blanks the quantity text.
        If decCanX = 0 Then
            strCanX = ""
        ElseIf Mid(mVecPlu, 10, 1) = "1" Then
            strCanX = ""
        Else
            ' "##0" shows no decimals, so a quantity of 1.4 is shown as "1".
            strCanX = Format(decCanX, "##0").ToString
        End If

        ' Either flag swaps the quantity for mdecImp; both checks assign the same value, so having
        ' both set changes nothing.
        If Mid(strVecSku, 2, 1) = "1" Then
            decCanX = mdecImp
        End If


        If Mid(mVecPlu, 10, 1) = "1" Then
            decCanX = mdecImp
        End If

        If decUniX = 0 Then
            strUniX = ""
        Else
            strUniX = Format(decUniX, "##0.00").ToString
        End If

        If decExtX = 0 Then
            strExtX = ""
        Else
            strExtX = Format(decExtX, "##0.00").ToString
        End If

    End Sub

    ''' <summary>
    ''' Each field looks up the row of davCdx2 at grdCdx2.CurrentRowIndex, so the view's row order
    ''' must match the grid's.
    ''' </summary>
    Private Sub Asignar_ValoresPago()

        Try
            strPluX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPlu").Trim
        Catch ex As Exception
            strPluX = ""
        End Try
        Try
            strNomLX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aNomL").TrimEnd()
        Catch ex As Exception
            strNomLX = ""
        End Try
        Try
            strNomCX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aNomC").Trim
        Catch ex As Exception
            strNomCX = ""
        End Try
        Try
            ' Unlike Asignar_ValoresPag, these text columns are not trimmed here.
            strPosX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPos")
        Catch ex As Exception
            strPosX = ""
        End Try
        Try
            strMeoX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aMeo")
        Catch ex As Exception
            strMeoX = ""
        End Try
        Try
            strLocX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aLoc")
        Catch ex As Exception
            strLocX = "1"
        End Try

        Try
            ' ToString on DBNull yields an empty string and does not throw, so a null note gives
            ' "" rather than the fallback "1".
            strNotX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aNot").ToString
        Catch ex As Exception
            strNotX = "1"
        End Try
        Try
            strStaEnvX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aStaEnv")
        Catch ex As Exception
            strStaEnvX = ""
        End Try
        Try
            decUniX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aUni")
        Catch ex As Exception
            decUniX = 0
        End Try

        ' The sign rule applies to the unit price here: an aUni of 10 stays 10 for PLU "929..."
        ' and becomes -10 for any other PLU.
        If Mid(strPluX, 1, 3) = "929" Then
            decUniX = decUniX
        Else
            decUniX = -1 * decUniX
        End If

        Try
            decPro = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPro")
        Catch ex As Exception
            decPro = 0
        End Try

    End Sub

End Class
