' Reads lookup data for the order screen into form-level fields and views, and writes SQL changes
' back to SQL Server. Some methods only scan DataViews that are already loaded (davRef, davPep,
' davTbt) and leave their results in shared fields. Others open a connection from a module
' connection string, fill a DataSet or read one row, and close it in Finally. Every write helper
' runs whatever SQL text is in the shared field strDatos, so callers must set strDatos first. Some
' writers open their own connection, while Actualiza_datosTkn, Actualiza_datosWeb and
' Actualiza_datos2 use one the caller has already opened.
Imports System.Data
Imports System.Math
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the first davRef row whose aPos equals mPos and whose aPlu equals strPluX, and copies
    ''' its aImp and aImp2 into strImpX and strImp2. bolExiste is True only when such a row is
    ''' found. strStaX is not reset at the start, so when no row matches it keeps the value from an
    ''' earlier call.
    ''' </summary>
    Private Sub Leer_Enrutamiento()
        bolExiste = False
        strImpX = ""
        strImp2 = ""
        For intE = 0 To davRef.Count - 1
            If davRef(intE)("aPos") = mPos Then
                If davRef(intE)("aPlu") = strPluX Then
                    ' Assigning a DBNull column to a String throws, so each column has its own Try
                    ' that falls back to an empty string without skipping the other columns.
                    Try
                        strImpX = davRef(intE)("aImp")
                    Catch ex As Exception
                        strImpX = ""
                    End Try
                    Try
                        strImp2 = davRef(intE)("aImp2")
                    Catch ex As Exception
                        strImp2 = ""
                    End Try
                    Try
                        strStaX = davRef(intE)("aSta")
                    Catch ex As Exception
                        strStaX = ""
                    End Try
                    'Salida por Baja
                    If strStaX = "1" Then
                        strImpX = ""
                        strImp2 = ""
                    End If
                    bolExiste = True
                    ' The first match wins, and any later duplicate rows for the same terminal and
                    ' PLU are ignored.
                    Exit For
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' The caller must set strDiaEp and strHorEp first. strTabEp starts at "1" and is overwritten
    ''' by every davPep row that matches the terminal, the day and the time window. The loop never
    ''' exits early, so the last matching row wins.
    ''' </summary>
    Private Sub BuscarPrecio_Estrategia()
        'Leer en Tabla de Eventos Promocionales SPV el evento vigente del día y la hora
        strTabEp = "1"
        For intEp = 0 To davPep.Count - 1
            strPosPep = davPep(intEp)("aPos")
            strDiaPep = davPep(intEp)("aDia")
            strHr1Pep = davPep(intEp)("aHr1")
            strHr2Pep = davPep(intEp)("aHr2")
            If strPosPep = mPos Then
                If strDiaPep = strDiaEp Then
                    ' The times are compared as text, so the hours must share one zero-padded
                    ' format for this to follow clock order. For example, "09:30" >= "08:00" and
                    ' "09:30" <= "12:00" both hold, so that row's aTab is taken.
                    If strHorEp >= strHr1Pep And strHorEp <= strHr2Pep Then
                        strTabEp = davPep(intEp)("aTab")
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs the query the caller placed in strCdx and binds the result to grdCdx through davCdx.
    ''' Any error is ignored, and the grid keeps its previous data source.
    ''' </summary>
    Private Sub Exhibir_Nota()
        Try
            ' Fill appends to an existing table, so the DataSet is cleared first to keep rows from
            ' an earlier call from piling up.
            dasCdx.Clear()
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dapCdx.Fill(dasCdx, "tabCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch ex As Exception
        Finally
            dapCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the vwEmp rows whose aAut equals "6" into a new DataSet and exposes them through
    ''' datEmp6 and davEmp6.
    ''' </summary>
    Private Sub Exhibe_Emp()
        Try
            cnnBDEmp6.ConnectionString = modstrcnnBDPdv
            cnnBDEmp6.Open()
            strEmp6 = "SELECT * FROM vwEmp WHERE aAut = " & PreparaStr("6")
            dapEmp6.SelectCommand = New SqlCommand(strEmp6, cnnBDEmp6)
            dasEmp6 = New DataSet
            dapEmp6.Fill(dasEmp6, "tabEmp6")
            datEmp6 = dasEmp6.Tables("tabEmp6")
            If Not (dasEmp6 Is Nothing) Then
                davEmp6 = New DataView
                davEmp6 = dasEmp6.Tables("tabEmp6").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapEmp6.Dispose()
            dasEmp6.Dispose()
            cnnBDEmp6.Close()
            cnnBDEmp6.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up strCveSku in PdvSku with a parameterized query and reads only the first row. The
    ''' row's columns go into shared fields such as the names, the price, the three quantity and
    ''' price tiers, strTabIva, strVecSku, intInv, strPluX and strCveAlt. bolExisteSku is True only
    ''' when a row was read. When no row is found, every field except strVecSku keeps its earlier
    ''' value.
    ''' </summary>
    Private Sub Leer_Sku()
        Try
            bolExisteSku = False
            ' strVecSku is preset to 100 "0" characters, so a missing SKU or a failed connection
            ' still leaves a zero vector in it.
            strVecSku = StrDup(100, "0")
            cnnBDSku.ConnectionString = modstrcnnBDPdv
            cnnBDSku.Open()
            strSku = "SELECT * FROM PdvSku WHERE PdvSku_Cve = @Cve"
            cmdSku = New SqlCommand(strSku, cnnBDSku)
            cmdSku.Parameters.AddWithValue("@Cve", strCveSku)
            dapSku.SelectCommand = cmdSku
            darSku = cmdSku.ExecuteReader
            If Not darSku.HasRows Then
            Else
                If darSku.Read() Then
                    Try
                        ' Columns are read by position from SELECT *, so adding or reordering
                        ' PdvSku columns shifts every ordinal below. Each read has its own Try, so
                        ' a null or mistyped column falls back to its default without stopping the
                        ' others.
                        strNomLX = darSku.GetString(1).TrimEnd
                    Catch ex As Exception
                        strNomLX = "."
                    End Try
                    Try
                        strNomCX = darSku.GetString(2).Trim
                    Catch ex As Exception
                        strNomCX = "."
                    End Try
                    Try
                        decPre = darSku.GetDecimal(3)
                    Catch ex As Exception
                        decPre = 0
                    End Try
                    Try
                        decCanEp1 = darSku.GetDecimal(4)
                    Catch ex As Exception
                        decCanEp1 = 0
                    End Try
                    Try
                        decCanEp2 = darSku.GetDecimal(5)
                    Catch ex As Exception
                        decCanEp2 = 0
                    End Try
                    Try
                        decCanEp3 = darSku.GetDecimal(6)
                    Catch ex As Exception
                        decCanEp3 = 0
                    End Try
                    Try
                        decPreEp1 = darSku.GetDecimal(7)
                    Catch ex As Exception
                        decPreEp1 = 0
                    End Try
                    Try
                        decPreEp2 = darSku.GetDecimal(8)
                    Catch ex As Exception
                        decPreEp2 = 0
                    End Try
                    Try
                        decPreEp3 = darSku.GetDecimal(9)
                    Catch ex As Exception
                        decPreEp3 = 0
                    End Try
                    Try
                        strTabIva = darSku.GetString(10).Trim
                    Catch ex As Exception
                        strTabIva = "0"
                    End Try
                    Try
                        strVecSku = darSku.GetString(11).Trim
                    Catch ex As Exception
                        strVecSku = StrDup(100, "0")
                    End Try
                    Try
                        intInv = darSku.GetInt32(12)
                    Catch ex As Exception
                        intInv = 0
                    End Try
                    Try
                        strPluX = darSku.GetString(13).Trim
                    Catch ex As Exception
                        strPluX = ""
                    End Try
                    Try
                        strCveAlt = darSku.GetString(14).Trim
                    Catch ex As Exception
                        strCveAlt = ""
                    End Try
                    bolExisteSku = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdSku.Dispose()
            dapSku.Dispose()
            ' If Open or ExecuteReader fails, no new reader exists, so Close is called only when
            ' darSku is not Nothing.
            If Not darSku Is Nothing Then darSku.Close()
            cnnBDSku.Close()
            cnnBDSku.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills davTip from vwTip using cnnBDTip without opening it. A DataAdapter opens a closed
    ''' connection for Fill and closes it afterwards, but this needs cnnBDTip to already hold a
    ''' connection string.
    ''' </summary>
    Private Sub Cargar_Tipos()
        Try
            'Tabla de Promociones
            dasTip.Clear()
            strTip = "SELECT * FROM vwTip "
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDTip)
            dapTip.Fill(dasTip, "tabTip")
            If Not (dasTip Is Nothing) Then
                davTip = dasTip.Tables("tabTip").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapTip.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Totals the PdvCdx lines of account mCta and pointer mPtr whose PdvCdx_StaAbi is "0". The
    ''' result has one row per note, with the summed PdvCdx_Sub as aTot. For example, two lines of
    ''' the same note with subtotals 10 and 15 come back as one row with aTot 25.
    ''' </summary>
    Private Sub Exhibe_Notas()
        Try
            dasCdxN.Clear()
            cnnBDCdxN.ConnectionString = modstrcnnBDPdv
            cnnBDCdxN.Open()
            ' The HAVING conditions use only grouped columns, so they drop whole groups and leave
            ' the totals of the kept groups unchanged.
            strCdxN = "SELECT PdvCdx_Cta AS aCta, " & _
                      "PdvCdx_StaAbi AS aStaAbi, PdvCdx_Not AS aNot, " & _
                      "SUM(PdvCdx_Sub) AS aTot, PdvCdx_Ptr AS aPtr " & _
                      "FROM PdvCdx GROUP BY PdvCdx_Cta, PdvCdx_StaAbi, PdvCdx_Not, PdvCdx_Ptr " & _
                      "HAVING (PdvCdx_StaAbi = " & PreparaStr("0") & ") " & _
                      "AND (PdvCdx_Cta = " & PreparaStr(mCta) & ") " & _
                      "AND PdvCdx_Ptr = " & PreparaStr(mPtr)
            dapCdxN.SelectCommand = New SqlCommand(strCdxN, cnnBDCdxN)
            dapCdxN.Fill(dasCdxN, "tabCdxN")
            If Not (dasCdxN Is Nothing) Then
                davCdxN = dasCdxN.Tables("tabCdxN").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapCdxN.Dispose()
            cnnBDCdxN.Close()
            cnnBDCdxN.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Copies the aExh and aCua vectors of the davTbt row whose aCve equals strCveTab. When no row
    ''' matches, both vectors stay at 100 "0" characters, but mstrNoExh keeps its earlier value.
    ''' Only aSta is guarded, so a null aExh or aCua raises an exception to the caller.
    ''' </summary>
    Private Sub Leer_Tablero()
        strVecExh = StrDup(100, "0")
        strVecTip = StrDup(100, "0")
        For intT = 0 To davTbt.Count - 1
            If strCveTab = davTbt(intT)("aCve") Then
                strVecExh = davTbt(intT)("aExh")
                strVecTip = davTbt(intT)("aCua")
                Try
                    mstrNoExh = davTbt(intT)("aSta")
                Catch ex As Exception
                    mstrNoExh = "0"
                End Try
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs only when mCnxBdCer is 1. It looks up mNumCert in CerCer, sets bolExisteCert and reads
    ''' the email from column 4. mdecSalCert is reset to 0 here but not read from the row.
    ''' </summary>
    Private Sub Leer_Certificado()
        If mCnxBdCer = 1 Then
            'Leer en CerCer BDCer.mdf para saber si existe el número de certificado
            Try
                bolExisteCert = False
                mdecSalCert = 0
                cnnBDCer.ConnectionString = modstrcnnBDCer
                cnnBDCer.Open()
                strCer = "SELECT * FROM CerCer WHERE CerCer_Cve = @Cve"
                cmdCer = New SqlCommand(strCer, cnnBDCer)
                cmdCer.Parameters.AddWithValue("@Cve", mNumCert)
                dapCer.SelectCommand = cmdCer
                darCer = cmdCer.ExecuteReader
                If Not darCer.HasRows Then
                Else
                    If darCer.Read() Then
                        'Correo electrónico
                        Try
                            mEmail = darCer.GetString(4).Trim
                        Catch ex As Exception
                            mEmail = ""
                        End Try
                        bolExisteCert = True
                    End If
                End If
            Catch ex As Exception
                ' Any exception, whether from the connection or from the query, shows the same "no
                ' connection" message with mintMsgAut set to 0.
                mMsg1 = "No hay conexión a BDCer"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
            Finally
                ' The cleanup is wrapped in its own Try because the reader or connection may never
                ' have been created or opened, and a failure while closing must not escape the
                ' Finally.
                Try
                    cmdCer.Dispose()
                    dapCer.Dispose()
                    darCer.Close()
                    cnnBDCer.Close()
                    cnnBDCer.Dispose()
                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Runs only when mCnxBdVip is 1. It reuses the cnnBDCer, cmdCer and darCer objects, but
    ''' against the VipCli connection string, and looks up mTarjPun. strCatCli is reset to "0" first
    ''' and then read from column 1. Leer_Porc later uses it as its key.
    ''' </summary>
    Private Sub Leer_TarjetaPuntos()
        If mCnxBdVip = 1 Then
            'Leer en VipCli BDVip.mdf para saber si existe el número de tarjeta de puntos
            Try
                bolExistePun = False
                strCatCli = "0"
                cnnBDCer.ConnectionString = modstrcnnBDVip
                cnnBDCer.Open()
                strCer = "SELECT * FROM VipCli WHERE VipCli_Cve = @Cve"
                cmdCer = New SqlCommand(strCer, cnnBDCer)
                cmdCer.Parameters.AddWithValue("@Cve", mTarjPun)
                dapCer.SelectCommand = cmdCer
                darCer = cmdCer.ExecuteReader
                If Not darCer.HasRows Then
                Else
                    If darCer.Read() Then
                        'Categoría del Cliente
                        Try
                            strCatCli = darCer.GetString(1)
                        Catch ex As Exception
                            strCatCli = "0"
                        End Try
                        'Correo elctrónico
                        Try
                            mEmail = darCer.GetString(10).Trim
                        Catch ex As Exception
                            mEmail = ""
                        End Try
                        bolExistePun = True
                    End If
                End If
            Catch ex As Exception
                mMsg1 = "No hay conexión a BDVip"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
            Finally
                Try
                    cmdCer.Dispose()
                    dapCer.Dispose()
                    darCer.Close()
                    cnnBDCer.Close()
                    cnnBDCer.Dispose()
                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Reads the discount for category strCatCli from PdvPor column 1 into decPorTab. If no row
    ''' exists or an error occurs, decPorTab keeps its earlier value, because it is not reset and
    ''' errors are ignored silently.
    ''' </summary>
    Private Sub Leer_Porc()
        'Leer en PdvPor BDPdv.mdf para saber si existe el descuento por tarjeta
        Try
            cnnBDCer.ConnectionString = modstrcnnBDPdv
            cnnBDCer.Open()
            strCer = "SELECT * FROM PdvPor WHERE PdvPor_Cve = " & PreparaStr(strCatCli)
            cmdCer = New SqlCommand(strCer, cnnBDCer)
            dapCer.SelectCommand = New SqlCommand(strCer, cnnBDCer)
            darCer = cmdCer.ExecuteReader
            If Not darCer.HasRows Then
            Else
                If darCer.Read() Then
                    'Descuento %
                    Try
                        decPorTab = darCer.GetDecimal(1)
                    Catch ex As Exception
                        decPorTab = 0
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            cmdCer.Dispose()
            dapCer.Dispose()
            If Not darCer Is Nothing Then darCer.Close()
            cnnBDCer.Close()
            cnnBDCer.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds strNot for the vwCdx lines of mPtr, leaving out PLUs that start with "9" and ordering
    ''' by aCve, before calling Leer_Nota. mNot above 1 selects the Ordenar_ColumnasCdx2 column
    ''' layout, and any other value selects Ordenar_ColumnasCdx.
    ''' </summary>
    Private Sub Exhibe_Cuenta()
        'vwCdx todos los reimpresos menos consecutivos arrojados por la reimpresión
        strNot = "SELECT * FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & _
             " AND NOT SUBSTRING(aPlu, 1, 1) = " & _
             PreparaStr("9") & _
                 " ORDER BY aCve"
        Leer_Nota()
        If mNot > 1 Then
            Ordenar_ColumnasCdx2()
        Else
            Ordenar_ColumnasCdx()
        End If
        ' The grid is loaded, scrolled and highlighted only when davNot has rows.
        If davNot.Count > 0 Then
            Cargar_Nota()
            Try
                ' Scrolls so the last row is visible. Setting this throws when the index is out of
                ' range or the grid cannot scroll, and that failure is ignored so the yellow
                ' highlighting still runs.
                grdCdx.FirstDisplayedScrollingRowIndex = grdCdx.RowCount - 1
            Catch ex As Exception
            End Try
            Asignar_colorAmarillo()
        End If
    End Sub
    ''' <summary>
    ''' Loads the client mCli's vwCon rows with the highest aFol first into a new DataSet, exposed
    ''' through datCon and davCon.
    ''' </summary>
    Private Sub Exhibe_Consumos()
        Try
            cnnBDCon.ConnectionString = modstrcnnBDPdv
            cnnBDCon.Open()
            'vwCon BDPdv.mdf
            strCon = "SELECT * FROM vwCon WHERE aCve = " & PreparaStr(mCli) & " ORDER BY aFol DESC"
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDCon)
            dasCon = New DataSet
            dapCon.Fill(dasCon, "tabCon")
            datCon = dasCon.Tables("tabCon")
            If Not (dasCon Is Nothing) Then
                davCon = New DataView
                davCon = dasCon.Tables("tabCon").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapCon.Dispose()
            dasCon.Dispose()
            cnnBDCon.Close()
            cnnBDCon.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Clears dasCli and loads the vwCliGrl rows whose aDes equals the fixed value "xxx" into
    ''' davCli.
    ''' </summary>
    Private Sub Leer_VistaCli()
        Try
            dasCli.Clear()
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            strCli = "SELECT * FROM vwCliGrl WHERE aDes = " & PreparaStr("xxx")
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            dapCli.Fill(dasCli, "tabCli")
            davCli = New DataView
            davCli = dasCli.Tables("tabCli").DefaultView
        Catch ex As Exception
        Finally
            dapCli.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Executes strDatos on cnnBDTkn, which the caller must already have opened and must close.
    ''' Errors are ignored and not logged.
    ''' </summary>
    Private Sub Actualiza_datosTkn()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDTkn)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' When mCnxBdCer is 1, opens the certificate database and executes strDatos. Any failure shows
    ''' the "no connection" message.
    ''' </summary>
    Private Sub Actualiza_DatosCer()
        'Base de Datos BDCer.mdf
        If mCnxBdCer = 1 Then
            Try
                cnnBDCer.ConnectionString = modstrcnnBDCer
                cnnBDCer.Open()
                cmdDatos = New SqlCommand(strDatos, cnnBDCer)
                cmdDatos.ExecuteNonQuery()
            Catch ex As Exception
                mMsg1 = "No hay conexión a BDCer"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
            Finally
                Try
                    cmdDatos.Dispose()
                    cnnBDCer.Close()
                    cnnBDCer.Dispose()
                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub
    ''' <summary>
    ''' When mCnxBdVip is 1, calls Elimina_TP first and then inserts one VipCdx row. The row's
    ''' values are, in order, mTarjPun, strFechaG, mSuc, mCta, mEmp, mstrFolio, decCar, decAbo and
    ''' "0".
    ''' </summary>
    Private Sub Actualizar_BDPuntos()
        If mCnxBdVip = 1 Then
            Elimina_TP()
            ' The INSERT has no column list, so these nine values must match the order and number
            ' of the VipCdx columns.
            strCer = "INSERT INTO VipCdx VALUES (" & _
                    PreparaStr(mTarjPun) & "," & _
                    PreparaStr(strFechaG) & "," & _
                    PreparaStr(mSuc) & "," & _
                    PreparaStr(mCta) & "," & _
                    PreparaStr(mEmp) & "," & _
                    PreparaStr(mstrFolio) & "," & _
                    PreparaStr(decCar) & "," & _
                    PreparaStr(decAbo) & "," & _
                    PreparaStr("0") & _
                    ")"
            dapCer.InsertCommand = New SqlCommand(strCer, cnnBDCer)
            'Declarar variable global que será usada por la siguiente función
            strDatos = strCer
            Actualiza_DatosPun()
        End If
    End Sub
    ''' <summary>
    ''' Opens cnnBDCta, executes strDatos and always closes the connection. A failure is logged
    ''' through Grabar_ErrLog with the method name, the SQL text and the exception.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Actualiza_datos: " & strDatos & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datosWeb()
        Try
            ' cnnBDWeb must already be open. A failure is written to the error log.
            cmdDatos = New SqlCommand(strDatos, cnnBDWeb)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Actualiza_datosWeb: " & strDatos & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datos2()
        Try
            ' Uses cnnBDCta as left open by the caller. Failures are appended to the caller's
            ' strMsgLog and written to the error log.
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = strMsgLog & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when the fourth character of mVecPlu is "1", since Mid is 1-based. For example,
    ''' "0001..." qualifies and "0000..." does not. It then adds intCan units of strPluX through
    ''' sp_SumarInv, using Inventario_EnLinea on cnnBDInv.
    ''' </summary>
    Private Sub Sumar_Inventario()
        'Inventario_EnLinea
        If Mid(mVecPlu, 4, 1) = "1" Then
            ' There is no Try here, so a failure to open the connection propagates to the caller.
            cnnBDInv.ConnectionString = modstrcnnBDPdv
            cnnBDInv.Open()
            strInv = "EXEC dbo.sp_SumarInv " & PreparaStr(intCan) & "," & PreparaStr(strPluX)
            Inventario_EnLinea()
            cnnBDInv.Close()
            cnnBDInv.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors Sumar_Inventario under the same mVecPlu condition, but subtracts intCan units of
    ''' strPluX through sp_RestarInv.
    ''' </summary>
    Private Sub Restar_Inventario()
        'Inventario_EnLinea
        If Mid(mVecPlu, 4, 1) = "1" Then
            cnnBDInv.ConnectionString = modstrcnnBDPdv
            cnnBDInv.Open()
            strInv = "EXEC dbo.sp_RestarInv " & PreparaStr(intCan) & "," & PreparaStr(strPluX)
            Inventario_EnLinea()
            cnnBDInv.Close()
            cnnBDInv.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Behaves like Actualiza_datos, opening cnnBDCta, executing strDatos and closing it. Only the
    ''' method name written to the error log differs.
    ''' </summary>
    Private Sub Actualiza_datosCta()
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Actualiza_datosCta: " & strDatos & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub
End Class
