' Lists closed accounts and, when one is clicked, loads its detail lines and payments and works
' out its totals. On load the form fills the account list, rescales itself and its three grids
' when mRes is 1, and sets the logo and icon. Clicking grdCta runs Exhibe_Nota, which copies the
' selected row into shared fields, builds the strCdx and strPag queries from that row's Con value,
' and refreshes both detail grids. It then calls Calcular_Nota and Calcular_Pagos. Calcular_Nota
' reuses cnnBDSum and cmdSum for one scalar sum per label, opening and closing the connection
' within the call.
Imports System.Data.SqlClient

Partial Public Class frmPdv_AuditoriaCuentasCerr
    Inherits System.Windows.Forms.Form

    Private Sub frmPdv_AuditoriaCuentasCerr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' strPF ends up as the Program Files folder, or the x86 one when the process architecture
        ' is AMD64.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then strPF = Environment.GetEnvironmentVariable("programfiles(x86)") Else strPF = Environment.GetEnvironmentVariable("programfiles")

        Exhibe_CtasCerradas()

        ' Scaling to mWidht and mHeight happens only when mRes is 1; otherwise the designer sizes
        ' are kept.
        If mRes = 1 Then

            Dim ObjResizeForm As New claseResizeForm

            ' * Redimensionar todo el formulario
            ObjResizeForm.ResizeForm(Me, mWidht, mHeight)
            '* Redimensionar las propiedades del grdView ligada a este formulario
            ' 1.- mGrdView > Variable de la clase claseArbol que asignar la dirección o apuntador al grdView que se esta trabajando en tiempo real!
            '-----------------------------------------------------------------------------------------------------------

            mGrdView = grdCta
            ' Each grid is passed through the shared mGrdView in turn, so after this block it
            ' refers to grdPag.
            ObjResizeForm.ResizeGridView(mGrdView)

            mGrdView = grdCdx
            ObjResizeForm.ResizeGridView(mGrdView)

            mGrdView = grdPag
            ObjResizeForm.ResizeGridView(mGrdView)

            Me.CenterToScreen()

        End If

        Dim x As New claseLogoSierra
        x.clase_ExhibeLogo()
        ' Errors while assigning the logo or the icon are swallowed, so the form still opens and
        ' keeps its default image and icon.
        Try
            PicLogo.Image = x.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = x.clase_icon
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Close()
    End Sub

    Private Sub grdCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCta.Click
        Exhibe_Nota()
    End Sub

    Private Sub Exhibe_Nota()

        ' With an empty account view there is no current row to read, so the detail grids and
        ' totals keep their previous contents.
        If davCta.Count = 0 Then Exit Sub

        Try
            ' Each cell is read in its own Try, so an empty or unconvertible cell gets its
            ' fallback without stopping the others. intPtr, taken from the Con column, is the key
            ' that every later query filters on.
            intPtr = CInt(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Con").Value)
        Catch ex As Exception
            intPtr = 0
        End Try
        Try
            mstrFolio = CStr(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Fol").Value)
        Catch ex As Exception
            mstrFolio = ""
        End Try
        Try
            ' A folio that is not numeric, including the empty fallback, leaves intFolio at 0.
            intFolio = CInt(mstrFolio)
        Catch ex As Exception
            intFolio = 0
        End Try
        Try
            strFolTxt = CStr(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("FolTxt").Value.Trim)
        Catch ex As Exception
            strFolTxt = ""
        End Try
        Try
            intPer = CInt(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Per").Value)
        Catch ex As Exception
            intPer = 1 'traspaso de cuenta abierta
        End Try
        Try
            strPos = CStr(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Pos").Value.Trim)
        Catch ex As Exception
            strPos = ""
        End Try
        Try
            strLoc = CStr(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Loc").Value.Trim)
        Catch ex As Exception
            strLoc = ""
        End Try
        Try
            strHor = CStr(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Hor").Value.Trim)
        Catch ex As Exception
            strHor = ""
        End Try
        Try
            strAbr = CStr(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Abr").Value.Trim)
        Catch ex As Exception
            strAbr = ""
        End Try
        Try
            strCaj = CStr(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Caj").Value.Trim)
        Catch ex As Exception
            strCaj = ""
        End Try

        Try
            strNumCta = CStr(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Cta").Value.Trim)
        Catch ex As Exception
            strNumCta = ""
        End Try
        Try
            decImp = CDec(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("VtaTot").Value)
        Catch ex As Exception
            decImp = 0
        End Try
        Try
            datFec = CDate(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Fec").Value)
        Catch ex As Exception
            datFec = Now
        End Try

        ' Detail lines of the account: rows whose Vod is V are excluded, and only products whose
        ' PdvPlu_Mod is "0" pass the join filter.
        strCdx = "SELECT PdvCdx.PdvCdx_Can AS aCan, PdvCdx.PdvCdx_Hor AS aHor, PdvCdx.PdvCdx_NomL AS aNomL, " & _
                        "PdvCdx.PdvCdx_Sub AS aSub, PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_Ptr AS aPtr, PdvCdx.PdvCdx_Plu AS aPlu, PdvPlu.PdvPlu_Mod AS aMod " & _
                 "FROM   PdvCdx INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
                 "WHERE NOT PdvCdx.PdvCdx_Vod = " & PreparaStr("V") & " AND PdvPlu.PdvPlu_Mod = " & PreparaStr("0") & " AND PdvCdx.PdvCdx_Ptr = " & PreparaStr(CStr(intPtr))
        Exhibe_Cdx()
        Ordenar_ColumnasCdx()
        ' Scrolls to the last line; with no rows the index is -1, and the resulting exception is
        ' ignored.
        Try
            grdCdx.FirstDisplayedScrollingRowIndex = (grdCdx.RowCount - 1)
        Catch ex As Exception
        End Try
        Asignar_PrmGrdCdx() 'asigna características a la columna reloj

        Calcular_Nota()

        ' Payments of the account, leaving out those whose Plu starts with 9431. Calcular_Nota
        ' sums those rows separately into decDsc.
        strPag = "SELECT PdvPag_Con AS aPtrPag, PdvPag_Hor AS aHor, PdvPag_NomL AS aNom, PdvPag_Imp AS aImp, PdvPag_Pro AS aPro, PdvPag_Tca AS aTca, PdvPag_Ptr AS aPtr, PdvPag_Plu AS aPlu " & _
                 "FROM   PdvPag " & _
                 "WHERE  NOT SUBSTRING(PdvPag_Plu,1,4) = " & PreparaStr("9431") & " AND   PdvPag_Ptr = " & PreparaStr(CStr(intPtr))

        Exhibe_Pag()
        Ordenar_ColumnasPag()
        Try
            grdPag.FirstDisplayedScrollingRowIndex = (grdPag.RowCount - 1)
        Catch ex As Exception
        End Try
        Asignar_PrmGrdPag() 'asigna características a la columna reloj

        Calcular_Pagos()

        lblFolio.Text = strFolTxt

    End Sub

    Private Sub Calcular_Nota()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        strSum = "SELECT SUM(aSub)" & _
                 " FROM vwCdx" & _
                 " WHERE aPtr = " & PreparaStr(CStr(intPtr)) & " AND NOT aVod = 'V'"

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' SUM over no matching rows returns NULL, which fails the conversion and falls into
            ' the Catch, so an account without lines shows 0.00.
            decSub = cmdSum.ExecuteScalar
        Catch ex As Exception
            decSub = 0
        End Try
        lblSubTot.Text = Format(decSub, "#,##0.00").ToString

        strSum = "SELECT SUM(aImp)" & _
                 " FROM vwPag" & _
                 " WHERE aPtr = " & PreparaStr(CStr(intPtr)) & " AND SUBSTRING(aPlu,1,4) = " & PreparaStr("9431")

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decDsc = cmdSum.ExecuteScalar
        Catch ex As Exception
            decDsc = 0
        End Try
        ' The sum is negated so that it reduces the total. For example, subtotal 100, 9431 rows
        ' worth 10, IVA 16 and Pro 5 give -10 here and a total of 100 - 10 + 16 + 5 = 111.
        decDsc = -1 * decDsc
        lblDsc.Text = Format(decDsc, "#,##0.00").ToString

        strSum = "SELECT SUM(aIva)" & _
                 " FROM vwCdx" & _
                 " WHERE aPtr = " & PreparaStr(CStr(intPtr)) & " AND NOT aVod = 'V'"

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decIva = cmdSum.ExecuteScalar
        Catch ex As Exception
            decIva = 0
        End Try
        lblIva.Text = Format(decIva, "#,##0.00").ToString

        strSum = "SELECT SUM(aPro)" & _
           " FROM vwPag" & _
           " WHERE aPtr = " & PreparaStr(CStr(intPtr))

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decPro = cmdSum.ExecuteScalar
        Catch ex As Exception
            decPro = 0
        End Try
        lblProp.Text = Format(decPro, "#,##0.00").ToString

        decTot = decSub + decDsc + decIva + decPro
        lblTot.Text = Format(decTot, "#,##0.00").ToString

        ' The line count comes from davCdx rather than from a SQL sum, so it follows whatever the
        ' view currently holds.
        lblLin.Text = davCdx.Count.ToString

        lblCan.Text = Format(intTem, "#,##0.00").ToString

        strSum = "SELECT SUM(aCan)" & _
                 " FROM vwCdx" & _
                 " WHERE aPtr = " & PreparaStr(CStr(intPtr)) & " AND NOT aVod = 'V'"

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intTem = cmdSum.ExecuteScalar
        Catch ex As Exception
            intTem = 0
        End Try
        ' The quantity is shown without decimals, using the sum just read into intTem.
        lblCan.Text = Format(intTem, "##0").ToString

        ' ConnectionString is assigned again at the start of every call before Open, so each click
        ' works on a freshly configured connection.
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

End Class
