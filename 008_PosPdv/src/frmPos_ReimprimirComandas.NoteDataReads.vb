' Loads the data needed to reprint an account's tickets into form-level fields and data views,
' using the connection string in modstrcnnBDPdv. Leer_Cta is the main path: it reads the account
' row for mPtr and then calls Leer_Pos and Leer_Emp, which depend on the mPos and mEmp values it
' has just set. Later steps read mVecPos, which Leer_Pos fills. The Exhibir_ methods each fill a
' dataset and expose its DefaultView through a dav field. Each reader opens and disposes its own
' connection in a Finally block, and any error is shown in a message box instead of being thrown.
Imports System.Data.SqlClient

Partial Public Class frmPos_ReimprimirComandas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the PdvCta row whose PdvCta_Con equals mPtr into many form fields, reading columns by
    ''' ordinal position, so the order of the table's columns must not change. Each column has its
    ''' own Try, so a null or mismatched value gives that field a default (empty string, 0, "1", 1
    ''' or Today) and the other columns still load. If no row matches, every field keeps its earlier
    ''' value.
    ''' </summary>
    Private Sub Leer_Cta()
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()

            strCta = "SELECT * FROM PdvCta WHERE PdvCta_Con = @Con"
            cmdCta = New SqlCommand(strCta, cnnBDCta)
            cmdCta.Parameters.AddWithValue("@Con", CStr(mPtr))
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand.Parameters.AddWithValue("@Con", CStr(mPtr))
            darCta = cmdCta.ExecuteReader()
            If darCta.HasRows Then
                If darCta.Read Then
                    Try
                        datFec = darCta.GetDateTime(2)
                    Catch ex As Exception
                        datFec = Today
                    End Try
                    mdatFecVta = datFec
                    Try
                        mPos = darCta.GetString(3).Trim
                    Catch ex As Exception
                        mPos = ""
                    End Try
                    ' Must run after mPos is set, because Leer_Pos looks up the POS row by mPos
                    ' and loads mVecPos, which the tip logic further down reads.
                    Leer_Pos()
                    mCertificado = ""
                    mPuntos = ""
                    mCodBar = ""
                    Try
                        mCta = darCta.GetString(4).Trim
                    Catch ex As Exception
                        mCta = ""
                    End Try
                    Try
                        mPer = CStr(darCta.GetInt32(5))
                    Catch ex As Exception
                        mPer = "1"
                    End Try
                    Try
                        mEmp = darCta.GetString(7).Trim
                    Catch ex As Exception
                        mEmp = ""
                    End Try
                    ' This first lookup uses the employee code from column 7. mAbr and mAbrNom
                    ' copy its result now, because the second Leer_Emp call below overwrites mEmp,
                    ' mNomEmpL and mNomEmpC.
                    Leer_Emp()
                    mAbr = mEmp
                    mAbrNom = mNomEmpL
                    Try
                        mCli = darCta.GetString(9).Trim
                    Catch ex As Exception
                        mCli = ""
                    End Try
                    ' mCre is 0 in both branches. Only mTel depends on whether the account has a
                    ' client code: 0 when empty, 1 otherwise.
                    If mCli = "" Then
                        mCre = 0 : mTel = 0
                    Else
                        mCre = 0 : mTel = 1
                    End If
                    Try
                        decSub = darCta.GetDecimal(10)
                    Catch ex As Exception
                        decSub = 0
                    End Try
                    ' Column 10 is kept only in mdecSub and decSubTot. decSub is reused further
                    ' down for column 42, which is the value that goes into the total.
                    mdecSub = decSub
                    decSubTot = mdecSub
                    Try
                        decCambio = darCta.GetDecimal(13)
                    Catch ex As Exception
                        decCambio = 0
                    End Try
                    mdecCamMn = decCambio
                    ' Positive change amounts are forced to 0, so only zero or negative values
                    ' pass through. For example, 12.5 becomes 0, and -3.456 stays negative and
                    ' rounds to -3.46 on the next line.
                    If mdecCamMn > 0 Then mdecCamMn = 0
                    mdecCamMn = Math.Round(mdecCamMn, 2)
                    Try
                        ' Converts the change to the second currency using the rate in mdecTc. If
                        ' the division throws, the value becomes 0.
                        mdecCamDl = mdecCamMn / mdecTc
                    Catch ex As Exception
                        mdecCamDl = 0
                    End Try
                    mdecCamDl = Math.Round(mdecCamDl, 2)
                    Try
                        ' Column 14 replaces mEmp, and the Leer_Emp call that follows reloads
                        ' mNomEmpL and mNomEmpC for this second code.
                        mEmp = darCta.GetString(14).Trim
                    Catch ex As Exception
                        mEmp = ""
                    End Try
                    Leer_Emp()
                    Try
                        mHorImp = darCta.GetString(17).Trim
                    Catch ex As Exception
                        mHorImp = ""
                    End Try
                    Try
                        mNomCta = darCta.GetString(20).Trim
                    Catch ex As Exception
                        mNomCta = ""
                    End Try
                    Try
                        mdecPro = darCta.GetDecimal(24)
                    Catch ex As Exception
                        mdecPro = 0
                    End Try
                    ' When a tip amount exists, the label depends on character 66 of mVecPos: "1"
                    ' gives "Tip" and anything else gives "Propina". Character 6 equal to "1" adds
                    ' the tip-included line. Mid is 1-based, so these are the 66th and 6th
                    ' characters of the string.
                    If mdecPro = 0 Then
                        mTitPro = "" : mPropInc = ""
                    Else
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1" : mTitPro = "Tip"
                            Case Else : mTitPro = "Propina"
                        End Select
                        If Mid(mVecPos, 6, 1) = "1" Then
                            Select Case Mid(mVecPos, 66, 1)
                                ' The amount printed here is decPro929, not mdecPro read above,
                                ' formatted with two decimals.
                                Case "1" : mPropInc = "Tip Included       " & Format(decPro929, "##0.00").ToString
                                Case Else : mPropInc = "Propina Incluida   " & Format(decPro929, "##0.00").ToString
                            End Select
                        Else
                            mPropInc = ""
                        End If
                    End If
                    Try
                        mstrFolio = darCta.GetString(34).Trim
                    Catch ex As Exception
                        mstrFolio = ""
                    End Try
                    Try
                        mTip = darCta.GetInt32(36)
                    Catch ex As Exception
                        mTip = 1
                    End Try
                    Try
                        mNumNota = darCta.GetString(39).Trim
                    Catch ex As Exception
                        mNumNota = "1"
                    End Try
                    Try
                        decSub = darCta.GetDecimal(42)
                    Catch ex As Exception
                        decSub = 0
                    End Try
                    Try
                        decIva = darCta.GetDecimal(43)
                    Catch ex As Exception
                        decIva = 0
                    End Try
                    ' The total is column 42 plus column 43. For example, 100.00 + 16.00 = 116.00.
                    ' decTotDeb receives the same value.
                    decTotTot = decSub + decIva
                    decTotDeb = decTotTot
                    '==== Carga Importe Txt
                    Convertir_ImporteAtexto()
                    ' Adds the tip to the total. For example, 116.00 + 10.00 = 126.00. With mdecTc
                    ' = 20, mDecDlls on the next line is 6.30.
                    mdecTot = decTotTot + mdecPro
                    Try
                        mDecDlls = mdecTot / mdecTc : mDecDlls = Math.Round(mDecDlls, 2)
                    Catch ex As Exception
                        mDecDlls = 0
                    End Try
                    mMsgDup = "" : mMsgCopCli = ""
                    Try
                        datFecImp = darCta.GetDateTime(45)
                    Catch ex As Exception
                        datFecImp = Today
                    End Try
                    ' The print date shows day first, e.g. 05/03/2024 for 5 March.
                    mFecImp = Format(datFecImp.Date, "dd/MM/yyyy").ToString
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            ' Cleanup runs on success and on failure. The reader and command are checked for
            ' Nothing because an early failure can leave them unset.
            If Not cmdCta Is Nothing Then cmdCta.Dispose()
            dapCta.Dispose()
            If Not darCta Is Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Fills dasNot table "tabNot" with vwCdx rows for account mPtr, excluding rows whose aPlu
    ''' starts with "9" and rows whose aVod is "V". Then it sums their aCan values into mdecPlus.
    ''' </summary>
    Private Sub Leer_Nota2()
        Try
            ' Clears the dataset so rows from a previous account do not add to this one.
            dasNot.Clear()
            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()

            strNot = "SELECT * FROM vwCdx WHERE aPtr = @Ptr" & " AND NOT SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9") & " AND NOT aVod = " & PreparaStr("V")
            dapNot.SelectCommand = New SqlCommand(strNot, cnnBDNot)
            dapNot.SelectCommand.Parameters.AddWithValue("@Ptr", CStr(mPtr))
            dapNot.Fill(dasNot, "tabNot")

            davNot = New DataView
            davNot = dasNot.Tables("tabNot").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapNot.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()

        End Try

        ' The sum is computed after the Finally block, so it runs over whatever davNot holds,
        ' including when the query failed.
        mdecPlus = 0

        For intI = 0 To davNot.Count - 1
            Try
                ' Rows whose aCan cannot convert to Decimal are skipped without error. For
                ' example, aCan values of 2, 1.5 and null give mdecPlus = 3.5.
                mdecPlus = mdecPlus + CDec(davNot.Item(intI)("aCan"))
            Catch ex As Exception
            End Try
        Next intI

    End Sub

    ''' <summary>
    ''' Fills dasCdx table "tabCdx" from vwNot and exposes it as davCdx. The filter is a fixed
    ''' literal and does not use mPtr or any other field.
    ''' </summary>
    Private Sub Exhibir_Nota()
        Try
            dasCdx.Clear()
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()

            strCdx = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr("xxxxx")
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dapCdx.Fill(dasCdx, "tabCdx")

            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Looks up the PdvEmp row whose PdvEmp_Cve equals mEmp and loads its long and short names from
    ''' columns 1 and 2. If no row matches, both fields keep their previous values, which is why the
    ''' caller reads mNomEmpL right after each call.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            strEmp = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = @Cve"

            cmdEmp = New SqlCommand(strEmp, cnnBDEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", mEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDEmp)
            dapEmp.SelectCommand.Parameters.AddWithValue("@Cve", mEmp)
            darEmp = cmdEmp.ExecuteReader()

            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        mNomEmpL = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        mNomEmpL = ""
                    End Try
                    Try
                        mNomEmpC = darEmp.GetString(2).Trim
                    Catch ex As Exception
                        mNomEmpC = ""
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            If Not cmdEmp Is Nothing Then cmdEmp.Dispose()
            dapEmp.Dispose()
            If Not darEmp Is Nothing Then darEmp.Close()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Looks up the PdvPos row whose PdvPos_Cve equals mPos. It loads mVecPos, a string of flag
    ''' characters read by position elsewhere, and the POS commercial name.
    ''' </summary>
    Private Sub Leer_Pos()
        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = @Cve"

            cmdPos = New SqlCommand(strPos, cnnBDPos)
            cmdPos.Parameters.AddWithValue("@Cve", mPos)
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand.Parameters.AddWithValue("@Cve", mPos)
            darPos = cmdPos.ExecuteReader()

            If darPos.HasRows Then
                If darPos.Read Then
                    Try
                        mVecPos = darPos.GetString(4)
                    Catch ex As Exception
                        ' A null or unreadable flag column becomes 200 "0" characters. Later Mid
                        ' checks at positions such as 1, 6 and 66 then find "0" instead of failing
                        ' on a short string.
                        mVecPos = StrDup(200, "0")
                    End Try
                    Try
                        strNomComPos = darPos.GetString(6).Trim
                    Catch ex As Exception
                        strNomComPos = ""
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            If Not cmdPos Is Nothing Then cmdPos.Dispose()
            dapPos.Dispose()
            If Not darPos Is Nothing Then darPos.Close()
            cnnBDPos.Close()
            cnnBDPos.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Fills dasMsg table "tabMsg" from vwMsg. Character 1 of mVecPos decides the filter: "0" uses
    ''' the fixed POS code "00", and "1" uses the current mPos. For any other character, strMsg
    ''' keeps the text from an earlier call.
    ''' </summary>
    Private Sub Exhibir_davMsg()
        Try
            dasMsg.Clear()
            cnnBDMsg.ConnectionString = modstrcnnBDPdv
            cnnBDMsg.Open()

            Select Case Mid(mVecPos, 1, 1)
                Case "0" : strMsg = "SELECT * FROM vwMsg WHERE aPos = " & PreparaStr("00")
                Case "1" : strMsg = "SELECT * FROM vwMsg WHERE aPos = @Pos"
            End Select
            dapMsg.SelectCommand = New SqlCommand(strMsg, cnnBDMsg)
            ' The @Pos parameter is added in both cases. The query only references it when the "1"
            ' branch chose the parameterized text.
            dapMsg.SelectCommand.Parameters.AddWithValue("@Pos", mPos)
            dapMsg.Fill(dasMsg, "tabMsg")

            davMsg = New DataView
            davMsg = dasMsg.Tables("tabMsg").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapMsg.Dispose()
            cnnBDMsg.Close()
            cnnBDMsg.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Fills dasTcr table "tabTcr" from vwTarjCre with a fixed aDes filter and exposes it as
    ''' davTcr. It follows the same clear, fill and view pattern as the other Exhibir_ methods.
    ''' </summary>
    Private Sub Exhibir_davTcr()
        Try
            dasTcr.Clear()
            cnnBDTcr.ConnectionString = modstrcnnBDPdv
            cnnBDTcr.Open()

            strTcr = "SELECT * FROM vwTarjCre WHERE aDes = " & PreparaStr("xxx")
            dapTcr.SelectCommand = New SqlCommand(strTcr, cnnBDTcr)
            dapTcr.Fill(dasTcr, "tabTcr")

            davTcr = New DataView
            davTcr = dasTcr.Tables("tabTcr").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapTcr.Dispose()
            cnnBDTcr.Close()
            cnnBDTcr.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Fills dasSalcer table "tabSalCer" from vwSalCert with a fixed aDes filter and exposes it as
    ''' davSalcer.
    ''' </summary>
    Private Sub Exhibir_davSalCer()
        Try
            dasSalcer.Clear()
            cnnBDSalCer.ConnectionString = modstrcnnBDPdv
            cnnBDSalCer.Open()

            strSalcer = "SELECT * FROM vwSalCert WHERE aDes = " & PreparaStr("xxx")
            dapSalcer.SelectCommand = New SqlCommand(strSalcer, cnnBDSalCer)
            dapSalcer.Fill(dasSalcer, "tabSalCer")

            davSalcer = New DataView
            davSalcer = dasSalcer.Tables("tabSalCer").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapSalcer.Dispose()
            cnnBDSalCer.Close()
            cnnBDSalCer.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Fills dasSalPun table "tabSalPun" from vwSalPun with a fixed aDes filter and exposes it as
    ''' davSalPun. It uses cnnBDPun as its connection.
    ''' </summary>
    Private Sub Exhibir_davSalPun()
        Try
            dasSalPun.Clear()
            cnnBDPun.ConnectionString = modstrcnnBDPdv
            cnnBDPun.Open()

            strSalPun = "SELECT * FROM vwSalPun WHERE aDes = " & PreparaStr("xxx")
            dapSalPun.SelectCommand = New SqlCommand(strSalPun, cnnBDPun)
            dapSalPun.Fill(dasSalPun, "tabSalPun")

            davSalPun = New DataView
            davSalPun = dasSalPun.Tables("tabSalPun").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapSalPun.Dispose()
            cnnBDPun.Close()
            cnnBDPun.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Loads the company name, address fields, tax ID and commercial name from the PdvDat row with
    ''' the fixed key, and sets bolExiste to say whether a row was read.
    ''' </summary>
    Private Sub Leer_DatGrl()
        Try
            ' The fields are reset before the query, so a missing row or a failed open leaves them
            ' empty rather than holding values from an earlier call.
            mNomEmp = "" : mDomEmp = "" : mColEmp = "" : mCiuEmp = "" : mRfcEmp = "" : mNomEmpCom = ""
            bolExiste = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvDat WHERE PdvDat_Cve = " & PreparaStr("0001")

            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader()

            If darPdv.HasRows Then
                If darPdv.Read Then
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
                    ' Set only after a row was actually read, so callers can use bolExiste to tell
                    ' a missing record apart from empty columns.
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            If Not cmdPdv Is Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Turns decTotTot into words through claImpTxt, with "P" as the currency code passed to the
    ''' converter, and stores the text in modImpTxt. It must run after decTotTot is set, as Leer_Cta
    ''' does.
    ''' </summary>
    Private Sub Convertir_ImporteAtexto()
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImpTxt = claImpTxt.Clase_StrImporte
        ' The " M.N.)" suffix is appended after conversion, so it always ends the stored amount
        ' text.
        modImpTxt = modImpTxt & " M.N.)"
    End Sub

End Class
