' Loads one closed account and the records tied to it from the point-of-sale database into
' form-level fields, so its receipt can be printed again. Leer_Cta reads the account row by column
' position. Along the way it calls Leer_Pos for the terminal's flag string and Leer_Emp for names,
' then works out totals, tip labels, converted amounts and the amount in words through
' Convertir_ImporteAtexto. The other readers fill DataViews or fields with items, messages, cards,
' certificates, points and general business data. Each reader opens its own connection from
' modstrcnnBDPdv, builds its SELECT by concatenating PreparaStr values, and closes and disposes
' the connection in Finally.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmPos_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    '---Impresion-dav

    '---Lectura de cta

    '------Exhibir dav en edicion

    '--------Para la lectura del empaque

#End Region

#Region "Lectores"
    ''' <summary>
    ''' Reads the account whose key is mPtr and spreads its columns over many form fields. Columns
    ''' are taken by ordinal position, so a change to the column order of PdvCta silently moves
    ''' values into the wrong fields.
    ''' </summary>
    Private Sub Leer_Cta()

        Try

            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            strCta = "SELECT * FROM PdvCta WHERE PdvCta_Con = " + PreparaStr(mPtr)
            cmdCta = New SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader()
            If darCta.HasRows Then
                ' Only the first matching row is used; if there is none, every field keeps
                ' whatever value it had before the call.
                If darCta.Read() Then

                    ' Each column is read in its own Try, so a NULL or a type mismatch in one
                    ' column only puts that field's default in place (today, empty string, 0 or 1)
                    ' and lets the rest of the row load.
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

                    ' Must run here, after mPos is set and before the tip block below, because
                    ' that block reads flags from the mVecPos string that Leer_Pos fills.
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

                    ' This first lookup uses the key from column 7. Its long name is copied into
                    ' mAbrNom straight away, because the second Leer_Emp call below overwrites
                    ' mNomEmpL and mNomEmpC.
                    Leer_Emp()

                    mAbr = mEmp
                    mAbrNom = mNomEmpL

                    Try
                        mCli = darCta.GetString(9).Trim
                    Catch ex As Exception
                        mCli = ""
                    End Try

                    ' mCre is 0 on both branches; only mTel changes, to 0 when the account has no
                    ' client and 1 when it has one.
                    If mCli = "" Then
                        mCre = 0
                        mTel = 0
                    Else
                        mCre = 0
                        mTel = 1
                    End If

                    Try
                        decSub = darCta.GetDecimal(10)
                    Catch ex As Exception
                        decSub = 0
                    End Try

                    ' The column-10 subtotal is kept in mdecSub and decSubTot. decSub itself is
                    ' overwritten later from column 42, and that later value is the one that feeds
                    ' the total.
                    mdecSub = decSub
                    decSubTot = mdecSub

                    Try
                        decCambio = darCta.GetDecimal(13)
                    Catch ex As Exception
                        decCambio = 0
                    End Try

                    mdecCamMn = decCambio
                    If mdecCamMn > 0 Then
                        mdecCamMn = 0
                    End If

                    mdecCamMn = Math.Round(mdecCamMn, 2)

                    Try
                        ' If the division throws, the converted change is 0 instead of an error;
                        ' otherwise it is rounded to 2 decimals on the next step.
                        mdecCamDl = mdecCamMn / mdecTc
                    Catch ex As Exception
                        mdecCamDl = 0
                    End Try

                    mdecCamDl = Math.Round(mdecCamDl, 2)

                    Try
                        ' mEmp is replaced with the key from column 14. After the next Leer_Emp,
                        ' mNomEmpL and mNomEmpC belong to this key, while mAbr and mAbrNom keep
                        ' the first one.
                        mEmp = darCta.GetString(14).Trim
                    Catch ex As Exception
                        mEmp = ""
                    End Try

                    Leer_Emp()

                    Try
                        mHorImp = darCta.GetString(17).Trim()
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

                    '----Ini-Titulo-Propina
                    If mdecPro = 0 Then
                        mTitPro = ""
                        mPropInc = ""
                    Else
                        ' Position 66 of the flag string chooses the English label "Tip" when it
                        ' is "1" and "Propina" otherwise. Position 6 decides whether an
                        ' included-tip line is built at all.
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"
                                mTitPro = "Tip"
                            Case Else
                                mTitPro = "Propina"
                        End Select

                        If Mid(mVecPos, 6, 1) = "1" Then
                            Select Case Mid(mVecPos, 66, 1)
                                Case "1"
                                    ' The amount is formatted with two decimals, so a tip of 15.5
                                    ' becomes "15.50" after the padded label.
                                    mPropInc = "Tip Included       " + Format(mdecPro, "##0.00").ToString
                                Case Else
                                    mPropInc = "Propina Incluida   " + Format(mdecPro, "##0.00").ToString
                            End Select
                        Else
                            mPropInc = ""
                        End If
                    End If

                    '----Fin-Titulo-Propina

                    Try
                        mstrFolio = darCta.GetString(34).Trim
                    Catch ex As Exception
                        mstrFolio = ""
                    End Try


                    Try
                        ' Defaults to 1 when the column is NULL or not an integer; mNumNota below
                        ' likewise defaults to "1".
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
                        ' The subtotal used for the printed total comes from column 42, not from
                        ' column 10 read earlier.
                        decSub = darCta.GetDecimal(42)
                    Catch ex As Exception
                        decSub = 0
                    End Try

                    Try
                        decIva = darCta.GetDecimal(43)
                    Catch ex As Exception
                        decIva = 0
                    End Try

                    Try
                        decIeps = darCta.GetDecimal(52)
                    Catch ex As Exception
                        decIeps = 0
                    End Try



                    ' Example: subtotal 100, IVA 16 and IEPS 0 give decTotTot 116, which is also
                    ' the amount due in decTotDeb.
                    decTotTot = decSub + decIva + decIeps
                    decTotDeb = decTotTot

                    ' Runs after decTotTot is set and before the tip is added, so the amount in
                    ' words leaves the tip out.
                    Convertir_ImporteAtexto()

                    ' Continuing the example, a tip of 10 makes mdecTot 126. With mdecTc at 20,
                    ' mDecDlls is 6.30; if the division throws, mDecDlls is 0.
                    mdecTot = decTotTot + mdecPro
                    Try
                        mDecDlls = mdecTot / mdecTc
                        mDecDlls = Math.Round(mDecDlls, 2)
                    Catch ex As Exception
                        mDecDlls = 0
                    End Try
                    mMsgDup = ""
                    mMsgCopCli = ""

                    Try
                        datFecImp = darCta.GetDateTime(45)
                    Catch ex As Exception
                        datFecImp = Today
                    End Try

                    ' The print date is shown day first, for example 05/03/2024 for 5 March.
                    mFecImp = Format(datFecImp.Date, "dd/MM/yyyy").ToString

                End If
            End If
        Catch objException As Exception
            MessageBox.Show(objException.Message.ToString)
        Finally
            ' The reader is closed only when it exists. The connection is closed and disposed
            ' whether the read worked or failed, and the next call sets the connection string
            ' again before opening it.
            cmdCta.Dispose()
            dapCta.Dispose()
            If Not darCta Is Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Fills davNot with the account's item rows from vwCdx and adds up their aCan values into
    ''' mdecPlus.
    ''' </summary>
    Private Sub Leer_Nota2()

        '-----Lectura del CDX

        Try
            dasNot.Clear()
            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()
            ' Leaves out rows whose aPlu starts with "9" and rows whose aVod is "V", so those
            ' never add to the sum.
            strNot = "SELECT * FROM vwCdx WHERE aPtr = " + PreparaStr(mPtr) + " AND NOT SUBSTRING(aPlu, 1, 1) = " + PreparaStr("9") + " AND NOT aVod = " + PreparaStr("V")
            dapNot.SelectCommand = New SqlCommand(strNot, cnnBDNot)
            dapNot.Fill(dasNot, "tabNot")
            davNot = New DataView
            davNot = dasNot.Tables("tabNot").DefaultView

        Catch objException As Exception
            MessageBox.Show(objException.Message.ToString)
        Finally
            dapNot.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()
        End Try

        ' The sum is reset on every call, so repeated calls don't pile up.
        mdecPlus = 0

        For intI = 0 To davNot.Count - 1
            Try
                ' A row whose aCan can't convert to Decimal (for example NULL) is skipped without
                ' an error and adds nothing.
                mdecPlus = mdecPlus + CDec(davNot(intI)("aCan"))
            Catch ex As Exception
            End Try
        Next

    End Sub
    ''' <summary>
    ''' Fills davCdx from vwNot, filtered on a fixed literal aPlu, so the view has vwNot's columns
    ''' and only the rows that match that literal. Errors here are swallowed with no message.
    ''' </summary>
    Private Sub Exhibir_Nota()

        Try
            dasCdx.Clear()
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            strCdx = "SELECT * FROM vwNot WHERE aPlu = " + PreparaStr("xxxxx")
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dapCdx.Fill(dasCdx, "tabCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView

        Catch ex As Exception
        Finally
            dapCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Looks up the key in mEmp and sets the long name (mNomEmpL) and the short name (mNomEmpC).
    ''' When no row is found, both names keep their previous values, because nothing clears them
    ''' first.
    ''' </summary>
    Private Sub Leer_Emp()

        Try
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            strEmp = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = " + PreparaStr(mEmp)
            cmdEmp = New SqlCommand(strEmp, cnnBDEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDEmp)
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows Then
                If darEmp.Read() Then
                    Try
                        mNomEmpL = darEmp.GetString(1).Trim()
                    Catch ex As Exception
                        mNomEmpL = ""
                    End Try
                    Try
                        mNomEmpC = darEmp.GetString(2).Trim()
                    Catch ex As Exception
                        mNomEmpC = ""
                    End Try
                End If
            End If

        Catch objException As Exception
            MessageBox.Show(objException.Message.ToString)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            If Not darEmp Is Nothing Then darEmp.Close()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Loads the terminal row for mPos into mVecPos, a string of flags read one character at a time
    ''' with Mid, and loads the terminal's display name.
    ''' </summary>
    Private Sub Leer_Pos()

        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " + PreparaStr(mPos)
            cmdPos = New SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            darPos = cmdPos.ExecuteReader()
            If darPos.HasRows Then
                If darPos.Read() Then

                    Try
                        mVecPos = darPos.GetString(4)
                    Catch ex As Exception
                        ' With no flag string readable, 200 "0" characters are used, so every Mid
                        ' check at positions 1, 6 or 66 reads "0" and falls to its default branch.
                        mVecPos = StrDup(200, "0")
                    End Try
                    Try
                        strNomComPos = darPos.GetString(6).Trim()
                    Catch ex As Exception
                        strNomComPos = ""
                    End Try


                End If
            End If

        Catch objException As Exception
            MessageBox.Show(objException.Message.ToString)
        Finally
            cmdPos.Dispose()
            dapPos.Dispose()
            If Not darPos Is Nothing Then darPos.Close()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Fills davMsg with message rows for the receipt. Depends on Leer_Pos having set mVecPos and
    ''' mPos.
    ''' </summary>
    Private Sub Exhibir_davMsg()

        Try
            dasMsg.Clear()
            cnnBDMsg.ConnectionString = modstrcnnBDPdv
            cnnBDMsg.Open()
            ' Flag 1 set to "0" loads the shared messages stored under "00"; "1" loads those of
            ' the current terminal. Any other value leaves strMsg as it was from an earlier call.
            Select Case Mid(mVecPos, 1, 1)
                Case "0"
                    strMsg = "SELECT * FROM vwMsg WHERE aPos = " + PreparaStr("00")
                Case "1"
                    strMsg = "SELECT * FROM vwMsg WHERE aPos = " + PreparaStr(mPos)
            End Select
            dapMsg.SelectCommand = New SqlCommand(strMsg, cnnBDMsg)
            dapMsg.Fill(dasMsg, "tabMsg")
            davMsg = New DataView
            davMsg = dasMsg.Tables("tabMsg").DefaultView
        Catch objException As Exception
            MessageBox.Show(objException.Message.ToString)
        Finally
            dapMsg.Dispose()
            cnnBDMsg.Close()
            cnnBDMsg.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Fills davTcr from vwTarjCre filtered on a fixed literal aDes, giving the view that query's
    ''' columns and only the rows that match the literal.
    ''' </summary>
    Private Sub Exhibir_davTcr()

        Try
            dasTcr.Clear()
            cnnBDTcr.ConnectionString = modstrcnnBDPdv
            cnnBDTcr.Open()
            strTcr = "SELECT * FROM vwTarjCre WHERE aDes = " + PreparaStr("xxx")
            dapTcr.SelectCommand = New SqlCommand(strTcr, cnnBDTcr)
            dapTcr.Fill(dasTcr, "tabTcr")
            davTcr = New DataView
            davTcr = dasTcr.Tables("tabTcr").DefaultView
        Catch objException As Exception
            MessageBox.Show(objException.Message.ToString)
        Finally
            dapTcr.Dispose()
            cnnBDTcr.Close()
            cnnBDTcr.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Same pattern as the card view: davSalcer gets vwSalCert's columns and only rows whose aDes
    ''' equals the fixed literal.
    ''' </summary>
    Private Sub Exhibir_davSalCer()

        Try
            dasSalcer.Clear()
            cnnBDSalCer.ConnectionString = modstrcnnBDPdv
            cnnBDSalCer.Open()
            strSalcer = "SELECT * FROM vwSalCert WHERE aDes = " + PreparaStr("xxx")
            dapSalcer.SelectCommand = New SqlCommand(strSalcer, cnnBDSalCer)
            dapSalcer.Fill(dasSalcer, "tabSalCer")
            davSalcer = New DataView
            davSalcer = dasSalcer.Tables("tabSalCer").DefaultView
        Catch objException As Exception
            MessageBox.Show(objException.Message.ToString)
        Finally
            dapSalcer.Dispose()
            cnnBDSalCer.Close()
            cnnBDSalCer.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Same pattern again for vwSalPun into davSalPun, through its own connection cnnBDPun.
    ''' </summary>
    Private Sub Exhibir_davSalPun()

        Try
            dasSalPun.Clear()
            cnnBDPun.ConnectionString = modstrcnnBDPdv
            cnnBDPun.Open()
            strSalPun = "SELECT * FROM vwSalPun WHERE aDes = " + PreparaStr("xxx")
            dapSalPun.SelectCommand = New SqlCommand(strSalPun, cnnBDPun)
            dapSalPun.Fill(dasSalPun, "tabSalPun")
            davSalPun = New DataView
            davSalPun = dasSalPun.Tables("tabSalPun").DefaultView
        Catch objException As Exception
            MessageBox.Show(objException.Message.ToString)
        Finally
            dapSalPun.Dispose()
            cnnBDPun.Close()
            cnnBDPun.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Loads the general business data stored under key "0001" of PdvDat into the header fields
    ''' used on the receipt.
    ''' </summary>
    Private Sub Leer_DatGrl()

        Try

            ' The fields are cleared before the query, so a missing row or a failed query leaves
            ' them empty rather than holding values from earlier.
            mNomEmp = ""
            mDomEmp = ""
            mColEmp = ""
            mCiuEmp = ""
            mRfcEmp = ""
            mNomEmpCom = ""

            bolExiste = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvDat WHERE PdvDat_Cve = " + PreparaStr("0001")
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader()
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        mNomEmp = darPdv.GetString(1).Trim()
                    Catch ex As Exception
                        mNomEmp = ""
                    End Try
                    Try
                        mDomEmp = darPdv.GetString(2).Trim()
                    Catch ex As Exception
                        mDomEmp = ""
                    End Try
                    Try
                        mColEmp = darPdv.GetString(3).Trim()
                    Catch ex As Exception
                        mColEmp = ""
                    End Try
                    Try
                        mCiuEmp = darPdv.GetString(4).Trim()
                    Catch ex As Exception
                        mCiuEmp = ""
                    End Try
                    Try
                        mRfcEmp = darPdv.GetString(5).Trim()
                    Catch ex As Exception
                        mRfcEmp = ""
                    End Try

                    Try
                        mNomEmpCom = darPdv.GetString(6).Trim()
                    Catch ex As Exception
                        mNomEmpCom = ""
                    End Try
                    ' bolExiste becomes True only once the row has been read, whatever individual
                    ' columns fell back to empty; a caller can test it to know the header data
                    ' exists.
                    bolExiste = True
                End If
            End If

        Catch objException As Exception
            MessageBox.Show(objException.Message.ToString)
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub
#End Region

#Region "Conversiones"
    ''' <summary>
    ''' Passes decTotTot and currency code "P" to claImpTxt, runs its conversion, and stores the
    ''' resulting text in modImpTxt.
    ''' </summary>
    Private Sub Convertir_ImporteAtexto()
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImpTxt = claImpTxt.Clase_StrImporte
        ' The suffix closes the converted text with " M.N.)", so the text from claImpTxt is
        ' expected to carry the opening part itself.
        modImpTxt += " M.N.)"
    End Sub
#End Region

End Class
