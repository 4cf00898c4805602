' Gathers the totals for a point-of-sale payments report into fields of the form. It does this by
' running one scalar SQL query after another over the view vwCta, the view vwPag and the table
' PdvCta, all on the single connection cnnBDSum. Calcular_Pagos picks the rows for each query from
' intTip, int15 and intInd together with mCaj. It stores each sum or count in a form field instead
' of returning anything, so callers read those fields after the call. Each query falls back to 0
' when it throws, and bolPag is raised when certain payment sums are positive. The grand total and
' the per-account and per-person averages are derived at the end from the earlier results.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs every query in a fixed order. mdecPagos needs mdec91 through mdec99 and mdecPro already
    ''' set, and the averages need decSubVtax, decTotIvax, mCtas and mPers, so those queries must
    ''' come first. Most totals follow one pattern: a SUM into an mdec field, then a COUNT of rows
    ''' where the same column is non-zero into an int field. bolPag is only ever set to True in this
    ''' method, never back to False, so a True left from an earlier call stays True.
    ''' </summary>
    Private Sub Calcular_Pagos()
        ' The connection is opened once and shared by every command below. It must be closed on
        ' entry, because Open on an already open SqlConnection throws. A failure here is not
        ' caught, so it leaves the method before any field is set.
        cnnBDSum.ConnectionString = modstrcnnBDPdv : cnnBDSum.Open()

        ' Every vwCta query uses this scope choice. When intTip is 1, all rows with aStaAbi
        ' matching "1" are taken. When intTip is 0, those rows are narrowed to the till in mCaj,
        ' matched on aAbr when int15 is 0 and on aCaj when int15 is 1. For example, intTip 0,
        ' int15 1 and mCaj "3" sums only the rows whose aCaj matches "3".
        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        ' The sums for 91 and 92 leave out rows whose aFolTxt is EntEfe, Certif,
                        ' Antici, SalEfe or Cancel; the other payment columns don't. The first
                        ' four of those folio texts are totalled separately further down from
                        ' column a97. The sum here reads aEfeNet, while the matching count reads
                        ' a91.
                        strSum = "SELECT SUM(aEfeNet) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
                    Case 1
                        strSum = "SELECT SUM(aEfeNet) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aCaj = " & PreparaStr(mCaj) & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
                End Select
            Case 1
                strSum = "SELECT SUM(aEfeNet) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Certif' OR aFolTxt = 'Antici' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"
        End Select
        ' A new command is built for each query on the same open connection. ExecuteScalar returns
        ' only the first column of the first row, which is the single SUM or COUNT value.
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        ' Any exception, from the query itself or from assigning its result to the field, lands in
        ' the Catch and stores 0. A failed query therefore looks the same as a zero total. When no
        ' row matches, SUM yields NULL and reaches the field as DBNull.Value; if the field is
        ' numeric, that conversion throws and the Catch stores 0. The same pattern repeats for
        ' every query in this method.
        Try
            mdec91 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdec91 = 0
        End Try


        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
                        ' Counts only rows where a91 differs from 0. COUNT of a column also skips
                        ' NULLs, so int91 is the number of rows with a non-zero a91, not the
                        ' number of rows in scope.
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
        ' bolPag is raised as soon as any of the sums for 91, 92, 93, 94, 95, 96, 98 or 99 is
        ' positive. A zero or negative sum leaves it as it was. The a97-based totals never touch
        ' it.
        If mdec91 > 0 Then
            bolPag = True
        End If

        ' Column a92 gets the same sum, count and five-folio exclusion as 91, but here the sum
        ' reads a92 itself.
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

        ' From column 93 on, the sums and counts have no aFolTxt exclusion. Rows of every folio
        ' text in scope, Cancel included, add to these totals.
        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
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


        ' Same non-zero count as for 91 and 92, but over all folio texts, matching the sum above.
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
        ' The a94 sum is made positive before the bolPag test, so a94 is the only column whose
        ' negative total can raise the flag. A sum of -250 becomes 250 and sets bolPag, whereas
        ' -250 in a95 would not. The count in int94 is unaffected.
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

        ' Column a95 follows the same pattern as 93, with no sign change. A negative total here
        ' stays negative and enters mdecPagos as such.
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

        ' Column a96 follows the same pattern: a sum over all folio texts, a count of non-zero
        ' rows, and a positive sum raises bolPag.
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

        ' Column a97 is split by aFolTxt into four totals: EntEfe here into mdecEntEfe, then
        ' Antici, Certif and SalEfe, with the unsplit sum read last into mdec97. Each split sum
        ' keeps only rows of its own folio text. For example, a97 of 100 on an EntEfe row and 40
        ' on a SalEfe row give mdecEntEfe 100 and mdecSalEfe 40. mdec97 is then 140 plus whatever
        ' a97 holds on rows of other folio texts.
        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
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
                        ' The split counts test a97 for non-zero values within their own folio
                        ' text, so an EntEfe row with a97 of 0 is not counted.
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
        ' The count is kept twice, in intNumEntEfe and in mintEntEfe. The Antici and Certif counts
        ' below follow the same copy, and so does the SalEfe count.
        mintEntEfe = intNumEntEfe


        ' Antici rows are handled the same way: the sum goes to mdecAnticip, and the non-zero
        ' count is copied into mintAntici.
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


        ' Certif rows go to mdecVtaCer and mintVtaCer. These rows are excluded from the 91 and 92
        ' sums but not from the sums for 93 onward.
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


        ' SalEfe rows go to mdecSalEfe. Like the other split sums, it stays out of mdecPagos.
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


        ' Unlike the other split counts, the SalEfe count uses COUNT(aCta) with no non-zero test
        ' on a97. Every SalEfe row in scope counts, even one whose a97 is 0.
        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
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

        ' The unsplit a97 total is stored in mdec97, but it never enters mdecPagos and never
        ' raises bolPag. No count is taken for it.
        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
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

        ' Columns 98 and 99 follow the pattern of 93 to 96: no folio exclusion, a sum, a count of
        ' non-zero rows, and a positive sum raises bolPag.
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

        ' aPro is summed over the usual scope and then negated into mdecPro, so it reduces
        ' mdecPagos. For example, a SUM(aPro) of 150 gives an mdecPro of -150.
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
        mdecPro = -1 * (mdecPro)

        ' The aPro count tests aPro > 0 rather than a non-zero value. Rows with a negative aPro
        ' are left out of intNumPro, while their values still count in mdecPro.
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
                        ' These 929 totals read vwPag and select rows whose aPlu begins with
                        ' "929". They have no aStaAbi filter. When int15 is 1, the till is matched
                        ' on aOrd rather than aCaj.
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
        ' mdecPro929 is negated like mdecPro, but it is not part of mdecPagos below.
        mdecPro929 = -1 * (mdecPro929)

        ' The payment total adds the sums for 91 through 96, 98 and 99, plus the negated aPro;
        ' mdec97 and mdecPro929 stay out. For example, 500 in 91, 200 in 92, 100 in 93, 50 in 94
        ' and zero in the rest, with an aPro sum of 150, give 850 - 150 = 700.
        mdecPagos = CDec(mdec91 + mdec92 + mdec93 + mdec94 + mdec95 + mdec96 + mdec98 + mdec99 + mdecPro)
        ' mdecCob receives the same value, so both fields hold the payment total after the call.
        mdecCob = mdecPagos

        ' mdecEfeCob comes from vwPag rather than vwCta. It sums aImp over rows whose aPlu begins
        ' with "91", with the same five-folio exclusion as the 91 sum but no aStaAbi filter.
        Select Case intTip
            Case 0
                Select Case int15
                    Case 0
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

        ' aCam is summed over the usual scope, and intNumCam counts the rows where aCam is
        ' non-zero. Neither value feeds mdecPagos or bolPag.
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
        ' intInd, not intTip, scopes the last four queries. A value of 0 takes every row; 1
        ' narrows to mCaj, matched on PdvCta_Abr or aAbr. The PdvCta queries read the table
        ' directly and have no aStaAbi filter.
        Select Case intInd
            Case 0
                ' The subtotal and the tax query below both leave out Cancel rows. Neither
                ' one leaves out Certif rows.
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

        ' The tax total uses the same exclusion and scope as the subtotal above. This keeps the
        ' two summable into one figure for the averages.
        Select Case intInd
            Case 0
                strSum = "SELECT SUM(PdvCta_Iva) FROM PdvCta WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Antici'  OR PdvCta_FolTxt = 'Cancel')"
            Case 1
                strSum = "SELECT SUM(PdvCta_Iva) FROM PdvCta WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Antici'  OR PdvCta_FolTxt = 'Cancel') AND PdvCta_Abr = " & PreparaStr(mCaj)
        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            decTotIvax = cmdSum.ExecuteScalar
        Catch ex As Exception
            decTotIvax = 0
        End Try

        ' mCtas counts vwCta rows where aStaEsEfe matches "0" and aFwd does not match "f". It is
        ' the divisor for the per-account average. A row whose aFwd is NULL is also left out,
        ' because a comparison with NULL is never true.
        Select Case intInd
            Case 0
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


        ' mPers sums aPer over exactly the rows mCtas counts, so both averages are taken over the
        ' same set of rows.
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

        ' The zero checks keep the divisions below from raising on an empty scope. With no
        ' qualifying account or person, the averages are 0 rather than an error.
        If mCtas = 0 Then
            mPromCta = 0
        Else
            ' The per-account average divides the PdvCta subtotal plus tax by the account count
            ' from vwCta. For example, a subtotal of 1000, tax of 160 and 3 accounts give 1160 / 3
            ' = 386.666..., which rounds to 386.67.
            mPromCta = CDec(decSubVtax + decTotIvax) / CDec(mCtas)
            mPromCta = Math.Round(mPromCta, 2)
        End If

        If mPers = 0 Then
            mPromPer = 0
        Else
            ' The per-person average uses the same sum: 1160 across 8 people gives 145. Math.Round
            ' on a Decimal rounds a midpoint to the even neighbour, so 2.345 becomes 2.34.
            mPromPer = CDec(decSubVtax + decTotIvax) / CDec(mPers)
            mPromPer = Math.Round(mPromPer, 2)
        End If

        ' Close and Dispose release the shared connection once every query has run. The next call
        ' assigns the connection string again before opening it.
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub
End Class
