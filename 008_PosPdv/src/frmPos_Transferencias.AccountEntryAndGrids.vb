' Drives the transfer screen's two-step entry of a destination for a selected open account, and
' loads the account and line grids it shows. Clicking a row in grdCta picks the source account
' (mPtr, mCta, mAbr) and shows its lines. Digits typed into txtCve build up in strCve, and Enter
' or Down runs Proceso_Enter, which checks the destination account and, for mAut "9", switches
' bolStaCta to ask for an employee number. Flags such as bolStaCta, bolTrf, bolExiCtaDes and
' bolReg are shared form state that Inicializar resets. Each grid loader opens its own
' SqlConnection, fills a DataSet from a SQL string built with PreparaStr, and closes the
' connection in Finally.
Imports System.Data.SqlClient
Partial Public Class frmPos_Transferencias
    Inherits System.Windows.Forms.Form

#Region "Procedimientos"

    ''' <summary>
    ''' Handles one Enter of txtCve, with bolStaCta choosing the stage: False checks strCve as the
    ''' destination account, and True checks it as the employee number for that account. Every
    ''' rejection goes through Exhibe_Msg, which empties strCve so the user retypes from scratch.
    ''' </summary>
    Private Sub Proceso_Enter()
        Select Case bolStaCta
            Case False 'TECLEANDO CUENTA
                If Mid(mVecPos, 28, 1) = "1" Then 'PIDE CUENTA ALFA
                    strCve = strCve
                Else
                    ' Numeric accounts are left-padded with zeros to six characters, so "42"
                    ' becomes "000042". Math.Max keeps StrDup from getting a negative count, so
                    ' more than six digits stay unpadded.
                    strCve = StrDup(Math.Max(0, 6 - Len(strCve)), "0") & strCve
                End If
                txtCve.Text = strCve
                ' mCta2 keeps the full padded text even when strCve is cut below for table
                ' handling, so messages and the same-account check against mCta use this form.
                mCta2 = strCve
                mAbr2 = "" 'INICIALIZAR EL ABREVIADO
                'SI MANEJA MESAS, ANTES DE VALIDAR LA CUENTA, VERIFICAR QUE ESTE EN EL ADMINISTRADOR
                If Mid(mVecPos, 117, 1) = "1" Then
                    ' Only the last three characters are looked up in the table manager, so
                    ' "000042" becomes "042". Entries of any other length are looked up unchanged.
                    If Len(strCve) = 6 Then strCve = Mid(strCve, 4, 3) 'en caso de haber tecleado todos los digitos de invernadero y mesa
                    ' Leer_Cuenta2AM reports through bolExisteCta. A miss clears mPtr2 and leaves
                    ' through Exit Select, which still hides fraAlfa.
                    Leer_Cuenta2AM()
                    If bolExisteCta = False Then
                        mMsg1Aut = "NO  AUTORIZADO  - La cuenta no existe en el administrador de mesas"
                        mMsg1 = "La cuenta " & mCta2 & " no existe"
                        Exhibe_Msg()
                        mPtr2 = 0 'INICIALIZAR SIN CUENTA
                        Exit Select
                    End If

                End If
                If strCve <> "" Then

                    If Mid(mVecPos, 28, 1) = "1" Then 'CUENTA ALFA
                        ' Only non-numeric text is checked against the letter-plus-two-digits
                        ' pattern, so a purely numeric entry skips this block even in alpha mode.
                        If IsNumeric(strCve) = False Then
                            If Len(strCve) = 3 Then
                                ' The first character must exactly match one of the uppercase
                                ' letters listed, and the other two must be numeric and not "00".
                                ' So "B07" passes, while "B00" and "b07" are rejected.
                                Select Case Mid(strCve, 1, 1)
                                    Case "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z" 'LETRA
                                        If IsNumeric(Mid(strCve, 2, 2)) = False Then 'NUMERO
                                            Msg_CtaInvalida()
                                            ' Exit Sub here skips the final fraAlfa.Visible =
                                            ' False, unlike the wrong-length case below, which
                                            ' uses Exit Select.
                                            Exit Sub
                                        Else
                                            If Mid(strCve, 2, 2) = "00" Then
                                                Msg_CtaInvalida()
                                                Exit Sub
                                            End If
                                        End If
                                    Case Else
                                        Msg_CtaInvalida()
                                        Exit Sub
                                End Select
                            Else
                                Msg_CtaInvalida()
                                Exit Select
                            End If

                        End If
                    Else
                        ' Val of an all-zero entry such as "000000" is 0, so it is rejected and
                        ' bolTrf is cleared.
                        If Val(strCve) = 0 Then
                            mMsg1Aut = "NO  AUTORIZADO"
                            mMsg1 = "El valor cero no es permitido"
                            Exhibe_Msg()
                            bolTrf = False
                            Exit Select
                        End If
                    End If

                    ' Choosing the source account as the destination is refused unless mAut is
                    ' "9". In that case the account is kept and the flow moves on to choosing an
                    ' employee for it.
                    If mCta = mCta2 Then 'NO ES VALIDO LA MISMA CUENTA

                        If mAut <> "9" Then
                            mMsg1Aut = "NO  AUTORIZADO"
                            mMsg1 = "Es la misma cuenta."
                            Exhibe_Msg()
                        Else
                            ' Reloads grdCdxD from vwNot, filtered on the fixed key in strCveNot,
                            ' through Exhibir_Nota2 and Asignar_PrmGrdCdxD before the employee
                            ' stage starts.
                            strCveNot = "sierr"
                            strCdxD = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr(strCveNot)
                            Exhibir_Nota2()
                            Asignar_PrmGrdCdxD()
                            Label1.Text = "Ingresar  número de empleado"
                            ' Switching bolStaCta makes the next Enter take the employee branch.
                            ' strCve and txtCve are emptied first so the account digits are not
                            ' reused as an employee number.
                            bolStaCta = True
                            btnProRep.Visible = True '13-05-2011 ANTES DE APROBAR MESERO SE PODRA UTILIZAR REPORTE DEL GERENTE
                            txtCve.Text = ""
                            strCve = ""
                            txtCve.Focus()
                            If Mid(mVecEmp, 134, 1) = "1" Then
                                ' When position 134 of mVecEmp is "1", Preguntar_Mesero runs and
                                ' Proceso_Enter is called again at once. Because bolStaCta is
                                ' already True, that nested call takes the employee branch with
                                ' whatever strCve then holds.
                                Preguntar_Mesero()
                                Proceso_Enter()
                            End If
                        End If
                        Exit Select
                    End If
                    strCveNot = "sierr"
                    strCdxD = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr(strCveNot)
                    Exhibir_Nota2()
                    Asignar_PrmGrdCdxD()
                    Leer_Cuenta2()
                    ' strStaAct "1" marks the destination as open under the number shown from
                    ' mAbr2, and only mAut "9" may continue past it.
                    If strStaAct = "1" Then
                        If mAut <> "9" Then 'CUENTA DESTINO ABIERTA
                            mMsg1Aut = "NO  AUTORIZADO"
                            mMsg1 = "Cuenta abierta por el número " & mAbr2
                            Exhibe_Msg()
                            mPtr2 = 0 'INICIALIZAR SIN CUENTA 
                            Exit Select
                        End If
                    End If
                    bolExiCtaDes = False
                    If bolExisteCta = True Then 'EXISTE LA CUENTA
                        If mAut <> "9" Then
                            mMsg1Aut = "NO  AUTORIZADO"
                            mMsg1 = "La cuenta ya existe."
                            Exhibe_Msg()
                            Exit Select
                        Else
                            ' For mAut "9", moving into an existing account is allowed. intPtr is
                            ' pointed at mPtr2 so Leer_CdxDes and Exhibe_Nota2 read the
                            ' destination's lines, and the source grid and number pad are hidden
                            ' only when it has lines.
                            bolExiCtaDes = True
                            btnDes.Text = "CUENTA  " & mCta2 & "          Mesero  " & mAbr2
                            intPtr = mPtr2 'codigo de la cuenta  destino
                            Leer_CdxDes()
                            Activar_Cuenta() 'desbloqueo de la impresora
                            If davVwCdxD.Count > 0 Then
                                Exhibe_Nota2()
                                fraCtaDes.Visible = True
                                picTransf.Enabled = True
                                Asignar_colorAmarillo2()
                                grdCta.Visible = False
                                fraNum.Visible = False
                                grdCdxD.ClearSelection()
                            End If
                        End If
                    Else  'ES UNA CUENTA NUEVA
                        ' A new destination takes the current waiter mAbr, except for mAut "9",
                        ' who must name an employee in the next stage.
                        If mAut = "9" Then
                            Label1.Text = "Ingresar  número de empleado"
                            btnProRep.Visible = True '13-05-2011 ANTES DE APROBAR MESERO SE PODRA UTILIZAR REPORTE DEL GERENTE
                            bolStaCta = True
                            txtCve.Text = ""
                            strCve = ""
                            txtCve.Focus()
                            If Mid(mVecEmp, 134, 1) = "1" Then
                                Preguntar_Mesero()
                                Proceso_Enter()
                            End If
                        Else
                            mAbr2 = mAbr 'hacer actual al empleado
                            Exhibe_Cta()
                        End If
                    End If
                    ' bolTrf is set on every path that reaches here, including the move into the
                    ' employee stage. grdCdxF_CellClick needs it before enabling picTransf.
                    bolTrf = True
                End If
                fraAlfa.Visible = False
            Case True 'TECLEANDO EMPLEADO
                ' Employee numbers are padded to four digits, so "7" becomes "0007".
                strCve = StrDup(Math.Max(0, 4 - Len(strCve)), "0") & strCve 'RELLENAR CON CEROS HASTA COMPLETAR
                txtCve.Text = strCve
                mAbr2 = strCve
                If mAbr2 = "" Then
                    mMsg1Aut = "NO  AUTORIZADO"
                    mMsg1 = "Debe ingresar un número de empleado"
                    Exhibe_Msg()
                Else
                    ' A read failure is shown as ERROR with the exception text instead of
                    ' propagating, and it ends this Enter.
                    Try
                        Leer_Emp()
                    Catch ex As Exception
                        mMsg1Aut = "ERROR"
                        mMsg1 = "No se leyó el empleado " & mAbr2 & ": " & ex.Message
                        Exhibe_Msg()
                        Exit Select
                    End Try
                    If bolExisteEmp = False Then
                        mMsg1Aut = "NO  AUTORIZADO"
                        mMsg1 = "Número de empleado inválido."
                        Exhibe_Msg()
                    Else
                        ' strTur "1" means the employee is on an active shift, and any other value
                        ' is refused. The same account may be reused only with a different waiter:
                        ' mCta = mCta2 together with mAbr = mAbr2 is rejected.
                        If strTur = "1" Then 'SI ES TURNO ACTIVO
                            If mCta = mCta2 Then
                                If mAbr = mAbr2 Then
                                    mMsg1Aut = "NO  AUTORIZADO"
                                    mMsg1 = "Es la misma cuenta y mesero."
                                    Exhibe_Msg()
                                    Exit Select
                                End If
                            End If
                        Else 'ES BAJA O VACACIONES
                            mMsg1Aut = "NO  AUTORIZADO"
                            mMsg1 = "El empleado no está en turno."
                            Exhibe_Msg()
                            Exit Select
                        End If
                        btnDes.Text = "CUENTA  " & mCta2 & "          Mesero  " & mAbr2
                        fraCtaDes.Visible = True
                        fraNum.Visible = False
                        picTransf.Enabled = True
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Shared rejection for malformed alpha accounts. Besides showing the message and clearing
    ''' entry through Exhibe_Msg, it clears bolTrf so grdCdxF_CellClick stops enabling picTransf.
    ''' </summary>
    Private Sub Msg_CtaInvalida()
        mMsg1Aut = "NO  AUTORIZADO - Debe ser una letra ( A-I ) y 2 números ( 00-99 )"
        mMsg1 = "Cuenta inválida"
        Exhibe_Msg()
        bolTrf = False
    End Sub

    ''' <summary>
    ''' Shows the chosen destination account and waiter on btnDes, swaps the number pad for the
    ''' destination panel, and enables picTransf.
    ''' </summary>
    Private Sub Exhibe_Cta()
        btnDes.Text = "CUENTA  " & mCta2 & "          Mesero  " & mAbr2
        fraCtaDes.Visible = True
        fraNum.Visible = False
        picTransf.Enabled = True
    End Sub

    ''' <summary>
    ''' Every rejection ends here. mintMsgAut is zeroed before Exhibir_Mensaje, then the buffer and
    ''' box are emptied and focus returns so the next try starts blank.
    ''' </summary>
    Private Sub Exhibe_Msg()
        mintMsgAut = 0
        Exhibir_Mensaje()
        txtCve.Text = ""
        strCve = ""
        txtCve.Focus()
    End Sub


    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Cursor_AlFinal()
    End Sub

    ''' <summary>
    ''' After DeselectAll the selection length is 0, so SelectionStart becomes the text length and
    ''' the caret sits after the last character.
    ''' </summary>
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length

    End Sub


#End Region

#Region "Eventos"

    ''' <summary>
    ''' Enter and the Down arrow both submit the entry from KeyDown, because KeyPress marks Enter as
    ''' handled at its first check.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Enter()
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed, as is any character that is neither a digit nor a
        ' control character, so letters never reach strCve from the keyboard.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
                e.Handled = True
            End If
        End If
        ' Characters that pass the filter are also marked handled so the TextBox never inserts
        ' them itself. strCve is the real buffer and txtCve only mirrors it, with the caret moved
        ' to the end after each change.
        Select Case e.Handled
            Case False
                e.Handled = True
                Select Case e.KeyChar
                    Case Chr(Keys.Enter)
                        Proceso_Enter()
                    Case Chr(Keys.Back)
                        ' Backspace drops the last character of strCve, so "123" becomes "12". On
                        ' an empty buffer nothing happens.
                        If Len(strCve) <> 0 Then
                            strCve = Mid(strCve, 1, Len(strCve) - 1)
                            txtCve.Text = strCve
                            txtCve.Select(txtCve.Text.Length, 0)
                        End If
                    Case Else
                        ' Digits, and any other control character not handled above, are appended
                        ' as typed.
                        strCve = strCve & e.KeyChar.ToString
                        txtCve.Text = strCve
                        txtCve.Select(txtCve.Text.Length, 0)
                End Select
        End Select
    End Sub

