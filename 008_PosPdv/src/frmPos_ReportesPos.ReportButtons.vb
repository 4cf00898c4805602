' Drives the point-of-sale report menu. On load it maps the designer buttons into the btn array
' and reads character flags from the mVecEmp, mVecPos and mVecPdv strings to color, enable or show
' each report button. Each click handler shows a wait cursor while its Rep_NN routine runs. Shared
' values such as the connection string, sale date and company name are saved on load and put back
' by btnSalir. Cargar_Btn must run before anything that indexes btn. Cargar_Porc fills a
' percentage column from a summed total read over cnnBDSum.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO.File


Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of steps matters: btn is filled before the coloring and enabling loops index it,
    ''' and strVecRep is built before those loops read it.
    ''' </summary>
    Private Sub frmPos_ReportesPos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' On a 64-bit processor the 32-bit Program Files folder is used; otherwise the plain
        ' Program Files folder is used.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' Keeps a copy of the shared sale date so btnSalir can restore mdatFecVta when the form
        ' closes.
        datFecVta = mdatFecVta

        Cargar_Btn()

        ' strVecRep takes characters 11 to 49 of mVecEmp (39 flags) and then characters 100 to 109
        ' (10 flags), so flag 40 of strVecRep is character 100 of mVecEmp. Character intI controls
        ' btn(intI). If mVecEmp is shorter, Mid returns fewer characters, and those buttons match
        ' neither case in the loops below.
        strVecRep = Mid(mVecEmp, 11, 39)
        strVecRep2 = Mid(mVecEmp, 80 + 20, 10)
        strVecRep += strVecRep2

        Asignar_Color()
        Habilitar_Boton()
        Borrar_Archivos_Temp()
        ' The custom-button path runs only when character 61 of mVecPos is "1" and mExisteBotPer
        ' is set.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                ' intI and intSta are form-level values read by the called routines. intSta is 1
                ' only during Asignar_Boton, with intI preset to 64, and is 0 again before the
                ' loop.
                intSta = 0
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
                intI = 64
                intSta = 1
                Asignar_Boton()
                intSta = 0
                ' This loop reuses intI as its counter, so the 64 set above is overwritten.
                For intI = 1 To intMaxRep
                    Exhibe_BtnRep()
                Next
            End If
        End If

        ' When mRes is 1, the form is scaled to mWidht by mHeight and then centered.
        If mRes = 1 Then
            Dim clsResize As New claseResizeForm
            clsResize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        ' Mid(CurDir, 1, 2) keeps only the drive of the current folder, for example "C:", which
        ' gives "C:\TrfPdv".
        strPathTrfPdv = Mid(CurDir, 1, 2) & "\TrfPdv"

        ' btnSalir copies this value back into modstrcnnBDPdv.
        modstrcnnBDPdvOri = modstrcnnBDPdv      'Guarda referencia completa

        ' mExhRep becomes 1 if character 11 of mVecPos or character 1 of mVecPdv is "1". The
        ' second test can only set it to 1, never clear it.
        If Mid(mVecPos, 11, 1) = "1" Then mExhRep = 1 Else mExhRep = 0
        If Mid(mVecPdv, 1, 1) = "1" Then mExhRep = 1
        ' Character 127 of mVecEmp sets the visibility of btnImpTod. Its enabled state is separate
        ' and comes from flag 50 of strVecRep, because btnImpTod is btn(50).
        If Mid(mVecEmp, 127, 1) = "1" Then
            btnImpTod.Visible = True
        Else
            btnImpTod.Visible = False
        End If

        ' strNomSucA keeps the branch name in use before Leer_Suc, and mNomSuc then takes the name
        ' that Leer_Suc leaves in strNomSuc. btnSalir does not restore mNomSuc.
        intSel = 0
        strNomSucA = mNomSuc
        Leer_Suc()
        mNomSuc = strNomSuc

        Exhibe_Emp()
        mCorteGte = 0
        ' Dates after today cannot be picked.
        dtpFec.MaxDate = Date.Today
        ' (12 * 12) + 2 is character 146. The original company name is kept in strNomEmp so
        ' btnSalir can restore it.
        If Mid(mVecPdv, (12 * 12) + 2, 1) = "1" Then        'Para exhibir nombre de sucursal en la empresa
            strNomEmp = mNomEmp
            mNomEmp = mNomSuc2
        End If

        ' (12 * 12) + 6 is character 150 of mVecPos. btnEnvRepCie is shown only when that flag is
        ' "1" and mAut is "9"; every other combination hides it.
        If (Mid(mVecPos, (12 * 12) + 6, 1) = "1") Then
            If mAut = "9" Then
                btnEnvRepCie.Visible = True
            Else
                btnEnvRepCie.Visible = False
            End If
        Else
            btnEnvRepCie.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Temporary files are cleared and Separar_BD runs before Borrar_Bd. After that, the shared
    ''' connection string, sale date and company name are returned to the values saved on load, so
    ''' other forms see them unchanged.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Borrar_Archivos_Temp()
        Separar_BD()
        Borrar_Bd()
        modstrcnnBDPdv = modstrcnnBDPdvOri      'Recupera referencia completa

        mdatFecVta = datFecVta

        ' This repeats the character 146 test from load, because strNomEmp was filled only when
        ' that flag was "1".
        If Mid(mVecPdv, (12 * 12) + 2, 1) = "1" Then        'Recupera nombre de empresa
            mNomEmp = strNomEmp
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' For each flag in strVecRep, "0" gives a yellow, disabled button and "1" gives a gray,
    ''' enabled one. Any other character leaves the button as it is. If an image fails to load, the
    ''' background is cleared instead of stopping the loop. Image paths are built from the drive of
    ''' the current folder.
    ''' </summary>
    Private Sub Asignar_Color()
        For intI = 1 To intMaxRep
            Select Case Mid(strVecRep, intI, 1)
                Case "0"
                    Try
                        btn(intI).BackgroundImage = Image.FromFile(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Base\Amarillo5.png")
                    Catch ex As Exception
                        btn(intI).BackgroundImage = Nothing
                    End Try
                    btn(intI).Enabled = False
                    btn(intI).ForeColor = Color.Black
                Case "1"
                    Try
                        btn(intI).BackgroundImage = Image.FromFile(Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Base\gris10.png")
                    Catch ex As Exception
                        btn(intI).BackgroundImage = Nothing
                    End Try
                    btn(intI).Enabled = True
                    btn(intI).ForeColor = Color.Black
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Applies the same "0"/"1" enabled rule as Asignar_Color, without changing images.
    ''' </summary>
    Private Sub Habilitar_Boton()
        For intI = 1 To intMaxRep
            Select Case Mid(strVecRep, intI, 1)
                Case "0"
                    btn(intI).Enabled = False
                Case "1"
                    btn(intI).Enabled = True
            End Select
        Next
    End Sub

    ''' <summary>
    ''' From index 47 on, the array index no longer matches the button name: btn(47) is btnRes,
    ''' btn(48) is btn47, btn(49) is btn48 and btn(50) is btnImpTod. So flag 48 of strVecRep
    ''' controls btn47.
    ''' </summary>
    Private Sub Cargar_Btn()
        btn(1) = btn01 : btn(2) = btn02 : btn(3) = btn03 : btn(4) = btn04 : btn(5) = btn05
        btn(6) = btn06 : btn(7) = btn07 : btn(8) = btn08 : btn(9) = btn09 : btn(10) = btn10
        btn(11) = btn11 : btn(12) = btn12 : btn(13) = btn13 : btn(14) = btn14 : btn(15) = btn15
        btn(16) = btn16 : btn(17) = btn17 : btn(18) = btn18 : btn(19) = btn19 : btn(20) = btn20
        btn(21) = btn21 : btn(22) = btn22 : btn(23) = btn23 : btn(24) = btn24 : btn(25) = btn25
        btn(26) = btn26 : btn(27) = btn27 : btn(28) = btn28 : btn(29) = btn29 : btn(30) = btn30
        btn(31) = btn31 : btn(32) = btn32 : btn(33) = btn33 : btn(34) = btn34 : btn(35) = btn35
        btn(36) = btn36 : btn(37) = btn37 : btn(38) = btn38 : btn(39) = btn39 : btn(40) = btn40
        btn(41) = btn41 : btn(42) = btn42 : btn(43) = btn43 : btn(44) = btn44 : btn(45) = btn45
        btn(46) = btn46 : btn(47) = btnRes : btn(48) = btn47 : btn(49) = btn48 : btn(50) = btnImpTod
    End Sub

    ''' <summary>
    ''' Every report click handler follows this pattern: a wait cursor is set, the matching Rep_NN
    ''' routine runs, and the default cursor is restored.
    ''' </summary>
    Private Sub btn01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn01.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_01()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn02.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_02()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn03.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_03()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn04.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_04()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn05.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_05()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn06.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_06()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn07.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_07()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn08.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_08()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn09.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_09()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn10.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_10()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn11.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_11()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn12.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_12()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn13.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_13()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn14.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_14()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn15.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_15()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn16.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_16()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn17.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_17()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn18.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_18()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn19.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_19()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn20.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_20()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn21.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_21()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn22.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_22()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn23.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_23()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn24.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_24()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn25.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_25()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn26.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_26()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn27.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_27()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn28.Click
        Cursor.Current = Cursors.WaitCursor
        ' mbolTarj is True only while Rep_28 runs. The two message fields are turned from Nothing
        ' into empty strings before the report uses them.
        mbolTarj = True
        If mMsg = Nothing Then mMsg = ""
        If mMsgCam = Nothing Then mMsgCam = ""
        Rep_28()
        mbolTarj = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn29.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_29()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn30.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_30()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn31.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_31()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn32.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_32()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn33.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_33()                'Resumen Tarjetas
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn34.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_34()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn35.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_35()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn36.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_36()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn37.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_37()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn38.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_38()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn39.Click
        Cursor.Current = Cursors.WaitCursor
        ' When mCnxBdCer is 0, a not-authorized message is shown and Rep_39 does not run. Values
        ' other than 0 and 1 do nothing.
        Select Case mCnxBdCer
            Case 0
                mMsg1 = "No hay conexión a BDCer"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
            Case 1
                Rep_39()
        End Select
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn40.Click
        Cursor.Current = Cursors.WaitCursor
        ' This is the same guard as btn39, using mCnxBdVip and Rep_40.
        Select Case mCnxBdVip
            Case 0
                mMsg1 = "No hay conexión a BDVip"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
            Case 1
                Rep_40()
        End Select
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn41.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_41()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn42.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_42()             'Resumen Disney
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn43.Click
        Cursor.Current = Cursors.WaitCursor
        ' As with btn28, mbolTarj is set only for the duration of the report call.
        mbolTarj = True
        Rep_43()
        mbolTarj = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn44.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_44()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn45.Click
        Cursor.Current = Cursors.WaitCursor
        ' As with btn28, mbolTarj is set only for the duration of the report call.
        mbolTarj = True
        Rep_45()
        mbolTarj = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn46.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_46()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn47.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_47()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn48.Click
        Cursor.Current = Cursors.WaitCursor
        Rep_48()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs only when davCdx has rows. The connection is opened first because Calcular_TotalCobros
    ''' runs its command on cnnBDSum. For each index up to davCdx.Count - 1, the row at that index
    ''' in table tabCdx gets aPor = aSub / total * 100. For example, aSub 250 with a total of 1000
    ''' gives 25.
    ''' </summary>
    Private Sub Cargar_Porc()
        If davCdx.Count > 0 Then
            With cnnBDSum
                .ConnectionString = modstrcnnBDPdv
                .Open()
            End With
            Calcular_TotalCobros()
            For intI = 0 To davCdx.Count - 1
                Try
                    ' Errors on a single row are swallowed, so one bad row does not stop the
                    ' remaining percentages.
                    dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                    Try
                        Try
                            ' An aSub that cannot convert to Decimal, such as a null, counts as 0
                            ' and gives a percentage of 0.
                            decVtaNet = CType(dr1("aSub"), Decimal)         'Inserta el porcentaje correspondiente
                        Catch Ex As Exception
                            decVtaNet = 0
                        End Try
                        ' A zero total writes 0 instead of dividing, since Decimal division by
                        ' zero throws.
                        If decTotPag <> 0 Then
                            dr1("aPor") = decVtaNet / decTotPag * 100
                        Else
                            dr1("aPor") = 0
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            Next
            ' The connection is closed and disposed here, and the next call to Cargar_Porc sets
            ' its connection string again and reopens it.
            cnnBDSum.Close()
            cnnBDSum.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Sums aVtaTot over every row of vwCta on the already open cnnBDSum.
    ''' Calcular_cmdSumExecuteScalar leaves the result in decTemX, which becomes the divisor
    ''' decTotPag used by Cargar_Porc.
    ''' </summary>
    Private Sub Calcular_TotalCobros()
        strSum = "SELECT SUM(aVtaTot) FROM vwCta "
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Calcular_cmdSumExecuteScalar()
        decTotPag = decTemX
    End Sub

End Class
