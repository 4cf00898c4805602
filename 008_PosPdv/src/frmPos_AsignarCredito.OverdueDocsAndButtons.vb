' Builds a client's open-documents report from the receivables database, works out the client's
' remaining credit, and styles this form's buttons. btnDocVenc_Click reads the client code from
' txtCve, totals overdue and not-yet-due balances plus payments into mDisp, and passes the
' filtered view to frmPos_ImpReportes through modDataView. Button styling reads vwBas rows per
' screen tab into shared fields (intI, intBtn, strAdj and others) that the helper routines read in
' turn. So Asignar_Boton7 and Asignar_BotonPan only work inside the loop of Exhibir_OtrosBotones,
' after Cargar_OtrosBotones has filled intB7. Colour names resolve through cmbWebColor, so
' BindWebColors must fill that combo before Leer_Color is used.
Imports System.Drawing.Imaging.PixelFormat
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Image

Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient

Imports PosPdv.Module1

Partial Public Class frmPos_AsignarCredito
    Inherits System.Windows.Forms.Form

#Region "Reporte de Documentos Vencidos"

    Private Sub btnDocVenc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocVenc.Click
        ' The whole report runs only when mCnxBdCxc is 1; any other value makes the click do
        ' nothing.
        If mCnxBdCxc = 1 Then
            Try
                mCli = txtCve.Text
            Catch ex As Exception
                mCli = ""
            End Try

            decSal = 0

            'Variable de consulta para buscar y exhibir el reporte de Ventas 

            modRep = 52
            mtipRep = 2

            mBolVen = False
            ' Reset here so the payment total is rebuilt on each click rather than carried over
            ' from an earlier client.
            mdecOtrPag = 0

            'Se crea la conexxion a la Base de datos 
            strConexion = mSvrCxc & "  " & modstrBDCxc
            ' Exhibe_Conexion is called before modstrcnnBDCxc is read for the connection string,
            ' so this order must be kept.
            Call Exhibe_Conexion()
            cnnBDCxc2.ConnectionString = modstrcnnBDCxc
            cnnBDCxc2.Open()
            ' There is no Catch, so a failing query leaves the handler with its exception, but
            ' only after Finally has closed and disposed cnnBDCxc2.
            Try

            'Se crea el DataSet
            dasCdx2.Clear()

            'Se crea el SELECT
            cmdCdx2 = New SqlCommand(strCdx, cnnBDCxc)
            ' Groups ledger rows per client and document, so aSal is that document's debits minus
            ' credits. For example, debits 1000 and credits 400 give aSal 600. aSta is a blank
            ' column that the loop below fills, and aVen comes from the joined CxcDoc row. HAVING
            ' keeps only this client and drops the document named 'Pago'.
            strCdx2 = "SELECT CxcCdx.CxcCdx_Cli AS aCli, CxcCdx.CxcCdx_Doc AS aDoc, SUM(CxcCdx.CxcCdx_Deb) AS aDeb, SUM(CxcCdx.CxcCdx_Hab) AS aHab, SUM(CxcCdx.CxcCdx_Deb - CxcCdx.CxcCdx_Hab) AS aSal, ' ' AS aSta, CxcDoc.CxcDoc_Ven AS aVen FROM CxcCdx INNER JOIN CxcDoc ON CxcCdx.CxcCdx_Doc = CxcDoc.CxcDoc_Doc GROUP BY CxcCdx.CxcCdx_Cli, CxcCdx.CxcCdx_Doc, CxcDoc.CxcDoc_Ven HAVING (CxcCdx.CxcCdx_Cli = @Cli) AND (NOT (CxcCdx.CxcCdx_Doc = 'Pago'))"

            'Se enlaza el DataAdapter con la instruccion SELECT
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCxc2)
            ' The client code goes in as a parameter, so quotes typed in txtCve do not change the
            ' statement.
            dapCdx2.SelectCommand.Parameters.AddWithValue("@Cli", mCli)

            'Se llena el DataSet 
            dasCdx2 = New DataSet()
            ' Fill writes into a brand-new DataSet, so rows from an earlier client cannot pile up
            ' in tabCdx2.
            dapCdx2.Fill(dasCdx2, "tabCdx2")

            datCdx2 = dasCdx2.Tables("tabCdx2")

            'Se crea el Dataview y se enlaza con elcaption y el DataGrid
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView()
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If

            Try
                ' Keeps only documents that still carry a positive balance, so paid or
                ' over-credited documents are left out of the totals and the report. If setting
                ' the filter throws, the error is ignored and every row stays in the view.
                davCdx2.RowFilter = "aSal > '0'"
            Catch ex As Exception
            End Try

            'Generar la tabla con los Documentos Vencidos

            mdecSalVenc = 0
            mdecPorVenc = 0
            ' Each remaining document is marked overdue or pending, and its balance is added to
            ' the matching total.
            For intI = 0 To davCdx2.Count - 1
                Try
                    ' A missing or unreadable due date becomes today, which counts as not overdue
                    ' because the test below is strictly greater-than.
                    datVen = CDate(davCdx2(intI)("aVen"))
                Catch ex As Exception
                    datVen = Today.Date
                End Try

                Try
                    strFol = davCdx2(intI)("aDoc").Trim
                Catch ex As Exception
                    strFol = ""
                End Try
                ' Folios of eight or more characters are cut to six, starting at the third
                ' character; for example "AB123456XY" becomes "123456". The short form is written
                ' back into the row, so the report shows it.
                If Len(strFol) >= 8 Then
                    strFol = Mid(strFol, 3, 6)
                    davCdx2(intI)("aDoc") = strFol
                End If

                Try
                    decImp = davCdx2(intI)("aSal")
                Catch ex As Exception
                    decImp = 0
                End Try

                ' A document is overdue only when today is past its due date. One due today is
                ' marked blank and counted in mdecPorVenc.
                If Today.Date > datVen Then
                    davCdx2(intI)("aSta") = "v"
                    mdecSalVenc = mdecSalVenc + decImp
                Else
                    davCdx2(intI)("aSta") = ""
                    mdecPorVenc = mdecPorVenc + decImp
                End If

            Next intI

            ' Adds up the client's payment rows, which this query picks by CxcCdx_Cve rather than
            ' by document.
            strSum = "SELECT SUM(CxcCdx_Hab) FROM CxcCdx WHERE CxcCdx_Cli = @Cli AND CxcCdx_Cve = 'Pago'"
            cmdSum = New SqlCommand(strSum, cnnBDCxc2)
            cmdSum.Parameters.AddWithValue("@Cli", mCli)

            Try
                ' When no payment rows match, ExecuteScalar returns DBNull, the conversion to a
                ' number fails, and the Catch sets 0.
                mdecOtrPag = cmdSum.ExecuteScalar()
            Catch ex As Exception
                mdecOtrPag = 0
            End Try

            ' The positive payment sum becomes negative so that it lowers the amount counted as
            ' used; for example, 300 becomes -300.
            If mdecOtrPag > 0 Then
                mdecOtrPag = -1 * mdecOtrPag
            End If

            ' Example: mMaxCre 5000, overdue 600, pending 1400 and payments -300 give 5000 - 1700
            ' = 3300 available.
            mDisp = mMaxCre - (mdecSalVenc + mdecPorVenc + mdecOtrPag)

            Finally
                cnnBDCxc2.Close()
                cnnBDCxc2.Dispose()
            End Try

            ' The view handed over already holds the shortened folios and the "v" marks set in the
            ' loop.
            modDataView = davCdx2

            Cursor.Current = Cursors.WaitCursor

            Dim frm As frmPos_ImpReportes
            frm = New frmPos_ImpReportes
            ' ShowDialog blocks until the report form closes, and only then is it disposed and the
            ' cursor restored.
            frm.ShowDialog()
            frm.Dispose()

            Cursor.Current = Cursors.Default

        End If
    End Sub

