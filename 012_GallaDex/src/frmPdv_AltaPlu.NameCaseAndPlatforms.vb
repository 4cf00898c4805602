' Rewrites the letter case of names in bulk, either for the regular catalog rows of vwPlu or for
' its modifier rows. btnOk_Click turns three controls into a choice from 1 to 8 and asks for
' confirmation. It loads the matching rows through Exhibe_Plus, writes each changed name back with
' an UPDATE and records one audit entry. Exhibe_Tipo loads the vwTpo rows into davTpo, which
' Asignar_fraPlat and Asigna_Plataforma then read to enable up to nine checkboxes and set their
' tooltips. Those two methods therefore depend on Exhibe_Tipo having run first.
Imports System.Data.SqlClient

Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works as a chain: confirm, load the rows, rewrite each row's names, log the batch, then call
    ''' Exhibe_Plu and beep. Nothing is changed unless the user answers Yes and the load succeeds.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Beep()

        ' radMay picks upper case (checked) or lower case, radLar picks the long or short name,
        ' and chkM picks modifiers. Odd intSel values mean upper case and even values mean lower
        ' case. Values 1, 2, 5 and 6 act on the long name, and 3, 4, 7 and 8 on the short name.
        ' All eight combinations of the three booleans are covered, so intSel and Respuesta are
        ' always set. The dialog's default button is No.
        If radMay.Checked = True And radLar.Checked = True And chkM.Checked = False Then
            Respuesta = MessageBox.Show("¿ Desea cambiar a mayúsculas el nombre largo de todo el" + vbCr + _
              "   catálogo de plus, sin incluir modificadores ?" + vbCr _
              + vbCr + "Confirmar...", "Cambiar a mayúsculas...", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            intSel = 1
        ElseIf radMay.Checked = False And radLar.Checked = True And chkM.Checked = False Then
            Respuesta = MessageBox.Show("¿ Desea cambiar a minúsculas el nombre largo de todo el" + vbCr + _
                  "   catálogo de plus, sin incluir modificadores ?" + vbCr _
                  + vbCr + "Confirmar...", "Cambiar a minúsculas...", _
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            intSel = 2
        ElseIf radMay.Checked = True And radLar.Checked = False And chkM.Checked = False Then
            Respuesta = MessageBox.Show("¿ Desea cambiar a mayúsculas el nombre corto de todo el" + vbCr + _
              "   catálogo de plus, sin incluir modificadores ?" + vbCr _
              + vbCr + "Confirmar...", "Cambiar a mayúsculas...", _
                                              MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            intSel = 3
        ElseIf radMay.Checked = False And radLar.Checked = False And chkM.Checked = False Then
            Respuesta = MessageBox.Show("¿ Desea cambiar a minúsculas el nombre corto de todo el" + vbCr + _
                  "   catálogo de plus, sin incluir modificadores ?" + vbCr _
                  + vbCr + "Confirmar...", "Cambiar a minúsculas...", _
                                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            intSel = 4

        ElseIf radMay.Checked = True And radLar.Checked = True And chkM.Checked = True Then
            Respuesta = MessageBox.Show("¿ Desea cambiar a mayúsculas el nombre largo de todos los          modificadores ?" + vbCr _
              + vbCr + "Confirmar...", "Cambiar a mayúsculas...", _
                                              MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            intSel = 5

        ElseIf radMay.Checked = False And radLar.Checked = True And chkM.Checked = True Then
            Respuesta = MessageBox.Show("¿ Desea cambiar a minúsculas el nombre largo de todos los          modificadores ?" + vbCr _
             + vbCr + "Confirmar...", "Cambiar a minusculas...", _
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            intSel = 6

        ElseIf radMay.Checked = True And radLar.Checked = False And chkM.Checked = True Then
            Respuesta = MessageBox.Show("¿ Desea cambiar a mayúsculas el nombre corto de todos los          modificadores ?" + vbCr _
              + vbCr + "Confirmar...", "Cambiar a mayúsculas...", _
                                              MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            intSel = 7
        ElseIf radMay.Checked = False And radLar.Checked = False And chkM.Checked = True Then
            Respuesta = MessageBox.Show("¿ Desea cambiar a minúsculas el nombre corto de todos los          modificadores ?" + vbCr _
              + vbCr + "Confirmar...", "Cambiar a minusculas...", _
                                              MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            intSel = 8
        End If

10:     If Respuesta = MsgBoxResult.Yes Then

            ' Rows are filtered by aMod: '0' loads regular entries for choices 1 to 4, and '1'
            ' loads modifiers for choices 5 to 8. Only keys five characters long are loaded.
            ' strPlus must be set before Exhibe_Plus runs because that method executes it.
            Select Case intSel
                Case 1, 2, 3, 4
                    strPlus = "SELECT * FROM vwPlu WHERE aMod = '0' " _
                             + " AND LEN(aCve) = '5' ORDER BY aCve"
                    Exhibe_Plus()


                Case 5, 6, 7, 8
                    strPlus = "SELECT * FROM vwPlu WHERE aMod = '1' " _
                                + " AND LEN(aCve) = '5' ORDER BY aCve"
                    Exhibe_Plus()

            End Select

            ' Exhibe_Plus clears blnPlusCargado before it queries and sets it only after Fill
            ' succeeds. A failed load therefore ends here, before cnnBDPdv is opened or any row is
            ' touched.
            If Not blnPlusCargado Then
                Exit Sub
            End If

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            ' Each value falls back to an empty string when it can't be read or converted; for
            ' example, CStr on a DBNull name throws. Trailing spaces are trimmed from both names,
            ' but the key is used as read.
            For intI = 0 To davPlus.Count - 1
                Try
                    strPluX = davPlus.Item(intI)("aCve")
                Catch ex As Exception
                    strPluX = ""
                End Try
                Try
                    strNomL = CStr(davPlus.Item(intI)("aNomL")).TrimEnd
                Catch ex As Exception
                    strNomL = ""
                End Try

                Try
                    strNomC = CStr(davPlus.Item(intI)("aNomC")).TrimEnd
                Catch ex As Exception
                    strNomC = ""
                End Try

                ' The lowercase choices produce sentence case: the whole name is lowered and then
                ' its first character is raised. For example, "PAN DULCE" becomes "pan dulce" and
                ' then "Pan dulce". Mid with a start past the end returns an empty string, so an
                ' empty name stays empty.
                Try
                    Select Case intSel
                        Case 1, 5
                            strNomL = UCase(strNomL)
                        Case 2, 6
                            strNomL = LCase(strNomL)
                            strNomL = UCase(Mid(strNomL, 1, 1)) + Mid(strNomL, 2)
                        Case 3, 7
                            strNomC = UCase(strNomC)
                        Case 4, 8
                            strNomC = LCase(strNomC)
                            strNomC = UCase(Mid(strNomC, 1, 1)) + Mid(strNomC, 2)
                    End Select
                Catch ex As Exception
                End Try
                ' The UPDATE writes both name columns. Because of that, a row is skipped when
                ' either name is empty, even if only the other name is being changed.
                If strNomL = "" Or strNomC = "" Then
                    Continue For
                End If

                ' The unchanged name is written back as it was read, minus trailing spaces. Both
                ' values and the key pass through PreparaStr before being joined into the SQL
                ' text. A row with an unreadable key gets no UPDATE.
                If strPluX <> "" Then
                    strPlu = "UPDATE PdvPlu SET " _
                      + "PdvPlu_NomL = " + PreparaStr(strNomL) + " " _
                      + ",PdvPlu_NomC = " + PreparaStr(strNomC) + " " _
                      + "WHERE PdvPlu_Cve = " + PreparaStr(strPluX)
                    dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
                    strDatos = strPlu
                    Actualiza_datos2()
                End If

            Next

            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

            ' One audit entry covers the whole batch rather than each row. Its text follows the
            ' same intSel numbering as the choice above, and strTipo and strActividad are set
            ' before Registra_seguridad is called.
            strTipo = "P"
            Select Case intSel
                Case 1
                    strMsg = "Modifica a mayúsculas nombre largo plus"
                Case 2
                    strMsg = "Modifica a minúsculas nombre largo plus"
                Case 3
                    strMsg = "Modifica a mayúsculas nombre corto plus"
                Case 4
                    strMsg = "Modifica a minúsculas nombre corto plus"
                Case 5
                    strMsg = "Modifica a mayúsculas nombre largo modificadores"
                Case 6
                    strMsg = "Modifica a minúsculas nombre largo modificadores"
                Case 7
                    strMsg = "Modifica a mayúsculas nombre corto modificadores"
                Case 8
                    strMsg = "Modifica a minúsculas nombre corto modificadores"
            End Select
            strActividad = "Modificación Plu:  " + strMsg
            Registra_seguridad()

            Exhibe_Plu()

            Beep()
        End If

    End Sub

    ''' <summary>
    ''' True only when the last Exhibe_Plus call filled its table. btnOk_Click reads it to decide
    ''' whether to go on.
    ''' </summary>
    Private blnPlusCargado As Boolean

    ''' <summary>
    ''' Runs whatever query is in strPlus on cnnBDPlus and exposes the result as the DefaultView of
    ''' table tabPlus through davPlus.
    ''' </summary>
    Private Sub Exhibe_Plus()
        blnPlusCargado = False
        Try
            cnnBDPlus.ConnectionString = modstrcnnBDPdv
            cnnBDPlus.Open()

            dapPlus.SelectCommand = New SqlCommand(strPlus, cnnBDPlus)
            dasPlus = New DataSet()

            dapPlus.Fill(dasPlus, "tabPlus")
            datPlus = dasPlus.Tables("tabPlus")
            blnPlusCargado = True

            If Not dasPlus Is Nothing Then
                'Creamos un DataView 
                davPlus = New DataView()

                davPlus = dasPlus.Tables("tabPlus").DefaultView
            End If

        Catch exc As Exception
            ' On failure the error is only shown. davPlus keeps whatever it held before, and
            ' blnPlusCargado stays False so btnOk_Click stops before updating.
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter, DataSet and connection are disposed whether the fill works or fails.
            ' Callers then reach the rows only through davPlus.
            dapPlus.Dispose()

            dasPlus.Dispose()
            cnnBDPlus.Close()
            cnnBDPlus.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Loads every vwTpo row, ordered by aCve, into davTpo. Errors are only shown in a message box.
    ''' mdavTpo is assigned after the Try, so after a failure it receives whatever davTpo held
    ''' before.
    ''' </summary>
    Private Sub Exhibe_Tipo()

        Try
            cnnBDTpo.ConnectionString = modstrcnnBDPdv
            cnnBDTpo.Open()

            strTpo = "SELECT * FROM vwTpo ORDER BY aCve"

            dapTpo.SelectCommand = New SqlCommand(strTpo, cnnBDTpo)
            dasTpo = New DataSet()

            dapTpo.Fill(dasTpo, "tabTpo")
            datTpo = dasTpo.Tables("tabTpo")

            If Not dasTpo Is Nothing Then
                'Creamos un DataView 
                davTpo = New DataView()

                davTpo = dasTpo.Tables("tabTpo").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTpo.Dispose()
            dasTpo.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()

        End Try
        mdavTpo = davTpo

    End Sub
    ''' <summary>
    ''' Starts with all nine checkboxes disabled. It then enables chkN only for a davTpo row whose
    ''' aCve is N, from 1 to 9, and whose trimmed aDes is not empty. Keys outside 1 to 9 are
    ''' ignored. davTpo must already be loaded, because its Count is read outside any Try.
    ''' </summary>
    Private Sub Asignar_fraPlat()
        fraPlat.Enabled = True
        chk1.Enabled = False
        chk2.Enabled = False
        chk3.Enabled = False
        chk4.Enabled = False
        chk5.Enabled = False
        chk6.Enabled = False
        chk7.Enabled = False
        chk8.Enabled = False
        chk9.Enabled = False
        For intI = 0 To davTpo.Count - 1
            ' A DBNull or unreadable description becomes an empty string, so that row leaves its
            ' checkbox disabled.
            Try
                strDes = davTpo.Item(intI)("aDes").Trim
            Catch ex As Exception
                strDes = ""
            End Try
            ' Exit Select skips only the line that enables the checkbox. Any error in a row is
            ' swallowed and the loop moves on. If a key repeats, one row with a non-empty
            ' description is enough to enable the box.
            Try
                Select Case davTpo.Item(intI)("aCve")
                    Case 1
                        If strDes = "" Then
                            Exit Select
                        End If
                        chk1.Enabled = True
                    Case 2
                        If strDes = "" Then
                            Exit Select
                        End If
                        chk2.Enabled = True
                    Case 3
                        If strDes = "" Then
                            Exit Select
                        End If
                        chk3.Enabled = True
                    Case 4
                        If strDes = "" Then
                            Exit Select
                        End If
                        chk4.Enabled = True
                    Case 5
                        If strDes = "" Then
                            Exit Select
                        End If
                        chk5.Enabled = True
                    Case 6
                        If strDes = "" Then
                            Exit Select
                        End If
                        chk6.Enabled = True
                    Case 7
                        If strDes = "" Then
                            Exit Select
                        End If
                        chk7.Enabled = True
                    Case 8
                        If strDes = "" Then
                            Exit Select
                        End If
                        chk8.Enabled = True
                    Case 9
                        If strDes = "" Then
                            Exit Select
                        End If
                        chk9.Enabled = True
                End Select
            Catch ex As Exception
            End Try
        Next


    End Sub
    ''' <summary>
    ''' Sets each chkN tooltip to the trimmed aDes of the davTpo row whose aCve is N. Unlike
    ''' Asignar_fraPlat, it does not check for an empty description. If a description can't be
    ''' trimmed, for example DBNull, the call throws inside the Try, that row is skipped and its
    ''' tooltip keeps its previous text. When keys repeat, the later row overwrites the earlier
    ''' tooltip.
    ''' </summary>
    Private Sub Asigna_Plataforma()
        For intI = 0 To davTpo.Count - 1
            Try
                Select Case davTpo.Item(intI)("aCve")
                    Case 1
                        Me.ToolTip1.SetToolTip(chk1, davTpo.Item(intI)("aDes").Trim)
                    Case 2
                        Me.ToolTip1.SetToolTip(chk2, davTpo.Item(intI)("aDes").Trim)
                    Case 3
                        Me.ToolTip1.SetToolTip(chk3, davTpo.Item(intI)("aDes").Trim)
                    Case 4
                        Me.ToolTip1.SetToolTip(chk4, davTpo.Item(intI)("aDes").Trim)
                    Case 5
                        Me.ToolTip1.SetToolTip(chk5, davTpo.Item(intI)("aDes").Trim)
                    Case 6
                        Me.ToolTip1.SetToolTip(chk6, davTpo.Item(intI)("aDes").Trim)
                    Case 7
                        Me.ToolTip1.SetToolTip(chk7, davTpo.Item(intI)("aDes").Trim)
                    Case 8
                        Me.ToolTip1.SetToolTip(chk8, davTpo.Item(intI)("aDes").Trim)
                    Case 9
                        Me.ToolTip1.SetToolTip(chk9, davTpo.Item(intI)("aDes").Trim)
                End Select
            Catch ex As Exception
            End Try
        Next

    End Sub

End Class
