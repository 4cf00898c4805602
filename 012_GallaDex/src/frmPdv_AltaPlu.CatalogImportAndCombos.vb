' Imports a comma-separated PLU catalogue into PdvPlu one line at a time, inserting codes not yet
' stored and updating the others. Rejected lines are written to an error file, and a progress bar
' moves on each line. Registrar_Plus depends on strTxt and intKont being set before the call, and
' opens cnnBDPlu itself, because Leer_Plu2 queries on that connection without opening it. The
' remaining routines switch price, extra-price and combo controls on or off, and filter the PLU
' view as the user types.
Imports System.io
Imports System.Text
Imports System.Data.SqlClient

Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form



#Region "Rutinas Catalogo Plus"

    ''' <summary>
    ''' Reads strTxt as file number 2 and writes rejects to file number 3. intErr counts rejected
    ''' lines and intAlt counts inserted PLUs, and both are reset on every run.
    ''' </summary>
    Private Sub Registrar_Plus()

        strArch = "CatalogoPluErr.txt"

        intErr = 0
        intAlt = 0
        Try
            ' If the earlier error file is missing, the exception is swallowed so the import still
            ' starts.
            Kill(strPathCatalogoPluErr)
        Catch ex As Exception

        End Try

        Try
        ' LineInput, EOF, Print and PrintLine below use these file numbers, and Finally closes
        ' both of them.
        FileOpen(3, strPathCatalogoPluErr, OpenMode.Output)
        FileOpen(2, strTxt, OpenMode.Input)

        strMsg = "REGISTROS  CON  ERROR"
        ' The heading in strMsg becomes the first line of the error file.
        Crear_ArchivoTxt()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()

        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()

        ' Each new row stores 200 "0" characters at column index 14, the column Leer_Plu2 reads
        ' flags from, so no flag position reads "1".
        strVecPlu = StrDup(200, "0")
        ' intKont is the file's line count, so one PerformStep per line fills the bar exactly.
        intMax = intKont
        Parametros_ProgressBar()

        Do While Not EOF(2)
            strLinea = LineInput(2)

            pbar1.PerformStep()

            Dim strRenglon() As String
            'lee renglon
            strRenglon = Split(strLinea, ",")
            'posiciones del renglon
            Try
                ' Each field read is guarded. On a short line the missing index throws and the
                ' field falls back to "" or 0. For example, "123,0,1,Cafe" has four fields, so
                ' strNomC is "" and the line is rejected as "Sin NomC".
                strCvePlu = strRenglon(0).Trim
            Catch ex As Exception
                strCvePlu = ""
            End Try
            Try
                strModX = strRenglon(1).Trim
            Catch ex As Exception
                strModX = "0"
            End Try
            Try
                strTabIva = strRenglon(2).Trim
            Catch ex As Exception
                strTabIva = "0"
            End Try
            Try
                strNomL = strRenglon(3).Trim
            Catch ex As Exception
                strNomL = ""
            End Try

            Try
                strNomC = strRenglon(4).Trim
            Catch ex As Exception
                strNomC = ""
            End Try

            Try
                ' The text is converted to Decimal on assignment, and text that does not parse
                ' also falls into the Catch, giving 0.
                decP1 = strRenglon(5)
            Catch ex As Exception
                decP1 = 0
            End Try
            Try
                decP2 = strRenglon(6)
            Catch ex As Exception
                decP2 = 0
            End Try
            Try
                decP3 = strRenglon(7)
            Catch ex As Exception
                decP3 = 0
            End Try
            Try
                decP4 = strRenglon(8)
            Catch ex As Exception
                decP4 = 0
            End Try
            Try
                decP5 = strRenglon(9)
            Catch ex As Exception
                decP5 = 0
            End Try
            ' A blank code skips the line silently and counts no error.
            If strCvePlu = "" Or strCvePlu = "     " Then
                GoTo Ultimo
            End If

            ' The code is compared as text, so "0123" sorts before "1" and is rejected, and so is
            ' any code longer than 5 characters.
            If strCvePlu < "1" Or strCvePlu > "99999" Or Len(strCvePlu) > 5 Then
                strMsg = "<1 o >99999:"
                ' Asignar_Mensaje appends the padded fields to strMsg, writes the line to the
                ' error file and adds one to intErr.
                Asignar_Mensaje()
                GoTo Ultimo
            End If

            If strCvePlu = "" Then
                strMsg = "Sin Plu  :"
                Asignar_Mensaje()
                GoTo Ultimo
            End If

            If strNomL = "" Then
                strMsg = "Sin NomL :"
                Asignar_Mensaje()
                GoTo Ultimo
            End If

            If strNomC = "" Then
                strMsg = "Sin NomC :"
                Asignar_Mensaje()
                GoTo Ultimo
            End If

            ' Leer_Plu2 sets bolExistePlu2, which chooses between INSERT and UPDATE below.
            Leer_Plu2()

            ' By this point the code has 1 to 5 characters, so a code shorter than 5 is stored
            ' with every price set to 0. For example, "123" imports with zero prices.
            If Len(strCvePlu) <> "5" Then
                decP1 = 0
                decP2 = 0
                decP3 = 0
                decP4 = 0
                decP5 = 0
                decP6 = 0
                decP7 = 0
                decP8 = 0
                decP9 = 0
            End If

            Verifica_Modx()

            ' Prices are written with InvariantCulture so the decimal separator is always ".",
            ' whatever the machine's culture. For example, 12.5 is written as "12.5".
            If bolExistePlu2 = False Then

                'registra dat

                strPlu2 = "INSERT INTO PdvPlu VALUES (" & PreparaStr(strCvePlu) & "," & PreparaStr(strNomL) & "," & PreparaStr(strNomC) _
                                    & "," & PreparaStr(decP1.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," & PreparaStr("") & "," & PreparaStr(strModX) _
                                    & "," & PreparaStr(decP2.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," & PreparaStr(decP3.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," & PreparaStr(decP4.ToString(System.Globalization.CultureInfo.InvariantCulture)) _
                                          & "," & PreparaStr(decP5.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(0)) _
                                                & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(0)) & "," & PreparaStr(strVecPlu) _
                                                & "," & PreparaStr(CStr(0)) & "," & PreparaStr(strTabIva) & "," & PreparaStr(CStr(0)) _
                                                & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(0)) _
                                                & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(0)) _
                                                & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(0)) & "," & PreparaStr("") _
                                                & "," & PreparaStr(CStr(0)) & "," & PreparaStr("") & "," & PreparaStr(CStr(0)) _
                                                & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(0)) _
                                                & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(0)) _
                                                & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(0)) & ")"

                dapPlu2.InsertCommand = New SqlCommand(strPlu2, cnnBDPlu2)
                strDatos = strPlu2
                ' Only successful inserts raise intAlt, so updated codes never appear in the audit
                ' total.
                If Actualiza_datos2() Then
                    intAlt = intAlt + 1
                Else
                    strMsg = "Error BD :"
                    Asignar_Mensaje()
                End If

            Else

                'Actualiza datos
                strPlu = "UPDATE PdvPlu SET PdvPlu_NomL = " & PreparaStr(strNomL) & " ,PdvPlu_NomC = " & PreparaStr(strNomC) _
                               & " ,PdvPlu_Mod = " & PreparaStr(strModX) _
                               & " ,PdvPlu_Pre1 = " & PreparaStr(decP1.ToString(System.Globalization.CultureInfo.InvariantCulture)) _
                               & " ,PdvPlu_Pre2 = " & PreparaStr(decP2.ToString(System.Globalization.CultureInfo.InvariantCulture)) _
                               & " ,PdvPlu_Pre3 = " & PreparaStr(decP3.ToString(System.Globalization.CultureInfo.InvariantCulture)) _
                               & " ,PdvPlu_Pre4 = " & PreparaStr(decP4.ToString(System.Globalization.CultureInfo.InvariantCulture)) _
                               & " ,PdvPlu_Pre5 = " & PreparaStr(decP5.ToString(System.Globalization.CultureInfo.InvariantCulture)) _
                               & " ,PdvPlu_TabIva = " & PreparaStr(strTabIva) _
                               & " WHERE PdvPlu_Cve = " & PreparaStr(strCvePlu)

                dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
                ' Actualiza_datos2 runs the text in strDatos, so strDatos must hold the statement
                ' before the call.
                strDatos = strPlu
                If Not Actualiza_datos2() Then
                    strMsg = "Error BD :"
                    Asignar_Mensaje()
                End If

            End If

