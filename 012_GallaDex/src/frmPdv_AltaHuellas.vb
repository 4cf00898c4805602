' Lets an operator pick an employee from a grid and enroll or remove fingerprint templates for
' that employee, with one template per finger column in the PdvFgr table keyed by the employee
' number. Exhibe_grid loads the employee list at form load. A grid click stores the key in strNum
' and passes the stored-finger mask from checkFingers to the enrollment control. The control's
' start event records the finger and locks the grid, its enroll event inserts or updates that
' finger's template, and its delete event clears the column and drops the row once no finger
' remains.
Imports System.IO
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Public Class frmPdv_AltaHuellas

    ''' <summary>
    ''' Connection, adapter, dataset and view used only by Exhibe_grid to fill and bind the employee
    ''' grid; the connection is closed and disposed once the load ends.
    ''' </summary>
    Private cnnBDPlu As New SqlConnection
    Private dapPlu As New SqlDataAdapter
    Private dasPlu As New DataSet
    Private cmdPlu As New SqlCommand
    Private strPlu As String
    Private davPlu As New DataView
    Private datPlu As New DataTable
    Private strTemplateFileName As String

    Private strFilEmp As String
    ''' <summary>
    ''' Key of the employee being enrolled; it is set on a grid click and again at capture start,
    ''' and the enroll and delete handlers use it as PdvFgr_Cve.
    ''' </summary>
    Private strNum As String
    ''' <summary>
    ''' Finger number reported when a capture starts; it picks which PdvFgr_f column the enroll
    ''' handler writes.
    ''' </summary>
    Private intFinger As Integer
    Private ii As Integer = 0

    Private Sub frmPdv_AltaHuellas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The control stays disabled until a grid row is picked, so no template can be saved
        ' without an employee key.
        EnrollmentControl.MaxEnrollFingerCount = 10
        EnrollmentControl.Enabled = False
        '
        Exhibe_grid()
        '
        Me.Asignar_PrmGrdCdx()
        '
        If mRes = 1 Then
            ' When mRes is 1, the form and grid are rescaled to the sizes in mWidht and mHeight
            ' and then recentered.
            Dim fmr As New claseResizeForm
            fmr.ResizeForm(Me, mWidht, mHeight)
            '
            mGrdView = grdPlu
            fmr.ResizeGridView(mGrdView)
            '
            Me.CenterToScreen()
        End If
        '
        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        ' A missing logo or icon is ignored so the form still opens.
        Try
            Me.PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        '
        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception

        End Try
        '
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

    Private Sub grdPlu_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPlu.CellClick
        '
        If grdPlu.CurrentRow IsNot Nothing AndAlso grdPlu.SelectedCells.Count > 0 AndAlso grdPlu.CurrentRow.Index <> -1 Then
            ' The first selected cell holds the employee key, and its stored fingers become a bit
            ' mask so the control shows which fingers are already enrolled. If the lookup throws,
            ' the form returns to the "0000" placeholder and keeps enrollment off.
            lblNumero.Text = grdPlu.SelectedCells(0).Value
            Try
                EnrollmentControl.EnrolledFingerMask = checkFingers(grdPlu.SelectedCells(0).Value)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                lblNumero.Text = "0000"
                EnrollmentControl.Enabled = False
                Exit Sub
            End Try
            EnrollmentControl.Enabled = True
            strNum = grdPlu.SelectedCells(0).Value
            lblFP.Text = "0"
        Else
            lblNumero.Text = "0000"
            EnrollmentControl.Enabled = False
            lblFP.Text = "0"
            grdPlu.Enabled = True
        End If
        '
    End Sub

    Private Sub grdPlu_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPlu.CellDoubleClick
        ' A double click deselects the row and disables enrollment, which puts the form back in
        ' its idle state.
        grdPlu.ClearSelection()
        lblNumero.Text = "0000"
        lblFP.Text = "0"
        EnrollmentControl.Enabled = False
    End Sub

    Private Sub EnrollmentControl_OnCancelEnroll(ByVal Control As Object, ByVal ReaderSerialNumber As String, ByVal Finger As Integer) Handles EnrollmentControl.OnCancelEnroll
        ' Unlocks the grid that the start handler locked, since no save will follow.
        lblFP.Text = "0"
        grdPlu.Enabled = True
    End Sub

    Private Sub EnrollmentControl_OnStartEnroll1(ByVal Control As Object, ByVal ReaderSerialNumber As String, ByVal Finger As Integer) Handles EnrollmentControl.OnStartEnroll
        ' The grid is locked during capture so the key cannot change between start and save;
        ' strNum is refreshed from the label for the same reason.
        intFinger = Finger    '  Tomamos el dedo
        strNum = lblNumero.Text
        lblFP.Text = intFinger
        grdPlu.Enabled = False
    End Sub

    Private Sub EnrollmentControl_OnEnroll1(ByVal Control As Object, ByVal FingerMask As Integer, ByVal Template As DPFP.Template, ByRef EventHandlerStatus As DPFP.Gui.EventHandlerStatus) Handles EnrollmentControl.OnEnroll

        Try
            '
            '  Leer y prepara huella
            '
            Dim blobDataTemplate() As Byte
            '
            Dim ms As New MemoryStream
            Dim br As BinaryReader
            '      
            Template.Serialize(ms)
            ' Serialize leaves the stream at its end, so without rewinding, ReadBytes would return
            ' no bytes.
            ms.Position = 0
            br = New BinaryReader(ms)
            blobDataTemplate = br.ReadBytes(CInt(ms.Length))
            '
            Using cnnBDPdv As New SqlConnection(modstrcnnBDPdv)          '  Conectar
            cnnBDPdv.Open()
            '
            Dim cmd As SqlCommand = New SqlCommand("SELECT * FROM PdvFgr WHERE PdvFgr_Cve=@Cve", cnnBDPdv)
            cmd.Parameters.AddWithValue("@Cve", strNum)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            '
            If dr.Read = False Then   ' --> No existe
                dr.Close()
                ' Agrega registro
                cmd = New SqlCommand("INSERT INTO PdvFgr(PdvFgr_Cve, PdvFgr_f" & Me.intFinger & ") VALUES (@Cve, @f" & Me.intFinger & ")", cnnBDPdv)
                cmd.Parameters.Add("@f" & Me.intFinger, SqlDbType.Image).Value = blobDataTemplate
                cmd.Parameters.Add("@Cve", SqlDbType.Int).Value = strNum
                cmd.ExecuteNonQuery()      ' Ejecutar
            Else                           ' --> Existe
                dr.Close()
                ' Actualiza huella
                cmd = New SqlCommand("UPDATE PdvFgr SET PdvFgr_f" & Me.intFinger & " = @f WHERE PdvFgr_Cve = @Cve", cnnBDPdv)
                cmd.Parameters.Add("@f", SqlDbType.Image).Value = blobDataTemplate
                cmd.Parameters.Add("@Cve", SqlDbType.Int).Value = strNum
                cmd.ExecuteNonQuery()
            End If
            '
            cnnBDPdv.Close()
            End Using
            grdPlu.Enabled = True
            '
        Catch ex As Exception
            ' Failure is reported back to the enrollment control so the finger is not shown as
            ' enrolled; the grid is unlocked in both outcomes.
            EventHandlerStatus = DPFP.Gui.EventHandlerStatus.Failure
            grdPlu.Enabled = True
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub EnrollmentControl_OnDelete(ByVal Control As Object, ByVal FingerMask As Integer, ByRef EventHandlerStatus As DPFP.Gui.EventHandlerStatus) Handles EnrollmentControl.OnDelete
        Try
            Dim cmd As SqlCommand
            '
            Dim cnnBDPdv = New SqlConnection(modstrcnnBDPdv)
            ' The column suffix comes from the FingerMask argument. The template is set to NULL
            ' instead of the row being deleted.
            Dim sql As String = "UPDATE PdvFgr SET PdvFgr_f" & FingerMask & " = @f WHERE PdvFgr_Cve = @Cve"
            cmd = New SqlCommand(sql, cnnBDPdv)
            '
            With cmd
                .Connection.Open()
                .Parameters.Add("@f", SqlDbType.Image).Value = DBNull.Value       '  Deja la huella null
                .Parameters.Add("@Cve", SqlDbType.Int).Value = strNum       '  Campo llave de la tabla
                .ExecuteNonQuery()      ' Ejecutar
                .Connection.Close()
            End With
            '
            If checkFingers(strNum) = 0 Then
                sql = "DELETE FROM PdvFgr WHERE PdvFgr_Cve = @Cve"
                cmd = New SqlCommand(sql, cnnBDPdv)
                With cmd
                    .Connection.Open()
                    .Parameters.Add("@Cve", SqlDbType.Int).Value = strNum       '  Campo llave de la tabla
                    .ExecuteNonQuery()      ' Ejecutar
                    .Connection.Close()
                End With
            End If
            '
            grdPlu.Enabled = True
            '
        Catch ex As Exception
            EventHandlerStatus = DPFP.Gui.EventHandlerStatus.Failure
            grdPlu.Enabled = True
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the enrolled-finger mask for an employee as a decimal string, or Nothing when PdvFgr
    ''' has no row for the key. Columns 1 to 10 after the key are read as templates, and any query
    ''' error is rethrown to the caller.
    ''' </summary>
    Public Function checkFingers(ByVal strNumEmp As String)
        '
        Dim registered As Boolean = False
        Dim finger(9)() As Byte
        Dim strCve As String
        Dim binario(9) As String
        Dim binarioInv As String = Nothing
        '
        Array.Clear(finger, 0, finger.Count)   ' Inicializar
        '
        Try
            Using cnnBDPdv As New SqlConnection(modstrcnnBDPdv)
            cnnBDPdv.Open()
            '
            Dim cmdm As SqlCommand = New SqlCommand("SELECT * FROM PdvFgr WHERE PdvFgr_Cve=@Cve", cnnBDPdv)
            cmdm.Parameters.AddWithValue("@Cve", strNumEmp)
            Dim dr As SqlDataReader = cmdm.ExecuteReader
            '
            While dr.Read = True             '  Lee todos los registros
                registered = True            '  Avisa que hay datos
                If Not dr.IsDBNull(0) Then strCve = dr.Item(0)   '  Toma nombre
                For i = 1 To 10
                    If Not dr.IsDBNull(i) Then
                        finger(i - 1) = dr.Item(i)   '  Toma templates
                    End If
                Next

            End While
            '
            dr.Close()
            cnnBDPdv.Close()
            End Using
            '
        Catch ex As Exception
            Throw
        End Try
        '
        If registered = True Then '   True

            ' Each non-null template sets one bit: columns 1-5 map to bits 5-9 and columns 6-10
            ' map to bits 4-0, where binario(k) is bit k.
            Array.Clear(binario, 0, binario.Count)
            '
            If Not IsNothing(finger(0)) Then
                binario(5) = 1   '  True
            End If
            '
            If Not IsNothing(finger(1)) Then
                binario(6) = 1   '  True
            End If
            '
            If Not IsNothing(finger(2)) Then
                binario(7) = 1   '  True
            End If
            '
            If Not IsNothing(finger(3)) Then
                binario(8) = 1   '  True
            End If
            '
            If Not IsNothing(finger(4)) Then
                binario(9) = 1   '  True
            End If
            '
            If Not IsNothing(finger(5)) Then
                binario(4) = 1   '  True
            End If
            '
            If Not IsNothing(finger(6)) Then
                binario(3) = 1   '  True
            End If
            '
            If Not IsNothing(finger(7)) Then
                binario(2) = 1   '  True
            End If
            '
            If Not IsNothing(finger(8)) Then
                binario(1) = 1   '  True
            End If
            '
            If Not IsNothing(finger(9)) Then
                binario(0) = 1   '  True
            End If
            '
            For Each Dato As String In binario
                If Dato = Nothing Then
                    Dato = "0"
                End If
                binarioInv = Dato & binarioInv
            Next
            ' The Int64 result is stored back into the string variable, so the mask is returned as
            ' text.
            binarioInv = Convert.ToInt64(binarioInv, 2) ' Convert binary string to decimal number
            '
        End If
        '
        Return binarioInv
        '
    End Function

    Private Sub Exhibe_grid()
        '
        Me.strFilEmp = "aAut = " & PreparaStr("0") & " OR " & _
                       "aAut = " & PreparaStr("1") & " OR " & _
                       "aAut = " & PreparaStr("2") & " OR " & _
                       "aAut = " & PreparaStr("4") & " OR " & _
                       "aAut = " & PreparaStr("5") & " OR " & _
                       "aAut = " & PreparaStr("8") & " OR " & _
                       "aAut = " & PreparaStr("9")
        '
        Try
            Me.cnnBDPlu.ConnectionString = modstrcnnBDPdv
            Me.cnnBDPlu.Open()
            '
            Me.strPlu = "SELECT * FROM vwEmp WHERE " & strFilEmp
            Me.dapPlu.SelectCommand = New System.Data.SqlClient.SqlCommand(Me.strPlu, cnnBDPlu)
            Me.dasPlu = New DataSet
            Me.dapPlu.Fill(Me.dasPlu, "tabPlu")     '  Tabla
            Me.datPlu = Me.dasPlu.Tables("tabPlu")   '  Ext. tabla
            If Not Me.dasPlu Is Nothing Then
                Me.davPlu = New DataView
                Me.davPlu = Me.dasPlu.Tables("tabPlu").DefaultView
                '
                Me.grdPlu.DataSource = Me.davPlu
            End If
            '
        Catch ex As Exception
        Finally
            ' The adapter, dataset and connection are released after the fill whether it succeeded
            ' or not, and a failed load is ignored without a message.
            Me.dapPlu.Dispose()
            Me.dasPlu.Dispose()
            Me.cnnBDPlu.Close()
            Me.cnnBDPlu.Dispose()
            '
        End Try
        '
        Me.lblReg.Text = Me.davPlu.Count.ToString
        '
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal. A blank or whitespace value gives NULL; otherwise quotes
    ''' are doubled and the trimmed value is wrapped in quotes, so a'b becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Asignar_PrmGrdCdx()
        '
        Dim greenStyle As New DataGridViewCellStyle()
        greenStyle.BackColor = Color.WhiteSmoke
        grdPlu.AlternatingRowsDefaultCellStyle = greenStyle
        '
        grdPlu.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdPlu.RowHeadersVisible = False
        grdPlu.ColumnHeadersVisible = True
        '
        grdPlu.BorderStyle = BorderStyle.Fixed3D
        grdPlu.AdvancedCellBorderStyle.Left = _
        DataGridViewAdvancedCellBorderStyle.Single
        grdPlu.AdvancedCellBorderStyle.Right = _
        DataGridViewAdvancedCellBorderStyle.Single
        '
        grdPlu.AllowUserToResizeColumns = False
        grdPlu.AllowUserToResizeRows = False
        grdPlu.AllowUserToAddRows = False
        '
    End Sub

End Class
