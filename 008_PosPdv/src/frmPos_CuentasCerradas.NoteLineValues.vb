' These routines fill form-level variables and bound views for a closed-account screen.
' Asignar_Valores copies the current detail row dr3 into fields, and Asignar_ValoresString and
' Asignar_Iva later turn those fields into display text and a tax marker. Leer_TarjetaPuntos sets
' strCatCli from a card lookup, and Leer_Porc then reads a percentage for that category, so they
' must run in that order. Both lookups share the cnnBDCer, cmdCer and darCer objects. The
' remaining routines load a barcode image and build customer description rows.
Imports System.IO
Imports System.Data.SqlClient
Partial Public Class frmPos_CuentasCerradas
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Each column is read in its own Try, so a missing, null or unconvertible column only falls
    ''' back to that field's default (0, "", ".", "1" or Now) and the remaining fields still load.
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
            ' If the column is null, Trim fails, and the catch stores "." instead of an empty
            ' string.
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
            strVodX = dr3.Item("aVod").Trim()
        Catch ex As Exception
            strVodX = "."
        End Try
        Try
            strStaEnvX = dr3.Item("aStaEnv")
        Catch Ex As Exception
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
            decBono = dr3.Item("aPre9")
        Catch ex As Exception
            decBono = 0
        End Try
        Try
            mVecPlu = dr3.Item("aVecPlu")
        Catch ex As Exception
            ' The fallback is 100 "0" characters, so the later Mid checks on position 10 find "0"
            ' and leave the quantity alone.
            mVecPlu = StrDup(100, "0")
        End Try
        ' The extension is computed before the flag check, so it keeps quantity times unit price
        ' even when the quantity is cleared. For example, aCan 2 and aUni 15.50 give decExtX
        ' 31.00; if character 10 of mVecPlu is "1", decCanX becomes 0 but decExtX stays 31.00.
        decExtX = decCanX * decUniX
        If Mid(mVecPlu, 10, 1) = "1" Then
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
            strCveSku = dr3.Item("aSku").Trim()
        Catch ex As Exception
            strCveSku = ""
        End Try
        Try
            strNumVen = dr3.Item("aNumVen").Trim()
        Catch ex As Exception
            strNumVen = ""
        End Try
        Try
            decIvaX = dr3.Item("aIva")
        Catch ex As Exception
            decIvaX = 0
        End Try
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
    ''' <summary>
    ''' Runs only when mCnxBdVip is 1. The flag and category are reset first, so an unknown card
    ''' leaves bolExistePun False and strCatCli "0". Column 1 gives the category and column 10 the
    ''' email.
    ''' </summary>
    Private Sub Leer_TarjetaPuntos()
        If mCnxBdVip = 1 Then
            Try
                bolExistePun = False
                strCatCli = "0"
                cnnBDCer.ConnectionString = modstrcnnBDVip
                cnnBDCer.Open()
                strCer = "SELECT * FROM VipCli WHERE VipCli_Cve = " & PreparaStr(mTarjPun)
                cmdCer = New SqlCommand(strCer, cnnBDCer)
                dapCer.SelectCommand = New SqlCommand(strCer, cnnBDCer)
                darCer = cmdCer.ExecuteReader()
                If darCer.HasRows Then
                    If darCer.Read Then
                        Try
                            strCatCli = darCer.GetString(1)
                        Catch ex As Exception
                            strCatCli = "0"
                        End Try
                        Try
                            mEmail = darCer.GetString(10).Trim
                        Catch ex As Exception
                            mEmail = ""
                        End Try
                        bolExistePun = True
                    End If
                End If
            Catch ex As Exception
                ' A connection or query failure is reported through the message fields rather than
                ' a message box, with the authorization code set to 0.
                mMsg1 = "No hay conexión a BDVip"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
            Finally
                ' Cleanup has its own Try, so an error while closing or disposing is swallowed
                ' here, unlike the Finally in Leer_Porc.
                Try
                    If cmdCer IsNot Nothing Then cmdCer.Dispose()
                    dapCer.Dispose()
                    If darCer IsNot Nothing Then darCer.Close()
                    cnnBDCer.Close()
                    cnnBDCer.Dispose()
                Catch Ex As Exception

                End Try
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Looks up strCatCli in PdvPor, so it depends on the category set by Leer_TarjetaPuntos.
    ''' decPorTab is written only when a row is read; with no matching row it keeps its earlier
    ''' value, and an unreadable column 1 sets it to 0.
    ''' </summary>
    Private Sub Leer_Porc()
        Try
            cnnBDCer.ConnectionString = modstrcnnBDPdv
            cnnBDCer.Open()
            strCer = "SELECT * FROM PdvPor WHERE PdvPor_Cve = " & PreparaStr(strCatCli)
            cmdCer = New SqlCommand(strCer, cnnBDCer)
            dapCer.SelectCommand = New SqlCommand(strCer, cnnBDCer)
            darCer = cmdCer.ExecuteReader()
            If darCer.HasRows Then
                If darCer.Read Then
                    Try
                        decPorTab = darCer.GetDecimal(1)
                    Catch ex As Exception
                        decPorTab = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdCer IsNot Nothing Then cmdCer.Dispose()
            dapCer.Dispose()
            If darCer IsNot Nothing Then darCer.Close()
            cnnBDCer.Close()
            cnnBDCer.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Adds a row with key "1" and no image, then uses row 0 of tabCodBar as the target for the
    ''' image bytes. If the table has no rows, the catch leaves dr1 unchanged.
    ''' </summary>
    Private Sub Cargar_Imagen()
        Try
            Dim drvBar As DataRowView = davCodBar.AddNew
            drvBar.BeginEdit()
            drvBar.Item("aCve") = "1"
            drvBar.Item("aCodBar") = Nothing
            drvBar.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Try
            dr1 = dasCodBar.Tables("tabCodBar").Rows(0)
        Catch ex As Exception
        End Try
        Try
            ' Mid(CurDir, 1, 2) takes the drive of the current directory, for example "C:" from
            ' "C:\Apps", so the image path becomes "C:\SierraDocs\Pdv\CodBar.jpg". If the file is
            ' missing, the error is swallowed and aCodBar stays empty.
            fs = New FileStream(Mid(CurDir, 1, 2) & "\" & "SierraDocs\Pdv\CodBar.jpg", FileMode.Open)
            br = New BinaryReader(fs)
            Dim bytes(fs.Length) As Byte
            bytes = br.ReadBytes(fs.Length)
            dr1.Item("aCodBar") = bytes
            br.Close()
            fs.Close()
        Catch ex As Exception
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Adds the general customer fields, then one blank row, then each non-empty line from
    ''' strLin1Cli to strLin4Cli. For example, a name and a city plus two phone lines give 2 + 1 + 2
    ''' = 5 rows.
    ''' </summary>
    Private Sub Asignar_DatosTel()
        intMax = 4
        Asignar_CliGrl()
        strDesCli = ""
        ' strDesCli is empty at this point, so this call adds the blank separator row
        ' unconditionally.
        Asignar_GridCli()
        For intC = 1 To 4
            Select Case intC
                Case 1
                    strDesCli = strLin1Cli
                Case 2
                    strDesCli = strLin2Cli
                Case 3
                    strDesCli = strLIn3Cli
                Case 4
                    strDesCli = strLin4Cli
            End Select
            If strDesCli <> "" Then
                Asignar_GridCli()
            End If
        Next intC
    End Sub
    ''' <summary>
    ''' Walks fields 1 through intMax, which the caller must set, and adds a row only for non-empty
    ''' values.
    ''' </summary>
    Private Sub Asignar_CliGrl()
        For intC = 1 To intMax
            Select Case intC
                Case 1
                    strDesCli = strNomCli
                Case 2
                    strDesCli = strDomCli
                Case 3
                    strDesCli = strColCli
                Case 4
                    strDesCli = strCiuCli
            End Select
            If strDesCli <> "" Then
                Asignar_GridCli()
            End If
        Next intC
    End Sub
    ''' <summary>
    ''' Each call appends exactly one row to davCli whose aDes is the current strDesCli, so the
    ''' caller sets strDesCli before calling.
    ''' </summary>
    Private Sub Asignar_GridCli()
        Try
            Dim drv As DataRowView = davCli.AddNew
            drv.BeginEdit()
            drv.Item("aDes") = strDesCli
            drv.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Zero values become empty strings, so the cells show blank instead of "0". "##0" rounds the
    ''' quantity, so 2.6 shows as "3", and "##0.00" shows 15.5 as "15.50".
    ''' </summary>
    Private Sub Asignar_ValoresString()
        If decCanX = 0 Then
            strCanX = ""
        Else
            strCanX = Format(decCanX, "##0").ToString
        End If
        ' The quantity text is formatted before decCanX is replaced by mdecImp when either flag
        ' character is "1", so the display keeps the original quantity while decCanX carries the
        ' amount.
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
    ''' InStr returns the 1-based position of "*Dif*" in the long name, or 0 when it is absent. For
    ''' example, "Cafe *Dif*" gives 6.
    ''' </summary>
    Private Sub Obtener_intRes()
        Try
            intRes = InStr(1, strNomLX, "*Dif*")
        Catch ex As Exception
            intRes = 0
        End Try
    End Sub
    ''' <summary>
    ''' Writes "g" to aTabIva of row intI in davCdx only when decIvaX is positive and character 25
    ''' of mVecPos is "1"; otherwise it clears the column. intI must point at an existing row of the
    ''' view.
    ''' </summary>
    Private Sub Asignar_Iva()
        If decIvaX > 0 Then
            If Mid(mVecPos, 25, 1) = "1" Then
                davCdx.Item(intI)("aTabIva") = "g"
            Else
                davCdx.Item(intI)("aTabIva") = ""
            End If
        Else
            davCdx.Item(intI)("aTabIva") = ""
        End If
    End Sub
End Class