#End Region

#Region "Funciones"

    ''' <summary>
    ''' Returns the form to the account-selection stage: clears the source and destination pointers
    ''' and flags, hides the transfer panels, and reloads grdCta.
    ''' </summary>
    Private Sub Inicializar()
        bolReg = False
        intMet = 0
        bolExiCtaDes = False
        mPtr = 0
        mPtr2 = 0
        fraCtaDes.Visible = False
        fraNum.Visible = False
        picTransf.Visible = False
        bolTrf = False
        grdCta.Visible = True
        bolStaCta = False
        txtCve.Text = ""
        strCve = ""
        Label1.Text = "Ingresar  número de cuenta"
        btnFue.Text = "CUENTAS  ABIERTAS"


        ' Users with mAut "9" see every account whose aStaAbi is "0", and everyone else sees only
        ' those whose aAbr matches mEmp.
        Select Case mAut
            Case "9"
                strCtaF = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("0")
            Case Else
                strCtaF = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("0") & " AND aAbr = " & PreparaStr(mEmp)
        End Select
        Exhibe_Ctas()
        Ordenar_ColumnasCta()
        Asignar_PrmGrdCta()

        grdCta.ClearSelection()
        fraAlfa.Visible = False
    End Sub

    ''' <summary>
    ''' Fills davPag from the query in strPag. Any failure is swallowed silently.
    ''' </summary>
    Private Sub Exhibe_Pag()
        Try
            ' The connection string is set on each call because the Finally block disposes the
            ' connection, which clears it.
            cnnBDPag.ConnectionString = modstrcnnBDPdv
            cnnBDPag.Open()

            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDPag)
            dasPag = New DataSet
            ' The filled table stays reachable through datPag and davPag after Finally disposes
            ' the DataSet and adapter.
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            If Not dasPag Is Nothing Then
                davPag = New DataView
                davPag = dasPag.Tables("tabPag").DefaultView
            End If

        Catch ex As Exception

        Finally
            dapPag.Dispose()
            dasPag.Dispose()
            cnnBDPag.Close()
            cnnBDPag.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the accounts matching strCtaF, set by Inicializar, and binds them to grdCta. Errors go
    ''' to a message box and leave the grid's earlier DataSource in place.
    ''' </summary>
    Private Sub Exhibe_Ctas()
        Try
            cnnBDCtaF.ConnectionString = modstrcnnBDPdv
            cnnBDCtaF.Open()

            dapCtaF.SelectCommand = New SqlCommand(strCtaF, cnnBDCtaF)
            dasCtaF = New DataSet
            dapCtaF.Fill(dasCtaF, "tabCtaF")
            datCtaF = dasCtaF.Tables("tabCtaF")
            If Not dasCtaF Is Nothing Then
                davCtaF = New DataView
                davCtaF = dasCtaF.Tables("tabCtaF").DefaultView
                grdCta.DataSource = davCtaF
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            dapCtaF.Dispose()
            dasCtaF.Dispose()
            cnnBDCtaF.Close()
            cnnBDCtaF.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Writes into the MinEsp column how many whole minutes each listed account has been open. For
    ''' example, Fec at 12:00 with the clock at 12:45 gives "45".
    ''' </summary>
    Private Sub Cargar_MinutosEspera()
        ' Rows are read by position up to davCtaF.Count, so grid rows must match the view's rows.
        ' An unreadable Fec counts as now, giving 0, and a failed write is skipped.
        For intI = 0 To davCtaF.Count - 1
            Try
                datFec = CDate(grdCta.Rows(intI).Cells("Fec").Value) 'CAPTURAR LA FECHA DE APERTURA DE LA CUENTA
            Catch ex As Exception
                datFec = Now
            End Try
            strMin = DateDiff(DateInterval.Minute, datFec, Now).ToString
            Try
                grdCta.Rows(intI).Cells("MinEsp").Value = strMin
            Catch ex As Exception
            End Try
        Next
    End Sub
    ''' <summary>
    ''' A click on the source lines enables picTransf only once a destination was accepted through
    ''' bolTrf and the source has lines.
    ''' </summary>
    Private Sub grdCdxF_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdCdxF.CellClick
        If davCdxF.Count > 0 Then
            If bolTrf = True Then
                picTransf.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the source account from the clicked row, reading each cell separately with its own
    ''' fallback. A missing or DBNull value, which makes .Trim throw, gives -1 for Con, "1" for Per
    ''' and NotC, and an empty string for the text cells.
    ''' </summary>
    Private Sub grdCta_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdCta.CellClick
        If davCtaF.Count > 0 Then
            Try
                mPtr = CInt(grdCta.Rows(grdCta.CurrentRow.Index).Cells("Con").Value)
            Catch ex As Exception
                mPtr = -1
            End Try
            Try
                mPer = CStr(grdCta.Rows(grdCta.CurrentRow.Index).Cells("Per").Value)
            Catch ex As Exception
                mPer = "1"
            End Try
            Try
                mNot = CStr(grdCta.Rows(grdCta.CurrentRow.Index).Cells("NotC").Value)
            Catch ex As Exception
                mNot = "1"
            End Try
            Try
                mCta = CStr(grdCta.Rows(grdCta.CurrentRow.Index).Cells("Cta").Value.Trim)
            Catch ex As Exception
                mCta = ""
            End Try
            Try
                mAbr = CStr(grdCta.Rows(grdCta.CurrentRow.Index).Cells("AbrC").Value.Trim)
            Catch ex As Exception
                mAbr = ""
            End Try
            Try
                mNomCta = CStr(grdCta.Rows(grdCta.CurrentRow.Index).Cells("NomCta").Value.Trim)
            Catch ex As Exception
                mNomCta = ""
            End Try


            ' The account is re-read by PdvCta_Con. strStaAct "1" means it is already open under
            ' strAbr, so the choice is refused and mPtr is reset to 0.
            strCta = "SELECT * FROM PdvCta WHERE PdvCta_Con = " & PreparaStr(CStr(mPtr))
            Leer_Cuenta1()
            If strStaAct = "1" Then
                mMsg1Aut = "NO  AUTORIZADO"
                mMsg1 = "Cuenta abierta por el número " & strAbr
                mintMsgAut = 0
                Exhibir_Mensaje()
                mPtr = 0 'INICIALIZAR SIN CUENTA
                Exit Sub
            End If
            ' intPtr must be set before Exhibe_Nota1, since Leer_CdxFue builds its query from
            ' intPtr.
            intPtr = mPtr
            Exhibe_Nota1()
            Activar_Cuenta() 'desbloqueo de la impresora
            fraCtaDes.Visible = False
            ' Moves to the destination-entry stage: the number pad is shown, picTransf is visible
            ' but disabled until a destination is accepted, and fraAlfa appears only in alpha
            ' mode.
            fraNum.Visible = True
            btnProRep.Visible = False
            picTransf.Visible = True
            picTransf.Enabled = False
            grdCta.Visible = False
            If Mid(mVecPos, 28, 1) = "1" Then 'CUENTA ALFA
                fraAlfa.Visible = True
            Else
                fraAlfa.Visible = False
            End If
            ' bolReg marks that a source account is selected, and Inicializar clears it.
            bolReg = True
        End If
    End Sub

    ''' <summary>
    ''' Resets grdCdxF, labels btnFue with the source account and waiter, then reads the lines for
    ''' intPtr. Cargar_Nota1, scrolling and highlighting run only when there are lines.
    ''' </summary>
    Private Sub Exhibe_Nota1() 'CARGAR EN LA PRIMERA CUENTA DE LA NOTA ACTUAL
        Iniciar_GridNota1()
        btnFue.Text = "CUENTA  " & mCta & "          Mesero  " & mAbr
        Leer_CdxFue()

        If davVwCdxF.Count > 0 Then
            Cargar_Nota1()
            Try
                ' Scrolls so the last line is visible. The setter can throw when the grid has no
                ' rows, which is ignored.
                grdCdxF.FirstDisplayedScrollingRowIndex = grdCdxF.RowCount - 1
            Catch ex As Exception
            End Try
            Asignar_colorAmarillo1()
        End If
    End Sub

    ''' <summary>
    ''' Same steps for the destination grid, using mCta2, mAbr2 and the lines read by Leer_CdxDes.
    ''' </summary>
    Private Sub Exhibe_Nota2() 'CARGAR EN LA SEGUNDA CUENTA LA NOTAEXISTENTE
        Iniciar_GridNota2()
        btnDes.Text = "CUENTA  " & mCta2 & "          Mesero  " & mAbr2
        Leer_CdxDes()
        If davVwCdxD.Count > 0 Then
            Cargar_Nota2()
            Try
                grdCdxD.FirstDisplayedScrollingRowIndex = grdCdxD.RowCount - 1
            Catch ex As Exception
            End Try
            Asignar_colorAmarillo2()
        End If
    End Sub

    ''' <summary>
    ''' Loads grdCdxF from vwNot, filtered on the fixed key in strCveNot, and applies its column
    ''' settings before the real lines are read.
    ''' </summary>
    Private Sub Iniciar_GridNota1()
        strCveNot = "sierr"
        strCdxF = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr(strCveNot)
        Exhibir_Nota1()
        Asignar_PrmGrdCdxF()
        grdCdxF.ClearSelection()
    End Sub

    Private Sub Iniciar_GridNota2()
        strCveNot = "sierr"
        strCdxD = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr(strCveNot)
        Exhibir_Nota2()
        Asignar_PrmGrdCdxD()
        grdCdxD.ClearSelection()
    End Sub
    ''' <summary>
    ''' Binds grdCdxF directly to the lines of account intPtr. dasCdxF is cleared first because it
    ''' is kept between calls and Fill adds rows to an existing table instead of replacing them.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            dasCdxF.Clear()
            cnnBDCdxF.ConnectionString = modstrcnnBDPdv
            cnnBDCdxF.Open()

            ' Lines whose aPlu starts with "9" are left out.
            strCdxF = "SELECT * FROM vwCdx WHERE aPtr = " & PreparaStr(CStr(intPtr)) & " AND NOT SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9")
            dapCdxF.SelectCommand = New SqlCommand(strCdxF, cnnBDCdxF)
            dapCdxF.Fill(dasCdxF, "tabCdxF")
            davCdxF = New DataView
            davCdxF = dasCdxF.Tables("tabCdxF").DefaultView
            grdCdxF.DataSource = davCdxF
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        Finally
            dapCdxF.Dispose()
            cnnBDCdxF.Close()
            cnnBDCdxF.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the source lines for intPtr into davVwCdxF without binding them. Callers test
    ''' davVwCdxF.Count and load the grid themselves.
    ''' </summary>
    Private Sub Leer_CdxFue()
        Try
            dasVwCdxF.Clear()
            cnnBDVwCdxF.ConnectionString = modstrcnnBDPdv
            cnnBDVwCdxF.Open()

            strVwCdxF = "SELECT * FROM vwCdx WHERE aPtr = " & PreparaStr(CStr(intPtr)) & " AND NOT SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9")
            dapVwCdxF.SelectCommand = New SqlCommand(strVwCdxF, cnnBDVwCdxF)
            dapVwCdxF.Fill(dasVwCdxF, "tabVwCdxF")
            davVwCdxF = New DataView
            davVwCdxF = dasVwCdxF.Tables("tabVwCdxF").DefaultView
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            dapVwCdxF.Dispose()
            cnnBDVwCdxF.Close()
            cnnBDVwCdxF.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Destination version of Leer_CdxFue. intPtr must already hold the destination pointer, as
    ''' Proceso_Enter sets it from mPtr2 before calling.
    ''' </summary>
    Private Sub Leer_CdxDes()
        Try
            dasVwCdxD.Clear()
            cnnBDVwCdxD.ConnectionString = modstrcnnBDPdv
            cnnBDVwCdxD.Open()
            strVwCdxD = "SELECT * FROM vwCdx WHERE aPtr = " & PreparaStr(CStr(intPtr)) & " AND NOT SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9")
            dapVwCdxD.SelectCommand = New SqlCommand(strVwCdxD, cnnBDVwCdxD)
            dapVwCdxD.Fill(dasVwCdxD, "tabVwCdxD")
            davVwCdxD = New DataView
            davVwCdxD = dasVwCdxD.Tables("tabVwCdxD").DefaultView
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            dapVwCdxD.Dispose()
            cnnBDVwCdxD.Close()
            cnnBDVwCdxD.Dispose()
        End Try
    End Sub
#End Region


End Class
