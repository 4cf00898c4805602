' Records electronic kitchen orders, keeps a per-account envelope counter, draws a QR image, and
' prints the bills waiting in the print queue. The methods share state through form-level fields
' rather than parameters. Generic writes put their SQL in strDatos and their log text in
' strMsgLog, then call Actualiza_datos3 on the already open cnnBDCta3. intFolio holds the kitchen
' order folio while order rows are inserted, and Leer_EnvCta later overwrites it with the next
' envelope number. Bill printing runs as a fixed chain per queued note: mark it taken, load the
' account, point of sale, company and detail lines, then show the print dialog.
Imports System.Data.SqlClient
Imports System.Data.SqlClient.SqlConnection
Imports System.Data.SqlClient.SqlCommand
Imports System.Data.SqlClient.SqlDataReader
Imports System.Data.SqlClient.SqlDataAdapter
Imports Cte_FuncionesImpresion

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO.FileStream
Imports System.IO.StreamReader
Imports zxing
Imports System.Drawing.Printing
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports CrysAcc = CrystalDecisions.CrystalReports.Engine

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Declatarion"

    Dim strCdx As String
    Dim strCta As String

    Dim strNot As String
    Dim strNot0 As String


    Dim darSum As SqlDataReader
    Dim strSum As String
    Dim strTab As String
    Dim strDatos As String

    Dim strFol As String
    Dim intK As Integer
    Dim intCve As Integer
    Dim intFolio As Integer
    Dim intTipImp As Integer
    Dim decCanX As Decimal
    Dim strPluX As String
    Dim strNomLX As String
    Dim strEnvCta As String
    ''' <summary>
    ''' Position 7 of this flag string decides whether a cancelled order ("V" in strVodX) is still
    ''' written to the kitchen tables.
    ''' </summary>
    Dim strVecImp As String
    Dim bolExiste As Boolean
    Dim strVodX As String
    Dim strMsgLog As String

    Dim decIva62 As Decimal
    Dim decSub62 As Decimal
    Dim strTot As String
    Dim strDes As String
    Dim strPtrOri As String
    Dim strFechaG As String
    Dim strNomCX As String
    Dim strNomComPos As String
    Dim intC0 As Integer
    Dim intCE As Integer


    Dim strNomCmdEle As String
    Dim strSonNvo As String
    Dim strHorG As String

    Dim decDsc As Decimal
    Dim decIeps As Decimal
