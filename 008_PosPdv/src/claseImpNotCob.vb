' Builds and outputs a sales note through a Crystal Reports document, reading its data and
' settings from shared module state: flag strings such as mVecPdv, mVecPos and mVecEmp, several
' data views and tables, and many m-prefixed values. Imprimir is the entry point. It prepares the
' header strings, clears nulls with Verifica_Nulos, then calls ExhibeReporte. ExhibeReporte acts
' only when modRep is 3: it picks a .rpt file, binds the main table and subreports, sets
' parameters, may open the cash drawer, and then prints and/or saves a PDF through Crear_Pdf.
' AddWatermarkImage stamps an image onto every page of an existing PDF, and Agregar_Pagado uses it
' to replace a saved note PDF with a stamped copy.
Imports System.IO

Public Class claseImpNotCob
    ''' <summary>
    ''' ExhibeReporte closes, disposes and recreates this instance before each load, so data and
    ''' options from a previous note are not carried into the next one.
    ''' </summary>
    Dim cyrReporte3 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim davCdx As New DataView
    Dim datTabla As New DataTable
    ''' <summary>
    ''' Loop counter kept at class level; Verificar_CargoTc uses it.
    ''' </summary>
    Dim intI As Integer
    Dim strMon As String
    Dim strReporte As String
    Dim strPF As String
    Dim strPdf As String
    Dim strFecha As String
    Dim strNomCta As String
    Dim strRep As String
    Dim strDesTel As String
    Dim strTel As String
    Dim strRepPos As String
    Dim strPathReps As String
    ''' <summary>
    ''' Joined after strPF to form the report folder, e.g. strPF &amp; strDirZalvirio &amp;
    ''' strDirPdv &amp; "\cyrNotaC" &amp; mForNot &amp; ".rpt".
    ''' </summary>
    Dim strDirZalvirio As String = "\Sistemas JALSANIX"
    Dim strDirPdv As String = "\Punto de Venta\Reps"
    Dim strPdf1 As String
    Dim strPdf2 As String
    Dim strMarcaAgua As String
    Dim strMsgDlls As String
    Dim strTipCam As String
    Dim strMsgLog As String
    ''' <summary>
    ''' Set by Verificar_CargoTc; when True, Abrir_caja does not kick the drawer.
    ''' </summary>
    Dim bolCarTc As Boolean = False
    Public Sub Imprimir()
        ' On a 64-bit processor the 32-bit Program Files folder is used, otherwise the plain one.
        ' strPF is the root of every report and image path built later.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' Only the drive of the current directory is kept, e.g. "C:" gives
        ' "C:\JalsanixDocs\Pdv\Pdf\".
        strPathReps = Mid(CurDir(), 1, 2) & "\JalsanixDocs\Pdv\Pdf\"
        ' The wait cursor is set back to the default when ExhibeReporte returns, including its
        ' early exits.
        Cursor.Current = Cursors.WaitCursor
        ' If mNomCta is Nothing, .Trim throws and the name becomes empty.
        Try
            strNomCta = mNomCta.Trim
        Catch ex As Exception
            strNomCta = ""
        End Try
        'Verificar nombre de cta
        If Mid(mVecPdv, 12, 1) = "1" Then
            strNomCta = ""
        Else
            Try
                If Len(strNomCta.Trim) = 0 Then
                    strNomCta = ""
                Else
                    If modRep <> 2 Then
                        strNomCta = ">>" & strNomCta
                    End If
                End If
            Catch ex As Exception
                strNomCta = ""
            End Try
        End If
        ' Second pass per report kind, run after the prefix is added. Kinds 1 and 3 check
        ' character 12 again; kind 2 checks character 32, so that flag can also blank the name.
        Select Case modRep
            Case 1, 3
                If Mid(mVecPdv, 12, 1) = "1" Then
                    strNomCta = ""
                End If
            Case 2
                If Mid(mVecPdv, 32, 1) = "1" Then
                    strNomCta = ""
                End If
        End Select
        'Descripcion del telefono
        Try
            ' mTip is 1-based while the view is 0-based, so mTip 1 reads row 0. A missing row or
            ' an unreadable aDes leaves the description empty.
            strDesTel = mdavTpo(mTip - 1).Item("aDes").Trim
        Catch ex As Exception
            strDesTel = ""
        End Try
        '-----------------------
        Select Case modRep
            Case 1, 3
                If Mid(mVecPdv, 33, 1) = "1" Then
                    strDesTel = ""
                End If
            Case 2
                If Mid(mVecPdv, 34, 1) = "1" Then
                    strDesTel = ""
                End If
        End Select
        ' With no customer value the line is empty. When mTel is 0, mCli is labelled as a
        ' customer; any other mTel labels it as a phone number.
        If mCli = "" Then
            strTel = ""
        Else
            If mTel = 0 Then
                strTel = "Cliente  " & mCli
            Else
                strTel = "Teléfono  " & mCli
            End If
        End If
        ' Character 16 of mVecPos turns dollar output off: the message is blanked and both the
        ' dollar amount and the dollar change are zeroed, so the note shows 0 for them.
        If Mid(mVecPos, 16, 1) = "1" Then
            strMsgDlls = ""
            mDecDlls = 0
            mdecCamDl = 0
        Else
            strMsgDlls = "Dlls USA"
        End If
        ' Crear_Pdf uses this as the file name for report kinds other than 3, giving 00.pdf under
        ' strPathReps plus "Reps".
        strRepPos = "00"
        ' mNomRep changes only for mTip 1 or 2; any other value leaves it as it was.
        Select Case mTip
            Case 1
                mNomRep = "15  CORTE DE CAJERO"
            Case 2
                mNomRep = "FIN  DE  TURNO"
        End Select
        ' Character 18 of mVecPos enables the exchange-rate line. "###.00" keeps two decimals,
        ' e.g. 17.5 becomes "Tc:  17.50".
        If Mid(mVecPos, 18, 1) = "1" Then
            strTipCam = "Tc:  " & Format(mdecTc, "###.00").ToString
        Else
            strTipCam = ""
        End If
        ' Must run before ExhibeReporte, because the report parameters are filled from these
        ' values.
        Verifica_Nulos()
        ExhibeReporte()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Only modRep 3 does anything. Any other kind loads, prints and exports nothing and just
    ''' restores the cursor.
    ''' </summary>
    Private Sub ExhibeReporte()
        ' Fixed True value; the ElseIf branch below is taken only when mBolStaNR is True.
        Dim bolSal As Boolean = True
        Cursor.Current = Cursors.WaitCursor
        Select Case modRep
            Case 3 'Notas
                Try
                    If cyrReporte3 IsNot Nothing Then
                        cyrReporte3.Close()
                        cyrReporte3.Dispose()
                    End If
                    cyrReporte3 = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                    ' Character 77 of mVecPos picks the cyrNotaCu layout over cyrNotaC. mForNot
                    ' supplies the suffix, e.g. mForNot "001" gives cyrNotaC001.rpt.
                    If Mid(mVecPos, 77, 1) = "1" Then
                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaCu" & mForNot & ".rpt"
                    Else
                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaC" & mForNot & ".rpt"
                    End If
                    ' When mBolStaNR is False, the chosen file is kept if it exists, and
                    ' cyrNotaC000.rpt is used otherwise, even for the Cu variant. When it is True,
                    ' cyrNotaCN plus mForNot is used, with cyrNotaCN000.rpt as the fallback.
                    If Not mBolStaNR Then
                        If File.Exists(strRep) Then
                            If Mid(mVecPos, 77, 1) = "1" Then
                                strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaCu" & mForNot & ".rpt"
                            Else
                                strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaC" & mForNot & ".rpt"
                            End If
                        Else
                            strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaC000.rpt"
                        End If
                    ElseIf mBolStaNR = bolSal Then
                        If File.Exists(strPF & strDirZalvirio & strDirPdv & "\cyrNotaCN" & mForNot & ".rpt") Then
                            strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaCN" & mForNot & ".rpt"
                        Else
                            strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaCN000.rpt"
                        End If
                    End If
                    ' These overrides come after the fallback logic, so they win. Character 102 of
                    ' mVecPdv forces cyrNotaCb, and a cash entry/exit note (mbolES with character
                    ' 144 of mVecPos) forces cyrEntSalEfe. Neither file is checked for existence;
                    ' if a file is missing, Load throws into the outer Catch.
                    If Mid(mVecPdv, 102, 1) = "1" Then
                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaCb" & mForNot & ".rpt"
                    End If
                    If mbolES AndAlso Mid(mVecPos, 144, 1) = "1" Then
                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrEntSalEfe" & mForNot & ".rpt"
                    End If
                    cyrReporte3.Load(strRep)
                    ' The drawer is opened before any data is bound. This happens only when
                    ' mExhRep is not "1" and character 95 of mVecEmp is not "1".
                    If mExhRep <> "1" AndAlso Not Mid(mVecEmp, 95, 1) = "1" Then
                        Abrir_caja()
                    End If
                    ' The main data comes from modDataView. The Pagos subreport comes from
                    ' modDataView2, the same view Verificar_CargoTc scans.
                    datTabla = modDataView.ToTable
                    cyrReporte3.SetDataSource(datTabla)
                    ' Direccion del Folio 7
                    datTabla = modDataView2.ToTable
                    cyrReporte3.Subreports("Pagos").SetDataSource(datTabla)
                    ' Skipped when mbolES is True and character 144 is anything other than "0",
                    ' which covers the case that selects cyrEntSalEfe. Inside, each optional
                    ' subreport is bound unless its mVecPdv character (79, 82, 80 or 83) is "1".
                    If Not mbolES Or Mid(mVecPos, 144, 1) = "0" Then
                        ' Direccion del Folio 11
                        If Not Mid(mVecPdv, 79, 1) = "1" Then
                            datTabla = modDataViewMsg.ToTable
                            cyrReporte3.Subreports("Mensaje").SetDataSource(datTabla)
                        End If
                        'Descuentos en importes Pendo de RR.GG
                        datTabla = modDataViewDsc.ToTable
                        cyrReporte3.Subreports("Descuentos").SetDataSource(datTabla)
                        'Features Agregados
                        'Clasificacion
                        If Not Mid(mVecPdv, 82, 1) = "1" Then
                            datTabla = mdatCla
                            cyrReporte3.Subreports("Clasificacion").SetDataSource(datTabla)
                        End If
                        'CodigoBarrasEstandar
                        If Not Mid(mVecPdv, 80, 1) = "1" Then
                            datTabla = mdatCodBar
                            cyrReporte3.Subreports("CodBar").SetDataSource(datTabla)
                        End If
                        'DatosDelCliente
                        If Not Mid(mVecPdv, 83, 1) = "1" Then
                            datTabla = mdatCli
                            cyrReporte3.Subreports("DatosCli").SetDataSource(datTabla)
                        End If
                    End If
                    '-------------------------------------
                    'Feature de Tarjeta de Credito
                    If Not Mid(mVecPdv, 84, 1) = "1" Then
                        datTabla = mdatTcr
                        cyrReporte3.Subreports("TarjCred").SetDataSource(datTabla)
                    End If
                    ' Same condition as the earlier block. Tip, certificate (77) and points (78)
                    ' follow the usual flags, while the suggested tip (76) and the Iva subreport
                    ' also require mBolStaNR to be False.
                    If Not mbolES Or Mid(mVecPos, 144, 1) = "0" Then
                        ' Direccion del Folio 8
                        datTabla = modDataViewPro.ToTable
                        cyrReporte3.Subreports("Propina").SetDataSource(datTabla)
                        'Feature Certificado de regalo
                        If Not Mid(mVecPdv, 77, 1) = "1" Then
                            datTabla = mdatSalCer
                            cyrReporte3.Subreports("SaldoCertificado").SetDataSource(datTabla)
                        End If
                        'Feature Puntos
                        If Not Mid(mVecPdv, 78, 1) = "1" Then
                            datTabla = mdatSalPun
                            cyrReporte3.Subreports("SaldoPuntos").SetDataSource(datTabla)
                        End If
                        If Not mBolStaNR AndAlso Not Mid(mVecPdv, 76, 1) = "1" Then
                            datTabla = mdatProSug
                            cyrReporte3.Subreports("PropinaSug").SetDataSource(datTabla)
                        End If
                        ' With mBolStaNR True this subreport is left unbound, and the Iva
                        ' parameter is set further down instead.
                        If Not mBolStaNR Then
                            datTabla = modDataViewIva.ToTable
                            cyrReporte3.Subreports("Iva").SetDataSource(datTabla)
                        End If
                        'Codigo Cod Bar Con Qr
                        If Not Mid(mVecPdv, 81, 1) = "1" Then
                            ' Any failure binding this subreport is ignored and the note carries
                            ' on.
                            Try
                                datTabla = mdatCodBarQ
                                cyrReporte3.Subreports("CodBarQ").SetDataSource(datTabla)
                            Catch ex As Exception
                            End Try
                        End If
                        'Codigo de Barras en webservice 
                        If Not Mid(mVecPdv, 85, 1) = "1" Then
                            Try
                                datTabla = mdatCodBarW
                                cyrReporte3.Subreports("CodBarW").SetDataSource(datTabla)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    '-----------------------------------------------------------------
                    'Se agregaron variables para poder llenar valores con null de la tabla mimp. V1.0.0.15(Julio16/2010) se puede cambiar strDesTel que es la descripcion del tipo de telefono(LLAMADAS)
                    cyrReporte3.SetParameterValue("NombreComercial", mNomEmpCom)
                    cyrReporte3.SetParameterValue("NombreEmpresa", mNomEmp)
                    cyrReporte3.SetParameterValue("Domicilio", mDomEmp)
                    cyrReporte3.SetParameterValue("Colonia", mColEmp)
                    cyrReporte3.SetParameterValue("Ciudad", mCiuEmp)
                    cyrReporte3.SetParameterValue("Rfc", "RFC  " & mRfcEmp)

                    ' Character 66 of mVecPos switches to the "Table" and "ID #:" labels and
                    ' blanks the amount-in-words text.
                    Select Case Mid(mVecPos, 66, 1)
                        Case "1"
                            cyrReporte3.SetParameterValue("ImporteEnTexto", "")
                            cyrReporte3.SetParameterValue("Cuenta", "Table  " & mCta)
                            cyrReporte3.SetParameterValue("Folio", "ID #:  " & mstrFolio)
                        Case Else
                            cyrReporte3.SetParameterValue("ImporteEnTexto", modImpTxt)
                            cyrReporte3.SetParameterValue("Cuenta", "Cuenta  " & mCta)
                            cyrReporte3.SetParameterValue("Folio", "Folio  " & mstrFolio)
                    End Select
                    cyrReporte3.SetParameterValue("Mesero", mEmp)
                    cyrReporte3.SetParameterValue("NombreM", mNomEmpC)
                    ' Fixed markers are added to these values, e.g. mPer 4 gives "4p", mNumNota 2
                    ' gives "N2" and mPos 1 gives "1t".
                    cyrReporte3.SetParameterValue("Personas", mPer & "p")
                    cyrReporte3.SetParameterValue("Notas", "N" & mNumNota)
                    cyrReporte3.SetParameterValue("Pos", mPos & "t")
                    cyrReporte3.SetParameterValue("MsgDlls", strMsgDlls)
                    cyrReporte3.SetParameterValue("Dlls", mDecDlls)
                    cyrReporte3.SetParameterValue("CambioMn", mdecCamMn)
                    cyrReporte3.SetParameterValue("CambioDl", mdecCamDl)
                    cyrReporte3.SetParameterValue("Subtotal", mdecSub)
                    ' Set only when mBolStaNR is True, the case in which the Iva subreport was not
                    ' bound.
                    If mBolStaNR Then
                        cyrReporte3.SetParameterValue("Iva", mdecIva)
                    End If
                    cyrReporte3.SetParameterValue("Total", mdecTot)
                    cyrReporte3.SetParameterValue("Plus", mdecPlus)
                    cyrReporte3.SetParameterValue("NomCta", strNomCta)
                    cyrReporte3.SetParameterValue("Propina", mdecPro)
                    cyrReporte3.SetParameterValue("TitProp", mTitPro)
                    cyrReporte3.SetParameterValue("Duplicado", mMsgDup)
                    cyrReporte3.SetParameterValue("CopiaCliente", mMsgCopCli)
                    Try
                        cyrReporte3.SetParameterValue("PropinaInc", mPropInc)
                    Catch ex As Exception
                        'Parametro no definido en el reporte por lo tanto no hay propina incluida
                    End Try
                    Try
                        cyrReporte3.SetParameterValue("CodBar", mCodBar)
                    Catch ex As Exception
                        'Parametro no definido en el reporte por lo tanto no hay codigo de barras
                    End Try
                    cyrReporte3.SetParameterValue("Telefono", strTel)
                    cyrReporte3.SetParameterValue("TipVta", strDesTel)
                    cyrReporte3.SetParameterValue("Tca", strTipCam)
                    Try
                        cyrReporte3.SetParameterValue("Certificado", mCertificado)
                    Catch ex As Exception
                        'Parametro no definido en el reporte por lo tanto no hay certificado
                    End Try
                    Try
                        cyrReporte3.SetParameterValue("Puntos", mPuntos)
                    Catch ex As Exception
                        'Parametro no definido en el reporte por lo tanto no hay puntos
                    End Try
                    ' Td01 to Td10 are header slots. Only Td02 to Td05 get values here (mAbrNom,
                    ' mHorImp, mFecImp, mNomSuc); the rest are blanked.
                    cyrReporte3.SetParameterValue("Td01", "")
                    cyrReporte3.SetParameterValue("Td02", "Atendido por " & mAbrNom)
                    'TituloDL 03 hora
                    cyrReporte3.SetParameterValue("Td03", mHorImp)
                    cyrReporte3.SetParameterValue("Td04", mFecImp)
                    cyrReporte3.SetParameterValue("Td05", mNomSuc)
                    cyrReporte3.SetParameterValue("Td06", "")
                    cyrReporte3.SetParameterValue("Td07", "")
                    cyrReporte3.SetParameterValue("Td08", "")
                    cyrReporte3.SetParameterValue("Td09", "")
                    cyrReporte3.SetParameterValue("Td10", "")
                    ' When mExhRep is "1", nothing is printed and only the PDF is exported.
                    ' mSoloEnv 1 then leaves at once; 0 and 2 fall through to the cursor reset.
                    If mExhRep = "1" Then
                        cyrReporte3.PrintOptions.PrinterName = mNomImpNot
                        Crear_Pdf()
                        Select Case mSoloEnv
                            Case 0
                            Case 1
                                Exit Sub
                            Case 2
                        End Select
                    Else
                        Try
                            cyrReporte3.PrintOptions.PrinterName = mNomImpNot
                            ' mSoloEnv 0 and 2 print the same way: two copies when both mbolDupCob
                            ' and mBolDupVel are True, one copy otherwise. Each call prints one
                            ' copy, uncollated, with page range 0 to 0 meaning all pages. mSoloEnv
                            ' 1 prints nothing but still exports the PDF.
                            Select Case mSoloEnv
                                Case 0
                                    If mbolDupCob Then
                                        cyrReporte3.PrintToPrinter(1, False, 0, 0)
                                        If mBolDupVel Then
                                            cyrReporte3.PrintToPrinter(1, False, 0, 0)
                                        End If
                                    Else
                                        cyrReporte3.PrintToPrinter(1, False, 0, 0)
                                    End If
                                Case 1
                                Case 2
                                    If mbolDupCob Then
                                        cyrReporte3.PrintToPrinter(1, False, 0, 0)
                                        If mBolDupVel Then
                                            cyrReporte3.PrintToPrinter(1, False, 0, 0)
                                        End If
                                    Else
                                        cyrReporte3.PrintToPrinter(1, False, 0, 0)
                                    End If
                            End Select
                            ' A print failure throws past this line; the Catch then saves the PDF.
                            Crear_Pdf()
                        Catch ex As Exception
                            Crear_Pdf()
                            MessageBox.Show("No se pudo imprimir la nota: " & ex.Message)
                        End Try
                        ' Leaves without the cursor reset at the end of this method; Imprimir
                        ' resets it after the call returns.
                        Exit Sub
                    End If
                Catch ex As Exception
                    ' A failure while loading, binding or setting parameters lands here, so
                    ' nothing is printed or exported.
                    MessageBox.Show("No se pudo generar la nota: " & ex.Message)
                End Try
        End Select
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Deletes the terminal's audit log named by mPos, then opens it for append and writes one
    ''' line: the upper-cased timestamp followed by strMsgLog. Because the delete comes first, the
    ''' file holds only this latest line.
    ''' </summary>
    Private Sub Grabar_AudLog()
        Try
            Kill(Mid(CurDir(), 1, 2) & "\JalsanixDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & "_Aud.log")
        Catch ex As Exception
        End Try
        Dim mLog As System.IO.StreamWriter = Nothing
        Try
            mLog = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\JalsanixDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & "_Aud.log", True)
            mLog.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            mLog.Close()
        Catch ex As Exception
            ' On a write failure the writer is disposed so the file is not left open.
            If mLog IsNot Nothing Then mLog.Dispose()
        End Try
    End Sub
    Private Sub Abrir_caja()
        ' Acts only when character 114 or 115 of mVecEmp is "1".
        If Mid(mVecEmp, 114, 1) = "1" Or Mid(mVecEmp, 115, 1) = "1" Then 'Feature
            'NOTA DE VENTA O COBRO   1 Bascula   2 optibox  3 6530i   4 piscesboxv     5 optibox 9000
            bolCarTc = False
            If Mid(mVecPdv, 136, 1) = "1" Then
                Verificar_CargoTc()
            End If
            If Not bolCarTc Then
                Try
                    ' Any failure of the drawer kick is ignored so the note still prints.
                    Dim klaP As New Drawer
                    klaP.KickDrawer(mNomImpNot)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Scans the payment rows in order by the first two characters of aPlu. A "92" row sets
    ''' bolCarTc True; a 91, 93 or 95 to 99 row sets it False and stops the scan. Rows "9201" then
    ''' "9101" give False, and "9101" then "9201" stop at the first row, also False. Other prefixes
    ''' leave the flag as it is, and a row whose aPlu cannot be read is skipped.
    ''' </summary>
    Private Sub Verificar_CargoTc()
        Dim strArtTc As String
        For intI = 0 To modDataView2.Count - 1
            Try
                strArtTc = Mid(modDataView2.Item(intI).Item("aPlu"), 1, 2)
                Select Case strArtTc
                    Case "92" 'Tc
                        bolCarTc = True
                    Case "91", "93", "95", "96", "97", "98", "99"
                        bolCarTc = False
                        Exit For
                End Select
            Catch ex As Exception
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Replaces Nothing with "" for the values passed to SetParameterValue. In VB, = Nothing on a
    ''' String is also True for "", and in that case "" is simply assigned again.
    ''' </summary>
    Private Sub Verifica_Nulos()
        If mNomEmpCom = Nothing Then
            mNomEmpCom = ""
        End If
        If mNomEmp = Nothing Then
            mNomEmp = ""
        End If
        If mDomEmp = Nothing Then
            mDomEmp = ""
        End If
        If mColEmp = Nothing Then
            mColEmp = ""
        End If
        If mCiuEmp = Nothing Then
            mCiuEmp = ""
        End If
        If mRfcEmp = Nothing Then
            mRfcEmp = ""
        End If
        If modImpTxt = Nothing Then
            modImpTxt = ""
        End If
        If mCta = Nothing Then
            mCta = ""
        End If
        If mEmp = Nothing Then
            mEmp = ""
        End If
        If mNomEmpC = Nothing Then
            mNomEmpC = ""
        End If
        If mPer = Nothing Then
            mPer = ""
        End If
        If mNumNota = Nothing Then
            mNumNota = ""
        End If
        If mPos = Nothing Then
            mPos = ""
        End If
        If strMsgDlls = Nothing Then
            strMsgDlls = ""
        End If
        If mstrFolio = Nothing Then
            mstrFolio = ""
        End If
        If strNomCta = Nothing Then
            strNomCta = ""
        End If
        If mTitPro = Nothing Then
            mTitPro = ""
        End If
        If mMsgDup = Nothing Then
            mMsgDup = ""
        End If
        If mMsgCopCli = Nothing Then
            mMsgCopCli = ""
        End If
        If mPropInc = Nothing Then
            mPropInc = ""
        End If
        If mCodBar = Nothing Then
            mCodBar = ""
        End If
        If strTel = Nothing Then
            strTel = ""
        End If
        If strDesTel = Nothing Then
            strDesTel = ""
        End If
        If strTipCam = Nothing Then
            strTipCam = ""
        End If
        If mCertificado = Nothing Then
            mCertificado = ""
        End If
        If mPuntos = Nothing Then
            mPuntos = ""
        End If
    End Sub
    Private Sub Crear_Pdf()
        Select Case modRep
            Case 3 'Notas
                ' Notes go under mPathPdf\Notas\ and the current year, named by folio. The folios
                ' EntEfe, SalEfe, Antici and Certif use their first two letters plus eight digits
                ' of month, day, hour and minute, so repeated notes of one kind get separate
                ' files.
                Select Case mstrFolio
                    Case "EntEfe", "SalEfe", "Antici", "Certif"
                        mRep = mPathPdf & "Notas\" & Year(Now).ToString & "\" & Mid(mstrFolio, 1, 2) & Format(Now, "MMddHHmm") & ".pdf"
                    Case Else
                        mRep = mPathPdf & "Notas\" & Year(Now).ToString & "\" & mstrFolio & ".pdf"
                End Select
            Case Else
                ' For other kinds only the path is set, and any old file there is deleted; the
                ' export below runs only for kind 3.
                mRep = strPathReps & "Reps\" & strRepPos & ".pdf"
        End Select
        ' A missing file makes Kill throw, and that is ignored.
        Try 'Borra el Archivo si es que ya existe
            Kill(mRep)
        Catch ex As Exception
        End Try
        Try
            Dim miDiskFileDestinationOptions As New CrystalDecisions.Shared.DiskFileDestinationOptions
            Dim miPdfRtfWordFormatOptions As New CrystalDecisions.Shared.PdfRtfWordFormatOptions
            miDiskFileDestinationOptions.DiskFileName = mRep
            Select Case modRep
                Case 3 'Notas
                    With cyrReporte3.ExportOptions
                        .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                        .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                        .DestinationOptions = miDiskFileDestinationOptions
                        .FormatOptions = miPdfRtfWordFormatOptions
                    End With
            End Select
            Select Case modRep
                Case 3 'Notas
                    ' Creates the year folder when needed, so the export also works when that
                    ' folder does not exist yet.
                    System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(mRep))
                    cyrReporte3.Export()
            End Select
        Catch ex As Exception
            ' Errors are reported but not rethrown, so ExhibeReporte carries on after a failed
            ' export.
            MessageBox.Show("No se pudo guardar el PDF " & mRep & ": " & ex.Message)
        End Try
    End Sub
    Private Sub Agregar_Pagado()
        Try
            ' Pads the folio to six digits: "123" becomes "000123". A longer folio is kept as it is.
            If Len(mstrFolio) < 6 Then
                mstrFolio = StrDup(6 - Len(mstrFolio), "0") & mstrFolio
            End If
        Catch ex As Exception
            mstrFolio = ""
        End Try
        ' The stamped copy gets a "P" suffix next to the original, e.g. folio "000123" gives
        ' 000123.pdf and 000123P.pdf.
        strPdf1 = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & ".pdf"
        strPdf2 = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & "P.pdf"
        ' Does nothing when no PDF for this folio exists.
        If File.Exists(strPdf1) Then
            Try
                ' Removes a leftover copy from an earlier run before writing a new one.
                Kill(strPdf2)
            Catch ex As Exception
            End Try
            strMarcaAgua = strPF & strDirZalvirio & "\Punto De Venta\Imagenes\MsgPag.png"
            Try
                ' If stamping fails the method returns here, and the original is left in place
                ' because it is deleted only afterwards.
                AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
            Catch ex As Exception
                Return
            End Try
            Try
                ' Rename throws if the target name exists, so the original is deleted before the
                ' stamped copy takes its name.
                Kill(strPdf1)
            Catch ex As Exception
            End Try
            Try
                Rename(strPdf2, strPdf1)
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Reads sourceFile with iTextSharp, writes a stamped copy to outputFile and draws
    ''' watermarkImage over each page, centred using the first page's size with rotation. An image
    ''' wider or taller than the page is scaled to fit, keeping its proportions, and centred by its
    ''' scaled size. For example, a 200x100 image on a 612x792 page is placed at (206, 346).
    ''' </summary>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, ByVal outputFile As String, ByVal watermarkImage As String)
        Dim logo As iTextSharp.text.Image = Nothing
        Dim reader As iTextSharp.text.pdf.PdfReader = Nothing
        Dim pageSize As iTextSharp.text.Rectangle = Nothing
        Dim numberOfPages As Integer = 0
        Dim stamper As iTextSharp.text.pdf.PdfStamper = Nothing
        Dim fs As FileStream = Nothing
        Dim x As Single
        Dim y As Single
        Try
            reader = New iTextSharp.text.pdf.PdfReader(sourceFile)
            pageSize = reader.GetPageSizeWithRotation(1)
            fs = New FileStream(outputFile, FileMode.Create)
            stamper = New iTextSharp.text.pdf.PdfStamper(reader, fs)
            Dim contentByte As iTextSharp.text.pdf.PdfContentByte = Nothing
            logo = iTextSharp.text.Image.GetInstance(watermarkImage)
            If logo.Width > pageSize.Width OrElse logo.Height > pageSize.Height Then
                logo.ScaleToFit(pageSize.Width, pageSize.Height)
                x = (pageSize.Width - logo.ScaledWidth) / 2
                y = (pageSize.Height - logo.ScaledHeight) / 2
            Else
                x = (pageSize.Width - logo.Width) / 2
                y = (pageSize.Height - logo.Height) / 2
            End If
            logo.SetAbsolutePosition(x, y)
            numberOfPages = reader.NumberOfPages
            ' Pages are numbered from 1. GetOverContent draws above the existing page content, so
            ' the image is not covered by it.
            For i As Integer = 1 To numberOfPages
                contentByte = stamper.GetOverContent(i)
                contentByte.AddImage(logo)
            Next
            ' The stamper is closed before the reader; closing it finishes writing the output
            ' through fs.
            stamper.Close()
            reader.Close()
        Catch exc As Exception
            ' On failure, whatever was opened is closed and the exception is rethrown, so
            ' Agregar_Pagado stops before deleting the original.
            If stamper IsNot Nothing Then
                Try
                    stamper.Close()
                Catch exCierre As Exception
                End Try
            End If
            ' fs is closed separately because the failure may come before the stamper exists.
            If fs IsNot Nothing Then fs.Close()
            If reader IsNot Nothing Then reader.Close()
            Throw exc
        End Try
    End Sub
End Class
