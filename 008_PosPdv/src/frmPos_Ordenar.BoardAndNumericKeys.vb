' Runs the order screen's touch input. The product board has up to 50 buttons; each one records
' its slot in intBtn and calls Registrar_EnGrid. The quantity keypad (Boton0–Boton9) builds strCan
' in lblCan or picks a price table through intTabPre. The payment keypad (btn0–btn9, btnPun,
' btnBack) builds strCve in txtCve. Boton_Enter turns the typed amount into decPag, checks the
' restricted-PLU limit against earlier payments read from vwPag, and then either refuses with a
' message or calls Proceso_Pago. All handlers share form-level fields such as strCve, strCan,
' intNum, decPag and the mVec flag strings, so whatever sets or clears them must keep them in step
' with the labels.
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds an UPDATE that sets PdvEmp_EfeCaj to mEfeCaj for key mEmp. Both values go through
    ''' PreparaStr, so a blank value becomes SQL NULL and quotes are doubled. The statement text is
    ''' placed in strDatos and strMsgLog before Actualiza_datos2 is called.
    ''' </summary>
    Private Sub Actualiza_EfeCaj()

        Try

            strCta = "UPDATE PdvEmp SET PdvEmp_EfeCaj = " & _
                          PreparaStr(mEfeCaj) & _
                          " WHERE PdvEmp_Cve = " & PreparaStr(mEmp)

            dapCta.UpdateCommand = New SqlClient.SqlCommand(strEmp, cnnBDCta)
            strDatos = strCta
            strMsgLog = "Actualiza_EfeCaj: " & strCta
            Actualiza_datos2()

        Catch ex As Exception
            ' On any exception the statement text and the full exception text are logged through
            ' Grabar_ErrLog. Nothing is rethrown, so the caller gets no sign that the update
            ' failed.
            strMsgLog = "Actualiza_EfeCaj: " & strCta
            strMsgLog = strMsgLog & " - " & ex.ToString
            Grabar_ErrLog()
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the product board. When mRes is 1 and bolRes is True, the form is hidden and shrunk
    ''' with claResize before the reload, then resized and shown again afterwards, so the board is
    ''' rebuilt while the form is out of sight. Keep the call order Leer_Tablero, Exhibir_Tablero,
    ''' Proceso_Tablero, Verificar_ExhibeNumerico as written.
    ''' </summary>
    Private Sub Cargar_NuevoTablero()

        If mRes = 1 Then
            If bolRes = True Then
                Me.Visible = False
                claResize.ReduceForm(Me, mWidht, mHeight)
            End If
        End If

        ' strPan and lblPan are reset together, so a newly loaded board opens on page "1" and the
        ' label matches the stored page.
        strPan = "1"
        lblPan.Text = strPan
        Leer_Tablero()
        Exhibir_Tablero()
        Proceso_Tablero()
        Verificar_ExhibeNumerico()
        
        If mRes = 1 Then
            If bolRes = True Then
                claResize.ResizeForm(Me, mWidht, mHeight)
                Me.Visible = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides all ten quantity keys Boton0–Boton9 as one group, so they are never left half
    ''' visible.
    ''' </summary>
    Private Sub ActivarInactivar_Botones(ByVal bolValor As Boolean)


        Boton0.Visible = bolValor
        Boton1.Visible = bolValor
        Boton2.Visible = bolValor
        Boton3.Visible = bolValor
        Boton4.Visible = bolValor
        Boton5.Visible = bolValor
        Boton6.Visible = bolValor
        Boton7.Visible = bolValor
        Boton8.Visible = bolValor
        Boton9.Visible = bolValor

    End Sub

    ''' <summary>
    ''' The three order buttons and the two combo buttons follow bolValor. btnEfectivo ignores
    ''' bolValor: it is hidden when Val(mNot) is above 1, or when position 96 of mVecEmp or position
    ''' 58 of mVecPos is "1", and shown otherwise.
    ''' </summary>
    Private Sub ActivarInactivar_BotonesOrd(ByVal bolValor As Boolean)

        btnReord.Enabled = bolValor
        btnMasOpc.Enabled = bolValor
        btnBorCan.Enabled = bolValor

        ' Val gives 0 for an empty or non-numeric mNot, so that case goes on to the flag check.
        If Val(mNot) > 1 Then
            btnEfectivo.Visible = False
        Else
            ' Mid is 1-based and returns "" when the string is shorter than the position, so a
            ' short flag string leaves the button visible.
            If Mid(mVecEmp, 96, 1) = "1" Or Mid(mVecPos, 58, 1) = "1" Then 'Efectivo
                btnEfectivo.Visible = False
            Else
                btnEfectivo.Visible = True
            End If
        End If

        '/////// SACAR COMBOS ANTERIORES
        btnAsiRep.Enabled = bolValor
        btnAsiNom.Enabled = bolValor
        '/////// SACAR COMBOS ANTERIORES

    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal. If the value is blank after trailing spaces are trimmed,
    ''' the result is the unquoted word NULL. Otherwise single quotes are doubled and the trimmed
    ''' value is wrapped in quotes, so "O'Neil  " becomes 'O''Neil'. Leading spaces are kept. If
    ''' strValor is Nothing, TrimEnd throws, the empty Catch swallows it, and the function returns
    ''' Nothing.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        Try

            If strValor.TrimEnd = "" Then
                PreparaStr = "NULL"
            Else
                strValor = Replace(strValor, "'", "''")
                PreparaStr = "'" & strValor.TrimEnd & "'"
            End If

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Each board handler stores its slot number (1 to 50) in intBtn before calling the shared
    ''' Registrar_EnGrid, which is how the buttons are told apart. The number must match the
    ''' button's slot on the board.
    ''' </summary>
    Private Sub btn01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn01.Click

        intBtn = 1
        Registrar_EnGrid()

    End Sub

    Private Sub btn02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn02.Click

        intBtn = 2
        Registrar_EnGrid()

    End Sub

    Private Sub btn03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn03.Click

        intBtn = 3
        Registrar_EnGrid()

    End Sub

    Private Sub btn04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn04.Click

        intBtn = 4
        Registrar_EnGrid()

    End Sub

    Private Sub btn05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn05.Click

        intBtn = 5
        Registrar_EnGrid()

    End Sub

    Private Sub btn06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn06.Click

        intBtn = 6
        Registrar_EnGrid()

    End Sub

    Private Sub btn07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn07.Click

        intBtn = 7
        Registrar_EnGrid()

    End Sub

    Private Sub btn08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn08.Click

        intBtn = 8
        Registrar_EnGrid()

    End Sub

    Private Sub btn09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn09.Click

        intBtn = 9
        Registrar_EnGrid()

    End Sub

    Private Sub btn10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn10.Click

        intBtn = 10
        Registrar_EnGrid()

    End Sub

    Private Sub btn11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn11.Click

        intBtn = 11
        Registrar_EnGrid()

    End Sub

    Private Sub btn12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn12.Click

        intBtn = 12
        Registrar_EnGrid()

    End Sub

    Private Sub btn13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn13.Click

        intBtn = 13
        Registrar_EnGrid()

    End Sub

    Private Sub btn14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn14.Click

        intBtn = 14
        Registrar_EnGrid()

    End Sub

    Private Sub btn15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn15.Click

        intBtn = 15
        Registrar_EnGrid()

    End Sub

    Private Sub btn16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn16.Click

        intBtn = 16
        Registrar_EnGrid()

    End Sub

    Private Sub btn17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn17.Click

        intBtn = 17
        Registrar_EnGrid()

    End Sub

    Private Sub btn18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn18.Click

        intBtn = 18
        Registrar_EnGrid()

    End Sub

    Private Sub btn19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn19.Click

        intBtn = 19
        Registrar_EnGrid()

    End Sub

    Private Sub btn20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn20.Click

        intBtn = 20
        Registrar_EnGrid()

    End Sub

    Private Sub btn21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn21.Click

        intBtn = 21
        Registrar_EnGrid()

    End Sub

    Private Sub btn22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn22.Click

        intBtn = 22
        Registrar_EnGrid()

    End Sub

    Private Sub btn23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn23.Click

        intBtn = 23
        Registrar_EnGrid()

    End Sub

    Private Sub btn24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn24.Click

        intBtn = 24
        Registrar_EnGrid()

    End Sub

    Private Sub btn25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn25.Click

        intBtn = 25
        Registrar_EnGrid()

    End Sub

    Private Sub btn26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn26.Click

        intBtn = 26
        Registrar_EnGrid()

    End Sub

    Private Sub btn27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn27.Click

        intBtn = 27
        Registrar_EnGrid()

    End Sub

    Private Sub btn28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn28.Click

        intBtn = 28
        Registrar_EnGrid()

    End Sub

    Private Sub btn29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn29.Click

        intBtn = 29
        Registrar_EnGrid()

    End Sub

    Private Sub btn30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn30.Click

        intBtn = 30
        Registrar_EnGrid()

    End Sub

    Private Sub btn31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn31.Click

        intBtn = 31
        Registrar_EnGrid()

    End Sub

    Private Sub btn32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn32.Click

        intBtn = 32
        Registrar_EnGrid()

    End Sub

    Private Sub btn33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn33.Click

        intBtn = 33
        Registrar_EnGrid()

    End Sub

    Private Sub btn34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn34.Click

        intBtn = 34
        Registrar_EnGrid()

    End Sub

    Private Sub btn35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn35.Click

        intBtn = 35
        Registrar_EnGrid()

    End Sub

    Private Sub btn36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn36.Click

        intBtn = 36
        Registrar_EnGrid()

    End Sub

    Private Sub btn37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn37.Click

        intBtn = 37
        Registrar_EnGrid()

    End Sub

    Private Sub btn38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn38.Click

        intBtn = 38
        Registrar_EnGrid()

    End Sub

    Private Sub btn39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn39.Click

        intBtn = 39
        Registrar_EnGrid()

    End Sub

    Private Sub btn40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn40.Click

        intBtn = 40
        Registrar_EnGrid()

    End Sub

    Private Sub btn41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn41.Click

        intBtn = 41
        Registrar_EnGrid()

    End Sub

    Private Sub btn42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn42.Click

        intBtn = 42
        Registrar_EnGrid()

    End Sub

    Private Sub btn43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn43.Click

        intBtn = 43
        Registrar_EnGrid()

    End Sub

    Private Sub btn44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn44.Click

        intBtn = 44
        Registrar_EnGrid()

    End Sub

    Private Sub btn45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn45.Click

        intBtn = 45
        Registrar_EnGrid()

    End Sub

    Private Sub btn46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn46.Click

        intBtn = 46
        Registrar_EnGrid()

    End Sub

    Private Sub btn47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn47.Click

        intBtn = 47
        Registrar_EnGrid()

    End Sub

    Private Sub btn48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn48.Click

        intBtn = 48
        Registrar_EnGrid()

    End Sub

    Private Sub btn49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn49.Click

        intBtn = 49
        Registrar_EnGrid()

    End Sub

    ''' <summary>
    ''' The last board slot; the numbering runs from btn01 to btn50 with no gaps.
    ''' </summary>
    Private Sub btn50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn50.Click

        intBtn = 50
        Registrar_EnGrid()

    End Sub

    ''' <summary>
    ''' Appends a decimal point without checking whether one is already there. A text such as
    ''' "1.2.3" then fails conversion in Proceso_Enter and is read as 0.
    ''' </summary>
    Private Sub btnPun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPun.Click

        strCve = strCve & "."
        txtCve.Text = strCve

    End Sub

    ''' <summary>
    ''' Each payment digit is appended to strCve and copied into txtCve. strCve holds the amount as
    ''' typed, so code that clears txtCve must also clear strCve, as Boton_Enter does when it
    ''' refuses a payment.
    ''' </summary>
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click

        strCve = strCve & "0"
        txtCve.Text = strCve

    End Sub
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click

        strCve = strCve & "1"
        txtCve.Text = strCve

    End Sub
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click

        strCve = strCve & "2"
        txtCve.Text = strCve

    End Sub
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click

        strCve = strCve & "3"
        txtCve.Text = strCve

    End Sub
    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click

        strCve = strCve & "4"
        txtCve.Text = strCve

    End Sub
    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click

        strCve = strCve & "5"
        txtCve.Text = strCve

    End Sub
    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click

        strCve = strCve & "6"
        txtCve.Text = strCve

    End Sub
    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click

        strCve = strCve & "7"
        txtCve.Text = strCve

    End Sub
    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click

        strCve = strCve & "8"
        txtCve.Text = strCve

    End Sub
    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click

        strCve = strCve & "9"
        txtCve.Text = strCve

    End Sub
    ''' <summary>
    ''' Removes the last typed character. The length check stops Mid from being called with a length
    ''' of -1 on an empty string.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        If Len(strCve) = 0 Then Exit Sub
        strCve = Mid(strCve, 1, Len(strCve) - 1)
        txtCve.Text = strCve

    End Sub

    ''' <summary>
    ''' All Enter handling is done in Boton_Enter.
    ''' </summary>
    Private Sub btnEnter_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click

        Boton_Enter()

    End Sub

    ''' <summary>
    ''' Runs the payment steps in order. It checks the server connection (errors are ignored),
    ''' converts the typed text into decPag, applies the restricted-PLU limit, applies the
    ''' no-overpay rule from flag 6 of mVecPlu, applies the mdecCobExc tolerance, and only then
    ''' calls Proceso_Pago. The two early refusals exit before Borrar_Archivos_Temp.
    ''' </summary>
    Private Sub Boton_Enter()

        Try
            Verifica_CnxSvr()
        Catch ex As Exception
        End Try

        Proceso_Enter()

        ' The limit check applies when flag 33 of mVecPlu is "1" or the current PLU is "91102".
        ' decMaxPagDls is non-zero only when Proceso_Enter ran with bolDlls on, so otherwise the
        ' check is skipped.
        If Mid(mVecPlu, 33, 1) = "1" Or strPluX = "91102" Then

            If decMaxPagDls <> 0 Then

                Calcular_PagosDls()

                ' decDlsX starts as this entry's typed amount. The stored payments from
                ' Calcular_PagosDls and the "91102" rows already in davCdx2 are added to it.
                ' Example: limit 100, typed 40, stored 50, grid 20 gives 110, which is above 100,
                ' so the payment is refused.
                decDlsX = decDlsX + decPagDls
                decPagDls2 = 0

                ' Only rows whose aPlu is "91102" count. An empty davCdx2 leaves decPagDls2 at 0.
                For intK = 0 To davCdx2.Count - 1
                    If davCdx2(intK)("aPlu") = "91102" Then
                        decPagDls2 = decPagDls2 + davCdx2(intK)("aDls")
                    End If
                Next

                decDlsX = decDlsX + decPagDls2

                If decDlsX > decMaxPagDls Then
                    mMsg1 = "Pago mayor a " & Format(decMaxPagDls, "##0.00").ToString & " " & strNomCX
                    ' The refusal text names the earlier payments only when some exist, that is
                    ' when decPagDls plus decPagDls2 is not zero.
                    If (decPagDls + decPagDls2) = 0 Then
                        mMsg1Aut = "NO  AUTORIZADO  -  Pago de PLU restringido"
                    Else
                        mMsg1Aut = "NO  AUTORIZADO  -  Pago de PLU restringido  -  Pagos anteriores por " & Format(decPagDls + decPagDls2, "##0.00").ToString()
                    End If
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    ' Both the textbox and strCve are cleared, so the next key starts a new amount
                    ' instead of extending the refused one.
                    txtCve.Text = ""
                    strCve = ""
                    Exit Sub
                End If

            End If

        End If

        ' With flag 6 of mVecPlu set, any payment above the balance decTotDeb is refused. strCve
        ' is kept, so the cashier can correct it with btnBack.
        If Mid(mVecPlu, 6, 1) = "1" Then
            If decPag > decTotDeb Then
                Exhibir_MsgPagoMayorSaldo()
                txtCve.Focus()
                Exit Sub
            End If
        End If

        ' An mdecCobExc of 0 skips the excess check entirely. Otherwise the payment may exceed the
        ' balance by up to mdecCobExc: with decTotDeb 100 and mdecCobExc 5, 104 is accepted and
        ' 106 is refused.
        Select Case mdecCobExc
            Case 0
                Proceso_Pago()
            Case Else
                If decPag > (decTotDeb + mdecCobExc) Then
                    Exhibir_MsgCobroExcesivo()
                    txtCve.Focus()
                Else
                    Proceso_Pago()
                End If
        End Select

        ' The excess refusal has no Exit Sub, so the temporary files are also cleared on that
        ' path.
        Borrar_Archivos_Temp()

    End Sub

    ''' <summary>
    ''' Sums aImp in vwPag for account mPtr and PLU "91102", then divides the sum by mdecTc so it is
    ''' in the same unit as decDlsX. A NULL sum, a query error, or a failed division (for example a
    ''' zero rate) each leave decPagDls at 0.
    ''' </summary>
    Private Sub Calcular_PagosDls()

        decPagDls = 0

        Try

            ' The method opens its own connection. The Finally block closes and disposes it on
            ' every path, which is why the connection string is set again on each call.
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            strSum = "SELECT SUM(aImp) FROM vwPag WHERE aPtr = " & _
                        PreparaStr(mPtr) & " AND aPlu = " & _
                        PreparaStr("91102")
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
            Try
                Dim objRes As Object = cmdSum.ExecuteScalar
                ' SUM over no matching rows returns DBNull, which is treated as zero.
                If IsDBNull(objRes) Then
                    decPagDls = 0
                Else
                    decPagDls = CDec(objRes)
                End If
            Catch ex As Exception
                decPagDls = 0
            End Try

        Catch ex As Exception
        Finally
            Try
                cnnBDSum.Close()
                cnnBDSum.Dispose()
            Catch ex As Exception
            End Try
        End Try

        ' Example: a stored sum of 875 with mdecTc 17.5 gives 50.
        Try
            decPagDls = decPagDls / mdecTc
        Catch ex As Exception
            decPagDls = 0
        End Try

    End Sub

    ''' <summary>
    ''' Converts txtCve text into decPag; empty or non-numeric text becomes 0. When bolDlls is on,
    ''' the typed figure is kept in decDlsX (and in strDls if positive) and decPag is multiplied by
    ''' mdecTc. The exception is flag 33 of mVecPlu with a PLU other than "91102", which uses
    ''' decPre1 instead. decPre2 becomes the limit. Example: typed 20 with mdecTc 17.5 gives decPag
    ''' 350 and decDlsX 20.
    ''' </summary>
    Private Sub Proceso_Enter()

        Try
            decPag = txtCve.Text
        Catch ex As Exception
            decPag = 0
        End Try

        strDls = "" 'Dolares
        decMaxPagDls = 0        'Dolares
        If bolDlls = True Then
            decDlsX = decPag        'Dolares
            If decDlsX > 0 Then strDls = Format(decDlsX, "##0.00").ToString        'Dolares
            If Mid(mVecPlu, 33, 1) = "1" Then 'Dolares
                If strPluX = "91102" Then
                    decPag = decPag * mdecTc        'Dolares
                Else
                    decPag = decPag * decPre1 'Dolares
                End If
            Else
                decPag = decPag * mdecTc        'Dolares
            End If
            decMaxPagDls = decPre2     'Dolares
        End If
        ' bolDlls is cleared after every entry, so the converted mode applies to one amount only.
        bolDlls = False     'Dolares

        ' Shows the final amount and hides fraTeclado, so no more digits can be typed into this
        ' payment.
        lblPago.Text = Format(decPag, "##0.00").ToString
        lblPago.Visible = True
        fraTeclado.Visible = False

    End Sub


    ''' <summary>
    ''' Checks run in this order: promo block, digit limit, price-table mode, unfinished combo, then
    ''' append. Boton0 has no intNum branch, unlike Boton1–Boton9. In price-table mode a zero is
    ''' always ignored, and while a combo flag is set it shows Exhibir_MsgTerminarCmb even after
    ''' intNum becomes non-zero.
    ''' </summary>
    Private Sub Boton0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton0.Click

        Select Case True

            Case bolCmbCubPro And bolPro50
                Exhibir_MsgNoAutPromo()

            ' intMaxDig caps the length of the quantity. With intMaxDig 3 and lblCan showing
            ' "125", the next digit shows Exhibir_MsgExcCan instead of being added.
            Case Len(lblCan.Text) >= intMaxDig
                Exhibir_MsgExcCan()

            Case Else

                Select Case True

                    Case bolTabPre

                    Case bolCmb Or bolCmbMac Or bolCmbMacCan
                        Exhibir_MsgTerminarCmb()

                    Case Else
                        strCan = strCan & "0"
                        lblCan.Text = strCan
                        ' Focus returns to txtSku so the item code entered next follows the
                        ' quantity.
                        Me.ActiveControl = txtSku
                        txtSku.Focus()

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' While intNum is 0, the key's meaning depends on mode. In price-table mode it selects price
    ''' table 1 and sets intNum to 1. While a combo is open it is blocked. Otherwise it appends the
    ''' digit. Boton2–Boton9 repeat this pattern with their own digit.
    ''' </summary>
    Private Sub Boton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton1.Click

        Select Case True

            Case bolCmbCubPro And bolPro50
                Exhibir_MsgNoAutPromo()

            Case Len(lblCan.Text) >= intMaxDig
                Exhibir_MsgExcCan()

            Case intNum = 0

                Select Case True

                    Case bolTabPre
                        intTabPre = 1
                        intNum = 1

                    Case bolCmb Or bolCmbMac Or bolCmbMacCan
                        Exhibir_MsgTerminarCmb()

                    Case Else
                        strCan = strCan & "1"
                        lblCan.Text = strCan
                        Me.ActiveControl = txtSku
                        txtSku.Focus()

                End Select


            ' Once intNum is non-zero, the digit is appended directly with no price-table or combo
            ' checks.
            Case Else
                strCan = strCan & "1"
                lblCan.Text = strCan
                Me.ActiveControl = txtSku
                txtSku.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Same pattern as Boton1, using digit and price table 2.
    ''' </summary>
    Private Sub Boton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton2.Click

        Select Case True

            Case bolCmbCubPro And bolPro50
                Exhibir_MsgNoAutPromo()

            Case Len(lblCan.Text) >= intMaxDig
                Exhibir_MsgExcCan()

            Case intNum = 0

                Select Case True

                    Case bolTabPre
                        intTabPre = 2
                        intNum = 1

                    Case bolCmb Or bolCmbMac Or bolCmbMacCan
                        Exhibir_MsgTerminarCmb()

                    Case Else
                        strCan = strCan & "2"
                        lblCan.Text = strCan
                        Me.ActiveControl = txtSku
                        txtSku.Focus()

                End Select


            Case Else
                strCan = strCan & "2"
                lblCan.Text = strCan
                Me.ActiveControl = txtSku
                txtSku.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Same pattern as Boton1, using digit and price table 3.
    ''' </summary>
    Private Sub Boton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton3.Click

        Select Case True

            Case bolCmbCubPro And bolPro50
                Exhibir_MsgNoAutPromo()

            Case Len(lblCan.Text) >= intMaxDig
                Exhibir_MsgExcCan()

            Case intNum = 0

                Select Case True

                    Case bolTabPre
                        intTabPre = 3
                        intNum = 1

                    Case bolCmb Or bolCmbMac Or bolCmbMacCan
                        Exhibir_MsgTerminarCmb()

                    Case Else
                        strCan = strCan & "3"
                        lblCan.Text = strCan
                        Me.ActiveControl = txtSku
                        txtSku.Focus()

                End Select


            Case Else
                strCan = strCan & "3"
                lblCan.Text = strCan
                Me.ActiveControl = txtSku
                txtSku.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Same pattern as Boton1, using digit and price table 4.
    ''' </summary>
    Private Sub Boton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton4.Click

        Select Case True

            Case bolCmbCubPro And bolPro50
                Exhibir_MsgNoAutPromo()

            Case Len(lblCan.Text) >= intMaxDig
                Exhibir_MsgExcCan()

            Case intNum = 0

                Select Case True

                    Case bolTabPre
                        intTabPre = 4
                        intNum = 1

                    Case bolCmb Or bolCmbMac Or bolCmbMacCan
                        Exhibir_MsgTerminarCmb()

                    Case Else
                        strCan = strCan & "4"
                        lblCan.Text = strCan
                        Me.ActiveControl = txtSku
                        txtSku.Focus()

                End Select

            Case Else
                strCan = strCan & "4"
                lblCan.Text = strCan
                Me.ActiveControl = txtSku
                txtSku.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Same pattern as Boton1, using digit and price table 5.
    ''' </summary>
    Private Sub Boton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton5.Click

        Select Case True

            Case bolCmbCubPro And bolPro50
                Exhibir_MsgNoAutPromo()
            Case Len(lblCan.Text) >= intMaxDig
                Exhibir_MsgExcCan()

            Case intNum = 0

                Select Case True

                    Case bolTabPre
                        intTabPre = 5
                        intNum = 1

                    Case bolCmb Or bolCmbMac Or bolCmbMacCan
                        Exhibir_MsgTerminarCmb()

                    Case Else
                        strCan = strCan & "5"
                        lblCan.Text = strCan
                        Me.ActiveControl = txtSku
                        txtSku.Focus()

                End Select


            Case Else
                strCan = strCan & "5"
                lblCan.Text = strCan
                Me.ActiveControl = txtSku
                txtSku.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Same pattern as Boton1, using digit and price table 6.
    ''' </summary>
    Private Sub Boton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton6.Click

        Select Case True

            Case bolCmbCubPro And bolPro50
                Exhibir_MsgNoAutPromo()

            Case Len(lblCan.Text) >= intMaxDig
                Exhibir_MsgExcCan()

            Case intNum = 0

                Select Case True

                    Case bolTabPre
                        intTabPre = 6
                        intNum = 1

                    Case bolCmb Or bolCmbMac Or bolCmbMacCan
                        Exhibir_MsgTerminarCmb()

                    Case Else
                        strCan = strCan & "6"
                        lblCan.Text = strCan
                        Me.ActiveControl = txtSku
                        txtSku.Focus()

                End Select


            Case Else
                strCan = strCan & "6"
                lblCan.Text = strCan
                Me.ActiveControl = txtSku
                txtSku.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Same pattern as Boton1, using digit and price table 7.
    ''' </summary>
    Private Sub Boton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton7.Click

        Select Case True

            Case bolCmbCubPro And bolPro50
                Exhibir_MsgNoAutPromo()

            Case Len(lblCan.Text) >= intMaxDig
                Exhibir_MsgExcCan()

            Case intNum = 0

                Select Case True
                    Case bolTabPre
                        intTabPre = 7
                        intNum = 1
                    Case bolCmb Or bolCmbMac Or bolCmbMacCan
                        Exhibir_MsgTerminarCmb()
                    Case Else
                        strCan = strCan & "7"
                        lblCan.Text = strCan
                        Me.ActiveControl = txtSku
                        txtSku.Focus()
                End Select
            Case Else
                strCan = strCan & "7"
                lblCan.Text = strCan
                Me.ActiveControl = txtSku
                txtSku.Focus()
        End Select

    End Sub

    ''' <summary>
    ''' Same pattern as Boton1, using digit and price table 8.
    ''' </summary>
    Private Sub Boton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton8.Click

        Select Case True

            Case bolCmbCubPro And bolPro50
                Exhibir_MsgNoAutPromo()

            Case Len(lblCan.Text) >= intMaxDig
                Exhibir_MsgExcCan()

            Case intNum = 0

                Select Case True

                    Case bolTabPre
                        intTabPre = 8
                        intNum = 1

                    Case bolCmb Or bolCmbMac Or bolCmbMacCan
                        Exhibir_MsgTerminarCmb()

                    Case Else
                        strCan = strCan & "8"
                        lblCan.Text = strCan
                        Me.ActiveControl = txtSku
                        txtSku.Focus()

                End Select

            Case Else
                strCan = strCan & "8"
                lblCan.Text = strCan
                Me.ActiveControl = txtSku
                txtSku.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Same pattern as Boton1, using digit and price table 9.
    ''' </summary>
    Private Sub Boton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton9.Click

        Select Case True

            Case bolCmbCubPro And bolPro50
                Exhibir_MsgNoAutPromo()

            Case Len(lblCan.Text) >= intMaxDig
                Exhibir_MsgExcCan()

            Case intNum = 0

                Select Case True

                    Case bolTabPre
                        intTabPre = 9
                        intNum = 1

                    Case bolCmb Or bolCmbMac Or bolCmbMacCan
                        Exhibir_MsgTerminarCmb()

                    Case Else
                        strCan = strCan & "9"
                        lblCan.Text = strCan
                        Me.ActiveControl = txtSku
                        txtSku.Focus()

                End Select

            Case Else
                strCan = strCan & "9"
                lblCan.Text = strCan
                Me.ActiveControl = txtSku
                txtSku.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Leaves the order screen. If flag 136 of mVecEmp is set, the first davCdx row whose aStaEnv
    ''' is not "s" blocks the exit. The message shown depends on position 5 of mVecEmp, and the code
    ''' then jumps to SalirBtnSalir.
    ''' </summary>
    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click

        Cursor.Current = Cursors.WaitCursor

        If Mid(mVecEmp, 136, 1) = "1" Then
            For intI = 0 To davCdx.Count - 1 'AGREGADO 170110
                If Not (davCdx(intI)("aStaEnv") = "s") Then
                    Select Case Mid(mVecEmp, 5, 1)
                        Case "0"
                            Msg_DebeEnviar()
                        Case "1"
                            Msg_DebeCobrar()
                    End Select
                    ' Only the first unsent row matters; the loop ends there without changing any
                    ' field.
                    GoTo SalirBtnSalir
                End If
            Next
        End If

        ' These exit fields are set before the btn88910 check, so they stay changed even when that
        ' check then blocks the exit.
        mPan = 1
        mSalirCta = 1
        mbolCobNotSep = 0
        mNotSep = 0

        If btn88910 = True Then
            Msg_DebeCobrar()
            GoTo SalirBtnSalir
        End If

        Try
            Verifica_CnxSvr()
        Catch ex As Exception
        End Try

        '////////////////  LIGA 111115  ////////////////////////
        If bolNvoReg = False Then

            ' With no new record pending, an account that has no payment and no rows in davCdx is
            ' deleted by Borrar_Cta. The account is then inactivated and the form closes with
            ' mSalirOrd set to 1.
            If bolPago = False Then
                If davCdx.Count = 0 Then
                    Borrar_Cta()
                End If
            End If
            mSalirOrd = 1
            Inactivar_Cuenta()
            Cursor.Current = Cursors.Default
            Me.Close()

        Else

            ' With a new record pending, the cashier must confirm. Only an mintBtnRes of 1 runs
            ' Salir and closes the form; any other answer keeps the screen open.
            Cursor.Current = Cursors.Default ' 222115
            mMsg1 = "¿ Desea salir sin enviar ?"   ' 222115
            mMsg1Aut = "CONFIRMAR  SALIDA"   ' 222115
            Exhibir_Confirmacion() ' 222115

            If mintBtnRes = 1 Then ' 222115
                Salir()
                Me.Close()
            End If

        End If

' Target for the blocked-exit jumps; nothing after it runs.
SalirBtnSalir:

    End Sub

End Class
