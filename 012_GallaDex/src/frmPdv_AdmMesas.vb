' Lets an administrator place, move and remove table markers on the floor-plan images of up to
' five restaurant sections, and saves each table's status and pixel position to the PdvMes table.
' On load it fills the table-number list, reads section captions from PdvSec, enables only the
' sections whose map image exists, and shows section 1. Picking a number in the list runs
' Leer_Mesas to check that table's status. Mouse handlers on the marker labels track drags in
' shared fields (strMesaX, intPx, intPy, strSta), and Actualizar_Mesa writes them back. Section
' buttons clear the markers and reload the map for the chosen section.
Imports System.Data.SqlClient
Imports System.Drawing.Point
Imports System.IO


Public Class frmPdv_AdmMesas
    Inherits System.Windows.Forms.Form

    ' Conexión a la BD
    Dim cnnBDPdv As New SqlConnection
    ''' <summary>
    ''' Each data area has its own connection object; the read and write routines set the connection
    ''' string, open, and then close and dispose it within the same call.
    ''' </summary>
    Dim cnnBDMes As New SqlConnection
    Dim cnnBDCta As New SqlConnection
    Dim cnnBDMap As New SqlConnection

    ' Comandos, Adaptadores, Datasets, Datarows y DataviewS de mesas
    Dim dapPdv As New SqlDataAdapter
    ''' <summary>
    ''' The Pdv objects serve updates and the initial seeding inserts; strPdv holds the SQL text
    ''' last built for PdvMes.
    ''' </summary>
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String

    ''' <summary>
    ''' The Mes objects hold the result of Leer_Mesas; dasMes.Tables("tabMes") is read by the list
    ''' handler right after the query runs.
    ''' </summary>
    Dim dapMes As New SqlDataAdapter
    Dim cmdMes As New SqlCommand
    Dim darMes As SqlDataReader
    Dim dasMes As New DataSet
    Dim davMes As New DataView
    Dim datMes As New DataTable
    Dim strMes As String

    'Comandos, Adaptadores, Datasets, Datarows y DataviewS de multiplesdevistas de tickets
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
    Dim claResize As New claseResizeForm
    Dim intI As Integer
    Dim intMesa As Integer
    Dim intSeccion As Integer
    Dim intSec As Integer
    Dim intPx As Integer
    Dim intPy As Integer
    Dim intMin As Integer

    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive of the current directory, for example "C:", so the
    ''' image folders are found on that drive whatever the working folder is.
    ''' </summary>
    Dim strPathMapa As String = Mid(CurDir(), 1, 2) & "\NortiaDocs\Pdv\Imagenes\Secciones"
    Dim strSeccion As String
    Dim strMesa As String
    Dim strSec As String
    Dim strCve As String
    Dim strSta As String
    Dim strMesaX As String
    Dim strFechaG As String
    Dim strNumMesa As String
    Dim strStaAct As String
    Dim strStaAbi As String
    Dim bolSel As Boolean
    Dim bolMesas As Boolean
    Dim bolExisteCta As Boolean
    Dim bolExisteMap As Boolean
    Dim bolPsw As Boolean
    Dim pntMesa As Point
    Dim MouseX As Integer
    Dim MouseY As Integer
    Dim intAlfa As Integer
    Dim MousedownName As String

    Dim strAzul As String
    Dim strRojo As String

    Dim strArch As String
    Dim strPsw As String
    Dim strMsg As String
    Dim strAlfa As String

    Dim dr1 As DataRow
    Dim dr2 As DataRow
    ''' <summary>
    ''' Section captions indexed 1 to 5 by section number; index 0 is not used.
    ''' </summary>
    Dim strDes(5) As String
    Dim datFec1 As Date
    Dim datFec2 As Date
    Dim iXd As Integer
    Dim iYd As Integer

    ''' <summary>
    ''' Besides building the designer controls, attaches the click handler of the map picture box by
    ''' hand.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler PictureBox1.MouseClick, AddressOf PictureBox1_MouseClick
    End Sub

    ''' <summary>
    ''' Restores the global mRes value that Load saved and zeroed, so other forms get back their
    ''' resize setting.
    ''' </summary>
    Private Sub frmPdv_AdmMesas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        mRes = mResAnt
    End Sub

    ''' <summary>
    ''' Order matters: the button image paths must be set before Inicia_Mapa, which paints the
    ''' section buttons with them.
    ''' </summary>
    Private Sub frmPdv_AdmMesas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mResAnt = mRes
        mRes = 0
        strAzul = Mid(CurDir(), 1, 2) & "\NortiaDocs\Pdv\Botones\Base\Azul1.Png"
        strRojo = Mid(CurDir(), 1, 2) & "\NortiaDocs\Pdv\Botones\Base\Rojo1.Png"
        Inicia_Mapa()

        Cargar_Secciones()
        Habilitar_Secciones()

        ' Character 59 of the global mVecPdv turns on alphanumeric table numbers: the letter combo
        ' is shown and the list is shortened to leave room for it.
        If Mid(mVecPdv, 59, 1) = "1" Then
            cmbAlf.Visible = True
            lstMesas.Size = New Size(55, 598)
        Else
            cmbAlf.Visible = False
            lstMesas.Size = New Size(55, 642)
        End If
        '********************************************************
        'Rutina de reacomodo de controles
        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            CenterToScreen()
        End If

        'Exhibe logo
        Dim cl As New claseLogoSierra
        cl.clase_ExhibeLogo()
        Try
            PicLogo.Image = cl.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = cl.clase_icon
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' In alphanumeric mode only 1 to 99 are listed, because the first of the three digits is later
    ''' replaced by a letter; otherwise 1 to 999 are listed, padded to three digits, for example 7
    ''' becomes "007".
    ''' </summary>
    Private Sub Inicia_Mapa()
        lstMesas.Sorted = True
        If Mid(mVecPdv, 59, 1) = "1" Then
            For intI = 1 To 99
                lstMesas.Items.Add(intI.ToString.PadLeft(3, "0"c))
            Next
        Else
            For intI = 1 To 999
                lstMesas.Items.Add(intI.ToString.PadLeft(3, "0"c))
            Next
        End If

        intSeccion = 1
        PictureBox1.BringToFront()
        Exhibe_mapa()
        ' The blue images must be applied first; the active section button is then set to red, so
        ' reversing the order would leave every button blue.
        Activar_ColoresAzul()
        Try
            If btnSec1.BackgroundImage IsNot Nothing Then btnSec1.BackgroundImage.Dispose()
            btnSec1.BackgroundImage = Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec1.BackgroundImage = Nothing
        End Try
        Exhibir_Mesas()
    End Sub

    ''' <summary>
    ''' Checks the chosen table's status in the current section and, if it is already placed, beeps
    ''' and clears the selection.
    ''' </summary>
    Private Sub lstMesas_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMesas.SelectedValueChanged
        ' Clearing the selection at the end of this handler raises the event again; bolSel makes
        ' that second call reset the flag and leave at once instead of running the lookup twice.
        If bolSel = True Then
            bolSel = False
            Exit Sub
        End If
        bolSel = True
        strMesa = lstMesas.SelectedItem.ToString
        If Mid(mVecPdv, 59, 1) = "1" Then
            Try
                strAlfa = cmbAlf.SelectedItem
            Catch ex As Exception
                strAlfa = ""
            End Try
            If Not strAlfa = "" Then
                ' With a letter chosen, the first digit is replaced: "007" with letter "B" becomes
                ' "B07", which matches the keys seeded by Crear_Tabla.
                strMesa = strAlfa & Mid(strMesa, 2)
            End If
        End If


        lstMesas.Text = strMesa
        intMesa = lstMesas.SelectedIndex
        bolMesas = False
        Leer_Mesas()
        Try
            ' Either a missing row or an unreadable aSta column leaves the status at "0", which is
            ' treated as not yet placed.
            dr1 = dasMes.Tables("tabMes").Rows(0)
            Try
                strSta = dr1.Item("aSta")
            Catch ex As Exception
                strSta = "0"
            End Try
        Catch ex As Exception
            strSta = "0"
        End Try
        ' Status "1" means the table already has a marker in this section, so it cannot be picked
        ' again.
        If strSta = "1" Then
            strMesa = String.Empty
            lstMesas.SelectedItem = Nothing
            Beep()

            Exit Sub
        End If
        lstMesas.SelectedItem = Nothing


    End Sub

    ''' <summary>
    ''' Acts only in delete mode: finds the clicked marker label by name, removes it from the map,
    ''' and saves the table with status "0" and position 0,0.
    ''' </summary>
    Public Sub removeLbl(ByVal sender As Object, ByVal e As EventArgs)
        Dim mesa As String
        Dim otroControl As Object


        If chkBorrar.Checked = True Then
            mesa = CType(sender, Label).Name

            '1. remove label
            For Each otroControl In PictureBox1.Controls
                If TypeOf otroControl Is Label Then
                    If otroControl.name = mesa Then

                        ' Marker names carry an "m" in front of the table number; removing it
                        ' leaves the number that Actualizar_Mesa joins with the section to form
                        ' the key.
                        strMesaX = otroControl.Name.ToString.Replace("m", String.Empty)
                        PictureBox1.Controls.Remove(otroControl)
                        intPx = 0
                        intPy = 0
                        strSta = "0"
                        Actualizar_Mesa()
                    End If
                End If
            Next

        End If


    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each section button repeats the same steps: clear markers, leave delete mode, set
    ''' intSeccion, load the map and markers, then mark this button red.
    ''' </summary>
    Private Sub btnSec1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' When mRes is 1 the form is hidden and shrunk during the rebuild, and then resized again
        ' and shown at the end.
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If

        ' Old markers must go before Exhibir_Mesas adds those of the new section, or markers from
        ' two sections would mix on the same map.
        Eliminar_Mesas()
        chkBorrar.Checked = False

        intSeccion = 1
        PictureBox1.BringToFront()
        Exhibe_mapa()
        Exhibir_Mesas()
        Activar_ColoresAzul()
        Try
            If btnSec1.BackgroundImage IsNot Nothing Then btnSec1.BackgroundImage.Dispose()
            btnSec1.BackgroundImage = Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec1.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps as the section 1 button, for section 2.
    ''' </summary>
    Private Sub btnSec2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec2.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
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
        Try
            If btnSec2.BackgroundImage IsNot Nothing Then btnSec2.BackgroundImage.Dispose()
            btnSec2.BackgroundImage = Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec2.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps as the section 1 button, for section 3.
    ''' </summary>
    Private Sub btnSec3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec3.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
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
        Try
            If btnSec3.BackgroundImage IsNot Nothing Then btnSec3.BackgroundImage.Dispose()
            btnSec3.BackgroundImage = Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec3.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps as the section 1 button, for section 4.
    ''' </summary>
    Private Sub btnSec4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec4.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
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
        Try
            If btnSec4.BackgroundImage IsNot Nothing Then btnSec4.BackgroundImage.Dispose()
            btnSec4.BackgroundImage = Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec4.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Same steps as the section 1 button, for section 5.
    ''' </summary>
    Private Sub btnSec5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec5.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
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
        Try
            If btnSec5.BackgroundImage IsNot Nothing Then btnSec5.BackgroundImage.Dispose()
            btnSec5.BackgroundImage = Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec5.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Maps intSeccion 1 to 5 to SeccionN.jpg; any other value leaves strSeccion at its previous
    ''' path.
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

        ' If the image cannot be loaded the exception is swallowed and the previous map stays in
        ' place.
        Try
            Dim pic As New Bitmap(strSeccion)
            PictureBox1.AllowDrop = True
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
            ' The new image is assigned before the old one is disposed, so the picture box never
            ' points to a disposed image.
            Dim picAnt As Image = PictureBox1.Image
            PictureBox1.Image = pic
            If picAnt IsNot Nothing Then picAnt.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Starts a drag: keeps the offset between the screen cursor and the label's position, and
    ''' stores the table number and position in the shared fields.
    ''' </summary>
    Private Sub Label_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim c As Label = DirectCast(sender, Label)
        MousedownName = c.Name
        c.BringToFront()
        ' Cursor.Position is in screen coordinates and Location is relative to the picture box, so
        ' this offset turns later cursor positions back into label positions.
        MouseX = (Cursor.Position.X - c.Location.X)
        MouseY = (Cursor.Position.Y - c.Location.Y)
        c.Cursor = Cursors.Hand
        strMesaX = c.Name.ToString.Remove(0, 1)
        intPx = c.Location.X
        intPy = c.Location.Y
        strSta = "1"

    End Sub

    ''' <summary>
    ''' Ends a drag and saves the table: status "1" in normal mode, "0" when delete mode is checked,
    ''' at the last position recorded by the move handler.
    ''' </summary>
    Private Sub Label_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim c As Label = DirectCast(sender, Label)

        MousedownName = ""
        c.Cursor = Cursors.Default
        Select Case chkBorrar.Checked
            Case False
                strSta = "1"
            Case True
                strSta = "0"
        End Select


        strMesaX = c.Name.ToString.Remove(0, 1)

        Actualizar_Mesa()

    End Sub

    ''' <summary>
    ''' Moves only the label whose name was stored on mouse-down, keeping it inside the picture box.
    ''' </summary>
    Private Sub Label_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim BloqDeNota As Label = sender
        Dim punto As New Point(Cursor.Position.X, Cursor.Position.Y)
        ' Keeps the last cursor position between calls, so events with no real movement are
        ' ignored.
        Static puntoanterior As Point
        If punto <> puntoanterior Then
            If MousedownName = BloqDeNota.Name Then

                iXd = (Cursor.Position.X - MouseX)
                iYd = (Cursor.Position.Y - MouseY)

                ' Clamps to the right and bottom edges: with a width of 800, a label width of 50
                ' and a computed X of 780, 780 + 50 > 800, so X becomes 750.
                If (Cursor.Position.X - MouseX + BloqDeNota.Width) > PictureBox1.Width Then
                    iXd = PictureBox1.Width - BloqDeNota.Width
                End If
                If (Cursor.Position.Y - MouseY + BloqDeNota.Height) > PictureBox1.Height Then
                    iYd = PictureBox1.Height - BloqDeNota.Height
                End If
                ' Clamps to the left and top edges: any computed position of zero or less becomes
                ' 0.
                If (Cursor.Position.X - MouseX) <= 0 Then
                    iXd = 0
                End If
                If (Cursor.Position.Y - MouseY) <= 0 Then
                    iYd = 0
                End If
                BloqDeNota.Location = New Point(iXd, iYd)
            End If
            puntoanterior = Cursor.Position
            intPx = BloqDeNota.Location.X
            intPy = BloqDeNota.Location.Y
            strSta = "1"
        End If
        puntoanterior = Cursor.Position
    End Sub

    ''' <summary>
    ''' Runs the statement in strDatos on its own opened connection, shows any error in a message
    ''' box, and always closes and disposes the connection.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDPdv without opening it, so the caller must already hold it open;
    ''' errors are ignored, which lets seeding skip keys that cannot be inserted.
    ''' </summary>
    Private Sub Actualiza_datos2()

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception

        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes strSta, intPx and intPy for the key built from the current section and strMesaX, so
    ''' those shared fields must be set first.
    ''' </summary>
    Private Sub Actualizar_Mesa()
        strSec = intSeccion.ToString
        ' The key is the section digit followed by the table number: section 2 and table "045"
        ' give "2045"; with letters, "2B07".
        strCve = strSec & strMesaX
        strPdv = "UPDATE PdvMes SET " & _
                        "PdvMes_Sta = " & PreparaStr(strSta) & " ," & _
                        "PdvMes_Px = " & PreparaStr(CStr(intPx)) & " ," & _
                        "PdvMes_Py = " & PreparaStr(CStr(intPy)) & _
                        " WHERE PdvMes_Cve = " & PreparaStr(strCve)

        dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos()
    End Sub

    ''' <summary>
    ''' bolMesas chooses the query: False reads the one table in strMesa for the current section,
    ''' True reads all tables with status "1" in that section.
    ''' </summary>
    Private Sub Leer_Mesas()
        Try
            cnnBDMes.ConnectionString = modstrcnnBDPdv
            cnnBDMes.Open()
            Select Case bolMesas
                Case False
                    'Tomo estátus de la mesa
                    strMes = "SELECT * FROM vwMes   " & _
                            "WHERE aSec = " & PreparaStr(intSeccion.ToString) & _
                            " AND aMes = " & PreparaStr(strMesa)

                Case True
                    strMes = "SELECT * FROM vwMes  " & _
                            " WHERE aSec = " & PreparaStr(intSeccion.ToString) & _
                            " AND aSta = " & PreparaStr("1")
            End Select

            ' Each call builds a new DataSet, so tabMes only ever holds the rows of the last
            ' query.
            dapMes.SelectCommand = New SqlCommand(strMes, cnnBDMes)
            dasMes = New DataSet
            dapMes.Fill(dasMes, "tabMes")
            datMes = dasMes.Tables("tabMes")
            If dasMes IsNot Nothing Then
                davMes = New DataView
                davMes = dasMes.Tables("tabMes").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMes.Dispose()
            dasMes.Dispose()
            cnnBDMes.Close()
            cnnBDMes.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs the query in strCta and reads only its first row; bolExisteCta is True only when a row
    ''' was read.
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
                        ' Columns are read by position: 3 as the date, 18 and 23 as status
                        ' strings; each one falls back to now or "0" when it cannot be read.
                        datFec1 = darCta.GetDateTime(3)
                    Catch ex As Exception
                        datFec1 = Now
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
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCta.Dispose()
            dapCta.Dispose()
            If Not darCta Is Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Removes and disposes every marker label on the map; controls that are not labels are kept.
    ''' </summary>
    Private Sub Eliminar_Mesas()
        Dim ctl As Control

        ' The sweep is repeated as many times as there were controls at the start, so a label
        ' passed over while the collection shrinks is removed on a later sweep.
        For intI = 1 To PictureBox1.Controls.Count

            For Each ctl In PictureBox1.Controls
                If TypeOf ctl Is Label Then
                    PictureBox1.Controls.Remove(ctl)
                    ctl.Dispose()
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Seeds PdvMes with every possible key, each with status "0" and position 0,0: 999 numeric
    ''' tables for each of the 5 sections (4,995 rows), then 99 tables for each letter A to Z
    ''' (12,870 rows).
    ''' </summary>
    Private Sub Inicializar_Tabla()
        'inicializa con la alfa predeterminada

        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        ' The connection opened above stays open for all inserts, which Actualiza_datos2 needs,
        ' and is closed only after both loops.
        For intSec = 1 To 5
            strSec = intSec.ToString
            For intMesa = 1 To 999
                strMesa = intMesa.ToString.PadLeft(3, "0"c)
                strCve = strSec & strMesa
                Try
                    strPdv = "INSERT INTO PdvMes VALUES (" & _
                              PreparaStr(strCve) & "," & _
                              PreparaStr("0") & "," & _
                              PreparaStr(strSec) & "," & _
                              PreparaStr(strMesa) & "," & _
                              PreparaStr(CStr(0)) & "," & _
                              PreparaStr(CStr(0)) & ")"

                    dapPdv.InsertCommand = New SqlCommand(strPdv, cnnBDPdv)
                    strDatos = strPdv
                    Actualiza_datos2()
                Catch ex As Exception

                End Try
            Next
        Next

        'inicializa con las otras alfas

        For intSec = 1 To 5
            strSec = intSec.ToString
            ' Each case sets the letter 1 to 26 as A to Z before calling Crear_Tabla, which reads
            ' strAlfa and strSec from the fields.
            For intAlfa = 1 To 26
                Select Case intAlfa
                    Case 1
                        strAlfa = "A"
                        Crear_Tabla()
                    Case 2
                        strAlfa = "B"
                        Crear_Tabla()
                    Case 3
                        strAlfa = "C"
                        Crear_Tabla()
                    Case 4
                        strAlfa = "D"
                        Crear_Tabla()
                    Case 5
                        strAlfa = "E"
                        Crear_Tabla()
                    Case 6
                        strAlfa = "F"
                        Crear_Tabla()
                    Case 7
                        strAlfa = "G"
                        Crear_Tabla()
                    Case 8
                        strAlfa = "H"
                        Crear_Tabla()
                    Case 9
                        strAlfa = "I"
                        Crear_Tabla()
                    Case 10
                        strAlfa = "J"
                        Crear_Tabla()
                    Case 11
                        strAlfa = "K"
                        Crear_Tabla()
                    Case 12
                        strAlfa = "L"
                        Crear_Tabla()
                    Case 13
                        strAlfa = "M"
                        Crear_Tabla()
                    Case 14
                        strAlfa = "N"
                        Crear_Tabla()
                    Case 15
                        strAlfa = "O"
                        Crear_Tabla()
                    Case 16
                        strAlfa = "P"
                        Crear_Tabla()
                    Case 17
                        strAlfa = "Q"
                        Crear_Tabla()
                    Case 18
                        strAlfa = "R"
                        Crear_Tabla()
                    Case 19
                        strAlfa = "S"
                        Crear_Tabla()
                    Case 20
                        strAlfa = "T"
                        Crear_Tabla()
                    Case 21
                        strAlfa = "U"
                        Crear_Tabla()
                    Case 22
                        strAlfa = "V"
                        Crear_Tabla()
                    Case 23
                        strAlfa = "W"
                        Crear_Tabla()
                    Case 24
                        strAlfa = "X"
                        Crear_Tabla()
                    Case 25
                        strAlfa = "Y"
                        Crear_Tabla()
                    Case 26
                        strAlfa = "Z"
                        Crear_Tabla()

                End Select
            Next
        Next
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()

    End Sub

    ''' <summary>
    ''' Inserts tables 01 to 99 for the letter in strAlfa within section strSec, for example "B07"
    ''' with key "3B07" in section 3.
    ''' </summary>
    Private Sub Crear_Tabla()
        For intMesa = 1 To 99
            ' The number is padded to two digits so that letter and number always make three
            ' characters, like the numeric "045".
            strMesa = strAlfa & intMesa.ToString.PadLeft(2, "0"c)
            strCve = strSec & strMesa
            Try
                strPdv = "INSERT INTO PdvMes VALUES (" & _
                          PreparaStr(strCve) & "," & _
                          PreparaStr("0") & "," & _
                          PreparaStr(strSec) & "," & _
                          PreparaStr(strMesa) & "," & _
                          PreparaStr(CStr(0)) & "," & _
                          PreparaStr(CStr(0)) & ")"

                dapPdv.InsertCommand = New SqlCommand(strPdv, cnnBDPdv)
                strDatos = strPdv
                Actualiza_datos2()
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal: blank or space-only text becomes the unquoted word NULL,
    ''' anything else is trimmed and quoted.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        ' Single quotes are doubled before quoting: "O'Neil " becomes 'O''Neil'.
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Red text signals that delete mode is on; clicking or releasing a marker then removes it or
    ''' saves it with status "0".
    ''' </summary>
    Private Sub chkBorrar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBorrar.CheckedChanged
        Select Case chkBorrar.Checked
            Case False
                chkBorrar.ForeColor = Color.Black
            Case True
                chkBorrar.ForeColor = Color.Red
        End Select
    End Sub

    ''' <summary>
    ''' Opens one shared connection and reads all five captions through it, since Leer_Secciones
    ''' uses cnnBDMap without opening it.
    ''' </summary>
    Private Sub Cargar_Secciones()
        cnnBDMap.ConnectionString = modstrcnnBDPdv
        cnnBDMap.Open()
        For intI = 1 To 5
            ' Leer_Secciones takes the section number from the shared intI set by this loop.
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
    ''' Enables only the buttons whose map image exists; any missing image also shows lblMsg.
    ''' </summary>
    Private Sub Habilitar_Secciones()
        For intI = 1 To 5
            Select Case intI
                Case 1
                    If File.Exists(strPathMapa + "\" & "Seccion1.jpg") Then
                        btnSec1.Enabled = True
                    Else
                        btnSec1.Enabled = False
                        lblMsg.Visible = True
                    End If
                Case 2
                    If File.Exists(strPathMapa + "\" & "Seccion2.jpg") Then
                        btnSec2.Enabled = True
                    Else
                        btnSec2.Enabled = False
                        lblMsg.Visible = True
                    End If
                Case 3
                    If File.Exists(strPathMapa + "\" & "Seccion3.jpg") Then
                        btnSec3.Enabled = True
                    Else
                        btnSec3.Enabled = False
                        lblMsg.Visible = True
                    End If
                Case 4
                    If File.Exists(strPathMapa + "\" & "Seccion4.jpg") Then
                        btnSec4.Enabled = True
                    Else
                        btnSec4.Enabled = False
                        lblMsg.Visible = True
                    End If
                Case 5
                    If File.Exists(strPathMapa + "\" & "Seccion5.jpg") Then
                        btnSec5.Enabled = True
                    Else
                        btnSec5.Enabled = False
                        lblMsg.Visible = True
                    End If
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Reads the caption of section intI from the second column of PdvSec into strDes(intI); with
    ''' no row the caption stays empty.
    ''' </summary>
    Private Sub Leer_Secciones()
        Try
            bolExisteMap = False
            strDes(intI) = ""
            strMap = "SELECT * FROM PdvSec WHERE PdvSec_Cve = " & PreparaStr(CStr(intI))
            cmdMap = New SqlCommand(strMap, cnnBDMap)

            dapMap.SelectCommand = New SqlCommand(strMap, cnnBDMap)
            darMap = cmdMap.ExecuteReader
            If darMap.HasRows Then
                If darMap.Read Then
                    Try
                        strDes(intI) = darMap.GetString(1).Trim
                    Catch ex As Exception
                        ' If the column cannot be read as text, the caption becomes "Sección"
                        ' followed by the number.
                        strDes(intI) = "Sección " & intI.ToString
                    End Try

                    bolExisteMap = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdMap.Dispose()
            dapMap.Dispose()
            If Not darMap Is Nothing Then darMap.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Disposes the current image of all five section buttons and loads the blue image into each; a
    ''' load failure leaves that button without an image.
    ''' </summary>
    Private Sub Activar_ColoresAzul()
        For Each btnSec As Button In {btnSec1, btnSec2, btnSec3, btnSec4, btnSec5}
            If btnSec.BackgroundImage IsNot Nothing Then btnSec.BackgroundImage.Dispose()
        Next
        Try
            btnSec1.BackgroundImage = Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec1.BackgroundImage = Nothing
        End Try
        Try
            btnSec2.BackgroundImage = Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec2.BackgroundImage = Nothing
        End Try
        Try
            btnSec3.BackgroundImage = Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec3.BackgroundImage = Nothing
        End Try
        Try
            btnSec4.BackgroundImage = Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec4.BackgroundImage = Nothing
        End Try
        Try
            btnSec5.BackgroundImage = Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec5.BackgroundImage = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Passes the current user and the shared strTipo and strActividad to claRegSeg, so callers
    ''' must set those two first.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub


    ''' <summary>
    ''' Asks for an access code and, only if it matches a value computed from today's date, seeds
    ''' the table grid and records the action.
    ''' </summary>
    Private Sub PicLogo_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        strPsw = InputBox("Para uso exclusivo de Nortia...", "Clave de acceso...")
        ' The expected code is the sum of today's year, month and day plus fixed constants,
        ' converted to a string, so it changes every day.
        If strPsw <> CStr(Now.Year + Now.Month + Now.Day + 1991 + 5) Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            bolPsw = False
            Exit Sub
        End If
        Inicializar_Tabla()
        strTipo = "P"
        strActividad = "Administrados de mesas inicializado"
        Registra_seguridad()

    End Sub

    ''' <summary>
    ''' A click on this label closes the form, like the exit button.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        Me.Close()
    End Sub
End Class
