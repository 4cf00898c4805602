Partial Public Class frmPdv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ' Working fields of the twins below.
    Private strDesC, strVecLic, strVecPlu As String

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
            decTotVta = cmdSum.ExecuteScalar

        Catch ex As Exception
            decTotVta = 0
        End Try

    End Sub

    ' From its twin in frmPos_ReportesPos.TotalsAndLookups.vb.
    ''' <summary>
    ''' Looks up strCve in PdvPlu on cnnBDPlu, which the caller must have opened; this method never
    ''' opens or closes it. bolExiste is True only when a row was read. Any error leaves it False.
    ''' </summary>
    Private Sub Leer_Plu()

        Try
            ' Only strDes and bolExiste are reset. strDesC and strVecPlu keep earlier values when
            ' no row is found, so check bolExiste before using them.
            strDes = ""
            bolExiste = False
            strPlu = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = " & _
                     PreparaStr(strCve)
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            darPlu = cmdPlu.ExecuteReader
            If darPlu.HasRows Then
                If darPlu.Read() Then
                    Try
                        ' Columns are read by position from SELECT *, so the PdvPlu column order
                        ' must stay as is. A NULL makes GetString throw and falls back to the
                        ' default.
                        strDes = darPlu.GetString(1).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    Try
                        strDesC = darPlu.GetString(2).Trim
                    Catch ex As Exception
                        strDesC = ""
                    End Try
                    Try
                        strVecPlu = darPlu.GetString(14).Trim
                    Catch ex As Exception
                        ' The fallback is 200 '0' characters rather than an empty string, so
                        ' fixed-position reads into it stay in range.
                        strVecPlu = StrDup(200, "0")
                    End Try
                    bolExiste = True
                End If
            End If

        Catch ex As Exception

        Finally
            cmdPlu.Dispose()
            dapPlu.Dispose()
            ' The reader is closed here because a connection allows only one open reader at a
            ' time. The next lookup on cnnBDPlu needs it closed.
            If Not darPlu Is Nothing Then darPlu.Close()

        End Try

    End Sub

    ' The report flags of the employee's vector (Enviar_Email_Pos), from its twin Asignar_ReportePos in 004 ImpRep.
    Private Sub Asignar_Reporte()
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
            ' Flags 48-51 map to file prefixes 47-50. Flags 52-54 reuse prefixes 14, 34 and 30
            ' with different names.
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
            ' Any flag number not listed gets an empty name, giving the path "Reps\.pdf".
            Case Else
                strRepPos = ""
        End Select

    End Sub


    ' From its twin in frmPos_MenuPrincipal.ShiftEndAndBackupServer.vb.
    Private Sub Liberar_Concurrencia()
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()

        ' These updates have no WHERE clause, so Sta goes to "0" on every employee, account and
        ' terminal row, and every PdvPos_Ip is cleared.
        strPdv = "UPDATE PdvEmp SET PdvEmp_Sta = " & PreparaStr("0")
        dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos2()

        strPdv = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0")
        dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos2()

        strPdv = "UPDATE PdvPos SET PdvPos_Sta = " & PreparaStr("0") & " ,PdvPos_Ip = " & PreparaStr("")
        dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos2()

        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
    End Sub

    ' Leer_Parametros: the one copy in Module1 (twin of frmPos_MenuPrincipal.ParameterSettings.vb) reads PdvPrm.
    Private Sub Leer_Parametros()
        bolExiste = Module1.Leer_Parametros(strVersionSvr)
    End Sub


    ' From its twin in 001's claCierreDiario (the same daily close as Proceso_CierreDiario, its one caller).
    ''' <summary>
    ''' Runs strDatos on a connection of its own (cnnBDPdv2), because cnnBDPdv was closed and disposed
    ''' at the end of Borrar_InfoBD. An error is shown and sets bolCierreDia False, so the close is not
    ''' reported as done.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDPdv2.ConnectionString = modstrcnnBDPdv
            cnnBDPdv2.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv2)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreDia = False
        Finally
            If Not cmdDatos Is Nothing Then cmdDatos.Dispose()
            cnnBDPdv2.Close()
            cnnBDPdv2.Dispose()
        End Try
    End Sub

End Class
