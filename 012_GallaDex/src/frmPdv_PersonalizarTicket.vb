''' <summary>
''' Edits ticket print options stored as "1"/"0" flag characters in the shared string mVecPdv.
''' Characters 71–85 map to the fifteen ChkCob boxes, 86–96 to the eleven ChkDeb boxes, and 102 to
''' chkTktBas. On load, the arrays are filled with the designer checkboxes before the flags are read
''' into them. On close, every box is written back into the same positions. Checking the
''' basic-ticket box clears all boxes, applies a fixed preset and disables both group boxes.
''' </summary>
Public Class frmPdv_PersonalizarTicket
    Dim intI As Integer
    ''' <summary>
    ''' Both arrays are used from index 1 and element 0 stays Nothing, so every loop starts at 1.
    ''' </summary>
    Dim ChkCob(15) As CheckBox
    Dim ChkDeb(11) As CheckBox
    Dim strVecPdv As String

    Private Sub frmPdv_PersonalizarTicket_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cargar_CheckBoxP()
        Cargar_CheckBoxD()
        ' The two Cargar calls must run first, or this indexing hits Nothing entries.
        Verificar_CheckBox()
        strVecPdv = mVecPdv
        ' Any character other than "0" or "1" leaves the designer state. When this changes the
        ' checked state, chkTktBas_CheckedChanged runs and replaces the flags just loaded with the
        ' basic preset.
        Select Case Mid(mVecPdv, 102, 1)
            Case "0"
                chkTktBas.Checked = False
            Case "1"
                chkTktBas.Checked = True
        End Select
        ' When mRes is 1, the form is rescaled to mWidht by mHeight and recentred.
        If mRes = 1 Then
            Dim mResize As New claseResizeForm
            mResize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        'Logo Sierra
        Dim mclaseLogoSierraa As New claseLogoSierra
        mclaseLogoSierraa.clase_ExhibeLogo()
        ' Failures loading the logo or icon are swallowed so the form still opens.
        Try
            Me.PicLogo.Image = mclaseLogoSierraa.clase_picLogo1c  'Logo peque
        Catch ex As Exception
        End Try
        Try
            Me.Icon = mclaseLogoSierraa.clase_icon 'Logo pv
        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmPdv_PersonalizarTicket_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim blnVerdadero As Boolean = True

        'Copia CheckBox Ticket Cobro
        intI = 1
        ' Box intI is stored at position intI + 70, so box 1 goes to 71 and box 15 to 85. The Mid
        ' statement overwrites in place, so the string length never changes.
        Do
            If ChkCob(intI).Checked = True Then
                Mid(mVecPdv, intI + 70, 1) = "1"
            Else
                Mid(mVecPdv, intI + 70, 1) = "0"
            End If
            intI = intI + 1
        Loop While intI <= 15
        'Copia CheckBox Ticket Debe
        intI = 1
        ' Box 1 goes to position 86 and box 11 to 96. Positions 97–101 are not touched here.
        Do
            If ChkDeb(intI).Checked = True Then
                Mid(mVecPdv, intI + 85, 1) = "1"
            Else
                Mid(mVecPdv, intI + 85, 1) = "0"
            End If
            intI = intI + 1
        Loop While intI <= 11
        'Ticket básico
        Select Case chkTktBas.Checked
            Case False
                Mid(mVecPdv, 102, 1) = "0"
            ' blnVerdadero is True, so this case matches a checked box.
            Case blnVerdadero
                Mid(mVecPdv, 102, 1) = "1"
        End Select
    End Sub

    Private Sub Verificar_CheckBox()
        'Verifica CheckBox Tiket Cobro
        intI = 71
        ' This is the inverse of the close mapping, and any character other than "1" reads as
        ' unchecked.
        Do
            If Mid(mVecPdv, intI, 1) = "1" Then
                ChkCob(intI - 70).Checked = True
            Else
                ChkCob(intI - 70).Checked = False
            End If
            intI = intI + 1
        Loop While intI <= 85
        'Verifica CheckBox Tiket Debe
        intI = 86
        Do
            If Mid(mVecPdv, intI, 1) = "1" Then
                ChkDeb(intI - 85).Checked = True
            Else
                ChkDeb(intI - 85).Checked = False
            End If
            intI = intI + 1
        Loop While intI <= 96
    End Sub

    Private Sub Cargar_CheckBoxP()
        ChkCob(1) = chkTc01
        ChkCob(2) = chkTc02
        ChkCob(3) = chkTc03
        ChkCob(4) = chkTc04
        ChkCob(5) = chkTc05
        ChkCob(6) = chkTc06
        ChkCob(7) = chkTc07
        ChkCob(8) = chkTc08
        ChkCob(9) = chkTc09
        ChkCob(10) = chkTc10
        ChkCob(11) = chkTc11
        ChkCob(12) = chkTc12
        ChkCob(13) = chkTc13
        ChkCob(14) = chkTc14
        ChkCob(15) = chkTc15
    End Sub

    Private Sub Cargar_CheckBoxD()
        'Debe
        ChkDeb(1) = chkTd01
        ChkDeb(2) = chkTd02
        ChkDeb(3) = chkTd03
        ChkDeb(4) = chkTd04
        ChkDeb(5) = chkTd05
        ChkDeb(6) = chkTd06
        ChkDeb(7) = chkTd07
        ChkDeb(8) = chkTd08
        ChkDeb(9) = chkTd09
        ChkDeb(10) = chkTd10
        ChkDeb(11) = chkTd11
    End Sub

    Private Sub chkTktBas_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTktBas.CheckedChanged
        ' Both branches clear every box first, so unchecking leaves all boxes empty rather than
        ' restoring the earlier flags.
        Select Case chkTktBas.Checked
            Case True
                Inicia_Checkbox()
                Activa_Basico()
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
            Case False
                Inicia_Checkbox()
                GroupBox1.Enabled = True
                GroupBox2.Enabled = True
        End Select
    End Sub

    Private Sub Inicia_Checkbox()
        intI = 1
        Do
            ChkDeb(intI).Checked = False
            intI = intI + 1
        Loop While intI <= 11
        intI = 1
        Do
            ChkCob(intI).Checked = False
            intI = intI + 1
        Loop While intI <= 15
    End Sub

    Private Sub Activa_Basico()
        ' The preset checks debe boxes 7, 9, 10 and 11 and cobro boxes 7, 8 and 11 through 15.
        ChkDeb(7).Checked = True
        ChkDeb(9).Checked = True
        ChkDeb(10).Checked = True
        ChkDeb(11).Checked = True
        ChkCob(7).Checked = True
        ChkCob(8).Checked = True
        ChkCob(11).Checked = True
        ChkCob(12).Checked = True
        ChkCob(13).Checked = True
        ChkCob(14).Checked = True
        ChkCob(15).Checked = True
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' This leaves chkTktBas as it is, and nothing reaches mVecPdv until the form closes.
        Inicia_Checkbox()
        Cursor.Current = Cursors.Default
    End Sub
End Class
