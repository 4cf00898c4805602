''' <summary>
''' Lets the user choose a note count for the current account and writes it to the PdvCta row whose
''' PdvCta_Con equals mPtr. The count comes from a digit key 1 to 9, or from mPer without any key
''' press when position 67 of mVecPos is "1"; the form closes as soon as the value is written. When
''' consolidated printing is on, any count above 1 is refused, reset to 1 and written again. When
''' position 61 of mVecPos is "1" and mExisteBotPer is set, the keypad and the exit button are
''' styled from vwBas rows: table 3 for the digits and table 7 for exit. Each reading loop copies
''' one row into shared fields and then calls a styling routine. The exit button deletes the PdvCta
''' row if repeated vwCdx counts find no items, then sets PdvCta_Sta to 0; every write runs through
''' Actualiza_datos.
''' </summary>
Public Class frmPos_Notas
    ''' <summary>
    ''' Each connection is opened, closed and disposed by a single routine: cnnBDBas by
    ''' Leer_BtnTeclado, cnnBDCta by Actualiza_datos, cnnBDSum by Verificar_Cuenta and cnnBDBas7 by
    ''' Leer_BtnBas7.
    ''' </summary>
    Private cnnBDBas As New SqlClient.SqlConnection
    Private cnnBDCta As New SqlClient.SqlConnection
    Private cnnBDSum As New SqlClient.SqlConnection

    Private cnnBDBas7 As New SqlClient.SqlConnection
    Private dapBas7 As New SqlClient.SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlClient.SqlDataReader
    Private cmdBas7 As New SqlClient.SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable

    Private dapCta As New SqlClient.SqlDataAdapter
    Private cmdCta As New SqlClient.SqlCommand
    Private darCta As SqlClient.SqlDataReader
    Private dasCta As New DataSet
    Private davCta As New DataView
    Private datCta As New DataTable
    Private strCta As String

    Private dapBas As New SqlClient.SqlDataAdapter
    Private dasBas As New DataSet
    Private darBas As SqlClient.SqlDataReader
    Private cmdBas As New SqlClient.SqlCommand
    Private strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable

    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    Private cmdSum As New SqlClient.SqlCommand

    Private strSum As String
    ''' <summary>
    ''' Holds the digits pressed on the keypad. It starts as Nothing, so the first press yields just
    ''' that digit, for example "4".
    ''' </summary>
    Private strCve As String
    Private bolExisteCta As Boolean

    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive, so a current directory of "D:\Pos" gives
    ''' "D:\SybeDex\Pdv\Botones\Cuadrados".
    ''' </summary>
    Private strPathBtnCua As String = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Cuadrados"
    Private strPathBtnRed As String = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Redondos"
    Private strPathBtnPla As String = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Planos"

    Private strBoton As String
    Private strMsgLog As String

    Private intCdx As Integer

    ''' <summary>
    ''' Keypad slots 0 to 13, indexed by the aBtn value of table 3 rows. Cargar_teclado fills only
    ''' slots 2 to 10, so aBtn 2 styles btn1 and aBtn 10 styles btn9.
    ''' </summary>
    Private intB3(13) As System.Windows.Forms.Button
    ''' <summary>
    ''' Slots 0 and 1; Cargar_OtrosBotones fills only slot 1, with btnSalir.
    ''' </summary>
    Private intB7(1) As System.Windows.Forms.Button
    ''' <summary>
    ''' Loop index that Exhibir_OtrosBotones shares with Asignar_Boton, which reads row
    ''' davBas7(intI) without receiving it as a parameter.
    ''' </summary>
    Private intI As Integer
    Private intPan As Integer
    Private intBtn As Integer
    ''' <summary>
    ''' The fields from intBtn to strAdj carry one vwBas row from a reading loop to a styling
    ''' routine. They are overwritten for every row, so each row must be styled before the next one
    ''' is read.
    ''' </summary>
    Private intExhTxt As Integer
    Private intNegBla As Integer
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intTab As Integer
    Private intLet As Integer
    Private intCta As Integer
    Private intSum As Integer
    Private intKont As Integer
    Private strTxt As String
    Private strAdj As String
    Private strImgX As String
    Private strColor As System.Drawing.Color

    ''' <summary>
    ''' The clock labels are filled at once so they are not blank before the first Timer1 tick.
    ''' </summary>
    Private Sub frmPos_Notas_Load(sender As Object, e As EventArgs) Handles Me.Load
        Timer1.Enabled = True
        lblHora.Text = TimeOfDay.ToLongTimeString
        lblFecha.Text = Now.Date.ToShortDateString
        lblNom.Text = mEmp & "  " & mAut & "  " & mNomEmpL
        lblPos.Text = mPos
        lblloc.Text = mLoc

        ' Table 3 of vwBas holds the keypad layout that Exhibe_Teclado reads.
        intTab = 3
        ' Combo_Colores must run before either styling pass, because Leer_Color finds colour names
        ' by selecting them in cmbWebColor.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                Combo_Colores()
                Cargar_teclado()
                Exhibe_Teclado()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
                Try
                    ' If mColor cannot be applied, the group box keeps its designer colour.
                    GroupBox2.BackColor = mColor
                Catch ex As Exception

                End Try
            End If
        End If

        If mRes = 1 Then
            Dim objRes As New claseResizeForm
            objRes.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        '*******************************************************************************************
        If Mid(mVecPos, 67, 1) = "1" Then
            mNot = mPer
            If mImpCons = 1 And mNot > 1 Then
                mMsg1 = "SE  ASIGNA  1  NOTA"
                mMsg1Aut = "Tiene activado imprimir nota consolidada  -  No permite notas separadas"
                mintMsgAut = 0
                Exhibir_Mensaje()
                mNot = 1
            End If

            Timer1.Enabled = False
            Actualizar_Not()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Stops the clock on every close, including the closes started from Load and from
    ''' Asignar_Nota.
    ''' </summary>
    Private Sub frmPos_Notas_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Every digit key appends its digit and calls Asignar_Nota, which always closes the form, so a
    ''' single press decides the count: btn7 gives strCve "7" and mNot "7".
    ''' </summary>
    Private Sub btn1_Click(sender As Object, e As EventArgs) Handles btn1.Click
        strCve = strCve + "1"
        Asignar_Nota()

    End Sub

    Private Sub btn2_Click(sender As Object, e As EventArgs) Handles btn2.Click
        strCve = strCve + "2"
        Asignar_Nota()
    End Sub

    Private Sub btn3_Click(sender As Object, e As EventArgs) Handles btn3.Click
        strCve = strCve + "3"
        Asignar_Nota()
    End Sub

    Private Sub btn4_Click(sender As Object, e As EventArgs) Handles btn4.Click
        strCve = strCve + "4"
        Asignar_Nota()
    End Sub

    Private Sub btn5_Click(sender As Object, e As EventArgs) Handles btn5.Click
        strCve = strCve + "5"
        Asignar_Nota()
    End Sub

    Private Sub btn6_Click(sender As Object, e As EventArgs) Handles btn6.Click
        strCve = strCve + "6"
        Asignar_Nota()
    End Sub

    Private Sub btn7_Click(sender As Object, e As EventArgs) Handles btn7.Click
        strCve = strCve + "7"
        Asignar_Nota()
    End Sub

    Private Sub btn8_Click(sender As Object, e As EventArgs) Handles btn8.Click
        strCve = strCve + "8"
        Asignar_Nota()
    End Sub

    Private Sub btn9_Click(sender As Object, e As EventArgs) Handles btn9.Click
        strCve = strCve + "9"
        Asignar_Nota()
    End Sub

    ''' <summary>
    ''' An empty strCve falls back to "1" before the write.
    ''' </summary>
    Private Sub Asignar_mNot()
        mNot = strCve
        If strCve = "" Then mNot = "1"
        Actualizar_Not()
    End Sub

    ''' <summary>
    ''' PdvCta_Nota is "1" only when mNot equals "1" and "0" otherwise. So mNot "1" writes Not=1 and
    ''' Nota=1, while mNot "4" writes Not=4 and Nota=0.
    ''' </summary>
    Private Sub Actualizar_Not()
        Dim strNota As String
        If mNot = "1" Then
            strNota = "1"
        Else
            strNota = "0"
        End If
        strCta = "UPDATE PdvCta SET PdvCta_Not = @Not" & _
                 " ,PdvCta_Nota = @Nota" & _
                 " WHERE PdvCta_Con = @Con"
        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        ' Parameters are matched by name, so their order in the call does not matter; mPtr selects
        ' the row through PdvCta_Con.
        Actualiza_datos(PreparaPar("@Not", mNot), PreparaPar("@Nota", strNota), PreparaPar("@Con", mPtr))
    End Sub

    ''' <summary>
    ''' Callers must set strDatos before calling. The command that runs is built here from strDatos,
    ''' not from the adapter command the caller assigned. A failed write is shown in a message.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal ParamArray parValores() As SqlClient.SqlParameter)
        Try
            ' Close and Dispose in Finally run on success and on failure alike, so every call
            ' opens cnnBDCta afresh from modstrcnnBDPdv.
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCta)
            ' Blank values already arrive as DBNull, because PreparaPar converts them.
            cmdDatos.Parameters.AddRange(parValores)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the time and date labels that Load first filled.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        lblHora.Text = TimeOfDay.ToLongTimeString
        lblFecha.Text = Now.Date.ToShortDateString
    End Sub

    Private Function PreparaStr(strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If

    End Function

    ''' <summary>
    ''' Blank or whitespace-only values become DBNull and all others are trimmed, so "  5 " is sent
    ''' as "5". Callers also pass Integer values such as intTab and 7, which VB converts to text
    ''' before Trim.
    ''' </summary>
    Private Function PreparaPar(strNombre As String, strValor As String) As SqlClient.SqlParameter
        If strValor.Trim = "" Then
            PreparaPar = New SqlClient.SqlParameter(strNombre, DBNull.Value)
        Else
            PreparaPar = New SqlClient.SqlParameter(strNombre, strValor.Trim)
        End If
    End Function

    ''' <summary>
    ''' Verificar_Cuenta may delete the PdvCta row. Any exception it throws is caught here by
    ''' closing cnnBDSum, so the status update and the close still happen.
    ''' </summary>
    Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        '***********************************************

        Try
            Verificar_Cuenta()
        Catch ex As Exception
            cnnBDSum.Close()
        End Try
        '************************************************************

        strCta = "UPDATE PdvCta SET PdvCta_Sta = @Sta" & _
                        " WHERE PdvCta_Con = @Ptr"
        ' This update runs whether or not Verificar_Cuenta deleted the account. It matches on
        ' PdvCta_Con, like Actualizar_Not and Elimina_CtaVacia.
        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos(PreparaPar("@Sta", "0"), PreparaPar("@Ptr", mPtr))
        ' mSalirOrd and mSalNot are set only on this path, not when a digit key closes the form.
        mSalirOrd = 1
        '************************************************************
        mSalNot = "1"
        Timer1.Enabled = False
        Windows.Forms.Cursor.Current = Cursors.Default
        Me.Close()
    End Sub

    Private Sub Asignar_BtnSalir()
        Try
            btnSalir.BackgroundImage = Image.FromFile(strBoton)
        Catch exImg As Exception
            btnSalir.BackgroundImage = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs two counts on cnnBDSum. The first checks whether vwCta has exactly one row for mPtr and
    ''' mCta with aStaAbi "0"; only then does it count the vwCdx rows whose aPtr equals mPtr.
    ''' </summary>
    Private Sub Verificar_Cuenta()
        '***********************************************
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        ' This Open and the item counts below are outside any Try. A failure propagates to
        ' btnSalir_Click, which closes the connection and still runs the status update and the
        ' close.
        cnnBDSum.Open()
        strSum = "SELECT COUNT(aCon) FROM vwCta WHERE aCon = @Con" & _
                            " AND aCta = @Cta" & _
                                      " AND aStaAbi = @StaAbi"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.Add(PreparaPar("@Con", mPtr))
        cmdSum.Parameters.Add(PreparaPar("@Cta", mCta))
        cmdSum.Parameters.Add(PreparaPar("@StaAbi", "0"))
        Try

            ' A failed first count, or a null one, is treated as 0, which skips the item check and
            ' the delete.
            Dim objSum As Object = cmdSum.ExecuteScalar()
            If IsDBNull(objSum) Then
                intCta = 0
            Else
                intCta = CType(objSum, Integer)
            End If
        Catch ex As Exception
            intCta = 0
        End Try
        ' Tries the item count up to three times, one second apart, and stops at the first nonzero
        ' count. Only a third zero calls Elimina_CtaVacia. Counts 0, 0, 0 delete after about two
        ' seconds; counts 0 then 2 stop on the second try; a DBNull on the third try deletes
        ' nothing.
        If intCta = 1 Then
            strSum = "SELECT COUNT(aCve) FROM vwCdx WHERE aPtr = @Ptr"
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
            cmdSum.Parameters.Add(PreparaPar("@Ptr", mPtr))
            intSum = 0
            For intKont = 1 To 3
                Select Case intKont
                    Case 1
                        Dim objSum As Object = cmdSum.ExecuteScalar()
                        If IsDBNull(objSum) Then
                        Else
                            intSum = CType(objSum, Integer)
                            If intSum = 0 Then
                            Else
                                Exit For
                            End If
                        End If
                    Case 2
                        System.Threading.Thread.Sleep(1000)
                        Dim objSum As Object = cmdSum.ExecuteScalar()
                        If IsDBNull(objSum) Then
                        Else
                            intSum = CType(objSum, Integer)
                            If intSum = 0 Then
                            Else
                                Exit For
                            End If
                        End If
                    Case 3
                        System.Threading.Thread.Sleep(1000)
                        Dim objSum As Object = cmdSum.ExecuteScalar()
                        If IsDBNull(objSum) Then
                        Else
                            intSum = CType(objSum, Integer)
                            If intSum = 0 Then
                                Elimina_CtaVacia()
                            Else
                                Exit For
                            End If
                        End If
                End Select
            Next
        End If
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes only when both PdvCta_Con = mPtr and PdvCta_Pos = mPos match. The log line is
    ''' written even if the delete failed, because Actualiza_datos reports the error in a message
    ''' box and returns.
    ''' </summary>
    Private Sub Elimina_CtaVacia()
        strCta = "DELETE PdvCta WHERE PdvCta_Con = @Con" & _
                                            " AND PdvCta_Pos = @Pos"
        dapCta.DeleteCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos(PreparaPar("@Con", mPtr), PreparaPar("@Pos", mPos))
        strMsgLog = "Notas    Borra cuenta Ptr:" & mPtr.ToString & "  Cta:" & mCta & "  Pos:" & mPos & "  Cdx:" & intCdx.ToString
        Grabar_ErrLog()
    End Sub

    ''' <summary>
    ''' Appends to one log per POS on the drive of the current directory. With CurDir "D:\Pos" and
    ''' mPos "05" the file is D:\SybeDex\Bitacoras\Pdv\Bitacora_Pos05.log. Write failures are
    ''' ignored.
    ''' </summary>
    Private Sub Grabar_ErrLog()
        Dim sw As IO.StreamWriter = Nothing
        Try
            sw = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SybeDex\Bitacoras\Pdv\Bitacora_Pos" & mPos & ".log", True)
            ' Each line starts with the day, the upper-cased month abbreviation, the year and the
            ' 24-hour time, followed by strMsgLog.
            sw.WriteLine(Format(Now(), "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            sw.Close()
        Catch exlog As Exception
            If sw IsNot Nothing Then sw.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Writes the keyed count first, then recomputes mImpCons from position 15 of mVecPos. Pressing
    ''' 3 with position 15 = "1" writes Not=3 and Nota=0, shows frmPos_Mensaje, then writes Not=1
    ''' and Nota=1.
    ''' </summary>
    Private Sub Asignar_Nota()
        Asignar_mNot()
        If Mid(mVecPos, 15, 1) = "1" Then
            mImpCons = 1
        Else
            mImpCons = 0
        End If
        If mImpCons = 1 And mNot > 1 Then
            mMsg1 = "SE  ASIGNA  1  NOTA"
            mMsg1Aut = "Tiene activado imprimir nota consolidada  -  No permite notas separadas"
            mintMsgAut = 0
            Exhibir_Mensaje()
            mNot = 1
            Actualizar_Not()
        End If
        Timer1.Enabled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Callers set mMsg1, mMsg1Aut and mintMsgAut just before this call. ShowDialog blocks until
    ''' the message form closes, and only then is the cursor restored.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objMsg As New frmPos_Mensaje
        objMsg.ShowDialog()
        objMsg.Dispose()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rows whose aBtn points at slot 0, 1 or 11 to 13, or outside 0 to 13, reach
    ''' Asignar_BotonPanTeclado with no button. Every access there is inside a Try, so such rows
    ''' change nothing.
    ''' </summary>
    Private Sub Cargar_teclado()
        intB3(2) = btn1
        intB3(3) = btn2
        intB3(4) = btn3
        intB3(5) = btn4
        intB3(6) = btn5
        intB3(7) = btn6
        intB3(8) = btn7
        intB3(9) = btn8
        intB3(10) = btn9

    End Sub

    ''' <summary>
    ''' Handles table 3 rows in aBtn order. Each column is copied into a shared field, with a
    ''' default when the value is missing, null or not convertible: aLet 1 (white text), aTamLet 4
    ''' (10 point font), aNorNeg 1 (bold), aExhTxt 0 (caption shown), aImg blank (no image or
    ''' colour).
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas(intI).Item("aTab")
            Catch ex As Exception
                intPan = 0
            End Try

            Try
                intBtn = davBas(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try


            Try
                ' Calling Trim on a DBNull value throws, so a null aTxt lands in the Catch and
                ' becomes blank.
                strTxt = davBas(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try

            Try
                intExhTxt = davBas(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try

            Try
                intNegBla = davBas(intI).Item("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try

            Try
                intTamLet = davBas(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try

            Try
                intNorNeg = davBas(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try

            Asignar_BotonPanTeclado()
        Next
    End Sub

    ''' <summary>
    ''' Fills davBas with the vwBas rows for aTab = intTab, ordered by aBtn. If the query fails, the
    ''' error is swallowed and davBas is left as it was.
    ''' </summary>
    Private Sub Leer_BtnTeclado()

        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = @Tab" & _
                            " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dapBas.SelectCommand.Parameters.Add(PreparaPar("@Tab", intTab))

            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If

        Catch exPib As Exception

        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Clears the previous image and colour before applying the row, so a row with an unknown
    ''' colour name leaves BackColor as Color.Empty rather than the button's earlier colour.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Try
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception

        End Try
        Try

            intB3(intBtn).BackColor = Nothing
        Catch ex1 As Exception

        End Try
        Try
            ' A value starting with a drive letter and ":\" is loaded as an image file, e.g.
            ' "C:\Img\a.png". Anything else is treated as a colour name, e.g. "Red".
            If Not Mid(strAdj, 2, 2) = ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex1 As Exception

                End Try
                strImgX = strAdj
                Leer_Color()
                Try
                    intB3(intBtn).BackColor = strColor
                Catch ex As Exception

                End Try

            Else
                Try
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch exImg As Exception

                End Try
            End If

            Try
                ' Values of aLet other than 0 or 1 leave the text colour unchanged.
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex3 As Exception

            End Try


            ' The font size is aTamLet plus 6 points: 4 gives 10 and 0 gives 6.
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex4 As Exception

            End Try

        Catch ex5 As Exception

        End Try
        ' Values of aExhTxt other than 0 or 1 leave the caption unchanged.
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strTxt
                Catch ex As Exception

                End Try

            Case 1
                Try
                    intB3(intBtn).Text = ""
                Catch ex As Exception

                End Try

        End Select

    End Sub
    ''' <summary>
    ''' Items are appended and never cleared, so this must run only once for each form instance.
    ''' </summary>
    Private Sub Combo_Colores()

        BindWebColors()

    End Sub

    ''' <summary>
    ''' Fills cmbWebColor with every KnownColor name, sorted, and makes it owner-drawn. Leer_Color
    ''' later turns a name into a colour by selecting it in this list.
    ''' </summary>
    Private Sub BindWebColors()
        '*******************************************************************************
        '   Se tiene que especificar la propiedad DrawMode de forma OwnerDrawFixed para
        '   que se produzca el evento DrawItem
        '*******************************************************************************
        Me.cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed

        '*******************************************************************************
        '   Para dar espacio entre ítems en las entradas del combo box, se tienen que
        '   especificar el ItemHeight para tener espacio para el dibujo.
        '*******************************************************************************
        Me.cmbWebColor.ItemHeight = 20

        '*******************************************************************************
        '   Ahora el array de colores se puede añadir como string al combo.
        '*******************************************************************************
        Dim strColorArray() As String = [Enum].GetNames(GetType(Drawing.KnownColor))

        '**************************************************************************************************
        'agrego cada elemento del array al combo. En tiempo de ejecución, y porque el control de usuario 
        'ha dibujado los ítems, los nombres de los colores aparecerán cerca de un cuadrado de color 
        '**************************************************************************************************
        cmbWebColor.Items.AddRange(strColorArray)

        '****************************************************************************************
        'se presentan los colores en orden alfabético para un fácil acceso. 
        'la propiedad sorted del combo está ajustada a verdadero. 
        '****************************************************************************************
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem

        '****************************************************************************************
        '   Si no hay elemento a dibujar (index -1) no se hace nada.
        '****************************************************************************************
        If e.Index = -1 Then Exit Sub

        '****************************************************************************************
        '   se extrae el color de los elementos del combo box para crear un Solidbrush 
        '   de ese color.
        '****************************************************************************************
        Dim objBrush As Brush

        ' Every item is a KnownColor name, so Color.FromName resolves it to a real colour for the
        ' swatch.
        objBrush = New SolidBrush(Drawing.Color.FromName(CStr(cmbWebColor.Items(e.Index))))

        '****************************************************************************************
        '   Ahora se dibuja el rectángulo del color del combo box y en la zona de entrada
        '****************************************************************************************
        e.Graphics.DrawRectangle(Drawing.Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        ' The fill sits one pixel inside the 30-pixel black outline, and the name is drawn from x
        ' = 35, just right of the swatch.
        e.Graphics.FillRectangle(objBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        objBrush.Dispose()

        '****************************************************************************************
        '   Dibuja el string del nombre del color en el combo box
        '****************************************************************************************
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        '****************************************************************************************
        '   Dibuja el focus rectángulo
        '****************************************************************************************
        e.DrawFocusRectangle()

    End Sub

    ''' <summary>
    ''' Looks the name up through the combo instead of calling Color.FromName directly. An unmatched
    ''' name leaves SelectedIndex at -1, Items(-1) throws, and strColor becomes Nothing
    ''' (Color.Empty). "Red" selects that entry and yields the known colour Red.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Resetting to -1 first keeps an earlier match from surviving when the new name is
                ' not found.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception

            End Try
            Try
                strColor = Drawing.Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
            Catch ex As Exception
                strColor = Nothing
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Slot 1 is the only exit-area button that table 7 styles.
    ''' </summary>
    Private Sub Cargar_OtrosBotones()


        intB7(1) = btnSalir

    End Sub

    ''' <summary>
    ''' Styles btnSalir only from the table 7 row whose aBtn is 58 and skips every other row. intBtn
    ''' is rewritten to 1 so the slot index is right, while Asignar_Boton still reads its columns
    ''' from row intI.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Same query as Leer_BtnTeclado, but with the table fixed at 7 and its own connection, adapter
    ''' and view, so davBas keeps the keypad rows.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * FROM vwBas WHERE aTab = @Tab" & _
                       " ORDER BY aBtn"

            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dapBas7.SelectCommand.Parameters.Add(PreparaPar("@Tab", 7))
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If

        Catch ex As Exception

        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same defaults as the keypad, except that aLet goes to intLet instead of intNegBla;
    ''' the button styled is slot intBtn of intB7.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch ex1 As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' Unlike the keypad routine, this sets the text colour before the background, and puts the
    ''' caption and font steps each in its own Try.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try

            intB7(intBtn).BackColor = Nothing

        Catch ex1 As Exception
        End Try
        Try
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex2 As Exception
        End Try
        ' Same rule as the keypad: values starting with a drive letter and ":\" load an image
        ' file, and any other value is a colour name.
        If Not Mid(strAdj, 2, 2) = ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex1 As Exception

            End Try
            strImgX = strAdj
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception

            End Try

        Else
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch exImg As Exception

            End Try
        End If

        Try
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex4 As Exception
        End Try

        ' Same 6-point offset as the keypad: aTamLet 4 gives a 10 point font in mFuente.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular) ' instanciar tipo de letra
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold) ' instanciar tipo de letra
            End Select
        Catch ex5 As Exception
        End Try
    End Sub

End Class
