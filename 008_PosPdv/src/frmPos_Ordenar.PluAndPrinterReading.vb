' Looks up catalog names, account fields, printer routing and price tables for the order form, and
' puts every result in form-level fields instead of returning it. Catalog readers scan davCat for
' the row whose aCve equals strPluX. Account readers open cnnBDCta, run the query held in strCta
' and copy columns by ordinal. Routing readers walk the order lines in davCdx against davRef to
' fill their aImp and aImp2 columns. Callers set strPluX, strCta, mPos, strDiaEp or strHorEp
' before the matching call and read the result fields afterward, and most readers swallow errors
' and fall back to defaults.
Imports System.Data.SqlClient
Partial Public Class frmPos_Ordenar
	Inherits System.Windows.Forms.Form

	'CONEXIONES PARA DATOS

	'DataViews de uso general

	'PARA EMPLEADO

	'PARA CATALOGO

	'PARA LA NOTA

	Private Sub Leer_Plu94190()
		' There is no Exit For, so a later row with the same aCve overwrites the names taken from
		' an earlier one: the last match wins.
		bolExistePlu = False
		strNomL94190 = "" : strNomC94190 = ""
		For intCat = 0 To davCat.Count - 1
			If davCat.Item(intCat).Item("aCve") = strPluX Then
				Try
					strNomL94190 = davCat.Item(intCat).Item("aNomL").TrimEnd
				Catch ex As Exception
					strNomL94190 = ""
				End Try
				Try
					strNomC94190 = davCat.Item(intCat).Item("aNomC").TrimEnd
				Catch ex As Exception
					strNomC94190 = ""
				End Try
			End If
		Next
	End Sub

	Private Sub Leer_NomPlu()
		' These defaults stand when no row matches, and bolExistePlu tells the caller whether they
		' were replaced; Exit For makes the first matching row win.
		strNomLX = "" : strNomCX = "" : strVecPlu = StrDup(200, "0") : bolExistePlu = False
		For intCat = 0 To davCat.Count - 1
			If strPluX = davCat.Item(intCat).Item("aCve") Then

				Try
					strNomLX = davCat.Item(intCat).Item("aNomL").TrimEnd
				Catch ex As Exception
					strNomLX = ""
				End Try

				Try
					strNomCX = davCat.Item(intCat).Item("aNomC").Trim
				Catch ex As Exception
					strNomCX = ""
				End Try

				Try
					strVecPlu = davCat.Item(intCat).Item("aVec").Trim
				Catch ex As Exception
					' This is the same default used when no catalog row matches.
					strVecPlu = StrDup(200, "0")
				End Try

				bolExistePlu = True : Exit For
			End If
		Next
	End Sub

	Private Sub Leer_Puntos()
		decPuntos = 0
		For intCat = 0 To davCat.Count - 1
			If davCat.Item(intCat).Item("aCve") = strPluX Then
				Try
					' The price is rounded to two decimals through text, for example 12.345 gives
					' "12.35"; decPuntos stays 0 when no row matches.
					decPre8 = Format(CDec(davCat.Item(intCat).Item("aPre8")), "##0.00").ToString
				Catch ex As Exception
					decPre8 = 0
				End Try
				decPuntos = decPre8
				Exit For
			End If
		Next
	End Sub



	''' <summary>
	''' mVecPlu is left unchanged when no row matches, whereas Leer_NomPlu resets its vector before
	''' searching.
	''' </summary>
	Private Sub Leer_mVecPlu()
		For intCat = 0 To davCat.Count - 1
			If strPluX = davCat.Item(intCat).Item("aCve") Then
				Try
					mVecPlu = davCat.Item(intCat).Item("aVec").Trim
				Catch ex As Exception
					mVecPlu = StrDup(200, "0")
				End Try
				Exit For
			End If
		Next
	End Sub

	''' <summary>
	''' strCta must hold the query before the call. Only the first row is read, and ordinals 0, 1,
	''' 2, 8, 16, 35 and 44 depend on the query's column order. Each column falls back on its own,
	''' so one bad field does not lose the others.
	''' </summary>
	Private Sub Leer_Cta()
		Try
			strCve = "" : mImpNot = 0 : bolExisteCta = False
			cnnBDCta.ConnectionString = modstrcnnBDPdv
			cnnBDCta.Open()
			cmdCta = New SqlCommand(strCta, cnnBDCta)
			dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
			darCta = cmdCta.ExecuteReader
			If darCta.HasRows Then
				If darCta.Read Then
					Try
						mPtr = darCta.GetInt32(0)
					Catch ex As Exception
						mPtr = -1
					End Try
					Try
						strHor = darCta.GetString(1)
					Catch ex As Exception
						strHor = ""
					End Try
					Try
						datFec = darCta.GetDateTime(2)
						strFechaG = Format(datFec, "yyyyMMdd HH:mm:ss").ToString
					Catch ex As Exception
						' A date that can't be read becomes the current time in the same "yyyyMMdd
						' HH:mm:ss" text form.
						strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
					End Try
					Try
						strAut = darCta.GetString(8)
					Catch ex As Exception
						strAut = "8"
					End Try
					Try
						strLoc = darCta.GetString(16)
					Catch ex As Exception
						strLoc = "1"
					End Try
					Try
						intDiaX = darCta.GetInt32(35)
					Catch ex As Exception
						intDiaX = 1
					End Try
					Try
						mWeb = darCta.GetInt32(44)
					Catch ex As Exception
						mWeb = 0
					End Try
					bolExisteCta = True
				End If
			End If
		Catch ex As Exception
		Finally
			' Cleanup runs whether or not the query succeeded. Because the outer Catch is empty,
			' the caller learns of a failure only through bolExisteCta staying False.
			If Not cmdCta Is Nothing Then cmdCta.Dispose()
			dapCta.Dispose()
			If Not darCta Is Nothing Then darCta.Close()
			cnnBDCta.Close()
			cnnBDCta.Dispose()
		End Try
	End Sub

	''' <summary>
	''' Follows the same query path as Leer_Cta but copies only ordinal 44.
	''' </summary>
	Private Sub Leer_mWeb()
		Try
			strCve = ""
			bolExisteCta = False
			cnnBDCta.ConnectionString = modstrcnnBDPdv
			cnnBDCta.Open()
			cmdCta = New SqlCommand(strCta, cnnBDCta)
			dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
			darCta = cmdCta.ExecuteReader
			If darCta.HasRows Then
				If darCta.Read Then
					Try
						mWeb = darCta.GetInt32(44)
					Catch ex As Exception
						mWeb = 0
					End Try
					bolExisteCta = True
				End If
			End If
		Catch ex As Exception
		Finally
			If Not cmdCta Is Nothing Then cmdCta.Dispose()
			dapCta.Dispose()
			If Not darCta Is Nothing Then darCta.Close()
			cnnBDCta.Close()
			cnnBDCta.Dispose()
		End Try
	End Sub


	Private Sub Leer_CertificadoApp()
		Try
			strNumCert = "" : strTarjPun = "" : bolExisteCta = False
			cnnBDCta.ConnectionString = modstrcnnBDPdv
			cnnBDCta.Open()
			' The query is built from mPtr, which Leer_Cta reads from column 0, so mPtr must be
			' set first. This also overwrites strCta, so a later Leer_Cta or Leer_mWeb runs this
			' query unless the caller sets strCta again.
			strCta = "SELECT * FROM PdvCta WHERE PdvCta_Con = " & PreparaStr(mPtr)
			cmdCta = New SqlCommand(strCta, cnnBDCta)
			dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
			darCta = cmdCta.ExecuteReader
			If darCta.HasRows Then
				If darCta.Read Then
					Try
						strNumCert = darCta.GetString(46).Trim
					Catch ex As Exception
						strNumCert = ""
					End Try
					Try
						strTarjPun = darCta.GetString(49).Trim
					Catch ex As Exception
						strTarjPun = ""
					End Try
					bolExisteCta = True
				End If
			End If
		Catch ex As Exception
		Finally
			If Not cmdCta Is Nothing Then cmdCta.Dispose()
			dapCta.Dispose()
			If Not darCta Is Nothing Then darCta.Close()
			cnnBDCta.Close()
			cnnBDCta.Dispose()
		End Try
	End Sub

	Private Sub Exhibir_Tablero()
		' The filter is cleared first, so if the new expression throws, the view shows all rows
		' rather than the previous board's rows.
		davTab.RowFilter = ""
		Try
			davTab.RowFilter = "aTab = " & PreparaStr(strCveTab)
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Only lines whose aMod is "0" are looked up in davRef. Other lines get whatever strImpX and
	''' strImp2 hold from the last line processed before them. For example, for rows A (aMod "0",
	''' routed to P1) and then B (aMod "1"), B is also given P1. Lines before any looked-up line get
	''' "".
	''' </summary>
	Private Sub Asignar_Imp2()
		strImpX = "" : strImp2 = ""
		For int2 = 0 To davCdx.Count - 1
			Try
				strPluT = davCdx.Item(int2).Item("aPlu")
			Catch ex As Exception
				strPluT = ""
			End Try
			Try
				strModT = davCdx.Item(int2).Item("aMod")
			Catch ex As Exception
				strModT = ""
			End Try
			If strModT = "0" Then
				For intJ = 0 To davRef.Count - 1
					If strPluT = davRef.Item(intJ).Item("aPlu") Then
						Try
							strImpX = davRef.Item(intJ).Item("aImp")
						Catch ex As Exception
							strImpX = ""
						End Try
						Try
							strImp2 = davRef.Item(intJ).Item("aImp2")
						Catch ex As Exception
							strImp2 = ""
						End Try
						' When position 47 of mVecPdv is "1", the printer taken from davRef may be
						' replaced by the hour schedule before it is written.
						If Mid(mVecPdv, 47, 1) = "1" Then
							ReAsignar_Impresoras()
						End If
						Try
							davCdx.Item(int2).Item("aImp") = strImpX
						Catch ex As Exception
						End Try
						Try
							davCdx.Item(int2).Item("aImp2") = strImp2
						Catch ex As Exception
						End Try
						' When position 35 of mVecPdv is "1", both codes are mapped from aCve to
						' aAlt in davImp and written again over the values just stored. Codes with
						' no davImp row stay as they are, and strImpT2 keeps the unmapped aImp2.
						If Mid(mVecPdv, 35, 1) = "1" Then
							For intImp = 0 To davImp.Count - 1
								If strImpX = davImp.Item(intImp).Item("aCve") Then
									strImpX = davImp.Item(intImp).Item("aAlt")
									Exit For
								End If
							Next
							strImpT2 = strImp2
							For intImp = 0 To davImp.Count - 1
								If strImp2 = davImp.Item(intImp).Item("aCve") Then
									strImp2 = davImp.Item(intImp).Item("aAlt")
									Exit For
								End If
							Next
							Try
								davCdx.Item(int2).Item("aImp") = strImpX
							Catch ex As Exception
							End Try
							Try
								davCdx.Item(int2).Item("aImp2") = strImp2
							Catch ex As Exception
							End Try
						End If
						' Only the first davRef row for the line's aPlu is used.
						Exit For
					End If
				Next
			Else
				Try
					davCdx.Item(int2).Item("aImp") = strImpX
				Catch ex As Exception
				End Try
				Try
					davCdx.Item(int2).Item("aImp2") = strImp2
				Catch ex As Exception
				End Try
			End If
		Next
	End Sub

	Private Sub ReAsignar_Impresoras()
		' DayOfWeek counts Sunday as 0, so intDia runs from -1 on Sunday to 5 on Saturday.
		intDia = CInt(Now.DayOfWeek) - 1
		' The zero-padded "HH:mm" form lets hours be compared as text, for example "09:30" >=
		' "09:00" is true.
		strHorNow = Format(Now, "HH:mm").ToString
		Dim strImpOrg As String = strImpX
		' There is no Exit For, so strImpX ends as the aImp2 of the last schedule row in loop
		' order whose aImp1 is the line's own printer and whose hour has been reached. When no
		' row matches, strImpX is left unchanged.
		For intJ = 0 To mdavImp.Count - 1
			For intI = 0 To mdavPrg.Count - 1
				' The printer must also appear in mdavImp. If it appears there more than once, the
				' inner loop repeats and gives the same result.
				If mdavImp(intJ)("aCve") = mdavPrg(intI)("aImp1") AndAlso strImpOrg = mdavPrg(intI)("aImp1") Then
					If strHorNow >= mdavPrg(intI)("aHor") Then
						strImpX = mdavPrg(intI)("aImp2")
					End If
				End If
			Next
		Next
	End Sub

	''' <summary>
	''' Unlike Asignar_Imp2, this writes only aImp, takes every line regardless of aMod, and leaves
	''' lines with no davRef match untouched.
	''' </summary>
	Private Sub Asignar_ImpTip()
		strImpTip = ""
		For int2 = 0 To davCdx.Count - 1
			Try
				strPluT = davCdx.Item(int2).Item("aPlu")
			Catch ex As Exception
				strPluT = ""
			End Try
			For intJ = 0 To davRef.Count - 1
				If strPluT = davRef.Item(intJ).Item("aPlu") Then
					Try
						strImpX = davRef.Item(intJ).Item("aImp")
					Catch ex As Exception
						strImpX = ""
					End Try
					Try
						strImp2 = davRef.Item(intJ).Item("aImp2")
					Catch ex As Exception
						strImp2 = ""
					End Try
					' This write has no Try, so a failure here reaches the caller.
					davCdx.Item(int2).Item("aImp") = strImpX
					Exit For
				End If
			Next
		Next
	End Sub

	''' <summary>
	''' A row must match both mPos and strPluX. An aSta of "1" blanks both printers but still sets
	''' bolExiste, so the caller can tell a row that routes nowhere from a missing row.
	''' </summary>
	Private Sub Leer_Enrutamiento()
		bolExiste = False : strImpX = "" : strImp2 = ""
		For intE = 0 To davRef.Count - 1
			If davRef.Item(intE).Item("aPos") = mPos Then
				If davRef.Item(intE).Item("aPlu") = strPluX Then
					Try
						strImpX = davRef.Item(intE).Item("aImp")
					Catch ex As Exception
						strImpX = ""
					End Try
					Try
						strImp2 = davRef.Item(intE).Item("aImp2")
					Catch ex As Exception
						strImp2 = ""
					End Try
					Try
						strStaX = davRef.Item(intE).Item("aSta")
					Catch ex As Exception
						strStaX = ""
					End Try
					If strStaX = "1" Then
						strImpX = "" : strImp2 = ""
					End If
					bolExiste = True : Exit For
				End If
			End If
		Next
	End Sub

	''' <summary>
	''' strDiaEp and strHorEp must be set first, and "1" is the table used when no row matches. The
	''' hour range is inclusive and compared as text: "13:15" falls in "12:00"–"16:00", but a range
	''' such as "22:00"–"02:00" matches nothing. The first matching row wins.
	''' </summary>
	Private Sub BuscarPrecio_Estrategia()
		strTabEp = "1"
		If Mid(mVecPdv, 134, 1) = "1" Then
			For intEp = 0 To davEpt.Count - 1
				strTipPep = davEpt.Item(intEp).Item("aTpo")
				strPosPep = davEpt.Item(intEp).Item("aPos")
				strDiaPep = davEpt.Item(intEp).Item("aDia")
				strHr1Pep = davEpt.Item(intEp).Item("aHr1")
				strHr2Pep = davEpt.Item(intEp).Item("aHr2")
				' There is no Try, so a non-numeric aTpo makes CDbl throw to the caller.
				If CDbl(strTipPep) = mTip Then
					If strPosPep = mPos Then
						If strDiaPep = strDiaEp Then
							If strHorEp >= strHr1Pep And strHorEp <= strHr2Pep Then
								strTabEp = davEpt.Item(intEp).Item("aTab") : Exit For
							End If
						End If
					End If
				End If
			Next
		Else
			For intEp = 0 To davPep.Count - 1
				strPosPep = davPep.Item(intEp).Item("aPos")
				strDiaPep = davPep.Item(intEp).Item("aDia")
				strHr1Pep = davPep.Item(intEp).Item("aHr1")
				strHr2Pep = davPep.Item(intEp).Item("aHr2")
				If strPosPep = mPos Then
					If strDiaPep = strDiaEp Then
						If strHorEp >= strHr1Pep And strHorEp <= strHr2Pep Then
							strTabEp = davPep.Item(intEp).Item("aTab") : Exit For
						End If
					End If
				End If
			Next
		End If
	End Sub

	Private Sub Exhibir_Nota()
		Try
			' Clearing empties the table the current view reads from, so if Fill fails the grid
			' shows an empty note. mdavCdx and davCdx then refer to the same view, so changes made
			' through either are seen by both.
			dasCdx.Clear()
			cnnBDCdx.ConnectionString = modstrcnnBDPdv
			cnnBDCdx.Open()
			dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
			dapCdx.Fill(dasCdx, "tabCdx")
			davCdx = New DataView
			davCdx = dasCdx.Tables("tabCdx").DefaultView
			grdCdx.DataSource = davCdx
			mdavCdx = davCdx
		Catch ex As Exception
		Finally
			dapCdx.Dispose()
			cnnBDCdx.Close()
			cnnBDCdx.Dispose()
		End Try
	End Sub
	Private Sub Exhibe_Emp()
		Try

			cnnBDEmp6.ConnectionString = modstrcnnBDPdv
			cnnBDEmp6.Open()
			' A new DataSet is built on each call, so davEmp6 holds only the employees whose aAut
			' is "6" from the latest load.
			strEmp6 = "SELECT * FROM vwEmp WHERE aAut = " & PreparaStr("6")
			dapEmp6.SelectCommand = New SqlCommand(strEmp6, cnnBDEmp6)
			dasEmp6 = New DataSet
			dapEmp6.Fill(dasEmp6, "tabEmp6")
			datEmp6 = dasEmp6.Tables("tabEmp6")
			If Not (dasEmp6 Is Nothing) Then
				davEmp6 = New DataView
				davEmp6 = dasEmp6.Tables("tabEmp6").DefaultView

			End If


		Catch ex As Exception

		Finally

			dapEmp6.Dispose()
			dasEmp6.Dispose()
			cnnBDEmp6.Close()
			cnnBDEmp6.Dispose()
		End Try
	End Sub

End Class
