' Keeps a point-of-sale account's stored and displayed totals consistent with its detail rows. It
' sums detail values from vwCdx or PdvCdx into columns of PdvCta, refreshes the total labels,
' audits the stored subtotal against payment figures, and builds tip rows and barcode or QR images
' for the ticket. The methods share form-level state rather than parameters: most build SQL in
' strCta or strSum and then call Actualizar_Cuenta, Actualiza_datos2 or Calcular_TotAud to run it.
' Connections are configured from modstrcnnBDPdv, opened and closed inside each method, and mPtr
' or strPtr selects the account.
Imports System.Data.SqlClient
Imports System.Math
Imports ZXing


Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Registers a new account with Registrar_Cuenta and moves the detail rows added after position
    ''' intCdxOri - 1 onto pointer strPtr. It then drops those rows from davCdx and rewrites
    ''' PdvCta_Sub from a fresh database sum, all on one open cnnBDCta.
    ''' </summary>
    Private Sub Validar_PluAgregado()
        strMsgLog = "Registrar_Cuenta nueva: " & strCta
        strLoc = mLoc
        ' strAbr holds mAbr across Registrar_Cuenta, and mAbr is put back from it right after the
        ' call.
        strAbr = mAbr
        Leer_Emp()
        mNomCta = ""
        strNomCX = ""
        intDiaX = Now.Day
        strStaAbiX = "0"
        strStaEsEfe = "0"
        ' Abrir conexión y obtener registro.
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        ' The connection stays open through the registration, every row update and the final sum,
        ' and is closed only at the end.
        cnnBDCta.Open()
        ' Grabar nueva cuenta.
        Registrar_Cuenta()
        mAbr = strAbr
        '----Actualizar aptr en nota de cargo agregado y en Nota original.
        intA = intCdxOri - 1
        intM = davCdx.Count - 1
        For intJ = 0 To intM
            If intJ > intA Then
                Try
                    ' The row's aPtr value is used as the PdvCdx_Cve key of the record to repoint.
                    ' A row whose aPtr can't be read gets -1 and is skipped.
                    intCon = davCdx.Item(intJ).Item("aPtr")
                Catch exc As Exception
                    intCon = -1
                End Try
                If Not intCon = -1 Then
                    strCta = "UPDATE PdvCdx SET PdvCdx_Ptr = " & _
                              PreparaStr(Me.strPtr) & _
                              " WHERE PdvCdx_Cve = " & PreparaStr("" & intCon)
                    dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
                    strDatos = strCta
                    strMsgLog = "Modificar Ptr en cardex"
                    Actualiza_datos2()
                End If
            End If
        Next intJ
        ' intK counts deletions so each one removes the current last row. With Count = 5 and intA
        ' = 2, index 4 goes first and then index 3, so lower indexes never shift while the view
        ' shrinks.
        intK = 0
        For intJ = 0 To intM
            If intJ > intA Then
                Try
                    davCdx.Delete(intM - intK)
                Catch exc As Exception

                End Try
                intK = intK + 1
            End If
        Next intJ
        '----Consultar subtotal
        strCta = "SELECT SUM(PdvCdx_Sub) FROM PdvCdx WHERE PdvCdx_Ptr = " & PreparaStr(Me.strPtr)
        cmdSum = New SqlCommand(strCta, cnnBDCta)
        Dim objSum As Object
        objSum = cmdSum.ExecuteScalar()
        ' SUM over no matching rows returns NULL, which is taken as a subtotal of 0.
        If IsDBNull(objSum) Then
            decSub = 0
        Else
            decSub = CDec(objSum)
        End If
        strCta = "UPDATE PdvCta SET PdvCta_Sub = " & _
                  PreparaStr(CStr(decSub)) & _
                  " WHERE PdvCta_Con = " & PreparaStr(Me.strPtr)
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos2()
        ' Cerrar conexión a la Bd.
        cnnBDCta.Close()
        cnnBDCta.Dispose()
    End Sub
    ''' <summary>
    ''' Sets bolExisteCxc to True only when mCnxBdCxc = 1 and CxcDoc has a row whose document is
    ''' strSuc followed by mstrFolio for client mCli. cnnBDCxc is used as already opened elsewhere,
    ''' and any query error leaves the flag False.
    ''' </summary>
    Private Sub Verificar_RegistroCxc()
        bolExisteCxc = False
        If mCnxBdCxc = 1 Then
            Try
                strCxc = "SELECT * FROM CxcDoc " & _
                     "WHERE CxcDoc_Doc = " & PreparaStr(Me.strSuc + mstrFolio) & _
                     " AND CxcDoc_Cli = " & PreparaStr(mCli)

                cmdCxc = New SqlCommand(strCxc, cnnBDCxc)
                dapCxc.SelectCommand = New SqlCommand(strCxc, cnnBDCxc)
                darCxc = cmdCxc.ExecuteReader()
                If darCxc.HasRows Then
                    If darCxc.Read Then
                        bolExisteCxc = True
                    End If
                End If
            Catch ex As Exception

            Finally
                ' The cleanup has its own Try, so a failed dispose or close, such as darCxc never
                ' being assigned, does not escape.
                Try
                    cmdCxc.Dispose()
                    dapCxc.Dispose()
                    darCxc.Close()
                Catch ex1 As Exception

                End Try
            End Try
        End If
    End Sub
    Private Sub Recalcular_Totales()
        Const cBolNotaAnexaSeparada As Boolean = True

        ' A Boolean compared with Case Nothing matches False, so the first branch handles a note
        ' that is not separated and the constant True branch handles a separated one.
        Select Case bolNotSep
            Case Nothing
                ' The debit total adds the account, the dec94 amount, both tip figures and the
                ' payments. For example, 100 + 0 + 0 + 10 + 0 gives 110.
                decTotDeb = decTotCta + dec94 + decPro929 + decTotPro + decTotPag
                lblTotCta.Text = Format(decTotCta, "#,##0.00").ToString
                lblTotPro.Text = Format(mdecPro, "#,##0.00").ToString
                lblTotPag.Text = Format(decTotPag + dec94, "#,##0.00").ToString

                lblTotDeb.Text = Format(decTotDeb, "#,##0.00").ToString

            Case cBolNotaAnexaSeparada
                ' Verificar_IvaNota runs before mdecIva is read in either sub-branch.
                Verificar_IvaNota()
                If mBtnImpTod = 1 Then
                    decTotDeb = decTotCta + dec94 + decPro929 + decTotPro + decTotPag + mdecIva
                    lblTotCta.Text = Format(decTotCta, "#,##0.00").ToString
                    lblTotPro.Text = Format(mdecPro, "#,##0.00").ToString
                    lblTotPag.Text = Format(decTotPag + dec94, "#,##0.00").ToString

                    lblTotDeb.Text = Format(decTotDeb, "#,##0.00").ToString

                Else
                    ' When mBtnImpTod is not 1, the note total mdecTotNota replaces decTotCta, and
                    ' IVA is added to both the debit and the account label. For example, a note of
                    ' 80 with 12.80 IVA shows 92.80.
                    decTotDeb = mdecTotNota + dec94 + decPro929 + decTotPro + decTotPag + mdecIva
                    lblTotCta.Text = Format(mdecTotNota + mdecIva, "#,##0.00").ToString
                    lblTotPro.Text = Format(mdecPro, "#,##0.00").ToString
                    lblTotPag.Text = Format(decTotPag + dec94, "#,##0.00").ToString

                    lblTotDeb.Text = Format(decTotDeb, "#,##0.00").ToString

                End If
        End Select
    End Sub
    ''' <summary>
    ''' Sums aIepsCalc and aDscCalc over the account's rows that are not marked "V". It closes the
    ''' sum connection, then hands the two values to Actualizar_Cuenta as an UPDATE of PdvCta.
    ''' </summary>
    Private Sub Actualiza_CalcCta()
        '---- Calcular total subcalc e ivacalc en caso de
        '---- que existan para meterlos en cta
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        '----IepsCalc
        strSum = "SELECT SUM(aIepsCalc) FROM vwCdx " & _
                           "WHERE aPtr = " & PreparaStr(mPtr) & _
                           " AND NOT aVod = " & PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Dim objSum As Object
        objSum = cmdSum.ExecuteScalar()
        ' A NULL sum, meaning no rows remain, is written as 0.
        If IsDBNull(objSum) Then
            decIepsCalc = 0
        Else
            decIepsCalc = CDec(objSum)
        End If
        '----DscCalc
        strSum = "SELECT SUM(aDscCalc) FROM vwCdx " & _
                   "WHERE aPtr = " & PreparaStr(mPtr) & _
                   " AND NOT aVod = " & PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Dim objDsc As Object
        objDsc = cmdSum.ExecuteScalar()
        If IsDBNull(objDsc) Then
            decDscCalc = 0
        Else
            decDscCalc = CDec(objDsc)
        End If

        cnnBDSum.Close()
        cnnBDSum.Dispose()

        strCta = "UPDATE PdvCta SET " & _
                 "PdvCta_IepsCalc = " & PreparaStr(CStr(decIepsCalc)) & " ," & _
                 "PdvCta_DscCalc = " & PreparaStr(CStr(decDscCalc)) & _
                 " WHERE PdvCta_Con = " & PreparaStr(mPtr)
        Actualizar_Cuenta()
    End Sub
    ''' <summary>
    ''' Computes the IVA, subtotal, discount and IEPS sums for the non-"V" rows of mPtr and writes
    ''' all four into PdvCta in one UPDATE. Because the update sits inside the Try, a failure in any
    ''' query skips it, and Finally still closes the connection.
    ''' </summary>
    Private Sub Valida_IvaCalc()
        '---- Calcular total subcalc e ivacalc en caso de
        '---- que existan para meterlos en cta
        Try
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            '----IvaCalc
            strSum = "SELECT SUM(aIvaCalc) FROM vwCdx " & _
                               "WHERE aPtr = " & PreparaStr(mPtr) & _
                               " AND NOT aVod = " & PreparaStr("V")
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Dim objSumIva As Object
            objSumIva = cmdSum.ExecuteScalar()
            If IsDBNull(objSumIva) Then
                decIvaCalc = 0
            Else
                decIvaCalc = CDec(objSumIva)
            End If
            '----SubCalc
            strSum = "SELECT SUM(aSubCalc) FROM vwCdx " & _
                               "WHERE aPtr = " & PreparaStr(mPtr) & _
                               " AND NOT aVod = " & PreparaStr("V")
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Dim objSumSubCalc As Object
            objSumSubCalc = cmdSum.ExecuteScalar()
            If IsDBNull(objSumSubCalc) Then
                decSubCalc = 0
            Else
                decSubCalc = CDec(objSumSubCalc)
            End If
            '----DscCalc
            strSum = "SELECT SUM(aDscCalc) FROM vwCdx " & _
                               "WHERE aPtr = " & PreparaStr(mPtr) & _
                               " AND NOT aVod = " & PreparaStr("V")
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Dim objSumDscCalc As Object
            objSumDscCalc = cmdSum.ExecuteScalar()
            If IsDBNull(objSumDscCalc) Then
                decDscCalc = 0
            Else
                decDscCalc = CDec(objSumDscCalc)
            End If
            '----IepsCalc
            strSum = "SELECT SUM(aIepsCalc) FROM vwCdx " & _
                               "WHERE aPtr = " & PreparaStr(mPtr) & _
                               " AND NOT aVod = " & PreparaStr("V")
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Dim objSum2 As Object
            objSum2 = cmdSum.ExecuteScalar()
            If IsDBNull(objSum2) Then
                decIepsCalc = 0
            Else
                decIepsCalc = CDec(objSum2)
            End If

            '---Actualizar cta
            strCta = "UPDATE PdvCta SET " & _
                            "PdvCta_SubCalc = " & PreparaStr(CStr(decSubCalc)) & " ," & _
                            "PdvCta_IvaCalc = " & PreparaStr(CStr(decIvaCalc)) & " ," & _
                            "PdvCta_DscCalc = " & PreparaStr(CStr(decDscCalc)) & " ," & _
                            "PdvCta_IepsCalc = " & PreparaStr(CStr(decIepsCalc)) & _
                    " WHERE PdvCta_Con = " & PreparaStr(mPtr)
            Actualizar_Cuenta()
        Catch ex As Exception

        Finally
            cnnBDSum.Close()
            cnnBDSum.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' When character 140 of mVecPos is "1", runs Inicializar_VistaNota and passes the resulting
    ''' davCdx to modDataView. The form's previous davCdx reference is then put back.
    ''' </summary>
    Private Sub Verifica_Plus()
        '---- Plus
        If Mid(mVecPos, 140, 1) = "1" Then
            Dim davStdX As New DataView
            davStdX = davCdx
            Inicializar_VistaNota()
            mMsgCopCli = ""
            mMsgDup = ""
            modDataView = davCdx
            davCdx = davStdX
        End If
    End Sub
    ''' <summary>
    ''' Same as Verifica_Plus but gated by character 147, and davCdx is not restored, so it keeps
    ''' whatever Inicializar_VistaNota assigned.
    ''' </summary>
    Private Sub Verifica_PlusCobro()
        '---- Plus
        If Mid(mVecPos, 147, 1) = "1" Then
            Inicializar_VistaNota()
            mMsgCopCli = ""
            mMsgDup = ""
            modDataView = davCdx
        End If
    End Sub
    Private Sub Validar_Cuenta()
        ' These five folio values skip the audit entirely.
        Select Case mstrFolio
            Case "EntEfe", "SalEfe", "Certif", "Antici", "Cancel"
            Case Else
                ' Both figures must equal decTotCta to pass. For example, decCre = 120, decCam =
                ' -20, dec94 = 0 and decTotPro = 0 give decAud1 = 100. With dec91 = 120 and the
                ' other payment fields 0, decAud2 = 120 - 20 = 100. If decTotCta is 100, nothing
                ' is done.
                decAud1 = (decCre - Abs(decCam)) + Abs(dec94) - decTotPro
                decAud2 = (dec91 + dec92 + dec93 + Abs(dec94) + dec95 + _
                                  dec96 + dec98 + dec99 - Abs(decCam)) - decTotPro
                If Not (decAud1 = decTotCta And decAud2 = decTotCta) Then
                    cnnBDSum.ConnectionString = modstrcnnBDPdv
                    cnnBDSum.Open()
                    ' strSum must be set and cnnBDSum open before Calcular_TotAud, which reads
                    ' both.
                    strSum = "SELECT SUM(aSub) FROM vwCdx " & _
                                        "WHERE aPtr = " & PreparaStr(mPtr) & _
                                        " AND NOT aVod = " & PreparaStr("V")
                    Calcular_TotAud()
                    ' A sum of 0, including a failed query, leaves the account untouched.
                    If decSumAud <> 0 Then
                        ' Continuing the example, (100 - 120) + 0 + 0 gives a change of -20,
                        ' written to PdvCta_Cam along with decTotCta as the subtotal.
                        decCamC = (decTotCta - decCre) + dec94 + decTotPro
                        strCta = "UPDATE PdvCta SET " & _
                                       "PdvCta_Sub = " & PreparaStr(CStr(decTotCta)) & " ," & _
                                       "PdvCta_Cam = " & PreparaStr(CStr(decCamC)) & _
                               " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                        Actualizar_Cuenta()
                        strMsgLog = "Ordenar  Validar cuenta Ptr:" & mPtr.ToString & "  Pos:" & mPos & _
                                                 "  Sub: " & decTotCta.ToString & " --> " & decSumAud.ToString & _
                                                 "  Cam: " & decCam.ToString & " --> " & decCamC.ToString
                        Grabar_ErrLog()
                    End If
                    cnnBDSum.Close()
                    cnnBDSum.Dispose()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Runs strSum as a scalar on cnnBDSum. NULL or a failed execution both yield decSumAud = 0.
    ''' </summary>
    Private Sub Calcular_TotAud()
        ' Calcular_Total desde base de datos.
        Try
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                Dim objSumAud As Object
                objSumAud = cmdSum.ExecuteScalar()
                If IsDBNull(objSumAud) Then
                    decSumAud = 0
                Else
                    decSumAud = CDec(objSumAud)
                End If
            Catch exc4 As Exception
                decSumAud = 0
            End Try
        Catch exc5 As Exception

        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Adds aExt over davCdx rows whose aVod is not "V". An exception ends the loop and leaves
    ''' decSubX holding the rows summed so far.
    ''' </summary>
    Private Sub Calcular_SubVista()
        decSubX = 0
        Try
            For intI = 0 To davCdx.Count - 1
                If Not (davCdx.Item(intI).Item("aVod") = "V") Then
                    decSubX = decSubX + davCdx.Item(intI).Item("aExt")
                End If
            Next intI
        Catch exc As Exception

        End Try
    End Sub
    Private Sub Verificar_CambioSalEfe()
        ' When intSta97 is 2, both change amounts are zeroed and the debit label shows 0.00.
        If intSta97 = 2 Then
            mdecCamMn = 0
            mdecCamDl = 0
            lblTotDeb.Text = Format(0, "#,##0.00").ToString
        End If
    End Sub
    ''' <summary>
    ''' Negates all nine dec9x fields, including dec97, so calling it twice restores the original
    ''' values.
    ''' </summary>
    Private Sub Asignar_Signo()
        dec91 = (-1) * dec91
        dec92 = (-1) * dec92
        dec93 = (-1) * dec93
        dec94 = (-1) * dec94
        dec95 = (-1) * dec95
        dec96 = (-1) * dec96
        dec97 = (-1) * dec97
        dec98 = (-1) * dec98
        dec99 = (-1) * dec99
    End Sub
    Private Sub Cargar_CodigoBarraOQrcode()
        'Configura impresión código de barra o QR a un ticket.
        If Mid(mVecPos, 75, 1) = "1" Then
            mCodBarQ = mCodBar
            mCodBar = ""
        Else
            mCodBarQ = ""
        End If
        Crear_CodigoDeBarra()
        Carga_CodBar()
        Crear_QrImageQ(mCodBarQ)
        Carga_CodBarQ()
        '-----Configuración para imprimir codigo de barras a lado de la información principal
        mCodBarW = mQRCode
        ' When character 75 was set, mCodBar is already empty here, so this append adds nothing.
        If Mid(mVecPdv, 109, 1) = "1" Then
            mCodBarW = mCodBarW & mCodBar
        End If
        Crear_QrImageW(mCodBarW)
        Carga_CodBarW()
    End Sub
    Private Sub Eliminar_Plu887()
        Try
            ' The loop walks backwards so a deletion never shifts a row that is still to be
            ' visited. Each row whose aPlu starts with "887" is removed, and a failed delete is
            ' ignored.
            For intI = davCdx.Count - 1 To 0 Step -1
                If Mid(davCdx(intI).Item("aPlu"), 1, 3) = "887" Then
                    Try
                        davCdx(intI).Delete()
                    Catch ex As Exception

                    End Try
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' With character 143 set, adds one davPro row per "929" payment of the account, then adds a
    ''' row for any tip still unpaid. Otherwise it adds a single row for mdecPro when that is
    ''' positive.
    ''' </summary>
    Private Sub Asigna_propina()
        If Mid(mVecPos, 143, 1) = "1" Then
            '------Agregar pro929 agregado
            Dim darPro As DataRowView
            Dim decProX As Decimal
            Dim strNomX As String
            Dim decSumPagX As Decimal = 0
            Try
                ' Clearing first keeps repeated calls from piling rows into tabCdx4.
                dasCdx4.Clear()
                cnnBDCdx4.ConnectionString = modstrcnnBDPdv
                cnnBDCdx4.Open()
                strCdx4 = "SELECT * FROM vwPag " & _
                          "WHERE aPtr = " & PreparaStr(mPtr) & _
                          " AND SUBSTRING(aPlu, 1, 3) = " & PreparaStr("929")

                dapCdx4.SelectCommand = New SqlCommand(strCdx4, cnnBDCdx4)
                dapCdx4.Fill(dasCdx4, "tabCdx4")
                davCdx4 = New DataView
                davCdx4 = dasCdx4.Tables("tabCdx4").DefaultView
            Catch ex As Exception

            Finally
                dapCdx4.Dispose()
                cnnBDCdx4.Close()
                cnnBDCdx4.Dispose()
            End Try
            decSumPagX = 0
            For intJ = 0 To davCdx4.Count - 1
                darPro = davPro.AddNew
                darPro.BeginEdit()
                Try
                    strNomX = davCdx4.Item(intJ).Item("aNomL").Trim
                Catch exc As Exception
                    ' A name that can't be read becomes "Propina", and an unreadable amount counts
                    ' as 0.
                    strNomX = "Propina"
                End Try
                Try
                    decProX = davCdx4.Item(intJ).Item("aPro")
                Catch exc2 As Exception
                    decProX = 0
                End Try
                decSumPagX = decSumPagX + decProX
                darPro.Item("aNomL") = strNomX
                darPro.Item("aPro") = decProX
                darPro.EndEdit()
            Next
            ' propina cuando aun no se paga propina
            If mdecPro > decSumPagX Then
                Try
                    Dim darPro929 As DataRowView
                    darPro929 = davPro.AddNew
                    darPro929.BeginEdit()
                    ' Character 66 of mVecPos chooses between the fixed label "Tip" and the
                    ' configured mPropPos.
                    Select Case Mid(mVecPos, 66, 1)
                        Case "1"
                            darPro929.Item("aNomL") = "Tip"
                        Case Else
                            darPro929.Item("aNomL") = mPropPos
                    End Select

                    decSumPagX = mdecPro - decSumPagX
                    ' This test always passes here, because the enclosing condition makes the
                    ' difference positive.
                    If decSumPagX > 0 Then
                        darPro929.Item("aPro") = decSumPagX
                    End If
                    darPro929.EndEdit()
                Catch exc3 As Exception

                End Try
            End If

        Else 'manera de pagar popina anterior no contempla pagos subsecuentes
            If mdecPro > 0 Then
                Dim darPro As DataRowView
                Try
                    darPro = davPro.AddNew
                    darPro.BeginEdit()
                    Select Case Mid(mVecPos, 66, 1)
                        Case "1"
                            darPro.Item("aNomL") = "Tip"
                        Case Else
                            darPro.Item("aNomL") = mPropPos
                    End Select
                    darPro.Item("aPro") = mdecPro
                    darPro.EndEdit()
                Catch exc As Exception

                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' For davCdx2 rows whose aPlu starts with "92", which includes codes starting with "929", aDls
    ''' gets the aPro amount as text, such as 1234.5 becoming "1,234.50". A zero, negative or
    ''' unreadable amount gives an empty string.
    ''' </summary>
    Private Sub Asignar_Prop_a_Tc()
        For intJ = 0 To davCdx2.Count - 1
            If Mid(davCdx2.Item(intJ).Item("aPlu"), 1, 2) = "92" Then 'cve usd guardada en el número 92
                Try
                    decDlsX = davCdx2.Item(intJ).Item("aPro")
                Catch exc As Exception
                    decDlsX = 0
                End Try
                Try
                    If decDlsX > 0 Then 'propina en dolares
                        davCdx2.Item(intJ).Item("aDls") = Format(decDlsX, "#,##0.00").ToString
                    Else
                        davCdx2.Item(intJ).Item("aDls") = ""
                    End If
                Catch exc As Exception
                End Try
            End If
        Next
    End Sub

End Class