' Every rejected or skipped line jumps here and goes on to the next line.
Ultimo:
        Loop

        Finally
        ' Finally closes the connections and both files even when the loop throws, and hides the
        ' progress bar.
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()

        cnnBDPlu.Close()
        cnnBDPlu.Dispose()

        pbar1.Visible = False

        FileClose(2)
        FileClose(3)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' An audit entry is written only if at least one PLU was added, for example "Alta de plus:
        ' 3 de 10 plus".
        If intAlt > 0 Then
            strMsg = "Alta de plus: " & intAlt.ToString & " de " & intKont.ToString & " plus"
            strTipo = "A"
            strActividad = "Importación Plu:  " & strMsg
            Registra_seguridad()
        End If

    End Sub

    ''' <summary>
    ''' Writes strMsg to file 3, and PrintLine ends the line.
    ''' </summary>
    Private Sub Crear_ArchivoTxt()
        strLinea2 = ""
        Try
            strLinea2 = strMsg
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        Try
            Print(3, strLinea2)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        PrintLine(3)

    End Sub

    ''' <summary>
    ''' Pads the code to 5 characters and the names to 30 so error lines form columns. Prices 1 to 3
    ''' are right-aligned in 12 characters, so 5 becomes "5.00" after 8 spaces. The padding changes
    ''' the shared fields, but the next line overwrites them before they are used again.
    ''' </summary>
    Private Sub Asignar_Mensaje()
        strCvePlu = strCvePlu & StrDup(Math.Max(0, 5 - Len((strCvePlu))), " ")
        strNomL = strNomL & StrDup(Math.Max(0, 30 - Len((strNomL))), " ")
        strNomC = strNomC & StrDup(Math.Max(0, 30 - Len((strNomC))), " ")
        '--msj de registros con error
        strMsg = strMsg & ":  " & strCvePlu & "  " & strNomL & "  " & strNomC & " " & StrDup(12 - Len(Format(decP1, "##0.00")), " ") & Format(decP1, "##0.00").ToString _
            & StrDup(12 - Len(Format(decP2, "##0.00")), " ") & Format(decP2, "##0.00").ToString _
            & StrDup(12 - Len(Format(decP3, "##0.00")), " ") & Format(decP3, "##0.00").ToString
        Crear_ArchivoTxt()
        intErr = intErr + 1

    End Sub

    ''' <summary>
    ''' Any exception turns into False without a message, so the caller logs an "Error BD" line and
    ''' the import goes on. It runs on cnnBDPdv, which Registrar_Plus opens.
    ''' </summary>
    Private Function Actualiza_datos2() As Boolean

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            Return False
        Finally
            cmdDatos.Dispose()
        End Try
        Return True
    End Function

