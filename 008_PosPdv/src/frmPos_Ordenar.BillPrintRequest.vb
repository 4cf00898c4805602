' Handles a print request for the open order. Proceso_imprimir runs a set of checks, can capture
' and confirm an amount to pay, and, when there is more than one note, requires every item to be
' sent. It then prints either one note or each note in turn. Proceso_ImprimirNota saves pending
' payment rows and may show frmNotas before calling Imprimir_Nota. Asignar_VistaOri copies the
' item rows into davCdxO so the per-note loop can restore the full view after each filter. State
' passes through form fields such as davCdx, mNot, mBtnSalir and mBtnImpTod, not through
' parameters.
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ServiceProcess
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    Private Sub Proceso_imprimir()
        ' If Leer_StaAbi leaves strStaAbi as "1", Inactivar_Cuenta2 runs and the form closes
        ' without printing.
        Leer_StaAbi()
        If strStaAbi = "1" Then
            Inactivar_Cuenta2()
            Me.Close()
            Exit Sub
        End If
        mbolCobNotSep = False
        ' These checks are exclusive and run in order: no items, the bolCmbCub flags, btn88910 and
        ' an empty mTabPag each stop with a message. Only the final Else branch prints.
        If davCdx.Count = 0 Then
            Call Exhibir_MsgRegPlus()
            Me.ActiveControl = txtSku
            txtSku.Focus()
        ElseIf (bolCmbCub = True Or bolCmbCubPro = True) And bolCmbCubFin = False Then
            Call Exhibir_MsgCmbCub()
            Me.ActiveControl = txtSku
            txtSku.Focus()
        ElseIf btn88910 = True Then
            Call Msg_DebeCobrar()
            Exit Sub
        ElseIf mTabPag = "" Then
            mMsg1 = "No tiene asignado tablero de pagos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            bolPago = False
        Else
            ' Errors from the server connection check are swallowed, so printing continues even
            ' when it throws.
            Try
                Verifica_CnxSvr()
            Catch ex As Exception
            End Try
            Asignar_Imp2()
            mdecImpPag = 0
            ' Amount capture runs only when position 36 of mVecPos is "1" and mTip is 4, and only
            ' if Verificar_PdvRep leaves strNumRep empty.
            If Mid(mVecPos, 36, 1) = "1" And mTip = 4 Then ' si captura el total de la cuenta
                Cursor.Current = Cursors.WaitCursor
                Call Verificar_PdvRep()
                If strNumRep = "" Then
                    Try
                        ' If the label text is not a valid decimal, for example an empty label,
                        ' the account total becomes 0 instead of raising an error.
                        mdecTotCta = CDec(lblTot.Text)
                    Catch ex As Exception
                        mdecTotCta = 0
                    End Try
                    Dim frmAP As New frmPos_AsignarPago
                    frmAP.ShowDialog()
                    frmAP.Dispose()
                    Cursor.Current = Cursors.Default
                    ' An amount of 0 skips confirmation and registration. For 1234.5 the confirm
                    ' dialog shows "1,234.50".
                    If mdecImpPag > 0 Then
                        mMsg1 = Format(mdecImpPag, "#,##0.00").ToString
                        mMsg1Aut = "CONFIRMAR  IMPORTE A PAGAR"
                        Cursor.Current = Cursors.WaitCursor
                        Dim frmP As New frmPos_ConfirmarPago
                        frmP.ShowDialog()
                        frmP.Dispose()
                        Cursor.Current = Cursors.Default
                        ' Any confirm result other than 1 aborts the whole print before
                        ' Registrar_PdvRep runs.
                        If mintBtnRes <> 1 Then
                            Exit Sub
                        End If
                        Call Registrar_PdvRep()
                    End If
                End If
            End If
            ' With more than one note, every grid row and every davCdx2 row must have send status
            ' "s". A status that is missing or unreadable counts as unsent, so Exhibir_EnviarPlus
            ' is shown and the print stops.
            If Val(mNot) > 1 Then
                bolStaEnv = False
                For intCR = 0 To davCdx.Count - 1
                    Try
                        strStaEnvX = CStr(grdCdx.Rows(intCR).Cells("StaEnv").Value) ' Lee el boton (Estatus de envio)
                    Catch ex As Exception
                        strStaEnvX = ""
                    End Try
                    If strStaEnvX <> "s" Then
                        bolStaEnv = True
                        Exit For
                    End If
                Next
                For intCR = 0 To davCdx2.Count - 1
                    Try
                        strStaEnvX = CStr(davCdx2(intCR)("aStaEnv")) ' Lee el boton (Estatus de envio)
                    Catch ex As Exception
                        strStaEnvX = ""
                    End Try
                    If strStaEnvX <> "s" Then
                        bolStaEnv = True
                        Exit For
                    End If
                Next
                If bolStaEnv = True Then
                    Call Exhibir_EnviarPlus()
                    Exit Sub
                End If
            End If
            ' If position 65 of mVecEmp is "1", printing is blocked here. The combo flags and
            ' intSta97 checks below also show a message instead of printing.
            If Mid(mVecEmp, 65, 1) = "1" Then ' Solo autoriz ord, qita caja
                Call Exhibir_MsgSoloAutParaOrdenar()
            ElseIf bolCmb = True Or bolCmbMac = True Or bolCmbMacCan = True Then
                Call Exhibir_MsgTerminarCmb()
            ElseIf intSta97 = 1 Then
                Call Exhibir_MsgEntEfeCobrar()
            Else
                mBolStaImp = True
                mBolStaNR = False
                If Val(mNot) > 1 Then
                    Exhibe_Notas()
                    ' When Exhibe_Notas leaves davCdxN empty, Enviar_ComandaImp runs before any
                    ' note prints and bolImpCmd is cleared.
                    If davCdxN.Count = 0 Then
                        Call Enviar_ComandaImp()
                        bolImpCmd = False
                    End If
                End If
                ' The loop calls Proceso_ImprimirNota again and again until one of these ends it:
                ' the single-note print, mBtnSalir at 1, or mBtnImpTod at 1. Each of these exits
                ' inactivates the account and closes the form.
                Do
