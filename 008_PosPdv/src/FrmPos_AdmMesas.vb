' Shows one of up to five section map images in PictureBox1 and colours the table labels on it by
' whether each table has an open account and how long it has been open. It also styles the section
' and exit buttons from colour-or-image settings read from the database. Clicking a table label
' loads that table's open account into shared module values and, through an options dialog,
' returns to the map, closes the form for printing, or runs a two-click transfer between tables.
' State passes mostly through form fields such as intI, strAdj, strImgX and strColor, and through
' module values set before a helper runs, so the order of assignments before each call matters.
' Each query opens a connection, reads, and closes it in Finally; exceptions are swallowed and
' leave defaults.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.IO
#End Region
Partial Public Class FrmPos_AdmMesas

#Region "Declaraciones"
    ''' <summary>
    ''' One connection object per query area. Each reader method sets ConnectionString, opens, and
    ''' closes and disposes the connection in its own Finally, so no connection stays open between
    ''' calls.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDMes As New SqlConnection
    Dim cnnBDCta As New SqlConnection
    Dim cnnBDMap As New SqlConnection
    Dim cnnBDTip As New SqlConnection
    Dim cnnBDPrg As New SqlConnection
    Dim cnnBDEpu As New SqlConnection
    Dim cnnBDCli As New SqlConnection
    Dim cnnBDCdx As New SqlConnection

    ''' <summary>
    ''' Adapter, data set, view and query for the button-style rows read by Leer_BtnBas7.
    ''' Asignar_Boton later indexes davBas7 by row position.
    ''' </summary>
    Dim cnnBDBas7 As New SqlConnection
    Dim dapBas7 As New SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As New SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable

    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String


    Dim dapCdx As New SqlDataAdapter
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim strCdx As String

    Dim dapTip As New SqlDataAdapter
    Dim cmdTip As New SqlCommand
    Dim darTip As SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim strTip As String


    ''' <summary>
    ''' Query objects for the table rows of a section. Exhibir_Mesas2 iterates davMes after
    ''' Leer_Mesas fills it.
    ''' </summary>
    Dim dapMes As New SqlDataAdapter
    Dim cmdMes As New SqlCommand
    Dim darMes As SqlDataReader
    Dim dasMes As New DataSet
    Dim davMes As New DataView
    Dim datMes As New DataTable
    Dim strMes As String

    ''' <summary>
    ''' Query objects for account lookups. Leer_Cta executes whatever text is in strCta, so callers
    ''' must assign strCta first.
    ''' </summary>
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

    Dim dapPrg As New SqlDataAdapter
    Dim cmdPrg As New SqlCommand
    Dim darPrg As SqlDataReader
    Dim dasPrg As New DataSet
    Dim davPrg As New DataView
    Dim datPrg As New DataTable
    Dim strPrg As String

    Dim dapEpu As New SqlDataAdapter
    Dim cmdEpu As New SqlCommand
    Dim darEpu As SqlDataReader
    Dim dasEpu As New DataSet
    Dim davEpu As New DataView
    Dim datEpu As New DataTable
    Dim strEpu As String

    Dim dapCli As New SqlDataAdapter
    Dim cmdCli As New SqlCommand
    Dim darCli As SqlDataReader
    Dim dasCli As New DataSet
    Dim davCli As New DataView
    Dim datCli As New DataTable
    Dim strCli As String


    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' intI is shared by many methods as a loop counter, a davBas7 row index, a strDes index and a
    ''' btn index. A callee that assigns intI changes the value its caller's loop or lookup sees.
    ''' </summary>
    Dim intI As Integer
    Dim intMesa As Integer
    Dim intSeccion As Integer
    Dim intSec As Integer
    Dim intPx As Integer
    Dim intPy As Integer
    Dim intMin As Integer

    ''' <summary>
    ''' Built from the first two characters of the current directory, i.e. its drive letter and
    ''' colon. For example, a current directory of D:\Work gives a path starting with D:.
    ''' </summary>
    Dim strPathMapa As String = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Imagenes\Secciones"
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
    Dim bolExiste As Boolean
    Dim pntMesa As Point

    Dim MouseX As Integer
    Dim MouseY As Integer
    Dim intDia As Integer

    Dim MousedownName As String
    Dim strAzul As String
    Dim strRojo As String
    Dim strArch As String
    Dim strPer As String
    Dim strNot As String
    Dim strMsgLog As String
    Dim strHor As String
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    ''' <summary>
    ''' Indexed 1 to 5 by section number, so element 0 is never filled. Leer_Secciones writes it and
    ''' Cargar_Secciones copies it to the button captions.
    ''' </summary>
    Dim strDes(5) As String
    Dim datFec1 As DateTime
    Dim datFec2 As DateTime
    Dim datFec As DateTime
    Dim iXd As Integer
    Dim iYd As Integer
    Dim intCtasAbi As Integer

    ''' <summary>
    ''' Used to shrink and restore control sizes around rebuilds when mRes is 1.
    ''' </summary>
    Dim claResize As New claseResizeForm
    Dim decMaxCreDia As Decimal
    Dim decMaxCreMes As Decimal
    Dim decMaxCreAno As Decimal
    Dim BolExhibir As Boolean
    ''' <summary>
    ''' Only slots 1 and 2 are filled, by Cargar_OtrosBotones. Asignar_BotonPan paints
    ''' intB7(intBtn).
    ''' </summary>
    Dim intB7(10) As Button
    ''' <summary>
    ''' Slots 1 to 5 hold the section buttons during Load so Exhibe_BtnRep can style them by index
    ''' intI.
    ''' </summary>
    Dim btn(5) As Button
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim intSta As Integer
    Dim intTrf As Integer
    Dim intPtr As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strAdj2 As String
    Dim strCta1 As String
    Dim strCta2 As String
    ''' <summary>
    ''' Holds the Color resolved by Leer_Color from the name in strImgX. It stays Color.Empty when
    ''' no name resolves.
    ''' </summary>
    Dim strColor As System.Drawing.Color

#End Region

#Region "Form Activated"

    ''' <summary>
    ''' The load order matters. Inicia_Mapa must set intSeccion and draw the map before section
    ''' captions and enablement are set. The colour list must be filled by Combo_Colores before any
    ''' Leer_Color call can resolve a name.
    ''' </summary>
    Private Sub FrmPos_AdmMesas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Carga de registros
        intTrf = 0
        ' The transfer state starts cleared, so the first table click of a session is never taken
        ' as the second half of a transfer.
        intPtr = 0
        lblTrf.Visible = False
        strAzul = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul1.Png"
        strRojo = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\Rojo1.Png"

        Call Inicia_Mapa()
        Call Cargar_Secciones()
        Call Habilitar_Secciones()
        ' Character 69 of mVecPos controls whether btnLle is shown.
        If Mid(mVecPos, 69, 1) = "1" Then btnLle.Visible = True Else btnLle.Visible = False
        ' Database-driven button styling runs only when character 61 of mVecPos is "1" and
        ' mExisteBotPer is True. Otherwise the fixed blue and red images from strAzul and strRojo
        ' are used.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                intSta = 0
                Call Combo_Colores()
                Call Cargar_OtrosBotones()
                Call Exhibir_OtrosBotones()
                'Secciones
                intI = 54
                ' With intSta = 1, Asignar_Boton only loads row 54 of davBas7 into strTxt, strAdj,
                ' intLet, intTamLet and the other style fields, without painting an intB7 slot.
                intSta = 1
                Call Asignar_Boton()
                'Reponemos los botones
                intSta = 0
                ' The five section buttons are placed in btn so the loop below can style each
                ' through Exhibe_BtnRep, which indexes btn with the same intI.
                btn(1) = btnSec1
                btn(2) = btnSec2
                btn(3) = btnSec3
                btn(4) = btnSec4
                btn(5) = btnSec5
                For intI = 1 To 5
                    Call Exhibe_BtnRep()
                Next
                'Colocamos las secciones con color rojo
                intSta = 1
                ' After the For loop above, intI is 6. This call therefore loads the style of row
                ' 6 of davBas7, and Asignar_ColorRojo uses that row's strAdj for the highlighted
                ' section.
                Call Asignar_Boton()
                intSta = 0
                Call Asignar_ColorRojo()
            End If
        End If
        ' When mRes is 1, controls are resized to mWidht and mHeight and the form is recentred
        ' after styling is applied.
        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        ' Character 103 of mVecPos forces account details to show on every table click and hides
        ' the toggle. Otherwise btnExhibir lets the user switch the mode.
        If Mid(mVecPos, 103, 1) = "1" Then
            BolExhibir = True
            btnExhibir.Visible = False
        Else
            BolExhibir = False
            btnExhibir.Visible = True
        End If
    End Sub

    'Subrutina que llena la listbox con la numeracion de las mesas
    Private Sub Inicia_Mapa()
        ' Entries are zero-padded to three digits ("001" to "999"), so the sorted list's text
        ' order matches numeric order.
        lstMesas.Items.Clear()
        lstMesas.Sorted = True
        For intI = 1 To 999
            lstMesas.Items.Add(intI.ToString.PadLeft(3, "0"))
        Next
        ' The section shown at start comes from mSec. Exhibe_mapa reads intSeccion to choose the
        ' image file.
        intSeccion = mSec
        Me.PictureBox1.BringToFront()
        Call Exhibe_mapa()
        ' Without database styling, all five section buttons get the blue image, and then the
        ' button of section mSec gets the highlight.
        If Mid(mVecPos, 61, 1) <> "1" Then
            Call Activar_ColoresAzul()
            Call Asignar_ColorRojo()
        End If
        Call Exhibir_Mesas()
    End Sub

    ''' <summary>
    ''' Event handler for a table label. It locates the label by the sender's name among
    ''' PictureBox1's children, turns the name into an account key in mCta, and, when BolExhibir is
    ''' on, fills module fields from that table's open account before showing the options dialog.
    ''' When BolExhibir is off, it closes the form at once with mCta and the label position already
    ''' set.
    ''' </summary>
    Public Sub removeLbl(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strLbl As String = CType(sender, Label).Name
        Dim ctl As Object

        For Each ctl In PictureBox1.Controls
            If TypeOf (ctl) Is Label AndAlso ctl.name = strLbl Then
                ' Every "m" in the name is removed, so a label named m12 yields table number 12.
                strMesaX = ctl.Name.ToString.Replace("m", String.Empty)
                Try
                    ' The label position is copied to mintX and mintY. Each falls back to 100 if
                    ' reading it fails.
                    mintX = ctl.Location.X
                Catch ex As Exception
                    mintX = 100
                End Try
                Try
                    mintY = ctl.Location.Y
                Catch ex As Exception
                    mintY = 100
                End Try
                ' With character 28 of mVecPos set, the table number is used as the account key
                ' unchanged. Otherwise it is left-padded with zeros to six characters, so "12"
                ' becomes "000012". A number longer than six characters makes StrDup fail with a
                ' negative count.
                If Mid(mVecPos, 28, 1) = "1" Then
                    mCta = strMesaX
                Else
                    mCta = StrDup(6 - Len(strMesaX), "0") & strMesaX
                End If
                ' These defaults remain only when the account fields below are not read.
                mPer = "0"
                mNot = "1"
                If BolExhibir = True Then
                    ' Leer_Campos fills davCdx with the open account for mCta. Each field below
                    ' reads row 0 inside its own Try, so a table with no open account falls back
                    ' to the value given in each Catch.
                    Call Leer_Campos()
                    Try
                        mPtr = davCdx(0)("aCon")
                    Catch ex As Exception
                        mPtr = 0
                    End Try
                    Try
                        mPer = davCdx(0)("aPer")
                    Catch ex As Exception
                        mPer = ""
                    End Try
                    Try
                        mNot = davCdx(0)("aNot")
                    Catch ex As Exception
                        mNot = ""
                    End Try
                    ' Only the exact text "1" takes the singular word. For example, 1 gives
                    ' "Persona" and 3 gives "Personas", and the same rule applies to notes.
                    If mPer = "1" Then
                        strPer = "Persona"
                    Else
                        strPer = "Personas"
                    End If
                    If mNot = "1" Then
                        strNot = "Nota"
                    Else
                        strNot = "Notas"
                    End If
                    Try
                        ' For example, with mPer = "2" and mNot = "1" the text is "2 Personas  1
                        ' Nota", with two spaces between the parts.
                        mPerNot = mPer & " " & strPer & "  " & mNot & " " & strNot
                    Catch ex As Exception
                        mPerNot = ""
                    End Try
                    Try
                        ' The total is aSub plus aIva from the first account row. It is 0 if
                        ' either is missing or the sum fails.
                        mdecVtaTot = davCdx(0)("aSub") + davCdx(0)("aIva")
                    Catch ex As Exception
                        mdecVtaTot = 0
                    End Try
                    Try
                        datFec = davCdx(0)("aFec")
                    Catch ex As Exception
                        datFec = Now
                    End Try
                    Try
                        ' Elapsed minutes from the account's aFec to now, e.g. opened 45 minutes
                        ' ago gives "45  Minutos". A missing date falls back to now and so gives
                        ' 0.
                        mstrMin = DateDiff(DateInterval.Minute, datFec, Now).ToString & "  Minutos"
                    Catch ex As Exception
                        mstrMin = ""
                    End Try
                    Try
                        mEmpAm = davCdx(0)("aAbr")
                    Catch ex As Exception
                        mEmpAm = ""
                    End Try
                    Try
                        mNomEmpAm = davCdx(0)("aNomL").Trim
                    Catch ex As Exception
                        mNomEmpAm = ""
                    End Try
                    ' Refreshes mCdx (non-void line count of this account) and intCtasAbi (number
                    ' of open accounts) before the dialog is shown.
                    Call Cargar_Cuenta()
                    Cursor.Current = Cursors.WaitCursor
                    ' On the second click of a pending transfer, mOpcAm still holds 2 from the
                    ' first click. The dialog is skipped and this table becomes the destination in
                    ' strCta2.
                    If intTrf = 1 And mOpcAm = 2 Then
                        strCta2 = mCta
                    Else
                        ' Otherwise the options dialog runs modally. The clicked table becomes the
                        ' source in strCta1, with its aCon value kept in intPtr, and the choice is
                        ' read from mOpcAm afterwards.
                        Dim fmaAux As New frmPos_OpcAm
                        Call fmaAux.ShowDialog()
                        Call fmaAux.Dispose()
                        strCta1 = mCta
                        intPtr = mPtr
                    End If
                    Cursor.Current = Cursors.Default
                    Select Case mOpcAm
                        ' Returns to the map. It is redrawn from scratch except when mRes is 1,
                        ' where the current labels are kept.
                        Case 0 'Salir de la presente
                            Cursor.Current = Cursors.WaitCursor
                            If mRes <> 1 Then
                                Call Inicia_Mapa()
                            End If
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        Case 1 'Salir del punto de venta
                            Cursor.Current = Cursors.WaitCursor
                            Me.Close()
                            Exit Sub
                        Case 2 'Transferencias
                            ' When mAut is "9", the transfer dialog opens straight from the first
                            ' click. Any other value goes through the two-click flow below.
                            Select Case mAut
                                Case "9"
                                    Cursor.Current = Cursors.WaitCursor
                                    intTrf = 0
                                    Call Transferencias()
                                    Cursor.Current = Cursors.WaitCursor
                                    If mRes <> 1 Then
                                        Call Inicia_Mapa()
                                    Else
                                        Call Exhibir_Mesas2()
                                    End If
                                    Cursor.Current = Cursors.Default
                                    Exit Sub
                                Case Else
                                    'Las transferencias se hacen desde el primer click, 
                                    'el segundo esta pendiente
                                    Cursor.Current = Cursors.WaitCursor
                                    ' Second click: the source, the destination and the source's
                                    ' aCon value are handed over in module fields before the
                                    ' destination is checked.
                                    If intTrf = 1 Then
                                        mAbr = mEmp
                                        mAbr2 = mEmp
                                        mCta = strCta1
                                        mCta2 = strCta2
                                        mPtrTrf = intPtr

                                        ' The destination must not already have an open account.
                                        ' Only when none is found does the transfer dialog run and
                                        ' the transfer state reset.
                                        strCta = "SELECT * FROM vwCta " &
                                        "WHERE aCta = " & PreparaStr(mCta2) & " AND aStaAbi = '0'"
                                        Call Leer_Cta()
                                        Select Case bolExisteCta
                                            Case False
                                                Call Transferencias()
                                                intTrf = 0
                                                If mRes <> 1 Then
                                                    Call Inicia_Mapa()
                                                Else
                                                    Call Exhibir_Mesas2()
                                                End If
                                                lblTrf.Visible = False
                                            Case True
                                                ' When the destination already has an open account,
                                                ' a refusal is shown and intTrf stays 1. The next
                                                ' table click is then again taken as a destination.
                                                mMsg1 = "Ya existe la cuenta"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Call Exhibir_Mensaje()
                                                Exit Sub
                                        End Select
                                    Else
                                        ' First click: the transfer mode is turned on, the banner
                                        ' names the source table, and the source label is marked
                                        ' orange on blue so it stands out from the status colours.
                                        intTrf = 1
                                        lblTrf.Text = "Transf  " & strMesaX
                                        lblTrf.Visible = True
                                        For Each ctll In PictureBox1.Controls
                                            If TypeOf (ctll) Is Label AndAlso ctll.name = "m" & strMesaX Then
                                                CType(ctll, Label).BackColor = Color.Orange
                                                CType(ctll, Label).ForeColor = Color.Blue
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    Cursor.Current = Cursors.Default
                                    Exit Sub
                            End Select
                            Exit Sub
                        Case 3 'Imprime presente
                            ' Both print options set mstaImp to 1 and close the form. mOpcImpAm is
                            ' 0 for the current account and 1 for the summary.
                            Cursor.Current = Cursors.WaitCursor
                            mstaImp = 1
                            mOpcImpAm = 0
                            Me.Close()
                            Exit Sub
                        Case 4 'Imprimir resumen
                            Cursor.Current = Cursors.WaitCursor
                            mstaImp = 1
                            mOpcImpAm = 1
                            Me.Close()
                            Exit Sub
                    End Select
                Else
                    Me.Close()
                    Exit Sub
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Leaves with no table chosen: mCta is cleared and mintBtnRes is reset to 0 before closing.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mintBtnRes = 0
        mCta = ""
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switches the map to section 1. Existing table labels are removed, the map and labels of the
    ''' new section are drawn, all section buttons are reset by Activar_ColoresAzul, and then this
    ''' button alone is highlighted. When mRes is 1, the form is hidden and reduced during the
    ''' rebuild and resized and shown again afterwards.
    ''' </summary>
    Private Sub btnSec1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec1.Click
        Cursor.Current = Cursors.WaitCursor 'PONE RELOJ DE ESPERA
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If
        Call Eliminar_Mesas()
        chkBorrar.Checked = False
        intSeccion = 1
        Me.PictureBox1.BringToFront()
        Exhibe_mapa()
        Exhibir_Mesas()
        Call Activar_ColoresAzul()
        If Mid(mVecPos, 61, 1) = "1" Then
            ' If the loaded style is a colour name rather than a path, the highlight uses the
            ' named colour DarkRed. This also overwrites strAdj, so later calls that read strAdj
            ' see "DarkRed".
            If Mid(strAdj, 2, 2) <> ":\" Then
                strAdj = "DarkRed"
                strImgX = strAdj
                Call Leer_Color()
                Try
                    btnSec1.BackColor = strColor
                Catch ex As Exception
                    btnSec1.BackColor = Nothing
                End Try
            Else
                ' When the style is an image path, a fixed highlight image replaces it. If the
                ' file cannot be loaded, the button is left without an image.
                strAdj2 = "C:\SybeDex\Pdv\Botones\Base\MimeTia_BotonC20.png"
                Try
                    btnSec1.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
                Catch ex As Exception
                    btnSec1.BackgroundImage = Nothing
                End Try
            End If
        Else
            Try
                ' Without database styling, the highlight is the red image built in Load.
                btnSec1.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
            Catch ex As Exception
                btnSec1.BackgroundImage = Nothing
            End Try
        End If
        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
        Cursor.Current = Cursors.Default 'DEVUELVE PUNTERO DEL MOUSE
    End Sub

    ''' <summary>
    ''' Same steps as btnSec1_Click, for section 2 and with btnSec2 highlighted.
    ''' </summary>
    Private Sub btnSec2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec2.Click
        Cursor.Current = Cursors.WaitCursor 'PONE RELOJ DE ESPERA
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If
        Call Eliminar_Mesas()
        chkBorrar.Checked = False
        intSeccion = 2
        Me.PictureBox1.BringToFront()
        Exhibe_mapa()
        Exhibir_Mesas()
        Call Activar_ColoresAzul()
        If Mid(mVecPos, 61, 1) = "1" Then
            If Mid(strAdj, 2, 2) <> ":\" Then
                strAdj = "DarkRed"
                strImgX = strAdj
                Call Leer_Color()
                Try
                    btnSec2.BackColor = strColor
                Catch ex As Exception
                    btnSec2.BackColor = Nothing
                End Try
            Else
                strAdj2 = "C:\SybeDex\Pdv\Botones\Base\MimeTia_BotonC20.png"
                Try
                    btnSec2.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
                Catch ex As Exception
                    btnSec2.BackgroundImage = Nothing
                End Try
            End If
        Else
            Try
                btnSec2.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
            Catch ex As Exception
                btnSec2.BackgroundImage = Nothing
            End Try
        End If
        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
        Cursor.Current = Cursors.Default 'DEVUELVE PUNTERO DEL MOUSE
    End Sub

    ''' <summary>
    ''' Same steps as btnSec1_Click, for section 3 and with btnSec3 highlighted.
    ''' </summary>
    Private Sub btnSec3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec3.Click
        Cursor.Current = Cursors.WaitCursor 'PONE RELOJ DE ESPERA
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If
        Call Eliminar_Mesas()
        chkBorrar.Checked = False
        intSeccion = 3
        Me.PictureBox1.BringToFront()
        Exhibe_mapa()
        Exhibir_Mesas()
        Call Activar_ColoresAzul()
        If Mid(mVecPos, 61, 1) = "1" Then
            If Mid(strAdj, 2, 2) <> ":\" Then
                strAdj = "DarkRed"
                strImgX = strAdj
                Call Leer_Color()
                Try
                    btnSec3.BackColor = strColor
                Catch ex As Exception
                    btnSec3.BackColor = Nothing
                End Try
            Else
                strAdj2 = "C:\SybeDex\Pdv\Botones\Base\MimeTia_BotonC20.png"
                Try
                    btnSec3.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
                Catch ex As Exception
                    btnSec3.BackgroundImage = Nothing
                End Try
            End If
        Else
            Try
                btnSec3.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
            Catch ex As Exception
                btnSec3.BackgroundImage = Nothing
            End Try
        End If
        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
        Cursor.Current = Cursors.Default 'DEVUELVE PUNTERO DEL MOUSE
    End Sub

    ''' <summary>
    ''' Same steps as btnSec1_Click, for section 4 and with btnSec4 highlighted.
    ''' </summary>
    Private Sub btnSec4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSec4.Click
        Cursor.Current = Cursors.WaitCursor 'PONE RELOJ DE ESPERA
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If
        Call Eliminar_Mesas()
        chkBorrar.Checked = False
        intSeccion = 4
        Me.PictureBox1.BringToFront()
        Exhibe_mapa()
        Exhibir_Mesas()
        Call Activar_ColoresAzul()
        If Mid(mVecPos, 61, 1) = "1" Then
            If Mid(strAdj, 2, 2) <> ":\" Then
                strAdj = "DarkRed"
                strImgX = strAdj
                Call Leer_Color()
                Try
                    btnSec4.BackColor = strColor
                Catch ex As Exception
                    btnSec4.BackColor = Nothing
                End Try
            Else
                strAdj2 = "C:\SybeDex\Pdv\Botones\Base\MimeTia_BotonC20.png"
                Try
                    btnSec4.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
                Catch ex As Exception
                    btnSec4.BackgroundImage = Nothing
                End Try
            End If
        Else
            Try
                btnSec4.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
            Catch ex As Exception
                btnSec4.BackgroundImage = Nothing
            End Try
        End If
        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
        Cursor.Current = Cursors.Default 'DEVUELVE PUNTERO DEL MOUSE
    End Sub

    ''' <summary>
    ''' Same steps as btnSec1_Click, for section 5 and with btnSec5 highlighted.
    ''' </summary>
    Private Sub btnSec5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSec5.Click
        Cursor.Current = Cursors.WaitCursor 'PONE RELOJ DE ESPERA
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If
        Call Eliminar_Mesas()
        chkBorrar.Checked = False
        intSeccion = 5
        Me.PictureBox1.BringToFront()
        Exhibe_mapa()
        Exhibir_Mesas()
        Call Activar_ColoresAzul()
        If Mid(mVecPos, 61, 1) = "1" Then
            If Mid(strAdj, 2, 2) <> ":\" Then
                strAdj = "DarkRed"
                strImgX = strAdj
                Call Leer_Color()
                Try
                    btnSec5.BackColor = strColor
                Catch ex As Exception
                    btnSec5.BackColor = Nothing
                End Try
            Else
                strAdj2 = "C:\SybeDex\Pdv\Botones\Base\MimeTia_BotonC20.png"
                Try
                    btnSec5.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
                Catch ex As Exception
                    btnSec5.BackgroundImage = Nothing
                End Try
            End If
        Else
            Try
                btnSec5.BackgroundImage = System.Drawing.Image.FromFile(strRojo)
            Catch ex As Exception
                btnSec5.BackgroundImage = Nothing
            End Try
        End If
        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
        Cursor.Current = Cursors.Default 'DEVUELVE PUNTERO DEL MOUSE
    End Sub

    'Sub para exhibir el mapa correspondiente
    Private Sub Exhibe_mapa()
        ' Section n maps to SeccionN.jpg in strPathMapa. A value outside 1 to 5 keeps the previous
        ' strSeccion, so the last map is loaded again.
        Select Case intSeccion
            Case 1 : strSeccion = strPathMapa & "\Seccion1.jpg"
            Case 2 : strSeccion = strPathMapa & "\Seccion2.jpg"
            Case 3 : strSeccion = strPathMapa & "\Seccion3.jpg"
            Case 4 : strSeccion = strPathMapa & "\Seccion4.jpg"
            Case 5 : strSeccion = strPathMapa & "\Seccion5.jpg"
            Case Else
        End Select
        Try
            ' The new bitmap is assigned before the old image is disposed, so PictureBox1 never
            ' refers to a disposed image. If the file is missing or unreadable, the exception is
            ' swallowed and the current map stays.
            Dim bm As New Bitmap(strSeccion)
            PictureBox1.AllowDrop = True
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
            Dim imgAnt As Image = PictureBox1.Image
            PictureBox1.Image = bm
            If imgAnt IsNot Nothing Then imgAnt.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    'Sub que carga las mesas y su estado de la seccion que se indica
    Private Sub Leer_Mesas()
        ' Has two modes selected by bolMesas. False fetches the single table strMesa of the
        ' current section. True fetches every row of the section whose aSta is "1". The result is
        ' placed in dasMes and davMes for the caller.
        Try
            cnnBDMes.ConnectionString = modstrcnnBDPdv
            cnnBDMes.Open()
            If bolMesas = False Then
                strMes = "SELECT * FROM vwMes  " &
                         " WHERE aSec = " & PreparaStr(intSeccion.ToString) &
                         " AND aMes = " & PreparaStr(strMesa)
            ElseIf bolMesas = True Then
                strMes = "SELECT * FROM vwMes  " &
                         " WHERE aSec = " & PreparaStr(intSeccion.ToString) &
                         " AND aSta = " & PreparaStr("1")
            End If
            dapMes.SelectCommand = New SqlCommand(strMes, cnnBDMes)
            dasMes = New DataSet
            dapMes.Fill(dasMes, "tabMes")
            datMes = dasMes.Tables("tabMes")
            If Not dasMes Is Nothing Then
                davMes = New DataView
                davMes = dasMes.Tables("tabMes").DefaultView
            End If
        Catch expError As Exception
        Finally
            'libera recursos
            dapMes.Dispose()
            dasMes.Dispose()
            cnnBDMes.Close()
            cnnBDMes.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Recolours the labels of the current section without rebuilding them. Each row with aSta "1"
    ''' is read into the shared fields, and then Asignar_Colores paints the matching label.
    ''' </summary>
    Private Sub Exhibir_Mesas2()
        bolMesas = True
        Call Leer_Mesas()
        For intI = 0 To davMes.Count - 1
            Try
                ' Rows are taken from dasMes by position while the count comes from davMes. Both
                ' refer to the same table, as set in Leer_Mesas.
                dr1 = dasMes.Tables("tabMes").Rows(intI)
                Try
                    strCve = dr1("aCve")
                Catch ex As Exception
                    strCve = ""
                End Try
                Try
                    strMesa = dr1("aMes")
                Catch ex As Exception
                    strMesa = ""
                End Try
                Try
                    intPx = dr1("aPx")
                Catch ex As Exception
                    intPx = 0
                End Try
                Try
                    intPy = dr1("aPy")
                Catch ex As Exception
                    intPy = 0
                End Try
                Try
                    datFec1 = dr1("aFec")
                Catch ex As Exception
                    datFec1 = Now
                End Try
            Catch ex As Exception

            End Try
            ' Asignar_Colores runs even when reading a row failed, using whatever strMesa and
            ' datFec1 hold at that point.
            Call Asignar_Colores()
        Next intI
    End Sub

    ''' <summary>
    ''' Builds the account key from strMesa with the same zero-padding rule as removeLbl, looks for
    ''' an open account, and colours label "m" &amp; strMesa. The label is white when no account is
    ''' open. Otherwise the colour depends on the minutes from datFec1 to datFec2, checked in order
    ''' against mintMin1 and mintMin2.
    ''' </summary>
    Private Sub Asignar_Colores()
        If Mid(mVecPos, 28, 1) = "1" Then
            Try
                mCta = strMesa
            Catch ex As Exception
                mCta = ""
            End Try
        Else
            Try
                ' For a number longer than six characters, StrDup gets a negative count and
                ' throws. mCta then becomes "" and, through PreparaStr, the query compares against
                ' NULL.
                mCta = StrDup(6 - Len(strMesa), "0") & strMesa
            Catch ex As Exception
                mCta = ""
            End Try
        End If
        strCta = "SELECT * FROM PdvCta " &
                 "WHERE PdvCta_Cta = " & PreparaStr(mCta) & " AND PdvCta_StaAbi = " & PreparaStr("0")
        ' Leer_Cta replaces datFec1 with column 2 of the account row, so the minutes below use the
        ' account's date, not the date from the table row.
        Call Leer_Cta()
        Select Case bolExisteCta
            Case False
                strNumMesa = "m" & strMesa
                For Each ctrl In PictureBox1.Controls
                    If TypeOf (ctrl) Is Label AndAlso ctrl.name = strNumMesa Then
                        CType(ctrl, Label).BackColor = Color.White
                        CType(ctrl, Label).ForeColor = Color.Black
                        strMesa = ""
                    End If
                Next
            Case True
                ' The cases are tested in order. For example, with thresholds of 30 and 60, a
                ' value of 45 gives yellow and a value of 90 gives red.
                intMin = DateDiff(DateInterval.Minute, datFec1, datFec2)
                Select Case intMin
                    Case Is < mintMin1
                        strNumMesa = "m" & strMesa
                        For Each ctrl In PictureBox1.Controls
                            If TypeOf (ctrl) Is Label AndAlso ctrl.name = strNumMesa Then
                                CType(ctrl, Label).BackColor = Color.Green
                                CType(ctrl, Label).ForeColor = Color.White
                                strMesa = ""
                            End If
                        Next
                    Case Is < mintMin2
                        strNumMesa = "m" & strMesa
                        For Each ctrl In PictureBox1.Controls
                            If TypeOf (ctrl) Is Label AndAlso ctrl.name = strNumMesa Then
                                CType(ctrl, Label).BackColor = Color.Yellow
                                CType(ctrl, Label).ForeColor = Color.Black
                                strMesa = ""
                            End If
                        Next
                    Case Else
                        strNumMesa = "m" & strMesa
                        For Each ctrl In PictureBox1.Controls
                            If TypeOf (ctrl) Is Label AndAlso ctrl.name = strNumMesa Then
                                CType(ctrl, Label).BackColor = Color.Red
                                CType(ctrl, Label).ForeColor = Color.White
                                strMesa = ""
                            End If
                        Next
                End Select
            Case Else
        End Select
        ' strMesa is cleared so that the value from this row does not carry into the next lookup
        ' that relies on it.
        strMesa = String.Empty
    End Sub

    'Sub que lee las cuentas y saber su estado, han sido abiertas o cerradas
    Private Sub Leer_Cta()
        'Variable que se usa para indicar si existe algún registro
        Try
            ' Reset first, so any failure in the connection or the reader reports that no account
            ' exists.
            bolExisteCta = False
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdCta = New SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            ' Only the first row is read. The fields are taken by column position (2, 18 and 23),
            ' so every query placed in strCta must return columns in that order, whether it
            ' targets vwCta or PdvCta.
            darCta = cmdCta.ExecuteReader
            If darCta.HasRows Then
                If darCta.Read Then
                    Try
                        datFec1 = darCta.GetDateTime(2)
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
        Finally
            'Libera Recursos
            cmdCta.Dispose()
            dapCta.Dispose()
            If darCta IsNot Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Removes every Label from PictureBox1 and disposes it. The inner sweep is repeated once for
    ''' each child control present at the start, so labels left after one pass are removed by a
    ''' later one.
    ''' </summary>
    Private Sub Eliminar_Mesas()
        For intI = 1 To PictureBox1.Controls.Count
            For Each ctrl As Control In PictureBox1.Controls
                If TypeOf (ctrl) Is Label Then
                    PictureBox1.Controls.Remove(ctrl)
                    ctrl.Dispose()
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal. A blank or whitespace-only value becomes NULL. Otherwise
    ''' quotes are doubled and the trimmed text is wrapped, so "O'Hara " becomes 'O''Hara'. Numbers
    ''' passed in are converted to text first, so 3 becomes '3'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            ' In a WHERE clause, "= NULL" matches no row when ANSI_NULLS is on, so a blank key
            ' finds nothing.
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' A single connection is opened here and shared by the five Leer_Secciones calls, which expect
    ''' it already open. Those calls use intI as the section key.
    ''' </summary>
    Private Sub Cargar_Secciones()
        'Abre conexion
        cnnBDMap.ConnectionString = modstrcnnBDPdv
        cnnBDMap.Open()
        For intI = 1 To 5
            Call Leer_Secciones()
            'cargamos secciones
        Next
        btnSec1.Text = strDes(1)
        btnSec2.Text = strDes(2)
        btnSec3.Text = strDes(3)
        btnSec4.Text = strDes(4)
        btnSec5.Text = strDes(5)
        'liberamos recursos
        cnnBDMap.Close()
        cnnBDMap.Dispose()
    End Sub

    ''' <summary>
    ''' Each section button is enabled only if its map image exists. Characters 127 to 131 of
    ''' mVecPos hide buttons 1 to 5. This method only ever hides buttons and never makes one visible
    ''' again.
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
                    If Mid(mVecPos, 127, 1) = "1" Then btnSec1.Visible = False
                Case 2
                    If File.Exists(strPathMapa & "\Seccion2.jpg") Then
                        btnSec2.Enabled = True
                    Else
                        btnSec2.Enabled = False
                    End If
                    If Mid(mVecPos, 128, 1) = "1" Then btnSec2.Visible = False
                Case 3
                    If File.Exists(strPathMapa & "\Seccion3.jpg") Then
                        btnSec3.Enabled = True
                    Else
                        btnSec3.Enabled = False
                    End If
                    If Mid(mVecPos, 129, 1) = "1" Then btnSec3.Visible = False
                Case 4
                    If File.Exists(strPathMapa & "\Seccion4.jpg") Then
                        btnSec4.Enabled = True
                    Else
                        btnSec4.Enabled = False
                    End If
                    If Mid(mVecPos, 130, 1) = "1" Then btnSec4.Visible = False
                Case 5
                    If File.Exists(strPathMapa & "\Seccion5.jpg") Then
                        btnSec5.Enabled = True
                    Else
                        btnSec5.Enabled = False
                    End If
                    If Mid(mVecPos, 131, 1) = "1" Then btnSec5.Visible = False
            End Select
        Next
    End Sub

    'Sub que carga las secciones
    Private Sub Leer_Secciones()
        'Variable que se usa para indicar si existe algún registro
        Try
            ' strDes(intI) is cleared first, so a section without a PdvSec row keeps an empty
            ' caption.
            bolExisteMap = False
            strDes(intI) = ""

            strMap = "SELECT * FROM PdvSec " &
                     "WHERE PdvSec_Cve = " & PreparaStr(intI)
            cmdMap = New SqlCommand(strMap, cnnBDMap)
            dapMap.SelectCommand = New SqlCommand(strMap, cnnBDMap)
            darMap = cmdMap.ExecuteReader
            If darMap.HasRows Then
                If darMap.Read Then
                    Try
                        ' Column 1 of the row is taken as the section caption. If it cannot be
                        ' read as text, the caption becomes "Sección" followed by the number.
                        strDes(intI) = darMap.GetString(1).Trim
                    Catch ex As Exception
                        strDes(intI) = "Sección " & intI.ToString
                    End Try
                    bolExisteMap = True
                End If
            End If
        Catch exError As Exception
        Finally
            'Libera Recursos
            cmdMap.Dispose()
            dapMap.Dispose()
            darMap.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the button of section mSec, which is not necessarily the section on screen. The
    ''' button is first reset to an empty colour and no image, then painted from the current strAdj.
    ''' A colour name goes through Leer_Color, and a path gets a fixed image under database styling
    ''' or the strAdj file without it.
    ''' </summary>
    Private Sub Asignar_ColorRojo()
        ' colCol is never assigned, so it is Color.Empty. Setting BackColor to it returns the
        ' button to its default colour.
        Dim colCol As Color
        If Mid(mVecPos, 61, 1) = "1" Then
            strAdj2 = "C:\SybeDex\Pdv\Botones\Base\MimeTia_BotonC20.png"
            Select Case mSec
                Case 1
                    Try
                        btnSec1.BackgroundImage = Nothing
                        btnSec1.BackColor = colCol
                    Catch ex As Exception
                    End Try
                    ' Under database styling, a colour name in strAdj is resolved as that name
                    ' itself.
                    If Mid(strAdj, 2, 2) <> ":\" Then
                        strImgX = strAdj
                        Call Leer_Color()
                        Try
                            btnSec1.BackColor = strColor
                        Catch ex As Exception
                            btnSec1.BackColor = colCol
                        End Try
                    Else
                        btnSec1.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
                    End If
                Case 2
                    Try
                        btnSec2.BackgroundImage = Nothing
                        btnSec2.BackColor = colCol
                    Catch ex As Exception
                    End Try
                    If Mid(strAdj, 2, 2) <> ":\" Then
                        strImgX = strAdj
                        Call Leer_Color()
                        Try
                            btnSec2.BackColor = strColor
                        Catch ex As Exception
                            btnSec2.BackColor = colCol
                        End Try
                    Else
                        btnSec2.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
                    End If
                Case 3
                    Try
                        btnSec3.BackgroundImage = Nothing
                        btnSec3.BackColor = colCol
                    Catch ex As Exception
                    End Try
                    If Mid(strAdj, 2, 2) <> ":\" Then
                        strImgX = strAdj
                        Call Leer_Color()
                        Try
                            btnSec3.BackColor = strColor
                        Catch ex As Exception
                            btnSec3.BackColor = colCol
                        End Try
                    Else
                        btnSec3.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
                    End If
                Case 4
                    Try
                        btnSec4.BackgroundImage = Nothing
                        btnSec4.BackColor = colCol
                    Catch ex As Exception
                    End Try
                    If Mid(strAdj, 2, 2) <> ":\" Then
                        strImgX = strAdj
                        Call Leer_Color()
                        Try
                            btnSec4.BackColor = strColor
                        Catch ex As Exception
                            btnSec4.BackColor = colCol
                        End Try
                    Else
                        btnSec4.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
                    End If
                Case 5
                    Try
                        btnSec5.BackgroundImage = Nothing
                        btnSec5.BackColor = colCol
                    Catch ex As Exception
                    End Try
                    If Mid(strAdj, 2, 2) <> ":\" Then
                        strImgX = strAdj
                        Call Leer_Color()
                        Try
                            btnSec5.BackColor = strColor
                        Catch ex As Exception
                            btnSec5.BackColor = colCol
                        End Try
                    Else
                        btnSec5.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
                    End If
            End Select
        Else
            ' Without database styling, the colour resolved is always SteelBlue rather than
            ' strAdj. The colour list is filled here first if it is still empty, because
            ' Leer_Color depends on it.
            strImgX = "SteelBlue"
            If cmbWebColor.Items.Count = 0 Then Call Combo_Colores()
            Select Case mSec
                Case 1
                    Try
                        btnSec1.BackgroundImage = Nothing
                        btnSec1.BackColor = colCol
                    Catch ex As Exception
                    End Try
                    If Mid(strAdj, 2, 2) <> ":\" Then
                        Call Leer_Color()
                        Try
                            btnSec1.BackColor = strColor
                        Catch ex As Exception
                            btnSec1.BackColor = colCol
                        End Try
                    Else
                        btnSec1.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                    End If
                Case 2
                    Try
                        btnSec2.BackgroundImage = Nothing
                        btnSec2.BackColor = colCol
                    Catch ex As Exception
                    End Try
                    If Mid(strAdj, 2, 2) <> ":\" Then
                        Call Leer_Color()
                        Try
                            btnSec2.BackColor = strColor
                        Catch ex As Exception
                            btnSec2.BackColor = colCol
                        End Try
                    Else
                        btnSec2.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                    End If
                Case 3
                    Try
                        btnSec3.BackgroundImage = Nothing
                        btnSec3.BackColor = colCol
                    Catch ex As Exception
                    End Try
                    If Mid(strAdj, 2, 2) <> ":\" Then
                        Call Leer_Color()
                        Try
                            btnSec3.BackColor = strColor
                        Catch ex As Exception
                            btnSec3.BackColor = colCol
                        End Try
                    Else
                        btnSec3.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                    End If
                Case 4
                    Try
                        btnSec4.BackgroundImage = Nothing
                        btnSec4.BackColor = colCol
                    Catch ex As Exception
                    End Try
                    If Mid(strAdj, 2, 2) <> ":\" Then
                        Call Leer_Color()
                        Try
                            btnSec4.BackColor = strColor
                        Catch ex As Exception
                            btnSec4.BackColor = colCol
                        End Try
                    Else
                        btnSec4.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                    End If
                Case 5
                    Try
                        btnSec5.BackgroundImage = Nothing
                        btnSec5.BackColor = colCol
                    Catch ex As Exception
                    End Try
                    If Mid(strAdj, 2, 2) <> ":\" Then
                        Call Leer_Color()
                        Try
                            btnSec5.BackColor = strColor
                        Catch ex As Exception
                            btnSec5.BackColor = colCol
                        End Try
                    Else
                        btnSec5.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Resets all five section buttons to the non-highlighted look. Under database styling, this
    ''' reloads row 54 of davBas7 into strAdj and applies it to every button. Otherwise every button
    ''' gets the blue image from strAzul.
    ''' </summary>
    Private Sub Activar_ColoresAzul()
        If Mid(mVecPos, 61, 1) = "1" Then
            'Botones de secciones
            intI = 54
            intSta = 1
            Call Asignar_Boton()
            intSta = 0
            Dim Colo As Color
            ' strImgX is taken from strAdj before the check, so Leer_Color resolves that same name
            ' for all five buttons.
            strImgX = strAdj
            Try
                btnSec1.BackgroundImage = Nothing
                btnSec1.BackColor = Colo
                btnSec2.BackgroundImage = Nothing
                btnSec2.BackColor = Colo
                btnSec3.BackgroundImage = Nothing
                btnSec3.BackColor = Colo
                btnSec4.BackgroundImage = Nothing
                btnSec4.BackColor = Colo
                btnSec5.BackgroundImage = Nothing
                btnSec5.BackColor = Colo
            Catch ex As Exception
            End Try
            If Mid(strAdj, 2, 2) <> ":\" Then
                Leer_Color()
                Try
                    btnSec1.BackColor = strColor
                Catch ex As Exception
                    btnSec1.BackColor = Colo
                End Try
            Else
                btnSec1.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            End If
            If Mid(strAdj, 2, 2) <> ":\" Then
                Leer_Color()
                Try
                    btnSec2.BackColor = strColor
                Catch ex As Exception
                    btnSec2.BackColor = Colo
                End Try
            Else
                btnSec2.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            End If
            If Mid(strAdj, 2, 2) <> ":\" Then
                Leer_Color()
                Try
                    btnSec3.BackColor = strColor
                Catch ex As Exception
                    btnSec3.BackColor = Colo
                End Try
            Else
                btnSec3.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            End If
            If Mid(strAdj, 2, 2) <> ":\" Then
                Leer_Color()
                Try
                    btnSec4.BackColor = strColor
                Catch ex As Exception
                    btnSec4.BackColor = Colo
                End Try
            Else
                btnSec4.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            End If
            If Mid(strAdj, 2, 2) <> ":\" Then
                Leer_Color()
                Try
                    btnSec5.BackColor = strColor
                Catch ex As Exception
                    btnSec5.BackColor = Colo
                End Try
            Else
                btnSec5.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            End If
        Else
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
        End If
    End Sub

    'Sub que informa el estado de Llevedor de las cuentas
    Private Sub btnLle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLle.Click
        ' Records tipo 2 in mTip, looks up its name into mNomTip, clears mCta and closes.
        ' Leer_Tipo expects cnnBDTip to be open, which is why the connection is opened around the
        ' call.
        mTip = 2
        cnnBDTip.ConnectionString = modstrcnnBDPdv
        cnnBDTip.Open()
        Call Leer_Tipo()
        cnnBDTip.Close()
        cnnBDTip.Dispose()
        mCta = ""
        Me.Close()
    End Sub

    Private Sub Leer_Tipo()
        Try
            ' mNomTip is cleared first, so a missing PdvTpo row or a failed read leaves it empty.
            mNomTip = ""
            strTip = "SELECT * FROM PdvTpo " &
                     "WHERE PdvTpo_Cve = " & PreparaStr(mTip)
            cmdTip = New SqlCommand(strTip, cnnBDTip)
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDTip)
            darTip = cmdTip.ExecuteReader
            If darTip.HasRows Then
                If darTip.Read Then
                    Try
                        mNomTip = darTip.GetString(1).Trim
                    Catch ex As Exception
                        mNomTip = ""
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            'Libera Recursos
            cmdTip.Dispose()
            dapTip.Dispose()
            darTip.Close()
        End Try
    End Sub

#End Region

#Region "Base de datos"

    ''' <summary>
    ''' Sets PdvCta_Tip to mTip on the account row whose PdvCta_Con equals mPtr. The statement runs
    ''' through Actualiza_datosCta via strDatos. The UpdateCommand assigned here is not the object
    ''' that executes it.
    ''' </summary>
    Private Sub Actualizar_Cuenta()
        strCta = "UPDATE PdvCta SET PdvCta_Tip = " & PreparaStr(mTip) & " " &
                 "WHERE PdvCta_Con = " & PreparaStr(mPtr)
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Call Actualiza_datosCta()
    End Sub

    'Rutinas que actualizan los datos
    Private Sub Actualiza_datosCta()
        ' Runs the statement in strDatos on a fresh connection. The row count is not checked and
        ' errors are swallowed, so a failed update goes unreported.
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch expError As Exception
        Finally
            '(libera recursos)
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the open account (aStaAbi '0') for mCta into davCdx. removeLbl reads only row 0, so
    ''' when several rows match, only the first one counts.
    ''' </summary>
    Private Sub Leer_Campos()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            strCdx = "SELECT * FROM vwCta " &
                         "WHERE aStaAbi = '0' AND aCta = " & PreparaStr(mCta)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch expError As Exception
        Finally
            'libera recursos
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    Private Sub Transferencias()
        ' Character 3 of mVecEmp must be "1" for transfers. Otherwise a refusal message is shown
        ' and no dialog opens.
        Select Case Mid(mVecEmp, 3, 1) = "1"
            Case False
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
            Case True
                Cursor.Current = Cursors.WaitCursor
                Dim fpaTr As New frmPos_Transferencias
                fpaTr.ShowDialog()
                fpaTr.Dispose()
                Cursor.Current = Cursors.Default
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Shows the modal message form. The callers shown set mMsg1, mMsg1Aut and mintMsgAut just
    ''' before calling.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim fmaAviso As New frmPos_Mensaje
        Call fmaAviso.ShowDialog()
        Call fmaAviso.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnExhibir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExhibir.Click
        ' Toggles whether table clicks show account details (True) or close the form at once
        ' (False). The button image changes with the state.
        Select Case BolExhibir
            Case False
                BolExhibir = True
                btnExhibir.ForeColor = Color.White
                btnExhibir.BackColor = Nothing
                strAdj2 = "C:\SybeDex\Pdv\Botones\Base\MimeTia_BotonC9.png"
                btnExhibir.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
            Case True
                BolExhibir = False
                btnExhibir.ForeColor = Color.White
                btnExhibir.BackColor = Nothing
                strAdj2 = "C:\SybeDex\Pdv\Botones\Base\MimeTia_BotonC5.png"
                btnExhibir.BackgroundImage = System.Drawing.Image.FromFile(strAdj2)
        End Select
    End Sub


    Private Sub Cargar_Cuenta()
        Cursor.Current = Cursors.WaitCursor
        cmdCdx = New SqlCommand(strCdx, cnnBDCdx)
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            ' Counts the lines of mCta's open account whose aVod is not 'V'. A line whose aVod is
            ' NULL also fails the NOT test and is not counted.
            strCdx = "SELECT COUNT(aPlu) FROM vwCdx " &
                     "WHERE aCta = " & PreparaStr(mCta) & " AND aStaAbi = '0' AND NOT aVod = 'V'"
            cmdCdx = New SqlCommand(strCdx, cnnBDCdx)
            Dim vSca As Object = cmdCdx.ExecuteScalar
            If IsDBNull(vSca) Then
                mCdx = 0
            Else
                mCdx = vSca
            End If

            ' Counts all open accounts across every table, not only mCta's.
            strCdx = "SELECT COUNT(aCta) FROM vwCta " &
                     "WHERE aStaAbi = '0'"
            cmdCdx = New SqlCommand(strCdx, cnnBDCdx)
            Dim vScb As Object = cmdCdx.ExecuteScalar
            If IsDBNull(vScb) Then
                intCtasAbi = 0
            Else
                intCtasAbi = vScb
            End If

        Catch ex As Exception
            mCdx = 0
        End Try
        cmdCdx.Dispose()
        cnnBDCdx.Close()
        cnnBDCdx.Dispose()
    End Sub

    ''' <summary>
    ''' Only slots 1 and 2 of intB7 are mapped. Exhibir_OtrosBotones must find a matching aBtn to
    ''' paint either slot.
    ''' </summary>
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnLle
    End Sub

    'Sub que exhibe otros botones
    Private Sub Exhibir_OtrosBotones()
        ' Walks every style row. intI is the row index that Asignar_Boton reads, and intBtn is
        ' turned into the intB7 slot to paint. An aBtn of 58 styles btnSalir, 46 styles btnLle,
        ' and other values are skipped.
        Call Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Call Asignar_Boton()
                Case 46
                    intBtn = 2
                    Call Asignar_Boton()
                Case Else
            End Select
        Next intI
    End Sub

    ''' <summary>
    ''' Copies row intI of davBas7 into the shared style fields, using a default for each missing
    ''' value: no text, no image, text shown, white letters, size 4 and bold. With intSta = 0 it
    ''' also paints intB7(intBtn) at once. With intSta = 1 it only loads the fields for a later
    ''' painter.
    ''' </summary>
    Private Sub Asignar_Boton()
        'Asigna los valores a los botones
        Try
            strTxt = davBas7.Item(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            ' aImg holds either an image path or a colour name. Everywhere below, a value starting
            ' with a drive letter and ":\" is loaded as a file. Anything else goes through
            ' Leer_Color as a KnownColor name.
            strAdj = davBas7.Item(intI)("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7.Item(intI)("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7.Item(intI)("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7.Item(intI)("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7.Item(intI)("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        If intSta = 0 Then Call Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' Styles btn(intI) from the style fields already loaded. The caption is not changed, so the
    ''' section names set by Cargar_Secciones remain.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        Try
            btn(intI).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Dim Colo As Color
        Try
            btn(intI).BackColor = Colo
        Catch ex As Exception
        End Try
        Select Case intLet
            Case 0
                btn(intI).ForeColor = Color.Black
            Case 1
                btn(intI).ForeColor = Color.White
        End Select
        If Mid(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj
            Call Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
                btn(intI).BackColor = Colo
            End Try
        Else
            Try
                btn(intI).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            Catch ex As Exception
                btn(intI).BackgroundImage = Nothing
            End Try
        End If
        ' The font size is the stored value plus 6, so the default of 4 gives 10 points. An
        ' intNorNeg other than 0 or 1 leaves the current font.
        intTam = intTamLet + 6
        Select Case intNorNeg
            Case 0
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
        End Select
    End Sub

    'Sub que coloca los colores, textos e imagenes de los botones
    Private Sub Asignar_BotonPan()
        ' Paints intB7(intBtn) from the loaded style fields. Every step is wrapped in its own Try,
        ' so an empty slot or a bad value skips that step and the rest still run.
        Dim Colo As Color
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Colo
        Catch ex As Exception
        End Try
        Try
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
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
                intB7(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        Try
            ' aExhTxt 0 shows the stored caption and 1 blanks it, for example for a button that
            ' carries only an image.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' Rows of table 7 are ordered by aBtn. The fixed row positions used elsewhere, such as
            ' 54, depend on this ordering and on the number of rows.
            strBas7 = "SELECT * FROM vwBas " &
                     "WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"

            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch ex As Exception
        Finally
            'Libera Recursos
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

#End Region

#Region "Colores"

    Private Sub Combo_Colores()
        Call BindWebColors()
    End Sub

    Private Sub BindWebColors()
        ' Owner drawing lets cmbWebColor_DrawItem paint a colour swatch beside each name. Each
        ' call appends the full list again, which is why Asignar_ColorRojo calls it only when the
        ' list is empty.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        ' use names of colors as the listbox items
        Dim strWebColorNames As String() = [Enum].GetNames(GetType(System.Drawing.KnownColor))
        cmbWebColor.Items.AddRange(strWebColorNames)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 is drawn while nothing is selected and has no item to paint.
        If e.Index = -1 Then Exit Sub
        ' create solid brush of color represented by combo box item name
        ' and fill rectangle with this brush
        Dim brush As New System.Drawing.SolidBrush(System.Drawing.Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
        ' Draws a 30-pixel bordered swatch inset by 2 pixels, fills it one pixel inside, and
        ' writes the name starting at x = 35.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brush.Dispose()
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()
        ' In VB an empty string equals Nothing, so both an unset and an empty strImgX give
        ' Color.Empty.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' The name is resolved through the combo's selection rather than directly. The
                ' resulting colour is whatever item ends up selected, and if no item is selected,
                ' the indexer below throws and strColor becomes Nothing.
                cmbWebColor.SelectedItem = strImgX
            Catch expError As Exception
            End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

#End Region

End Class
