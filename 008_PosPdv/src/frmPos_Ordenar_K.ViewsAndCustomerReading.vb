' Loads lookup views and single records from the point-of-sale SQL Server database into form-level
' DataSets, DataViews and scalar fields, and builds empty in-memory DataTables that later receive
' rows. Each database reader sets its connection string, opens, fills or reads, and then closes
' and disposes the connection in Finally, so a call can be repeated. Errors are swallowed, and the
' target fields keep whatever state the failing step left. Several readers depend on SQL text or
' keys that other code fills first, such as strNot, strPro, strCdx3, strInv, mCta, mCli, mNumCert
' and mTarjPun.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Text
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form


#Region "Datos"

    Private Sub Cargar_VistaTbt()
        Try
            ' The connection string is assigned before every Open because the Finally block
            ' disposes this connection at the end of each call.
            cnnBDTbt.ConnectionString = modstrcnnBDPdv
            cnnBDTbt.Open()
            ' The rows come back ordered by aCve, and that order is what the DefaultView exposes.
            strTbt = "SELECT * FROM vwTbt  ORDER BY aCve"
            dapTbt.SelectCommand = New SqlClient.SqlCommand(strTbt, cnnBDTbt)
            dasTbt = New DataSet
            ' datTbt and davTbt both point at the same filled table, so either can be used to read
            ' the rows.
            dapTbt.Fill(dasTbt, "TabTbt")
            datTbt = dasTbt.Tables("TabTbt")
            If Not dasTbt Is Nothing Then
                davTbt = New DataView
                davTbt = dasTbt.Tables("tabTbt").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapTbt.Dispose()
            dasTbt.Dispose()
            cnnBDTbt.Close()
            cnnBDTbt.Dispose()
        End Try
    End Sub


    Private Sub Inicializar_VistaNota()
        ' The fixed key is compared against aPlu, so the grid is bound to vwNot's columns and
        ' shows only rows that carry that exact key.
        strCveNot = "sierr"
        ' strCdx is used by Exhibir_Nota, so it must be built before that call.
        strCdx = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr(strCveNot)
        Exhibir_Nota()

    End Sub

    Private Sub Inicializar_VistaPagos()
        strCveNot = "sierr"
        ' This builds the same query as the note view, but into strCdx2, which Exhibir_Pagos reads
        ' to fill grdCdx2.
        strCdx2 = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr(strCveNot)
        Exhibir_Pagos()

    End Sub
    Private Sub Inicializar_VistaDsc()
        strCveNot = "sierr"
        ' This query reads vwNot2 instead of vwNot and is consumed by Exhibir_NotaDsc.
        strDsc = "SELECT * FROM vwNot2 WHERE aPlu = " & PreparaStr(strCveNot)
        Exhibir_NotaDsc()
        ' bol943 is reset only after the grid has been rebound.
        bol943 = False
    End Sub

    Private Sub Exhibe_Tpo()
        Try
            ' Clearing first stops Fill from appending another copy of the rows on a repeated
            ' call, because no primary key merges them.
            dasTpo.Clear()
            cnnBDTpo.ConnectionString = modstrcnnBDPdv
            cnnBDTpo.Open()
            strTpo = "SELECT * from vwTpo"
            dapTpo.SelectCommand = New SqlClient.SqlCommand(strTpo, cnnBDTpo)
            dapTpo.Fill(dasTpo, "tabTpo")
            If Not dasTpo Is Nothing Then
                davTpo = dasTpo.Tables("tabTpo").DefaultView
            End If
        Catch eErr As Exception
        Finally
            dapTpo.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' The query is taken from strDsc, which Inicializar_VistaDsc or another caller must set first.
    ''' </summary>
    Private Sub Exhibir_NotaDsc()
        Try
            ' If a later step fails, the grid keeps its binding to the view of this now-cleared
            ' table and shows no rows until the next successful load.
            dasDsc.Clear()

            cnnBDDsc.ConnectionString = modstrcnnBDPdv
            cnnBDDsc.Open()
            dapDsc.SelectCommand = New SqlClient.SqlCommand(strDsc, cnnBDDsc)
            dapDsc.Fill(dasDsc, "tabDsc")
            davDsc = New DataView
            davDsc = dasDsc.Tables("tabDsc").DefaultView
            ' Binding to the table's DefaultView means sorting or filtering applied to davDsc
            ' shows up directly in grdDsc.
            grdDsc.DataSource = davDsc

        Catch eErr As Exception
        Finally
            dapDsc.Dispose()
            cnnBDDsc.Close()
            cnnBDDsc.Dispose()
        End Try
    End Sub

    Private Sub Exhibir_Propina()
        Try
            dasPro.Clear()

            cnnBDPro.ConnectionString = modstrcnnBDPdv
            cnnBDPro.Open()
            ' strPro is not built here, so the caller must set it before calling this; nothing is
            ' bound to a grid.
            dapPro.SelectCommand = New SqlClient.SqlCommand(strPro, cnnBDPro)
            dapPro.Fill(dasPro, "tabPro")
            davPro = New DataView
            davPro = dasPro.Tables("tabPro").DefaultView

        Catch eErr As Exception
        Finally
            dapPro.Dispose()
            cnnBDPro.Close()
            cnnBDPro.Dispose()
        End Try

    End Sub


    Private Sub Exhibir_TablaPuntos()
        Try
            dasPun.Clear()

            cnnBDPun.ConnectionString = modstrcnnBDPdv
            cnnBDPun.Open()

            ' Sorting by aPun descending puts the highest values first in davPun.
            strPun = "SELECT * FROM vwPun  ORDER BY aPun DESC"
            dapPun.SelectCommand = New SqlClient.SqlCommand(strPun, cnnBDPun)
            dapPun.Fill(dasPun, "tabPun")
            davPun = New DataView
            davPun = dasPun.Tables("tabPun").DefaultView

        Catch eErr As Exception
        Finally
            dapPun.Dispose()
            cnnBDPun.Close()
            cnnBDPun.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' This shares dasPun, davPun and the connection with Exhibir_TablaPuntos, so whichever of the
    ''' two runs last decides what davPun holds.
    ''' </summary>
    Private Sub Exhibir_TablaPuntosPor()
        Try
            dasPun.Clear()

            cnnBDPun.ConnectionString = modstrcnnBDPdv
            cnnBDPun.Open()

            strPun = "SELECT * FROM vwPunPor  ORDER BY aPun DESC"
            dapPun.SelectCommand = New SqlClient.SqlCommand(strPun, cnnBDPun)
            dapPun.Fill(dasPun, "tabPun")
            davPun = New DataView
            davPun = dasPun.Tables("tabPun").DefaultView

        Catch eErr As Exception
        Finally
            dapPun.Dispose()
            cnnBDPun.Close()
            cnnBDPun.Dispose()
        End Try
    End Sub

    Private Sub Exhibir_Pagos()

        Try
            dasCdx2.Clear()

            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()

            ' strCdx2 comes from Inicializar_VistaPagos or from other code that rebuilds the
            ' payments query.
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCdx2)
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            grdCdx2.DataSource = davCdx2

        Catch eErr As Exception
        Finally
            dapCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub

    Private Sub Exhibir_PluConsolidado()

        Try
            dasCdx3.Clear()

            cnnBDCdx3.ConnectionString = modstrcnnBDPdv
            cnnBDCdx3.Open()

            ' strCdx3 is never built in this code, so the caller must provide it.
            dapCdx3.SelectCommand = New SqlClient.SqlCommand(strCdx3, cnnBDCdx3)
            dapCdx3.Fill(dasCdx3, "tabCdx3")
            davCdx3 = New DataView
            davCdx3 = dasCdx3.Tables("tabCdx3").DefaultView
            grdCdx3.DataSource = davCdx3

        Catch eErr As Exception
        Finally
            dapCdx3.Dispose()
            cnnBDCdx3.Close()
            cnnBDCdx3.Dispose()
        End Try
    End Sub

    Private Sub Leer_Nota()
        Try
            dasNot.Clear()

            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()

            ' strNot must already hold the note query; the result is only kept in davNot and is
            ' not bound to a grid.
            dapNot.SelectCommand = New SqlClient.SqlCommand(strNot, cnnBDNot)
            dapNot.Fill(dasNot, "tabNot")
            davNot = New DataView
            davNot = dasNot.Tables("tabNot").DefaultView

        Catch eErr As Exception
        Finally
            dapNot.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()
        End Try
    End Sub

    Private Sub Leer_Clasificacion()
        ' The table starts empty and has three string columns; Copy gives mdatCla an independent
        ' table with the same name and schema but no rows.
        Dim dtbCla As New DataTable("TabCla")
        Dim dcConcepto As New DataColumn("aDes", Type.GetType("System.String"))
        dtbCla.Columns.Add(dcConcepto)
        Dim dcTotal As New DataColumn("aTot", Type.GetType("System.String"))
        dtbCla.Columns.Add(dcTotal)
        Dim dcPorcentaje As New DataColumn("aPor", Type.GetType("System.String"))
        dtbCla.Columns.Add(dcPorcentaje)
        mdatCla = dtbCla.Copy
    End Sub
    Private Sub Leer_TarjetaDeCredito()
        Try
            Dim dtbTcr As New DataTable("TabTcr")
            Dim dcConcepto As New DataColumn("aDes", Type.GetType("System.String"))
            dtbTcr.Columns.Add(dcConcepto)
            mdatTcr = dtbTcr.Copy
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Leer_SaldoCert()
        Dim dtbSalCer As New DataTable("TabSalCer")
        Dim dcConcepto As New DataColumn("aDes", Type.GetType("System.String"))
        dtbSalCer.Columns.Add(dcConcepto)
        ' Here aImp is Decimal, while the points balance table further down stores aImp as String.
        Dim dcImporte As New DataColumn("aImp", Type.GetType("System.Decimal"))
        dtbSalCer.Columns.Add(dcImporte)
        mdatSalCer = dtbSalCer.Copy
    End Sub
    Private Sub Leer_SaldoPuntos()
        Dim dtbSalPun As New DataTable("TabSalPun")
        Dim dcConcepto As New DataColumn("aDes", Type.GetType("System.String"))
        dtbSalPun.Columns.Add(dcConcepto)
        Dim dcImporte As New DataColumn("aImp", Type.GetType("System.String"))
        dtbSalPun.Columns.Add(dcImporte)
        mdatSalPun = dtbSalPun.Copy
    End Sub

    Private Sub Leer_Uno()
        Try
            dasUno.Clear()
            ' The fixed filter value means the fill mainly supplies vwUno's column layout.
            strUno = "SELECT * FROM vwUno WHERE aNomL = " & PreparaStr("xxx")
            ' The connection string is not set here, and Fill opens and closes a closed connection
            ' by itself, so cnnBDUno must already be configured by other code.
            dapUno.SelectCommand = New SqlClient.SqlCommand(strUno, cnnBDUno)
            dapUno.Fill(dasUno, "tabUno")
            davUno = New DataView
            davUno = dasUno.Tables("tabUno").DefaultView

        Catch eErr As Exception
        Finally
            dapUno.Dispose()
        End Try
    End Sub

    Private Sub Leer_PropSugerida()
        Try
            Dim dtbProSug As New DataTable("TabProSug")
            Dim dcConcepto As New DataColumn("aDes", Type.GetType("System.String"))
            dtbProSug.Columns.Add(dcConcepto)
            Dim dcTotal As New DataColumn("aTot", Type.GetType("System.String"))
            dtbProSug.Columns.Add(dcTotal)
            mdatProSug = dtbProSug.Copy
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Carga_CodBar()
        Try
            ' The schema copy is taken before the image is loaded, so mdatCodBar exists with its
            ' single byte-array column even when the file read fails.
            Dim dtbCodBar As New DataTable

            Dim dcCodBar As New DataColumn("aCodBar")
            dcCodBar.DataType = GetType(System.Byte())
            dtbCodBar.Columns.Add(dcCodBar)
            mdatCodBar = dtbCodBar.Copy

            ' The path uses the drive of the current directory: with CurDir "D:\Pos\Bin", Mid
            ' returns "D:" and the file becomes "D:\SierraDocs\Pdv\CodBar.jpg".
            Dim oImg As Image = Image.FromFile(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\CodBar.jpg")
            Dim oConter As New ImageConverter
            ' ImageConverter turns the image into its encoded bytes, and the Image is then
            ' disposed so the file is released.
            Dim arrbytImagen As Byte() = oConter.ConvertTo(oImg, GetType(System.Byte()))
            oImg.Dispose()


            ' A row is added only when mCodBar has text; Leer_Token sets mCodBar from the token
            ' row, so the table stays empty when no token was found.
            If Not mCodBar = "" Then
                Dim rowCanal As DataRow = mdatCodBar.NewRow
                rowCanal("aCodBar") = arrbytImagen
                mdatCodBar.Rows.Add(rowCanal)
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' This follows the same steps as Carga_CodBar, but with the CodBarQ.jpg file, the aCodBarQ
    ''' column and the mCodBarQ condition.
    ''' </summary>
    Private Sub Carga_CodBarQ()
        Try
            Dim dtbCodBarQ As New DataTable

            Dim dcCodBarQ As New DataColumn("aCodBarQ")
            dcCodBarQ.DataType = GetType(System.Byte())
            dtbCodBarQ.Columns.Add(dcCodBarQ)
            mdatCodBarQ = dtbCodBarQ.Copy

            Dim oImg As Image = Image.FromFile(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\CodBarQ.jpg")
            Dim oConter As New ImageConverter
            Dim arrbytImagen As Byte() = oConter.ConvertTo(oImg, GetType(System.Byte()))
            oImg.Dispose()


            If Not mCodBarQ = "" Then
                Dim rowCanal As DataRow = mdatCodBarQ.NewRow
                rowCanal("aCodBarQ") = arrbytImagen
                mdatCodBarQ.Rows.Add(rowCanal)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same steps as Carga_CodBar, but with the CodBarW.jpg file, the aCodBarW
    ''' column and the mCodBarW condition.
    ''' </summary>
    Private Sub Carga_CodBarW()
        Try
            Dim dtbCodBarW As New DataTable

            Dim dcCodBarW As New DataColumn("aCodBarW")
            dcCodBarW.DataType = GetType(System.Byte())
            dtbCodBarW.Columns.Add(dcCodBarW)
            mdatCodBarW = dtbCodBarW.Copy

            Dim oImg As Image = Image.FromFile(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\CodBarW.jpg")
            Dim oConter As New ImageConverter
            Dim arrbytImagen As Byte() = oConter.ConvertTo(oImg, GetType(System.Byte()))
            oImg.Dispose()


            If Not mCodBarW = "" Then
                Dim rowCanal As DataRow = mdatCodBarW.NewRow
                rowCanal("aCodBarW") = arrbytImagen
                mdatCodBarW.Rows.Add(rowCanal)
            End If

        Catch ex As Exception
        End Try
    End Sub


    Private Sub Leer_Token()
        Try
            ' These two fields are reset before the query, so callers see 0 and False whenever no
            ' matching row is read or the database call fails.
            decImpTkn = 0
            bolExisteTkn = False
            cnnBDTkn.ConnectionString = modstrcnnBDPdv
            cnnBDTkn.Open()

            ' Only tokens for account mCta whose status column equals "0" are selected, and only
            ' the first returned row is used.
            strTkn = "SELECT * FROM PdvTkn WHERE PdvTkn_Cta = " & PreparaStr(mCta) & " AND PdvTkn_Sta = " & PreparaStr("0")
            cmdTkn = New SqlClient.SqlCommand(strTkn, cnnBDTkn)
            dapTkn.SelectCommand = New SqlClient.SqlCommand(strTkn, cnnBDTkn)
            darTkn = cmdTkn.ExecuteReader
            ' AndAlso skips Read when the result is empty, so the fields below are set only when a
            ' row exists.
            If darTkn.HasRows AndAlso darTkn.Read Then
                Try
                    intTkn = darTkn.GetInt32(0)
                Catch ex As Exception
                    intTkn = CInt("")
                End Try

                Try
                    ' Column ordinals are fixed: 0 is the token number, 3 the barcode text, 4 the
                    ' transaction text, 5 the amount and 6 a count.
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

                ' bolExisteTkn is set to True only after a row has been read, even when some of
                ' the columns fell back to their defaults.
                bolExisteTkn = True

            End If
            ' Returning from inside Try still runs the Finally block, so the reader and connection
            ' are closed on every path.
            Return
        Catch Excep As Exception
        Finally
            cmdTkn.Dispose()
            dapTkn.Dispose()
            ' The reader is closed before its connection.
            If Not darTkn Is Nothing Then darTkn.Close()
            cnnBDTkn.Close()
            cnnBDTkn.Dispose()
        End Try
    End Sub
    Private Sub Leer_CliGrl()
        Try
            Dim dtbCli As New DataTable("TabCli")
            Dim dcConcepto As New DataColumn("aDes", Type.GetType("System.String"))
            dtbCli.Columns.Add(dcConcepto)
            mdatCli = dtbCli.Copy
        Catch ex As Exception
        End Try

        ' Leer_VistaCli is called outside the Try, so it runs even if building mdatCli failed.
        Leer_VistaCli()

    End Sub


    Private Sub Leer_Firma()
        Try
            dasFir.Clear()
            cnnBDFir.ConnectionString = modstrcnnBDPdv
            cnnBDFir.Open()
            ' Filtering aDes on a fixed value means rows are returned only for a signature record
            ' with that description.
            strFir = "SELECT * FROM vwFirma WHERE aDes = " & PreparaStr("xxx")
            dapFir.SelectCommand = New SqlClient.SqlCommand(strFir, cnnBDFir)
            dapFir.Fill(dasFir, "tabFir")
            davFir = New DataView
            davFir = dasFir.Tables("tabFir").DefaultView
        Catch eErr As Exception
        Finally
            dapFir.Dispose()
            cnnBDFir.Close()
            cnnBDFir.Dispose()
        End Try
    End Sub

    Private Sub Leer_Cliente()
        Try
            ' Every output field is reset first, so a missing client leaves blank text, a vector
            ' of 100 "0" characters and bolExiste False.
            bolExiste = False
            strNomCli = ""
            strDomCli = ""
            strColCli = ""
            strCiuCli = ""
            strCpCli = ""
            mVecCli = StrDup(100, "0")
            strLin1Cli = ""
            strLin2Cli = ""
            strLin3Cli = ""
            strLin4Cli = ""

            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            ' mCli must hold the client key before this is called; the first matching PdvCli row
            ' is used.
            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = " & PreparaStr(mCli)
            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows AndAlso darCli.Read Then
                Try
                    ' Each column is read by ordinal and trimmed, and a NULL or wrong-typed value
                    ' falls back to an empty string for that field only.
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

                If Not strCpCli = "" Then
                    ' A non-empty postal code is appended to the city line: city "Centro" and CP
                    ' "12345" become "Centro   CP 12345".
                    strCiuCli = strCiuCli & "   CP " & strCpCli
                End If

                Try
                    strTelCli = darCli.GetString(7).Trim
                Catch ex As Exception
                    strTelCli = ""
                End Try

                Try
                    ' Column 9 goes into mVecCli, which falls back to the same 100 "0" characters
                    ' used at the start.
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

                ' bolExiste becomes True only after a row has been read, even when some of the
                ' columns fell back to their defaults.
                bolExiste = True


            End If
            Return
        Catch Excep As Exception
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub

#End Region
#Region "Operacion"

    Private Sub Calcular_SaldoCertificado()
        ' The query runs only when mCnxBdCer is 1; otherwise mdecSalCert keeps its previous value.
        If mCnxBdCer = 1 Then
            Try
                cnnBDSum.ConnectionString = modstrcnnBDCer
                cnnBDSum.Open()
                ' The balance is the sum of aSal over all vwCdx rows for the certificate number,
                ' read from the certificate database instead of the point-of-sale one.
                strSum = "SELECT SUM(aSal) FROM vwCdx WHERE aCve = " & PreparaStr(mNumCert)
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                Try
                    Dim objSum As Object = cmdSum.ExecuteScalar()
                    ' SUM over no rows returns NULL, which is mapped to 0, so an unknown
                    ' certificate reads as a zero balance.
                    If IsDBNull(objSum) Then
                        mdecSalCert = 0
                    Else
                        mdecSalCert = objSum
                    End If
                Catch
                    mdecSalCert = 0
                End Try
            Catch ex As Exception
            Finally
                ' Close and Dispose have their own guard, so an error while releasing the
                ' connection does not escape this method.
                Try
                    cnnBDSum.Close()
                    cnnBDSum.Dispose()
                Catch

                End Try

            End Try
        End If
    End Sub
    Private Sub Calcular_SaldoPuntos()
        ' The "TP " prefix is removed first, so a card read as "TP 4455" is looked up as "4455",
        ' and mTarjPun keeps the stripped value afterwards.
        Elimina_TP()
        If mCnxBdVip = 1 Then
            Try
                ' This uses the same summing logic as the certificate balance, but against the
                ' loyalty database and only when mCnxBdVip is 1.
                cnnBDSum.ConnectionString = modstrcnnBDVip
                cnnBDSum.Open()
                strSum = "SELECT SUM(aSal) FROM vwCdx WHERE aCve = " & PreparaStr(mTarjPun)
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                Try
                    Dim objSum As Object = cmdSum.ExecuteScalar()
                    If IsDBNull(objSum) Then
                        mdecSalPunt = 0
                    Else
                        mdecSalPunt = objSum
                    End If
                Catch
                    mdecSalPunt = 0
                End Try
            Catch ex As Exception
            Finally
                Try
                    cnnBDSum.Close()
                    cnnBDSum.Dispose()
                Catch

                End Try

            End Try
        End If
    End Sub

    Private Sub Elimina_TP()
        Try
            ' Replace removes every occurrence of "TP ", not just a leading one, and leaves the
            ' key unchanged when the prefix is absent.
            mTarjPun = Replace(mTarjPun, "TP ", "")
        Catch ex As Exception
        End Try
    End Sub


    Private Sub Inventario_EnLinea()
        Try
            ' cnnBDInv must already be open and strInv must already hold a scalar query, because
            ' this method neither opens the connection nor builds the SQL.
            cmdInv = New SqlClient.SqlCommand(strInv, cnnBDInv)
            ' If the query fails, intInv keeps its previous value because the exception is
            ' swallowed.
            intInv = cmdInv.ExecuteScalar
        Catch
        Finally
            cmdInv.Dispose()
        End Try
    End Sub

#End Region

End Class
