' Builds the figures for a ticket-format register report, limited to the register held in mCaj.
' Cargar_Grid27B opens cnnBDSum and cnnBDPlu and calls Calcular_Totales27B, which uses
' Exhibe_Cdx227B to load per-register sums into davCdx2 and copies the mCaj row into decTotCan and
' decTotVta. For each davCdx row with a key, it then writes quantity, subtotal, percentage and
' description into that row. Calcular_Pagos27B separately sums payment columns from vwCta and
' vwPag into class-level fields and sets bolPag. All of its queries run on cnnBDSum, and if that
' connection is not open each sum falls back to zero through its Catch.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ZXing
Imports ZXing.Common
Imports ZXing.QrCode
Imports System.Drawing.Imaging
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports System.Math

Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

#Region "Reporte X 27/32B Formato Ticket"
    ''' <summary>
    ''' Each block builds a SUM over the vwCta rows with aStaAbi '1' and aAbr equal to mCaj, runs it
    ''' with ExecuteScalar and stores the result in a class field. A NULL sum (no matching rows) and
    ''' any exception both give zero. Nothing is returned, so callers read mdec91 to mdec99,
    ''' mdecPro, mdecPro929, mdecPagos, mdecEfeCob, mdecCam and bolPag afterwards.
    ''' </summary>
    Private Sub Calcular_Pagos27B()
        ' bolPag ends true only if at least one of mdec91 through mdec99 is positive. mdecPro,
        ' mdecPro929, mdecEfeCob and mdecCam never change it.
        bolPag = False
        strSum = "SELECT SUM(aEfeNet) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec91 = 0
            Else
                mdec91 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec91 = 0
        End Try
        ' This check uses the raw a91 sum, before the reduction further down may lower mdec91.
        If mdec91 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a92) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec92 = 0
            Else
                mdec92 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec92 = 0
        End Try
        If mdec92 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a93) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec93 = 0
            Else
                mdec93 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec93 = 0
        End Try
        If mdec93 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a94) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec94 = 0
            Else
                mdec94 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec94 = 0
        End Try
        'Le saco valor absoluto porque si mete una devolución resulta negativo.
        'Cuando saco la absoluta, me arroja el total de dólares correcto
        mdec94 = Abs(mdec94)
        ' The check runs on the absolute value, so a negative a94 sum also raises bolPag.
        If mdec94 > 0 Then
            bolPag = True
        End If
        ' The absolute a94 amount is taken out of mdec91 only when it is smaller. For example,
        ' mdec91 = 500 and a94 sum = -120 give mdec94 = 120 and mdec91 = 380. If mdec94 is equal
        ' to or larger than mdec91, mdec91 is left unchanged.
        If mdec94 < mdec91 Then
            mdec91 = mdec91 - mdec94
        End If
        strSum = "SELECT SUM(a95) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec95 = 0
            Else
                mdec95 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec95 = 0
        End Try
        If mdec95 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a96) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec96 = 0
            Else
                mdec96 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec96 = 0
        End Try
        If mdec96 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a97) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec97 = 0
            Else
                mdec97 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec97 = 0
        End Try
        If mdec97 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a98) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec98 = 0
            Else
                mdec98 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec98 = 0
        End Try
        If mdec98 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(a99) FROM vwCta " & _
            "WHERE aStaAbi = " & PreparaStr("1") & " " & _
            "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdec99 = 0
            Else
                mdec99 = CDec(intNum)
            End If
        Catch exc As Exception
            mdec99 = 0
        End Try
        If mdec99 > 0 Then
            bolPag = True
        End If
        strSum = "SELECT SUM(aPro) FROM vwCta " & _
        "WHERE aStaAbi = " & PreparaStr("1") & " " & _
        "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdecPro = 0
            Else
                mdecPro = CDec(intNum)
            End If
        Catch exc As Exception
            mdecPro = 0
        End Try
        ' The sign is flipped, so a stored total of -300 becomes 300 and adds to mdecPagos.
        mdecPro = -1 * mdecPro
        'El aPro en negativo ya trae incluida la suma del predeposito 
        'del mismo turno. Se le resta para que no lo tome doble al momento de arqueo
        strSum = "SELECT SUM(aPro) FROM vwPag " & _
        "WHERE aAbr = " & PreparaStr(mCaj) & " AND " & _
        "SUBSTRING(aPlu, 1, 3) = " & PreparaStr("929")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdecPro929 = 0
            Else
                mdecPro929 = CDec(intNum)
            End If
        Catch exc As Exception
            mdecPro929 = 0
        End Try
        ' Within this method mdecPro929 is only negated and stored, and the sum on the next line
        ' does not include it.
        mdecPro929 = -1 * mdecPro929
        ' Example: mdec91 = 380, mdec94 = 120, mdecPro = 300 and the rest zero give mdecPagos =
        ' 800. The a94 amount removed from mdec91 comes back through mdec94, so their combined
        ' contribution is still 500.
        mdecPagos = mdec91 + mdec92 + mdec93 + mdec94 + mdec95 + mdec96 + mdec97 + mdec98 + mdec99 + mdecPro
        ' mdecEfeCob sums aImp from vwPag rows whose aPlu starts with "91" for this register, with
        ' no aStaAbi condition, unlike the vwCta sums.
        strSum = "SELECT SUM(aImp) FROM vwPag " & _
        "WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("91") & " " & _
        "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdecEfeCob = 0
            Else
                mdecEfeCob = CDec(intNum)
            End If
        Catch exc As Exception
            mdecEfeCob = 0
        End Try
        ' mdecCam comes from the same open vwCta rows but is not part of mdecPagos.
        strSum = "SELECT SUM(aCam) FROM vwCta " & _
        "WHERE aStaAbi = " & PreparaStr("1") & " " & _
        "AND aAbr = " & PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intNum As Object
            intNum = cmdSum.ExecuteScalar
            If IsDBNull(intNum) Then
                mdecCam = 0
            Else
                mdecCam = CDec(intNum)
            End If
        Catch exc As Exception
            mdecCam = 0
        End Try
    End Sub
    ''' <summary>
    ''' Nothing happens when davCdx is empty, so both connections are opened only when there are
    ''' rows to fill.
    ''' </summary>
    Private Sub Cargar_Grid27B()
        'Se llena el gridven con los datos de la tabla Cdx
        'de un caj/dep dado por pantalla
        If davCdx.Count > 0 Then
            Try
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' This must run before the loop so that decTotVta holds this register's sales total
            ' for the percentage below. It uses its own connection, cnnBDCdx2.
            Calcular_Totales27B()
            For intI = 0 To davCdx.Count - 1
                ' The outer Try swallows any error for a single row. That row keeps whatever
                ' fields were already written, and the loop moves on to the next one.
                Try
                    Try
                        ' A missing or null aCve becomes an empty key, and the row is skipped.
                        strCve = davCdx.Item(intI)("aCve").Trim
                    Catch exc As Exception
                        strCve = ""
                    End Try
                    If strCve <> "" Then
                        ' GROUP BY with HAVING keeps only the group where character 47 of aVecPlu
                        ' is '0', and ExecuteScalar returns its first column, the summed aCan.
                        ' With no such group ExecuteScalar returns Nothing, which is not DBNull,
                        ' and CDec(Nothing) is 0, so decTot is still zero.
                        strSum = "SELECT SUM(aCan), SUBSTRING(aVecPlu, 47, 1) FROM vwCdx " & _
                            "WHERE SUBSTRING(aPlu, 1, 1) = " & PreparaStr(strCve) & " AND " & _
                            "(NOT (aVod = 'V')) AND " & _
                            "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                            "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                            "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                            "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                            "(NOT aFwdCdx = " & PreparaStr("f") & ") AND " & _
                            "aAbr = " & PreparaStr(mCaj) & _
                            "GROUP BY SUBSTRING(aVecPlu, 47, 1) HAVING (SUBSTRING(aVecPlu, 47, 1) = '0')"
                        cmdSum = New SqlCommand(strSum, cnnBDSum)
                        Try
                            Dim intNum As Object
                            intNum = cmdSum.ExecuteScalar
                            If IsDBNull(intNum) Then
                                decTot = 0
                            Else
                                decTot = CDec(intNum)
                            End If
                        Catch exc As Exception
                            decTot = 0
                        End Try
                        davCdx.Item(intI)("aCan") = decTot
                        'Se determina el total de ventas por caja 
                        strSum = "SELECT SUM(aSub) FROM vwCdx " & _
                            "WHERE SUBSTRING(aPlu, 1, 1) = " & PreparaStr(strCve) & " AND " & _
                            "(NOT (aVod = 'V')) AND " & _
                            "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                            "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                            "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                            "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                            "(NOT aFwdCdx = " & PreparaStr("f") & ") AND " & _
                            "aAbr = " & PreparaStr(mCaj)
                        ' This subtotal query has no condition on character 47 of aVecPlu, so aSub
                        ' covers all matching items while aCan covers only those in the '0' group.
                        cmdSum = New SqlCommand(strSum, cnnBDSum)
                        Try
                            Dim intNum As Object
                            intNum = cmdSum.ExecuteScalar
                            If IsDBNull(intNum) Then
                                decTot = 0
                            Else
                                decTot = CDec(intNum)
                            End If
                        Catch exc As Exception
                            decTot = 0
                        End Try
                        davCdx.Item(intI)("aSub") = decTot
                        If decTotVta <> 0 Then
                            ' The percentage is rounded to a whole number with Math.Round's
                            ' default round-half-to-even. For example, decTot = 250 and decTotVta
                            ' = 1000 give 25, and a share of 12.5 gives 12.
                            davCdx.Item(intI)("aPor") = System.Math.Round((decTot / decTotVta) * 100)
                        Else
                            davCdx.Item(intI)("aPor") = CInt(0)
                        End If
                        ' The description chosen below depends on strVecPlu, strDes and strDesC as
                        ' they stand after this call. A '1' at character 22 of strVecPlu selects
                        ' strDesC.
                        Leer_Plu()
                        If Mid(strVecPlu, 22, 1) = "1" Then
                            davCdx.Item(intI)("aDes") = strDesC
                        Else
                            davCdx.Item(intI)("aDes") = strDes
                        End If
                    End If
                Catch exc As Exception
                End Try
            Next intI
            ' The connections are closed here, after the loop. An error raised before this point
            ' still closes them on its way out.
            Finally
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Both totals are reset before the scan, so a register with no group in davCdx2 ends with zero
    ''' quantity and zero sales. Grouping by aAbr means at most one row can match mCaj.
    ''' </summary>
    Private Sub Calcular_Totales27B()
        strCdx2 = "SELECT SUM(aCan) AS aCan, SUM(aSub) AS aSub, aAbr, " & _
                  "SUBSTRING(aVecPlu, 47, 1) " & _
                  "FROM   vwCdx " & _
                  "WHERE  (NOT (aVod = 'V')) AND " & _
                  "(NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND " & _
                  "(NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND " & _
                  "(NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND " & _
                  "(NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND " & _
                  "(NOT (aFwdCdx = 'f')) " & _
                  "GROUP BY aAbr, SUBSTRING(aVecPlu, 47, 1) " & _
                  "HAVING (SUBSTRING(aVecPlu, 47, 1) = '0')"
        ' Exhibe_Cdx227B reads strCdx2, so the query text must be assigned before this call.
        Exhibe_Cdx227B()
        decTotCan = 0
        decTotVta = 0
        For intI = 0 To davCdx2.Count - 1
            Try
                ' A null or unreadable aAbr becomes empty and never matches mCaj.
                strCaj = davCdx2.Item(intI)("aAbr")
            Catch exc As Exception
                strCaj = ""
            End Try
            If strCaj = mCaj Then
                Try
                    decTotCan = CDec(davCdx2.Item(intI)("aCan"))
                Catch exc As Exception
                    decTotCan = 0
                End Try
                Try
                    decTotVta = CDec(davCdx2.Item(intI)("aSub"))
                Catch exc As Exception
                    decTotVta = 0
                End Try
            End If
        Next intI
    End Sub
    ''' <summary>
    ''' Runs strCdx2 on its own connection, fills dasCdx2 and exposes the table's DefaultView as
    ''' davCdx2. Any error is swallowed, and davCdx2 then keeps whatever it held before.
    ''' </summary>
    Private Sub Exhibe_Cdx227B()
        'Genera el cursor que contiene la información
        'sumada y totalizada por cada una de las cajas/dependientes
        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet()
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            datCdx2 = dasCdx2.Tables("tabCdx2")
            If dasCdx2 Is Nothing = False Then
                davCdx2 = New DataView()
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If
        Catch exc As Exception
        Finally
            ' Calcular_Totales27B reads davCdx2 after this Finally has already disposed dapCdx2
            ' and dasCdx2 and closed the connection.
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub
#End Region
End Class
