' Fills a 50-button order board from the rows of davTab one page at a time, reads a pressed
' button's row, totals the payment lines in davDsc and picks the price table to use.
' Cargar_Tablero walks rows 0–49 or 50–99, depending on strPan. For each row, Asignar_ValoresBoton
' copies the fields into shared form fields such as strPluX, strCveSku, strImgX, decPre1, mVecPlu
' and intBtn. Exhibir_ValoresBoton then reads those fields to style the control intB(intBtn). Data
' passes only through these shared fields, so intI must hold the row index and
' Asignar_ValoresBoton must run just before Exhibir_ValoresBoton or Leer_Boton's flag checks.
Partial Public Class frmPos_Ordenar
    Inherits Form

    'Objetos de lectura/escrtura de BD

    Private Sub Calcular_TotalDsc()
        ''OBTENER EL TOTAL DE PAGOS
        decTotPag = 0
        decTotDsc = 0
        decTotPro = 0
        dec94 = 0

        ' Each row of davDsc adds to the totals; a missing or unconvertible field becomes 0 or a
        ' placeholder, so one bad row does not stop the sums.
        For intI = 0 To davDsc.Count - 1

            Try
                decExtX = davDsc(intI)("aExt")
            Catch ex As Exception
                decExtX = 0
            End Try

            Try
                decProp = davDsc(intI)("aDls")
            Catch ex As Exception
                decProp = 0
            End Try
            decTotPro += decProp


            Try
                strVodX = davDsc(intI)("aVod")
            Catch ex As Exception
                strVodX = "."
            End Try
            ' Rows marked "V" in aVod are left out of the payment total only; decTotPro and the
            ' discount totals below still include them. A missing aVod becomes ".", so that row
            ' counts as paid.
            If strVodX <> "V" Then
                decTotPag += decExtX
            End If

            Try
                strPluX = davDsc(intI)("aPlu")
            Catch ex As Exception
                strPluX = ""
            End Try

            ' The two prefix checks overlap: a PLU starting with "943" adds its amount to both
            ' decTotDsc and dec94. For example, an aExt of 10 on PLU "94312" adds 10 to each.
            If Mid(strPluX, 1, 3) = "943" Then
                decTotDsc += decExtX
            End If

            Select Case Mid(strPluX, 1, 2)
                Case "94"
                    dec94 += decExtX
            End Select

        Next


        ' A positive sum is stored negated, so decTotDeb below subtracts the payments. Example:
        ' decTotCta 100 and payments of 30 give decTotPag -30 and decTotDeb 70. A sum that is
        ' already negative is kept as it is.
        If decTotPag > 0 Then
            decTotPag = -1 * decTotPag
        End If
        '** PAGOSPDV *********************************************************************
        mdecTotPag = decTotPag

        'OBTENER LOS TOTALES DE LA FACTURA
        decTotDeb = decTotCta + decTotPag

        'Exhibir resultados
        Me.lblTotCta.Text = Format(decTotCta, "#,##0.00").ToString
        ' The sign is flipped back for display, so payments of 30 show as 30.00.
        Me.lblTotPag.Text = Format(-decTotPag, "#,##0.00").ToString
        Me.lblTotDeb.Text = Format(decTotDeb, "#,##0.00").ToString
    End Sub

    ''' <summary>
    ''' On page "2", button numbers 1–50 are shifted to 51–100, so intI = intBtn - 1 points into the
    ''' second half of davTab. Example: button 7 becomes 57 and reads row 56.
    ''' </summary>
    Private Sub Leer_Boton()
        If strPan = "2" AndAlso intBtn <= 50 Then
            intBtn = intBtn + 50
        End If

        intI = intBtn - 1
        Asignar_ValoresBoton()
        ' mBolDupVel is only set when character 3 of the button's mVecPlu is also "1". Neither
        ' flag is cleared here, so once set they stay set.
        If Mid(mVecPlu, 3, 1) = "1" Then
            mbolDupCob = True
            If Mid(mVecPlu, 8, 1) = "1" Then
                mBolDupVel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any strPan other than "1" or "2" leaves the board untouched. The loop uses the shared intI
    ''' because Asignar_ValoresBoton reads its row from it.
    ''' </summary>
    Private Sub Cargar_Tablero()
        Select Case strPan
            Case "1"
                For intI = 0 To 49
                    Asignar_ValoresBoton()
                    Exhibir_ValoresBoton()
                Next
            Case "2"
                For intI = 50 To 99
                    Asignar_ValoresBoton()
                    Exhibir_ValoresBoton()
                Next
        End Select
    End Sub


    ''' <summary>
    ''' An intBtn of 0, which is what a missing aBtn gives, skips the image, colour, font and text
    ''' colour steps. The text, visibility and enabled steps from IMP still run, against intB(0).
    ''' </summary>
    Private Sub Exhibir_ValoresBoton()
        'Asignar Imagen
        Dim colorTemp As Color
        If intBtn = 0 Then
            GoTo IMP
        End If
        ' This undoes the page-2 offset so that both pages style the same 50 controls. It changes
        ' the shared intBtn in place.
        If strPan = "2" Then
            intBtn = intBtn - 50
        End If
        If strPluX <> "" Or strCveSku <> "" Then
            Select Case Mid(strImgX, 2, 2)
                ' Only paths that start with a drive letter and ":\" are loaded as images. Anything
                ' else falls back to a colour from Leer_Color.
                Case ":\"
                    ' The old image is disposed only after the new one is assigned. A failed load
                    ' therefore leaves no image, and the old one is still released.
                    Dim imgAnt As Image = intB(intBtn).BackgroundImage
                    Try
                        intB(intBtn).BackgroundImage = Image.FromFile(strImgX)
                    Catch ex As Exception
                        intB(intBtn).BackgroundImage = Nothing
                    End Try
                    If imgAnt IsNot Nothing Then
                        imgAnt.Dispose()
                    End If
                Case Else
                    Leer_Color()
                    Try
                        intB(intBtn).BackColor = strColor
                    Catch ex As Exception
                        ' colorTemp is never assigned, so it holds the default Color value; any
                        ' failure when applying strColor resets the button to that default.
                        intB(intBtn).BackColor = colorTemp
                    End Try
            End Select
        Else
            ' An empty slot loses its image and gets the default colour, so nothing from a
            ' previous page shows through.
            If intB(intBtn).BackgroundImage IsNot Nothing Then intB(intBtn).BackgroundImage.Dispose()
            intB(intBtn).BackgroundImage = Nothing
            intB(intBtn).BackColor = colorTemp
        End If
        'Asignar Texto
        intB(intBtn).Text = strTxtX
        'Asignar Tamaño del Texto
        intTam = intTamLetX + 6
        'Asignar Normal/Negrita
        Select Case intNorNegX
            ' The font size is intTamLetX + 6, so the default of 4 read in Asignar_ValoresBoton
            ' gives 10. An intNorNegX other than 0 or 1 leaves the font unchanged.
            Case 0
                intB(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                intB(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
        End Select

        'Asignar Negro/Blanco
        Select Case intNegBlaX
            Case 0
                intB(intBtn).ForeColor = Color.Black
            Case 1
                intB(intBtn).ForeColor = Color.White
        End Select
IMP:
        'Asignar Imprimir Nombre por la Posición
        If mstrNoExh = "1" Then
            ' When mstrNoExh is "1", the price is added two line breaks under the name, e.g. 5.5
            ' shows as "$05.50". PLUs starting with "89", PLU "88997" and rows whose strModX is
            ' "1" show the name only.
            If Mid(strPluX, 1, 2) = "89" Or strPluX = "88997" Or strModX = "1" Then
                intB(intBtn).TextAlign = ContentAlignment.MiddleCenter
                intB(intBtn).Text = strTxtX
            Else
                intB(intBtn).TextAlign = ContentAlignment.BottomCenter
                intB(intBtn).Text = strTxtX + Chr(13) + Chr(13) + Format(decPre1, "$#00.00").ToString
            End If
        Else
            intB(intBtn).TextAlign = ContentAlignment.MiddleCenter
            intB(intBtn).Text = strTxtX
        End If


        'Asignar Visibilidad
        Try
            ' Whatever is set here is overwritten by the next block whenever that block runs
            ' without an error.
            If strPluX = "" And strCveSku = "" Then
                intB(intBtn).Visible = False
            Else
                intB(intBtn).Visible = True
            End If
        Catch ex As Exception
        End Try

        'Inhabilitar Botones
        Try
            ' Which character of mVecPlu disables the button depends on mTip: mTip 1 reads
            ' position 104, and mTip 3 reads 106. A "1" there hides and disables the button even
            ' when it has a PLU or SKU.
            If Mid(mVecPlu, 104 + mTip - 1, 1) = "1" Then
                intB(intBtn).Enabled = False
                intB(intBtn).Visible = False
            Else
                If strPluX <> "" Or strCveSku <> "" Then
                    intB(intBtn).Visible = True
                    intB(intBtn).Enabled = True
                Else
                    intB(intBtn).Visible = False
                    intB(intBtn).Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Reads row intI of davTab into the shared fields. A slot with neither aPlu nor aSku is
    ''' treated as empty. For an empty slot the else branch resets only some fields; decPre2,
    ''' decDifMac, decBono, strTabIva and intCanCmbCub keep the previous row's values.
    ''' </summary>
    Private Sub Asignar_ValoresBoton()
        'Obtener PLU u SKU
        Try
            strPluX = davTab(intI)("aPlu")
        Catch ex As Exception
            strPluX = ""
        End Try
        Try
            strCveSku = davTab(intI)("aSku").Trim
        Catch ex As Exception
            strCveSku = ""
        End Try
        If strPluX <> "" Or strCveSku <> "" Then
            'Obtener Dir de Imagen
            Try
                strImgX = davTab(intI)("aImg").Trim
            Catch ex As Exception
                strImgX = vbNullString
            End Try
            'Obtener Texto del Botón
            Try
                strTxtX = davTab(intI)("aTxt").Trim
            Catch ex As Exception
                strTxtX = ""
            End Try
            'Obtener Nombres
            Try
                ' Only trailing spaces are removed from the long name, so its leading spaces are
                ' kept.
                strNomLX = davTab(intI)("aNomL").TrimEnd
            Catch ex As Exception
                strNomLX = ""
            End Try
            Try
                strNomCX = davTab(intI)("aNomC").Trim
            Catch ex As Exception
                strNomCX = ""
            End Try
            'Obtener Precios
            Try
                decPre1 = davTab(intI)("aPre1")
            Catch ex As Exception
                decPre1 = 0
            End Try

            Try
                decPre2 = davTab(intI)("aPre2")
            Catch ex As Exception
                decPre2 = 0
            End Try

            Try
                decDifMac = davTab(intI)("aPre7")
            Catch ex As Exception
                decDifMac = 0
            End Try


            '** PRODUCTOS CON PRECIOS MÚLTIPLES ********************************************
            If Mid(mVecPdv, 133, 1) = "1" Then
                'aPre1
                Try
                    decPre1 = davTab(intI)("aPre1")
                Catch ex As Exception
                    decPre1 = 0
                End Try

                Try
                    decPre1 = davTab(intI)("aPre1")
                Catch ex As Exception
                    decPre1 = 0
                End Try


                Try
                    decPre1 = davTab(intI)("aPre1")
                Catch ex As Exception
                    decPre1 = 0
                End Try

                ' When character 133 of mVecPdv is "1", decDifMac comes from the aAdi column
                ' matching mTip, e.g. mTip 4 reads aAdi4, instead of aPre7. An mTip outside 1–9
                ' keeps the aPre7 value.
                Select Case mTip
                    Case 1
                        Try
                            decDifMac = davTab(intI)("aAdi1")
                        Catch ex As Exception
                            decDifMac = 0
                        End Try

                    Case 2
                        Try
                            decDifMac = davTab(intI)("aAdi2")
                        Catch ex As Exception
                            decDifMac = 0
                        End Try

                    Case 3
                        Try
                            decDifMac = davTab(intI)("aAdi3")
                        Catch ex As Exception
                            decDifMac = 0
                        End Try

                    Case 4
                        Try
                            decDifMac = davTab(intI)("aAdi4")
                        Catch ex As Exception
                            decDifMac = 0
                        End Try

                    Case 5
                        Try
                            decDifMac = davTab(intI)("aAdi5")
                        Catch ex As Exception
                            decDifMac = 0
                        End Try

                    Case 6
                        Try
                            decDifMac = davTab(intI)("aAdi6")
                        Catch ex As Exception
                            decDifMac = 0
                        End Try

                    Case 7
                        Try
                            decDifMac = davTab(intI)("aAdi7")
                        Catch ex As Exception
                            decDifMac = 0
                        End Try
                    Case 8
                        Try
                            decDifMac = davTab(intI)("aAdi8")
                        Catch ex As Exception
                            decDifMac = 0
                        End Try
                    Case 9
                        Try
                            decDifMac = davTab(intI)("aAdi9")
                        Catch ex As Exception
                            decDifMac = 0
                        End Try

                End Select

            End If

            Try
                decBono = davTab(intI)("aPre9")
            Catch ex As Exception
                decBono = 0
            End Try

            'Obtener Tabla Alterna
            Try
                strTabAltX = davTab(intI)("aTabAlt").Trim
            Catch ex As Exception
                strTabAltX = ""
            End Try
            'Obtener Mod
            Try
                strModX = davTab(intI)("aMod").Trim
            Catch ex As Exception
                strModX = "0"
            End Try
            ' A missing aMod or an aMod of "0" falls back to aModPlu. An empty aMod is not "0", so
            ' it stays empty.
            If strModX = "0" Then
                Try
                    strModX = davTab(intI)("aModPlu").Trim
                Catch ex As Exception
                    strModX = "0"
                End Try
            End If

            'Obtener Impuesto
            Try
                strImpX = davTab(intI)("aImp").Trim
            Catch ex As Exception
                strImpX = ""
            End Try
            Try
                strImp2 = davTab(intI)("aImp2").Trim
            Catch ex As Exception
                strImp2 = ""
            End Try
            Try
                strTabIva = davTab(intI)("aTabIva").Trim
            Catch ex As Exception
                strTabIva = "0"
            End Try

            'Traer VecPlu del Botón o del PLU o SKU
            Try
                ' A missing vector becomes 200 "0" characters, so every later Mid check on mVecPlu
                ' reads "0" instead of an empty string.
                mVecPlu = davTab(intI)("aVecPlu")
            Catch ex As Exception
                mVecPlu = StrDup(200, "0")
            End Try
            'Obtener Cantidad de SKU
            If Mid(mVecPlu, 42, 1) <> "1" Then
                ' Character 42 of mVecPlu decides whether the count is looked up in davCat. A
                ' matched row whose aCan is 0 or missing ends up as 1. If no row matches,
                ' intCanCmbCub keeps its earlier value, which is then raised to 1 only if it was
                ' 0.
                intCanCmbCub = 1
            Else
                Obtener_CanCmbCub()
                If intCanCmbCub = 0 Then
                    intCanCmbCub = 1
                End If
            End If

        Else
            strImgX = vbNullString
            strTxtX = ""
            strNomLX = ""
            strNomCX = ""
            decPre1 = 0
            strTabAltX = ""
            strModX = "0"
            strImpX = ""
            strImp2 = ""
        End If
BTN:
        Try
            ' These display fields are read for every row, empty or not, so Exhibir_ValoresBoton
            ' can still place and style an empty slot.
            intBtn = davTab(intI)("aBtn")
        Catch ex As Exception
            intBtn = 0
        End Try
        Try
            intNegBlaX = davTab(intI)("aNegBla")
        Catch ex As Exception
            intNegBlaX = 0
        End Try
        Try
            intNorNegX = davTab(intI)("aNorNeg")
        Catch ex As Exception
            intNorNegX = 0
        End Try
        Try
            intTamLetX = davTab(intI)("aTamLet")
        Catch ex As Exception
            intTamLetX = 4
        End Try

        'Traer VecPlu del Botón o del PLU o SKU
        Try
            ' mVecPlu is read again here so that empty slots also get a vector. Missing data gives
            ' the same all-"0" default as above.
            mVecPlu = davTab(intI)("aVecPlu")
        Catch ex As Exception
            mVecPlu = StrDup(200, "0")
        End Try

    End Sub

    ''' <summary>
    ''' Searches davCat in order for the first row whose aCve equals strPluX, and takes its count
    ''' and text. The outer Try ends the search silently on any error, leaving both fields as they
    ''' were.
    ''' </summary>
    Private Sub Obtener_CanCmbCub()
        Try
            For intCmbCub = 0 To davCat.Count - 1
                If davCat(intCmbCub)("aCve") = strPluX Then
                    Try
                        intCanCmbCub = davCat(intCmbCub)("aCan")
                    Catch ex As Exception
                        intCanCmbCub = 0
                    End Try
                    Try
                        strDesCc = davCat(intCmbCub)("aTxtPlu").Trim
                    Catch ex As Exception
                        strDesCc = ""
                    End Try
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AsignarEstrategia_Precio()

        ' The price table defaults to 1 and stays at 1 when the PLU's vector has character 25 set
        ' to "1".
        strTabEp = "1"
        intTabEp = 1

        '** SI EL PDV NO TIENE DETERMINADA TABLA FIJA DE PRECIOS O ESTRATEGIAS ********
        If Mid(mVecPos, 30, 1) <> "1" Then
            'SI EL PLU NO TIENE DETERMINADA TABLA FIJA
            If Mid(mVecPlu, 25, 1) <> "1" Then
                'LEER DIA/HORA PARA ESTRATEGIA DE PRECIOS
                intDiaEp = Now.DayOfWeek
                ' Now.DayOfWeek gives 0 for Sunday, so this maps the week to Monday 1 through
                ' Sunday 7. The time is taken in 24-hour form, e.g. "14:05".
                If intDiaEp = 0 Then
                    intDiaEp = 7
                End If
                strDiaEp = intDiaEp.ToString
                strHorEp = Format(Now, "HH:mm").ToString

                '** SI EL PDV TIENE ESTRATEGIA DE PRECIOS *************************************
                Call BuscarPrecio_Estrategia()
                ' strTabEp, as it stands after BuscarPrecio_Estrategia, is converted into the
                ' numeric table; it is "1" unless that call changed it.
                intTabEp = strTabEp
            End If
        Else
            '** SI EL PDV TIENE DETERMINADA TABLA FIJA DE PRECIOS ***************************
            Try
                ' With a fixed table, the row for mTip is read, e.g. mTip 3 reads row 2 of davTpo.
                ' If there is no such row or no aTab value, table 1 is used.
                intTabPre = davTpo(mTip - 1)("aTab")
            Catch ex As Exception
                intTabPre = 1
            End Try

            intTabEp = intTabPre
            bolTabPre = False

        End If

    End Sub

End Class
