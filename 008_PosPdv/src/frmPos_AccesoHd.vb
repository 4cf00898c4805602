' Identifies an employee by fingerprint and, when the terminal settings allow, styles the exit
' button from stored configuration. On a completed capture, the form loads every stored template
' from PdvFgr and verifies the captured features against each one until one matches. It then
' publishes the result through mEmpHd and mBolHd and closes. On load, the colour list is filled
' first, then the exit button is placed in slot 1 of intB7, then configuration rows for tab 7 are
' applied. The styling methods share state through fields rather than parameters: davBas7, intI,
' intBtn and the read-back settings.
Imports System.Data.SqlClient

Public Class frmPos_AccesoHd
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Connection, adapter, data set and view used by Leer_BtnBas7. davBas7 holds the rows that
    ''' Exhibir_OtrosBotones walks and that Asignar_Boton reads at the shared index intI.
    ''' </summary>
    Private cnnBDBas7 As New SqlConnection
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String 'sentencia SQL
    Private davBas7 As New DataView
    Private datBas7 As New DataTable '--2009.04.14
    Private strCve As String
    ''' <summary>
    ''' Rebuilt by getfingersTable on each capture. Column 0 holds the employee key, and columns 1
    ''' to 10 hold serialized templates, any of which may be null.
    ''' </summary>
    Private dtFingers As New DataTable
#Region "Declaraciones podadas"
    ''' <summary>
    ''' Button slots indexed by intBtn. Only slot 1 is filled, with btnSalir, so a configuration row
    ''' mapped to 1 styles the exit button.
    ''' </summary>
    Private intB7(1) As Button
    Private intI As Integer 'indice de los botones dentro del gpo de btns del pan 2
    Private intTamLet As Integer 'Tama¤o de Letra
    Private intNorNeg As Integer 'Normal o Negrita
    Private intTam As Integer
    Private intNegBla As Integer 'Valor del Font Style de texto en botones
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    Private strTxt As String
    Private strAdj As String
    Private strImgX As String
    Private strColor As Color

