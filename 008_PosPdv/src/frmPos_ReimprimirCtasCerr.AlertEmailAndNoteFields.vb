' Builds and emails an alert for cancelled paid folios, loads company data, and gathers every data
' set a reprinted closed-account note needs. Carga_Cancelaciones reads vwCtaCer through
' Exhibe_CdxC, and Crear_Pdf49 exports it as a PDF to a fixed path; Enviar_EmailAlerta sends mail
' only when it can attach that file, so the PDF must be created first. Asignar_CamposNota runs a
' long fixed sequence of loaders. Each loader sets or fills a form-level DataView that is then
' copied into a matching modDataView* field for the note report. btnImprimir_Click saves mPtr and
' mCta around printing.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Security.Cryptography
Imports System.Net
Imports System.Net.Mail
Imports System.Math

Partial Public Class frmPos_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    '*******************************
    '*******************************
    '******************************
    '******************************
    Private Sub Enviar_EmailAlerta()
        '------------------------------------------------
        Cursor.Current = Cursors.WaitCursor
        Try
            ' bolInter stays False unless Send returns normally, so callers can check it to see
            ' whether the alert actually went out.
            bolInter = False
            modNombreEmpresa = mNomEmp
            intSsl = CInt(mSegSmtp)
            ' A value of "1" in mSegSmtp turns SSL off; "0" and any other number, for example "2",
            ' turn it on.
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select
            Try
                Dim clienteDeTelegram As New System.Net.Mail.SmtpClient()
                Dim mensaje As New MailMessage()
                clienteDeTelegram.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi) ' Su usuario y clave del email el que envia el correo 
                clienteDeTelegram.Port = CInt(mPtoSmtp) ' puerto smtp
                clienteDeTelegram.Host = mSvrSmtp ' Servidor smtp
                clienteDeTelegram.EnableSsl = bolSsl
                '-----------------------------------------------------------
                mensaje = New MailMessage
                With mensaje
                    '-------------------------------------------------------
                    .From = New MailAddress(mDeEmi)
                    .To.Add(strEmail1)
                    .Subject = "Alerta cancelación de folios cobrados " + mAsuEmi
                    .Body = "Alerta cancelación de folios cobrados " + vbCrLf + mMsgEmi
                    Dim dato1 As Attachment
                    bolEmail = False
                    ' Character 54 of strVecRep enables the report attachment; Mid returns an
                    ' empty string when the vector is shorter, which leaves the flag off.
                    If CBool(Microsoft.VisualBasic.Mid(strVecRep, 54, 1) = "1") Then
                        strRepPos = "49_FoliosCancelados"
                        strPath1 = "C:\SybeDex\Pdv\Pdf\Reps\" + strRepPos + ".pdf"
                        ' If the PDF is missing or locked, the Attachment constructor throws,
                        ' bolEmail stays False and no mail is sent.
                        Try
                            dato1 = New Attachment(strPath1)
                            .Attachments.Add(dato1)
                            bolEmail = True
                        Catch ex As Exception
                        End Try
                    End If
                End With
                '
                If bolEmail Then
                    Try
                        clienteDeTelegram.Send(mensaje)
                        bolInter = True
                    Catch ex As Exception
                    Finally
                        ' Disposing the attachments releases the handle on the PDF so the next
                        ' Crear_Pdf49 export can overwrite the same path.
                        mensaje.Attachments.Dispose()
                        mensaje.Dispose()
                        clienteDeTelegram.Dispose()
                    End Try
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Exhibir_Emp()
        Try
            '---------------------------------------------------
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            '---------------------------------------------------
            dapEmp.SelectCommand = New SqlCommand(strEmpX, cnnBDEmp)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            '---------------------------------------------------
            If dasEmp IsNot Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView()
            End If
        Catch ex As Exception
        Finally
            dapEmp.Dispose() : dasEmp.Dispose()
            cnnBDEmp.Close() : cnnBDEmp.Dispose()
        End Try
    End Sub
    Private Sub Carga_Cancelaciones()
        strCdxC = "SELECT * FROM vwCtaCer "
        ' Exhibe_CdxC must fill davCdxC before it is handed to modDataView, which Crear_Pdf49
        ' reads. If the query fails, davCdxC is Nothing and no PDF is created.
        Exhibe_CdxC()
        If davCdxC Is Nothing Then Exit Sub
        modDataView = davCdxC
        Crear_Pdf49()
    End Sub
    ''' <summary>
    ''' The report gets a table copy of modDataView and is exported to a fixed PDF path, overwriting
    ''' any earlier file. An export error is not caught here and goes back to Carga_Cancelaciones,
    ''' but the Finally block still closes and disposes the report.
    ''' </summary>
    Private Sub Crear_Pdf49()
        Dim Report49 As New cyrAudCtaCer()

        strRepPos = "49_FoliosCancelados"
        strPath1 = "C:\SybeDex\Pdv\Pdf\Reps\" + strRepPos + ".pdf"
        strRepPos = "49_FoliosCancelados"
        datTabla = modDataView.ToTable
        Report49.SetDataSource(datTabla)
        '-----------------------------------------------------------
        Report49.SetParameterValue("NombreEmpresa", mNomEmp)
        Report49.SetParameterValue("Titulo", "49  FOLIOS  CANCELADOS")
        ' The Terminal parameter joins the two codes; for example mPos "3" and mLoc "2" give "t3
        ' L2".
        Report49.SetParameterValue("Tarjeta", mEmp + " " + mNomEmpL)
        Report49.SetParameterValue("Terminal", "t" + mPos + "  L" + mLoc)
        Report49.SetParameterValue("Sucursal", mNomSuc)
        Report49.PrintOptions.PrinterName = mNomImpNot
        Try
            Report49.ExportToDisk(ExportFormatType.PortableDocFormat, strPath1)
        Finally
            Report49.Close()
            Report49.Dispose()
        End Try
    End Sub
    Private Sub Exhibe_CdxC()
        Try
            cnnBDCdxC.ConnectionString = modstrcnnBDPdv
            cnnBDCdxC.Open()
            ' strCdxC must already hold the query; Carga_Cancelaciones sets it just before
            ' calling.
            dapCdxC.SelectCommand = New SqlCommand(strCdxC, cnnBDCdxC)
            dasCdxC = New DataSet
            dapCdxC.Fill(dasCdxC, "tabCdxC")
            datCdxC = dasCdxC.Tables("tabCdxC")
            If dasCdxC IsNot Nothing Then
                davCdxC = New DataView
                davCdxC = dasCdxC.Tables("tabCdxC").DefaultView()
            End If
        Catch ex As Exception
            davCdxC = Nothing
        Finally
            dapCdxC.Dispose() : dasCdxC.Dispose()
            cnnBDCdxC.Close() : cnnBDCdxC.Dispose()
        End Try
    End Sub
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        Cursor.Current = Cursors.WaitCursor
        ' mPtr and mCta are restored after printing, so any change made to them while the note is
        ' printed does not last beyond the click.
        mPtr2 = mPtr : mCta2 = mCta
        Imprimir_NotaCobro()
        mPtr = mPtr2 : mCta = mCta2
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Asignar_CamposNota()
        Leer_DatGrl()
        ' When bolTodo is False, the pointer comes from the "Con" cell of the grid's current row;
        ' with no current cell the lookup throws and mPtr becomes 0.
        If Not bolTodo Then
            Try
                mPtr = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Con").Value
            Catch ex As Exception
                mPtr = 0
            End Try
        End If
        Leer_Cta()
        If Microsoft.VisualBasic.Mid(mVecPos, 2, 1) = "1" Then
            mNomEmpCom = strNomComPos
        End If
        ' Lines whose PLU starts with "9" and lines marked void "V" are left out of the note body.
        strNot = "SELECT * FROM vwCdx WHERE aPtr = " + PreparaStr(mPtr) + " AND NOT SUBSTRING(aPlu, 1, 1) = " + PreparaStr("9") + " AND NOT aVod = " + PreparaStr("V")
        Leer_Nota2()
        strCdx = "SELECT * FROM vwNot WHERE aPlu = " + PreparaStr("xxxxx")
        Exhibir_Nota()
        Cargar_Nota()
        modDataView = davCdx
        Leer_NotaPagos()
        Asignar_Prop_a_Tc()
        modDataView2 = davCdx2
        Exhibir_davMsg()
        modDataViewMsg = davMsg
        strDsc = "SELECT * FROM vwNot2 WHERE aPlu = " + PreparaStr("aaa")
        Exhibir_NotaDsc()
        ' Takes payment rows whose PLU begins with "94" for this pointer and note number; strDsc
        ' is reassigned just before each Exhibir_NotaDsc call.
        strDsc = "SELECT * FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " + PreparaStr("94") + " AND aPtr = " + PreparaStr(mPtr) + " AND aNota = " + PreparaStr(mNumNota)
        Exhibir_NotaDsc()
        ' Character 38 of mVecPdv selects discounts shown without VAT before davDsc is published.
        If Microsoft.VisualBasic.Mid(mVecPdv, 38, 1) = "1" Then
            Asignar_DscSinIva()
        End If
        modDataViewDsc = davDsc
        Leer_Clasificacion()
        Calcular_TotalesClasif()
        Asignar_Clasificacion()
        modDataViewCla = davCla
        Crear_CodigoBarra()
        modDataViewCodbar = davCodBar
        Leer_CliGrl()
        If mCli <> "" Then
            Leer_Cliente()
        End If
        ' When no customer row was found, either because mCli is empty or because the lookup
        ' matched nothing, Cargar_DatosCliente fills davCli so the report still gets customer
        ' data.
        If CBool(davCli.Count = 0) Then
            Cargar_DatosCliente()
        End If
        modDataViewCli = davCli
        strPro = "SELECT * FROM vwPag WHERE aCta = " + PreparaStr("aaa")
        Exhibir_Propina()
        Asigna_propina()
        modDataViewPro = davPro
        Exhibir_davSalCer()
        ' Each certificate cell is read separately, and a missing or null value falls back to an
        ' empty string or 0, so one bad cell does not discard the others.
        Try
            mNumCert = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("TarCer").Value.Trim
        Catch ex As Exception
            mNumCert = ""
        End Try
        Try
            mdecSalCert = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("SalCer").Value
        Catch ex As Exception
            mdecSalCert = 0
        End Try
        Try
            mdecConCert = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("PagCer").Value
        Catch ex As Exception
            mdecConCert = 0
        End Try
        ' The new balance is the sum of the two cells; for example SalCer 500 and PagCer -120 give
        ' 380. Because the check uses Abs, a negative amount still adds the three rows.
        mdecSfCert = mdecSalCert + mdecConCert
        If CDec(System.Math.Abs(mdecConCert)) > 0 Then
            ' Character 66 of mVecPos equal to "1" switches every label in this method to English.
            Select Case Mid(mVecPos, 66, 1)
                Case "1"
                    mCertificado = "GIFT CARD " + mNumCert
                Case Else
                    mCertificado = "CERTIFICADO " + mNumCert
            End Select
            For intK = 1 To 3
                Select Case intK
                    Case 1
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"
                                strDes = "Previous balance"
                            Case Else
                                strDes = "Saldo anterior"
                        End Select
                        decImp = mdecSalCert
                        Asignar_SalCert()
                    Case 2
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"
                                strDes = "Paid amt"
                            Case Else
                                strDes = "Consumo"
                        End Select
                        decImp = mdecConCert
                        Asignar_SalCert()
                    Case 3
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"
                                strDes = "New balance"
                            Case Else
                                strDes = "Nuevo saldo"
                        End Select
                        decImp = mdecSfCert
                        Asignar_SalCert()
                End Select
            Next
        End If
        modDataViewSalCer = davSalcer
        Exhibir_davSalPun()
        If mTarjPun <> "" Then
            Select Case Mid(mVecPos, 66, 1)
                Case "1"
                    mPuntos = "CARD   " + mTarjPun
                Case Else
                    mPuntos = "TARJETA   " + mTarjPun
            End Select
            ' The loop runs once and adds a single points-balance row.
            For intK = 1 To 1
                Select Case intK
                    Case 1
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"
                                ' "##0" rounds to a whole number; for example 1234.6 points prints
                                ' as "1235 Points", and 0 prints as "0".
                                strDes = "Balance  " : strImpY = Format(mdecSalPunt, "##0").ToString + " Points"
                            Case Else
                                strDes = "Saldo    " : strImpY = Format(mdecSalPunt, "##0").ToString + " Puntos"
                        End Select
                        Asignar_SalPunt()
                End Select
            Next
        End If
        modDataViewSalPun = davSalPun
        Leer_PropSugerida()
        ' Character 32 of mVecPos enables the suggested-tip rows; davProSug is published whether
        ' or not they were added.
        If Microsoft.VisualBasic.Mid(mVecPos, 32, 1) = "1" Then
            Asignar_PropinaSugerida()
        End If
        modDataViewProSug = davProSug
        Cargar_Iva()
        modDataViewIva = davIva2
    End Sub
    Private Sub Asignar_SalCert()
        Try
            ' AddNew followed by EndEdit commits the row to the table behind davSalcer; if
            ' davSalcer is Nothing, the error is caught and no row is added.
            Dim ndatLinSalCer As DataRowView = davSalcer.AddNew
            ndatLinSalCer.BeginEdit()
            ndatLinSalCer("aDes") = strDes
            ndatLinSalCer("aImp") = decImp
            ndatLinSalCer.EndEdit()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Asignar_SalPunt()
        Try
            ' Same pattern as Asignar_SalCert, but aImp receives the already formatted text in
            ' strImpY rather than a number.
            Dim ndatLinSalPun As DataRowView = davSalPun.AddNew
            ndatLinSalPun.BeginEdit()
            ndatLinSalPun("aDes") = strDes
            ndatLinSalPun("aImp") = strImpY
            ndatLinSalPun.EndEdit()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Crear_CodigoBarra()
        '---------------------------------------------------------------
        If Microsoft.VisualBasic.Mid(mVecPos, 8, 1) = "1" Then
            strFoln = mstrFolio '''LLENA VARIABLE DE CODIGO DE BARRA
            strFecn = Format(datFec, "MMddyy").ToString '''LLENA VARIABLE DE CODIGO DE BARRA
            mFec = strFecn
            Calcular_DigVer()
            ' The code is the branch code, the folio, the six-digit MMddyy date and then intDig
            ' after Calcular_DigVer runs; its text goes to mCodBar before Leer_CodBar reloads
            ' davCodBar.
            strCodBar = mSuc + strFoln + strFecn + intDig.ToString
            mCodBar = strCodBar
            Leer_CodBar()
            ' Character 75 of mVecPos selects a QR image instead of a linear barcode; both use
            ' mCodBar.
            If CBool(Microsoft.VisualBasic.Mid(mVecPos, 75, 1) = "1") Then
                Crear_QrImage(mCodBar)
            Else
                Crear_CodigoDeBarra()
            End If
            Cargar_Imagen()
            '---------------------------------------------------------------
        Else
            ' With barcodes off, mCodBar is cleared but davCodBar is still loaded, so
            ' modDataViewCodbar is never left without data.
            mCodBar = ""
            Leer_CodBar()
        End If
    End Sub
    Private Sub Leer_CodBar()
        Try
            ' The DataSet is cleared first so repeated reprints replace rows instead of appending
            ' them; it is not disposed, so the next call can reuse it.
            dasCodBar.Clear()
            '--------------------------------------------------------------------
            cnnBDCodBar.ConnectionString = modstrcnnBDPdv
            cnnBDCodBar.Open()
            strCodBar = "SELECT * FROM vwCodBar WHERE aCve = " + PreparaStr("9")
            dapCodBar.SelectCommand = New SqlCommand(strCodBar, cnnBDCodBar)
            dapCodBar.Fill(dasCodBar, "tabCodBar")
            davCodBar = New DataView
            davCodBar = dasCodBar.Tables("tabCodBar").DefaultView()
        Catch ex As Exception
            ' Unlike the other loaders, this one shows a load failure to the user in a message
            ' box.
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCodBar.Dispose()
            cnnBDCodBar.Close() : cnnBDCodBar.Dispose()
        End Try
    End Sub
End Class
