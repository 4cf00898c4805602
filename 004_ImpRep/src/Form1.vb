' On load, the form reads a license key and SQL Server name from a text file on the current drive.
' It builds connection strings for four databases, two of which are named by license key and
' current year. If a parameter flag and a company record allow it, it sends a series of existing
' PDF reports to the printer and then closes itself. Which reports print is driven by strings of
' '1'/'0' flags: slices of the company record's flag string pick reports by position. The print
' routines share intRep, strVecRep, strPdf/strRepPos, mPathPdf and strPath1, so each Asignar_
' routine must run after intRep is set and before Imprimir_Pdf reads strPath1.
Imports System.Text
Imports System.Data.SqlClient


Public Class Form1
    ''' <summary>
    ''' Each Leer_ routine sets the connection string, opens and then closes and disposes its
    ''' connection in Finally. cnnBDPdv is opened twice, first by Leer_PrmPdv and then by
    ''' Leer_EmpImp.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDAvt As New SqlConnection
    Dim cnnBDAnv As New SqlConnection
    Dim cnnBDOpe As New SqlConnection

    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String


    Private dapAvt As New SqlClient.SqlDataAdapter
    Private cmdAvt As New SqlClient.SqlCommand
    Private darAvt As SqlClient.SqlDataReader
    Private dasAvt As New DataSet
    Private davAvt As New DataView
    Private datAvt As New DataTable
    Private strAvt As String

    Private dapAnv As New SqlClient.SqlDataAdapter
    Private cmdAnv As New SqlClient.SqlCommand
    Private darAnv As SqlClient.SqlDataReader
    Private dasAnv As New DataSet
    Private davAnv As New DataView
    Private datAnv As New DataTable
    Private strAnv As String

    Private dapOpe As New SqlClient.SqlDataAdapter
    Private cmdOpe As New SqlClient.SqlCommand
    Private darOpe As SqlClient.SqlDataReader
    Private dasOpe As New DataSet
    Private davOpe As New DataView
    Private datOpe As New DataTable
    Private strOpe As String


    ''' <summary>
    ''' bolExiste is overwritten by every Leer_Prm routine, so it only reflects the most recent
    ''' read.
    ''' </summary>
    Dim bolExisteEmp As Boolean
    Dim bolExisteCryRep As Boolean
    Dim bolExiste As Boolean
    Dim strVecEmp As String
    Dim strVecRep As String
    Dim strAut As String
    Dim strPath1 As String
    Dim strRepPos As String
    Dim modNumLoc As String
    Dim mPathPdf As String
    Dim strVecOpe As String
    Dim modstrcnnBDPdv As String
    Dim modstrBDPdv As String
    Dim modPswSql As String
    Dim strVecPdv As String
    Dim modstrcnnBDAvt As String
    Dim modstrBDAvt As String
    Dim modstrcnnBDAnv As String
    Dim modstrBDAnv As String
    Dim modstrcnnBDOpe As String
    Dim modstrBDOpe As String

    Dim intRep As Integer
    ''' <summary>
    ''' Upper bound of the loop in Imprimir_PdfPos; it equals the highest Case in Asignar_ReportePos
    ''' and the 54-character length of the slice built from strVecEmp.
    ''' </summary>
    Dim intMaxRep As Integer = 54 'MAYOR NUEMERO DE REPORTE EXISTENTE
    Dim strClaveLicencia As String
    Dim modSvrSql As String
    Dim strSvrPos As String
    Dim modNomSvrSql As String
    Dim strPF As String
    Dim strSft As String
    Dim strTxt As String
    Dim strLinea As String
    Dim strPdf As String

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' On an AMD64 processor architecture the 32-bit program-files folder is picked, otherwise
        ' the default one.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' Leer_Instancia2 fills strClaveLicencia and modSvrSql. Without a server name nothing is
        ' queried; the form just beeps and closes.
        Leer_Instancia2()
        If modSvrSql = "" Then
            Beep()
            Me.Close()
            Exit Sub
        End If
        modPswSql = "YOUR_SQL_PASSWORD"
        modstrBDPdv = "BDPdv"
        ' POOLING=FALSE makes every Close end the physical connection, so each Leer_ call opens a
        ' fresh one.
        modstrcnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
        modstrBDAvt = "BDAvt"


        modstrcnnBDAvt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDAvt & ";POOLING=FALSE"
        ' The catalog changes with the key and the current year; with key K in year Y it is
        ' BDAnv_K_Y. BDOpe below follows the same pattern.
        modstrBDAnv = "BDAnv_" & strClaveLicencia & "_" & Today.Year.ToString
        modstrcnnBDAnv = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDAnv & ";POOLING=FALSE"

        modstrBDOpe = "BDOpe_" & strClaveLicencia & "_" & Today.Year.ToString
        modstrcnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"

        Call Leer_PrmPdv()
        ' Mid is 1-based, so this tests the 101st character of the PdvPrm flag string. If
        ' Leer_PrmPdv failed, strVecPdv is 250 zeros and nothing prints.
        If Mid(strVecPdv, 101, 1) = "1" Then
            Call Leer_EmpImp()
            ' Printing requires company row 9998 to exist and its column 4 to read exactly "7".
            ' The five families then print in order: POS, Avt, Anv, Iar, Pru.
            If bolExisteEmp AndAlso strAut = "7" Then
                Call Imprimir_PdfPos()
                Call Imprimir_PdfAvt()
                Call Imprimir_PdfAnv()
                Call Imprimir_PdfIar()
                Call Imprimir_PdfPru()
            End If
            ' The beep sounds whenever the flag is on, whether or not anything printed.
            Beep()
        End If
        Me.Close()

    End Sub

    Private Sub Imprimir_PdfPos()
        ' Mid(CurDir, 1, 2) keeps only the drive, so a current directory of "D:\Apps" gives a base
        ' path starting "D:\".
        mPathPdf = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Pdf\"
        ' Three slices are joined into one 54-character vector: characters 11–49 (39), 100–111
        ' (12) and 123–125 (3). Vector position 40 is therefore character 100 of strVecEmp, and
        ' position 52 is character 123.
        strVecRep = Mid(strVecEmp, 11, 39) & Mid(strVecEmp, 100, 12) & Mid(strVecEmp, 123, 3)

        For intRep = 1 To intMaxRep
            Select Case intRep
                ' Position 47 is never printed, even when its flag is '1'.
                Case 47
                Case Else
                    If Mid(strVecRep, intRep, 1) = "1" Then
                        Call Asignar_ReportePos()
                        strPath1 = mPathPdf & "Reps\" & strRepPos & ".pdf"
                        Call Imprimir_Pdf()
                    End If
            End Select
        Next
    End Sub

    Private Sub Imprimir_PdfAvt()

        ' Avt, Anv, Iar and Pru reports are looked up in a folder named after the current year.
        mPathPdf = Mid(CurDir, 1, 2) & "\SierraDocs\Ventas\" & Today.Year & "\"
        ' Leer_PrmAvt sets modNumLoc, which prefixes every file name. With "012", report 1 becomes
        ' "012 AvtVtaEmp.pdf".
        Call Leer_PrmAvt()
        ' Characters 151–162 give one flag for each of the 12 Avt reports.
        strVecRep = Mid(strVecEmp, 151, 12)

        For intRep = 1 To 12
            If Mid(strVecRep, intRep, 1) = "1" Then
                Call Asignar_ReporteAvt()
                strPath1 = mPathPdf & strPdf & ".pdf"
                Call Imprimir_Pdf()
            End If

        Next

    End Sub

    Private Sub Imprimir_PdfAnv()

        mPathPdf = Mid(CurDir, 1, 2) & "\SierraDocs\Ventas\" & Today.Year & "\"
        Call Leer_PrmAnv()
        ' Characters 166–171 hold the six Anv flags.
        strVecRep = Mid(strVecEmp, 166, 6)

        For intRep = 1 To 6
            If Mid(strVecRep, intRep, 1) = "1" Then
                Call Asignar_ReportesAnv()
                strPath1 = mPathPdf & strPdf & ".pdf"
                Call Imprimir_Pdf()
            End If

        Next

    End Sub

    Private Sub Imprimir_PdfIar()

        mPathPdf = Mid(CurDir, 1, 2) & "\SierraDocs\Ventas\" & Today.Year & "\"
        ' modNumLoc here comes from characters 98–100 of the OpePrm flag string, not from the Avt
        ' or Anv parameter tables.
        Call Leer_PrmOpe()
        ' Characters 181–185 hold the five Iar flags.
        strVecRep = Mid(strVecEmp, 181, 5)

        For intRep = 1 To 5
            If Mid(strVecRep, intRep, 1) = "1" Then
                Call Asignar_ReportesIar()
                strPath1 = mPathPdf & strPdf & ".pdf"
                Call Imprimir_Pdf()
            End If

        Next

    End Sub

    Private Sub Imprimir_PdfPru()

        mPathPdf = Mid(CurDir, 1, 2) & "\SierraDocs\Ventas\" & Today.Year & "\"
        Call Leer_PrmOpe()
        ' Five characters are taken, but the loop below reads only the first one (character 191).
        strVecRep = Mid(strVecEmp, 191, 5)

        For intRep = 1 To 1
            If Mid(strVecRep, intRep, 1) = "1" Then
                Call Asignar_ReportesPru()
                strPath1 = mPathPdf & strPdf & ".pdf"
                Call Imprimir_Pdf()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Reads company row "9998" from PdvEmp, taking column 4 as the authorization code and column 5
    ''' as the flag string. Any failure to open or query keeps the defaults (not found, "0", 200
    ''' zeros). If the stored flag string is shorter than a slice position, Mid returns "" there, so
    ''' that report simply does not print.
    ''' </summary>
    Private Sub Leer_EmpImp()
        Try

            bolExisteEmp = False
            strAut = "0"
            strVecEmp = StrDup(200, "0")
            cnnBDPdv.ConnectionString = modstrcnnBDPdv

            cnnBDPdv.Open()

            strPdv = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = " & PreparaStr("9998")


            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader

            If darPdv.HasRows AndAlso darPdv.Read Then

                Try
                    ' GetString throws on DBNull or a non-string column; the catch keeps the
                    ' default instead of aborting the read.
                    strAut = darPdv.GetString(4).Trim
                Catch ex As Exception
                    strAut = "0"
                End Try
                Try
                    strVecEmp = darPdv.GetString(5).Trim
                Catch ex As Exception
                    strVecEmp = StrDup(200, "0")
                End Try
                bolExisteEmp = True
            End If
        Catch ex As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            ' The reader is only created after Open succeeds, so it can still be Nothing when
            ' Finally runs.
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads AvtPrm row "0001" and takes column 8 as the location prefix, defaulting to "000" when
    ''' the row, column or connection is missing.
    ''' </summary>
    Private Sub Leer_PrmAvt()
        Try
            bolExiste = False
            modNumLoc = "000"
            cnnBDAvt.ConnectionString = modstrcnnBDAvt
            cnnBDAvt.Open()
            strAvt = "SELECT * FROM AvtPrm WHERE AvtPrm_Cve = " & PreparaStr("0001")
            cmdAvt = New SqlClient.SqlCommand(strAvt, cnnBDAvt)

            dapAvt.SelectCommand = New SqlClient.SqlCommand(strAvt, cnnBDAvt)
            darAvt = cmdAvt.ExecuteReader

            If darAvt.HasRows AndAlso darAvt.Read Then

                Try
                    modNumLoc = darAvt.GetString(8)
                Catch ex As Exception
                    modNumLoc = "000"
                End Try
                bolExiste = True
            End If

        Catch ex As Exception
        Finally
            cmdAvt.Dispose()
            dapAvt.Dispose()
            If darAvt IsNot Nothing Then darAvt.Close()
            cnnBDAvt.Close()
            cnnBDAvt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads AnvPrm row "0001" and takes column 4 as the location prefix, with the same "000"
    ''' default.
    ''' </summary>
    Private Sub Leer_PrmAnv()
        Try
            bolExiste = False
            modNumLoc = "000"

            cnnBDAnv.ConnectionString = modstrcnnBDAnv
            cnnBDAnv.Open()

            strAnv = "SELECT * FROM AnvPrm WHERE AnvPrm_Clave = " & PreparaStr("0001")


            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnv)

            dapAnv.SelectCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            darAnv = cmdAnv.ExecuteReader

            If darAnv.HasRows AndAlso darAnv.Read Then

                Try
                    modNumLoc = darAnv.GetString(4)
                Catch ex As Exception
                    modNumLoc = "000"
                End Try
                bolExiste = True
            End If

        Catch ex As Exception

        Finally
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads OpePrm row "0001". Column 32 is a flag string whose characters 98–100 become the
    ''' location prefix.
    ''' </summary>
    Private Sub Leer_PrmOpe()
        Try
            bolExiste = False
            modNumLoc = "000"

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strOpe = "SELECT * FROM OpePrm WHERE OpePrm_Cve= " & PreparaStr("0001")
            cmdOpe = New SqlClient.SqlCommand(strOpe, cnnBDOpe)

            dapOpe.SelectCommand = New SqlClient.SqlCommand(strOpe, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader

            If darOpe.HasRows AndAlso darOpe.Read Then

                Try
                    strVecOpe = darOpe.GetString(32)
                Catch ex As Exception
                    ' A 250-zero fallback makes the prefix below "000".
                    strVecOpe = StrDup(250, "0")

                End Try

                Try
                    modNumLoc = Mid(strVecOpe, 98, 3)
                Catch ex As Exception
                End Try
                bolExiste = True
            End If

        Catch ex As Exception

        Finally
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Maps the report position to a base file name. Positions with no Case get "". From position
    ''' 48 on, the file-name prefix differs from the position: 48 gives "47_Correcciones" and 52
    ''' gives "14_AuditoriaDeTiempos".
    ''' </summary>
    Private Sub Asignar_ReportePos()
        Select Case intRep
            Case 1
                strRepPos = "01_VentasPorSupercategoria"
            Case 2
                strRepPos = "02_VentasPorCategoria"
            Case 3
                strRepPos = "03_VentasPorSubCategoria"
            Case 4
                strRepPos = "04_VentasPorHora"
            Case 5
                strRepPos = "05_VentasPorClasificacion"
            Case 6
                strRepPos = "06_VentasPorPlu"
            Case 10
                strRepPos = "10_AltoMovPluPorImporte"
            Case 11
                strRepPos = "11_AltoMovPluPorCantidad"
            Case 12
                strRepPos = "12_VentasEmpleadoAbre"
            Case 13
                strRepPos = "13_VentasEmpleadoOrdena"
            Case 14
                strRepPos = "14_AuditoriaDeCuentas"
            Case 16
                strRepPos = "16_CortesiasDescuentos"
            Case 17
                strRepPos = "17_Cancelaciones"
            Case 18
                strRepPos = "18_Transferencias"
            Case 19
                strRepPos = "19_Propinas"
            Case 21
                strRepPos = "21_Comisiones"
            Case 23
                strRepPos = "23_Bonos"
            Case 25
                strRepPos = "25_CuentasAbiertas"
            Case 26
                strRepPos = "26_VentasPorTipo"
            Case 27
                strRepPos = "27_VentasDelDia"
            Case 29
                strRepPos = "29_ImpresionDeCuentas"
            Case 30
                strRepPos = "30_EstadisticaDeVentas"
            Case 31
                strRepPos = "31_PlusTransferidos"
            Case 32
                strRepPos = "32_VentasUpcSku"
            Case 33
                strRepPos = "33_CobradoPorCajeros"
            Case 34
                strRepPos = "34_CatalogoEmpleados"
            Case 35
                strRepPos = "35_MotivosDeCancelacion"
            Case 36
                strRepPos = "36_RotacionDeMesas"
            Case 37
                strRepPos = "37_NotasModificadas"
            Case 38
                strRepPos = "38_PlusSeparadosEnNotas"
            Case 42
                strRepPos = "42_BasculaManual"
            Case 44
                strRepPos = "44_PromotoresDeVenta"
            Case 46
                strRepPos = "46_Repartidores"
            Case 47
            Case 48
                strRepPos = "47_Correcciones"
            Case 49
                strRepPos = "48_ImpresorasRe-direccionadas"
            Case 50
                strRepPos = "49_FoliosCancelados"
            Case 51
                strRepPos = "50_FoliosModificados"
            Case 52
                strRepPos = "14_AuditoriaDeTiempos"
            Case 53
                strRepPos = "34_EmpleadosTiempoTrabaj"
            Case 54
                strRepPos = "30_ComparativoVentas"
            Case Else
                strRepPos = ""
        End Select

    End Sub

    ''' <summary>
    ''' Each case yields the location prefix, a space and a fixed name. The Anv, Iar and Pru mappers
    ''' below follow the same pattern, and their callers' loop bounds match their case counts.
    ''' </summary>
    Private Sub Asignar_ReporteAvt()
        Select Case intRep
            Case 1
                strPdf = modNumLoc & " AvtVtaEmp"
            Case 2
                strPdf = modNumLoc & " AvtAudCaj"
            Case 3
                strPdf = modNumLoc & " AvtAudCan"
            Case 4
                strPdf = modNumLoc & " AvtAudCor"
            Case 5
                strPdf = modNumLoc & " AvtEntSal"
            Case 6
                strPdf = modNumLoc & " AvtVtaHor"
            Case 7
                strPdf = modNumLoc & " AvtAudCar"
            Case 8
                strPdf = modNumLoc & " AvtVtaEmpE"
            Case 9
                strPdf = modNumLoc & " AvtForPag"
            Case 10
                strPdf = modNumLoc & " AvtPag92"
            Case 11
                strPdf = modNumLoc & " Dolares"
            Case 12
                strPdf = modNumLoc & " AvtAudCta"
        End Select

    End Sub

    Private Sub Asignar_ReportesAnv()
        Select Case intRep
            Case 1
                strPdf = modNumLoc & " AnvVtaAna"
            Case 2
                strPdf = modNumLoc & " AnvVtaGrS"
            Case 3
                strPdf = modNumLoc & " AnvCorCan"
            Case 4
                strPdf = modNumLoc & " AnvVtaSup"
            Case 5
                strPdf = modNumLoc & " AnvVtaAnu"
            Case 6
                strPdf = modNumLoc & " AnvVtaGrM"
        End Select

    End Sub

    Private Sub Asignar_ReportesIar()
        Select Case intRep
            Case 1
                strPdf = modNumLoc & " IarPluAlm"
            Case 2
                strPdf = modNumLoc & " IarCuaIns"
            Case 3
                strPdf = modNumLoc & " IarVtaAlm"
            Case 4
                strPdf = modNumLoc & " IarVtaDia"
            Case 5
                strPdf = modNumLoc & " IarVtaAnu"
        End Select

    End Sub

    Private Sub Asignar_ReportesPru()
        Select Case intRep
            Case 1
                strPdf = modNumLoc & " PruRecVer"
        End Select

    End Sub


    ''' <summary>
    ''' Shell-executes strPath1 with the "print" verb, which passes the file to whatever application
    ''' Windows has registered for printing that file type. It waits up to 10000 ms so reports go
    ''' out one after another, then asks that application's window to close. Errors such as a
    ''' missing file or no registered handler are swallowed, so the calling loop continues.
    ''' </summary>
    Private Sub Imprimir_Pdf()
        Try
            Using prcPdf As New System.Diagnostics.Process()
                prcPdf.StartInfo.Verb = "print"
                prcPdf.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                prcPdf.StartInfo.CreateNoWindow = True
                prcPdf.StartInfo.FileName = strPath1
                prcPdf.Start()
                prcPdf.WaitForExit(10000)

                prcPdf.CloseMainWindow()
            End Using
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the first line of CnxPdv.txt as "key;server". For "K1;SRV\INST" it sets
    ''' strClaveLicencia "K1", modSvrSql "SRV\INST" and strSvrPos "SRV".
    ''' </summary>
    Private Sub Leer_Instancia2()
        strTxt = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\CnxPdv.txt"
        Try
            FileOpen(1, strTxt, OpenMode.Input)
        Catch ex As Exception

        End Try
        Try
            ' If the file could not be opened, LineInput fails and the line becomes "". Split then
            ' gives a single empty element, so index 1 throws and modSvrSql ends up "".
            strLinea = LineInput(1)
        Catch ex As Exception
            strLinea = ""
        End Try

        Dim aryInfo1() As String = Split(strLinea, ";")
        Try
            strClaveLicencia = aryInfo1(0)
        Catch ex As Exception
            strClaveLicencia = ""
        End Try
        Try
            modSvrSql = aryInfo1(1)
        Catch ex As Exception
            modSvrSql = ""
        End Try
        FileClose(1)
        Dim aryInfo2() As String = Split(modSvrSql, "\")
        Try
            strSvrPos = aryInfo2(0)
        Catch ex As Exception
            strSvrPos = ""
        End Try

    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal. Blank input gives NULL; otherwise quotes are doubled and
    ''' the trimmed value is wrapped in quotes, so O'Neil becomes 'O''Neil' and "0001" becomes
    ''' '0001'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Dim sbCadena As New StringBuilder
        If strValor.Trim = "" Then
            sbCadena.Append("NULL")
        Else
            strValor = Replace(strValor, "'", "''")
            sbCadena.Append("'" & strValor.Trim & "'")
        End If

        Return sbCadena.ToString

    End Function

    ''' <summary>
    ''' Reads PdvPrm row "0001" and takes column 2 as the master flag string tested in Form1_Load.
    ''' Unlike the other readers, it shows the error text in a message box before falling back to
    ''' 250 zeros.
    ''' </summary>
    Private Sub Leer_PrmPdv()
        Try
            bolExiste = False

            strVecPdv = StrDup(250, "0")
            cnnBDPdv.ConnectionString = modstrcnnBDPdv

            cnnBDPdv.Open()

            strPdv = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")

            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader

            If darPdv.HasRows AndAlso darPdv.Read Then

                Try
                    strVecPdv = darPdv.GetString(2)
                Catch ex As Exception
                    strVecPdv = StrDup(250, "0")
                End Try
                bolExiste = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub

End Class
