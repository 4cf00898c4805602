' Writes each row of davCdx to the PdvPlu table as its own INSERT, logs an audit entry for each
' row the database accepted, and then resets and refreshes the form. The rows and the entry boxes
' feed one shared set of class fields (strPluX, strNomLx, decPre1 to decPre7, strTabIva and
' others), and the SQL is built from those fields. strDatos carries the finished statement into
' Actualiza_datos, while strTipo and strActividad carry the audit text into Registra_seguridad.
' PreparaStr quotes every value placed in SQL text here. Two menu handlers fill the IVA table
' boxes from a lookup dialog.
Imports System.Data.SqlClient

Partial Public Class frmPdv_AltaMulPlu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each row is handled on its own. A failed column read leaves that value empty or zero. A
    ''' failure while building or running the insert is shown, and the loop moves on to the next
    ''' row, so one bad row never stops the batch. After the last row the form beeps and calls
    ''' Proceso_Cancelar, Exhibe_Cdx and Exhibe_Plu; with no rows, only those closing steps run.
    ''' </summary>
    Private Sub Proceso_grabar()

        For intI = 0 To davCdx.Count - 1

            Try
                ' aCve and aNomL are trimmed here. The other text columns are trimmed later by
                ' PreparaStr, so all text reaches the SQL without outer spaces. A column whose
                ' read throws becomes an empty string, which PreparaStr turns into NULL.
                strPluX = davCdx.Item(intI).Item("aCve").Trim
            Catch ex As Exception
                strPluX = ""
            End Try
            Try
                strNomLx = davCdx.Item(intI).Item("aNomL").Trim
            Catch ex As Exception
                strNomLx = ""
            End Try
            Try
                strNomCx = davCdx.Item(intI).Item("aNomC")
            Catch ex As Exception
                strNomCx = ""
            End Try


            Try
                strModX = davCdx.Item(intI).Item("aMod")
            Catch ex As Exception
                strModX = ""
            End Try

            Try
                strTabIva = davCdx.Item(intI).Item("aTabIva")
            Catch ex As Exception
                strTabIva = ""
            End Try

            Try
                ' A price that cannot be read or converted becomes 0. It is written as '0', not
                ' NULL, because PreparaStr returns NULL only for blank text.
                decPre1 = davCdx.Item(intI).Item("aPre1")
            Catch ex As Exception
                decPre1 = 0
            End Try
            Try
                decPre2 = davCdx.Item(intI).Item("aPre2")
            Catch ex As Exception
                decPre2 = 0
            End Try
            Try
                decPre3 = davCdx.Item(intI).Item("aPre3")
            Catch ex As Exception
                decPre3 = 0
            End Try
            Try
                decPre4 = davCdx.Item(intI).Item("aPre4")
            Catch ex As Exception
                decPre4 = 0
            End Try
            Try
                decPre5 = davCdx.Item(intI).Item("aPre5")
            Catch ex As Exception
                decPre5 = 0
            End Try
            Try
                decPre6 = davCdx.Item(intI).Item("aPre6")
            Catch ex As Exception
                decPre6 = 0
            End Try
            Try
                decPre7 = davCdx.Item(intI).Item("aPre7")
            Catch ex As Exception
                decPre7 = 0
            End Try

            Try
                ' The VALUES list names no columns, so its 38 entries are matched to the PdvPlu
                ' columns by position. Any change to the table's columns needs the same change, in
                ' the same order, here. Prices go through InvariantCulture so the decimal mark is
                ' always a dot: 12.5 becomes '12.5' whatever the regional settings. Each
                ' PreparaStr(0) receives the text "0" and yields '0', while PreparaStr("") yields
                ' NULL.
                strPlu = "INSERT INTO PdvPlu VALUES (" _
                       & PreparaStr(strPluX) & "," _
                       & PreparaStr(strNomLx) & "," _
                       & PreparaStr(strNomCx) & "," _
                       & PreparaStr(decPre1.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," _
                       & PreparaStr("") & "," _
                       & PreparaStr(strModX) & "," _
                       & PreparaStr(decPre2.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," _
                       & PreparaStr(decPre3.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," _
                       & PreparaStr(decPre4.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," _
                       & PreparaStr(decPre5.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," _
                       & PreparaStr(decPre6.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," _
                       & PreparaStr(decPre7.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(strVecPlu) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(strTabIva) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr("") & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr("") & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & ")"


                dapPlu.InsertCommand = New SqlCommand(strPlu, cnnBDPlu)
                strDatos = strPlu
                ' Actualiza_datos runs strDatos on its own cnnBDPdv connection. It shows its own
                ' errors and does not rethrow them; a row it could not save gets no audit entry.
                If Not Actualiza_datos() Then Continue For

                ' strMsg is cleared and then always filled with the key and the long name. For
                ' example, key A100 with name Leche gives the activity "Alta multiple de Plu:
                ' A100 Leche".
                strMsg = ""
                If strMsg = "" Then
                    strMsg = strPluX & " " & strNomLx
                End If

                'Registrar seguridad

                strTipo = "A"
                strActividad = "Alta multiple de Plu:  " & strMsg
                ' Registra_seguridad reads strTipo and strActividad, so both are set just before
                ' the call. It is reached only for rows that Actualiza_datos reported as saved.
                Registra_seguridad()


            Catch ex As Exception
                ' An error while building the SQL or writing the audit entry is shown here, and
                ' the loop goes on. A row whose insert succeeded but whose audit entry failed
                ' stays in PdvPlu.
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Finally runs on every pass, including after Continue For, so dapPlu is disposed
                ' once per row.
                dapPlu.Dispose()
            End Try

            ' txtCve is cleared on every pass, whatever happened to the row.
            txtCve.Text = ""
        Next

        Beep()


        Proceso_Cancelar()
        Exhibe_Cdx()
        Exhibe_Plu()
    End Sub
    ''' <summary>
    ''' Copies the entry boxes into the same shared fields that Proceso_grabar fills from rows. For
    ''' the IVA table and for each price, the main box wins and the second box is a fallback.
    ''' </summary>
    Private Sub Asignar_Campos()

        Try
            strNomLx = txtNomL.Text.Trim
        Catch ex As Exception
            strNomLx = ""
        End Try

        Try
            strNomCx = txtNomC.Text.Trim
        Catch ex As Exception
            strNomCx = ""
        End Try
        ' txtTabIva is used whenever it has text. txtTabIva2 is used only when txtTabIva is empty,
        ' and when both are empty strTabIva is empty.
        If txtTabIva2.Text <> "" Then
            If txtTabIva.Text = "" Then
                strTabIva = txtTabIva2.Text
            Else
                strTabIva = txtTabIva.Text
            End If
        Else
            strTabIva = txtTabIva.Text

        End If

        ' The same rule applies to all seven prices. If txtPre1 is empty and txtVal1 is "15",
        ' decPre1 is 15. If txtPre1 is "20", decPre1 is 20 whatever txtVal1 holds. If both are
        ' empty, or the text cannot be converted, decPre1 is 0, because CDec of an empty string
        ' throws.
        If txtVal1.Text <> "" Then
            If txtPre1.Text = "" Then
                Try
                    decPre1 = CDec(txtVal1.Text)
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Else
                Try
                    decPre1 = CDec(txtPre1.Text)
                Catch ex As Exception
                    decPre1 = 0
                End Try
            End If
        Else
            Try
                decPre1 = CDec(txtPre1.Text)
            Catch ex As Exception
                decPre1 = 0
            End Try
        End If

        If txtVal2.Text <> "" Then
            If txtPre2.Text = "" Then
                Try
                    decPre2 = CDec(txtVal2.Text)
                Catch ex As Exception
                    decPre2 = 0
                End Try
            Else
                Try
                    decPre2 = CDec(txtPre2.Text)
                Catch ex As Exception
                    decPre2 = 0
                End Try
            End If
        Else
            Try
                decPre2 = CDec(txtPre2.Text)
            Catch ex As Exception
                decPre2 = 0
            End Try
        End If
        If txtVal3.Text <> "" Then
            If txtPre3.Text = "" Then
                Try
                    decPre3 = CDec(txtVal3.Text)
                Catch ex As Exception
                    decPre3 = 0
                End Try
            Else
                Try
                    decPre3 = CDec(txtPre3.Text)
                Catch ex As Exception
                    decPre3 = 0
                End Try
            End If
        Else
            Try
                decPre3 = CDec(txtPre3.Text)
            Catch ex As Exception
                decPre3 = 0
            End Try
        End If


        If txtVal4.Text <> "" Then
            If txtPre4.Text = "" Then
                Try
                    decPre4 = CDec(txtVal4.Text)
                Catch ex As Exception
                    decPre4 = 0
                End Try
            Else
                Try
                    decPre4 = CDec(txtPre4.Text)
                Catch ex As Exception
                    decPre4 = 0
                End Try
            End If
        Else
            Try
                decPre4 = CDec(txtPre4.Text)
            Catch ex As Exception
                decPre4 = 0
            End Try
        End If

        If txtVal5.Text <> "" Then
            If txtPre5.Text = "" Then
                Try
                    decPre5 = CDec(txtVal5.Text)
                Catch ex As Exception
                    decPre5 = 0
                End Try
            Else
                Try
                    decPre5 = CDec(txtPre5.Text)
                Catch ex As Exception
                    decPre5 = 0
                End Try
            End If
        Else
            Try
                decPre5 = CDec(txtPre5.Text)
            Catch ex As Exception
                decPre5 = 0
            End Try
        End If
        If txtVal6.Text <> "" Then
            If txtPre6.Text = "" Then
                Try
                    decPre6 = CDec(txtVal6.Text)
                Catch ex As Exception
                    decPre6 = 0
                End Try
            Else
                Try
                    decPre6 = CDec(txtPre6.Text)
                Catch ex As Exception
                    decPre6 = 0
                End Try
            End If
        Else
            Try
                decPre6 = CDec(txtPre6.Text)
            Catch ex As Exception
                decPre6 = 0
            End Try
        End If
        If txtVal7.Text <> "" Then
            If txtPre7.Text = "" Then
                Try
                    decPre7 = CDec(txtVal7.Text)
                Catch ex As Exception
                    decPre7 = 0
                End Try
            Else
                Try
                    decPre7 = CDec(txtPre7.Text)
                Catch ex As Exception
                    decPre7 = 0
                End Try
            End If
        Else
            Try
                decPre7 = CDec(txtPre7.Text)
            Catch ex As Exception
                decPre7 = 0
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Opens, uses and disposes cnnBDPdv on every call, so the caller needs no open connection.
    ''' Errors are shown to the user and end here; the result is False.
    ''' </summary>
    Private Function Actualiza_datos() As Boolean
        Try
            ' The connection string is set again on each call because the Finally block disposes
            ' cnnBDPdv at the end of every call.
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Finally also runs after Return False, so the command and the connection are released
            ' on both paths. True is returned only when ExecuteNonQuery did not throw.
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Uses cnnBDPdv as it is, so the caller must have opened it. An error is not shown; the
    ''' result is False.
    ''' </summary>
    Private Function Actualiza_datos2() As Boolean
        Try

            ' strDatos must hold the statement before the call. The connection is neither opened
            ' nor closed here, so it stays with the caller.
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            ' The exception is dropped, so False is the only sign of failure.
            Return False
        Finally
            cmdDatos.Dispose()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Returns True only when both descriptions are non-empty and do not start with a space; "
    ''' Leche" fails, for example. It stops at the first failing box, so when txtNomL fails, the
    ''' error mark on txtNomC is left as it was. Return 0 and Return 1 become False and True.
    ''' </summary>
    Private Function ValidaDesc() As Boolean

        If txtNomL.Text = "" Or Len(txtNomL.Text) = 0 Or Mid(txtNomL.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtNomL, "Debe ingresar una descripción")
            Return 0
        Else
            ErrorProv.SetError(txtNomL, "")
        End If

        If txtNomC.Text = "" Or Len(txtNomC.Text) = 0 Or Mid(txtNomC.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtNomC, "Debe ingresar una descripción")
            Return 0
        Else
            ErrorProv.SetError(txtNomC, "")

        End If
        Return 1
    End Function
    ''' <summary>
    ''' Puts the form back to key entry. txtCve is enabled (1 converts to True), the error marks on
    ''' txtCve, txtNomL, txtNomC and txtTabIva are cleared, and both save controls are disabled.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Inicia_Campos()
        txtCve.Enabled = 1
        Habilitar_Campos(0)
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtNomL, "")
        ErrorProv.SetError(txtNomC, "")

        ErrorProv.SetError(txtTabIva, "")

        GuardarToolStripButton.Enabled = False
        btnRegistrar.Enabled = False
    End Sub
    ''' <summary>
    ''' Clearing txtVal1 to txtVal7 removes the fallback prices that Asignar_Campos uses when a
    ''' txtPre box is empty.
    ''' </summary>
    Private Sub Inicializar_Constantes()


        txtVal1.Text = ""
        txtVal2.Text = ""
        txtVal3.Text = ""
        txtVal4.Text = ""
        txtVal5.Text = ""
        txtVal6.Text = ""
        txtVal7.Text = ""


    End Sub

    ''' <summary>
    ''' The wait cursor covers creating the dialog. ShowDialog blocks until the dialog closes, and
    ''' the dialog is disposed before the cursor is restored.
    ''' </summary>
    Private Sub AltaDeTablerosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDeTablerosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frmPdv_AltaTableros As New frmPdv_AltaTableros
        frmPdv_AltaTableros.ShowDialog()
        frmPdv_AltaTableros.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or all-space text becomes NULL; otherwise single
    ''' quotes are doubled and the trimmed text is wrapped in quotes, so " it's " becomes 'it''s'. A
    ''' number passed in is converted to text first, so 0 gives '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
    ''' <summary>
    ''' Resets the Seg fields to empty and zero, and sets mVecPlu and strVecPlu to 200 "0"
    ''' characters. That strVecPlu value is what Proceso_grabar writes into each new PdvPlu row.
    ''' </summary>
    Private Sub Inicializar_VariablesSeg()

        strNomLSeg = ""
        strNomCSeg = ""
        strTabSeg = ""
        intInvSeg = 0
        strModSeg = ""
        strTabIvaSeg = ""
        decP1Seg = 0
        decP2Seg = 0
        decP3Seg = 0
        decP4Seg = 0
        decP5Seg = 0
        decP6Seg = 0
        decP7Seg = 0
        decP8Seg = 0
        decP9Seg = 0

        mVecPlu = StrDup(200, "0")
        strVecPlu = mVecPlu

    End Sub

    ''' <summary>
    ''' Copies modClaveUsuarioAcceso, the trimmed modNombreUsuarioAcceso, strTipo and strActividad
    ''' into claRegSeg before calling its Registra_Seguridad, so callers must set strTipo and
    ''' strActividad first. strActividad is trimmed only at its ends, so inner double spaces stay.
    ''' </summary>
    Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' mTabIva is read after the lookup dialog closes. When it is empty, txtTabIva keeps its text
    ''' and only gets focus. Otherwise the key goes into txtTabIva, and strIva is built with
    ''' PreparaStr before Leer_Iva is called.
    ''' </summary>
    Private Sub ConsultarTablsDeIvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTablsDeIvaToolStripMenuItem.Click
        Dim frmPdv_ConsultarIvas As New frmPdv_ConsultarIvas
        frmPdv_ConsultarIvas.ShowDialog()
        frmPdv_ConsultarIvas.Dispose()

        If mTabIva = "" Then
            txtTabIva.Focus()
            Exit Sub
        End If
        txtTabIva.Text = mTabIva
        strIva = "SELECT * FROM PdvIva WHERE PdvIva_Cve = " & PreparaStr(txtTabIva.Text)
        Leer_Iva()
        txtTabIva.Focus()
    End Sub

    ''' <summary>
    ''' This is the same lookup as the handler above, but the chosen key goes to txtTabIva2.
    ''' Asignar_Campos uses that box as the fallback when txtTabIva is empty.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Dim frmPdv_ConsultarIvas As New frmPdv_ConsultarIvas
        frmPdv_ConsultarIvas.ShowDialog()
        frmPdv_ConsultarIvas.Dispose()

        If mTabIva = "" Then
            txtTabIva2.Focus()
            Exit Sub
        End If
        txtTabIva2.Text = mTabIva
        strIva = "SELECT * FROM PdvIva WHERE PdvIva_Cve = " & PreparaStr(txtTabIva2.Text)
        Leer_Iva()
        txtTabIva2.Focus()
    End Sub
End Class
