' Saves a PLU record from this form into the PdvPlu table, and looks up board keys in PdvTbt.
' Proceso_grabar is the entry point. It validates the description, has Asignar_Campos copy every
' input box into shared form fields, then updates the existing row or inserts a new one depending
' on bolExistePlu. Each SQL statement is built as text, placed in strDatos and handed to
' Actualiza_datos, whose bolErrorDatos flag decides whether the save goes on to the audit entry.
' The board readers share cnnBDTab, cmdTab and darTab: Leer_Tablero3 opens and closes its own
' connection, while Validar_Tablero expects the caller to have opened it.
Imports System.Data.SqlClient

Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

#Region " Codigo generado por el Diseñador de Windows Forms "

#End Region

    ''' <summary>
    ''' Looks up strTabX in PdvTbt on a connection it opens itself, and sets bolExisteTab True only
    ''' when a matching row is actually read. Any error is shown in a message box and leaves the
    ''' flag False. The connection is closed and disposed in Finally, so the caller never gets an
    ''' open connection back.
    ''' </summary>
    Private Sub Leer_Tablero3()

        Try

            ' Cleared first so that a failed query or a missing row both read as "board not
            ' found".
            bolExisteTab = False

            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()

            strTab = "SELECT * FROM PdvTbt" &
                     " WHERE" &
                     " PdvTbt_Cve = " & PreparaStr(strTabX)

            cmdTab = New SqlCommand(strTab, cnnBDTab)
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDTab)

            darTab = cmdTab.ExecuteReader()

            If darTab.HasRows Then

                If darTab.Read() Then

                    bolExisteTab = True

                End If

            End If

        Catch exc As Exception

            MessageBox.Show(exc.Message.ToString())

        Finally

            cmdTab.Dispose()
            dapTab.Dispose()
            If Not darTab Is Nothing Then darTab.Close()
            cnnBDTab.Close()
            cnnBDTab.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Runs the same lookup as Leer_Tablero3 but uses cnnBDTab as the caller left it. It neither
    ''' opens nor closes the connection, so the connection must already be open and stays open for
    ''' the caller to close.
    ''' </summary>
    Private Sub Validar_Tablero()

        Try

            bolExisteTab = False

            strTab = "SELECT * FROM PdvTbt" &
                     " WHERE" &
                     " PdvTbt_Cve = " & PreparaStr(strTabX)

            cmdTab = New SqlCommand(strTab, cnnBDTab)
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDTab)

            darTab = cmdTab.ExecuteReader()

            If darTab.HasRows Then

                If darTab.Read() Then

                    bolExisteTab = True

                End If

            End If

        Catch exc As Exception

            MessageBox.Show(exc.Message.ToString())

        Finally

            cmdTab.Dispose()
            dapTab.Dispose()
            ' The reader is closed so the still-open connection can run another command; only the
            ' reader and the command are released here.
            If Not darTab Is Nothing Then darTab.Close()

        End Try

    End Sub

    Private Sub Proceso_grabar()

        ' bolDesc tells the caller whether validation and the save passed. On a failed validation,
        ' focus returns to the long name and nothing is saved.
        bolDesc = True

        If Not ValidaDesc() Then
            Me.txtNomL.Focus()
            bolDesc = False
            Exit Sub

        End If


        ' Must run before everything below, because it fills strNomLx, the prices, strMod,
        ' strVecPlu and strTabIva, which both SQL statements read.
        Asignar_Campos()

        strModX = strMod

        ' With the duplicate box checked, the key comes from txtDup. Only the INSERT uses
        ' strCvePlu; the UPDATE below always targets txtCve.
        Select Case chkDup.Checked
            Case False
                strCvePlu = txtCve.Text
            Case True
                strCvePlu = txtDup.Text
        End Select

        ' If the quantity conversion throws, for example on an empty box, the quantity is stored
        ' as 0.
        Try
            intCanCc = txtCanCc.Text
        Catch ex As Exception
            intCanCc = 0
        End Try

        Try
            strDesCc = txtAgrDesCc.Text.Trim()
        Catch ex As Exception
            strDesCc = ""
        End Try

        ' Keys whose first three characters are "888" get an extra lookup through Leer_Plu2 on a
        ' connection opened and disposed here. The value of bolExistePlu after that call is kept
        ' in bolExistePlu2.
        If Mid(strCvePlu, 1, 3) = "888" Then
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            Leer_Plu2()

            bolExistePlu2 = bolExistePlu

            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If


        Try
            ' Only an empty or single-space box is forced to "0"; any other text keeps the value
            ' Asignar_Campos already copied.
            If Me.txtTabIva.Text = "" Or Me.txtTabIva.Text = " " Then
                strTabIva = "0"
            End If
        Catch ex As Exception
            strTabIva = "0"
        End Try

        Verificar_Plataforma()

        Try
            ' Cuts the image path to its first 80 characters, so a 95-character path keeps
            ' characters 1 to 80. The length test uses the trimmed text, but the cut keeps the
            ' untrimmed value.
            If Len(strImg.Trim()) > 80 Then
                strImg = Mid(strImg, 1, 80)
            End If
        Catch ex As Exception
            strImg = ""
        End Try

        ' Ensures the Mod column is never written with an empty string.
        Verifica_Modx()

        Try

            ' bolExistePlu alone chooses UPDATE or INSERT and is not re-read here, so it must
            ' already match the database for this key.
            If bolExistePlu Then

                strPlu = "UPDATE PdvPlu SET " &
                             "PdvPlu_NomL = " & PreparaStr(strNomLx) &
                             " ,PdvPlu_NomC = " & PreparaStr(strNomCx) &
                             " ,PdvPlu_Tab = " & PreparaStr(strTabMod) &
                             " ,PdvPlu_Mod = " & PreparaStr(strModX) &
                             " ,PdvPlu_Pre1 = " & PreparaStr(decPre1) &
                             " ,PdvPlu_Pre2 = " & PreparaStr(decPre2) &
                             " ,PdvPlu_Pre3 = " & PreparaStr(decPre3) &
                             " ,PdvPlu_Pre4 = " & PreparaStr(decPre4) &
                             " ,PdvPlu_Pre5 = " & PreparaStr(decPre5) &
                             " ,PdvPlu_Pre6 = " & PreparaStr(decPre6) &
                             " ,PdvPlu_Pre7 = " & PreparaStr(decPre7) &
                             " ,PdvPlu_Pre8 = " & PreparaStr(decPre8) &
                             " ,PdvPlu_Pre9 = " & PreparaStr(decPre9) &
                             " ,PdvPlu_Vec = " & PreparaStr(strVecPlu) &
                             " ,PdvPlu_Inv = " & PreparaStr(intInv) &
                             " ,PdvPlu_TabIva = " & PreparaStr(strTabIva) &
                             " ,PdvPlu_Img = " & PreparaStr(strImg) &
                             " ,PdvPlu_CanPlu = " & PreparaStr(intCanCc) &
                             " ,PdvPlu_TxtPlu = " & PreparaStr(strDesCc) &
                             " ,PdvPlu_Adi1 = " & PreparaStr(decAdi1) &
                             " ,PdvPlu_Adi2 = " & PreparaStr(decAdi2) &
                             " ,PdvPlu_Adi3 = " & PreparaStr(decAdi3) &
                             " ,PdvPlu_Adi4 = " & PreparaStr(decAdi4) &
                             " ,PdvPlu_Adi5 = " & PreparaStr(decAdi5) &
                             " ,PdvPlu_Adi6 = " & PreparaStr(decAdi6) &
                             " ,PdvPlu_Adi7 = " & PreparaStr(decAdi7) &
                             " ,PdvPlu_Adi8 = " & PreparaStr(decAdi8) &
                             " ,PdvPlu_Adi9 = " & PreparaStr(decAdi9) &
                             " WHERE PdvPlu_Cve = " & PreparaStr(Me.txtCve.Text)

                dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)

                ' The statement reaches Actualiza_datos through the shared strDatos. If
                ' bolErrorDatos comes back set, the save ends with bolDesc False and skips the
                ' audit entry, the board update and the field reset at the end.
                strDatos = strPlu

                Actualiza_datos()
                If bolErrorDatos Then
                    bolDesc = False
                    Exit Sub
                End If

                ' A type "M" audit entry is written only when Verificar_CambiosSeg sets bolCamSeg;
                ' its text is strMsg as it stands after Asignar_VecSeg.
                Verificar_CambiosSeg()

                If bolCamSeg Then

                    Asignar_VecSeg()

                    strTipo = "M"
                    strActividad = "Modificación Plu:  " & strMsg

                    Registra_seguridad()

                End If

                Actualizar_ModificadorPluTableros()

                Beep()

            Else

                ' This is set before the INSERT runs; a failed insert puts it back to False.
                bolExistePlu = True

                ' Positional INSERT with no column list, so its 38 values must match PdvPlu's
                ' column order. The order is: key, long name, short name, Pre1, board, Mod, Pre2
                ' to Pre9, vector, Inv, TabIva, nine zeros, image, quantity, text, Adi1 to Adi9.
                ' Pre1 sits before the board value here, unlike in the UPDATE.
                strPlu = "INSERT INTO PdvPlu" &
                         " VALUES (" & PreparaStr(strCvePlu) &
                         "," & PreparaStr(strNomLx) &
                         "," & PreparaStr(strNomCx) &
                         "," & PreparaStr(decPre1) &
                         "," & PreparaStr(strTabMod) &
                         "," & PreparaStr(strModX) &
                         "," & PreparaStr(decPre2) &
                         "," & PreparaStr(decPre3) &
                         "," & PreparaStr(decPre4) &
                         "," & PreparaStr(decPre5) &
                         "," & PreparaStr(decPre6) &
                         "," & PreparaStr(decPre7) &
                         "," & PreparaStr(decPre8) &
                         "," & PreparaStr(decPre9) &
                         "," & PreparaStr(strVecPlu) &
                         "," & PreparaStr(intInv) &
                         "," & PreparaStr(strTabIva) &
                         "," & PreparaStr(0)
                ' Together with the zero above, these eight calls give nine zero columns, at
                ' positions 18 to 26.
                strPlu = strPlu & "," & PreparaStr(0) & ","
                strPlu = strPlu & PreparaStr(0) & ","
                strPlu = strPlu & PreparaStr(0) & ","
                strPlu = strPlu & PreparaStr(0) & ","
                strPlu = strPlu & PreparaStr(0) & ","
                strPlu = strPlu & PreparaStr(0) & ","
                strPlu = strPlu & PreparaStr(0) & ","
                strPlu = strPlu & PreparaStr(0) & ","
                strPlu = strPlu & PreparaStr(strImg) & ","
                strPlu = strPlu & PreparaStr(intCanCc) & ","
                strPlu = strPlu & PreparaStr(strDesCc) & ","
                strPlu = strPlu & PreparaStr(decAdi1) & ","
                strPlu = strPlu & PreparaStr(decAdi2) & ","
                strPlu = strPlu & PreparaStr(decAdi3) & ","
                strPlu = strPlu & PreparaStr(decAdi4) & ","
                strPlu = strPlu & PreparaStr(decAdi5) & ","
                strPlu = strPlu & PreparaStr(decAdi6) & ","
                strPlu = strPlu & PreparaStr(decAdi7) & ","
                strPlu = strPlu & PreparaStr(decAdi8) & ","
                strPlu = strPlu & PreparaStr(decAdi9) & ")"

                dapPlu.InsertCommand = New SqlCommand(strPlu, cnnBDPlu)

                strDatos = strPlu

                Actualiza_datos()
                If bolErrorDatos Then
                    bolExistePlu = False
                    bolDesc = False
                    Exit Sub
                End If

                Asignar_VecSeg()

                ' If strMsg is empty, the audit text falls back to the key and long name, so key
                ' "1001" and name "AGUA" give "1001 AGUA".
                If strMsg = "" Then

                    strMsg = txtCve.Text & " " & txtNomL.Text

                End If

                strTipo = "A"
                strActividad = "Alta Plu:  " & strMsg

                Registra_seguridad()

                Beep()

            End If

        Catch exc As Exception

            ' An exception inside the Try is only displayed. bolDesc stays True, and the RFC
            ' update and field reset below still run.
            MessageBox.Show(exc.Message.ToString(), "Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapTab.Dispose()

        End Try

        ' Reached after a successful save or a caught exception. An early Exit Sub, on a failed
        ' validation or bolErrorDatos, skips these two calls.
        Actualizar_Rfc()
        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Writes only the Mod column of the row keyed by txtCve: "1" when chkMod is checked, otherwise
    ''' "0". The statement goes through Actualiza_datos, and this method does not open cnnBDPlu
    ''' itself.
    ''' </summary>
    Private Sub Actualizar_Modificador()

        Select Case chkMod.Checked

            Case False
                strModX = "0"
            Case True
                strModX = "1"

        End Select

        Verifica_Modx()

        strPlu = "UPDATE PdvPlu SET " &
                            "PdvPlu_Mod = " & PreparaStr(strModX) &
                            " WHERE PdvPlu_Cve = " & PreparaStr(Me.txtCve.Text)

        dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)

        strDatos = strPlu

        Actualiza_datos()

    End Sub

    ''' <summary>
    ''' Replaces an empty strModX with "0". In Visual Basic a Nothing string also equals "", so an
    ''' unset value becomes "0" as well.
    ''' </summary>
    Private Sub Verifica_Modx()

        Try
            If strModX = "" Then
                strModX = "0"
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Copies each input box into the shared fields that the SQL in Proceso_grabar reads. Each
    ''' conversion has its own Try, so one bad box only resets that field. For example, if
    ''' converting txtPre3 throws on "abc" or an empty box, decPre3 becomes 0 while the other prices
    ''' keep their values.
    ''' </summary>
    Private Sub Asignar_Campos()

        Try

            strNomLx = txtNomL.Text.Trim()

        Catch exc As Exception

            strNomLx = ""

        End Try

        Try

            strNomCx = txtNomC.Text.Trim()

        Catch exc As Exception

            strNomCx = ""

        End Try

        Try

            decPre1 = txtPre1.Text

        Catch exc As Exception

            decPre1 = 0

        End Try

        Try

            strTabMod = txtTab.Text

        Catch exc As Exception

            strTabMod = ""

        End Try


        ' strMod becomes "1" or "0" from the checkbox, and Proceso_grabar later copies it into
        ' strModX.
        If chkMod.Checked Then

            strMod = "1"

        Else

            strMod = "0"

        End If

        Try

            decPre2 = txtPre2.Text

        Catch exc As Exception

            decPre2 = 0

        End Try

        Try

            decPre3 = txtPre3.Text

        Catch exc As Exception

            decPre3 = 0

        End Try

        Try

            decPre4 = txtPre4.Text

        Catch exc As Exception

            decPre4 = 0

        End Try

        Try

            decPre5 = txtPre5.Text

        Catch exc As Exception

            decPre5 = 0

        End Try

        Try

            decPre6 = txtPre6.Text

        Catch exc As Exception

            decPre6 = 0

        End Try

        Try

            decPre7 = txtPre7.Text

        Catch exc As Exception

            decPre7 = 0

        End Try

        Try

            decPre8 = txtPre8.Text

        Catch exc As Exception

            decPre8 = 0

        End Try

        Try

            decPre9 = txtPre9.Text

        Catch exc As Exception

            decPre9 = 0

        End Try

        Try

            intInv = txtInv.Text

        Catch exc As Exception

            intInv = 0

        End Try

        Try

            strTabIva = txtTabIva.Text

        Catch exc As Exception

            strTabIva = "0"

        End Try

        ' Must run before the slices below, which read fixed positions of strVecPlu.
        Actualizar_VecPlu()

        Try

            ' Cuts four 3-character slots from the vector: characters 54-56, 57-59, 60-62 and
            ' 63-65. Mid returns an empty string when the start is past the end. So a 55-character
            ' vector gives a two-character strCmb1 and empty strCmb2, strCmb3 and strCmb4.
            strCmb1 = Mid(strVecPlu, 54, 3)

        Catch ex As Exception

            strCmb1 = ""

        End Try

        Try

            strCmb2 = Mid(strVecPlu, 57, 3)

        Catch ex As Exception

            strCmb2 = ""

        End Try

        Try

            strCmb3 = Mid(strVecPlu, 60, 3)

        Catch ex As Exception

            strCmb3 = ""

        End Try

        Try

            strCmb4 = Mid(strVecPlu, 63, 3)

        Catch ex As Exception

            strCmb4 = ""

        End Try

        ' Adi1 to Adi9 follow the same rule as the prices: each becomes 0 when its conversion
        ' throws.
        Try

            decAdi1 = txtAdi1.Text

        Catch exc As Exception

            decAdi1 = 0

        End Try

        Try

            decAdi2 = txtAdi2.Text

        Catch exc As Exception

            decAdi2 = 0

        End Try

        Try

            decAdi3 = txtAdi3.Text

        Catch exc As Exception

            decAdi3 = 0

        End Try

        Try

            decAdi4 = txtAdi4.Text

        Catch exc As Exception

            decAdi4 = 0

        End Try

        Try

            decAdi5 = txtAdi5.Text

        Catch exc As Exception

            decAdi5 = 0

        End Try

        Try

            decAdi6 = txtAdi6.Text

        Catch exc As Exception

            decAdi6 = 0

        End Try

        Try

            decAdi7 = txtAdi7.Text

        Catch exc As Exception

            decAdi7 = 0

        End Try

        Try

            decAdi8 = txtAdi8.Text

        Catch exc As Exception

            decAdi8 = 0

        End Try

        Try

            decAdi9 = txtAdi9.Text

        Catch exc As Exception

            decAdi9 = 0

        End Try

    End Sub

End Class
