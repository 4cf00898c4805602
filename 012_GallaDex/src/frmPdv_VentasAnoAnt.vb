' Lets the user view and edit the single parameter row of table PdvPrm keyed 0001, which holds
' seven decimal figures and one integer MaxPer value. On load, Leer_Parametros copies that row
' into shared module variables and into private snapshot fields, and Exhibe_parametros formats
' those values into the text boxes. Key handlers limit what each box accepts and, on Enter or
' Down, reformat the entry and move focus to the next box. Saving parses every box back into the
' module variables and runs one UPDATE through Actualiza_datos. Only when that update succeeds and
' some value differs from its snapshot does it write an audit entry listing the new values, after
' which the form closes.
Imports System.Data.OleDb
Imports System.Data.sqlClient
Imports System.Math
Imports System.Array

Public Class frmPdv_VentasAnoAnt
	Inherits System.Windows.Forms.Form

	Dim cnnBDPdv As New SqlConnection
	Dim cnnBDCer As New SqlConnection
	Dim cnnBDVip As New SqlConnection
	Dim cnnBDRfc As New SqlConnection
	Dim cnnBDOpe As New SqlConnection
	Dim cnnBDNom As New SqlConnection
	Dim cnnBDCxc As New SqlConnection
	Dim cnnBDAnv As New SqlConnection
	Dim cnnBDAvt As New SqlConnection
	Dim dapPdv As New SqlDataAdapter
	Dim cmdPdv As New SqlCommand
	Dim darPdv As SqlDataReader
	Dim dasPdv As New DataSet
	Dim davPdv As New DataView
	Dim datPdv As New DataTable
	Dim strPdv As String
	Dim strPrm As String
	Dim dapPrm As New SqlDataAdapter
	Dim cmdDatos As New SqlCommand
	Dim darDatos As SqlDataReader
	Dim strDatos As String
	''' <summary>
	''' Set when any parsed value differs from its load-time snapshot. Verificar_CambiosSeg and
	''' Asignar_VecSeg each reset it and recompute it from scratch.
	''' </summary>
	Dim bolCamSeg As Boolean
	''' <summary>
	''' Outcome of the last Actualiza_datos call. Grabar_Parametros and the save button read it to
	''' skip the audit and keep the form open after a failed update.
	''' </summary>
	Dim bolError As Boolean
	''' <summary>
	''' Built by Asignar_VecSeg as a run of changed field labels with their new values, then
	''' appended to the audit activity text.
	''' </summary>
	Dim strMsg As String
	''' <summary>
	''' Snapshots of the values as read in Leer_Parametros. Saving compares the parsed values
	''' against these to decide what to log, and any snapshot not assigned by the read stays at 0.
	''' </summary>
	Dim decUltDiaSeg As Decimal
	Dim decUltSemSeg As Decimal
	Dim decUltMesSeg As Decimal
	Dim decUltAnoSeg As Decimal
	Dim decUltAno2Seg As Decimal
	Dim decUltAno3Seg As Decimal
	Dim decUltAno4Seg As Decimal
	''' <summary>
	''' Scratch values used only by the KeyDown handlers to reformat a box. The save path re-parses
	''' the text boxes and never reads these fields.
	''' </summary>
	Dim decUltDia As Decimal
	Dim decUltSem As Decimal
	Dim decUltMes As Decimal
	Dim decUltAno As Decimal
	Dim decUltAno2 As Decimal
	Dim decUltAno3 As Decimal
	Dim decUltAno4 As Decimal
	Dim strLicCer As String
	Dim strLicRec As String
	Dim strLicOpe As String
	Dim strLicRfc As String
	Dim strLicNom As String
	Dim strLicCxc As String
	Dim strLicAnv As String
	Dim strLicAvt As String
	Dim strLicBd As String

	Dim strLicCerSeg As String
	Dim strLicRecSeg As String
	Dim strLicOpeSeg As String
	Dim strLicRfcSeg As String
	Dim strLicNomSeg As String
	Dim strLicCxcSeg As String
	Dim strLicAnvSeg As String
	Dim intMax As Integer
	Dim intI As Integer
	''' <summary>
	''' Scratch value for reformatting the MaxPer box, in the same way as the decimal scratch fields
	''' above.
	''' </summary>
	Dim intMaxPer As Integer
	''' <summary>
	''' Load-time snapshot of MaxPer, compared on save like the decimal snapshots.
	''' </summary>
	Dim intMaxPerSeg As Integer

	''' <summary>
	''' Order matters here: the parameters must be read before Exhibe_parametros formats them, and
	''' the same read sets the snapshots used later to detect changes.
	''' </summary>
	Private Sub frmPdv_VentasAnoAnt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Leer_Parametros()
		Exhibe_parametros()
		txtUltDia.Focus()
		' Only when mRes is 1 are the controls scaled to mWidht by mHeight, and the form is then
		' recentred for its new size.
		If mRes = 1 Then
			Dim clase_con_dlls As New claseResizeForm
			clase_con_dlls.ResizeForm(Me, mWidht, mHeight)  'primera invocacion
			CenterToScreen()    'segunda invocacion
		End If

		Dim clase_con_dlls_log As New ClaseLogoSierra
		clase_con_dlls_log.clase_ExhibeLogo()
		' A logo image or icon that fails to load is ignored, so the form still opens with its
		' designer defaults.
		Try
			PicLogo.Image = clase_con_dlls_log.clase_picLogo1c
		Catch ex As Exception

		End Try
		Try
			Me.Icon = clase_con_dlls_log.clase_icon
		Catch ex As Exception

		End Try
	End Sub
	''' <summary>
	''' Each box is parsed in its own Try, so one unparsable entry becomes 0 without affecting the
	''' others. For example, a box left empty is saved as 0.
	''' </summary>
	Private Sub Grabar_Parametros()

		Try
			mdecVtaUltDia = CDec(txtUltDia.Text.Trim)
		Catch ex As Exception
			mdecVtaUltDia = CDec(0.0)
		End Try

		Try
			mdecVtaUltSem = CDec(txtUltSem.Text.Trim)
		Catch ex As Exception
			mdecVtaUltSem = CDec(0.0)
		End Try

		Try
			mdecVtaUltMes = CDec(txtUltMes.Text.Trim)
		Catch ex As Exception
			mdecVtaUltMes = CDec(0.0)
		End Try

		Try
			mdecVtaUltAno = CDec(txtUltAno.Text.Trim)
		Catch ex As Exception
			mdecVtaUltAno = CDec(0.0)
		End Try

		Try
			mintMaxPer = CInt(txtMaxPer.Text.Trim)
		Catch ex As Exception
			mintMaxPer = 0
		End Try

		Try
			mdecVtaUltAno2 = CDec(txtUltAno2.Text.Trim)
		Catch ex As Exception
			mdecVtaUltAno2 = CDec(0.0)
		End Try

		Try
			mdecVtaUltAno3 = CDec(txtUltAno3.Text.Trim)
		Catch ex As Exception
			mdecVtaUltAno3 = CDec(0.0)
		End Try

		Try
			mdecVtaUltAno4 = CDec(txtUltAno4.Text.Trim)
		Catch ex As Exception
			mdecVtaUltAno4 = CDec(0.0)
		End Try


		Try
			' Each value is turned into invariant-culture text and quoted by PreparaStr, so the server
			' converts the quoted text to the column type. The key 0001 must match the one used in
			' Leer_Parametros.
			strPrm = "UPDATE PdvPrm SET " & _
				"PdvPrm_VtaUltDia = " & PreparaStr(mdecVtaUltDia.ToString(System.Globalization.CultureInfo.InvariantCulture)) & " " & _
				",PdvPrm_VtaUltSem = " & PreparaStr(mdecVtaUltSem.ToString(System.Globalization.CultureInfo.InvariantCulture)) & " " & _
				",PdvPrm_VtaUltMes = " & PreparaStr(mdecVtaUltMes.ToString(System.Globalization.CultureInfo.InvariantCulture)) & " " & _
				",PdvPrm_VtaUltAno = " & PreparaStr(mdecVtaUltAno.ToString(System.Globalization.CultureInfo.InvariantCulture)) & " " & _
				",PdvPrm_MaxPer = " & PreparaStr(mintMaxPer.ToString(System.Globalization.CultureInfo.InvariantCulture)) & " " & _
				",PdvPrm_VtaUltAno2 = " & PreparaStr(mdecVtaUltAno2.ToString(System.Globalization.CultureInfo.InvariantCulture)) & " " & _
				",PdvPrm_VtaUltAno3 = " & PreparaStr(mdecVtaUltAno3.ToString(System.Globalization.CultureInfo.InvariantCulture)) & " " & _
				",PdvPrm_VtaUltAno4 = " & PreparaStr(mdecVtaUltAno4.ToString(System.Globalization.CultureInfo.InvariantCulture)) & _
				" WHERE PdvPrm_Cve = " & PreparaStr("0001")

			dapPrm.UpdateCommand = New sqlCommand(strPrm, cnnBDPdv)

			' Actualiza_datos executes whatever text is in strDatos, so the UPDATE statement is
			' handed over through this field.
			strDatos = strPrm
			Actualiza_datos()

			' The audit step runs only if the update succeeded. Actualiza_datos reports its errors,
			' sets bolError and does not rethrow them.
			If bolError = True Then Return
			Verificar_CambiosSeg()
			' Asignar_VecSeg repeats the comparison to build strMsg. The audit type M and the
			' activity text must both be set before Registra_seguridad reads them.
			If bolCamSeg = True Then
				Call Asignar_VecSeg()	' asigna valores del arreglo para la bitacora
				strTipo = "M"
				strActividad = "Modificación Parámetros:  " + strMsg
				Call Registra_seguridad()
			End If
			Beep()
		Catch ex As Exception
			' Errors raised after the update, such as from the audit step, are only shown here,
			' and bolError keeps the value Actualiza_datos gave it.
			MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			dapPdv.Dispose()
		End Try
	End Sub
	''' <summary>
	''' Shows each decimal with thousands grouping and two decimals, so 1234.5 appears as 1,234.50
	''' under a culture with comma grouping and a point decimal. MaxPer is shown without decimals,
	''' so 7 appears as 7 and 0 as 0.
	''' </summary>
	Private Sub Exhibe_parametros()
		txtUltDia.Text = Format(mdecVtaUltDia, "#,##0.00").ToString
		txtUltSem.Text = Format(mdecVtaUltSem, "#,##0.00").ToString
		txtUltMes.Text = Format(mdecVtaUltMes, "#,##0.00").ToString
		txtUltAno.Text = Format(mdecVtaUltAno, "#,##0.00").ToString
		txtUltAno2.Text = Format(mdecVtaUltAno2, "#,##0.00").ToString
		txtUltAno3.Text = Format(mdecVtaUltAno3, "#,##0.00").ToString
		txtUltAno4.Text = Format(mdecVtaUltAno4, "#,##0.00").ToString
		txtMaxPer.Text = Format(mintMaxPer, "##0").ToString
	End Sub 'Exhibe registro
	''' <summary>
	''' Opens the connection, executes strDatos as a non-query and always closes the connection in
	''' Finally. bolError is cleared first so that it reflects only this call.
	''' </summary>
	Private Sub Actualiza_datos()
		Try
			bolError = False
			cnnBDPdv.ConnectionString = modstrcnnBDPdv
			cnnBDPdv.Open()
			cmdDatos = New sqlClient.SqlCommand(strDatos, cnnBDPdv)
			cmdDatos.ExecuteNonQuery()
		Catch ex As Exception
			bolError = True
			' Err is filled from the caught exception, so its number and description describe the
			' failed open or execute.
			MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			' cmdDatos is created at declaration, so it is never Nothing when Finally disposes it,
			' even if the open failed before a new command was built.
			cmdDatos.Dispose()
			cnnBDPdv.Close()
		End Try
	End Sub
	''' <summary>
	''' Only sets bolCamSeg when any of the eight parsed values differs from its load-time snapshot.
	''' It builds no message.
	''' </summary>
	Private Sub Verificar_CambiosSeg()
		bolCamSeg = False

		If decUltDiaSeg <> mdecVtaUltDia Then bolCamSeg = True
		If decUltSemSeg <> mdecVtaUltSem Then bolCamSeg = True
		If decUltMesSeg <> mdecVtaUltMes Then bolCamSeg = True
		If decUltAnoSeg <> mdecVtaUltAno Then bolCamSeg = True
		If decUltAno2Seg <> mdecVtaUltAno2 Then bolCamSeg = True
		If decUltAno3Seg <> mdecVtaUltAno3 Then bolCamSeg = True
		If decUltAno4Seg <> mdecVtaUltAno4 Then bolCamSeg = True

		If intMaxPerSeg <> mintMaxPer Then bolCamSeg = True

	End Sub
	''' <summary>
	''' Appends a label and the new value for each changed field, with labels in a fixed order. If
	''' only the first figure and MaxPer differ, the text is " VtaUltDia:" followed by the new
	''' value, then " MaxPer:5" for a MaxPer of 5. CStr formats the decimals with the current
	''' culture.
	''' </summary>
	Private Sub Asignar_VecSeg()

		bolCamSeg = False
		strMsg = ""

		If decUltDiaSeg <> mdecVtaUltDia Then strMsg = strMsg & " VtaUltDia:" & CStr(mdecVtaUltDia) : bolCamSeg = True
		If decUltSemSeg <> mdecVtaUltSem Then strMsg = strMsg & " VtaUltSem:" & CStr(mdecVtaUltSem) : bolCamSeg = True
		If decUltMesSeg <> mdecVtaUltMes Then strMsg = strMsg & " VtaUltMes:" & CStr(mdecVtaUltMes) : bolCamSeg = True
		If decUltAnoSeg <> mdecVtaUltAno Then strMsg = strMsg & " VtaUltAño:" & CStr(mdecVtaUltAno) : bolCamSeg = True
		If decUltAno2Seg <> mdecVtaUltAno2 Then strMsg = strMsg & " VtaUltAño2:" & CStr(mdecVtaUltAno2) : bolCamSeg = True
		If decUltAno3Seg <> mdecVtaUltAno3 Then strMsg = strMsg & " VtaUltAño3:" & CStr(mdecVtaUltAno3) : bolCamSeg = True
		If decUltAno4Seg <> mdecVtaUltAno4 Then strMsg = strMsg & " VtaUltAño4:" & CStr(mdecVtaUltAno4) : bolCamSeg = True

		If intMaxPerSeg <> mintMaxPer Then strMsg = strMsg & " MaxPer:" & mintMaxPer.ToString : bolCamSeg = True

	End Sub
	''' <summary>
	''' Reads the single row keyed 0001 and takes its fields by column position 77 to 84, so these
	''' positions depend on the column order that SELECT * returns for PdvPrm. If no row exists, the
	''' module values keep whatever they already held and the snapshots stay at 0.
	''' </summary>
	Private Sub Leer_Parametros()

		Try
			cnnBDPdv.ConnectionString = modstrcnnBDPdv
			cnnBDPdv.Open()
			strPdv = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
			cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
			dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
			darPdv = cmdPdv.ExecuteReader
			If darPdv.HasRows = True Then
				If darPdv.Read() = True Then
					' A NULL or differently typed column makes the Get call throw, and assigning
					' Nothing then gives the variable its type's default. The snapshot copies that
					' same value, so the default on its own is not logged as a change.
					Try
						mdecVtaUltDia = darPdv.GetDecimal(77)
					Catch ex As Exception
						mdecVtaUltDia = Nothing
					End Try
					decUltDiaSeg = mdecVtaUltDia

					Try
						mdecVtaUltSem = darPdv.GetDecimal(78)
					Catch ex As Exception
						mdecVtaUltSem = Nothing
					End Try
					decUltSemSeg = mdecVtaUltSem

					Try
						mdecVtaUltMes = darPdv.GetDecimal(79)
					Catch ex As Exception
						mdecVtaUltMes = Nothing
					End Try
					decUltMesSeg = mdecVtaUltMes

					Try
						mdecVtaUltAno = darPdv.GetDecimal(80)
					Catch ex As Exception
						mdecVtaUltAno = Nothing
					End Try
					decUltAnoSeg = mdecVtaUltAno

					' MaxPer is read with GetInt32, so its column must be an int. Any other type
					' falls back to the default, as with the decimals.
					Try
						mintMaxPer = darPdv.GetInt32(81)
					Catch ex As Exception
						mintMaxPer = Nothing
					End Try
					intMaxPerSeg = mintMaxPer

					Try
						mdecVtaUltAno2 = darPdv.GetDecimal(82)
					Catch ex As Exception
						mdecVtaUltAno2 = Nothing
					End Try
					decUltAno2Seg = mdecVtaUltAno2

					Try
						mdecVtaUltAno3 = darPdv.GetDecimal(83)
					Catch ex As Exception
						mdecVtaUltAno3 = Nothing
					End Try
					decUltAno3Seg = mdecVtaUltAno3

					Try
						mdecVtaUltAno4 = darPdv.GetDecimal(84)
					Catch ex As Exception
						mdecVtaUltAno4 = Nothing
					End Try
					decUltAno4Seg = mdecVtaUltAno4

				End If
			End If
		Catch ex As Exception
			' A failed open or query only shows a message. The form still opens and displays the
			' current module values.
			MessageBox.Show(ex.Message.ToString)
		Finally
			cmdPdv.Dispose()
			dapPdv.Dispose()
			' The reader is checked first because it is still Nothing when the failure came before
			' ExecuteReader.
			If darPdv IsNot Nothing Then darPdv.Close()
			cnnBDPdv.Close()
			cnnBDPdv.Dispose()
		End Try
	End Sub
	''' <summary>
	''' Copies the signed-in user and the strTipo and strActividad set by the caller into claRegSeg,
	''' then has it record the entry. Callers must assign both strings before calling.
	''' </summary>
	Sub Registra_seguridad()
		claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
		claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
		claRegSeg.Tipo = strTipo
		claRegSeg.Actividad = strActividad.Trim
		claRegSeg.Registra_Seguridad()
	End Sub
	''' <summary>
	''' Turns a value into a SQL literal. Blank or whitespace-only text becomes an unquoted NULL;
	''' otherwise single quotes are doubled and the trimmed result is wrapped in quotes, so 12.5
	''' gives '12.5' and a'b gives 'a''b'.
	''' </summary>
	Private Function PreparaStr(ByVal strValor As String) As String
		If strValor.Trim = "" Then Return "NULL"
		strValor = Replace(strValor, "'", "''")
		Return "'" & strValor.Trim & "'"
	End Function
	''' <summary>
	''' Accepts only digits and control characters, and swallows Enter, Tab and Escape so they
	''' insert nothing. Each txtLic handler below applies the same rule.
	''' </summary>
	Private Sub txtLicRfc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
			e.Handled = True
		End If
	End Sub
	Private Sub txtLicOpe_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
			e.Handled = True
		End If
	End Sub
	Private Sub txtLicNom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
			e.Handled = True
		End If
	End Sub
	Private Sub txtLicCxc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
			e.Handled = True
		End If
	End Sub
	Private Sub txtLicAnv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
			e.Handled = True
		End If
	End Sub
	Private Sub txtLicAvt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
			e.Handled = True
		End If
	End Sub
	''' <summary>
	''' Enter or Down parses the box, rewrites it as 0.00-style text and moves focus on. The chain
	''' runs txtUltDia, txtUltSem, txtUltMes, txtUltAno, txtUltAno2, txtUltAno3, txtUltAno4, then
	''' txtMaxPer, and text that CDec rejects becomes 0.00.
	''' </summary>
	Private Sub txtUltDia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUltDia.KeyDown
		If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then
			Try
				decUltDia = CDec(txtUltDia.Text)
			Catch ex As Exception
				decUltDia = 0.0
			End Try
			txtUltDia.Text = Format(decUltDia, "#,##0.00")
			txtUltSem.Focus()
		End If
	End Sub
	''' <summary>
	''' Allows digits, control keys, the period and the minus sign. Their position and count are not
	''' checked here, so the KeyDown and save parsing turn any text CDec rejects into 0.
	''' </summary>
	Private Sub txtUltDia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUltDia.KeyPress
		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45)) Then
			e.Handled = True
		End If
	End Sub
	Private Sub txtUltSem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUltSem.KeyDown
		If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then
			Try
				decUltSem = CDec(txtUltSem.Text)
			Catch ex As Exception
				decUltSem = 0.0
			End Try
			txtUltSem.Text = Format(decUltSem, "#,##0.00")
			txtUltMes.Focus()
		End If
	End Sub
	Private Sub txtUltSem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUltSem.KeyPress
		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45)) Then
			e.Handled = True
		End If
	End Sub
	Private Sub txtUltMes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUltMes.KeyDown
		If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then
			Try
				decUltMes = CDec(txtUltMes.Text)
			Catch ex As Exception
				decUltMes = 0.0
			End Try
			txtUltMes.Text = Format(decUltMes, "#,##0.00")
			txtUltAno.Focus()
		End If
	End Sub
	Private Sub txtUltMes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUltMes.KeyPress
		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45)) Then
			e.Handled = True
		End If
	End Sub
	Private Sub txtUltAno_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUltAno.KeyDown
		If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then
			Try
				decUltAno = CDec(txtUltAno.Text)
			Catch ex As Exception
				decUltAno = 0.0
			End Try
			txtUltAno.Text = Format(decUltAno, "#,##0.00")
			txtUltAno2.Focus()
		End If
	End Sub
	Private Sub txtUltAno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUltAno.KeyPress
		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45)) Then
			e.Handled = True
		End If
	End Sub
	''' <summary>
	''' Same parse, format and advance steps as the other decimal boxes, moving focus on to
	''' txtUltAno3.
	''' </summary>
	Private Sub txtUltAno2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUltAno2.KeyDown
		If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then
			Try
				decUltAno2 = CDec(txtUltAno2.Text)
			Catch ex As Exception
				decUltAno2 = 0.0
			End Try
			txtUltAno2.Text = Format(decUltAno2, "#,##0.00")
			txtUltAno3.Focus()
		End If
	End Sub
	Private Sub txtUltAno2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUltAno2.KeyPress
		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45)) Then
			e.Handled = True
		End If
	End Sub
	Private Sub txtUltAno3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUltAno3.KeyDown
		If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then
			Try
				decUltAno3 = CDec(txtUltAno3.Text)
			Catch ex As Exception
				decUltAno3 = 0.0
			End Try
			txtUltAno3.Text = Format(decUltAno3, "#,##0.00")
			txtUltAno4.Focus()
		End If
	End Sub
	Private Sub txtUltAno3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUltAno3.KeyPress
		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45)) Then
			e.Handled = True
		End If
	End Sub
	Private Sub txtUltAno4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUltAno4.KeyDown
		If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then
			Try
				decUltAno4 = CDec(txtUltAno4.Text)
			Catch ex As Exception
				decUltAno4 = 0.0
			End Try
			txtUltAno4.Text = Format(decUltAno4, "#,##0.00")
			txtMaxPer.Focus()
		End If
	End Sub
	Private Sub txtUltAno4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUltAno4.KeyPress
		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45)) Then
			e.Handled = True
		End If
	End Sub
	''' <summary>
	''' The last box in the chain keeps focus on itself instead of moving on to another box.
	''' </summary>
	Private Sub txtMaxPer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaxPer.KeyDown
		If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then
			Try
				intMaxPer = CInt(txtMaxPer.Text)
			Catch ex As Exception
				intMaxPer = 0
			End Try
			txtMaxPer.Text = Format(intMaxPer, "##0")
			txtMaxPer.Focus()
		End If
	End Sub
	''' <summary>
	''' Unlike the decimal boxes, this one accepts no period or minus sign, so MaxPer can only be
	''' typed as a non-negative whole number.
	''' </summary>
	Private Sub txtMaxPer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxPer.KeyPress
		If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27)) Then
			e.Handled = True
		ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
			e.Handled = True
		End If
	End Sub
	''' <summary>
	''' Saving and closing are tied together: the form closes only after Grabar_Parametros has run
	''' without an update error.
	''' </summary>
	Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
		Grabar_Parametros()
		' The form stays open if the update failed. Any error has already been shown in a message
		' box.
		If bolError = True Then Exit Sub
		Me.Close()
	End Sub
End Class
