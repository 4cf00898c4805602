' Looks up a board code in PdvTbt and a location code in PdvLoc, and saves the current POS
' terminal to PdvPos as an update or an insert. The form's shared fields carry the state between
' steps: bolExisteTab and strNomTab hold the board result, bolExisteLoc and lblLoc hold the
' location result, and bolExistePos chooses between UPDATE and INSERT. Proceso_grabar validates
' the input, reads the controls with fallback defaults and writes fixed positions of mVecPos. It
' then builds the SQL, hands it to Actualiza_datos through strDatos, logs a security record and
' resets the form.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Partial Public Class frmPdv_AltaPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the board whose code is in strCveTab and reports the result only through
    ''' bolExisteTab and strNomTab. The connection string is set again on each call, because the
    ''' connection is closed and disposed in Finally.
    ''' </summary>
    Private Sub Leer_Tablero()
        '
        'VERIFICAR QUE EXISTA TABLERO
        '
        Try
            ' Reset before the query, so a failed query or a missing row leaves bolExisteTab False
            ' and strNomTab empty.
            bolExisteTab = False
            strNomTab = ""

            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()

            strTab = "SELECT * FROM PdvTbt WHERE PdvTbt_Cve = " & PreparaStr(strCveTab)
            cmdTab = New SqlClient.SqlCommand(strTab, cnnBDTab)
            dapTab.SelectCommand = New SqlClient.SqlCommand(strTab, cnnBDTab)
            darTab = cmdTab.ExecuteReader

            If darTab.HasRows Then
                If darTab.Read() Then
                    Try
                        ' Column 1 is the second column by ordinal. If it is null or not a string,
                        ' the name stays empty but the board still counts as existing.
                        strNomTab = darTab.GetString(1).Trim
                    Catch ex As Exception
                        strNomTab = ""
                    End Try
                    bolExisteTab = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            ' Both are checked for Nothing because the query can fail before the command or the
            ' reader is created.
            If Not cmdTab Is Nothing Then cmdTab.Dispose()
            dapTab.Dispose()
            If Not darTab Is Nothing Then darTab.Close()
            cnnBDTab.Close()
            cnnBDTab.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Works like Leer_Tablero, but takes its key from txtLoc and writes the name straight to
    ''' lblLoc.
    ''' </summary>
    Private Sub Leer_Localizacion()
        '
        ' VERIFICAR QUE EXISTA LOCALIZACION
        '

        Try
            bolExisteLoc = False
            lblLoc.Text = ""

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            strPdv = "SELECT * FROM PdvLoc WHERE PdvLoc_Cve = " & PreparaStr(txtLoc.Text)
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader

            If darPdv.HasRows Then
                If darPdv.Read() Then
                    Try
                        lblLoc.Text = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        lblLoc.Text = ""
                    End Try
                    bolExisteLoc = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            If Not cmdPdv Is Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

        End Try

    End Sub
    Private Sub Proceso_grabar()

        ' Stops a copy whose target code is the same as the source terminal.
        If txtDup.Text = txtCve.Text Then
            Beep()
            ErrorProv.SetError(txtDup, "La terminales POS son iguales.")
            txtDup.Focus()
            Exit Sub
        End If

        If ValidaDesc() = False Then
            txtDes.Focus()
            Exit Sub
        End If

        If chkAct.Checked Then
            mStaEmp = "1"
        Else
            mStaEmp = "0"
        End If

        ' Failed conversions fall back to 0 for PanPre and Bascula and to 1 for the section.
        Try
            intPanPre = Convert.ToInt32(nudPanPre.Value)
        Catch ex As Exception
            intPanPre = 0
        End Try
        Try
            intBascula = Convert.ToInt32(nudBascula.Value)
        Catch ex As Exception
            intBascula = 0
        End Try
        Try
            intSeccion = Convert.ToInt32(nudSec.Value)
        Catch ex As Exception
            intSeccion = 1
        End Try
        Try
            ' The text is converted implicitly to a decimal. Empty or non-numeric text such as
            ' "abc" throws, so the limit becomes 0.
            decLimCta = txtLimCta.Text
        Catch ex As Exception
            decLimCta = 0
        End Try
        Try
            strPropInc = txtPropInc.Text.Trim
        Catch ex As Exception
            strPropInc = ""
        End Try
        Try
            ' With no selection, SelectedIndex is -1, which gives 0 here, and the check below
            ' turns that into 1. Index 0 also gives 1.
            intTpo = cmbTpo.SelectedIndex + 1
        Catch ex As Exception
            intTpo = 1
        End Try
        If intTpo = 0 Then
            intTpo = 1
        End If
        Try
            strProp = txtProp.Text.Trim
        Catch ex As Exception
            strProp = ""
        End Try

        ' The Mid assignments below run after Asignar_CheckBox, so they write positions 192 to 200
        ' of mVecPos last.
        Asignar_CheckBox()

        If lblEmp.Text = "" Then
            ' The Mid statement replaces at most as many characters as the new text has, starting
            ' at 1-based position 197. For example, "12" overwrites positions 197 and 198 and
            ' leaves 199 and 200 unchanged.
            Mid(mVecPos, 197, 4) = "0000"
        Else
            Mid(mVecPos, 197, 4) = lblEmp.Text
        End If

        ' The PLU takes positions 192 to 196, just before the employee field.
        If lblPlu.Text = "" Then
            Mid(mVecPos, 192, 5) = "00000"
        Else
            Mid(mVecPos, 192, 5) = lblPlu.Text
        End If

        Try
            If bolExistePos Then
                strPos = "UPDATE PdvPos SET PdvPos_Des = " & PreparaStr(txtDes.Text) _
                                & " ,PdvPos_TabIni = " & PreparaStr(txtTabIni.Text) _
                                & " ,PdvPos_TabPag = " & PreparaStr(txtTabPag.Text) _
                                & " ,PdvPos_Sta = " & PreparaStr(mStaPos) _
                                & " ,PdvPos_Vec = " & PreparaStr(mVecPos) _
                                & " ,PdvPos_Loc = " & PreparaStr(txtLoc.Text) _
                                & " ,PdvPos_NomCom = " & PreparaStr(txtNomCom.Text) _
                                & " ,PdvPos_Url = " & PreparaStr(txtUrl.Text) _
                                & " ,PdvPos_ForNot = " & PreparaStr(txtForNot.Text) _
                                & " ,PdvPos_PanPre = " & PreparaStr(intPanPre) _
                                & " ,PdvPos_Bascula = " & PreparaStr(intBascula) _
                                & " ,PdvPos_Sec = " & PreparaStr(intSeccion) _
                                & " ,PdvPos_ModeloBascula = " & PreparaStr(cmbBascula.SelectedIndex) _
                                & " ,PdvPos_LimCta = " & PreparaStr(decLimCta) _
                                & " ,PdvPos_Caj2 = " & PreparaStr(strPropInc) _
                                & " ,PdvPos_Tpo = " & PreparaStr(intTpo) _
                                & " ,PdvPos_Prop = " & PreparaStr(strProp) _
                                & " WHERE PdvPos_Cve = " & PreparaStr(txtCve.Text)
                ' Actualiza_datos receives this SQL through strDatos.
                dapPos.UpdateCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
                strDatos = strPos
                Actualiza_datos()

                ' The security entry is written only when bolCamSeg is set after
                ' Verificar_CambiosSeg, and strMsg is appended to the activity text.
                Verificar_CambiosSeg()
                If bolCamSeg Then
                    Asignar_VecSeg()
                    '
                    'PASO DE PARAMETROS PARA REGISTRO DE SEGURIDAD.
                    '
                    strTipo = "M"
                    strActividad = "Modificación Pos:  " & strMsg
                    Registra_seguridad()
                End If

                Beep()

            Else
                ' Set before the INSERT is built, so code that runs after this save sees the
                ' terminal as existing.
                bolExistePos = True
                ' The VALUES list has no column names, so its order must match the PdvPos columns.
                ' That order differs from the UPDATE above, where TabPag comes right after TabIni.
                ' The key comes from strCvePos, and the status starts as "0".
                strPos = "INSERT INTO PdvPos VALUES (" & PreparaStr(strCvePos) _
                                & "," & PreparaStr(txtDes.Text.Trim) _
                                & "," & PreparaStr(txtTabIni.Text) _
                                & "," & PreparaStr("0") _
                                & "," & PreparaStr(mVecPos) _
                                & "," & PreparaStr(txtLoc.Text) _
                                & "," & PreparaStr(txtNomCom.Text) _
                                & "," & PreparaStr(txtTabPag.Text) _
                                & "," & PreparaStr(txtUrl.Text) _
                                & "," & PreparaStr(txtForNot.Text) _
                                & "," & PreparaStr(intPanPre) _
                                & "," & PreparaStr(intBascula) _
                                & "," & PreparaStr("") _
                                & "," & PreparaStr("") _
                                & "," & PreparaStr(intSeccion) _
                                & "," & PreparaStr(cmbBascula.SelectedIndex) _
                                & "," & PreparaStr(decLimCta) _
                                & "," & PreparaStr("") _
                                & "," & PreparaStr(strPropInc) _
                                & "," & PreparaStr(intTpo) _
                                & "," & PreparaStr(strProp) _
                                & ")"
                dapPos.InsertCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
                strDatos = strPos
                Actualiza_datos()

                Asignar_VecSeg()

                ' With no message, the code and description are used instead, e.g. "05" and "Caja"
                ' give "Alta Pos: 05 Caja".
                If strMsg = "" Then
                    strMsg = strCvePos & " " & txtDes.Text
                End If
                '
                'PASO DE PARAMETROS PARA REGISTRO DE SEGURIDAD.
                '
                strTipo = "A"
                strActividad = "Alta Pos: " & strMsg
                Registra_seguridad()

                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTab.Dispose()
        End Try

        ' This runs after a save and also after a caught error. Only the validation exits above
        ' keep the entered values.
        Inicializar_Campos()

    End Sub
End Class
