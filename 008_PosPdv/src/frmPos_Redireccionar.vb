' Lets the user point a printer code at an alternate printer code. It loads the vwImp view into a
' grid and fills two code lists from it. Clicking a grid row preselects both lists and unlocks the
' alternate list and the save controls. Saving runs an UPDATE on PdvImp, writes a PdvRed log row
' only if the update succeeded, then reloads the grid and records a security entry. SQL text
' reaches Actualiza_datos through strDatos and failures come back in bErrDatos, so both must be
' set before each call. Depending on a position flag and a custom-button setting, the exit and
' save buttons are restyled from vwBas rows, using a colour list built from KnownColor names.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Public Class frmPos_Redireccionar
    ''' <summary>
    ''' Shared by both save handlers and Actualiza_datos; each save sets its connection string,
    ''' opens it, and closes and disposes it afterwards.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDImp As New SqlConnection
    Dim cnnBDPluT As New SqlConnection
    Dim cnnBDPluX As New SqlConnection
    Dim cnnBDBas7 As New SqlConnection
    Dim dapBas7 As New SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As New SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable
    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String
    Dim dapImp As New SqlDataAdapter
    Dim cmdImp As New SqlCommand
    Dim darImp As SqlDataReader
    Dim dasImp As New DataSet
    Dim davImp As New DataView
    Dim datImp As New DataTable
    Dim strImp As String
    Dim dapPluX As New SqlDataAdapter
    Dim cmdPluX As New SqlCommand
    Dim darPluX As SqlDataReader
    Dim dasPluX As New DataSet
    Dim davPluX As New DataView
    Dim datPluX As New DataTable
    Dim strPluX As String
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' intI is the loop counter in Cargar_Combos and Exhibir_OtrosBotones, and Asignar_Boton reads
    ''' it as the current vwBas row, so it must hold that row when Asignar_Boton runs.
    ''' </summary>
    Dim intMax, intI, intP As Integer
    Dim Respuesta As Object
    Dim strCvePlu, strFechag As String
    Dim decPre, decPre1, decPre2, decPre3, decPre4, decPre5, decPre6, decPre7, decPre8, decPre9 As Decimal
    Dim decPrk1, decPrk2, decPrk3, decPrk4, decPrk5, decPrk6, decPrk7, decPrk8, decPrk9 As Decimal
    Dim bLoad As Boolean = True
    Dim dr1 As DataRow
    ''' <summary>
    ''' intReg keeps the grid row last clicked so it can be reselected after the grid is reloaded.
    ''' </summary>
    Dim intTabT, intTabA, intReg As Integer
    ''' <summary>
    ''' Slot 0 is never filled; slots 1 and 2 are set by Cargar_OtrosBotones and indexed by intBtn.
    ''' </summary>
    Dim intB7(2) As Button
    Dim intTamLet, intNorNeg, intTam, intNegBla As Integer
    Dim intBtn, intExhTxt, intLet As Integer
    Dim strTxt, strAdj, strImgX As String
    Dim strColor As Color
    Dim bErrDatos As Boolean

    Private Sub frmPos_Redireccionar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Exhibe_Grid must run first because Cargar_Combos builds both lists from davImp; the
        ' SelectedIndex = 0 lines then need at least one row in the view.
        Exhibe_Grid()
        Cargar_Combos()
        cmbImp.SelectedIndex = 0
        cmbAlt.SelectedIndex = 0
        ActivarInactivar_Campos(False)

        bLoad = False

        ' Custom button styling runs only when character 61 of mVecPos is "1" and mExisteBotPer is
        ' True; Combo_Colores must come before Exhibir_OtrosBotones because colour lookups use its
        ' list.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
            End If
        End If

        If mRes = 1 Then
            Dim mResize As New claseResizeForm
            mResize.ResizeForm(Me, mWidht, mHeight)
            ' mGrd is set just before ResizeGrid, which takes no grid argument.
            mGrd = grdImp
            mResize.ResizeGrid()
            Me.CenterToScreen()
        End If
    End Sub

    Private Sub btnACt_Click(sender As Object, e As EventArgs) Handles btnACt.Click
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        ' The update runs before the log insert, and both use this open connection, since
        ' Actualiza_datos never opens it. The log row is written only when the update ran.
        bErrDatos = False
        Actualizar_Imp()
        If Not bErrDatos Then Registra_Red()

        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        ' On failure the connection is already closed, and the grid reload and security record are
        ' skipped.
        If bErrDatos Then
            MsgBox("No se pudo guardar el cambio", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Rebinding the grid leaves the two lists untouched, so the activity text below still
        ' names the saved pair.
        Exhibe_Grid()

        grdImp.Select(intReg)
        ActivarInactivar_Campos(False)
        strTipo = "M"
        strActividad = "Redireccionar impresora:  De " & cmbImp.SelectedItem.ToString & " a " & cmbAlt.SelectedItem.ToString
        Registra_seguridad()
        Beep()
    End Sub

    ''' <summary>
    ''' Repeats the btnACt_Click sequence step for step, so a change to one save path belongs in
    ''' both.
    ''' </summary>
    Private Sub picFlecha_Click(sender As Object, e As EventArgs) Handles picFlecha.Click
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        bErrDatos = False
        Actualizar_Imp()
        If Not bErrDatos Then Registra_Red()

        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        If bErrDatos Then
            MsgBox("No se pudo guardar el cambio", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Exhibe_Grid()

        grdImp.Select(intReg)
        ActivarInactivar_Campos(False)
        strTipo = "M"
        strActividad = "Redireccionar impresora:  De " & cmbImp.SelectedItem.ToString & " a " & cmbAlt.SelectedItem.ToString
        Registra_seguridad()
        Beep()
    End Sub

    Private Sub Actualizar_Imp()
        ' Both codes pass through PreparaStr, so "005" becomes '005'. The statement is executed by
        ' Actualiza_datos, which builds its own command from strDatos.
        strPluX = "UPDATE PdvImp SET PdvImp_Alt = " & PreparaStr(cmbAlt.SelectedItem.ToString) & " WHERE PdvImp_Cve = " & PreparaStr(cmbImp.SelectedItem.ToString)
        dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
        strDatos = strPluX
        Actualiza_datos()
    End Sub

    Private Sub Registra_Red()
        ' Values go in by column position: company, time as HH:mm (e.g. '14:05'), date as
        ' yyyyMMdd, position, location, original printer, alternate printer. Any blank value is
        ' written as NULL by PreparaStr.
        strPdv = "INSERT INTO PdvRed VALUES (" & _
                 PreparaStr(mEmp) & "," & _
                 PreparaStr(Now.ToString("HH:mm").ToString) & "," & _
                 PreparaStr(Format(Now, "yyyyMMdd").ToString) & "," & _
                 PreparaStr(mPos) & "," & _
                 PreparaStr(mLoc) & "," & _
                 PreparaStr(cmbImp.SelectedItem.ToString) & "," & _
                 PreparaStr(cmbAlt.SelectedItem.ToString) & ")"

        dapPdv.InsertCommand = New SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos()
    End Sub

    Private Sub grdImp_Click(sender As Object, e As EventArgs) Handles grdImp.Click
        ' CurrentRowIndex is -1 when the grid has no current row.
        If grdImp.CurrentRowIndex = -1 Then Exit Sub

        grdImp.Select(grdImp.CurrentRowIndex)
        intReg = grdImp.CurrentRowIndex
        ' Padded to three characters like the list items (Cargar_Combos), then matched by
        ' equality.
        cmbImp.SelectedItem = davImp.Item(grdImp.CurrentRowIndex).Item("aCve").ToString.PadLeft(3, "0"c)
        cmbAlt.SelectedItem = davImp.Item(grdImp.CurrentRowIndex).Item("aAlt").ToString.PadLeft(3, "0"c)

        ActivarInactivar_Campos(True)
        cmbAlt.Focus()
    End Sub

    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)
        ' cmbImp stays disabled in both states, so the source printer can only be chosen by
        ' clicking the grid.
        cmbImp.Enabled = False
        cmbAlt.Enabled = bolValor
        picFlecha.Enabled = bolValor
        btnACt.Enabled = bolValor
    End Sub

    Private Sub Actualiza_datos()
        ' Any SQL error is caught and flagged in bErrDatos for the caller.
        Try
            ' Runs on cnnBDPdv, which the caller must already have opened; if it is closed,
            ' ExecuteNonQuery throws and bErrDatos is set.
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As System.Exception
            bErrDatos = True
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Sub Registra_seguridad()
        ' Copies the user and the caller's strTipo and strActividad into claRegSeg, so callers
        ' must set both before calling.
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = Trim(modNombreUsuarioAcceso)
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub Exhibe_Grid()
        Try
            ' Uses its own connection, separate from the one the save handlers use.
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()

            strImp = "SELECT * FROM vwImp "
            dapImp.SelectCommand = New SqlCommand(strImp, cnnBDImp)
            dasImp = New DataSet
            dapImp.Fill(dasImp, "tabImp")
            datImp = dasImp.Tables("tabImp")

            If Not dasImp Is Nothing Then
                davImp = New DataView
                davImp = dasImp.Tables("tabImp").DefaultView
                grdImp.DataSource = davImp
            End If

        Catch ex As System.Exception

        Finally
            dapImp.Dispose()
            dasImp.Dispose()

            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
        mdavImp = davImp
    End Sub

    Private Sub Cargar_Combos()
        For intI = 0 To davImp.Count - 1
            ' Pads each code to three digits ("5" becomes "005", "12" becomes "012"). Both lists
            ' take the aCve codes in the same order, matching the PadLeft values that grdImp_Click
            ' selects.
            cmbImp.Items.Add(StrDup(3 - Len(davImp.Item(intI).Item("aCve").ToString), "0") & davImp.Item(intI).Item("aCve").ToString)
            cmbAlt.Items.Add(StrDup(3 - Len(davImp.Item(intI).Item("aCve").ToString), "0") & davImp.Item(intI).Item("aCve").ToString)
        Next
    End Sub

    Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

#Region "Rutinas para cargar otros botones de la BDBar"
    Private Sub Cargar_OtrosBotones()
        ' Slot 1 is the exit button and slot 2 is the save button.
        intB7(1) = btnSalir
        intB7(2) = btnACt
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        ' When aBtn is missing or not numeric it becomes 0, matches no case and is skipped. Only
        ' 58 maps to slot 1 and only 8 maps to slot 2.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try

            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()

                Case 8
                    intBtn = 2
                    Asignar_Boton()

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads the styling columns of row intI, with a default for each missing or null value: empty
    ''' text and image, text shown (0), white letters (1), size 4 and bold (1).
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            ' With Option Strict Off, .Trim is late-bound, so on a DBNull value it throws and the
            ' catch supplies "".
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

        Asignar_BotonPan()
    End Sub

    Private Sub Asignar_BotonPan()
        Try
            ' Image and colour are cleared first so earlier styling doesn't carry over.
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try

        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try

        Try
            ' Values other than 0 or 1 leave the current fore colour unchanged.
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' A value starting with a drive letter and ":\" is read as an image path. Anything else
        ' is treated as a colour name.
        If Not Mid(strAdj, 2, 2) = ":\" Then
            ' For example "C:\img\b.png" loads as an image, while "Red" goes through Leer_Color.
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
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
            Catch ex As Exception
            End Try
        End If

        Try
            ' A value of 1 blanks the caption; other values leave it unchanged.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try

        ' The stored size is offset by 6, so the default 4 gives a 10-point font in the mFuente
        ' family.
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
#End Region

