' Loads closed-account query results into a DataView, styles five screen buttons from
' configuration rows, fills an owner-drawn colour list, and reprints a cancelled folio. Button
' styling runs in a chain: Exhibir_OtrosBotones loads rows through Leer_BtnBas7 and maps each row
' to a slot, then Asignar_Boton reads that row's columns and Asignar_BotonPan applies them to
' intB7(intBtn). Cargar_OtrosBotones must fill intB7 first, and Combo_Colores must fill
' cmbWebColor before Leer_Color can turn a name into a colour. Reprinting runs Asignar_CamposNota,
' which fills many views and copies each into a mod* variable, and only then opens
' frmPos_ImpNotaCobro2.
Imports System.Drawing.Color
Imports System.Data.SqlClient

Partial Public Class frmPos_CuentasCerradas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A form-level field rather than a local, because Asignar_Boton reads the current row as
    ''' davBas7(intI) while the loop in Exhibir_OtrosBotones is running.
    ''' </summary>
    Dim intI As Integer
    ' * * * Botones Dinamicos ' * * *
    Dim intTamLet As Integer


    ' * * * Consulta de Cuentas Cerradas * * *
    Private Sub Exhibe_CdxC()
        ' Runs the query already held in strCdxC and exposes the result as davCdxC. The Catch is
        ' empty, so a failed open or fill leaves davCdxC as it was before the call.
        Try
            '--- Conectar Base de Datos ---
            cnnBDCdxC.ConnectionString = modstrcnnBDPdv
            cnnBDCdxC.Open()

            '--- Crear adaptador y DataSet ---
            dapCdxC.SelectCommand = New SqlCommand(strCdxC, cnnBDCdxC)
            dasCdxC = New DataSet
            ''-- Llenar el DataSet ---
            dapCdxC.Fill(dasCdxC, "tabCdxC")
            datCdxC = dasCdxC.Tables("tabCdxC")
            If Not dasCdxC Is Nothing Then
                davCdxC = New DataView
                davCdxC = dasCdxC.Tables("tabCdxC").DefaultView()
            End If

        Catch ex As Exception
        Finally
            ' The Finally block runs on success and failure alike, so the connection is closed at
            ' the end of every call and opened again on the next one.
            dapCdxC.Dispose()
            dasCdxC.Dispose()
            cnnBDCdxC.Close()
            cnnBDCdxC.Dispose()
        End Try
    End Sub

    ' * * * Botones Dinamicos ' * * *
    Private Sub Cargar_OtrosBotones()
        ' Slots 1 to 5 are the intBtn values chosen in Exhibir_OtrosBotones; slot 0 is not used.
        intB7(1) = btnSalir
        intB7(2) = btnConsultar
        intB7(3) = btnImprimir
        intB7(4) = btnFolio
        intB7(5) = btnCanc
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        ' The loop uses the Me.intI field so that Asignar_Boton, called inside it, reads the same
        ' row.
        For Me.intI = 0 To davBas7.Count() - 1
            Try
                ' A missing or non-numeric aBtn becomes 0. No Case matches 0, so that row is
                ' skipped.
                intBtn = CInt(davBas7(intI)("aBtn"))
            Catch ex As Exception
                intBtn = 0
            End Try
            ' Maps the stored aBtn code to a slot. For example, a row with aBtn 25 sets intBtn to
            ' 2 and styles btnConsultar. Codes that are not listed are ignored.
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
                Case 25
                    intBtn = 2
                    Asignar_Boton()
                Case 35
                    intBtn = 3
                    Asignar_Boton()
                Case 33
                    intBtn = 4
                    Asignar_Boton()
                Case 19
                    intBtn = 5
                    Asignar_Boton()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Each column is read in its own Try, so a bad column falls back to its default without
    ''' stopping the others. The defaults are: empty text and image, text shown (0), white letters
    ''' (1), size 4, and bold (1).
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7(intI)("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = CInt(davBas7(intI)("aExhTxt"))
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = CInt(davBas7(intI)("aLet"))
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = CInt(davBas7(intI)("aTamLet"))
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = CInt(davBas7(intI)("aNorNeg"))
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' Applies the values read by Asignar_Boton to intB7(intBtn). Each property is set in its own
    ''' Try, so one failure does not stop the rest.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        ' * * * Asignar Boton Pantalla ' * * *
        Try
            ' Clears any earlier image and colour first, so that styling the same button again
            ' does not keep old settings.
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' Values other than 0 or 1 leave the current ForeColor unchanged.
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Black
                Case 1
                    intB7(intBtn).ForeColor = White
            End Select
        Catch ex As Exception
        End Try
        ' Only a value beginning with a drive letter and ":\" is loaded as an image file. Anything
        ' else is read as a colour name.
        If Not Mid(strAdj, 2, 2) = ":\" Then          ' ## Color
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            ' Leer_Color takes its input from strImgX and leaves its result in strColor. For
            ' example, "Red" gives the Red colour, while a name that is not in cmbWebColor gives
            ' Nothing.
            strImgX = strAdj
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else                                           ' ## Fotografia
            Try
                ' If the file cannot be loaded, the button keeps the empty background set above.
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If

        ' * * * Exhibir Texto ' * * *
        Try
            ' 0 shows the stored text and 1 blanks it. Any other value leaves the text unchanged.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try

        ' * * * Fuente * * *
        intTam = intTamLet + 6

        ' intTam was just set to intTamLet + 6, so the default size 4 gives a 10-point font in the
        ' mFuente family. Values of intNorNeg other than 0 or 1 keep the current font.
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads every vwBas row whose aTab is '7', ordered by aBtn, into davBas7. As in Exhibe_CdxC,
    ''' errors are swallowed and davBas7 then keeps its previous contents.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            '--- Conectar Base de Datos ---
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            ' PreparaStr("7") returns '7', so the filter compares against a quoted string.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " + PreparaStr(CStr(7)) + " ORDER BY aBtn"

            '--- Crear adaptador y DataSet ---
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet

            ''-- Llenar el DataSet ---
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView()
            End If

        Catch ex As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal. A blank or all-space value becomes unquoted NULL. Any
    ''' other value has every single quote doubled and is then trimmed and wrapped in quotes, so
    ''' O'Hara becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(
            strValor, "'", "''", 1, -1, CompareMethod.Binary
            )
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    ''' <summary>
    ''' OwnerDrawFixed makes each 20-pixel item go through cmbWebColor_DrawItem. The items are the
    ''' KnownColor names, which include system colours, and they are sorted alphabetically.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim ColorsList() As String = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(ColorsList)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 means there is no item to draw, for example the edit area when nothing is
        ' selected.
        If e.Index = -1 Then
            Exit Sub
        Else
            ' The swatch colour comes from the item's own name. The black outline is 30 pixels
            ' wide and the fill is inset by one pixel. The name is drawn at x = 35.
            Dim brush As System.Drawing.Brush = New SolidBrush(Color.FromName(CType(cmbWebColor.Items(e.Index), String)))
            e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
            e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
            brush.Dispose()
            e.Graphics.DrawString(CType(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
            e.DrawFocusRectangle()
        End If
    End Sub

    ''' <summary>
    ''' Resolves strImgX through the combo list rather than directly. It selects the matching item,
    ''' which also changes the combo's visible selection, and then builds the colour. Matching uses
    ''' IndexOf, so the name must equal an item exactly. An empty string also equals Nothing here
    ''' and gives a Nothing colour.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' A name that is not in the list gives index -1. Reading Items(-1) in the next Try
                ' then throws, so strColor becomes Nothing.
                cmbWebColor.SelectedIndex = cmbWebColor.Items.IndexOf(strImgX)
            Catch ex As Exception
            End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

    ' * * * Reimpresion de Folios Cancelados * * *
    Private Sub Imprimir_FolioCancelado()

        ' Saves mPtr and mCta and restores them after printing, because building the note assigns
        ' mPtr from the grid.
        Cursor.Current = Cursors.WaitCursor()
        mPtr2 = mPtr
        mCta2 = mCta
        Imprimir_NotaCobro()
        mPtr = mPtr2
        mCta = mCta2
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Every mod* view must be assigned by Asignar_CamposNota before the print dialog is created.
    ''' modRep and mMsgCopCli are set just before it opens. Once the modal dialog closes, the note
    ''' display is refreshed only when bolTodo is False.
    ''' </summary>
    Private Sub Imprimir_NotaCobro()

        Asignar_CamposNota()
        modRep = 3
        mMsgCopCli = "* * * *   F O L I O   C A N C E L A D O   * * * *"
        Dim frmImp As New frmPos_ImpNotaCobro2
        frmImp.ShowDialog()
        frmImp.Dispose()
        If bolTodo = False Then
            Exhibe_Nota()
        End If
    End Sub

    ''' <summary>
    ''' Each Exhibir/Leer step reads a query string that is set immediately before it (strNot,
    ''' strCdx, strDsc, strPro). Its resulting view is then copied into a mod* variable, so these
    ''' steps must stay in this order.
    ''' </summary>
    Private Sub Asignar_CamposNota()
        Leer_DatGrl()
        ' When bolTodo is False, the account pointer comes from the "Con" cell of the selected
        ' grid row, or 0 if there is none. When bolTodo is True, mPtr keeps its previous value.
        If bolTodo = False Then
            Try
                mPtr = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Con").Value
            Catch ex As Exception
                mPtr = 0
            End Try
        End If
        Leer_Cta()
        '**************************
        If Mid(mVecPos, 2, 1) = "1" Then
            mNomEmpCom = strNomComPos
        End If
        ' Selects this account's rows, excluding those whose aPlu starts with '9' and those whose
        ' aVod is 'V'.
        strNot = "SELECT * FROM vwCdx WHERE aPtr = " +
        PreparaStr(CStr(mPtr)) + " AND NOT SUBSTRING(aPlu, 1, 1) = " +
        PreparaStr("9") + " AND NOT aVod = " + PreparaStr("V")
        Leer_Nota2()
        strCdx = "SELECT * FROM vwNot WHERE aPlu = " +
        PreparaStr("xxxxx")
        Exhibir_Nota()
        Cargar_Nota()
        modDataView = davCdx
        '* * * Nota Pagos * * *
        Leer_NotaPagos()
        Asignar_Prop_a_Tc()
        modDataView2 = davCdx2
        '* * * Mensaje * * *
        Exhibir_davMsg()
        modDataViewMsg = davMsg
        ' **** Nota Descuentos ****
        strDsc = "SELECT * FROM vwNot2 WHERE aPlu = " +
        PreparaStr("aaa")
        Exhibir_NotaDsc()
        strDsc = "SELECT * FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " +
        PreparaStr("94") + " AND aPtr = " + PreparaStr(CStr(mPtr)) + " AND aNota = " + PreparaStr(mNumNota)
        Exhibir_NotaDsc()
        '****************************
        If Mid(mVecPdv, 38, 1) = "1" Then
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
        ' The client lookup runs only when mCli is not empty. If davCli still has no rows
        ' afterwards, Cargar_DatosCliente fills it.
        If mCli <> "" Then
            Leer_Cliente()
        End If
        If davCli.Count = 0 Then
            Cargar_DatosCliente()
        End If
        modDataViewCli = davCli
        Exhibir_davTcr()
        modDataViewTcr = davTcr
        strPro = "SELECT * FROM vwPag WHERE aCta = " +
        PreparaStr("aaa")
        Exhibir_Propina()
        Asigna_propina()
        modDataViewPro = davPro
        Exhibir_davSalCer()
        ' The certificate number, balance and amount come from the TarCer, SalCer and PagCer cells
        ' of the selected row. Missing values become "" or 0.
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
        ' The new balance is the sum of the two grid values; for example, 500 and -120 give 380.
        mdecSfCert = mdecSalCert + mdecConCert
        ' The three certificate lines are added only when the amount is non-zero, whatever its
        ' sign. Character 66 of mVecPos set to "1" switches the labels to English.
        If Math.Abs(mdecConCert) > 0 Then
            Select Case Mid(mVecPos, 66, 1)
                Case "1"
                    mCertificado = "GIFT CARD " + mNumCert
                Case Else
                    mCertificado = "CERTIFICADO " + mNumCert
            End Select

            ' Adds the previous, amount and new-balance lines in that order. Each one passes
            ' strDes and decImp to Asignar_SalCert.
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
            Next intK
        End If
        modDataViewSalCer = davSalcer
        Exhibir_davSalPun()
        ' The points section is printed only when there is a card number in mTarjPun.
        If mTarjPun <> "" Then
            Select Case Mid(mVecPos, 66, 1)
                Case "1"
                    mPuntos = "CARD   " + mTarjPun
                Case Else
                    mPuntos = "TARJETA   " + mTarjPun
            End Select

            For intK = 1 To 1
                Select Case intK
                    Case 1
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"
                                strDes = "Balance  "
                                ' The "##0" format rounds to a whole number, so 152.6 points
                                ' prints as "153 Points".
                                strImpY = Format(mdecSalPunt, "##0").ToString() + " Points"
                            Case Else
                                strDes = "Saldo    "
                                strImpY = Format(mdecSalPunt, "##0").ToString() + " Puntos"
                        End Select
                        Asignar_SalPunt()
                End Select
            Next intK
        End If
        modDataViewSalPun = davSalPun

        Leer_PropSugerida()
        ' Suggested tips are assigned only when character 32 of mVecPos is "1". modDataViewProSug
        ' is set in either case.
        If Mid(mVecPos, 32, 1) = "1" Then
            Asignar_PropinaSugerida()
        End If
        modDataViewProSug = davProSug

        Cargar_Iva()
        modDataViewIva = davIva2

    End Sub

    ''' <summary>
    ''' Reads the single PdvDat row with key '0001' and takes columns 1 to 6 by position into the
    ''' company fields. The fields are cleared first, so when no row exists they stay empty and
    ''' bolExiste stays False. Unlike the other readers here, errors are shown in a message box.
    ''' </summary>
    Private Sub Leer_DatGrl()
        Try
            '--- Inicializar variables ---

            mNomEmp = ""
            mDomEmp = ""
            mColEmp = ""
            mCiuEmp = ""
            mRfcEmp = ""
            mNomEmpCom = ""
            bolExiste = False
            '--- Conectar Base de Datos ---
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            strPdv = "SELECT * FROM PdvDat WHERE PdvDat_Cve = " + PreparaStr("0001")

            '--- Leer con Command y DataReader ---
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)

            '--- Crear adaptador y DataSet ---
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)

            darPdv = cmdPdv.ExecuteReader

            ' GetString throws on a NULL or non-string column. Each of those failures is caught
            ' and stored as "".
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        mNomEmp = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomEmp = ""
                    End Try
                    Try
                        mDomEmp = darPdv.GetString(2).Trim
                    Catch ex As Exception
                        mDomEmp = ""
                    End Try
                    Try
                        mColEmp = darPdv.GetString(3).Trim
                    Catch ex As Exception
                        mColEmp = ""
                    End Try
                    Try
                        mCiuEmp = darPdv.GetString(4).Trim
                    Catch ex As Exception
                        mCiuEmp = ""
                    End Try
                    Try
                        mRfcEmp = darPdv.GetString(5).Trim
                    Catch ex As Exception
                        mRfcEmp = ""
                    End Try
                    Try
                        mNomEmpCom = darPdv.GetString(6).Trim
                    Catch ex As Exception
                        mNomEmpCom = ""
                    End Try
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The reader is closed before the connection, and the null checks cover a failure that
            ' happens before the command or reader was created.
            If Not cmdPdv Is Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

End Class