#End Region

#Region "Listado de Documentos de Cuenta por Cobrar del cliente"
    ''' <summary>
    ''' Loads the vwCdx rows for mCli into dasCdx and rebuilds davCdx. Any error is swallowed, and
    ''' davCdx then keeps whatever view it held before. Finally releases the adapter and the
    ''' connection each time, and the next call sets the connection string again before opening.
    ''' </summary>
    Private Sub Exhibir_Cdx()
        Try

            'Se Borra el DataSet
            dasCdx.Clear()

            cnnBDCdx.ConnectionString = modstrcnnBDCxc
            cnnBDCdx.Open()

            'Se crea el SELECT 
            strCdx = "SELECT * FROM vwCdx WHERE aCli = @Cli"

            'Se enlaza el DataAdapter con el SELECT 
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cli", mCli)

            'Se llena el DataSet 
            dapCdx.Fill(dasCdx, "tabCdx")


            'Se crea el Dataview y se enlaza con el caption 
            davCdx = New DataView()
            davCdx = dasCdx.Tables("tabCdx").DefaultView

        Catch ex As Exception
        Finally
            dapCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

#End Region

#Region "Impresion de Documentos del Cliente"


    ''' <summary>
    ''' Toggles bolImpDet on each click and shows the new state on the button. The button's image
    ''' and colour are cleared first, so a failed image load leaves it plain.
    ''' </summary>
    Private Sub btnImpDet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpDet.Click
        Try
            btnImpDet.BackgroundImage = Nothing
            btnImpDet.BackColor = strColor
        Catch ex As Exception
        End Try

        ' Select Case True runs the first case that holds. The two tests are opposites, so exactly
        ' one branch runs.
        Select Case True

            ' The character at position 61 of mVecPos picks between the styled branch and the
            ' fixed-image branch below.
            Case Mid(mVecPos, 61, 1) = "1"
                Select Case bolImpDet

                    Case False
                        ' Switching on requires the character at position 116 of mVecEmp to be
                        ' "1". Otherwise a message is shown and bolImpDet stays False. Switching
                        ' off has no such check.
                        If Mid(mVecEmp, 116, 1) = "1" Then
                            bolImpDet = True
                            ' A setting that does not start with a drive letter and ":\" is taken
                            ' as a colour name. Because strAdj is then overwritten with "Red" or
                            ' "Green", later clicks stay on the colour path.
                            If Mid(strAdj, 2, 2) <> ":\" Then
                                strAdj = "Red"
                                strImgX = strAdj
                                Call Leer_Color()
                                Try
                                    btnImpDet.BackColor = strColor
                                Catch ex As Exception
                                End Try
                            Else
                                ' The image file for the on state. If loading fails, the error is
                                ' ignored and the button keeps the plain look set at the top.
                                strAdj2 = "C:\SybeDex\Pdv\Botones\Base\MimeTia_BotonC9.png"
                                Try
                                    btnImpDet.BackgroundImage = System.Drawing.Bitmap.FromFile(strAdj2)
                                Catch ex As Exception
                                End Try
                                Try
                                    btnImpDet.ForeColor = Color.White
                                Catch ex As Exception
                                End Try
                                btnImpDet.Text = "Detalle"
                            End If

                        Else
                            mMsg1 = "Opción no autorizada"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Call Exhibir_Mensaje()
                            Exit Sub
                        End If

                    Case True
                        bolImpDet = False
                        ' Switching off follows the same rule as switching on: a colour path
                        ' ("Green") unless strAdj holds a drive path, in which case a different
                        ' image file is used.
                        If Mid(strAdj, 2, 2) <> ":\" Then
                            strAdj = "Green"
                            strImgX = strAdj
                            Call Leer_Color()
                            Try
                                btnImpDet.BackColor = strColor
                            Catch ex As Exception
                            End Try
                        Else
                            strAdj2 = "C:\SybeDex\Pdv\Botones\Base\MimeTia_BotonC5.png"
                            Try
                                btnImpDet.BackgroundImage = System.Drawing.Bitmap.FromFile(strAdj2)
                            Catch ex As Exception
                            End Try
                            Try
                                btnImpDet.ForeColor = Color.White
                            Catch ex As Exception
                            End Try
                            btnImpDet.Text = "Detalle"
                        End If

                End Select

            Case Mid(mVecPos, 61, 1) <> "1"
                Select Case bolImpDet

                    Case False
                        If Mid(mVecEmp, 116, 1) = "1" Then
                            bolImpDet = True

                            Try
                                ' The drive is taken from the first two characters of the current
                                ' directory; for example, "D:\Pos" gives "D:". If the file cannot
                                ' be loaded, the image is cleared.
                                btnImpDet.BackgroundImage = System.Drawing.Bitmap.FromFile(Mid(CurDir$(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\Detalle2.png")
                            Catch ex As Exception
                                btnImpDet.BackgroundImage = Nothing
                            End Try

                        Else
                            mMsg1 = "Opción no autorizada"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Call Exhibir_Mensaje()
                            Exit Sub
                        End If

                    Case True
                        bolImpDet = False

                        Try
                            btnImpDet.BackgroundImage = System.Drawing.Bitmap.FromFile(Mid(CurDir$(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\Detalle.png")
                        Catch ex As Exception
                            btnImpDet.BackgroundImage = Nothing
                        End Try

                End Select

        End Select
    End Sub


#End Region

#Region "Configuracion de Botones que de Cuentas por Pagar"

    ''' <summary>
    ''' Fills slots 1 to 6 of intB7; slot 0 is never filled here, so the styling code only ever
    ''' addresses slots 1 to 6.
    ''' </summary>
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnImp
        intB7(3) = btnImpDet
        intB7(4) = btnConCli
        intB7(5) = btnCreSi
        intB7(6) = btnCreNo
    End Sub

#Region "Leer Botones Auxiliares"
    Private Sub Exhibir_OtrosBotones()

        Call Leer_BtnBas7()

        ' Maps each aBtn code from the tab-7 rows to one intB7 slot. Rows with other codes, or
        ' with an unreadable aBtn (taken as 0), are skipped.
        For intI = 0 To davBas7.Count - 1

            Try
                intBtn = davBas7(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try

            Select Case intBtn

                Case 58
                    intBtn = 1
                    Call Asignar_Boton7()

                Case 29
                    intBtn = 2
                    Call Asignar_Boton7()

                Case 26
                    intBtn = 3
                    Call Asignar_Boton7()


                Case 21
                    intBtn = 4
                    Call Asignar_Boton7()

                Case 10
                    intBtn = 5
                    Call Asignar_Boton7()

                Case 18
                    intBtn = 6
                    Call Asignar_Boton7()

            End Select

        Next intI

    End Sub

#End Region

#Region "Asigancion de Propiedades del Boton"

    ''' <summary>
    ''' Copies the current row (shared intI) into shared style fields, with defaults when a column
    ''' is missing: no text, no image, text shown, white letters, size 4, bold.
    ''' </summary>
    Private Sub Asignar_Boton7()

        Try
            strTxt7 = davBas7(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt7 = ""
        End Try

        Try
            strAdj = davBas7(intI)("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = davBas7(intI)("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = davBas7(intI)("aLet")
        Catch ex As Exception
            intLet = 1
        End Try

        Try
            intTamLet = davBas7(intI)("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = davBas7(intI)("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try

        Call Asignar_BotonPan()

    End Sub

#End Region

#Region "Se colocan los Botones en el Panel"

    ''' <summary>
    ''' Applies the style fields to the button in slot intBtn. Colour and image are cleared first,
    ''' so leftovers from an earlier style do not remain.
    ''' </summary>
    Private Sub Asignar_BotonPan()

        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try

        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try

        Try
            ' Values other than 0 and 1 leave the current letter colour as it is.
            Select Case intLet
                Case 0
                    'Negro
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    'Blanco
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' A value whose second and third characters are ":\" is loaded as an image file, for
        ' example "C:\img\a.png". Anything else, such as "Red", is treated as a colour name. An
        ' empty value makes Leer_Color return Nothing, because VB treats "" as equal to Nothing.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try

            strImgX = strAdj
            Call Leer_Color()

            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                intB7(intBtn).BackgroundImage = System.Drawing.Bitmap.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If

        Try
            Select Case intExhTxt

                Case 0
                    intB7(intBtn).Text = strTxt7

                Case 1
                    'No exhibe Texto
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try

        ' Stored sizes are offset by 6 points, so the default of 4 gives a 10-point font in
        ' mFuente.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, System.Drawing.FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, System.Drawing.FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Consulta Pantalla de Botones"
    ''' <summary>
    ''' Reads the tab-7 button rows ordered by aBtn into davBas7. Errors are swallowed, and the
    ''' adapter, DataSet and connection are released in every case.
    ''' </summary>
    Private Sub Leer_BtnBas7()

        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            'Se crea el SELECT 
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(7)) & " ORDER BY aBtn"

            'Se enlaza el DataAdapter con el SELECT 
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)

            'Se llena el DataSet 
            dasBas7 = New DataSet()
            dapBas7.Fill(dasBas7, "tabBas7")

            datBas7 = dasBas7.Tables("tabBas7")

            'Se crea el Dataview y se enlaza con el caption 
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView()
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If

        Catch ex As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try

    End Sub

#End Region

#End Region


#Region "Configuracion del Combo de Colores"
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

#Region "Exhibir Combo"
    ''' <summary>
    ''' Lists every KnownColor name, sorted, in an owner-drawn combo with 20-pixel rows. Leer_Color
    ''' looks colour names up in this list.
    ''' </summary>
    Private Sub BindWebColors()

        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        Dim colorNames() As String = System.Enum.GetNames(GetType(Drawing.KnownColor))
        cmbWebColor.Items.AddRange(colorNames)

        cmbWebColor.Sorted = True

    End Sub

#End Region

#Region "Exhibir Recuadros"
    Private Sub cmbWebColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem

        ' DrawItem can arrive with index -1 when there is no item to paint, so nothing is drawn
        ' then.
        If e.Index = -1 Then
            Exit Sub
        End If

        ' Each item is a colour name, turned back into a Color to paint a 30-pixel swatch. The
        ' name is then drawn at x 35, just to the right of the swatch.
        Dim drawBrush As New SolidBrush(Color.FromName(cmbWebColor.Items(e.Index)))

        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)

        e.Graphics.FillRectangle(drawBrush, (e.Bounds.Left) + 3, (e.Bounds.Top) + 3, 29, e.Bounds.Height - 6)
        drawBrush.Dispose()

        e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        e.DrawFocusRectangle()

    End Sub
#End Region

#Region "Identificar Color"
    ''' <summary>
    ''' Turns the name in strImgX into strColor by selecting that name in cmbWebColor.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If

        Try
            ' IndexOf gives -1 for an unknown name, which clears the selection. Reading item -1
            ' then throws, and strColor becomes Nothing. The match is an exact string comparison,
            ' so "Red" is found but "red" is not.
            cmbWebColor.SelectedIndex = cmbWebColor.Items.IndexOf(strImgX)
        Catch ex As Exception
        End Try

        Try
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub

#End Region

#End Region

#Region "Configuracion de Botones del Teclado Centrado"
    ''' <summary>
    ''' Slots 1 to 10 hold digits 0 to 9, 12 holds back and 13 holds enter. Slot 11 is not filled
    ''' here.
    ''' </summary>
    Private Sub Cargar_teclado()
        intB3(1) = btn0
        intB3(2) = btn1
        intB3(3) = btn2
        intB3(4) = btn3
        intB3(5) = btn4
        intB3(6) = btn5
        intB3(7) = btn6
        intB3(8) = btn7
        intB3(9) = btn8
        intB3(10) = btn9
        intB3(12) = btnBack
        intB3(13) = btnEnter
    End Sub

#Region "Leer Botones"
    Private Sub Exhibe_Teclado()

        Call Leer_BtnTeclado()

        ' Unlike the auxiliary buttons, every tab-3 row is applied, with aBtn passed on unmapped
        ' in intBtn. The letter colour goes to intNegBla rather than intLet.
        For intI = 0 To davBas.Count - 1

            Try
                intBtn = davBas(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try

            Try
                strtxtT = davBas(intI)("aTxt").Trim
            Catch ex As Exception
                strtxtT = ""
            End Try

            Try
                strAdj = davBas(intI)("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try

            Try
                intExhTxt = davBas(intI)("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try

            Try
                intNegBla = davBas(intI)("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try

            Try
                intTamLet = davBas(intI)("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try

            Try
                intNorNeg = davBas(intI)("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try

            Call Asignar_BotonPanTeclado()

        Next intI

    End Sub
#End Region

#Region "Consulta Pantalla de Botones"
    ''' <summary>
    ''' Same load as Leer_BtnBas7, but for tab 3, filling davBas with the keypad rows ordered by
    ''' aBtn.
    ''' </summary>
    Private Sub Leer_BtnTeclado()

        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            'Se crea el SELECT 
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(3)) & " ORDER BY aBtn"

            'Se enlaza el DataAdapter con el SELECT 
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)

            'Se llena el DataSet 
            dasBas = New DataSet()
            dapBas.Fill(dasBas, "tabBas")

            datBas = dasBas.Tables("tabBas")

            'Se crea el Dataview y se enlaza con el caption 
            If Not dasBas Is Nothing Then
                davBas = New DataView()
                davBas = dasBas.Tables("tabBas").DefaultView
            End If

        Catch ex As Exception
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try

    End Sub
#End Region

#End Region

End Class
