' Loads data for the order form into fields that the rest of the form shares. It builds one-column
' byte-array tables from barcode images, reads one PdvTkn row and one PdvCli row, and sums vwCdx
' balances over two alternate connections. It also finds printer and catalog entries by scanning
' data views that were filled earlier. Each reader first resets its outputs, then copies one row,
' falling back to a default for any column that cannot be read, and swallows errors, so callers
' test bolExiste, bolExisteTkn or bolExistePlu instead of catching exceptions. Leer_Token sets
' mCodBar, so it must run before Carga_CodBar for the barcode row to be added.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form
#Region "Declaraciones... "
#End Region
#Region " Aceso a la Base de Datos... "
#End Region
    ''' <summary>
    ''' Swaps in a fresh empty table first, so a missing or unreadable image leaves mdatCodBar empty
    ''' instead of holding old contents. Then it loads the image, converts it to bytes and adds it
    ''' as a single row.
    ''' </summary>
    Private Sub Carga_CodBar()
        Try
            Dim dtbX As New DataTable
            dtbX.Columns.Add("aCodBar", GetType(System.Byte()))
            mdatCodBar = dtbX.Copy

            ' Mid(CurDir(), 1, 2) keeps only the drive of the current directory, so a current
            ' directory of "D:\Caja\Bin" gives the path "D:\SybeDex\Pdv\CodBar.jpg".
            Dim imgLogo As Image = Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBar.jpg")
            Dim bytLogo() As Byte
            Dim conLogo As New ImageConverter
            ' ImageConverter turns the whole image into a byte array for the row. Disposing the
            ' image afterwards releases the lock that Image.FromFile holds on the file.
            bytLogo = conLogo.ConvertTo(imgLogo, GetType(Byte()))
            imgLogo.Dispose()
            ' The image is read even when mCodBar is empty. The row is added only when Leer_Token
            ' has found a non-empty value in column 3.
            If mCodBar <> "" Then
                Dim x As DataRow = mdatCodBar.NewRow
                x.Item("aCodBar") = bytLogo
                mdatCodBar.Rows.Add(x)
            End If
        Catch ex1 As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same steps as Carga_CodBar, but uses CodBarQ.jpg, column aCodBarQ and table mdatCodBarQ, and
    ''' adds the row only when mCodBarQ is non-empty.
    ''' </summary>
    Private Sub Carga_CodBarQ()
        Try
            Dim dtbX As New DataTable
            dtbX.Columns.Add("aCodBarQ", GetType(System.Byte()))
            mdatCodBarQ = dtbX.Copy

            Dim imgLogo As Image = Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBarQ.jpg")
            Dim bytLogo() As Byte
            Dim conLogo As New ImageConverter
            bytLogo = conLogo.ConvertTo(imgLogo, GetType(Byte()))
            imgLogo.Dispose()
            If mCodBarQ <> "" Then
                Dim x As DataRow = mdatCodBarQ.NewRow
                x.Item("aCodBarQ") = bytLogo
                mdatCodBarQ.Rows.Add(x)
            End If
        Catch ex1 As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same steps as Carga_CodBar, but uses CodBarW.jpg, column aCodBarW and table mdatCodBarW, and
    ''' adds the row only when mCodBarW is non-empty.
    ''' </summary>
    Private Sub Carga_CodBarW()
        Try
            Dim dtbX As New DataTable
            dtbX.Columns.Add("aCodBarW", GetType(System.Byte()))
            mdatCodBarW = dtbX.Copy

            Dim imgLogo As Image = Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBarW.jpg")
            Dim bytLogo() As Byte
            Dim conLogo As New ImageConverter
            bytLogo = conLogo.ConvertTo(imgLogo, GetType(Byte()))
            imgLogo.Dispose()
            If mCodBarW <> "" Then
                Dim x As DataRow = mdatCodBarW.NewRow
                x.Item("aCodBarW") = bytLogo
                mdatCodBarW.Rows.Add(x)
            End If
        Catch ex1 As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Finds the PdvTkn row for account mCta whose PdvTkn_Sta is "0" and reads columns by position
    ''' (0, 3, 4, 5 and 6), so the table's column order must match. Only decImpTkn and bolExisteTkn
    ''' are reset at the start. When no row is found, intTkn, mCodBar, strTrn and intCanTkn keep
    ''' their earlier values.
    ''' </summary>
    Private Sub Leer_Token()
        Try
            decImpTkn = 0
            bolExisteTkn = False
            cnnBDTkn.ConnectionString = modstrcnnBDPdv
            cnnBDTkn.Open()
            strTkn = "SELECT * FROM PdvTkn WHERE PdvTkn_Cta = " & PreparaStr(mCta) & " AND PdvTkn_Sta = " & PreparaStr("0")
            cmdTkn = New SqlCommand(strTkn, cnnBDTkn)
            dapTkn.SelectCommand = New SqlCommand(strTkn, cnnBDTkn)

            darTkn = cmdTkn.ExecuteReader
            If darTkn.HasRows Then
                ' Only the first matching row is used, even when more rows match.
                If darTkn.Read Then
                    Try
                        ' Each column has its own Try, so a NULL or a type mismatch in one column
                        ' gives that column its default without stopping the reads of the others.
                        intTkn = darTkn.GetInt32(0)
                    Catch ex As Exception
                        intTkn = ""
                    End Try
                    Try
                        mCodBar = darTkn.GetString(3)
                    Catch ex As Exception
                        mCodBar = ""
                    End Try
                    Try
                        strTrn = darTkn.GetString(4)
                    Catch ex As Exception
                        strTrn = ""
                    End Try
                    Try
                        decImpTkn = darTkn.GetDecimal(5)
                    Catch ex As Exception
                        decImpTkn = 0
                    End Try
                    Try
                        intCanTkn = darTkn.GetInt32(6)
                    Catch ex As Exception
                        intCanTkn = 0
                    End Try
                    ' Set after all the columns have been tried, so a row whose columns are all
                    ' NULL still counts as found.
                    bolExisteTkn = True
                End If
            End If
        Catch ex1 As Exception

        Finally
            ' The Finally block runs on both success and failure. The Nothing checks cover the
            ' case where Open failed before the command or reader was created.
            If Not cmdTkn Is Nothing Then cmdTkn.Dispose()
            dapTkn.Dispose()
            If Not darTkn Is Nothing Then darTkn.Close()
            cnnBDTkn.Close()
            cnnBDTkn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Replaces mdatCli with an empty "TabCli" table that has one string column, aDes.
    ''' Leer_VistaCli is called outside the Try, so it runs even if building the table failed, and
    ''' its errors are not caught here.
    ''' </summary>
    Private Sub Leer_CliGrl()
        Try
            Dim dtbX As New DataTable("TabCli")
            Dim colA As New DataColumn("aDes", Type.GetType("System.String"))
            dtbX.Columns.Add(colA)
            mdatCli = dtbX.Copy
        Catch exc As Exception
        End Try
        Leer_VistaCli()
    End Sub
    ''' <summary>
    ''' Clears dasFir and refills "tabFir" from vwFirma, filtered on one fixed aDes value, then
    ''' exposes the result through davFir as the table's DefaultView. If the fill fails, davFir is
    ''' not reassigned.
    ''' </summary>
    Private Sub Leer_Firma()
        Try
            dasFir.Clear()
            cnnBDFir.ConnectionString = modstrcnnBDPdv
            cnnBDFir.Open()
            strFir = "SELECT * FROM vwFirma WHERE aDes = " & PreparaStr("xxx")
            dapFir.SelectCommand = New SqlCommand(strFir, cnnBDFir)
            dapFir.Fill(dasFir, "tabFir")
            davFir = New DataView
            davFir = dasFir.Tables("tabFir").DefaultView
        Catch exc As Exception
        Finally
            dapFir.Dispose()
            cnnBDFir.Close()
            cnnBDFir.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Clears every customer field before the query, so a customer that is missing or unreadable
    ''' leaves blanks instead of the previous customer's data. It then reads the PdvCli row whose
    ''' PdvCli_Cve equals mCli, using columns 1–5, 7, 9 and 11–14; columns 0, 6, 8 and 10 are
    ''' skipped.
    ''' </summary>
    Private Sub Leer_Cliente()
        Try
            bolExiste = False
            strNomCli = ""
            strDomCli = ""
            strColCli = ""
            strCiuCli = ""
            strCpCli = ""
            strTelCli = ""
            ' The default for mVecCli is 100 "0" characters, and the same default is used when
            ' column 9 cannot be read.
            mVecCli = StrDup(100, "0")
            strLin1Cli = ""
            strLin2Cli = ""
            strLin3Cli = ""
            strLin4Cli = ""
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = " & PreparaStr(mCli)
            cmdCli = New SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows Then
                If darCli.Read Then
                    Try
                        strNomCli = darCli.GetString(1).Trim
                    Catch ex As Exception
                        strNomCli = ""
                    End Try
                    Try
                        strDomCli = darCli.GetString(2).Trim
                    Catch ex As Exception
                        strDomCli = ""
                    End Try
                    Try
                        strColCli = darCli.GetString(3).Trim
                    Catch ex As Exception
                        strColCli = ""
                    End Try
                    Try
                        strCiuCli = darCli.GetString(4).Trim
                    Catch ex As Exception
                        strCiuCli = ""
                    End Try
                    Try
                        strCpCli = darCli.GetString(5).Trim
                    Catch ex As Exception
                        strCpCli = ""
                    End Try
                    ' Adds the postal code to the city line. For example, city "Centro" with CP
                    ' "64000" becomes "Centro   CP 64000". strCpCli also keeps the code on its
                    ' own.
                    If strCpCli <> "" Then
                        strCiuCli = strCiuCli & "   CP " & strCpCli
                    End If
                    Try
                        strTelCli = darCli.GetString(7).Trim
                    Catch ex As Exception
                        strTelCli = ""
                    End Try
                    Try
                        ' Column 9 is stored as it is read, with no check on its length.
                        mVecCli = darCli.GetString(9).Trim
                    Catch ex As Exception
                        mVecCli = StrDup(100, "0")
                    End Try
                    Try
                        strLin1Cli = darCli.GetString(11).Trim
                    Catch ex As Exception
                        strLin1Cli = ""
                    End Try
                    Try
                        strLin2Cli = darCli.GetString(12).Trim
                    Catch ex As Exception
                        strLin2Cli = ""
                    End Try
                    Try
                        strLin3Cli = darCli.GetString(13).Trim
                    Catch ex As Exception
                        strLin3Cli = ""
                    End Try
                    Try
                        strLin4Cli = darCli.GetString(14).Trim
                    Catch ex As Exception
                        strLin4Cli = ""
                    End Try
                    ' Set only when a row was actually read. HasRows false, or any error before
                    ' this line, leaves bolExiste False.
                    bolExiste = True
                End If
            End If
        Catch exc As Exception
        Finally
            If Not cmdCli Is Nothing Then cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when mCnxBdCer is 1; otherwise mdecSalCert is left as it was. It sums aSal over
    ''' the vwCdx rows whose aCve is mNumCert on the modstrcnnBDCer connection. No matching rows and
    ''' any error both give 0, so a zero result does not tell these cases apart.
    ''' </summary>
    Private Sub Calcular_SaldoCertificado()
        If mCnxBdCer = 1 Then
            Try
                cnnBDSum.ConnectionString = modstrcnnBDCer
                cnnBDSum.Open()
                strSum = "SELECT SUM(aSal) FROM vwCdx WHERE aCve = " & PreparaStr(mNumCert)
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    ' SUM over zero rows returns one NULL value, which ExecuteScalar hands back as
                    ' DBNull. That is why the IsDBNull check is needed before CDec.
                    Dim objX As Object = cmdSum.ExecuteScalar
                    If IsDBNull(objX) Then
                        mdecSalCert = 0
                    Else
                        mdecSalCert = CDec(objX)
                    End If
                Catch ex1 As Exception
                    mdecSalCert = 0
                End Try
            Catch ex As Exception
                mdecSalCert = 0
            Finally
                ' Close and Dispose are wrapped in their own Try so that a failure here cannot
                ' escape the Finally block.
                Try
                    cnnBDSum.Close()
                    cnnBDSum.Dispose()
                Catch ex As Exception

                End Try
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same steps as Calcular_SaldoCertificado, but uses card mTarjPun on the modstrcnnBDVip
    ''' connection, gated by mCnxBdVip. Elimina_TP runs before the gate, so mTarjPun is changed even
    ''' when the query is skipped.
    ''' </summary>
    Private Sub Calcular_SaldoPuntos()
        Elimina_TP()
        If mCnxBdVip = 1 Then
            Try
                cnnBDSum.ConnectionString = modstrcnnBDVip
                cnnBDSum.Open()
                strSum = "SELECT SUM(aSal) FROM vwCdx WHERE aCve = " & PreparaStr(mTarjPun)
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    Dim objX As Object = cmdSum.ExecuteScalar
                    If IsDBNull(objX) Then
                        mdecSalPunt = 0
                    Else
                        mdecSalPunt = CDec(objX)
                    End If
                Catch ex1 As Exception
                    mdecSalPunt = 0
                End Try
            Catch ex As Exception
                mdecSalPunt = 0
            Finally
                Try
                    cnnBDSum.Close()
                    cnnBDSum.Dispose()
                Catch ex As Exception

                End Try
            End Try
        End If
    End Sub
    Private Sub Elimina_TP()
        Try
            ' Replace removes every "TP " in the string, not only a leading one. For example, "TP
            ' 4512" becomes "4512".
            mTarjPun = Replace(mTarjPun, "TP ", "")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the query in strInv on cnnBDInv, which this method neither opens nor closes, so the
    ''' caller must set strInv and open the connection first. On error, intInv keeps its earlier
    ''' value.
    ''' </summary>
    Private Sub Inventario_EnLinea()
        Try
            cmdInv = New SqlCommand(strInv, cnnBDInv)
            intInv = cmdInv.ExecuteScalar
        Catch ex As Exception
        Finally
            cmdInv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Scans davImp in order for the first row whose aCve equals mImp, copying its aUrl, aVec,
    ''' aTipImp and aVecCmd. The outputs are reset first, so if no row matches they hold 50 "0"
    ''' characters, 50 spaces, an empty name and type 0.
    ''' </summary>
    Private Sub Leer_Impresora()
        bolExiste = False
        strVecImp = StrDup(50, "0")
        strVecCmd = StrDup(50, " ")
        mNomImpCom = ""
        intTipImp = 0
        For intImp = 0 To davImp.Count - 1
            If mImp = davImp(intImp).Item("aCve") Then
                Try
                    mNomImpCom = davImp(intImp).Item("aUrl").Trim
                Catch ex As Exception
                    mNomImpCom = ""
                End Try
                Try
                    strVecImp = davImp(intImp).Item("aVec")
                Catch ex As Exception
                    strVecImp = StrDup(100, "0")
                End Try
                Try
                    intTipImp = davImp(intImp).Item("aTipImp")
                Catch ex As Exception
                    intTipImp = 0
                End Try
                Try
                    strVecCmd = davImp(intImp).Item("aVecCmd")
                Catch ex As Exception
                    strVecCmd = StrDup(50, " ")
                End Try
                bolExiste = True
                ' Stops at the first match, so any later rows with the same key are ignored.
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Resets the names and the nine prices, then scans davCat for the first row whose aCve equals
    ''' strPluX. strTabAltX, strTabIva and strModX are not reset here, so they keep their earlier
    ''' values when nothing matches.
    ''' </summary>
    Private Sub Leer_Plu()
        bolExistePlu = False
        strNomLX = ""
        strNomCX = ""
        decPre1 = 0
        decPre2 = 0
        decPre3 = 0
        decPre4 = 0
        decPre5 = 0
        decPre6 = 0
        decPre7 = 0
        decPre8 = 0
        decPre9 = 0
        Reasignar_NombreLargo()
        For intCat = 0 To davCat.Count - 1
            If davCat(intCat).Item("aCve") = strPluX Then
                Try
                    strNomLX = davCat(intCat).Item("aNomL").TrimEnd
                Catch ex As Exception
                    strNomLX = ""
                End Try
                Try
                    strNomCX = davCat(intCat).Item("aNomC").Trim
                Catch ex As Exception
                    strNomCX = ""
                End Try
                Try
                    decPre1 = davCat(intCat).Item("aPre1")
                Catch ex As Exception
                    decPre1 = 0
                End Try
                Try
                    strTabAltX = davCat(intCat).Item("aTab")
                Catch ex As Exception
                    strTabAltX = ""
                End Try
                Try
                    strTabIva = davCat(intCat).Item("aTabIva")
                Catch ex As Exception
                    strTabIva = "0"
                End Try
                Try
                    strModX = davCat(intCat).Item("aMod")
                Catch ex As Exception
                    strModX = "0"
                End Try
                Try
                    ' Prices 2 to 9 go through Format "##0.00" and back to a decimal, which keeps
                    ' two places. For example, 12.3456 becomes "12.35", which becomes 12.35, and 5
                    ' becomes 5.00. decPre1 is stored without this step.
                    decPre2 = Format(CDec(davCat(intCat).Item("aPre2")), "##0.00").ToString
                Catch ex As Exception
                    decPre2 = 0
                End Try
                Try
                    decPre3 = Format(CDec(davCat(intCat).Item("aPre3")), "##0.00").ToString
                Catch ex As Exception
                    decPre3 = 0
                End Try
                Try
                    decPre4 = Format(CDec(davCat(intCat).Item("aPre4")), "##0.00").ToString
                Catch ex As Exception
                    decPre4 = 0
                End Try
                Try
                    decPre5 = Format(CDec(davCat(intCat).Item("aPre5")), "##0.00").ToString
                Catch ex As Exception
                    decPre5 = 0
                End Try
                Try
                    decPre6 = Format(CDec(davCat(intCat).Item("aPre6")), "##0.00").ToString
                Catch ex As Exception
                    decPre6 = 0
                End Try
                Try
                    decPre7 = Format(CDec(davCat(intCat).Item("aPre7")), "##0.00").ToString
                Catch ex As Exception
                    decPre7 = 0
                End Try
                Try
                    decPre8 = Format(CDec(davCat(intCat).Item("aPre8")), "##0.00").ToString
                Catch ex As Exception
                    decPre8 = 0
                End Try
                Try
                    decPre9 = Format(CDec(davCat(intCat).Item("aPre9")), "##0.00").ToString
                Catch ex As Exception
                    decPre9 = 0
                End Try
                Try
                    mVecPlu = davCat(intCat).Item("aVec")
                Catch ex As Exception
                    ' The fallback is 200 "0" characters, so position 42 of it reads as "0".
                    mVecPlu = StrDup(200, "0")
                End Try

                ' Mid is 1-based, so this takes the 42nd character. Any value other than "1",
                ' including the empty result from a string shorter than 42 characters, sets
                ' intCanCmbCub to 1. A "1" asks Obtener_CanCmbCub for the count, and a 0 from it
                ' becomes 1.
                Dim chrTok As String = Mid(mVecPlu, 42, 1)
                If chrTok <> "1" Then
                    intCanCmbCub = 1
                Else
                    Obtener_CanCmbCub()
                    If intCanCmbCub = 0 Then
                        intCanCmbCub = 1
                    End If
                End If
                ' Set only on a match. When nothing matches, intCanCmbCub is left unchanged.
                bolExistePlu = True
                Exit For
            End If
        Next
    End Sub
End Class
