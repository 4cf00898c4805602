' Loads Plu records, tab headings and board buttons from the point-of-sale database into DataViews
' kept in form fields. It reads single rows into shared scalar fields, checks whether a key
' already exists in the "Suc" copies, and runs update commands on the "Suc" connection. The "Ced"
' loaders open and dispose their own connections built from modstrcnnBDPdv. The "Suc" loaders and
' Actualiza_datos2 instead use connections the caller has already set up. A Leer_ method must run
' before an Existe_ check, because both work through strCve, and each Leer_ call overwrites fields
' the others also set, such as strCve and strMod.
Imports System.Data.SqlClient
Partial Public Class frmPdv_ActualizarPrecios
    Inherits System.Windows.Forms.Form

#Region "Metodos"
    ''' <summary>
    ''' Fills davPlu with every vwPlu row sorted by aCve. Leer_Plu reads rows from it by position
    ''' intPlu, so this sort fixes which record each index returns.
    ''' </summary>
    Private Sub Cargar_Plus()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM vwPlu ORDER BY aCve"
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            ' This test is always true right after New DataSet. The view used is the table's
            ' DefaultView, which replaces the New DataView created on the line before.
            If (Not dasPlu Is Nothing) Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
            End If
        Catch ex As Exception
            Throw
        Finally
            ' The view taken from the table is still used after the DataSet is disposed here.
            ' Errors are passed on to the caller, so a failed load is not used as if it worked.
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads all vwTbt rows, unsorted, into davTbtCed for Leer_TbtCed, which reads row intTab.
    ''' </summary>
    Private Sub Cargar_TbtCed()
        Try
            cnnBDTbtCed.ConnectionString = modstrcnnBDPdv
            cnnBDTbtCed.Open()
            strTbtCed = "SELECT * FROM vwTbt"
            dapTbtCed.SelectCommand = New SqlCommand(strTbtCed, cnnBDTbtCed)
            dasTbtCed = New DataSet
            dapTbtCed.Fill(dasTbtCed, "tabTbtCed")
            datTbtCed = dasTbtCed.Tables("tabTbtCed")
            If Not dasTbtCed Is Nothing Then
                davTbtCed = New DataView
                davTbtCed = dasTbtCed.Tables("tabTbtCed").DefaultView
            End If
        Catch ex As Exception
            Throw
        Finally
            dapTbtCed.Dispose()
            dasTbtCed.Dispose()
            cnnBDTbtCed.Close()
            cnnBDTbtCed.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every PdvTbc row, with its columns renamed to the a-prefixed names that Leer_TbcCed
    ''' and Leer_TbcCed2 read. With no WHERE clause, rows with an empty aPlu are kept too, unlike in
    ''' Cargar_TbcSuc.
    ''' </summary>
    Private Sub Cargar_TbcCed()
        Try
            cnnBDTbcCed.ConnectionString = modstrcnnBDPdv
            cnnBDTbcCed.Open()
            strTbcCed = "SELECT PdvTbc_Cve AS aCve, PdvTbc_Tab AS aTab, " _
                & "PdvTbc_Btn AS aBtn, PdvTbc_Plu AS aPlu, PdvTbc_Txt AS aTxt, " _
                & "PdvTbc_Img AS aImg, PdvTbc_NegBla AS aNegBla, " _
                & "PdvTbc_TamLet AS aTamLet, PdvTbc_NorNeg AS aNorNeg, " _
                & "PdvTbc_Mod AS aMod, PdvTbc_Sku AS aSku " _
                & "FROM PdvTbc "
            dapTbcCed.SelectCommand = New SqlCommand(strTbcCed, cnnBDTbcCed)
            dasTbcCed = New DataSet
            dapTbcCed.Fill(dasTbcCed, "tabTbcCed")
            datTbcCed = dasTbcCed.Tables("tabTbcCed")
            If Not dasTbcCed Is Nothing Then
                davTbcCed = New DataView
                davTbcCed = dasTbcCed.Tables("tabTbcCed").DefaultView
            End If
        Catch ex As Exception
            Throw
        Finally
            dapTbcCed.Dispose()
            dasTbcCed.Dispose()
            cnnBDTbcCed.Close()
            cnnBDTbcCed.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the "Ced" loaders, this opens no connection itself, so cnnBDPluS must already have
    ''' its connection string. Fill opens and closes the connection only if it was closed, so a
    ''' connection the caller left open stays open for Actualiza_datos2. The rows are not sorted,
    ''' because Existe_PluEnSuc scans all of them.
    ''' </summary>
    Private Sub Cargar_PlusS()
        Try
            strPluS = "SELECT * FROM vwPlu"
            dapPluS.SelectCommand = New SqlCommand(strPluS, cnnBDPluS)
            dasPluS = New DataSet
            dapPluS.Fill(dasPluS, "tabPluS")
            datPluS = dasPluS.Tables("tabPluS")
            If (Not dasPluS Is Nothing) Then
                davPluS = New DataView
                davPluS = dasPluS.Tables("tabPluS").DefaultView
            End If
        Catch ex As Exception
            Throw
        Finally
            dapPluS.Dispose()
            dasPluS.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern on cnnBDTbtSuc, producing davTbtSuc for Existe_TbtEnSuc.
    ''' </summary>
    Private Sub Cargar_TbtSuc()
        Try
            strTbtSuc = "SELECT * FROM vwTbt"
            dapTbtSuc.SelectCommand = New SqlCommand(strTbtSuc, cnnBDTbtSuc)
            dasTbtSuc = New DataSet
            dapTbtSuc.Fill(dasTbtSuc, "tabTbtSuc")
            datTbtSuc = dasTbtSuc.Tables("tabTbtSuc")
            If Not dasTbtSuc Is Nothing Then
                davTbtSuc = New DataView
                davTbtSuc = dasTbtSuc.Tables("tabTbtSuc").DefaultView
            End If
        Catch ex As Exception
            Throw
        Finally
            dapTbtSuc.Dispose()
            dasTbtSuc.Dispose()
        End Try
    End Sub

    Private Sub Cargar_TbcSuc()
        Try
            ' The WHERE clause keeps only rows whose Plu is not empty. '0' is converted to the
            ' number 0, and LEN ignores trailing spaces, so an all-space value has length 0. A
            ' NULL value gives NULL, so those rows are excluded as well.
            strTbcSuc = "SELECT PdvTbc_Cve AS aCve, PdvTbc_Tab AS aTab, " _
                & "PdvTbc_Btn AS aBtn, PdvTbc_Plu AS aPlu, PdvTbc_Txt AS aTxt, " _
                & "PdvTbc_Img AS aImg, PdvTbc_NegBla AS aNegBla, " _
                & "PdvTbc_TamLet AS aTamLet, PdvTbc_NorNeg AS aNorNeg, " _
                & "PdvTbc_Mod AS aMod, PdvTbc_Sku AS aSku " _
                & "FROM PdvTbc WHERE LEN(PdvTbc_plu) > '0'"
            dapTbcSuc.SelectCommand = New SqlCommand(strTbcSuc, cnnBDTbcSuc)
            dasTbcSuc = New DataSet
            dapTbcSuc.Fill(dasTbcSuc, "tabTbcSuc")
            datTbcSuc = dasTbcSuc.Tables("tabTbcSuc")
            If Not dasTbcSuc Is Nothing Then
                davTbcSuc = New DataView
                davTbcSuc = dasTbcSuc.Tables("tabTbcSuc").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapTbcSuc.Dispose()
            dasTbcSuc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolExistePlu to True when any row of davPluS has a trimmed aCve equal to strCve, and
    ''' stops at the first match. An empty view leaves it False. strCve normally comes already
    ''' trimmed from Leer_Plu. The loop counter intK is a form field, so any value it held before is
    ''' lost.
    ''' </summary>
    Private Sub Existe_PluEnSuc()
        bolExistePlu = False
        For intK = 0 To davPluS.Count - 1
            If (davPluS.Item(intK).Item("aCve")).Trim = strCve Then
                bolExistePlu = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the same linear search over davTbtSuc and sets bolExisteTab. Here strCve normally comes
    ''' from Leer_TbtCed.
    ''' </summary>
    Private Sub Existe_TbtEnSuc()
        bolExisteTab = False
        For intK = 0 To davTbtSuc.Count - 1
            ' The branch key is trimmed, as in Existe_PluEnSuc, so padding spaces do not stop a
            ' match with strCve.
            If davTbtSuc.Item(intK).Item("aCve").ToString.Trim = strCve Then
                bolExisteTab = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies row intPlu of davPlu into form fields. Each column has its own Try, so a failed read
    ''' falls back to that field's default and the remaining reads still run. If intPlu is outside
    ''' the view, every field gets its default. A DBNull text column becomes "" through ToString
    ''' without raising an error. A DBNull price cannot be converted to a number, so it falls to 0.
    ''' </summary>
    Private Sub Leer_Plu()
        Try
            strCve = davPlu.Item(intPlu).Item("aCve").ToString.Trim
        Catch ex As Exception
            strCve = ""
        End Try
        Try
            strNomL = davPlu.Item(intPlu).Item("aNomL").ToString.Trim
        Catch ex As Exception
            strNomL = ""
        End Try
        Try
            strNomC = davPlu.Item(intPlu).Item("aNomC").ToString.Trim
        Catch ex As Exception
            strNomC = ""
        End Try
        Try
            decPre1 = davPlu.Item(intPlu).Item("aPre1")
        Catch ex As Exception
            decPre1 = 0
        End Try
        Try
            strTabMod = davPlu.Item(intPlu).Item("aTab").ToString.Trim
        Catch ex As Exception
            strTabMod = ""
        End Try
        Try
            strMod = davPlu.Item(intPlu).Item("aMod").ToString.Trim
        Catch ex As Exception
            ' The text defaults differ here: strMod and strTabIva fall back to "0" rather than "".
            strMod = "0"
        End Try
        Try
            decPre2 = davPlu.Item(intPlu).Item("aPre2")
        Catch ex As Exception
            decPre2 = 0
        End Try
        Try
            decPre3 = davPlu.Item(intPlu).Item("aPre3")
        Catch ex As Exception
            decPre3 = 0
        End Try
        Try
            decPre4 = davPlu.Item(intPlu).Item("aPre4")
        Catch ex As Exception
            decPre4 = 0
        End Try
        Try
            decPre5 = davPlu.Item(intPlu).Item("aPre5")
        Catch ex As Exception
            decPre5 = 0
        End Try
        Try
            decPre6 = davPlu.Item(intPlu).Item("aPre6")
        Catch ex As Exception
            decPre6 = 0
        End Try
        Try
            decPre7 = davPlu.Item(intPlu).Item("aPre7")
        Catch ex As Exception
            decPre7 = 0
        End Try
        Try
            decPre8 = davPlu.Item(intPlu).Item("aPre8")
        Catch ex As Exception
            decPre8 = 0
        End Try
        Try
            decPre9 = davPlu.Item(intPlu).Item("aPre9")
        Catch ex As Exception
            decPre9 = 0
        End Try
        Try
            StrVecPlu = davPlu.Item(intPlu).Item("aVec").ToString.Trim
        Catch ex As Exception
            ' A failed read falls back to StrDup(200, "0"), a string of 200 "0" characters. A
            ' successful read keeps whatever length the column holds.
            StrVecPlu = StrDup(200, "0")
        End Try
        Try
            intInv = davPlu.Item(intPlu).Item("aInv")
        Catch ex As Exception
            intInv = 0
        End Try
        Try
            strTabIva = davPlu.Item(intPlu).Item("aTabIva").ToString.Trim
        Catch ex As Exception
            strTabIva = "0"
        End Try
        Try
            decPrk1 = davPlu.Item(intPlu).Item("aPrk1")
        Catch ex As Exception
            decPrk1 = 0
        End Try
        Try
            decPrk2 = davPlu.Item(intPlu).Item("aPrk2")
        Catch ex As Exception
            decPrk2 = 0
        End Try
        Try
            decPrk3 = davPlu.Item(intPlu).Item("aPrk3")
        Catch ex As Exception
            decPrk3 = 0
        End Try
        Try
            decPrk4 = davPlu.Item(intPlu).Item("aPrk4")
        Catch ex As Exception
            decPrk4 = 0
        End Try
        Try
            decPrk5 = davPlu.Item(intPlu).Item("aPrk5")
        Catch ex As Exception
            decPrk5 = 0
        End Try
        Try
            decPrk6 = davPlu.Item(intPlu).Item("aPrk6")
        Catch ex As Exception
            decPrk6 = 0
        End Try
        Try
            decPrk7 = davPlu.Item(intPlu).Item("aPrk7")
        Catch ex As Exception
            decPrk7 = 0
        End Try
        Try
            decPrk8 = davPlu.Item(intPlu).Item("aPrk8")
        Catch ex As Exception
            decPrk8 = 0
        End Try
        Try
            decPrk9 = davPlu.Item(intPlu).Item("aPrk9")
        Catch ex As Exception
            decPrk9 = 0
        End Try
    End Sub

    ''' <summary>
    ''' Reads row intTab of davTbtCed into strCve, strDes, strExh and strCua, using "" for any read
    ''' that fails.
    ''' </summary>
    Private Sub Leer_TbtCed()
        Try
            strCve = davTbtCed.Item(intTab).Item("aCve").ToString.Trim
        Catch ex As Exception
            strCve = ""
        End Try
        Try
            strDes = davTbtCed.Item(intTab).Item("aDes").ToString.Trim
        Catch ex As Exception
            strDes = ""
        End Try
        Try
            strExh = davTbtCed.Item(intTab).Item("aExh").ToString.Trim
        Catch ex As Exception
            strExh = ""
        End Try
        Try
            strCua = davTbtCed.Item(intTab).Item("aCua").ToString.Trim
        Catch ex As Exception
            strCua = ""
        End Try
    End Sub

    ''' <summary>
    ''' Reads row intTab of davTbcCed. A failed read gives "" for the text fields, 0 for intNegBla
    ''' and intNorNeg, and 4 for intTamLet. strPlu is reused here for the button's Plu column,
    ''' replacing the SELECT text that Cargar_Plus left in it. strCve and strMod replace the values
    ''' Leer_Plu set.
    ''' </summary>
    Private Sub Leer_TbcCed()
        Try
            strCve = davTbcCed.Item(intTab).Item("aCve").ToString.Trim
        Catch ex As Exception
            strCve = ""
        End Try
        Try
            strTab = davTbcCed.Item(intTab).Item("aTab").ToString.Trim
        Catch ex As Exception
            strTab = ""
        End Try
        Try
            strBtn = davTbcCed.Item(intTab).Item("aBtn").ToString.Trim
        Catch ex As Exception
            strBtn = ""
        End Try
        Try
            strPlu = davTbcCed.Item(intTab).Item("aPlu").ToString.Trim
        Catch ex As Exception
            strPlu = ""
        End Try
        Try
            strTxt = davTbcCed.Item(intTab).Item("aTxt").ToString.Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strImg = davTbcCed.Item(intTab).Item("aImg").ToString.Trim
        Catch ex As Exception
            strImg = ""
        End Try
        Try
            intNegBla = davTbcCed.Item(intTab).Item("aNegBla")
        Catch ex As Exception
            intNegBla = 0
        End Try
        Try
            intTamLet = davTbcCed.Item(intTab).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davTbcCed.Item(intTab).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 0
        End Try
        Try
            strMod = davTbcCed.Item(intTab).Item("aMod").ToString.Trim
        Catch ex As Exception
            strMod = ""
        End Try
        Try
            strSku = davTbcCed.Item(intTab).Item("aSku").ToString.Trim
        Catch ex As Exception
            strSku = ""
        End Try
    End Sub
    ''' <summary>
    ''' Works like Leer_TbcCed with the same defaults, but takes the row index from intI instead of
    ''' intTab. The caller chooses the row through intI, and intTab is left untouched.
    ''' </summary>
    Private Sub Leer_TbcCed2()
        Try
            strCve = davTbcCed.Item(intI).Item("aCve").ToString.Trim
        Catch ex As Exception
            strCve = ""
        End Try
        Try
            strTab = davTbcCed.Item(intI).Item("aTab").ToString.Trim
        Catch ex As Exception
            strTab = ""
        End Try
        Try
            strBtn = davTbcCed.Item(intI).Item("aBtn").ToString.Trim
        Catch ex As Exception
            strBtn = ""
        End Try
        Try
            strPlu = davTbcCed.Item(intI).Item("aPlu").ToString.Trim
        Catch ex As Exception
            strPlu = ""
        End Try
        Try
            strTxt = davTbcCed.Item(intI).Item("aTxt").ToString.Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strImg = davTbcCed.Item(intI).Item("aImg").ToString.Trim
        Catch ex As Exception
            strImg = ""
        End Try
        Try
            intNegBla = davTbcCed.Item(intI).Item("aNegBla")
        Catch ex As Exception
            intNegBla = 0
        End Try
        Try
            intTamLet = davTbcCed.Item(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davTbcCed.Item(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 0
        End Try
        Try
            strMod = davTbcCed.Item(intI).Item("aMod").ToString.Trim
        Catch ex As Exception
            strMod = ""
        End Try
        Try
            strSku = davTbcCed.Item(intI).Item("aSku").ToString.Trim
        Catch ex As Exception
            strSku = ""
        End Try
    End Sub

    ''' <summary>
    ''' Fills davLoc from vwSuc, binds it to grdLoc and shows its row count in lblReg. The count is
    ''' read after the Finally block, from whatever view davLoc holds at that point. Because the
    ''' grid is bound to the table's DefaultView, it lists the rows loaded here.
    ''' </summary>
    Private Sub Exhibe_Suc()
        Try
            cnnBDLoc.ConnectionString = modstrcnnBDPdv
            cnnBDLoc.Open()
            strLoc = "SELECT * FROM vwSuc "
            dapLoc.SelectCommand = New SqlCommand(strLoc, cnnBDLoc)
            dasLoc = New DataSet
            dapLoc.Fill(dasLoc, "tabLoc")
            datLoc = dasLoc.Tables("tabLoc")
            If (Not dasLoc Is Nothing) Then
                davLoc = New DataView
                davLoc = dasLoc.Tables("tabLoc").DefaultView
                grdLoc.DataSource = davLoc
            End If
        Catch ex As Exception

        Finally
            dapLoc.Dispose()
            dasLoc.Dispose()
            cnnBDLoc.Close()
            cnnBDLoc.Dispose()
        End Try
        lblReg.Text = davLoc.Count.ToString
    End Sub
    ''' <summary>
    ''' Runs the SQL text in strDatos on cnnBDPluS, which must already be open because
    ''' ExecuteNonQuery does not open it. bolError is cleared first, so after the call it reflects
    ''' only this command.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Dim bolOk As Boolean = True
        bolError = False
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPluS)
            cmdDatos.ExecuteNonQuery()
            ' On success, one change is counted. If bolalta is False, intModif goes up by one. If
            ' bolalta is True, it matches Case bolOk, whose value is always True, and intAltas
            ' goes up by one.
            Select Case bolalta
                Case False
                    intModif += 1
                Case bolOk
                    intAltas += 1
            End Select
        Catch ex As Exception
            ' A failure adds one to intErr, writes the message line through Actualizar_Linea and
            ' sets bolError. The caller's loop can then continue with the next record.
            intErr += 1
            ' For example, with strCve "00123" and strNomL "Agua", the line reads "      Error: al
            ' actualizar Plu 00123 Agua - " followed by the exception's message.
            strLinea = "      Error: al " _
                & "actualizar" _
                & " Plu " & strCve & " " _
                & strNomL & " - " _
                & ex.Message.ToString
            Actualizar_Linea()
            bolError = True
        Finally
            ' Disposing the command leaves cnnBDPluS open, so the next call can reuse the
            ' connection.
            cmdDatos.Dispose()
        End Try
    End Sub
#End Region
End Class