#End Region

    ''' <summary>
    ''' The colour list must be filled before the buttons are shown, because Leer_Color resolves
    ''' colour names through that combo box.
    ''' </summary>
    Private Sub frmPos_AccesoHd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Mid(mVecPos, 61, 1) = "1" Then 'o sea si se recibi¢ video y no est  en blanco
            If mExisteBotPer Then 'Si existe el archivo que contiene los botones
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
            End If
        End If

    End Sub

    ''' <summary>
    ''' mEmpHd and mBolHd are reset first, so a failed scan leaves "0000" and False. On a match, the
    ''' key from column 0 is left-padded; for example, 17 becomes "0017". The form closes once
    ''' verification ends.
    ''' </summary>
    Private Sub VerificationControl_OnComplete(ByVal Control As Object, ByVal FeatureSet As DPFP.FeatureSet, ByRef EventHandlerStatus As DPFP.Gui.EventHandlerStatus) Handles VerificationControl.OnComplete
        Dim bd As Byte()
        Dim mst As IO.MemoryStream
        Dim result As New DPFP.Verification.Verification.Result
        Dim ver As New DPFP.Verification.Verification
        Dim template As DPFP.Template
        Dim bitores As Boolean = False
        getfingersTable()
        mEmpHd = "0000"
        mBolHd = False
        For Each dtrow As DataRow In dtFingers.Rows
            For i As Integer = 1 To 10
                If Not IsDBNull(dtrow(i)) Then
                    bd = dtrow(i)
                    mst = New IO.MemoryStream(bd)
                    template = New DPFP.Template(mst)
                    ver.Verify(FeatureSet, template, result)
                    If result.Verified Then
                        EventHandlerStatus = DPFP.Gui.EventHandlerStatus.Success
                        mEmpHd = dtrow(0)
                        mEmpHd = mEmpHd.PadLeft(4, "0"c)
                        bitores = True
                        Exit For
                    End If
                End If
                If bitores Then Exit For
            Next
            ' The inner Exit For leaves only the column loop, so this test is what stops the scan
            ' of further employee rows.
            If bitores Then Exit For
        Next

        ' result is reused by every Verify call, so after a full scan it reflects the last
        ' comparison. With no rows, or only null templates, it was never verified and the status
        ' is Failure.
        If Not result.Verified Then
            EventHandlerStatus = DPFP.Gui.EventHandlerStatus.Failure
            mBolHd = False
        Else
            mBolHd = True
        End If
        If mBolHd Then
            strCve = mEmp
            txtCve.Text = mEmp
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' dtFingers is replaced before the query, so no rows from an earlier scan survive. Errors
    ''' while opening or reading are swallowed.
    ''' </summary>
    Sub getfingersTable()
        dtFingers = New DataTable
        Dim conn As New SqlConnection(modstrcnnBDPdv)
        Try
            conn.Open()

            Dim sql As String = "SELECT * FROM PdvFgr"
            Dim cmd As SqlCommand = New SqlCommand(sql, conn)
            Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
            da.Fill(dtFingers)
        Catch ex As Exception
            Exit Sub
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Cancelling clears mBolHd, so the caller sees no identification.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mBolHd = False
        Me.Close()
    End Sub

#Region "Subs copiadas de frmpos y podadas"
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
    End Sub

    ''' <summary>
    ''' A row whose aBtn is 58 is mapped to slot 1 and styled. If aBtn is missing or cannot be
    ''' converted, it counts as 0 and the row is ignored.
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
                Case Is = 58
                    intBtn = 1 'funci¢n == 1
                    Asignar_Boton()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads the current row davBas7(intI) into fields, using a default for any column that is null
    ''' or fails to convert, then applies them.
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
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1 'White
        End Try
        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4 'Small
        End Try
        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1 'Negrita
        End Try
        Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' Each property assignment is guarded, so a bad value skips only that property. The font size
    ''' is aTamLet plus 6, so the default 4 gives 10 points.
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
            Select Case intLet
                Case Is = 0 'Black
                    intB7(intBtn).ForeColor = Color.Black
                Case Is = 1 'White
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' An aImg value not starting with a drive letter and ":\" is taken as a colour name,
        ' otherwise as an image file path.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            ' An empty aImg compares equal to Nothing in Leer_Color, so BackColor receives the
            ' empty colour.
            strImgX = strAdj
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                ' If the file fails to load, the button is left without a background image.
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        Try
            ' A value of 0 shows the configured caption and 1 hides it; any other value keeps the
            ' current text.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the vwBas rows for tab 7 ordered by aBtn. If anything fails, davBas7 keeps its
    ''' previous view; after success it points at the newly filled table.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Dim ex As Exception
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7") '--2009.04.14
            If dasBas7 IsNot Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch ex
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a quoted literal for inline SQL by doubling single quotes and trimming. For example,
    ''' 7 becomes '7' and a'b becomes 'a''b'. Blank input gives the unquoted keyword NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    ''' <summary>
    ''' Adds every KnownColor name in sorted order. Owner drawing lets each entry show a swatch, and
    ''' Leer_Color turns aImg text into a colour by looking it up in these items.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        Dim ColorNames As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(ColorNames)
        cmbWebColor.Sorted = True
    End Sub

    ''' <summary>
    ''' Draws a black-outlined swatch filled with the named colour, then the name beside it. Index
    ''' -1, meaning no item, draws nothing.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then
            Return
        End If

        Dim textBrush As Drawing.Brush = New SolidBrush(Color.FromName(CType(cmbWebColor.Items(e.Index), String)))

        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(textBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        textBrush.Dispose()
        e.Graphics.DrawString(CType(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Resolves strImgX by selecting the matching combo item. If no item matches, SelectedIndex
    ''' stays -1, the Items lookup throws, and strColor becomes the empty colour, so only KnownColor
    ''' names take effect.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

#End Region
End Class