#Region "Selecciona vector Bas7 del punto de venta"
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            ' With Option Strict Off, the integer 7 converts to "7" and is quoted as '7'. Rows
            ' come back sorted by aBtn.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")

            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If

        Catch ex As System.Exception

        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Blank or whitespace-only input becomes unquoted NULL. Otherwise quotes are doubled and the
    ''' value trimmed and wrapped: "O'Neil " becomes 'O''Neil'.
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
    ''' Leer_Color finds colours by name in this list, so it must be filled before any button is
    ''' styled.
    ''' </summary>
    Private Sub BindWebColors()
        ' Make cmbWebColors.DrawItem do all the work
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed

        ' Make cmbWebColors taller for the larger color boxes
        cmbWebColor.ItemHeight = 20

        ' Get list of colors from the KnownColor enumeration
        ' Supported by the .NET Framework
        Dim colorNames As String() = [Enum].GetNames(GetType(KnownColor))

        ' Add each color to the combobox
        cmbWebColor.Items.AddRange(colorNames)
        ' Make list of names sorted
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index -1 arrives when there is no item to draw.
        If e.Index = -1 Then Return

        ' Define brush with default color
        Dim brushColor As Brush = New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))

        ' Draw rectangle with color outline
        e.Graphics.DrawRectangle(Pens.Black, _
           e.Bounds.Left + 2, e.Bounds.Top + 2, 30, _
           e.Bounds.Height - 5)

        ' Define color draw area
        e.Graphics.FillRectangle(brushColor, _
         e.Bounds.Left + 3, e.Bounds.Top + 3, 29, _
         e.Bounds.Height - 6)
        brushColor.Dispose()

        ' Draw the color name
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), _
           cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()
        ' In VB an empty string equals Nothing, so an empty aImg value also gives Color.Empty
        ' here.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Clearing the selection first means a name missing from the list can't leave the
                ' previous colour selected.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As System.Exception
            End Try
            Try
                ' Only names present in the list, which are KnownColor names, give a colour.
                ' Otherwise nothing is selected, the lookup fails and the colour is left
                ' empty.
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As System.Exception
                strColor = Nothing
            End Try
        End If
    End Sub

End Class
