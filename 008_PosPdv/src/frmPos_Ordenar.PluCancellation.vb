' Cancels the selected order line in grid grdCdx, choosing the path from that row's Vod, StaEnv
' and Modx cells. Lines already marked "V" or already sent (StaEnv "s") need a cancellation reason
' and are voided with Void_Plu, together with the modifier rows that follow them. Unsent lines are
' marked "V" and then deleted, and unsent modifiers are removed at once. After any deletion,
' Reasignacion_Vista rebuilds davCdx by copying every row into davCdxT with Asignar_davCdxT and
' adding the rows back. The methods share form fields: intCR is the chosen row, intV the row being
' processed and intT the row being copied.
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Imports ZXing
Imports ZXing.QrCode

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on row intCR, which is the grid's current row unless bolCmbMacCan is True, in which
    ''' case the caller must set intCR beforehand.
    ''' </summary>
    Private Sub Cancelar_Plu()
        Cursor.Current = Cursors.WaitCursor
        ' RowIndex is -1 when no real row is selected; then nothing is cancelled and only
        ' GroupBox1 and the cursor are restored at the end.
        If grdCdx.CurrentCell.RowIndex <> -1 Then
            If bolCmbMacCan = False Then intCR = grdCdx.CurrentCell.RowIndex
            ' Each cell read sits in a Try because a DBNull or missing cell cannot convert to
            ' String. The fallbacks ("." for Vod, "" for StaEnv, "0" for Modx) send the row down
            ' the unsent, main-item path.
            Try
                strVodX = grdCdx.Rows(intCR).Cells("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try
            Try
                strStaEnvX = grdCdx.Rows(intCR).Cells("StaEnv").Value
            Catch ex As Exception
                strStaEnvX = ""
            End Try
            Try
                strModX = grdCdx.Rows(intCR).Cells("Modx").Value
            Catch ex As Exception
                strModX = "0"
            End Try
            ' bolRemove records whether any grid row was deleted, which decides at the end whether
            ' the view is rebuilt.
            bolRemove = False
            Select Case strVodX
                Case "V"  'El plu ya esta vendido, solo seran cancelados los plu <No.PosPrincipal=0 and No.VecEmp,Pos=ENV> y los modificadores
                    bolCancPlu = False
                    ' Cancelling a row already marked "V" requires the sixth character of mVecEmp
                    ' to be "1"; otherwise the message is shown and the method leaves without
                    ' changing the row.
                    If Mid(mVecEmp, 6, 1) <> "1" Then
                        mMsg1 = "Este producto ya fue enviado"
                        mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
                        mintMsgAut = 0  'Cambio este numero para que ya no siga solicitando autorizacion
                        Exhibir_Mensaje()
                        Exit Sub
                    End If
                    Cursor.Current = Cursors.WaitCursor
                    Dim frmPos_MotivosCanc As New frmPos_MotivosCanc  'Se indica que plu sera quitado de la orden y se espera autorizacion (bolNvoReg)
                    ' mMotCanc is reset before the dialog so an earlier reason is not reused. The
                    ' dialog fills mMotCanc and mBtnSalir, and mBtnSalir = 1 aborts before any row
                    ' is changed.
                    mMotCanc = "."
                    frmPos_MotivosCanc.ShowDialog()
                    frmPos_MotivosCanc.Dispose()
                    Cursor.Current = Cursors.Default
                    If mBtnSalir = 1 Then Exit Sub
                    ' When mNot is above 1, printing is disabled once a cancellation goes ahead.
                    If Val(mNot) > 1 Then btnImprimir.Enabled = False
                    intV = intCR
                    ' The chosen reason is stored in the row's MotCanc cell; a failed write is
                    ' ignored.
                    Try
                        grdCdx.Rows(intV).Cells("MotCanc").Value = mMotCanc
                    Catch ex As Exception

                    End Try
                    bolNvoReg = True
                    Void_Plu()
                    ' strVodX is saved in strVodXA around Calcular_TotalNota and restored, so the
                    ' value read from this row is still there after the total is recalculated.
                    strVodXA = strVodX
                    Calcular_TotalNota()
                    strVodX = strVodXA
                    GroupBox1.Visible = False
                    ' intV is set back to intCR before the next Void_Plu call; the loop below then
                    ' moves intV over the rows that follow.
                    intV = intCR
                    Void_Plu()
                    ' Modifier rows sit directly after their item. The loop voids each following
                    ' row whose Modx is "1" and stops at the first that is not. Example: with
                    ' intCR = 3, rows 4 and 5 modifiers and row 6 a plain item, rows 4 and 5 are
                    ' voided and the loop stops at 6. An unreadable Modx counts as "0" and ends
                    ' the loop.
                    For intV = intCR + 1 To davCdx.Count - 1  'Cancelara todos los modificadores del Plu a cancelar
                        Try
                            strModX = grdCdx.Rows(intV).Cells("Modx").Value
                        Catch ex As Exception
                            strModX = "0"
                        End Try
                        If strModX = "1" Then
                            Void_Plu()
                        Else
                            Exit For
                        End If
                    Next
                    ' The row is coloured yellow and the first alert flag is raised.
                    Asignar_colorAmarillo()
                    intNumAlerta(1) = 1
                Case Else
                    Select Case strStaEnvX
                        ' StaEnv "s" marks a line already sent but not yet marked "V".
                        Case "s"
                            'Si el registro de StaEnv=s y No.modificadores=1 solo se fue a modificar el producto (agrega piezas)
                            '091215  Permite que si el plu enviado sea un modificador sea borrado, esto con autorizacion
                            If strModX = "1" Then
                                ' A sent row that is itself a modifier is refused. Sent modifiers
                                ' are voided only by the loop that cancels their parent item.
                                mMsg1 = "El Plu es modificador"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0  'Cambio este numero para que ya no siga solicitando autorizacion
                                Exhibir_Mensaje()
                                Exit Sub
                            End If
                            bolCancPlu = False
                            Cursor.Current = Cursors.WaitCursor
                            Dim frmPos_MotivosCanc As New frmPos_MotivosCanc  'Se indica que plu sera quitado de la orden y se espera autorizacion (bolNvoReg)
                            mMotCanc = "."
                            frmPos_MotivosCanc.ShowDialog()
                            frmPos_MotivosCanc.Dispose()
                            Cursor.Current = Cursors.Default
                            If mBtnSalir = 1 Then Exit Sub
                            If Val(mNot) > 1 Then btnImprimir.Enabled = False
                            '/*********************************************************************************
                            '091215  CANCELO EL PLU MODIFICADO Y TAMBIEN LOS PLUS QUE TIENE COMO MODIFICADORES
                            bolNvoReg = True
                            intV = intCR
                            ' Unlike the "V" path, this path stamps the cancellation time, calls
                            ' Void_Plu once for the item and runs Sumar_Inventario before voiding
                            ' the modifiers.
                            Asignar_HoraDeCancelacion()
                            Void_Plu()
                            Sumar_Inventario()

                            For intV = intCR + 1 To davCdx.Count - 1  'Cancelara todos los modificadores del Plu a cancelar
                                Try
                                    strModX = grdCdx.Rows(intV).Cells("Modx").Value
                                Catch ex As Exception
                                    strModX = "0"
                                End Try
                                If strModX = "1" Then
                                    Void_Plu()
                                Else
                                    Exit For
                                End If
                            Next
                            strVodXA = strVodX
                            Calcular_TotalNota()
                            strVodX = strVodXA
                            GroupBox1.Visible = False
                            Asignar_colorAmarillo()
                            intNumAlerta(1) = 1
                        Case Else
                            ' Unsent rows: a main item (Modx "0") is marked "V" with its group,
                            ' and a modifier (Modx "1") is deleted directly. Any other Modx value
                            ' matches neither case, so nothing changes.
                            Select Case strModX
                                Case "0"
                                    'Si el registro de Estatus=0 quiere decir que el producto no ha sido enviado
                                    bolCancPlu = True

                                    ' intPriVez is 0 only on the first pass, so the selected row
                                    ' itself is always marked, whatever its Modx or name.
                                    intPriVez = 0
                                    For intV = intCR To davCdx.Count - 1
                                        Try
                                            strPluX = grdCdx.Rows(intV).Cells("Plu").Value
                                        Catch ex As Exception
                                            strPluX = ""
                                        End Try
                                        Try
                                            strNomLX = grdCdx.Rows(intV).Cells("NomL").Value
                                        Catch ex As Exception
                                            strNomLX = ""
                                        End Try
                                        Try
                                            strStaEnvX = grdCdx.Rows(intV).Cells("StaEnv").Value
                                        Catch ex As Exception
                                            strStaEnvX = ""
                                        End Try
                                        Try
                                            strVodX = grdCdx.Rows(intV).Cells("Vod").Value
                                        Catch ex As Exception
                                            strVodX = "."
                                        End Try
                                        Try
                                            strModX = grdCdx.Rows(intV).Cells("Modx").Value
                                        Catch ex As Exception
                                            strModX = "0"
                                        End Try
                                        Try
                                            intCan = CInt(grdCdx.Rows(intV).Cells("Can2").Value)
                                        Catch ex As Exception
                                            intCan = 0
                                        End Try
                                        Try
                                            ' aExt2 is read from davCdx at the same index as the
                                            ' grid row, which relies on both holding the rows in
                                            ' the same order.
                                            decExtX = davCdx.Item(intV).Item("aExt2")
                                        Catch ex As Exception
                                            decExtX = 0
                                        End Try
                                        Try
                                            ' mVecPlu falls back to a string of 200 zero
                                            ' characters when the Vec cell cannot be read.
                                            mVecPlu = grdCdx.Rows(intV).Cells("Vec").Value
                                        Catch ex As Exception
                                            mVecPlu = StrDup(200, "0")
                                        End Try
                                        '/* Si el registro es cancelado tambien debe cancelar el combo
                                        If intPriVez = 1 Then
                                            ' From the second row on, a row with Modx "0" ends the
                                            ' group. This happens always when bolVodCmb is True,
                                            ' otherwise only when its NomL does not start with
                                            ' three spaces. Rows with another Modx are always
                                            ' taken in. Example with bolVodCmb False: row 0 is
                                            ' selected, row 1 has Modx "0" and NomL beginning with
                                            ' three spaces, and row 2 has a plain name. Rows 0 and
                                            ' 1 are marked "V", and the loop stops at row 2.
                                            If strModX = "0" Then
                                                If bolVodCmb = True Then
                                                    Exit For
                                                Else
                                                    Try
                                                        If Mid(strNomLX, 1, 3) <> "   " Then
                                                            Exit For
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                End If
                                            End If
                                        End If
                                        ' The visited row's values are already in the shared
                                        ' fields when it is marked and when Sumar_Inventario and
                                        ' Calcular_TotalNota run for it.
                                        Try
                                            grdCdx.Rows(intV).Cells("Vod").Value = "V"
                                        Catch ex As Exception

                                        End Try
                                        Sumar_Inventario()
                                        Calcular_TotalNota()
                                        intPriVez = 1
                                    Next
                                ' An unsent modifier is deleted without a reason dialog.
                                ' bolCancPlu stays False, so the sweep below is skipped, and
                                ' bolRemove triggers the rebuild.
                                Case "1"
                                    bolCancPlu = False
                                    bolRemove = True
                                    Try
                                        grdCdx.Rows.Remove(grdCdx.Rows(intCR))
                                    Catch ex As Exception

                                    End Try
                            End Select
                    End Select
            End Select
            ' Only the unsent main-item path sets bolCancPlu. The sweep deletes every row with an
            ' empty StaEnv and Vod "V", not only those marked in this call. It runs from the last
            ' index down so a removal does not shift rows still to be checked.
            If bolCancPlu = True Then
                'Si la operacion es para cancelar elimina los rejistros que no tengan Estatus(envio), No.modificadores y cancelacion <V>
                'Esto solo para rejistros que no han sido enviados y que no se han cancelado
                For intV = davCdx.Count - 1 To 0 Step -1
                    Try
                        strStaEnvX = grdCdx.Rows(intV).Cells("StaEnv").Value
                    Catch ex As Exception
                        strStaEnvX = ""
                    End Try
                    Try
                        strVodX = grdCdx.Rows(intV).Cells("Vod").Value
                    Catch ex As Exception
                        strVodX = "."
                    End Try
                    ' An unreadable StaEnv counts as empty here, so such a row is deleted whenever
                    ' it is marked "V".
                    If strStaEnvX = "" And strVodX = "V" Then
                        grdCdx.Rows.Remove(grdCdx.Rows(intV))
                        bolRemove = True
                    End If
                Next
            End If
            If bolRemove = True Then
                ' After deletions, the data view is rebuilt from the remaining rows.
                Reasignacion_Vista()
            End If
        End If
        ' Every path that hides GroupBox1 reaches this line, because each early Exit Sub comes
        ' before the hide.
        GroupBox1.Visible = True
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rebuilds davCdx after grid rows were removed. Leer_vwNot runs first, every current row is
    ''' copied into davCdxT, Inicializar_VistaNota runs, and each davCdxT row is then added back to
    ''' davCdx field by field. The form field intT is the counter that Asignar_davCdxT reads, so the
    ''' first loop must drive it.
    ''' </summary>
    Private Sub Reasignacion_Vista()
        Leer_vwNot()
        For intT = 0 To davCdx.Count - 1
            Asignar_davCdxT()
        Next
        Inicializar_VistaNota()
        Dim drvCd As DataRowView
        For intT = 0 To davCdxT.Count - 1
            Try
                ' Each row is added with AddNew and committed by EndEdit. If any field copy
                ' throws, the Catch skips the rest of that row and the loop moves on.
                drvCd = davCdx.AddNew
                drvCd.BeginEdit()

                drvCd("aCan2") = davCdxT.Item(intT).Item("aCan2")
                drvCd("aNomL") = davCdxT.Item(intT).Item("aNomL")
                drvCd("aExt2") = davCdxT.Item(intT).Item("aExt2")
                drvCd("aStaEnv") = davCdxT.Item(intT).Item("aStaEnv")
                drvCd("aHor") = davCdxT.Item(intT).Item("aHor")
                drvCd("aPlu") = davCdxT.Item(intT).Item("aPlu")
                drvCd("aVod") = davCdxT.Item(intT).Item("aVod")
                drvCd("aMotCanc") = davCdxT.Item(intT).Item("aMotCanc")
                drvCd("aGteCanc") = davCdxT.Item(intT).Item("aGteCanc")
                drvCd("aHorCanc") = davCdxT.Item(intT).Item("aHorCanc")

                drvCd("aUni2") = davCdxT.Item(intT).Item("aUni2")
                drvCd("aNot") = davCdxT.Item(intT).Item("aNot")
                drvCd("aLoc") = davCdxT.Item(intT).Item("aLoc")
                drvCd("aPos") = davCdxT.Item(intT).Item("aPos")
                drvCd("aAbr") = davCdxT.Item(intT).Item("aAbr")
                drvCd("aMeo") = davCdxT.Item(intT).Item("aMeo")
                drvCd("aPtr") = davCdxT.Item(intT).Item("aPtr")
                drvCd("aCan") = davCdxT.Item(intT).Item("aCan")
                drvCd("aUni") = davCdxT.Item(intT).Item("aUni")
                drvCd("aExt") = davCdxT.Item(intT).Item("aExt")
                drvCd("aNomC") = davCdxT.Item(intT).Item("aNomC")
                drvCd("aDls") = davCdxT.Item(intT).Item("aDls")
                drvCd("aMod") = davCdxT.Item(intT).Item("aMod")
                drvCd("aImp") = davCdxT.Item(intT).Item("aImp")
                drvCd("aNomImp") = davCdxT.Item(intT).Item("aNomImp")
                drvCd("aStaMod") = davCdxT.Item(intT).Item("aStaMod")
                drvCd("aReo") = davCdxT.Item(intT).Item("aReo")
                drvCd("aTabPre") = davCdxT.Item(intT).Item("aTabPre")


                ' Rows whose aPlu is "88992" get aVec replaced by 100 zero characters instead of
                ' the copied value.
                If davCdxT.Item(intT).Item("aPlu") = "88992" Then
                    drvCd("aVec") = StrDup(100, "0")
                Else
                    drvCd("aVec") = davCdxT.Item(intT).Item("aVec")
                End If

                drvCd("aVodImp") = davCdxT.Item(intT).Item("aVodImp")
                drvCd("aPro") = davCdxT.Item(intT).Item("aPro")

                drvCd("aSku") = davCdxT.Item(intT).Item("aSku")
                drvCd("aNumVen") = davCdxT.Item(intT).Item("aNumVen")
                drvCd("aBono") = davCdxT.Item(intT).Item("aBono")
                drvCd("aImp2") = davCdxT.Item(intT).Item("aImp2")
                drvCd("aCve") = davCdxT.Item(intT).Item("aCve")
                drvCd("aIva2") = davCdxT.Item(intT).Item("aIva2")
                drvCd("aTabIva") = davCdxT.Item(intT).Item("aTabIva")

                drvCd.EndEdit()

            Catch ex As Exception

            End Try
        Next intT
        ' mdavCdx is set to refer to the rebuilt davCdx.
        mdavCdx = davCdx
    End Sub
    ''' <summary>
    ''' Appends a copy of davCdx row intT to davCdxT using the same columns that Reasignacion_Vista
    ''' copies back, so a column added to one list and not the other is lost in the round trip. aVec
    ''' is copied unchanged here, and the "88992" reset happens only on the way back. Any failure
    ''' stops the copy of that row silently.
    ''' </summary>
    Private Sub Asignar_davCdxT()
        Try
            Dim drvCdT As DataRowView
            drvCdT = davCdxT.AddNew
            drvCdT.BeginEdit()

            drvCdT("aCan2") = davCdx.Item(intT).Item("aCan2")
            drvCdT("aNomL") = davCdx.Item(intT).Item("aNomL")
            drvCdT("aExt2") = davCdx.Item(intT).Item("aExt2")
            drvCdT("aStaEnv") = davCdx.Item(intT).Item("aStaEnv")
            drvCdT("aHor") = davCdx.Item(intT).Item("aHor")
            drvCdT("aPlu") = davCdx.Item(intT).Item("aPlu")
            drvCdT("aVod") = davCdx.Item(intT).Item("aVod")
            drvCdT("aMotCanc") = davCdx.Item(intT).Item("aMotCanc")
            drvCdT("aGteCanc") = davCdx.Item(intT).Item("aGteCanc")
            drvCdT("aHorCanc") = davCdx.Item(intT).Item("aHorCanc")
            drvCdT("aUni2") = davCdx.Item(intT).Item("aUni2")
            drvCdT("aNot") = davCdx.Item(intT).Item("aNot")
            drvCdT("aLoc") = davCdx.Item(intT).Item("aLoc")
            drvCdT("aPos") = davCdx.Item(intT).Item("aPos")
            drvCdT("aAbr") = davCdx.Item(intT).Item("aAbr")
            drvCdT("aMeo") = davCdx.Item(intT).Item("aMeo")
            drvCdT("aPtr") = davCdx.Item(intT).Item("aPtr")
            drvCdT("aCan") = davCdx.Item(intT).Item("aCan")
            drvCdT("aUni") = davCdx.Item(intT).Item("aUni")
            drvCdT("aExt") = davCdx.Item(intT).Item("aExt")
            drvCdT("aNomC") = davCdx.Item(intT).Item("aNomC")
            drvCdT("aDls") = davCdx.Item(intT).Item("aDls")
            drvCdT("aMod") = davCdx.Item(intT).Item("aMod")
            drvCdT("aImp") = davCdx.Item(intT).Item("aImp")
            drvCdT("aNomImp") = davCdx.Item(intT).Item("aNomImp")
            drvCdT("aStaMod") = davCdx.Item(intT).Item("aStaMod")
            drvCdT("aReo") = davCdx.Item(intT).Item("aReo")
            drvCdT("aTabPre") = davCdx.Item(intT).Item("aTabPre")
            drvCdT("aVec") = davCdx.Item(intT).Item("aVec")
            drvCdT("aVodImp") = davCdx.Item(intT).Item("aVodImp")
            drvCdT("aPro") = davCdx.Item(intT).Item("aPro")

            drvCdT("aSku") = davCdx.Item(intT).Item("aSku")
            drvCdT("aNumVen") = davCdx.Item(intT).Item("aNumVen")
            drvCdT("aBono") = davCdx.Item(intT).Item("aBono")
            drvCdT("aImp2") = davCdx.Item(intT).Item("aImp2")
            drvCdT("aCve") = davCdx.Item(intT).Item("aCve")
            drvCdT("aIva2") = davCdx.Item(intT).Item("aIva2")
            drvCdT("aTabIva") = davCdx.Item(intT).Item("aTabIva")
            drvCdT.EndEdit()
        Catch ex As Exception

        End Try
    End Sub
End Class
