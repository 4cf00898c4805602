' Reads point-of-sale records from SQL Server into the form's shared fields and data views, and
' runs prepared update statements. Each reader builds its SELECT by joining keys passed through
' PreparaStr, copies columns into fields, and closes its objects in Finally. A lookup that finds
' no row leaves its existence flag False. Every Actualiza_ helper runs whatever statement is in
' strDatos, so the caller sets strDatos first. Helpers ending in 2, and the Tkn and Web ones, use
' a connection the caller has already opened, while the others open and close their own. Failures
' are shown through Exhibir_Mensaje, logged with the statement through Grabar_ErrLog, or dropped
' silently, depending on the method.
Imports System
Imports System.Drawing.Printing
Imports System.Text
Imports System.Resources
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the PdvSku row for strCveSku. Callers must test bolExisteSku, because a miss or an
    ''' error resets only the flag and strVecSku, and the other SKU fields keep what an earlier call
    ''' left in them.
    ''' </summary>
    Private Sub Leer_Sku()
        Try
            bolExisteSku = False
            strVecSku = StrDup(100, "0")
            cnnBDSku.ConnectionString = modstrcnnBDPdv
            cnnBDSku.Open()
            strSku = "SELECT * FROM PdvSku WHERE PdvSku_Cve = " & PreparaStr(strCveSku)
            cmdSku = New SqlCommand(strSku, cnnBDSku)
            dapSku.SelectCommand = New SqlCommand(strSku, cnnBDSku)
            darSku = cmdSku.ExecuteReader
            If darSku.HasRows Then
                If darSku.Read = True Then
                    Try
                        ' Columns are read by position from SELECT *, so the PdvSku column order
                        ' is part of this code. Column 1 goes to strNomLX and so on up to column
                        ' 14 in strCveAlt. Each read has its own Try, so a null or mistyped column
                        ' falls back to ".", 0 or an empty key without losing the other columns.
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
                        ' strTabIeps is characters 99 and 100 of the vector. Mid does not throw on
                        ' a short vector: one of 99 characters gives a one-character code and a
                        ' shorter one gives an empty code.
                        strTabIeps = Mid(strVecSku, 99, 2)
                    Catch ex As Exception
                        strTabIeps = "00"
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
                    ' Set last, so True means every column was read, with fallbacks where needed.
                    bolExisteSku = True
                End If
            End If
        Catch ex As Exception
            ' Any failure from opening through reading ends here and is shown to the user, not
            ' logged.
            mMsg1 = "No hay conexión a BDPdv"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        Finally
            ' The null checks cover a failure that happens before the command or reader exists.
            ' The reader is closed before the connection.
            If Not cmdSku Is Nothing Then cmdSku.Dispose()
            dapSku.Dispose()
            If Not darSku Is Nothing Then darSku.Close()
            cnnBDSku.Close()
            cnnBDSku.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' cnnBDTip is not opened here, because the data adapter opens and closes a closed connection
    ''' itself. Clearing dasTip first keeps repeated calls from stacking rows. An error is dropped
    ''' and davTip keeps its earlier view.
    ''' </summary>
    Private Sub Cargar_Tipos()
        Try
            dasTip.Clear()
            strTip = "SELECT * FROM vwTip "
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDTip)
            dapTip.Fill(dasTip, "tabTip")
            If dasTip Is Nothing = False Then
                davTip = dasTip.Tables("tabTip").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapTip.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Notas()
        Try
            dasCdxN.Clear()
            cnnBDCdxN.ConnectionString = modstrcnnBDPdv
            cnnBDCdxN.Open()
            ' Gives one row per ticket. PdvCdx lines are grouped by account, status, ticket and
            ' aPtr, and aTot sums PdvCdx_Sub in each group. HAVING keeps status "0" for mCta and
            ' mPtr. For example, lines of 10, 20 and 5 on one ticket give a single row with aTot
            ' 35.
            strCdxN = "SELECT PdvCdx_Cta AS aCta, PdvCdx_StaAbi AS aStaAbi, PdvCdx_Not AS aNot, SUM(PdvCdx_Sub) AS aTot, PdvCdx_Ptr AS aPtr " & _
                    "FROM PdvCdx " & _
                    "GROUP BY PdvCdx_Cta, PdvCdx_StaAbi, PdvCdx_Not, PdvCdx_Ptr " & _
                    "HAVING (PdvCdx_StaAbi = " & PreparaStr("0") & ") AND (PdvCdx_Cta = " & PreparaStr(mCta) & ") AND PdvCdx_Ptr = " & PreparaStr(mPtr)
            dapCdxN.SelectCommand = New SqlCommand(strCdxN, cnnBDCdxN)
            dapCdxN.Fill(dasCdxN, "tabCdxN")
            If dasCdxN Is Nothing = False Then
                davCdxN = dasCdxN.Tables("tabCdxN").DefaultView
            End If
        Catch ex As Exception
            ' The full SQL text goes to the log and nothing is shown.
            strMsgLog = "Exhibe_Notas: " & strCdxN & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            dapCdxN.Dispose()
            cnnBDCdxN.Close()
            cnnBDCdxN.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Copies aExh and aCua from the first davTbt row whose aCve equals strCveTab. With no match
    ''' both vectors stay 100 zeros, and strNoExh and mstrNoExh keep their earlier values.
    ''' </summary>
    Private Sub Leer_Tablero()
        strVecExh = StrDup(100, "0")
        strVecTip = StrDup(100, "0")
        For intT = 0 To davTbt.Count - 1
            If strCveTab = davTbt(intT)("aCve") Then
                strVecExh = davTbt(intT)("aExh")
                strVecTip = davTbt(intT)("aCua")
                Try
                    ' An unreadable aSta becomes "0" before being copied into mstrNoExh.
                    strNoExh = davTbt(intT)("aSta")
                Catch ex As Exception
                    strNoExh = "0"
                End Try
                mstrNoExh = strNoExh
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Does nothing when mCnxBdCer is not 1, so bolExisteCert and mEmail keep their values. When a
    ''' row is found, column 4 becomes mEmail, or empty if it is null.
    ''' </summary>
    Private Sub Leer_Certificado()
        If mCnxBdCer = 1 Then
            Try
                bolExisteCert = False
                mdecSalCert = 0
                cnnBDCer.ConnectionString = modstrcnnBDCer
                cnnBDCer.Open()
                strCer = "SELECT * FROM CerCer WHERE CerCer_Cve = " & PreparaStr(mNumCert)
                cmdCer = New SqlCommand(strCer, cnnBDCer)
                dapCer.SelectCommand = New SqlCommand(strCer, cnnBDCer)
                darCer = cmdCer.ExecuteReader
                If darCer.HasRows Then
                    If darCer.Read = True Then
                        Try
                            mEmail = darCer.GetString(4).Trim
                        Catch ex As Exception
                            mEmail = ""
                        End Try
                        bolExisteCert = True
                    End If
                End If
            Catch ex As Exception
                mMsg1 = "No hay conexión a BDCer"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
            Finally
                ' Cleanup has its own Try because cmdCer or darCer may be Nothing after a failed
                ' Open, and any error here is dropped.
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
    ''' Uses the same cnnBDCer, cmdCer and darCer objects as Leer_Certificado against the VIP
    ''' database, so one must finish before the other starts. strCatCli starts at "0" and takes
    ''' column 1 untrimmed. Leer_Porc then looks it up, so this must run first. When mCnxBdVip is
    ''' not 1, strCatCli is left unchanged.
    ''' </summary>
    Private Sub Leer_TarjetaPuntos()
        If mCnxBdVip = 1 Then
            Try
                bolExistePun = False
                strCatCli = "0"
                cnnBDCer.ConnectionString = modstrcnnBDVip
                cnnBDCer.Open()
                strCer = "SELECT * FROM VipCli WHERE VipCli_Cve = " & PreparaStr(mTarjPun)
                cmdCer = New SqlCommand(strCer, cnnBDCer)
                dapCer.SelectCommand = New SqlCommand(strCer, cnnBDCer)
                darCer = cmdCer.ExecuteReader
                If darCer.HasRows Then
                    If darCer.Read = True Then
                        Try
                            strCatCli = darCer.GetString(1)
                        Catch ex As Exception
                            strCatCli = "0"
                        End Try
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
    ''' Stores column 1 of the PdvPor row for strCatCli in decPorTab. A missing row leaves decPorTab
    ''' as it was, a null column gives 0, and connection errors are dropped without a message.
    ''' </summary>
    Private Sub Leer_Porc()
        Try
            cnnBDCer.ConnectionString = modstrcnnBDPdv
            cnnBDCer.Open()
            strCer = "SELECT * FROM PdvPor WHERE PdvPor_Cve = " & PreparaStr(strCatCli)
            cmdCer = New SqlCommand(strCer, cnnBDCer)
            dapCer.SelectCommand = New SqlCommand(strCer, cnnBDCer)
            darCer = cmdCer.ExecuteReader
            If darCer.HasRows Then
                If darCer.Read = True Then
                    Try
                        decPorTab = darCer.GetDecimal(1)
                    Catch ex As Exception
                        decPorTab = 0
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            If Not cmdCer Is Nothing Then cmdCer.Dispose()
            dapCer.Dispose()
            If Not darCer Is Nothing Then darCer.Close()
            cnnBDCer.Close()
            cnnBDCer.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Cuenta()
        ' The query is placed in strNot before Leer_Nota is called. It leaves out lines whose aPlu
        ' begins with "9" and orders the rest by aCve.
        strNot = "SELECT * FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & " AND NOT SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9") & " ORDER BY aCve"
        Leer_Nota()
        ' The column layout is set before loading. Loading, positioning and highlighting run only
        ' when davNot has rows, so an empty result changes only the columns.
        If mNot > 1 Then
            Ordenar_ColumnasCdx2()
        Else
            Ordenar_ColumnasCdx()
        End If
        If davNot.Count > 0 Then
            Cargar_Nota()
            Posicionar_UltimoRenglon()
            Asignar_colorAmarillo()
            Eliminar_Selected0()
        End If
    End Sub

    ''' <summary>
    ''' Builds a new DataSet on each call with the vwCon rows for mCli, highest aFol first. Errors
    ''' are dropped.
    ''' </summary>
    Private Sub Exhibe_Consumos()
        Try
            cnnBDCon.ConnectionString = modstrcnnBDPdv
            cnnBDCon.Open()
            strCon = "SELECT * FROM vwCon WHERE aCve = " & PreparaStr(mCli) & " ORDER BY aFol DESC"
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDCon)
            dasCon = New DataSet
            dapCon.Fill(dasCon, "tabCon")
            datCon = dasCon.Tables("tabCon")
            If dasCon Is Nothing = False Then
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
    ''' Matches aDes against one fixed text, so davCli gets the vwCliGrl columns and only rows with
    ''' exactly that description. Errors are dropped.
    ''' </summary>
    Private Sub Leer_VistaCli()
        Try
            dasFir.Clear()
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
    ''' cnnBDTkn is used as it is, so the caller opens it before and closes it after. Failures are
    ''' logged with the statement and not shown.
    ''' </summary>
    Private Sub Actualiza_datosTkn()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDTkn)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Actualiza_datosTkn: " & strDatos & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the certificate connection, runs strDatos and closes it, only when mCnxBdCer is 1. A
    ''' failure shows the connection message instead of logging the statement.
    ''' </summary>
    Private Sub Actualiza_DatosCer()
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
    ''' Same as Actualiza_DatosCer, but the caller opens and closes cnnBDCer around it.
    ''' </summary>
    Private Sub Actualiza_DatosCer2()
        If mCnxBdCer = 1 Then
            Try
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
                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs only when mCnxBdVip is 1, and calls Elimina_TP before the insert. The INSERT gives nine
    ''' values with no column names, so they must follow the VipCdx column order, from mTarjPun
    ''' first to a literal "0" last. The statement reaches Actualiza_DatosPun through strDatos.
    ''' </summary>
    Private Sub Actualizar_BDPuntos()
        If mCnxBdVip = 1 Then
            Elimina_TP()
            strCer = "INSERT INTO VipCdx VALUES (" & PreparaStr(mTarjPun) & "," & PreparaStr(strFechaG) & "," & _
                                                     PreparaStr(mSuc) & "," & PreparaStr(mCta) & "," & _
                                                     PreparaStr(mEmp) & "," & PreparaStr(mstrFolio) & "," & _
                                                     PreparaStr(decCar) & "," & PreparaStr(decAbo) & "," & _
                                                     PreparaStr("0") & ")"
            dapCer.InsertCommand = New SqlCommand(strCer, cnnBDCer)
            strDatos = strCer
            Actualiza_DatosPun()
        End If
    End Sub

    ''' <summary>
    ''' Opens cnnBDCta on the Pdv connection string, runs strDatos and closes it. Actualiza_datosCta
    ''' does the same under its own log label.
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
            If Not cmdDatos Is Nothing Then cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' cnnBDWeb must already be open.
    ''' </summary>
    Private Sub Actualiza_datosWeb()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDWeb)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Actualiza_datosWeb: " & strDatos & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses cnnBDCta as the caller left it open. The log text is appended to the current strMsgLog,
    ''' so the caller puts its context there first.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch EX As Exception
            strMsgLog = strMsgLog & " - " & EX.ToString
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Calls sp_SumarInv with intCan and strPluX only when character 4 of mVecPlu is "1". With no
    ''' Try here, a failure to open, or one inside Inventario_EnLinea, reaches the caller.
    ''' </summary>
    Private Sub Sumar_Inventario()
        If Mid(mVecPlu, 4, 1) = "1" Then
            cnnBDInv.ConnectionString = modstrcnnBDPdv
            cnnBDInv.Open()
            strInv = "EXEC dbo.sp_SumarInv " & PreparaStr(intCan) & "," & PreparaStr(strPluX)
            Inventario_EnLinea()
            cnnBDInv.Close()
            cnnBDInv.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same as Sumar_Inventario but with sp_RestarInv, under the same mVecPlu test.
    ''' </summary>
    Private Sub Restar_Inventario()
        If Mid(mVecPlu, 4, 1) = "1" Then
            cnnBDInv.ConnectionString = modstrcnnBDPdv
            cnnBDInv.Open()
            strInv = "EXEC dbo.sp_RestarInv " & PreparaStr(intCan) & "," & PreparaStr(strPluX)
            Inventario_EnLinea()
            cnnBDInv.Close()
            cnnBDInv.Dispose()
        End If
    End Sub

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
            If Not cmdDatos Is Nothing Then cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses cnnBDCta already opened by the caller.
    ''' </summary>
    Private Sub Actualiza_datosCta2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Actualiza_datosCta2: " & strDatos & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens its own cnnBDPdv and closes it in Finally.
    ''' </summary>
    Private Sub Actualiza_datosPlu()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Actualiza_datosPlu: " & strDatos & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            If Not cmdDatos Is Nothing Then cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills davCtaV with the vwCta rows for mAbr with aStaAbi "0". The DataSet is cleared first,
    ''' and errors are dropped.
    ''' </summary>
    Private Sub Exhibe_CtasAbiEmp()
        Try
            dasCtaV.Clear()
            cnnBDCtaV.ConnectionString = modstrcnnBDPdv
            cnnBDCtaV.Open()
            strCtaV = "SELECT * from vwCta WHERE aAbr = " & PreparaStr(mAbr) & " AND aStaAbi = " & PreparaStr("0")
            dapCtaV.SelectCommand = New SqlCommand(strCtaV, cnnBDCtaV)
            dapCtaV.Fill(dasCtaV, "tabCtaV")
            If dasCtaV Is Nothing = False Then
                davCtaV = dasCtaV.Tables("tabCtaV").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapCtaV.Dispose()
            cnnBDCtaV.Close()
            cnnBDCtaV.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order, and each refusal ends the click. An unfinished cube change
    ''' refocuses txtSku, then btn88910 requires charging first. mAct and mSelProRep are set before
    ''' the permission check, so they change even when the option is refused.
    ''' </summary>
    Private Sub btnAsiRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsiRep.Click
        If bolCmbCub Or bolCmbCubPro Then
            If bolCmbCubFin = False Then
                Exhibir_MsgCmbCub()
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If
        If btn88910 = True Then
            Msg_DebeCobrar()
            Exit Sub
        End If
        mAct = 0
        mSelProRep = 1
        ' Character 83 of mVecEmp enables the option. After Verificar_PdvRep, a non-empty
        ' strNumRep blocks the click only when character 36 of mVecPos is "1".
        If Mid(mVecEmp, 83, 1) = "1" Then
            Verificar_PdvRep()
            If strNumRep <> "" Then
                If Mid(mVecPos, 36, 1) = "1" Then
                    mMsg1 = "Ya fue asignado al repartidor " & strNumRep
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Exit Sub
                End If
            End If
            ' mTipAut "3" is set before the modal frmPos_ConsultarEmp opens, and the dialog is
            ' disposed as soon as it closes.
            mTipAut = "3"
            Cursor.Current = Cursors.WaitCursor
            Dim objForma As New frmPos_ConsultarEmp
            objForma.ShowDialog()
            objForma.Dispose()
            Cursor.Current = Cursors.Default
        Else
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If
        ' Reached only after the dialog, because every refusal above exits.
        mMasOpc = 18
        MasOpciones_18()
    End Sub

End Class
