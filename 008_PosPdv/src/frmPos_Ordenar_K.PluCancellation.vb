' Cancels the selected line of the order grid grdCdx, whose rows are indexed in step with the view
' davCdx. Cancel_Plu picks a path from three cells of that line: Vod, StaEnv and Modx. Lines with
' Vod "V" or StaEnv "s" need a cancellation reason, then go through Void_Plu together with the
' modifier rows that follow them. Other lines are marked "V" and deleted from the grid, and
' Reasignacion_Vista then rebuilds davCdx through the scratch view davCdxT. The methods share
' state through form fields such as intCR, intV and intT, so each helper uses the row index its
' caller last set.
Imports System.Data.OleDb
Partial Public Class frmPos_Ordenar_K
	Inherits System.Windows.Forms.Form


#Region "NotaVOID"

	''' <summary>
	''' Unreadable or missing cells fall back to defaults: Vod ".", StaEnv "" and Modx "0". A line
	''' that cannot be read is therefore handled as an unsent, non-modifier line.
	''' </summary>
	Private Sub Cancelar_Plu()
		Cursor.Current = Cursors.WaitCursor
		' Does nothing when no cell is selected or the selection is not on a data row (RowIndex
		' -1).
		If grdCdx.CurrentCell IsNot Nothing AndAlso grdCdx.CurrentCell.RowIndex <> -1 Then

			intCR = grdCdx.CurrentCell.RowIndex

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
			' bolRemove records whether any grid row was deleted, so the view is rebuilt only when
			' needed.
			bolRemove = False

			Select Case strVodX
				Case "V"
					bolCancPlu = False
					' The sixth character of mVecEmp must be "1" before a line with Vod "V" can be
					' cancelled. Otherwise the message is shown and nothing changes.
					If Mid(mVecEmp, 6, 1) <> "1" Then
						mMsg1 = "Este producto ya fue enviado"
						mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
						mintMsgAut = 0
						Exhibir_Mensaje()
						Exit Sub
					End If
					Cursor.Current = Cursors.WaitCursor
					Dim Frm As New frmPos_MotivosCanc
					' mMotCanc is reset to "." before the dialog opens, so a value left by an
					' earlier cancellation is not reused.
					mMotCanc = "."
					Frm.ShowDialog()
					Frm.Dispose()
					Cursor.Current = Cursors.Default

					' mBtnSalir = 1 means the reason dialog was left, and the cancellation stops
					' before any row is touched.
					If mBtnSalir = 1 Then
						Exit Sub
					End If

					If Val(mNot) > 1 Then
						btnImprimir.Enabled = False
					End If

					' intV is set to the selected row before Void_Plu runs, and the loop below
					' moves it to each following row whose Modx is "1". intV therefore holds the
					' row for each call. The loop stops at the first row that is not a modifier.
					intV = intCR
					Try
						grdCdx.Rows(intV).Cells("MotCanc").Value = mMotCanc
					Catch ex As Exception
					End Try

					bolNvoReg = True
					Void_Plu()
					For intV = intCR + 1 To davCdx.Count - 1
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
					' strVodX is saved around Calcular_TotalNota and restored afterwards, because
					' the value must survive that call.
					strVodXA = strVodX
					Calcular_TotalNota()
					strVodX = strVodXA
					GroupBox1.Visible = False
					Asignar_colorAmarillo()
					intNumAlerta(1) = 1

				Case Else
					Select Case strStaEnvX
						Case "s"

							' On a sent line (StaEnv "s"), a modifier row cannot be cancelled by
							' itself. Only its parent line can.
							If strModX = "1" Then
								mMsg1 = "El Plu es modificador"
								mMsg1Aut = "NO  AUTORIZADO"
								mintMsgAut = 0
								Exhibir_Mensaje()
								Exit Sub
							End If

							bolCancPlu = False
							Cursor.Current = Cursors.WaitCursor
							Dim Frm As New frmPos_MotivosCanc
							mMotCanc = "."
							Frm.ShowDialog()
							Frm.Dispose()
							Cursor.Current = Cursors.Default

							If mBtnSalir = 1 Then
								Exit Sub
							End If

							If Val(mNot) > 1 Then
								btnImprimir.Enabled = False
							End If

							bolNvoReg = True
							intV = intCR
							' This path stamps a cancellation time and calls Sumar_Inventario,
							' which the Vod "V" path above does not.
							Asignar_HoraDeCancelacion()

							Void_Plu()
							Sumar_Inventario()
							For intV = intCR + 1 To davCdx.Count - 1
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
							Select Case strModX
								' On an unsent main line, the line and its child lines are marked
								' "V" one by one, and inventory and the total are updated after
								' each. Deletion happens in the block further down.
								Case "0"
									bolCancPlu = True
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
											decExtX = davCdx.Item(intV)("aExt2")
										Catch ex As Exception
											decExtX = 0
										End Try

										Try
											mVecPlu = grdCdx.Rows(intV).Cells("Vec").Value
										Catch ex As Exception
											mVecPlu = StrDup(200, "0")
										End Try
										' The first row is always marked. A later non-modifier row
										' ends the group when bolVodCmb is set, or when its NomL
										' does not begin with three spaces. Example: rows
										' "Burger"(Modx 0), "   no onion"(Modx 1), "Soda"(Modx 0).
										' Cancelling row 0 marks rows 0 and 1, then stops at
										' "Soda".
										If intPriVez = 1 Then
											If strModX = "0" Then
												If bolVodCmb = True Then
													Exit For
												End If
												Try
													If Mid(strNomLX, 1, 3) <> "   " Then
														Exit For
													End If
												Catch ex As Exception

												End Try

											End If
										End If

										Try
											grdCdx.Rows(intV).Cells("Vod").Value = "V"
										Catch ex As Exception
										End Try
										Sumar_Inventario()
										Calcular_TotalNota()
										intPriVez = 1
									Next

								' An unsent modifier row is deleted straight away, with no reason
								' dialog and no change to inventory or the total.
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
			If bolCancPlu = True Then
				' The loop runs from the last row to the first, so each deletion does not shift
				' the indexes still to be visited. It deletes every unsent row marked "V",
				' including any left from earlier actions.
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
					If strStaEnvX = "" And strVodX = "V" Then
						grdCdx.Rows.Remove(grdCdx.Rows(intV))
						bolRemove = True
					End If
				Next
			End If
			' Reasignacion_Vista runs after both kinds of deletion: the single modifier row and
			' the marked group.
			If bolRemove = True Then
				Reasignacion_Vista()
			End If
		End If
		Cursor.Current = Cursors.Default
	End Sub


	''' <summary>
	''' Rebuilds davCdx from a copy of itself. Every row is copied into davCdxT,
	''' Inicializar_VistaNota is called, and each copied row is then added back to davCdx as a new
	''' row.
	''' </summary>
	Private Sub Reasignacion_Vista()
		Leer_vwNot()
		' Asignar_davCdxT reads the shared intT, so this loop variable must be the form field, not
		' a local.
		For intT = 0 To davCdx.Count - 1
			Asignar_davCdxT()
		Next
		Inicializar_VistaNota()
		' If a field fails, the exception is swallowed and the loop moves on to the next row.
		For intT = 0 To davCdxT.Count - 1
			Try
				Dim NewRow As DataRowView = davCdx.AddNew()
				NewRow.BeginEdit()
				NewRow.Item("aCan2") = davCdxT.Item(intT).Item("aCan2")
				NewRow.Item("aNomL") = davCdxT.Item(intT).Item("aNomL")
				NewRow.Item("aExt2") = davCdxT.Item(intT).Item("aExt2")
				NewRow.Item("aStaEnv") = davCdxT.Item(intT).Item("aStaEnv")
				NewRow.Item("aHor") = davCdxT.Item(intT).Item("aHor")
				NewRow.Item("aPlu") = davCdxT.Item(intT).Item("aPlu")
				NewRow.Item("aVod") = davCdxT.Item(intT).Item("aVod")
				NewRow.Item("aMotCanc") = davCdxT.Item(intT).Item("aMotCanc")
				NewRow.Item("aGteCanc") = davCdxT.Item(intT).Item("aGteCanc")
				NewRow.Item("aHorCanc") = davCdxT.Item(intT).Item("aHorCanc")
				NewRow.Item("aUni2") = davCdxT.Item(intT).Item("aUni2")
				NewRow.Item("aNot") = davCdxT.Item(intT).Item("aNot")
				NewRow.Item("aLoc") = davCdxT.Item(intT).Item("aLoc")
				NewRow.Item("aPos") = davCdxT.Item(intT).Item("aPos")
				NewRow.Item("aAbr") = davCdxT.Item(intT).Item("aAbr")
				NewRow.Item("aMeo") = davCdxT.Item(intT).Item("aMeo")
				NewRow.Item("aPtr") = davCdxT.Item(intT).Item("aPtr")
				NewRow.Item("aCan") = davCdxT.Item(intT).Item("aCan")
				NewRow.Item("aUni") = davCdxT.Item(intT).Item("aUni")
				NewRow.Item("aExt") = davCdxT.Item(intT).Item("aExt")
				NewRow.Item("aNomC") = davCdxT.Item(intT).Item("aNomC")
				NewRow.Item("aDls") = davCdxT.Item(intT).Item("aDls")
				NewRow.Item("aMod") = davCdxT.Item(intT).Item("aMod")
				NewRow.Item("aImp") = davCdxT.Item(intT).Item("aImp")
				NewRow.Item("aNomImp") = davCdxT.Item(intT).Item("aNomImp")
				NewRow.Item("aStaMod") = davCdxT.Item(intT).Item("aStaMod")
				NewRow.Item("aReo") = davCdxT.Item(intT).Item("aReo")
				NewRow.Item("aTabPre") = davCdxT.Item(intT).Item("aTabPre")

				' For Plu "88992" the aVec cell is replaced with 100 "0" characters instead of the
				' copied value.
				If davCdxT.Item(intT).Item("aPlu") = "88992" Then
					NewRow.Item("aVec") = StrDup(100, "0")
				Else
					NewRow.Item("aVec") = davCdxT.Item(intT).Item("aVec")
				End If

				NewRow.Item("aVodImp") = davCdxT.Item(intT).Item("aVodImp")
				NewRow.Item("aPro") = davCdxT.Item(intT).Item("aPro")
				NewRow.Item("aSku") = davCdxT.Item(intT).Item("aSku")
				NewRow.Item("aNumVen") = davCdxT.Item(intT).Item("aNumVen")
				NewRow.Item("aBono") = davCdxT.Item(intT).Item("aBono")
				NewRow.Item("aImp2") = davCdxT.Item(intT).Item("aImp2")
				NewRow.Item("aCve") = davCdxT.Item(intT).Item("aCve")
				NewRow.Item("aIva2") = davCdxT.Item(intT).Item("aIva2")
				NewRow.Item("aTabIva") = davCdxT.Item(intT).Item("aTabIva")
				NewRow.Item("aImg") = davCdxT.Item(intT).Item("aImg")
				NewRow.Item("aTxt") = davCdxT.Item(intT).Item("aTxt")
				NewRow.Item("aNegBla") = davCdxT.Item(intT).Item("aNegBla")
				NewRow.Item("aNorNeg") = davCdxT.Item(intT).Item("aNorNeg")
				NewRow.Item("aTamLet") = davCdxT.Item(intT).Item("aTamLet")
				NewRow.EndEdit()
			Catch ex As Exception

			End Try
		Next
	End Sub

	''' <summary>
	''' Adds a copy of davCdx row intT to davCdxT, covering the same column set that
	''' Reasignacion_Vista copies back. intT must already be set by the caller, and any failure is
	''' ignored.
	''' </summary>
	Private Sub Asignar_davCdxT()
		Try
			Dim NewRow As DataRowView = davCdxT.AddNew()
			NewRow.BeginEdit()
			NewRow.Item("aCan2") = davCdx.Item(intT).Item("aCan2")
			NewRow.Item("aNomL") = davCdx.Item(intT).Item("aNomL")
			NewRow.Item("aExt2") = davCdx.Item(intT).Item("aExt2")
			NewRow.Item("aStaEnv") = davCdx.Item(intT).Item("aStaEnv")
			NewRow.Item("aHor") = davCdx.Item(intT).Item("aHor")
			NewRow.Item("aPlu") = davCdx.Item(intT).Item("aPlu")
			NewRow.Item("aVod") = davCdx.Item(intT).Item("aVod")
			NewRow.Item("aMotCanc") = davCdx.Item(intT).Item("aMotCanc")
			NewRow.Item("aGteCanc") = davCdx.Item(intT).Item("aGteCanc")
			NewRow.Item("aHorCanc") = davCdx.Item(intT).Item("aHorCanc")
			NewRow.Item("aUni2") = davCdx.Item(intT).Item("aUni2")
			NewRow.Item("aNot") = davCdx.Item(intT).Item("aNot")
			NewRow.Item("aLoc") = davCdx.Item(intT).Item("aLoc")
			NewRow.Item("aPos") = davCdx.Item(intT).Item("aPos")
			NewRow.Item("aAbr") = davCdx.Item(intT).Item("aAbr")
			NewRow.Item("aMeo") = davCdx.Item(intT).Item("aMeo")
			NewRow.Item("aPtr") = davCdx.Item(intT).Item("aPtr")
			NewRow.Item("aCan") = davCdx.Item(intT).Item("aCan")
			NewRow.Item("aUni") = davCdx.Item(intT).Item("aUni")
			NewRow.Item("aExt") = davCdx.Item(intT).Item("aExt")
			NewRow.Item("aNomC") = davCdx.Item(intT).Item("aNomC")
			NewRow.Item("aDls") = davCdx.Item(intT).Item("aDls")
			NewRow.Item("aMod") = davCdx.Item(intT).Item("aMod")
			NewRow.Item("aImp") = davCdx.Item(intT).Item("aImp")
			NewRow.Item("aNomImp") = davCdx.Item(intT).Item("aNomImp")
			NewRow.Item("aStaMod") = davCdx.Item(intT).Item("aStaMod")
			NewRow.Item("aReo") = davCdx.Item(intT).Item("aReo")
			NewRow.Item("aTabPre") = davCdx.Item(intT).Item("aTabPre")
			NewRow.Item("aVec") = davCdx.Item(intT).Item("aVec")
			NewRow.Item("aVodImp") = davCdx.Item(intT).Item("aVodImp")
			NewRow.Item("aPro") = davCdx.Item(intT).Item("aPro")
			NewRow.Item("aSku") = davCdx.Item(intT).Item("aSku")
			NewRow.Item("aNumVen") = davCdx.Item(intT).Item("aNumVen")
			NewRow.Item("aBono") = davCdx.Item(intT).Item("aBono")
			NewRow.Item("aImp2") = davCdx.Item(intT).Item("aImp2")
			NewRow.Item("aCve") = davCdx.Item(intT).Item("aCve")
			NewRow.Item("aIva2") = davCdx.Item(intT).Item("aIva2")
			NewRow.Item("aTabIva") = davCdx.Item(intT).Item("aTabIva")
			NewRow.Item("aImg") = davCdx.Item(intT).Item("aImg")
			NewRow.Item("aTxt") = davCdx.Item(intT).Item("aTxt")
			NewRow.Item("aNegBla") = davCdx.Item(intT).Item("aNegBla")
			NewRow.Item("aNorNeg") = davCdx.Item(intT).Item("aNorNeg")
			NewRow.Item("aTamLet") = davCdx.Item(intT).Item("aTamLet")
			NewRow.EndEdit()

		Catch ex As Exception

		End Try

	End Sub

#End Region

End Class
