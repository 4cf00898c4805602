' The logic frmPos_SepararNotas' designer and caller (frmPos_MasOpciones, "separate notes") imply and no
' piece held. The nine grids show the account's lines (vwCdx of mPtr, PLUs not starting with
' 9) by note (aNot), with each note's total; btn1..btn9 choose the note a line goes to, a click on a
' line moves it there (PdvCdx_Not); "Una nota" puts every line back in note 1; "Asignar" or "Salir"
' keeps the notes: the account's note count (PdvCta_Not, mNot) becomes the highest note used.
Partial Public Class frmPos_SepararNotas

    ''' <summary>
    ''' Destination note, 1 to 9, for the next clicked line; Asignar_Nota sets it and highlights the
    ''' matching button.
    ''' </summary>
    Private intNotDes As Integer = 1
    ''' <summary>
    ''' Lines last read by Exhibir_Notas; the "Una nota" and exit handlers walk these rows, not a
    ''' fresh read.
    ''' </summary>
    Private datCdx As New DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Grid i-1 holds note i; Totales uses the same order, so both arrays must stay aligned.
    ''' </summary>
    Private Function Grids() As DataGrid()
        Return {DataGrid1, DataGrid2, DataGrid3, DataGrid4, DataGrid5, DataGrid6, DataGrid7, DataGrid8, DataGrid9}
    End Function

    Private Function Totales() As Label()
        Return {lblTot1, lblTot2, lblTot3, lblTot4, lblTot5, lblTot6, lblTot7, lblTot8, lblTot9}
    End Function

    Private Sub frmPos_SepararNotas_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lblCta.Text = "Cuenta  " & mCta
        lblEmp.Text = mEmp & "  " & mNomEmpL
        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        Try : If objLogo.clase_picLogo1c IsNot Nothing Then PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception : End Try
        Asignar_Nota(1)
        Exhibir_Notas()
    End Sub

    Private Sub Exhibir_Notas()
        ' A new table on each call; if the query fails it stays empty and every grid and total
        ' shows zero.
        datCdx = New DataTable
        Try
            Using dapCdx As New SqlDataAdapter("SELECT * FROM vwCdx WHERE aPtr = @Ptr AND NOT SUBSTRING(aPlu, 1, 1) = '9' ORDER BY aCve", modstrcnnBDPdv)
                dapCdx.SelectCommand.Parameters.AddWithValue("@Ptr", mPtr)
                dapCdx.Fill(datCdx)
            End Using
        Catch ex As Exception
        End Try
        Dim decTot As Decimal = 0
        For intN = 1 To 9
            Dim datNot As DataTable = datCdx.Clone()
            datNot.TableName = "tabCdx" & intN
            Dim decNot As Decimal = 0
            For Each rowX As DataRow In datCdx.Rows
                ' A note of 0, or any text Val reads as 0 such as an empty value, is shown under
                ' note 1; notes outside 0 to 9 land in no grid and add nothing to the totals.
                If Val(rowX("aNot").ToString) = intN OrElse (intN = 1 AndAlso Val(rowX("aNot").ToString) = 0) Then
                    datNot.ImportRow(rowX)
                    decNot += Val(rowX("aSub").ToString)
                End If
            Next
            Grids()(intN - 1).DataSource = datNot
            ' For example, 1234.5 is shown as 1,234.50.
            Totales()(intN - 1).Text = Format(decNot, "###,##0.00")
            decTot += decNot
        Next
        lblTot.Text = Format(decTot, "###,##0.00")
    End Sub

    Private Sub btnNota_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn1.Click, btn2.Click, btn3.Click, btn4.Click, btn5.Click, btn6.Click, btn7.Click, btn8.Click, btn9.Click
        ' Takes the characters after "btn" in the button's name, so btn7 gives 7.
        Asignar_Nota(CInt(Mid(CType(sender, Button).Name, 4)))
    End Sub

    Private Sub Asignar_Nota(ByVal intNot As Integer)
        intNotDes = intNot
        Dim btnX() As Button = {btn1, btn2, btn3, btn4, btn5, btn6, btn7, btn8, btn9}
        For intN = 0 To 8
            btnX(intN).BackColor = If(intN + 1 = intNot, Color.Yellow, SystemColors.Control)
        Next
    End Sub

    Private Sub Grid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DataGrid1.Click, DataGrid2.Click, DataGrid3.Click, DataGrid4.Click, DataGrid5.Click, DataGrid6.Click, DataGrid7.Click, DataGrid8.Click, DataGrid9.Click
        Dim grdX As DataGrid = CType(sender, DataGrid)
        Dim datNot As DataTable = TryCast(grdX.DataSource, DataTable)
        ' Ignores clicks when the grid has no current row or the index is past the table's end.
        If datNot Is Nothing OrElse grdX.CurrentRowIndex < 0 OrElse grdX.CurrentRowIndex >= datNot.Rows.Count Then Exit Sub
        Mover_Linea(datNot.Rows(grdX.CurrentRowIndex)("aCve").ToString, intNotDes)
        ' Reloads from the database so the grids show the stored note, not an assumed one.
        Exhibir_Notas()
    End Sub

    Private Sub Mover_Linea(ByVal strCve As String, ByVal intNot As Integer)
        Try
            Using cnnCdx As New SqlConnection(modstrcnnBDPdv)
                cnnCdx.Open()
                Using cmdCdx As New SqlCommand("UPDATE PdvCdx SET PdvCdx_Not = @Not WHERE PdvCdx_Cve = @Cve", cnnCdx)
                    cmdCdx.Parameters.AddWithValue("@Not", CStr(intNot))
                    ' A key that is not numeric becomes 0.
                    cmdCdx.Parameters.AddWithValue("@Cve", CInt(Val(strCve)))
                    cmdCdx.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnUnaNot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUnaNot.Click
        ' One UPDATE per loaded line, each on its own connection.
        For Each rowX As DataRow In datCdx.Rows
            Mover_Linea(rowX("aCve").ToString, 1)
        Next
        Exhibir_Notas()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click, btnAsigNot.Click
        ' Starts at 1, so the stored count is never below 1; lines in notes 1 and 3 give 3.
        Dim intMax As Integer = 1
        For Each rowX As DataRow In datCdx.Rows
            intMax = Math.Max(intMax, CInt(Val(rowX("aNot").ToString)))
        Next
        ' Salir never lowers the count, while Asignar may: with mNot 5 and highest note 3, Salir
        ' keeps 5 and Asignar stores 3.
        If intMax < CInt(Val(mNot)) AndAlso sender Is btnSalir Then intMax = CInt(Val(mNot))
        mNot = CStr(intMax)
        Try
            Using cnnCta As New SqlConnection(modstrcnnBDPdv)
                cnnCta.Open()
                Using cmdCta As New SqlCommand("UPDATE PdvCta SET PdvCta_Not = @Not WHERE PdvCta_Con = @Con", cnnCta)
                    cmdCta.Parameters.AddWithValue("@Not", mNot)
                    cmdCta.Parameters.AddWithValue("@Con", mPtr)
                    cmdCta.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
        End Try
        ' The form closes even if the update failed, with mNot already changed in memory.
        Close()
    End Sub

End Class
