' Maintains a weekly table of start and end time windows per POS, stored in PdvEstPun and shown
' from vwEstPun in seven grids, one for each day index 0 to 6. Loading fills davPos from vwPos,
' lists it in CmbPos and selects the first entry; that selection's change handler sets strCvePos
' and calls Exhibe_Semana, which queries and binds every day's grid. btnReg_Click turns the
' up-down controls into HH:MM times and, through Registrar_Programa and Grabar_Registro, inserts
' or updates rows for one day, the whole week or every POS, while double-clicking a grid row
' deletes it through Borrar_Registro. The routines pass data through shared fields such as
' strCvePos, intDia, strHora1, strHora2 and strDatos rather than parameters, so each caller sets
' them before the call. Each insert, update or delete that Actualiza_datos runs without error is
' then logged through Registra_seguridad.
Option Explicit On

Imports System.Data.SqlClient
Public Class frmPdv_AltaEstPun
    'Para conectar a la base de datos
    Private cnnBDPdv As New SqlConnection
    Private cnnBDPrg As New SqlConnection
    Private cnnBDImp As New SqlConnection
    Private cnnBDPos As New SqlConnection
    Private cnnBDLun As New SqlConnection
    Private cnnBDMar As New SqlConnection
    Private cnnBDMie As New SqlConnection
    Private cnnBDJue As New SqlConnection
    Private cnnBDVie As New SqlConnection
    Private cnnBDSab As New SqlConnection
    Private cnnBDDom As New SqlConnection

    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As New DataSet
    Private davPdv As New DataView
    Private datPdv As New DataTable
    Private strPdv As String

    ''' <summary>
    ''' Leer_Prg uses cmdImp, darImp and strImp to test whether a schedule row already exists before
    ''' Grabar_Registro chooses between insert and update.
    ''' </summary>
    Private dapImp As New SqlDataAdapter
    Private cmdImp As New SqlCommand
    Private darImp As SqlDataReader
    Private dasImp As New DataSet
    Private davImp As New DataView
    Private datImp As New DataTable
    Private strImp As String

    'Para mostrar las POS
    Private dapPos As New SqlDataAdapter
    Private cmdPos As New SqlCommand
    Private darPos As SqlDataReader
    Private dasPos As New DataSet
    Private davPos As New DataView
    Private datPos As New DataTable
    Private strPos As String

    ''' <summary>
    ''' dapPrg and strPrg carry the INSERT, UPDATE and DELETE texts built in Grabar_Registro and
    ''' Borrar_Registro; the text is actually executed by copying it into strDatos for
    ''' Actualiza_datos.
    ''' </summary>
    Private dapPrg As New SqlDataAdapter
    Private cmdPrg As New SqlCommand
    Private darPrg As SqlDataReader
    Private dasPrg As New DataSet
    Private davPrg As New DataView
    Private datPrg As New DataTable
    Private strPrg As String

    'Para mostrar los horarios de cada día
    Private dapLun As New SqlDataAdapter
    Private cmdLun As New SqlCommand
    Private darLun As SqlDataReader
    Private dasLun As New DataSet
    Private davLun As New DataView
    Private datLun As New DataTable
    Private strLun As String

    Private dapMar As New SqlDataAdapter
    Private cmdMar As New SqlCommand
    Private darMar As SqlDataReader
    Private dasMar As New DataSet
    Private davMar As New DataView
    Private datMar As New DataTable
    Private strMar As String

    Private dapMie As New SqlDataAdapter
    Private cmdMie As New SqlCommand
    Private darMie As SqlDataReader
    Private dasMie As New DataSet
    Private davMie As New DataView
    Private datMie As New DataTable
    Private strMie As String

    Private dapJue As New SqlDataAdapter
    Private cmdJue As New SqlCommand
    Private darJue As SqlDataReader
    Private dasJue As New DataSet
    Private davJue As New DataView
    Private datJue As New DataTable
    Private strJue As String

    Private dapVie As New SqlDataAdapter
    Private cmdVie As New SqlCommand
    Private darVie As SqlDataReader
    Private dasVie As New DataSet
    Private davVie As New DataView
    Private datVie As New DataTable
    Private strVie As String

    Private dapSab As New SqlDataAdapter
    Private cmdSab As New SqlCommand
    Private darSab As SqlDataReader
    Private dasSab As New DataSet
    Private davSab As New DataView
    Private datSab As New DataTable
    Private strSab As String

    Private dapDom As New SqlDataAdapter
    Private cmdDom As New SqlCommand
    Private darDom As SqlDataReader
    Private dasDom As New DataSet
    Private davDom As New DataView
    Private datDom As New DataTable
    Private strDom As String

    'Para actualizar datos en BD
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private Respuesta

    'Otras Variables
    Private bolExistePos As Boolean
    Private bolExisteTab As Boolean
    Private bolExisteLoc As Boolean
    Private bolCamSeg As Boolean
    Private bolExiste As Boolean
    ''' <summary>
    ''' Set by Actualiza_datos: it is True after a failed statement, which makes callers skip the
    ''' audit entry.
    ''' </summary>
    Private bolErrDatos As Boolean
    Private bolSem As Boolean
    Private intI As Integer 'Index para llenar los combos
    Private intK As Integer
    Private intD As Integer
    Private intN As Integer
    Private intC As Integer
    Private intE As Integer
    Private intMax As Integer 'Para max Step de progress bar
    Private strCveBtn As String
    Private strPanX As String
    Private strTabX As String
    Private strBtnX As String
    Private strPluX As String
    Private strImgX As String
    Private strTxtX As String
    Private strMsg As String
    Private strVecSeg As String
    Private strVecPos As String
    Private strNomCom As String
    Private intNegBlaX As Integer
    Private intNorNegX As Integer
    Private intTamLetX As Integer
    Private intPanPre As Integer
    Private intBascula As Integer
    Private bLoad As Boolean = True
    Private strCveTab As String
    Private strNomTab As String
    Private strLbl As String
    Private strPrgImp As String
    Private strCve As String
    Private strHr1 As String
    Private strHr2 As String
    Private strImpCmd As String
    Private strImp1 As String
    Private strImp2 As String
    Private strTabIniSeg As String
    Private strTabPagSeg As String
    Private strLocSeg As String
    Private strRutSeg As String
    Private strNomComSeg As String
    Private strNomPosSeg As String
    Private strForNotSeg As String
    ''' <summary>
    ''' Start and end times as HH:MM text, shared by Registrar_Programa, Leer_Prg, Grabar_Registro,
    ''' Borrar_Registro and the DoubleClick handlers.
    ''' </summary>
    Private strHora1 As String
    Private strHora2 As String
    Private strImpX As String
    ''' <summary>
    ''' Key of the POS being worked on: either the first two characters of the CmbPos item, or aCve
    ''' while btnReg_Click walks every POS.
    ''' </summary>
    Private strCvePos As String
    Private intPanPreSeg As Integer
    Private intBasculaSeg As Integer
    Private intHor As Integer
    Private intMin As Integer
    ''' <summary>
    ''' 0 for Monday through 6 for Sunday, as computed by Calcular_intDiaSem.
    ''' </summary>
    Private intDiaSem As Integer 'Dia real actual
    ''' <summary>
    ''' Uses the same 0 to 6 scale. It also chooses the day for the query, insert, update and delete
    ''' routines, so every handler sets it before calling them.
    ''' </summary>
    Private intDia As Integer 'Dia que esta en el GRID
    Private intPos As Integer
    Private strHor As String
    Private strMin As String

    Private intAut As Integer
    Private intJ As Integer
    Private intMaxOpc As Integer = 1
    Private ctrlMenu(1) As System.Windows.Forms.ToolStripMenuItem 'Tantos botones como submenús haya
    Private lblEp(7, 5, 3) As Label

    ''' <summary>
    ''' Order matters here. Exhibe_Pos must fill davPos before Carga_CmbPos runs, because
    ''' Carga_CmbPos sets SelectedIndex to 0, which raises CmbPos_SelectedIndexChanged and loads the
    ''' week's grids for the first POS.
    ''' </summary>
    Private Sub frmPdv_AltaEstPun_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar_Campos()
        Exhibe_Pos()
        Carga_CmbPos()
        bLoad = False
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()

        ' When mRes is 1, the form is rescaled to mWidht by mHeight and recentred.
        If mRes = 1 Then
            Dim autoResizeForm As New claseResizeForm
            autoResizeForm.ResizeForm(Me, mWidht, mHeight) 'Sustituya el tamaño autodetectado por el tamaño deseado de pantalla
            Me.CenterToScreen()
        End If

        Dim Logo As New claseLogoSierra
        Logo.clase_ExhibeLogo()
        ' Failures while assigning the logo image or the icon are swallowed, leaving the current
        ' image or icon in place.
        Try
            PicLogo.Image = Logo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = Logo.clase_icon
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Index 7 of cmbDiaSem is the whole-week choice that btnReg_Click checks for.
    ''' </summary>
    Private Sub btnStd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStd.Click
        bolSem = True
        cmbDiaSem.SelectedIndex = 7
    End Sub

    ''' <summary>
    ''' Loads every row of vwPos into davPos. On failure an error box is shown and davPos keeps
    ''' whatever it held before.
    ''' </summary>
    Private Sub Exhibe_Pos()
        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM vwPos "
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dasPos = New DataSet()
            dapPos.Fill(dasPos, "tabPos")
            datPos = dasPos.Tables("tabPos")
            If Not dasPos Is Nothing Then
                davPos = New DataView
                davPos = dasPos.Tables("tabPos").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each item is aCve, two spaces and aDes, and CmbPos_SelectedIndexChanged relies on the key
    ''' coming first. With no rows, setting SelectedIndex to 0 throws and is ignored, so no POS is
    ''' selected and no grid loads.
    ''' </summary>
    Private Sub Carga_CmbPos()
        For intI = 0 To davPos.Count - 1
            CmbPos.Items.Add(davPos(intI).Item("aCve") & "  " & davPos(intI).Item("aDes"))
        Next intI
        Try
            CmbPos.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes all seven grids for strCvePos. intDia serves as the loop counter because each
    ''' Exhibe_ routine reads it to filter its query, and it is left at 7 when the loop ends. The
    ''' grid whose index equals intDiaSem gets a red caption; on a Wednesday, for example, intDiaSem
    ''' is 2, so grdMie is marked.
    ''' </summary>
    Private Sub Exhibe_Semana()
        Calcular_intDiaSem()
        intDia = 0
        Do
            Select Case intDia
                Case 0
                    Exhibe_Lun()
                    If intDiaSem = intDia Then
                        grdLun.CaptionBackColor = Color.Red
                    End If
                Case 1
                    Exhibe_Mar()
                    If intDiaSem = intDia Then
                        grdMar.CaptionBackColor = Color.Red
                    End If
                Case 2
                    Exhibe_Mie()
                    If intDiaSem = intDia Then
                        grdMie.CaptionBackColor = Color.Red
                    End If
                Case 3
                    Exhibe_Jue()
                    If intDiaSem = intDia Then
                        grdJue.CaptionBackColor = Color.Red
                    End If
                Case 4
                    Exhibe_Vie()
                    If intDiaSem = intDia Then
                        grdVie.CaptionBackColor = Color.Red
                    End If
                Case 5
                    Exhibe_Sab()
                    If intDiaSem = intDia Then
                        grdSab.CaptionBackColor = Color.Red
                    End If
                Case 6
                    Exhibe_Dom()
                    If intDiaSem = intDia Then
                        grdDom.CaptionBackColor = Color.Red
                    End If
            End Select
            intDia += 1
        Loop Until intDia > 6
    End Sub

    ''' <summary>
    ''' Reads the vwEstPun rows for strCvePos and intDia, sorted by start time and then end time,
    ''' and binds them to grdLun through davLun. Both values pass through PreparaStr, so the day is
    ''' compared as quoted text: intDia 0 becomes '0'. The caller must have set intDia to 0 first.
    ''' </summary>
    Private Sub Exhibe_Lun()

        Try
            cnnBDLun.ConnectionString = modstrcnnBDPdv
            cnnBDLun.Open()
            strLun = "SELECT * FROM vwEstPun WHERE aPos = " & PreparaStr(strCvePos) & " AND aDia = " & _
                PreparaStr(intDia.ToString) & " ORDER BY aHor1, aHor2"
            dapLun.SelectCommand = New SqlClient.SqlCommand(strLun, cnnBDLun)
            dasLun = New DataSet()
            dapLun.Fill(dasLun, "tabLun")
            datLun = dasLun.Tables("tabLun")
            If Not dasLun Is Nothing Then
                davLun = New DataView
                davLun = dasLun.Tables("tabLun").DefaultView
                grdLun.DataSource = davLun
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapLun.Dispose()
            dasLun.Dispose()
            cnnBDLun.Close()
            cnnBDLun.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same query as Exhibe_Lun, bound to grdMar through davMar; it relies on the caller having set
    ''' intDia to 1.
    ''' </summary>
    Private Sub Exhibe_Mar()
        Try
            cnnBDMar.ConnectionString = modstrcnnBDPdv
            cnnBDMar.Open()
            strMar = "SELECT * FROM vwEstPun WHERE aPos = " & PreparaStr(strCvePos) & " AND aDia = " & _
                PreparaStr(intDia.ToString) & " ORDER BY aHor1, aHor2"

            dapMar.SelectCommand = New SqlClient.SqlCommand(strMar, cnnBDMar)
            dasMar = New DataSet()
            dapMar.Fill(dasMar, "tabMar")
            datMar = dasMar.Tables("tabMar")
            If Not dasMar Is Nothing Then
                davMar = New DataView
                davMar = dasMar.Tables("tabMar").DefaultView
                grdMar.DataSource = davMar
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMar.Dispose()
            dasMar.Dispose()
            cnnBDMar.Close()
            cnnBDMar.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for grdMie and davMie; it expects intDia to be 2.
    ''' </summary>
    Private Sub Exhibe_Mie()
        Try
            cnnBDMie.ConnectionString = modstrcnnBDPdv
            cnnBDMie.Open()
            strMie = "SELECT * FROM vwEstPun WHERE aPos = " & PreparaStr(strCvePos) & " AND aDia = " & _
                PreparaStr(intDia.ToString) & " ORDER BY aHor1, aHor2"


            dapMie.SelectCommand = New SqlClient.SqlCommand(strMie, cnnBDMie)
            dasMie = New DataSet()
            dapMie.Fill(dasMie, "tabMie")
            datMie = dasMie.Tables("tabMie")
            If Not dasMie Is Nothing Then
                davMie = New DataView
                davMie = dasMie.Tables("tabMie").DefaultView
                grdMie.DataSource = davMie
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMie.Dispose()
            dasMie.Dispose()
            cnnBDMie.Close()
            cnnBDMie.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for grdJue and davJue; it expects intDia to be 3.
    ''' </summary>
    Private Sub Exhibe_Jue()
        Try
            cnnBDJue.ConnectionString = modstrcnnBDPdv
            cnnBDJue.Open()
            strJue = "SELECT * FROM vwEstPun WHERE aPos = " & PreparaStr(strCvePos) & " AND aDia = " & _
                PreparaStr(intDia.ToString) & " ORDER BY aHor1, aHor2"
            dapJue.SelectCommand = New SqlClient.SqlCommand(strJue, cnnBDJue)
            dasJue = New DataSet()
            dapJue.Fill(dasJue, "tabJue")
            datJue = dasJue.Tables("tabJue")
            If Not dasJue Is Nothing Then
                davJue = New DataView
                davJue = dasJue.Tables("tabJue").DefaultView
                grdJue.DataSource = davJue
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapJue.Dispose()
            dasJue.Dispose()
            cnnBDJue.Close()
            cnnBDJue.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for grdVie and davVie; it expects intDia to be 4.
    ''' </summary>
    Private Sub Exhibe_Vie()
        Try
            cnnBDVie.ConnectionString = modstrcnnBDPdv
            cnnBDVie.Open()
            strVie = "SELECT * FROM vwEstPun WHERE aPos = " & PreparaStr(strCvePos) & " AND aDia = " & _
                PreparaStr(intDia.ToString) & " ORDER BY aHor1, aHor2"
            dapVie.SelectCommand = New SqlClient.SqlCommand(strVie, cnnBDVie)
            dasVie = New DataSet()
            dapVie.Fill(dasVie, "tabVie")
            datVie = dasVie.Tables("tabVie")
            If Not dasVie Is Nothing Then
                davVie = New DataView
                davVie = dasVie.Tables("tabVie").DefaultView
                grdVie.DataSource = davVie
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVie.Dispose()
            dasVie.Dispose()
            cnnBDVie.Close()
            cnnBDVie.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for grdSab and davSab; it expects intDia to be 5.
    ''' </summary>
    Private Sub Exhibe_Sab()
        Try
            cnnBDSab.ConnectionString = modstrcnnBDPdv
            cnnBDSab.Open()
            strSab = "SELECT * FROM vwEstPun WHERE aPos = " & PreparaStr(strCvePos) & " AND aDia = " & _
                PreparaStr(intDia.ToString) & " ORDER BY aHor1, aHor2"
            dapSab.SelectCommand = New SqlClient.SqlCommand(strSab, cnnBDSab)
            dasSab = New DataSet()
            dapSab.Fill(dasSab, "tabSab")
            datSab = dasSab.Tables("tabSab")
            If Not dasSab Is Nothing Then
                davSab = New DataView
                davSab = dasSab.Tables("tabSab").DefaultView
                grdSab.DataSource = davSab
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSab.Dispose()
            dasSab.Dispose()
            cnnBDSab.Close()
            cnnBDSab.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for grdDom and davDom; it expects intDia to be 6.
    ''' </summary>
    Private Sub Exhibe_Dom()

        Try
            cnnBDDom.ConnectionString = modstrcnnBDPdv
            cnnBDDom.Open()
            strDom = "SELECT * FROM vwEstPun WHERE aPos = " & PreparaStr(strCvePos) & " AND aDia = " & _
                PreparaStr(intDia.ToString) & " ORDER BY aHor1, aHor2"
            dapDom.SelectCommand = New SqlClient.SqlCommand(strDom, cnnBDDom)
            dasDom = New DataSet()
            dapDom.Fill(dasDom, "tabDom")
            datDom = dasDom.Tables("tabDom")
            If Not dasDom Is Nothing Then
                davDom = New DataView
                davDom = dasDom.Tables("tabDom").DefaultView
                grdDom.DataSource = davDom
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDom.Dispose()
            dasDom.Dispose()
            cnnBDDom.Close()
            cnnBDDom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the statement in strDatos on a freshly opened cnnBDPdv. It reports the outcome through
    ''' bolErrDatos, which Grabar_Registro and Borrar_Registro check before logging.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            bolErrDatos = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrDatos = True
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDPdv without opening or closing it, so the caller must hold the
    ''' connection open. Failures are shown but do not set bolErrDatos.
    ''' </summary>
    Private Sub Actualiza_datos2() 'Usada en validacion (grabar)

        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Selects today's day in cmbDiaSem and resets only the start time to 00:00; the end-time
    ''' controls nudHor2 and nudMin2 keep their values.
    ''' </summary>
    Private Sub Inicializar_Campos()
        ActivarInactivar_Campos(True)
        bolSem = False
        Calcular_intDia()
        cmbDiaSem.SelectedIndex = intDia
        nudHor.Value = 0
        nudMin.Value = 0


    End Sub



    ''' <summary>
    ''' Turns a value into a quoted SQL literal. A blank or whitespace-only value gives NULL;
    ''' otherwise single quotes are doubled and the result is trimmed. For example, " ab'c " becomes
    ''' 'ab''c', and "3" becomes '3'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then 'Si el valor de una variable alfanumerica 
            Return "NULL"       ' la deja vacia entonces inserta el NULL de SQL
        End If
        strValor = Replace(strValor, "'", "''") 'No. 1
        Return "'" & strValor.Trim & "'" 'No 2
    End Function

    ''' <summary>
    ''' Enables or disables the fraReg group and btnStd together.
    ''' </summary>
    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)


        fraReg.Enabled = bolValor
        btnStd.Enabled = bolValor

    End Sub

    Private Sub Inicializar_VariablesSeg()
        strNomPosSeg = ""
    End Sub

    ''' <summary>
    ''' Sends the current user, plus strTipo (A, M or B in this form) and strActividad, to
    ''' claRegSeg; callers set both fields first.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub Carga_controles()

    End Sub

    Private Sub Autoriza_Opciones()

    End Sub

    ''' <summary>
    ''' intAut is a 1-based position in modOpciones. A "1" at that position enables ctrlMenu(intJ),
    ''' and anything else disables it: with "101" and intAut 2, the item is disabled.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Autoriza_botones()


    End Sub

    ''' <summary>
    ''' Highlights the whole current row; a CurrentRowIndex of -1 means the grid has no current row.
    ''' </summary>
    Private Sub grdLun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLun.Click
        If grdLun.CurrentRowIndex <> -1 Then
            grdLun.Select(grdLun.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the double-clicked row. intDia is fixed to 0 and the start and end times are copied
    ''' from davLun at CurrentRowIndex, which points at the right row only while davLun is still the
    ''' view bound to grdLun. The grid is then reloaded.
    ''' </summary>
    Private Sub grdLun_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLun.DoubleClick
        If grdLun.CurrentRowIndex <> -1 Then
            intDia = 0
            strHora1 = davLun(grdLun.CurrentRowIndex).Item("aHor1")
            strHora2 = davLun(grdLun.CurrentRowIndex).Item("aHor2")
            Borrar_Registro()
            Exhibe_Lun()
        End If
    End Sub

    Private Sub grdMar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMar.Click
        If grdMar.CurrentRowIndex <> -1 Then
            grdMar.Select(grdMar.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Works like the grdLun handler for day 1. Any exception while reading the row or deleting it
    ''' is swallowed, and the grid is reloaded anyway.
    ''' </summary>
    Private Sub grdMar_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMar.DoubleClick
        If grdMar.CurrentRowIndex <> -1 Then
            intDia = 1
            Try
                strHora1 = davMar(grdMar.CurrentRowIndex).Item("aHor1")
                strHora2 = davMar(grdMar.CurrentRowIndex).Item("aHor2")
                Borrar_Registro()
            Catch ex As Exception
            End Try
            Exhibe_Mar()
        End If
    End Sub

    Private Sub grdMie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMie.Click
        If grdMie.CurrentRowIndex <> -1 Then
            grdMie.Select(grdMie.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Works like the grdMar handler for day 2, reading from davMie.
    ''' </summary>
    Private Sub grdMie_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMie.DoubleClick
        If grdMie.CurrentRowIndex <> -1 Then
            intDia = 2
            Try
                strHora1 = davMie(grdMie.CurrentRowIndex).Item("aHor1")
                strHora2 = davMie(grdMie.CurrentRowIndex).Item("aHor2")
                Borrar_Registro()
            Catch ex As Exception
            End Try
            Exhibe_Mie()
        End If
    End Sub

    Private Sub grdJue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdJue.Click
        If grdJue.CurrentRowIndex <> -1 Then
            grdJue.Select(grdJue.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdJue_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdJue.DoubleClick
        If grdJue.CurrentRowIndex <> -1 Then
            intDia = 3
            Try
                strHora1 = davJue(grdJue.CurrentRowIndex).Item("aHor1")
                strHora2 = davJue(grdJue.CurrentRowIndex).Item("aHor2")
                Borrar_Registro()
            Catch ex As Exception
            End Try
            Exhibe_Jue()
        End If
    End Sub

    Private Sub grdVie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVie.Click
        If grdVie.CurrentRowIndex <> -1 Then
            grdVie.Select(grdVie.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdVie_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVie.DoubleClick
        If grdVie.CurrentRowIndex <> -1 Then
            intDia = 4
            Try
                strHora1 = davVie(grdVie.CurrentRowIndex).Item("aHor1")
                strHora2 = davVie(grdVie.CurrentRowIndex).Item("aHor2")
                Borrar_Registro()
            Catch ex As Exception
            End Try
            Exhibe_Vie()
        End If
    End Sub

    Private Sub grdSab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSab.Click
        If grdSab.CurrentRowIndex <> -1 Then
            grdSab.Select(grdSab.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdSab_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSab.DoubleClick
        If grdSab.CurrentRowIndex <> -1 Then
            intDia = 5
            Try
                strHora1 = davSab(grdSab.CurrentRowIndex).Item("aHor1")
                strHora2 = davSab(grdSab.CurrentRowIndex).Item("aHor2")
                Borrar_Registro()
            Catch ex As Exception
            End Try
            Exhibe_Sab()
        End If
    End Sub

    Private Sub grdDom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDom.Click
        If grdDom.CurrentRowIndex <> -1 Then
            grdDom.Select(grdDom.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Works like the grdMar handler for day 6, reading from davDom.
    ''' </summary>
    Private Sub grdDom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDom.DoubleClick
        If grdDom.CurrentRowIndex <> -1 Then
            intDia = 6
            Try
                strHora1 = davDom(grdDom.CurrentRowIndex).Item("aHor1")
                strHora2 = davDom(grdDom.CurrentRowIndex).Item("aHor2")
                Borrar_Registro()
            Catch ex As Exception
            End Try
            Exhibe_Dom()
        End If
    End Sub

    ''' <summary>
    ''' Saves the start and end time from the up-down controls. With chkTodPos unchecked, index 7 in
    ''' cmbDiaSem writes days 0 to 6 for strCvePos, and any other index writes only that day. With
    ''' it checked, every POS in davPos gets all seven days, whatever the day combo shows.
    ''' </summary>
    Private Sub btnReg_Click(sender As Object, e As EventArgs) Handles btnReg.Click
        Dim bHay As Boolean = True

        Select Case chkTodPos.Checked
            Case False
                Select Case cmbDiaSem.SelectedIndex
                    Case = 7 'Toda la semana para una POS
                        intMax = 7

                        Call Parametros_ProgressBar()
                        For intDia = 0 To 6
                            pbar1.PerformStep()
                            Call Registrar_Programa()
                        Next
                        pbar1.Visible = False
                    Case Else 'Un dia para una POS
                        intDia = cmbDiaSem.SelectedIndex
                        Call Registrar_Programa()
                End Select
                Beep()
            ' bHay is always True, so this branch is the checked case.
            Case = bHay 'Todas las POS
                ' One progress step per write: 3 POS, for example, give a maximum of 21.
                intMax = davPos.Count * 7

                Call Parametros_ProgressBar()
                For intPos = 0 To davPos.Count - 1
                    Try
                        ' Rows whose aCve cannot be read are skipped. After the loop, strCvePos
                        ' holds the last POS read, which is not necessarily the one shown in
                        ' CmbPos.
                        strCvePos = davPos(intPos).Item("aCve")
                    Catch ex As Exception
                        Continue For
                    End Try
                    For intDia = 0 To 6
                        pbar1.PerformStep()
                        Call Registrar_Programa()
                    Next
                Next
                pbar1.Visible = False
                Beep()
        End Select

    End Sub

    ''' <summary>
    ''' Shows pbar1 at 0, with Maximum set to intMax and a step of 1, so each PerformStep matches
    ''' one Registrar_Programa call; intMax must be set first.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        pbar1.Visible = True
        pbar1.Minimum = 0
        pbar1.Maximum = intMax
        pbar1.Value() = 0
        pbar1.Step = 1
    End Sub

    ''' <summary>
    ''' Builds HH:MM strings by left-padding each up-down value to two digits: 7 hours and 5 minutes
    ''' give "07:05". A three-digit value would give StrDup a negative count, which it rejects.
    ''' strMsg shows the day one-based, so intDia 0 appears as D:1.
    ''' </summary>
    Private Sub Registrar_Programa()
        strHor = StrDup(2 - Len(nudHor.Value.ToString), "0") & nudHor.Value.ToString
        strMin = StrDup(2 - Len(nudMin.Value.ToString), "0") & nudMin.Value.ToString
        strHora1 = strHor & ":" & strMin
        strHor = StrDup(2 - Len(nudHor2.Value.ToString), "0") & nudHor2.Value.ToString
        strMin = StrDup(2 - Len(nudMin2.Value.ToString), "0") & nudMin2.Value.ToString
        strHora2 = strHor & ":" & strMin

        strMsg = "POS:" & strCvePos & "  D:" & (intDia + 1).ToString & "  Ini:" & strHora1 & _
                "  Fin:" & strHora2
        Call Grabar_Registro()
    End Sub

    ''' <summary>
    ''' Maps Weekday's 1 (Sunday) to 7 (Saturday) onto 0 for Monday through 6 for Sunday. Sunday
    ''' becomes 6, and every other day subtracts 2, so Wednesday (4) gives 2.
    ''' </summary>
    Private Sub Calcular_intDiaSem()
        intDiaSem = Weekday(Now)
        Select Case intDiaSem
            Case 1
                intDiaSem = 6
            Case Else
                intDiaSem = Weekday(Now) - 2
        End Select
    End Sub

    ''' <summary>
    ''' Same mapping as Calcular_intDiaSem, but written into intDia, which Inicializar_Campos uses
    ''' to preselect today.
    ''' </summary>
    Private Sub Calcular_intDia()
        intDia = Weekday(Now)
        Select Case intDia
            Case 1
                intDia = 6
            Case Else
                intDia = Weekday(Now) - 2
        End Select
    End Sub

    ''' <summary>
    ''' Inserts or updates one row for strCvePos, intDia and strHora1, then reloads that day's grid.
    ''' Leer_Prg decides which branch runs, and it matches an existing row only by POS, day and
    ''' start time.
    ''' </summary>
    Private Sub Grabar_Registro()

        Call Leer_Prg()

        Select Case bolExiste
            Case False
                ' An INSERT without a column list relies on PdvEstPun having exactly these four
                ' columns, in the order position, day, start, end.
                strPrg = "INSERT INTO PdvEstPun VALUES (" & PreparaStr(strCvePos) & "," & _
                    PreparaStr(intDia.ToString) & "," & _
                    PreparaStr(strHora1) & "," & _
                    PreparaStr(strHora2) & ")"
                dapPrg.InsertCommand = New SqlClient.SqlCommand(strPrg, cnnBDPdv)
                strDatos = strPrg
                Call Actualiza_datos()
                strTipo = "A"
                strActividad = "Alta estrategia de puntos:  " & strMsg
                If Not bolErrDatos Then Call Registra_seguridad()
            Case True
                ' The WHERE clause matches on the same start time that is written back, so only
                ' the end time changes. An existing 08:00-12:00 saved again as 08:00-14:00 becomes
                ' 08:00-14:00, while 09:00-14:00 would be inserted as a separate row.
                Try
                    strPrg = "UPDATE PdvEstPun SET PdvEstPun_Hor1 = " & PreparaStr(strHora1) & " ," & _
                        "PdvEstPun_Hor2 = " & PreparaStr(strHora2) & _
                        " WHERE PdvEstPun_Pos = " & PreparaStr(strCvePos) & " AND " & _
                        "PdvEstPun_Dia = " & PreparaStr(intDia.ToString) & " AND " & _
                        "PdvEstPun_Hor1 = " & PreparaStr(strHora1)
                    dapPrg.UpdateCommand = New SqlClient.SqlCommand(strPrg, cnnBDPdv)
                    strDatos = strPrg
                    Actualiza_datos()
                    strTipo = "M"
                    strActividad = "Modificación estrategia de puntos:  " & strMsg
                    If Not bolErrDatos Then Call Registra_seguridad()
                    Beep()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    dapPrg.Dispose()
                End Try
        End Select


        ' Reloads only the grid for the day just written, so each row appears as it is saved,
        ' including during the week and all-POS loops.
        Select Case intDia
            Case 0
                Exhibe_Lun()
            Case 1
                Exhibe_Mar()
            Case 2
                Exhibe_Mie()
            Case 3
                Exhibe_Jue()
            Case 4
                Exhibe_Vie()
            Case 5
                Exhibe_Sab()
            Case 6
                Exhibe_Dom()
        End Select

    End Sub

    ''' <summary>
    ''' Sets bolExiste when PdvEstPun has a row with the same POS, day and start time. bolExiste is
    ''' reset first, so a failed query reports "not found" and Grabar_Registro takes the insert
    ''' branch.
    ''' </summary>
    Private Sub Leer_Prg()

        Try
            bolExiste = False
            cnnBDPrg.ConnectionString = modstrcnnBDPdv
            cnnBDPrg.Open()
            strImp = "SELECT * FROM PdvEstPun WHERE PdvEstPun_Pos = " & PreparaStr(strCvePos) & " AND PdvEstPun_Dia = " & _
                PreparaStr(intDia.ToString) & " AND PdvEstPun_Hor1 = " & PreparaStr(strHora1)
            cmdImp = New SqlClient.SqlCommand(strImp, cnnBDPrg)
            dapImp.SelectCommand = New SqlClient.SqlCommand(strImp, cnnBDPrg)
            darImp = cmdImp.ExecuteReader()
            If darImp.HasRows Then
                If darImp.Read Then
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdImp.Dispose()
            dapImp.Dispose()
            If Not darImp Is Nothing Then darImp.Close()
            cnnBDPrg.Close()
            cnnBDPrg.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes rows that match POS, day, start and end exactly, using the values the DoubleClick
    ''' handler copied from the grid. It logs a B entry only if the delete did not fail.
    ''' </summary>
    Private Sub Borrar_Registro()

        strPrg = "DELETE PdvEstPun WHERE PdvEstPun_Pos = " & PreparaStr(strCvePos) & " AND " & _
            "PdvEstPun_Dia = " & PreparaStr(intDia.ToString) & " AND " & _
            "PdvEstPun_Hor1 = " & PreparaStr(strHora1) & " AND " & _
            "PdvEstPun_Hor2 = " & PreparaStr(strHora2)
        dapPrg.DeleteCommand = New SqlClient.SqlCommand(strPrg, cnnBDPdv)
        strDatos = strPrg
        Call Actualiza_datos()
        strMsg = "Pos:" & strCvePos & "  D:" & _
            (intDia + 1).ToString & "  Ini:" & strHora1 & _
            "  Fin:" & strHora2

        strTipo = "B"
        strActividad = "Borrar estrategia de puntos: " & strMsg
        If Not bolErrDatos Then Call Registra_seguridad()
        Beep()
    End Sub

    ''' <summary>
    ''' The POS key is the first two characters of the item, so "05  Desc" gives "05". A
    ''' one-character key such as "5  Desc" gives "5 ", which PreparaStr trims to '5', and a longer
    ''' key would be cut to two characters.
    ''' </summary>
    Private Sub CmbPos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbPos.SelectedIndexChanged
        strCvePos = Mid(CmbPos.SelectedItem.ToString, 1, 2)
        Call Exhibe_Semana()
    End Sub

    ''' <summary>
    ''' Resets the fields and reloads davPos, but the CmbPos items are not rebuilt, so the list
    ''' keeps its earlier entries.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Exhibe_Pos()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
