''' <summary>
''' Lets the user view and change a set of report permissions stored as "0"/"1" characters inside
''' the shared string mVecEmp, one checkbox per character. On load, the checkboxes are gathered into
''' four 1-based arrays and each box is set from its character. On closing, every box's state is
''' written back into the same positions. Blocks 151-163, 166-172, 181-189 and 191-192 plus the
''' single position 199 belong to the arrays and chkCorte. Because of this layout, the array order
''' and the offsets must match in both directions.
''' </summary>
Public Class frmPdv_RepVtaAud
    Dim intI As Integer
    ''' <summary>
    ''' Element 0 of each array is never assigned. Indexes from 1 up to the declared bound map to
    ''' one character each.
    ''' </summary>
    Dim chkAvt(13) As CheckBox
    Dim chkAnv(7) As CheckBox
    Dim chkIar(9) As CheckBox
    Dim chkPru(2) As CheckBox

    Private Sub frmPdv_RepVtaAud_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        lblEmp.Text = mEmpleado
        ' en modulo 1
        Cargar_CheckBox()
        Asignar_Vector()
        If mRes = 1 Then
            Dim frm As New claseResizeForm
            frm.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        'adaptando control para logo
        Dim clasel As New claseLogoSierra
        clasel.clase_ExhibeLogo()
        ' A missing logo or icon is ignored so the form still opens.
        Try
            PicLogo.Image = clasel.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = clasel.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmPdv_RepVtaAud_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' en modulo 1
        Dim xSi As Boolean = True
        ' One loop to 13 serves all three arrays, and the guards stop chkIar at 9 and chkAnv at 7.
        ' For example, when intI = 9, chkAvt(9) writes position 159, chkIar(9) writes 189 and
        ' chkAnv is skipped.
        For intI = 1 To 13
            Select Case chkAvt(intI).Checked
                Case False
                    Mid(mVecEmp, 150 + intI, 1) = "0"
                ' xSi is True, so this case matches a checked box.
                Case xSi
                    Mid(mVecEmp, 150 + intI, 1) = "1"
            End Select
            If intI <= 9 Then
                Select Case chkIar(intI).Checked
                    Case False
                        Mid(mVecEmp, 180 + intI, 1) = "0"
                    Case xSi
                        Mid(mVecEmp, 180 + intI, 1) = "1"
                End Select
            End If
            If intI <= 7 Then
                Select Case chkAnv(intI).Checked
                    Case False
                        Mid(mVecEmp, 165 + intI, 1) = "0"
                    Case xSi
                        Mid(mVecEmp, 165 + intI, 1) = "1"
                End Select
            End If
        Next intI
        ' These write positions 191 and 192.
        For intI = 1 To 2
            Select Case chkPru(intI).Checked
                Case False
                    Mid(mVecEmp, 190 + intI, 1) = "0"
                Case xSi
                    Mid(mVecEmp, 190 + intI, 1) = "1"
            End Select
        Next intI
        ' chkCorte alone owns position 199.
        Select Case chkCorte.Checked
            Case False
                Mid(mVecEmp, 199, 1) = "0"
            Case xSi
                Mid(mVecEmp, 199, 1) = "1"
        End Select

    End Sub
    Private Sub Asignar_Vector()
        ' en modulo 1
        For intI = 1 To 13
            ' Any character other than "1" leaves the box unchecked.
            If Mid(mVecEmp, 150 + intI, 1) = "1" Then
                chkAvt(intI).Checked = True
            Else
                chkAvt(intI).Checked = False
            End If
            If intI <= 9 Then
                If Mid(mVecEmp, 180 + intI, 1) = "1" Then
                    chkIar(intI).Checked = True
                Else
                    chkIar(intI).Checked = False
                End If
            End If
            If intI <= 7 Then
                If Mid(mVecEmp, 165 + intI, 1) = "1" Then
                    chkAnv(intI).Checked = True
                Else
                    chkAnv(intI).Checked = False
                End If
            End If
        Next intI
        For intI = 1 To 2
            If Mid(mVecEmp, 190 + intI, 1) = "1" Then
                chkPru(intI).Checked = True
            Else
                chkPru(intI).Checked = False
            End If
        Next
        ' Only "0" or "1" change chkCorte. Any other character leaves its designer state.
        Select Case Mid(mVecEmp, 199, 1)
            Case "0"
                chkCorte.Checked = False
            Case "1"
                chkCorte.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' The index each control gets here fixes which character of mVecEmp it reads and writes.
    ''' </summary>
    Private Sub Cargar_CheckBox()
        ' en modulo 1
        chkAvt(1) = chkVtaEmp
        chkAvt(2) = chkAudCaj
        chkAvt(3) = chkAudCan
        chkAvt(4) = chkAudCor
        chkAvt(5) = chkEntSal
        chkAvt(6) = chkVtaHor
        chkAvt(7) = chkAudCajRes
        chkAvt(8) = chkVtaEmpEng
        chkAvt(9) = chkTodFor
        chkAvt(10) = chk92
        chkAvt(11) = chk91102
        chkAvt(12) = chkAudCtas
        chkAvt(13) = chkCxc
        'anv
        chkAnv(1) = chkAnaMes
        chkAnv(2) = chkGraMes
        chkAnv(3) = chkCorCan
        chkAnv(4) = chkVtaSup
        chkAnv(5) = chkVtaAnu
        chkAnv(6) = chkGraVtaMes
        chkAnv(7) = chkVtaSkus
        'iar
        chkIar(1) = chkVtaPluAlm
        chkIar(2) = chkInsCuaAlm
        chkIar(3) = chkAnvAlm
        chkIar(4) = chkAnvDia
        chkIar(5) = chkAnvMes
        chkIar(6) = chkVtaPluAlmLoc
        chkIar(7) = chkInsCuaAlmLoc
        chkIar(8) = chkAnvAlmLoc
        chkIar(9) = chkAnvCla
        ' pru
        chkPru(1) = chkRecVer
        chkPru(2) = chkSiHay
    End Sub
End Class
