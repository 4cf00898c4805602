' Edits a weekly schedule in table PdvPrgImp, where each row pairs a Pos key, a day index 0–6, an
' "HH:MM" time and two printer keys taken from vwImp. Loading fills the printer grid and both
' printer combos, then fills CmbPos from vwPos; choosing a Pos reloads seven day grids from
' vwPrgImp, one query per day, with the shared field intDia picking the day. btnReg writes the
' chosen time and printers for one day, for all seven days, or for every Pos on every day. It
' inserts when no row matches Pos, day, time and first printer, and otherwise updates the second
' printer; double-clicking a day row deletes that row. Methods pass their inputs through fields
' (strCvePos, intDia, strHora, strImp1, strImp2, strDatos), so each caller sets those fields
' before calling the next step, and every successful write is logged through claRegSeg.
Imports System.Data.SqlClient

Public Class frmPdv_AltaPrgImp

    ''' <summary>
    ''' Each lookup has its own connection field, and every loader opens it and then closes and
    ''' disposes it in its Finally; cnnBDPdv serves the writes made by Actualiza_datos.
    ''' </summary>
    Private cnnBDPdv As New SqlClient.SqlConnection
    Private cnnBDPrg As New SqlClient.SqlConnection
    Private cnnBDImp As New SqlClient.SqlConnection
    Private cnnBDPos As New SqlClient.SqlConnection
    Private cnnBDLun As New SqlClient.SqlConnection
    Private cnnBDMar As New SqlClient.SqlConnection
    Private cnnBDMie As New SqlClient.SqlConnection
    Private cnnBDJue As New SqlClient.SqlConnection
    Private cnnBDVie As New SqlClient.SqlConnection
    Private cnnBDSab As New SqlClient.SqlConnection
    Private cnnBDDom As New SqlClient.SqlConnection

    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private darPdv As SqlDataReader

    Private dasPdv As New DataSet
    Private davPdv As New DataView
    Private datPdv As New DataTable
    Private strPdv As String

    Private dapImp As New SqlDataAdapter
    Private cmdImp As New SqlCommand
    Private darImp As SqlDataReader

    Private dasImp As New DataSet
    Private davImp As New DataView
    Private datImp As New DataTable
    Private strImp As String

    Private dapPos As New SqlDataAdapter
    Private cmdPos As New SqlCommand
    Private darPos As SqlDataReader

    Private dasPos As New DataSet
    Private davPos As New DataView
    Private datPos As New DataTable
    Private strPos As String

    Private dapPrg As New SqlDataAdapter
    Private cmdPrg As New SqlCommand
    Private darPrg As SqlDataReader

    Private dasPrg As New DataSet
    Private davPrg As New DataView
    Private datPrg As New DataTable
    Private strPrg As String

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

    ''' <summary>
    ''' strDatos holds the SQL text that Actualiza_datos runs; Grabar_Registro and Borrar_Registro
    ''' fill it just before each call.
    ''' </summary>
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private Respuesta As Object

    ''' <summary>
    ''' bolExiste is set by Leer_Prg and chooses INSERT or UPDATE in Grabar_Registro; bolErrDatos is
    ''' set by Actualiza_datos and suppresses the audit entry when the statement failed.
    ''' </summary>
    Private bolExistePos As Boolean
    Private bolExisteTab As Boolean
    Private bolExisteLoc As Boolean
    Private bolCamSeg As Boolean
    Private bolExiste As Boolean
    Private bolSem As Boolean
    Private bolErrDatos As Boolean

    Private intI As Integer
    Private intK As Integer
    Private intD As Integer
    Private intN As Integer
    Private intC As Integer
    Private intE As Integer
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
    Private strHora As String
    Private strImpX As String
    ''' <summary>
    ''' strCvePos is the Pos key that every query and write in this form filters on; CmbPos sets it,
    ''' and btnReg_Click temporarily overwrites it when the all-Pos box is checked.
    ''' </summary>
    Private strCvePos As String
    Private intPanPreSeg As Integer
    Private intBasculaSeg As Integer

    Private intHor As Integer
    Private intMin As Integer
    Private intDiaSem As Integer
    ''' <summary>
    ''' intDia is the day index (0–6) that the day loaders, Leer_Prg, the writes and the delete all
    ''' read, so it must be set before any of them is called; after the For loop in Exhibe_Semana it
    ''' is left at 7.
    ''' </summary>
    Private intDia As Integer
    Private intPos As Integer
    Private strHor As String
    Private strMin As String

    Private intAut As Integer
    Private intJ As Integer
    Private intMax As Integer

    Private intMaxOpc As Integer = 1
    ''' <summary>
    ''' VB array bounds are inclusive, so with intMaxOpc = 1 this holds two items, indexes 0 and 1,
    ''' and lblEp holds 8 × 6 × 4 labels.
    ''' </summary>
    Private ctrlMenu(intMaxOpc) As ToolStripMenuItem
    Private lblEp(7, 5, 3) As Label

    ''' <summary>
    ''' The order matters: the printer list must exist before the day grids are shown, and
    ''' Carga_CmbPos triggers the first grid load through CmbPos_SelectedIndexChanged.
    ''' </summary>
    Private Sub frmPdv_AltaPrgImp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Sets the day combo to today's index and clears the hour and minute pickers.
        Inicializar_Campos()

        Exhibe_Imp()

        Exhibe_Pos()

        ' Setting CmbPos.SelectedIndex to 0 in here raises SelectedIndexChanged, which sets
        ' strCvePos and loads all seven day grids.
        Carga_CmbPos()

        ' bLoad is cleared only after the first grid load, so it is True for everything that runs
        ' during form loading.
        bLoad = False

        Carga_controles()

        Autoriza_Opciones()

        Autoriza_botones()

        ' The resize runs only when Module1.mRes is 1; the printer grid is handed over through
        ' Module1.mGrd just before the parameterless ResizeGrid call.
        If Module1.mRes = 1 Then
            Dim res As New claseResizeForm

            res.ResizeForm(Me, Module1.mWidht, Module1.mHeight)

            Module1.mGrd = grdImp
            res.ResizeGrid()
            CenterToScreen()  'centramos el formulario en la pantalla
        End If

        Dim cLogo As New claseLogoSierra

        cLogo.clase_ExhibeLogo()

        ' If the logo image or the icon cannot be obtained, the exception is discarded and the
        ' form keeps its current image and icon.
        Try
            PicLogo.Image = cLogo.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = cLogo.clase_icon
        Catch ex As Exception

        End Try

        ' With no printers there is nothing to pick in cmbImp1 or cmbImp2, so the form warns and
        ' closes itself right after loading.
        If davImp.Count = 0 Then
            Beep()
            MessageBox.Show("No hay impresoras para programar", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Index 7 is the entry after the seven day indexes; btnReg_Click treats it as "all seven
    ''' days".
    ''' </summary>
    Private Sub btnStd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStd.Click

        cmbDiaSem.SelectedIndex = 7

    End Sub

    ''' <summary>
    ''' Loads every row of vwImp into the printer grid and copies each aCve into both printer
    ''' combos, so the two combos always list the same keys in the same order.
    ''' </summary>
    Private Sub Exhibe_Imp()

        Try

            cnnBDImp.ConnectionString = Module1.modstrcnnBDPdv

            cnnBDImp.Open()

            strImp = "SELECT * FROM vwImp "

            dapImp.SelectCommand = New SqlClient.SqlCommand(strImp, cnnBDImp)

            dasImp = New DataSet

            ' On a query failure the message is shown and davImp keeps its previous view, so the
            ' combos below are rebuilt from that view instead.
            dapImp.Fill(dasImp, "tabImp")

            datImp = dasImp.Tables("tabImp")

            If Not dasImp Is Nothing Then

                davImp = New DataView

                davImp = dasImp.Tables("tabImp").DefaultView
                grdImp.DataSource = davImp

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapImp.Dispose()
            dasImp.Dispose()
            cnnBDImp.Close()
            cnnBDImp.Dispose()

        End Try
        ' lblReg shows the printer count here, but Exhibe_Pos writes the Pos count into the same
        ' label, and during loading its value replaces this one.
        lblReg.Text = davImp.Count.ToString

        cmbImp1.Items.Clear()
        cmbImp2.Items.Clear()
        ' Each combo is cleared first, so calling this again (from NuevoToolStripButton) does not
        ' duplicate entries.
        For intI = 0 To davImp.Count - 1
            cmbImp1.Items.Add(davImp(intI)("aCve"))
            cmbImp2.Items.Add(davImp(intI)("aCve"))
        Next

        ' With an empty list, setting index 0 throws ArgumentOutOfRangeException, which is ignored
        ' and leaves both combos without a selection.
        Try
            cmbImp1.SelectedIndex = 0
            cmbImp2.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads vwPos into davPos only; no grid is bound, and btnReg_Click and Carga_CmbPos read the
    ''' rows from davPos.
    ''' </summary>
    Private Sub Exhibe_Pos()

        Try

            cnnBDPos.ConnectionString = Module1.modstrcnnBDPdv

            cnnBDPos.Open()

            strPos = "SELECT * FROM vwPos "

            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)

            dasPos = New DataSet

            dapPos.Fill(dasPos, "tabPos")

            datPos = dasPos.Tables("tabPos")

            If Not dasPos Is Nothing Then

                davPos = New DataView

                davPos = dasPos.Tables("tabPos").DefaultView

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()

        End Try
        ' Overwrites the printer count that Exhibe_Imp just put into lblReg.
        lblReg.Text = davPos.Count.ToString

    End Sub

    ''' <summary>
    ''' Items are appended without clearing the list, so this runs once, from Load;
    ''' NuevoToolStripButton refreshes davPos but leaves CmbPos as it was.
    ''' </summary>
    Private Sub Carga_CmbPos()

        For intI = 0 To davPos.Count - 1
            ' Each item is the key, two spaces, then the description; CmbPos_SelectedIndexChanged
            ' takes the key back out as the first two characters.
            CmbPos.Items.Add(davPos(intI)("aCve") & "  " & davPos(intI)("aDes"))
        Next
        ' An empty Pos list makes index 0 invalid; the exception is ignored, no Pos is selected
        ' and the day grids stay empty.
        Try
            CmbPos.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reloads all seven day grids for strCvePos and turns the caption of today's grid red.
    ''' </summary>
    Private Sub Exhibe_Semana()

        ' intDiaSem is today's index under the same Monday = 0 mapping as intDia, so it can be
        ' compared directly with the loop counter.
        Calcular_intDiaSem()

        ' Each Exhibe_ method reads intDia for its WHERE clause, so the loop counter itself is
        ' what selects the day; each grid gets rows only for its own index.
        For intDia = 0 To 6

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
        Next

    End Sub

    ''' <summary>
    ''' Loads rows for strCvePos and the current intDia into grdLun, sorted by time and then first
    ''' printer; it is also called for index 0 on its own, after a write or a delete.
    ''' </summary>
    Private Sub Exhibe_Lun()

        Try

            cnnBDLun.ConnectionString = Module1.modstrcnnBDPdv

            cnnBDLun.Open()

            ' PreparaStr quotes both values, so for strCvePos "07" and intDia 0 the filter reads
            ' aPos = '07' AND aDia = '0'.
            strLun = "SELECT * FROM vwPrgImp WHERE aPos = " & PreparaStr(strCvePos) _
            & " AND aDia = " & PreparaStr(intDia.ToString) & " ORDER BY aHor, aImp1"

            dapLun.SelectCommand = New SqlClient.SqlCommand(strLun, cnnBDLun)

            dasLun = New DataSet

            dapLun.Fill(dasLun, "tabLun")

            datLun = dasLun.Tables("tabLun")

            If Not dasLun Is Nothing Then

                davLun = New DataView

                davLun = dasLun.Tables("tabLun").DefaultView
                grdLun.DataSource = davLun

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapLun.Dispose()
            dasLun.Dispose()
            cnnBDLun.Close()
            cnnBDLun.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Identical to Exhibe_Lun except that it fills grdMar; it is called for index 1.
    ''' </summary>
    Private Sub Exhibe_Mar()

        Try

            cnnBDMar.ConnectionString = Module1.modstrcnnBDPdv

            cnnBDMar.Open()

            strMar = "SELECT * FROM vwPrgImp WHERE aPos = " & PreparaStr(strCvePos) _
            & " AND aDia = " & PreparaStr(intDia.ToString) & " ORDER BY aHor, aImp1"

            dapMar.SelectCommand = New SqlClient.SqlCommand(strMar, cnnBDMar)

            dasMar = New DataSet

            dapMar.Fill(dasMar, "tabMar")

            datMar = dasMar.Tables("tabMar")

            If Not dasMar Is Nothing Then

                davMar = New DataView

                davMar = dasMar.Tables("tabMar").DefaultView
                grdMar.DataSource = davMar

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapMar.Dispose()
            dasMar.Dispose()
            cnnBDMar.Close()
            cnnBDMar.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Fills grdMie the same way; it is called for index 2.
    ''' </summary>
    Private Sub Exhibe_Mie()

        Try

            cnnBDMie.ConnectionString = Module1.modstrcnnBDPdv

            cnnBDMie.Open()

            strMie = "SELECT * FROM vwPrgImp WHERE aPos = " & PreparaStr(strCvePos) _
            & " AND aDia = " & PreparaStr(intDia.ToString) & " ORDER BY aHor, aImp1"

            dapMie.SelectCommand = New SqlClient.SqlCommand(strMie, cnnBDMie)

            dasMie = New DataSet

            dapMie.Fill(dasMie, "tabMie")

            datMie = dasMie.Tables("tabMie")

            If Not dasMie Is Nothing Then

                davMie = New DataView

                davMie = dasMie.Tables("tabMie").DefaultView
                grdMie.DataSource = davMie

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapMie.Dispose()
            dasMie.Dispose()
            cnnBDMie.Close()
            cnnBDMie.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Fills grdJue the same way; it is called for index 3.
    ''' </summary>
    Private Sub Exhibe_Jue()

        Try

            cnnBDJue.ConnectionString = Module1.modstrcnnBDPdv

            cnnBDJue.Open()

            strJue = "SELECT * FROM vwPrgImp WHERE aPos = " & PreparaStr(strCvePos) _
            & " AND aDia = " & PreparaStr(intDia.ToString) & " ORDER BY aHor, aImp1"

            dapJue.SelectCommand = New SqlClient.SqlCommand(strJue, cnnBDJue)

            dasJue = New DataSet

            dapJue.Fill(dasJue, "tabJue")

            datJue = dasJue.Tables("tabJue")

            If Not dasJue Is Nothing Then

                davJue = New DataView

                davJue = dasJue.Tables("tabJue").DefaultView
                grdJue.DataSource = davJue

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapJue.Dispose()
            dasJue.Dispose()
            cnnBDJue.Close()
            cnnBDJue.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Fills grdVie the same way; it is called for index 4.
    ''' </summary>
    Private Sub Exhibe_Vie()

        Try

            cnnBDVie.ConnectionString = Module1.modstrcnnBDPdv

            cnnBDVie.Open()

            strVie = "SELECT * FROM vwPrgImp WHERE aPos = " & PreparaStr(strCvePos) _
            & " AND aDia = " & PreparaStr(intDia.ToString) & " ORDER BY aHor, aImp1"

            dapVie.SelectCommand = New SqlClient.SqlCommand(strVie, cnnBDVie)

            dasVie = New DataSet

            dapVie.Fill(dasVie, "tabVie")

            datVie = dasVie.Tables("tabVie")

            If Not dasVie Is Nothing Then

                davVie = New DataView

                davVie = dasVie.Tables("tabVie").DefaultView
                grdVie.DataSource = davVie

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapVie.Dispose()
            dasVie.Dispose()
            cnnBDVie.Close()
            cnnBDVie.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Fills grdSab the same way; it is called for index 5.
    ''' </summary>
    Private Sub Exhibe_Sab()

        Try

            cnnBDSab.ConnectionString = Module1.modstrcnnBDPdv

            cnnBDSab.Open()

            strSab = "SELECT * FROM vwPrgImp WHERE aPos = " & PreparaStr(strCvePos) _
            & " AND aDia = " & PreparaStr(intDia.ToString) & " ORDER BY aHor, aImp1"

            dapSab.SelectCommand = New SqlClient.SqlCommand(strSab, cnnBDSab)

            dasSab = New DataSet

            dapSab.Fill(dasSab, "tabSab")

            datSab = dasSab.Tables("tabSab")

            If Not dasSab Is Nothing Then

                davSab = New DataView

                davSab = dasSab.Tables("tabSab").DefaultView
                grdSab.DataSource = davSab

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapSab.Dispose()
            dasSab.Dispose()
            cnnBDSab.Close()
            cnnBDSab.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Fills grdDom the same way; it is called for index 6, which Calcular_intDia gives to Sunday.
    ''' </summary>
    Private Sub Exhibe_Dom()

        Try

            cnnBDDom.ConnectionString = Module1.modstrcnnBDPdv

            cnnBDDom.Open()

            strDom = "SELECT * FROM vwPrgImp WHERE aPos = " & PreparaStr(strCvePos) _
            & " AND aDia = " & PreparaStr(intDia.ToString) & " ORDER BY aHor, aImp1"

            dapDom.SelectCommand = New SqlClient.SqlCommand(strDom, cnnBDDom)

            dasDom = New DataSet

            dapDom.Fill(dasDom, "tabDom")

            datDom = dasDom.Tables("tabDom")

            If Not dasDom Is Nothing Then

                davDom = New DataView

                davDom = dasDom.Tables("tabDom").DefaultView
                grdDom.DataSource = davDom

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapDom.Dispose()
            dasDom.Dispose()
            cnnBDDom.Close()
            cnnBDDom.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Opens cnnBDPdv with the module connection string, runs the SQL in strDatos and closes the
    ''' connection again, so every write uses a connection of its own.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try

            bolErrDatos = False
            cnnBDPdv.ConnectionString = Module1.modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception

            ' Errors are shown and not rethrown; bolErrDatos tells callers to skip their audit entry.
            bolErrDatos = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDPdv without opening it, so it needs a connection that the caller has
    ''' already opened; a failure is shown but does not set bolErrDatos.
    ''' </summary>
    Private Sub Actualiza_datos2()

        Try

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            cmdDatos.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Used at load time and by the New button: enables the entry frame, then sets the day combo to
    ''' today and the time to 00:00.
    ''' </summary>
    Private Sub Inicializar_Campos()

        ActivarInactivar_Campos(True)
        bolSem = False
        Calcular_intDia()
        ' Calcular_intDia has just put today's index into intDia, so the day combo starts on
        ' today.
        cmbDiaSem.SelectedIndex = intDia
        nudHor.Value = 0
        nudMin.Value = 0

    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal: blank or whitespace becomes NULL, otherwise quotes are
    ''' doubled and the trimmed text is wrapped in single quotes. For example " O'Ray " becomes
    ''' 'O''Ray'. Trim is called directly on the argument, so Nothing is not accepted.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        Dim strTemp As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If

        ' Each single quote is doubled, so a quote inside the value stays part of the literal
        ' instead of ending it.
        strTemp = Replace(strValor, "'", "''")

        PreparaStr = "'" & strTemp.Trim & "'"

    End Function

    ''' <summary>
    ''' Enables or disables the entry frame and the all-days button together.
    ''' </summary>
    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)

        fraReg.Enabled = bolValor
        btnStd.Enabled = bolValor

    End Sub

    Private Sub Inicializar_VariablesSeg()

        strNomPosSeg = ""

    End Sub

    ''' <summary>
    ''' Copies the current user's number and name and the Module1 strTipo and strActivity values
    ''' into claRegSeg, then asks it to record them; callers set strTipo and strActividad first.
    ''' </summary>
    Sub Registra_seguridad()

        claRegSeg.NumeroUsuario = Module1.modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = Module1.modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = Module1.strTipo
        claRegSeg.Actividad = Module1.strActividad.Trim
        claRegSeg.Registra_Seguridad()

    End Sub

    Private Sub Carga_controles()

    End Sub

    Private Sub Autoriza_Opciones()

    End Sub

    ''' <summary>
    ''' Enables ctrlMenu(intJ) only when the intAut-th character (1-based) of modOpciones is "1";
    ''' for modOpciones "0110" and intAut 2 it is enabled, and for intAut 1 it is disabled.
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
    ''' A single click highlights the whole current row; -1 means there is no current row, for
    ''' example in an empty grid.
    ''' </summary>
    Private Sub grdLun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLun.Click

        If grdLun.CurrentRowIndex = -1 Then
            Exit Sub
        Else
            grdLun.Select(grdLun.CurrentRowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking a row deletes that schedule entry for index 0 at once, with no confirmation,
    ''' and then reloads the grid.
    ''' </summary>
    Private Sub grdLun_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLun.DoubleClick

        If grdLun.CurrentRowIndex = -1 Then
            Exit Sub
        Else
            ' intDia is set to this grid's index first, because Borrar_Registro and Exhibe_Lun
            ' both filter on it.
            intDia = 0
            Try
                ' The row's time and both printers are what Borrar_Registro matches on; if a cell
                ' cannot be read as a string, for example a DBNull, the exception is swallowed and
                ' nothing is deleted.
                strHora = davLun(grdLun.CurrentRowIndex)("aHor")
                strImp1 = davLun(grdLun.CurrentRowIndex)("aImp1")
                strImp2 = davLun(grdLun.CurrentRowIndex)("aImp2")
                Borrar_Registro()
            Catch ex As Exception

            End Try
            ' The grid is reloaded whether or not the delete ran.
            Exhibe_Lun()
        End If

    End Sub

    Private Sub grdMar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMar.Click

        If grdMar.CurrentRowIndex = -1 Then
            Exit Sub
        Else
            grdMar.Select(grdMar.CurrentRowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Same delete flow as grdLun_DoubleClick, for index 1.
    ''' </summary>
    Private Sub grdMar_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMar.DoubleClick

        If grdMar.CurrentRowIndex = -1 Then
            Exit Sub
        Else

            intDia = 1

            Try

                strHora = davMar(grdMar.CurrentRowIndex)("aHor")
                strImp1 = davMar(grdMar.CurrentRowIndex)("aImp1")
                strImp2 = davMar(grdMar.CurrentRowIndex)("aImp2")
                Borrar_Registro()

            Catch ex As Exception

            End Try

            Exhibe_Mar()

        End If

    End Sub

    Private Sub grdMie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMie.Click

        If grdMie.CurrentRowIndex = -1 Then
            Exit Sub
        Else
            grdMie.Select(grdMie.CurrentRowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Same delete flow, for index 2.
    ''' </summary>
    Private Sub grdMie_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMie.DoubleClick

        If grdMie.CurrentRowIndex = -1 Then
            Exit Sub
        Else

            intDia = 2

            Try

                strHora = davMie(grdMie.CurrentRowIndex)("aHor")
                strImp1 = davMie(grdMie.CurrentRowIndex)("aImp1")
                strImp2 = davMie(grdMie.CurrentRowIndex)("aImp2")
                Borrar_Registro()

            Catch ex As Exception

            End Try

            Exhibe_Mie()

        End If

    End Sub

    Private Sub grdJue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdJue.Click

        If grdJue.CurrentRowIndex = -1 Then
            Exit Sub
        Else
            grdJue.Select(grdJue.CurrentRowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Same delete flow, for index 3.
    ''' </summary>
    Private Sub grdJue_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdJue.DoubleClick

        If grdJue.CurrentRowIndex = -1 Then
            Exit Sub
        Else

            intDia = 3

            Try

                strHora = davJue(grdJue.CurrentRowIndex)("aHor")
                strImp1 = davJue(grdJue.CurrentRowIndex)("aImp1")
                strImp2 = davJue(grdJue.CurrentRowIndex)("aImp2")
                Borrar_Registro()

            Catch ex As Exception

            End Try

            Exhibe_Jue()

        End If

    End Sub

    Private Sub grdVie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVie.Click

        If grdVie.CurrentRowIndex = -1 Then
            Exit Sub
        Else
            grdVie.Select(grdVie.CurrentRowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Same delete flow, for index 4.
    ''' </summary>
    Private Sub grdVie_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVie.DoubleClick

        If grdVie.CurrentRowIndex = -1 Then
            Exit Sub
        Else

            intDia = 4

            Try

                strHora = davVie(grdVie.CurrentRowIndex)("aHor")
                strImp1 = davVie(grdVie.CurrentRowIndex)("aImp1")
                strImp2 = davVie(grdVie.CurrentRowIndex)("aImp2")
                Borrar_Registro()

            Catch ex As Exception

            End Try

            Exhibe_Vie()
        End If

    End Sub

    Private Sub grdSab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSab.Click

        If grdSab.CurrentRowIndex = -1 Then
            Exit Sub
        Else
            grdSab.Select(grdSab.CurrentRowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Same delete flow, for index 5.
    ''' </summary>
    Private Sub grdSab_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSab.DoubleClick

        If grdSab.CurrentRowIndex = -1 Then
            Exit Sub
        Else

            intDia = 5

            Try

                strHora = davSab(grdSab.CurrentRowIndex)("aHor")
                strImp1 = davSab(grdSab.CurrentRowIndex)("aImp1")
                strImp2 = davSab(grdSab.CurrentRowIndex)("aImp2")
                Borrar_Registro()

            Catch ex As Exception

            End Try

            Exhibe_Sab()

        End If

    End Sub

    Private Sub grdDom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDom.Click

        If grdDom.CurrentRowIndex = -1 Then
            Exit Sub
        Else
            grdDom.Select(grdDom.CurrentRowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Same delete flow, for index 6.
    ''' </summary>
    Private Sub grdDom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDom.DoubleClick

        If grdDom.CurrentRowIndex = -1 Then
            Exit Sub
        Else

            intDia = 6

            Try

                strHora = davDom(grdDom.CurrentRowIndex)("aHor")
                strImp1 = davDom(grdDom.CurrentRowIndex)("aImp1")
                strImp2 = davDom(grdDom.CurrentRowIndex)("aImp2")
                Borrar_Registro()

            Catch ex As Exception

            End Try

            Exhibe_Dom()

        End If

    End Sub

    ''' <summary>
    ''' Saves the chosen time and printer pair. With the all-Pos box checked it writes every Pos in
    ''' davPos for all seven days; otherwise it writes the selected Pos for one day, or for all
    ''' seven days when the combo is at index 7.
    ''' </summary>
    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click

        Select Case chkTodPos.Checked

            Case True

                ' One progress step per Pos and day, so three Pos entries give a maximum of 21.
                intMax = davPos.Count * 7
                Parametros_ProgressBar()
                ' Keeps the selected Pos so that it can be restored after the loop changes
                ' strCvePos.
                Dim strPosSel As String = strCvePos

                ' If reading aCve fails, only strCve is cleared, so strCvePos keeps the previous
                ' value and that Pos is written again.
                For intPos = 0 To davPos.Count - 1

                    Try
                        ' Each pass overwrites strCvePos, the field the grids also read. After the
                        ' loop it is set back to the terminal picked in CmbPos, and the grids are
                        ' reloaded for it.
                        strCvePos = davPos(intPos)("aCve")
                    Catch ex As Exception
                        strCve = ""
                    End Try


                    ' intDia is the loop counter here, and Registrar_Programa and Grabar_Registro
                    ' read it for each day.
                    For intDia = 0 To 6

                        pbar1.PerformStep()
                        Registrar_Programa()

                    Next

                Next

                strCvePos = strPosSel
                Exhibe_Semana()
                pbar1.Visible = False
                Beep()

            Case False

                ' Index 7 on the day combo means all seven days; any other index is used directly
                ' as intDia, because the combo order matches the day indexes 0–6.
                Select Case cmbDiaSem.SelectedIndex

                    Case 7

                        intMax = 7
                        Parametros_ProgressBar()

                        For intDia = 0 To 6

                            pbar1.PerformStep()
                            Registrar_Programa()

                        Next
                        pbar1.Visible = False

                    Case Else

                        intDia = cmbDiaSem.SelectedIndex

                        Registrar_Programa()

                End Select
                Beep()
        End Select


    End Sub

    ''' <summary>
    ''' Shows the bar and runs it from 0 to intMax in steps of 1, so intMax must be set before the
    ''' call.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        pbar1.Visible = True
        pbar1.Minimum = 0
        pbar1.Maximum = intMax
        pbar1.Value = 0
        pbar1.Step = 1

    End Sub

    ''' <summary>
    ''' Builds strHora and strImp1/strImp2 from the controls and the audit text strMsg, then saves
    ''' the entry through Grabar_Registro for the current strCvePos and intDia.
    ''' </summary>
    Private Sub Registrar_Programa()

        ' Left-pads to two digits: an hour of 7 has length 1, so one "0" is added and the result
        ' is "07", while 13 gets StrDup(0) and stays "13". The time then reads, for example,
        ' "07:05".
        strHor = StrDup(2 - Len(nudHor.Value.ToString), "0") & nudHor.Value.ToString
        strMin = StrDup(2 - Len(nudMin.Value.ToString), "0") & nudMin.Value.ToString

        strHora = strHor & ":" & strMin

        ' strImp1 must hold the selected first printer before Leer_Prg runs, since the existence
        ' check matches on it.
        strImp1 = cmbImp1.SelectedItem
        strImp2 = cmbImp2.SelectedItem

        ' The day in the audit text is one-based, so index 0 is logged as D:1.
        strMsg = "POS:" & strCvePos & "  D:" & (intDia + 1).ToString & "  Hor:" _
        & strHora & "  Imp:" & strImp1 & " " & cmbImp2.SelectedItem

        Grabar_Registro()

    End Sub

    ''' <summary>
    ''' Maps DayOfWeek, where Sunday is 0, onto this form's indexes, where Monday is 0: Sunday
    ''' becomes 6, Monday (1) becomes 0 and Saturday (6) becomes 5.
    ''' </summary>
    Private Sub Calcular_intDiaSem()

        intDiaSem = Now.DayOfWeek

        If intDiaSem = 0 Then
            intDiaSem = 6
        Else
            intDiaSem = Now.DayOfWeek - 1
        End If

    End Sub

    ''' <summary>
    ''' Uses the same mapping as Calcular_intDiaSem but writes into intDia, so calling it changes
    ''' the day that the loaders and writes use.
    ''' </summary>
    Private Sub Calcular_intDia()

        intDia = Now.DayOfWeek

        If intDia = 0 Then
            intDia = 6
        Else
            intDia = Now.DayOfWeek - 1
        End If

    End Sub

    ''' <summary>
    ''' Inserts or updates the entry for strCvePos, intDia and strHora, then reloads only the grid
    ''' for that day index.
    ''' </summary>
    Private Sub Grabar_Registro()

        ' Leer_Prg sets bolExiste from a lookup on Pos, day, time and first printer; if the lookup
        ' fails, bolExiste stays False and an insert is attempted.
        Leer_Prg()

        Select Case bolExiste
            Case False

                ' The values are given by position, so this depends on PdvPrgImp having exactly
                ' the columns Pos, day, time, first printer and second printer, in that order.
                strPrg = "INSERT INTO PdvPrgImp VALUES (" & PreparaStr(strCvePos) _
                & "," & PreparaStr(intDia.ToString) _
                & "," & PreparaStr(strHora) _
                & "," & PreparaStr(cmbImp1.SelectedItem) _
                & "," & PreparaStr(cmbImp2.SelectedItem) & ")"

                dapPrg.InsertCommand = New SqlClient.SqlCommand(strPrg, cnnBDPdv)

                strDatos = strPrg

                Actualiza_datos()

                ' The audit entry is written only when Actualiza_datos reported no error; the type
                ' is "A" for a new row.
                If Not bolErrDatos Then
                    strTipo = "A"
                    strActividad = "Alta programa de impresores:  " & strMsg
                    Registra_seguridad()
                End If
            Case True

                Try

                    ' An existing row is identified by Pos, day, time and first printer, so only
                    ' the second printer can change; the type is "M" for a change.
                    strPrg = "UPDATE PdvPrgImp SET PdvPrgImp_Imp2 = " & PreparaStr(cmbImp2.SelectedItem) _
                    & " WHERE PdvPrgImp_Pos = " & PreparaStr(strCvePos) _
                    & " AND PdvPrgImp_Dia = " & PreparaStr(intDia.ToString) _
                    & " AND PdvPrgImp_Hor = " & PreparaStr(strHora) _
                    & " AND PdvPrgImp_Imp1 = " & PreparaStr(strImp1)

                    dapPrg.UpdateCommand = New SqlClient.SqlCommand(strPrg, cnnBDPdv)

                    strDatos = strPrg

                    Actualiza_datos()

                    If Not bolErrDatos Then
                        strTipo = "M"
                        strActividad = "Modificación programa de impresores:  " & strMsg
                        Registra_seguridad()
                    End If
                    Beep()

                Catch Error1 As Exception
                    MessageBox.Show(Error1.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Finally

                    dapPrg.Dispose()

                End Try

        End Select

        ' Only the grid for the day just written is refreshed; when btnReg loops over several Pos
        ' entries, each grid ends up showing the last Pos written until Exhibe_Semana runs.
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
    ''' Sets bolExiste to True when PdvPrgImp already holds a row for strCvePos, intDia, strHora and
    ''' strImp1; it reuses the printer-list fields strImp, cmdImp and dapImp as scratch space.
    ''' </summary>
    Private Sub Leer_Prg()

        Try

            ' bolExiste is cleared first, so a value left from the previous call cannot cause an
            ' update when no row matches.
            bolExiste = False

            cnnBDPrg.ConnectionString = Module1.modstrcnnBDPdv

            cnnBDPrg.Open()

            ' The second printer is left out on purpose: it is the value that Grabar_Registro
            ' updates, so it is not part of the key.
            strImp = "SELECT * FROM PdvPrgImp WHERE PdvPrgImp_Pos = " & PreparaStr(strCvePos) _
            & " AND PdvPrgImp_Dia = " & PreparaStr(intDia.ToString) _
            & " AND PdvPrgImp_Hor = " & PreparaStr(strHora) _
            & " AND PdvPrgImp_Imp1 = " & PreparaStr(strImp1)

            cmdImp = New SqlClient.SqlCommand(strImp, cnnBDPrg)

            dapImp.SelectCommand = New SqlClient.SqlCommand(strImp, cnnBDPrg)

            darImp = cmdImp.ExecuteReader

            ' One row that can be read is enough; duplicates are not counted.
            If darImp.HasRows Then
                If darImp.Read Then
                    bolExiste = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdImp.Dispose()
            dapImp.Dispose()
            If Not darImp Is Nothing Then darImp.Close()
            cnnBDPrg.Close()
            cnnBDPrg.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Deletes one entry using the fields set by a day grid's double-click, then, when the delete
    ''' went through, logs it as type "B".
    ''' </summary>
    Private Sub Borrar_Registro()


        ' All five fields must match, so the row is deleted only when its second printer is still
        ' the one shown in the grid.
        strPrg = "DELETE PdvPrgImp WHERE PdvPrgImp_Pos = " & PreparaStr(strCvePos) _
        & " AND PdvPrgImp_Dia = " & PreparaStr(intDia.ToString) _
        & " AND PdvPrgImp_Hor = " & PreparaStr(strHora) _
        & " AND PdvPrgImp_Imp1 = " & PreparaStr(strImp1) _
        & " AND PdvPrgImp_Imp2 = " & PreparaStr(strImp2)

        dapPrg.DeleteCommand = New SqlClient.SqlCommand(strPrg, cnnBDPdv)

        strDatos = strPrg

        Actualiza_datos()

        ' The message is built after the delete, so a failed delete still gets a message, but it
        ' is logged only when bolErrDatos is False; the type is "B" for a deletion.
        strMsg = "Pos:" & strCvePos & "  D:" & (intDia + 1).ToString & "  Hor:" _
        & strHora & "  Imp:" & strImp1 & " " & strImp2

        If Not bolErrDatos Then
            strTipo = "B"
            strActividad = "Borrar programa de impresoras: " & strMsg
            Registra_seguridad()
        End If
        Beep()

    End Sub


    ''' <summary>
    ''' Takes the Pos key back out of the item text and reloads the whole week for it; this also
    ''' runs when Carga_CmbPos selects the first item during loading.
    ''' </summary>
    Private Sub CmbPos_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CmbPos.SelectedIndexChanged

        ' Only the first two characters are kept, so an item "07  X" gives "07", and the keys are
        ' expected to be exactly two characters long.
        strCvePos = Mid(CmbPos.SelectedItem.ToString, 1, 2)
        Exhibe_Semana()

    End Sub


    ''' <summary>
    ''' Resets the fields and reloads printers and Pos rows, but CmbPos and the day grids are not
    ''' rebuilt here.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        'Cargar controles
        Inicializar_Campos()
        ' Rebuilding the printer combos selects their first item again, which discards the
        ' previous printer selection.
        Exhibe_Imp()
        Exhibe_Pos()

        Cursor.Current = Cursors.Default

    End Sub
End Class
