' Rebuilds an order for reprinting: each row of the note table is loaded into shared form-level
' fields, adjusted, and added to the grid, and then the VAT rows are applied. Cargar_Nota drives
' the loop and calls Asignar_Valores first for each row, because every later check reads the
' fields it fills. It then applies points-card handling, timed pricing, the bolCmbMac price check
' and Asignar_Grid, in that order. bolCmbMac carries from one row to the next, so row order
' matters.
Imports System.Drawing.Printing
Partial Public Class frmPos_ReimprimirComandas
    Inherits Form


    Private Sub Cargar_Nota()
        ' The row count comes from davNot but rows are read from the "tabNot" table in dasNot. If
        ' the lookup throws, dr3 keeps the row it already held.
        For intI = 0 To davNot.Count - 1
            Try
                dr3 = dasNot.Tables("tabNot").Rows(intI)
            Catch ex As Exception

            End Try
            Asignar_Valores()
            ' For the PLU code 88994, the card number is the long name from its fourth character
            ' on, so "ABC123" gives "123". Leer_TarjetaPuntos and Leer_Porc run after mTarjPun is
            ' set.
            If strPluX = "88994" Then
                mTarjPun = Mid(strNomLX, 4)
                Leer_TarjetaPuntos()
                Leer_Porc()

                ' A row whose aVod value is "V" marks point accumulation off for the current note
                ' (mNota); any other value marks it on.
                If strVodX = "V" Then
                    bolStaAcuPun(mNota) = False
                Else
                    bolStaAcuPun(mNota) = True
                End If

            End If
            If Mid(mVecPlu, 25, 1) = "1" Then  'plu de tiempo
                Dim strCar As String

                strCar = Mid(strNomCX, 1, 1)

                ' A short name that starts with "." skips the time recalculation, so the stored
                ' price and name stay as they are.
                If strCar <> "." Then

                    intMin = DateDiff(DateInterval.Minute, datFec, Now)
                    ' The name is rebuilt from the short name, the elapsed minutes and the current
                    ' time, for example "Mesa" after 90 minutes becomes "Mesa  90m  14:05".
                    strNomLX = strNomCX & "  " & intMin.ToString & "m  " & Now.ToString("HH:mm")

                    If Mid(strNomLX, 1, 1) = "." Then
                        strNomLX = Mid(strNomLX, 2)
                    End If

                    ' aPre1 is the base price, aPre2 the minutes it covers and aPre3 the charge
                    ' per extra minute. With 50, 60 and 0.5, 40 minutes gives 50 and 90 minutes
                    ' gives 50 + 30 × 0.5 = 65.
                    If intMin < decPre2 Then
                        decUniX = decPre1
                    Else
                        decUniX = decPre1 + ((intMin - decPre2) * decPre3)
                    End If

                    ' The extended amount is set to the unit price alone, not quantity times unit
                    ' as in Asignar_Valores.
                    decExtX = decUniX
                End If
            End If

            Asignar_ValoresString()

            ' bolCmbMac is only true here after an earlier row had flag position 22 set. A
            ' zero-priced row leaves the flag on with decDifMac at 0. Otherwise a zero intRes
            ' clears the flag, and any other value keeps it and records this row's price in
            ' decDifMac.
            If bolCmbMac Then
                decDifMac = 0
                If decUniX <> 0 Then
                    Obtener_intRes()
                    Select Case intRes
                        Case 0
                            bolCmbMac = False
                        Case Else
                            decDifMac = decUniX
                            bolCmbMac = True
                    End Select
                End If
            End If

            ' bolCta is true only while Asignar_Grid runs for this row.
            bolCta = True
            Asignar_Grid()
            bolCta = False

            ' Flag position 22 makes the following rows go through the bolCmbMac check above.
            If Mid(mVecPlu, 22, 1) = "1" Then
                bolCmbMac = True
                intM = 1
            End If

        Next intI

        ' Clearing these here stops the flag from reaching the VAT pass or a later load.
        bolCmbMac = False
        strCan = ""
        bolNvoCdx = True
        For intI = 0 To davCdx.Count - 1 Step 1
            Try
                ' A missing or unconvertible aIva2 is treated as 0 before Asignar_Iva runs for
                ' that row.
                decIvaX = davCdx.Item(intI)("aIva2")
            Catch ex As Exception
                decIvaX = 0
            End Try

            Asignar_Iva()
        Next intI

    End Sub

    ''' <summary>
    ''' Copies every column of dr3 into the shared fields. Each read falls back to its own default
    ''' if it throws, for example from a missing column or a null value, so one bad column never
    ''' stops the row.
    ''' </summary>
    Private Sub Asignar_Valores()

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

        ' decBono reads the same aPre9 column as decPre9.
        Try
            decBono = dr3.Item("aPre9")
        Catch ex As Exception
            decBono = 0
        End Try

        Try
            mVecPlu = dr3.Item("aVecPlu")
        Catch ex As Exception
            ' The default is 100 "0" characters, so every Mid flag test on mVecPlu comes out
            ' false.
            mVecPlu = StrDup(100, "0")
        End Try

        ' The extended amount is taken before flag position 10 zeroes the quantity. With a
        ' quantity of 2 and a unit price of 15 it stays 30 while the quantity becomes 0.
        decExtX = decCanX * decUniX

        If Mid(mVecPlu, 10, 1) = "1" Then decCanX = 0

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

        ' strCveSkuOri reads the same aSku column as strCveSku.
        Try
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
