' Shows the open, non-voided lines of the current account and round grouped by note, totals them,
' and lets the user pick one note or a print/charge mode, handing the choice back through
' module-level variables such as mNumNota, mBtnImpTod, mBolStaNR and mbolCobNotSep before closing.
' Load fills the grid through Exhibe_Grid, sums it, then shows or hides buttons from mBolStaImp
' and single-character flags in mVecPos and mVecEmp. When enabled, button captions, colours,
' images and fonts come from vwBas rows with aTab 7, with colour names resolved through the hidden
' cmbWebColor list. Each query opens its own connection and closes and disposes it in Finally.
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging

Public Class frmNotas

    Dim cnnBDPdv As New SqlClient.SqlConnection
    Dim cnnBDBas7 As New SqlClient.SqlConnection
    Dim dapBas7 As New SqlClient.SqlDataAdapter 'Adaptador
    Dim dasBas7 As New DataSet 'presenta los datos 
    Dim darBas7 As SqlClient.SqlDataReader 'Recupera data
    Dim cmdBas7 As New SqlClient.SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable

    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim dasCdx As New DataSet
    Dim darCdx As SqlClient.SqlDataReader
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim strCdx As String

    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim dapDatos As New SqlClient.SqlDataAdapter

    Dim intI As Integer
    Dim intPtr As Integer
    Dim decTotCta As Decimal
    Dim decTot As Decimal 'piezas del renglon
    Dim strStaEnv As String
    ''' <summary>
    ''' Slots 1 to 5 hold the form's buttons (see Cargar_OtrosBotones); slot 0 is never filled.
    ''' </summary>
    Dim intB7(5) As Button
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer

    Dim intBtn As Integer 'etq
    Dim intExhTxt As Integer 'etq
    Dim intLet As Integer 'etq
    Dim strTxt As String 'etq
    Dim strAdj As String 'etq
    Dim strImgX As String
    Dim strColor As System.Drawing.Color

    Private Sub frmNotas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mediaImpEnUna As Boolean = True

        ' mediaImpEnUna is always True, so the second branch is the True case of mBolStaImp.
        Select Case mBolStaImp
            Case False 'Deshabilitado
                BackColor = Color.Red
                btnImpTod.Visible = False
                btnImpUna.Visible = False
                btnImpEnUna.Visible = False
                btnCobUnaNota.Visible = True
                lblCobrar.Visible = True
                lblCobrar.Text = "CAMBIO  " & Format(mdecCamMn, "#,##0.00").ToString
            Case mediaImpEnUna 'Solo Imp en una nota: Solo para operadores
                BackColor = Color.LightYellow
                lblCobrar.Visible = False
                btnCobUnaNota.Visible = False
                btnImpEnUna.Visible = True
                btnImpTod.Visible = True
                btnImpUna.Visible = True
        End Select

        ' The grid must be filled before the totals loop, which reads rows by index up to
        ' davCdx.Count.
        Exhibe_Grid()
        decTotCta = 0
        For intI = 0 To davCdx.Count - 1
            Try
                ' A cell that can't be read counts as 0, so rows 120.50, 79.50 and one unreadable
                ' row give lblTot "200.00".
                decTot = grdCdx.Rows(intI).Cells("Total").Value
            Catch ex As Exception
                decTot = 0
            End Try
            decTotCta = decTotCta + decTot 'acumula 
        Next

        lblTot.Text = Format(decTotCta, "#,##0.00").ToString
        Asignar_PrmGrdCdx()
        ' Reset here so btnSalir_Click is the only place in this form that sets mBtnSalir to 1.
        mBtnSalir = 0
        mdecTotNota = 0
        mBolStaNR = False

        ' The checks below run in order and each may hide buttons shown earlier, so the position
        ' 101 flag wins over position 33.
        If (Mid(mVecPos, 33, 1)) = "1" Then
            Select Case mBolStaImp
                Case False
                    btnImpEnUna.Visible = False
                    btnCobUnaNota.Visible = True
                Case True
                    btnImpEnUna.Visible = True
                    btnCobUnaNota.Visible = False
            End Select

        Else 'Opcioón no autorizada
            btnImpEnUna.Visible = False
            btnCobUnaNota.Visible = False
        End If

        If (Mid(mVecPos, 101, 1)) = "1" Then 'parar impresiones
            btnImpUna.Visible = False
            btnImpTod.Visible = False
            btnImpEnUna.Visible = False
        End If

        If (Mid(mVecPos, 61, 1)) = "1" Then 'otros botones
            If mExisteBotPer = True Then
                ' The colour list must be filled before the buttons are styled, because Leer_Color
                ' finds colour names by selecting them in cmbWebColor.
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
            End If
        End If

        If mRes = 1 Then
            Dim objResizeForm As New claseResizeForm
            objResizeForm.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdCdx
            objResizeForm.ResizeGridView(mGrdView)
            Me.CenterToScreen()

        End If


        mbolMsgImp = False
        ' Disabling the grid also blocks grdCdx_Click, so no single note can be picked; mbolMsgImp
        ' is raised only when mImpNot is 0.
        If (Mid(mVecEmp, 59, 1)) = "1" Then 'opcion SI=1 no imprime notas
            btnImpUna.Visible = False
            btnImpEnUna.Visible = False
            grdCdx.Enabled = False

            If mImpNot = 0 Then
                mbolMsgImp = True
            End If
        End If

        btnSalir.Focus()

    End Sub
    Private Sub Exhibe_Grid()
        mNotSep = 0
        Try
            dasCdx.Clear()
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            ' Grouping by account, note, round and flags gives one row per note with
            ' SUM(PdvCdx_Sub) as its total; HAVING then keeps only rows with StaAbi "0", the
            ' current mCta and mPtr, and Vod other than "V".
            strCdx = "SELECT PdvCdx_Cta AS aCta, PdvCdx_StaAbi AS aStaAbi, " _
            & "PdvCdx_Not AS aNot, SUM(PdvCdx_Sub) AS aTot, " _
            & "PdvCdx_StaEnv AS aStaEnv, " _
            & "PdvCdx_Vod AS aVod, PdvCdx_Ptr AS aPtr " _
            & "FROM PdvCdx " _
            & "GROUP BY " _
            & "PdvCdx_Cta, PdvCdx_StaAbi, PdvCdx_Not, " _
            & "PdvCdx_StaEnv, " _
            & "PdvCdx_Vod, PdvCdx_Ptr " _
            & "HAVING (PdvCdx_StaAbi = " & PreparaStr("0") & ") " _
            & "AND (PdvCdx_Cta = " & PreparaStr(mCta) & ") " _
            & "AND (NOT PdvCdx_Vod = " & PreparaStr("V") & ") " _
            & "AND PdvCdx_Ptr = " & PreparaStr(mPtr) & ""
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDPdv)
            dapCdx.Fill(dasCdx, "tabCdx")
            If Not dasCdx Is Nothing Then
                grdCdx.DataSource = dasCdx.Tables("tabCdx")
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dapCdx.Dispose()

            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
        ' Read after Finally, so if the query failed this counts whatever davCdx already held.
        mNotSep = davCdx.Count 'cada Cta x/cobrar genera 1 nota.

    End Sub
    Private Sub Asignar_PrmGrdCdx()

        Dim CeldaoStilo As New DataGridViewCellStyle
        CeldaoStilo.BackColor = Color.WhiteSmoke
        'aplica el CeldaoStilo a las celdas programadas impares
        grdCdx.AlternatingRowsDefaultCellStyle = CeldaoStilo
        grdCdx.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdCdx.RowHeadersVisible = False
        grdCdx.ColumnHeadersVisible = True
        grdCdx.BorderStyle = BorderStyle.Fixed3D
        grdCdx.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdCdx.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single

        grdCdx.AllowUserToResizeColumns = False
        grdCdx.AllowUserToResizeRows = False
        grdCdx.AllowUserToAddRows = False

    End Sub

    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.Click

        ' With an empty grid the row reads are skipped, but the note count is still set and the
        ' form still closes.
        If davCdx.Count > 0 Then
            mBolNotAsig = True

            Try

                ' Unreadable cells fall back to note "1", total 0 and round 0.
                mNumNota = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Nota").Value
            Catch ex As Exception
                mNumNota = "1"
            End Try

            Try

                mdecTotNota = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Total").Value
            Catch ex As Exception
                mdecTotNota = 0
            End Try

            Try
                intPtr = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Ptr").Value

            Catch ex As Exception
                intPtr = 0

            End Try

            mNota = mNota

            If mNot > 1 Then 'Se incrementa por cada ronda (Ptr)
                ' Leer_TarjPun runs only when mNot is above 1 and mTarjPun is already non-blank,
                ' and replaces it with the value stored on the chosen note.
                If mTarjPun <> "" Then
                    Leer_TarjPun()
                Else
                    mTarjPun = "" 'Se obtuvo abajo con el pdf417

                End If

            End If

        End If

        mNumNotas = davCdx.Count 'cada Cta x/cobrar genera 1 nota.
        mNota = mNumNota

        ' More than one listed note marks the charge as split across notes.
        If mNumNotas > 1 Then
            mbolCobNotSep = True
        Else
            mbolCobNotSep = False
        End If

        Me.Close()
    End Sub
    Private Sub Leer_TarjPun()

        Try

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            ' PreparaStr quotes intPtr after its conversion to text, so round 0 becomes '0' rather
            ' than NULL.
            strCdx = "SELECT * " _
            & "FROM PdvCdx " _
            & "WHERE PdvCdx_Ptr = " & PreparaStr(intPtr) _
            & " AND PdvCdx_Plu = " & PreparaStr("88994") _
            & " AND PdvCdx_Not = " & PreparaStr(mNumNota)

            cmdCdx = New SqlCommand(strCdx, cnnBDPdv)


            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDPdv)

            ' Only cmdCdx is executed; the adapter command built just above is not run.
            darCdx = cmdCdx.ExecuteReader()

            If darCdx.HasRows Then
                If darCdx.Read Then
                    Try
                        ' Column index 21 of the first matching row; a NULL there makes GetString
                        ' throw, which leaves mTarjPun blank.
                        mTarjPun = darCdx.GetString(21)
                    Catch ex As Exception
                        mTarjPun = ""
                    End Try

                    If mTarjPun <> "" Then 'Del Pdf417
                        Try
                            ' Drops the first three characters and trims, so "ABC 1234" becomes
                            ' "1234".
                            mTarjPun = Mid(mTarjPun, 4).Trim 'No. de Tarj_Pun
                        Catch ex As Exception
                            mTarjPun = ""
                        End Try
                    End If

                End If
            End If

        Catch ex As Exception

        Finally

            cmdCdx.Dispose()
            dapCdx.Dispose()
            If darCdx IsNot Nothing Then darCdx.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mbolCobNotSep = False
        mBtnImpTod = 0
        mBtnSalir = 1
        Me.Close()

    End Sub

    ''' <summary>
    ''' Differs from btnImpUna_Click only in mEnUnaNota (0 here, 1 there); both mark the note as
    ''' assigned and close with every listed note counted.
    ''' </summary>
    Private Sub btnImpTod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpTod.Click
        mbolCobNotSep = False
        mEnUnaNota = 0
        mBolNotAsig = True

        mBtnImpTod = 1
        mNumNotas = davCdx.Count 'cada nota a imprimir

        mBolStaNR = False 'FALSE=MANDA AL SW DE IMPRESION. CADA NOTA POR SU PROPIO CICLO
        Me.Close()

    End Sub

    Private Sub btnImpUna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpUna.Click
        mbolCobNotSep = False
        mEnUnaNota = 1
        mBolNotAsig = True

        mBtnImpTod = 1
        mNumNotas = davCdx.Count 'cada nota a imprimir

        mBolStaNR = False 'FALSE=MANDA AL SW DE IMPRESION. CADA NOTA POR SU PROPIO CICLO
        Me.Close()
    End Sub

    Private Sub btnImpEnUna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpEnUna.Click

        ' Without privilege character 69 of mVecEmp a denial message is shown and the form stays
        ' open.
        If (Mid(mVecEmp, 69, 1)) <> "1" Then 'PRIV. cancelaciones
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()


        Else
            mbolCobNotSep = False
            ' Unlike the other print buttons, mBolNotAsig is cleared and mBolStaNR raised.
            mBolNotAsig = False 'Imprime a una nota
            mBtnImpTod = 1
            mNumNotas = davCdx.Count 'cada nota a imprimir

            mBolStaNR = True
            Me.Close()
        End If

    End Sub

    Private Sub btnCobUnaNota_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCobUnaNota.Click
        ' When character 5 of mVecEmp is "1" the charge proceeds without further checks; otherwise
        ' the denial is shown only if character 69 is also not "1", and with character 69 set
        ' nothing happens and the form stays open.
        If (Mid(mVecEmp, 5, 1)) <> "1" Then 'solicitar AUTORIZACIÓN
            If (Mid(mVecEmp, 69, 1)) <> "1" Then 'PRIV. cancelaciones
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()

            End If
        Else 'MODO-1 de AUTORIZAR
            mbolCobNotSep = False
            mBtnImpTod = 1 'IMPRIME TODAS LAS CTAS X/C EN UNA SOLA NOTA
            mNumNotas = davCdx.Count
            mBolStaNR = True 'TRUE=>SI FUE AUT. CON ClAVE
            Me.Close()

        End If

    End Sub
    ''' <summary>
    ''' frmPos_Mensaje is shown modally, so the caller sets mMsg1, mMsg1Aut and mintMsgAut before
    ''' calling.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPos_Mensaje
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnImpUna
        intB7(3) = btnImpTod
        intB7(4) = btnImpEnUna
        intB7(5) = btnCobUnaNota
    End Sub
    Private Sub Exhibir_OtrosBotones()
        ' Each call refills davBas7; if the query fails the loop runs over the view left from
        ' before.
        Leer_BtnBas7()

        ' intI is a class field that Asignar_Boton also reads, so the loop index names the row
        ' being applied.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try

            ' Codes 58, 35, 40, 38 and 36 map to slots 1 to 5 (btnSalir, btnImpUna, btnImpTod,
            ' btnImpEnUna, btnCobUnaNota); rows with any other aBtn are ignored.
            Select Case intBtn
                Case 58 'NOTA a imprimir
                    intBtn = 1
                    Asignar_Boton()
                Case 35 'UNA/TODAS
                    intBtn = 2
                    Asignar_Boton()

                Case 40 'LETRAS (x )   (o)
                    intBtn = 3
                    Asignar_Boton()

                Case 38
                    intBtn = 4
                    Asignar_Boton()

                Case 36
                    intBtn = 5
                    Asignar_Boton()
            End Select

        Next
    End Sub
    Private Sub Asignar_Boton()

        ' Each missing or unreadable field falls back to a default: no text, no image, text shown,
        ' white letters, size 4 and bold.
        Try
            strTxt = davBas7.Item(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try

        Try
            strAdj = davBas7.Item(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = davBas7.Item(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = davBas7.Item(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try

        Try
            intTamLet = davBas7.Item(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = davBas7.Item(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try


        'OJO NORMAL = 0, NEGRITA = 1. MODIFICA LO QUE TIENE PROGRAMADO EN //bas "INI" y configPdv.exe.config

        Asignar_BotonPan()

    End Sub

    Private Sub Asignar_BotonPan()
        Try
            ' Image and colour are cleared first so a previous style does not linger when the new
            ' entry sets only one of them.
            intB7(intBtn).BackgroundImage = Nothing

        Catch ex As Exception

        End Try

        Try
            intB7(intBtn).BackColor = Nothing

        Catch ex As Exception

        End Try

        Try

            ' Values other than 0 and 1 keep the button's current fore colour.
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = System.Drawing.Color.Black
                Case 1
                    intB7(intBtn).ForeColor = System.Drawing.Color.White
            End Select
        Catch ex As Exception

        End Try

        ' An entry starting with a drive letter and ":\" is loaded as an image file. Anything else
        ' is taken as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then 'FONDO COLOR

            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception

            End Try
            ' strImgX passes the colour name to Leer_Color, which returns it in strColor.
            strImgX = strAdj 'e.bas
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor 'FONDO COLOR
            Catch ex As Exception

            End Try

        Else 'MODO-2
            Try


                ' A file that can't be loaded is ignored, leaving the button with no background
                ' image.
                intB7(intBtn).BackgroundImage = System.Drawing.Bitmap.FromFile(strAdj)  'imagenes en formato gif
            Catch ex As Exception
            End Try
        End If


        Try

            ' 0 shows the stored caption and 1 blanks it; other values keep the current text.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception

        End Try

        ' The stored size is offset by 6 points, so the default 4 gives a 10-point font in family
        ' mFuente.
        intTam = intTamLet + 6

        Try 'NEGRITA

            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)

                Case 1 'Negrita 
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)

            End Select 'NEGRITA

        Catch ex As Exception

        End Try

    End Sub
    Private Sub Leer_BtnBas7()
        Try

            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            ' Rows come sorted by aBtn; when two rows share a code, the later one is applied last
            ' and its style stays.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"

            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet()
            dapBas7.Fill(dasBas7, "tabBas7")

            datBas7 = dasBas7.Tables("tabBas7")


            ' The view is rebuilt from the freshly filled table, so each call replaces rather than
            ' adds rows.
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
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
    ''' <summary>
    ''' Builds an SQL literal: blank or all-space input gives the bare word NULL, otherwise quotes
    ''' are doubled and the trimmed value is wrapped, so O'Brien becomes 'O''Brien'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim + "'"
        End If

    End Function

    Private Sub Combo_Colores()

        BindWebColors()

    End Sub
    Private Sub BindWebColors()

        ' Owner drawing lets cmbWebColor_DrawItem paint a colour swatch beside each name.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        ' The list holds every KnownColor name, sorted, and Leer_Color matches against these
        ' names.
        Dim webColors() As [String] = System.Enum.GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(webColors)
        cmbWebColor.Sorted = True

    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem

        Dim br As Brush

        ' An index of -1 means there is no item to draw.
        If e.Index = -1 Then
            Exit Sub
        End If

        br = New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))

        ' The swatch is a black 30-pixel frame filled one pixel inside, with the name drawn at x
        ' 35 to clear it.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(br, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        br.Dispose()

        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        e.DrawFocusRectangle()

    End Sub
    Private Sub Leer_Color()

        ' In Visual Basic an empty string also equals Nothing, so a blank entry yields Color.Empty
        ' without touching the list.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If

        Try
            ' Clearing the selection first means a name not in the list leaves the index at -1
            ' instead of keeping the previous colour.
            cmbWebColor.SelectedIndex = -1
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception

        End Try
        Try
            ' With index -1 the item lookup throws and strColor becomes Color.Empty; string
            ' matching is case-sensitive, so "Red" resolves but "red" does not.
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))

        Catch ex As Exception
            strColor = Nothing
        End Try

    End Sub

End Class
