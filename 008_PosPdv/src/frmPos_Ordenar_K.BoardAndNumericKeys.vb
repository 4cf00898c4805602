' Handles the touch keys of an order and payment screen and routes each key into shared form
' state. Board keys 15 to 50 put their number in intBtn and call Registrar_EnGrid. The btn0 to
' btn9, btnPun and btnBack keys build a payment amount in strCve, mirrored in txtCve. The Boton0
' to Boton9 keys build a quantity in strCan, or first pick a price table when bolTabPre is on.
' Enter reads txtCve, converts dollars to local currency, checks the configured limits and then
' calls Proceso_Pago. Exit either warns, or deactivates the account, may delete it and may return
' stock for lines that were never sent.
Imports System.Data.SqlClient
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

#Region "Botones"

    ''' <summary>
    ''' Every board key follows the same two steps: it stores its own number in intBtn, then calls
    ''' Registrar_EnGrid. The assignment must come first so Registrar_EnGrid sees this key's number
    ''' and not the one from the previous press. A new key needs its own handler with a distinct
    ''' number.
    ''' </summary>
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
    Private Sub btn50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn50.Click
        intBtn = 50
        Registrar_EnGrid()
    End Sub

    ''' <summary>
    ''' Appends a decimal point with no check for one already present. An entry such as "1.2." then
    ''' fails conversion in Proceso_Enter, and the payment becomes 0.
    ''' </summary>
    Private Sub btnPun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPun.Click
        strCve = strCve + "."
        txtCve.Text = strCve
    End Sub

    ''' <summary>
    ''' Digit keys append to strCve and copy it into txtCve. Proceso_Enter reads txtCve, not strCve,
    ''' so both must stay in step.
    ''' </summary>
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve = strCve + "0"
        txtCve.Text = strCve
    End Sub
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click

        strCve = strCve + "1"
        txtCve.Text = strCve
    End Sub
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve = strCve + "2"
        txtCve.Text = strCve
    End Sub
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve = strCve + "3"
        txtCve.Text = strCve
    End Sub
    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve = strCve + "4"
        txtCve.Text = strCve
    End Sub
    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve = strCve + "5"
        txtCve.Text = strCve
    End Sub
    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve = strCve + "6"
        txtCve.Text = strCve
    End Sub
    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve = strCve + "7"
        txtCve.Text = strCve
    End Sub
    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve = strCve + "8"
        txtCve.Text = strCve
    End Sub
    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click

        strCve = strCve + "9"
        txtCve.Text = strCve

    End Sub
    ''' <summary>
    ''' Removes the last character, for example "12.5" becomes "12.". The length test skips an empty
    ''' entry, because Mid with a length of -1 would throw.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Len(strCve) <> 0 Then
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
        End If
    End Sub

    Private Sub btnEnter_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Boton_Enter()
    End Sub

    ''' <summary>
    ''' Runs the whole Enter sequence. Proceso_Enter must run before the checks, because it fills
    ''' decPag, decDlsX and decMaxPagDls, which the checks read.
    ''' </summary>
    Private Sub Boton_Enter()
        ' A failed server check is ignored, so a payment can still be entered without the
        ' connection.
        Try
            Verifica_CnxSvr()
        Catch ex As Exception
        End Try
        Proceso_Enter()

        ' The dollar cap applies to PLU 91102 or to a PLU whose 33rd flag character is set, and
        ' only when decMaxPagDls is non-zero. Proceso_Enter sets that limit only for dollar
        ' entries, so local-currency payments skip this test. Example: decPre2 = 100 and an entry
        ' of 150 dollars shows the message and clears the entry.
        If (Mid(mVecPlu, 33, 1) Or strPluX = "91102") AndAlso decMaxPagDls <> 0 AndAlso decDlsX > decMaxPagDls Then
            mMsg1 = "Pago mayor a " + Format(decMaxPagDls, "##0.00").ToString + " " + strNomCX
            mMsg1Aut = "NO  AUTORIZADO  -  Pago de PLU restringido"
            mintMsgAut = 0
            Exhibir_Mensaje()
            ' Clears both the box and the buffer so the next digit starts a fresh amount.
            txtCve.Text = ""
            strCve = ""
        Else
            ' When the 6th flag character of mVecPlu is "1", paying more than the amount owed
            ' (decTotDeb) is refused. The early Exit Sub also skips Borrar_Archivos_Temp.
            If Mid(mVecPlu, 6, 1) = "1" Then
                If decPag > decTotDeb Then
                    Exhibir_MsgPagoMayorSaldo()
                    txtCve.Focus()
                    Exit Sub
                End If
            End If
            ' A zero mdecCobExc means no cap on overpayment. Otherwise the payment may exceed
            ' decTotDeb by at most mdecCobExc. Example: owed 200 with an allowance of 50 accepts
            ' 250 and refuses 260.
            Select Case mdecCobExc
                Case 0
                    Proceso_Pago()
                    GoTo Saltar
                Case Else
                    If decPag > decTotDeb + mdecCobExc Then
                        ' After this message, execution leaves the Select and still reaches
                        ' Saltar. Borrar_Archivos_Temp therefore runs for a refused excess payment
                        ' as well as for an accepted one.
                        Exhibir_MsgCobroExcesivo()
                        txtCve.Focus()
                    Else
                        Proceso_Pago()
                        GoTo Saltar
                    End If
            End Select
Saltar:
            Borrar_Archivos_Temp()
        End If
    End Sub

    ''' <summary>
    ''' Turns the typed text into the payment in local currency and switches the screen from the
    ''' keypad to the payment label.
    ''' </summary>
    Private Sub Proceso_Enter()
        Try
            ' Implicit conversion of the text. Empty or non-numeric text, such as a second decimal
            ' point, falls into the Catch and gives 0.
            decPag = txtCve.Text
        Catch ex As Exception
            decPag = 0
        End Try

        ' Both values are reset on every Enter so a dollar limit or dollar text from an earlier
        ' payment cannot carry over.
        strDls = ""
        decMaxPagDls = 0
        ' In dollar mode, decDlsX keeps the amount as typed and decPag is converted. PLU 91102,
        ' and any PLU without the 33rd flag set, use the rate mdecTc. Other PLUs with that flag
        ' use decPre1. Example: 20 entered with mdecTc = 17.5 gives decPag = 350.
        If bolDlls Then
            decDlsX = decPag
            If decDlsX > 0 Then strDls = Format(decDlsX, "##0.00").ToString
            If Mid(mVecPlu, 33, 1) Then
                If strPluX = "91102" Then
                    decPag = decPag * mdecTc
                Else
                    decPag = decPag * decPre1
                End If
            Else
                decPag = decPag * mdecTc
            End If
            ' The cap compared against decDlsX is in dollars and comes from decPre2.
            decMaxPagDls = decPre2
        End If
        ' Dollar mode lasts for one entry only; the next Enter is local currency unless bolDlls is
        ' set again.
        bolDlls = False

        lblPago.Text = Format(decPag, "##0.00").ToString
        lblPago.Visible = True
        fraTeclado.Visible = False
    End Sub

    ''' <summary>
    ''' Quantity keypad. The checks run in order: a blocked promotion combination, then the digit
    ''' limit on lblCan against intMaxDig, then the mode. In price-table mode the zero key does
    ''' nothing, whether or not a table has been chosen.
    ''' </summary>
    Private Sub Boton0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton0.Click
        If bolCmbCubPro And bolPro50 Then
            Exhibir_MsgNoAutPromo()
            Exit Sub
        End If

        If Len(lblCan.Text) >= intMaxDig Then
            Exhibir_MsgExcCan()
            Exit Sub
        End If

        Select Case bolTabPre
            Case True
            Case False
                ' While a combo is open, no quantity can be typed until the combo is finished.
                If bolCmb Or bolCmbMac Then
                    Exhibir_MsgTerminarCmb()
                    Exit Sub
                End If


                strCan = strCan + "0"
                lblCan.Text = strCan

                ' Focus goes back to txtSku so the next scan or typed code lands in the SKU box.
                Me.ActiveControl = Me.txtSku
                txtSku.Focus()
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' When intNum is 0 and price-table mode is on, the first digit chooses intTabPre and sets
    ''' intNum to 1. Later digits take the Else branch and build the quantity, skipping the combo
    ''' check. Example: in table mode, pressing 3 then 2 gives intTabPre = 3 and strCan = "2".
    ''' </summary>
    Private Sub Boton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton1.Click
        If bolCmbCubPro And bolPro50 Then
            Exhibir_MsgNoAutPromo()
            Exit Sub
        End If

        If Len(lblCan.Text) >= intMaxDig Then
            Exhibir_MsgExcCan()
            Exit Sub
        End If

        ' intNum marks whether the first digit has already been used. With intNum at 0 and table
        ' mode off, the digit goes straight into the quantity.
        If intNum = 0 Then
            Select Case bolTabPre
                Case True
                    intTabPre = 1
                    intNum = 1
                Case False
                    If bolCmb Or bolCmbMac Then
                        Exhibir_MsgTerminarCmb()
                        Exit Sub
                    End If

                    strCan = strCan + "1"
                    lblCan.Text = strCan
                    Me.ActiveControl = Me.txtSku
                    txtSku.Focus()
                Case Else
            End Select
        Else
            strCan = strCan + "1"
            lblCan.Text = strCan
            Me.ActiveControl = Me.txtSku
            txtSku.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same flow as Boton1, with 2 as the table number or quantity digit.
    ''' </summary>
    Private Sub Boton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton2.Click
        If bolCmbCubPro And bolPro50 Then
            Exhibir_MsgNoAutPromo()
            Exit Sub
        End If

        If Len(lblCan.Text) >= intMaxDig Then
            Exhibir_MsgExcCan()
            Exit Sub
        End If

        If intNum = 0 Then
            Select Case bolTabPre
                Case True
                    intTabPre = 2
                    intNum = 1
                Case False
                    If bolCmb Or bolCmbMac Then
                        Exhibir_MsgTerminarCmb()
                        Exit Sub
                    End If

                    strCan = strCan + "2"
                    lblCan.Text = strCan
                    Me.ActiveControl = Me.txtSku
                    txtSku.Focus()
                Case Else
            End Select
        Else
            strCan = strCan + "2"
            lblCan.Text = strCan
            Me.ActiveControl = Me.txtSku
            txtSku.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same flow as Boton1, with digit 3.
    ''' </summary>
    Private Sub Boton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton3.Click
        If bolCmbCubPro And bolPro50 Then
            Exhibir_MsgNoAutPromo()
            Exit Sub
        End If

        If Len(lblCan.Text) >= intMaxDig Then
            Exhibir_MsgExcCan()
            Exit Sub
        End If

        If intNum = 0 Then
            Select Case bolTabPre
                Case True
                    intTabPre = 3
                    intNum = 1
                Case False
                    If bolCmb Or bolCmbMac Then
                        Exhibir_MsgTerminarCmb()
                        Exit Sub
                    End If

                    strCan = strCan + "3"
                    lblCan.Text = strCan
                    Me.ActiveControl = Me.txtSku
                    txtSku.Focus()
                Case Else
            End Select
        Else
            strCan = strCan + "3"
            lblCan.Text = strCan
            Me.ActiveControl = Me.txtSku
            txtSku.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Boton1, with digit 4.
    ''' </summary>
    Private Sub Boton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton4.Click
        If bolCmbCubPro And bolPro50 Then
            Exhibir_MsgNoAutPromo()
            Exit Sub
        End If

        If Len(lblCan.Text) >= intMaxDig Then
            Exhibir_MsgExcCan()
            Exit Sub
        End If

        If intNum = 0 Then
            Select Case bolTabPre
                Case True
                    intTabPre = 4
                    intNum = 1
                Case False
                    If bolCmb Or bolCmbMac Then
                        Exhibir_MsgTerminarCmb()
                        Exit Sub
                    End If

                    strCan = strCan + "4"
                    lblCan.Text = strCan
                    Me.ActiveControl = Me.txtSku
                    txtSku.Focus()
                Case Else
            End Select
        Else
            strCan = strCan + "4"
            lblCan.Text = strCan
            Me.ActiveControl = Me.txtSku
            txtSku.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same flow as Boton1, with digit 5. Once intNum is non-zero, the digit is appended with no
    ''' price-table or combo test.
    ''' </summary>
    Private Sub Boton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton5.Click
        If bolCmbCubPro And bolPro50 Then
            Exhibir_MsgNoAutPromo()
            Exit Sub
        End If

        If Len(lblCan.Text) >= intMaxDig Then
            Exhibir_MsgExcCan()
            Exit Sub
        End If

        If intNum = 0 Then
            Select Case bolTabPre
                Case True
                    intTabPre = 5
                    intNum = 1
                Case False
                    If bolCmb Or bolCmbMac Then
                        Exhibir_MsgTerminarCmb()
                        Exit Sub
                    End If

                    strCan = strCan + "5"
                    lblCan.Text = strCan
                    Me.ActiveControl = Me.txtSku
                    txtSku.Focus()
                Case Else
            End Select
        Else

            strCan = strCan + "5"
            lblCan.Text = strCan
            Me.ActiveControl = Me.txtSku
            txtSku.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same flow as Boton1, with digit 6.
    ''' </summary>
    Private Sub Boton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton6.Click
        If bolCmbCubPro And bolPro50 Then
            Exhibir_MsgNoAutPromo()
            Exit Sub
        End If

        If Len(lblCan.Text) >= intMaxDig Then
            Exhibir_MsgExcCan()
            Exit Sub
        End If

        If intNum = 0 Then
            Select Case bolTabPre
                Case True
                    intTabPre = 6
                    intNum = 1
                Case False
                    If bolCmb Or bolCmbMac Then
                        Exhibir_MsgTerminarCmb()
                        Exit Sub
                    End If

                    strCan = strCan + "6"
                    lblCan.Text = strCan
                    Me.ActiveControl = Me.txtSku
                    txtSku.Focus()
                Case Else
            End Select
        Else
            strCan = strCan + "6"
            lblCan.Text = strCan
            Me.ActiveControl = Me.txtSku
            txtSku.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same flow as Boton1, with digit 7.
    ''' </summary>
    Private Sub Boton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton7.Click
        If bolCmbCubPro And bolPro50 Then
            Exhibir_MsgNoAutPromo()
            Exit Sub
        End If

        If Len(lblCan.Text) >= intMaxDig Then
            Exhibir_MsgExcCan()
            Exit Sub
        End If

        If intNum = 0 Then
            Select Case bolTabPre
                Case True
                    intTabPre = 7
                    intNum = 1
                Case False
                    If bolCmb Or bolCmbMac Then
                        Exhibir_MsgTerminarCmb()
                        Exit Sub
                    End If

                    strCan = strCan + "7"
                    lblCan.Text = strCan
                    Me.ActiveControl = Me.txtSku
                    txtSku.Focus()
                Case Else
            End Select
        Else
            strCan = strCan + "7"
            lblCan.Text = strCan
            Me.ActiveControl = Me.txtSku
            txtSku.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same flow as Boton1, with digit 8.
    ''' </summary>
    Private Sub Boton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton8.Click
        If bolCmbCubPro And bolPro50 Then
            Exhibir_MsgNoAutPromo()
            Exit Sub
        End If

        If Len(lblCan.Text) >= intMaxDig Then
            Exhibir_MsgExcCan()
            Exit Sub
        End If

        If intNum = 0 Then
            Select Case bolTabPre
                Case True
                    intTabPre = 8
                    intNum = 1
                Case False
                    If bolCmb Or bolCmbMac Then
                        Exhibir_MsgTerminarCmb()
                        Exit Sub
                    End If

                    strCan = strCan + "8"
                    lblCan.Text = strCan
                    Me.ActiveControl = Me.txtSku
                    txtSku.Focus()
                Case Else
            End Select
        Else

            strCan = strCan + "8"
            lblCan.Text = strCan
            Me.ActiveControl = Me.txtSku
            txtSku.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same flow as Boton1, with digit 9. The digit limit is still checked before any branch.
    ''' </summary>
    Private Sub Boton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Boton9.Click
        If bolCmbCubPro And bolPro50 Then
            Exhibir_MsgNoAutPromo()
            Exit Sub
        End If

        If Len(lblCan.Text) >= intMaxDig Then
            Exhibir_MsgExcCan()
            Exit Sub
        End If

        If intNum = 0 Then
            Select Case bolTabPre
                Case True
                    intTabPre = 9
                    intNum = 1
                Case False
                    If bolCmb Or bolCmbMac Then
                        Exhibir_MsgTerminarCmb()
                        Exit Sub
                    End If

                    strCan = strCan + "9"
                    lblCan.Text = strCan
                    Me.ActiveControl = Me.txtSku
                    txtSku.Focus()
                Case Else
            End Select
        Else
            strCan = strCan + "9"
            lblCan.Text = strCan
            Me.ActiveControl = Me.txtSku
            txtSku.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Btn_Salir()
    End Sub
    ''' <summary>
    ''' Leaves the order screen. The timer is stopped first so it cannot fire while the account is
    ''' being closed. The exit flags are set and the separate-note collection state is cleared.
    ''' </summary>
    Private Sub Btn_Salir()
        Timer1.Enabled = False
        mPan = 1
        mSalirCta = 1
        mbolCobNotSep = False
        mNotSep = 0

        ' When btn88910 is set, the form stays open and only the must-charge message is shown.
        If btn88910 Then
            Msg_DebeCobrar()
        Else

            ' A failed server check is ignored so the screen can still close.
            Try
                Verifica_CnxSvr()
            Catch ex As Exception
            End Try
            ' A new record goes through Salir, which handles deactivation, deletion and inventory.
            If bolNvoReg Then
                Salir()
                Me.Close()
            Else
                ' For an existing account with no payment and no lines, the account is deleted
                ' before being deactivated.
                If bolPago = False Then
                    If davCdx.Count = 0 Then Borrar_Cta()
                End If

                mSalirOrd = 1
                Inactivar_Cuenta()
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns stock for every grid line not marked as sent ("s") whose PLU has the 4th flag
    ''' character set to "1". The loop runs over davCdx.Count but reads grdCdx rows, so the grid
    ''' rows must line up with davCdx.
    ''' </summary>
    Private Sub Verificar_Inventario()
        cnnBDInv.ConnectionString = modstrcnnBDPdv
        cnnBDInv.Open()
        For intI = 0 To davCdx.Count - 1
            ' Each cell read has its own Try, so a missing or null cell yields "" or 0 instead of
            ' stopping the loop. A quantity that fails conversion still sends a call with 0.
            Try
                strStaEnv = grdCdx.Rows(intI).Cells("StaEnv").Value.ToString.Trim
            Catch ex As Exception
                strStaEnv = ""
            End Try
            Try
                intCan = CInt(grdCdx.Rows(intI).Cells("Can2").Value)
            Catch ex As Exception
                intCan = 0
            End Try
            Try
                strPluX = grdCdx.Rows(intI).Cells("Plu").Value.ToString.Trim
            Catch ex As Exception
                strPluX = ""
            End Try
            Try
                mVecPlu = grdCdx.Rows(intI).Cells("Vec").Value.ToString.Trim
            Catch ex As Exception
                mVecPlu = ""
            End Try
            If strStaEnv <> "s" Then
                If Mid(mVecPlu, 4, 1) = "1" Then  'si controla inventario?
                    ' Builds the command text in strInv for Inventario_EnLinea while cnnBDInv is
                    ' open. Example: quantity 2 on PLU "1001" gives "EXEC dbo.sp_SumarInv " +
                    ' PreparaStr(2) + "," + PreparaStr("1001").
                    strInv = "EXEC dbo.sp_SumarInv " + PreparaStr(intCan) + "," + PreparaStr(strPluX)
                    Inventario_EnLinea()
                End If
            End If
        Next intI
        ' The connection is opened at the start and closed and disposed here, once for the whole
        ' loop, not once per row.
        cnnBDInv.Close()
        cnnBDInv.Dispose()
    End Sub

    ''' <summary>
    ''' The order of steps matters: deactivate the account, count sent lines, and delete the account
    ''' only if none were sent. For a new order (bolNvoCdx), stock is then returned for the unsent
    ''' lines.
    ''' </summary>
    Private Sub Salir()
        mSalirOrd = 1
        Inactivar_Cuenta()
        Verificar_Plus_s()
        If intSend = 0 Then Borrar_Cta()

        If bolNvoCdx = True Then
            Verificar_Inventario()
        End If
    End Sub

    ''' <summary>
    ''' intSend ends at 0 or 1. The loop stops at the first line marked "s", so intSend works as a
    ''' flag, not a count.
    ''' </summary>
    Private Sub Verificar_Plus_s()
        intSend = 0
        For intI = 0 To davCdx.Count - 1
            Try
                strStaEnv = grdCdx.Rows(intI).Cells("StaEnv").Value.ToString.Trim
            Catch ex As Exception
                strStaEnv = ""
            End Try

            If strStaEnv = "s" Then
                intSend = intSend + 1
                Exit For
            End If
        Next intI
    End Sub

