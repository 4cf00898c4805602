' Shows up to five floor-section maps, each with a label per table (mesa), and colours each label
' by whether its table has an open account and how long it has been open. The user picks a table,
' which goes to the shared mCta, or presses btnLle, which sets mTip and mNomTip; either way the
' form then closes. On load the table list is built and section 1 is shown. The section captions
' are read from PdvSec, and each section button is enabled only if its map image exists. Each
' section button clears the old labels, loads that section's image and calls Exhibir_Mesas.
' Database access uses one SqlConnection field per table, opened and disposed around each use.
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmPdv_AdmMesas2

    'Defino conexión
    Private cnnBDPdv As New SqlConnection
    Private cnnBDMes As New SqlConnection
    Private cnnBDCta As New SqlConnection
    Private cnnBDMap As New SqlConnection
    Private cnnBDTip As New SqlConnection

    'Defino adaptador y comando
    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As New DataSet
    Private davPdv As New DataView
    Private datPdv As New DataTable
    Private strPdv As String

    'Defino adaptador y comando
    Private dapTip As New SqlDataAdapter
    Private cmdTip As New SqlCommand
    Private darTip As SqlDataReader
    Private dasTip As New DataSet
    Private davTip As New DataView
    Private datTip As New DataTable
    Private strTip As String

    'Defino adaptador y comando
    Private dapMes As New SqlDataAdapter
    Private cmdMes As New SqlCommand
    Private darMes As SqlDataReader
    Private dasMes As New DataSet
    Private davMes As New DataView
    Private datMes As New DataTable
    Private strMes As String

    'Defino adaptador y comando
    Private dapCta As New SqlDataAdapter
    Private cmdCta As New SqlCommand
    Private darCta As SqlDataReader
    Private dasCta As New DataSet
    Private davCta As New DataView
    Private datCta As New DataTable
    Private strCta As String

    'Defino adaptador y comando
    Private dapMap As New SqlDataAdapter
    Private cmdMap As New SqlCommand
    Private darMap As SqlDataReader
    Private dasMap As New DataSet
    Private davMap As New DataView
    Private datMap As New DataTable
    Private strMap As String

    'Defino comando
    Private strDatos As String
    Private cmdDatos As New SqlCommand

    'Defino global
    Private intI As Integer
    Private intMesa As Integer
    Private intSeccion As Integer
    Private intSec As Integer
    Private intPx As Integer
    Private intPy As Integer
    Private intMin As Integer

    ''' <summary>
    ''' Built from the first two characters of the current directory, so a current directory of
    ''' C:\Apps gives C:\SierraDocs\Pdv\Imagenes\Secciones.
    ''' </summary>
    Private strPathMapa As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Secciones"

    Private strSeccion As String
    Private strMesa As String
    Private strSec As String
    Private strCve As String
    Private strSta As String
    Private strMesaX As String
    Private strFechaG As String
    Private strNumMesa As String
    Private strStaAct As String
    Private strStaAbi As String

    Private bolSel As Boolean
    Private bolMesas As Boolean
    Private bolExisteCta As Boolean
    Private bolExisteMap As Boolean

    Private pntMesa As Point

    'Objecto temporal
    Private MouseX As Int32
    Private MouseY As Int32
    Private MousedownName As String

    Private strAzul As String
    Private strRojo As String
    Private strArch As String

    'Defino el registro a actualizar
    Private dr1, dr2 As DataRow
    ''' <summary>
    ''' Holds section captions at indexes 1 to 5, filled by Leer_Secciones and copied to
    ''' btnSec1..btnSec5; index 0 is never written.
    ''' </summary>
    Private strDes(5) As String

    'Defino fechas globales
    Private datFec1, datFec2 As Date

    Private iXd As Integer
    Private iYd As Integer

    ''' <summary>
    ''' Used only when the shared flag mRes is 1, to resize the form to mWidht by mHeight and shrink
    ''' it back around section changes.
    ''' </summary>
    Dim claResize As New claseResizeForm


    ''' <summary>
    ''' Inicia_Mapa runs before Cargar_Secciones, so section 1's map and tables are in place before
    ''' captions are read and buttons are enabled by file existence.
    ''' </summary>
    Private Sub frmPdv_AdmMesas2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        'Asigno colores a las secciones
        strAzul = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\Azul1.Png"
        strRojo = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\Rojo1.Png"

        'Inicia mapa
        Inicia_Mapa()

        'Cargo información de Secciones
        Cargar_Secciones()

        'Habilito botones de secciones
        Habilitar_Secciones()


        Dim prop5 As String
        ' The 69th character of the shared mVecPos string decides whether btnLle is shown; any
        ' value other than "1", including a string too short to reach position 69, hides it.
        prop5 = Mid(mVecPos, 69, 1)
        If prop5 = "1" Then
            btnLle.Visible = True
        Else
            btnLle.Visible = False
        End If


        Try
            ' Image.FromFile keeps its source file open until the image is disposed, so the
            ' previous background is disposed before it is replaced; a missing file leaves the
            ' button with no image.
            If btnSec1.BackgroundImage IsNot Nothing Then btnSec1.BackgroundImage.Dispose()
            btnSec1.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec1.BackgroundImage = Nothing
        End Try


        ' Resizing and centring happen only after all controls have their images and captions, so
        ' they are scaled in their final state.
        If mRes = 1 Then
            'ENVIO A REDIMENSIONAR Y CENTRAR EL FORMULARIO
            claResize.ResizeForm(Me, mWidht, mHeight)
            CenterToScreen()

        End If


        ' Logo or icon failures are ignored so the form still opens without them.
        Dim vLogo As New claseLogoSierra
        vLogo.clase_ExhibeLogo()
        Try

            PicLogo.Image = vLogo.clase_picLogo1c

        Catch ex As Exception

        End Try
        Try
            Me.Icon = vLogo.clase_icon
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Inicia_Mapa()

        'Asigno sorteo a listbox y la lleno de mesas
        lstMesas.Sorted = True
        For intI = 1 To 999
            lstMesas.Items.Add(intI.ToString.PadLeft(3, CChar("0")))
        Next

        'Asigno sección 1 al inicio y obtengo los colores
        intSeccion = 1
        PictureBox1.BringToFront()
        Exhibe_mapa()

        'Asigno colores
        Activar_ColoresAzul()
        ' Marks red the button for the shared section number mSec; Load then also paints btnSec1
        ' red.
        Asignar_ColorRojo()

        'Asigno colores a las mesas
        Exhibir_Mesas()

    End Sub
    ''' <summary>
    ''' Click handler for a table label: turns the label name into the six-digit account key mCta
    ''' and closes the form, leaving mintBtnRes unchanged.
    ''' </summary>
    Sub removeLbl(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctl As Object
        Dim id As String

        id = DirectCast(sender, Label).Name

        For Each ctl In PictureBox1.Controls
            If TypeOf ctl Is Label Then
                If ctl.name = id Then
                    ' Removes every "m" from the name and left-pads with zeros to six characters,
                    ' so label m15 gives "15" and then mCta = "000015".
                    strMesaX = ctl.Name.ToString.Replace("m", String.Empty)
                    mCta = StrDup(6 - Len(strMesaX), "0") & strMesaX

                    Me.Close()


                    Exit Sub

                End If
            End If
        Next
    End Sub
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click

        ' Cleared only on this exit path; a table click or btnLle closes the form without touching
        ' it.
        mintBtnRes = 0

        'Cierro forma
        Me.Close()

    End Sub
    ''' <summary>
    ''' The five section handlers do the same steps and differ only in the section number and which
    ''' button turns red.
    ''' </summary>
    Private Sub btnSec1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec1.Click
        Cursor.Current = Cursors.WaitCursor

        ' With resizing on, the form is hidden and shrunk back to its base size while labels are
        ' rebuilt, then rescaled and shown again.
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If


        'Elimino mesas anteriores
        Eliminar_Mesas()
        ' The delete check box is reset on every section change.
        chkBorrar.Checked = False

        intSeccion = 1
        PictureBox1.BringToFront()
        Exhibe_mapa()

        'Exhibo mesas de la secciòn
        Exhibir_Mesas()

        'Asigno colores
        Activar_ColoresAzul()
        Try
            If btnSec1.BackgroundImage IsNot Nothing Then btnSec1.BackgroundImage.Dispose()
            btnSec1.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec1.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If

        Cursor.Current = Cursors.Default

    End Sub
    Private Sub btnSec2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec2.Click
        Cursor.Current = Cursors.WaitCursor

        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If

        'Elimino mesas anteriores
        Eliminar_Mesas()
        chkBorrar.Checked = False

        intSeccion = 2
        PictureBox1.BringToFront()
        Exhibe_mapa()

        'Exhibo mesas de la secciòn
        Exhibir_Mesas()

        'Asigno colores
        Activar_ColoresAzul()
        Try
            If btnSec2.BackgroundImage IsNot Nothing Then btnSec2.BackgroundImage.Dispose()
            btnSec2.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec2.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If

        Cursor.Current = Cursors.Default

    End Sub
    Private Sub btnSec3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec3.Click
        Cursor.Current = Cursors.WaitCursor

        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If

        'Elimino mesas anteriores
        Eliminar_Mesas()
        chkBorrar.Checked = False

        intSeccion = 3
        PictureBox1.BringToFront()
        Exhibe_mapa()

        'Exhibo mesas de la secciòn
        Exhibir_Mesas()

        'Asigno colores
        Activar_ColoresAzul()
        Try
            If btnSec3.BackgroundImage IsNot Nothing Then btnSec3.BackgroundImage.Dispose()
            btnSec3.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec3.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If

        Cursor.Current = Cursors.Default


    End Sub
    Private Sub btnSec4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec4.Click
        Cursor.Current = Cursors.WaitCursor


        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If

        'Elimino mesas anteriores
        Eliminar_Mesas()
        chkBorrar.Checked = False

        intSeccion = 4
        PictureBox1.BringToFront()
        Exhibe_mapa()

        'Exhibo mesas de la secciòn
        Exhibir_Mesas()

        'Asigno colores
        Activar_ColoresAzul()
        Try
            If btnSec4.BackgroundImage IsNot Nothing Then btnSec4.BackgroundImage.Dispose()
            btnSec4.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec4.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnSec5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec5.Click

        Cursor.Current = Cursors.WaitCursor

        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If

        'Elimino mesas anteriores
        Eliminar_Mesas()
        chkBorrar.Checked = False

        intSeccion = 5
        PictureBox1.BringToFront()
        Exhibe_mapa()

        'Exhibo mesas de la secciòn
        Exhibir_Mesas()

        'Asigno colores
        Activar_ColoresAzul()
        Try
            If btnSec5.BackgroundImage IsNot Nothing Then btnSec5.BackgroundImage.Dispose()
            btnSec5.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
        Catch ex As Exception
            btnSec5.BackgroundImage = Nothing
        End Try

        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            ' Only section 5 also recentres the form after rescaling.
            CenterToScreen()
            Me.Visible = True
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Numbers 1 to 5 map to Seccion1.jpg to Seccion5.jpg; any other intSeccion keeps the previous
    ''' strSeccion. A file that fails to load is ignored and the current map stays.
    ''' </summary>
    Private Sub Exhibe_mapa()
        'Asigno el archivo de la imagen de mapa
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

        Try
            'Creo el objeto bitmap con la imagen de mapa
            Dim vBit As New Bitmap(strSeccion)

            PictureBox1.AllowDrop = True
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
            ' The new bitmap is assigned before the old one is disposed, so the PictureBox never
            ' holds a disposed image.
            Dim vAnt As System.Drawing.Image = PictureBox1.Image
            PictureBox1.Image = vBit
            If vAnt IsNot Nothing Then vAnt.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Loads vwMes rows for the current section into dasMes, datMes and davMes. When bolMesas is
    ''' True, every row of the section with aSta '1' is loaded; when it is False, only the row whose
    ''' aMes equals strMesa is loaded.
    ''' </summary>
    Private Sub Leer_Mesas()

        Const bolTPV As Boolean = True

        Try

            cnnBDMes.ConnectionString = modstrcnnBDPdv
            cnnBDMes.Open()

            ' Select Case on a Boolean: Case Not bolTPV matches False and Case bolTPV matches
            ' True, so exactly one query is built.
            Select Case bolMesas

                Case Not bolTPV

                    strMes = "SELECT * FROM vwMes  " & _
                                  " WHERE aSec = " & PreparaStr(intSeccion.ToString) & _
                                  " AND aMes = " & PreparaStr(strMesa)

                Case bolTPV

                    strMes = "SELECT * FROM vwMes  " & _
                                  " WHERE aSec = " & PreparaStr(intSeccion.ToString) & _
                                  " AND aSta = " & PreparaStr("1")


            End Select


            dapMes.SelectCommand = New SqlClient.SqlCommand(strMes, cnnBDMes)
            dasMes = New DataSet
            dapMes.Fill(dasMes, "tabMes")
            datMes = dasMes.Tables("tabMes")

            ' davMes is the default view of the filled table, so filters or sorts on it act on the
            ' same rows as datMes.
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
    Private Sub Asignar_Colores()

        Dim t As Object

        Try

            ' Pads the table number to six characters, so "12" becomes "000012"; if strMesa is
            ' longer than six, StrDup gets a negative count and throws, and mCta becomes "".
            mCta = StrDup(6 - Len(strMesa), "0") & strMesa

        Catch ex As Exception

            mCta = ""

        End Try

        'Selecciono cuenta 
        strCta = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta) & _
                                      " AND PdvCta_StaAbi = " & PreparaStr("0")

        Leer_Cta()

        'Si es una mesa disponible
        If bolExisteCta = False Then

            strNumMesa = "m" & strMesa

            For Each t In PictureBox1.Controls

                If TypeOf t Is Label Then

                    If t.name = strNumMesa Then
                        CType(t, Label).BackColor = Color.White
                        CType(t, Label).ForeColor = Color.Black
                        strMesa = ""
                    End If

                End If

            Next

        ElseIf bolExisteCta = True Then

            ' Minutes from datFec1 to datFec2 pick the colour: below mintMin1 green, below
            ' mintMin2 yellow, otherwise red. For example, with thresholds 30 and 60, an account
            ' open 45 minutes shows yellow and one open 90 minutes shows red.
            intMin = DateDiff(DateInterval.Minute, datFec1, datFec2)

            Select Case intMin

                Case Is < mintMin1

                    strNumMesa = "m" & strMesa

                    For Each t In PictureBox1.Controls

                        If TypeOf t Is Label Then

                            If t.name = strNumMesa Then
                                CType(t, Label).BackColor = Color.Green
                                CType(t, Label).ForeColor = Color.White
                                strMesa = ""
                            End If

                        End If

                    Next

                Case Is < mintMin2

                    strNumMesa = "m" & strMesa

                    For Each t In PictureBox1.Controls

                        If TypeOf t Is Label Then

                            If t.name = strNumMesa Then
                                CType(t, Label).BackColor = Color.Yellow
                                CType(t, Label).ForeColor = Color.Black
                                strMesa = ""
                            End If

                        End If

                    Next

                Case Else

                    strNumMesa = "m" & strMesa

                    For Each t In PictureBox1.Controls

                        If TypeOf t Is Label Then

                            If t.name = strNumMesa Then
                                CType(t, Label).BackColor = Color.Red
                                CType(t, Label).ForeColor = Color.White
                                strMesa = ""
                            End If

                        End If

                    Next

            End Select

        End If

        ' strMesa is always emptied at the end, so the next call must set it again first.
        strMesa = String.Empty


    End Sub
    ''' <summary>
    ''' Runs the query in strCta and reads only the first row. It sets bolExisteCta True only when a
    ''' row was read; a query error shows a message and leaves it False.
    ''' </summary>
    Private Sub Leer_Cta()

        Try

            bolExisteCta = False

            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdCta = New SqlCommand(strCta, cnnBDCta)

            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader()

            If darCta.HasRows Then

                If darCta.Read() Then

                    'FECHA
                    Try
                        ' Columns are read by position 2, 18 and 23 of SELECT *, so the PdvCta
                        ' column order must match. A null or wrong-type value falls back to Now or
                        ' "0".
                        datFec1 = darCta.GetDateTime(2)
                    Catch ex As Exception
                        datFec1 = Now
                    End Try

                    'ESTATUS ACTUAL
                    Try
                        strStaAct = darCta.GetString(18).Trim
                    Catch ex As Exception
                        strStaAct = "0"
                    End Try

                    'ESTATUS ABIERTO/CERRADO
                    Try
                        strStaAbi = darCta.GetString(23).Trim
                    Catch ex As Exception
                        strStaAbi = "0"
                    End Try

                    bolExisteCta = True

                End If

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString())

        Finally


            cmdCta.Dispose()
            dapCta.Dispose()
            ' The reader is closed before the connection; a reader that was never opened is
            ' skipped.
            If Not darCta Is Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Removes every Label from PictureBox1 and disposes it. Because the collection shrinks while
    ''' For Each walks it, the sweep is repeated once for each control present at the start, and any
    ''' label left after one pass is removed in a later pass.
    ''' </summary>
    Private Sub Eliminar_Mesas()

        Dim ctl As Control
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
    ''' Turns a value into an SQL literal: blank or spaces give the bare word NULL. Otherwise single
    ''' quotes are doubled and the trimmed text is quoted, so "O'Neil " gives 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim() = "" Then

            PreparaStr = "NULL"

        Else

            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim() & "'"

        End If

    End Function
    ''' <summary>
    ''' Opens cnnBDMap once for all five lookups. Leer_Secciones relies on it staying open and does
    ''' not close it, so it is closed and disposed only after the loop.
    ''' </summary>
    Private Sub Cargar_Secciones()

        'Abro conexión
        cnnBDMap.ConnectionString = modstrcnnBDPdv
        cnnBDMap.Open()

        'Recorrer pliegos
        For intI = 1 To 5

            'Leer secciones
            Leer_Secciones()

        Next


        'Cargar 5 secciones
        btnSec1.Text = strDes(1)
        btnSec2.Text = strDes(2)
        btnSec3.Text = strDes(3)
        btnSec4.Text = strDes(4)
        btnSec5.Text = strDes(5)

        cnnBDMap.Close()
        cnnBDMap.Dispose()

    End Sub
    ''' <summary>
    ''' A section button is enabled only when its SeccionN.jpg exists in strPathMapa, matching the
    ''' file Exhibe_mapa loads for that section.
    ''' </summary>
    Private Sub Habilitar_Secciones()

        'Recorrer pliegos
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
    ''' Reads the caption of section intI from PdvSec into strDes(intI), which is set to "" first,
    ''' so a section with no row keeps an empty caption.
    ''' </summary>
    Private Sub Leer_Secciones()


        Try


            bolExisteMap = False

            strDes(intI) = ""

            'Selecciono sección 
            strMap = "SELECT * FROM PdvSec WHERE PdvSec_Cve = " & PreparaStr(intI)

            cmdMap = New SqlCommand(strMap, cnnBDMap)

            dapMap.SelectCommand = New SqlClient.SqlCommand(strMap, cnnBDMap)
            darMap = cmdMap.ExecuteReader()

            If darMap.HasRows Then

                If darMap.Read() Then

                    'DES
                    Try
                        strDes(intI) = darMap.GetString(1).Trim
                    Catch ex As Exception
                        ' A null or non-text caption column falls back to "Sección" plus the
                        ' number, for example "Sección 3".
                        strDes(intI) = "Sección " & intI.ToString
                    End Try

                    bolExisteMap = True

                End If

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString())

        Finally


            cmdMap.Dispose()
            dapMap.Dispose()
            If Not darMap Is Nothing Then darMap.Close()

        End Try

    End Sub
    ''' <summary>
    ''' Paints red the button of the shared section number mSec; values outside 1 to 5 change
    ''' nothing.
    ''' </summary>
    Private Sub Asignar_ColorRojo()
        Select Case mSec

            Case 1

                Try
                    If btnSec1.BackgroundImage IsNot Nothing Then btnSec1.BackgroundImage.Dispose()
                    btnSec1.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
                Catch ex As Exception
                    btnSec1.BackgroundImage = Nothing
                End Try


            Case 2
                Try
                    If btnSec2.BackgroundImage IsNot Nothing Then btnSec2.BackgroundImage.Dispose()
                    btnSec2.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
                Catch ex As Exception
                    btnSec2.BackgroundImage = Nothing
                End Try

            Case 3

                Try
                    If btnSec3.BackgroundImage IsNot Nothing Then btnSec3.BackgroundImage.Dispose()
                    btnSec3.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
                Catch ex As Exception
                    btnSec3.BackgroundImage = Nothing
                End Try

            Case 4

                Try
                    If btnSec4.BackgroundImage IsNot Nothing Then btnSec4.BackgroundImage.Dispose()
                    btnSec4.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
                Catch ex As Exception
                    btnSec4.BackgroundImage = Nothing
                End Try


            Case 5

                Try
                    If btnSec5.BackgroundImage IsNot Nothing Then btnSec5.BackgroundImage.Dispose()
                    btnSec5.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
                Catch ex As Exception
                    btnSec5.BackgroundImage = Nothing
                End Try

        End Select
    End Sub
    ''' <summary>
    ''' Every section button's image is disposed first, releasing its file, then each is reloaded
    ''' blue from its own copy of strAzul. A section handler then repaints its own button red.
    ''' </summary>
    Private Sub Activar_ColoresAzul()

        For Each btnSec As Button In {btnSec1, btnSec2, btnSec3, btnSec4, btnSec5}
            If btnSec.BackgroundImage IsNot Nothing Then btnSec.BackgroundImage.Dispose()
        Next

        Try
            btnSec1.BackgroundImage = System.Drawing.Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec1.BackgroundImage = Nothing
        End Try

        Try
            btnSec2.BackgroundImage = System.Drawing.Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec2.BackgroundImage = Nothing
        End Try

        Try
            btnSec3.BackgroundImage = System.Drawing.Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec3.BackgroundImage = Nothing
        End Try

        Try
            btnSec4.BackgroundImage = System.Drawing.Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec4.BackgroundImage = Nothing
        End Try

        Try
            btnSec5.BackgroundImage = System.Drawing.Image.FromFile(strAzul)
        Catch ex As Exception
            btnSec5.BackgroundImage = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Sets type 2, stores its name in mNomTip through Leer_Tipo, clears mCta so no table is
    ''' selected, and closes the form.
    ''' </summary>
    Private Sub btnLle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLle.Click

        mTip = 2

        cnnBDTip.ConnectionString = modstrcnnBDPdv
        cnnBDTip.Open()
        Leer_Tipo()
        cnnBDTip.Close()
        cnnBDTip.Dispose()

        mCta = ""

        Me.Close()

    End Sub
    ''' <summary>
    ''' Expects cnnBDTip already open, since btnLle_Click opens and closes it around this call.
    ''' mNomTip stays "" when no PdvTpo row matches mTip or its second column is not text.
    ''' </summary>
    Private Sub Leer_Tipo()

        Try

            'Selecciono tipo
            mNomTip = ""
            strTip = "SELECT * FROM PdvTpo WHERE PdvTpo_Cve = " & PreparaStr(mTip)
            cmdTip = New SqlCommand(strTip, cnnBDTip)
            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDTip)
            darTip = cmdTip.ExecuteReader()

            If darTip.HasRows Then
                If darTip.Read() Then

                    'DES
                    Try
                        mNomTip = darTip.GetString(1).Trim()
                    Catch ex As Exception
                        mNomTip = ""
                    End Try

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdTip.Dispose()
            dapTip.Dispose()
            If Not darTip Is Nothing Then darTip.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Sets PdvCta_Tip to the shared mTip on the account whose PdvCta_Con equals mPtr. The
    ''' statement runs through strDatos in Actualiza_datosCta.
    ''' </summary>
    Private Sub Actualizar_Cuenta()

        'Actualizo cuenta 
        strCta = "UPDATE PdvCta SET PdvCta_Tip = " & PreparaStr(mTip) & _
                                    " WHERE PdvCta_Con = " & PreparaStr(mPtr)

        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datosCta()

    End Sub
    ''' <summary>
    ''' Runs strDatos as a non-query on cnnBDCta. Errors are shown in a message box and not
    ''' rethrown, so callers cannot tell whether the update happened.
    ''' </summary>
    Private Sub Actualiza_datosCta()


        Try

            ' The connection string is set on each call because the Finally block of this and of
            ' Leer_Cta disposes the same connection object.
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()

        End Try

    End Sub

End Class
