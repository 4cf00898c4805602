' Reads the stored base-button layout from the point-of-sale database, previews it on the editor's
' buttons, and writes rows back as SQL text. Exhibir_Botones fills davBas through Leer_BtnBas,
' then loads each row into shared fields (intPan, intBtn, strTxt, strAdj, intNegBla and others)
' before calling Asignar_BotonPan. Leer_Boton does the same for a single button found by panel and
' button number. Grabar_PdvBas and Actualiza_datos2 run on cnnBDBotBas, which the caller must open
' first, while Actualiza_datos opens cnnBDPdv itself. BtnExp_Click writes vwBas to a
' semicolon-separated text file in the same column order that btnImp_Click splits on import.
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.IO.StreamWriter
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class frmPdv_BotonesBase
    Inherits System.Windows.Forms.Form

    ' intExhBot is 1 only while the stored buttons are shown, so the colour handler keeps the
    ' stored label setting and Asignar_BotonPan keeps strAdj as read from the row.
    Dim intExhBot As Integer

    ''' <summary>
    ''' Rows arrive ordered by aTab then aBtn and are applied one at a time, because
    ''' Asignar_BotonPan reads its input from the shared fields set just above it, not from
    ''' parameters.
    ''' </summary>
    Private Sub Exhibir_Botones()
        Leer_BtnBas()
        intExhBot = 1
        ' Each field falls back to a default when its column is null or cannot be converted. For
        ' example, a null aLet gives 1 and a null aTamLet gives 4.
        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas.Item(intI).Item("aTab")
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = davBas.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxt = davBas.Item(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas.Item(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas.Item(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = davBas.Item(intI).Item("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try
            ' Setting the index raises cmbNegBla_SelectedIndexChanged, which copies the index back
            ' into intNegBla, so the combo and the field agree before the button is drawn.
            cmbNegBla.SelectedIndex = intNegBla
            Try
                intTamLet = davBas.Item(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas.Item(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try
            ' aExhTxt 0 checks chkTxt and 1 clears it. Any other value leaves the box as the
            ' previous row set it.
            Select Case intExhTxt
                Case 0
                    chkTxt.Checked = True
                Case 1
                    chkTxt.Checked = False
            End Select
            Asignar_BotonPan()
        Next
        intExhBot = 0

    End Sub
    ''' <summary>
    ''' Fills davBas from vwBas sorted by panel and button. On failure it shows the message, and
    ''' davBas keeps whatever view it held before.
    ''' </summary>
    Private Sub Leer_BtnBas()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas ORDER BY aTab, aBtn "
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If dasBas Is Nothing = False Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the one PdvBas row for intPan and intBtn and previews it on btnImg. bolExisteBtn
    ''' reports whether a row was found. Columns are read by position: 2 text, 3 image path, 4
    ''' show-text flag and 5 letter colour, the same order Grabar_PdvBas inserts them.
    ''' </summary>
    Private Sub Leer_Boton()
        Try
            bolExisteBtn = False
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            ' The numbers pass through PreparaStr, so they go in as quoted text. For example,
            ' intPan 2 becomes '2'.
            strBas = "SELECT * FROM PdvBas WHERE PdvBas_Tab = " & PreparaStr(intPan) _
                   & " AND Pdvbas_Btn = " & PreparaStr(intBtn)
            cmdBas = New SqlCommand(strBas, cnnBDBas)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            darBas = cmdBas.ExecuteReader
            ' When no row matches, strTxt, strAdj, intExhTxt and intNegBla keep their earlier
            ' values, so the preview below shows the previously loaded button.
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        strTxt = darBas.GetString(2).Trim
                    Catch ex As Exception
                        strTxt = ""
                    End Try
                    Try
                        strAdj = darBas.GetString(3).Trim
                    Catch ex As Exception
                        strAdj = ""
                    End Try
                    Try
                        intExhTxt = darBas.GetInt32(4)
                    Catch ex As Exception
                        intExhTxt = 0
                    End Try
                    Try
                        intNegBla = darBas.GetInt32(5)
                    Catch ex As Exception
                        intNegBla = 1
                    End Try
                    bolExisteBtn = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If Not darBas Is Nothing Then darBas.Close()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try

        ' An empty, missing or unreadable path leaves the preview with no background instead of
        ' raising an error.
        Try
            btnImg.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btnImg.BackgroundImage = Nothing
        End Try
        Try
            btnImg.Text = strTxt
        Catch ex As Exception
            btnImg.Text = ""
        End Try
        cmbNegBla.SelectedIndex = intNegBla

        ' Only 0 (black) and 1 (white) change the caption colour. Other values keep the current
        ' ForeColor.
        Select Case intNegBla
            Case 0
                btnImg.ForeColor = System.Drawing.Color.Black
            Case 1
                btnImg.ForeColor = System.Drawing.Color.White
        End Select
        ' The font size comes from the button's position, not from aTamLet. For example, panel 2
        ' button 13 gets 11-point regular and panel 2 buttons 15 to 24 get 16-point bold. Panel 3
        ' and any unlisted button keep their current font.
        Select Case intPan
            Case 0
                Select Case intBtn
                    Case 1
                        intTam = 14
                        btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
                    Case 2, 4
                        intTam = 12
                        btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
                    Case 3
                        intTam = 10
                        btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
                    Case 5
                        intTam = 12
                        btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
                End Select
            Case 1
                Select Case intBtn
                    Case 1, 2, 3, 4, 8, 10, 11, 12, 13, 14
                        intTam = 14
                        btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
                    Case 5, 9, 16
                        intTam = 14
                        btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
                    Case 6, 7, 15
                        intTam = 12
                        btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
                End Select
            Case 2
                Select Case intBtn
                    Case 1, 4, 5, 7, 9, 10, 11, 12
                        intTam = 14
                        btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
                    Case 6, 8, 14
                        intTam = 14
                        btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
                    Case 13
                        intTam = 11
                        btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
                    Case 15 To 24
                        intTam = 16
                        btnImg.Font = New Font(strFuente, intTam, FontStyle.Bold)
                End Select
            Case 3
        End Select

    End Sub
    ''' <summary>
    ''' Runs whatever SQL the caller left in strDatos on its own connection, so strDatos must be set
    ''' before the call. Errors are shown in a message box and not raised.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or whitespace-only input becomes NULL; otherwise
    ''' single quotes are doubled and the trimmed text is wrapped in quotes, so "d'oro " becomes
    ''' 'd''oro'. Integers arrive converted to text, so 0 becomes '0', not NULL. A Nothing argument
    ''' throws on Trim, and the Catch returns NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        Try
            If strValor.Trim = "" Then
                PreparaStr = "NULL"
            Else
                strValor = Replace(strValor, "'", "''")
                PreparaStr = "'" + strValor.Trim + "'"
            End If
        Catch ex As Exception
            PreparaStr = "NULL"
        End Try

    End Function

    ''' <summary>
    ''' Checking the box previews the plain grey image and locks the colour combo, so a colour
    ''' cannot override the original look. Unchecking it clears the preview and unlocks the combo.
    ''' </summary>
    Private Sub chkBtnOrig_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBtnOrig.CheckedChanged

        Select Case chkBtnOrig.Checked
            Case False
                Inicializar_Campos()
                cmbWebColor.Enabled = True
            Case True
                Try
                    cmbWebColor.SelectedItem = Nothing
                Catch ex As Exception
                End Try
                Try
                    strAdj = strPathBtnBas + "\Gris10.png"
                Catch ex As Exception
                    strAdj = Nothing
                End Try
                Try
                    btnImg.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                Catch ex As Exception
                    btnImg.BackgroundImage = Nothing
                End Try
                chkTxt.Checked = False
                cmbWebColor.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Keeps intNegBla in step with the combo, including when code rather than the user changes
    ''' SelectedIndex.
    ''' </summary>
    Private Sub cmbNegBla_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNegBla.SelectedIndexChanged
        intNegBla = cmbNegBla.SelectedIndex
    End Sub

    ''' <summary>
    ''' Selects strImgX in the colour list and converts the selected name to a colour. If no item
    ''' ends up selected, Items(-1) throws and strColor becomes Nothing.
    ''' </summary>
    Private Sub Leer_strColor()

        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Each of these menu handlers opens its form modally and disposes it after it closes. The wait
    ''' cursor covers the form's construction.
    ''' </summary>
    Private Sub TecladoNuméricoToolStripMenuItem_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TecladoNuméricoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmTabN As New frmPdv_TabNumerico
        frmTabN.ShowDialog()
        frmTabN.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub TiposDeVentaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TiposDeVentaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmTpV As New frmPdv_TipoVenta
        frmTpV.ShowDialog()
        frmTpV.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub OpcionesCuentaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpcionesCuentaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMOC As New frmPdv_MasOpcCta
        frmMOC.ShowDialog()
        frmMOC.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub OpcionesOrdenarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpcionesOrdenarToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmMOO As New frmPdv_MasOpcOrd
        frmMOO.ShowDialog()
        frmMOO.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub OtrosBotonesToolStripMenuItem_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles OtrosBotonesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmOB As New frmPdv_OtrosBotones
        frmOB.ShowDialog()
        frmOB.Dispose()
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Resets the preview button to 120 by 60 with no caption, then fills the colour list.
    ''' BindWebColors appends to Items without clearing it, so this runs once per form.
    ''' </summary>
    Private Sub Combo_Colores()
        Me.btnImg.Size = New Size(120, 60)
        Me.btnImg.Text = String.Empty
        Me.btnImg.FlatStyle = FlatStyle.Standard
        Me.btnImg.FlatAppearance.BorderSize = 1
        BindWebColors()
    End Sub
    Private Sub BindWebColors()
        Me.cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        Me.cmbWebColor.ItemHeight = 20
        Dim names As String() = [Enum].GetNames(GetType(KnownColor))
        Me.cmbWebColor.Items.AddRange(names)
        ' Sorting reorders the names alphabetically, so indexes do not follow KnownColor order.
        ' Colours are always resolved from the item text, never from the index.
        Me.cmbWebColor.Sorted = True
    End Sub
    ''' <summary>
    ''' Draws a colour swatch followed by the colour name. With ItemHeight 20, the outline is 30 by
    ''' 15 at Left+2, Top+2 and the fill is 29 by 14 one pixel inside it. The text starts at x 35.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then
            Return
        End If
        Dim b As Brush = New SolidBrush(Color.FromName(DirectCast(Me.cmbWebColor.Items(e.Index), String)))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(b, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        b.Dispose()
        e.Graphics.DrawString(DirectCast(Me.cmbWebColor.Items(e.Index), String), Me.cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' The background image is dropped so that the chosen BackColor is visible.
    ''' </summary>
    Private Sub cmbWebColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWebColor.SelectedIndexChanged
        If Me.cmbWebColor.SelectedIndex <> -1 Then
            Me.btnImg.BackgroundImage = Nothing
            Me.btnImg.BackColor = System.Drawing.Color.FromName(CStr(Me.cmbWebColor.Items(Me.cmbWebColor.SelectedIndex)))
            ' During the initial load the stored setting is kept.
            If intExhBot = 0 Then
                Me.chkTxt.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' clr is never assigned, so it holds the default Color value (Color.Empty), and the preview's
    ''' back colour is reset to that.
    ''' </summary>
    Private Sub Inicializar_Campos()

        Try
            cmbWebColor.SelectedItem = Nothing
        Catch ex As Exception
        End Try
        Try
            btnImg.BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Dim clr As Color

        Try
            btnImg.BackColor = clr
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' A matching code reveals BtnExp. The code is built from today's date in the same way as the
    ''' one checked by PicLogo_Click_1.
    ''' </summary>
    Private Sub lbl0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl0.Click
        strPsw = InputBox("Para uso exclusivo de Ventamax...", "Clave de acceso...")
        If strPsw <> ((Now.Year + Now.Month) + Now.Day + 1991).ToString Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            BtnExp.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Builds an INSERT without a column list, so PdvBas must have exactly these eight columns in
    ''' this order. Every value goes through PreparaStr. For example, tab 1, button 5, blank text
    ''' and image x.png give VALUES ('1','5',NULL,'x.png',...).
    ''' </summary>
    Private Sub Grabar_PdvBas()
        strDatos = "INSERT INTO PdvBas VALUES (" & PreparaStr(intBasTab) & "," _
                               & PreparaStr(intBasBtn) & "," _
                               & PreparaStr(strBasTxt) & "," _
                               & PreparaStr(strBasImg) & "," _
                               & PreparaStr(intBasExhTxt) & "," _
                               & PreparaStr(intBasLet) & "," _
                               & PreparaStr(intBasTamLet) & "," _
                               & PreparaStr(intBasNorNeg) & ")"
        Actualiza_datos2()
    End Sub
    ''' <summary>
    ''' Uses cnnBDBotBas as the caller left it open and never closes it. Errors are swallowed, so
    ''' during import a rejected line is simply not stored and the loop continues.
    ''' </summary>
    Private Sub Actualiza_datos2()

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDBotBas)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Loads vwBas into davBotBas for export without an ORDER BY, so rows are written in whatever
    ''' order the view returns them.
    ''' </summary>
    Private Sub Cargar_BotonBas()

        Try
            cnnBDBotBas.ConnectionString = modstrcnnBDPdv
            cnnBDBotBas.Open()
            strBotBas = "SELECT * FROM vwBas "
            dapBotBas.SelectCommand = New SqlCommand(strBotBas, cnnBDBotBas)
            dasBotBas = New DataSet
            dapBotBas.Fill(dasBotBas, "tabBotBas")
            datBotBas = dasBotBas.Tables("tabBotBas")
            If dasBotBas Is Nothing = False Then
                davBotBas = New DataView
                davBotBas = dasBotBas.Tables("tabBotBas").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapBotBas.Dispose()
            dasBotBas.Dispose()
            cnnBDBotBas.Close()
            cnnBDBotBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The number entered is placed inside the file name, so 3 produces BotonesBase3.txt in the
    ''' export folder. Any existing file with that name is deleted first, and the error is ignored
    ''' when none exists.
    ''' </summary>
    Private Sub BtnExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExp.Click
        strPsw = InputBox("Número de archivo", "BotonesBase")
        Respuesta = MessageBox.Show("¿ Desea exportar botones base en " & Chr(13) & "C:\VentamaxDocs\BotonesBase" & _
        strPsw.ToString & ".txt ?" & Chr(13) & Chr(13) & "Confirmar...", "Exportar...", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Cargar_BotonBas()
            Try
                Kill("C:\VentamaxDocs\BotonesBase\BotonesBase" & strPsw.ToString & ".txt")
            Catch ex As Exception
            End Try
            ' The folder must already exist, because FileOpen in Output mode creates the file but
            ' not its directory.
            FileOpen(1, "C:\VentamaxDocs\BotonesBase\BotonesBase" & strPsw & ".txt", OpenMode.Output)

            strLinea = ""
            For intI = 0 To davBotBas.Count - 1
                Try
                    ' Each record is the eight columns joined by ";" with no trailing separator,
                    ' in the same order btnImp_Click splits them back into fields.
                    strLinea = davBotBas.Item(intI).Item("aTab") & ";"
                    strLinea = strLinea & davBotBas.Item(intI).Item("aBtn") & ";"
                    strLinea = strLinea & davBotBas.Item(intI).Item("aTxt") & ";"
                    strLinea = strLinea & davBotBas.Item(intI).Item("aImg") & ";"
                    strLinea = strLinea & davBotBas.Item(intI).Item("aExhTxt") & ";"
                    strLinea = strLinea & davBotBas.Item(intI).Item("aLet") & ";"
                    strLinea = strLinea & davBotBas.Item(intI).Item("aTamLet") & ";"
                    strLinea = strLinea & davBotBas.Item(intI).Item("aNorNeg")
                    Try
                        Print(1, strLinea)
                    Catch ex As Exception
                    End Try
                    ' Print writes no line ending, so PrintLine closes each record and every row
                    ' ends up on its own line.
                    PrintLine(1)
                Catch ex As Exception
                End Try
            Next
            FileClose(1)
            Beep()
            MessageBox.Show("Fin de exportación...")
        End If
        Beep()
    End Sub


End Class
