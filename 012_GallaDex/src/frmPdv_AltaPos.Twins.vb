Partial Public Class frmPdv_AltaPos
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPdv_AltaEstPre.4.vb.
    Private Sub Exhibe_grid()

        'Mostrar Grid de POS's...

        Try

            'Abrir conexion a BD PdV local POS...
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()

            'Armar instruccion SQL para leer cada registro y exhibir valores en la ventana...
            strPos = "SELECT * FROM vwPos "

            'Declarar adaptador de datos para ese Select...
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dasPos = New DataSet
            dapPos.Fill(dasPos, "tabPos")
            datPos = dasPos.Tables("tabPos")

            'Definir view de ese datatable: tabPos...
            If Not dasPos Is Nothing Then
                davPos = New DataView
                davPos = dasPos.Tables("tabPos").DefaultView()

                'Llenar grid...
                grdPos.DataSource = davPos

                'Seleccionar fila 1...
                If grdPos.CurrentRowIndex <> -1 Then grdPos.Select(0)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try

        'Exhibir cant de registros leidos...
        lblReg.Text = davPos.Count.ToString

    End Sub

    ' From its twin in frmPdv_AltaEstPre.4.vb.
    Private Sub Leer_Pos()

        'Obtener datos y estrategia del punto de venta indicado...

        Try

            'Inicializa band de posteo existente...
            bolExistePos = False

            'Inicializar variables de campos extraidos...
            Inicializar_VariablesSeg()

            'Inicializa descripcion...
            lblDes.Text = ""

            'Obtener datos y estado del punto de venta indicado...
            mVecPos = StrDup(200, "0")

            'Abrir tabla de POS...
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()

            'Leer POS (control de acceso)...
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " & PreparaStr(strCvePos)
            cmdPos = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            darPos = cmdPos.ExecuteReader()
            If darPos.HasRows Then
                If darPos.Read Then
                    'Leer descricpion del POS...
                    Try
                        lblDes.Text = darPos.GetString(1).Trim
                    Catch ex As Exception
                        lblDes.Text = ""
                    End Try
                    'Leer estrategia de precios para este POS...
                    Try
                        ' Column 12 of SELECT * is taken as the schedule, so this depends on the
                        ' column order of PdvPos. A NULL makes GetString throw, which is treated
                        ' as an empty schedule.
                        strEstPre = darPos.GetString(12).TrimEnd
                    Catch ex As Exception
                        strEstPre = StrDup(700, " ")
                    End Try
                    ' Pads to the 700 characters the layout needs. A stored value longer than 700
                    ' gives StrDup a negative count, which throws and is reported by the outer
                    ' handler.
                    strEstPre = strEstPre & StrDup(700 - Len(strEstPre), " ")
                    'Exhibir estrategia de precios para este POS...
                    Exhibir_EstPre()
                    'Encender bandera POS si es registrado...
                    bolExistePos = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPos.Dispose()
            dapPos.Dispose()
            darPos.Close()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try

    End Sub


    ' From its twin in frmPdv_AltaEmpleados.7.vb.
    Private Sub Asignar_CheckBox()

        'Asigna valores a la cadena de acuerdo al estado de los CheckBox
        For intI = 1 To intMaxOpc
            Select Case intI
                Case 151
                    If chkOpc(intI).Checked = True Then
                        ' Option 151 is kept at position 198 of mVecEmp, not at 151, so mVecEmp
                        ' must already be at least 198 characters long; the Mid statement never
                        ' lengthens a string and throws when the start is past its end.
                        Mid(mVecEmp, 198, 1) = "1"
                    Else
                        Mid(mVecEmp, 198, 1) = "0"
                    End If
                Case Else
                    If chkOpc(intI).Checked = True Then
                        Mid(mVecEmp, intI, 1) = "1"
                    Else
                        Mid(mVecEmp, intI, 1) = "0"
                    End If
            End Select
        Next
        ' Position 122 is always saved as 0, whatever chkOpc(122) shows.
        Mid(mVecEmp, 122, 1) = "0"
    End Sub


    ' From its twin in frmPdv_AltaCmbMac.vb.
    ''' <summary>
    ''' Returns False when the board in txtCve is the starting board of a Pos terminal or is
    ''' assigned to a plu. Only the first match is reported.
    ''' </summary>
    Private Function ValidaBaja() As Boolean
        Leer_Pos()
        If davPos.Count <> 0 Then
            Beep()
            MessageBox.Show("El tablero está asignado a la terminal Pos " & davPos.Item(0)("aCve"), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return (False)
        End If
        Leer_Plu()
        If davPlu.Count <> 0 Then
            Beep()
            MessageBox.Show("El tablero está asignado al plu " & davPlu.Item(0)("aCve"), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return (False)
        End If
        Return (True)
    End Function

End Class
