' Computes an item's stock on hand from four database sums, copies a sales row into a marker row,
' and emails alert PDFs to selected companies. Calcular_Existencia opens both connections,
' resolves the item key through Leer_Ins, builds the movement-type filters through
' Asignar_Filtros, then adds and subtracts the sums. Enviar_Alerta walks three alert counters and
' hands each nonzero one to Envio_DeAlerta through the shared field intAlert. Envio_DeAlerta
' builds the alert's PDF, loads the receiving companies with Exhibir_Emp, and calls
' Enviar_EmailAlerta once per company. Every step shares state through form fields rather than
' parameters, so the call order matters.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form


#Region "Declaraciones"
#End Region


#Region "Inicio"
    ''' <summary>
    ''' Adds a row to davCdxT that copies every listed column of row intT of davCdx. Two columns
    ''' differ: aCan is forced to 0 and aNomL becomes a banner built from strNotaX. Any exception is
    ''' swallowed, so a bad intT or a missing column adds no error and may leave a partial row.
    ''' </summary>
    Private Sub Registrar_Corte()
        Dim drwX As DataRowView
        Try
            drwX = davCdxT.AddNew
            drwX.BeginEdit()
            drwX("aCan2") = davCdx.Item(intT).Item("aCan2")
            drwX("aNomL") = "--------  NOTA " & strNotaX & "  --------"
            drwX("aExt2") = davCdx.Item(intT).Item("aExt2")
            drwX("aStaEnv") = davCdx.Item(intT).Item("aStaEnv")
            drwX("aHor") = davCdx.Item(intT).Item("aHor")
            drwX("aPlu") = davCdx.Item(intT).Item("aPlu")
            drwX("aVod") = davCdx.Item(intT).Item("aVod")
            drwX("aMotCanc") = davCdx.Item(intT).Item("aMotCanc")
            drwX("aGteCanc") = davCdx.Item(intT).Item("aGteCanc")
            drwX("aHorCanc") = davCdx.Item(intT).Item("aHorCanc")
            drwX("aUni2") = davCdx.Item(intT).Item("aUni2")
            drwX("aNot") = davCdx.Item(intT).Item("aNot")
            drwX("aLoc") = davCdx.Item(intT).Item("aLoc")
            drwX("aPos") = davCdx.Item(intT).Item("aPos")
            drwX("aAbr") = davCdx.Item(intT).Item("aAbr")
            drwX("aMeo") = davCdx.Item(intT).Item("aMeo")
            drwX("aPtr") = davCdx.Item(intT).Item("aPtr")
            drwX("aCan") = 0
            drwX("aUni") = davCdx.Item(intT).Item("aUni")
            drwX("aExt") = davCdx.Item(intT).Item("aExt")
            drwX("aNomC") = davCdx.Item(intT).Item("aNomC")
            drwX("aDls") = davCdx.Item(intT).Item("aDls")
            drwX("aMod") = davCdx.Item(intT).Item("aMod")
            drwX("aImp") = davCdx.Item(intT).Item("aImp")
            drwX("aNomImp") = davCdx.Item(intT).Item("aNomImp")
            drwX("aStaMod") = davCdx.Item(intT).Item("aStaMod")
            drwX("aReo") = davCdx.Item(intT).Item("aReo")
            drwX("aTabPre") = davCdx.Item(intT).Item("aTabPre")
            drwX("aVec") = davCdx.Item(intT).Item("aVec")
            drwX("aVodImp") = davCdx.Item(intT).Item("aVodImp")
            drwX("aPro") = davCdx.Item(intT).Item("aPro")
            drwX("aSku") = davCdx.Item(intT).Item("aSku")
            drwX("aNumVen") = davCdx.Item(intT).Item("aNumVen")
            drwX("aBono") = davCdx.Item(intT).Item("aBono")
            drwX("aImp2") = davCdx.Item(intT).Item("aImp2")
            drwX("aCve") = davCdx.Item(intT).Item("aCve")
            drwX("aIva2") = davCdx.Item(intT).Item("aIva2")
            drwX("aTabIva") = davCdx.Item(intT).Item("aTabIva")
            drwX.EndEdit()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stock is initial + entries - exits - sales. For example, 10 initial, 5 entered, 2 out and 3
    ''' sold gives decExi = 10. The outer Try has no Catch, so a failed Open propagates to the
    ''' caller after the Finally block has closed both connections and restored the cursor.
    ''' </summary>
    Private Sub Calcular_Existencia()

        'Ejecutará el cursor de arena
        Cursor.Current = Cursors.WaitCursor

        Try
            'Toma las cadenas de conexión y se conecta
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            ' Leer_Ins must run here, after cnnBDOpe is open, because it reads OpeIns over that
            ' connection and sets strCveIns for the initial and movement sums below.
            Leer_Ins()
            Asignar_Filtros()

            'Inicial
            strSum = "SELECT SUM(OpeIfi_00) FROM OpeIfi WHERE OpeIfi_Cve = " & PreparaStr(mAlm & strCveIns)
            cmdSum = New SqlCommand(strSum, cnnBDOpe)
            Dim objI As Object
            Try
                ' Each sum treats both a NULL result (no matching rows) and a query failure as 0,
                ' so one failing query lowers or raises decExi rather than aborting the
                ' calculation.
                objI = cmdSum.ExecuteScalar
                If IsDBNull(objI) Then
                    decIni = 0
                Else : decIni = objI
                End If
            Catch ex As Exception
                decIni = 0
            End Try
            cmdSum.Dispose()

            'Entradas
            strSum = "SELECT SUM(aCan) FROM vwMov WHERE aIns = " & PreparaStr(strCveIns) & " AND " & strFilEnt & " AND aAlo = " & PreparaStr(mAlm)
            cmdSum = New SqlCommand(strSum, cnnBDOpe)
            Dim objE As Object
            Try
                objE = cmdSum.ExecuteScalar
                If IsDBNull(objE) Then
                    decEnt = 0
                Else : decEnt = objE
                End If
            Catch ex As Exception
                decEnt = 0
            End Try
            cmdSum.Dispose()

            'Salidas
            strSum = "SELECT SUM(aCan) FROM vwMov WHERE aIns = " & PreparaStr(strCveIns) & " AND " & strFilSal & " AND aAlo = " & PreparaStr(mAlm)
            cmdSum = New SqlCommand(strSum, cnnBDOpe)
            Dim objS As Object
            Try
                objS = cmdSum.ExecuteScalar
                If IsDBNull(objS) Then
                    decSal = 0
                Else : decSal = objS
                End If
            Catch ex As Exception
                decSal = 0
            End Try
            cmdSum.Dispose()

            'Ventas
            strSum = "SELECT SUM(aCan) FROM vwCdx WHERE aSku = " & PreparaStr(mNum) & " AND aLoc = " & PreparaStr(mLoc) & " AND NOT aVod = " & PreparaStr("V")
            ' This sum runs on cnnBDPdv, unlike the three above, which run on cnnBDOpe.
            cmdSum = New SqlCommand(strSum, cnnBDPdv)
            Dim objV As Object
            Try
                objV = cmdSum.ExecuteScalar
                If IsDBNull(objV) Then
                    decVta = 0
                Else : decVta = objV
                End If
            Catch ex As Exception
                decVta = 0
            End Try
            cmdSum.Dispose()

            'Calculando Existencia
            decExi = decIni + decEnt - decSal - decVta

        Finally
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the item by UPC (OpeIns_Upc = mNum) and keeps the trimmed first column of the first
    ''' matching row as strCveIns.
    ''' </summary>
    Private Sub Leer_Ins()
        Try
            ' Reset first, so no match, a reader failure, or a non-string first column all leave
            ' strCveIns empty instead of the previous item's key.
            strCveIns = ""
            'Buscar Upc
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(mNum)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        strCveIns = darIns.GetString(0).Trim
                    Catch ex As Exception
                        strCveIns = ""
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            ' The reader is closed only if it was created. If ExecuteReader threw, darIns may
            ' still hold an earlier reader.
            If Not darIns Is Nothing Then darIns.Close()
        End Try
    End Sub

