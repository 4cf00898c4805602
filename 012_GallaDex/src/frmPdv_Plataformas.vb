' Lets a user set or clear, in bulk, per-platform flag characters in each product row's vector
' string, for up to nine platforms. On load, the platform table mdavTpo decides which of the nine
' check boxes are enabled and what their tooltips say, and the product list is read from vwPlu
' into the DataView davPlu. On the update button, the checked boxes build a confirmation message.
' Each row of davPlu that passes the key filter chosen in cmbOpc then has characters 104 to 112 of
' its vector rewritten and saved with one UPDATE on cnnBDPdv. The loop index, current key and
' current vector live in form fields shared between the click handler and the update helpers, so
' those helpers only work when called from inside that loop.
Option Strict Off
Imports System.Data
Imports System.Data.SqlClient

Public Class frmPdv_Plataformas
    'conexion
    Dim cnnBDPdv As New SqlConnection
    ''' <summary>
    ''' Used to fill the product list in Exhibe_Plus, which closes and disposes it afterwards.
    ''' </summary>
    Dim cnnBDPlu As New SqlConnection
    Dim dapPlu As New SqlDataAdapter
    Dim cmdPlu As New SqlCommand
    Dim darPlu As SqlDataReader
    Dim dasPlu As New DataSet
    ''' <summary>
    ''' Product rows processed by the form: filled in Exhibe_Plus, walked by position in the update
    ''' loop, and given each saved vector back so the in-memory list matches the database.
    ''' </summary>
    Dim davPlu As New DataView
    Dim datPlu As New DataTable

    Dim strPlu As String

    ''' <summary>
    ''' SQL text handed from Actualizar_Plu to Actualiza_datos2.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' Shared loop index: the row loop in btnAct2_Click sets it and Actualizar_Plu reads it to find
    ''' the davPlu row to write back, so nothing may change it inside that loop.
    ''' </summary>
    Dim intI As Integer
    Dim intJ As Integer
    Dim intZ As Integer
    ''' <summary>
    ''' Holds the number of checked platforms after Asignar_Mensaje, then is reused inside the
    ''' update loop as a 0/1 flag for whether the current row's vector was changed.
    ''' </summary>
    Dim intSel As Integer
    Dim intMax As Integer
    Dim intKont As Integer
    Dim strCvePlu As String
    Dim strVecPlu As String
    Dim strPsw As String
    Dim strChk As String
    ''' <summary>
    ''' Comma-separated list of checked platform numbers in ascending order, such as "2, 5".
    ''' </summary>
    Dim strPlat As String
    Dim strPlat2 As String
    Dim strMsg As String
    Dim strDes As String
    Dim strSel As String
    Dim Respuesta

    ''' <summary>
    ''' The platform boxes are set up from mdavTpo and the product list is loaded before the option
    ''' combo is set to its first entry; the form is resized to mWidht by mHeight only when mRes is
    ''' 1.
    ''' </summary>
    Private Sub frmPdv_Plataformas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Asignar_fraPlat()
        Asigna_Plataforma()
        Exhibe_Plus()
        cmbOpc.SelectedIndex = 0

        If mRes = 1 Then
            Dim objResizeForm As New claseResizeForm
            Call objResizeForm.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If


        Dim objlogo_sierra As New claseLogoSierra
        objlogo_sierra.clase_ExhibeLogo()

        ' A failure to set the icon is ignored so the form still opens.
        Try
            'para el icono de la forma
            Me.Icon = objlogo_sierra.clase_icon
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asignar_Mensaje must run first, because it fills strChk, strPlat and the count in intSel
    ''' that the guard below tests.
    ''' </summary>
    Private Sub btnAct2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAct2.Click
        Asignar_Mensaje()
        If intSel = 0 Then
            Beep()
            MessageBox.Show("Debe asignar una plataforma", "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' One platform gives a one-character list such as "5", while two or more give at least "2,
        ' 5" (length 4), so a length above 1 selects the plural wording.
        If Len(strPlat) > 1 Then
            strPlat2 = "en las plataformas"
        Else
            strPlat2 = "en la plataforma"
        End If

        Respuesta = MessageBox.Show("Desea " & strChk & " " & vbCr & strPlat2 & " " & strPlat & vbCr & "de " & cmbOpc.SelectedItem & vbCr & vbCr & "Confirmar...", "Actualizar plataformas...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        strMsg = strChk & " " & strPlat2 & " " & strPlat & " de " & cmbOpc.SelectedItem
        If Respuesta = MsgBoxResult.Yes Then
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            '***** Selección 
            Select Case chkSel.Checked
                ' A checked chkSel writes "1", which the confirmation text calls NO EXHIBIR; an
                ' unchecked box writes "0" (EXHIBIR).
                Case False : strSel = "0"
                Case True : strSel = "1"
            End Select

            ' The bar's maximum is the full row count and it steps once per row, skipped rows
            ' included, so it ends full.
            intMax = davPlu.Count
            Parametros_ProgressBar()
            For intI = 0 To davPlu.Count - 1
                pbar1.PerformStep()
                Try
                    ' A missing or null key becomes empty and, like any key that isn't exactly 5
                    ' characters after trimming, leaves the row untouched.
                    strCvePlu = davPlu.Item(intI).Item("aCve").Trim
                Catch ex As Exception
                    strCvePlu = ""
                End Try
                If Len(strCvePlu) <> 5 Then
                Else

                    ' cmbOpc picks the key range. Option 0 skips keys starting with 88, 89 or 9,
                    ' so 12345 is kept and 89012 is skipped. Option 1 keeps only keys starting
                    ' with 89, and option 2 keeps only keys starting with 9.
                    Select Case cmbOpc.SelectedIndex
                        Case 0
                            If Mid(strCvePlu, 1, 2) = "88" Then GoTo Siguiente
                            If Mid(strCvePlu, 1, 2) = "89" Then GoTo Siguiente
                            If Mid(strCvePlu, 1, 1) = "9" Then GoTo Siguiente
                        Case 1
                            If Mid(strCvePlu, 1, 2) <> "89" Then GoTo Siguiente
                        Case 2
                            If Mid(strCvePlu, 1, 1) <> "9" Then GoTo Siguiente
                    End Select
                    Try
                        ' A row whose vector can't be read as a string is skipped.
                        strVecPlu = davPlu.Item(intI).Item("aVec")
                    Catch ex As Exception
                        GoTo Siguiente
                    End Try

                    ' Check box n maps to vector character 103 + n (1-based), so chkA1 rewrites
                    ' character 104 and chkA9 character 112; the Mid statement replaces the
                    ' character in place and keeps the string length.
                    intSel = 0
                    If chkA1.Checked = True Then
                        Mid(strVecPlu, 104, 1) = strSel
                        intSel = 1
                    End If
                    If chkA2.Checked = True Then
                        Mid(strVecPlu, 105, 1) = strSel
                        intSel = 1
                    End If
                    If chkA3.Checked = True Then
                        Mid(strVecPlu, 106, 1) = strSel
                        intSel = 1
                    End If
                    If chka4.Checked = True Then
                        Mid(strVecPlu, 107, 1) = strSel
                        intSel = 1
                    End If
                    If chkA5.Checked = True Then
                        Mid(strVecPlu, 108, 1) = strSel
                        intSel = 1
                    End If
                    If chkA6.Checked = True Then
                        Mid(strVecPlu, 109, 1) = strSel
                        intSel = 1
                    End If
                    If chkA7.Checked = True Then
                        Mid(strVecPlu, 110, 1) = strSel
                        intSel = 1
                    End If
                    If chkA8.Checked = True Then
                        Mid(strVecPlu, 111, 1) = strSel
                        intSel = 1
                    End If
                    If chkA9.Checked = True Then
                        Mid(strVecPlu, 112, 1) = strSel
                        intSel = 1
                    End If

                    ' Rows saved before a failure keep their new vectors in the database; on
                    ' failure the connection is closed and the bar hidden before leaving.
                    If intSel = 1 Then
                        Try
                            Call Actualizar_Plu()
                        Catch ex As Exception
                            pbar1.Visible = False
                            cnnBDPdv.Close()
                            cnnBDPdv.Dispose()
                            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End Try
                    End If

                End If
Siguiente:
            Next
            pbar1.Visible = False
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

            Beep()
            MessageBox.Show("Fin de proceso.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' strMsg carries the same wording as the confirmation, so the log records which
            ' platforms, which action and which key range were applied.
            strTipo = "P" '' Plataforma automática
            strActividad = "Plataforma automática:  " & strMsg
            Call Registra_seguridad()

        End If

    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' All nine boxes start disabled, and a box is enabled only when mdavTpo has a row whose aCve
    ''' is its number and whose description isn't blank, so unnamed platforms can't be chosen.
    ''' </summary>
    Private Sub Asignar_fraPlat()
        chkA1.Enabled = False
        chkA2.Enabled = False
        chkA3.Enabled = False
        chka4.Enabled = False
        chkA5.Enabled = False
        chkA6.Enabled = False
        chkA7.Enabled = False
        chkA8.Enabled = False
        chkA9.Enabled = False

        For intI = 0 To mdavTpo.Count - 1
            Try
                strDes = mdavTpo.Item(intI).Item("aDes").Trim
            Catch ex As Exception
                strDes = ""
            End Try
            Try
                ' aCve is compared late-bound with the integers 1 to 9, and other values match no
                ' case; an error reading a row is swallowed so the remaining rows are still
                ' processed.
                Select Case mdavTpo.Item(intI).Item("aCve")
                    Case 1
                        If strDes = "" Then
                            GoTo Siguiente
                        Else
                            chkA1.Enabled = True
                        End If
                    Case 2
                        If strDes = "" Then
                            GoTo Siguiente
                        Else
                            chkA2.Enabled = True
                        End If
                    Case 3
                        If strDes = "" Then
                            GoTo Siguiente
                        Else
                            chkA3.Enabled = True
                        End If
                    Case 4
                        If strDes = "" Then
                            GoTo Siguiente
                        Else
                            chka4.Enabled = True
                        End If
                    Case 5
                        If strDes = "" Then
                            GoTo Siguiente
                        Else
                            chkA5.Enabled = True
                        End If
                    Case 6
                        If strDes = "" Then
                            GoTo Siguiente
                        Else
                            chkA6.Enabled = True
                        End If
                    Case 7
                        If strDes = "" Then
                            GoTo Siguiente
                        Else
                            chkA7.Enabled = True
                        End If
                    Case 8
                        If strDes = "" Then
                            GoTo Siguiente
                        Else
                            chkA8.Enabled = True
                        End If
                    Case 9
                        If strDes = "" Then
                        Else
                            chkA9.Enabled = True
                        End If
                End Select
Siguiente:
            Catch ex As Exception

            End Try
        Next

    End Sub

    ''' <summary>
    ''' Each box's tooltip is the trimmed description of the mdavTpo row with the same number; a row
    ''' that raises an error, such as one with no usable description, is skipped.
    ''' </summary>
    Private Sub Asigna_Plataforma()
        For intI = 0 To mdavTpo.Count - 1
            Try
                Select Case mdavTpo.Item(intI).Item("aCve")
                    Case 1
                        ToolTip1.SetToolTip(chkA1, mdavTpo.Item(intI).Item("aDes").Trim)
                    Case 2
                        ToolTip1.SetToolTip(chkA2, mdavTpo.Item(intI).Item("aDes").Trim)
                    Case 3
                        ToolTip1.SetToolTip(chkA3, mdavTpo.Item(intI).Item("aDes").Trim)
                    Case 4
                        ToolTip1.SetToolTip(chka4, mdavTpo.Item(intI).Item("aDes").Trim)

                    Case 5
                        ToolTip1.SetToolTip(chkA5, mdavTpo.Item(intI).Item("aDes").Trim)
                    Case 6
                        ToolTip1.SetToolTip(chkA6, mdavTpo.Item(intI).Item("aDes").Trim)
                    Case 7
                        ToolTip1.SetToolTip(chkA7, mdavTpo.Item(intI).Item("aDes").Trim)
                    Case 8
                        ToolTip1.SetToolTip(chkA8, mdavTpo.Item(intI).Item("aDes").Trim)
                    Case 9
                        ToolTip1.SetToolTip(chkA9, mdavTpo.Item(intI).Item("aDes").Trim)
                End Select
            Catch ex As Exception

            End Try
        Next

    End Sub

    ''' <summary>
    ''' Relies on strCvePlu, strVecPlu and intI set by the update loop. The statement is executed by
    ''' Actualiza_datos2 on the already open cnnBDPdv, and the new vector is copied into the davPlu
    ''' row only after that call returns without error.
    ''' </summary>
    Private Sub Actualizar_Plu()
        Try
            strPlu = "UPDATE PdvPlu " & _
           "SET PdvPlu_Vec = @Vec" & _
           " WHERE PdvPlu_Cve = @Cve"

            dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
            strDatos = strPlu
            Call Actualiza_datos2()
        Catch ex As Exception
            Throw
        End Try

        Try
            davPlu.Item(intI).Item("aVec") = strVecPlu
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any failure here is passed to the caller. The loop stops, and the closing message and the
    ''' security log entry are not written.
    ''' </summary>
    Private Sub Actualiza_datos2()

        Try
            ' Requires cnnBDPdv to be open, which btnAct2_Click does before its loop.
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            ' PreparaStr sends blank values as NULL; a blank key never gets here, because the loop
            ' only passes 5-character keys.
            cmdDatos.Parameters.AddWithValue("@Vec", PreparaStr(strVecPlu))
            cmdDatos.Parameters.AddWithValue("@Cve", PreparaStr(strCvePlu))
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            ' The command is disposed whether or not the statement succeeds.
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reads every row of vwPlu, ordered by aCve, into table tabPlu and exposes its default view as
    ''' davPlu. A read error is shown in a message box and davPlu stays as it was.
    ''' </summary>
    Private Sub Exhibe_Plus()
        'Llenado de dataview 
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            strPlu = "SELECT * FROM vwPlu ORDER BY aCve"
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")

            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' The adapter, data set and connection are released on success and failure alike.
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try

        ' Runs after loading so the name adjustment applies to the freshly read rows.
        Call Reasignar_NombreLargo()
    End Sub


    ''' <summary>
    ''' Puts the short name aNomC into aNomL for each row where vector character 22, 30, 40, 41 or
    ''' 102 is "1", or where the key starts with 888. For example, a row with "1" at character 30
    ''' shows its short name. A row that raises an error while being checked is left unchanged.
    ''' </summary>
    Private Sub Reasignar_NombreLargo()
        For intZ = 0 To davPlu.Count - 1
            Try
                If Mid(davPlu.Item(intZ).Item("aVec"), 22, 1) = "1" Or Mid(davPlu.Item(intZ).Item("aVec"), 30, 1) = "1" Or Mid(davPlu.Item(intZ).Item("aVec"), 40, 1) = "1" Or Mid(davPlu.Item(intZ).Item("aVec"), 41, 1) = "1" Or Mid(davPlu.Item(intZ).Item("aCve"), 1, 3) = "888" Or Mid(davPlu.Item(intZ).Item("aVec"), 102, 1) = "1" Then
                    davPlu.Item(intZ).Item("aNomL") = davPlu.Item(intZ).Item("aNomC")
                Else
                    davPlu.Item(intZ).Item("aNomL") = davPlu.Item(intZ).Item("aNomL")
                End If
            Catch ex As Exception

            End Try
        Next

    End Sub

    ''' <summary>
    ''' Builds the confirmation wording: strChk from chkSel, and strPlat from the checked boxes in
    ''' ascending order. For example, boxes 2 and 5 give "2, 5" with intSel = 2, and no checked
    ''' boxes leave strPlat empty and intSel at 0.
    ''' </summary>
    Private Sub Asignar_Mensaje()
        Select Case chkSel.Checked
            Case False : strChk = "EXHIBIR plus"
            Case True : strChk = "NO EXHIBIR plus"
        End Select

        strPlat = ""
        intSel = 0
        If chkA1.Checked Then
            intSel = intSel + 1
            If strPlat = "" Then
                strPlat = "1"
            Else
                strPlat = strPlat & ", 1"
            End If
        End If

        If chkA2.Checked Then
            intSel = intSel + 1
            If strPlat = "" Then
                strPlat = "2"
            Else
                strPlat = strPlat & ", 2"
            End If
        End If

        If chkA3.Checked Then
            intSel = intSel + 1
            If strPlat = "" Then
                strPlat = "3"
            Else
                strPlat = strPlat & ", 3"
            End If
        End If

        If chka4.Checked Then
            intSel = intSel + 1
            If strPlat = "" Then
                strPlat = "4"
            Else
                strPlat = strPlat & ", 4"
            End If
        End If

        If chkA5.Checked Then
            intSel = intSel + 1
            If strPlat = "" Then
                strPlat = "5"
            Else
                strPlat = strPlat & ", 5"
            End If
        End If

        If chkA6.Checked Then
            intSel = intSel + 1
            If strPlat = "" Then
                strPlat = "6"
            Else
                strPlat = strPlat & ", 6"
            End If
        End If

        If chkA7.Checked Then
            intSel = intSel + 1
            If strPlat = "" Then
                strPlat = "7"
            Else
                strPlat = strPlat & ", 7"
            End If
        End If

        If chkA8.Checked Then
            intSel = intSel + 1
            If strPlat = "" Then
                strPlat = "8"
            Else
                strPlat = strPlat & ", 8"
            End If
        End If

        If chkA9.Checked Then
            intSel = intSel + 1
            If strPlat = "" Then
                strPlat = "9"
            Else
                strPlat = strPlat & ", 9"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the current user from module variables, plus the strTipo and strActividad set by the
    ''' caller, into claRegSeg, then has it record the entry.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()

    End Sub

    ''' <summary>
    ''' Must be called after intMax is set to the row count; with no rows the maximum is 0 and the
    ''' bar stays empty.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        pbar1.Visible = True
        pbar1.Minimum = 0
        pbar1.Maximum = intMax
        pbar1.Value = 0
        pbar1.Step = 1

    End Sub

    ''' <summary>
    ''' A blank or whitespace-only value becomes DBNull, so the parameter is stored as NULL; any
    ''' other value is returned trimmed.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

End Class
