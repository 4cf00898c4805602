' Windows form for creating, editing and deleting restaurant-style reservations in the PdvRsv
' table. Each save also upserts a customer row in PdvCli keyed by phone number, writes an audit
' entry and sends a confirmation or cancellation email over SMTP. Loading fills the hour combo,
' resets the inputs, loads the vwRsv view into the grid and, when mPoint is positive, selects that
' reservation for editing. Every SQL statement is built as text through PreparaStr and run by
' Actualiza_datos on a connection opened and disposed per call. Class-level fields such as strNom,
' strHor, strEma and intCveReg carry values from the save to the email step.
Imports System.Data
Imports System.Data.SqlClient
Imports System.threading
Imports System.Media
Imports System.Drawing.Printing
Public Class frmPdv_AltaReservaciones2

    ''' <summary>
    ''' Each connection is opened, used and disposed inside a single method, then given its
    ''' connection string again before the next Open, so no connection stays open between events.
    ''' </summary>
    Dim cnnBDPdv As New SqlClient.SqlConnection
    Dim cnnBDRsv As New SqlClient.SqlConnection
    Dim cnnBDSum As New SqlClient.SqlConnection
    Dim cnnBDFec As New SqlClient.SqlConnection
    Dim cnnBDCli As New SqlClient.SqlConnection
    Dim dapPdv As New SqlClient.SqlDataAdapter
    Dim cmdPdv As New SqlClient.SqlCommand
    Dim darPdv As SqlClient.SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String
    Dim dapCli As New SqlClient.SqlDataAdapter
    Dim cmdCli As New SqlClient.SqlCommand
    Dim darCli As SqlClient.SqlDataReader
    Dim dasCli As New DataSet
    Dim davCli As New DataView
    Dim datCli As New DataTable
    Dim strCli As String
    Dim dapFec As New SqlClient.SqlDataAdapter
    Dim cmdFec As New SqlClient.SqlCommand
    Dim darFec As SqlClient.SqlDataReader
    Dim dasFec As New DataSet
    Dim davFec As New DataView
    Dim datFec As New DataTable
    Dim strFec As String
    Dim cmdSum As New SqlClient.SqlCommand
    Dim strSum As String
    Dim dapRsv As New SqlClient.SqlDataAdapter
    Dim cmdRsv As New SqlClient.SqlCommand
    Dim darRsv As SqlClient.SqlDataReader
    Dim dasRsv As New DataSet
    Dim davRsv As New DataView
    Dim datRsv As New DataTable
    Dim strRsv As String
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' Holds the DialogResult of the delete confirmation; it is compared with MsgBoxResult.Yes,
    ''' which has the same underlying value as DialogResult.Yes.
    ''' </summary>
    Dim Respuesta As Object
    Dim bolExiste As Boolean
    Dim intI As Integer
    Dim intK As Integer
    Dim intSum As Integer
    Dim strPanX As String
    Dim strRsvX As String
    Dim strBtnX As String
    Dim strPluX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim strAlm As String
    Dim strFechag As String
    Dim strFechaEg As String
    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer
    Dim intAut As Integer
    Dim intJ As Integer
    ''' <summary>
    ''' ctrlMenu has two slots, indices 0 and 1, and Autoriza_opcion indexes it with intJ.
    ''' </summary>
    Dim intMaxOpc As Integer = 1
    Dim ctrlMenu(1) As ToolStripMenuItem
    ''' <summary>
    ''' True while the form loads, so the date-picker ValueChanged handlers skip filtering when
    ''' Limite_Fechas assigns their bounds and text.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim strHor As String
    Dim strNom As String
    Dim strTel As String
    Dim strEma As String
    Dim strDes As String
    Dim strFiltro As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strSta As String
    Dim intPer As Integer
    ''' <summary>
    ''' Key of the reservation being edited or deleted, taken from the grid row, or the predicted
    ''' next key from Leer_Reserva.
    ''' </summary>
    Dim intCve As Integer
    Dim intSsl As Integer
    Dim intRep As Integer
    Dim intMaxRep As Integer
    ''' <summary>
    ''' Key quoted in the email: intCve after an update or single delete, or MAX(aCon) read back
    ''' after an insert.
    ''' </summary>
    Dim intCveReg As Integer
    ''' <summary>
    ''' Selects the email text in Enviar_correo: 1 for a confirmation after saving, 2 for a
    ''' cancellation after deleting.
    ''' </summary>
    Dim intBtn As Integer
    Dim decImp As Decimal
    Dim decAnt As Decimal
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    ''' <summary>
    ''' True means Proceso_grabar issues an INSERT; False means it issues an UPDATE keyed by intCve.
    ''' </summary>
    Dim bolNvo As Boolean
    ''' <summary>
    ''' Set only by ValidaDesc when a required field fails; the button handlers send email and close
    ''' the form only while it is False.
    ''' </summary>
    Dim bolErr As Boolean
    Dim bolInter As Boolean
    Dim bolSsl As Boolean
    Dim bolSvr As Boolean
    Dim bolExisteCli As Boolean
    Dim strMin As String
    Dim strHora As String
    Dim strEmail1 As String
    Dim strFechaVta As String
    Dim strRepEnv As String
    Dim strVecRep As String
    Dim strPath1 As String
    Dim strPathReps As String
    Dim strRepPos As String
    Dim strCve As String
    Dim strNum As String
    Dim strCveCiu As String
    ''' <summary>
    ''' The order matters: the combo must be filled before Inicializar_Campos sets SelectedIndex 32,
    ''' and Inicializar_Campos itself reloads the grid, predicts the next key and bounds the filter
    ''' pickers.
    ''' </summary>
    Private Sub frmPdv_AltaReservaciones2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Cargar_ComboHora()
        Inicializar_Campos()
        Exhibe_Rsv()
        bLoad = False
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()

        bLoad = False
        ' mRes, mWidht, mHeight and mGrd are shared values read here; when mRes is 1 the form and
        ' the grid are rescaled before centering.
        If mRes = 1 Then
            Dim clase As New claseResizeForm
            clase.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdRsv
            clase.ResizeGrid()
            Me.CenterToScreen()
        End If
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' Logo and icon loading are each wrapped so that a missing image leaves the form usable.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception

        End Try
        ' A positive mPoint is the key of a reservation to edit. The loop finds its row in the
        ' view, makes it current and then fills the controls from that row.
        If mPoint > 0 Then
            bolNvo = False
            txtCve.Text = mPoint.ToString
            ' Rows checked before the match are unselected; the loop stops at the first row whose
            ' aCon equals mPoint.
            For intI = 0 To davRsv.Count - 1
                If mPoint = davRsv(intI)("aCon") Then
                    grdRsv.CurrentRowIndex = intI
                    Exit For
                Else
                    grdRsv.UnSelect(intI)
                End If
            Next intI
            Me.Text = "Sistema Punto de Venta Aurora  -  Modificar Reservaciones"
            Exhibir_Rsv()
        Else
            bolNvo = True
            btnBorrar.Enabled = False
            dtpFecEve.Value = mdatFecSel
            Me.Text = "Sistema Punto de Venta Aurora  -  Alta de Reservaciones"
        End If
        txtNom.Focus()
    End Sub

    Private Sub grdRsv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRsv.Click
        ' CurrentRowIndex is -1 when the grid has no current row, so an empty grid click does
        ' nothing.
        If grdRsv.CurrentRowIndex <> -1 Then
            Exhibir_Rsv()
        End If
    End Sub
    ''' <summary>
    ''' Copies the current grid row of davRsv into the input controls and switches the form to edit
    ''' mode. Any failure, such as a null date or a missing row, is swallowed and leaves the
    ''' controls partly filled.
    ''' </summary>
    Private Sub Exhibir_Rsv()
        Try
            grdRsv.Select(grdRsv.CurrentRowIndex)
            txtCve.Text = davRsv(grdRsv.CurrentRowIndex)("aCon").ToString.Trim
            ' Implicit text-to-Integer conversion; intCve becomes the key used by UPDATE and
            ' single DELETE.
            intCve = txtCve.Text
            dtpFecEve.Value = CDate(davRsv(grdRsv.CurrentRowIndex)("aFev")).Date
            cmbHor.SelectedItem = davRsv(grdRsv.CurrentRowIndex)("aHor").ToString.Trim
            txtPer.Text = davRsv(grdRsv.CurrentRowIndex)("aPer").ToString
            ' Amounts are shown with thousands separators, so 1500 displays as 1,500.00.
            txtImp.Text = Format(davRsv(grdRsv.CurrentRowIndex)("aImp"), "#,##0.00").ToString
            txtNom.Text = davRsv(grdRsv.CurrentRowIndex)("aNom").ToString.Trim
            txtTel.Text = davRsv(grdRsv.CurrentRowIndex)("aTel").ToString.Trim
            txtRef.Text = davRsv(grdRsv.CurrentRowIndex)("aRef").ToString.Trim
            txtDes.Text = davRsv(grdRsv.CurrentRowIndex)("aDes").ToString.Trim
            txtAnt.Text = Format(davRsv(grdRsv.CurrentRowIndex)("aAnt"), "#,##0.00").ToString
            strSta = davRsv(grdRsv.CurrentRowIndex)("aSta").ToString.Trim
            ' Both forms are accepted because Exhibe_Rsv rewrites aSta in the loaded view from "1"
            ' to "Si" and from anything else to "No".
            Select Case strSta
                Case "0", "No"
                    chkCnf.Checked = False
                Case "1", "Si"
                    chkCnf.Checked = True
            End Select
            bolNvo = False
            dtpFecEve.Focus()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns False, after a warning, when intSum is positive, meaning a sale is already recorded.
    ''' It first calls Leer_Reserva, which replaces intCve and txtCve with the next free key.
    ''' </summary>
    Private Function ValidaBaja() As Boolean
        Leer_Reserva()
        If intSum > 0 Then
            Beep()
            MessageBox.Show("Ya se registró venta con esta localización.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Predicts the next reservation key as MAX(aCon)+1. For example, a highest key of 57 gives 58
    ''' in txtCve.
    ''' </summary>
    Private Sub Leer_Reserva()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT MAX(aCon) FROM vwRsv "
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' On an empty view MAX returns DBNull, the conversion throws and the catch sets 0, so
            ' the first key shown is 1.
            intCve = cmdSum.ExecuteScalar
        Catch ex As Exception
            intCve = 0
        End Try
        intCve += 1
        txtCve.Text = intCve.ToString
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub
    ''' <summary>
    ''' Reloads every row of vwRsv into a new DataSet, binds its default view to the grid and shows
    ''' the row count in lblReg. A load failure is reported in a message box.
    ''' </summary>
    Private Sub Exhibe_Rsv()
        Try
            cnnBDRsv.ConnectionString = modstrcnnBDPdv
            cnnBDRsv.Open()
            strRsv = "SELECT * FROM vwRsv "
            dapRsv.SelectCommand = New SqlCommand(strRsv, cnnBDRsv)
            dasRsv = New DataSet
            dapRsv.Fill(dasRsv, "grdRsv")
            datRsv = dasRsv.Tables("grdRsv")
            ' davRsv is replaced only after a successful fill; on failure the grid keeps the
            ' previous view.
            If Not dasRsv Is Nothing Then
                davRsv = New DataView
                davRsv = dasRsv.Tables("grdRsv").DefaultView
                grdRsv.DataSource = davRsv
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRsv.Dispose()
            dasRsv.Dispose()
            cnnBDRsv.Close()
            cnnBDRsv.Dispose()
        End Try

        lblReg.Text = davRsv.Count.ToString
        ' The status column is translated in memory only, for display; the database keeps "0" or
        ' "1".
        For intI = 0 To davRsv.Count - 1
            If davRsv(intI)("aSta") = "1" Then
                davRsv(intI)("aSta") = "Si"
            Else
                davRsv(intI)("aSta") = "No"
            End If
        Next intI

    End Sub
    ''' <summary>
    ''' Checks whether the key in txtCve exists in PdvRsv, setting bolExiste and reading intCve from
    ''' the first column of the first row.
    ''' </summary>
    Private Sub Leer_Reservacion()
        Try
            bolExiste = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvRsv WHERE PdvRsv_Con = " & PreparaStr(txtCve.Text)
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            ' Only the first matching row is read; when there is none, bolExiste stays False and
            ' intCve is left unchanged.
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        intCve = darPdv.GetInt32(0)
                    Catch ex As Exception
                        intCve = 0
                    End Try
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Validates the inputs, copies them into fields, then updates or inserts the reservation
    ''' depending on bolNvo. After that it upserts the customer and resets the form.
    ''' </summary>
    Private Sub Proceso_grabar()
        If ValidaDesc() = False Then
            txtNom.Focus()
            Exit Sub
        End If
        Try
            strEma = strEma.ToLower
        Catch ex As Exception
        End Try
        Try
            Asignar_Campos()
            ' The event date is stored as an eight-digit year-month-day string, independent of the
            ' machine's date format.
            strFechaEg = Format(dtpFecEve.Value.Date, "yyyyMMdd")
            If bolNvo = False Then
                ' PreparaStr turns empty strings into NULL. Numbers become quoted text, for
                ' example intPer 0 becomes '0', because the string "0" is not empty.
                strRsv = "UPDATE PdvRsv SET " & _
                "PdvRsv_Fev = " & PreparaStr(strFechaEg) & " ," & _
                "PdvRsv_Ref = " & PreparaStr(strEma) & " ," & _
                "PdvRsv_Hor = " & PreparaStr(strHor) & " ," & _
                "PdvRsv_Per = " & PreparaStr(intPer) & " ," & _
                "PdvRsv_Nom = " & PreparaStr(strNom) & " ," & _
                "PdvRsv_Tel = " & PreparaStr(strTel) & " ," & _
                "PdvRsv_Imp = " & PreparaStr(decImp) & " ," & _
                "PdvRsv_Des = " & PreparaStr(strDes) & " ," & _
                "PdvRsv_Ant = " & PreparaStr(decAnt) & " ," & _
                "PdvRsv_Sta = " & PreparaStr(strSta) & " " & _
                "WHERE PdvRsv_Con = " & PreparaStr(intCve)
                dapRsv.UpdateCommand = New SqlCommand(strRsv, cnnBDPdv)
                strDatos = strRsv
                Actualiza_datos()
                strMsg = intCve.ToString & "  " & dtpFecEve.Value.ToShortDateString & "   " & strNom
                strTipo = "M"
                strActividad = "Modificación reservación:  " & strMsg
                Registra_seguridad()
                intCveReg = intCve
                Beep()
            Else
                ' The INSERT lists no column names, so these eleven values must follow PdvRsv's
                ' column order: capture date, event date, email, hour, people, name, phone,
                ' amount, description, advance, status.
                strFechag = Format(Now.Date, "yyyyMMdd")
                strRsv = "INSERT INTO PdvRsv VALUES (" & _
                PreparaStr(strFechag) & "," & _
                PreparaStr(strFechaEg) & "," & _
                PreparaStr(strEma) & "," & _
                PreparaStr(strHor) & "," & _
                PreparaStr(intPer) & "," & _
                PreparaStr(strNom) & "," & _
                PreparaStr(strTel) & "," & _
                PreparaStr(decImp) & "," & _
                PreparaStr(strDes) & "," & _
                PreparaStr(decAnt) & "," & _
                PreparaStr(strSta) & ")"
                dapRsv.InsertCommand = New SqlCommand(strRsv, cnnBDPdv)
                strDatos = strRsv
                Actualiza_datos()
                strMsg = intCve.ToString & "  " & dtpFecEve.Value.ToShortDateString & "   " & strNom
                strTipo = "A"
                strActividad = "Alta reservación:  " & strMsg
                Registra_seguridad()
                ' The key assigned to the new row is read back as the highest aCon, so the email
                ' quotes the reservation just inserted.
                cnnBDSum.ConnectionString = modstrcnnBDPdv
                cnnBDSum.Open()
                strSum = "SELECT MAX(aCon) FROM vwRsv "
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    intCveReg = cmdSum.ExecuteScalar
                Catch ex As Exception
                    intCveReg = 0
                End Try
                cnnBDSum.Close()
                cnnBDSum.Dispose()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRsv.Dispose()
        End Try
        ' Runs after the Try block, so the customer upsert still happens when the reservation
        ' statement raised. It must come before Inicializar_Campos because it reads txtNom, txtTel
        ' and txtRef.
        Proceso_grabarCli()
        Inicializar_Campos()
    End Sub
    ''' <summary>
    ''' Reads every input into its class field. A value that fails to convert falls back to empty
    ''' text or 0, so "abc" in txtPer gives intPer 0. It also derives strSta ("0" or "1") from the
    ''' confirmation box.
    ''' </summary>
    Private Sub Asignar_Campos()
        Try
            strHor = cmbHor.SelectedItem
        Catch ex As Exception
            strHor = ""
        End Try
        Try
            intPer = txtPer.Text
        Catch ex As Exception
            intPer = 0
        End Try
        Try
            decImp = txtImp.Text
        Catch ex As Exception
            decImp = 0
        End Try
        Try
            strNom = txtNom.Text.Trim
        Catch ex As Exception
            strNom = ""
        End Try
        Try
            strTel = txtTel.Text.Trim
        Catch ex As Exception
            strTel = ""
        End Try
        Try
            strEma = txtRef.Text.Trim
        Catch ex As Exception
            strEma = ""
        End Try
        ' Email addresses are always stored lowercase.
        strEma = strEma.ToLower
        Try
            strDes = txtDes.Text.Trim
        Catch ex As Exception
            strDes = ""
        End Try
        Try
            decAnt = txtAnt.Text
        Catch ex As Exception
            decAnt = 0
        End Try
        Select Case chkCnf.Checked
            Case False
                strSta = "0"
            Case True
                strSta = "1"
        End Select
    End Sub
    ''' <summary>
    ''' Deletes either the reservation shown, by intCve, or, when chkBorTod is checked, every
    ''' reservation whose event date is on or before today. Nothing is deleted unless the user
    ''' answers Yes; the default button is No.
    ''' </summary>
    Private Sub Proceso_Borrar()
        Beep()
        Select Case chkBorTod.Checked
            Case False
                Respuesta = MessageBox.Show("¿ Desea borrar la reservación " & txtCve.Text & " " & txtNom.Text.Trim & " ?" & vbCr & vbCr & "  Confirmar...", _
                                "Borrar reservación...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            Case True
                Respuesta = MessageBox.Show("¿ Desea borrar todas las reservaciones anteriores? " & vbCr & "  Antes de hoy." & vbCr & vbCr & "Confirmar...", _
                                "Borrar reservaciones...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End Select
        If Respuesta = MsgBoxResult.Yes Then
            ' Asignar_Campos is called so strNom and strHor hold the shown values for the log
            ' entry and the cancellation email.
            Asignar_Campos()
            strFechag = Format(Now.Date, "yyyyMMdd")
            Select Case chkBorTod.Checked
                Case False
                    strRsv = "DELETE PdvRsv WHERE PdvRsv_Con = " & PreparaStr(intCve)
                    intCveReg = intCve
                Case True
                    ' Dates are stored as yyyyMMdd text, so comparing strings orders them
                    ' chronologically and includes today's rows.
                    strRsv = "DELETE PdvRsv WHERE PdvRsv_Fev <= " & PreparaStr(strFechag)
            End Select
            dapRsv.DeleteCommand = New SqlCommand(strRsv, cnnBDRsv)
            strDatos = strRsv
            Actualiza_datos()
            Select Case chkBorTod.Checked
                Case False
                    strMsg = intCve.ToString & "  " & dtpFecEve.Value.ToShortDateString & "   " & strNom
                Case True
                    strMsg = "Fueron borradas todas las reservaciones menor a " & Now.ToShortDateString
            End Select

            strTipo = "B"
            strActividad = "Borrar reservación:  " & strMsg
            Registra_seguridad()
            Beep()
        End If
        Inicializar_Campos()
    End Sub
    ''' <summary>
    ''' Executes whatever SQL text is in strDatos as a non-query on a fresh connection. Errors are
    ''' only shown, not rethrown, so callers go on to log and beep after a failed statement.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDRsv.ConnectionString = modstrcnnBDPdv
            cnnBDRsv.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDRsv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            cmdDatos.Dispose()
            cnnBDRsv.Close()
            cnnBDRsv.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Checks the required fields in this order: name, people, amount, phone, email. It returns at
    ''' the first failure, so only one error icon is set at a time, and it marks bolErr so the
    ''' caller does not close the form.
    ''' </summary>
    Private Function ValidaDesc() As Boolean

        ' A value starting with a space counts as empty, because PreparaStr would trim it.
        If txtNom.Text = "" Or Len(txtNom.Text) = 0 Or Mid(txtNom.Text, 1, 1) = " " Then
            Beep()
            bolErr = True
            ErrorProv.SetError(txtNom, "Debe ingresar un nombre")
            Return False
        Else
            ErrorProv.SetError(txtNom, "")
        End If
        Try
            ' Empty or non-numeric text makes CInt throw and reach the catch, which reports the
            ' same error as a zero.
            If CInt(txtPer.Text) = 0 Then
                Beep()
                bolErr = True
                ErrorProv.SetError(txtPer, "Debe ingresar número de personas")
                Return False
            Else
                ErrorProv.SetError(txtPer, "")
            End If
        Catch ex As Exception
            Beep()
            bolErr = True
            ErrorProv.SetError(txtPer, "Debe ingresar número de personas")
            Return False
        End Try
        Try
            ' Only zero is rejected; a negative amount, which the key filter allows through '-',
            ' passes.
            If CDec(txtImp.Text) = 0 Then
                Beep()
                bolErr = True
                ErrorProv.SetError(txtImp, "Debe ingresar el importe del evento")
                Return False
            Else
                ErrorProv.SetError(txtImp, "")
            End If
        Catch ex As Exception
            Beep()
            bolErr = True
            ErrorProv.SetError(txtImp, "Debe ingresar el importe del evento")
            Return False
        End Try


        Try
            If txtTel.Text = "" Or Len(txtTel.Text) = 0 Or Mid(txtTel.Text, 1, 1) = " " Then
                Beep()
                bolErr = True
                ErrorProv.SetError(txtTel, "Debe ingresar un teléfono")
                Return False
            Else
                ErrorProv.SetError(txtTel, "")
            End If
        Catch ex As Exception
            Beep()
            bolErr = True
            ErrorProv.SetError(txtTel, "Debe ingresar un teléfono")
            Return False
        End Try

        If txtRef.Text = "" Or Len(txtRef.Text) = 0 Or Mid(txtRef.Text, 1, 1) = " " Then
            Beep()
            bolErr = True
            ErrorProv.SetError(txtRef, "Debe ingresar un correo electrónico")
            Return False
        Else
            ErrorProv.SetError(txtRef, "")
        End If

        Return True
    End Function
    ''' <summary>
    ''' Returns the form to new-reservation mode. It clears and enables the inputs, removes error
    ''' icons, reloads the grid, predicts the next key and recomputes the date-filter bounds.
    ''' dtpFecEve is not reset, so the event date is still available to Enviar_correo after a save.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtCve.Text = ""
        ' Index 32 is 08:00: the combo holds four entries per hour, so 32 / 4 = 8 with remainder
        ' 0.
        cmbHor.SelectedIndex = 32
        txtPer.Text = ""
        txtImp.Text = ""
        txtNom.Text = ""
        txtTel.Text = ""
        txtRef.Text = ""
        txtDes.Text = ""
        txtAnt.Text = ""
        chkCnf.Checked = False
        chkBorTod.Checked = False

        cmbHor.Enabled = True
        txtPer.Enabled = True
        txtImp.Enabled = True
        txtNom.Enabled = True
        txtTel.Enabled = True
        txtRef.Enabled = True
        txtDes.Enabled = True
        txtAnt.Enabled = True
        chkCnf.Enabled = True

        ErrorProv.SetError(cmbHor, "")
        ErrorProv.SetError(txtPer, "")
        ErrorProv.SetError(txtImp, "")
        ErrorProv.SetError(txtNom, "")
        ErrorProv.SetError(txtTel, "")
        ErrorProv.SetError(txtRef, "")
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtAnt, "")


        Exhibe_Rsv()
        Leer_Reserva()
        Limite_Fechas()

        bolNvo = True

        txtCve.Focus()

    End Sub
    ''' <summary>
    ''' Builds a SQL literal: blank or whitespace-only input becomes unquoted NULL. Otherwise single
    ''' quotes are doubled and the trimmed value is quoted, for example it's becomes 'it''s'.
    ''' Numeric arguments are converted to their string form first.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Sends the current user and the strTipo/strActividad pair to the shared audit object. The
    ''' codes used here are "A" for insert, "M" for update and "B" for delete.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub
    Private Sub Carga_controles()

    End Sub
    Private Sub Autoriza_Opciones()

    End Sub


    ''' <summary>
    ''' Enables ctrlMenu(intJ) when the character at position intAut of modOpciones is "1". Both
    ''' indexes must be set before the call; intAut is 1-based because Mid is used.
    ''' </summary>
    Private Sub Autoriza_opcion()


        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    Private Sub Autoriza_botones()

    End Sub


    ''' <summary>
    ''' Enter or Down converts the people count and moves focus to the amount; non-numeric text
    ''' becomes 0.
    ''' </summary>
    Private Sub txtPer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPer.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                intPer = txtPer.Text
            Catch ex As Exception
                intPer = 0
            End Try
            txtImp.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape characters are swallowed, and only digits and control keys such as
    ''' Backspace reach the box, so the text stays an integer.
    ''' </summary>
    Private Sub txtPer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPer.KeyPress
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
    ''' Reformats the amount without thousands separators, for example 1500 becomes 1500.00, before
    ''' moving on to the advance field.
    ''' </summary>
    Private Sub txtImp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decImp = txtImp.Text
            Catch ex As Exception
                decImp = 0
            End Try
            txtImp.Text = Format(decImp, "##0.00")
            txtAnt.Focus()
        End If
    End Sub
    Private Sub txtImp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            ' Digits, '.' and '-' are accepted without checking their position; text that still
            ' fails to convert becomes 0 in Asignar_Campos.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets both filter pickers to the earliest and latest event dates in PdvRsv and places the
    ''' range at those ends, so the filter initially covers every reservation. An empty table gives
    ''' DBNull, and the catch substitutes today for both bounds.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDFec.ConnectionString = modstrcnnBDPdv
            cnnBDFec.Open()
            strFec = "SELECT MIN(PdvRsv_Fev) FROM PdvRsv "
            cmdFec = New SqlCommand(strFec, cnnBDFec)
            Try
                datFecha1 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strFec = "SELECT MAX(PdvRsv_Fev) FROM PdvRsv "
            cmdFec = New SqlCommand(strFec, cnnBDFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch ex As Exception
        Finally
            cnnBDFec.Close()
            cnnBDFec.Dispose()
        End Try
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub
    ''' <summary>
    ''' Applies the date filter to the current view and rebinds it so the grid shows only matching
    ''' rows.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Filtro()

        grdRsv.DataSource = davRsv
    End Sub

    Private Sub Ejecuta_Filtro()
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' The range is inclusive at both ends and compares aFev with the pickers' short-date text;
        ' lblReg then shows the filtered count.
        strFiltro = "(aFev >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & _
        " AND aFev <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        davRsv.RowFilter = strFiltro
        lblReg.Text = davRsv.Count.ToString
    End Sub

    ''' <summary>
    ''' Same handling as the amount: the advance converts to 0 on bad text, is shown with two
    ''' decimals, and focus moves to the description.
    ''' </summary>
    Private Sub txtAnt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAnt.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decAnt = txtAnt.Text
            Catch ex As Exception
                decAnt = 0
            End Try
            txtAnt.Text = Format(decAnt, "##0.00")
            txtDes.Focus()
        End If
    End Sub

    Private Sub txtAnt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAnt.KeyPress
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
    ''' Keeps strSta in step with the checkbox; Asignar_Campos sets it again on save.
    ''' </summary>
    Private Sub chkCnf_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCnf.CheckedChanged
        Select Case chkCnf.Checked
            Case False
                strSta = "0"
            Case True
                strSta = "1"
        End Select
    End Sub

    ''' <summary>
    ''' intBtn 1 makes Enviar_correo send a confirmation. The form closes only when validation
    ''' passed, because bolErr is set only by ValidaDesc.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Cursor.Current = Cursors.WaitCursor
        bolErr = False
        Proceso_grabar()
        Cursor.Current = Cursors.Default
        If bolErr = False Then
            intBtn = 1
            Enviar_correo()
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' intBtn 2 selects the cancellation text; the email uses the name, hour and key captured
    ''' during the delete.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        Cursor.Current = Cursors.WaitCursor
        bolErr = False
        Proceso_Borrar()
        Cursor.Current = Cursors.Default
        If bolErr = False Then
            intBtn = 2
            Enviar_correo()
            Me.Close()
        End If
    End Sub


    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills the hour combo with 96 entries from 00:00 to 23:45 in 15-minute steps. StrDup pads
    ''' single digits, so hour 5 and minute 0 give 05:00.
    ''' </summary>
    Private Sub Cargar_ComboHora()

        For intI = 0 To 23
            strHor = StrDup(2 - Len(intI.ToString.Trim), "0") & intI.ToString
            ' intJ is a class field shared with Autoriza_opcion, so it is left at 45 after this
            ' loop.
            For intJ = 0 To 45 Step 15
                strMin = StrDup(2 - Len(intJ.ToString.Trim), "0") & intJ.ToString
                strHora = strHor & ":" & strMin
                cmbHor.Items.Add(strHora)
            Next intJ
        Next intI
        cmbHor.SelectedIndex = 32
    End Sub

    Private Sub dtpFecEve_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecEve.ValueChanged
        lblFec.Text = dtpFecEve.Value.ToLongDateString
    End Sub

    Private Sub txtNom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNom.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtTel.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down keys build a focus chain: email to hour, hour to people, people to amount,
    ''' amount to advance, advance to description, name to phone, phone to email.
    ''' </summary>
    Private Sub cmbHor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbHor.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtPer.Focus()
        End If
    End Sub

    Private Sub txtTel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTel.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtRef.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The email is trimmed and lowercased in the box itself, so what the user sees matches what is
    ''' saved.
    ''' </summary>
    Private Sub txtRef_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRef.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                strEma = txtRef.Text.Trim
            Catch ex As Exception
                strEma = ""
            End Try
            strEma = strEma.ToLower
            txtRef.Text = strEma
            cmbHor.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sends the confirmation or cancellation email to strEma with the shared SMTP settings. A
    ''' blank address skips sending. A send failure only shows a notice, and bolInter becomes True
    ''' only after a successful send.
    ''' </summary>
    Private Sub Enviar_correo()
        Cursor.Current = Cursors.WaitCursor
        Try
            bolInter = False
            modNombreEmpresa = modNombreEmpresa.Trim
            strEmail1 = strEma
            intSsl = mSegSmtp
            ' mSegSmtp 1 turns SSL off; 0 or any other value turns it on.
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select
            Try

                Dim SmtpClient1 As New System.Net.Mail.SmtpClient
                Dim MailMessage1 As New System.Net.Mail.MailMessage
                SmtpClient1.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                SmtpClient1.Port = mPtoSmtp
                SmtpClient1.Host = mSvrSmtp
                SmtpClient1.EnableSsl = bolSsl


                'direccion de correo de envio 
                MailMessage1 = New System.Net.Mail.MailMessage
                With MailMessage1
                    .From = New System.Net.Mail.MailAddress(mDeEmi)
                    ' An invalid recipient is ignored here; the message is still built, and
                    ' sending is attempted only if strEmail1 is not empty.
                    Try
                        .To.Add(strEmail1)
                    Catch ex As Exception

                    End Try
                    If Len(mCopia) > 0 Then
                        Try
                            .CC.Add(mCopia)
                        Catch ex As Exception

                        End Try
                    End If
                    Select Case intBtn
                        Case 1
                            .Subject = "AVISO DE RESERVACION  -  " & modNombreEmpresa & "   " & mAsuEmi
                            ' "dddd" gives the full weekday name in the current culture, followed
                            ' by the short date and the hour chosen in the combo.
                            .Body = "Reservación " & intCveReg.ToString & "  confirmada para " & vbCrLf & strNom & vbCrLf & "el " & _
                            Format(dtpFecEve.Value, "dddd") & " " & dtpFecEve.Value.ToShortDateString & _
                            " a las " & strHor & vbCrLf & vbCrLf & mMsgEmi
                        Case 2
                            .Subject = "CANCELACION DE RESERVACION  -  " & modNombreEmpresa & "   " & mAsuEmi
                            .Body = "Se le informa que su reservación " & intCveReg.ToString & vbCrLf & "a nombre de " & strNom & vbCrLf & "para el " & _
                           Format(dtpFecEve.Value, "dddd") & " " & dtpFecEve.Value.ToShortDateString & _
                           " a las " & strHor & vbCrLf & "a sido cancelada." & vbCrLf & vbCrLf & mMsgEmi

                    End Select
                End With
                If strEmail1 <> "" Then
                    Try
                        SmtpClient1.Send(MailMessage1)
                        bolInter = True
                        MailMessage1.Attachments.Dispose()


                    Catch ex As Exception
                        Beep()
                        MessageBox.Show("No fué enviado el correo " & strEma, "No existe el correo o no hay internet", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the customer lookup dialog, which leaves the chosen key in mCveCli. An empty key
    ''' returns focus to the phone; otherwise the phone is filled in and the customer is loaded.
    ''' </summary>
    Private Sub ConsultarEmpleadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarEmpleadosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmGpoCon As New frmPdv_ConsultarCli
        frmGpoCon.ShowDialog()
        frmGpoCon.Dispose()
        If mCveCli = "" Then
            txtTel.Focus()
        Else
            bolExiste = True
            txtTel.Text = mCveCli
            Proceso_Cliente()
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Loads the customer whose key equals the phone text, which must be exactly 10 characters. It
    ''' fills the name and email when found and marks the phone field when not.
    ''' </summary>
    Private Sub Proceso_Cliente()
        Try
            strTel = txtTel.Text.Trim
        Catch ex As Exception
            strTel = ""
        End Try
        ' Only the length is checked: "5551234567" passes and a 9-character entry stops here
        ' without a lookup.
        If Len(strTel) <> 10 Then
            Beep()
            MessageBox.Show("El teléfono debe ser de 10 dígitos", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Leer_Cliente()
        If bolExisteCli Then
            txtNom.Text = strNom
            txtRef.Text = strEma
            ErrorProv.SetError(txtTel, "")
        Else
            ErrorProv.SetError(txtTel, "No existe el teléfono")
        End If
        cmbHor.Focus()
    End Sub
    ''' <summary>
    ''' Reads one PdvCli row by key, using fixed column ordinals: 0 key and phone, 1 name, 6 email,
    ''' 9 the mVecCli text. Each read is guarded so a NULL column becomes empty, and the name and
    ''' email boxes are cleared first so a miss leaves them blank.
    ''' </summary>
    Private Sub Leer_Cliente()
        Try
            bolExisteCli = False
            txtNom.Text = ""
            txtRef.Text = ""
            ' mVecCli defaults to 100 '0' characters, and the same value is used again when column
            ' 9 cannot be read.
            mVecCli = StrDup(100, "0")
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = " & PreparaStr(txtTel.Text)
            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows Then
                If darCli.Read Then
                    Try
                        txtNom.Text = darCli.GetString(1).Trim
                    Catch ex As Exception
                        txtNom.Text = ""
                    End Try
                    strNom = txtNom.Text
                    Try
                        txtRef.Text = darCli.GetString(6).Trim
                    Catch ex As Exception
                        txtRef.Text = ""
                    End Try
                    strEma = txtRef.Text
                    strEma = strEma.ToLower
                    Try
                        txtTel.Text = darCli.GetString(0).Trim
                    Catch ex As Exception
                        txtTel.Text = ""
                    End Try
                    strTel = txtTel.Text
                    Try
                        mVecCli = darCli.GetString(9).Trim
                    Catch ex As Exception
                        mVecCli = StrDup(100, "0")
                    End Try
                    bolExisteCli = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Existence check only: sets bolExisteCli without touching any control, so the customer upsert
    ''' keeps the values the user typed.
    ''' </summary>
    Private Sub Leer_Cliente2()
        Try
            bolExisteCli = False
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = " & PreparaStr(txtTel.Text)
            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows Then
                If darCli.Read Then
                    bolExisteCli = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Upserts the customer keyed by the phone number. An existing row is updated with the form's
    ''' name, email and phone, while address, extra lines and credit fields are set to NULL or zero.
    ''' A new row is inserted with default values.
    ''' </summary>
    Private Sub Proceso_grabarCli()
        Leer_Cliente2()
        ' The registration stamp includes the time, for example yyyyMMdd HH:mm:ss, unlike the
        ' date-only reservation fields.
        strFechag = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        Try
            If bolExisteCli Then
                strCli = "UPDATE PdvCli SET " & _
                    "PdvCli_Nom = " & PreparaStr(txtNom.Text) & " ," & _
                    "PdvCli_Dom = " & PreparaStr("") & " ," & _
                    "PdvCli_Col = " & PreparaStr("") & " ," & _
                    "PdvCli_Ciu = " & PreparaStr("") & " ," & _
                    "PdvCli_Cp = " & PreparaStr("") & " ," & _
                    "PdvCli_Email = " & PreparaStr(txtRef.Text) & " ," & _
                    "PdvCli_Tel = " & PreparaStr(txtTel.Text) & " ," & _
                    "PdvCli_Cel = " & PreparaStr("") & " ," & _
                    "PdvCli_Vec = " & PreparaStr("") & " ," & _
                    "PdvCli_Lin1 = " & PreparaStr("") & " ," & _
                    "PdvCli_Lin2 = " & PreparaStr("") & " ," & _
                    "PdvCli_Lin3 = " & PreparaStr("") & " ," & _
                    "PdvCli_Lin4 = " & PreparaStr("") & " ," & _
                    "PdvCli_StaCre = " & PreparaStr("0") & " ," & _
                    "PdvCli_MaxCreDia = " & PreparaStr(0) & " ," & _
                    "PdvCli_MaxCreMes = " & PreparaStr(0) & " ," & _
                    "PdvCli_MaxCreAno = " & PreparaStr(0) & " " & _
                    "WHERE PdvCli_Cve = " & PreparaStr(txtTel.Text)
                dapCli.UpdateCommand = New SqlCommand(strCli, cnnBDCli)
                strDatos = strCli
                Actualiza_datos()
                strMsg = txtCve.Text & " " & txtNom.Text
                strTipo = "M"
                strActividad = "Modificación Cliente reservación: " & strMsg
                Registra_seguridad()
                Beep()
            Else
                mVecCli = StrDup(100, "0")
                ' Positional INSERT of 27 values, so it depends on PdvCli's column order. The
                ' phone fills both the key column and the phone column, and mVecCli is reset to
                ' its 100-character default.
                strCli = "INSERT INTO PdvCli VALUES (" & _
                  PreparaStr(txtTel.Text) & "," & _
                  PreparaStr(txtNom.Text) & "," & _
                  PreparaStr("") & "," & _
                  PreparaStr("") & "," & _
                  PreparaStr("") & "," & _
                  PreparaStr("") & "," & _
                  PreparaStr(txtRef.Text) & "," & _
                  PreparaStr(txtTel.Text) & "," & _
                  PreparaStr("") & "," & _
                  PreparaStr(mVecCli) & "," & _
                  PreparaStr(strFechag) & "," & _
                  PreparaStr("") & "," & _
                  PreparaStr("") & "," & _
                  PreparaStr("") & "," & _
                  PreparaStr("") & "," & _
                  PreparaStr("0") & "," & _
                  PreparaStr(0) & "," & _
                  PreparaStr(0) & "," & _
                  PreparaStr(0) & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr("601") & "," & _
                  PreparaStr(2) & "," & _
                    PreparaStr("G01") & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr("") & ")"
                dapCli.InsertCommand = New SqlCommand(strCli, cnnBDCli)
                strDatos = strCli
                Actualiza_datos()
                strMsg = txtCve.Text & " " & txtNom.Text
                strTipo = "A"
                strActividad = "Alta cliente reservación: " & strMsg
                Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCli.Dispose()
        End Try
    End Sub
End Class
