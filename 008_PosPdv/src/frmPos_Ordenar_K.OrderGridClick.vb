' Handles a click on a row of the order grid grdCdx by copying that row's cells into form-level
' fields, each with its own fallback value, and then choosing one of three paths. A row flagged in
' mVecPlu gets its leading-dot marker toggled and saved to PdvCdx. A row whose StaEnv is not "s"
' opens frmPos_Cantidad and then either cancels the line or restores its quantity and totals. A
' row whose StaEnv is "s" is either reordered after price checks or cancelled. Settings are read
' as single "1"/non-"1" characters at fixed positions of mVecEmp, mVecPlu, mVecPos and mVecPdv.
#Region " Directivas "

Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient

#End Region

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "

#End Region

#Region " Rutinas "

    ''' <summary>
    ''' The combo flags are tested first so that no row is read or changed while bolCmb or bolCmbMac
    ''' is set. When davCdx is empty, the only effect is that focus returns to txtSku.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        ' Leer el cdx seleccionado

        If bolCmb Or bolCmbMac Then
            Exhibir_MsgTerminarCmb()
            Exit Sub
        End If

        If davCdx.Count > 0 Then

            ' Each cell is read in its own Try, so a missing column or a value that cannot be
            ' converted sets only that field to its fallback and the other reads still run.
            Try
                strStaEnvX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("StaEnv").Value
            Catch ex As Exception
                strStaEnvX = ""
            End Try

            Try
                strPluX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Plu").Value
            Catch ex As Exception
                strPluX = ""
            End Try

            Try
                strVodX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Vod").Value
            Catch ex As Exception
                ' The fallback is "." rather than an empty string, so a failed read can never
                ' match the "V" tests below.
                strVodX = "."
            End Try

            Try
                strCveSku = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Sku").Value
            Catch ex As Exception
                strCveSku = ""
            End Try

            Try
                strNomLX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("NomL").Value
            Catch ex As Exception
                strNomLX = ""
            End Try

            Try
                strNomCX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("NomCx").Value
            Catch ex As Exception
                strNomCX = ""
            End Try

            Try
                strImgX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Img").Value
            Catch ex As Exception
                strImgX = ""
            End Try

            Try
                strTxtX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Txt").Value
            Catch ex As Exception
                strTxtX = ""
            End Try

            Try
                intNegBlaX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("NegBla").Value
            Catch ex As Exception
                intNegBlaX = 0
            End Try

            Try
                intNorNegX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("NorNeg").Value
            Catch ex As Exception
                intNorNegX = 0
            End Try

            Try
                intTamLetX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("TamLet").Value
            Catch ex As Exception
                intTamLetX = 0
            End Try

            Try
                strPtr = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Ptr").Value
            Catch ex As Exception
                strPtr = ""
            End Try

            Try
                mVecPlu = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Vec").Value
            Catch ex As Exception
                ' The fallback is 200 "0" characters, so every Mid test on mVecPlu below sees "0"
                ' and takes its not-enabled side.
                mVecPlu = StrDup(200, "0")
            End Try

            Try
                intCan = CInt(grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Can2").Value)
            Catch ex As Exception
                ' A failed quantity read defaults to 1 here. The re-read after the dialog defaults
                ' to 0 instead.
                intCan = 1
            End Try

            Try
                strModX = CInt(grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Modx").Value)
            Catch ex As Exception
                strModX = "0"
            End Try

            ' When the sixth character of mVecEmp is "1", the "V" refusal and the marker toggle
            ' are both skipped, and the row goes straight to the StaEnv branches.
            If Mid(mVecEmp, 6, 1) <> "1" Then

                If strVodX = "V" Then
                    mMsg1 = "Plu cancelado"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    grdCdx.ClearSelection()
                    Exit Sub
                End If

                ' Rows with character 25 of mVecPlu set are handled only here and exit at the end.
                ' They need character 87 of mVecEmp, and their short name carries a leading "." as
                ' the marker.
                If Mid(mVecPlu, 25, 1) = "1" Then
                    If Mid(mVecEmp, 87, 1) <> "1" Then
                        Exhibir_MsgOpcNoAutorizada()
                        Exit Sub
                    End If
                    ' Either answer leaves the marker in a known state. For example, with "Cafe"
                    ' and the stop prompt, Yes gives ".Cafe" and No keeps "Cafe". With ".Cafe" and
                    ' the reactivate prompt, Yes gives "Cafe" and No keeps ".Cafe".
                    Select Case Mid(strNomCX, 1, 1)
                        Case "."
                            mMsg1 = "¿ Reactivar Plu de Tiempo ?"
                            mMsg1Aut = "CONFIRMAR  REACTIVAR PLU DE TIEMPO"
                            Exhibir_Confirmacion()
                            If mintBtnRes = 1 Then
                                If Mid(strNomCX, 1, 1) = "." Then
                                    strNomCX = Mid(strNomCX, 2)
                                End If
                            Else
                                If Mid(strNomCX, 1, 1) <> "." Then
                                    strNomCX = "." & strNomCX
                                End If
                            End If
                        Case Else
                            mMsg1 = "¿ Detener Plu de Tiempo ?"
                            mMsg1Aut = "CONFIRMAR  DETENER PLU DE TIEMPO"
                            Exhibir_Confirmacion()
                            If mintBtnRes = 1 Then
                                If Mid(strNomCX, 1, 1) <> "." Then
                                    strNomCX = "." & strNomCX
                                End If
                            Else
                                If Mid(strNomCX, 1, 1) = "." Then
                                    strNomCX = Mid(strNomCX, 2)
                                End If
                            End If
                    End Select
                    ' The grid cell is updated before the database, so the row shows the new name.
                    ' The UPDATE is keyed on the Ptr value and built from PreparaStr literals.
                    grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("NomCx").Value = strNomCX
                    Verificar_strNomCx()
                    strPlu = "UPDATE PdvCdx SET PdvCdx_NomC = " & PreparaStr(strNomCX) & " WHERE PdvCdx_Cve = " & PreparaStr(strPtr)
                    dapPlu.UpdateCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
                    ' The same SQL text is set as dapPlu's UpdateCommand and copied to strDatos
                    ' before Actualiza_datosPlu runs.
                    strDatos = strPlu
                    Actualiza_datosPlu()
                    Asignar_colorAmarillo()
                    Exit Sub
                End If

            End If

            ' Any StaEnv value other than "s" takes the quantity-dialog path, including the empty
            ' fallback. A value of "s" goes to the reorder/cancel branch at the Else.
            If strStaEnvX <> "s" Then

                ' Rows with a SKU are refused here unless character 132 of mVecEmp is "1".
                If strCveSku <> "" Then
                    If Mid(mVecEmp, 132, 1) <> "1" Then
                        Exhibir_MsgEsCodUpc()
                        Me.ActiveControl = txtSku
                        Exit Sub
                    End If
                End If

                ' While a combo is being built and not yet finished, rows with character 40 of
                ' mVecPlu set are refused.
                If bolCmbCub Or bolCmbCubPro Then
                    If bolCmbCubFin = False Then
                        If Mid(mVecPlu, 40, 1) = "1" Then
                            Exhibir_MsgCmbCub()
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                ' Asignar_Color toggles the highlight, so the row is marked while the dialog is
                ' open. The cancel branch calls it again to undo the mark.
                Asignar_Color()

                ' The row's values are copied into the m-prefixed fields and the modal dialog is
                ' shown. Afterwards mintNumKio and mintBtnRes are read back as its results.
                mDesPluKio = strTxtX
                mImgX = strImgX
                mTxtX = strTxtX
                mNegBlaX = intNegBlaX
                mNorNegX = intNorNegX
                mTamLetX = intTamLetX
                mintNumKio = CInt(intCan)
                mintVoid = 1
                mModX = strModX
                mstrPluX = strPluX
                mdecPre1 = decPre1
                Cursor.Current = Cursors.WaitCursor

                Dim frm As New frmPos_Cantidad
                frm.ShowDialog()
                frm.Dispose()
                Cursor.Current = Cursors.Default
                lblNum.Text = mintNumKio.ToString
                lblCan.Text = mintNumKio.ToString

                ' A mintBtnRes of 1 means the line is cancelled; any other value restores the row.
                If mintBtnRes = 1 Then

                    Try
                        intCan = CInt(grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Can2").Value)
                    Catch ex As Exception
                        intCan = 0
                    End Try

                    Try
                        strNomLX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("NomL").Value
                    Catch ex As Exception
                        strNomLX = ""
                    End Try

                    ' Three leading spaces in NomL mark the row. The same test below decides
                    ' whether the row is simply removed from the grid.
                    If Mid(strNomLX, 1, 3) = "   " Then
                        bolVodCmb = True
                    Else
                        bolVodCmb = False
                    End If

                    ' In combo mode the cancelled quantity is scaled and taken off intPluCub. For
                    ' example, a Can2 of 2 with intCanCmbCub 3 subtracts 6.
                    If bolCmbCub = True Then
                        Leer_Plu()
                        intCan = intCan * intCanCmbCub
                        intPluCub = intPluCub - CDbl(intCan)
                    Else
                        If strModX <> "1" Then
                            intKont = 0
                        End If
                    End If

                    ' The listed PLU codes skip the correction record. Other codes are recorded
                    ' unless character 65 of mVecEmp is "1".
                    Select Case strPluX
                        Case "88990", "88992", "88920", "88921", "88922", "88923", "88924", "88925"

                        Case Else
                            If Mid(mVecEmp, 65, 1) <> "1" Then
                                ' cnnBDTkn is opened only for Grabar_Correccion, then closed and
                                ' disposed at once.
                                cnnBDTkn.ConnectionString = modstrcnnBDPdv
                                cnnBDTkn.Open()
                                Grabar_Correccion()
                                cnnBDTkn.Close()
                                cnnBDTkn.Dispose()
                                ' When character 54 of mVecPdv is "1", alert slot 3 is raised
                                ' after the correction.
                                If Mid(mVecPdv, 54, 1) = "1" Then
                                    intAlert = 3
                                    intNumAlerta(3) = 1
                                End If
                            End If
                    End Select

                    ' Any exception from the removal or the recalculation is swallowed. If the
                    ' removal fails, execution falls through to Cancelar_Plu below.
                    Try
                        If Mid(strNomLX, 1, 3) = "   " Then
                            grdCdx.Rows.Remove(grdCdx.Rows(grdCdx.CurrentCell.RowIndex))
                            Reasignacion_Vista()
                            Calcular_TotalNota()
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try

                    If strStaEnvX = "" And strVodX = "V" Then
                        grdCdx.Rows.Remove(grdCdx.Rows(intV))
                        bolRemove = True
                    End If

                    Cancelar_Plu()
                    ' After cancelling the points line (88994), bolStaAcuPun for the current mNota
                    ' is cleared.
                    If strPluX = "88994" Then ' Puntos, quitar estado de acumulacion
                        bolStaAcuPun(CInt(mNota)) = False
                    End If

                Else ' Cancelar cambios

                    Asignar_Color()

                    ' The cancel branch rebuilds the extension from the unit price. For example, 3
                    ' × 12.50 gives 37.50, shown as "37.50" in column 3.
                    Try
                        decUniX = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Uni2").Value
                    Catch ex As Exception
                        decUniX = 0
                    End Try

                    decExtX = mintNumKio * decUniX

                    Try
                        ' Modifier rows show blank quantity and amount cells. Columns 11, 18, 19
                        ' and 20 always receive the unit price, quantity, unit price and
                        ' extension, and any grid error is ignored.
                        If strModX = "1" Then
                            grdCdx(1, grdCdx.CurrentRow.Index).Value = ""
                            grdCdx(3, grdCdx.CurrentRow.Index).Value = ""
                        Else
                            grdCdx(1, grdCdx.CurrentRow.Index).Value = mintNumKio.ToString
                            grdCdx(3, grdCdx.CurrentRow.Index).Value = Format(decExtX, "##0.00").ToString
                        End If
                        grdCdx(11, grdCdx.CurrentRow.Index).Value = decUniX
                        grdCdx(18, grdCdx.CurrentRow.Index).Value = mintNumKio
                        grdCdx(19, grdCdx.CurrentRow.Index).Value = decUniX
                        grdCdx(20, grdCdx.CurrentRow.Index).Value = decExtX
                    Catch ex As Exception
                    End Try

                    decCanX = mintNumKio
                    Calcular_TotalNota()

                End If
                ' The selection is cleared so the next click on the same row raises Click again
                ' with a fresh current cell.
                grdCdx.ClearSelection()

            Else ' Stat Env

                ' When the sixth character of mVecEmp is not "1", the row is offered for reorder.
                ' Otherwise it is cancelled directly, unless it is already "V".
                If Mid(mVecEmp, 6, 1) <> "1" Then
                    If strCveSku <> "" Then
                        Exhibir_MsgEsCodUpc()
                        Me.ActiveControl = txtSku
                        Exit Sub
                    End If

                    Select Case strPluX
                        Case "88994" ' Tarjeta puntos
                            mMsg1 = "Es tarjeta de puntos"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub
                    End Select

                    ' When character 36 of mVecPos is "1", a row that already has a value in
                    ' strNumRep cannot be reordered.
                    If Mid(mVecPos, 36, 1) = "1" Then ' Preguntar si cambia repartidores
                        Verificar_PdvRep()
                        If strNumRep <> "" Then
                            Exhibir_Msg_YaFueAsigRepartidor()
                            Exit Sub
                        End If
                    End If

                    mMsg1 = "¿ Desea reordenar el Plu ?"
                    mMsg1Aut = "CONFIRMAR  REORDENAR"
                    Exhibir_Confirmacion()

                    ' An answer of 0 does nothing, and only 1 starts the reorder.
                    Select Case mintBtnRes
                        Case 0

                        Case 1

                            ' The current row index is kept in intI before the other routines run.
                            intI = grdCdx.CurrentRow.Index

                            Asignar_ValoresNota()

                            If strVodX = "V" Then
                                mMsg1 = "Plu cancelado"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                Me.ActiveControl = txtSku
                                Exit Sub
                            End If

                            If strModX = "1" Then
                                mMsg1 = "Es modificador"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                Me.ActiveControl = txtSku
                                Exit Sub
                            End If

                            Leer_Plu()

                            ' When character 22, 53 or 40 of mVecPlu is set, the long name is
                            ' replaced by the short name.
                            If Mid(mVecPlu, 22, 1) = "1" Then
                                strNomLX = strNomCX
                            ElseIf Mid(mVecPlu, 53, 1) = "1" Then
                                strNomLX = strNomCX
                            ElseIf Mid(mVecPlu, 40, 1) = "1" Then
                                strNomLX = strNomCX
                            End If

                            AsignarEstrategia_Precio()
                            Asignar_PrecioReorden()

                            ' A zero price is refused only for non-modifier rows with the Cm (26)
                            ' and Fm (24) flags off and a PLU other than 88996. With character 39
                            ' of mVecPos set, the check is immediate. Otherwise Validar_PrecioCero
                            ' first looks up a catalog price.
                            If decPre1 = 0 Then
                                If Mid(mVecPos, 39, 1) = "1" Then
                                    If Mid(mVecPlu, 26, 1) <> "1" Then  'Cm
                                        If strModX = "0" Then
                                            If Mid(mVecPlu, 24, 1) <> "1" Then 'Fm
                                                Select Case strPluX
                                                    Case "88996"
                                                    Case Else
                                                        Exhibir_MsgPrecioCero()
                                                        Exit Sub
                                                End Select
                                            End If
                                        End If
                                    End If
                                Else
                                    Validar_PrecioCero()
                                    If decPre1 = 0 Then
                                        If Mid(mVecPlu, 26, 1) <> "1" Then  'Cm
                                            If strModX = "0" Then
                                                If Mid(mVecPlu, 24, 1) <> "1" Then 'Fm
                                                    Select Case strPluX
                                                        Case "88996"
                                                        Case Else
                                                            Exhibir_MsgPrecioCero()
                                                            Exit Sub
                                                    End Select
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            ' Only after all checks pass are the string values, the routing and
                            ' the reorder applied. bolPluOrd then records that a reorder happened.
                            Asignar_ValoresString()
                            Leer_Enrutamiento()

                            Reordenar_Plu()
                            bolPluOrd = True

                    End Select
                    grdCdx.ClearSelection()
                Else
                    If strVodX = "V" Then
                        mMsg1 = "El Plu ya está cancelado"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        Me.ActiveControl = txtSku
                        Exit Sub
                    End If
                    Cancelar_Plu()
                    If strPluX = "88994" Then ' Puntos, quitar estado de acumulacion
                        bolStaAcuPun(CInt(mNota)) = False
                    End If
                End If

            End If
        End If

        ' Every path that reaches the end returns focus to txtSku for the next scan.
        Me.ActiveControl = txtSku
        txtSku.Focus()

    End Sub

    ''' <summary>
    ''' Fills decPre1 from the catalog view when it is zero, then always recalculates decUniX and
    ''' decExtX from it.
    ''' </summary>
    Private Sub Validar_PrecioCero()

        If decPre1 = 0 Then
            ' The whole view is scanned, so the last row whose aCve matches strPluX wins. An aPre1
            ' value that cannot be converted gives 0, and no match leaves decPre1 at 0.
            For intJ = 0 To davCat.Count - 1
                If davCat(intJ)("aCve") = strPluX Then
                    Try
                        decPre1 = davCat(intJ)("aPre1")
                    Catch ex As Exception
                        decPre1 = 0
                    End Try
                End If
            Next
        End If

        ' These run even when decPre1 was already non-zero. For example, a decCanX of 2 and a
        ' price of 15 give a decExtX of 30.
        decUniX = decPre1
        decExtX = decCanX * decUniX

    End Sub

    ''' <summary>
    ''' Toggles the current row between the yellow highlight and its normal banding. For example,
    ''' yellow row 4 becomes White, yellow row 5 becomes WhiteSmoke, and any non-yellow row becomes
    ''' Yellow.
    ''' </summary>
    Private Sub Asignar_Color()
        Select Case grdCdx.Rows(grdCdx.CurrentRow.Index).DefaultCellStyle.BackColor
            Case Color.Yellow
                Select Case grdCdx.CurrentRow.Index Mod 2
                    Case 0
                        grdCdx.Rows(grdCdx.CurrentRow.Index).DefaultCellStyle.BackColor = Color.White
                    Case Else
                        grdCdx.Rows(grdCdx.CurrentRow.Index).DefaultCellStyle.BackColor = Color.WhiteSmoke
                End Select
            Case Else
                grdCdx.Rows(grdCdx.CurrentRow.Index).DefaultCellStyle.BackColor = Color.Yellow
        End Select
    End Sub

#End Region

End Class
