' Runs keyboard-driven data entry for a product (SKU) record form. A key in txtCve, or one picked
' from grdSku, goes through Proceso_Cve, which looks it up, locks the key box and unlocks the
' detail fields. Each detail textbox filters keystrokes, turns its text into a number on Enter,
' Down or focus loss, and passes focus along a fixed chain. Exhibe_Sku and Exhibe_Ins fill the
' form-level views davSku and davIns; Buscar_Sku and the automatic batch path read them. Methods
' share results through form fields such as strCveSku, strSkuX, bolExisteSku, bolExisteTab and
' intSum rather than through parameters or return values.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class frmPdv_AltaSku
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Returns an empty string when the connection is already open or when it opens without error,
	''' and otherwise returns the exception text, so callers test for "" to mean reachable. A new
	''' connection is closed and disposed in Finally whether or not Open succeeded, so the call only
	''' probes the server and leaves no open connection.
	''' </summary>
	Function PruebaConexion_BDPdvC(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
		
        modstrBDPdvC = "BDPdv"
        ' POOLING=FALSE makes Open contact the server each time instead of handing back a pooled
        ' connection, so the probe reflects the server named in txtSvrPdvC at that moment.
        modstrcnnBDPdvC = "Data Source=" & txtSvrPdvC.Text & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdvC & ";POOLING=FALSE"
		
		With cnnBDPdvC
			If .State <> ConnectionState.Open Then
				Try
					.ConnectionString = modstrcnnBDPdvC
					.Open()
					PruebaConexion_BDPdvC = ""
				Catch ex As Exception
					Beep()
					PruebaConexion_BDPdvC = ex.Message
				Finally
					cnnBDPdvC.Close()
					cnnBDPdvC.Dispose()
				End Try
			Else
				PruebaConexion_BDPdvC = ""
			End If
		End With
		
	End Function
	
    ''' <summary>
    ''' Scans davIns row by row and compares each trimmed aUpc with strCveSku, stopping at the first
    ''' match. An empty view leaves bolExisteSku False. A row whose aUpc cannot be read is compared
    ''' as "".
    ''' </summary>
    Private Sub Buscar_Sku()

        bolExisteSku = False
        For intK = 0 To davIns.Count - 1
            Try
                strClave = davIns.Item(intK). _
                    Item("aUpc").Trim
            Catch ex As Exception
                strClave = ""
            End Try
            If strCveSku = strClave Then
                bolExisteSku = True
                Exit For
            End If
        Next
    End Sub
	''' <summary>
	''' mVecLic is read as fixed 6-character slots, and slot n starts at 6*(n-1)+1. For example,
	''' intI = 3 starts at 13 and takes characters 13 to 18 into strLicRfc. Only slots 3 to 7 are
	''' stored; the other cases do nothing. A slot past the end of the string comes back shorter or
	''' empty.
	''' </summary>
	Private Sub Asignar_Licencia()
		For intI = 1 To 9
			Select Case intI
				Case 2
				Case 3
					Try
						strLicRfc = Mid(mVecLic, 6 * (intI - 1) + 1, 6).Trim
					Catch ex As Exception
						strLicRfc = ""
					End Try
				Case 4
					Try
						strLicOpe = Mid(mVecLic, 6 * (intI - 1) + 1, 6).Trim
					Catch ex As Exception
						strLicOpe = ""
					End Try
				Case 5
					Try
						strLicNom = Mid(mVecLic, 6 * (intI - 1) + 1, 6).Trim
					Catch ex As Exception
						strLicNom = ""
					End Try
				Case 6
					Try
						strLicCxc = Mid(mVecLic, 6 * (intI - 1) + 1, 6).Trim
					Catch ex As Exception
						strLicCxc = ""
					End Try
				Case 7
					Try
						strLicAnv = Mid(mVecLic, 6 * (intI - 1) + 1, 6).Trim
					Catch ex As Exception
						strLicAnv = ""
					End Try
				Case 8
				Case 0
				Case 1
			End Select
		Next intI
	End Sub
	''' <summary>
	''' Runs the lookup automatically once the key reaches the box's MaxLength, so a scanner or
	''' full-length entry needs no Enter. bLoad suppresses this while the form is being filled.
	''' </summary>
	Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
		
		If bLoad = False Then
			If Len(txtCve.Text) = txtCve.MaxLength Then
				Proceso_Cve()
			End If
		End If
		
	End Sub
	''' <summary>
	''' Enter or Down commits a key shorter than MaxLength. An empty box keeps focus and does
	''' nothing.
	''' </summary>
	Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown

        If e.KeyCode = 13 Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                txtCve.Text = txtCve.Text.Trim
                Proceso_Cve()
            Else
                txtCve.Focus()
            End If
        End If

    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress

    End Sub
	''' <summary>
	''' Leer_Ventas must run first because it refreshes intSum for strSkuX. Any sales row blocks the
	''' deletion. A failed count leaves intSum at 0 and therefore returns True.
	''' </summary>
	Private Function ValidaBaja() As Boolean
		
		Call Leer_Ventas()
		If intSum > 0 Then
			Beep()
			MessageBox.Show("Ya se registró venta con este Upc / Sku.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			ValidaBaja = False
			Exit Function
		End If
		ValidaBaja = True
	End Function
	
	''' <summary>
	''' Counts rows in vwCdx for strSkuX, and a Nothing value is sent as "". A failed open or
	''' query counts as 0.
	''' </summary>
	Private Sub Leer_Ventas()
		
		With cnnBDSum
			Try
				.ConnectionString = modstrcnnBDPdv
				.Open()
				strSum = "SELECT COUNT(aCon) FROM vwCdx WHERE aSku = @aSku"
				cmdSum = New SqlCommand(strSum, cnnBDSum)
				cmdSum.Parameters.AddWithValue("@aSku", If(strSkuX, ""))
				Dim objSum As Object = cmdSum.ExecuteScalar()
				If IsDBNull(objSum) Then
					intSum = 0
				Else
					' Option Strict Off lets the scalar Object convert implicitly to the integer
					' count.
					intSum = objSum
				End If
			Catch ex As Exception
				intSum = 0
			End Try
			.Close()
			.Dispose()
		End With
		
	End Sub
	
	''' <summary>
	''' Leer_Sku sets bolExisteSku, which enables the cut (delete) button only for a key that
	''' already exists. Save is always enabled. txtCve is locked so the key cannot change while its
	''' detail fields are being edited. When mMet is 4, the export, import and logo controls are
	''' also disabled.
	''' </summary>
	Private Sub Proceso_Cve()
		
		Call Leer_Sku()
		If bolExisteSku = True Then
			CortarToolStripButton.Enabled = True
		Else
			CortarToolStripButton.Enabled = False
		End If
		GuardarToolStripButton.Enabled = True
		If mMet = 4 Then
			ExportarToolStripButton.Enabled = False
			ImportarToolStripButton.Enabled = False
			PicLogo.Enabled = False
		End If
		txtCve.Enabled = False
		Call ActivarInactivar_Campos(True)
		txtNomL.Focus()
	End Sub
	
	''' <summary>
	''' Bad or empty text becomes 0, and the value is redisplayed with two decimals: "5" shows as
	''' "5.00" and "1234.5" as "1234.50".
	''' </summary>
	Private Sub txtPre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre.KeyDown
		
		If e.KeyCode = 13 Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			Try
				decPre = txtPre.Text
			Catch ex As Exception
				decPre = 0
			End Try
			txtPre.Text = Format(decPre, "##0.00")
			txtPreT.Focus()
		End If
		
	End Sub
	
	''' <summary>
	''' Enter, Tab and Esc are swallowed so the box does not beep; navigation is handled in KeyDown.
	''' Only digits, control keys, '.' and '-' reach the text. Text that arrives another way, such
	''' as by paste, is still caught by the conversion, which falls back to 0.
	''' </summary>
	Private Sub txtPre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre.KeyPress
		
		If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
			e.Handled = True
		Else
			If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
			Else
				e.Handled = True
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Repeats the KeyDown normalization so a value left by mouse or Tab is formatted the same way.
	''' </summary>
	Private Sub txtPre_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre.LostFocus
		
		Try
			decPre = txtPre.Text
		Catch ex As Exception
			decPre = 0
		End Try
		txtPre.Text = Format(decPre, "##0.00")
		
	End Sub
	
	''' <summary>
	''' Same normalization as txtPre, then moves on to the VAT table code.
	''' </summary>
	Private Sub txtPreT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreT.KeyDown
		
		If e.KeyCode = 13 Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			Try
				decPreT = txtPreT.Text
			Catch ex As Exception
				decPreT = 0
			End Try
			txtPreT.Text = Format(decPreT, "##0.00")
			txtTabIva.Focus()
		End If
		
	End Sub
	
	Private Sub txtPreT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPreT.KeyPress
		
		If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
			e.Handled = True
		Else
			If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
			Else
				e.Handled = True
			End If
		End If
		
	End Sub
	
	Private Sub txtPreT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPreT.LostFocus
		
		Try
			decPreT = txtPreT.Text
		Catch ex As Exception
			decPreT = 0
		End Try
		txtPreT.Text = Format(decPreT, "##0.00")
		
	End Sub
	
	''' <summary>
	''' Accepts digits only; no decimal point or sign.
	''' </summary>
	Private Sub txtTabIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTabIva.KeyPress
		
		If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
			e.Handled = True
		Else
			If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
			Else
				e.Handled = True
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Looks up the table once the code is full length. Leer_Iva reports the result in
	''' bolExisteTab. The error is shown on txtIeps, and on failure focus stays on txtTabIva.
	''' </summary>
	Private Sub txtTabIva_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.TextChanged
		
		If Len(txtTabIva.Text) = txtTabIva.MaxLength Then
			Call Leer_Iva()
			If bolExisteTab = True Then
				ErrorProv.SetError(txtIeps, "")
				txtIeps.Focus()
			Else
				ErrorProv.SetError(txtIeps, "No existe tabla de Ieps")
				txtTabIva.Focus()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Left-pads to two characters, so "5" becomes "05" and empty becomes "00". Longer text gives
	''' StrDup a negative count, which throws and resets the box to "00". Len is measured before
	''' trimming. Setting Text can fire TextChanged, which may move focus, but the txtPlu.Focus that
	''' follows runs last.
	''' </summary>
	Private Sub txtIeps_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIeps.KeyDown
		
		If e.KeyCode = 13 Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			Try
				txtIeps.Text = StrDup(2 - Len(txtIeps.Text), "0") & txtIeps.Text.Trim
			Catch ex As Exception
				txtIeps.Text = "00"
			End Try
			txtPlu.Focus()
		End If
		
	End Sub
	
	Private Sub txtIeps_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIeps.KeyPress
		
		If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
			e.Handled = True
		Else
			If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
			Else
				e.Handled = True
			End If
		End If
		
	End Sub
	''' <summary>
	''' Once full length, Leer_Ieps sets bolExisteTab. A valid code moves on to inventory; an
	''' invalid one sends the user back to the VAT table field.
	''' </summary>
	Private Sub txtIeps_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIeps.TextChanged
		
		If Len(txtIeps.Text) = txtIeps.MaxLength Then
			Call Leer_Ieps()
			If bolExisteTab = True Then
				txtInv.Focus()
			Else
				txtTabIva.Focus()
			End If
		End If
		
	End Sub
	''' <summary>
	''' In automatic mode, Enter saves the current grid row and loads the next one, so a list can be
	''' worked through row by row. With three rows starting at index 0, rows 0 and 1 are saved and
	''' advanced past. On row 2 only the end-of-list message appears, and Proceso_grabar is not
	''' called.
	''' </summary>
	Private Sub txtInv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInv.KeyDown
		
		If e.KeyCode = 13 Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			If chkAut.Checked = True Then
				Try
					strCveSku = txtCve.Text.Trim
				Catch ex As Exception
					strCveSku = ""
				End Try
			End If
			' Non-numeric inventory text becomes 0.
			Try
				intInv = txtInv.Text
			Catch ex As Exception
				intInv = 0
			End Try
			
			Select Case chkAut.Checked
				Case True
					' The grid row index is used directly as a davSku index; this works because
					' the grid is bound to that view.
					If grdSku.CurrentRowIndex <> (davSku.Count - 1) Then
						Try
							strSkuX = davSku.Item(grdSku.CurrentRowIndex).Item("aCve").ToString.Trim
						Catch ex As Exception
							strSkuX = ""
						End Try
						Call Proceso_grabar()
						grdSku.UnSelect(grdSku.CurrentRowIndex)
						grdSku.CurrentRowIndex = grdSku.CurrentRowIndex + 1
						grdSku.Select(grdSku.CurrentRowIndex)
						' Setting txtCve.Text can also fire txtCve_TextChanged before Proceso_Cve
						' is called explicitly on the next line.
						txtCve.Text = davSku.Item(grdSku.CurrentRowIndex).Item("aCve").ToString.Trim
						Call Proceso_Cve()
						txtInv.Focus()
					Else
						Beep()
						MessageBox.Show("Fin de lista...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
					End If
				Case False
					txtInv.Focus()
			End Select
		End If
		
	End Sub
	
	Private Sub txtInv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInv.KeyPress
		
		If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
			e.Handled = True
		Else
			If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
			Else
				e.Handled = True
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' The PLU must be exactly MaxLength characters before Leer_Plu runs. Leer_Plu reports the
	''' result in bolExistePlu. On a found PLU nothing further happens here, and focus is not moved.
	''' </summary>
	Private Sub txtPlu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPlu.KeyDown
		
		If e.KeyCode = 13 Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			If Len(txtPlu.Text) = txtPlu.MaxLength Then
				strCvePlu = txtPlu.Text
				Call Leer_Plu()
				If bolExistePlu = False Then
					Beep()
					ErrorProv.SetError(txtPlu, "No existe el plu")
					txtPlu.Focus()
				End If
			Else
				Beep()
				ErrorProv.SetError(txtPlu, "Debe ser de 5 dígitos")
				txtPlu.Focus()
			End If
		End If
		
	End Sub
	
	Private Sub txtPlu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPlu.KeyPress
		
		If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
			e.Handled = True
		Else
			If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
			Else
				e.Handled = True
			End If
		End If
		
	End Sub
	
	Private Sub txtCveAlt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCveAlt.TextChanged
		
		If bLoad = False Then
			If Len(txtCveAlt.Text) = txtCveAlt.MaxLength Then
			End If
		End If
		
	End Sub
	''' <summary>
	''' Only trims the alternate key; no lookup is made here.
	''' </summary>
	Private Sub txtCveAlt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCveAlt.KeyDown
		
		If e.KeyCode = 13 Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			If Len(txtCveAlt.Text) <> 0 Then
				txtCveAlt.Text = txtCveAlt.Text.Trim
			Else
				txtCveAlt.Focus()
			End If
		End If
		
	End Sub
	Private Sub txtCveAlt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCveAlt.KeyPress
		
	End Sub
	''' <summary>
	''' Tier quantities are whole numbers. KeyPress blocks '.', and the "##0" format shows no
	''' decimals. Bad text becomes 0. Focus then moves to the matching tier price.
	''' </summary>
	Private Sub txtCanEp1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCanEp1.KeyDown
		
		If e.KeyCode = 13 Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			Try
				decCanEp1 = txtCanEp1.Text
			Catch ex As Exception
				decCanEp1 = 0
			End Try
			txtCanEp1.Text = Format(decCanEp1, "##0")
			txtPreEp1.Focus()
		End If
		
	End Sub
	
	Private Sub txtCanEp1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCanEp1.KeyPress
		
		If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
			e.Handled = True
		Else
			If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
			Else
				e.Handled = True
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' CDec turns the price into a decimal, and invalid text becomes 0. The result is formatted
	''' with two decimals, and focus moves to txtPreEp2.
	''' </summary>
	Private Sub txtPreEp1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreEp1.KeyDown
		
		If e.KeyCode = 13 Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			Try
				decPreEp1 = CDec(txtPreEp1.Text)
			Catch ex As Exception
				decPreEp1 = 0
			End Try
			txtPreEp1.Text = Format(decPreEp1, "##0.00")
			txtPreEp2.Focus()
		End If
		
	End Sub
	
	Private Sub txtPreEp1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPreEp1.KeyPress
		
		If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
			e.Handled = True
		Else
			If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
			Else
				e.Handled = True
			End If
		End If
		
	End Sub
	''' <summary>
	''' Same handling as tier 1. Focus moves to the tier-2 price.
	''' </summary>
	Private Sub txtCanEp2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCanEp2.KeyDown
		
		If e.KeyCode = 13 Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			Try
				decCanEp2 = txtCanEp2.Text
			Catch ex As Exception
				decCanEp2 = 0
			End Try
			txtCanEp2.Text = Format(decCanEp2, "##0")
			txtPreEp2.Focus()
		End If
		
	End Sub
	
	Private Sub txtCanEp2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCanEp2.KeyPress
		
		If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
			e.Handled = True
		Else
			If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
			Else
				e.Handled = True
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Same handling as tier 1. Focus moves to the tier-3 price.
	''' </summary>
	Private Sub txtPreEp2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreEp2.KeyDown
		
		If e.KeyCode = 13 Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			Try
				decPreEp2 = CDec(txtPreEp2.Text)
			Catch ex As Exception
				decPreEp2 = 0
			End Try
			txtPreEp2.Text = Format(decPreEp2, "##0.00")
			txtPreEp3.Focus()
		End If
		
	End Sub
	
	Private Sub txtPreEp2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPreEp2.KeyPress
		
		If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
			e.Handled = True
		Else
			If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
			Else
				e.Handled = True
			End If
		End If
		
	End Sub
	
	Private Sub txtCanEp3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCanEp3.KeyDown
		
		If e.KeyCode = 13 Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			Try
				decCanEp3 = txtCanEp3.Text
			Catch ex As Exception
				decCanEp3 = 0
			End Try
			txtCanEp3.Text = Format(decCanEp3, "##0")
			txtPreEp3.Focus()
		End If
		
	End Sub
	
	Private Sub txtCanEp3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCanEp3.KeyPress
		
		If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
			e.Handled = True
		Else
			If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
			Else
				e.Handled = True
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' The tier-3 price is the end of the chain, so focus stays on this box after formatting.
	''' </summary>
	Private Sub txtPreEp3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreEp3.KeyDown
		
		If e.KeyCode = 13 Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			Try
				decPreEp3 = CDec(txtPreEp3.Text)
			Catch ex As Exception
				decPreEp3 = 0
			End Try
			txtPreEp3.Text = Format(decPreEp3, "##0.00")
			txtPreEp3.Focus()
		End If
		
	End Sub
	
	Private Sub txtPreEp3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPreEp3.KeyPress
		
		If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
			e.Handled = True
		Else
			If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
			Else
				e.Handled = True
			End If
		End If
		
    End Sub
    ''' <summary>
    ''' Click and double click both load the current row's key. CurrentRowIndex is -1 when the grid
    ''' has no current row, so nothing is loaded.
    ''' </summary>
    Private Sub grdSku_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSku.Click, grdSku.DoubleClick

        If grdSku.CurrentRowIndex <> -1 Then
            grdSku.Select(grdSku.CurrentRowIndex)
            txtCve.Text = davSku.Item(grdSku.CurrentRowIndex).Item("aCve").ToString.Trim
            Proceso_Cve()
            txtNomL.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Enables or disables the detail fields as a group; txtCve is handled separately by
    ''' Proceso_Cve. fraPrecios is toggled as a container, and in Windows Forms that also disables
    ''' any controls placed inside it.
    ''' </summary>
    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)
        txtNomL.Enabled = bolValor
        txtNomC.Enabled = bolValor
        txtPre.Enabled = bolValor
        txtPreT.Enabled = bolValor
        txtTabIva.Enabled = bolValor
        txtIeps.Enabled = bolValor
        txtInv.Enabled = bolValor
        txtPlu.Enabled = bolValor
        txtCveAlt.Enabled = bolValor
        fraPrecios.Enabled = bolValor
        chkSolPerAut.Enabled = bolValor
        chkSolPesBas.Enabled = bolValor
        chkSolIde.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Loads every SKU with a LEFT OUTER JOIN to PdvPlu, so a SKU with no matching PLU still
    ''' appears, with aNomPlu null. The constant aSta column gives each row a status value of 0. The
    ''' grid is bound to the table's DefaultView, which becomes davSku. The adapter, dataset and
    ''' connection are released in Finally.
    ''' </summary>
    Private Sub Exhibe_Sku()

        Try
            With cnnBDSku
                .ConnectionString = modstrcnnBDPdv
                .Open()
                strSku = "SELECT PdvSku.PdvSku_Cve AS aCve, PdvSku.PdvSku_NomL AS aNomL, PdvSku.PdvSku_NomC AS aNomC, " & _
                    "PdvSku.PdvSku_Pre AS aPre, PdvSku.PdvSku_CanEp1 AS aCanEp1, PdvSku.PdvSku_CanEp2 AS aCanEp2, PdvSku.PdvSku_CanEp3 AS aCanEp3, " & _
                    "PdvSku.PdvSku_PreEp1 AS aPreEp1, PdvSku.PdvSku_PreEp2 AS aPreEp2, PdvSku.PdvSku_PreEp3 AS aPreEp3, " & _
                    "PdvSku.PdvSku_TabIva AS aTabIva, PdvSku.PdvSku_Vec AS aVec, PdvSku.PdvSku_Inv AS aInv, PdvSku.PdvSku_Plu AS aPlu, PdvSku.PdvSku_CveAlt AS aCveAlt, " & _
                    "PdvPlu.PdvPlu_NomL AS aNomPlu, 0 as aSta, PdvSku.PdvSku_PreT AS aPreT FROM PdvSku LEFT OUTER JOIN PdvPlu ON PdvSku.PdvSku_Plu = PdvPlu.PdvPlu_Cve"
                dapSku.SelectCommand = New SqlClient.SqlCommand(strSku, cnnBDSku)
                dasSku = New DataSet
                dapSku.Fill(dasSku, "tabSku")
                If Not dasSku Is Nothing Then
                    davSku = New DataView
                    davSku = dasSku.Tables("tabSku").DefaultView
                    grdSku.DataSource = davSku
                    If grdSku.CurrentRowIndex <> -1 Then
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSku.Dispose()
            dasSku.Dispose()
            cnnBDSku.Close()
            cnnBDSku.Dispose()
        End Try
        ' These lines run after the Try, so if loading fails they report the count of whatever
        ' view davSku already held.
        lblReg.Text = davSku.Count.ToString
        intSkus = davSku.Count

    End Sub
    ''' <summary>
    ''' Fills davIns from vwIns through modstrcnnBDOpe, a different connection string from the one
    ''' used for SKUs. Only rows whose aCve starts with the character returned by PreparaStr(0) are
    ''' loaded. The view is not bound to a grid; Buscar_Sku scans it.
    ''' </summary>
    Private Sub Exhibe_Ins()
        Try
            With cnnBDIns
                .ConnectionString = modstrcnnBDOpe
                .Open()
                strIns = "SELECT * FROM vwIns WHERE SUBSTRING(aCve, 1, 1) = " & PreparaStr(0)
                dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDIns)
                dasIns = New DataSet
                dapIns.Fill(dasIns, "tabIns")
                If Not dasIns Is Nothing Then
                    davIns = New DataView
                    davIns = dasIns.Tables("tabIns").DefaultView
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
            dasIns.Dispose()
            cnnBDIns.Close()
            cnnBDIns.Dispose()
        End Try

    End Sub

End Class