10:                 If Not Val(mNot) > 1 Then
                        ' Only the single-note path is timed. Its milliseconds are logged together
                        ' with intStw1 and the item count, for example "ENT:120  IMP:850  Plus:7".
                        stw2.Start()
                        Call Proceso_ImprimirNota()
                        stw2.Stop()
                        intStw2 = stw2.ElapsedMilliseconds
                        mSalirOrd = 0
                        Call Inactivar_Cuenta()
                        strMsgLog = "ENT:" + intStw1.ToString + "  IMP:" + intStw2.ToString + "  Plus:" + davCdx.Count.ToString
                        Call Grabar_ImpLog()
                        Me.Close()
                        Exit Do
                    End If
                    ' An empty item view is reloaded through Exhibe_Cuenta before the flags are
                    ' checked.
                    If davCdx.Count = 0 Then
                        Call Exhibe_Cuenta()
                    End If
                    If mBtnSalir = 1 Then
                        mSalirOrd = 0
                        Call Inactivar_Cuenta()
                        Me.Close()
                        Exit Do
                    End If
                    If mBtnImpTod = 1 Then
                        Select Case mBolStaNR
                            Case 0
                                ' Case 0 is the path taken while mBolStaNR is still False, as it
                                ' was set before the loop.
                                mNumNotas = CInt(mNot)
                                ' A copy of the rows is taken first, because each pass below
                                ' filters davCdx down to a single note.
                                Call Asignar_VistaOri()
                                Select Case mEnUnaNota
                                    Case 0 'Imprime todas las notas separadas
                                        ' With mNot "3", mNumNota becomes "1", "2" and "3" in
                                        ' turn, and each note is filtered and totalled. A note
                                        ' whose total is 0 or less is not printed.
                                        For intNota = 1 To mNumNotas
                                            If davCdx.Count = 0 Then
                                                Call Exhibe_Cuenta()
                                            End If
                                            mNumNota = intNota.ToString
                                            Call Filtrar_PorNota()
                                            Call Calcular_TotalNota()
                                            mdecTotNota = mdecTotCta
                                            If mdecTotNota > 0 Then
                                                Call Proceso_ImprimirNota()
                                            End If
                                            davCdx.RowFilter = ""
                                            ' After the filter is cleared, davCdx is pointed at
                                            ' the copy so the next note is filtered from the full
                                            ' set.
                                            davCdx = davCdxO
                                        Next
                                    Case 1 'Imprime todos productos en 1 sola nota
                                        ' Setting mNot to 1 prints every product on one note. This
                                        ' path returns directly: it deletes the temp files itself
                                        ' and skips the alert check after the loop.
                                        mNot = 1
                                        Call Imprimir_Nota()
                                        mSalirOrd = 0
                                        Call Inactivar_Cuenta()
                                        Call Borrar_Archivos_Temp()
                                        Me.Close()
                                        Exit Sub
                                End Select
                            Case 1
                                davCdx.Sort = "aNot"
                                mBolStaNR = True
                                Call Imprimir_Nota()
                        End Select
                        mSalirOrd = 0
                        Call Inactivar_Cuenta()
                        Me.Close()
                        Exit Do
                    End If
                    Call Proceso_ImprimirNota()
                Loop
                Call Borrar_Archivos_Temp()
                ' The alert is sent only when position 54 of mVecPdv is "1".
                If Mid(mVecPdv, 54, 1) = "1" Then
                    Call Enviar_Alerta()
                End If
            End If
        End If
    End Sub

    Private Sub Asignar_VistaOri()
        ' Leer_vwNotO is called first. Each davCdx row is then added to davCdxO with the same
        ' values in the listed columns.
        Call Leer_vwNotO()

        For intT = 0 To davCdx.Count - 1
            ' An error while copying a row is swallowed and the loop moves on to the next row.
            Try
                Dim davNvo As DataRowView = davCdxO.AddNew
                davNvo.BeginEdit()
                davNvo("aCan2") = davCdx(intT)("aCan2")
                davNvo("aNomL") = davCdx(intT)("aNomL")
                davNvo("aExt2") = davCdx(intT)("aExt2")
                davNvo("aStaEnv") = davCdx(intT)("aStaEnv")
                davNvo("aHor") = davCdx(intT)("aHor")
                davNvo("aPlu") = davCdx(intT)("aPlu")
                davNvo("aVod") = davCdx(intT)("aVod")

                davNvo("aMotCanc") = davCdx(intT)("aMotCanc")
                davNvo("aGteCanc") = davCdx(intT)("aGteCanc")
                davNvo("aHorCanc") = davCdx(intT)("aHorCanc")

                davNvo("aUni2") = davCdx(intT)("aUni2")
                davNvo("aNot") = davCdx(intT)("aNot")
                davNvo("aLoc") = davCdx(intT)("aLoc")
                davNvo("aPos") = davCdx(intT)("aPos")
                davNvo("aAbr") = davCdx(intT)("aAbr")
                davNvo("aMeo") = davCdx(intT)("aMeo")
                davNvo("aPtr") = davCdx(intT)("aPtr")
                davNvo("aCan") = davCdx(intT)("aCan")
                davNvo("aUni") = davCdx(intT)("aUni")
                davNvo("aExt") = davCdx(intT)("aExt")
                davNvo("aNomC") = davCdx(intT)("aNomC")
                davNvo("aDls") = davCdx(intT)("aDls")
                davNvo("aMod") = davCdx(intT)("aMod")
                davNvo("aImp") = davCdx(intT)("aImp")
                davNvo("aNomImp") = davCdx(intT)("aNomImp")
                davNvo("aStaMod") = davCdx(intT)("aStaMod")
                davNvo("aReo") = davCdx(intT)("aReo")
                davNvo("aTabPre") = davCdx(intT)("aTabPre")
                davNvo("aVec") = davCdx(intT)("aVec")
                davNvo("aVodImp") = davCdx(intT)("aVodImp")
                davNvo("aPro") = davCdx(intT)("aPro")
                davNvo("aSku") = davCdx(intT)("aSku")
                davNvo("aNumVen") = davCdx(intT)("aNumVen")
                davNvo("aBono") = davCdx(intT)("aBono")
                davNvo("aImp2") = davCdx(intT)("aImp2")
                davNvo("aCve") = davCdx(intT)("aCve")
                davNvo("aIva2") = davCdx(intT)("aIva2")
                davNvo("aTabIva") = davCdx(intT)("aTabIva")
                davNvo.EndEdit()
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub Proceso_ImprimirNota()
        ' Pending payment rows in davCdx2 are saved before any printing.
        If davCdx2.Count > 0 Then
            Call Grabar_CdxPagos()
        End If
        If Val(mNot) > 1 Then
            If mBtnImpTod = 0 Then
                ' With several notes and print-all not chosen, frmNotas is shown unless mMasOpc is
                ' 16. The note then prints only if mBtnSalir and mBtnImpTod are both still 0.
                If mMasOpc <> 16 Then
                    Cursor.Current() = Cursors.WaitCursor
                    Dim frmP As New frmNotas
                    frmP.ShowDialog()
                    frmP.Dispose()
                    Cursor.Current = Cursors.Default
                End If
                ' decTotCta takes the current note total as the amount to charge.
                decTotCta = mdecTotNota ' Importe a cobrar
                If mBtnSalir = 0 And mBtnImpTod = 0 Then
                    Call Imprimir_Nota()
                End If
            Else
                ' With print-all, or with a single note, Imprimir_Nota runs directly without the
                ' frmNotas dialog.
                Call Imprimir_Nota()
            End If
        Else
            Call Imprimir_Nota()
        End If
    End Sub

End Class
