''' <summary>
''' Modal date picker that hands its result back through module variables: mdatFecSel receives the
''' selected date and mSta tells the caller how the form closed. mSta is 0 after Accept and 1 after
''' Cancel or any other way of closing. Load preselects the day after today and publishes it at
''' once.
''' </summary>
Public Class frmPdv_Calendario


    Private Sub frmPdv_Calendario_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '********************************************************************************
        'rutina para que el formulario calce de acuerdo a la resolucion de pantalla©
        Dim Obj_claseResizeForm As claseResizeForm
        Dim Obj_Sierra As claseLogoSierra
        '********************************************************************************

        MonthCalendar1.SelectionStart = Now.AddDays(1)
        lblVenta.Text = MonthCalendar1.SelectionStart

        ' Set at load so the caller gets the preselected date even if the user never clicks one.
        mdatFecSel = MonthCalendar1.SelectionStart

        ' Starts out as cancelled, so closing with the window's close box reports 1.
        mSta = 1

        '********************************************************************************
        'rutina para que el formulario calce de acuerdo a la resolucion de pantalla©
        If mRes = 1 Then
            ' Scales the form to mWidht by mHeight only when mRes is 1.
            Obj_claseResizeForm = New claseResizeForm
            Obj_claseResizeForm.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        '********************************************************************************

        '***************************************
        'logo ------>
        Obj_Sierra = New claseLogoSierra
        Obj_Sierra.clase_ExhibeLogo()

        Try
            ' If the icon cannot be loaded, the error is ignored and the form keeps its default
            ' icon.
            Me.Icon = Obj_Sierra.clase_icon
        Catch ex As Exception

        End Try
        'logo ------>
        '***************************************

    End Sub

    Private Sub frmPdv_Calendario_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub


    Private Sub MonthCalendar1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected

        lblVenta.Text = MonthCalendar1.SelectionStart
        ' Keeps the label and mdatFecSel in step with every date the user picks.
        mdatFecSel = MonthCalendar1.SelectionStart

    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        ' 0 tells the caller to use mdatFecSel.
        mSta = 0
        Me.Close()

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click

        mSta = 1
        Me.Close()

    End Sub
End Class
