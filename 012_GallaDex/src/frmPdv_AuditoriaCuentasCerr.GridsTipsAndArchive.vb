' Loads a point-of-sale account's lines and payments into grids, totals its payments, builds
' suggested-tip rows and archives a closed account. The Exhibe_* routines run the SQL text held in
' strCta, strCdx or strPag and bind each grid to the resulting table's DefaultView;
' Ordenar_Columnas* and Asignar_PrmGrd* must follow that binding because they act on the generated
' columns. intPtr is the account key shared by Calcular_Pagos and Borrar_Cuenta, and every write
' goes through Actualiza_datos with its SQL text in strDatos. Borrar_Cuenta copies the account
' into PdvCtaCer and confirms the copy, then deletes it from PdvCta, PdvCdx and PdvPag.
Option Explicit On
Imports System.Drawing.Color
Imports System.Drawing
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class frmPdv_AuditoriaCuentasCerr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs two scalar sums over the vwCta rows whose aCon equals intPtr on a connection of its
    ''' own. The payment count is taken from davPag, so Exhibe_Pag must already have loaded this
    ''' account's payments for the label to match.
    ''' </summary>
    Private Sub Calcular_Pagos()
        '''''''''''''''''''''''''''''''''
        '   acumular pagos
        '''''''''''''''''''''''''''''''''
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        'pagos
        strSum = "SELECT SUM(aCre) FROM vwCta WHERE aCon = " + PreparaStr(intPtr)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            ' When no rows match, SUM returns NULL and ExecuteScalar gives DBNull, which CDec
            ' cannot convert; the Catch turns that case into 0.
            decPagos = CDec(cmdSum.ExecuteScalar)
        Catch ex As Exception
            decPagos = 0
        End Try
        lblPagos.Text = Format(decPagos, "#,##0.00").ToString

        'cambio
        strSum = "SELECT SUM(aCam) FROM vwCta WHERE aCon = " + PreparaStr(intPtr)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            decCambio = CDec(cmdSum.ExecuteScalar)
        Catch ex As Exception
            decCambio = 0
        End Try
        decCambio = decCambio
        lblCambio.Text = Format(decCambio, "#,##0.00").ToString

        ' Paid is payments plus change, for example 350.00 + 50.00 shows "400.00"; the format adds
        ' a thousands separator, so 1234.5 shows "1,234.50".
        decPagado = decPagos + decCambio
        lblPagado.Text = Format(decPagado, "#,##0.00").ToString


        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Contar el numero de pagos
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        lblPag.Text = davPag.Count.ToString

        ' Each call assigns the ConnectionString again before Open.
        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

    ''' <summary>
    ''' Runs whatever query Exhibe_CtasCerradas last put in strCta and binds grdCta to the result.
    ''' On error it shows a message box and still goes on to set the count label from davCta.
    ''' </summary>
    Private Sub Exhibe_Ctas()


        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Consultar registros
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            'conecta con la base de datos
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            'llena dataset
            dasCta = New DataSet
            ' The table is filled under the name "tabCta", and both datCta and the view look it up
            ' by that name.
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")
            If Not dasCta Is Nothing Then


                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'exhibir registros en el grid
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'crear instancia a la vista
                davCta = New DataView
                ' The new DataView is replaced at once by the table's DefaultView, so grdCta,
                ' davCta and datCta all refer to the same table.
                davCta = dasCta.Tables("tabCta").DefaultView
                grdCta.DataSource = davCta

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block also runs after a successful load. The grid keeps its rows because
            ' davCta still holds the table.
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Contar el numero de registros en el grid
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        lblReg.Text = davCta.Count.ToString


    End Sub

    ''' <summary>
    ''' Follows the same pattern as Exhibe_Ctas, using the query in strCdx and the grid grdCdx, but
    ''' sets no count label.
    ''' </summary>
    Private Sub Exhibe_Cdx()
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Consultar registros
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            'conecta con la base de datos
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            'llena dataset
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then


                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'exhibir registros en el grid
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'crear instancia a la vista
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern with strPag and grdPag; the davPag it leaves behind is what
    ''' Calcular_Pagos counts.
    ''' </summary>
    Private Sub Exhibe_Pag()
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Consultar registros
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            'conecta con la base de datos
            cnnBDPag.ConnectionString = modstrcnnBDPdv
            cnnBDPag.Open()
            dapPag.SelectCommand = New SqlClient.SqlCommand(strPag, cnnBDPag)
            'llena dataset
            dasPag = New DataSet
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            If Not dasPag Is Nothing Then


                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'exhibir registros en el grid
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'crear instancia a la vista
                davPag = New DataView
                davPag = dasPag.Tables("tabPag").DefaultView
                grdPag.DataSource = davPag

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPag.Dispose()
            dasPag.Dispose()
            cnnBDPag.Close()
            cnnBDPag.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Gives grdCta its look and locks it: alternating WhiteSmoke rows, whole-row selection, no row
    ''' headers, fixed column and row sizes, and no blank new-row line at the end. Asignar_PrmGrdCdx
    ''' and Asignar_PrmGrdPag apply the same settings to their grids.
    ''' </summary>
    Private Sub Asignar_PrmGrdCta()
        '********************************************************************
        'Propiedad: Parametros del GdSec para mostrar los registros
        '********************************************************************


        'Propiedad: Color de fondo de las renglones alternados
        Dim alt As New DataGridViewCellStyle()
        alt.BackColor = Color.WhiteSmoke
        Me.grdCta.AlternatingRowsDefaultCellStyle = alt
        'Propiedad: Modo de seleccion de los renglones
        Me.grdCta.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        'Propiedad: Esconde la primera columna del GrdSec
        Me.grdCta.RowHeadersVisible = False
        'Propiedad: Exhibe los nombres de las columnas
        Me.grdCta.ColumnHeadersVisible = True
        ' A 3D frame around the grid plus single left and right borders on each cell.
        Me.grdCta.BorderStyle = BorderStyle.Fixed3D
        Me.grdCta.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        Me.grdCta.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        'Propiedad: No se puede modificar el tamaño de las columnas
        Me.grdCta.AllowUserToResizeColumns = False
        'Propiedad: No se puede modificar el tamaño de los renglones
        Me.grdCta.AllowUserToResizeRows = False
        'Propiedad: para impedir que se agreguen renglones al final del Grid
        Me.grdCta.AllowUserToAddRows = False

    End Sub

    ''' <summary>
    ''' DisplayIndex changes only where a column appears on screen. The names come from the columns
    ''' of the query result. If a name is absent, Columns(...) returns Nothing and the assignment
    ''' throws, so this must run after Exhibe_Ctas has bound the data.
    ''' </summary>
    Private Sub Ordenar_ColumnasCta()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'ordenar columnas
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


        With grdCta
            .Columns("FolTxt").DisplayIndex = 0
            .Columns("Cta").DisplayIndex = 1
            .Columns("Per").DisplayIndex = 2
            .Columns("Fec").DisplayIndex = 3
            .Columns("HorC").DisplayIndex = 4
            .Columns("VtaTot").DisplayIndex = 5
        End With


    End Sub

    ''' <summary>
    ''' Same rule as Ordenar_ColumnasCta: grdCdx must already be bound, and its result set must
    ''' include Can, HorOrd, NomPluL and TotVta.
    ''' </summary>
    Private Sub Ordenar_ColumnasCdx()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'ordenar columnas
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        With grdCdx
            .Columns("Can").DisplayIndex = 0
            .Columns("HorOrd").DisplayIndex = 1
            .Columns("NomPluL").DisplayIndex = 2
            .Columns("TotVta").DisplayIndex = 3
        End With
    End Sub

    ''' <summary>
    ''' grdPag must already be bound, and its result set must include Hora, PluPag, Nom and Imp.
    ''' </summary>
    Private Sub Ordenar_ColumnasPag()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'ordenar columnas
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        With grdPag
            .Columns("Hora").DisplayIndex = 0
            .Columns("PluPag").DisplayIndex = 1
            .Columns("Nom").DisplayIndex = 2
            .Columns("Imp").DisplayIndex = 3
        End With
    End Sub

    ''' <summary>
    ''' Same settings as Asignar_PrmGrdCta, applied to grdCdx.
    ''' </summary>
    Private Sub Asignar_PrmGrdCdx()
        '********************************************************************
        'Propiedad: Parametros del GdSec para mostrar los registros
        '********************************************************************


        'Propiedad: Color de fondo de las renglones alternados
        Dim alt As New DataGridViewCellStyle()
        alt.BackColor = Color.WhiteSmoke
        Me.grdCdx.AlternatingRowsDefaultCellStyle = alt
        'Propiedad: Modo de seleccion de los renglones
        Me.grdCdx.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        'Propiedad: Esconde la primera columna del GrdSec
        Me.grdCdx.RowHeadersVisible = False
        'Propiedad: Exhibe los nombres de las columnas
        Me.grdCdx.ColumnHeadersVisible = True
        Me.grdCdx.BorderStyle = BorderStyle.Fixed3D
        Me.grdCdx.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        Me.grdCdx.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        'Propiedad: No se puede modificar el tamaño de las columnas
        Me.grdCdx.AllowUserToResizeColumns = False
        'Propiedad: No se puede modificar el tamaño de los renglones
        Me.grdCdx.AllowUserToResizeRows = False
        'Propiedad: para impedir que se agreguen renglones al final del Grid
        Me.grdCdx.AllowUserToAddRows = False

    End Sub

    ''' <summary>
    ''' Same settings as Asignar_PrmGrdCta, applied to grdPag.
    ''' </summary>
    Private Sub Asignar_PrmGrdPag()
        '********************************************************************
        'Propiedad: Parametros del GdSec para mostrar los registros
        '********************************************************************


        'Propiedad: Color de fondo de las renglones alternados
        Dim alt As New DataGridViewCellStyle()
        alt.BackColor = Color.WhiteSmoke
        Me.grdPag.AlternatingRowsDefaultCellStyle = alt
        'Propiedad: Modo de seleccion de los renglones
        Me.grdPag.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        'Propiedad: Esconde la primera columna del GrdSec
        Me.grdPag.RowHeadersVisible = False
        'Propiedad: Exhibe los nombres de las columnas
        Me.grdPag.ColumnHeadersVisible = True
        Me.grdPag.BorderStyle = BorderStyle.Fixed3D
        Me.grdPag.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        Me.grdPag.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        'Propiedad: No se puede modificar el tamaño de las columnas
        Me.grdPag.AllowUserToResizeColumns = False
        'Propiedad: No se puede modificar el tamaño de los renglones
        Me.grdPag.AllowUserToResizeRows = False
        'Propiedad: para impedir que se agreguen renglones al final del Grid
        Me.grdPag.AllowUserToAddRows = False

    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal for the string-built queries. Numbers arrive already
    ''' converted to text, so intPtr = 25 becomes '25'. Callers pass DataRowView cells directly, so
    ''' a DBNull cell fails at that conversion before this code runs.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   si valor vacio = NULL
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        If strValor.Trim = "" Then
            ' A value that is empty or only spaces becomes an unquoted NULL, so "   " stores SQL
            ' NULL rather than an empty string.
            Return "NULL"
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   El dato es string
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        'apostrofes duplicados
        strValor = Replace(strValor, "'", "''")

        ' After the apostrophes are doubled the value is trimmed and quoted, so " ab'c " becomes
        ' 'ab''c'.
        Return "'" + strValor.Trim + "'"

    End Function

    ''' <summary>
    ''' Draws one image centred over every page of sourceFile and writes the result to outputFile.
    ''' It uses only its arguments, none of the form's state, and passes any failure to the caller
    ''' after closing what it opened.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, ByVal outputFile As String, ByVal watermarkImage As String)

        Dim reader As iTextSharp.text.pdf.PdfReader = Nothing
        Dim imageToAdd As iTextSharp.text.Image = Nothing
        Dim stamper As iTextSharp.text.pdf.PdfStamper = Nothing
        Dim content As iTextSharp.text.pdf.PdfContentByte = Nothing
        Dim pageRectangle As iTextSharp.text.Rectangle = Nothing
        Dim outputStream As FileStream = Nothing

        Dim totalPagesInPdf As Integer = 0
        Dim positionX As Single = 0.0F
        Dim positionY As Single = 0.0F


        Try

            reader = New PdfReader(sourceFile)
            ' The size of page 1, with rotation taken into account, is used to centre the image on
            ' every page.
            pageRectangle = reader.GetPageSizeWithRotation(1)

            ' FileMode.Create replaces any existing file at outputFile.
            outputStream = New FileStream(outputFile, FileMode.Create)
            stamper = New PdfStamper(reader, outputStream)

            imageToAdd = iTextSharp.text.Image.GetInstance(watermarkImage)

            ' An oversized image is shrunk with its aspect ratio kept. For a 612x792 page and a
            ' 1224x600 image the factor is 0.5, giving 612x300 at x = 0, y = 246. A 200x100 image
            ' is left as is and placed at x = 206, y = 346.
            If imageToAdd.Width > pageRectangle.Width OrElse _
               imageToAdd.Height > pageRectangle.Height Then
                imageToAdd.ScaleToFit(pageRectangle.Width, _
                  pageRectangle.Height)
                positionX = (pageRectangle.Width - imageToAdd.ScaledWidth) / 2
                positionY = (pageRectangle.Height - imageToAdd.ScaledHeight) / 2
            Else
                positionX = (pageRectangle.Width - imageToAdd.Width) / 2
                positionY = (pageRectangle.Height - imageToAdd.Height) / 2
            End If

            ' The same positioned image object is added to each page.
            imageToAdd.SetAbsolutePosition(positionX, positionY)

            totalPagesInPdf = reader.NumberOfPages

            For i As Integer = 1 To totalPagesInPdf
                ' iTextSharp numbers pages from 1. Over-content is drawn above the existing page
                ' content, so an opaque image hides whatever lies beneath it.
                content = stamper.GetOverContent(i)
                content.AddImage(imageToAdd)
            Next

            ' Closing the stamper writes the output file and closes outputStream with it.
            stamper.Close()
            reader.Close()

        Catch ex As Exception
            ' Errors while closing the stamper are swallowed, so the exception passed on is the
            ' one that stopped the stamping.
            If stamper IsNot Nothing Then
                Try
                    stamper.Close()
                Catch
                End Try
            End If
            If reader IsNot Nothing Then reader.Close()
            If outputStream IsNot Nothing Then outputStream.Close()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Shows frmPdv_Mensaje as a modal dialog with the wait cursor set, then disposes it and
    ''' restores the default cursor.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frmMsg As New frmPdv_Mensaje
        frmMsg.ShowDialog()
        frmMsg.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads five two-character percentages from positions 13, 15, 17, 19 and 21 of mVecPdv.
    ''' Character 35 of mVecPos picks the base: "1" uses decTotDeb, any other value uses decSubTot.
    ''' Each percentage that yields a positive amount becomes a row in davProSug, so
    ''' Leer_PropSugerida must run first or every AddNew fails into a message box.
    ''' </summary>
    Private Sub Asignar_PropinaSugerida()
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'porcentajes de propina sugerida
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' Mid returns "" when the string is too short, and CInt("") throws, so a missing or
            ' non-numeric slot counts as 0 percent.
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

        If Mid(mVecPos, 35, 1) = "1" Then
            decTem = decTotDeb
        Else
            decTem = decSubTot
        End If

        ' intI is a field and not a local, and Asignar_DscSinIva reuses it as its own loop
        ' counter.
        For intI = 1 To 5
            Select Case intI
                Case 1
                    ' With 10 percent and a base of 850.00, the tip is 10 / 100 * 850 = 85 and
                    ' strTot is "85.00". The "##0.00" format has no thousands separator.
                    decProSug = intPs1 / 100 * decTem
                    ' The label repeats the raw two characters, so "05" shows as "05%" even though
                    ' the amount uses 5.
                    strDes = Mid(mVecPdv, 13, 2) + "%  " + mPs1
                    strTot = Format(decProSug, "##0.00").ToString
                Case 2
                    decProSug = intPs2 / 100 * decTem
                    strDes = Mid(mVecPdv, 15, 2) + "%  " + mPs2
                    strTot = Format(decProSug, "##0.00").ToString
                Case 3
                    decProSug = intPs3 / 100 * decTem
                    strDes = Mid(mVecPdv, 17, 2) + "%  " + mPs3
                    strTot = Format(decProSug, "##0.00").ToString
                Case 4
                    decProSug = intPs4 / 100 * decTem
                    strDes = Mid(mVecPdv, 19, 2) + "%  " + mPs4
                    strTot = Format(decProSug, "##0.00").ToString
                Case 5
                    decProSug = intPs5 / 100 * decTem
                    strDes = Mid(mVecPdv, 21, 2) + "%  " + mPs5
                    strTot = Format(decProSug, "##0.00").ToString
            End Select
            ' A slot is skipped when its percentage is 0, when it failed to parse, or when the
            ' base is zero or negative.
            If decProSug > 0 Then
                Asignar_PropSug()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills davProSug from vwProSug filtered on aDes = 'xxx'. Asignar_PropSug relies on this view
    ''' to have the aDes and aTot columns it writes new rows into.
    ''' </summary>
    Private Sub Leer_PropSugerida()
        Try
            ' Clearing first stops repeated calls from piling rows onto the previous result, since
            ' Fill appends. The dataset is kept alive because davProSug reads from it.
            dasProSug.Clear()
            'conecta con la base de datos
            cnnBDProSug.ConnectionString = modstrcnnBDPdv
            cnnBDProSug.Open()
            strProSug = "SELECT * FROM vwProSug WHERE aDes = " + PreparaStr("xxx")
            dapProSug.SelectCommand = New SqlClient.SqlCommand(strProSug, cnnBDProSug)
            'llena dataset
            dapProSug.Fill(dasProSug, "tabProSug")
            'crear instancia a la vista
            davProSug = New DataView
            ' As in Exhibe_Ctas, the view is the table's DefaultView, so rows added through it go
            ' into dasProSug.
            davProSug = dasProSug.Tables("tabProSug").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapProSug.Dispose()
            cnnBDProSug.Close()
            cnnBDProSug.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row to the in-memory suggested-tip table using strDes and strTot as set by
    ''' Asignar_PropinaSugerida. No database write happens here.
    ''' </summary>
    Private Sub Asignar_PropSug()
        Try
            Dim drvProSug As DataRowView = davProSug.AddNew
            drvProSug.BeginEdit()
            drvProSug("aDes") = strDes
            drvProSug("aTot") = strTot
            ' EndEdit commits the new row into the table; without it the AddNew row would stay
            ' pending.
            drvProSug.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Goes through the rows Exhibir_NotaDsc loaded. For each row whose aPlu starts with "94" it
    ''' sets aImp to decTotDscCalc and aExt to its negative, for example 120 and -120. The change is
    ''' made in memory only.
    ''' </summary>
    Private Sub Asignar_DscSinIva()
        For intI = 0 To davDsc.Count - 1
            Try
                strPluX = CStr(davDsc(intI)("aPlu"))
            Catch ex As Exception
                strPluX = ""
            End Try
            ' A DBNull aPlu fails in CStr and becomes "", and a one-character value cannot equal
            ' "94", so both are skipped.
            If strPluX <> "" AndAlso Mid(strPluX, 1, 2) = "94" Then
                davDsc(intI)("aImp") = decTotDscCalc
                davDsc(intI)("aExt") = -1 * decTotDscCalc
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads the query in strDsc into dasDsc and exposes it as davDsc, which Asignar_DscSinIva then
    ''' edits.
    ''' </summary>
    Private Sub Exhibir_NotaDsc()
        Try
            dasDsc.Clear()
            'conecta con la base de datos
            cnnBDDsc.ConnectionString = modstrcnnBDPdv
            cnnBDDsc.Open()
            dapDsc.SelectCommand = New SqlClient.SqlCommand(strDsc, cnnBDDsc)
            'llena dataset
            dapDsc.Fill(dasDsc, "tabDsc")
            'crear instancia a la vista
            davDsc = New DataView
            davDsc = dasDsc.Tables("tabDsc").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapDsc.Dispose()
            cnnBDDsc.Close()
            cnnBDDsc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' mOpc chooses the account query. With 2, rows with aStaAbi '0' are titled as open accounts
    ''' and GroupBox3 and lblFolio are hidden. With 3, rows with aStaAbi '1' are titled as closed.
    ''' Any other value keeps the previous strCta and title.
    ''' </summary>
    Private Sub Exhibe_CtasCerradas()
        Select Case mOpc
            Case 2
                ' PreparaStr("0") yields the quoted literal '0', so aStaAbi is compared as text.
                strCta = "SELECT * FROM vwCta WHERE aStaAbi = " + PreparaStr("0") + " ORDER BY aFol"
                GroupBox3.Visible = False
                lblFolio.Visible = False
                lblTit.Text = "CUENTAS  ABIERTAS"
            Case 3
                ' Five aFolTxt markers are left out of the closed list; both queries sort by aFol.
                strCta = "SELECT * FROM vwCta WHERE aStaAbi = " + PreparaStr("1") + _
                    "  AND NOT (aFolTxt = " + PreparaStr("EntEfe") + _
                    "  OR aFolTxt = " + PreparaStr("SalEfe") + _
                    "  OR aFolTxt = " + PreparaStr("Cancel") + _
                    "  OR aFolTxt = " + PreparaStr("Certif") + _
                    "  OR aFolTxt = " + PreparaStr("Certific") + _
                    ") ORDER BY aFol"
                lblTit.Text = "CUENTAS  CERRADAS"
        End Select

        ' The order matters: binding creates the columns that Ordenar_ColumnasCta positions.
        Exhibe_Ctas()
        Ordenar_ColumnasCta()
        Try
            ' Scrolls to the last row. On an empty grid RowCount - 1 is -1, the setter throws, and
            ' the empty Catch leaves the grid where it was. The row count here is taken before
            ' Asignar_PrmGrdCta turns off the new-row line.
            grdCta.FirstDisplayedScrollingRowIndex = grdCta.RowCount - 1
        Catch ex As Exception
        End Try
        Asignar_PrmGrdCta()
        Exhibe_Nota()
    End Sub

    ''' <summary>
    ''' Copies the account identified by intPtr into the archive and then deletes it from the live
    ''' tables. cnnBDCta is opened here because Grabar_Cta and the delete commands are both built on
    ''' it. Any exception stops the remaining steps, shows a message, and the connection is closed
    ''' in Finally.
    ''' </summary>
    Private Sub Borrar_Cuenta()
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()

        Try
            ' Grabar_Cta rethrows its errors, so a failure while building or sending the INSERT
            ' ends up in this Catch before any delete.
            Grabar_Cta()
            ' A failed INSERT is only reported by Actualiza_datos, so the archived row is looked
            ' for: without it nothing is copied or deleted.
            intPtrNvo = 0
            Leer_Ptr()
            If intPtrNvo = 0 Then Throw New InvalidOperationException("No se encontró la cuenta en la tabla de cierres: " & strFolTxt)
            ' These calls run while the PdvCta, PdvCdx and PdvPag rows for intPtr still exist,
            ' because the deletes only come after them.
            Registrar_Cardex()
            Registar_Pago()

            ' The account row goes first, then its PdvCdx lines, then its PdvPag payments. Each
            ' statement reaches Actualiza_datos through strDatos, and T-SQL accepts DELETE without
            ' FROM.
            strCta = "DELETE PdvCta WHERE PdvCta_Con = " + PreparaStr(intPtr)
            dapCta.DeleteCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()

            strCta = "DELETE PdvCdx WHERE PdvCdx_Ptr = " + PreparaStr(intPtr)
            dapCta.DeleteCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()

            strCta = "DELETE PdvPag WHERE PdvPag_Ptr = " + PreparaStr(intPtr)
            dapCta.DeleteCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs Exhibe_Cta2 and Verificar_Cta, then inserts the first row of davCta2 into PdvCtaCer. If
    ''' davCta2 has no rows, davCta2(0) throws and the error is rethrown to the caller.
    ''' </summary>
    Private Sub Grabar_Cta()
        Exhibe_Cta2()
        Verificar_Cta()
        Try
            ' The statement has no column list, so its 43 values are matched to PdvCtaCer's
            ' columns by position: column 1, then strFechaG in place of column 2, then columns 3
            ' to 43. Column 0 is not copied. Reordering either side shifts every value that
            ' follows.
            strCta = "INSERT INTO PdvCtaCer VALUES (" + _
                PreparaStr(davCta2(0)(1)) + "," + _
                PreparaStr(strFechaG) + "," + _
                PreparaStr(davCta2(0)(3)) + "," + _
                PreparaStr(davCta2(0)(4)) + "," + _
                PreparaStr(davCta2(0)(5)) + "," + _
                PreparaStr(davCta2(0)(6)) + "," + _
                PreparaStr(davCta2(0)(7)) + "," + _
                PreparaStr(davCta2(0)(8)) + "," + _
                PreparaStr(davCta2(0)(9)) + "," + _
                PreparaStr(davCta2(0)(10)) + "," + _
                PreparaStr(davCta2(0)(11)) + "," + _
                PreparaStr(davCta2(0)(12)) + "," + _
                PreparaStr(davCta2(0)(13)) + "," + _
                PreparaStr(davCta2(0)(14)) + "," + _
                PreparaStr(davCta2(0)(15)) + "," + _
                PreparaStr(davCta2(0)(16)) + "," + _
                PreparaStr(davCta2(0)(17)) + "," + _
                PreparaStr(davCta2(0)(18)) + "," + _
                PreparaStr(davCta2(0)(19)) + "," + _
                PreparaStr(davCta2(0)(20)) + "," + _
                PreparaStr(davCta2(0)(21)) + "," + _
                PreparaStr(davCta2(0)(22)) + "," + _
                PreparaStr(davCta2(0)(23)) + "," + _
                PreparaStr(davCta2(0)(24)) + "," + _
                PreparaStr(davCta2(0)(25)) + "," + _
                PreparaStr(davCta2(0)(26)) + "," + _
                PreparaStr(davCta2(0)(27)) + "," + _
                PreparaStr(davCta2(0)(28)) + "," + _
                PreparaStr(davCta2(0)(29)) + "," + _
                PreparaStr(davCta2(0)(30)) + "," + _
                PreparaStr(davCta2(0)(31)) + "," + _
                PreparaStr(davCta2(0)(32)) + "," + _
                PreparaStr(davCta2(0)(33)) + "," + _
                PreparaStr(davCta2(0)(34)) + "," + _
                PreparaStr(davCta2(0)(35)) + "," + _
                PreparaStr(davCta2(0)(36)) + "," + _
                PreparaStr(davCta2(0)(37)) + "," + _
                PreparaStr(davCta2(0)(38)) + "," + _
                PreparaStr(davCta2(0)(39)) + "," + _
                PreparaStr(davCta2(0)(40)) + "," + _
                PreparaStr(davCta2(0)(41)) + "," + _
                PreparaStr(davCta2(0)(42)) + "," + _
                PreparaStr(davCta2(0)(43)) + ")"
            ' The command is built on cnnBDCta, so Borrar_Cuenta must have opened that connection
            ' first.
            dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace and passes the error to
            ' Borrar_Cuenta, which then skips all the deletes.
            Throw
        End Try
    End Sub

End Class
