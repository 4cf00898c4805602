' Exhibir_Mesas, called by Inicia_Mapa and each Seccion_N and defined nowhere, written from
' its callers and from the helpers it joins: Leer_Mesas, Asignar_Colores, removeLbl.
Partial Class Form1

    ''' <summary>
    ''' Puts one label per placed table of the current section (vwMes rows with aSta '1') on the map,
    ''' named "m" plus the table number at its saved position (aPx, aPy), a click on it running
    ''' removeLbl, and colours it by the age of its open bill through Asignar_Colores.
    ''' </summary>
    Private Sub Exhibir_Mesas()
        Leer_Minutos()
        bolMesas = True
        Call Leer_Mesas()
        ' The bill's age is measured up to now.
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
            Catch ex As Exception
            End Try
            Dim lblMesa As New Label
            lblMesa.Name = "m" & strMesa
            lblMesa.Text = strMesa
            lblMesa.AutoSize = True
            lblMesa.Font = lstMesas.Font
            lblMesa.Location = New Point(intPx, intPy)
            AddHandler lblMesa.Click, AddressOf removeLbl
            PictureBox1.Controls.Add(lblMesa)
            Call Asignar_Colores()
        Next intI
    End Sub

    ''' <summary>
    ''' mintMin1 and mintMin2, the minutes that turn a bill yellow and then red, from PdvPrm as the
    ''' till (008) reads them: columns 27 and 28, 60 and 120 when they can't be read.
    ''' </summary>
    Private Sub Leer_Minutos()
        mintMin1 = 60
        mintMin2 = 120
        Try
            Using cnn As New SqlConnection(modstrcnnBDPdv), cmd As New SqlCommand("SELECT * FROM PdvPrm WHERE PdvPrm_Cve = @Cve", cnn)
                cmd.Parameters.AddWithValue("@Cve", "0001")
                cnn.Open()
                Using dar = cmd.ExecuteReader()
                    If dar.Read Then
                        Try
                            mintMin1 = dar.GetInt32(27)
                        Catch ex As Exception
                        End Try
                        Try
                            mintMin2 = dar.GetInt32(28)
                        Catch ex As Exception
                        End Try
                    End If
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Sub

End Class