#End Region

    ''' <summary>
    ''' Any earlier image is deleted first, and a missing file is ignored. The path starts with the
    ''' first two characters of the current directory, so "C:\Work" gives a file under
    ''' "C:\SierraDocs\Pdv".
    ''' </summary>
    Public Sub Crear_QrImageW(ByVal str As String)

        Try
            Kill(Mid(CurDir$, 1, 2) & "\SierraDocs\Pdv\CodBarW.jpg")

        Catch ex As Exception
        End Try

        Try
            Dim barWriter As New zxing.BarcodeWriter

            barWriter.Format = BarcodeFormat.QR_CODE
            barWriter.Options.Height = 150
            barWriter.Options.Width = 150
            barWriter.Options.Margin = 1
            ' Declared as Object, so Save and Dispose below are late bound on whatever Write
            ' returns.
            Dim imgBarQR As Object = barWriter.Write(str)

            ' The bytes are PNG even though the file name ends in .jpg. Any failure is swallowed,
            ' which leaves no image on disk.
            imgBarQR.Save(Mid(CurDir$, 1, 2) & "\SierraDocs\Pdv\CodBarW.jpg", ImageFormat.Png)
            imgBarQR.Dispose()

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Does nothing unless intTipImp is 1. cnnBDCta3 is opened here and must stay open while
    ''' Grabar_Cmx, Grabar_Cmc and Actualiza_datos3 run, because all of them build commands on it.
    ''' </summary>
    Private Sub Verificar_ComandaElectronica()
        'inicio ************************************* Comanda Electronica


        If intTipImp = 1 Then

            ' A folio is requested only when there are lines to send. An empty order writes no
            ' rows but still opens and closes the connection.
            If davCdx.Count > 0 Then     'mandar a imprimir comanda
                strFol = "EXEC dbo.sp_FolioCmd "
                Genera_Folio()
            End If

            cnnBDCta3.ConnectionString = modstrcnnBDPdv
            cnnBDCta3.Open()

            For intCE = 0 To davCdx.Count - 1 'recorre la tabla davCdx por partida

                ' Each column is read on its own, and a missing or null value falls back to "" or
                ' 0, so one bad field does not drop the line.
                Try
                    strPluX = davCdx.Item(intCE).Item("aPlu")
                Catch ex As Exception
                    strPluX = ""
                End Try
                Try
                    decCanX = davCdx.Item(intCE).Item("aCan2")
                Catch ex As Exception
                    decCanX = 0
                End Try
                Try
                    strNomLX = davCdx.Item(intCE).Item("aNomL")
                Catch ex As Exception
                    strNomLX = ""
                End Try
                Try
                    strNomCX = davCdx.Item(intCE).Item("aNomC")
                Catch ex As Exception
                    strNomCX = ""
                End Try

                ' Position 21 of the point-of-sale flags picks the long name. Any other value
                ' picks the short name.
                If Mid(mVecPos, 21, 1) = "1" Then
                    strNomCmdEle = strNomLX
                Else
                    strNomCmdEle = strNomCX
                End If

                Try
                    ' The length test uses the trimmed text, but the cut is made on the untrimmed
                    ' text. A 160-character name keeps its first 150 characters, padding included.
                    If Len(strNomCmdEle.Trim()) > 150 Then
                        strNomCmdEle = Mid(strNomCmdEle, 1, 150)
                    End If
                Catch ex As Exception
                    strNomCmdEle = ""
                End Try

                ' A cancelled line gets a second text line after a carriage return. Its detail row
                ' is written only when strVecImp allows it, while a normal line is always written.
                If strVodX = "V" Then

                    strNomCmdEle = strNomCmdEle & vbCr & "** CANCELADO **"

                    '********************** manda registro de la tabla PdvCmx
                    If Mid(strVecImp, 7, 1) = "1" Then
                        Call Grabar_Cmx()
                    End If
                Else
                    Call Grabar_Cmx()
                End If

            Next

            ' The header row is written once, after all detail rows, and follows the same
            ' cancellation rule as the lines.
            If davCdx.Count > 0 Then
                If strVodX = "V" Then
                    If Mid(strVecImp, 7, 1) = "1" Then
                        Call Grabar_Cmc()
                    End If
                Else
                    Call Grabar_Cmc()
                End If

            End If

            cnnBDCta3.Close()
            cnnBDCta3.Dispose()

        End If
        'Fin ************************************* Comanda Electronica


    End Sub

    ''' <summary>
    ''' Writes one detail row: folio, PLU, quantity and display text, in the table's column order.
    ''' Values reach the SQL text through PreparaStr. The adapter command is only assigned, and the
    ''' insert itself runs in Actualiza_datos3.
    ''' </summary>
    Private Sub Grabar_Cmx()

        strCta = "INSERT INTO PdvCmx VALUES (" & PreparaStr(intFolio) & "," & PreparaStr(strPluX) & "," & PreparaStr(decCanX) & "," & PreparaStr(strNomCmdEle) & ")"
        dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta3)
        strDatos = strCta
        strMsgLog = "Verificar_ComandaElectronica: Insert PdvCmx - " & strPluX
        Call Actualiza_datos3()

    End Sub

    Private Sub Grabar_Cmc()
        'tabla comanda

        Try
            ' mTip is used one-based, so mTip 2 reads row 1 of davTpo. An index out of range
            ' leaves strSonNvo empty.
            strSonNvo = davTpo.Item(mTip - 1).Item("aNva").Trim
        Catch ex As Exception
            strSonNvo = ""
        End Try

        ' The same timestamp fills two columns, and the time alone goes in a third column further
        ' on.
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        strHorG = Format(Now, "HH:mm:ss").ToString
        ' The header row links the folio to the account, point of sale, printer, service type,
        ' company and account name, with fixed zero values in two columns. Column order must match
        ' PdvCmc.
        strCta = "INSERT INTO PdvCmc VALUES (" & PreparaStr(intFolio) & "," & PreparaStr(mCta) & "," & PreparaStr(mPos) & "," & PreparaStr(mImp) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strFechaG) & "," & PreparaStr("0") & "," & PreparaStr(strHorG) & "," & PreparaStr(mTip) & "," & PreparaStr(0) & "," & PreparaStr(strSonNvo) & "," & PreparaStr(mEmp) & "," & PreparaStr(mNomEmpC) & "," & PreparaStr(mNomCta) & "," & PreparaStr(intCve) & ")"
        dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta3)
        strDatos = strCta
        strMsgLog = "Verificar_ComandaElectronica: PdvCmc - " & mCta
        Call Actualiza_datos3()

    End Sub

    ''' <summary>
    ''' Executes whatever SQL is in strDatos on cnnBDCta3. A failure is appended to strMsgLog,
    ''' logged through Grabar_ErrLog and not rethrown, so the order loop continues with the next
    ''' line.
    ''' </summary>
    Private Sub Actualiza_datos3()

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCta3)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = strMsgLog & " - " & ex.ToString()
            Call Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Produces the next envelope number for the current open account as a three-digit code and
    ''' publishes it in mstrEnvCta. A stored 4 becomes intFolio 5 and then "005", while 123 stays
    ''' "123".
    ''' </summary>
    Private Sub Calcular_EnvCta()

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        Call Leer_EnvCta()
        Try
            ' For a folio of four or more digits StrDup gets a negative count and throws, so 1000
            ' yields "" even though the update below still runs.
            strEnvCta = StrDup(3 - Len(intFolio.ToString().Trim), "0") & intFolio.ToString().Trim

        Catch ex As Exception
            strEnvCta = ""
        End Try
        ' Runs only when an open account row was read. If no row is read or the update fails,
        ' the envelope code becomes "".
        If bolExiste Then
            Call Actualizar_EnvCta()
        End If
        If Not bolExiste Then
            strEnvCta = ""
        End If
        cnnBDSum.Close()
        cnnBDSum.Dispose()

        mstrEnvCta = strEnvCta

    End Sub

    ''' <summary>
    ''' An open account is one whose PdvCta_StaAbi is '0', and only the first matching row is used.
    ''' Column 19 is read as Int32; a null or non-integer value counts as 0, so the next number is
    ''' 1. Any error leaves bolExiste False.
    ''' </summary>
    Private Sub Leer_EnvCta()

        Try
            bolExiste = False

            strSum = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta) & " AND PdvCta_StaAbi = '0'"
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            dapSum.SelectCommand = New SqlCommand(strSum, cnnBDSum)

            darSum = cmdSum.ExecuteReader
            If darSum.HasRows Then
                If darSum.Read Then
                    Try
                        intFolio = darSum.GetInt32(19)
                    Catch ex As Exception
                        intFolio = 0
                    End Try
                    intFolio += 1
                    bolExiste = True
                End If
            End If

        Catch ex As Exception
        Finally
            ' The reader is closed last so that the connection is free for the update that
            ' follows.
            cmdSum.Dispose()
            dapSum.Dispose()
            If Not darSum Is Nothing Then darSum.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Stores the incremented intFolio in PdvCta_Env on the same open-account rows. Any failure
    ''' clears bolExiste, which makes the caller blank the code.
    ''' </summary>
    Private Sub Actualizar_EnvCta()

        Try
            strSum = "UPDATE PdvCta SET PdvCta_Env = " & PreparaStr(intFolio) & " WHERE PdvCta_Cta = " & PreparaStr(mCta) & " AND PdvCta_StaAbi = '0'"
            dapSum.UpdateCommand = New SqlCommand(strSum, cnnBDSum)
            strDatos = strSum

            Try
                cmdDatos = New SqlCommand(strSum, cnnBDSum)
                cmdDatos.ExecuteNonQuery()
            Catch ex As Exception
                bolExiste = False
            Finally
                cmdDatos.Dispose()
            End Try
        Catch ex As Exception
            bolExiste = False
        End Try


    End Sub

    ''' <summary>
    ''' Handles every queue entry whose aSta is "0", as loaded into davNot0 by Leer_Notas. The
    ''' thirteen connections stay open for the whole loop because the helper readers use them, and
    ''' all are closed in Finally. An exception anywhere ends the remaining notes silently.
    ''' </summary>
    Private Sub Imprimir_NotasDeCobro()

        'lista de Notas
        strNot0 = "SELECT * FROM vwImpTabC WHERE aSta = " & PreparaStr("0")
        Call Leer_Notas()


        If davNot0.Count > 0 Then
            Try
                cnnBDTab.ConnectionString = modstrcnnBDPdv
                cnnBDTab.Open()
                cnnBDCta.ConnectionString = modstrcnnBDPdv
                cnnBDCta.Open()
                cnnBDNot.ConnectionString = modstrcnnBDPdv
                cnnBDNot.Open()
                cnnBDCdx.ConnectionString = modstrcnnBDPdv
                cnnBDCdx.Open()
                cnnBDPag.ConnectionString = modstrcnnBDPdv
                cnnBDPag.Open()
                cnnBDCla.ConnectionString = modstrcnnBDPdv
                cnnBDCla.Open()
                cnnBDTip.ConnectionString = modstrcnnBDPdv
                cnnBDTip.Open()
                cnnBDSum.ConnectionString = modstrcnnBDPdv
                cnnBDSum.Open()
                cnnBDCdx2.ConnectionString = modstrcnnBDPdv
                cnnBDCdx2.Open()
                cnnBDMsg.ConnectionString = modstrcnnBDPdv
                cnnBDMsg.Open()
                cnnBDTcr.ConnectionString = modstrcnnBDPdv
                cnnBDTcr.Open()
                cnnBDSalCer.ConnectionString = modstrcnnBDPdv
                cnnBDSalCer.Open()
                cnnBDPun.ConnectionString = modstrcnnBDPdv
                cnnBDPun.Open()

                For intC0 = 0 To davNot0.Count - 1

                    Try
                        mPtr = davNot0.Item(intC0).Item("aPtr")
                    Catch ex As Exception
                        mPtr = 0
                    End Try

                    'Actualiza status de la nota en la tabla PdvImpTabC
                    strTab = "UPDATE PdvImpTabC SET PdvImpTabC_Sta = " & PreparaStr("1") & " WHERE PdvImpTabC_Ptr = " & PreparaStr(mPtr)
                    ' The queue row is set to "1" before the note is printed, so a later run does
                    ' not pick the same note again.
                    Call Actualizar_StatusNota()

                    Call Leer_CtaNota() 'carga datos de la cuenta en varibles m_____y tambien asigna ptr en varible

                    Try
                        ' With no note number, the note is treated as note "1".
                        mNumNota = davNot0.Item(intC0).Item("aNot")
                    Catch ex As Exception
                        mNumNota = "1"
                    End Try

                    Try
                        mPos = davNot0.Item(intC0).Item("aPos").Trim
                    Catch ex As Exception
                        mPos = ""
                    End Try

                    Call Leer_Pos() 'L__ se le pasa el codigo del punto de venta y carga varialbes de _____Pos( mNomEmpComPos y tambien carga el vector de los puntos de venta)
                    Call Leer_Suc() 'En base al punto de venta trae la sucursal 

                    ' Position 2 of the point-of-sale flags replaces the commercial name with the
                    ' one read for this point of sale.
                    If Mid(mVecPos, 2, 1) = "1" Then
                        mNomEmpCom = strNomComPos
                    End If

                    Try
                        mEmp = davNot0.Item(intC0).Item("aEmp").Trim
                    Catch ex As Exception
                        mEmp = ""
                    End Try

                    Call Leer_Emp() 'En base a la empresa Trae varibles de empresa _____Emp

                    mAbr = mEmp
                    mAbrNom = mNomEmpL
                    ' Header text is the company code, two spaces, then the long name, for example
                    ' "A1  Name".
                    mAbrNom = mAbr & "  " & mAbrNom

                    'lista de lineas de detalle de la nota
                    strNot = "SELECT * FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & " AND NOT aVod = " & PreparaStr("V") & " AND NOT SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9") & " AND aNot = " & PreparaStr(mNumNota)
                    Call Leer_Nota2()
                    strCdx = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr("xxxxx")
                    Call Exhibir_Nota()

                    strPtrOri = mPtr

                    If davNot0.Count > 0 Then
                        Call Leer_Prm() 'carga varibles de __Prm()

                        Call Cargar_Nota() ' carga la vista nueva para imprimir
                        Call Verifica_PlusCobro()
                        Call Imprimir_NotaCobro()
                    End If

                Next
            Catch ex As Exception
            Finally
                cnnBDTab.Close()
                cnnBDTab.Dispose()
                cnnBDCta.Close()
                cnnBDCta.Dispose()
                cnnBDNot.Close()
                cnnBDNot.Dispose()
                cnnBDCdx.Close()
                cnnBDCdx.Dispose()
                cnnBDPag.Close()
                cnnBDPag.Dispose()
                cnnBDCla.Close()
                cnnBDCla.Dispose()
                cnnBDTip.Close()
                cnnBDTip.Dispose()
                cnnBDSum.Close()
                cnnBDSum.Dispose()
                cnnBDCdx2.Close()
                cnnBDCdx2.Dispose()
                cnnBDMsg.Close()
                cnnBDMsg.Dispose()
                cnnBDTcr.Close()
                cnnBDTcr.Dispose()
                cnnBDSalCer.Close()
                cnnBDSalCer.Dispose()
                cnnBDPun.Close()
                cnnBDPun.Dispose()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' When position 147 of the point-of-sale flags is "1", it resets the note view, clears the
    ''' copy and duplicate messages, and points the report data at davCdx.
    ''' </summary>
    Private Sub Verifica_PlusCobro()

        If Mid(mVecPos, 147, 1) <> "1" Then
        Else
            Call Inicializar_VistaNota()
            mMsgCopCli = ""
            mMsgDup = ""
            modDataView = davCdx
        End If

    End Sub

    Private Sub Imprimir_NotaCobro()


        'lista de datos de las tablas del tipo de servicio  y SalCer
        Call Exhibe_Tpo()

        Call Cargar_Tipos()
        Call Cargar_VistaTipos() 'Toma la vista que vienen de notas y cancelaciones carga en varaible(mVecCdx) los datos de las mesas  
        Call Exhibe_CtasCerradas()  'Lee strTcc(tabla) y la tabla estara vacia no hara nada 
        Call Asignar_CamposNota()   'Mueve los datos de la mesa y de la nota a las vistas para imprimir

        ' Position 62 takes the totals from the first row of davCta. The printed subtotal adds
        ' back the discount after both are rounded to cents, and the tax line is IVA plus IEPS,
        ' for example 16 + 8 giving "24.00". An unreadable field counts as 0.
        If Mid(mVecPos, 62, 1) = "1" Then

            Try

                decSub62 = davCta.Item(0).Item("aSubCalc")
            Catch ex As Exception
                decSub62 = 0
            End Try
            decSub62 = Math.Round(decSub62, 2)

            Try

                decDsc = davCta.Item(0).Item("aDscCalc")
            Catch ex As Exception
                decDsc = 0
            End Try
            decDsc = Math.Round(decDsc, 2)

            mdecSub = decSub62 + decDsc

            Try
                decIva62 = davCta.Item(0).Item("aIvaCalc")
            Catch ex As Exception
                decIva62 = 0
            End Try

            Try
                decIeps = davCta.Item(0).Item("aIepsCalc")
            Catch ex As Exception
                decIeps = 0
            End Try
            decIva62 += decIeps
            mdecIva = decIva62
            strTot = Format(decIva62, "##0.00").ToString

        End If

        Try
            'quita los platillos modificadores
            If Mid(mVecPos, 10, 1) <> "1" Then
                ' Modifier dishes are hidden unless position 10 is "1". The filter stays on
                ' davCdx, which the dialog prints from.
                davCdx.RowFilter = "aMod = 0"
            End If
        Catch ex As Exception
        End Try


        ' Starts the extra-text table empty. Proceso_TarjetaCred adds nothing, so its only rows
        ' come from Asignar_EstoyDeAcuerdo.
        Call Leer_TarjetaDeCredito()


        Call Proceso_TarjetaCred()


        If mCli <> "" Then
            Call Asignar_EstoyDeAcuerdo()
        Else
            ' Leer_CtaNota clears strPluX for each note, so a kitchen order's PLU left by
            ' Verificar_ComandaElectronica does not count here.
            If Mid(strPluX, 1, 2) = "93" Then
                Call Asignar_EstoyDeAcuerdo()
            End If
        End If

        modRep = 3
        mMsgCopCli = ""

        ' The dialog prints from the shared fields while it is open. strMsgErr is read after it
        ' closes but before Dispose.
        Dim frmImp_ImpNotaCobro2 As New frmImp_ImpNotaCobro2()
        frmImp_ImpNotaCobro2.ShowDialog()
        ' The note is already marked printed: a bill the printer refused is logged, not lost unseen.
        If frmImp_ImpNotaCobro2.strMsgErr <> "" Then
            strMsgLog = "ERROR al imprimir nota - " & mCta.Trim & " - " & mNomImpNot & " - " & frmImp_ImpNotaCobro2.strMsgErr
            Grabar_ErrLog()
        End If
        frmImp_ImpNotaCobro2.Dispose()

    End Sub

    Private Sub Leer_TarjetaDeCredito()


        Try
            Dim objTable As New DataTable("TabTcr")
            Dim column As New DataColumn("aDes", Type.GetType("System.String"))
            objTable.Columns.Add(column)
            mdatTcr = objTable.Copy

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Proceso_TarjetaCred()


    End Sub

    ''' <summary>
    ''' Adds seven lines to mdatTcr in fixed order: lone "." lines around a two-line payment
    ''' agreement, then a rule line and "FIRMA" pushed right by 32 spaces.
    ''' </summary>
    Private Sub Asignar_EstoyDeAcuerdo()

        For intK = 1 To 7

            Select Case intK

                Case 1
                    strDes = "."
                    Call Asignar_Tcr()

                Case 2
                    strDes = "     Estoy de acuerdo en pagar el importe"
                    Call Asignar_Tcr()


                Case 3
                    strDes = "     indicado de acuerdo al contrato."
                    Call Asignar_Tcr()


                Case 4
                    strDes = "."
                    Call Asignar_Tcr()

                Case 5
                    strDes = "."
                    Call Asignar_Tcr()

                Case 6
                    strDes = "_______________________________________"
                    Call Asignar_Tcr()

                Case 7
                    strDes = StrDup(32, " "c) & "FIRMA"
                    Call Asignar_Tcr()

            End Select

        Next

    End Sub

    ''' <summary>
    ''' Adds one row holding strDes. mdatTcr must already exist from Leer_TarjetaDeCredito;
    ''' otherwise the error is swallowed and the line is lost.
    ''' </summary>
    Private Sub Asignar_Tcr()

        Try
            Dim DriTcr As DataRow

            DriTcr = mdatTcr.NewRow
            DriTcr.Item("aDes") = strDes

            mdatTcr.Rows.Add(DriTcr)

        Catch ex As Exception
        End Try

    End Sub


End Class
