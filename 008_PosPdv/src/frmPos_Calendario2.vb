' Written for 008 (from 012's frmPdv_Calendario): "Alta reserva" in frmPos_MasOpcCta: picks
' the reservation date (from tomorrow) into mdatFecSel; "Aceptar" sets mSta = 0, "Cancelar" mSta = 1.
Public Class frmPos_Calendario2
    Inherits Form

    Friend WithEvents MonthCalendar1 As New MonthCalendar
    Friend WithEvents lblVenta As New Label
    Friend WithEvents btnAceptar As New Button
    Friend WithEvents btnCancelar As New Button

    Public Sub New()
        Text = "Fecha de la reservación"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(300, 300)
        ' Only one date can be selected.
        MonthCalendar1.Location = New Point(20, 10) : MonthCalendar1.MaxSelectionCount = 1
        lblVenta.SetBounds(20, 190, 260, 25)
        btnAceptar.SetBounds(70, 230, 100, 50) : btnAceptar.Text = "Aceptar"
        btnCancelar.SetBounds(180, 230, 100, 50) : btnCancelar.Text = "Cancelar"
        Controls.AddRange({MonthCalendar1, lblVenta, btnAceptar, btnCancelar})
    End Sub

    Private Sub frmPos_Calendario2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Defaults to tomorrow and stores it in mdatFecSel straight away. mSta starts at 1, so any
        ' close other than Aceptar reads as a cancel, and the caller must check mSta because
        ' mdatFecSel is filled either way.
        MonthCalendar1.SelectionStart = Now.AddDays(1)
        lblVenta.Text = MonthCalendar1.SelectionStart.ToShortDateString
        mdatFecSel = MonthCalendar1.SelectionStart
        mSta = 1
    End Sub

    Private Sub MonthCalendar1_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        lblVenta.Text = MonthCalendar1.SelectionStart.ToShortDateString
        ' Keeps the label and mdatFecSel in step with each date picked.
        mdatFecSel = MonthCalendar1.SelectionStart
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        mSta = 0
        Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelar.Click
        mSta = 1
        Close()
    End Sub

End Class
