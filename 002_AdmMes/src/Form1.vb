' Shows a seating map for one of five sections and colours each table by how long its account has
' been open, refreshing on a timer. On load it reads settings from the command line (server, start
' section, refresh ticks, a further value and a resize flag) and tests the SQL Server connection.
' It then puts section names from PdvSec on five buttons and enables only the buttons whose map
' image exists. Choosing a section, or each timer refresh, clears the table labels, reloads the
' image and labels, and marks the current button red over blue ones. Most state lives in
' form-level fields shared between methods, so call order matters.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text

Public Class Form1
    ''' <summary>
    ''' One connection per kind of query. Each is disposed after use; the methods that reuse one set
    ''' ConnectionString again before Open, because Dispose clears it.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDMes As New SqlConnection
    Dim cnnBDCta As New SqlConnection
    Dim cnnBDMap As New SqlConnection
    Dim cnnBDTip As New SqlConnection

    ''' <summary>
    ''' Query objects are grouped per table (adapter, command, reader, data set, view, table and SQL
    ''' text), and the same group repeats for Tip, Mes, Cta and Map.
    ''' </summary>
    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String

    Dim dapTip As New SqlDataAdapter
    Dim cmdTip As New SqlCommand
    Dim darTip As SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim strTip As String

    Dim dapMes As New SqlDataAdapter
    Dim cmdMes As New SqlCommand
    Dim darMes As SqlDataReader
    Dim dasMes As New DataSet
    Dim davMes As New DataView
    Dim datMes As New DataTable
    Dim strMes As String

    Dim dapCta As New SqlDataAdapter
    Dim cmdCta As New SqlCommand
    Dim darCta As SqlDataReader
    Dim dasCta As New DataSet
    Dim davCta As New DataView
    Dim datCta As New DataTable
    Dim strCta As String

    Dim dapMap As New SqlDataAdapter
    Dim cmdMap As New SqlCommand
    Dim darMap As SqlDataReader
    Dim dasMap As New DataSet
    Dim davMap As New DataView
    Dim datMap As New DataTable
    Dim strMap As String

    Dim strDatos As String

    Dim cmdDatos As New SqlCommand

    ''' <summary>
    ''' intI is a form-level loop counter. Leer_Secciones reads it as the section key while
    ''' Cargar_Secciones drives it, so no other loop may change it between those calls. intSeccion
    ''' is the section whose map is on screen.
    ''' </summary>
    Dim intI, intMesa, intSeccion, intSec, intPx, intPy, intMin As Integer
    ''' <summary>
    ''' Built from the drive of the current directory: with CurDir "C:\Pos\Bin" this gives
    ''' "C:\SierraDocs\Pdv\Imagenes\Secciones".
    ''' </summary>
    Dim strPathMapa As String = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Imagenes\Secciones"
    Dim strSeccion, strMesa, strSec, strCve, strSta As String
    Dim strMesaX, strFechaG As String
    Dim strNumMesa As String
    Dim strStaAct, strStaAbi As String
    Dim bolSel, bolMesas As Boolean
    Dim bolExisteCta, bolExisteMap As Boolean
    Dim pntMesa As Point
    Dim MouseX, MouseY As Integer
    Dim MousedownName As String
    Dim strAzul, strRojo, strArch As String
    Dim dr1, dr2 As DataRow
    ''' <summary>
    ''' Section names for buttons 1 to 5, indexed by section number; Cargar_Secciones and
    ''' Leer_Secciones fill only indexes 1 to 5.
    ''' </summary>
    Dim strDes(5) As String
    Dim datFec1, datFec2 As Date
    Dim iXd, iYd As Integer
    Dim claResize As New claseResizeForm

    ''' <summary>
    ''' intSel is the section redrawn on each timer refresh. intK counts ticks and intSeg is the
    ''' tick count between refreshes. Leer_Instancia fills intSeg and intAlfa from the command line.
    ''' </summary>
    Dim intAlfa, intK, intSeg, intSel As Integer

    ''' <summary>
    ''' Order matters: arguments first (they set modSvrSql and mSec), then the connection string
    ''' built from them, then a connection test before any query runs.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Leer_Instancia()

        intSel = mSec

        modstrBDPdv = "BDPdv"
        modPswSql = "YOUR_SQL_PASSWORD"
        ' With POOLING=FALSE every Open makes a new physical connection, so each
        ' open-query-dispose cycle below costs a full login.
        modstrcnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa" & ";Password=" & _
                           modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"

        ' PruebaConexion_BDPdv returns an empty string on success and the exception text
        ' otherwise.
        If PruebaConexion_BDPdv() <> "" Then
            Beep()
            MessageBox.Show("No hay conexión a Base de Datos:  " & Chr(13) & "   Servidor  " & _
                modSvrSql & Chr(13) & "   Base de Datos  " & modstrBDPdv, "No autorizado...", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        Else
            strAzul = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Base\Azul1.Png"
            strRojo = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Base\Rojo1.Png"

            Inicia_Mapa()

            Cargar_Secciones()

            Habilitar_Secciones()

            btnLle.Visible = False

            ' With mRes = 1 the form is scaled to mWidht by mHeight and recentred.
            If mRes = 1 Then
                claResize.ResizeForm(Me, mWidht, mHeight)
                Me.CenterToScreen()
            End If

            ' The refresh timer starts only after a successful load, so it never runs against a
            ' missing connection.
            Me.Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the view for the section in intSel. The start-up section in mSec gets the red
    ''' button, and the list is refilled with every possible table number.
    ''' </summary>
    Private Sub Inicia_Mapa()
        lstMesas.Sorted = True

        lstMesas.Items.Clear()

        ' Numbers are zero-padded to three digits so that the sorted list keeps numeric order:
        ' "009" sorts before "010", where "9" would come after "10".
        For intI = 1 To 999
            lstMesas.Items.Add(intI.ToString.PadLeft(3, "0"c))
        Next

        intSeccion = intSel

        PictureBox1.BringToFront()

        Exhibe_mapa()

        Activar_ColoresAzul()

        Asignar_ColorRojo()

        Exhibir_Mesas()
    End Sub

    ''' <summary>
    ''' Takes the table number from a clicked label's name: label "m012" leaves "012" in strMesaX.
    ''' </summary>
    Public Sub removeLbl(ByVal sender As Object, ByVal e As EventArgs)
        Dim xNombre As String
        Dim xControl As Object

        xNombre = CType(sender, Label).Name

        For Each xControl In PictureBox1.Controls
            If TypeOf xControl Is Label Then
                If xControl.name = xNombre Then
                    strMesaX = xControl.Name.ToString.Replace("m", String.Empty)
                End If
            End If
        Next
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

    Private Sub btnSec1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec1.Click
        intSel = 1

        Cursor.Current = Cursors.WaitCursor

        Seccion_1()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows section 1. The form is hidden while it is reduced and regrown so the user does not see
    ''' controls rebuilt at the wrong scale. Seccion_2 to Seccion_5 differ only in the section
    ''' number and the button marked.
    ''' </summary>
    Private Sub Seccion_1()
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If

        Eliminar_Mesas()

        chkBorrar.Checked = False

        intSeccion = 1

        PictureBox1.BringToFront()

        Exhibe_mapa()

        Exhibir_Mesas()

        ' All buttons go blue first and the current one red after; the other order would leave
        ' this button blue.
        Activar_ColoresAzul()

        ' The old image is disposed before the new one is set, releasing its GDI handle; an image
        ' from Image.FromFile also keeps its file locked until disposed.
        If Not btnSec1.BackgroundImage Is Nothing Then btnSec1.BackgroundImage.Dispose()
        Try
            btnSec1.BackgroundImage = Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec1.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Sets the section first, because the timer refresh redraws whichever section intSel holds.
    ''' </summary>
    Private Sub btnSec2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec2.Click
        intSel = 2

        Cursor.Current = Cursors.WaitCursor

        Seccion_2()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Seccion_2()
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If

        Eliminar_Mesas()

        chkBorrar.Checked = False

        intSeccion = 2

        PictureBox1.BringToFront()

        Exhibe_mapa()

        Exhibir_Mesas()

        Activar_ColoresAzul()

        If Not btnSec2.BackgroundImage Is Nothing Then btnSec2.BackgroundImage.Dispose()
        Try
            btnSec2.BackgroundImage = Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec2.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
    End Sub

    Private Sub btnSec3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec3.Click
        intSel = 3

        Cursor.Current = Cursors.WaitCursor

        Seccion_3()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps as Seccion_1 for section 3.
    ''' </summary>
    Private Sub Seccion_3()
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If

        Eliminar_Mesas()

        chkBorrar.Checked = False

        intSeccion = 3

        PictureBox1.BringToFront()

        Exhibe_mapa()

        Exhibir_Mesas()

        Activar_ColoresAzul()

        If Not btnSec3.BackgroundImage Is Nothing Then btnSec3.BackgroundImage.Dispose()
        Try
            btnSec3.BackgroundImage = Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec3.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
    End Sub

    Private Sub btnSec4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec4.Click
        intSel = 4

        Cursor.Current = Cursors.WaitCursor

        Seccion_4()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Seccion_4()
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If

        Eliminar_Mesas()

        chkBorrar.Checked = False

        intSeccion = 4

        PictureBox1.BringToFront()

        Exhibe_mapa()

        Exhibir_Mesas()

        Activar_ColoresAzul()

        If Not btnSec4.BackgroundImage Is Nothing Then btnSec4.BackgroundImage.Dispose()
        Try
            btnSec4.BackgroundImage = Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec4.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
    End Sub

    Private Sub btnSec5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec5.Click
        intSel = 5

        Cursor.Current = Cursors.WaitCursor

        Seccion_5()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps as Seccion_1 for section 5.
    ''' </summary>
    Private Sub Seccion_5()
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If

        Eliminar_Mesas()

        chkBorrar.Checked = False

        intSeccion = 5

        PictureBox1.BringToFront()

        Exhibe_mapa()

        Exhibir_Mesas()

        Activar_ColoresAzul()

        If Not btnSec5.BackgroundImage Is Nothing Then btnSec5.BackgroundImage.Dispose()
        Try
            btnSec5.BackgroundImage = Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec5.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Chooses the map file by intSeccion. For a value outside 1 to 5 strSeccion keeps its previous
    ''' path, so the last map loaded is shown again.
    ''' </summary>
    Private Sub Exhibe_mapa()
        Select Case intSeccion
            Case 1
                strSeccion = strPathMapa & "\Seccion1.jpg"

            Case 2
                strSeccion = strPathMapa & "\Seccion2.jpg"

            Case 3
                strSeccion = strPathMapa & "\Seccion3.jpg"

            Case 4
                strSeccion = strPathMapa & "\Seccion4.jpg"

            Case 5
                strSeccion = strPathMapa & "\Seccion5.jpg"
        End Select

        ' If the file is missing or not an image, the exception is swallowed and the PictureBox
        ' keeps its current image.
        Try
            Dim dImagen As Bitmap = New Bitmap(strSeccion)

            PictureBox1.AllowDrop = True

            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage

            If Not PictureBox1.Image Is Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = dImagen
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads view vwMes rows into datMes and davMes for the current section. With bolMesas False it
    ''' reads the single table in strMesa; with True it reads every table there whose aSta is '1'.
    ''' </summary>
    Private Sub Leer_Mesas()
        Try
            cnnBDMes.ConnectionString = modstrcnnBDPdv
            cnnBDMes.Open()

            Select Case bolMesas
                Case False
                    strMes = "SELECT * FROM vwMes" & _
                             "   WHERE aSec = " & PreparaStr(intSeccion.ToString) & _
                             " AND aMes = " & PreparaStr(strMesa)

                Case True
                    strMes = "SELECT * FROM vwMes" & _
                             "   WHERE aSec = " & PreparaStr(intSeccion.ToString) & _
                             " AND aSta = " & PreparaStr("1")
            End Select

            ' A failing query lands in the empty Catch and leaves datMes and davMes as they were.
            dapMes.SelectCommand = New SqlCommand(strMes, cnnBDMes)
            dasMes = New DataSet
            dapMes.Fill(dasMes, "tabMes")
            datMes = dasMes.Tables("tabMes")

            If Not dasMes Is Nothing Then
                davMes = New DataView
                davMes = dasMes.Tables("tabMes").DefaultView
            End If
        Catch ex As Exception

        Finally
            dapMes.Dispose()
            dasMes.Dispose()
            cnnBDMes.Close()
            cnnBDMes.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Colours the label for table strMesa by its open account. With no account it is white;
    ''' otherwise it is green, yellow or red as the minutes from datFec1 to datFec2 pass mintMin1
    ''' and then mintMin2. strMesa is always empty afterwards.
    ''' </summary>
    Private Sub Asignar_Colores()
        Try
            ' The account key is the table number left-padded to six characters: "12" becomes
            ' "000012". A number longer than six gives StrDup a negative count, which throws, and
            ' the key becomes "".
            mCta = StrDup(6 - Len(strMesa), "0") & strMesa
        Catch ex As Exception
            mCta = ""
        End Try

        ' Only accounts whose PdvCta_StaAbi is '0' are matched.
        strCta = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta) & _
                " AND PdvCta_StaAbi = " & PreparaStr("0")

        Leer_Cta()

        ' Leer_Cta sets bolExisteCta False before it queries, so a failed query also reads as no
        ' account and gives white.
        Select Case bolExisteCta
            Case False
                strNumMesa = "m" & strMesa

                For Each ctrlLbl As Object In PictureBox1.Controls
                    If TypeOf ctrlLbl Is Label Then

                        If ctrlLbl.name = strNumMesa Then
                            CType(ctrlLbl, Label).BackColor = Color.White

                            CType(ctrlLbl, Label).ForeColor = Color.Black

                            strMesa = ""
                        End If
                    End If
                Next

            Case True
                ' DateDiff counts minute boundaries crossed, so 10:00:59 to 10:01:00 counts as one
                ' minute.
                intMin = DateDiff(DateInterval.Minute, datFec1, datFec2)

                ' Cases are tried in order. With mintMin1 = 30 and mintMin2 = 60, 45 minutes gives
                ' yellow, 75 red and 10 green. Yellow can occur only if mintMin1 is below
                ' mintMin2.
                Select Case intMin
                    Case Is < mintMin1
                        strNumMesa = "m" & strMesa

                        For Each ctrlLbl As Object In PictureBox1.Controls
                            If TypeOf ctrlLbl Is Label Then

                                If ctrlLbl.name = strNumMesa Then
                                    CType(ctrlLbl, Label).BackColor = Color.Green

                                    CType(ctrlLbl, Label).ForeColor = Color.White

                                    strMesa = ""
                                End If
                            End If
                        Next

                    Case Is < mintMin2
                        strNumMesa = "m" & strMesa

                        For Each ctrlLbl As Object In PictureBox1.Controls
                            If TypeOf ctrlLbl Is Label Then

                                If ctrlLbl.name = strNumMesa Then
                                    CType(ctrlLbl, Label).BackColor = Color.Yellow

                                    CType(ctrlLbl, Label).ForeColor = Color.Black

                                    strMesa = ""
                                End If
                            End If
                        Next

                    Case Else
                        strNumMesa = "m" & strMesa

                        For Each ctrlLbl As Object In PictureBox1.Controls
                            If TypeOf ctrlLbl Is Label Then

                                If ctrlLbl.name = strNumMesa Then
                                    CType(ctrlLbl, Label).BackColor = Color.Red

                                    CType(ctrlLbl, Label).ForeColor = Color.White

                                    strMesa = ""
                                End If
                            End If
                        Next
                End Select
        End Select

        ' Cleared unconditionally, so the caller must set strMesa again before each call.
        strMesa = String.Empty
    End Sub

    ''' <summary>
    ''' Runs the query in strCta and reads the first row by column position. It fills datFec1,
    ''' strStaAct and strStaAbi and sets bolExisteCta True only when a row was actually read.
    ''' </summary>
    Private Sub Leer_Cta()
        Try
            bolExisteCta = False

            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdCta = New SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader

            If darCta.HasRows Then
                If darCta.Read Then
                    Try
                        ' Ordinals 2, 18 and 23 depend on the column order of PdvCta under SELECT
                        ' *; adding or moving a column shifts them.
                        datFec1 = darCta.GetDateTime(2)
                    Catch ex As Exception
                        ' A null or non-date value falls back to Now, which puts the elapsed time
                        ' near zero and normally gives green.
                        datFec1 = Now()
                    End Try

                    Try
                        strStaAct = darCta.GetString(18).Trim
                    Catch ex As Exception
                        strStaAct = "0"
                    End Try

                    Try
                        strStaAbi = darCta.GetString(23).Trim
                    Catch ex As Exception
                        strStaAbi = "0"
                    End Try

                    bolExisteCta = True
                End If
            End If
        Catch ex As Exception

        Finally
            cmdCta.Dispose()
            dapCta.Dispose()
            If Not darCta Is Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Removes and disposes every Label on the map. The sweep repeats once per control counted at
    ''' the start, so any label a single sweep misses while the collection shrinks is removed on a
    ''' later pass.
    ''' </summary>
    Private Sub Eliminar_Mesas()
        For intI = 1 To PictureBox1.Controls.Count
            For Each ctrlLbl As Control In PictureBox1.Controls
                If TypeOf ctrlLbl Is Label Then
                    PictureBox1.Controls.Remove(ctrlLbl)
                    ctrlLbl.Dispose()
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal. Quotes are doubled and the result is trimmed and wrapped,
    ''' so "a'b " becomes "'a''b'". A blank or all-space value becomes the bare word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then PreparaStr = "NULL" : Exit Function
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Opens cnnBDMap once for all five lookups; Leer_Secciones leaves it open and this method
    ''' closes it.
    ''' </summary>
    Private Sub Cargar_Secciones()
        cnnBDMap.ConnectionString = modstrcnnBDPdv
        cnnBDMap.Open()

        ' Leer_Secciones uses the form-level intI as its section key, so this loop is what picks
        ' each section.
        For intI = 1 To 5
            Leer_Secciones()
        Next

        btnSec1.Text = strDes(1)
        btnSec2.Text = strDes(2)
        btnSec3.Text = strDes(3)
        btnSec4.Text = strDes(4)
        btnSec5.Text = strDes(5)

        cnnBDMap.Close()
        cnnBDMap.Dispose()
    End Sub

    ''' <summary>
    ''' A section button is enabled only if its map image file exists, so a section without an image
    ''' cannot be chosen.
    ''' </summary>
    Private Sub Habilitar_Secciones()
        For intI = 1 To 5
            Select Case intI
                Case 1
                    If File.Exists(strPathMapa & "\Seccion1.jpg") Then
                        btnSec1.Enabled = True
                    Else
                        btnSec1.Enabled = False
                    End If

                Case 2
                    If File.Exists(strPathMapa & "\Seccion2.jpg") Then
                        btnSec2.Enabled = True
                    Else
                        btnSec2.Enabled = False
                    End If

                Case 3
                    If File.Exists(strPathMapa & "\Seccion3.jpg") Then
                        btnSec3.Enabled = True
                    Else
                        btnSec3.Enabled = False
                    End If

                Case 4
                    If File.Exists(strPathMapa & "\Seccion4.jpg") Then
                        btnSec4.Enabled = True
                    Else
                        btnSec4.Enabled = False
                    End If

                Case 5
                    If File.Exists(strPathMapa & "\Seccion5.jpg") Then
                        btnSec5.Enabled = True
                    Else
                        btnSec5.Enabled = False
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads the name of section intI from PdvSec into strDes(intI). With no row it stays "", and
    ''' with an unreadable name it becomes "Sección " plus the number.
    ''' </summary>
    Private Sub Leer_Secciones()
        Try
            bolExisteMap = False

            strDes(intI) = ""

            ' PreparaStr receives intI converted to text, so section 3 gives PdvSec_Cve = '3'.
            strMap = "SELECT * FROM PdvSec" & _
                    " WHERE PdvSec_Cve = " & PreparaStr(intI)
            cmdMap = New SqlCommand(strMap, cnnBDMap)
            dapMap.SelectCommand = New SqlCommand(strMap, cnnBDMap)
            darMap = cmdMap.ExecuteReader

            If darMap.HasRows Then
                If darMap.Read Then
                    Try
                        strDes(intI) = darMap.GetString(1).Trim
                    Catch ex As Exception
                        strDes(intI) = "Sección " & intI.ToString
                    End Try

                    bolExisteMap = True
                End If
            End If
        Catch ex As Exception

        Finally
            cmdMap.Dispose()
            dapMap.Dispose()
            ' The reader is closed but the connection is left open. A SqlConnection allows only
            ' one open reader by default, so closing it is what lets the next lookup run.
            If Not darMap Is Nothing Then darMap.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Marks only the start-up section from mSec, not intSel. It runs after Activar_ColoresAzul so
    ''' the red is not painted over.
    ''' </summary>
    Private Sub Asignar_ColorRojo()
        Select Case mSec
            Case 1
                If Not btnSec1.BackgroundImage Is Nothing Then btnSec1.BackgroundImage.Dispose()
                Try
                    btnSec1.BackgroundImage = Image.FromFile(strRojo)
                Catch ex As Exception
                    btnSec1.BackgroundImage = Nothing
                End Try

            Case 2
                If Not btnSec2.BackgroundImage Is Nothing Then btnSec2.BackgroundImage.Dispose()
                Try
                    btnSec2.BackgroundImage = Image.FromFile(strRojo)
                Catch ex As Exception
                    btnSec2.BackgroundImage = Nothing
                End Try

            Case 3
                If Not btnSec3.BackgroundImage Is Nothing Then btnSec3.BackgroundImage.Dispose()
                Try
                    btnSec3.BackgroundImage = Image.FromFile(strRojo)
                Catch ex As Exception
                    btnSec3.BackgroundImage = Nothing
                End Try

            Case 4
                If Not btnSec4.BackgroundImage Is Nothing Then btnSec4.BackgroundImage.Dispose()
                Try
                    btnSec4.BackgroundImage = Image.FromFile(strRojo)
                Catch ex As Exception
                    btnSec4.BackgroundImage = Nothing
                End Try

            Case 5
                If Not btnSec5.BackgroundImage Is Nothing Then btnSec5.BackgroundImage.Dispose()
                Try
                    btnSec5.BackgroundImage = Image.FromFile(strRojo)
                Catch ex As Exception
                    btnSec5.BackgroundImage = Nothing
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Resets all five section buttons to the blue image; one whose image cannot be loaded ends up
    ''' with no background image.
    ''' </summary>
    Private Sub Activar_ColoresAzul()
        If Not btnSec1.BackgroundImage Is Nothing Then btnSec1.BackgroundImage.Dispose()
        Try
            btnSec1.BackgroundImage = Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec1.BackgroundImage = Nothing
        End Try

        If Not btnSec2.BackgroundImage Is Nothing Then btnSec2.BackgroundImage.Dispose()
        Try
            btnSec2.BackgroundImage = Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec2.BackgroundImage = Nothing
        End Try

        If Not btnSec3.BackgroundImage Is Nothing Then btnSec3.BackgroundImage.Dispose()
        Try
            btnSec3.BackgroundImage = Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec3.BackgroundImage = Nothing
        End Try

        If Not btnSec4.BackgroundImage Is Nothing Then btnSec4.BackgroundImage.Dispose()
        Try
            btnSec4.BackgroundImage = Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec4.BackgroundImage = Nothing
        End Try

        If Not btnSec5.BackgroundImage Is Nothing Then btnSec5.BackgroundImage.Dispose()
        Try
            btnSec5.BackgroundImage = Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec5.BackgroundImage = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs the statement in strDatos. Any error is swallowed and the connection is always closed
    ''' and disposed.
    ''' </summary>
    Private Sub Actualiza_datosCta()
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception

        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens and closes the connection at once as a test, returning "" on success or the error
    ''' message. If cnnBDPdv is already open it returns "" without testing.
    ''' </summary>
    Public Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDPdv.State <> ConnectionState.Open Then
            Try
                cnnBDPdv.ConnectionString = modstrcnnBDPdv
                cnnBDPdv.Open()
                PruebaConexion_BDPdv = ""
            Catch exp As Exception
                PruebaConexion_BDPdv = exp.Message
            Finally
                cnnBDPdv.Close()
                cnnBDPdv.Dispose()
            End Try
        Else
            PruebaConexion_BDPdv = ""
        End If
    End Function

    ''' <summary>
    ''' Defaults are section 1, five ticks and 0. Arguments by position are server, section, tick
    ''' count, intAlfa and mRes. No arguments, or more than five, shows an error and closes the
    ''' form.
    ''' </summary>
    Private Sub Leer_Instancia()
        mSec = 1

        intSeg = 5

        intAlfa = 0

        If Environment.GetCommandLineArgs.Count = 1 Then
            MsgBox("Error en Argumentos")

            Me.Close()
        Else
            For intArg As Integer = 1 To Environment.GetCommandLineArgs.Count - 1
                Select Case intArg
                    Case 1
                        modSvrSql = Environment.GetCommandLineArgs(intArg)
                        ' The server part before any backslash becomes strSvrPos and mServerPos:
                        ' "SRV\INST" gives "SRV".
                        strSvrPos = modSvrSql.Split("\"c)(0)
                        mServerPos = strSvrPos
                    Case 2
                        ' CInt throws on non-numeric text, and nothing here catches it.
                        mSec = CInt(Environment.GetCommandLineArgs(intArg))
                    Case 3
                        intSeg = CInt(Environment.GetCommandLineArgs(intArg))

                    Case 4
                        intAlfa = CInt(Environment.GetCommandLineArgs(intArg))

                    Case 5
                        mRes = CInt(Environment.GetCommandLineArgs(intArg))

                    Case Else
                        MsgBox("Error en Argumentos")

                        Me.Close()
                End Select
            Next
        End If
    End Sub

    ''' <summary>
    ''' Refreshes after intSeg + 1 ticks: with intSeg = 5, the sixth tick redraws and the count
    ''' starts again. The timer is stopped during the redraw so that ticks cannot pile up while it
    ''' runs.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        intK = intK + 1

        If intK > intSeg Then
            Timer1.Enabled = False

            Inicia_Mapa()

            ' Inicia_Mapa has just marked mSec red. The Seccion routine repaints all buttons blue
            ' and marks intSel, so the highlight follows the user's last choice.
            Select Case intSel
                Case 1
                    Seccion_1()

                Case 2
                    Seccion_2()

                Case 3
                    Seccion_3()

                Case 4
                    Seccion_4()

                Case 5
                    Seccion_5()
            End Select

            Timer1.Enabled = True

            intK = 0
        End If
    End Sub
End Class
