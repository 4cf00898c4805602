' Fills a zero unit price from the catalog view and recomputes the extension, and toggles the
' current grid row between yellow and its striped background.
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    Private Sub Validar_PrecioCero()
        If decPre1 = 0 Then
            '
            ' Localizar el precio
            '
            For intJ = 0 To davCat.Count - 1
                ' A later matching key overwrites the price, so the last match wins; a price that
                ' cannot be converted becomes 0.
                If davCat(intJ).Item("aCve") = strPluX Then
                    Try
                        decPre1 = CDec(davCat(intJ).Item("aPre1"))
                    Catch ex As Exception
                        decPre1 = 0
                    End Try
                End If
            Next
        End If
        decUniX = decPre1
        ' For example, quantity 3 at 12.50 gives 37.50.
        decExtX = decCanX * decUniX
    End Sub
    Private Sub Asignar_Color()
        Dim clrX As Color = grdCdx.Rows(grdCdx.CurrentRow.Index).DefaultCellStyle.BackColor
        If clrX = Color.Yellow Then
            ' Unhighlighting restores the stripe by index parity: even rows white, odd rows white
            ' smoke.
            Select Case (grdCdx.CurrentRow.Index Mod 2)
                Case 0
                    grdCdx.Rows(grdCdx.CurrentRow.Index).DefaultCellStyle.BackColor = Color.White
                Case Else
                    grdCdx.Rows(grdCdx.CurrentRow.Index).DefaultCellStyle.BackColor = Color.WhiteSmoke
            End Select
        Else
            grdCdx.Rows(grdCdx.CurrentRow.Index).DefaultCellStyle.BackColor = Color.Yellow
        End If
    End Sub

End Class
