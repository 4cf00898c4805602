' Reads button layout rows from a database view and turns each row's text, image or color, letter
' color, size and weight fields into the look of a form button. It also covers related form
' chores: filling a color combo with KnownColor names, loading company and branch data, working
' out per-account elapsed hours and their average, and reacting to the date picker. Asignar_Boton
' copies row intI of davBas7 into form fields, and Asignar_BotonPan and Exhibe_BtnRep then apply
' those fields. Leer_Color can only resolve a name after BindWebColors has filled cmbWebColor.
' Each database reader opens its connection, fills a DataSet, keeps its default view and closes
' the connection in Finally.
Imports System.Data.SqlClient

Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each column is read in its own Try, so a missing column, a null value or a non-numeric value
    ''' only drops that field to its default: empty text and image, text shown (0), white letters
    ''' (1), size 4 and bold (1).
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = CInt(davBas7(intI).Item("aExhTxt"))
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = CInt(davBas7(intI).Item("aLet"))
        Catch ex As Exception
            intLet = 1
        End Try

        Try
            intTamLet = CInt(davBas7(intI).Item("aTamLet"))
        Catch ex As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = CInt(davBas7(intI).Item("aNorNeg"))
        Catch ex As Exception
            intNorNeg = 1
        End Try

        ' When intSta is not 0, the fields are loaded but no intB7 button is changed here.
        If intSta = 0 Then
            Asignar_BotonPan()
        End If

    End Sub

    ''' <summary>
    ''' Styles intB7(intBtn) from the fields set by Asignar_Boton. Each property is set in its own
    ''' Try, so one failure does not stop the others.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        Try
            ' Image and color are cleared first so nothing left from an earlier assignment of this
            ' button survives.
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' 0 gives black letters and 1 gives white. Any other value leaves the fore color as it
            ' was.
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception

        End Try
        ' Only a value starting with a drive letter and ":\" is loaded as an image file. Anything
        ' else, including an empty string, is taken as a KnownColor name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            ' Leer_Color reads strImgX and leaves the result in strColor. An empty or unknown name
            ' yields Nothing, which clears the back color.
            strImgX = strAdj
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        Try
            ' 0 shows the row text and 1 blanks it. Other values keep the current text.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception

        End Try
        ' Font size in points is the stored size plus 6, so the default 4 gives a 10-point font.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Styles report button btn(intI) from the same fields, but character intI of strVecRep picks
    ''' the look. "0" gets light yellow or a base image, and "1" gets the configured color or image.
    ''' Mid is 1-based, so intI must be at least 1. The fore color and font steps have no Try, so
    ''' their errors reach the caller.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        Try
            btn(intI).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            btn(intI).BackColor = Nothing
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
            Leer_Color()
            ' If strVecRep is shorter than intI, Mid returns "" and neither case matches. The
            ' button then keeps the cleared color set above.
            Select Case Mid(strVecRep, intI, 1)
                Case "0"
                    Try
                        btn(intI).BackColor = Color.LightYellow
                    Catch ex As Exception
                    End Try
                Case "1"
                    Try
                        ' If the configured color cannot be assigned, the catch falls back to the
                        ' default back color.
                        btn(intI).BackColor = strColor
                    Catch ex As Exception
                        btn(intI).BackColor = Nothing
                    End Try
            End Select

        Else
            ' For "0" the base image file is loaded outside any Try, so a missing file raises out
            ' of this method.
            Select Case Mid(strVecRep, intI, 1)
                Case "0"
                    strAdj2 = "C:\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC7.png"
                    btn(intI).BackgroundImage = Image.FromFile(strAdj2)
                Case "1"
                    Try
                        btn(intI).BackgroundImage = Image.FromFile(strAdj)
                    Catch ex As Exception
                        btn(intI).BackgroundImage = Nothing
                    End Try
            End Select
            ' Button 50 always gets the configured image, replacing the base image that a "0" flag
            ' would have set.
            If intI = 50 Then
                Try
                    btn(intI).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception
                    btn(intI).BackgroundImage = Nothing
                End Try
            End If
        End If

        intTam = intTamLet + 6
        Select Case intNorNeg
            Case 0
                btn(intI).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                btn(intI).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
        End Select
    End Sub

    ''' <summary>
    ''' Loads the vwBas rows whose aTab is '7'. The integer 7 is turned into the text "7" before
    ''' quoting. Rows are ordered by aBtn, so a davBas7 index follows button order. Errors are
    ''' ignored, so after a failed open or fill davBas7 keeps its earlier value.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * FROM vwBas" & _
                " WHERE aTab = " & PreparaStr(7) & _
                " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)

            dasBas7 = New DataSet()
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView()
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch ex As Exception
        Finally
            ' Disposing the DataSet does not clear the table, so datBas7 and davBas7 can still
            ' reach the rows.
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds an SQL literal. A blank or all-space value gives an unquoted NULL. Otherwise single
    ''' quotes are doubled, and the value is trimmed and quoted, so " O'Neil " becomes 'O''Neil'. A
    ''' Nothing argument throws on Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    ''' <summary>
    ''' Adds every KnownColor enum name and then sorts them alphabetically. Owner drawing lets
    ''' DrawItem paint a swatch beside each name. Calling this again would add duplicate entries.
    ''' </summary>
    Private Sub BindWebColors()
        Me.cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        Me.cmbWebColor.ItemHeight = 20
        Dim colors() As String
        colors = System.Enum.GetNames(GetType(System.Drawing.KnownColor))
        Me.cmbWebColor.Items.AddRange(colors)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As  _
            System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        Dim b As System.Drawing.Brush
        Dim itemText As String
        ' Index -1 comes through when there is no item to draw, so nothing is painted.
        If e.Index = -1 Then
            Exit Sub
        End If

        itemText = DirectCast(Me.cmbWebColor.Items(e.Index), String)
        ' Item names come from KnownColor, so FromName always resolves them to a real color.
        b = New SolidBrush(Color.FromName(itemText))
        ' Draws a 30-pixel outlined swatch inset by 2 pixels and fills it one pixel inside the
        ' outline. The name is written at x = 35.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, _
            e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(b, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, _
            e.Bounds.Height - 6)
        b.Dispose()
        e.Graphics.DrawString(DirectCast(Me.cmbWebColor.Items(e.Index), String), _
              Me.cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Turns the name in strImgX into a Color by selecting the matching combo item. An empty string
    ''' equals Nothing in this test, so it gives Nothing.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' The index is reset first so an unmatched name leaves no selection instead of the
                ' previous one.
                Me.cmbWebColor.SelectedIndex = -1
                Me.cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                ' The match uses string equality, so it is case-sensitive: "Red" gives Color.Red,
                ' while "red" or "Rojo" leaves the index at -1. Reading Items(-1) then throws, and
                ' strColor becomes Nothing.
                strColor = Color.FromName(CType(Me.cmbWebColor.Items(Me.cmbWebColor.SelectedIndex), String))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads vwEmp into davEmp with the mTimeOut command timeout. Unlike the other readers here, it
    ''' shows any error in a message box.
    ''' </summary>
    Private Sub Exhibe_Emp()
        Try
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            strEmp = "SELECT * FROM vwEmp "
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDEmp)
            dasEmp = New DataSet()
            dapEmp.SelectCommand.CommandTimeout = mTimeOut
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If Not dasEmp Is Nothing Then
                davEmp = New DataView()
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up branch mSuc. bolExiste and strNomSuc are reset first, so a failed query leaves them
    ''' as false and "". mNomSuc is cleared here but not set.
    ''' </summary>
    Private Sub Leer_Suc()
        Try
            bolExiste = False
            mNomSuc = ""
            strNomSuc = ""
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvSuc WHERE PdvSuc_Cve = " & PreparaStr(mSuc)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader()
            ' Only the first matching row is read.
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        ' SELECT * makes column 1 depend on the table's column order. A null or
                        ' non-string value there gives "".
                        strNomSuc = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        strNomSuc = ""
                    End Try
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    Private Sub Calcular_TiempoPromedio()
        ' The '-' literals for aMinEsp and aHorTot give the result columns that this method later
        ' overwrites. The query text is placed in strCdx before Exhibe_Ctas is called, and the
        ' loop then reads davCdx.
        strCdx = "SELECT  PdvCta.PdvCta_Con AS aCon, PdvCta.PdvCta_Hor AS aHor, PdvCta.PdvCta_Fec AS aFec, " & _
            "PdvCta.PdvCta_Pos AS aPos, PdvCta.PdvCta_Cta AS aCta, PdvCta.PdvCta_Per AS aPer, " & _
            "PdvCta.PdvCta_Not AS aNot, PdvCta.PdvCta_Abr AS aAbr, PdvCta.PdvCta_Cla AS aCla, " & _
            "PdvCta.PdvCta_Cli AS aCli, PdvCta.PdvCta_Sub AS aSub, PdvCta.PdvCta_Iva AS aIva, " & _
            "PdvCta.PdvCta_Cre AS aCre, PdvCta.PdvCta_Cam AS aCam, PdvCta.PdvCta_Caj AS aCaj, " & _
            "PdvCta.PdvCta_Fol AS aFol, PdvCta.PdvCta_Loc AS aLoc, PdvCta.PdvCta_Hrc AS aHrc, " & _
            "PdvCta.PdvCta_Sta AS aStaCta, PdvEmp.PdvEmp_NomL AS aNomL, " & _
            "PdvEmp.PdvEmp_NomC AS aNomC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvCta.PdvCta_Env AS aEnv, " & _
            "PdvCta.PdvCta_NomCta AS aNomCta, '-' AS aMinEsp, PdvCta.PdvCta_NumImp AS aNumImp, " & _
            "PdvCta.PdvCta_TipVxt AS aTipVxt, PdvCta.PdvCta_StaAbi AS aStaAbi, PdvCta.PdvCta_FolTxt AS aFolTxt, " & _
            "PdvCta.PdvCta_Dia AS aDia, PdvCta.PdvCta_Pro AS aPro, PdvCta.PdvCta_91 AS a91, " & _
            "PdvCta.PdvCta_92 AS a92, PdvCta.PdvCta_93 AS a93, PdvCta.PdvCta_94 AS a94, " & _
            "PdvCta.PdvCta_95 AS a95, PdvCta.PdvCta_96 AS a96, PdvCta.PdvCta_97 AS a97, " & _
            "PdvCta.PdvCta_98 AS a98, PdvCta.PdvCta_99 AS a99, " & _
            "PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva AS aVtaTot, " & _
            "PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aVtaNet, " & _
            "PdvCta.PdvCta_91 + PdvCta.PdvCta_Cam AS aEfeNet, PdvCta.PdvCta_Tip AS aTip, " & _
            "PdvTpo.PdvTpo_Des AS aDesTip, PdvCta.PdvCta_Hom AS aHom, " & _
            "PdvCta.PdvCta_Per - PdvCta.PdvCta_Hom AS aMuj, PdvCta.PdvCta_Fwd AS aFwd, " & _
            "PdvCta.PdvCta_Nota AS aNota, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, " & _
            "PdvCta.PdvCta_NumPro AS aNumPro, PdvCta.PdvCta_SubCalc AS aSubCalc, " & _
            "PdvCta.PdvCta_IvaCalc AS aIvaCalc, PdvCta.PdvCta_StaWeb AS aStaWeb, " & _
            "PdvCta.PdvCta_FecImp AS aFecImp, PdvCta.PdvCta_TarCer AS aTarCer, " & _
            "PdvCta.PdvCta_SalCer AS aSalCer, PdvCta.PdvCta_PagCer AS aPagCer, " & _
            "PdvCta.PdvCta_TarPun AS aTarPun, PdvCta.PdvCta_SalPun AS aSalPun, " & _
            "PdvCta.PdvCta_StaMan AS aStaMan, '-' AS aHorTot FROM    PdvCta LEFT OUTER JOIN " & _
            "PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve LEFT OUTER JOIN PdvEmp ON " & _
            "PdvCta.PdvCta_Abr = PdvEmp.PdvEmp_Cve ORDER BY aFolTxt, aCta"
        Exhibe_Ctas()
        decTotHrs = 0
        For intI = 0 To davCdx.Count - 1
            Try
                strFolTxt = davCdx(intI).Item("aFolTxt").Trim
            Catch ex As Exception
                strFolTxt = ""
            End Try
            ' Rows whose folio text is "Cancel" have their total sale set to 0 in the view.
            If strFolTxt = "Cancel" Then
                davCdx(intI).Item("aVtaTot") = 0
            End If
            Try
                strHor1 = davCdx(intI).Item("aHor").Trim
            Catch ex As Exception
                strHor1 = ""
            End Try
            Try
                strHor2 = davCdx(intI).Item("aHrc").Trim
            Catch ex As Exception
                strHor2 = ""
            End Try
            strHrsTra = ""
            Try
                ' Times are read as "HH:MM" by position: characters 1–2 are hours and 4–5 are
                ' minutes. A time that is missing or cannot be parsed leaves aHorTot empty and
                ' adds nothing to the total.
                If strHor1 <> "" AndAlso strHor2 <> "" Then
                    decHor1 = CDec(Mid(strHor1, 1, 2)) + (CDec(Mid(strHor1, 4, 2)) / 60)
                    decHor2 = CDec(Mid(strHor2, 1, 2)) + (CDec(Mid(strHor2, 4, 2)) / 60)
                    ' An end time earlier than the start is taken to cross midnight. For example,
                    ' 22:30 to 01:15 gives (24 − 22.5) + 1.25 = 2.75 hours, shown as 02:45.
                    If decHor1 > decHor2 Then
                        decHrsTra = (24 - decHor1) + decHor2
                    Else
                        decHrsTra = decHor2 - decHor1
                    End If
                    decTotHrs += decHrsTra
                    decHtr = Int(decHrsTra)
                    ' The 0.005 nudge keeps decimal residue from dropping a minute. 20 minutes is
                    ' 0.3333… hours, which times 60 is slightly under 20 and would truncate to 19
                    ' without it.
                    decMtr = Int(((decHrsTra - Int(decHrsTra)) * 60) + 0.005)
                    ' Pads hours and minutes to two digits, so 2 becomes "02".
                    strHtr = StrDup(2 - Len(decHtr.ToString), "0") & decHtr.ToString
                    strMtr = StrDup(2 - Len(decMtr.ToString), "0") & decMtr.ToString
                    strHrsTra = strHtr & ":" & strMtr
                End If
            Catch ex As Exception
            End Try
            davCdx(intI).Item("aHorTot") = strHrsTra
        Next intI
        Try
            ' The divisor counts every row, including canceled rows and rows without times. For
            ' example, 2.75 and 1.5 hours over three rows gives 4.25 / 3 = 1.4167, shown as 01:25.
            ' With no rows the division raises and the average falls back to 0.
            decTiePrm = decTotHrs / davCdx.Count
        Catch ex As Exception
            decTiePrm = 0.0
        End Try
        Try
            decHtr = Int(decTiePrm)
            decMtr = Int(((decTiePrm - Int(decTiePrm)) * 60) + 0.005)
            strHtr = StrDup(2 - Len(decHtr.ToString), "0") & decHtr.ToString
            strMtr = StrDup(2 - Len(decMtr.ToString), "0") & decMtr.ToString
            mTiePrm = strHtr & ":" & strMtr
        Catch ex As Exception
            mTiePrm = ""
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the chosen date. Picking today runs the strDesconecBD command, removes the transfer
    ''' files, disables btnInsFec and restores the original connection string, branch name and sale
    ''' date. Any other day only enables btnInsFec.
    ''' </summary>
    Private Sub dtpFec_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        Try
            datFecSel = Me.dtpFec.Value.Date
        Catch ex As Exception
            datFecSel = CDate(Today.Date)
        End Try
        Try
            ' Comparing short date strings matches on the calendar day only, not on the time.
            If Today.Date.ToShortDateString = Me.dtpFec.Value.Date.ToShortDateString Then
                Separar_BD()
                Borrar_Bd()
                Me.btnInsFec.Enabled = False
                modstrcnnBDPdv = modstrcnnBDPdvOri
                mNomSuc = strNomSucA
                mdatFecVta = datFecVta
            Else
                Me.btnInsFec.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDesconecBD on the strCnnBDm connection. Errors are ignored, and the connection is
    ''' closed and disposed either way.
    ''' </summary>
    Private Sub Separar_BD()
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strDesconecBD
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub

    ''' <summary>
    ''' Clears the transfer folder. Each step has its own Try, so a missing BDPdv folder does not
    ''' stop the zip deletion.
    ''' </summary>
    Private Sub Borrar_Bd()
        Try
            ' Kill below names the transfer folder in its pattern, so it does not rely on this
            ' ChDir. A failed ChDir is ignored, and the new current directory stays in effect for
            ' the whole process.
            ChDir(strPathTrfPdv)
        Catch ex As Exception
        End Try
        Try
            ' Deletes the BDPdv subfolder and everything under it.
            IO.Directory.Delete(strPathTrfPdv & "\BDPdv", True)
        Catch ex As Exception
        End Try
        Try
            ' Deletes every .zip file directly in the transfer folder. Kill raises when nothing
            ' matches, and that error is ignored.
            Kill(strPathTrfPdv & "\*.zip")
        Catch ex As Exception

        End Try
    End Sub

End Class
