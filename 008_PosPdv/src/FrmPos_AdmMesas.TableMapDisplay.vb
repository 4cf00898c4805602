' Exhibir_Mesas, called by Inicia_Mapa and each section button of FrmPos_AdmMesas and defined nowhere,
' written from its callers and the helpers it joins (Leer_Mesas, Asignar_Colores,
' removeLbl), as Exhibir_Mesas2 reads the section's tables.
Partial Class FrmPos_AdmMesas

    ''' <summary>
    ''' Puts one label per placed table of the current section (vwMes rows with aSta '1') on the map,
    ''' named "m" plus the table number at its saved position (aPx, aPy), a click on it running
    ''' removeLbl, and colours it by the age of its open bill (Asignar_Colores, up to now).
    ''' </summary>
    Private Sub Exhibir_Mesas()
        bolMesas = True
        Call Leer_Mesas()
        datFec2 = Now
        For intI = 0 To davMes.Count - 1
            Try
                dr1 = dasMes.Tables("tabMes").Rows(intI)
                Try
                    strMesa = dr1("aMes").ToString.Trim
                Catch ex As Exception
                    strMesa = ""
                End Try
                Try
                    intPx = dr1("aPx")
                Catch ex As Exception
                    intPx = 0
                End Try
                Try
                    intPy = dr1("aPy")
                Catch ex As Exception
                    intPy = 0
                End Try
                Try
                    datFec1 = dr1("aFec")
                Catch ex As Exception
                    datFec1 = Now
                End Try
            Catch ex As Exception
            End Try
            Dim lblMesa As New Label
            lblMesa.Name = "m" & strMesa
            lblMesa.Text = strMesa
            lblMesa.AutoSize = True
            lblMesa.Font = lstMesas.Font
            lblMesa.BorderStyle = BorderStyle.FixedSingle
            lblMesa.Location = New Point(intPx, intPy)
            AddHandler lblMesa.Click, AddressOf removeLbl
            PictureBox1.Controls.Add(lblMesa)
            Call Asignar_Colores()
        Next intI
    End Sub

End Class
