' Copies order-detail rows between the davCdx and davCdxT views, works out an item's stock, and
' emails alert reports to some employees. Calcular_Existencia opens both databases and calls
' Leer_Ins and Asignar_Filtros to get the item key and the movement-type filters. It then adds the
' opening inventory and entries and subtracts exits and sales. Enviar_Alerta loads data by
' intAlert, lists employees through Exhibir_Emp and calls Enviar_EmailAlerta for each one with an
' address. The methods share form-level fields rather than parameters, such as intT, strCveIns,
' strEmail1, strVecRep and intAlert, so callers must set these before each call.
Imports System.Data.SqlClient
Imports System.Net.Mail

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds davCdx from every row of davCdxT after Inicializar_VistaNota, copying each column
    ''' by name. Both views must have all these columns. A row that throws is skipped without
    ''' notice. The form-level intT is the loop counter, so its earlier value is lost.
    ''' </summary>
    Private Sub Reasignar_Cdx()
        Inicializar_VistaNota()
        For intT = 0 To davCdxT.Count - 1
            Try
                ' The new row is committed to the underlying table only at EndEdit, after every
                ' column has been assigned.
                With davCdx.AddNew                  ' Agrega la fila --------
                    .BeginEdit()                        ' Comienza la edición ----
                    .Item("aCan2") = davCdxT.Item(intT).Item("aCan2")
                    .Item("aNomL") = davCdxT.Item(intT).Item("aNomL")
                    .Item("aExt2") = davCdxT.Item(intT).Item("aExt2")
                    .Item("aStaEnv") = davCdxT.Item(intT).Item("aStaEnv")
                    .Item("aHor") = davCdxT.Item(intT).Item("aHor")
                    .Item("aPlu") = davCdxT.Item(intT).Item("aPlu")
                    .Item("aVod") = davCdxT.Item(intT).Item("aVod")
                    .Item("aMotCanc") = davCdxT.Item(intT).Item("aMotCanc")
                    .Item("aGteCanc") = davCdxT.Item(intT).Item("aGteCanc")
                    .Item("aHorCanc") = davCdxT.Item(intT).Item("aHorCanc")
                    .Item("aUni2") = davCdxT.Item(intT).Item("aUni2")
                    .Item("aNot") = davCdxT.Item(intT).Item("aNot")
                    .Item("aLoc") = davCdxT.Item(intT).Item("aLoc")
                    .Item("aPos") = davCdxT.Item(intT).Item("aPos")
                    .Item("aAbr") = davCdxT.Item(intT).Item("aAbr")
                    .Item("aMeo") = davCdxT.Item(intT).Item("aMeo")
                    .Item("aPtr") = davCdxT.Item(intT).Item("aPtr")
                    .Item("aCan") = davCdxT.Item(intT).Item("aCan")
                    .Item("aUni") = davCdxT.Item(intT).Item("aUni")
                    .Item("aExt") = davCdxT.Item(intT).Item("aExt")
                    .Item("aNomC") = davCdxT.Item(intT).Item("aNomC")
                    .Item("aDls") = davCdxT.Item(intT).Item("aDls")
                    .Item("aMod") = davCdxT.Item(intT).Item("aMod")
                    .Item("aImp") = davCdxT.Item(intT).Item("aImp")
                    .Item("aNomImp") = davCdxT.Item(intT).Item("aNomImp")
                    .Item("aStaMod") = davCdxT.Item(intT).Item("aStaMod")
                    .Item("aReo") = davCdxT.Item(intT).Item("aReo")
                    .Item("aTabPre") = davCdxT.Item(intT).Item("aTabPre")
                    .Item("aVec") = davCdxT.Item(intT).Item("aVec")
                    .Item("aVodImp") = davCdxT.Item(intT).Item("aVodImp")
                    .Item("aPro") = davCdxT.Item(intT).Item("aPro")
                    .Item("aSku") = davCdxT.Item(intT).Item("aSku")
                    .Item("aNumVen") = davCdxT.Item(intT).Item("aNumVen")
                    .Item("aBono") = davCdxT.Item(intT).Item("aBono")
                    .Item("aImp2") = davCdxT.Item(intT).Item("aImp2")
                    .Item("aCve") = davCdxT.Item(intT).Item("aCve")
                    .Item("aIva2") = davCdxT.Item(intT).Item("aIva2")
                    .Item("aTabIva") = davCdxT.Item(intT).Item("aTabIva")

                    .EndEdit()                              ' Termina la edición ----------
                End With                            ' Termina la agregar la fila ------------
            Catch ex As System.Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Appends to davCdxT a marker row that copies davCdx row intT, but takes its label from
    ''' strNotaX. The caller must set intT to a valid davCdx index first. Otherwise the exception is
    ''' swallowed and no row is added. With strNotaX "12" the label is "--------  NOTA 12
    ''' --------".
    ''' </summary>
    Private Sub Registrar_Corte()
        Try
            With davCdxT.AddNew ' Agrega la fila --------
                .BeginEdit()    ' Comienza la edición ----
                .Item("aCan2") = davCdx(intT).Item("aCan2")
                .Item("aNomL") = "--------  NOTA " & strNotaX & "  --------"
                .Item("aExt2") = davCdx(intT).Item("aExt2")
                .Item("aStaEnv") = davCdx(intT).Item("aStaEnv")
                .Item("aHor") = davCdx(intT).Item("aHor")
                .Item("aPlu") = davCdx(intT).Item("aPlu")
                .Item("aVod") = davCdx(intT).Item("aVod")
                .Item("aMotCanc") = davCdx(intT).Item("aMotCanc")
                .Item("aGteCanc") = davCdx(intT).Item("aGteCanc")
                .Item("aHorCanc") = davCdx(intT).Item("aHorCanc")
                .Item("aUni2") = davCdx(intT).Item("aUni2")
                .Item("aNot") = davCdx(intT).Item("aNot")
                .Item("aLoc") = davCdx(intT).Item("aLoc")
                .Item("aPos") = davCdx(intT).Item("aPos")
                .Item("aAbr") = davCdx(intT).Item("aAbr")
                .Item("aMeo") = davCdx(intT).Item("aMeo")
                .Item("aPtr") = davCdx(intT).Item("aPtr")

                ' The marker row carries no quantity, while every other column keeps the source
                ' row's value.
                .Item("aCan") = 0

                .Item("aUni") = davCdx(intT).Item("aUni")
                .Item("aExt") = davCdx(intT).Item("aExt")
                .Item("aNomC") = davCdx(intT).Item("aNomC")
                .Item("aDls") = davCdx(intT).Item("aDls")
                .Item("aMod") = davCdx(intT).Item("aMod")
                .Item("aImp") = davCdx(intT).Item("aImp")
                .Item("aNomImp") = davCdx(intT).Item("aNomImp")
                .Item("aStaMod") = davCdx(intT).Item("aStaMod")
                .Item("aReo") = davCdx(intT).Item("aReo")
                .Item("aTabPre") = davCdx(intT).Item("aTabPre")
                .Item("aVec") = davCdx(intT).Item("aVec")
                .Item("aVodImp") = davCdx(intT).Item("aVodImp")
                .Item("aPro") = davCdx(intT).Item("aPro")
                .Item("aSku") = davCdx(intT).Item("aSku")
                .Item("aNumVen") = davCdx(intT).Item("aNumVen")
                .Item("aBono") = davCdx(intT).Item("aBono")
                .Item("aImp2") = davCdx(intT).Item("aImp2")
                .Item("aCve") = davCdx(intT).Item("aCve")
                .Item("aIva2") = davCdx(intT).Item("aIva2")
                .Item("aTabIva") = davCdx(intT).Item("aTabIva")


                .EndEdit()  ' Termina la edición ----------
            End With    ' Termina la agregar la fila ------------
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stock is the opening inventory plus entries, minus exits and minus sales. Each of the four
    ''' sums becomes 0 when it returns NULL or its query fails, so a failed query shows up only as a
    ''' wrong total.
    ''' </summary>
    Private Sub Calcular_Existencia()

        Cursor.Current = Cursors.WaitCursor
        ' Both connection strings are set on every call because the same connection fields are
        ' closed and disposed at the end. An Open failure here still reaches the caller.
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        ' If the Pdv connection cannot open, the Ope connection is closed and the cursor restored
        ' before the error is rethrown. The caller then sees the failure without a connection left
        ' open.
        Try
            cnnBDPdv.Open()
        Catch ex As System.Exception
            cnnBDOpe.Close()
            Cursor.Current = Cursors.Default
            Throw
        End Try

        ' These two must run before the queries, because they set strCveIns, strFilEnt and
        ' strFilSal. Leer_Ins also needs cnnBDOpe already open.
        Leer_Ins()
        Asignar_Filtros()

        ' The inventory key is the warehouse code followed by the item key. With mAlm "01" and
        ' strCveIns "A5" the filter value is "01A5". Only column OpeIfi_00 is added up.
        strSum = "SELECT SUM(OpeIfi_00) FROM OpeIfi WHERE OpeIfi_Cve = " & PreparaStr(mAlm & strCveIns) ' Obtener inventario inicial
        cmdSum = New SqlCommand(strSum, cnnBDOpe)    ' Inicializa el comando Sum
        Dim dblSum As Object
        Try
            dblSum = cmdSum.ExecuteScalar()         ' Obtiene la consulta
            If IsDBNull(dblSum) Then
                decIni = 0
            Else
                decIni = CDec(dblSum)
            End If
        Catch ex As System.Exception
            decIni = 0
        End Try
        cmdSum.Dispose()                ' Termina la inicialización del comando Sum

        ' Entries are movements of this item in warehouse mAlm whose type is in the entry list
        ' from Asignar_Filtros.
        strSum = "SELECT SUM(aCan) FROM vwMov WHERE aIns = " & PreparaStr(strCveIns) & " AND " & strFilEnt & " AND aAlo = " & PreparaStr(mAlm) ' Obtener movimientos de entrada
        cmdSum = New SqlCommand(strSum, cnnBDOpe)    ' Inicializa el comando Sum
        Dim dblSum1 As Object
        Try
            dblSum1 = cmdSum.ExecuteScalar()         ' Obtiene la consulta
            If IsDBNull(dblSum1) Then
                decEnt = 0
            Else
                decEnt = CDec(dblSum1)
            End If
        Catch ex As System.Exception
            decEnt = 0
        End Try
        cmdSum.Dispose()                ' Termina la inicialización del comando Sum

        ' Exits use the same item and warehouse but the exit-type list. Type "V" here is a
        ' movement type, unrelated to the aVod test below.
        strSum = "SELECT SUM(aCan) FROM vwMov WHERE aIns = " & PreparaStr(strCveIns) & " AND " & strFilSal & " AND aAlo = " & PreparaStr(mAlm) ' Obtener movimientos de salida
        cmdSum = New SqlCommand(strSum, cnnBDOpe)    ' Inicializa el comando Sum
        Dim dblSum2 As Object
        Try
            dblSum2 = cmdSum.ExecuteScalar()         ' Obtiene la consulta
            If IsDBNull(dblSum2) Then
                decSal = 0
            Else
                decSal = CDec(dblSum2)
            End If
        Catch ex As System.Exception
            decSal = 0
        End Try
        cmdSum.Dispose()                ' Termina la inicialización del comando Sum

        ' Sales come from the Pdv database. They match on the scanned number mNum as SKU, not on
        ' strCveIns, and on location mLoc. Rows whose aVod is "V" are left out.
        strSum = "SELECT SUM(aCan) FROM vwCdx WHERE aSku = " & PreparaStr(mNum) & " AND aLoc = " & PreparaStr(mLoc) & " AND NOT aVod = " & PreparaStr("V")  ' Obtener ventas
        cmdSum = New SqlCommand(strSum, cnnBDPdv)    ' Inicializa el comando Sum
        Dim dblSum3 As Object
        Try
            dblSum3 = cmdSum.ExecuteScalar()         ' Obtiene la consulta
            If IsDBNull(dblSum3) Then
                decVta = 0
            Else
                decVta = CDec(dblSum3)
            End If
        Catch ex As System.Exception
            decVta = 0
        End Try
        cmdSum.Dispose()                ' Termina la inicialización del comando Sum

        ' Example: opening 100, entries 30, exits 20, sales 15 gives (100 + 30) - 20 - 15 = 95.
        decExi = (decIni + decEnt) - decSal - decVta

        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Looks up the item whose UPC equals mNum and keeps the trimmed first column of the first
    ''' matching row as strCveIns. No match, a non-string value or any error leaves strCveIns empty.
    ''' It uses cnnBDOpe as opened by the caller.
    ''' </summary>
    Private Sub Leer_Ins()
        Try
            strCveIns = ""
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(mNum)
            cmdIns = New SqlCommand(strIns, cnnBDOpe) ' Crea el comando con el comando de instrucciones sql y la conexión a la base de datos
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe) ' Crea el adaptador
            darIns = cmdIns.ExecuteReader               ' Crea el lector y lo posiciona en el primer registro con datos

            If darIns.HasRows = True Then                           ' Si hay registros leidos entonces...
                If darIns.Read = True Then  ' Lee el registro en el lector
                    'Se inicializan las variables generales con su contenido ----
                    Try
                        strCveIns = darIns.GetString(0).Trim
                    Catch ex As System.Exception
                        strCveIns = ""
                    End Try
                End If
            End If
        Catch ex As System.Exception
        Finally
            cmdIns.Dispose()                                    ' Destruye el comando
            dapIns.Dispose()                                    ' Destruye el adaptador
            ' The reader is closed in Finally because a SqlConnection without multiple active
            ' result sets allows one open reader. The later sum commands on cnnBDOpe need it
            ' closed.
            If Not darIns Is Nothing Then darIns.Close()                                      ' Cierra el lector
        End Try
    End Sub

    Private Sub Asignar_Filtros()
        strFilEnt = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & _
                    " OR aTip = " & PreparaStr("N") & " OR aTip = " & PreparaStr("R") & _
                    " OR aTip = " & PreparaStr("I") & " OR aTip = " & PreparaStr("G") & ")"
        strFilSal = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & _
                    " OR aTip = " & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & _
                    " OR aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & _
                    " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"
    End Sub

    ''' <summary>
    ''' Reads the subtotal label as a decimal. Empty or non-numeric text gives 0.
    ''' </summary>
    Private Sub Asignar_decTot()
        Try
            decTot = CDec(lblSubTot.Text)
        Catch ex As System.Exception
            decTot = 0
        End Try
    End Sub

    ''' <summary>
    ''' Gives the 1-based position of "*Dif*" in strNomLX, or 0 when it is absent. For "Sopa *Dif*"
    ''' the result is 6.
    ''' </summary>
    Private Sub Obtener_intRes()
        Try
            intRes = InStr(1, strNomLX, "*Dif*")
        Catch ex As System.Exception
            intRes = 0
        End Try
    End Sub

    ''' <summary>
    ''' intAlert 1, 2 or 3 chooses which data is loaded here and which subject and PDF
    ''' Enviar_EmailAlerta uses. Any other value loads nothing and attaches nothing, so no mail is
    ''' sent.
    ''' </summary>
    Private Sub Enviar_Alerta()
        Select Case intAlert
            Case 1
                Carga_Cancelaciones()
            Case 2
                Carga_CortesiasYdescuentos()
            Case 3
                Carga_Correcciones()
        End Select

        Cursor.Current = Cursors.WaitCursor
        ' modRep is saved and set to 21 during the sending loop, then put back at the end.
        strRepAnt = modRep
        modRep = 21

        ' Only employees whose aAut is "7" or "9" are candidates, taken in aCve order.
        strEmpX = "SELECT * FROM vwEmp  " & _
                  "WHERE aAut = " & PreparaStr("7") & " OR aAut = " & PreparaStr("9") & _
                  " ORDER BY aCve" 'Obtiene los nombres de usuarios
        Exhibir_Emp()

        For intAl = 0 To davEmp.Count - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intAl)

                Try
                    strNumEmp = CStr(dr1.Item("aCve"))
                Catch ex As System.Exception
                    strNumEmp = ""
                End Try

                Try
                    strVecEmp = CStr(dr1.Item("aVec"))
                    ' strVecRep is 54 characters made of four slices of aVec: characters 11–49,
                    ' 100–106, 108–111 and 118–121. Its positions 51, 52 and 53 therefore come
                    ' from aVec positions 118, 119 and 120.
                    strVecRep = Mid(strVecEmp, 11, 39) & Mid(strVecEmp, 100, 7) & Mid(strVecEmp, 108, 4) & Mid(strVecEmp, 118, 4)
                Catch ex As System.Exception
                    ' On a missing or short vector every flag becomes "0". The test below reads
                    ' that as no reports enabled, so this employee gets no mail.
                    strVecEmp = StrDup(200, "0")
                    strVecRep = StrDup(54, "0")
                End Try

                Try
                    strEmail1 = dr1.Item("aEmail").trim
                Catch ex As System.Exception
                    strEmail1 = ""
                End Try

            Catch ex As System.Exception
            End Try

            ' An employee is skipped when there is no address or when all 54 flags are "0". A "1"
            ' anywhere leads to a send attempt, but only the flag for intAlert decides whether a
            ' mail actually goes out.
            If strEmail1 = "" Then
            Else
                bolInter = False
                modNombreEmpresa = mNomEmp
                If strVecRep = StrDup(54, "0") Then
                Else
                    Enviar_EmailAlerta()
                    mMsgEmi = mMsgEmi.Trim
                End If
            End If
        Next

        modRep = strRepAnt
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sends one message to strEmail1, but only when the employee's flag for intAlert is "1" and
    ''' the matching report PDF could be attached. bolInter becomes True only after a successful
    ''' send. Every error is swallowed, so the caller learns the result only from bolInter.
    ''' </summary>
    Private Sub Enviar_EmailAlerta()
        Cursor.Current = Cursors.WaitCursor

        Try
            bolInter = False
            modNombreEmpresa = mNomEmp

            ' mSegSmtp 1 turns SSL off. 0 and every other value turn it on.
            intSsl = mSegSmtp
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select

            Try
                Dim smtp As New SmtpClient
                Dim email As New MailMessage

                ' The same account mDeEmi logs in to the SMTP server and appears as the sender.
                smtp.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                smtp.Port = mPtoSmtp
                smtp.Host = mSvrSmtp
                smtp.EnableSsl = bolSsl

                Dim fileAttachment As System.Net.Mail.Attachment


                email = New MailMessage
                With email
                    .From = New MailAddress(mDeEmi)
                    .To.Add(strEmail1)
                    Select Case intAlert
                        Case 1
                            .Subject = "Alerta de cancelaciones  " & mAsuEmi
                            .Body = "Alerta de cancelaciones  " & ControlChars.NewLine & mMsgEmi
                        Case 2
                            .Subject = "Alerta de descuentos y cortesías  " & mAsuEmi
                            .Body = "Alerta de descuentos y cortesías  " & ControlChars.NewLine & mMsgEmi
                        Case 3
                            .Subject = "Alerta de correcciones  " & mAsuEmi
                            .Body = "Alerta de correcciones  " & ControlChars.NewLine & mMsgEmi
                    End Select
                    bolEmail = False
                    Select Case intAlert
                        Case 1
                            ' Position 52 of strVecRep is aVec position 119, the cancellations
                            ' flag.
                            If Mid(strVecRep, 52, 1) = "1" Then
                                strRepPos = "17_Cancelaciones"
                                ' The path uses the drive of the current directory. With CurDir
                                ' "D:\Apps" this gives
                                ' "D:\SybeDex\Pdv\Pdf\Reps\17_Cancelaciones.pdf".
                                strPath1 = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Pdf\Reps\" & strRepPos & ".pdf"

                                Try
                                    ' Building the attachment opens the file. A missing PDF throws
                                    ' here and leaves bolEmail False, so nothing is sent.
                                    fileAttachment = New System.Net.Mail.Attachment(strPath1)
                                    .Attachments.Add(fileAttachment)
                                    bolEmail = True
                                Catch ex As System.Exception
                                End Try
                            End If
                        Case 2
                            ' Position 51 of strVecRep is aVec position 118, the discounts and
                            ' courtesies flag.
                            If Mid(strVecRep, 51, 1) = "1" Then
                                strRepPos = "16_CortesiasDescuentos"
                                strPath1 = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Pdf\Reps\" & strRepPos & ".pdf"

                                Try
                                    fileAttachment = New System.Net.Mail.Attachment(strPath1)
                                    .Attachments.Add(fileAttachment)
                                    bolEmail = True
                                Catch ex As System.Exception
                                End Try
                            End If
                        Case 3
                            ' Position 53 of strVecRep is aVec position 120, the corrections flag.
                            If Mid(strVecRep, 53, 1) = "1" Then
                                strRepPos = "47_Correcciones"
                                strPath1 = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Pdf\Reps\" & strRepPos & ".pdf"

                                Try
                                    fileAttachment = New System.Net.Mail.Attachment(strPath1)
                                    .Attachments.Add(fileAttachment)
                                    bolEmail = True
                                Catch ex As System.Exception
                                End Try
                            End If
                    End Select
                End With
                ' A message without its report is never sent, so an enabled flag with a missing
                ' file sends nothing.
                If bolEmail = True Then
                    Try
                        smtp.Send(email)
                        ' Disposing the attachments releases the PDF file. A failed send skips
                        ' this and leaves bolInter False, and Finally still disposes the message
                        ' and client.
                        email.Attachments.Dispose()
                        bolInter = True
                    Catch ex As System.Exception
                    Finally
                        email.Dispose()
                        smtp.Dispose()
                    End Try
                End If
            Catch ex As System.Exception
            End Try
        Catch ex As System.Exception
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs strEmpX against the Pdv database on cnnBDEmp, fills table tabEmp and exposes its
    ''' default view as davEmp for Enviar_Alerta's loop. The caller must set strEmpX first. Errors
    ''' are swallowed, and the connection is closed and disposed each time, which is why its
    ''' connection string is assigned on every call.
    ''' </summary>
    Private Sub Exhibir_Emp()
        Try
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open() 'Se abre la conexión
            dapEmp.SelectCommand = New SqlCommand(strEmpX, cnnBDEmp)
            dasEmp = New DataSet()  ' Crea la tabla Emp
            dapEmp.Fill(dasEmp, "tabEmp") 'Llena la tabla
            datEmp = dasEmp.Tables("tabEmp")
            If dasEmp Is Nothing Then
            Else
                davEmp = New DataView()
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch ex As System.Exception
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDEmp.Close()    'Se cierra la conxión
            cnnBDEmp.Dispose()
        End Try
    End Sub

End Class
