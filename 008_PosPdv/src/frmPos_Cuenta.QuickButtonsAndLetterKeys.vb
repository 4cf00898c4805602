' Configures the form's quick buttons, the letter and digit keypads, and the account grid grdCdx.
' Exhibir_Botones loads button settings through Leer_BtnBas into davBas. It hands each row to
' Asignar_BotonPan through shared form fields such as intBtn, strAdj and intLet rather than
' parameters, so all of them must be set before each call. Exhibir_Cuentas and btnOrd_Click
' rebuild the account listing, and other routines toggle the subtotal column, recolour rows by
' minutes since printing and recompute account totals through Leer_Cuenta. Much of the behaviour
' hangs on single "1" characters read by position from mVecPos, mVecPdv and mVecEmp, and most
' database errors are swallowed so that defaults stay in place.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmPos_Cuenta
    Inherits System.Windows.Forms.Form

#Region " Variables Conexión "


#End Region

    ''' <summary>
    ''' Each column is read in its own Try, so a missing, null or unconvertible value gets a default
    ''' instead of skipping the button. The defaults are position 0, empty text and image, text
    ''' shown (aExhTxt 0), white letters (aLet 1), size 4 and bold (aNorNeg 1); with size 4,
    ''' Asignar_BotonPan sets a 10-point font.
    ''' </summary>
    Private Sub Exhibir_Botones()
        Leer_BtnBas()
        ' When loading failed, davBas is an empty view, so the loop runs zero times and no button
        ' is touched.
        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas(intI)("aTab")
            Catch Ex As Exception
                intPan = 0
            End Try

            Try
                intBtn = davBas(intI)("aBtn")
            Catch Ex As Exception
                intBtn = 0
            End Try

            Try
                strTxt = davBas(intI)("aTxt").Trim
            Catch Ex As Exception
                strTxt = ""
            End Try

            Try
                strAdj = davBas(intI)("aImg").Trim
            Catch Ex As Exception
                strAdj = ""
            End Try

            Try
                intExhTxt = davBas(intI)("aExhTxt")
            Catch Ex As Exception
                intExhTxt = 0
            End Try

            Try
                intLet = davBas(intI)("aLet")
            Catch Ex As Exception
                intLet = 1
            End Try

            Try
                intTamLet = davBas(intI)("aTamLet")
            Catch Ex As Exception
                intTamLet = 4
            End Try

            Try
                intNorNeg = davBas(intI)("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try

            Asignar_BotonPan()

        Next
    End Sub

    ''' <summary>
    ''' Opens its own connection on every call and closes it in Finally whether or not the query
    ''' worked. Only rows with aTab = 1 are fetched, ordered by aBtn, so buttons are configured in
    ''' ascending button order.
    ''' </summary>
    Private Sub Leer_BtnBas()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(1) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch ex As Exception
            ' Replacing the view on failure keeps the caller from walking rows left over from an
            ' earlier load.
            davBas = New DataView
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Every step addresses intB1(intBtn); guarded steps fail silently for a bad index, while the
    ''' ForeColor assignment is not inside a Try.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        Try
            ' The old image is detached from the button before it is disposed, so the button never
            ' holds a disposed image, and disposing releases the file that Image.FromFile keeps
            ' open.
            Dim imgAnt As Image = intB1(intBtn).BackgroundImage
            intB1(intBtn).BackgroundImage = Nothing
            If imgAnt IsNot Nothing Then imgAnt.Dispose()
        Catch Ex As Exception
        End Try
        Try
            ' Nothing converts to Color.Empty, which clears any colour left from an earlier
            ' configuration before the new one is applied.
            intB1(intBtn).BackColor = Nothing
        Catch Ex As Exception
        End Try
        ' Values other than 0 and 1 leave the current text colour as it was.
        Select Case intLet
            Case 0
                intB1(intBtn).ForeColor = Color.Black
            Case 1
                intB1(intBtn).ForeColor = Color.White
        End Select
        ' A value starting with a drive letter and ":\" is loaded as an image file. Anything else
        ' goes through strImgX to Leer_Color, which supplies strColor.
        If Not (Mid(strAdj, 2, 2) = ":\") Then
            Try
                intB1(intBtn).BackgroundImage = Nothing
            Catch Ex As Exception
            End Try
            strImgX = strAdj
            Leer_Color()
            Try
                ' A failed assignment is ignored, leaving the colour that was cleared above.
                intB1(intBtn).BackColor = strColor
            Catch Ex As Exception

            End Try
        Else
            Try
                ' A value such as "C:\Img\pan.png" reaches here; if the file is missing or
                ' unreadable, the button stays without an image, because the old one was already
                ' removed.
                intB1(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            Catch Ex As Exception

            End Try
        End If
        Try
            ' aExhTxt 1 gives a button that shows only its colour or image; other values keep
            ' whatever text the button already had.
            Select Case intExhTxt
                Case 0
                    intB1(intBtn).Text = strTxt
                Case 1
                    intB1(intBtn).Text = ""
            End Select
        Catch Ex As Exception

        End Try
        ' Stored sizes are offsets from 6 points: a stored 4 gives 10 points and a stored 8 gives
        ' 14.
        intTam = intTamLet + 6
        Try
            ' mFuente supplies the family for both styles; any other intNorNeg keeps the existing
            ' font.
            Select Case intNorNeg
                Case 0
                    intB1(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB1(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch Ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' If position 99 or 113 of mVecEmp holds "1", the label opens frmPos_CuentasCerradas modally
    ''' and disposes it once it closes. Otherwise each click flips bolExhCta and switches the label
    ''' between a yellow "EXHIBIR" look and a blue "CUENTA" look.
    ''' </summary>
    Private Sub lblCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCta.Click
        '------------------------------------------------------------------------------------
        '---|   Se hace la diferencia si es protocolo individual o protocolo general   |----
        '------------------------------------------------------------------------------------
        If Mid(mVecEmp, 99, 1) = "1" Or Mid(mVecEmp, 113, 1) = "1" Then 'Si la variable en 1, se considera protocolo individual
            ' The wait cursor covers building and showing the dialog and is reset only after
            ' ShowDialog returns.
            Cursor.Current = Cursors.WaitCursor
            Dim pDataForm As New frmPos_CuentasCerradas()
            pDataForm.ShowDialog()

            pDataForm.Dispose()
            Cursor.Current = Cursors.Default
        Else 'es general Protocolo GN
            ' Text, colours and bolExhCta change together in each branch, so the label always
            ' reflects the flag.
            Select Case bolExhCta
                Case False
                    lblCta.Text = "EXHIBIR"
                    lblCta.BackColor = Color.LightYellow
                    lblCta.ForeColor = Color.Black
                    bolExhCta = True
                Case True
                    lblCta.Text = "CUENTA"
                    lblCta.BackColor = Color.Blue
                    lblCta.ForeColor = Color.White
                    bolExhCta = False
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Runs only when position 64 of mVecPos is "1". Rows whose aNumImp is 0 keep their colours;
    ''' the others are yellow while fewer than mMinImp whole minutes have passed since aFecImp, and
    ''' red after that. With mMinImp = 15, a row printed 5 minutes ago turns yellow and one printed
    ''' 20 minutes ago turns red.
    ''' </summary>
    Private Sub Verificar_ColorCuenta()
        If Mid(mVecPos, 64, 1) = "1" Then
            ' Grid rows are addressed by their position in davCdx, so this depends on grdCdx
            ' showing davCdx rows in the same order.
            For intI = 0 To davCdx.Count - 1
                If Not davCdx(intI)("aNumImp") = 0 Then
                    Try
                        datFec = davCdx(intI)("aFecImp")
                    Catch Ex As Exception
                        ' An unreadable print time counts as now, which gives 0 minutes and a
                        ' yellow row whenever mMinImp is positive.
                        datFec = Now()
                    End Try
                    intMin = DateDiff(DateInterval.Minute, datFec, Now())
                    If intMin < mMinImp Then
                        grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.Yellow
                        grdCdx.Rows(intI).DefaultCellStyle.ForeColor = Color.Black
                    Else
                        grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.Red
                        grdCdx.Rows(intI).DefaultCellStyle.ForeColor = Color.White

                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' mTip counts from 1 against mdavTpo, so mTip = 3 reads row index 2. A zero or out-of-range
    ''' mTip, or a null aDes, gives an empty name.
    ''' </summary>
    Private Sub Asignar_mNomTip()
        Try
            mNomTip = mdavTpo(mTip - 1)("aDes").Trim
        Catch Ex As Exception
            mNomTip = ""
        End Try
    End Sub
    ''' <summary>
    ''' Opens cnnBDNot once for the whole loop, because Leer_Cuenta queries on it without opening
    ''' it, then closes and disposes it after the last row. For each row, the key comes from the
    ''' "Con" cell and the account's lines are summed into VtaTot.
    ''' </summary>
    Private Sub Asignar_TotalCuenta()
        cnnBDNot.ConnectionString = modstrcnnBDPdv
        cnnBDNot.Open()
        For intI = 0 To davCdx.Count - 1
            Try
                ' A missing row or empty cell queries with key 0 rather than ending the loop.
                mPtr = grdCdx.Rows(intI).Cells("Con").Value
            Catch Ex As Exception
                mPtr = 0
            End Try
            Leer_Cuenta()
            ' When Leer_Cuenta fails, bolExisteNota stays False and that row keeps its earlier
            ' VtaTot.
            If bolExisteNota Then
                ' Totals restart for each account, so lines never carry over from the previous
                ' one.
                decTot = 0
                decSubTot = 0
                decTotIva = 0
                For intN = 0 To davNot.Count - 1
                    Try
                        decExtX = davNot(intN)("aSub")
                    Catch ex As Exception
                        decExtX = 0
                    End Try
                    Try
                        strVodX = davNot(intN)("aVod")
                    Catch Ex As Exception
                        ' A missing void mark defaults to ".", which counts as a live line.
                        strVodX = "."
                    End Try
                    Try
                        decIvaX = davNot(intN)("aIva")
                    Catch ex As Exception
                        decIvaX = 0
                    End Try
                    ' Only lines marked "V" are skipped. For example, a line with subtotal 100 and
                    ' tax 16, plus a line with 50 and 8 marked "V", give decTot 116 and decSubTot
                    ' 100; only decTot reaches the grid.
                    If Not (strVodX = "V") Then
                        decSubTot = decSubTot + decExtX
                        decTot = decTot + decExtX + decIvaX
                    End If
                Next
                Try
                    grdCdx.Rows(intI).Cells("VtaTot").Value = decTot
                Catch Ex As Exception

                End Try

            End If
        Next
        cnnBDNot.Close()
        cnnBDNot.Dispose()
    End Sub

#Region " Varibles de Adaptador "

#End Region

    ''' <summary>
    ''' Needs cnnBDNot to be open already. dasNot is cleared first so the previous account's rows
    ''' are not added to this one, and the query drops lines whose aPlu starts with "9".
    ''' bolExisteNota becomes True only after the view is built, so any failure leaves it False.
    ''' </summary>
    Private Sub Leer_Cuenta()
        Try
            bolExisteNota = False
            dasNot.Clear()
            strNot = "SELECT * FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & " AND " & "NOT SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9")
            dapNot.SelectCommand = New SqlClient.SqlCommand(strNot, cnnBDNot)
            dapNot.Fill(dasNot, "tabNot")
            davNot = New DataView
            davNot = dasNot.Tables("tabNot").DefaultView
            bolExisteNota = True
        Catch ex As Exception

        Finally
            dapNot.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Position 70 of mVecPos decides both whether the "Subt" column shows and which
    ''' column-ordering routine runs, which keeps the layout in step with the visible columns.
    ''' </summary>
    Private Sub Verifica_ExhibirImporte()
        If Mid(mVecPos, 70, 1) = "1" Then
            grdCdx.Columns("Subt").Visible = True
            Ordenar_ColumnasCdx2()
        Else
            grdCdx.Columns("Subt").Visible = False
            Ordenar_ColumnasCdx()

        End If
    End Sub

#Region "Protocolo Masivo"


    ''' <summary>
    ''' Looks up mAbr in PdvEmp and builds mAbrNom from the key, two spaces and the trimmed second
    ''' column: key "01" with name "CENTRO" gives "01  CENTRO". With no match or on any error,
    ''' mAbrNom stays empty and bolExiste stays False.
    ''' </summary>
    Private Sub Leer_mAbrNom()
        Try
            mAbrNom = ""
            bolExiste = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = " & PreparaStr(mAbr)
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader()
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        ' GetString throws on a null or non-text column; the name part is then
                        ' empty, but the key prefix is still added.
                        mAbrNom = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mAbrNom = ""
                    End Try
                    mAbrNom = mAbr & "  " & mAbrNom
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
        Finally
            ' Cleanup runs however the lookup ends, including when the connection failed to open.
            If cmdPdv IsNot Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub
#End Region

#Region "Asignar teclado digital"

    ''' <summary>
    ''' Each letter key appends its letter to strCve and then calls Asignar_txtCve, so strCve builds
    ''' up the whole key typed so far; none of these handlers clears or limits it.
    ''' </summary>
    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        strCve = strCve & "A" : Asignar_txtCve()
    End Sub
    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB.Click
        strCve = strCve & "B" : Asignar_txtCve()
    End Sub
    Private Sub btnC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        strCve = strCve & "C" : Asignar_txtCve()
    End Sub
    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        strCve = strCve & "D" : Asignar_txtCve()
    End Sub
    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnE.Click
        strCve = strCve & "E" : Asignar_txtCve()
    End Sub
    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF.Click
        strCve = strCve & "F" : Asignar_txtCve()
    End Sub
    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG.Click
        strCve = strCve & "G" : Asignar_txtCve()
    End Sub
    Private Sub btnH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnH.Click
        strCve = strCve & "H" : Asignar_txtCve()
    End Sub
    Private Sub btnI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnI.Click
        strCve = strCve & "I" : Asignar_txtCve()
    End Sub
    Private Sub btnJ_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJ.Click
        strCve = strCve & "J" : Asignar_txtCve()
    End Sub
    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        strCve = strCve & "K" : Asignar_txtCve()
    End Sub
    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        strCve = strCve & "L" : Asignar_txtCve()
    End Sub
    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM.Click
        strCve = strCve & "M" : Asignar_txtCve()
    End Sub
    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        strCve = strCve & "N" : Asignar_txtCve()
    End Sub
    Private Sub btnO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnO.Click
        strCve = strCve & "O" : Asignar_txtCve()
    End Sub
    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        strCve = strCve & "P" : Asignar_txtCve()
    End Sub
    Private Sub btnQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQ.Click
        strCve = strCve & "Q" : Asignar_txtCve()
    End Sub
    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        strCve = strCve & "R" : Asignar_txtCve()
    End Sub
    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        strCve = strCve & "S" : Asignar_txtCve()
    End Sub
    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnT.Click
        strCve = strCve & "T" : Asignar_txtCve()
    End Sub
    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnU.Click
        strCve = strCve & "U" : Asignar_txtCve()
    End Sub
    Private Sub btnV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV.Click
        strCve = strCve & "V" : Asignar_txtCve()
    End Sub
    Private Sub btnW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnW.Click
        strCve = strCve & "W" : Asignar_txtCve()
    End Sub
    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        strCve = strCve & "X" : Asignar_txtCve()
    End Sub
    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        strCve = strCve & "Y" : Asignar_txtCve()
    End Sub
    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        strCve = strCve & "Z" : Asignar_txtCve()
    End Sub


#End Region

    ''' <summary>
    ''' bolCtaAbi chooses the listing. When it is False, Exhibir_Cuentas reloads and alternates the
    ''' order. When it is True, Exhibe_CtasAbie loads, and davCdx is sorted by aNomCta if position
    ''' 151 of mVecPos is "1", otherwise by aHor then aCta.
    ''' </summary>
    Private Sub btnOrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrd.Click

        Select Case bolCtaAbi

            Case False

                Exhibir_Cuentas()

            Case True
                Exhibe_CtasAbie()
                If Mid(mVecPos, 151, 1) = "1" Then
                    Try
                        ' Sorting on a column the view lacks throws, so a failed sort leaves the
                        ' rows in their loaded order.
                        davCdx.Sort = "aNomCta"
                    Catch ex As Exception

                    End Try
                Else
                    Try
                        davCdx.Sort = "aHor, aCta"
                    Catch ex As Exception

                    End Try
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Each call flips bolBtnOrd, so successive presses alternate between ordering by aHor then
    ''' aCta and ordering by aCta alone. Both variants list only rows with aStaAbi "0" for mEmp, and
    ''' position 142 of mVecPdv adds a filter on mLoc.
    ''' </summary>
    Private Sub Exhibir_Cuentas()
        Select Case bolBtnOrd
            Case False
                If Mid(mVecPdv, 142, 1) = "1" Then
                    strCdx = "SELECT * FROM vwCta WHERE aAbr = " & PreparaStr(mEmp) & " AND " & "aStaAbi = " & PreparaStr("0") & " AND " & "aLoc = " & PreparaStr(mLoc) & " ORDER BY aHor, aCta"
                Else
                    strCdx = "SELECT * FROM vwCta WHERE aAbr = " & PreparaStr(mEmp) & " AND " & "aStaAbi = " & PreparaStr("0") & " ORDER BY aHor, aCta"
                End If
                bolBtnOrd = True
            Case True
                If Mid(mVecPdv, 142, 1) = "1" Then
                    strCdx = "SELECT * FROM vwCta WHERE aAbr = " & PreparaStr(mEmp) & " AND " & "aStaAbi = " & PreparaStr("0") & " AND " & "aLoc = " & PreparaStr(mLoc) & " ORDER BY aCta"
                Else
                    strCdx = "SELECT * FROM vwCta WHERE aAbr = " & PreparaStr(mEmp) & " AND " & "aStaAbi = " & PreparaStr("0") & " ORDER BY aCta"
                End If
                bolBtnOrd = False
        End Select
        ' strCdx is fully built before Exhibe_Ctas runs. The steps after it work on davCdx and
        ' grdCdx, and row colouring comes after Asignar_PrmGrdCdx.
        Exhibe_Ctas()
        intCtasAbi = davCdx.Count
        Verifica_ExhibirImporte()
        Cargar_MinutosEspera()
        Try
            ' Scrolls to the last row; with an empty grid the index is -1, and the exception that
            ' follows is ignored.
            grdCdx.FirstDisplayedScrollingRowIndex = grdCdx.RowCount - 1
        Catch Ex As Exception
        End Try
        Asignar_PrmGrdCdx()
        Verificar_ColorCuenta()
        ' Focus goes back to txtCve so typing can resume right after the refresh.
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Reads the PdvRes row keyed by mCta, taking the number from the second column and the time
    ''' from the third. Both are reset to empty first, so a miss or an error leaves them empty with
    ''' bolExisteRes False.
    ''' </summary>
    Private Sub Validar_Reservacion()
        Try
            bolExisteRes = False
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            strHorRes = ""
            strNumRes = ""
            ' The key is embedded in the SQL text through PreparaStr rather than passed as a
            ' parameter.
            strCta = "SELECT * FROM PdvRes WHERE PdvRes_Cve = " & PreparaStr(mCta)
            cmdCta = New SqlClient.SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader()
            If darCta.HasRows Then
                If darCta.Read() Then
                    Try
                        strNumRes = darCta.GetString(1)
                    Catch ex As Exception
                        strNumRes = ""
                    End Try
                    Try
                        strHorRes = darCta.GetString(2)
                    Catch ex As Exception
                        strHorRes = ""
                    End Try
                    bolExisteRes = True
                End If
            End If
        Catch ex As Exception
        Finally
            If cmdCta IsNot Nothing Then cmdCta.Dispose()
            dapCta.Dispose()
            If darCta IsNot Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Fills intB3 from index 1, so the key for digit n sits at n + 1: btn0 at 1 and btn9 at 10,
    ''' then double zero at 11, back at 12 and enter at 13. Index 0 is not set here.
    ''' </summary>
    Private Sub Cargar_teclado()
        intB3(1) = btn0
        intB3(2) = btn1
        intB3(3) = btn2
        intB3(4) = btn3
        intB3(5) = btn4
        intB3(6) = btn5
        intB3(7) = btn6
        intB3(8) = btn7
        intB3(9) = btn8
        intB3(10) = btn9
        intB3(11) = btn00
        intB3(12) = btnBack
        intB3(13) = btnEnter
    End Sub

End Class
