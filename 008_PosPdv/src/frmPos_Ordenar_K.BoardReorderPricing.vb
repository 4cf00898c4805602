' Loads one reorder row from dr3 into form-level fields, and picks which of nine board prices
' becomes the working price decPre1. Asignar_Valores copies the columns of dr3 into the X-suffixed
' variables and into decPre1 through decPre9, using a fixed default whenever a read or conversion
' fails. Asignar_PrecioReorden and Asignar_PrecioTablero88999 then overwrite decPre1 with decPreN
' for the board number in intTabEp, so they depend on Asignar_Valores having run first.
' Asignar_PrecioTablero instead takes the price straight from row intI of davTab. For an intTabEp
' outside 1 to 9, all three leave decPre1 as it was.
Partial Public Class frmPos_Ordenar_K
    Inherits Form

    ''' <summary>
    ''' Reads column aPreN of row intI of davTab, where N is intTabEp; for example, intTabEp 3 reads
    ''' aPre3. Any exception during that read, such as a missing column or a null value, leaves 0 in
    ''' decPre1.
    ''' </summary>
    Private Sub Asignar_PrecioTablero()
        Select Case intTabEp
            Case 1 'Tablero 1
                Try
                    decPre1 = davTab(intI)("aPre1")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 2 'Tablero 2
                Try
                    decPre1 = davTab(intI)("aPre2")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 3 'Tablero 3
                Try
                    decPre1 = davTab(intI)("aPre3")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 4 'Tablero 4
                Try
                    decPre1 = davTab(intI)("aPre4")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 5 'Tablero 5
                Try
                    decPre1 = davTab(intI)("aPre5")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 6 'Tablero 6
                Try
                    decPre1 = davTab(intI)("aPre6")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 7 'Tablero 7
                Try
                    decPre1 = davTab(intI)("aPre7")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 8 'Tablero 8
                Try
                    decPre1 = davTab(intI)("aPre8")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 9 'Tablero 9
                Try
                    decPre1 = davTab(intI)("aPre9")
                Catch ex As Exception
                    decPre1 = 0
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Same mapping as Asignar_PrecioReorden: decPre1 is replaced by the already loaded decPreN, so
    ''' those fields must be filled by Asignar_Valores first. Case 1 keeps decPre1 unchanged. After
    ''' any other case, the row's aPre1 value is no longer held in decPre1.
    ''' </summary>
    Private Sub Asignar_PrecioTablero88999()
        Select Case intTabEp
            Case 1 'Tablero 1
                Try
                    decPre1 = decPre1
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 2 'Tablero 2
                Try
                    decPre1 = decPre2
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 3 'Tablero 3
                Try
                    decPre1 = decPre3
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 4 'Tablero 4
                Try
                    decPre1 = decPre4
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 5 'Tablero 5
                Try
                    decPre1 = decPre5
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 6 'Tablero 6
                Try
                    decPre1 = decPre6
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 7 'Tablero 7
                Try
                    decPre1 = decPre7
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 8 'Tablero 8
                Try
                    decPre1 = decPre8
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 9 'Tablero 9
                Try
                    decPre1 = decPre9
                Catch ex As Exception
                    decPre1 = 0
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Replaces decPre1 with decPreN for board N = intTabEp. With intTabEp 4 and decPre4 = 12.50,
    ''' decPre1 becomes 12.50 whatever aPre1 was. decPre2 to decPre9 are never changed here, so a
    ''' repeated call gives the same result, but case 1 relies on decPre1 still holding aPre1.
    ''' </summary>
    Private Sub Asignar_PrecioReorden()
        Select Case intTabEp
            Case 1 'Tablero 1
                Try
                    decPre1 = decPre1
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 2 'Tablero 2
                Try
                    decPre1 = decPre2
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 3 'Tablero 3
                Try
                    decPre1 = decPre3
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 4 'Tablero 4
                Try
                    decPre1 = decPre4
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 5 'Tablero 5
                Try
                    decPre1 = decPre5
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 6 'Tablero 6
                Try
                    decPre1 = decPre6
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 7 'Tablero 7
                Try
                    decPre1 = decPre7
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 8 'Tablero 8
                Try
                    decPre1 = decPre8
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 9 'Tablero 9
                Try
                    decPre1 = decPre9
                Catch ex As Exception
                    decPre1 = 0
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Each column is read in its own Try, so a bad or null field only resets that one variable and
    ''' the rest still load. Every variable is assigned on both paths, so nothing carries over from
    ''' an earlier row. Numbers fall back to 0, and several text fields fall back to ".", "1" or "0"
    ''' rather than empty.
    ''' </summary>
    Private Sub Asignar_Valores()
        'REORDENES.
        Try
            ' aCve fills intPtrX, falling back to 0 when it cannot be read or converted.
            intPtrX = dr3("aCve")
        Catch ex As Exception
            intPtrX = 0
        End Try

        Try
            strStaEnvX = dr3("aStaEnv")
        Catch ex As Exception
            strStaEnvX = ""
        End Try

        Try
            datFec = dr3("aFec")
        Catch ex As Exception
            ' A failed date read stamps the current date and time instead.
            datFec = Now
        End Try

        Try
            ' Trim is applied to the raw column value, so a null aHor cannot be trimmed and ends
            ' up as ".".
            strHorX = dr3("aHor").Trim
        Catch ex As Exception
            strHorX = "."
        End Try

        Try
            strPluX = dr3("aPlu")
        Catch ex As Exception
            strPluX = ""
        End Try

        Try
            ' TrimEnd keeps any leading spaces of the long name, unlike the Trim used on the short
            ' name below.
            strNomLX = dr3("aNomPluL").TrimEnd
        Catch ex As Exception
            strNomLX = ""
        End Try

        Try
            strNomCX = dr3("aNomPluC").Trim
        Catch ex As Exception
            strNomCX = ""
        End Try

        Try
            strPosX = dr3("aPos").Trim
        Catch ex As Exception
            strPosX = ""
        End Try

        Try
            strMeoX = dr3("aOrd").Trim
        Catch ex As Exception
            strMeoX = ""
        End Try

        Try
            strMeaX = dr3("aAbr").Trim
        Catch ex As Exception
            strMeaX = ""
        End Try

        Try
            strLocX = dr3("aLoc").Trim
        Catch ex As Exception
            strLocX = "1"
        End Try

        Try
            strNotX = dr3("aNot")
        Catch ex As Exception
            strNotX = "1"
        End Try

        Try
            strVodX = dr3("aVod").Trim
        Catch ex As Exception
            strVodX = "."
        End Try

        ' aStaEnv is read a second time with the same fallback, so strStaEnvX ends with the same
        ' value as after the first read.
        Try
            strStaEnvX = dr3("aStaEnv")
        Catch ex As Exception
            strStaEnvX = ""
        End Try

        Try
            decCanX = dr3("aCan")
        Catch ex As Exception
            decCanX = 0
        End Try

        Try
            decUniX = dr3("aUni")
        Catch ex As Exception
            decUniX = 0
        End Try

        Try
            decPre1 = dr3("aPre1")
        Catch ex As Exception
            decPre1 = 0
        End Try

        Try
            decPre2 = dr3("aPre2")
        Catch ex As Exception
            decPre2 = 0
        End Try

        Try
            decPre3 = dr3("aPre3")
        Catch ex As Exception
            decPre3 = 0
        End Try

        Try
            decPre4 = dr3("aPre4")
        Catch ex As Exception
            decPre4 = 0
        End Try

        Try
            decPre5 = dr3("aPre5")
        Catch ex As Exception
            decPre5 = 0
        End Try

        Try
            decPre6 = dr3("aPre6")
        Catch ex As Exception
            decPre6 = 0
        End Try

        Try
            decPre7 = dr3("aPre7")
        Catch ex As Exception
            decPre7 = 0
        End Try

        Try
            decPre8 = dr3("aPre8")
        Catch ex As Exception
            decPre8 = 0
        End Try

        Try
            decPre9 = dr3("aPre9")
        Catch ex As Exception
            decPre9 = 0
        End Try

        Try
            ' decBono reads the same aPre9 column as decPre9, so both hold equal values after this
            ' method.
            decBono = dr3("aPre9")
        Catch ex As Exception
            decBono = 0
        End Try

        Try
            mVecPlu = dr3("aVecPlu")
        Catch ex As Exception
            ' The fallback of 200 zero characters has a "0" in position 10, so the weight check
            ' below keeps decCanX.
            mVecPlu = StrDup(200, "0")
        End Try

        'Extension.
        decExtX = decCanX * decUniX

        'Peso variable.
        If (Mid(mVecPlu, 10, 1)) = "1" Then
            ' Mid is 1-based, so the test looks at the tenth character of mVecPlu; a string
            ' shorter than that yields "" and nothing changes. decExtX was already computed from
            ' the original quantity: for aCan 2 and aUni 15 with the flag set, decExtX stays 30
            ' while decCanX becomes 0.
            decCanX = 0
        End If

        Try
            strModX = dr3("aMod")
        Catch ex As Exception
            strModX = ""
        End Try

        Try
            strGteCX = dr3("aGteCanc")
        Catch ex As Exception
            strGteCX = "."
        End Try

        Try
            strHorCX = dr3("aHorCanc")
        Catch ex As Exception
            strHorCX = "."
        End Try

        Try
            strMotCancX = dr3("aMca")
        Catch ex As Exception
            strMotCancX = "."
        End Try

        Try
            ' aReo falls back to the text "0", not an empty string.
            strReoX = dr3("aReo")
        Catch ex As Exception
            strReoX = "0"
        End Try

        Try
            strVodImp = dr3("aVodImp")
        Catch ex As Exception
            strVodImp = "0"
        End Try

        Try
            strCveSku = dr3("aSku").Trim
        Catch ex As Exception
            strCveSku = ""
        End Try

        Try
            strNumVen = dr3("aNumVen").Trim
        Catch ex As Exception
            strNumVen = ""
        End Try

        'IVA.
        Try
            ' aIva is converted to a decimal; a null or non-numeric value leaves decIvaX at 0.
            decIvaX = dr3("aIva")
        Catch ex As Exception
            decIvaX = 0
        End Try

        Try
            ' strCveSkuOri takes the same trimmed aSku value as strCveSku, so the two start equal
            ' for each row loaded.
            strCveSkuOri = dr3("aSku").Trim
        Catch ex As Exception
            strCveSkuOri = ""
        End Try

        Try
            strTabIva = dr3("aTabIva").Trim
        Catch ex As Exception
            strTabIva = "0"
        End Try
    End Sub

End Class
