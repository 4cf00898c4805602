' Lists accounts from vwCta in grdCta and, for the row under the current cell, loads its order
' lines into grdCdx and its payments into grdPag, then fills the summary labels from SUM queries.
' Exhibe_CtasCerradas builds strCta, runs Exhibe_Ctas, arranges and styles the grid, selects the
' first row and calls Exhibe_Nota. Exhibe_Nota copies the row's cells into shared fields, above
' all intPtr, which every later query filters on. It then runs Exhibe_Cdx, Calcular_Nota,
' Exhibe_Pag and Calcular_Pagos in that order, because each count label reads a view the step
' before it loaded. The suggested-tip rows need Leer_PropSugerida to have created davProSug before
' Asignar_PropinaSugerida appends to it.
Partial Public Class frmPdv_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    ' Working fields of the twins below (012's screen has no customer label, so the twins' lines
    ' that wrote 008's lblCli are left out).
    Private bolOpc As Boolean
    ''' <summary>
    ''' Exhibe_Nota sets both for the selected account: strNota is the folio text plus ".pdf", and
    ''' strPath is the notes PDF folder for the year of the account's date.
    ''' </summary>
    Private strNota, strPath As String

    ''' <summary>The report codes this screen hands to modRep (the note reprint).</summary>
    Private Enum enuInforme
        ImpTickList = 50
    End Enum

    ' From its twin in frmPos_ReimprimirCtasCerr.TipsDiscountsAndAccountList.vb.
    ''' <summary>
    ''' Rows whose PLU starts with "94" get the computed discount. For example, decTotDscCalc = 50
    ''' sets aImp to 50 and aExt to -50. A null PLU is treated as empty and the row is left alone.
    ''' </summary>
    Private Sub Asignar_DscSinIva()

        ' davDsc must already hold the rows loaded by Exhibir_NotaDsc from strDsc; on an empty
        ' view the loop body never runs.
        For intI = 0 To davDsc.Count - 1
            Try
                strPluX = CStr(davDsc(intI).Item("aPlu"))

            Catch ex As Exception
                strPluX = ""
            End Try

            If strPluX <> "" Then
                ' Mid with length 2 on a one-character PLU returns just that character, so such a
                ' PLU never matches.
                If Mid(strPluX, 1, 2) = "94" Then
                    ' Only the in-memory table behind davDsc changes; nothing here writes back to
                    ' the database.
                    davDsc(intI).Item("aImp") = decTotDscCalc
                    davDsc(intI).Item("aExt") = -(decTotDscCalc)
                End If
            End If

        Next

    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.TipsDiscountsAndAccountList.vb.
    ''' <summary>
    ''' Five suggested-tip percentages come from two-character fields at positions 13, 15, 17, 19
    ''' and 21 of mVecPdv. A field that is blank or not numeric becomes 0.
    ''' </summary>
    Private Sub Asignar_PropinaSugerida()

        ' When mVecPdv is shorter than the start position, Mid returns an empty string, CInt of ""
        ' throws, and the percentage falls to 0; a field such as "15" gives 15.
        Try
            intPs1 = CInt(Mid(mVecPdv, 13, 2))
        Catch ex As Exception
            intPs1 = 0
        End Try

        Try
            intPs2 = CInt(Mid(mVecPdv, 15, 2))
        Catch ex As Exception
            intPs2 = 0
        End Try

        Try
            intPs3 = CInt(Mid(mVecPdv, 17, 2))
        Catch ex As Exception
            intPs3 = 0
        End Try

        Try
            intPs4 = CInt(Mid(mVecPdv, 19, 2))
        Catch ex As Exception
            intPs4 = 0
        End Try

        Try
            intPs5 = CInt(Mid(mVecPdv, 21, 2))
        Catch ex As Exception
            intPs5 = 0
        End Try

        ' The character at position 35 of mVecPos picks the base: "1" uses decTotDeb, anything
        ' else, including a shorter string, uses decSubTot.
        If Mid(mVecPos, 35, 1) = "1" Then
            decTem = decTotDeb
        Else
            decTem = decSubTot
        End If

        ' The loop pairs each percentage with its own label field and its own slice of mVecPdv, so
        ' all five rows are built the same way.
        For intI = 1 To 5

            Select Case intI

                Case 1
                    ' Example: intPs1 = 10 and decTem = 250 give decProSug = 25, strDes = "10%  "
                    ' followed by mPs1, and strTot = "25.00".
                    decProSug = (intPs1 / 100) * decTem
                    strDes = Mid(mVecPdv, 13, 2) & "%  " & mPs1
                    ' The "##0.00" format has no thousands separator, so 1234.5 shows as
                    ' "1234.50".
                    strTot = Format(decProSug, "##0.00").ToString

                Case 2
                    decProSug = (intPs2 / 100) * decTem
                    strDes = Mid(mVecPdv, 15, 2) & "%  " & mPs2
                    strTot = Format(decProSug, "##0.00").ToString

                Case 3
                    decProSug = (intPs3 / 100) * decTem
                    strDes = Mid(mVecPdv, 17, 2) & "%  " & mPs3
                    strTot = Format(decProSug, "##0.00").ToString

                Case 4
                    decProSug = (intPs4 / 100) * decTem
                    strDes = Mid(mVecPdv, 19, 2) & "%  " & mPs4
                    strTot = Format(decProSug, "##0.00").ToString

                Case 5
                    decProSug = (intPs5 / 100) * decTem
                    strDes = Mid(mVecPdv, 21, 2) & "%  " & mPs5
                    strTot = Format(decProSug, "##0.00").ToString

            End Select

            ' A percentage of 0, a blank field or a zero base gives no row; strDes and strTot
            ' reach Asignar_PropSug through the fields, which is why they are set first.
            If decProSug > 0 Then
                Asignar_PropSug()
            End If

        Next intI

    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.TipsDiscountsAndAccountList.vb.
    ''' <summary>
    ''' Only mOpc 5 builds a query here. For any other value, strCta keeps whatever it held before
    ''' Exhibe_Ctas runs.
    ''' </summary>
    Private Sub Exhibe_CtasCerradas()
        Select Case mOpc
            Case 5
                ' With bolOpc False the five aFolTxt texts are kept out of the list; with bolOpc
                ' True they appear. In both cases intSel 1 also requires aStaMan = "1", and any
                ' other intSel leaves strCta unchanged.
                If bolOpc = False Then

                    Select Case intSel
                        Case 0
                            strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & String.Concat("  AND NOT (aFolTxt = ", PreparaStr("EntEfe"), "  OR aFolTxt = ", PreparaStr("SalEfe"), "  OR aFolTxt = ", PreparaStr("Cancel"), "  OR aFolTxt = ", PreparaStr("Certif"), "  OR aFolTxt = ", PreparaStr("Certific"), ") ORDER BY aFol")

                        Case 1
                            strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & String.Concat("  AND aStaMan = ", PreparaStr("1"), "  AND NOT (aFolTxt = ", PreparaStr("EntEfe"), "  OR aFolTxt = ", PreparaStr("SalEfe"), "  OR aFolTxt = ", PreparaStr("Cancel"), "  OR aFolTxt = ", PreparaStr("Certif"), "  OR aFolTxt = ", PreparaStr("Certific"), ") ORDER BY aFol")
                    End Select

                ElseIf bolOpc = True Then
                    Select Case intSel
                        Case 0
                            strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " ORDER BY aFol"
                        Case 1
                            strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & String.Concat("  AND aStaMan = ", PreparaStr("1"), " ORDER BY aFol")
                    End Select
                End If
                lblTit.Text = "RE-IMPRIMIR NOTAS"
        End Select

        ' The query runs with whatever strCta holds at this point, including a value from an
        ' earlier call.
        Exhibe_Ctas()

        ' The customer filter is applied in memory to the freshly loaded view, so lblReg, set
        ' inside Exhibe_Ctas, still shows the unfiltered count.
        If mTktCli = 1 Then
            davCta.RowFilter = "aCli = " & PreparaStr(mCli)
            lblTit.Text = "C  O  N  S  U  M  O  S"
            btnImpTod.Visible = False
        End If

        Ordenar_ColumnasCta()

        Try
            ' This scrolls to the last row; on an empty grid the index is -1, which throws, and
            ' the empty Catch ignores it.
            grdCta.FirstDisplayedScrollingRowIndex = grdCta.RowCount - 1
        Catch
        End Try
        Asignar_PrmGrdCta()
        Try

            ' Exhibe_Nota reads from CurrentCell, not from the selected rows; on an empty grid
            ' Rows(0) throws and is ignored.
            grdCta.Rows(0).Selected = True

        Catch
        End Try
        ' Exhibe_Nota checks davCta.Count, which respects the customer RowFilter, so an empty
        ' filtered list takes its zeroing branch.
        Exhibe_Nota()

    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.AccountGridsAndTotals.vb.
    Private Sub Exhibe_Nota()

        ' A non-empty view loads the current account's details; an empty one blanks the detail
        ' views and sets the totals to zero.
        If davCta.Count > 0 Then

            Try
                ' The "Con" cell becomes intPtr, the key that the strCdx, strPag and Calcular_Nota
                ' queries match on Ptr columns and Calcular_Pagos matches on vwCta aCon.
                intPtr = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Con").Value
            Catch ex As Exception
                intPtr = ""
            End Try

            Try
                mstrFolio = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Fol").Value
            Catch ex As Exception
                mstrFolio = ""
            End Try
            intFolio = mstrFolio

            Try
                ' Trim is late-bound on the cell value; a DBNull cell throws and is caught,
                ' leaving strFolTxt empty, so strNota becomes just ".pdf".
                strFolTxt = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("FolTxt").Value.Trim
            Catch ex As Exception
                strFolTxt = ""
            End Try
            strNota = strFolTxt + ".pdf"

            Try
                intPer = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Per").Value
            Catch ex As Exception
                ' An unreadable "Per" cell defaults to 1, not 0.
                intPer = 1
            End Try

            Try
                strPos = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Pos").Value.Trim
            Catch ex As Exception
                strPos = ""
            End Try

            Try
                strLoc = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Loc").Value.Trim
            Catch ex As Exception
                strLoc = ""
            End Try

            Try
                strHor = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Hor").Value.Trim
            Catch ex As Exception
                strHor = ""
            End Try

            Try
                strAbr = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Abr").Value.Trim
            Catch ex As Exception
                strAbr = ""
            End Try

            Try
                strCaj = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Caj").Value.Trim
            Catch ex As Exception
                strCaj = ""
            End Try

            Try
                strNumCta = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Cta").Value.Trim
            Catch ex As Exception
                strNumCta = ""
            End Try

            Try
                decImp = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("VtaTot").Value
            Catch ex As Exception
                decImp = 0
            End Try

            Try
                datFec = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Fec").Value
            Catch ex As Exception
                ' An unreadable date falls back to Now, so the note folder becomes the current
                ' year's folder.
                datFec = Now()
            End Try
            StrAno = datFec.Year.ToString

            ' The folder depends only on the year of datFec; an account dated in year N resolves
            ' to the folder named N.
            strPath = "C:\SybeDex\Pdv\Pdf\Notas\" + StrAno + "\"

            Try
                ' The certificate and points values read here are used below to rename certificate
                ' payment rows.
                mNumCert = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("TarCer").Value.trim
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

            Try
                mTarjPun = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("TarPun").Value.Trim
            Catch ex As Exception
                mTarjPun = ""
            End Try

            Try
                mdecSalPunt = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("SalPun").Value
            Catch ex As Exception
                mdecSalPunt = 0
            End Try

            'Consulta Cdx_________________________________________________
            strCdx = "SELECT PdvCdx.PdvCdx_Can AS aCan, PdvCdx.PdvCdx_Hor AS aHor, " +
                     "PdvCdx.PdvCdx_NomL AS aNomL, PdvCdx.PdvCdx_Sub AS aSub, " +
                     "PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_Ptr AS aPtr, " +
                     "PdvCdx.PdvCdx_Plu AS aPlu, PdvPlu.PdvPlu_Mod AS aMod " +
                     "FROM   PdvCdx INNER JOIN PdvPlu ON " +
                     "PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " +
                     "WHERE NOT PdvCdx.PdvCdx_Vod = " + PreparaStr("V") +
                     " AND PdvPlu.PdvPlu_Mod = " + PreparaStr("0") +
                      " AND PdvCdx.PdvCdx_Ptr = " + PreparaStr(intPtr)
            ' Exhibe_Cdx runs strCdx as built just above, which keeps lines not marked "V" whose
            ' PLU has PdvPlu_Mod "0"; Calcular_Nota below counts davCdx, so it has to run after
            ' this call.
            Exhibe_Cdx()
            Ordenar_ColumnasCdx()
            Try
                ' An empty order list makes the index -1; the exception is ignored.
                grdCdx.FirstDisplayedScrollingRowIndex = grdCdx.RowCount - 1
            Catch ex As Exception
            End Try
            Asignar_PrmGrdCdx()

            'Calcula resumen de la cuenta
            Calcular_Nota()

            'Exhibe Pagos_____________________________________________________________
            strPag = "SELECT PdvPag_Con AS aPtrPag, PdvPag_Hor AS aHor, " +
                     "PdvPag_NomL AS aNom, PdvPag_Imp AS aImp, " +
                     "PdvPag_Pro AS aPro, PdvPag_Tca AS aTca, " +
                     "PdvPag_Ptr AS aPtr, PdvPag_Plu AS aPlu " +
                     "FROM   PdvPag " +
                     "WHERE  NOT SUBSTRING(PdvPag_Plu,1,4) = " + PreparaStr("9431") +
                     " AND   PdvPag_Ptr = " + PreparaStr(intPtr)

            ' PLUs beginning with "9431" are kept out of this payment list and summed separately
            ' as the discount in Calcular_Nota.
            Exhibe_Pag()

            'Para cuando sea tarjeta de certificado, coloca número de certificado completo en el ícono
            For intI = 0 To davPag.Count - 1
                Try
                    strPluX = davPag(intI).Item("aPlu")
                Catch ex As Exception
                    strPluX = ""
                End Try

                Try
                    ' For example, a certificate number of "123456789" has length 9, so Mid starts
                    ' at 6 and the row shows "Cer xxxx6789"; Math.Max keeps the start at 1 for
                    ' numbers shorter than four characters, so "12" shows whole.
                    If Mid(strPluX, 1, 2) = "95" Then
                        Try
                            strNomLX = "Cer xxxx" & Mid(mNumCert, Math.Max(1, Len(mNumCert.Trim) - 3))
                        Catch ex As Exception
                        End Try
                        davPag(intI).Item("aNom") = strNomLX
                        ' strNomCX keeps the full certificate number, while the grid row shows
                        ' only its last four characters.
                        strNomCX = mNumCert
                    End If
                Catch ex As Exception
                End Try
            Next

            For intI = 0 To davPag.Count - 1
                ' When several rows have this PLU, the last one sets mdecTc; with none, mdecTc
                ' keeps its earlier value.
                If davPag(intI).Item("aPlu") = "91102" Then
                    mdecTc = davPag(intI).Item("aTca")
                End If
            Next

            Ordenar_ColumnasPag()
            Try
                ' As with the other grids, an empty payment list makes the index -1 and the
                ' exception is ignored.
                grdPag.FirstDisplayedScrollingRowIndex = grdPag.RowCount - 1
            Catch ex As Exception
            End Try
            ' Calcular_Pagos follows and counts davPag, so it must come after Exhibe_Pag has
            ' loaded it.
            Asignar_PrmGrdPag()

            'Calcular concentrado de pagos
            Calcular_Pagos()

            'Asigna el mismo título al Panel
            lblFolio.Text = strFolTxt

        Else
            Try
                ' The earlier account's views are filtered on a fixed aHor text instead of being
                ' reloaded; when a view was never loaded the call fails and the Catch ignores it.
                davCdx.RowFilter = "aHor = " + PreparaStr("xxxxxx")
            Catch ex As Exception
            End Try

            Try
                davPag.RowFilter = "aHor = " + PreparaStr("xx:xx")
            Catch ex As Exception
            End Try

            lblSubTot.Text = Format(0, "#,##0.00").ToString
            lblDsc.Text = Format(0, "#,##0.00").ToString
            lblIva.Text = Format(0, "#,##0.00").ToString
            lblProp.Text = Format(0, "#,##0.00").ToString
            lblTot.Text = Format(0, "#,##0.00").ToString
            lblLin.Text = "0"
            ' lblCan is formatted from intTem as it stands, not from a literal zero like the
            ' labels around it.
            lblCan.Text = Format(intTem, "#,##0.00").ToString
            lblPagos.Text = Format(0, "#,##0.00").ToString
            lblCambio.Text = Format(0, "#,##0.00").ToString
            lblPagado.Text = Format(0, "#,##0.00").ToString
        End If
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.TipsDiscountsAndAccountList.vb.
    Private Sub Exhibir_NotaDsc()
        Try

            ' Clearing first stops rows from earlier calls piling up in the same table.
            dasDsc.Clear()

            ' The connection string is set on every call because each earlier call ended by
            ' disposing the connection.
            cnnBDDsc.ConnectionString = modstrcnnBDPdv
            cnnBDDsc.Open()

            dapDsc.SelectCommand = New SqlClient.SqlCommand(strDsc, cnnBDDsc)
            dapDsc.Fill(dasDsc, "tabDsc")
            davDsc = New DataView()
            davDsc = dasDsc.Tables("tabDsc").DefaultView

        Catch ex As Exception
            ' On an error the message is shown and davDsc keeps whatever view it held before.
            MessageBox.Show(ex.Message.ToString())
        Finally
            ' The Finally block disposes the adapter and closes the connection whether Fill
            ' succeeded or not.
            dapDsc.Dispose()

            cnnBDDsc.Close()
            cnnBDDsc.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.TipsDiscountsAndAccountList.vb.
    Private Sub Leer_PropSugerida()
        Try

            dasProSug.Clear()

            cnnBDProSug.ConnectionString = modstrcnnBDPdv
            cnnBDProSug.Open()

            ' The view takes vwProSug's columns, filtered on aDes = "xxx"; Asignar_PropSug then
            ' appends the computed tip rows to it.
            strProSug = "SELECT * FROM vwProSug WHERE aDes = " & PreparaStr("xxx")
            dapProSug.SelectCommand = New SqlClient.SqlCommand(strProSug, cnnBDProSug)
            dapProSug.Fill(dasProSug, "tabProSug")
            davProSug = New DataView()
            davProSug = dasProSug.Tables("tabProSug").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapProSug.Dispose()

            cnnBDProSug.Close()
            cnnBDProSug.Dispose()
        End Try
    End Sub


    ' From its twin in frmPos_ReimprimirCtasCerr.TipsDiscountsAndAccountList.vb.
    Private Sub Asignar_PropSug()
        Dim drvTem As DataRowView

        Try

            ' AddNew goes through the view; EndEdit commits the row into the underlying table, so
            ' it shows in any control bound to davProSug.
            drvTem = davProSug.AddNew
            drvTem.BeginEdit()
            drvTem("aDes") = strDes
            drvTem("aTot") = strTot
            drvTem.EndEdit()

        Catch ex As Exception
            ' Failures, such as davProSug not yet created, show only a message, and the tip row is
            ' skipped.
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.AccountGridsAndTotals.vb.
    Private Sub Exhibe_Ctas()
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            ' strCta must be set by the caller before this runs.
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            ' A new DataSet on each call replaces the earlier list rather than adding to it.
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")
            If Not dasCta Is Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("tabCta").DefaultView
                grdCta.DataSource = davCta
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta.Dispose()
            ' Disposing the DataSet does not clear its tables, so davCta and the grid keep their
            ' rows.
            dasCta.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
        ' The count is taken before the caller applies any RowFilter.
        lblReg.Text = davCta.Count.ToString
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.AccountGridsAndTotals.vb.
    Private Sub Ordenar_ColumnasCta()
        'Declaración de la variable del control
        Dim Grd As System.Windows.Forms.DataGridView

        'A qué nombre del control va a redirigir
        Grd = grdCta

        'Abajo siguen definiciones de las columnas del grid
        With Grd

            'Primeras columnas
            .Columns("FolTxt").DisplayIndex = 0
            ' These names must match grdCta's column names, the same names Exhibe_Nota reads cells
            ' by; an unknown name makes Columns return Nothing and the line throws.
            .Columns("Cta").DisplayIndex = 1
            .Columns("Per").DisplayIndex = 2
            .Columns("Fec").DisplayIndex = 3
            .Columns("HorC").DisplayIndex = 4
            .Columns("VtaTot").DisplayIndex = 5
        End With

        'Se libera de la memoria la variable
        Grd = Nothing
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.AccountGridsAndTotals.vb.
    Private Sub Asignar_PrmGrdCta()
        'Asigna los colores alternos
        Dim C As System.Windows.Forms.DataGridViewCellStyle
        ' A new style object on each call keeps this grid's alternating colour separate from the
        ' other grids.
        C = New System.Windows.Forms.DataGridViewCellStyle
        C.BackColor = System.Drawing.Color.WhiteSmoke
        grdCta.AlternatingRowsDefaultCellStyle = C

        'Asigna Propiedades
        grdCta.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdCta.RowHeadersVisible = False
        grdCta.ColumnHeadersVisible = True
        grdCta.BorderStyle = BorderStyle.Fixed3D
        grdCta.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdCta.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single

        'Encabezados del grid
        grdCta.AllowUserToResizeColumns = False
        grdCta.AllowUserToResizeRows = False

        'Para que no inserte rengłones
        grdCta.AllowUserToAddRows = False
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.AccountGridsAndTotals.vb.
    Private Sub Exhibe_Cdx()

        'Obtiene Y exhibe Orden
        Try
            ' Same pattern as Exhibe_Ctas, but for strCdx; the caller builds strCdx from intPtr
            ' first.
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.AccountGridsAndTotals.vb.
    Private Sub Ordenar_ColumnasCdx()
        'Declaración de la variable del control
        Dim Grd As System.Windows.Forms.DataGridView

        'A qué nombre del control va a redirigir
        Grd = grdCdx

        'Abajo siguen definiciones de las columnas del grid
        With Grd
            'Primeras columnas del grid
            .Columns("Can").DisplayIndex = 0
            ' Only display order changes; the bound data and its column names stay as loaded.
            .Columns("HorOrd").DisplayIndex = 1
            .Columns("NomPluL").DisplayIndex = 2
            .Columns("TotVta").DisplayIndex = 3
        End With

        'Se libera de la memoria la variable
        Grd = Nothing
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.AccountGridsAndTotals.vb.
    Private Sub Asignar_PrmGrdCdx()
        'Asigna los colores alternos
        Dim C As System.Windows.Forms.DataGridViewCellStyle
        ' Same styling as grdCta, so all three grids look alike.
        C = New System.Windows.Forms.DataGridViewCellStyle
        C.BackColor = System.Drawing.Color.WhiteSmoke
        grdCdx.AlternatingRowsDefaultCellStyle = C

        'Asigna Propiedades
        grdCdx.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdCdx.RowHeadersVisible = False
        grdCdx.ColumnHeadersVisible = True
        grdCdx.BorderStyle = BorderStyle.Fixed3D
        grdCdx.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdCdx.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single

        'Encabezados del grid
        grdCdx.AllowUserToResizeColumns = False
        grdCdx.AllowUserToResizeRows = False

        'Para que no inserte rengłones
        grdCdx.AllowUserToAddRows = False
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.AccountGridsAndTotals.vb.
    Private Sub Calcular_Nota()
        'GENERALIZADAS EN EL PROCEDIMIENTO
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        ' One connection serves all five scalar queries and is closed at the end.
        cnnBDSum.Open()

        'OBTENER SUBTOTAL DE CADA VENTA
        strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aPtr = " + PreparaStr(intPtr) + " AND NOT aVod = " + PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' When no row matches, ExecuteScalar returns DBNull; converting it throws, and the
            ' value becomes 0.
            decSub = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decSub = 0
        End Try
        lblSubTot.Text = Format(decSub, "#,##0.00").ToString

        'Obtener DESCUENTO de cada venta
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE aPtr = " + PreparaStr(intPtr) + " AND SUBSTRING(aPlu,1,4) = " + PreparaStr("9431")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decDsc = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decDsc = 0
        End Try
        ' If the matching aImp rows sum to 30, decDsc becomes -30 and lowers the total.
        decDsc = -1 * decDsc
        lblDsc.Text = Format(decDsc, "#,##0.00").ToString

        'OBTENER IVA DE CADA VENTA
        strSum = "SELECT SUM(aIva) FROM vwCdx WHERE aPtr = " + PreparaStr(intPtr) + " AND NOT aVod = " + PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decIva = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decIva = 0
        End Try
        lblIva.Text = Format(decIva, "#,##0.00").ToString

        'OBTENER PROPINA DE CADA VENTA
        strSum = "SELECT SUM(aPro) FROM vwPag WHERE aPtr = " + PreparaStr(intPtr)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decPro = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decPro = 0
        End Try
        lblProp.Text = Format(decPro, "#,##0.00").ToString

        'Calcular Total
        decTot = decSub + decDsc + decIva + decPro
        lblTot.Text = Format(decTot, "#,##0.00").ToString

        'Exhibir el total de líneas
        lblLin.Text = davCdx.Count.ToString

        'Exhibe la suma de la cuenta
        lblCan.Text = Format(intTem, "#,##0.00").ToString
        ' This SUM has no void filter, so it adds aCan over all of the account's lines.
        strSum = "SELECT SUM(aCan) FROM vwCdx WHERE aPtr = " + PreparaStr(intPtr)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intTem = cmdSum.ExecuteScalar()
        Catch ex As Exception
            intTem = 0
        End Try
        ' The quantity is shown with "##0", with no decimals and no thousands separator.
        lblCan.Text = Format(intTem, "##0").ToString

        'LIBERAR RECURSOS__________________________________________________
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.AccountGridsAndTotals.vb.
    Private Sub Exhibe_Pag()
        Try
            cnnBDPag.ConnectionString = modstrcnnBDPdv
            cnnBDPag.Open()
            ' strPag, which filters on intPtr and leaves out PLUs beginning with "9431", must be
            ' built before this runs.
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDPag)
            dasPag = New DataSet
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            If Not dasPag Is Nothing Then
                davPag = New DataView
                davPag = dasPag.Tables("tabPag").DefaultView
                grdPag.DataSource = davPag
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPag.Dispose()
            dasPag.Dispose()
            cnnBDPag.Close()
            cnnBDPag.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.AccountGridsAndTotals.vb.
    Private Sub Ordenar_ColumnasPag()
        'Declaración de la variable del control
        Dim Grd As System.Windows.Forms.DataGridView

        'A qué nombre del control va a redirigir
        Grd = grdPag

        'Abajo siguen definiciones de las columnas del grid
        With Grd
            'Primeras columnas del grid
            .Columns("Hora").DisplayIndex = 0
            ' These names must match grdPag's column names; a missing name makes the line throw.
            .Columns("PluPag").DisplayIndex = 1
            .Columns("Nom").DisplayIndex = 2
            .Columns("Imp").DisplayIndex = 3
        End With

        'Se libera de la memoria la variable
        Grd = Nothing
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.TipsDiscountsAndAccountList.vb.
    Private Sub Asignar_PrmGrdPag()
        ' The style is created inline here, while the other two grids build theirs on separate
        ' lines; the effect is the same.
        Dim style2 As New System.Windows.Forms.DataGridViewCellStyle()

        '   TABLA
        style2.BackColor = System.Drawing.Color.WhiteSmoke
        grdPag.AlternatingRowsDefaultCellStyle = style2

        grdPag.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect

        grdPag.RowHeadersVisible = False
        grdPag.ColumnHeadersVisible = True
        grdPag.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        grdPag.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdPag.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdPag.AllowUserToResizeColumns = False
        grdPag.AllowUserToResizeRows = False
        ' With no blank new-row, RowCount - 1 in Exhibe_Nota is the last real payment.
        grdPag.AllowUserToAddRows = False

    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.AccountGridsAndTotals.vb.
    Private Sub Calcular_Pagos()
        'GENERALIZADAS AL PROCEDIMIENTO--------------------------------------------
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        'OBTENER PAGOS DE CADA VENTA------------------------------------------
        strSum = "SELECT SUM(aCre) FROM vwCta WHERE aCon = " + PreparaStr(intPtr)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decPagos = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decPagos = 0
        End Try
        lblPagos.Text = Format(decPagos, "#,##0.00").ToString

        'OBTENER EL CAMBIO DE CADA VENTA------------------------------------------
        strSum = "SELECT SUM(aCam) FROM vwCta WHERE aCon = " + PreparaStr(intPtr)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decCambio = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decCambio = 0
        End Try
        decCambio = decCambio
        lblCambio.Text = Format(decCambio, "#,##0.00").ToString

        'Mostrar Pagado -------------------------------------------------------
        decPagado = decPagos + decCambio
        lblPagado.Text = Format(decPagado, "#,##0.00").ToString

        'Exhibir el total de pagos
        lblPag.Text = davPag.Count.ToString

        'LIBERAR RECURSOS________________________________________________________
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

    ''' <summary>
    ''' The screen's working objects, declared without New (connections, adapters, views; the zip, the BDPdv
    ''' upgrade and the amount-in-words classes "Instalar fecha" and the note use), created before its Load.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' Each of the three objects below is created only when still Nothing, so an object that is
        ' already set is kept.
        Crear_Objetos(Me)
        If ZipForge1 Is Nothing Then ZipForge1 = New ComponentAce.Compression.ZipForge.ZipForge
        If ActualizaBDPdv Is Nothing Then ActualizaBDPdv = New dllActualizaBDPdv.claActBDPdv
        If claImpTxt Is Nothing Then claImpTxt = New claseImporteAtexto
        ' The base OnLoad raises Load, so Load handlers run only after these objects exist.
        MyBase.OnLoad(e)
    End Sub

End Class