#End Region

#Region "BOTONES Y FORMA"
    ''' <summary>
    ''' Each Asignar_ method loads the image file named by strBoton onto one button, so strBoton
    ''' must be set before the call. A missing or unreadable file leaves the button with no
    ''' background image instead of raising an error.
    ''' </summary>
    Private Sub Asignar_BtnEnviar()
        Try
            btnEnviar.BackgroundImage = Image.FromFile(strBoton)
        Catch ex As Exception
            btnEnviar.BackgroundImage = Nothing
        End Try
    End Sub
    Private Sub Asignar_BtnIzq()
        Try
            btnIzq.BackgroundImage = Image.FromFile(strBoton)
        Catch ex As Exception
            btnIzq.BackgroundImage = Nothing
        End Try
    End Sub
    Private Sub Asignar_BtnDer()
        Try
            btnDer.BackgroundImage = Image.FromFile(strBoton)
        Catch ex As Exception
            btnDer.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnImprimir()
        Try
            btnImprimir.BackgroundImage = Image.FromFile(strBoton)
        Catch ex As Exception
            btnImprimir.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnMasOpc()
        Try
            btnMasOpc.BackgroundImage = Image.FromFile(strBoton)
        Catch ex As Exception
            btnMasOpc.BackgroundImage = Nothing
        End Try
    End Sub
    Private Sub Asignar_BtnOcuTab()
        Try
            btnOcuTab.BackgroundImage = Image.FromFile(strBoton)
        Catch ex As Exception
            btnOcuTab.BackgroundImage = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this sets the image on btnReord.
    ''' </summary>
    Private Sub Asignar_BtnModNot()
        Try
            btnReord.BackgroundImage = Image.FromFile(strBoton)
        Catch ex As Exception
            btnReord.BackgroundImage = Nothing
        End Try
    End Sub
    Private Sub Asignar_BtnTotal()
        Try
            btnTotal.BackgroundImage = Image.FromFile(strBoton)
        Catch ex As Exception
            btnTotal.BackgroundImage = Nothing
        End Try
    End Sub
    Private Sub Asignar_BtnEfectivo()
        Try
            btnEfectivo.BackgroundImage = Image.FromFile(strBoton)
        Catch ex As Exception
            btnEfectivo.BackgroundImage = Nothing
        End Try
    End Sub
    Private Sub Asignar_BtnTabIni()
        Try
            btnTabIni.BackgroundImage = Image.FromFile(strBoton)
        Catch ex As Exception
            btnTabIni.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnBorCan()
        Try
            btnBorCan.BackgroundImage = Image.FromFile(strBoton)
        Catch ex As Exception
            btnBorCan.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnSalir()
        Try
            btnSalir.BackgroundImage = Image.FromFile(strBoton)
        Catch ex As Exception
            btnSalir.BackgroundImage = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Shows the message dialog modally with a wait cursor. Callers set mMsg1, mMsg1Aut and
    ''' mintMsgAut before calling, as Boton_Enter does. Dispose is needed because a form shown with
    ''' ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frmPosMensaje As New frmPos_Mensaje
        frmPosMensaje.ShowDialog()
        frmPosMensaje.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same modal pattern as Exhibir_Mensaje, for the confirmation dialog.
    ''' </summary>
    Private Sub Exhibir_Confirmacion()
        Cursor.Current = Cursors.WaitCursor
        Dim frmPosConfirmar As New frmPos_Confirmar
        frmPosConfirmar.ShowDialog()
        frmPosConfirmar.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "GRID"
    ''' <summary>
    ''' Changes only the on-screen column order. Code that reads cells by name, such as Can2, Plu
    ''' and StaEnv, is unaffected. Every listed name must exist in grdCdx, or the column lookup
    ''' returns nothing and setting DisplayIndex fails.
    ''' </summary>
    Private Sub Ordenar_ColumnasCdx()
        With grdCdx
            .Columns("Can2").DisplayIndex = 0
            .Columns("NomL").DisplayIndex = 1
            .Columns("Ext2").DisplayIndex = 2
            .Columns("StaEnv").DisplayIndex = 3
            .Columns("Nota").DisplayIndex = 4
            .Columns("Hor").DisplayIndex = 5
            .Columns("Meo").DisplayIndex = 6
            .Columns("Plu").DisplayIndex = 7
            .Columns("Uni2").DisplayIndex = 8
            .Columns("TabPre").DisplayIndex = 9
            .Columns("Loc").DisplayIndex = 10
            .Columns("Pos").DisplayIndex = 11
            .Columns("TabIva").DisplayIndex = 12
            .Columns("Iva").DisplayIndex = 13
            .Columns("Vod").DisplayIndex = 14
            .Columns("MotCanc").DisplayIndex = 15
            .Columns("GteCanc").DisplayIndex = 16
            .Columns("HorCanc").DisplayIndex = 17
            .Columns("Sku").DisplayIndex = 18

        End With
    End Sub
#End Region

End Class
