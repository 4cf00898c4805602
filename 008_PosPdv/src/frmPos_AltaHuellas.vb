' Lets staff enroll and delete fingerprint templates for the employees listed in a grid, storing
' them in the PdvFgr table. A row is picked in grdPlu, checkFingers turns that employee's stored
' columns into the enrollment control's finger mask, and the control's events write or clear one
' template column at a time. The shared field strNum carries the selected employee number from the
' grid handlers into the save and delete handlers, and intFinger carries the finger from start to
' finish of an enrollment. When the setting flag is on, the form also restyles its exit button
' from a button settings table.
Imports DPFP
Imports System.Data.SqlClient
Imports System.IO
Public Class frmPos_AltaHuellas
    Dim cnnBDPlu As New SqlClient.SqlConnection
    Dim cnnBDBas7 As New SqlConnection
    Dim dapBas7 As New SqlClient.SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As New SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable
    Dim dapPlu As New SqlClient.SqlDataAdapter
    Dim dasPlu As New DataSet
    Dim cmdPlu As New SqlCommand
    Dim strPlu As String
    Dim davPlu As New DataView
    Dim datPlu As New DataTable
    Private strTemplateFileName As String
    Private strFilEmp As String
    Private strNum As String
    Private intFinger As Integer
    Private ii As Integer = 0
    ''' <summary>
    ''' Holds two slots; only slot 1 is filled, with btnSalir, and the styling code addresses
    ''' buttons through it by intBtn.
    ''' </summary>
    Dim intB7(1) As Button
    ''' <summary>
    ''' Row index shared between Exhibir_OtrosBotones and Asignar_Boton, which reads the current row
    ''' through it rather than taking a parameter.
    ''' </summary>
    Dim intI As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strColor As Color

    Private Sub frmPos_AltaHuellas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The control stays disabled until a grid row is chosen, so no finger can be enrolled
        ' without an employee number in strNum.
        Me.EnrollmentControl.MaxEnrollFingerCount = 10
        Me.EnrollmentControl.Enabled = False
        Call Exhibe_grid()
        Call Asignar_PrmGrdCdx()
        ' Custom button styling runs only when position 61 of mVecPos is "1" and the flag
        ' mExisteBotPer is set. The colour combo must be filled first, because Leer_Color looks up
        ' colour names in it.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                Call Combo_Colores()
                Call Cargar_OtrosBotones()
                Call Exhibir_OtrosBotones()
            End If
        End If
        If mRes = 1 Then
            Dim CambiaRes As New claseResizeForm()
            CambiaRes.ResizeForm(Me, mWidht, mHeight)
            mGrdView = Me.grdPlu
            CambiaRes.ResizeGridView(mGrdView)
            Me.CenterToScreen()
        End If
    End Sub

    Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

    Private Sub grdPlu_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdPlu.CellClick
        ' The first selected cell is taken as the employee number. It also sets the control's mask
        ' of already enrolled fingers, so the control shows which ones exist.
        If Me.grdPlu.CurrentRow.Index <> -1 AndAlso Me.grdPlu.SelectedCells.Count > 0 Then
            Me.lblNumero.Text = Me.grdPlu.SelectedCells.Item(0).Value
            Me.EnrollmentControl.EnrolledFingerMask = checkFingers(Me.grdPlu.SelectedCells.Item(0).Value)
            Me.EnrollmentControl.Enabled = True
            strNum = Me.grdPlu.SelectedCells.Item(0).Value
            Me.lblFP.Text = "0"
        Else
            Me.lblNumero.Text = "0000"
            Me.EnrollmentControl.Enabled = False
            Me.lblFP.Text = "0"
            Me.grdPlu.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Double-clicking drops the selection and disables enrollment, returning the form to its "no
    ''' employee" state.
    ''' </summary>
    Private Sub grdPlu_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdPlu.CellDoubleClick
        Me.grdPlu.ClearSelection()
        Me.lblNumero.Text = "0000"
        Me.lblFP.Text = "0"
        Me.EnrollmentControl.Enabled = False
    End Sub

    ''' <summary>
    ''' Re-enables the grid that OnStartEnroll locked.
    ''' </summary>
    Private Sub EnrollmentControl_OnCancelEnroll(ByVal Control As Object, ByVal ReaderSerialNumber As String, ByVal Finger As Integer) Handles EnrollmentControl.OnCancelEnroll
        Me.lblFP.Text = "0"
        Me.grdPlu.Enabled = True
    End Sub

    Private Sub EnrollmentControl_OnStartEnroll1(ByVal Control As Object, ByVal ReaderSerialNumber As String, ByVal Finger As Integer) Handles EnrollmentControl.OnStartEnroll
        ' The finger index is saved for OnEnroll, which uses it as the suffix of the target column
        ' name. The grid is locked so the employee cannot change mid-enrollment.
        intFinger = Finger
        strNum = Me.lblNumero.Text
        Me.lblFP.Text = intFinger
        Me.grdPlu.Enabled = False
    End Sub

    Private Sub EnrollmentControl_OnEnroll1(ByVal Control As Object, ByVal FingerMask As Integer, ByVal Template As DPFP.Template, ByRef EventHandlerStatus As DPFP.Gui.EventHandlerStatus) Handles EnrollmentControl.OnEnroll
        Dim cnnBDPdv As New SqlConnection
        Try
            ' The template is serialized into memory and read back as a byte array, which is
            ' stored in an image column.
            Dim ms As New IO.MemoryStream
            Template.Serialize(ms)
            ms.Position = 0
            Dim br As New IO.BinaryReader(ms)
            Dim dat() As Byte = br.ReadBytes(ms.Length)
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' A lookup on the key decides whether to insert a new PdvFgr row or update the
            ' existing one. Only the column for this finger is touched, so other fingers'
            ' templates are kept.
            Dim selQuery = "SELECT * FROM PdvFgr WHERE PdvFgr_Cve=@Cve"
            Dim cmdPdv = New SqlCommand(selQuery, cnnBDPdv)
            cmdPdv.Parameters.AddWithValue("@Cve", strNum)
            Dim datPdv As SqlDataReader = cmdPdv.ExecuteReader()
            If (datPdv.Read()) = False Then
                datPdv.Close()
                ' The column and parameter names are built from intFinger, e.g. finger 3 gives
                ' PdvFgr_f3 and @f3.
                Dim sqlInsert = "INSERT INTO PdvFgr(PdvFgr_Cve, PdvFgr_f" & intFinger & ") VALUES (@Cve, @f" & intFinger & ")"
                cmdPdv = New SqlCommand(sqlInsert, cnnBDPdv)
                cmdPdv.Parameters.Add("@f" & intFinger, SqlDbType.Image).Value = dat
                cmdPdv.Parameters.Add("@Cve", SqlDbType.Int).Value = strNum
                cmdPdv.ExecuteNonQuery()
            Else
                datPdv.Close()
                cmdPdv = New SqlCommand("UPDATE PdvFgr SET PdvFgr_f" & intFinger & " = @f WHERE PdvFgr_Cve = @Cve", cnnBDPdv)
                cmdPdv.Parameters.Add("@f", SqlDbType.Image).Value = dat
                cmdPdv.Parameters.Add("@Cve", SqlDbType.Int).Value = strNum
                cmdPdv.ExecuteNonQuery()
            End If
            cnnBDPdv.Close()
            Me.grdPlu.Enabled = True
        Catch ex As Exception
            ' Reporting Failure tells the enrollment control the finger was not saved.
            EventHandlerStatus = DPFP.Gui.EventHandlerStatus.Failure
            Me.grdPlu.Enabled = True
            MessageBox.Show(ex.Message)
        Finally
            cnnBDPdv.Close()
        End Try
    End Sub

    Private Sub EnrollmentControl_OnDelete(ByVal Control As Object, ByVal FingerMask As Integer, ByRef EventHandlerStatus As DPFP.Gui.EventHandlerStatus) Handles EnrollmentControl.OnDelete
        Dim cnnBDPdv As New SqlConnection
        Try
            Dim cmdPdv As SqlCommand
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            ' The finger value from the event is appended to the column name, and that column is
            ' set to NULL.
            Dim strQuery = "UPDATE PdvFgr SET PdvFgr_f" & FingerMask & " = @f WHERE PdvFgr_Cve = @Cve"
            cmdPdv = New SqlCommand(strQuery, cnnBDPdv)
            cmdPdv.Connection.Open()
            cmdPdv.Parameters.Add("@f", SqlDbType.Image).Value = System.DBNull.Value
            cmdPdv.Parameters.Add("@Cve", SqlDbType.Int).Value = strNum
            cmdPdv.ExecuteNonQuery()
            cmdPdv.Connection.Close()
            ' After clearing, the remaining fingers are recounted. When the mask comes back as
            ' zero, the whole PdvFgr row for the employee is deleted so no empty record remains.
            If checkFingers(strNum) = 0 Then
                strQuery = "DELETE FROM PdvFgr WHERE PdvFgr_Cve = @Cve"
                cmdPdv = New SqlCommand(strQuery, cnnBDPdv)
                cmdPdv.Connection.Open()
                cmdPdv.Parameters.Add("@Cve", SqlDbType.Int).Value = strNum
                cmdPdv.ExecuteNonQuery()
                cmdPdv.Connection.Close()
            End If
            Me.grdPlu.Enabled = True
        Catch ex As Exception
            EventHandlerStatus = DPFP.Gui.EventHandlerStatus.Failure
            MessageBox.Show(ex.Message)
        Finally
            cnnBDPdv.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the enrolled-finger mask for one employee from PdvFgr. Column 0 is the key and
    ''' columns 1 to 10 hold templates. The function returns Nothing when no row is found or the
    ''' query fails, and otherwise returns the mask as decimal text.
    ''' </summary>
    Function checkFingers(ByVal strNumEmp As String)
        Dim storedTemplate(9)() As Byte
        Dim ret As Boolean = False
        Dim strDedo(9) As String
        Dim resultString As String = Nothing
        Array.Clear(storedTemplate, 0, storedTemplate.Count)

        Dim cnnBDPdv As New SqlConnection
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            Dim selQuery = "SELECT * FROM PdvFgr WHERE PdvFgr_Cve=@Cve"
            Dim cmdPdv = New SqlCommand(selQuery, cnnBDPdv)
            cmdPdv.Parameters.AddWithValue("@Cve", strNumEmp)
            Dim datPdv As SqlDataReader = cmdPdv.ExecuteReader()
            Dim strCve As String
            ' Each non-null template column i is copied to storedTemplate(i - 1), so a null column
            ' leaves that slot Nothing.
            While (datPdv.Read())
                ret = True
                If Not datPdv.IsDBNull(0) Then
                    strCve = datPdv.Item(0)
                End If
                For _iFinger As Integer = 1 To 10
                    Dim Fmd As Object = Nothing
                    If Not datPdv.IsDBNull(_iFinger) Then
                        Fmd = datPdv.Item(_iFinger)
                        storedTemplate(_iFinger - 1) = Fmd
                    End If
                Next _iFinger
            End While
            datPdv.Close()
            cnnBDPdv.Close()
        Catch ex As Exception
        Finally
            cnnBDPdv.Close()
        End Try
        If ret Then
            ' Template slots map to mask bits as follows: slots 0 to 4 go to bits 5 to 9, and
            ' slots 5 to 9 go to bits 4 down to 0 in reverse.
            Array.Clear(strDedo, 0, strDedo.Count)
            If Not IsNothing(storedTemplate(0)) Then
                strDedo(5) = 1
            End If
            If Not IsNothing(storedTemplate(1)) Then
                strDedo(6) = 1
            End If
            If Not IsNothing(storedTemplate(2)) Then
                strDedo(7) = 1
            End If
            If Not IsNothing(storedTemplate(3)) Then
                strDedo(8) = 1
            End If
            If Not IsNothing(storedTemplate(4)) Then
                strDedo(9) = 1
            End If
            If Not IsNothing(storedTemplate(5)) Then
                strDedo(4) = 1
            End If
            If Not IsNothing(storedTemplate(6)) Then
                strDedo(3) = 1
            End If
            If Not IsNothing(storedTemplate(7)) Then
                strDedo(2) = 1
            End If
            If Not IsNothing(storedTemplate(8)) Then
                strDedo(1) = 1
            End If
            If Not IsNothing(storedTemplate(9)) Then
                strDedo(0) = 1
            End If
            ' Each entry is prepended, so strDedo(0) ends up as the rightmost character and
            ' therefore bit 0. For example, with only columns f1 and f6 stored, bits 5 and 4 are
            ' set, the string is "0000110000", and the result is 48.
            For Each Str As String In strDedo
                If Str = Nothing Then
                    Str = "0"
                End If
                resultString = Str & resultString
            Next
            ' The binary string is parsed as base 2, and the Long is stored back into the String
            ' variable as decimal text.
            resultString = Convert.ToInt64(resultString, 2)  ' Numero "Binario" de dedos
        End If
        Return resultString
    End Function

    Private Sub Exhibe_grid()
        ' The employee list is limited to the aAut values 0, 1, 2, 4, 5, 8 and 9, each quoted
        ' through PreparaStr.
        strFilEmp = "aAut = " & PreparaStr("0") & " OR aAut = " & PreparaStr("1") & " OR aAut = " & PreparaStr("2") & " OR aAut = " & PreparaStr("4") & " OR aAut = " & PreparaStr("5") & " OR aAut = " & PreparaStr("8") & " OR aAut = " & PreparaStr("9")
        ' ************** Catalogo Empleados
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM vwEmp WHERE " & strFilEmp
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            ' The grid binds to the table's DefaultView. Disposing the adapter and dataset in
            ' Finally does not unbind it. lblReg then shows the number of rows in that view.
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If dasPlu IsNot Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                Me.grdPlu.DataSource = davPlu
            End If
        Catch ex As Exception
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        lblReg.Text = davPlu.Count.ToString
    End Sub

    ''' <summary>
    ''' Quotes a value for inline SQL. A blank value becomes NULL, and embedded quotes are doubled,
    ''' e.g. O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Asignar_PrmGrdCdx()
        Dim estiloAlternado As DataGridViewCellStyle
        estiloAlternado = New DataGridViewCellStyle
        estiloAlternado.BackColor = Color.WhiteSmoke
        Me.grdPlu.AlternatingRowsDefaultCellStyle = estiloAlternado
        Me.grdPlu.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.grdPlu.RowHeadersVisible = False
        Me.grdPlu.ColumnHeadersVisible = True
        Me.grdPlu.BorderStyle = BorderStyle.Fixed3D
        Me.grdPlu.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        Me.grdPlu.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        Me.grdPlu.AllowUserToResizeColumns = False
        Me.grdPlu.AllowUserToResizeRows = False
        Me.grdPlu.AllowUserToAddRows = False
    End Sub

    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Call Leer_BtnBas7()
        ' Rows are read in aBtn order. Only code 58 is recognised, and it is mapped to slot 1, the
        ' exit button.
        For intI = 0 To davBas7.Count - 1 Step 1
            Try
                intBtn = davBas7.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Call Asignar_Boton()
            End Select
        Next
    End Sub

    Private Sub Asignar_Boton()
        Try
            ' Each setting falls back to a default if it is missing or unreadable: no text, no
            ' image, text shown, white lettering, size 4 and bold.
            strTxt = davBas7.Item(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7.Item(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7.Item(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7.Item(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7.Item(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7.Item(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Call Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' Reset the button before applying the settings so that a previous image or colour does not
    ''' carry over.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' aLet 0 gives black lettering and 1 gives white; any other value leaves the current
            ' colour.
            Select Case intLet
                Case 0 : intB7(intBtn).ForeColor = Color.Black
                Case 1 : intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        ' A value starting with a drive letter and ":\" is taken as an image file path; anything
        ' else is looked up as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            strImgX = strAdj
            Call Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        Try
            ' aExhTxt 0 shows the configured text, and 1 leaves the button without text.
            Select Case intExhTxt
                Case 0 : intB7(intBtn).Text = strTxt
                Case 1 : intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        ' The stored size is an offset from 6 points. For example, the default of 4 gives a
        ' 10-point font in mFuente, regular when aNorNeg is 0 and bold when it is 1.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0 : intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1 : intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' Loads the button settings for group 7. PreparaStr turns the number into the quoted
            ' literal '7'.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If dasBas7 IsNot Nothing Then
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

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    Private Sub BindWebColors()
        'Incializar Combo
        Me.cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        Me.cmbWebColor.ItemHeight = 20
        'Llenamos el Combo
        Dim _astrWebColorNames As String() = [Enum].GetNames(GetType(KnownColor))
        Me.cmbWebColor.Items.AddRange(_astrWebColorNames)
        Me.cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index -1 is raised when there is no item to draw, for example when the combo is empty.
        If (e.Index = -1) Then
            Return
        End If
        Dim _oBrush As Brush = New SolidBrush(Color.FromName(CType(Me.cmbWebColor.Items(e.Index), String)))
        ' Draws a 30-pixel black frame at the left of the item, fills it with the named colour one
        ' pixel inside, and writes the name starting at x = 35.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(_oBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        _oBrush.Dispose()
        e.Graphics.DrawString(CType(Me.cmbWebColor.Items(e.Index), String), Me.cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()
        ' An empty name gives an empty Color, which leaves the button with no set background.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' The name is resolved through the combo rather than directly. If no item can be
                ' read at the resulting index, the fallback is an empty Color.
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items.Item(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

End Class
