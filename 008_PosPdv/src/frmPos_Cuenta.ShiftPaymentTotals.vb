' Gathers the payment, cash-movement, promotion and average-ticket figures for open accounts into
' form fields by running scalar SQL queries one after another on a single connection, which is
' opened at the start and closed at the end. intTip sets the scope of the payment queries: 0 keeps
' the rows of the register in mCaj, and 1 takes every open row for the totals of frmPos_RepVta.
' intInd scopes the average queries the other way round: 1 adds the mCaj filter and 0 leaves it
' out. Most amounts come paired with a count of rows that carry a non-zero value, and a query that
' throws leaves its field at 0. bolPag is only ever set to True here, never back to False, so a
' True from an earlier run stays.
Partial Public Class frmPos_Cuenta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The connection string is reassigned before Open, so cnnBDSum has to be closed on entry. A
    ''' failure in Open is not caught and ends the method before any field is filled.
    ''' </summary>
    Private Sub Calcular_Pagos()

        'Calculo de pagos
        cnnBDSum.connectionstring = modstrcnnBDPdv
        cnnBDSum.Open()

        ' Neither this Select nor any later one has a Case Else. With an intTip other than 0 or 1,
        ' strSum keeps its previous text and that query runs again.
        Select Case intTip
            Case 0
                'Calculo para pagos con efectivo
                strSum = "SELECT SUM(aEfeNet) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = 'SalEfe" & _
                "' OR aFolTxt = 'Cancel')"

            Case 1
                'Calculo de totales para total en frmPos_RepVta
                strSum = "SELECT SUM(aEfeNet) FROM vwCta WHERE aStaAbi = '1' AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

        End Select

        ' ExecuteScalar returns the first column of the first row. SUM over no matching rows
        ' yields NULL; if that result, or an error from the query, cannot be stored in the field,
        ' the catch leaves it at 0.
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdec91 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdec91 = 0
        End Try

        Select Case intTip
            Case 0
                ' COUNT of a column skips NULLs, and NOT a91 = '0' also drops zero amounts, so
                ' int91 counts only the open rows with a cash amount. The same five folio types
                ' are excluded as in the sum, so the count and the sum describe the same set of
                ' rows.
                strSum = "SELECT COUNT(a91) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT a91 = '0' AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

            Case 1
                strSum = "SELECT COUNT(a91) FROM vwCta WHERE aStaAbi = '1' AND NOT a91 = '0' AND NOT (aFolTxt = '" & _
                "EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = 'SalEfe" & _
                "' OR aFolTxt = 'Cancel')"

        End Select

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            int91 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            int91 = 0
        End Try
        ' The flag is raised only by a positive sum. A net zero or negative cash total leaves
        ' bolPag as it was.
        If mdec91 > 0 Then Me.bolPag = True

        Select Case Me.intTip
            ' The check totals use the same filters as cash: open rows, the register in intTip 0,
            ' and the five special folio types left out.
            Case 0
                'Calculo para pagos con cheque
                strSum = "SELECT SUM(a92) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

            Case 1
                'Calculo de totales para total en frmPos_RepVta
                strSum = "SELECT SUM(a92) FROM vwCta WHERE aStaAbi = '1' AND NOT (aFolTxt = '" & _
                "EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = 'SalEfe' OR aFolTxt = 'Cancel')"

        End Select

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdec92 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdec92 = 0
        End Try

        ' Counts the rows whose a92 is neither NULL nor zero, which mirrors int91 for checks.
        Select Case intTip
            Case 0
                strSum = "SELECT COUNT(a92) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT a92 = '0' AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

            Case 1
                strSum = "SELECT COUNT(a92) FROM vwCta WHERE aStaAbi = '1' AND NOT a92 = '0' AND NOT (aFolTxt = '" & _
                "EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

        End Select

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            int92 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            int92 = 0
        End Try
        If mdec92 > 0 Then Me.bolPag = True

        Select Case Me.intTip
            ' The voucher totals follow the same pattern, with column a93.
            Case 0
                'Calculo para pagos con vale
                strSum = "SELECT SUM(a93) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

            Case 1
                'Calculo de totales para total en frmPos_RepVta
                strSum = "SELECT SUM(a93) FROM vwCta WHERE aStaAbi = '1' AND NOT (aFolTxt = '" & _
                "EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = 'SalEfe" & _
                "' OR aFolTxt = 'Cancel')"

        End Select

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdec93 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdec93 = 0
        End Try

        Select Case intTip
            Case 0
                strSum = "SELECT COUNT(a93) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT a93 = '0' AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

            Case 1
                strSum = "SELECT COUNT(a93) FROM vwCta WHERE aStaAbi = '1' AND NOT a93 = '0' AND NOT (aFolTxt = '" & _
                "EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

        End Select

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            int93 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            int93 = 0
        End Try
        If mdec93 > 0 Then Me.bolPag = True

        Select Case Me.intTip
            ' Unlike cash, checks and vouchers, the card sum does not leave out the five special
            ' folio types, so those rows are included if they carry an a94 amount.
            Case 0
                'Calculo para pagos con tarjeta de credito
                If Mid(mVecEmp, 5, 1) = "1" Then
                    strSum = "SELECT SUM(a94) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj)
                Else
                    strSum = "SELECT SUM(a94) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj)
                End If

            Case 1
                'Calculo de totales para total en frmPos_RepVta
                strSum = "SELECT SUM(a94) FROM vwCta WHERE aStaAbi = '1'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdec94 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdec94 = 0
        End Try

        ' Taking the absolute value makes a stored negative card total count as positive. For
        ' example, -250.50 becomes 250.50, which then both raises bolPag below and adds to
        ' mdecPagos as a positive amount.
        mdec94 = Math.Abs(mdec94)

        Select Case intTip
            Case 0
                ' The card count likewise has no folio-type filter, only the open-row, register
                ' and non-zero conditions.
                strSum = "SELECT COUNT(a94) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT a94 = '0'"

            Case 1
                strSum = "SELECT COUNT(a94) FROM vwCta WHERE aStaAbi = '1' AND NOT a94 = '0' AND NOT " & _
                "a94 = '0'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            int94 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            int94 = 0
        End Try
        If mdec94 > 0 Then Me.bolPag = True

        Select Case Me.intTip
            ' The coupon total (a95) and the client-credit total (a96) below take every open row
            ' of the scope, with no folio-type exclusion.
            Case 0
                'Calculo para pagos con cupones
                strSum = "SELECT SUM(a95) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj)

            Case 1
                'Calculo de totales para total en frmPos_RepVta
                strSum = "SELECT SUM(a95) FROM vwCta WHERE aStaAbi = '1'"

        End Select

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdec95 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdec95 = 0
        End Try

        Select Case intTip
            Case 0
                strSum = "SELECT COUNT(a95) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT a95 = '0'"

            Case 1
                strSum = "SELECT COUNT(a95) FROM vwCta WHERE aStaAbi = '1' AND NOT a95 = '0'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            int95 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            int95 = 0
        End Try
        ' bolPag can be raised by any one of the payment columns 91 to 96, 98 or 99. Once it is
        ' True, later zero sums do not lower it.
        If mdec95 > 0 Then Me.bolPag = True

        Select Case Me.intTip
            Case 0
                'Calculo para pagos con credito de cliente
                strSum = "SELECT SUM(a96) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj)

            Case 1
                'Calculo de totales para total en frmPos_RepVta
                strSum = "SELECT SUM(a96) FROM vwCta WHERE aStaAbi = '1'"

        End Select

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdec96 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdec96 = 0
        End Try

        Select Case Me.intTip
            Case 0
                strSum = "SELECT COUNT(a96) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT a96 = '0'"

            Case 1
                strSum = "SELECT COUNT(a96) FROM vwCta WHERE aStaAbi = '1' AND NOT a96 = '0'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            int96 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            int96 = 0
        End Try
        If mdec96 > 0 Then Me.bolPag = True

        ' The next four pairs all read column a97 but split it by aFolTxt. They give separate
        ' totals for the EntEfe, Antici, Certif and SalEfe folios that the payment sums above
        ' leave out.
        Select Case Me.intTip
            Case 0
                'Calculo para faltantes de la entrega de efectivo
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND aFolTxt = 'EntEfe'"

            Case 1
                'Calculo de totales para total en frmPos_RepVta
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = '1' AND aFolTxt = '" & _
                "EntEfe'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            ' This is the sum of a97 on EntEfe folios of open accounts, in or out of the register
            ' depending on intTip.
            mdecEntEfe = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecEntEfe = 0
        End Try

        Select Case Me.intTip
            Case 0
                strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT a97 = '0' AND aFolTxt = 'EntEfe'"

            Case 1
                strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = '1' AND NOT a97 = '0' AND aFolTxt = '" & _
                "EntEfe'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            intNumEntEfe = cmdSum.ExecuteScalar()
        Catch ex As Exception
            intNumEntEfe = 0
        End Try
        ' The count is copied into a second field, and none of these a97 blocks touch bolPag.
        mintEntEfe = intNumEntEfe

        Select Case Me.intTip
            Case 0
                'CALCULO PARA pagos con anticipos
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND aFolTxt = 'Antici'"

            Case 1
                'Calculo de totales para total en frmPos_RepVta
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = '1' AND aFolTxt = 'Antici'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            ' Same query shape as EntEfe, restricted to the Antici folio type.
            mdecAnticip = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecAnticip = 0
        End Try

        Select Case intTip
            Case 0
                strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT a97 = '0' AND aFolTxt = 'Antici'"

            Case 1
                strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = '1' AND NOT a97 = '0' AND aFolTxt = 'Antici'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            intNumAnticip = cmdSum.ExecuteScalar()
        Catch ex As Exception
            intNumAnticip = 0
        End Try
        ' mintAntici receives the same number as intNumAnticip.
        mintAntici = intNumAnticip

        Select Case Me.intTip
            Case 0
                'CALCULO PARA VENTA DE CERTIFICADOS
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND aFolTxt = 'Certif'"

            Case 1
                'Calculo de totales para total en frmPos_RepVta
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = '1' AND aFolTxt = 'Certif'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            ' Same query shape again, this time for Certif folios.
            mdecVtaCer = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecVtaCer = 0
        End Try

        Select Case Me.intTip
            Case 0
                strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT a97 = '0' AND aFolTxt = 'Certif'"

            Case 1
                strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = '1' AND NOT a97 = '0' AND aFolTxt = 'Certif'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            intNumVtaCer = cmdSum.ExecuteScalar()
        Catch ex As Exception
            intNumVtaCer = 0
        End Try
        ' mintVtaCer mirrors intNumVtaCer, just as the EntEfe and Antici counts are mirrored
        ' above.
        mintVtaCer = intNumVtaCer

        Select Case intTip
            Case 0
                'Calculo para pagos con efectivo entregado
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND aFolTxt = 'SalEfe'"

            Case 1
                'Calculo de totales para total en frmPos_RepVta
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = '1' AND aFolTxt = 'SalEfe'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            ' The SalEfe total uses the same a97 column with the SalEfe folio filter.
            mdecSalEfe = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecSalEfe = 0
        End Try

        Select Case intTip
            Case 0
                ' Unlike the other three a97 counts, this one has no NOT a97 = '0' condition. It
                ' counts every SalEfe row whose a97 is not NULL, zeros included.
                strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND aFolTxt = 'SalEfe'"

            Case 1
                strSum = "SELECT COUNT(a97) FROM vwCta WHERE aStaAbi = '1' AND aFolTxt = 'SalEfe'"
        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            intNumSalEfe = cmdSum.ExecuteScalar()
        Catch ex As Exception
            intNumSalEfe = 0
        End Try
        ' mintSalEfe mirrors intNumSalEfe.
        mintSalEfe = intNumSalEfe

        Select Case Me.intTip
            Case 0
                'Calculo para pagos con dolares
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj)

            Case 1
                'Calculo de totales para total en frmPos_RepVta
                strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = '1'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdec97 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdec97 = 0
        End Try

        Select Case Me.intTip
            Case 0
                'Calculo para pagos con EMV
                strSum = "SELECT SUM(a98) FROM vwCta WHERE aStaAbi = '1' AND acAJ = " & PreparaStr(mCaj)

            Case 1
                'Calculo de totales para total en frmPos_RepVta
                strSum = "SELECT SUM(a98) FROM vwCta WHERE aStaAbi = '1'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdec98 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdec98 = 0
        End Try

        Select Case Me.intTip
            Case 0
                ' Non-zero a98 rows are counted the same way as the other payment columns.
                strSum = "SELECT COUNT(a98) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT a98 = '0'"

            Case 1
                strSum = "SELECT COUNT(a98) FROM vwCta WHERE aStaAbi = '1' AND NOT a98 = '0'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            int98 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            int98 = 0
        End Try
        If mdec98 > 0 Then Me.bolPag = True

        Select Case Me.intTip
            Case 0
                'Calculo para pagos con anticipos
                strSum = "SELECT SUM(a99) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj)

            Case 1
                'Calculo de totales para total en frmPos_RepVta
                strSum = "SELECT SUM(a99) FROM vwCta WHERE aStaAbi = '1'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdec99 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdec99 = 0
        End Try

        Select Case Me.intTip
            Case 0
                strSum = "SELECT COUNT(a99) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT a99 = '0'"

            Case 1
                strSum = "SELECT COUNT(a99) FROM vwCta WHERE aStaAbi = '1' AND NOT a99 = '0'"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            int99 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            int99 = 0
        End Try
        If mdec99 > 0 Then Me.bolPag = True

        Select Case Me.intTip
            ' Here the open-status value goes through PreparaStr instead of a literal '1'.
            Case 0
                'Calculo de promocional
                strSum = "SELECT SUM(aPro) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & _
                " AND aCaj = " & PreparaStr(mCaj)

            Case 1
                'Calculo de total de promocional para total en frmPos_RepVta
                strSum = "SELECT SUM(aPro) FROM vwCta WHERE aStaAbi = " & PreparaStr("1")

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdecPro = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecPro = 0
        End Try
        ' The promotion sum is negated so that adding it into mdecPagos lowers the total. For
        ' example, a SUM(aPro) of 120 becomes -120.
        mdecPro = mdecPro * -1

        Select Case Me.intTip
            Case 0
                'Calculo para numero de promocionales
                strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & _
                " AND aCaj = " & PreparaStr(mCaj) & " AND aPro > " & PreparaStr(0)

            Case 1
                strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & _
                " AND aPro > " & PreparaStr(0)

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            intNumPro = cmdSum.ExecuteScalar()
        Catch ex As Exception
            intNumPro = 0
        End Try

        'Prom 929

        Select Case Me.intTip
            Case 0
                ' Reads vwPag rather than vwCta and selects items whose aPlu starts with "929". In
                ' intTip 0 it matches mCaj against aOrd, not aCaj, and it has no open-status
                ' filter.
                strSum = "SELECT SUM(aPro) FROM vwPag WHERE aOrd = " & PreparaStr(mCaj) & _
                " AND SUBSTRING(aPlu, 1, 3) = " & PreparaStr("929")

            Case 1
                'Calculo de total de promocional para total en frmPos_RepVta
                strSum = "SELECT SUM(aPro) FROM vwPag WHERE SUBSTRING(aPlu,1,3) = " & PreparaStr("929")

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdecPro929 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecPro929 = 0
        End Try
        ' mdecPro929 is negated like mdecPro, but it is not part of mdecPagos.
        mdecPro929 = mdecPro929 * -1

        '-----------------------------------------
        mdecPagos = mdec91 + mdec92 + mdec93 + mdec94 + mdec95 + mdec96 + mdec98 + mdec99 + _
        mdecPro

        ' mdecPagos adds the payment sums 91 to 96, 98 and 99 plus the negated promotion. mdec97
        ' and mdecPro929 stay out. Example: cash 500, card 300, all others 0, SUM(aPro) 50 gives
        ' 500 + 300 - 50 = 750, and mdecCob receives the same 750.
        mdecCob = mdecPagos

        'Calculo para pagos con efectivo cobrado
        Select Case Me.intTip
            Case 0
                ' The cash collected is taken from the vwPag item lines whose aPlu begins with
                ' "91" and summed on aImp. There is no aStaAbi condition, but the five special
                ' folio types are excluded as in the vwCta cash sum.
                strSum = "SELECT SUM(aImp) FROM vwPag " & _
                "WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("91") & _
                " AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

            Case 1
                strSum = "SELECT SUM(aImp) FROM vwPag " & _
                "WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("91") & _
                " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdecEfeCob = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecEfeCob = 0
        End Try

        'Calculo para cambio
        Select Case Me.intTip
            ' Change is summed from aCam with the same exclusions as the cash payments, so both
            ' figures describe the same set of accounts.
            Case 0
                'Calculo para cambio
                strSum = "SELECT SUM(aCam) FROM vwCta WHERE aStaAbi = '1' AND aCaj = " & PreparaStr(mCaj) & _
                " AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

            Case 1
                strSum = "SELECT SUM(aCam) FROM vwCta WHERE aStaAbi = '1' AND" & _
                " NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdecCam = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecCam = 0
        End Try

        'Calculo del numero de cambios
        Select Case Me.intTip
            ' Counts accounts (aCta) whose aCam is non-zero, which gives how many open accounts
            ' returned change.
            Case 0
                'Calculo del numero de cambios
                strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = '1' AND acAJ = " & _
                PreparaStr(mCaj) & " AND NOT aCam = '0' AND NOT (aFolTxt = 'EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

            Case 1
                'Calculo para totales frmPos_RepVta
                strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = '1' AND NOT aCam = '0' AND NOT (aFolTxt = '" & _
                "EntEfe' OR aFolTxt = 'Antici' OR aFolTxt = 'Certif' OR aFolTxt = '" & _
                "SalEfe' OR aFolTxt = 'Cancel')"

        End Select

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            intNumCam = cmdSum.ExecuteScalar()
        Catch ex As Exception
            intNumCam = 0
        End Try


        'PARA PROMEDIO POR CUENTA Y PERSONA

        Select Case Me.intInd
            ' intInd, not intTip, picks the scope here. Case 1 filters PdvCta directly by
            ' PdvCta_Abr, and case 0 takes the whole table with only the five folio types
            ' excluded.
            Case 0
                strSum = "SELECT SUM(PdvCta_Sub) FROM PdvCta WHERE NOT " & _
                "(PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Antici' OR PdvCta_FolTxt = 'Certif' OR PdvCta_FolTxt = 'Cancel')"

            Case 1
                strSum = "SELECT SUM(PdvCta_Sub) FROM PdvCta WHERE NOT " & _
                "(PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Antici' OR PdvCta_FolTxt = 'Certif' OR PdvCta_FolTxt = 'Cancel') " & _
                "AND PdvCta_Abr = " & PreparaStr(mCaj)
        End Select

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            ' The subtotal and the tax sum from the next query are added together as the amount
            ' that is averaged below.
            decSubVtax = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decSubVtax = 0
        End Try

        Select Case Me.intInd
            Case 0
                strSum = "SELECT SUM(PdvCta_Iva) FROM PdvCta WHERE NOT " & _
                "(PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Antici' OR PdvCta_FolTxt = 'Certif' OR PdvCta_FolTxt = 'Cancel')"

            Case 1
                strSum = "SELECT SUM(PdvCta_Iva) FROM PdvCta WHERE NOT " & _
                "(PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Antici' OR PdvCta_FolTxt = 'Certif' OR PdvCta_FolTxt = 'Cancel') " & _
                "AND PdvCta_Abr = " & PreparaStr(mCaj)
        End Select

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            ' Same filter as the subtotal query, so both parts of the average come from the same
            ' rows.
            decTotIvax = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decTotIvax = 0
        End Try

        Select Case intInd
            Case 0
                ' Counts vwCta accounts with aStaEsEfe "0" and aFwd other than "f". In case 1 they
                ' are also filtered on aAbr, so the divisor comes from the view while the amounts
                ' come from the PdvCta table.
                strSum = "SELECT COUNT(aCta) AS aCan FROM vwCta WHERE " & _
                "aStaEsEfe = " & PreparaStr("0") & " AND NOT " & _
                "aFwd = " & PreparaStr("f")

            Case 1
                strSum = "SELECT COUNT(aCta) AS aCan FROM vwCta WHERE " & _
                "aStaEsEfe = " & PreparaStr("0") & " AND aAbr = " & _
                PreparaStr(mCaj) & " AND NOT " & _
                "aFwd = " & PreparaStr("f")
        End Select

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mCtas = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mCtas = 0
        End Try

        Select Case intInd
            Case 0
                ' Sums aPer over the same rows as mCtas and gives the divisor for the per-person
                ' average.
                strSum = "SELECT SUM(aPer) AS aCan FROM vwCta WHERE " & _
                "aStaEsEfe = " & PreparaStr("0") & " AND NOT " & _
                "aFwd = " & PreparaStr("f")

            Case 1
                strSum = "SELECT SUM(aPer) AS aCan FROM vwCta WHERE " & _
                "aStaEsEfe = " & PreparaStr("0") & " AND aAbr = " & _
                PreparaStr(mCaj) & " AND NOT " & _
                "aFwd = " & PreparaStr("f")
        End Select

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mPers = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mPers = 0
        End Try

        ' The zero check avoids dividing by zero when no account matched. Example: subtotal 1000
        ' plus tax 160 over 4 accounts gives mPromCta = 290.00.
        If mCtas = 0 Then
            mPromCta = 0
        Else
            mPromCta = (decSubVtax + decTotIvax) / mCtas
            mPromCta = Math.Round(mPromCta, 2)
        End If

        If mPers = 0 Then
            mPromPer = 0
        Else
            ' Same subtotal-plus-tax amount divided by mPers. Example: 1160 over 7 persons is
            ' 165.714…, which Math.Round to 2 decimals stores as 165.71; exact midpoints are
            ' rounded to the even digit.
            mPromPer = (decSubVtax + decTotIvax) / mPers
            mPromPer = Math.Round(mPromPer, 2)
        End If

        '-----------------------------------------------------------------------------------------

        cnnBDSum.Close()
        ' The connection is closed and disposed only when the run reaches this point. Before the
        ' next call, cnnBDSum has to be ready to take a connection string and open again.
        cnnBDSum.Dispose()

    End Sub


End Class
