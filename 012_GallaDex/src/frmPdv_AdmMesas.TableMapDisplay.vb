''' <summary>The table-map routines frmPdv_AdmMesas and frmPdv_AdmMesas2 call and no piece holds.</summary>
Partial Public Class frmPdv_AdmMesas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the section's placed tables (vwMes rows of intSeccion with status "1") on the map as
    ''' labels at their stored point; each label can be dragged (Label_Mouse*) or, with "Borrar",
    ''' clicked off the map (removeLbl).
    ''' </summary>
    Private Sub Exhibir_Mesas()
        For intI = PictureBox1.Controls.Count - 1 To 0 Step -1
            If TypeOf PictureBox1.Controls(intI) Is Label Then
                Dim ctlMesa As Control = PictureBox1.Controls(intI)
                PictureBox1.Controls.RemoveAt(intI)
                ctlMesa.Dispose()
            End If
        Next
        bolMesas = True
        Leer_Mesas()
        For intI = 0 To davMes.Count - 1
            Try : strMesa = davMes(intI)("aMes").ToString.Trim : Catch ex As Exception : strMesa = "" : End Try
            Try : intPx = davMes(intI)("aPx") : Catch ex As Exception : intPx = 0 : End Try
            Try : intPy = davMes(intI)("aPy") : Catch ex As Exception : intPy = 0 : End Try
            Dim lblMesa As New Label
            lblMesa.Name = "m" & strMesa
            lblMesa.Text = strMesa
            lblMesa.AutoSize = True
            lblMesa.Font = lstMesas.Font
            lblMesa.BackColor = Color.White
            lblMesa.Location = New Point(intPx, intPy)
            AddHandler lblMesa.Click, AddressOf removeLbl
            AddHandler lblMesa.MouseDown, AddressOf Label_MouseDown
            AddHandler lblMesa.MouseUp, AddressOf Label_MouseUp
            AddHandler lblMesa.MouseMove, AddressOf Label_MouseMove
            PictureBox1.Controls.Add(lblMesa)
        Next intI
        strMesa = ""
    End Sub

    ''' <summary>A click on the map places the table chosen in the list at that point (status "1").</summary>
    Private Sub PictureBox1_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        If strMesa Is Nothing OrElse strMesa = "" Then Exit Sub
        strMesaX = strMesa
        intPx = e.X : intPy = e.Y
        strSta = "1"
        Actualizar_Mesa()
        Exhibir_Mesas()
    End Sub
End Class

Partial Public Class frmPdv_AdmMesas2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the section's placed tables (vwMes rows of intSeccion with status "1") on the map as
    ''' labels at their stored point; each label can be dragged (Label_Mouse*) or, with "Borrar",
    ''' clicked off the map (removeLbl).
    ''' </summary>
    Private Sub Exhibir_Mesas()
        For intI = PictureBox1.Controls.Count - 1 To 0 Step -1
            If TypeOf PictureBox1.Controls(intI) Is Label Then
                Dim ctlMesa As Control = PictureBox1.Controls(intI)
                PictureBox1.Controls.RemoveAt(intI)
                ctlMesa.Dispose()
            End If
        Next
        bolMesas = True
        Leer_Mesas()
        For intI = 0 To davMes.Count - 1
            Try : strMesa = davMes(intI)("aMes").ToString.Trim : Catch ex As Exception : strMesa = "" : End Try
            Try : intPx = davMes(intI)("aPx") : Catch ex As Exception : intPx = 0 : End Try
            Try : intPy = davMes(intI)("aPy") : Catch ex As Exception : intPy = 0 : End Try
            Dim lblMesa As New Label
            lblMesa.Name = "m" & strMesa
            lblMesa.Text = strMesa
            lblMesa.AutoSize = True
            lblMesa.Font = lstMesas.Font
            lblMesa.BackColor = Color.White
            lblMesa.Location = New Point(intPx, intPy)
            AddHandler lblMesa.Click, AddressOf removeLbl
            PictureBox1.Controls.Add(lblMesa)
        Next intI
        strMesa = ""
    End Sub
End Class
