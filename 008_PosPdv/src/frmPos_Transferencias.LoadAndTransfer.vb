' Moves the items of one point-of-sale account, identified by mPtr, mCta and mAbr, to the account
' given by mPtr2, mCta2 and mAbr2, either wholly or only the rows selected in grdCdxF.
' Flecha_Transferir is the entry point: it picks the case, opens cnnBDCtaF, and for each row calls
' Actualizar_Transferencia to rewrite PdvCta, PdvCdx and PdvPag and Registrar_TransferenciaPlu to
' log the row, then logs the whole move with Registrar_TransferenciaCta. The methods pass data
' through form-level fields rather than parameters: strCtaF holds the SQL for the next
' Actualizar_* call, intPtr picks the account for InActivar_Cuenta, and bolActCta lets
' account-wide statements run once per transfer. The load handler can run a whole transfer at once
' and close the form when mOpcAm is 2, and the keypad buttons build the entry in strCve.
Imports System.Data.SqlClient
Partial Public Class frmPos_Transferencias
    Inherits System.Windows.Forms.Form


    Private Sub frmPos_Transferencias_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intTab = 3
        Inicializar()
        ' The custom button layout is built only when the 61st character of mVecPos (Mid is
        ' 1-based) is "1" and mExisteBotPer is set.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                Combo_Colores()

                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()

                Cargar_teclado()
                Exhibe_Teclado()

                Cargar_Btn()

                ' intI, intSta and intBtn are the inputs of the button helpers; intSta is set to 1
                ' only around the calls that use it and put back to 0 afterwards.
                intI = 4 : intSta = 1
                Leer_BtnBas7()
                Asignar_Boton7()
                intSta = 0

                ' intI doubles as the loop counter, so Exhibe_BtnRep sees each index from 1 to
                ' intMaxRep in turn.
                For intI = 1 To intMaxRep
                    Exhibe_BtnRep()
                Next

                intI = 64 : intSta = 1 : intBtn = 10
                Asignar_Boton7()
                intI = 10
                Exhibe_BtnRep()
                intSta = 0

            End If
        End If
        ' mGrdView is reassigned before each ResizeGridView call because it is the variable passed
        ' in, so the three grids get scaled to mWidht and mHeight along with the form.
        If mRes = 1 Then
            Dim objResolucion As New claseResizeForm

            objResolucion.ResizeForm(Me, mWidht, mHeight)

            mGrdView = grdCta
            objResolucion.ResizeGridView(mGrdView)

            mGrdView = grdCdxF
            objResolucion.ResizeGridView(mGrdView)

            mGrdView = grdCdxD
            objResolucion.ResizeGridView(mGrdView)

            Me.CenterToScreen()

        End If

        ' Unattended path: both pointers come from mPtrTrf, the whole account is transferred, and
        ' mOpcAm is reset to 0 before closing so a later load of the form does not repeat the
        ' transfer.
        If mAut <> 9 AndAlso mOpcAm = 2 Then
            mPtr = mPtrTrf
            intPtr = mPtrTrf
            Leer_Cdx()
            intPlu = davCdxF.Count
            Flecha_Transferir()
            mOpcAm = 0
            Me.Close()
        End If

        If mAut = 9 Then
            btnCambTur.Visible = True
        End If

    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Verificar_Inactivar()
        Me.Close()
    End Sub

    ''' <summary>
    ''' InActivar_Cuenta is given its account through intPtr, so intPtr is set to the source pointer
    ''' and then, only when bolExiCtaDes is set, to the destination pointer; nothing happens unless
    ''' bolReg is set.
    ''' </summary>
    Private Sub Verificar_Inactivar()
        If bolReg Then
            intPtr = mPtr
            InActivar_Cuenta()
            If bolExiCtaDes Then
                intPtr = mPtr2
                InActivar_Cuenta()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Releases the accounts held by the current transfer before Inicializar clears the form for
    ''' another one.
    ''' </summary>
    Private Sub btnNvaTransf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNvaTransf.Click
        Verificar_Inactivar()
        Inicializar()
    End Sub

    Private Sub picTransf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picTransf.Click
        Flecha_Transferir()
    End Sub

    Private Sub Flecha_Transferir()

        'Transferir de cuenta

        If mAut = "9" Then
            ' Worked cases for mAut "9": same account and different mAbr gives intMet 1, different
            ' account with same mAbr gives 3, both different gives 2, and both equal leaves intMet
            ' as it was; any other mAut gets 3.
            If mCta = mCta2 Then
                If mAbr = mAbr2 Then
                Else
                    intMet = 1
                End If
            Else
                If mAbr = mAbr2 Then
                    intMet = 3
                Else
                    intMet = 2
                End If
            End If
        Else
            intMet = 3
        End If

        ' Before anything is written, methods 2 and 3 check the destination through Leer_Cuenta3
        ' unless bolExiCtaDes is already set; a status of "1" refuses the transfer, clears mPtr2,
        ' releases the accounts and resets the form.
        If Not bolExiCtaDes Then            'Sept 2012
            Select Case intMet
                Case 2, 3
                    Leer_Cuenta3()
                    If bolExisteCta Then
                        If strStaAct = "1" Then
                            mMsg1Aut = "NO  AUTORIZADO"
                            mMsg1 = "Cuenta abierta por el número " & strAbr2
                            Exhibe_Msg()
                            mPtr2 = 0
                            Verificar_Inactivar()
                            Inicializar()
                            Exit Sub
                        End If
                    End If
            End Select
        End If

        If mAut = "9" Then       'Verifica si existe cta2 en PdvCdx 
            ' bolJuntarCtas is true when davCdxD already has rows, which makes
            ' Actualizar_Transferencia move rows onto mPtr2 instead of rewriting the source
            ' account's header.
            If davCdxD.Count = 0 Then
                bolJuntarCtas = False
            Else
                bolJuntarCtas = True
            End If
            ' Verificar_FilasSeleccionadas sets intSel; with rows selected and bolStaCta set the
            ' transfer stops here, before the connection is opened.
            Verificar_FilasSeleccionadas()
            If intSel > 0 Then
                If bolStaCta Then
                    mMsg1Aut = "NO  AUTORIZADO"
                    mMsg1 = "Cuenta " & mCta2 & " no existe "
                    Exhibe_Msg()
                    Exit Sub
                End If
            End If
        Else
            bolJuntarCtas = False
        End If

        ' strTip "0" marks a whole transfer and "1" a partial one; for example 5 rows with 2
        ' selected gives intPlu 2 and strTip "1", with none selected intPlu 5 and strTip "0".
        If mAut = "9" Then
            If intSel = 0 Then
                intPlu = davCdxF.Count
                strTip = "0"
            Else
                intPlu = intSel
                strTip = "1"
            End If

        Else
            intPlu = davCdxF.Count
            intSel = 0
            strTip = "0"
        End If

        ' Open sits outside the Try, so a connection failure goes to the caller with nothing
        ' written.
        cnnBDCtaF.ConnectionString = modstrcnnBDPdv
        cnnBDCtaF.Open()
        Try

        ' Taken once before the loop so every PdvTfp row and the PdvTfc row of this transfer carry
        ' the same HH:mm.
        strHor = Now.ToString("HH:mm")

        ' Account-wide statements in Actualizar_Transferencia run only while bolActCta is true and
        ' clear it, so they run for the first processed row and not again.
        bolActCta = True
        ' The same index intI reads davCdxF and grdCdxF.Rows(intI).Selected, so the grid rows must
        ' stay in the order of davCdxF.
        For intI = 0 To davCdxF.Count - 1
            Asignar_Valores1dav()
            Asignar_ValoresString()

            ' Rows whose strCanX is empty get their name shifted right by three spaces.
            If strCanX = "" Then
                strNomLX = "   " & strNomLX
            End If

            If intSel = 0 Then
                Asignar_Grid2()
                Actualizar_Transferencia()
                Registrar_TransferenciaPlu()
            Else
                If grdCdxF.Rows(intI).Selected Then
                    Asignar_Grid2()
                    Actualizar_Transferencia()
                    Registrar_TransferenciaPlu()
                End If
            End If

        Next
        ' One summary row per transfer, written after all row entries, using intPlu and strTip.
        Registrar_TransferenciaCta()

        ' A partial transfer points intPtr back at mPtr before Exhibe_Nota1; a whole one shows
        ' Exhibe_Nota2 instead.
        Select Case intSel
            Case 0
                Exhibe_Nota2()
            Case Else
                intPtr = mPtr
                Exhibe_Nota1()
        End Select

        Beep()

        Catch ex As Exception
            ' A failed statement stops the transfer here; the rows written before it stay.
            mMsg1Aut = "ERROR"
            mMsg1 = "No se transfirió la cuenta " & mCta & ": " & ex.Message
            Exhibe_Msg()
        Finally
            ' The connection is closed and disposed on success and on failure; its
            ' ConnectionString is assigned again at the start of each transfer.
            cnnBDCtaF.Close()
            cnnBDCtaF.Dispose()
        End Try

        ' The note grid is reset only after a whole transfer; picTransf is re-enabled in every
        ' case that reaches this point.
        If intSel = 0 Then
            Iniciar_GridNota1()
        End If
        grdCdxD.ClearSelection()

        picTransf.Enabled = True

    End Sub

    ''' <summary>
    ''' Deletes the source PdvCta row only when vwCdx shows no rows left under mPtr, which after a
    ''' whole merge is the case because the rows were moved to mPtr2; the deletion is logged, and a
    ''' failing count or delete is ignored.
    ''' </summary>
    Private Sub Borrar_Cta()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        'Verificar que si existe  cuenta1 en  PDVCDX  si  es negativa no borra la cta
        strSum = "SELECT COUNT(aCve) FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim objSum As Object
            objSum = cmdSum.ExecuteScalar()
            ' A DBNull count leaves the account in place.
            If IsDBNull(objSum) Then
            Else
                intSum = objSum
                If intSum = 0 Then
                    strCta = "DELETE PdvCta WHERE PdvCta_Con = " & PreparaStr(mPtr)
                    dapCta.DeleteCommand = New SqlCommand(strCta, cnnBDCta)
                    strDatos = strCta : Actualiza_datosCta()

                    strMsgLog = "Transfer Borra cuenta Ptr:" & mPtr.ToString & "  Cta:" & mCta & "  Pos:" & mPos & "  transferida a  Ptr:" & mPtr2.ToString & "  Cta:" & mCta2
                    Grabar_ErrLog()
                End If
            End If

        Catch ex As Exception
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

    ''' <summary>
    ''' Appends one line to a per-terminal log on the drive of the current directory; for example
    ''' with CurDir "D:\Apps" and mPos 3 it writes D:\SierraDocs\Bitacoras\Pdv\Bitacora_Pos3.log,
    ''' each line starting with the upper-cased date and time.
    ''' </summary>
    Private Sub Grabar_ErrLog()

        Dim ErrLog As System.IO.StreamWriter = Nothing
        Try
            ErrLog = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) + "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & ".log", True)
            ErrLog.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            ErrLog.Close()

        Catch ex As Exception
            ' Any failure to open or write is swallowed; the writer is disposed here only if it
            ' was opened, and the normal path closes it above.
            If ErrLog IsNot Nothing Then ErrLog.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Chooses the SQL by comparing the two accounts: same account with a new mAbr rewrites mAbr on
    ''' the source, a different account without merging renames the source account in place (rows
    ''' keep pointer mPtr), and a merge moves rows and payments onto mPtr2.
    ''' </summary>
    Private Sub Actualizar_Transferencia()

        If mCta = mCta2 Then
            If mAbr = mAbr2 Then
            Else
                If bolActCta Then
                    strCtaF = "UPDATE PdvCta SET PdvCta_Abr = " & PreparaStr(mAbr2) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                    Actualizar_Cuenta()

                    strCtaF = "UPDATE PdvCdx SET PdvCdx_Abr = " & PreparaStr(mAbr2) & " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)
                    Actualizar_CdxPlus()
                    bolActCta = False         'Jul2012
                End If
            End If
        Else
            ' When bolJuntarCtas is false, selection does not narrow the update: PdvCta and all
            ' PdvCdx rows of mPtr are changed once.
            Select Case bolJuntarCtas
                Case False
                    If mAbr = mAbr2 Then
                        If bolActCta Then                                       'Jul2012
                            strCtaF = "UPDATE PdvCta SET PdvCta_Cta = " & PreparaStr(mCta2) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                            Actualizar_Cuenta()

                            strCtaF = "UPDATE PdvCdx SET PdvCdx_Cta = " & PreparaStr(mCta2) & " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)
                            Actualizar_CdxPlus()
                            bolActCta = False               'Jul2012
                        End If
                    Else
                        If bolActCta Then
                            strCtaF = "UPDATE PdvCta SET PdvCta_Cta = " & PreparaStr(mCta2) & " ,PdvCta_Abr = " & PreparaStr(mAbr2) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                            Actualizar_Cuenta()

                            strCtaF = "UPDATE PdvCdx SET PdvCdx_Cta = " & PreparaStr(mCta2) & " ,PdvCdx_Abr = " & PreparaStr(mAbr2) & " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)
                            Actualizar_CdxPlus()
                            bolActCta = False               'Jul2012
                        End If
                    End If

                Case True
                    Select Case intSel
                        Case 0
                            If bolActCta Then

                                ' Rows and payments are moved to mPtr2 before Validar_Plu929 and
                                ' Borrar_Cta, so the 929 check sees the payments of both accounts
                                ' and the count finds mPtr empty.
                                strCtaF = "UPDATE PdvCdx SET PdvCdx_Cta = " & PreparaStr(mCta2) & " ,PdvCdx_Abr = " & PreparaStr(mAbr2) & " ,PdvCdx_Ptr = " & PreparaStr(mPtr2) & " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)
                                Actualizar_CdxPlus()

                                'Jun 2010 vwPag
                                strCtaF = "UPDATE PdvPag SET PdvPag_Cta = " & PreparaStr(mCta2) & " ,PdvPag_Abr = " & PreparaStr(mAbr2) & " ,PdvPag_Ptr = " & PreparaStr(mPtr2) & " WHERE PdvPag_Ptr = " & PreparaStr(mPtr)
                                Actualizar_CdxPlus()

                                'Feb 2012 vwPag
                                Validar_Plu929()

                                Borrar_Cta()

                                bolActCta = False         'Jul2012
                            End If

                        Case Else
                            ' With unselected rows remaining, only the current row (by PdvCdx_Cve
                            ' = intPtrC) moves and payments and the account stay; for example 5
                            ' rows with 2 selected moves 2 rows one by one, while 5 of 5 selected
                            ' falls through to the whole merge once.
                            If Me.davCdxF.Count - intSel > 0 Then
                                strCtaF = "UPDATE PdvCdx SET  PdvCdx_Cta = " & PreparaStr(mCta2) & " ,PdvCdx_Abr = " & PreparaStr(mAbr2) & " ,PdvCdx_Ptr = " & PreparaStr(mPtr2) & " WHERE PdvCdx_Cve = " & PreparaStr(intPtrC)
                                Actualizar_CdxPlus()

                            Else
                                If bolActCta Then

                                    strCtaF = "UPDATE PdvCdx SET PdvCdx_Cta = " & PreparaStr(mCta2) & " ,PdvCdx_Abr = " & PreparaStr(mAbr2) & " ,PdvCdx_Ptr = " & PreparaStr(mPtr2) & " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)
                                    Actualizar_CdxPlus()

                                    'Jun 2010 vwPag
                                    strCtaF = "UPDATE PdvPag SET PdvPag_Cta = " & PreparaStr(mCta2) & " ,PdvPag_Abr = " & PreparaStr(mAbr2) & " ,PdvPag_Ptr = " & PreparaStr(mPtr2) & " WHERE PdvPag_Ptr = " & PreparaStr(mPtr)
                                    Actualizar_CdxPlus()

                                    'Feb 2012 vwPag
                                    Validar_Plu929()

                                    Borrar_Cta()
                                    bolActCta = False
                                End If
                            End If
                    End Select
            End Select
        End If


    End Sub

    ''' <summary>
    ''' After a merge the destination may hold several payments whose plu starts with "929";
    ''' Exhibe_Pag loads them into davPag and every one except the first is deleted and logged.
    ''' </summary>
    Private Sub Validar_Plu929()
        strPag = "SELECT * FROM vwPag WHERE aPtr = " & PreparaStr(mPtr2) & " AND SUBSTRING(aPlu, 1, 3) = " & PreparaStr("929")
        Exhibe_Pag()

        ' Example: 3 such payments give indices 1 and 2 deleted and index 0 kept; a failing delete
        ' is skipped and the loop goes on.
        If davPag.Count > 1 Then
            For intJ = 1 To Me.davPag.Count - 1

                Try
                    intCon = davPag(intJ).Item("aCon")

                    strCta = "DELETE PdvPag WHERE PdvPag_Con = " & PreparaStr(intCon)
                    dapCta.DeleteCommand = New SqlCommand(strCta, cnnBDCta)
                    strDatos = strCta : Actualiza_datosCta()

                    strMsgLog = "Transfer Borra pago 929 Con:" & intCon.ToString & "  Ptr:" & mPtr & "  Ptr2:" & mPtr2
                    Grabar_ErrLog()

                Catch ex As Exception

                End Try
            Next
        End If

    End Sub

    ''' <summary>
    ''' Runs whatever statement the caller left in strCtaF on cnnBDCtaF through Actualiza_datos2;
    ''' Actualizar_CdxPlus below does the same.
    ''' </summary>
    Private Sub Actualizar_Cuenta()
        dapCtaF.UpdateCommand = New SqlCommand(strCtaF, cnnBDCtaF)
        strDatos = strCtaF : Actualiza_datos2()
    End Sub

    Private Sub Actualizar_CdxPlus()
        dapCtaF.UpdateCommand = New SqlCommand(strCtaF, cnnBDCtaF)
        strDatos = strCtaF : Actualiza_datos2()
    End Sub

    ''' <summary>
    ''' Moves the single PdvCdx row whose PdvCdx_Con equals intPtrX to the destination account.
    ''' </summary>
    Private Sub Actualizar_CdxPlu()
        strCtaF = "UPDATE PdvCdx SET PdvCdx_Cta = " & PreparaStr(mCta2) & " ,PdvCdx_Abr = " & PreparaStr(mAbr2) & " ,PdvCdx_Ptr = " & PreparaStr(mPtr2) & " WHERE PdvCdx_Con = " & PreparaStr(intPtrX)
        dapCtaF.UpdateCommand = New SqlCommand(strCtaF, cnnBDCtaF)
        strDatos = strCtaF : Actualiza_datos2()
    End Sub

    ''' <summary>
    ''' Inserts without a column list, so the values must stay in the column order of PdvTfp.
    ''' </summary>
    Private Sub Registrar_TransferenciaPlu()
        strCtaF = "INSERT INTO PdvTfp VALUES (" _
                & PreparaStr(strHor) & "," _
                & PreparaStr(mEmp) & "," _
                & PreparaStr(strPluX) & "," _
                & PreparaStr(mCta) & "," _
                & PreparaStr(mAbr) & "," _
                & PreparaStr(mCta2) & "," _
                & PreparaStr(mAbr2) & "," _
                & PreparaStr(mPos) & "," _
                & PreparaStr(mLoc) & "," _
                & PreparaStr(strTip) & "," _
                & PreparaStr(decCanX) & "," _
                & PreparaStr(decExtX) & ")"
        dapCtaF.InsertCommand = New SqlCommand(strCtaF, cnnBDCtaF)
        strDatos = strCtaF : Actualiza_datos2()
    End Sub

    ''' <summary>
    ''' Same positional insert for PdvTfc, storing intPlu as the number of rows moved.
    ''' </summary>
    Private Sub Registrar_TransferenciaCta()
        strCtaF = "INSERT INTO PdvTfc VALUES (" _
                & PreparaStr(strHor) & "," _
                & PreparaStr(mEmp) & "," _
                & PreparaStr(mCta) & "," _
                & PreparaStr(mAbr) & "," _
                & PreparaStr(mCta2) & "," _
                & PreparaStr(mAbr2) & "," _
                & PreparaStr(intPlu) & "," _
                & PreparaStr(mPos) & "," _
                & PreparaStr(mLoc) & "," _
                & PreparaStr(strTip) & "," _
                & PreparaStr(decExtX) & ")"
        dapCtaF.InsertCommand = New SqlCommand(strCtaF, cnnBDCtaF)
        strDatos = strCtaF : Actualiza_datos2()
    End Sub

    ''' <summary>
    ''' Keypad digits append to strCve, and Asignar_txtCve shows the entry in txtCve.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        strCve = strCve & "1"
        Asignar_txtCve()
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve = strCve & "2"
        Asignar_txtCve()
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve = strCve & "3"
        Asignar_txtCve()
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve = strCve & "4"
        Asignar_txtCve()
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve = strCve & "5"
        Asignar_txtCve()
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve = strCve & "6"
        Asignar_txtCve()
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve = strCve & "7"
        Asignar_txtCve()
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve = strCve & "8"
        Asignar_txtCve()
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strCve = strCve & "9"
        Asignar_txtCve()
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve = strCve & "0"
        Asignar_txtCve()
    End Sub

    ''' <summary>
    ''' Appends two zeros in one press.
    ''' </summary>
    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click
        strCve = strCve & "00"
        Asignar_txtCve()
    End Sub

    ''' <summary>
    ''' Drops the last character; an empty entry is left as is.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Len(strCve) = 0 Then
        Else
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            Cursor_AlFinal()
        End If
    End Sub
    
    ''' <summary>
    ''' An empty entry only refreshes txtCve; any other entry goes to Proceso_Enter.
    ''' </summary>
    Private Sub btnEnter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        If strCve = "" Then
            txtCve.Text = strCve
        Else
            Proceso_Enter()
        End If
    End Sub
End Class
