' Loads the data used to rebuild a note for reprinting. Three helpers fill lookup views from
' database views, Leer_DatGrl reads the company header fields, and Cargar_Nota walks the note rows
' to rebuild grid lines and then tax lines. All of them share form-level fields rather than
' parameters. For each row, Asignar_Valores must run before the points, timed-price and grid
' steps, because those steps read the fields it sets. Every query method opens its own connection
' from modstrcnnBDPdv and closes and disposes it in Finally, so callers never manage connections.
Imports System.Drawing.Printing

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports Microsoft.Win32.TaskScheduler
Imports iTextSharp.text
Imports iTextSharp.text.xml
Imports iTextSharp.text.pdf
Imports System.Text

Partial Public Class frmPdv_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears dasTcr and refills table "tabTcr" from vwTarjCre, filtering on aDes against the
    ''' PreparaStr-formatted literal. davTcr then points at that table's DefaultView. On any error
    ''' the message is shown and davTcr keeps whatever it referenced before.
    ''' </summary>
    Private Sub Exhibir_davTcr()
        Try
            dasTcr.Clear()
            cnnBDTcr.ConnectionString = modstrcnnBDPdv
            cnnBDTcr.Open()
            strTcr = "SELECT * FROM vwTarjCre WHERE aDes = " + PreparaStr("xxx")
            dapTcr.SelectCommand = New SqlClient.SqlCommand(strTcr, cnnBDTcr)
            dapTcr.Fill(dasTcr, "tabTcr")
            davTcr = New DataView
            davTcr = dasTcr.Tables("tabTcr").DefaultView
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapTcr.Dispose()
            cnnBDTcr.Close()
            cnnBDTcr.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same load pattern as Exhibir_davTcr, filling "tabSalCer" from vwSalCert and exposing it
    ''' through davSalcer.
    ''' </summary>
    Private Sub Exhibir_davSalCer()
        Try
            dasSalcer.Clear()
            cnnBDSalCer.ConnectionString = modstrcnnBDPdv
            cnnBDSalCer.Open()
            strSalcer = "SELECT * FROM vwSalCert WHERE aDes = " + PreparaStr("xxx")
            dapSalcer.SelectCommand = New SqlClient.SqlCommand(strSalcer, cnnBDSalCer)
            dapSalcer.Fill(dasSalcer, "tabSalCer")
            davSalcer = New DataView
            davSalcer = dasSalcer.Tables("tabSalCer").DefaultView
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapSalcer.Dispose()
            cnnBDSalCer.Close()
            cnnBDSalCer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same load pattern, filling "tabSalPun" from vwSalPun into davSalPun through its own
    ''' connection, cnnBDPun.
    ''' </summary>
    Private Sub Exhibir_davSalPun()
        Try
            dasSalPun.Clear()
            cnnBDPun.ConnectionString = modstrcnnBDPdv
            cnnBDPun.Open()
            strSalPun = "SELECT * FROM vwSalPun WHERE aDes = " + PreparaStr("xxx")
            dapSalPun.SelectCommand = New SqlClient.SqlCommand(strSalPun, cnnBDPun)
            dapSalPun.Fill(dasSalPun, "tabSalPun")
            davSalPun = New DataView
            davSalPun = dasSalPun.Tables("tabSalPun").DefaultView
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapSalPun.Dispose()
            cnnBDPun.Close()
            cnnBDPun.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the PdvDat row with key "0001" and copies columns 1 to 6, by ordinal position, into
    ''' the company name, address, district, city, RFC and commercial-name fields. Changing the
    ''' table's column order would therefore shift these values.
    ''' </summary>
    Private Sub Leer_DatGrl()

        Try
            ' Resetting first means a failed query or a missing row leaves every field empty and
            ' bolExiste False, which callers can test.
            mNomEmp = ""
            mDomEmp = ""
            mColEmp = ""
            mCiuEmp = ""
            mRfcEmp = ""
            mNomEmpCom = ""
            bolExiste = False

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvDat " + _
                     "WHERE PdvDat_Cve = " + PreparaStr("0001")
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader()
            If darPdv.HasRows Then
                If darPdv.Read Then
                    ' Each GetString has its own Try, so a null or non-string column becomes ""
                    ' without stopping the remaining columns.
                    Try
                        mNomEmp = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomEmp = ""
                    End Try
                    Try
                        mDomEmp = darPdv.GetString(2).Trim
                    Catch ex As Exception
                        mDomEmp = ""
                    End Try
                    Try
                        mColEmp = darPdv.GetString(3).Trim
                    Catch ex As Exception
                        mColEmp = ""
                    End Try
                    Try
                        mCiuEmp = darPdv.GetString(4).Trim
                    Catch ex As Exception
                        mCiuEmp = ""
                    End Try
                    Try
                        mRfcEmp = darPdv.GetString(5).Trim
                    Catch ex As Exception
                        mRfcEmp = ""
                    End Try
                    Try
                        mNomEmpCom = darPdv.GetString(6).Trim
                    Catch ex As Exception
                        mNomEmpCom = ""
                    End Try
                    bolExiste = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            ' The Nothing checks cover an exception thrown before the command or reader was
            ' created.
            If Not cmdPdv Is Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Hands decTotTot to claImpTxt with currency code "P" and reads the converted text back from
    ''' Clase_StrImporte into modImpTxt. The output property is cleared before the call, and "
    ''' M.N.)" is appended afterwards.
    ''' </summary>
    Private Sub Convertir_ImporteAtexto()
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImpTxt = claImpTxt.Clase_StrImporte
        modImpTxt = modImpTxt + " M.N.)"
    End Sub

    Private Sub Cargar_Nota()
        ' The loop count comes from davNot, but each row is taken by index from dasNot's "tabNot"
        ' table into dr3.
        For intI = 0 To davNot.Count - 1
            Try
                dr3 = dasNot.Tables("tabNot").Rows(intI)
            Catch exc As Exception
            End Try
            Asignar_Valores()

            ' For PLU "88994" the card number is the long name from its 4th character on, so "TP
            ' 12345" gives "12345". The void flag then decides bolStaAcuPun for the current note:
            ' "V" gives False, anything else True.
            If strPluX = "88994" Then
                mTarjPun = Mid(strNomLX, 4)
                Leer_TarjetaPuntos()
                'Primero leemos el Porcentaje de la Tarjeta
                Leer_Porc()
                If strVodX = "V" Then
                    bolStaAcuPun(mNota) = False
                Else
                    bolStaAcuPun(mNota) = True
                End If
            End If

            ' Position 25 of mVecPlu marks a time-priced item, unless its short name starts with
            ' ".". Below decPre2 minutes the price is the flat decPre1. Beyond that, each extra
            ' minute adds decPre3. Example: decPre1=50, decPre2=60, decPre3=0.5 and 90 minutes
            ' gives 50+30*0.5=65.
            If Mid(mVecPlu, 25, 1) = "1" Then
                Select Case Mid(strNomCX, 1, 1)
                    Case "."
                    Case Else
                        ' DateDiff counts minute boundaries crossed between the row date and now,
                        ' not full elapsed minutes.
                        intMin = DateDiff(DateInterval.Minute, datFec, Now())
                        strNomLX = strNomCX + "  " + intMin.ToString + "m  " + Now.ToString("HH:mm")
                        If Mid(strNomLX, 1, 1) = "." Then
                            strNomLX = Mid(strNomLX, 2)
                        End If
                        If intMin < decPre2 Then
                            decUniX = decPre1
                        Else
                            decUniX = decPre1 + ((intMin - decPre2) * decPre3)
                        End If
                        ' For timed items the extension equals the computed unit price and ignores
                        ' the quantity.
                        decExtX = decUniX
                End Select
            End If
            Asignar_ValoresString()
            ' bolCmbMac is set by an earlier row whose flag 22 was on. For the next row with a
            ' nonzero price, Obtener_intRes decides the outcome: intRes 0 clears the flag, and any
            ' other result keeps it and stores the price in decDifMac.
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
            ' bolCta is True only while Asignar_Grid runs for this row.
            bolCta = True
            Asignar_Grid()
            bolCta = False
            ' Set after Asignar_Grid, so this flag affects the following row, not the current one.
            If Mid(mVecPlu, 22, 1) = "1" Then
                bolCmbMac = True
                intM = 1
            End If
        Next
        ' Clears the per-row state before the tax pass. That pass feeds each davCdx row's aIva2
        ' value, or 0 if it cannot be read, to Asignar_Iva. bolNvoCdx is set True before the first
        ' call.
        bolCmbMac = False
        strCan = ""
        bolNvoCdx = True
        For intI = 0 To davCdx.Count - 1
            Try
                decIvaX = davCdx(intI).Item("aIva2")
            Catch exc As Exception
                decIvaX = 0
            End Try
            Asignar_Iva()
        Next
    End Sub

    ''' <summary>
    ''' Copies every column of the current dr3 row into form-level fields. Each read has its own
    ''' Try, so a missing column, DBNull or failed conversion yields a default instead of aborting
    ''' the row.
    ''' </summary>
    Private Sub Asignar_Valores()
        Try
            intPtrX = dr3.Item("aCve")
        Catch exc As Exception
            intPtrX = 0
        End Try
        Try
            strStaEnvX = dr3.Item("aStaEnv")
        Catch exc As Exception
            strStaEnvX = ""
        End Try
        Try
            datFec = dr3.Item("aFec")
        Catch exc As Exception
            ' Defaulting to Now makes the timed-price step in Cargar_Nota see zero elapsed minutes
            ' for rows without a date.
            datFec = Now()
        End Try
        Try
            strHorX = dr3.Item("aHor").Trim
        Catch exc As Exception
            strHorX = "."
        End Try
        Try
            strPluX = dr3.Item("aPlu")
        Catch exc As Exception
            strPluX = ""
        End Try
        Try
            strNomLX = dr3.Item("aNomPluL").TrimEnd
        Catch exc As Exception
            strNomLX = ""
        End Try
        Try
            strNomCX = dr3.Item("aNomPluC").Trim
        Catch exc As Exception
            strNomCX = ""
        End Try
        Try
            strPosX = dr3.Item("aPos").Trim
        Catch exc As Exception
            strPosX = ""
        End Try
        Try
            strMeoX = dr3.Item("aOrd").Trim
        Catch exc As Exception
            strMeoX = ""
        End Try
        Try
            strMeaX = dr3.Item("aAbr").Trim
        Catch exc As Exception
            strMeaX = ""
        End Try
        Try
            strLocX = dr3.Item("aLoc").Trim
        Catch exc As Exception
            strLocX = "1"
        End Try
        Try
            strNotX = dr3.Item("aNot")
        Catch exc As Exception
            strNotX = "1"
        End Try
        Try
            strVodX = dr3.Item("aVod").Trim
        Catch exc As Exception
            strVodX = "."
        End Try
        Try
            strStaEnvX = dr3.Item("aStaEnv")
        Catch exc As Exception
            strStaEnvX = ""
        End Try
        Try
            decCanX = dr3.Item("aCan")
        Catch exc As Exception
            decCanX = 0
        End Try
        Try
            decUniX = dr3.Item("aUni")
        Catch exc As Exception
            decUniX = 0
        End Try
        Try
            decPre1 = dr3.Item("aPre1")
        Catch exc As Exception
            decPre1 = 0
        End Try
        Try
            decPre2 = dr3.Item("aPre2")
        Catch exc As Exception
            decPre2 = 0
        End Try
        Try
            decPre3 = dr3.Item("aPre3")
        Catch exc As Exception
            decPre3 = 0
        End Try
        Try
            decPre4 = dr3.Item("aPre4")
        Catch exc As Exception
            decPre4 = 0
        End Try
        Try
            decPre5 = dr3.Item("aPre5")
        Catch exc As Exception
            decPre5 = 0
        End Try
        Try
            decPre6 = dr3.Item("aPre6")
        Catch exc As Exception
            decPre6 = 0
        End Try
        Try
            decPre7 = dr3.Item("aPre7")
        Catch exc As Exception
            decPre7 = 0
        End Try
        Try
            decPre8 = dr3.Item("aPre8")
        Catch exc As Exception
            decPre8 = 0
        End Try
        Try
            decPre9 = dr3.Item("aPre9")
        Catch exc As Exception
            decPre9 = 0
        End Try
        Try
            decBono = dr3.Item("aPre9")
        Catch exc As Exception
            decBono = 0
        End Try
        Try
            mVecPlu = dr3.Item("aVecPlu")
        Catch exc As Exception
            ' The default of 200 "0" characters makes every Mid flag check read "0", so the flag
            ' branches stay off.
            mVecPlu = StrDup(200, "0")
        End Try
        ' The extension is computed before flag position 10 zeroes the quantity. A row with 2 × 15
        ' therefore keeps decExtX = 30 while decCanX becomes 0.
        decExtX = decCanX * decUniX

        If Mid(mVecPlu, 10, 1) = "1" Then
            decCanX = 0
        End If

        Try
            strModX = dr3.Item("aMod")
        Catch exc As Exception
            strModX = ""
        End Try
        Try
            strGteCX = dr3.Item("aGteCanc")
        Catch exc As Exception
            strGteCX = "."
        End Try
        Try
            strHorCX = dr3.Item("aHorCanc")
        Catch exc As Exception
            strHorCX = "."
        End Try
        Try
            strMotCancX = dr3.Item("aMca")
        Catch exc As Exception
            strMotCancX = "."
        End Try
        Try
            strReoX = dr3.Item("aReo")
        Catch exc As Exception
            strReoX = "0"
        End Try
        Try
            strVodImp = dr3.Item("aVodImp")
        Catch exc As Exception
            strVodImp = "0"
        End Try
        Try
            strCveSku = dr3.Item("aSku").Trim
        Catch exc As Exception
            strCveSku = ""
        End Try
        Try
            strNumVen = dr3.Item("aNumVen").Trim
        Catch exc As Exception
            strNumVen = ""
        End Try
        Try
            decIvaX = dr3.Item("aIva")
        Catch exc As Exception
            decIvaX = 0
        End Try
        ' Reads the same aSku column as strCveSku, into a separate field.
        Try
            strCveSkuOri = dr3.Item("aSku").Trim
        Catch exc As Exception
            strCveSkuOri = ""
        End Try
        Try
            strTabIva = dr3.Item("aTabIva").Trim
        Catch exc As Exception
            strTabIva = ""
        End Try
    End Sub

End Class