#End Region


#Region "ProgressBar"

    ''' <summary>
    ''' Resets the bar to 0 with a step of 1, and its maximum comes from intMax.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        pbar1.Visible = True
        pbar1.Minimum = 0
        pbar1.Maximum = intMax
        pbar1.Value = 0
        pbar1.Step = 1
    End Sub


#End Region


    Private Sub chkHabPreMod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHabPreMod.CheckedChanged


        ' When the box is checked, the extra-price frame and button are enabled and prices 1 to 6
        ' are editable, but not 7 to 9. When it is unchecked, chkMod decides whether the price
        ' boxes are editable or cleared and locked.
        Select Case chkHabPreMod.Checked
            Case False
                If chkMod.Checked = False Then
                    'usuario
                    fraPrecios.Enabled = True
                    fraAdi.Enabled = False
                    btnAdi.Visible = False
                    txtPre1.Enabled = True
                    txtPre2.Enabled = True
                    txtPre3.Enabled = True
                    txtPre4.Enabled = True
                    txtPre5.Enabled = True
                    txtPre6.Enabled = True
                    txtPre7.Enabled = True
                    txtPre8.Enabled = True
                    txtPre9.Enabled = True

                ElseIf chkMod.Checked = True Then
                    'mod = true
                    fraPrecios.Enabled = True
                    fraAdi.Enabled = False
                    btnAdi.Visible = False

                    ' The boxes are cleared before they are disabled, so no earlier values stay
                    ' visible while they are locked.
                    Inicializa_TxtPre()

                    txtPre1.Enabled = False
                    txtPre2.Enabled = False
                    txtPre3.Enabled = False
                    txtPre4.Enabled = False
                    txtPre5.Enabled = False
                    txtPre6.Enabled = False
                    txtPre7.Enabled = False
                    txtPre8.Enabled = False
                    txtPre9.Enabled = False

                End If

            Case True
                'Super usuario
                fraPrecios.Enabled = True
                fraAdi.Enabled = True
                btnAdi.Visible = True
                txtPre1.Enabled = True
                txtPre2.Enabled = True
                txtPre3.Enabled = True
                txtPre4.Enabled = True
                txtPre5.Enabled = True
                txtPre6.Enabled = True
                txtPre7.Enabled = False
                txtPre8.Enabled = False
                txtPre9.Enabled = False

        End Select


    End Sub

    Private Sub Inicializa_TxtPre()
        txtPre1.Text = ""
        txtPre2.Text = ""
        txtPre3.Text = ""
        txtPre4.Text = ""
        txtPre5.Text = ""
        txtPre6.Text = ""
        txtPre7.Text = ""
        txtPre8.Text = ""
        txtPre9.Text = ""

        txtAdi1.Text = ""
        txtAdi2.Text = ""
        txtAdi3.Text = ""
        txtAdi4.Text = ""
        txtAdi5.Text = ""
        txtAdi6.Text = ""
        txtAdi7.Text = ""
        txtAdi8.Text = ""
        txtAdi9.Text = ""
    End Sub

    Private Sub txtDes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDes.TextChanged
        Ejecuta_Proceso()
    End Sub

    ''' <summary>
    ''' Rebuilds the row filter on every keystroke. A quote is doubled, and *, %, [ and ] are
    ''' wrapped in brackets so they match literally. The surrounding * wildcards match the text
    ''' anywhere in aNomL, so "50%" gives (aNomL LIKE '*50[%]*').
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        Dim sbBus As New StringBuilder
        For Each chrBus As Char In txtDes.Text
            Select Case chrBus
                Case "'"c
                    sbBus.Append("''")
                Case "*"c, "%"c, "["c, "]"c
                    sbBus.Append("[").Append(chrBus).Append("]")
                Case Else
                    sbBus.Append(chrBus)
            End Select
        Next

        strFiltro = "(aNomL LIKE '*" & sbBus.ToString & "*')"
        If txtDes.Text = "" Then

        Else
            strFiltro = strFiltro
        End If
        davPlu.RowFilter = strFiltro
        ' lblReg shows how many rows pass the filter.
        lblReg.Text = davPlu.Count.ToString
    End Sub

    Private Sub btnBor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clearing txtDes fires TextChanged, which applies the filter again.
        txtDes.Text = ""
    End Sub


    Private Sub chkCmbMacCan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCmbMacCan.CheckedChanged


        ' While the box is checked, the other two combo checkboxes and txtNomL are locked and the
        ' combo button is enabled.
        Select Case chkCmbMacCan.Checked
            Case False
                chkCmbCub.Enabled = True
                chkCmbMac.Enabled = True
                ComboToolStripButton1.Enabled = False
                txtNomL.Enabled = True
            Case True
                chkCmbCub.Enabled = False
                chkCmbMac.Enabled = False
                ComboToolStripButton1.Enabled = True
                txtNomL.Enabled = False

        End Select
    End Sub

    Private Sub chkMacPaq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMacPaq.CheckedChanged
        MacPaq()
    End Sub

    ''' <summary>
    ''' Enables the combo button and locks txtNomL while chkMacPaq is checked, and does the reverse
    ''' when it is cleared.
    ''' </summary>
    Private Sub MacPaq()

        Select Case chkMacPaq.Checked
            Case False
                ComboToolStripButton1.Enabled = False
                txtNomL.Enabled = True
            Case True
                ComboToolStripButton1.Enabled = True
                txtNomL.Enabled = False

        End Select

    End Sub

    ''' <summary>
    ''' The combo button is enabled when any combo checkbox is checked or the code starts with
    ''' "888". For example, txtCve "88812" enables it even with every box cleared.
    ''' </summary>
    Private Sub Valida_Combos()
        If chkCmbMac.Checked = True Or _
            chkCmbMacCan.Checked = True Or _
            chkCmbCub.Checked = True Or _
            chkCmbCubPro.Checked = True Or _
            Mid(txtCve.Text, 1, 3) = "888" Then
            ComboToolStripButton1.Enabled = True
            txtNomL.Enabled = False
        Else
            ComboToolStripButton1.Enabled = False
            txtNomL.Enabled = True
        End If

    End Sub



End Class
