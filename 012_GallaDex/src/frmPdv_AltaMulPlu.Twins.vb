Partial Public Class frmPdv_AltaMulPlu
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPdv_AltaEnrutamiento.2.vb.
    ''' <summary>
    ''' Replaces aPluDes with the long name aNomC from davPlus for rows where aVec has "1" at
    ''' 1-based position 22, 30, 40, 41 or 102, or where aCve starts with "888". Every matching
    ''' davPlus row is applied, so the last match wins.
    ''' </summary>
    Private Sub Reasignar_NombreLargo()
        For intZ = 0 To davCdx.Count - 1
            ' A failure on one row is ignored so the remaining rows are still processed.
            Try
                If Mid(davCdx(intZ).Item("aVec"), 22, 1) = "1" Or Mid(davCdx(intZ).Item("aVec"), 30, 1) = "1" Or Mid(davCdx(intZ).Item("aVec"), 40, 1) = "1" Or Mid(davCdx(intZ).Item("aVec"), 41, 1) = "1" Or Mid(davCdx(intZ).Item("aCve"), 1, 3) = "888" Or Mid(davCdx(intZ).Item("aVec"), 102, 1) = "1" Then
                    For intY = 0 To davPlus.Count - 1
                        If davCdx(intZ).Item("aPlu") = davPlus(intY).Item("aCve") Then davCdx(intZ).Item("aPluDes") = davPlus(intY).Item("aNomC")
                    Next
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

End Class
