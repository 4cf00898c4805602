' Builds a 50-button ordering panel from the davTab rows, picks a price table for the chosen
' product, and recomputes the order totals shown in the total labels. Cargar_Tablero and
' Leer_Boton both call Asignar_ValoresBoton. It copies the davTab row at the shared index intI
' into form-level fields, which Exhibir_ValoresBoton, the duplicate flags and
' AsignarEstrategia_Precio then read, so a row must be assigned before those run. strPan selects
' rows 0–49 or 50–99, and on the second panel the aBtn numbers are shifted down by 50 to address
' intB. Calcular_TotalDsc sums the davDsc rows into paid, discount and other totals, which
' Exhibir_Totales combines with the account total into the amount due.
Imports System.Drawing.Printing
Imports System.Windows.Forms

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Day number (Monday 1 to Sunday 7) and 24-hour "HH:mm" time, set by AsignarEstrategia_Precio
    ''' just before it calls BuscarPrecio_Estrategia.
    ''' </summary>
    Dim strHorEp As String
    Dim strDiaEp As String

    ''' <summary>
    ''' The amount due is a base plus dec94, decPro929, decTotPro and decTotPag. When bolNotSep is
    ''' set and mBtnImpTod is not 1, the base is mdecTotNota + mdecIva, read after Verificar_IvaNota
    ''' runs, instead of decTotCta, and lblTotCta shows that base as well.
    ''' </summary>
    Private Sub Exhibir_Totales()
        Select Case bolNotSep
            Case False
                decTotDeb = decTotCta + dec94 + decPro929 + decTotPro + decTotPag
                lblTotPro.Text = Format(mdecPro, "#,##0.00").ToString
                lblTotCta.Text = Format(decTotCta, "#,##0.00").ToString
            Case True
                Verificar_IvaNota()
                If mBtnImpTod = 1 Then
                    decTotDeb = decTotCta + dec94 + decPro929 + decTotPro + decTotPag
                    lblTotPro.Text = Format(mdecPro, "#,##0.00").ToString
                    lblTotCta.Text = Format(decTotCta, "#,##0.00").ToString
                Else
                    decTotDeb = mdecTotNota + mdecIva + dec94 + decPro929 + decTotPro + decTotPag
                    lblTotPro.Text = Format(mdecPro, "#,##0.00").ToString
                    lblTotCta.Text = Format(mdecTotNota + mdecIva, "#,##0.00").ToString
                End If
        End Select
        ' The paid label adds dec94 back onto decTotPag.
        lblTotPag.Text = Format(decTotPag + dec94, "#,##0.00").ToString
        lblTotDeb.Text = Format((decTotDeb), "#,##0.00").ToString
    End Sub
    ''' <summary>
    ''' Rebuilds every total from zero over all davDsc rows. An unreadable aExt or aDls counts as 0.
    ''' A row whose aVod is "V" adds nothing to the paid, discount or 94 totals, but its aDls still
    ''' goes into decTotPro.
    ''' </summary>
    Private Sub Calcular_TotalDsc()
        decTotPag = 0
        decTotDsc = 0
        decTotPro = 0
        dec94 = 0
        For intI = 0 To davDsc.Count - 1
            Try
                decExtX = CType(davDsc.Item(intI).Item("aExt"), Decimal)
            Catch ex As Exception
                decExtX = 0
            End Try
            Try
                decProp = CType(davDsc.Item(intI).Item("aDls"), Decimal)
            Catch ex As Exception
                decProp = 0
            End Try
            decTotPro = decTotPro + decProp
            Try
                strVodX = CType(davDsc.Item(intI).Item("aVod"), String)
            Catch ex As Exception
                strVodX = "."
            End Try
            If strVodX <> "V" Then decTotPag = decTotPag + decExtX
            Try
                strPluX = CType(davDsc.Item(intI).Item("aPlu"), String)
            Catch ex As Exception
                strPluX = ""
            End Try

            ' A PLU starting "943" also starts with "94", so its amount is counted in both
            ' decTotDsc and dec94. For example, a non-V row with PLU 94312 and aExt 20 adds 20 to
            ' decTotPag, decTotDsc and dec94.
            If Mid(strPluX, 1, 3) = "943" AndAlso strVodX <> "V" Then
                decTotDsc = decTotDsc + decExtX
            End If
            Select Case Mid(strPluX, 1, 2)
                Case "94"
                    If strVodX <> "V" Then dec94 = dec94 + decExtX
            End Select

        Next
        ' Forces the paid total to be zero or negative so that adding it to decTotCta subtracts
        ' it. Rows summing to 15 give decTotPag -15, and with decTotCta 100 the amount due is 85,
        ' while lblTotPag shows 15.
        If decTotPag > 0 Then decTotPag = -1 * decTotPag
        mdecTotPag = decTotPag
        decTotDeb = decTotCta + decTotPag
        lblTotCta.Text = Format(decTotCta, "#,##0.00").ToString
        lblTotPag.Text = Format(-decTotPag, "#,##0.00").ToString
        lblTotDeb.Text = Format((decTotDeb), "#,##0.00").ToString
    End Sub
    ''' <summary>
    ''' Maps the pressed button number intBtn to its zero-based davTab row. On panel 2, numbers up
    ''' to 50 are raised by 50, so button 7 reads row index 56. Asignar_ValoresBoton then overwrites
    ''' intBtn with that row's aBtn.
    ''' </summary>
    Private Sub Leer_Boton()
        If strPan = "2" AndAlso intBtn <= 50 Then intBtn = intBtn + 50
        intI = intBtn - 1
        Asignar_ValoresBoton()
        ' Character 3 of the row's mVecPlu sets mbolDupCob, and character 8 is checked only when
        ' character 3 is "1". Neither flag is cleared here.
        If Mid(mVecPlu, 3, 1) = "1" Then
            mbolDupCob = True
            If Mid(mVecPlu, 8, 1) = "1" Then
                mBolDupVel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills each button of the current panel: rows 0–49 for panel "1" and 50–99 for panel "2". Any
    ''' other strPan leaves the buttons untouched. The loop drives the shared intI that
    ''' Asignar_ValoresBoton reads.
    ''' </summary>
    Private Sub Cargar_Tablero()
        Select Case strPan
            Case "1"
                For intI = 0 To 49 Step 1
                    Asignar_ValoresBoton()
                    Exhibir_ValoresBoton()
                Next
            Case "2"
                For intI = 50 To 99 Step 1
                    Asignar_ValoresBoton()
                    Exhibir_ValoresBoton()
                Next
        End Select
    End Sub
    ''' <summary>
    ''' Styles intB(intBtn) from the fields last set by Asignar_ValoresBoton, and a row with aBtn 0
    ''' gets no styling. On panel 2 the aBtn value is reduced by 50, so 57 addresses intB(7).
    ''' </summary>
    Private Sub Exhibir_ValoresBoton()
        If intBtn <> 0 Then
            If strPan = "2" Then intBtn = intBtn - 50
            If strPluX <> "" Or strCveSku <> "" Then
                Select Case Mid(strImgX, 2, 2)
                    ' Only paths starting with a drive letter and ":\" are loaded as images; anything
                    ' else is shown as a colour. A file that fails to load leaves no background.
                    Case ":\"
                        Try
                            If intB(intBtn).BackgroundImage IsNot Nothing Then intB(intBtn).BackgroundImage.Dispose()
                            intB(intBtn).BackgroundImage = Image.FromFile(strImgX)
                        Catch ex As Exception
                            intB(intBtn).BackgroundImage = Nothing
                        End Try
                    Case Else
                        Leer_Color()
                        Try
                            intB(intBtn).BackColor = strColor
                        Catch ex As Exception
                            intB(intBtn).BackColor = Nothing
                        End Try
                End Select
            Else
                If intB(intBtn).BackgroundImage IsNot Nothing Then intB(intBtn).BackgroundImage.Dispose()
                intB(intBtn).BackgroundImage = Nothing
                intB(intBtn).BackColor = Nothing
            End If
            ' Font size is aTamLet plus 6, so the default of 4 gives 10 points. intNorNegX or
            ' intNegBlaX values other than 0 or 1 keep the button's current font or colour.
            intTam = intTamLetX + 6
            Select Case intNorNegX
                Case 0
                    intB(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
            Select Case intNegBlaX
                Case 0
                    intB(intBtn).ForeColor = System.Drawing.Color.Black
                Case 1
                    intB(intBtn).ForeColor = System.Drawing.Color.White
            End Select
            ' With mstrNoExh "1", the price decPre1 appears under the text, two line breaks down
            ' and bottom-aligned. PLUs starting "89", PLU "88997" and rows whose strModX is "1"
            ' show text only.
            If mstrNoExh = "1" Then
                If Mid(strPluX, 1, 2) = "89" Or strPluX = "88997" Or strModX = "1" Then
                    intB(intBtn).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                    intB(intBtn).Text = strTxtX
                Else
                    intB(intBtn).TextAlign = System.Drawing.ContentAlignment.BottomCenter
                    intB(intBtn).Text = strTxtX + vbCr + vbCr + Format(decPre1, "$#00.00").ToString
                End If
            Else
                intB(intBtn).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                intB(intBtn).Text = strTxtX
            End If
        End If
        ' Runs even when intBtn is 0. A button with neither PLU nor SKU is hidden, and an error
        ' reaching intB is ignored.
        Try
            If strPluX = "" And strCveSku = "" Then
                intB(intBtn).Visible = False
            Else
                intB(intBtn).Visible = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies row intI of davTab into the shared per-button fields. Each column is read in its own
    ''' Try, so a value that fails to convert only drops that one field to its default. The full set
    ''' of details is read only when the row has a PLU or SKU.
    ''' </summary>
    Private Sub Asignar_ValoresBoton()
        Try
            strPluX = CType(davTab.Item(intI).Item("aPlu"), String)
        Catch ex As Exception
            strPluX = ""
        End Try
        Try
            strCveSku = CType(davTab.Item(intI).Item("aSku").Trim, String)
        Catch ex As Exception
            strCveSku = ""
        End Try
        If strPluX <> "" Or strCveSku <> "" Then
            Try
                strImgX = CType(davTab.Item(intI).Item("aImg").Trim, String)
            Catch ex As Exception
                strImgX = Nothing
            End Try

            Try
                strTxtX = CType(davTab.Item(intI).Item("aTxt").Trim, String)
            Catch ex As Exception
                strTxtX = ""
            End Try
            Try
                intNegBlaX = CType(davTab.Item(intI).Item("aNegBla"), Integer)
            Catch ex As Exception
                intNegBlaX = 0
            End Try
            Try
                intNorNegX = CType(davTab.Item(intI).Item("aNorNeg"), Integer)
            Catch ex As Exception
                intNorNegX = 0
            End Try
            Try
                intTamLetX = CType(davTab.Item(intI).Item("aTamLet"), Integer)
            Catch ex As Exception
                intTamLetX = 4
            End Try
            Try
                strNomLX = CType(davTab.Item(intI).Item("aNomL").TrimEnd, String)
            Catch ex As Exception
                strNomLX = ""
            End Try
            Try
                strNomCX = CType(davTab.Item(intI).Item("aNomC").Trim, String)
            Catch ex As Exception
                strNomCX = ""
            End Try
            Try
                decPre1 = CType(davTab.Item(intI).Item("aPre1"), Decimal)
            Catch ex As Exception
                decPre1 = 0
            End Try
            Try
                decPre2 = CType(davTab.Item(intI).Item("aPre2"), Decimal)
            Catch ex As Exception
                decPre2 = 0
            End Try
            Try
                decDifMac = CType(davTab.Item(intI).Item("aPre7"), Decimal)
            Catch ex As Exception
                decDifMac = 0
            End Try
            Try
                decBono = CType(davTab.Item(intI).Item("aPre9"), Decimal)
            Catch ex As Exception
                decBono = 0
            End Try
            Try
                strTabAltX = CType(davTab.Item(intI).Item("aTabAlt").Trim, String)
            Catch ex As Exception
                strTabAltX = ""
            End Try
            Try
                strModX = CType(davTab.Item(intI).Item("aMod").Trim, String)
            Catch ex As Exception
                strModX = "0"
            End Try
            ' An aMod of "0", or one that failed to read, falls back to aModPlu.
            If strModX = "0" Then
                Try
                    strModX = CType(davTab.Item(intI).Item("aModPlu").Trim, String)
                Catch ex As Exception
                    strModX = "0"
                End Try
            End If
            Try
                strImpX = CType(davTab.Item(intI).Item("aImp").Trim, String)
            Catch ex As Exception
                strImpX = ""
            End Try
            Try
                strImp2 = CType(davTab.Item(intI).Item("aImp2").Trim, String)
            Catch ex As Exception
                strImp2 = ""
            End Try
            Try
                strTabIva = CType(davTab.Item(intI).Item("aTabIva").Trim, String)
            Catch ex As Exception
                strTabIva = "0"
            End Try
            ' Without aVecPlu, a string of 200 "0" characters makes every later Mid flag test on
            ' it read "0".
            Try
                mVecPlu = CType(davTab.Item(intI).Item("aVecPlu"), String)
            Catch ex As Exception
                mVecPlu = StrDup(200, "0")
            End Try
            ' Character 42 of mVecPlu takes the quantity from davCat. The quantity never ends at
            ' 0: a missing catalogue entry or a zero aCan gives 1.
            If Mid(mVecPlu, 42, 1) <> "1" Then
                intCanCmbCub = 1
            Else
                intCanCmbCub = 0
                strDesCc = ""
                Obtener_CanCmbCub()
                If intCanCmbCub = 0 Then intCanCmbCub = 1
            End If
        Else
            ' For an empty row, clears the display fields. decPre2, decDifMac, decBono, strTabIva
            ' and intCanCmbCub are not reset and keep the previous row's values.
            strImgX = Nothing
            strTxtX = ""
            strNomLX = ""
            strNomCX = ""
            decPre1 = 0
            strTabAltX = ""
            strModX = "0"
            strImpX = ""
            strImp2 = ""
        End If
        ' Read for every row, filled or empty, so Exhibir_ValoresBoton and the callers always get
        ' the row's button number, styling and flag string.
        Try
            intBtn = CType(davTab.Item(intI).Item("aBtn"), Integer)
        Catch ex As Exception
            intBtn = 0
        End Try
        Try
            intNegBlaX = CType(davTab.Item(intI).Item("aNegBla"), Integer)
        Catch ex As Exception
            intNegBlaX = 0
        End Try
        Try
            intNorNegX = CType(davTab.Item(intI).Item("aNorNeg"), Integer)
        Catch ex As Exception
            intNorNegX = 0
        End Try
        Try
            intTamLetX = CType(davTab.Item(intI).Item("aTamLet"), Integer)
        Catch ex As Exception
            intTamLetX = 4
        End Try
        Try
            mVecPlu = CType(davTab.Item(intI).Item("aVecPlu"), String)
        Catch ex As Exception
            mVecPlu = StrDup(200, "0")
        End Try
    End Sub
    ''' <summary>
    ''' Searches davCat in order for the first row whose aCve equals strPluX, and that row supplies
    ''' intCanCmbCub and strDesCc. With no match, or an error during the scan, the 0 and empty
    ''' string set by the caller stand.
    ''' </summary>
    Private Sub Obtener_CanCmbCub()
        Try
            For intCmbCub = 0 To davCat.Count - 1
                If davCat.Item(intCmbCub).Item("aCve") = strPluX Then
                    Try
                        intCanCmbCub = CType(davCat.Item(intCmbCub).Item("aCan"), Integer)
                    Catch ex As Exception
                        intCanCmbCub = 0
                    End Try
                    Try
                        strDesCc = CType(davCat.Item(intCmbCub).Item("aTxtPlu").Trim, String)
                    Catch ex As Exception
                        strDesCc = ""
                    End Try
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Chooses the price table intTabEp, starting from 1. If character 30 of mVecPos is "1", the
    ''' table comes from davTpo row mTip - 1 (mTip 3 reads row 2) and the time-based search is
    ''' skipped. If character 25 of mVecPlu is "1", table 1 is kept.
    ''' </summary>
    Private Sub AsignarEstrategia_Precio()
        strTabEp = "1"
        intTabEp = 1
        If Mid(mVecPos, 30, 1) = "1" Then
            Try
                intTabPre = CType(davTpo.Item(mTip - 1).Item("aTab"), Integer)
            Catch ex As Exception
                intTabPre = 1
            End Try
            intTabEp = intTabPre
            bolTabPre = False
            Exit Sub
        End If
        If Mid(mVecPlu, 25, 1) = "1" Then Exit Sub
        ' DayOfWeek numbers Sunday as 0, so it is moved to 7 and days run from Monday 1 to Sunday
        ' 7. The time is 24-hour, for example "14:05".
        intDiaEp = Now.DayOfWeek
        If intDiaEp = 0 Then intDiaEp = 7
        strDiaEp = intDiaEp.ToString
        strHorEp = Format(Now, "HH:mm").ToString
        BuscarPrecio_Estrategia()
        ' Whatever strTabEp holds after BuscarPrecio_Estrategia, starting from "1", becomes
        ' intTabEp. A non-numeric value throws on this conversion.
        intTabEp = CType(strTabEp, Integer)
    End Sub
End Class
