' Handles keyboard entry for price boxes 6 to 9 on the PLU form and resets a group of module-level
' variables whose names end in "Seg". Each price box follows the same pattern. KeyPress filters
' which characters may be typed. KeyDown on Enter or Down Arrow parses the text into its matching
' decPre field, rewrites the box with two decimals and moves focus to the next box. LostFocus
' repeats the parse and format, so the field and the box also agree when the user leaves by mouse
' or Tab.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any text CDec cannot convert, such as a lone "-" or "1.2.3", becomes 0 and is shown as
    ''' "0.00".
    ''' </summary>
    Private Sub txtPre6_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPre6.LostFocus
        Try
            decPre6 = CDec(txtPre6.Text)
        Catch ex As Exception
            decPre6 = 0
        End Try
        ' The "##0.00" pattern always shows at least one integer digit and exactly two decimals,
        ' so 7 displays as "7.00" and 0.5 as "0.50".
        txtPre6.Text = Format(decPre6, "##0.00")
    End Sub
    ''' <summary>
    ''' Enter and Down Arrow both commit the value and advance focus, giving a fixed keyboard order
    ''' of boxes 7, 8, 9 and then 1.
    ''' </summary>
    Private Sub txtPre7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre7.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decPre7 = CDec(txtPre7.Text)
            Catch ex As Exception
                ' A failed conversion stores 0 rather than keeping the previous value, so decPre7
                ' never holds stale data after a commit.
                decPre7 = 0
            End Try
            txtPre7.Text = Format(decPre7, "##0.00")
            txtPre8.Focus()
        End If
    End Sub
    Private Sub txtPre7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre7.KeyPress
        ' Enter, Tab and Escape are swallowed here, while KeyDown still acts on Enter, so moving
        ' between boxes is controlled by the KeyDown handlers.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            'impide que suene el pitido del enter
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) And e.KeyChar <> "."c And e.KeyChar <> "-"c Then
            ' Only digits, control keys such as Backspace, '.' and '-' get through. Input like
            ' "--5" can still be typed, and the Catch blocks turn it into 0.
            e.Handled = True
        End If
    End Sub
    Private Sub txtPre7_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPre7.LostFocus
        Try
            decPre7 = CDec(txtPre7.Text)
        Catch ex As Exception
            decPre7 = 0
        End Try
        txtPre7.Text = Format(decPre7, "##0.00")
    End Sub
    Private Sub txtPre8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre8.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decPre8 = CDec(txtPre8.Text)
            Catch ex As Exception
                decPre8 = 0
            End Try
            txtPre8.Text = Format(decPre8, "##0.00")
            txtPre9.Focus()
        End If
    End Sub
    Private Sub txtPre8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre8.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            'impide que suene el pitido del enter
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) And e.KeyChar <> "."c And e.KeyChar <> "-"c Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtPre8_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPre8.LostFocus
        Try
            decPre8 = CDec(txtPre8.Text)
        Catch ex As Exception
            decPre8 = 0
        End Try
        txtPre8.Text = Format(decPre8, "##0.00")
    End Sub
    Private Sub txtPre9_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre9.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decPre9 = CDec(txtPre9.Text)
            Catch ex As Exception
                decPre9 = 0
            End Try
            txtPre9.Text = Format(decPre9, "##0.00")
            ' Box 9 sends focus back to box 1 instead of leaving the price group.
            txtPre1.Focus()
        End If
    End Sub
    Private Sub txtPre9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre9.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            'impide que suene el pitido del enter
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) And e.KeyChar <> "."c And e.KeyChar <> "-"c Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtPre9_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPre9.LostFocus
        Try
            decPre9 = CDec(txtPre9.Text)
        Catch ex As Exception
            decPre9 = 0
        End Try
        txtPre9.Text = Format(decPre9, "##0.00")
    End Sub

    ''' <summary>
    ''' Clears the "Seg" name, table, inventory, mode and VAT-table fields and sets the nine
    ''' decP*Seg prices to 0. This gives them a known empty state before they are filled again.
    ''' </summary>
    Private Sub Inicializar_VariablesSeg()
        strNomLSeg = ""
        strNomCSeg = ""
        strTabSeg = ""
        intInvSeg = 0
        strModSeg = ""
        strTabIvaSeg = ""
        decP1Seg = 0
        decP2Seg = 0
        decP3Seg = 0
        decP4Seg = 0
        decP5Seg = 0
        decP6Seg = 0
        decP7Seg = 0
        decP8Seg = 0
        decP9Seg = 0
        ' mVecPlu becomes a 200-character string of '0' characters, and strVecPlu is set to the
        ' same string.
        mVecPlu = StrDup(200, "0")
        strVecPlu = mVecPlu

    End Sub
End Class
