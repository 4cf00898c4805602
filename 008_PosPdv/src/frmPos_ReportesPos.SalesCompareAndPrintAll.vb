' Backs a POS report form with database lookups, a sales comparison and batch ticket printing, all
' sharing module and form fields instead of parameters and return values. The lookup routines read
' one row from the operations database into shared strings; some use a connection the caller has
' already opened, while others open and close their own. Cargar_DavCdx seeds davCdx with one row
' per period (day, week, month, year), and Cargar_CompVta fills those rows with previous and
' current totals, the difference and the percentage. btnImpTod_Click loads every open account,
' rebuilds davCdx with each ticket's lines and hands it to the printing class through modDataView.
Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

#Region "Declaraciones..."
    'Tablas...

    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        'Crear conexion SQL...
        If cnnBDOpe.State = ConnectionState.Open Then
            ' An already open connection is reported as working and is left open.
            Return ""
        End If

        ' Success returns an empty string and failure returns the exception text; either way the
        ' Finally closes and disposes the connection.
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            Return ""
        Catch exc As Exception
            Return exc.Message
        Finally
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Function

    'Variables para exhibir una tabla ...

    'Variables especificas

    'Remover notas en proceso y auditoria de saldos...

#End Region

#Region "Subs y Functions..."

    ''' <summary>
    ''' Expects cnnBDOpe to be open already and never closes it. It reads strVecFac, so Leer_Vec
    ''' must run first for the branch filter to apply.
    ''' </summary>
    Private Sub Leer_Alm()
        'Lee los Cdx y obtiene el concepto leyendo detalles...
        Try
            strNumAlm = ""

            'Buscar datos del concepto...
            If Mid$(strVecFac, 89, 1) = "1" Then
                ' When character 89 of strVecFac is "1", the lookup also matches branch mSuc.
                ' Otherwise the first row found for the POS and PLU in any branch is used.
                strIar = "SELECT * FROM OpeIar WHERE OpeIar_Pos = " & PreparaStr(strPos) & " AND OpeIar_Plu = " & PreparaStr(strPlu) & " AND OpeIar_NumSuc = " & PreparaStr(mSuc)
            Else
                strIar = "SELECT * FROM OpeIar WHERE OpeIar_Pos = " & PreparaStr(strPos) & " AND Opeiar_Plu = " & PreparaStr(strPlu)
            End If

            cmdIar = New SqlClient.SqlCommand(strIar, cnnBDOpe)
            dapIar.SelectCommand = New SqlClient.SqlCommand(strIar, cnnBDOpe)
            darIar = cmdIar.ExecuteReader()

            If darIar.HasRows Then
                If darIar.Read() Then
                    'Obtener valores. del registro...
                    Try
                        ' Takes the fourth column (ordinal 3) of the first matching row. A NULL or
                        ' non-string value leaves strNumAlm empty.
                        strNumAlm = darIar.GetString(3)
                    Catch ex As Exception
                        strNumAlm = ""
                    End Try
                End If
            End If
        Catch exc As Exception
            ' Any failure, including a closed connection, leaves strNumAlm as the empty string set
            ' above.
            Exit Sub
        Finally
            cmdIar.Dispose()
            dapIar.Dispose()
            If Not darIar Is Nothing Then darIar.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Leer_Alm and Leer_Vec, this opens its own connection from modstrcnnBDOpe, and its
    ''' Finally closes and disposes that connection.
    ''' </summary>
    Private Sub Leer_NomAlm()
        'Lee los Cdx y obtiene el concepto leyendo detalles...
        Try
            mNomAlm = ""

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            'Buscar datos del concepto...
            strIar = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(mAlm)
            cmdIar = New SqlClient.SqlCommand(strIar, cnnBDOpe)
            dapIar.SelectCommand = New SqlClient.SqlCommand(strIar, cnnBDOpe)
            darIar = cmdIar.ExecuteReader()

            If darIar.HasRows Then
                If darIar.Read() Then
                    'Obtener valores. del registro...
                    Try
                        ' The name is the second column (ordinal 1), trimmed. If no row matches,
                        ' mNomAlm stays empty.
                        mNomAlm = darIar.GetString(1).Trim
                    Catch ex As Exception
                        mNomAlm = ""
                    End Try
                End If
            End If
        Catch exc As Exception
            Exit Sub
        Finally
            cmdIar.Dispose()
            dapIar.Dispose()
            If Not darIar Is Nothing Then darIar.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the flag string strVecFac from parameter row "0001". The connection must already be
    ''' open.
    ''' </summary>
    Private Sub Leer_Vec()
        'Lee los Cdx y obtiene el concepto leyendo detalles...
        Try
            'Buscar datos del concepto...
            strIar = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")
            cmdIar = New SqlClient.SqlCommand(strIar, cnnBDOpe)
            dapIar.SelectCommand = New SqlClient.SqlCommand(strIar, cnnBDOpe)
            darIar = cmdIar.ExecuteReader()

            If darIar.HasRows Then
                If darIar.Read() Then
                    'Obtener valores. del registro...
                    Try
                        ' Column ordinal 32 holds the flag vector. If it cannot be read as a
                        ' string, 250 "0" characters are used, so every Mid$ test reads as off. If
                        ' no row exists, strVecFac keeps its earlier value.
                        strVecFac = darIar.GetString(32)
                    Catch ex As Exception
                        strVecFac = StrDup(250, "0")
                    End Try
                End If
            End If
        Catch exc As Exception
            Exit Sub
        Finally
            cmdIar.Dispose()
            dapIar.Dispose()
            If Not darIar Is Nothing Then darIar.Close()
        End Try
    End Sub

    Private Sub Reasignar_NombreLargo()
        ' Walks every row of davCdx and rewrites aDes, and sometimes aNomL, in place. A row that
        ' throws is skipped silently.
        For intI = 0 To davCdx.Count - 1

            Try
                strVecPlu = davCdx(intI)("aVec")
            Catch ex As Exception
                strVecPlu = StrDup(200, "0")
            End Try

            'Revisar si se debe cambiar la descripción del Plu para Exhibir...
            Try
                ' Any of these flags (aVec characters 22, 30, 40, 41 or 102, 1-based) or a key
                ' starting with "888" makes both the description and the long name show the short
                ' name. A NULL vector reads as all flags off; a NULL key throws, and that row is left
                ' unchanged.
                If Mid$(strVecPlu, 22, 1) = "1" Or Mid$(strVecPlu, 30, 1) = "1" Or Mid$(strVecPlu, 40, 1) = "1" Or Mid$(strVecPlu, 41, 1) = "1" Or Mid$(davCdx(intI)("aCve"), 1, 3) = "888" Or Mid$(strVecPlu, 102, 1) = "1" Then
                    davCdx(intI)("aDes") = davCdx(intI)("aNomC")
                    davCdx(intI)("aNomL") = davCdx(intI)("aNomC")
                Else
                    davCdx(intI)("aDes") = davCdx(intI)("aNomL")
                End If
            Catch exc As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Applies the same display-name rule as Reasignar_NombreLargo, row by row over davCdx.
    ''' </summary>
    Private Sub Reasignar_NombreLargo2()
        For intI = 0 To davCdx.Count - 1

            Try
                strVecPlu = davCdx(intI)("aVec")
            Catch ex As Exception
                strVecPlu = StrDup(200, "0")
            End Try

            'Revisar si se debe cambiar la descripción del Plu para Exhibir...
            Try
                If Mid$(strVecPlu, 22, 1) = "1" Or Mid$(strVecPlu, 30, 1) = "1" Or Mid$(strVecPlu, 40, 1) = "1" Or Mid$(strVecPlu, 41, 1) = "1" Or Mid$(davCdx(intI)("aCve"), 1, 3) = "888" Or Mid$(strVecPlu, 102, 1) = "1" Then
                    davCdx(intI)("aDes") = davCdx(intI)("aNomC")
                    davCdx(intI)("aNomL") = davCdx(intI)("aNomC")
                Else
                    davCdx(intI)("aDes") = davCdx(intI)("aNomL")
                End If
            Catch exc As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Seeds four zero-valued rows labelled Dia, Sem, Mes and Año, in that order. Cargar_CompVta
    ''' later addresses them by index 0 to 3, so the order must not change.
    ''' </summary>
    Private Sub Cargar_DavCdx()
        decAnt = 0      'Fecha anterior
        decAct = 0      'Fecha Actual
        decDif = 0      'Diferencia
        decPor = 0      'Porcentaje de diferencia

        For intI = 0 To 3
            Select Case intI
                Case 0
                    strPer = "Dia"
                Case 1
                    strPer = "Sem"
                Case 2
                    strPer = "Mes"
                Case 3
                    strPer = "Año"
            End Select
            Registrar_Cdx()
        Next

        Try
            ' Removes whatever row is first in the view after the four are added. An empty view or
            ' a failed delete is ignored.
            davCdx.Delete(0)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Registrar_Cdx()
        Dim drvNewRow As DataRowView
        Try
            ' The new row takes the period label and the current dec* values, which are all zero
            ' when called from Cargar_DavCdx.
            drvNewRow = Me.davCdx.AddNew
            drvNewRow.BeginEdit()
            drvNewRow("aPer") = strPer
            drvNewRow("aAnt") = decAnt
            drvNewRow("aAct") = decAct
            drvNewRow("aDif") = decDif
            drvNewRow("aPor") = decPor
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses two connections: cnnBDSum for the live POS data and cnnBDSumA for the stored totals.
    ''' Rows 0 to 3 of davCdx must already exist. There is no Catch, so after the Finally closes
    ''' both connections any exception reaches the caller.
    ''' </summary>
    Private Sub Cargar_CompVta()
        'Conectar ventas actuales y encoger Ventas del año anterior....
        Try
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        cnnBDSumA.ConnectionString = modstrcnnBDAnv
        cnnBDSumA.Open()

        'cagar ventas
        For intI = 0 To 3
            Try
                ' A row with no readable period label just gets an empty strPer; the totals for
                ' that row are still computed.
                strPer = davCdx(intI)("aPer")
            Catch exc As Exception
                strPer = ""
            End Try

            Select Case intI
                Case 0  'Ventas dia
                    intDia = mdatFecVta.Day
                    If intDia > 1 Then
                        ' For day 15 of mdatFecVta, this looks up day 14 as a yyyyMMdd string. On
                        ' day 1 the previous day would fall in another month, so the stored
                        ' mdecVtaUltDia is used instead.
                        strFechaG = Format(mdatFecVta.AddDays(-1), "yyyyMMdd").ToString
                        strSum = "SELECT SUM(avtImp) FROM vwAnvVtaTot WHERE avtFecha = " & PreparaStr(strFechaG)
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSumA)
                        Try
                            ' A NULL sum or any other failure leaves 0 as the previous total.
                            decDiaA = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decDiaA = 0
                        End Try
                    Else
                        decDiaA = mdecVtaUltDia
                    End If

                    ' The HAVING clause drops voided ('V') and 'f' groups. A NULL in PdvCdx_Vod or
                    ' PdvCdx_Fwd also makes the NOT test unknown, so those groups are dropped as
                    ' well. The outer SUM adds up the remaining groups into one value.
                    strSum = "SELECT SUM(aSub) FROM (SELECT SUM(PdvCdx_Sub) AS aSub, PdvCdx_Fwd, PdvCdx_Vod FROM   PdvCdx " & _
                                " GROUP BY PdvCdx_Fwd, PdvCdx_Vod " & _
                                "HAVING (NOT (PdvCdx_Vod = 'V')) AND (NOT (PdvCdx_Fwd = 'f'))) AS tSub"

                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                    Try
                        ' decDia is today's live total from PdvCdx. Cases 1 to 3 add it to their
                        ' stored totals, so case 0 must run first.
                        decDia = cmdSum.ExecuteScalar
                    Catch ex As Exception
                        decDia = 0
                    End Try

                    decDif = decDia - decDiaA

                    Try
                        ' Example: a previous total of 1000 and a current total of 1200 give a
                        ' difference of 200 and 20 percent. If the division throws, the percentage
                        ' is 0.
                        decPor = decDif / decDiaA * 100
                    Catch ex As Exception
                        decPor = 0
                    End Try

                    davCdx(intI)("aAnt") = decDiaA
                    davCdx(intI)("aAct") = decDia
                    davCdx(intI)("aDif") = decDif
                    davCdx(intI)("aPor") = decPor

                Case 1  'Ventas semana
                    ' SET DATEFIRST 1 starts SQL weeks on Monday, to match the Monday-based
                    ' DatePart call below. avtDia holds the week number, not a day.
                    strSum = "SET DATEFIRST 1; SELECT  AnvVtaTot_Fecha AS avtFecha, AnvVtaTot_Importe AS avtImp, { fn WEEK(AnvVtaTot_Fecha) } AS avtDia FROM AnvVtaTot"

                    ' Fills davSum from strSum; the week sums below depend on it. If the fill
                    ' fails, davSum is an empty view.
                    Exhibe_Vtas()

                    ' Weeks are numbered from the week containing January 1, starting on Monday.
                    ' In week 1 there is no earlier week in the table, so the stored mdecVtaUltSem
                    ' is used.
                    intSem = DatePart(DateInterval.WeekOfYear, mdatFecVta, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)

                    If intSem > 1 Then
                        intSem = intSem - 1     'Año anterior
                        decSemA = 0
                        For intJ = 0 To davSum.Count - 1
                            ' Sums every stored row whose week number equals the previous week.
                            ' The year is not filtered, so all rows in the table with that week
                            ' number count.
                            If davSum(intJ)("avtDia") = intSem Then
                                decSemA = decSemA + davSum(intJ)("avtImp")
                            End If
                        Next
                    Else
                        decSemA = mdecVtaUltSem
                    End If

                    intSem = DatePart(DateInterval.WeekOfYear, mdatFecVta, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
                    decSem = 0
                    For intJ = 0 To davSum.Count - 1
                        If davSum(intJ)("avtDia") = intSem Then
                            decSem = decSem + davSum(intJ)("avtImp")
                        End If
                    Next
                    ' Stored totals for the current week plus today's live sales. Example: 5000
                    ' stored and 1200 today give 6200.
                    decSem = decSem + decDia

                    decDif = decSem - decSemA

                    Try
                        decPor = decDif / decSemA * 100
                    Catch ex As Exception
                        decPor = 0
                    End Try

                    davCdx(intI)("aAnt") = decSemA
                    davCdx(intI)("aAct") = decSem
                    davCdx(intI)("aDif") = decDif
                    davCdx(intI)("aPor") = decPor

                Case 2  'Ventas del mes
                    intMes = mdatFecVta.Month
                    ' January has no previous month in the table, so the stored mdecVtaUltMes is
                    ' used. Otherwise every row of the previous month number is summed, with no
                    ' filter on the year.
                    If intMes > 1 Then
                        intMes = intMes - 1     'Año anterior

                        strSum = "SELECT SUM(AnvVtaTot_Importe) AS avtImp FROM AnvVtaTot WHERE MONTH(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSumA)
                        Try
                            decMesA = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decMesA = 0
                        End Try
                    Else
                        decMesA = mdecVtaUltMes
                    End If

                    intMes = mdatFecVta.Month
                    strSum = "SELECT SUM(AnvVtaTot_Importe) AS avtImp FROM AnvVtaTot WHERE MONTH(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSumA)
                    Try
                        decMes = cmdSum.ExecuteScalar
                    Catch ex As Exception
                        decMes = 0
                    End Try
                    ' The current month adds today's live sales from case 0 to the stored month
                    ' total.
                    decMes = decMes + decDia

                    decDif = decMes - decMesA

                    Try
                        decPor = decDif / decMesA * 100
                    Catch ex As Exception
                        decPor = 0
                    End Try

                    davCdx(intI)("aAnt") = decMesA
                    davCdx(intI)("aAct") = decMes
                    davCdx(intI)("aDif") = decDif
                    davCdx(intI)("aPor") = decPor

                Case 3  'Ventas Anuales
                    ' The previous-year figure comes only from mdecVtaUltAno. The current figure
                    ' is the sum of the whole AnvVtaTot table plus today's sales.
                    decAnuA = mdecVtaUltAno

                    strSum = "SELECT SUM(AnvVtaTot_Importe) AS avtImp FROM AnvVtaTot"
                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSumA)
                    Try
                        decAnu = cmdSum.ExecuteScalar
                    Catch ex As Exception
                        decAnu = 0
                    End Try

                    decAnu = decAnu + decDia

                    decDif = decAnu - decAnuA

                    Try
                        decPor = decDif / decAnuA * 100
                    Catch ex As Exception
                        decPor = 0
                    End Try

                    davCdx(intI)("aAnt") = decAnuA
                    davCdx(intI)("aAct") = decAnu
                    davCdx(intI)("aDif") = decDif
                    davCdx(intI)("aPor") = decPor

            End Select
        Next
        Finally
        ' Runs even when an Open fails, so both connections always end closed and disposed.
        cnnBDSum.Close()
        cnnBDSum.Dispose()

        cnnBDSumA.Close()
        cnnBDSumA.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills davSum from the query in strSum over cnnBDSumA, which must already be open because
    ''' Cargar_CompVta opened it. The rows stay reachable through the view after the adapter and
    ''' dataset are disposed.
    ''' </summary>
    Private Sub Exhibe_Vtas()
        Try
            dapSum.SelectCommand = New SqlClient.SqlCommand(strSum, cnnBDSumA)

            'Ejecutar el Data Adapter e Insertar informacion al Dataset...
            dasSum = New DataSet
            dapSum.Fill(dasSum, "tabSum")

            'Contar el numero de registros en el DataTable...
            datSum = dasSum.Tables("tabSum")

            If Not dasSum Is Nothing Then  'Check to see if there is information in the dasSum variable.
                davSum = New DataView
                davSum = dasSum.Tables("tabSum").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' After an error an empty view replaces davSum, so the week loops that follow find no
            ' rows and sum to 0.
            davSum = New DataView(New DataTable())
        Finally
            dapSum.Dispose()
            dasSum.Dispose()
        End Try
    End Sub

    Private Sub btnImpTod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpTod.Click
        'Recuperar Todos Los Tickets...
        strCtaX = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("0") & " ORDER BY aCta"

        'Exhibir tabla de saldos y cuentas...
        ' A failed read is shown once by the reading routine, which sets bolError; the batch then
        ' stops instead of printing stale or empty tickets.
        bolError = False
        Exhibe_CtasImp()
        If bolError Then Exit Sub

        ' Shows how many open accounts were found, so the user confirms the size of the batch
        ' before printing starts.
        Respuesta = MessageBox.Show("Desea imprimir " & davCta.Count.ToString & " tickets ?." & vbCr & vbCr & "Confirmar...", "Auditoria: Imprimir todos los tickets...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

        'Trabajar respuesta...
        If Respuesta = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The wait cursor stays until the loop ends. Errors leave the loop with Exit For rather
        ' than Exit Sub, so the cursor is still restored below.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        For intJ = 0 To davCta.Count - 1

            'Leer el timbrado...
            Try
                ' A missing or unreadable aCon becomes -1, and that account prints no ticket.
                mPtr = davCta(intJ)("aCon")
            Catch exc As Exception
                mPtr = -1
            End Try

            'Leer las claves de cuenta las referencias y descripcion...
            Try
                mCta = davCta(intJ)("aCta")
            Catch exc As Exception
                mCta = ""
            End Try

            'Leer el periodo...
            Try
                mPer = davCta(intJ)("aPer")
            Catch exc As Exception
                mPer = "1"
            End Try

            'Leer el No. de Nota...
            Try
                mNumNota = davCta(intJ)("aNot")
            Catch exc As Exception
                mNumNota = "1"
            End Try

            Try
                mMsgPro = davCta(intJ)("aNomL").Trim
            Catch exc As Exception
                mMsgPro = ""
            End Try

            ' Cleared for every ticket so values from the previous ticket do not carry into this
            ' one.
            mImpNot = 0
            mNomSuc = ""

            'Imprimir ticket...
            If mPtr = -1 Then
            Else
                'Imprimir ticket...
                'Exhibir los Cdx solo los importes...
                strNot = "SELECT * FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & " AND NOT SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9") & " ORDER BY aCve"

                ' Both steps can set bolError, and the whole batch then stops at the current
                ' account.
                Leer_Nota()
                If bolError Then Exit For

                ' Records the number of note lines before davCdx is refilled from davNot.
                mdecPlus = davNot.Count
                Inicializar_VistaNota()
                If bolError Then Exit For

                ' Copies each note line into davCdx. Quantity and subtotal go into both the plain
                ' and the "2" columns. A line that fails to copy is dropped without a message.
                For intT = 0 To davNot.Count - 1
                    Try
                        Dim drvNewRow As DataRowView
                        drvNewRow = davCdx.AddNew
                        drvNewRow.BeginEdit()
                        drvNewRow("aCan2") = davNot(intT)("aCan")
                        drvNewRow("aNomL") = davNot(intT)("aNomPluL")
                        drvNewRow("aExt2") = davNot(intT)("aSub")
                        drvNewRow("aCan") = davNot(intT)("aCan")
                        drvNewRow("aUni") = davNot(intT)("aUni")
                        drvNewRow("aExt") = davNot(intT)("aSub")
                        drvNewRow("aPlu") = davNot(intT)("aPlu")
                        drvNewRow.EndEdit()
                    Catch exc As Exception
                    End Try
                Next

                ' The printing class gets the ticket lines through modDataView and the flag
                ' mNotAud = 1, not through parameters. That is why both are set before Ini_Class
                ' is called.
                modDataView = davCdx
                mNotAud = 1
                Dim clsImprimir As New claseImpNotDeb
                clsImprimir.Ini_Class()
            End If

        Next

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

#End Region
End Class
