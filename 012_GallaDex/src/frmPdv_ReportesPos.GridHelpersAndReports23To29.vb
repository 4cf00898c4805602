' Loads and prepares the data for a set of point-of-sale reports and totals. Each report routine
' writes a SQL string into a shared field such as strCdx, then calls a loader such as Exhibe_Ctas.
' The loader opens its own SqlConnection from modstrcnnBDPdv, fills a DataSet and publishes the
' table's DefaultView, which the routine hands to frmPdv_ImpReportes through modDataView and
' modRep. Grid helpers (Cargar_Grid and its variants) walk davCdx and write percentage, quantity,
' description and commission values back into its rows, dividing by totals that a Calcular_Totales
' variant leaves in decTotVta and decTotCan. Lookups and sums pass results through form fields
' such as bolExiste, strDes and the m- and dec- totals, so call order matters: strCdx before
' Exhibe_Ctas, Exhibe_Ctas before a grid helper, and cnnBDSum or cnnBDPlu open before the routines
' that only use them. Most database errors become zero or empty values instead of reaching the
' caller.
Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPos_ReportesPos.GridHelpers.vb.
    Private Sub Exhibe_Ctas()
        ' Runs whatever query the caller put in strCdx and leaves the result in datCdx and davCdx,
        ' which every grid helper and report routine reads afterwards, so strCdx must be set
        ' immediately before each call.
        Try
            ' The connection string is set again on every call because the Finally block disposes
            ' cnnBDCdx at the end of each run, and the same field object is reopened the next
            ' time.
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            ' A failed query is shown, as in Exhibe_Cms, and davCdx keeps whatever view it held
            ' before.
            dapCdx.Fill(dasCdx, "tabCdx")
            ' datCdx and davCdx both point at the same table, so writes through either are seen by
            ' the other and by dasCdx.Tables("tabCdx"), which several grid helpers use to reach
            ' rows by index.
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                ' The new DataView is replaced at once by the table's DefaultView, so RowFilter or
                ' Sort set later (as Rep_23 does) act on the view bound to tabCdx itself.
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ExcepError As Exception
            MessageBox.Show(ExcepError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            ' Callers go on reading davCdx and writing to dasCdx.Tables("tabCdx") after this
            ' Dispose, so the filled table is used past this point and must not be cleared here.
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    Private Sub Exhibir_Mensaje()

        ' Shows the modal message form; its text comes from the fields mMsg1, mMsg1Aut and
        ' mintMsgAut, which the caller must set before calling, as Rep_24 does.
        Cursor.Current = Cursors.WaitCursor
        Dim frmPo_Mensaje As New frmPdv_Mensaje

        frmPo_Mensaje.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly here; the wait cursor set above stays until the dialog returns.
        frmPo_Mensaje.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

    ' From its twin in frmPos_ReportesPos.GridHelpers.vb.
    Private Sub Cargar_Grid()
        ' With an empty view nothing runs, not even the connection opens, so aPor and aDes keep
        ' whatever values the query returned.
        If davCdx.Count > 0 Then
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            ' cnnBDSum and cnnBDPlu are opened here and kept open through the loop because
            ' Calcular_Totales and Leer_Plu only use them and never open or close them.
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' Calcular_Totales leaves the grand subtotal in decTotVta, the denominator of every
            ' aPor below, so it must run after cnnBDSum is open and before the loop.
            Calcular_Totales()
            For intI = 0 To davCdx.Count - 1
                Try
                    Try
                        Try
                            ' A missing or DBNull aCve becomes an empty code, which Leer_Plu then
                            ' looks up and normally fails to find, leaving bolExiste False.
                            strCve = davCdx.Item(intI)("aCve").Trim
                        Catch ExcepError As Exception
                            strCve = ""
                        End Try
                        Try
                            ' A DBNull subtotal falls to the catch and counts as 0, which gives
                            ' that row an aPor of 0.
                            decTot = davCdx.Item(intI)("aSub")
                        Catch ExcepError As Exception
                            decTot = 0
                        End Try
                        ' Worked example: a row with aSub 250 and decTotVta 1000 gets aPor (250 /
                        ' 1000) * 100 = 25; a zero grand total writes 0 instead of dividing.
                        If decTotVta <> 0 Then
                            davCdx.Item(intI)("aPor") = (decTot / decTotVta) * 100
                        Else
                            davCdx.Item(intI)("aPor") = 0
                        End If
                        ' Leer_Plu fills strDes, strDesC and strVecPlu from PdvPlu for strCve, on
                        ' the cnnBDPlu connection opened above.
                        Leer_Plu()
                        Try
                            ' The column-2 text strDesC goes into both aDes and aNomL when the
                            ' flag character at position 22, 30, 40 or 41 of strVecPlu is "1",
                            ' when the code starts with "888", or when position 102 converts to
                            ' True; otherwise aDes gets the column-1 text strDes and aNomL is left
                            ' as queried. VB's Or evaluates every operand, so all the Mid calls
                            ' run for each row.
                            If Mid(strVecPlu, 22, 1) = "1" Or Mid(strVecPlu, 30, 1) = "1" Or Mid(strVecPlu, 40, 1) = "1" Or Mid(strVecPlu, 41, 1) = "1" Or Mid(strCve, 1, 3) = "888" Or Mid(strVecPlu, 102, 1) Then
                                davCdx.Item(intI)("aDes") = strDesC
                                davCdx.Item(intI)("aNomL") = strDesC
                            Else
                                davCdx.Item(intI)("aDes") = strDes
                            End If
                        Catch ExcepError As Exception
                        End Try
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            ' Both connections are closed and disposed only on this path, so they stay closed
            ' between calls and the next grid helper reopens them.
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    ''' <summary>
    ''' Opens and closes its own connection, unlike Leer_Plu. mNomCaj, strVecEmp and strAut come
    ''' from columns 1, 5 and 4 of PdvEmp. Errors are swallowed and leave bolExiste False.
    ''' </summary>
    Private Sub Leer_Caj()

        Try
            ' The outputs are cleared first, so a lookup that finds no row or fails leaves an
            ' empty name and bolExiste False rather than the previous cashier's values.
            mNomCaj = ""
            bolExiste = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' The key is spliced into the SQL text through PreparaStr; the query returns at most
            ' the first matching row, since only one Read is done.
            strPdv = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = " & _
                     PreparaStr(mCaj)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            ' Only the reader is executed; dapPdv is given a command but never filled, and both
            ' objects are disposed in the Finally block.
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        mNomCaj = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomCaj = ""
                    End Try
                    Try
                        strVecEmp = darPdv.GetString(5).Trim
                    Catch ex As Exception
                        ' When column 5 is NULL or not a string, strVecEmp becomes 200 "0"
                        ' characters, so later Mid checks on any position up to 200 read "0"
                        ' instead of an empty string.
                        strVecEmp = StrDup(200, "0")
                    End Try
                    Try
                        strAut = darPdv.GetString(4).Trim
                    Catch ex As Exception
                        strAut = ""
                    End Try

                    ' bolExiste turns True only after a row was actually read, even if every
                    ' column read above fell back to its default.
                    bolExiste = True
                End If
            End If

        Catch ex As Exception

        Finally
            ' The command is disposed and the reader closed before the connection, and each is
            ' checked for Nothing because an early failure can leave them unset.
            If Not cmdPdv Is Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

        End Try

    End Sub

    ' From its twin in frmPos_ReportesPos.GridHelpers.vb.
    Private Sub Exhibe_Ctas2()
        ' Runs strCdx2 on its own connection and publishes davCdx2; Cargar_Comision uses it to
        ' load detail rows for one waiter without replacing davCdx, the summary view it is still
        ' iterating.
        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet
            ' A failed query is shown in a message box and davCdx2 keeps the view it held before,
            ' which Cargar_Comision would then reuse for that waiter.
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            datCdx2 = dasCdx2.Tables("tabCdx2")
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If
        Catch ExcepError As Exception
            MessageBox.Show(ExcepError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    Private Sub Leer_Pag()

        Try
            ' Fill appends to an existing table, so the DataSet is cleared first to keep repeated
            ' calls from adding tabPag rows on top of the previous result.
            dasPag.Clear()

            cnnBDPag.ConnectionString = modstrcnnBDPdv
            cnnBDPag.Open()

            ' strPag must be set by the caller before this call; a failed query is swallowed with
            ' no message, leaving tabPag emptied by the Clear above.
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDPag)
            dapPag.Fill(dasPag, "tabPag")
            ' davPag is the DefaultView of tabPag, so it reflects this fill and any later Clear on
            ' dasPag.
            davPag = dasPag.Tables("tabPag").DefaultView
            If dasPag IsNot Nothing Then

            End If

        Catch ex As Exception
        Finally
            dapPag.Dispose()
            cnnBDPag.Close()
            cnnBDPag.Dispose()

        End Try

    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    ''' <summary>
    ''' Same lookup pattern for PdvGpo. This is the only lookup that shows the error text to the
    ''' user.
    ''' </summary>
    Private Sub Leer_Gpo()

        Try
            ' Name and flag are reset first, so a failed or empty lookup leaves mNomGpo empty and
            ' bolExiste False.
            mNomGpo = ""
            bolExiste = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' mGpo is set by the caller before the call; only the first matching row is read.
            strPdv = "SELECT * FROM PdvGpo WHERE PdvGpo_Cve = " & _
                     PreparaStr(mGpo)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        mNomGpo = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomGpo = ""
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception
            ' The message box has no caption or icon, unlike Exhibe_Ctas.
            MessageBox.Show(ex.Message.ToString)

        Finally
            If Not cmdPdv Is Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

        End Try

    End Sub

    ' From its twin in frmPos_ReportesPos.GridHelpers.vb.
    Private Sub Cargar_GridTipo()
        ' Builds a class breakdown: first sums quantity and subtotal for each of the eight first
        ' digits of aPlu, then folds those eight groups into five classes using mVecSup, and
        ' writes one class per tabCdx row.
        If davCdx.Count > 0 Then
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' Calcular_Totales sets decTotVta, which is the denominator of aPor for every class
            ' row below.
            Calcular_Totales()

            ' The arrays are used from index 1: decCanSup and decSubSup for digits 1 to 8,
            ' decCanCla and decSubCla for classes 1 to 5; they are zeroed because they are form
            ' fields that keep values from the last run.
            For intI = 1 To 8
                decCanSup(intI) = 0
                decSubSup(intI) = 0
            Next
            intSup = 1
            Do While intSup <= 8
                ' The quantity query only keeps lines whose aVecPlu character 47 is "0", through
                ' the GROUP BY and HAVING, and leaves out voided lines, the four PLU prefixes and
                ' aFwdCdx "f"; intSup goes through PreparaStr as the first character of aPlu.
                strSum = "SELECT SUM(aCan), SUBSTRING(aVecPlu, 47, 1) FROM vwCdx WHERE SUBSTRING(aPlu,1,1) = " + PreparaStr(intSup) + " AND (NOT (aVod = 'V')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND (NOT aFwdCdx = " & PreparaStr("f") & ") GROUP BY SUBSTRING(aVecPlu, 47, 1) HAVING (SUBSTRING(aVecPlu, 47, 1) = '0')"
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                Try
                    ' When no line matches, ExecuteScalar returns no value (no group) or DBNull
                    ' (SUM over nothing); either way decTot ends up 0, through the assignment or
                    ' the catch.
                    decTot = cmdSum.ExecuteScalar
                Catch ExcepError As Exception
                    decTot = 0
                End Try
                decCanSup(intSup) = decTot

                ' The subtotal query has the same exclusions but no character-47 group, so it sums
                ' aSub over every matching line regardless of that flag.
                strSum = "SELECT SUM(aSub) FROM vwCdx WHERE SUBSTRING(aPlu,1,1) = " + PreparaStr(intSup) + " AND (NOT (aVod = 'V')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND (NOT aFwdCdx = " & PreparaStr("f") & ")"
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                Try
                    decTot = cmdSum.ExecuteScalar
                Catch ExcepError As Exception
                    decTot = 0
                End Try
                decSubSup(intSup) = decTot
                intSup += 1
            Loop

            For intI = 1 To 5
                decCanCla(intI) = 0
                decSubCla(intI) = 0
            Next
            intSup = 1
            Do While intSup <= 8
                Try
                    ' The character at position intSup of mVecSup picks the class for that digit
                    ' group; a non-digit or missing character falls to the catch and becomes 4.
                    intCla = Mid(mVecSup, intSup, 1)
                Catch ExcepError As Exception
                    intCla = 4
                End Try
                ' The shift by one maps class characters 0 to 4 onto indexes 1 to 5; example: if
                ' mVecSup is "01234000", digit groups 1 and 6 to 8 add to class 1, and group 5
                ' adds to class 5.
                intCla += 1
                decCanCla(intCla) = decCanCla(intCla) + decCanSup(intSup)
                decSubCla(intCla) = decSubCla(intCla) + decSubSup(intSup)
                intSup += 1
            Loop

            ' Row intI of tabCdx receives class intI + 1, so the query in strCdx must return the
            ' class rows in class order; a row past the fifth reaches an out-of-range index, the
            ' inner catch swallows it, and that row keeps its queried values.
            For intI = 0 To davCdx.Count - 1
                Try
                    ' Rows are taken from the table, not the view, so the class-to-row mapping
                    ' follows the table's order and ignores any Sort or RowFilter on davCdx.
                    dr1 = dasCdx.Tables("tabCdx").Rows.Item(intI)
                    Try
                        dr1("aCan") = decCanCla(intI + 1)
                        dr1("aSub") = decSubCla(intI + 1)
                        If decSubCla(intI + 1) <> 0 Then
                            ' Worked example: a class with subtotal 300 and decTotVta 1200 gets
                            ' aPor (300 / 1200) * 100 = 25.
                            dr1("aPor") = (decSubCla(intI + 1) / decTotVta) * 100
                        Else
                            dr1("aPor") = 0
                        End If
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ' From its twin in frmPos_ReportesPos.PaymentTotals.vb.
    ''' <summary>
    ''' Fills the form's fields with the closing totals: per-tender sums and counts, cash in and
    ''' out, advances, certificates, tips, change, aPro, sales, tax, and the averages per bill and
    ''' per guest. Every query runs in turn on cnnBDSum. The connection must be closed on entry
    ''' because Open is called on it, and it is closed and disposed at the end.
    ''' </summary>
    Private Sub Calcular_Pagos()
        ' Every query below depends on intTip and int15: intTip 0 limits rows to one employee,
        ' compared with aAbr when int15 is 0 and with aCaj when int15 is 1, and intTip 1 reads all
        ' rows.
        cnnBDSum.ConnectionString = modstrcnnBDPdv : cnnBDSum.Open()

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        ' Tenders 91 and 92 leave out rows whose aFolTxt is EntEfe, Certif,
                        ' Antici, SalEfe or Cancel; those special folios are totalled separately
                        ' from a97 further down.
                        strSum = "SELECT SUM(aEfeNet) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
                    Case 1
                        strSum = "SELECT SUM(aEfeNet) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
                End Select
            Case 1
                strSum = "SELECT SUM(aEfeNet) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' A SUM over no rows returns DBNull; assigning that to the total throws, and the catch
            ' turns it into 0.
            mdec91 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdec91 = 0
        End Try


        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        ' Each count only includes rows where the tender column is not 0, so it is
                        ' the number of rows that used that tender, and COUNT itself is never
                        ' NULL.
                        strSum = "SELECT COUNT(a91) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT a91 = " & PreparaStr(0) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
                    Case 1
                        strSum = "SELECT COUNT(a91) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT a91 = " & PreparaStr(0) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
                End Select
            Case 1
                strSum = "SELECT COUNT(a91) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT a91 = " & PreparaStr(0) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            int91 = cmdSum.ExecuteScalar
        Catch ex As Exception
            int91 = 0
        End Try
        ' bolPag only ever turns True in this method, so it stays True from an earlier tender or
        ' run unless the caller resets it first.
        If mdec91 > 0 Then
            bolPag = True
        End If

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT SUM(a92) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
                    Case 1
                        strSum = "SELECT SUM(a92) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
                End Select
            Case 1
                strSum = "SELECT SUM(a92) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec92 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdec92 = 0
        End Try

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT COUNT(a92) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT a92 = " & PreparaStr(0) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
                    Case 1
                        strSum = "SELECT COUNT(a92) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT a92 = " & PreparaStr(0) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
                End Select
            Case 1
                strSum = "SELECT COUNT(a92) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT a92 = " & PreparaStr(0) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            int92 = cmdSum.ExecuteScalar
        Catch ex As Exception
            int92 = 0
        End Try
        If mdec92 > 0 Then
            bolPag = True
        End If

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        ' Unlike tenders 91 and 92, tenders 93 to 96, 98 and 99 are summed over
                        ' every folio text, with no aFolTxt exclusion.
                        strSum = "SELECT SUM(a93) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj)
                    Case 1
                        strSum = "SELECT SUM(a93) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj)
                End Select
            Case 1
                strSum = "SELECT SUM(a93) FROM vwCta WHERE aStaAbi = " & PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec93 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdec93 = 0
        End Try


        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT COUNT(a93) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT a93 = " & PreparaStr(0)
                    Case 1
                        strSum = "SELECT COUNT(a93) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT a93 = " & PreparaStr(0)
                End Select
            Case 1
                strSum = "SELECT COUNT(a93) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT a93 = " & PreparaStr(0)
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            int93 = cmdSum.ExecuteScalar
        Catch ex As Exception
            int93 = 0
        End Try
        If mdec93 > 0 Then
            bolPag = True
        End If


        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT SUM(a94) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj)
                    Case 1
                        strSum = "SELECT SUM(a94) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj)
                End Select
            Case 1
                strSum = "SELECT SUM(a94) FROM vwCta WHERE aStaAbi = " & PreparaStr("1")
        End Select

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec94 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdec94 = 0
        End Try
        ' The a94 sum is made positive before it is compared and before it enters mdecPagos;
        ' example: a stored sum of -150 becomes 150.
        mdec94 = Math.Abs(mdec94)

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT COUNT(a94) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aABr = " & PreparaStr(mCaj) & " AND NOT a94 = " & PreparaStr(0)
                    Case 1
                        strSum = "SELECT COUNT(a94) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT a94 = " & PreparaStr(0)
                End Select
            Case 1
                strSum = "SELECT COUNT(a94) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT a94 = " & PreparaStr(0)
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            int94 = cmdSum.ExecuteScalar
        Catch ex As Exception
            int94 = 0
        End Try
        If mdec94 > 0 Then
            bolPag = True
        End If

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT SUM(a95) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj)
                    Case 1
                        strSum = "SELECT SUM(a95) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj)
                End Select
            Case 1
                strSum = "SELECT SUM(a95) FROM vwCta WHERE aStaAbi = " & PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec95 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdec95 = 0
        End Try


        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT COUNT(a95) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT a95 = " & PreparaStr(0)
                    Case 1
                        strSum = "SELECT COUNT(a95) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT a95 = " & PreparaStr(0)
                End Select
            Case 1
                strSum = "SELECT COUNT(a95) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT a95 = " & PreparaStr(0)
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            int95 = cmdSum.ExecuteScalar
        Catch ex As Exception
            int95 = 0
        End Try
        If mdec95 > 0 Then
            bolPag = True
        End If

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT SUM(a96) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj)
                    Case 1
                        strSum = "SELECT SUM(a96) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj)
                End Select
            Case 1
                strSum = "SELECT SUM(a96) FROM vwCta WHERE aStaAbi = " & PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec96 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdec96 = 0
        End Try

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT COUNT(a96) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT a96 = " & PreparaStr(0)
                    Case 1
                        strSum = "SELECT COUNT(a96) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT a96 = " & PreparaStr(0)
                End Select
            Case 1
                strSum = "SELECT COUNT(a96) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT a96 = " & PreparaStr(0)
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            int96 = cmdSum.ExecuteScalar
        Catch ex As Exception
            int96 = 0
        End Try
        If mdec96 > 0 Then
            bolPag = True
        End If

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        ' a97 is split into four totals by aFolTxt (EntEfe, Antici, Certif,
                        ' SalEfe), each with its own count copied into an m-field for the report.
                        strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND aFolTxt = " & PreparaStr("EntEfe")
                    Case 1
                        strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND aFolTxt = " & PreparaStr("EntEfe")
                End Select
            Case 1
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aFolTxt = " & PreparaStr("EntEfe")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecEntEfe = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecEntEfe = 0
        End Try

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT a97 = " & PreparaStr(0) & " AND aFolTxt = " & PreparaStr("EntEfe")
                    Case 1
                        strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT a97 = " & PreparaStr(0) & " AND aFolTxt = " & PreparaStr("EntEfe")
                End Select
            Case 1
                strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT a97 = " & PreparaStr(0) & " AND aFolTxt = " & PreparaStr("EntEfe")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intNumEntEfe = cmdSum.ExecuteScalar
        Catch ex As Exception
            intNumEntEfe = 0
        End Try
        ' The count is kept in a second field, mintEntEfe, which is the one the other totals use
        ' too (mintAntici, mintVtaCer, mintSalEfe).
        mintEntEfe = intNumEntEfe


        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND aFolTxt = " & PreparaStr("Antici")
                    Case 1
                        strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND aFolTxt = " & PreparaStr("Antici")
                End Select
            Case 1
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aFolTxt = " & PreparaStr("Antici")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecAnticip = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecAnticip = 0
        End Try

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT a97 = " & PreparaStr(0) & " AND aFolTxt = " & PreparaStr("Antici")
                    Case 1
                        strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT a97 = " & PreparaStr(0) & " AND aFolTxt = " & PreparaStr("Antici")
                End Select
            Case 1
                strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT a97 = " & PreparaStr(0) & " AND aFolTxt = " & PreparaStr("Antici")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intNumAnticip = cmdSum.ExecuteScalar
        Catch ex As Exception
            intNumAnticip = 0
        End Try
        mintAntici = intNumAnticip


        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND aFolTxt = " & PreparaStr("Certif")
                    Case 1
                        strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND aFolTxt = " & PreparaStr("Certif")
                End Select
            Case 1
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aFolTxt = " & PreparaStr("Certif")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecVtaCer = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecVtaCer = 0
        End Try

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT a97 = " & PreparaStr(0) & " AND aFolTxt = " & PreparaStr("Certif")
                    Case 1
                        strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT a97 = " & PreparaStr(0) & " AND aFolTxt = " & PreparaStr("Certif")
                End Select
            Case 1
                strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT a97 = " & PreparaStr(0) & " AND aFolTxt = " & PreparaStr("Certif")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intNumVtaCer = cmdSum.ExecuteScalar
        Catch ex As Exception
            intNumVtaCer = 0
        End Try
        mintVtaCer = intNumVtaCer


        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND aFolTxt = " & PreparaStr("SalEfe")
                    Case 1
                        strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND aFolTxt = " & PreparaStr("SalEfe")
                End Select
            Case 1
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aFolTxt = " & PreparaStr("SalEfe")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecSalEfe = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecSalEfe = 0
        End Try


        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        ' This count uses COUNT(aCta) with no nonzero test, so SalEfe rows with an
                        ' a97 of 0 are counted too, unlike the other a97 counts.
                        strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND aFolTxt = " & PreparaStr("SalEfe")
                    Case 1
                        strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND aFolTxt = " & PreparaStr("SalEfe")
                End Select

            Case 1
                strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aFolTxt = " & PreparaStr("SalEfe")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intNumSalEfe = cmdSum.ExecuteScalar
        Catch ex As Exception
            intNumSalEfe = 0
        End Try
        mintSalEfe = intNumSalEfe

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        ' mdec97 sums a97 over all rows with no folio filter, so it includes the
                        ' four special totals above.
                        strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj)
                    Case 1
                        strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj)
                End Select
            Case 1
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec97 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdec97 = 0
        End Try

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT SUM(a98) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj)
                    Case 1
                        strSum = "SELECT SUM(a98) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj)
                End Select
            Case 1
                strSum = "SELECT SUM(a98) FROM vwCta WHERE aStaAbi = " & PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec98 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdec98 = 0
        End Try

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT COUNT(a98) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT a98 = " & PreparaStr(0)
                    Case 1
                        strSum = "SELECT COUNT(a98) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT a98 = " & PreparaStr(0)
                End Select
            Case 1
                strSum = "SELECT COUNT(a98) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT a98 = " & PreparaStr(0)
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            int98 = cmdSum.ExecuteScalar
        Catch ex As Exception
            int98 = 0
        End Try
        If mdec98 > 0 Then
            bolPag = True
        End If

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT SUM(a99) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj)
                    Case 1
                        strSum = "SELECT SUM(a99) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj)
                End Select
            Case 1
                strSum = "SELECT SUM(a99) FROM vwCta WHERE aStaAbi = " & PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec99 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdec99 = 0
        End Try


        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT COUNT(a99) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT a99 = " & PreparaStr(0)
                    Case 1
                        strSum = "SELECT COUNT(a99) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT a99 = " & PreparaStr(0)
                End Select
            Case 1
                strSum = "SELECT COUNT(a99) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT a99 = " & PreparaStr(0)
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            int99 = cmdSum.ExecuteScalar
        Catch ex As Exception
            int99 = 0
        End Try
        If mdec99 > 0 Then
            bolPag = True
        End If

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT SUM(aPro) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj)
                    Case 1
                        strSum = "SELECT SUM(aPro) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj)
                End Select
            Case 1
                strSum = "SELECT SUM(aPro) FROM vwCta WHERE aStaAbi = " & PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecPro = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecPro = 0
        End Try
        ' The aPro sum is negated; example: a stored sum of -40 becomes 40, while the count below
        ' tests the stored column for aPro > 0.
        mdecPro = -1 * (mdecPro)

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND aPro > " & PreparaStr(0)
                    Case 1
                        strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND aPro > " & PreparaStr(0)
                End Select
            Case 1
                strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aPro > " & PreparaStr(0)
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intNumPro = cmdSum.ExecuteScalar
        Catch ex As Exception
            intNumPro = 0
        End Try

        'Apartado 929 posiciones
        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        ' The 929 total reads vwPag, not vwCta, and when int15 is 1 it compares
                        ' aOrd rather than aCaj with mCaj.
                        strSum = "SELECT SUM(aPro) FROM vwPag WHERE aAbr = " & PreparaStr(mCaj) & " AND SUBSTRING(aPlu, 1, 3) = " & PreparaStr("929")
                    Case 1
                        strSum = "SELECT SUM(aPro) FROM vwPag WHERE aOrd = " & PreparaStr(mCaj) & " AND SUBSTRING(aPlu, 1, 3) = " & PreparaStr("929")
                End Select
            Case 1
                strSum = "SELECT SUM(aPro) FROM vwPag WHERE SUBSTRING(aPlu,1,3) = " & PreparaStr("929")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecPro929 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecPro929 = 0
        End Try
        ' mdecPro929 is negated like mdecPro but is not part of mdecPagos.
        mdecPro929 = -1 * (mdecPro929)

        ' mdecPagos adds the tenders and mdecPro but leaves out mdec97 and mdecPro929; example: 91
        ' = 500, 92 = 200, 40 from aPro and the rest 0 give 740, which is also copied into
        ' mdecCob.
        mdecPagos = CDec(mdec91 + mdec92 + mdec93 + mdec94 + mdec95 + mdec96 + mdec98 + mdec99 + mdecPro)
        mdecCob = mdecPagos

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        ' mdecEfeCob sums aImp of vwPag rows whose PLU starts with "91", with the
                        ' same five folio texts left out as for tender 91.
                        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("91") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
                    Case 1
                        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("91") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
                End Select
            Case 1
                strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("91") & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecEfeCob = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecEfeCob = 0
        End Try

        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT SUM(aCam) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj)
                    Case 1
                        strSum = "SELECT SUM(aCam) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj)
                End Select
            Case 1
                strSum = "SELECT SUM(aCam) FROM vwCta WHERE aStaAbi = " & PreparaStr("1")
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecCam = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecCam = 0
        End Try


        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT aCam = " & PreparaStr(0)
                    Case 1
                        strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT aCam = " & PreparaStr(0)
                End Select
            Case 1
                strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT aCam = " & PreparaStr(0)
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intNumCam = cmdSum.ExecuteScalar
        Catch ex As Exception
            intNumCam = 0
        End Try
        ' The sales figures use intInd instead of intTip: 0 reads all of PdvCta, 1 only rows whose
        ' PdvCta_Abr is mCaj.
        Select Case intInd
            Case 0
                ' The subtotal leaves out EntEfe, SalEfe, Antici and Cancel, while the tax total
                ' below leaves out only the first three, so cancelled rows still add their tax.
                strSum = "SELECT SUM(PdvCta_Sub) FROM PdvCta WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Antici'  OR PdvCta_FolTxt = 'Cancel')"
            Case 1
                strSum = "SELECT SUM(PdvCta_Sub) FROM PdvCta WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Antici'  OR PdvCta_FolTxt = 'Cancel') AND PdvCta_Abr = " & PreparaStr(mCaj)
        End Select
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decSubVtax = cmdSum.ExecuteScalar
        Catch ex As Exception
            decSubVtax = 0
        End Try

        Select Case intInd
            Case 0
                strSum = "SELECT SUM(PdvCta_Iva) FROM PdvCta WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Antici')"
            Case 1
                strSum = "SELECT SUM(PdvCta_Iva) FROM PdvCta WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Antici') AND PdvCta_Abr = " & PreparaStr(mCaj)
        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            decTotIvax = cmdSum.ExecuteScalar
        Catch ex As Exception
            decTotIvax = 0
        End Try

        Select Case intInd
            Case 0
                ' Bill and guest counts only take rows whose aStaEsEfe is "0" and whose aFwd is
                ' not "f".
                strSum = "SELECT COUNT(aCta) AS aCan FROM vwCta WHERE aStaEsEfe = " & PreparaStr("0") & " AND NOT aFwd = " & PreparaStr("f")
            Case 1
                strSum = "SELECT COUNT(aCta) AS aCan FROM vwCta WHERE aStaEsEfe = " & PreparaStr("0") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT aFwd = " & PreparaStr("f")
        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mCtas = cmdSum.ExecuteScalar
        Catch ex As Exception
            mCtas = 0
        End Try


        Select Case intInd
            Case 0
                strSum = "SELECT SUM(aPer) AS aCan FROM vwCta WHERE aStaEsEfe = " & PreparaStr("0") & " AND NOT aFwd = " & PreparaStr("f")
            Case 1
                strSum = "SELECT SUM(aPer) AS aCan FROM vwCta WHERE aStaEsEfe = " & PreparaStr("0") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT aFwd = " & PreparaStr("f")
        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mPers = cmdSum.ExecuteScalar
        Catch ex As Exception
            mPers = 0
        End Try

        If mCtas = 0 Then
            mPromCta = 0
        Else
            ' Worked example: decSubVtax 900 plus decTotIvax 144 is 1044; with mCtas 8 the average
            ' per bill is 130.50, and with mPers 12 the average per guest is 87.00; a zero count
            ' gives 0 instead of dividing.
            mPromCta = CDec(decSubVtax + decTotIvax) / CDec(mCtas)
            mPromCta = Math.Round(mPromCta, 2)
        End If

        If mPers = 0 Then
            mPromPer = 0
        Else
            mPromPer = CDec(decSubVtax + decTotIvax) / CDec(mPers)
            mPromPer = Math.Round(mPromPer, 2)
        End If

        ' The Open at the start and these closing calls are outside any Try, so a connection
        ' failure reaches the caller and leaves the totals as they were.
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

    ' From its twin in frmPos_ReportesPos.SalesAnalysis.vb.
    Private Sub Leer_Pag2()
        ' Loads strPag2 into tabPag2 on cnnBDPag2 and exposes it as davPag2; the caller sets
        ' strPag2 first, and a failure shows the message with no caption.
        Try
            ' Clearing first keeps a repeated Fill from appending to the previous rows.
            dasPag2.Clear()
            cnnBDPag2.ConnectionString = modstrcnnBDPdv
            cnnBDPag2.Open()
            dapPag2.SelectCommand = New SqlCommand(strPag2, cnnBDPag2)
            dapPag2.Fill(dasPag2, "tabPag2")
            davPag2 = dasPag2.Tables("tabPag2").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPag2.Dispose()
            cnnBDPag2.Close()
            cnnBDPag2.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    ''' <summary>
    ''' Location name lookup on PdvLoc. Errors are swallowed and leave mNomLoc empty.
    ''' </summary>
    Private Sub Leer_Loc()

        Try
            ' Flag and name are reset so that a missing location or failed query leaves mNomLoc
            ' empty and bolExiste False.
            bolExiste = False
            mNomLoc = ""
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' mNumLoc is set by the caller; only the first matching row is read.
            strPdv = "SELECT * FROM PdvLoc WHERE PdvLoc_Cve = " & _
                     PreparaStr(mNumLoc)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        mNomLoc = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomLoc = ""
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception

        Finally
            If Not cmdPdv Is Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

        End Try

    End Sub

    ' From its twin in frmPos_ReportesPos.SalesAnalysis.vb.
    Private Sub Leer_Anv()
        ' Loads strAnv into tabAnv on cnnBDAnv2 and exposes it as davAnv; the DataSet is cleared
        ' first so Fill does not append to the last result.
        Try
            dasAnv.Clear()
            cnnBDAnv2.ConnectionString = modstrcnnBDPdv
            cnnBDAnv2.Open()
            dapAnv.SelectCommand = New SqlCommand(strAnv, cnnBDAnv2)
            dapAnv.Fill(dasAnv, "tabAnv")
            davAnv = dasAnv.Tables("tabAnv").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapAnv.Dispose()
            cnnBDAnv2.Close()
            cnnBDAnv2.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReportesPos.SalesAnalysis.vb.
    Private Sub Exhibe_Tipos()
        ' Loads strTip into datTip and davTip on cnnBDTip, with the same pattern and error message
        ' as Exhibe_Ctas.
        Try
            cnnBDTip.ConnectionString = modstrcnnBDPdv
            cnnBDTip.Open()
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDTip)
            dasTip = New DataSet
            dapTip.Fill(dasTip, "tabTip")
            datTip = dasTip.Tables("tabTip")
            If dasTip IsNot Nothing Then
                davTip = New DataView
                davTip = dasTip.Tables("tabTip").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDTip.Close()
            cnnBDTip.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    Private Sub Cargar_GridTpo()

        ' Writes one sale-type row per tabCdx row: row intI gets the quantity and subtotal of
        ' lines whose aTip is intI + 1, so strCdx must list the types in that order starting at 1.
        If davCdx.Count > 0 Then

            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()

            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            ' Calcular_Totales must run here, with cnnBDSum open, to set decTotVta for the aPor
            ' column.
            Calcular_Totales()

            For intI = 0 To davCdx.Count - 1
                Try
                    ' Rows are reached through the table rather than the view, so the row-to-type
                    ' mapping ignores any Sort or RowFilter on davCdx.
                    dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                Catch ex As Exception

                End Try

                ' Quantity uses the same exclusions as Calcular_Totales and counts only lines
                ' whose aVecPlu character 47 is "0"; example: intI 2 queries aTip "3".
                strSum = "SELECT SUM(aCan), SUBSTRING(aVecPlu, 47, 1) " & _
                         "FROM vwCdx " & _
                         "WHERE aTip = " & PreparaStr(CStr(intI + 1)) & " AND " & _
                         "(NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                         "(NOT aFwdCdx = " & PreparaStr("f") & ") " & _
                         "GROUP BY SUBSTRING(aVecPlu, 47, 1) " & _
                         "HAVING (SUBSTRING(aVecPlu, 47, 1) = '0')"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    ' No matching group gives no value or DBNull, and decTot becomes 0 through the
                    ' assignment or the catch.
                    decTot = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decTot = 0
                End Try
                dr1("aCan") = decTot

                ' The subtotal query has no character-47 group, so it covers every non-excluded
                ' line of that type.
                strSum = "SELECT SUM(aSub) " & _
                         "FROM vwCdx " & _
                         "WHERE aTip = " & PreparaStr(CStr(intI + 1)) & " AND " & _
                         "(NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                         "(NOT aFwdCdx = " & PreparaStr("f") & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTot = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decTot = 0
                End Try
                dr1("aSub") = decTot

                ' aPor is computed only when the type's subtotal is nonzero; example: 450 against
                ' decTotVta 1800 gives 25.
                If decTot <> 0 Then
                    dr1("aPor") = (decTot / decTotVta) * 100
                Else
                    dr1("aPor") = 0
                End If

            Next

            cnnBDSum.Close()
            cnnBDSum.Dispose()

            cnnBDPlu.Close()
            cnnBDPlu.Dispose()

        End If

    End Sub

    ' From its twin in frmPos_ReportesPos.GridHelpers.vb.
    Private Sub Cargar_GridSel()
        ' Same per-row percentage pass as Cargar_Grid, but the denominator comes from
        ' Calcular_TotalesSel, so aPor is relative to the cashier, terminal or location chosen
        ' through mSta.
        If davCdx.Count > 0 Then
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' Calcular_TotalesSel leaves decTotVta as it was when mSta is not 1, 2 or 3, so the
            ' percentages then use whatever total was computed last.
            Calcular_TotalesSel()
            For intI = 0 To davCdx.Count - 1
                Try
                    ' Rows come from the table by index, which matches davCdx only while the view
                    ' has no sort or filter.
                    dr1 = dasCdx.Tables("tabCdx").Rows.Item(intI)
                    Try
                        Try
                            strCve = dr1("aCve").Trim
                        Catch ExcepError As Exception
                            strCve = ""
                        End Try
                        Try
                            decTot = dr1("aSub")
                        Catch ExcepError As Exception
                            decTot = 0
                        End Try
                        ' Worked example: aSub 120 with a selection total of 480 gives aPor 25; a
                        ' zero total writes 0.
                        If decTotVta <> 0 Then
                            dr1("aPor") = (decTot / decTotVta) * 100
                        Else
                            dr1("aPor") = 0
                        End If
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ' From its twin in frmPos_ReportesPos.GridHelpers.vb.
    Private Sub Cargar_GridPromotor()
        ' Promoter report: aPor is each row's share of the total from Calcular_TotalPromotores,
        ' and aCan is replaced by the number of accounts found for that row's code.
        If davCdx.Count > 0 Then
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' Calcular_TotalPromotores picks its query by mtipRep (14 or 15), so mtipRep must be
            ' set before this call.
            Calcular_TotalPromotores()
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows.Item(intI)
                    Try
                        Try
                            ' strCve must be set before Calcular_CanPromotor, which passes it as
                            ' the @aNumPro parameter.
                            strCve = dr1("aCve").Trim
                        Catch ExcepError As Exception
                            strCve = ""
                        End Try
                        Try
                            decTot = dr1("aSub")
                        Catch ExcepError As Exception
                            decTot = 0
                        End Try
                        If decTotVta <> 0 Then
                            dr1("aPor") = (decTot / decTotVta) * 100
                        Else
                            dr1("aPor") = 0
                        End If
                        ' Calcular_CanPromotor overwrites decTotCan, so after this loop decTotCan
                        ' holds the last row's account count, not a grand quantity.
                        Calcular_CanPromotor()
                        dr1("aCan") = decTotCan
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ' From its twin in frmPos_ReportesPos.GridHelpers.vb.
    Private Sub Cargar_GridEmp()
        ' Computes each row's aPor against the grand subtotal from Calcular_Totales, reading rows
        ' by index from tabCdx.
        If davCdx.Count > 0 Then
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            Calcular_Totales()
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows.Item(intI)
                    Try
                        Try
                            strCve = dr1("aCve").Trim
                        Catch ExcepError As Exception
                            strCve = ""
                        End Try
                        Try
                            decTot = dr1("aSub")
                        Catch ExcepError As Exception
                            decTot = 0
                        End Try
                        ' Worked example: aSub 75 with decTotVta 300 gives aPor 25; a zero total
                        ' writes 0.
                        If decTotVta <> 0 Then
                            dr1("aPor") = (decTot / decTotVta) * 100
                        Else
                            dr1("aPor") = 0
                        End If
                        ' Leer_Plu refreshes strDes, strDesC and strVecPlu for the row's code on
                        ' cnnBDPlu, which is open for the whole loop.
                        Leer_Plu()
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ' From its twin in frmPos_ReportesPos.CustomButtonsAndDateChange.vb.
    Private Sub Calcular_TiempoPromedio()
        ' Replaces strCdx with a query over every PdvCta row, joined to PdvTpo for the type name
        ' and to PdvEmp for the employee; aHorTot is returned as "-" so the loop below has a
        ' column to write each row's duration into.
        strCdx = "SELECT  PdvCta.PdvCta_Con AS aCon, PdvCta.PdvCta_Hor AS aHor, PdvCta.PdvCta_Fec AS aFec, " & _
            "PdvCta.PdvCta_Pos AS aPos, PdvCta.PdvCta_Cta AS aCta, PdvCta.PdvCta_Per AS aPer, " & _
            "PdvCta.PdvCta_Not AS aNot, PdvCta.PdvCta_Abr AS aAbr, PdvCta.PdvCta_Cla AS aCla, " & _
            "PdvCta.PdvCta_Cli AS aCli, PdvCta.PdvCta_Sub AS aSub, PdvCta.PdvCta_Iva AS aIva, " & _
            "PdvCta.PdvCta_Cre AS aCre, PdvCta.PdvCta_Cam AS aCam, PdvCta.PdvCta_Caj AS aCaj, " & _
            "PdvCta.PdvCta_Fol AS aFol, PdvCta.PdvCta_Loc AS aLoc, PdvCta.PdvCta_Hrc AS aHrc, " & _
            "PdvCta.PdvCta_Sta AS aStaCta, PdvEmp.PdvEmp_NomL AS aNomL, " & _
            "PdvEmp.PdvEmp_NomC AS aNomC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvCta.PdvCta_Env AS aEnv, " & _
            "PdvCta.PdvCta_NomCta AS aNomCta, '-' AS aMinEsp, PdvCta.PdvCta_NumImp AS aNumImp, " & _
            "PdvCta.PdvCta_TipVxt AS aTipVxt, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_FolTxt AS aFolTxt, " & _
            "PdvCta.PdvCta_Dia AS aDia, PdvCta.PdvCta_Pro AS aPro, PdvCta.PdvCta_91 AS a91, " & _
            "PdvCta.PdvCta_92 AS a92, PdvCta.PdvCta_93 AS a93, PdvCta.PdvCta_94 AS a94, " & _
            "PdvCta.PdvCta_95 AS a95, PdvCta.PdvCta_96 AS a96, PdvCta.PdvCta_97 AS a97, " & _
            "PdvCta.PdvCta_98 AS a98, PdvCta.PdvCta_99 AS a99, " & _
            "PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva AS aVtaTot, " & _
            "PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aVtaNet, " & _
            "PdvCta.PdvCta_91 + PdvCta.PdvCta_Cam AS aEfeNet, PdvCta.PdvCta_Tip AS aTip, " & _
            "PdvTpo.PdvTpo_Des AS aDesTip, PdvCta.PdvCta_Hom AS aHom, " & _
            "PdvCta.PdvCta_Per - PdvCta.PdvCta_Hom AS aMuj, PdvCta.PdvCta_Fwd AS aFwd, " & _
            "PdvCta.PdvCta_Nota AS aNota, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, " & _
            "PdvCta.PdvCta_NumPro AS aNumPro, PdvCta.PdvCta_SubCalc AS aSubCalc, " & _
            "PdvCta.PdvCta_IvaCalc AS aIvaCalc, PdvCta.PdvCta_StaWeb AS aStaWeb, " & _
            "PdvCta.PdvCta_FecImp AS aFecImp, PdvCta.PdvCta_TarCer AS aTarCer, " & _
            "PdvCta.PdvCta_SalCer AS aSalCer, PdvCta.PdvCta_PagCer AS aPagCer, " & _
            "PdvCta.PdvCta_TarPun AS aTarPun, PdvCta.PdvCta_SalPun AS aSalPun, " & _
            "PdvCta.PdvCta_StaMan AS aStaMan, '-' AS aHorTot FROM    PdvCta LEFT OUTER JOIN " & _
            "PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve LEFT OUTER JOIN PdvEmp ON " & _
            "PdvCta.PdvCta_Abr = PdvEmp.PdvEmp_Cve ORDER BY aFolTxt, aCta"
        ' Exhibe_Ctas runs the query above and replaces davCdx, so any view a caller held in
        ' davCdx before this call is no longer the one in use.
        Exhibe_Ctas()
        ' decTotHrs accumulates hours across rows and is reset here because it is a form field.
        decTotHrs = 0
        For intI = 0 To davCdx.Count - 1
            Try
                strFolTxt = davCdx(intI).Item("aFolTxt").Trim
            Catch ex As Exception
                strFolTxt = ""
            End Try
            ' Cancelled folios keep their row but their aVtaTot is zeroed in the view, so they
            ' still count toward the average time below.
            If strFolTxt = "Cancel" Then
                davCdx(intI).Item("aVtaTot") = 0
            End If
            Try
                strHor1 = davCdx(intI).Item("aHor").Trim
            Catch ex As Exception
                strHor1 = ""
            End Try
            Try
                strHor2 = davCdx(intI).Item("aHrc").Trim
            Catch ex As Exception
                strHor2 = ""
            End Try
            strHrsTra = ""
            Try
                ' A duration is computed only when both aHor and aHrc are present; otherwise
                ' aHorTot is written as an empty string.
                If strHor1 <> "" AndAlso strHor2 <> "" Then
                    ' Times are read as HH:mm, with characters 1-2 as hours and 4-5 as minutes;
                    ' example: "22:30" becomes 22.5 and "01:15" becomes 1.25.
                    decHor1 = CDec(Mid(strHor1, 1, 2)) + (CDec(Mid(strHor1, 4, 2)) / 60)
                    decHor2 = CDec(Mid(strHor2, 1, 2)) + (CDec(Mid(strHor2, 4, 2)) / 60)
                    ' A start later than the end is taken as crossing midnight; example: 22.5 to
                    ' 1.25 gives (24 - 22.5) + 1.25 = 2.75 hours.
                    If decHor1 > decHor2 Then
                        decHrsTra = (24 - decHor1) + decHor2
                    Else
                        decHrsTra = decHor2 - decHor1
                    End If
                    decTotHrs += decHrsTra
                    decHtr = Int(decHrsTra)
                    ' The fractional hour is turned into minutes, with 0.005 added before
                    ' truncation; example: 2.75 gives 0.75 * 60 = 45 minutes, so the row shows
                    ' "02:45".
                    decMtr = Int(((decHrsTra - Int(decHrsTra)) * 60) + 0.005)
                    ' Hours and minutes are left-padded to two digits, so 2 and 45 become "02" and
                    ' "45".
                    strHtr = StrDup(2 - Len(decHtr.ToString), "0") & decHtr.ToString
                    strMtr = StrDup(2 - Len(decMtr.ToString), "0") & decMtr.ToString
                    strHrsTra = strHtr & ":" & strMtr
                End If
            Catch ex As Exception
            End Try
            davCdx(intI).Item("aHorTot") = strHrsTra
        Next intI
        Try
            ' The divisor is every row in the view, including rows without both times, which added
            ' nothing to decTotHrs; example: durations 2.75 and 1.25 plus one row without times
            ' give 4 / 3 = 1.333 hours.
            decTiePrm = decTotHrs / davCdx.Count
        Catch ex As Exception
            decTiePrm = 0.0
        End Try
        Try
            ' The average is formatted the same way as each row; example: 1.333 hours becomes
            ' "01:20" in mTiePrm, and any failure leaves mTiePrm empty.
            decHtr = Int(decTiePrm)
            decMtr = Int(((decTiePrm - Int(decTiePrm)) * 60) + 0.005)
            strHtr = StrDup(2 - Len(decHtr.ToString), "0") & decHtr.ToString
            strMtr = StrDup(2 - Len(decMtr.ToString), "0") & decMtr.ToString
            mTiePrm = strHtr & ":" & strMtr
        Catch ex As Exception
            mTiePrm = ""
        End Try
    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    ''' <summary>
    ''' Same pattern as Leer_Plu for PdvSku, reading only the description. Uses cnnBDPlu, which the
    ''' caller must have opened.
    ''' </summary>
    Private Sub Leer_Sku()

        Try
            ' strDes and bolExiste are cleared first, so a missing SKU leaves an empty
            ' description, which Cargar_GridSku then writes into aDes.
            strDes = ""
            bolExiste = False
            ' strCve is the key, so it must be set before the call; only the first matching row is
            ' read.
            strPlu = "SELECT * FROM PdvSku WHERE PdvSku_Cve = " & _
                     PreparaStr(strCve)
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            darPlu = cmdPlu.ExecuteReader
            If darPlu.HasRows Then
                If darPlu.Read() Then
                    Try
                        strDes = darPlu.GetString(1).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception

        Finally
            ' Only the command, adapter and reader are released; cnnBDPlu stays open for the next
            ' lookup in the caller's loop.
            cmdPlu.Dispose()
            dapPlu.Dispose()
            If Not darPlu Is Nothing Then darPlu.Close()

        End Try

    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    ''' <summary>
    ''' Uses its own connection field, cnnBDPos, and opens and disposes it on every call.
    ''' </summary>
    Private Sub Leer_Pos()

        Try
            ' The name and flag are cleared first so a missing terminal leaves mNomPos empty and
            ' bolExiste False.
            mNomPos = ""
            bolExiste = False
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            ' mNumPos is set by the caller; only the first matching row is read.
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " & _
                     PreparaStr(mNumPos)
            cmdPos = New SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            darPos = cmdPos.ExecuteReader
            If darPos.HasRows Then
                If darPos.Read() Then
                    Try
                        mNomPos = darPos.GetString(1).Trim
                    Catch ex As Exception
                        mNomPos = ""
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception

        Finally
            If Not cmdPos Is Nothing Then cmdPos.Dispose()
            dapPos.Dispose()
            If Not darPos Is Nothing Then darPos.Close()
            cnnBDPos.Close()
            cnnBDPos.Dispose()

        End Try

    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    ''' <summary>
    ''' Looks up strCve in PdvPlu on cnnBDPlu, which the caller must have opened; this method never
    ''' opens or closes it. bolExiste is True only when a row was read. Any error leaves it False.
    ''' </summary>
    Private Sub Leer_Plu()

        Try
            ' Only strDes and bolExiste are cleared at entry; strDesC and strVecPlu are assigned
            ' only when a row is read.
            strDes = ""
            bolExiste = False
            ' The key is strCve, which the caller sets for the current grid row before calling.
            strPlu = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = " & _
                     PreparaStr(strCve)
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            darPlu = cmdPlu.ExecuteReader
            If darPlu.HasRows Then
                If darPlu.Read() Then
                    Try
                        strDes = darPlu.GetString(1).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    Try
                        ' Column 2 is the text Cargar_Grid writes into aDes and aNomL when one of
                        ' its flag tests matches.
                        strDesC = darPlu.GetString(2).Trim
                    Catch ex As Exception
                        strDesC = ""
                    End Try
                    Try
                        strVecPlu = darPlu.GetString(14).Trim
                    Catch ex As Exception
                        ' When column 14 is NULL or not a string, strVecPlu becomes 200 "0"
                        ' characters, so Cargar_Grid's Mid tests at positions 22 to 102 read "0".
                        strVecPlu = StrDup(200, "0")
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception

        Finally
            ' The connection is left open because the caller's loop runs one lookup per row on it.
            cmdPlu.Dispose()
            dapPlu.Dispose()
            If Not darPlu Is Nothing Then darPlu.Close()

        End Try

    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    Private Sub Leer_PagDls()

        ' Loads the vwPag rows for PLU 91102 into tabPagD and exposes them as davPagD; errors are
        ' swallowed with no message.
        Try
            ' The DataSet is cleared first so a repeated Fill does not append to the previous
            ' rows.
            dasPagD.Clear()

            cnnBDPagD.ConnectionString = modstrcnnBDPdv
            cnnBDPagD.Open()

            ' mOpc 2 limits the rows to the cashier in mCaj; any other value returns the rows for
            ' every cashier.
            Select Case mOpc
                Case 2
                    strPagD = "SELECT * FROM vwPag WHERE aPlu = " & _
                    PreparaStr("91102") & " AND " & _
                    "aCaj = " & PreparaStr(mCaj)
                Case Else
                    strPagD = "SELECT * FROM vwPag WHERE aPlu = " & _
                    PreparaStr("91102")

            End Select

            dapPagD.SelectCommand = New SqlCommand(strPagD, cnnBDPagD)
            dapPagD.Fill(dasPagD, "tabPagD")
            davPagD = dasPagD.Tables("tabPagD").DefaultView
            If dasPagD IsNot Nothing Then

            End If

        Catch ex As Exception
        Finally
            dapPagD.Dispose()
            cnnBDPagD.Close()
            cnnBDPagD.Dispose()

        End Try

    End Sub

    ' From its twin in frmPos_ReportesPos.Reports01To06.vb.
    Private Sub Leer_ForPag()
        ' Loads strForPag into tabForPag on cnnBDForPag and exposes it as davForPag; the caller
        ' sets strForPag first.
        Try

            ' Clearing first keeps Fill from appending to the rows of the previous call.
            dasForPag.Clear()
            cnnBDForPag.ConnectionString = modstrcnnBDPdv
            cnnBDForPag.Open()
            dapForPag.SelectCommand = New SqlCommand(strForPag, cnnBDForPag)
            dapForPag.Fill(dasForPag, "tabForPag")
            davForPag = dasForPag.Tables("tabForPag").DefaultView
            If dasForPag Is Nothing Then
                ' si esta vacia la tabla 
            End If
        Catch ex As Exception
            ' A failure shows the message and leaves davForPag pointing at the cleared table.
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString)

        Finally
            dapForPag.Dispose()
            cnnBDForPag.Close()
            cnnBDForPag.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReportesPos.CashMovesAndTenders.vb.
    Private Sub Leer_Ese()
        ' Loads strEse into tabEse and exposes it as davEse; Calcular_DecESe later replaces davEse
        ' with modDataView5, so the two do not coexist.
        Try
            ' The DataSet is cleared first so repeated calls do not stack rows in tabEse.
            dasEse.Clear()
            cnnBDEse.ConnectionString = modstrcnnBDPdv
            cnnBDEse.Open()
            dapEse.SelectCommand = New SqlCommand(strEse, cnnBDEse)
            dapEse.Fill(dasEse, "tabEse")
            davEse = dasEse.Tables("tabEse").DefaultView
            If Not dasEse Is Nothing Then
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapEse.Dispose()
            cnnBDEse.Close()
            cnnBDEse.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReportesPos.GridHelpers.vb.
    Private Sub Exhibe_Cms()
        ' Runs strCms on its own connection into datCms and davCms, with the same pattern and
        ' error message as Exhibe_Ctas.
        Try
            cnnBDCms.ConnectionString = modstrcnnBDPdv
            cnnBDCms.Open()
            dapCms.SelectCommand = New SqlClient.SqlCommand(strCms, cnnBDCms)
            dasCms = New DataSet
            dapCms.Fill(dasCms, "tabCms")
            datCms = dasCms.Tables("tabCms")
            If Not dasCms Is Nothing Then
                davCms = New DataView
                davCms = dasCms.Tables("tabCms").DefaultView
            End If
        Catch ExcepError As Exception
            MessageBox.Show(ExcepError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCms.Dispose()
            dasCms.Dispose()
            cnnBDCms.Close()
            cnnBDCms.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReportesPos.SalesAnalysis.vb.
    Private Sub Exhibe_Cla()
        ' Runs strCla on cnnBDCla into datCla and davCla, with the same pattern as Exhibe_Ctas; a
        ' failed query keeps the previous davCla.
        Try
            cnnBDCla.ConnectionString = modstrcnnBDPdv
            cnnBDCla.Open()
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDCla)
            dasCla = New DataSet
            dapCla.Fill(dasCla, "tabCla")
            datCla = dasCla.Tables("tabCla")
            If dasCla IsNot Nothing Then
                davCla = New DataView
                davCla = dasCla.Tables("tabCla").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCla.Dispose()
            dasCla.Dispose()
            cnnBDCla.Close()
            cnnBDCla.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReportesPos.GridHelpers.vb.
    Private Sub Cargar_GridSku()
        ' SKU grid pass: for each row it looks up the SKU description, optionally prefixes the
        ' code, writes aDes, and computes aPor against the SKU grand total.
        If davCdx.Count > 0 Then
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' Calcular_TotalesSku uses a different filter from Calcular_Totales (voided lines and
            ' rows without aSku only), so these percentages add up over SKU lines only.
            Calcular_TotalesSku()
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows.Item(intI)
                    Try
                        Try
                            strCve = dr1("aCve").Trim
                        Catch ExcepError As Exception
                            strCve = ""
                        End Try
                        ' Leer_Sku resets strDes before its lookup, so a code not found in PdvSku
                        ' writes an empty description, or the bare code when the prefix flag is
                        ' on.
                        Leer_Sku()
                        ' When character 90 of mVecPos is "1", the code is put in front of the
                        ' description; example: code "1020" with description "Tea" gives "1020
                        ' Tea".
                        If Mid(mVecPos, 90, 1) = "1" AndAlso strCve <> "" Then
                            strDes = strCve + " " + strDes
                        End If
                        dr1("aDes") = strDes
                        Try
                            decTot = dr1("aSub")
                        Catch ExcepError As Exception
                            decTot = 0
                        End Try
                        ' Worked example: aSub 60 with decTotVta 240 gives aPor 25; a zero total
                        ' writes 0.
                        If decTotVta <> 0 Then
                            dr1("aPor") = (decTot / decTotVta) * 100
                        Else
                            dr1("aPor") = 0
                        End If
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    Private Sub Cargar_GridHora()

        ' Hourly breakdown: row intI of tabCdx gets the totals of lines whose aHor starts with
        ' hour intI, so strCdx must return one row per hour starting at 00.
        If davCdx.Count > 0 Then

            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()

            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            Calcular_Totales()

            For intI = 0 To davCdx.Count - 1
                ' The row index is padded to two digits to match SUBSTRING(aHor, 1, 2); example:
                ' intI 7 gives "07".
                strHor = StrDup(2 - Len(intI.ToString), "0") & intI.ToString
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                Catch ex As Exception

                End Try

                ' Quantity uses the same exclusions as Calcular_Totales and counts only lines
                ' whose aVecPlu character 47 is "0".
                strSum = "SELECT SUM(aCan), SUBSTRING(aVecPlu, 47, 1) " & _
                         "FROM vwCdx " & _
                         "WHERE SUBSTRING(aHor, 1, 2) = " & PreparaStr(strHor) & " AND " & _
                         "(NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                         "(NOT aFwdCdx = " & PreparaStr("f") & ") " & _
                         "GROUP BY SUBSTRING(aVecPlu, 47, 1) " & _
                         "HAVING (SUBSTRING(aVecPlu, 47, 1) = '0')"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    ' An hour with no matching group gives no value or DBNull, and decTot becomes
                    ' 0 through the assignment or the catch.
                    decTot = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decTot = 0
                End Try
                dr1("aCan") = decTot

                ' The subtotal query has no character-47 group, so it sums aSub over every
                ' non-excluded line of that hour.
                strSum = "SELECT SUM(aSub) " & _
                         "FROM vwCdx " & _
                         "WHERE SUBSTRING(aHor, 1, 2) = " & PreparaStr(strHor) & " AND " & _
                         "(NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                         "(NOT aFwdCdx = " & PreparaStr("f") & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTot = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decTot = 0
                End Try
                dr1("aSub") = decTot

                ' Worked example: an hour with subtotal 200 against decTotVta 800 gets aPor 25; an
                ' hour with no sales writes 0.
                If decTot <> 0 Then
                    dr1("aPor") = (decTot / decTotVta) * 100
                Else
                    dr1("aPor") = 0
                End If

            Next

            cnnBDSum.Close()
            cnnBDSum.Dispose()

            cnnBDPlu.Close()
            cnnBDPlu.Dispose()

        End If


    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    ''' <summary>
    ''' SKU totals drop voided lines and lines without an aSku. The PLU-prefix exclusions used
    ''' elsewhere are not applied. Expects cnnBDSum to be open.
    ''' </summary>
    Private Sub Calcular_TotalesSku()

        ' Quantity total for the SKU grid: only lines with an aSku and not voided; the result is
        ' not used for aPor, which uses decTotVta below.
        strSum = "SELECT SUM(aCan) " & _
                 "FROM vwCdx " & _
                 "WHERE NOT aVod = " & PreparaStr("V") & " AND NOT aSku IS  NULL"

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' A SUM over no rows returns DBNull, the assignment fails and the catch sets 0.
            decTotCan = cmdSum.ExecuteScalar

        Catch ex As Exception
            decTotCan = 0
        End Try

        strSum = "SELECT SUM(aSub) " & _
                 "FROM vwCdx " & _
                 "WHERE NOT aVod = " & PreparaStr("V") & " AND NOT aSku IS  NULL"

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' decTotVta becomes the denominator of aPor in Cargar_GridSku.
            decTotVta = cmdSum.ExecuteScalar

        Catch ex As Exception
            decTotVta = 0
        End Try

    End Sub

    ' From its twin in frmPos_ReportesPos.CashAuditAndStock.vb.
    Private Sub Calcular_DecPes()
        ' Totals the amount and quantity of whatever view the caller placed in modDataView, into
        ' decDecPes and intCanMn; both are reset because they are form fields.
        decDecPes = 0
        intCanMn = 0
        ' davPes is pointed at modDataView, not copied, so it sees the same rows and any RowFilter
        ' already set on that view.
        davPes = modDataView
        For intI = 0 To davPes.Count - 1
            Try
                ' A DBNull or missing aImp counts as 0, as does aCan below, so a bad row does not
                ' stop the sum.
                decDec = davPes.Item(intI).Item("aImp")
            Catch ex As Exception
                decDec = 0
            End Try
            Try
                intCan = davPes.Item(intI).Item("aCan")
            Catch ex As Exception
                intCan = 0
            End Try
            ' Worked example: rows with aImp 100 and 50 and aCan 2 and 1 give decDecPes 150 and
            ' intCanMn 3.
            decDecPes = decDecPes + decDec
            intCanMn = intCanMn + intCan
        Next
    End Sub

    ' From its twin in frmPos_ReportesPos.CashAuditAndStock.vb.
    Private Sub Calcular_DecESe()
        ' Same summing pattern over modDataView5 into decDecEse and intCanEs; both are reset at
        ' entry.
        decDecEse = 0
        intCanEs = 0
        ' davEse is the field Leer_Ese fills, so after this call it points at modDataView5 instead
        ' of tabEse.
        davEse = modDataView5
        For intI = 0 To davEse.Count - 1
            Try
                decDec = davEse.Item(intI).Item("aImp")
            Catch ex As Exception
                decDec = 0
            End Try
            Try
                intCan = davEse.Item(intI).Item("aCan")
            Catch ex As Exception
                intCan = 0
            End Try
            ' Each row's aImp adds to the amount and its aCan to the count; rows whose values
            ' cannot be read add 0.
            decDecEse = decDecEse + decDec
            intCanEs = intCanEs + intCan
        Next
    End Sub

    ' From its twin in frmPos_ReportesPos.CashAuditAndStock.vb.
    Private Sub Calcular_DecDoc()
        ' Same summing pattern over modDataView3 into decDecDoc and intCanDoc, both reset at
        ' entry.
        decDecDoc = 0
        intCanDoc = 0
        davDoc = modDataView3
        For intI = 0 To davDoc.Count - 1
            Try
                decDec = davDoc.Item(intI).Item("aImp")
            Catch ex As Exception
                decDec = 0
            End Try
            Try
                intCan = davDoc.Item(intI).Item("aCan")
            Catch ex As Exception
                intCan = 0
            End Try
            ' A row whose aImp or aCan cannot be read adds 0 to that total.
            decDecDoc = decDecDoc + decDec
            intCanDoc = intCanDoc + intCan
        Next
    End Sub

    ' From its twin in frmPos_ReportesPos.CashAuditAndStock.vb.
    Private Sub Calcular_DecDls()
        ' Same summing pattern over modDataView2 into decDecDls and intCanDl, both reset at entry.
        decDecDls = 0
        intCanDl = 0
        davDls = modDataView2
        For intI = 0 To davDls.Count - 1
            Try
                decDec = davDls.Item(intI).Item("aImp")
            Catch ex As Exception
                decDec = 0
            End Try
            Try
                intCan = davDls.Item(intI).Item("aCan")
            Catch ex As Exception
                intCan = 0
            End Try
            ' A row whose aImp or aCan cannot be read adds 0 to that total.
            decDecDls = decDecDls + decDec
            intCanDl = intCanDl + intCan
        Next
    End Sub

    ' From its twin in frmPos_ReportesPos.CashAuditAndStock.vb.
    Private Sub Calcular_Cobrado()
        'Pesos ===============================================
        Calcular_CobPes()
        'Dolares =============================================
        Calcular_CobDls()
        'Documentos ==========================================
        Calcular_CobDoc()
    End Sub

    ' From its twin in frmPos_ReportesPos.CashAuditAndStock.vb.
    ''' <summary>
    ''' Uses cnnBDSum without opening it, so the caller must have it open.
    ''' </summary>
    Private Sub Calcular_CobPes()
        ' Sums the aImp of vwPag rows for PLU 91101 for the cashier in mCaj.
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE aPlu = " & PreparaStr("91101") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim mResp As Object
            mResp = cmdSum.ExecuteScalar
            ' SUM over no rows returns DBNull, which is tested here rather than left to the catch;
            ' both paths give 0.
            If IsDBNull(mResp) Then
                decCobPes = 0
            Else
                decCobPes = mResp
            End If
        Catch ex As Exception
            decCobPes = 0
        End Try
        ' aPro and aCam come from vwCta for the same cashier, with no aStaAbi filter, unlike
        ' Calcular_Pagos.
        strSum = "SELECT SUM(aPro) FROM vwCta WHERE aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim mResp As Object
            mResp = cmdSum.ExecuteScalar
            If IsDBNull(mResp) Then
                decPro = 0
            Else
                decPro = mResp
            End If
        Catch ex As Exception
            decPro = 0
        End Try
        strSum = "SELECT SUM(aCam) FROM vwCta WHERE aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim mResp As Object
            mResp = cmdSum.ExecuteScalar
            If IsDBNull(mResp) Then
                decCam = 0
            Else
                decCam = mResp
            End If
        Catch ex As Exception
            decCam = 0
        End Try
        ' Worked example: 1000 in payments, 50 in aCam and 30 in aPro give decCobPes 1000 + 50 -
        ' 30 = 1020.
        decCobPes = decCobPes + decCam - decPro
    End Sub

    ' From its twin in frmPos_ReportesPos.CashAuditAndStock.vb.
    ''' <summary>
    ''' Adds each document group to decCobDoc, so it is reset here first and the groups can run in
    ''' any order.
    ''' </summary>
    Private Sub Calcular_CobDoc()
        decCobDoc = 0
        'Créditos ============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE aPlu = " & PreparaStr("91103") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        ' Calcular_decCobDoX executes the command in cmdSum, so cmdSum must be assigned just
        ' before each call.
        Calcular_decCobDoX()
        'Vales ===============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("92") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Canjes ==============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("93") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Cartas ==============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Boucher =============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("95") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Tarjetas de Reposición ==============================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("96") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Tarjetas de Reposición ==============================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("98") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
    End Sub

    ' From its twin in frmPos_ReportesPos.CashAuditAndStock.vb.
    Private Sub Calcular_CobDls()
        ' Sums aImp of vwPag rows for PLU 91102 for the cashier in mCaj; DBNull or a failure gives
        ' 0.
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE aPlu = " & PreparaStr("91102") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim mResp As Object
            mResp = cmdSum.ExecuteScalar
            If IsDBNull(mResp) Then
                decCobDls = 0
            Else
                decCobDls = mResp
            End If
        Catch ex As Exception
            decCobDls = 0
        End Try
        ' The amount is divided by mdecTc, so it must be set before this call; example: 200 with
        ' mdecTc 20 gives decCobDls 10.
        decCobDls = decCobDls / mdecTc
    End Sub


    ' From its twin in frmPos_ReportesPos.GridHelpers.vb.
    Private Sub Calcular_CanPromotor()
        ' Counts accounts with aStaAbi "1" whose aNumPro equals strCve; the code goes in as a
        ' parameter rather than through PreparaStr.
        strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aNumPro = @aNumPro AND aStaAbi = " & PreparaStr("1")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@aNumPro", strCve)
        Try
            ' COUNT never returns NULL, so decTotCan is 0 only for no matching account or a
            ' failure; Cargar_GridPromotor writes it into aCan.
            decTotCan = cmdSum.ExecuteScalar
        Catch ExcepError As Exception
            decTotCan = 0
        End Try
    End Sub

    ' From its twin in frmPos_ReportesPos.GridHelpers.vb.
    Private Sub Calcular_TotalPromotores()
        ' mtipRep 14 sums vwPro rows whose aVecEmp character 84 is "0", and 15 those where it is
        ' "1"; the result becomes the denominator for the promoter percentages.
        Select Case mtipRep
            Case 14
                strSum = "SELECT SUM(aSub) FROM vwPro WHERE SUBSTRING(aVecEmp, 84, 1) = " & PreparaStr("0")
            Case 15
                strSum = "SELECT SUM(aSub) FROM vwPro WHERE SUBSTRING(aVecEmp, 84, 1) = " & PreparaStr("1")
        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            ' A SUM over no rows returns DBNull, which falls to the catch and leaves decTotVta 0,
            ' so every aPor then becomes 0.
            decTotVta = cmdSum.ExecuteScalar
        Catch ExcepError As Exception
            decTotVta = 0
        End Try
    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    ''' <summary>
    ''' Grand totals behind the percentage columns. They use the same exclusions as the per-row
    ''' queries: voided lines, the four PLU prefixes and aFwdCdx 'f'. Quantity again counts only the
    ''' '0' group of aVecPlu character 47. Expects cnnBDSum to be open already.
    ''' </summary>
    Private Sub Calcular_Totales()

        strSum = "SELECT SUM(aCan), SUBSTRING(aVecPlu, 47, 1) " & _
                 "FROM vwCdx " & _
                 "WHERE (NOT (aVod = 'V')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                 "(NOT aFwdCdx = " & PreparaStr("f") & ") " & _
                 "GROUP BY SUBSTRING(aVecPlu, 47, 1) " & _
                 "HAVING (SUBSTRING(aVecPlu, 47, 1) = '0')"

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' The HAVING keeps at most the single "0" group, and ExecuteScalar returns its first
            ' column, the summed quantity; with no such group decTotCan ends up 0.
            decTotCan = cmdSum.ExecuteScalar

        Catch ex As Exception
            decTotCan = 0
        End Try

        strSum = "SELECT SUM(aSub) " & _
                 "FROM vwCdx " & _
                 "WHERE (NOT (aVod = 'V')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                 "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                 "(NOT aFwdCdx = " & PreparaStr("f") & ")"

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' decTotVta is the denominator every Cargar_Grid variant that calls this method uses
            ' for aPor.
            decTotVta = cmdSum.ExecuteScalar

        Catch ex As Exception
            decTotVta = 0
        End Try

    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    ''' <summary>
    ''' Totals for one selection. mSta 1 filters by cashier (aAbr = mCaj), 2 by terminal (aPos =
    ''' mNumPos), 3 by location (aLoc = mNumLoc). Any other value leaves decTotCan and decTotVta as
    ''' they were. Quantity has no GROUP BY here, so it is not limited by aVecPlu character 47.
    ''' Expects cnnBDSum to be open.
    ''' </summary>
    Private Sub Calcular_TotalesSel()

        Select Case mSta
            Case 1
                ' Unlike Calcular_Totales, this filter has no aFwdCdx test; NOT binds tighter than
                ' AND, so the last clause is the 8898 exclusion together with aAbr = mCaj.
                strSum = "SELECT SUM(aCan) " & _
                         "FROM vwCdx " & _
                         "WHERE (NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898') AND " & _
                         "aAbr = " & PreparaStr(mCaj) & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    ' SUM over no rows returns DBNull, so the catch sets 0.
                    decTotCan = cmdSum.ExecuteScalar

                Catch ex As Exception
                    decTotCan = 0
                End Try

                strSum = "SELECT SUM(aSub) " & _
                         "FROM vwCdx " & _
                         "WHERE (NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898') AND " & _
                         "aAbr = " & PreparaStr(mCaj) & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTotVta = cmdSum.ExecuteScalar

                Catch ex As Exception
                    decTotVta = 0
                End Try

            Case 2
                ' Terminal selection: the same exclusions, with the last clause combining the 8898
                ' exclusion and aPos = mNumPos.
                strSum = "SELECT SUM(aCan) " & _
                         "FROM vwCdx " & _
                         "WHERE (NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898') AND " & _
                         "aPos = " & PreparaStr(mNumPos) & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTotCan = cmdSum.ExecuteScalar

                Catch ex As Exception
                    decTotCan = 0
                End Try

                strSum = "SELECT SUM(aSub) " & _
                         "FROM vwCdx " & _
                         "WHERE (NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898') AND " & _
                         "aPos = " & PreparaStr(mNumPos) & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTotVta = cmdSum.ExecuteScalar

                Catch ex As Exception
                    decTotVta = 0
                End Try

            Case 3
                ' Location selection: the same exclusions, with the last clause combining the 8898
                ' exclusion and aLoc = mNumLoc.
                strSum = "SELECT SUM(aCan) " & _
                         "FROM vwCdx " & _
                         "WHERE (NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898') AND " & _
                         "aLoc = " & PreparaStr(mNumLoc) & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTotCan = cmdSum.ExecuteScalar

                Catch ex As Exception
                    decTotCan = 0
                End Try

                strSum = "SELECT SUM(aSub) " & _
                         "FROM vwCdx " & _
                         "WHERE (NOT (aVod = 'V')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                         "(NOT (SUBSTRING(aPlu, 1, 4) = '8898') AND " & _
                         "aLoc = " & PreparaStr(mNumLoc) & ")"

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTotVta = cmdSum.ExecuteScalar

                Catch ex As Exception
                    decTotVta = 0
                End Try

        End Select

    End Sub

    ' From its twin in frmPos_ReportesPos.CashAuditAndStock.vb.
    ''' <summary>
    ''' A group with no payments returns DBNull, the assignment to Decimal fails and the group adds
    ''' 0.
    ''' </summary>
    Private Sub Calcular_decCobDoX()
        Try
            ' Runs whatever command cmdSum holds, so the caller must assign it just before this
            ' call.
            decCobDocX = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCobDocX = 0
        End Try
        ' The group's amount is added to the running decCobDoc; example: groups of 300, 0 and 120
        ' leave 420.
        decCobDoc = decCobDoc + decCobDocX
    End Sub


    ' From its twin in frmPos_ReportesPos.Reports20To22.vb.
    ''' <summary>
    ''' For each summary row, detail rows for that aAbr are re-queried. Only rows that
    ''' Asignar_ComisionHorario marks in commission hours are summed.
    ''' </summary>
    Private Sub Cargar_Comision()
        For intI = 0 To davCdx.Count - 1
            Try
                ' A missing aAbr becomes an empty code, whose detail query then normally returns
                ' no rows, so the waiter's aCms becomes 0.
                strAbr = davCdx(intI)("aAbr")
            Catch ex As Exception
                strAbr = ""
            End Try
            ' The flag at position 23 of mVecPdv adds aStaCort = "0" to the detail filter, the
            ' same flag that adds aStaCort to Rep_23's query.
            If Mid(mVecPdv, 23, 1) = "1" Then
                strCdx2 = "SELECT aAbr, aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx, aHor FROM vwCdx WHERE aAbr = " & PreparaStr(strAbr) & " AND aStaCms = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND aStaCort = " & PreparaStr("0") & " AND NOT aFwdCdx = " & PreparaStr("f")
            Else
                strCdx2 = "SELECT aAbr, aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx, aHor FROM vwCdx WHERE aAbr = " & PreparaStr(strAbr) & " AND aStaCms = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND NOT aFwdCdx = " & PreparaStr("f")
            End If
            ' The detail rows go into davCdx2 through Exhibe_Ctas2, so davCdx, the summary view
            ' this loop is walking, is not replaced.
            Exhibe_Ctas2()
            ' decImp is reset for each waiter because it accumulates over that waiter's detail
            ' rows.
            decImp = 0
            For intJ = 0 To davCdx2.Count - 1
                Try
                    strHor = davCdx2(intJ)("aHor")
                Catch ex As Exception
                    strHor = ""
                End Try

                ' Asignar_ComisionHorario reads strHor and sets bolStaHor, so strHor must be set
                ' for the current detail row first.
                Asignar_ComisionHorario()
                If bolStaHor Then
                    ' When the flag at position 31 of mVecPdv is "1", the bonus column aBon (aCan
                    ' * aPre9) is summed as the amount; otherwise aSub is summed and turned into a
                    ' percentage below.
                    If Mid(mVecPdv, 31, 1) = "1" Then
                        Try
                            decImp = decImp + davCdx2(intJ)("aBon")
                        Catch ex As Exception

                        End Try
                    Else
                        Try
                            decImp = decImp + davCdx2(intJ)("aSub")
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Next intJ

            If Mid(mVecPdv, 31, 1) <> "1" Then
                ' Worked example: 2000 in eligible aSub with mdecCmsGrl 5 gives a commission of
                ' (2000 * 5) / 100 = 100.
                decImp = (decImp * mdecCmsGrl) / 100
            End If
            ' The result is written into the summary row of davCdx, so the report shows each
            ' waiter's commission next to the queried totals.
            davCdx(intI)("aCms") = decImp
        Next intI
    End Sub

    ''' <summary>
    ''' Whether the line's hour strHor (HH:mm) earns commission: inside the operating hours mHor1 to
    ''' mHor2 of the parameters (all hours when they are not set). The answer is in bolStaHor.
    ''' </summary>
    Private Sub Asignar_ComisionHorario()
        ' If(strHor, "") turns Nothing into an empty string; the first five characters give
        ' "HH:mm", which compares correctly as text because the format is fixed-width and
        ' zero-padded.
        Dim strH As String = Strings.Left(If(strHor, "").Trim, 5)
        ' If either limit is shorter than five characters, or the line has no hour, the line
        ' counts as eligible.
        If Len(If(mHor1, "").Trim) < 5 OrElse Len(If(mHor2, "").Trim) < 5 OrElse strH = "" Then
            bolStaHor = True
        ElseIf mHor1.Trim <= mHor2.Trim Then
            bolStaHor = (strH >= mHor1.Trim AndAlso strH <= mHor2.Trim)
        Else
            ' Otherwise the window crosses midnight; example: 22:00 to 02:00 accepts "23:15" and
            ' "01:00" and rejects "12:00".
            bolStaHor = (strH >= mHor1.Trim OrElse strH <= mHor2.Trim)
        End If
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' Crear_Objetos runs before MyBase.OnLoad, so whatever it sets up on the form already
        ' exists when the Load event handlers run.
        Crear_Objetos(Me)
        MyBase.OnLoad(e)
    End Sub


    ' From its twin in frmPos_ReportesPos.Reports23To30.vb.
    Private Sub Rep_23()
        ' 23 Bonos: each waiter's bonus (quantity x PLU bonus aPre9) over the day, as Rep_21 lists
        ' commissions.
        Cursor.Current = Cursors.WaitCursor
        ' modRep and modDataView are set just before frmPdv_ImpReportes is created and shown.
        modRep = 29
        If Mid(mVecPdv, 23, 1) = "1" Then
            ' aVod, aFwd and, with the flag at position 23 of mVecPdv, aStaCort are in the GROUP
            ' BY so HAVING can filter on them; a waiter therefore gets one row per combination of
            ' those values that passes the filter.
            strCdx = "SELECT aAbr, aNomEmpL, aNomEmpC, SUM(aCan) AS aCan, SUM(aSub) AS aSub, SUM(aCan * aPre9) AS aBon, aStaCort, aVod, aFwd FROM vwCdx GROUP BY aAbr, aNomEmpL, aNomEmpC, aStaCort, aVod, aFwd HAVING aStaCort = " & PreparaStr("0") & " AND NOT aVod = " & PreparaStr("V") & " AND (NOT aFwd = " & PreparaStr("f") & ")"
        Else
            strCdx = "SELECT aAbr, aNomEmpL, aNomEmpC, SUM(aCan) AS aCan, SUM(aSub) AS aSub, SUM(aCan * aPre9) AS aBon, aVod, aFwd FROM vwCdx GROUP BY aAbr, aNomEmpL, aNomEmpC, aVod, aFwd HAVING NOT aVod = " & PreparaStr("V") & " AND (NOT aFwd = " & PreparaStr("f") & ")"
        End If
        ' Exhibe_Ctas runs strCdx; after a failed query davCdx is the previous view and receives
        ' the filter below.
        Exhibe_Ctas()
        Try
            ' Only waiters with a positive bonus are kept; the catch covers a view without an aBon
            ' column, leaving it unfiltered.
            davCdx.RowFilter = "aBon > 0"
        Catch ex As Exception
        End Try
        modDataView = davCdx
        Dim fImp As New frmPdv_ImpReportes
        fImp.ShowDialog()
        fImp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ' From its twin in frmPos_ReportesPos.Reports23To30.vb.
    Private Sub Rep_24()
        ' 24 Bonos por vendedor: one waiter's lines with their bonus, as Rep_22 lists commissions.
        Cursor.Current = Cursors.WaitCursor
        ' mCaj is cleared and mSta, mTipAut, mSelProRep and mSalir are set before the cashier
        ' dialog, which fills mCaj and mSalir.
        mCaj = ""
        mSta = 1
        mTipAut = "8"
        mSelProRep = 0
        mSalir = 0
        Dim fCaj As New frmPdv_AsignarCajero
        fCaj.ShowDialog()
        fCaj.Dispose()
        Cursor.Current = Cursors.Default
        ' An empty mCaj is tested before mSalir, so closing the dialog without a number shows the
        ' message instead of exiting quietly.
        If mCaj = "" Then
            mMsg1 = "Debe asignar un número de mesero "
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If
        If mSalir = 1 Then Exit Sub
        ' Leer_Caj checks the number against PdvEmp; bolExiste False means no employee row was
        ' read or the query failed.
        Leer_Caj()
        If Not bolExiste Then
            mMsg1 = "Número de mesero inválido."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            strCve = ""
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        modRep = 28
        ' Only lines with a positive aPre9 are listed, each with its bonus aCan * aPre9, excluding
        ' voided lines and aFwdCdx "f".
        strCdx = "SELECT aAbr, aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, aSub, aCan * aPre9 AS aBon, aPre9, aVod, aFwdCdx FROM vwCdx WHERE aAbr = " & PreparaStr(mCaj) & " AND aPre9 > " & PreparaStr(0) & " AND NOT aVod = " & PreparaStr("V") & " AND NOT aFwdCdx = " & PreparaStr("f")
        Exhibe_Ctas()
        modDataView = davCdx
        Dim fImp As New frmPdv_ImpReportes
        fImp.ShowDialog()
        fImp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ' From its twin in frmPos_ReportesPos.Reports23To30.vb.
    Private Sub Rep_25()
        ' 25 Cuentas abiertas: the accounts still open.
        Cursor.Current = Cursors.WaitCursor
        ' modRep is set before Exhibe_Ctas, and modDataView receives davCdx for the printing form
        ' shown below.
        modRep = 7
        ' Lists the vwCta rows whose aStaAbi is "0", ordered by aCta.
        strCdx = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("0") & " ORDER BY aCta"
        Exhibe_Ctas()
        modDataView = davCdx
        Dim fImp As New frmPdv_ImpReportes
        fImp.ShowDialog()
        fImp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ' From its twin in frmPos_ReportesPos.Reports23To30.vb.
    Private Sub Rep_26()
        ' 26 Ventas por Tipo: PLU sales by sale type (PdvCta_Tip, named in PdvTpo).
        Cursor.Current = Cursors.WaitCursor
        ' modRep is set for the printing form, and modDataView receives davCdx below.
        modRep = 53
        ' Queries the tables directly, not vwCdx: INNER JOIN PdvPlu drops lines whose PLU has no
        ' PdvPlu row, and LEFT JOIN PdvTpo keeps types with no name. The two-character prefix is
        ' compared as text, so "88", "90" and "95" are all excluded, while "12" is kept.
        strCdx = "SELECT PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCdx.PdvCdx_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aNomL, " &
                 "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub " &
                 "FROM PdvCdx INNER JOIN PdvCta ON PdvCdx.PdvCdx_Ptr = PdvCta.PdvCta_Con " &
                 "INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " &
                 "LEFT JOIN PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve " &
                 "WHERE NOT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88' AND NOT PdvCdx.PdvCdx_Vod = 'V' AND NOT PdvCdx.PdvCdx_Fwd = 'f' " &
                 "GROUP BY PdvCta.PdvCta_Tip, PdvTpo.PdvTpo_Des, PdvCdx.PdvCdx_Plu, PdvPlu.PdvPlu_NomL ORDER BY aTip, aPlu"
        Exhibe_Ctas()
        modDataView = davCdx
        Dim fImp As New frmPdv_ImpReportes
        fImp.ShowDialog()
        fImp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ' From its twin in frmPos_ReportesPos.Reports23To30.vb.
    Private Sub Rep_28()
        ' 28 Auditoría de Pagos: one cashier's payments (vwPag), asked with the card flag mbolTarj
        ' the button sets.
        Cursor.Current = Cursors.WaitCursor
        ' mCaj is cleared and mSta and mSalir are set before the dialog, which fills mCaj and
        ' mSalir.
        mCaj = ""
        mSta = 1
        mSalir = 0
        Dim fCaj As New frmPdv_AsignarCajero
        fCaj.ShowDialog()
        fCaj.Dispose()
        Cursor.Current = Cursors.Default
        ' Unlike Rep_24, an empty number or a cancelled dialog just returns, with no message and
        ' no Leer_Caj check.
        If mCaj = "" OrElse mSalir = 1 Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        modRep = 48
        ' Lists every vwPag row for the cashier, ordered by aPlu.
        strCdx = "SELECT * FROM vwPag WHERE aCaj = " & PreparaStr(mCaj) & " ORDER BY aPlu"
        Exhibe_Ctas()
        modDataView = davCdx
        Dim fImp As New frmPdv_ImpReportes
        fImp.ShowDialog()
        fImp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ' From its twin in frmPos_ReportesPos.Reports23To30.vb.
    Private Sub Rep_29()
        ' 29 Auditoría Impresión cuentas solicitadas > 1: accounts whose bill was printed more than once.
        Cursor.Current = Cursors.WaitCursor
        ' modRep is set before the query and modDataView receives davCdx for the printing form.
        modRep = 17
        ' aNumImp > 1 keeps accounts printed two or more times, ordered by aCta.
        strCdx = "SELECT * FROM vwCta WHERE aNumImp > " & PreparaStr(1) & " ORDER BY aCta"
        Exhibe_Ctas()
        modDataView = davCdx
        Dim fImp As New frmPdv_ImpReportes
        fImp.ShowDialog()
        fImp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

End Class
