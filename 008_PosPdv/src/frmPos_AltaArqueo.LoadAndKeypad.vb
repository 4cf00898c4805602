' frmPos_AltaArqueo (the cash count): its Load, keypad and grid handlers were in no piece. The Load
' gives the fields their objects, dresses the keypad and buttons, starts the cashier's count from the
' denominations of no cashier (PdvArq) and shows it; a grid row is chosen with a click, a quantity keyed on the
' keypad, Enter writes it to the row (aImp = aCan * aVal, or the amount keyed when the row has no value) and
' Imprimir prints the count (Rep_41).
Partial Public Class frmPos_AltaArqueo

    ''' <summary>
    ''' The grid chosen last by Exhibir_Renglon; btnEnter_Click writes the keyed quantity to its
    ''' current row and does nothing while it is still Nothing.
    ''' </summary>
    Private grdSel As DataGridView

    Private Sub frmPos_AltaArqueo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' These objects must exist before Leer_Plu91102 and Exhibir_Arqueo run, because those
        ' routines set connection strings on them and open them without creating them.
        cnnBDSum = New SqlClient.SqlConnection : cnnBDCdx = New SqlClient.SqlConnection : cnnBDPlu = New SqlClient.SqlConnection
        cnnBDBas = New SqlClient.SqlConnection : cnnBDBas7 = New SqlClient.SqlConnection
        dapBas = New SqlClient.SqlDataAdapter : dapBas7 = New SqlClient.SqlDataAdapter : dapCdx = New SqlClient.SqlDataAdapter : dapPlu = New SqlClient.SqlDataAdapter
        ' VB array bounds are upper indexes, so intB3 holds 15 buttons (0 to 14) and intB7 holds 3
        ' (0 to 2).
        intB3 = New Button(14) {} : intB7 = New Button(2) {}
        ' The count is the keyed employee's, from the login screen as at the shift end (frmPos_Cuenta sets mCaj = mEmp).
        mCaj = mEmp
        lblCaj.Text = mEmp & "  " & mNomEmp
        lblTc.Text = Format(mdecTc, "0.00")
        ' The same character 156 of mVecPdv also decides, in Exhibir_Arqueo, whether the declared
        ' decDecEse is taken off the cash difference.
        lblActMsg.Visible = (Mid(mVecPdv, 156, 1) = "1")
        Combo_Colores()
        Cargar_teclado() : Exhibe_Teclado()
        Cargar_OtrosBotones() : Exhibir_OtrosBotones()
        ' Dollars are counted only where the dollar payment (PLU 91102) exists.
        Leer_Plu91102()
        fraDls.Enabled = bolExiste
        ' The template rows are copied only when the cashier has no PdvArq rows yet. Reopening the
        ' form therefore finds the earlier rows, inserts nothing and keeps the quantities already
        ' keyed.
        Using cnn As New SqlClient.SqlConnection(modstrcnnBDPdv), cmd As New SqlClient.SqlCommand("SELECT COUNT(*) FROM PdvArq WHERE PdvArq_Caj = @Caj", cnn)
            cmd.Parameters.AddWithValue("@Caj", mCaj)
            cnn.Open()
            If CInt(cmd.ExecuteScalar()) = 0 Then
                cmd.CommandText = "INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) " & _
                    "SELECT PdvArq_Plu, PdvArq_Tip, @Caj, 0, PdvArq_Des, PdvArq_Val, 0 FROM PdvArq WHERE PdvArq_Caj = '' ORDER BY PdvArq_Cve"
                cmd.ExecuteNonQuery()
            End If
        End Using
        ' strCve is cleared along with the box, because txtCve_TextChanged copies the box text
        ' back into strCve.
        strCve = "" : txtCve.Text = ""
        Exhibir_Arqueo()
    End Sub

    ''' <summary>
    ''' Passing the same code twice selects a single type, as ("1","1") does for pesos. The
    ''' DataTable stays usable after the Using closes the connection, because Fill has already
    ''' loaded it.
    ''' </summary>
    Private Function Leer_Arq(ByVal strTip1 As String, ByVal strTip2 As String) As DataView
        Dim datArq As New DataTable("tabCdx")
        Using cnn As New SqlClient.SqlConnection(modstrcnnBDPdv), dap As New SqlClient.SqlDataAdapter("SELECT * FROM vwArq WHERE aCaj = @Caj AND (aTip = @Tip1 OR aTip = @Tip2) ORDER BY aCve", cnn)
            dap.SelectCommand.Parameters.AddWithValue("@Caj", mCaj)
            dap.SelectCommand.Parameters.AddWithValue("@Tip1", strTip1)
            dap.SelectCommand.Parameters.AddWithValue("@Tip2", strTip2)
            dap.Fill(datArq)
        End Using
        Return datArq.DefaultView
    End Function

    ''' <summary>The four grids from vwArq and the declared, collected and difference totals (as Rep_41 sums them).</summary>
    Private Sub Exhibir_Arqueo()
        ' The views go into the shared modDataView fields before the Calcular_Dec routines run,
        ' because those routines sum these fields; calling them first would sum the previous
        ' views.
        modDataView = Leer_Arq("1", "1") : grdPes.DataSource = modDataView
        modDataView2 = Leer_Arq("2", "2") : grdDls.DataSource = modDataView2
        modDataView3 = Leer_Arq("3", "3") : grdDoc.DataSource = modDataView3
        modDataView5 = Leer_Arq("4", "5") : grdEse.DataSource = modDataView5
        ' cnnBDSum is opened here because the Calcular_Cob routines run their queries on it
        ' without opening it. It is closed once every sum has been read.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        Calcular_CobPes() : Calcular_DecPes()
        Calcular_CobDls() : Calcular_DecDls()
        Calcular_CobDoc() : Calcular_DecDoc()
        Calcular_DecESe()
        cnnBDSum.Close()
        ' Calcular_CobDls leaves dollars in dollars, so this converts them back to pesos. For
        ' example, 100 dollars at 18.00 adds 1800.
        decCobEfe = decCobPes + decCobDls * mdecTc
        decDecEfe = decDecPes + decDecDls * mdecTc
        ' With the flag set, the declared amounts are taken off as well: declared cash 2000 with
        ' 100 declared and 1800 collected gives 100; without the flag the same figures give 200.
        decDifEfe = If(Mid(mVecPdv, 156, 1) = "1", decDecEfe - decDecEse - decCobEfe, decDecEfe - decCobEfe)
        lblCob1.Text = Format(decCobPes, "0.00") : lblSum1.Text = Format(decDecPes, "0.00")
        lblCob2.Text = Format(decCobDls, "0.00") : lblSum2.Text = Format(decDecDls, "0.00")
        lblCob3.Text = Format(decCobDoc, "0.00") : lblSum3.Text = Format(decDecDoc, "0.00") : lblDif3.Text = Format(decDecDoc - decCobDoc, "0.00")
        lblCob4.Text = Format(decCobEse, "0.00") : lblSum4.Text = Format(decDecEse, "0.00") : lblDif4.Text = Format(decDecEse - decCobEse, "0.00")
        lblCobEfe.Text = Format(decCobEfe, "0.00") : lblDecEfe.Text = Format(decDecEfe, "0.00") : lblDifEfe.Text = Format(decDifEfe, "0.00")
        ' The grand totals add documents to cash only; the declared and collected amounts of the
        ' fourth grid stay out of them.
        lblCob.Text = Format(decCobEfe + decCobDoc, "0.00") : lblDec.Text = Format(decDecEfe + decDecDoc, "0.00")
        lblDif.Text = Format(decDecEfe + decDecDoc - decCobEfe - decCobDoc, "0.00")
    End Sub

    ''' <summary>Shows the chosen row in its box's top line: quantity, value (or description) and declared amount.</summary>
    Private Sub Exhibir_Renglon(ByVal grd As DataGridView, ByVal lblCan As Label, ByVal lblVal As Label, ByVal lblDec As Label, ByVal strCol As String)
        grdSel = grd
        ' grdSel is set before this check, so an empty grid still becomes the selected grid, and
        ' btnEnter_Click then exits through its own check.
        If grd.CurrentRow Is Nothing OrElse grd.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Dim drvArq As DataRowView = grd.CurrentRow.DataBoundItem
        lblCan.Text = drvArq("aCan").ToString
        ' strCol picks the value column for the pesos and dollars grids, and the description for
        ' the other two.
        lblVal.Text = If(strCol = "aVal", Format(drvArq("aVal"), "0.00"), drvArq("aDes").ToString.Trim)
        lblDec.Text = Format(drvArq("aImp"), "0.00")
        ' The keyed quantity is cleared whenever a row is chosen, so digits never carry over to
        ' another row.
        strCve = "" : Asignar_txtCve()
    End Sub

    Private Sub grdPes_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdPes.CellClick
        Exhibir_Renglon(grdPes, lblCan1, lblVal1, lblDec1, "aVal")
    End Sub

    Private Sub grdDls_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdDls.CellClick
        Exhibir_Renglon(grdDls, lblCan2, lblVal2, lblDec2, "aVal")
    End Sub

    Private Sub grdDoc_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdDoc.CellClick
        Exhibir_Renglon(grdDoc, lblCan3, lblDes3, lblDec3, "aDes")
    End Sub

    Private Sub grdEse_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdEse.CellClick
        Exhibir_Renglon(grdEse, lblCan4, lblDes4, lblDec4, "aDes")
    End Sub

    Private Sub btn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn0.Click, btn1.Click, btn2.Click, btn3.Click, btn4.Click, btn5.Click, btn6.Click, btn7.Click, btn8.Click, btn9.Click
        ' The digit is the fourth character of the button's name, so btn7 appends "7".
        strCve = strCve & Mid(CType(sender, Button).Name, 4, 1)
        Asignar_txtCve()
    End Sub

    Private Sub btnPunto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPunto.Click
        ' A second point is ignored, so "12." stays "12." when the point is pressed again.
        If InStr(strCve, ".") = 0 Then strCve = strCve & "."
        Asignar_txtCve()
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        If Len(strCve) = 0 Then Exit Sub
        strCve = Mid(strCve, 1, Len(strCve) - 1)
        Asignar_txtCve()
    End Sub

    ''' <summary>Writes the keyed quantity to the chosen row and shows the count again on the same row.</summary>
    Private Sub btnEnter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEnter.Click
        If grdSel Is Nothing OrElse grdSel.CurrentRow Is Nothing OrElse grdSel.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Dim drvArq As DataRowView = grdSel.CurrentRow.DataBoundItem
        Dim intRen As Integer = grdSel.CurrentRow.Index
        ' A null value counts as 0, which treats the row as an amount row rather than a
        ' denomination.
        Dim decVal As Decimal = If(IsDBNull(drvArq("aVal")), 0D, CDec(drvArq("aVal")))
        decCan = Val(strCve)
        ' With a value, the quantity is truncated: "3.7" on a 20.00 row stores 3 and 60. Without a
        ' value, the keyed text is the amount: "150.5" stores 150.5 with quantity 1, and an empty
        ' entry gives Val 0, which stores 0 and 0.
        Dim decImp As Decimal = If(decVal = 0, decCan, Int(decCan) * decVal)
        If decVal = 0 Then decCan = If(decCan = 0, 0, 1)
        Using cnn As New SqlClient.SqlConnection(modstrcnnBDPdv), cmd As New SqlClient.SqlCommand("UPDATE PdvArq SET PdvArq_Can = @Can, PdvArq_Imp = @Imp WHERE PdvArq_Cve = @Cve", cnn)
            cmd.Parameters.AddWithValue("@Can", CInt(Int(decCan)))
            cmd.Parameters.AddWithValue("@Imp", decImp)
            cmd.Parameters.AddWithValue("@Cve", drvArq("aCve"))
            cnn.Open()
            cmd.ExecuteNonQuery()
        End Using
        ' Reloading rebinds the grids and loses the current row, so the index saved earlier
        ' restores it. The Try covers a row that is no longer there.
        Exhibir_Arqueo()
        Try
            grdSel.CurrentCell = grdSel.Rows(intRen).Cells(grdSel.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index)
        Catch ex As Exception
        End Try
        ' The matching click handler refreshes the top-line labels from the updated row and clears
        ' strCve for the next entry.
        Select Case grdSel.Name
            Case "grdPes" : grdPes_CellClick(grdSel, Nothing)
            Case "grdDls" : grdDls_CellClick(grdSel, Nothing)
            Case "grdDoc" : grdDoc_CellClick(grdSel, Nothing)
            Case "grdEse" : grdEse_CellClick(grdSel, Nothing)
        End Select
    End Sub

    Private Sub btnImprimir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImprimir.Click
        Rep_41()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

End Class
