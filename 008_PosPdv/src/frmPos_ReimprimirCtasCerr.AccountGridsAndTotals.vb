' Exhibe_Nota reads the selected closed-account row of grdCta into form-level fields, each inside
' its own Try that falls back to a default when the cell is missing or null. It then keys two
' queries on that row's Con value and loads the item and payment grids. Exhibe_Ctas, Exhibe_Cdx
' and Exhibe_Pag each run a SQL string held in a shared field, so the caller must assign strCta,
' strCdx or strPag before calling them. Calcular_Nota and Calcular_Pagos sum the same ticket in
' the views vwCdx, vwPag and vwCta and write the results to the summary labels. The ordering and
' property routines only change how the grids look. When the account list is empty, the detail
' views are filtered on a fixed literal hour and every label is reset to zero.
Imports System.Data.SqlClient

Partial Public Class frmPos_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    'Exhibe Informacion_______________________________________________________________
    Private Sub Exhibe_Nota()

        ' The detail grids and summary labels are filled only when the account list has rows;
        ' otherwise the Else branch resets them.
        If davCta.Count > 0 Then

            Try
                ' intPtr holds the ticket key that every later query in this method, Calcular_Nota
                ' and Calcular_Pagos filter on. If there is no current cell, the Catch leaves it
                ' as an empty string.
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
                ' A DBNull cell has no Trim member, so the late-bound call throws and the Catch
                ' gives an empty string rather than a null.
                strFolTxt = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("FolTxt").Value.Trim
            Catch ex As Exception
                strFolTxt = ""
            End Try
            ' The note file name is the trimmed folio text plus the extension, so a FolTxt of
            ' "A123 " gives "A123.pdf". An empty folio gives just ".pdf".
            strNota = strFolTxt + ".pdf"

            Try
                intPer = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Per").Value
            Catch ex As Exception
                ' Unlike the other numeric fields, Per falls back to 1 rather than 0.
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
                ' If Fec cannot be read, the current date is used, so the year folder below
                ' becomes the current year.
                datFec = Now()
            End Try
            StrAno = datFec.Year.ToString

            ' The notes folder is split by the four-digit year of Fec, giving Notas\<year>\.
            strPath = "C:\SybeDex\Pdv\Pdf\Notas\" + StrAno + "\"

            Try
                ' The gift-certificate fields read here feed the label rewrite on the payment rows
                ' further down.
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
            ' The item query leaves out voided lines (Vod 'V') and keeps only PLUs whose Mod is
            ' '0'. It uses intPtr, so intPtr must already be set.
            Exhibe_Cdx()
            Ordenar_ColumnasCdx()
            Try
                ' This scrolls to the last line. With an empty grid the index is -1, which throws,
                ' and the empty Catch ignores it.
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

            ' The payment query leaves out PLUs beginning with 9431. Calcular_Nota sums those rows
            ' separately as the discount, so they are not listed twice.
            Exhibe_Pag()

            'Para cuando sea tarjeta de certificado, coloca número de certificado completo en el ícono
            For intI = 0 To davPag.Count - 1
                Try
                    ' A missing or null aPlu becomes an empty string, which fails the "95" test
                    ' below.
                    strPluX = davPag(intI).Item("aPlu")
                Catch ex As Exception
                    strPluX = ""
                End Try

                Try
                    ' Payment PLUs beginning with "95" are shown as a masked certificate. For a
                    ' certificate "1234567890", the length is 10, so Mid starts at 7 and the label
                    ' becomes "Cer xxxx7890". With fewer than four characters, Max keeps the start
                    ' at 1 and the whole number shows.
                    If Mid(strPluX, 1, 2) = "95" Then
                        Try
                            strNomLX = "Cer xxxx" & Mid(mNumCert, Math.Max(1, Len(mNumCert.Trim) - 3))
                        Catch ex As Exception
                        End Try
                        ' This edits only the in-memory row bound to grdPag; nothing is written
                        ' back to the database.
                        davPag(intI).Item("aNom") = strNomLX
                        strNomCX = mNumCert
                    End If
                Catch ex As Exception
                End Try
            Next

            ' mdecTc takes aTca from the last row whose PLU is 91102. If no row matches, it keeps
            ' whatever value it held before.
            For intI = 0 To davPag.Count - 1
                If davPag(intI).Item("aPlu") = "91102" Then
                    mdecTc = davPag(intI).Item("aTca")
                End If
            Next

            Ordenar_ColumnasPag()
            Try
                grdPag.FirstDisplayedScrollingRowIndex = grdPag.RowCount - 1
            Catch ex As Exception
            End Try
            ' The grid properties are applied after the columns are ordered, on the freshly bound
            ' data source.
            Asignar_PrmGrdPag()

            'Calcular concentrado de pagos
            Calcular_Pagos()

            'Asigna el mismo título al Panel
            lblFolio.Text = strFolTxt

        Else
            Try
                ' The Catch covers the case where davCdx was never created, such as on the first
                ' load with no accounts.
                davCdx.RowFilter = "aHor = " + PreparaStr("xxxxxx")
            Catch ex As Exception
            End Try

            Try
                davPag.RowFilter = "aHor = " + PreparaStr("xx:xx")
            Catch ex As Exception
            End Try

            ' All summary labels are zeroed so that no totals from the previously selected account
            ' remain.
            lblSubTot.Text = Format(0, "#,##0.00").ToString
            lblDsc.Text = Format(0, "#,##0.00").ToString
            lblIva.Text = Format(0, "#,##0.00").ToString
            lblProp.Text = Format(0, "#,##0.00").ToString
            lblTot.Text = Format(0, "#,##0.00").ToString
            lblLin.Text = "0"
            lblCan.Text = Format(0, "##0").ToString
            lblPagos.Text = Format(0, "#,##0.00").ToString
            lblCambio.Text = Format(0, "#,##0.00").ToString
            lblPagado.Text = Format(0, "#,##0.00").ToString
        End If
    End Sub

    'Calcula los importe del resumen del pago
    Private Sub Calcular_Nota()
        'GENERALIZADAS EN EL PROCEDIMIENTO
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        ' All four sums share cnnBDSum. The connection is disposed at the end, so each call
        ' reassigns ConnectionString before opening it.
        cnnBDSum.Open()

        'OBTENER SUBTOTAL DE CADA VENTA
        strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aPtr = " + PreparaStr(intPtr) + " AND NOT aVod = " + PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' SUM over no matching rows returns DBNull, which cannot convert to Decimal. The Catch
            ' then sets the value to 0, and the same applies to every ExecuteScalar below.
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
        ' Discount payments (PLU 9431...) are summed and negated, so a stored 50 shows as -50 and
        ' lowers the total.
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
        ' The total is subtotal plus discount plus IVA plus tip. For example, 1000 + (-50) + 152 +
        ' 0 gives 1102.
        lblTot.Text = Format(decTot, "#,##0.00").ToString

        'Exhibir el total de líneas
        lblLin.Text = davCdx.Count.ToString

        'Exhibe la suma de la cuenta
        lblCan.Text = Format(intTem, "#,##0.00").ToString
        ' The quantity is summed over non-voided lines only. It is shown with "##0", so 12.0
        ' prints as "12".
        strSum = "SELECT SUM(aCan) FROM vwCdx WHERE aPtr = " + PreparaStr(intPtr) + " AND NOT aVod = " + PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intTem = cmdSum.ExecuteScalar()
        Catch ex As Exception
            intTem = 0
        End Try
        lblCan.Text = Format(intTem, "##0").ToString

        'LIBERAR RECURSOS__________________________________________________
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

    'Calcula los importes relacionados con la tabla de pag
    Private Sub Calcular_Pagos()
        'GENERALIZADAS AL PROCEDIMIENTO--------------------------------------------
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        ' The same open-query-dispose pattern as Calcular_Nota, on the shared cnnBDSum.
        cnnBDSum.Open()

        'OBTENER PAGOS DE CADA VENTA------------------------------------------
        strSum = "SELECT SUM(aCre) FROM vwCta WHERE aCon = " + PreparaStr(intPtr)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' vwCta is matched on aCon rather than aPtr, still using the same intPtr ticket key.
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

    'Rutina que sirve para exhibir el GRID de Ctas___________________________________________________
    Private Sub Exhibe_Ctas()
        ' strCta must be set by the caller before this runs. The grid keeps its rows after the
        ' DataSet is disposed because the DataView still references the filled table.
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")
            If Not dasCta Is Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("tabCta").DefaultView
                grdCta.DataSource = davCta
            End If
        Catch ex As Exception
            ' A failed load is reported in a message box. The Finally still closes and disposes
            ' the connection and adapter.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
        ' lblReg shows how many accounts were loaded; Exhibe_Nota's empty-list branch depends on
        ' this same count.
        lblReg.Text = davCta.Count.ToString
    End Sub

    'Rutina que sirve para exhibir el GRID de Cdx__________________________________________________________
    Private Sub Exhibe_Cdx()

        'Obtiene Y exhibe Orden
        Try
            ' strCdx is built by Exhibe_Nota just before this call; davCdx is replaced with a new
            ' view on every load.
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

    'Rutina que sirve para exhibir el GRID de Pag
    Private Sub Exhibe_Pag()
        Try
            ' strPag must already be set. davPag is rebound here and then edited in place by
            ' Exhibe_Nota's certificate loop.
            cnnBDPag.ConnectionString = modstrcnnBDPdv
            cnnBDPag.Open()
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

    'Asignar Propiedades del grid de CTAS
    Private Sub Asignar_PrmGrdCta()
        'Asigna los colores alternos
        Dim C As System.Windows.Forms.DataGridViewCellStyle
        ' The style is rebuilt on each call, so repeated calls replace the alternating color
        ' rather than adding to it.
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

    'Exhibe el encabezado de Ctas
    Private Sub Ordenar_ColumnasCta()
        'Declaración de la variable del control
        Dim Grd As System.Windows.Forms.DataGridView

        'A qué nombre del control va a redirigir
        Grd = grdCta

        'Abajo siguen definiciones de las columnas del grid
        With Grd

            'Primeras columnas
            .Columns("FolTxt").DisplayIndex = 0
            ' DisplayIndex only changes the on-screen order. Each named column must exist in the
            ' bound grid, or the indexer throws.
            .Columns("Cta").DisplayIndex = 1
            .Columns("Per").DisplayIndex = 2
            .Columns("Fec").DisplayIndex = 3
            .Columns("HorC").DisplayIndex = 4
            .Columns("VtaTot").DisplayIndex = 5
        End With

        'Se libera de la memoria la variable
        Grd = Nothing
    End Sub

    'Exhibe el encabezado del grid de Cdx
    Private Sub Ordenar_ColumnasCdx()
        'Declaración de la variable del control
        Dim Grd As System.Windows.Forms.DataGridView

        'A qué nombre del control va a redirigir
        Grd = grdCdx

        'Abajo siguen definiciones de las columnas del grid
        With Grd
            'Primeras columnas del grid
            .Columns("Can").DisplayIndex = 0
            ' These column names belong to grdCdx's designer columns, not to the query aliases
            ' such as aCan and aHor.
            .Columns("HorOrd").DisplayIndex = 1
            .Columns("NomPluL").DisplayIndex = 2
            .Columns("TotVta").DisplayIndex = 3
        End With

        'Se libera de la memoria la variable
        Grd = Nothing
    End Sub

    'Exhibe el encabezado del grid de Pag
    Private Sub Ordenar_ColumnasPag()
        'Declaración de la variable del control
        Dim Grd As System.Windows.Forms.DataGridView

        'A qué nombre del control va a redirigir
        Grd = grdPag

        'Abajo siguen definiciones de las columnas del grid
        With Grd
            'Primeras columnas del grid
            .Columns("Hora").DisplayIndex = 0
            ' The payment grid shows hour, PLU, name and amount first; any other columns keep
            ' their relative order after these.
            .Columns("PluPag").DisplayIndex = 1
            .Columns("Nom").DisplayIndex = 2
            .Columns("Imp").DisplayIndex = 3
        End With

        'Se libera de la memoria la variable
        Grd = Nothing
    End Sub

    'Asignar Propiedades del grid de Cdx
    Private Sub Asignar_PrmGrdCdx()
        'Asigna los colores alternos
        Dim C As System.Windows.Forms.DataGridViewCellStyle
        ' This has the same settings as Asignar_PrmGrdCta, applied to the item grid after each
        ' reload in Exhibe_Nota.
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
End Class
