Partial Public Class frmPdv_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPos_ReimprimirCtasCerr.5.vb.
    ''' <summary>
    ''' Rows whose PLU starts with "94" get the computed discount. For example, decTotDscCalc = 50
    ''' sets aImp to 50 and aExt to -50. A null PLU is treated as empty and the row is left alone.
    ''' </summary>
    Private Sub Asignar_DscSinIva()

        For intI = 0 To davDsc.Count - 1
            Try
                strPluX = CStr(davDsc(intI).Item("aPlu"))

            Catch ex As Exception
                strPluX = ""
            End Try

            If strPluX <> "" Then
                If Mid(strPluX, 1, 2) = "94" Then
                    davDsc(intI).Item("aImp") = decTotDscCalc
                    davDsc(intI).Item("aExt") = -(decTotDscCalc)
                End If
            End If

        Next

    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.5.vb.
    ''' <summary>
    ''' Five suggested-tip percentages come from two-character fields at positions 13, 15, 17, 19
    ''' and 21 of mVecPdv. A field that is blank or not numeric becomes 0.
    ''' </summary>
    Private Sub Asignar_PropinaSugerida()

        Try
            intPs1 = CInt(Mid(mVecPdv, 13, 2))
        Catch ex As Exception
            intPs1 = 0
        End Try

        Try
            intPs2 = CInt(Mid(mVecPdv, 15, 2))
        Catch ex As Exception
            intPs2 = 0
        End Try

        Try
            intPs3 = CInt(Mid(mVecPdv, 17, 2))
        Catch ex As Exception
            intPs3 = 0
        End Try

        Try
            intPs4 = CInt(Mid(mVecPdv, 19, 2))
        Catch ex As Exception
            intPs4 = 0
        End Try

        Try
            intPs5 = CInt(Mid(mVecPdv, 21, 2))
        Catch ex As Exception
            intPs5 = 0
        End Try

        ' Character 35 of mVecPos picks the base. "1" uses decTotDeb, and any other value uses
        ' decSubTot.
        If Mid(mVecPos, 35, 1) = "1" Then
            decTem = decTotDeb
        Else
            decTem = decSubTot
        End If

        For intI = 1 To 5

            Select Case intI

                Case 1
                    ' For example, a field of "15" on a base of 200.00 gives 30.00.
                    decProSug = (intPs1 / 100) * decTem
                    strDes = Mid(mVecPdv, 13, 2) & "%  " & mPs1
                    strTot = Format(decProSug, "##0.00").ToString

                Case 2
                    decProSug = (intPs2 / 100) * decTem
                    strDes = Mid(mVecPdv, 15, 2) & "%  " & mPs2
                    strTot = Format(decProSug, "##0.00").ToString

                Case 3
                    decProSug = (intPs3 / 100) * decTem
                    strDes = Mid(mVecPdv, 17, 2) & "%  " & mPs3
                    strTot = Format(decProSug, "##0.00").ToString

                Case 4
                    decProSug = (intPs4 / 100) * decTem
                    strDes = Mid(mVecPdv, 19, 2) & "%  " & mPs4
                    strTot = Format(decProSug, "##0.00").ToString

                Case 5
                    decProSug = (intPs5 / 100) * decTem
                    strDes = Mid(mVecPdv, 21, 2) & "%  " & mPs5
                    strTot = Format(decProSug, "##0.00").ToString

            End Select

            ' A zero percentage adds no row, so the list can hold fewer than five suggestions.
            If decProSug > 0 Then
                Asignar_PropSug()
            End If

        Next intI

    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.5.vb.
    ''' <summary>
    ''' Only mOpc 5 builds a query here. For any other value, strCta keeps whatever it held before
    ''' Exhibe_Ctas runs.
    ''' </summary>
    Private Sub Exhibe_CtasCerradas()
        Select Case mOpc
            Case 5
                ' When bolOpc is False, accounts whose folio text is EntEfe, SalEfe, Cancel,
                ' Certif or Certific are left out. In both branches, intSel 1 also requires
                ' aStaMan = '1'.
                If bolOpc = False Then

                    Select Case intSel
                        Case 0
                            strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & String.Concat("  AND NOT (aFolTxt = ", PreparaStr("EntEfe"), "  OR aFolTxt = ", PreparaStr("SalEfe"), "  OR aFolTxt = ", PreparaStr("Cancel"), "  OR aFolTxt = ", PreparaStr("Certif"), "  OR aFolTxt = ", PreparaStr("Certific"), ") ORDER BY aFol")

                        Case 1
                            strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & String.Concat("  AND aStaMan = ", PreparaStr("1"), "  AND NOT (aFolTxt = ", PreparaStr("EntEfe"), "  OR aFolTxt = ", PreparaStr("SalEfe"), "  OR aFolTxt = ", PreparaStr("Cancel"), "  OR aFolTxt = ", PreparaStr("Certif"), "  OR aFolTxt = ", PreparaStr("Certific"), ") ORDER BY aFol")
                    End Select

                ElseIf bolOpc = True Then
                    Select Case intSel
                        Case 0
                            strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " ORDER BY aFol"
                        Case 1
                            strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & String.Concat("  AND aStaMan = ", PreparaStr("1"), " ORDER BY aFol")
                    End Select
                End If
                lblTit.Text = "RE-IMPRIMIR NOTAS"
        End Select

        Exhibe_Ctas()

        If mTktCli = 1 Then
            ' The customer filter applies to the loaded view, so only that customer's rows stay
            ' visible.
            davCta.RowFilter = "aCli = " & PreparaStr(mCli)
            lblTit.Text = "C  O  N  S  U  M  O  S"
            lblCli.Text = mCli & "  " & mNomCli
            btnImpTod.Visible = False
        Else
            lblCli.Text = ""
        End If

        Ordenar_ColumnasCta()

        Try
            ' On an empty grid the index is -1 and the assignment throws, so the error is ignored.
            grdCta.FirstDisplayedScrollingRowIndex = grdCta.RowCount - 1
        Catch
        End Try
        Asignar_PrmGrdCta()
        Try

            ' Rows(0) does not exist when the grid is empty, so the error is ignored.
            grdCta.Rows(0).Selected = True

        Catch
        End Try
        Exhibe_Nota()

    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.4.vb.
    Private Sub Exhibe_Nota()

        If davCta.Count > 0 Then

            Try
                intPtr = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Con").Value
            Catch ex As Exception
                intPtr = ""
            End Try

            Try
                mstrFolio = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Fol").Value
            Catch ex As Exception
                mstrFolio = ""
            End Try
            intFolio = mstrFolio

            Try
                strFolTxt = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("FolTxt").Value.Trim
            Catch ex As Exception
                strFolTxt = ""
            End Try
            strNota = strFolTxt + ".pdf"

            Try
                intPer = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Per").Value
            Catch ex As Exception
                intPer = 1
            End Try

            Try
                strPos = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Pos").Value.Trim
            Catch ex As Exception
                strPos = ""
            End Try

            Try
                strLoc = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Loc").Value.Trim
            Catch ex As Exception
                strLoc = ""
            End Try

            Try
                strHor = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Hor").Value.Trim
            Catch ex As Exception
                strHor = ""
            End Try

            Try
                strAbr = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Abr").Value.Trim
            Catch ex As Exception
                strAbr = ""
            End Try

            Try
                strCaj = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Caj").Value.Trim
            Catch ex As Exception
                strCaj = ""
            End Try

            Try
                strNumCta = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Cta").Value.Trim
            Catch ex As Exception
                strNumCta = ""
            End Try

            Try
                decImp = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("VtaTot").Value
            Catch ex As Exception
                decImp = 0
            End Try

            Try
                datFec = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Fec").Value
            Catch ex As Exception
                datFec = Now()
            End Try
            StrAno = datFec.Year.ToString

            strPath = "C:\SybeDex\Pdv\Pdf\Notas\" + StrAno + "\"

            Try
                mNumCert = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("TarCer").Value.trim
            Catch ex As Exception
                mNumCert = ""
            End Try

            Try
                mdecSalCert = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("SalCer").Value
            Catch ex As Exception
                mdecSalCert = 0
            End Try

            Try
                mdecConCert = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("PagCer").Value
            Catch ex As Exception
                mdecConCert = 0
            End Try

            Try
                mTarjPun = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("TarPun").Value.Trim
            Catch ex As Exception
                mTarjPun = ""
            End Try

            Try
                mdecSalPunt = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("SalPun").Value
            Catch ex As Exception
                mdecSalPunt = 0
            End Try

            'Consulta Cdx_________________________________________________
            strCdx = "SELECT PdvCdx.PdvCdx_Can AS aCan, PdvCdx.PdvCdx_Hor AS aHor, " +
                     "PdvCdx.PdvCdx_NomL AS aNomL, PdvCdx.PdvCdx_Sub AS aSub, " +
                     "PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_Ptr AS aPtr, " +
                     "PdvCdx.PdvCdx_Plu AS aPlu, PdvPlu.PdvPlu_Mod AS aMod " +
                     "FROM   PdvCdx INNER JOIN PdvPlu ON " +
                     "PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " +
                     "WHERE NOT PdvCdx.PdvCdx_Vod = " + PreparaStr("V") +
                     " AND PdvPlu.PdvPlu_Mod = " + PreparaStr("0") +
                      " AND PdvCdx.PdvCdx_Ptr = " + PreparaStr(intPtr)
            Exhibe_Cdx()
            Ordenar_ColumnasCdx()
            Try
                grdCdx.FirstDisplayedScrollingRowIndex = grdCdx.RowCount - 1
            Catch ex As Exception
            End Try
            Asignar_PrmGrdCdx()

            'Calcula resumen de la cuenta
            Calcular_Nota()

            'Exhibe Pagos_____________________________________________________________
            strPag = "SELECT PdvPag_Con AS aPtrPag, PdvPag_Hor AS aHor, " +
                     "PdvPag_NomL AS aNom, PdvPag_Imp AS aImp, " +
                     "PdvPag_Pro AS aPro, PdvPag_Tca AS aTca, " +
                     "PdvPag_Ptr AS aPtr, PdvPag_Plu AS aPlu " +
                     "FROM   PdvPag " +
                     "WHERE  NOT SUBSTRING(PdvPag_Plu,1,4) = " + PreparaStr("9431") +
                     " AND   PdvPag_Ptr = " + PreparaStr(intPtr)

            Exhibe_Pag()

            'Para cuando sea tarjeta de certificado, coloca número de certificado completo en el ícono
            For intI = 0 To davPag.Count - 1
                Try
                    strPluX = davPag(intI).Item("aPlu")
                Catch ex As Exception
                    strPluX = ""
                End Try

                Try
                    If Mid(strPluX, 1, 2) = "95" Then
                        Try
                            strNomLX = "Cer xxxx" & Mid(mNumCert, Len(mNumCert.Trim) - 3)
                        Catch ex As Exception
                        End Try
                        davPag(intI).Item("aNom") = strNomLX
                        strNomCX = mNumCert
                    End If
                Catch ex As Exception
                End Try
            Next

            For intI = 0 To davPag.Count - 1
                If davPag(intI).Item("aPlu") = "91102" Then
                    mdecTc = davPag(intI).Item("aTca")
                End If
            Next

            Ordenar_ColumnasPag()
            Try
                grdPag.FirstDisplayedScrollingRowIndex = grdPag.RowCount - 1
            Catch ex As Exception
            End Try
            Asignar_PrmGrdPag()

            'Calcular concentrado de pagos
            Calcular_Pagos()

            'Asigna el mismo título al Panel
            lblFolio.Text = strFolTxt

        Else
            Try
                davCdx.RowFilter = "aHor = " + PreparaStr("xxxxxx")
            Catch ex As Exception
            End Try

            Try
                davPag.RowFilter = "aHor = " + PreparaStr("xx:xx")
            Catch ex As Exception
            End Try

            lblSubTot.Text = Format(0, "#,##0.00").ToString
            lblDsc.Text = Format(0, "#,##0.00").ToString
            lblIva.Text = Format(0, "#,##0.00").ToString
            lblProp.Text = Format(0, "#,##0.00").ToString
            lblTot.Text = Format(0, "#,##0.00").ToString
            lblLin.Text = "0"
            lblCan.Text = Format(intTem, "#,##0.00").ToString
            lblPagos.Text = Format(0, "#,##0.00").ToString
            lblCambio.Text = Format(0, "#,##0.00").ToString
            lblPagado.Text = Format(0, "#,##0.00").ToString
        End If
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.5.vb.
    Private Sub Exhibir_NotaDsc()
        Try

            ' The dataset is cleared so rows from an earlier note do not pile up before Fill.
            dasDsc.Clear()

            cnnBDDsc.ConnectionString = modstrcnnBDPdv
            cnnBDDsc.Open()

            dapDsc.SelectCommand = New SqlClient.SqlCommand(strDsc, cnnBDDsc)
            dapDsc.Fill(dasDsc, "tabDsc")
            davDsc = New DataView()
            davDsc = dasDsc.Tables("tabDsc").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapDsc.Dispose()

            cnnBDDsc.Close()
            cnnBDDsc.Dispose()
        End Try
    End Sub

    ' From its twin in frmPos_ReimprimirCtasCerr.5.vb.
    Private Sub Leer_PropSugerida()
        Try

            ' Clearing first keeps suggestions from an earlier account out of the list.
            dasProSug.Clear()

            cnnBDProSug.ConnectionString = modstrcnnBDPdv
            cnnBDProSug.Open()

            ' The rows shown are added afterwards by Asignar_PropSug through davProSug.AddNew.
            strProSug = "SELECT * FROM vwProSug WHERE aDes = " & PreparaStr("xxx")
            dapProSug.SelectCommand = New SqlClient.SqlCommand(strProSug, cnnBDProSug)
            dapProSug.Fill(dasProSug, "tabProSug")
            davProSug = New DataView()
            davProSug = dasProSug.Tables("tabProSug").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapProSug.Dispose()

            cnnBDProSug.Close()
            cnnBDProSug.Dispose()
        End Try
    End Sub

End Class
