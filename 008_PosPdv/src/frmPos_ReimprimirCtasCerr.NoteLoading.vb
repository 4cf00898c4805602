' Rebuilds a closed account's lines for reprinting by walking the note rows in davNot, reading
' each row from the "tabNot" table of dasNot into dr3. For each row, Asignar_Valores copies the
' columns into form-level fields. The loop then adjusts points-card and time-priced rows and
' passes the line through Asignar_ValoresString and Asignar_Grid. Every step shares state through
' dr3 and those fields, so Asignar_Valores must run before any check that reads strPluX, mVecPlu
' or the prices. After the lines, each davCdx row is fed to Asignar_Iva.
Partial Public Class frmPos_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    Private Sub Cargar_Nota()
        For intI = 0 To davNot.Count - 1
            Try
                dr3 = dasNot.Tables("tabNot").Rows(intI)
            Catch ex As Exception

            End Try
            Asignar_Valores()
            ' For PLU "88994" rows, the card number is the long name from its fourth character on,
            ' so "abc12345" gives "12345". A void flag of "V" turns point accumulation off for the
            ' current note.
            If strPluX = "88994" Then
                mTarjPun = Mid(strNomLX, 4)
                Leer_TarjetaPuntos()
                Leer_Porc()
                If strVodX = "V" Then
                    bolStaAcuPun(mNota) = False
                Else
                    bolStaAcuPun(mNota) = True
                End If
            End If
            ' Position 25 of the 100-character flag string marks a time-priced item, and names
            ' starting with "." keep their stored price. If aFec could not be read, datFec is Now,
            ' which makes the elapsed time 0.
            If Mid(mVecPlu, 25, 1) = "1" Then 'Boleto
                If Mid(strNomCX, 1, 1) = "." Then
                Else
                    intMin = DateDiff(DateInterval.Minute, datFec, Now)
                    strNomLX = strNomCX & "  " & intMin.ToString & "m  " & Now.ToString("HH:mm")
                    If Mid(strNomLX, 1, 1) = "." Then
                        strNomLX = Mid(strNomLX, 2)
                    End If
                    ' Below decPre2 minutes the flat decPre1 applies, and each further minute adds
                    ' decPre3. With 20, 60, 0.5 and 90 minutes, the price is 20 + 30 × 0.5 = 35.
                    If intMin < decPre2 Then
                        decUniX = decPre1
                    Else
                        decUniX = decPre1 + ((intMin - decPre2) * decPre3)
                    End If
                    ' The extended amount is set to the unit price, so quantity is ignored for
                    ' these rows.
                    decExtX = decUniX
                End If
            End If
            Asignar_ValoresString()
            ' bolCmbMac carries over from an earlier row flagged at position 22. A zero unit price
            ' leaves it untouched. Otherwise Obtener_intRes decides: 0 clears the flag, and any
            ' other result keeps it and records the unit price in decDifMac.
            If bolCmbMac = True Then
                decDifMac = 0
                If decUniX <> 0 Then
                    Obtener_intRes()
                    Select Case intRes
                        Case 0
                            bolCmbMac = False
                        Case Else
                            'Se calcula lo que se debe de cobrar
                            decDifMac = decUniX
                            bolCmbMac = True
                    End Select
                End If
            End If
            ' bolCta is true only for the duration of this Asignar_Grid call, letting that call
            ' tell it came from note loading.
            bolCta = True
            Asignar_Grid()
            bolCta = False
            If Mid(mVecPlu, 22, 1) = "1" Then 'Nota de Reposicion
                bolCmbMac = True
                intM = 1
            End If
        Next
        ' Resets the carried flag so it does not leak past the loaded note.
        bolCmbMac = False
        strCan = ""
        bolNvoCdx = True

        ' A missing or non-numeric aIva2 value is treated as 0 tax before Asignar_Iva runs.
        For intI = 0 To davCdx.Count - 1
            Try
                decIvaX = CDec(davCdx.Item(intI).Item("aIva2"))
            Catch ex As Exception
                decIvaX = 0
            End Try
            Asignar_Iva()
        Next

    End Sub
    Private Sub Asignar_Valores()
        ' Each column is read in its own Try, so a missing column, null or failed conversion
        ' defaults only that field and the rest still load.
        Try
            intPtrX = dr3.Item("aCve")
        Catch ex As Exception
            intPtrX = 0
        End Try
        Try
            strStaEnvX = dr3.Item("aStaEnv")
        Catch ex As Exception
            strStaEnvX = ""
        End Try
        Try
            ' A missing date falls back to the current time.
            datFec = dr3.Item("aFec")
        Catch ex As Exception
            datFec = Now
        End Try
        Try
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
            strNomLX = dr3.Item("aNomPluL").TrimEnd
        Catch ex As Exception
            strNomLX = ""
        End Try
        Try
            strNomCX = dr3.Item("aNomPluC").Trim
        Catch ex As Exception
            strNomCX = ""
        End Try
        Try
            strPosX = dr3.Item("aPos").Trim
        Catch ex As Exception
            strPosX = ""
        End Try
        Try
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
            strStaEnvX = dr3.Item("aStaEnv")
        Catch ex As Exception
            strStaEnvX = ""
        End Try
        Try
            decCanX = dr3.Item("aCan")
        Catch ex As Exception
            decCanX = 0
        End Try
        Try
            decUniX = dr3.Item("aUni")
        Catch ex As Exception
            decUniX = 0
        End Try
        Try
            decPre1 = dr3.Item("aPre1")
        Catch ex As Exception
            decPre1 = 0
        End Try
        Try
            decPre2 = dr3.Item("aPre2")
        Catch ex As Exception
            decPre2 = 0
        End Try
        Try
            decPre3 = dr3.Item("aPre3")
        Catch ex As Exception
            decPre3 = 0
        End Try
        Try
            decPre4 = dr3.Item("aPre4")
        Catch ex As Exception
            decPre4 = 0
        End Try
        Try
            decPre5 = dr3.Item("aPre5")
        Catch ex As Exception
            decPre5 = 0
        End Try
        Try
            decPre6 = dr3.Item("aPre6")
        Catch ex As Exception
            decPre6 = 0
        End Try
        Try
            decPre7 = dr3.Item("aPre7")
        Catch ex As Exception
            decPre7 = 0
        End Try
        Try
            decPre8 = dr3.Item("aPre8")
        Catch ex As Exception
            decPre8 = 0
        End Try
        Try
            decPre9 = dr3.Item("aPre9")
        Catch ex As Exception
            decPre9 = 0
        End Try
        Try
            ' decBono reads the same aPre9 column as decPre9.
            decBono = dr3.Item("aPre9")
        Catch ex As Exception
            decBono = 0
        End Try
        Try
            mVecPlu = dr3.Item("aVecPlu")
        Catch ex As Exception
            ' The fallback is 100 "0" characters, so every Mid flag test on a bad row reads "0"
            ' rather than an empty string.
            mVecPlu = StrDup(100, "0")
        End Try
        ' The extended amount is computed before the promotion check. A promotion row with
        ' quantity 2 and unit 15 keeps an extended amount of 30 while its quantity becomes 0.
        decExtX = decCanX * decUniX
        If Mid(mVecPlu, 10, 1) = "1" Then 'Promociones
            decCanX = 0
        End If
        Try
            strModX = dr3.Item("aMod")
        Catch ex As Exception
            strModX = ""
        End Try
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
            strMotCancX = dr3.Item("aMca")
        Catch ex As Exception
            strMotCancX = "."
        End Try
        Try
            strReoX = dr3.Item("aReo")
        Catch ex As Exception
            strReoX = "0"
        End Try
        Try
            strVodImp = dr3.Item("aVodImp")
        Catch ex As Exception
            strVodImp = "0"
        End Try
        Try
            strCveSku = dr3.Item("aSku").Trim
        Catch ex As Exception
            strCveSku = ""
        End Try
        Try
            strNumVen = dr3.Item("aNumVen").Trim
        Catch ex As Exception
            strNumVen = ""
        End Try
        Try
            decIvaX = dr3.Item("aIva")
        Catch ex As Exception
            decIvaX = 0
        End Try
        Try
            ' strCveSkuOri takes the same aSku value as strCveSku.
            strCveSkuOri = dr3.Item("aSku").Trim
        Catch ex As Exception
            strCveSkuOri = ""
        End Try
        Try
            strTabIva = dr3.Item("aTabIva").Trim
        Catch ex As Exception
            strTabIva = ""
        End Try
    End Sub

End Class