#End Region

#Region "Manejo"
    ''' <summary>
    ''' Entry types C, E, N, R, I, G and exit types F, S, D, T, V, M, K, P do not overlap, so each
    ''' movement row counts in at most one of the two sums in Calcular_Existencia.
    ''' </summary>
    Private Sub Asignar_Filtros()

        'Entradas
        strFilEnt = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " OR aTip = " & PreparaStr("N") & " OR aTip = " & PreparaStr("R") & " OR aTip = " & PreparaStr("I") & " OR aTip = " & PreparaStr("G") & ")"

        'Salidas
        strFilSal = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR aTip = " & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & " OR aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"

    End Sub

    Private Sub Asignar_decTot()

        'Asignando Ultimo Total
        Try
            ' The label text is converted implicitly. Text that cannot be converted to decTot's
            ' type, such as an empty label, yields 0 through the Catch.
            decTot = lblSubTot.Text
        Catch ex As Exception
            decTot = 0
        End Try
    End Sub

    Private Sub Obtener_intRes()
        'Obteniendo intRes
        Try
            ' InStr returns the 1-based position of "*Dif*" or 0 when it is absent. For example,
            ' "AB*Dif*" gives 3.
            intRes = InStr(1, strNomLX, "*Dif*")
        Catch ex As Exception
            intRes = 0
        End Try

    End Sub

    ''' <summary>
    ''' Only indexes 1 to 3 of intNumAlerta are checked. Each nonzero counter sets intAlert before
    ''' the call, because Envio_DeAlerta and Enviar_EmailAlerta read that field rather than a
    ''' parameter.
    ''' </summary>
    Private Sub Enviar_Alerta()

        'Ejecuta el ciclo de arreglos
        For intI = 1 To 3
            If intNumAlerta(intI) > 0 Then
                intAlert = intI
                Envio_DeAlerta()
            End If
        Next intI
    End Sub

    Private Sub Envio_DeAlerta()
        'Crear Pdf
        Select Case intAlert
            Case 1
                Carga_Cancelaciones()
            Case 2
                Carga_CortesiasYdescuentos()
            Case 3
                Carga_Correcciones()
        End Select

        'Ejecutará el cursor de arena
        Cursor.Current = Cursors.WaitCursor

        'Buscar las empresas que correspondan al alerta
        strRepAnt = modRep
        ' modRep is saved and set to 21 for the duration of the company loop, then restored at the
        ' end.
        modRep = 21
        ' Only companies whose aAut is "7" or "9" receive alerts. Exhibir_Emp reads this query
        ' from strEmpX.
        strEmpX = "SELECT * FROM vwEmp  WHERE aAut = " & PreparaStr("7") & " OR aAut = " & PreparaStr("9") & " ORDER BY aCve"
        Exhibir_Emp()

        For intAl = 0 To davEmp.Count - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intAl)
                Try
                    strNumEmp = dr1.Item("aCve")
                Catch ex As Exception
                    strNumEmp = ""
                End Try
                Try
                    strVecEmp = dr1.Item("aVec")
                    ' The 54-character flag string joins aVec characters 11-49 (39), 100-106 (7),
                    ' 108-111 (4) and 118-121 (4). So flag positions 51, 52 and 53, which
                    ' Enviar_EmailAlerta tests, come from aVec characters 118, 119 and 120.
                    strVecRep = Mid(strVecEmp, 11, 39) & Mid(strVecEmp, 100, 7) & Mid(strVecEmp, 108, 4) & Mid(strVecEmp, 118, 4)
                Catch ex As Exception
                    ' If aVec cannot be read, all flags become "0", which the check below treats
                    ' as "send nothing" for this company.
                    strVecEmp = StrDup(200, "0")
                    strVecRep = StrDup(54, "0")
                End Try
                Try
                    strEmail1 = dr1.Item("aEmail").trim
                Catch ex As Exception
                    strEmail1 = ""
                End Try
            Catch ex As Exception
            End Try

            'Enviar EmailAlerta solo si tenemos el dato de la Empresa
            If strEmail1 <> "" Then
                'Enviar Pdf de la alerta
                bolInter = False
                modNombreEmpresa = mNomEmp
                ' A company is emailed only when it has an address and at least one nonzero flag.
                ' Whether an attachment is actually included is decided per alert inside
                ' Enviar_EmailAlerta.
                If strVecRep <> StrDup(54, "0") Then
                    Enviar_EmailAlerta()
                    mMsgEmi = mMsgEmi.Trim
                End If
            End If
        Next intAl
        modRep = strRepAnt
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sends one alert email to strEmail1 with the PDF for intAlert. bolInter ends True only if the
    ''' send succeeded.
    ''' </summary>
    Private Sub Enviar_EmailAlerta()
        Cursor.Current = Cursors.WaitCursor

        Try
            bolInter = False
            modNombreEmpresa = mNomEmp

            intSsl = mSegSmtp
            ' mSegSmtp 1 disables SSL. Zero or any other value enables it.
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select

            Try
                'Instanciando el cliente de mensaje y el mensaje
                Dim cliente1 As New System.Net.Mail.SmtpClient
                Dim mnsSmtp As New System.Net.Mail.MailMessage

                'Creando las credenciales
                cliente1.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)

                'Configurando el cliente SMTP
                cliente1.Port = mPtoSmtp
                cliente1.Host = mSvrSmtp
                cliente1.EnableSsl = bolSsl

                'Creando el mensaje
                mnsSmtp = New System.Net.Mail.MailMessage
                With mnsSmtp
                    'Obteniendo de y para
                    .From = New System.Net.Mail.MailAddress(mDeEmi)
                    ' Only the single address strEmail1 is added, so each company receives its own
                    ' message.
                    .To.Add(strEmail1)

                    'Asunto y Cuerpo
                    Select Case intAlert
                        Case 1
                            .Subject = "Alerta de cancelaciones " & " " & mAsuEmi
                            .Body = "Alerta de cancelaciones " & " " & vbCrLf & mMsgEmi
                        Case 2
                            .Subject = "Alerta de descuentos y cortesías " & " " & mAsuEmi
                            .Body = "Alerta de descuentos y cortesías " & " " & vbCrLf & mMsgEmi
                        Case 3
                            .Subject = "Alerta de correcciones " & " " & mAsuEmi
                            .Body = "Alerta de correcciones " & " " & vbCrLf & mMsgEmi
                    End Select
                    bolEmail = False
                    Select Case intAlert
                        Case 1
                            ' The cancellations PDF is attached only if flag 52 of the company's
                            ' vector is "1". The other cases use flags 51 and 53 in the same way.
                            If Mid(strVecRep, 52, 1) = "1" Then
                                strRepPos = "17_Cancelaciones"
                                ' The path uses the first two characters of the current directory
                                ' (for example "C:") as the drive. This is the same path the
                                ' Crear_Pdf routines export to.
                                strPath1 = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Pdf\Reps\" & strRepPos & ".pdf"
                                Try
                                    ' A missing or locked file throws here, leaving bolEmail
                                    ' False, so the message is not sent.
                                    Dim Arc1 As New System.Net.Mail.Attachment(strPath1)
                                    .Attachments.Add(Arc1)
                                    bolEmail = True
                                Catch ex As Exception
                                End Try
                            End If
                        Case 2
                            If Mid(strVecRep, 51, 1) = "1" Then
                                strRepPos = "16_CortesiasDescuentos"
                                strPath1 = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Pdf\Reps\" & strRepPos & ".pdf"
                                Try
                                    Dim Arc1 As New System.Net.Mail.Attachment(strPath1)
                                    .Attachments.Add(Arc1)
                                    bolEmail = True
                                Catch ex As Exception
                                End Try
                            End If
                        Case 3
                            If Mid(strVecRep, 53, 1) = "1" Then
                                strRepPos = "47_Correcciones"
                                strPath1 = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Pdf\Reps\" & strRepPos & ".pdf"
                                Try
                                    Dim Arc1 As New System.Net.Mail.Attachment(strPath1)
                                    .Attachments.Add(Arc1)
                                    bolEmail = True
                                Catch ex As Exception
                                End Try
                            End If
                    End Select
                End With

                ' The send happens only when an attachment was added, so a company whose flag for
                ' this alert is off gets no email even though the caller passed it through.
                If bolEmail Then
                    'Enviando el Mensaje
                    Try
                        cliente1.Send(mnsSmtp)
                        mnsSmtp.Attachments.Dispose()
                        bolInter = True
                    Catch ex As Exception
                    End Try
                End If
                mnsSmtp.Dispose()
                cliente1.Dispose()
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "Exhibiciones"
    ''' <summary>
    ''' Fills dasEmp with the rows of strEmpX on the PDV connection and exposes them as davEmp. The
    ''' caller's loop reads both after this returns, even though the Finally disposes the dataset.
    ''' </summary>
    Private Sub Exhibir_Emp()
        Try
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()

            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmpX, cnnBDEmp)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If dasEmp IsNot Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If

        Catch ex As Exception
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try
    End Sub
#End Region

#Region "Reportes"
#Region "Cancelaciones 17"
    ''' <summary>
    ''' Runs two queries through Exhibe_CdxC and stores each davCdxC result before strCdxC changes.
    ''' The first goes to modDataViewCan and the second to modDataView, then both are used by
    ''' Crear_Pdf17.
    ''' </summary>
    Private Sub Carga_Cancelaciones()
        strCdxC = "SELECT * FROM vwMca  ORDER BY aCve"
        Exhibe_CdxC()
        modDataViewCan = davCdxC

        ' Selects rows with aVod "V" and aMod "0" whose aPlu does not start with "889".
        strCdxC = "SELECT * FROM vwCdx WHERE aVod = " & PreparaStr("V") & " AND aMod = " & PreparaStr("0") & " AND NOT SUBSTRING(aPlu, 1, 3) = " & PreparaStr("889") & " ORDER BY aCve"
        Exhibe_CdxC()
        modDataView = davCdxC
        Crear_Pdf17()
    End Sub

    Private Sub Carga_CortesiasYdescuentos()
        ' Selects payment rows whose aPlu starts with "94", ordered by aCon.
        strCdxC = "SELECT * FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & "ORDER BY aCon"
        Exhibe_CdxC()
        modDataView = davCdxC
        Crear_Pdf16()
    End Sub
    Private Sub Carga_Correcciones()
        strCdxC = "SELECT * FROM vwCor "
        Exhibe_CdxC()
        modDataView = davCdxC
        Crear_Pdf47()
    End Sub

    ''' <summary>
    ''' Renders the cortesías y descuentos report from modDataView and exports it as PDF to the path
    ''' that Enviar_EmailAlerta attaches for alert 2.
    ''' </summary>
    Private Sub Crear_Pdf16()
        Dim rpt As cyrAudDsc = Nothing
        Try
            rpt = New cyrAudDsc
            strRepPos = "16_CortesiasDescuentos"
            strPath1 = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Pdf\Reps\" & strRepPos & ".pdf"
            ' Deleting the old file first means a failed export leaves no PDF.
            ' Enviar_EmailAlerta's attachment then fails and no stale report is emailed.
            If System.IO.File.Exists(strPath1) Then System.IO.File.Delete(strPath1)

            datTabla = modDataView.ToTable
            datTabla = modDataView.ToTable
            rpt.SetDataSource(datTabla)
            rpt.SetParameterValue("NombreEmpresa", mNomEmp)
            rpt.SetParameterValue("Titulo", "16  CORTESIAS Y DESCUENTOS")
            rpt.SetParameterValue("Tarjeta", mEmp & " " & mNomEmpL)
            rpt.SetParameterValue("Terminal", "t" & mPos & " " & " L" & mLoc)
            rpt.SetParameterValue("Sucursal", mNomSuc)
            rpt.SetParameterValue("FechaVenta", "Ventas del día " & mdatFecVta.ToShortDateString)

            rpt.PrintOptions.PrinterName = mNomImpNot

            rpt.ExportToDisk(ExportFormatType.PortableDocFormat, strPath1)

        Catch ex As Exception
        Finally
            ' The report is closed and disposed whether the export succeeded or not.
            If rpt IsNot Nothing Then
                rpt.Close()
                rpt.Dispose()
            End If
        End Try
    End Sub
#End Region

#End Region

End Class
