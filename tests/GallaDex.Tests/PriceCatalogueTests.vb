' 012 GallaDex, the PLU/price half of menu Altas (behind the start's licence check): each screen is opened as its
' menu item or the PLU screen's toolbar opens it, keys are typed (their TextChanged lookups run), and the screen's
' own save, edit and delete routines write their tables in the SQL Server stand-in; the entries each screen
' refuses are refused.

<Collection("galladex")>
Public Class PriceCatalogueTests

    ''' <summary>
    ''' Each test gets the one fixture shared by the collection named on the class. Every helper
    ''' reaches the database through its Db, so all tests of the collection write the same tables,
    ''' and each test first deletes or rewrites the rows it relies on.
    ''' </summary>
    Private ReadOnly fx As StandInFixture

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so fx is set once per test from that
    ''' shared fixture.
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub A_plu_is_edited_and_deleted_but_one_on_a_board_is_not_deleted()
        ' NewPlu removes any earlier row with the same key before inserting, so the test can run
        ' again on the same database.
        NewPlu("10201", "TACO AL PASTOR", 18D)
        NewPlu("10202", "TACO DE SUADERO", 18D)
        NewBoard("092", "TACOS")
        ' Board 092 is emptied and given one button that sells 10202. That button is what later
        ' makes the screen refuse to delete 10202, while 10201, on no board, can go.
        Exec(fx.Db, "DELETE PdvTbc WHERE PdvTbc_Tab = @p0", "092")
        Exec(fx.Db, "INSERT INTO PdvTbc (PdvTbc_Cve, PdvTbc_Tab, PdvTbc_Btn, PdvTbc_Plu) VALUES ('092001', '092', '1', @p0)", "10202")
        ' Edit: the key reads the PLU (Proceso_Cve), the name is changed and saved.
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaPlu)(fx,
            Sub(frm)
                ' Typing the key runs its TextChanged lookup, which must fill the long name from
                ' the stored row before anything is changed.
                Typed(frm, "txtCve", "10201")
                Assert.Equal("TACO AL PASTOR", Member(Of TextBox)(frm, "txtNomL").Text.Trim)
                Typed(frm, "txtNomL", "TACO DE PASTOR")
                ' Proceso_grabar takes no sender, so Run invokes it with no arguments; the name
                ' typed in txtNomL is what must reach PdvPlu_NomL.
                Run(frm, "Proceso_grabar")
            End Sub)
        ' Said appends every entry of seen to the failure text, so a failed check also shows what
        ' the screen said on the way.
        Assert.True(Str("SELECT PdvPlu_NomL FROM PdvPlu WHERE PdvPlu_Cve = @p0", "10201") = "TACO DE PASTOR", "edited name" & Said(seen))
        ' Delete (Cortar, confirmed); the PLU on board 092 is refused.
        seen = OnScreen(Of GallaDex.frmPdv_AltaPlu)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "10201")
                ' Both deletions run in one opening of the screen with confirm:=True, so every
                ' prompt is answered yes. The refusal of 10202 therefore comes from its board, not
                ' from a declined prompt.
                Run(frm, "CortarToolStripButton_Click")
                Typed(frm, "txtCve", "10202")
                Run(frm, "CortarToolStripButton_Click")
            End Sub, confirm:=True)
        ' Worked through: 10201 is on no board and counts 0 rows; 10202 sits on board 092 and must
        ' still count 1.
        Assert.True(Count("SELECT COUNT(*) FROM PdvPlu WHERE PdvPlu_Cve = @p0", "10201") = 0, "PLU 10201 not deleted" & Said(seen))
        Assert.True(Count("SELECT COUNT(*) FROM PdvPlu WHERE PdvPlu_Cve = @p0", "10202") = 1, "PLU on a board deleted" & Said(seen))
        ' The refusal is found by its text among the entries of seen.
        Assert.Contains(seen, Function(s) s.Contains("asignado al tablero"))
    End Sub

    <Fact>
    Public Sub The_short_names_turned_to_upper_case_leave_the_long_names_as_they_are()
        ' NewPlu stores the first ten characters of the long name as the short name, here "Taco de
        ' Ca", in mixed case.
        NewPlu("10301", "Taco de Canasta")
        ' Sustituir opens the case options: short names (Cor) of the plus (not Mod) to upper case (May), confirmed.
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaPlu)(fx,
            Sub(frm)
                ' PerformClick raises the toolbar button's own Click, so the case options open as
                ' a user's click opens them.
                Member(Of ToolStripButton)(frm, "SustituirToolStripButton1").PerformClick()
                Member(Of RadioButton)(frm, "radMay").Checked = True
                Member(Of RadioButton)(frm, "radCor").Checked = True
                Member(Of CheckBox)(frm, "chkM").Checked = False
                ' btnOk applies the choices, and confirm:=True answers its prompt.
                Member(Of Button)(frm, "btnOk").PerformClick()
            End Sub, confirm:=True)
        ' Worked through: the short name "Taco de Ca" turned to upper case gives "TACO DE CA",
        ' still ten characters.
        Assert.True(Str("SELECT PdvPlu_NomC FROM PdvPlu WHERE PdvPlu_Cve = @p0", "10301") = "TACO DE CA", "short name" & Said(seen))
        ' Only the short names were chosen, so the long name keeps its mixed case.
        Assert.Equal("Taco de Canasta", Str("SELECT PdvPlu_NomL FROM PdvPlu WHERE PdvPlu_Cve = @p0", "10301"))
    End Sub

    <Fact>
    Public Sub Temporary_prices_are_saved_apart_from_the_prices_and_reserved_or_unknown_plus_are_refused()
        ' 61101 starts at price 40, so the temporary price 35.50 can be told apart from it.
        NewPlu("61101", "MALTEADA DE FRESA", 40D)
        ' 97001 exists, so its refusal comes from the "97" start of the key and not from a missing
        ' row.
        NewPlu("97001", "RESERVADO", 1D)
        ' 61109 is removed so that it stands for a key with no PLU.
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = @p0", "61109")
        ' Altas > Precios temporales: the key reads the PLU, the temporary price is typed and saved.
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaPrecioTemp)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "61101")
                Typed(frm, "txtPre1", "35.50")
                Run(frm, "GuardarToolStripButton_Click")
            End Sub)
        ' Prk1 and Pre1 are read together: the temporary price must land in Prk1 while Pre1 keeps
        ' 40.
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvPlu_Prk1, PdvPlu_Pre1 FROM PdvPlu WHERE PdvPlu_Cve = '61101'")
        ' IsDBNull is tested first because CDec of DBNull throws, which would hide the assertion's
        ' message.
        Assert.True(Not IsDBNull(t.Rows(0)(0)) AndAlso CDec(t.Rows(0)(0)) = 35.5D, "temporary price" & Said(seen))
        Assert.Equal(40D, CDec(t.Rows(0)(1)))
        ' A "97" key is reserved and an unknown one is refused: the save stays off.
        seen = OnScreen(Of GallaDex.frmPdv_AltaPrecioTemp)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "97001")
                Assert.Equal("Reservado por el sistema", ErrorOf(frm, "txtCve"))
                ' After a refused key the save button stays disabled, so no save can be attempted.
                Assert.False(Member(Of ToolStripButton)(frm, "GuardarToolStripButton").Enabled)
            End Sub)
        seen = OnScreen(Of GallaDex.frmPdv_AltaPrecioTemp)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "61109")
                Assert.Equal("No existe el plu", ErrorOf(frm, "txtCve"))
                Assert.False(Member(Of ToolStripButton)(frm, "GuardarToolStripButton").Enabled)
            End Sub)
        ' Cortar (confirmed) removes the PLU.
        seen = OnScreen(Of GallaDex.frmPdv_AltaPrecioTemp)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "61101")
                ' Cortar runs on the PLU that the key just read, and confirm:=True answers its
                ' prompt.
                Run(frm, "CortarToolStripButton_Click")
            End Sub, confirm:=True)
        Assert.True(Count("SELECT COUNT(*) FROM PdvPlu WHERE PdvPlu_Cve = @p0", "61101") = 0, "PLU not deleted" & Said(seen))
    End Sub

    <Fact>
    Public Sub A_price_column_is_copied_into_another_except_its_empty_prices_and_never_onto_itself()
        ' 62001 has 55 in price column 1 and 62002 has 0.
        NewPlu("62001", "PASTEL DE CHOCOLATE", 55D)
        NewPlu("62002", "PASTEL SIN PRECIO", 0D)
        ' Both PLUs get 7 in column 8. After the copy, 62001 must read 55 there, while 62002 keeps
        ' 7 because its column 1 price is empty.
        Exec(fx.Db, "UPDATE PdvPlu SET PdvPlu_Pre8 = @p1 WHERE PdvPlu_Cve IN ('62001', @p0)", "62002", 7D)
        ' Precios > Duplicar (as frmPdv_ModifPrecios opens it): the same column is refused, then 1 is copied into 8.
        Dim seen = OnScreen(Of GallaDex.frmPdv_DupTabPre)(fx,
            Sub(frm)
                Member(Of NumericUpDown)(frm, "nudTem").Value = 1
                ' With both boxes at 1, the source and target are the same table, which the screen
                ' refuses with "es la misma tabla".
                Member(Of NumericUpDown)(frm, "nudPre").Value = 1
                Run(frm, "btnACt_Click")
                Member(Of NumericUpDown)(frm, "nudPre").Value = 8
                ' This second call runs with the boxes at 1 and 8, the copy the later checks look
                ' for.
                Run(frm, "btnACt_Click")
            End Sub, confirm:=True)
        Assert.Contains(seen, Function(s) s.Contains("es la misma tabla"))
        ' Column 8 of 62001 must now hold the 55 from its column 1.
        Assert.True(CDec(Scalar(fx.Db, "SELECT PdvPlu_Pre8 FROM PdvPlu WHERE PdvPlu_Cve = @p0", "62001")) = 55D, "column 8 of 62001" & Said(seen))
        Assert.Equal(7D, CDec(Scalar(fx.Db, "SELECT PdvPlu_Pre8 FROM PdvPlu WHERE PdvPlu_Cve = @p0", "62002")))
        ' The copy must leave the source column of 62001 as it was.
        Assert.Equal(55D, CDec(Scalar(fx.Db, "SELECT PdvPlu_Pre1 FROM PdvPlu WHERE PdvPlu_Cve = @p0", "62001")))
    End Sub

    <Fact>
    Public Sub The_price_table_update_asks_its_access_code_puts_temporary_prices_in_line_and_clears_them()
        NewPlu("63001", "CAFE DE OLLA", 20D)
        NewPlu("63002", "TE DE MANZANILLA", 15D)
        ' 63001 gets column 9 equal to its column 1, 20, and a temporary price of 22 in Prk9.
        Exec(fx.Db, "UPDATE PdvPlu SET PdvPlu_Pre9 = PdvPlu_Pre1, PdvPlu_Prk9 = @p1 WHERE PdvPlu_Cve = @p0", "63001", 22D)
        ' 63002 gets column 9 equal to 15 with a temporary price of 0. Only 63001 should then
        ' move, from 20 to 22.
        Exec(fx.Db, "UPDATE PdvPlu SET PdvPlu_Pre9 = PdvPlu_Pre1, PdvPlu_Prk9 = 0 WHERE PdvPlu_Cve = @p0", "63002")
        Dim seen = OnScreen(Of GallaDex.frmPdv_ActualizarTablas)(fx,
            Sub(frm)
                ' Table 9 is chosen in both boxes.
                Member(Of NumericUpDown)(frm, "nudTem").Value = 9
                Member(Of NumericUpDown)(frm, "nudPre").Value = 9
                ' Actualizar: the access-code box is left unanswered, so the code refuses.
                Run(frm, "btnACt_Click")
                ' The refused access code must leave 20 in place. This is checked inside the
                ' screen, before the direct calls below change the price.
                Assert.Equal(20D, CDec(Scalar(fx.Db, "SELECT PdvPlu_Pre9 FROM PdvPlu WHERE PdvPlu_Cve = @p0", "63001")))
                ' Behind the access code (licence key + day, which no test makes): the single-table branch's
                ' loop over the PLUs of five digits, each through Actualizar_Tabla.
                SetField(frm, "intTabT", 9)
                ' Both table fields are set to 9 by reflection, the same table as the boxes above.
                SetField(frm, "intTabA", 9)
                Dim cn = Member(Of SqlConnection)(frm, "cnnBDPdv")
                ' The form's own connection is pointed at BDPdv and opened by the test before the
                ' calls, and it is closed after the loop.
                cn.ConnectionString = fx.Db.ConnectionString("BDPdv")
                cn.Open()
                Dim dav = Member(Of DataView)(frm, "davPlu")
                ' davPlu is walked by index so that intI can match the row being worked on.
                For i = 0 To dav.Count - 1
                    Dim k = dav(i)("aCve").ToString.Trim
                    ' Rows other than the two seeded PLUs are skipped, so the other PLUs in the
                    ' shared database keep their prices.
                    If k <> "63001" AndAlso k <> "63002" Then Continue For
                    ' The row index and its trimmed key are stored in intI and strPluX before each
                    ' call to Actualizar_Tabla.
                    SetField(frm, "intI", i)
                    SetField(frm, "strPluX", k)
                    Run(frm, "Actualizar_Tabla")
                Next
                ' The connection is closed before Cortar runs.
                cn.Close()
                ' Cortar (confirmed): temporary table 9 is cleared.
                Run(frm, "CortarToolStripButton_Click")
            End Sub, confirm:=True)
        ' The refusal of the unanswered access code must appear among the entries of seen.
        Assert.Contains(seen, Function(s) s.Contains("Contraseña inválida"))
        ' 63001 took its temporary 22. 63002 kept 15 because its temporary price was 0.
        Assert.True(CDec(Scalar(fx.Db, "SELECT PdvPlu_Pre9 FROM PdvPlu WHERE PdvPlu_Cve = @p0", "63001")) = 22D, "temporary price in line" & Said(seen))
        Assert.Equal(15D, CDec(Scalar(fx.Db, "SELECT PdvPlu_Pre9 FROM PdvPlu WHERE PdvPlu_Cve = @p0", "63002")))
        ' Prk9 of 63001 reads 0 after Cortar cleared temporary table 9.
        Assert.Equal(0D, CDec(Scalar(fx.Db, "SELECT PdvPlu_Prk9 FROM PdvPlu WHERE PdvPlu_Cve = @p0", "63001")))
    End Sub

    <Fact>
    Public Sub A_plu_availability_window_is_saved_for_a_day_edited_spread_over_the_week_and_deleted()
        ' Terminal 05 is recreated and its windows are deleted, so the counts below start at zero.
        NewPos("05", "CAJA BARRA")
        NewPlu("10501", "COCTEL DE CAMARON", 120D)
        Exec(fx.Db, "DELETE PdvTna WHERE PdvTna_Pos = @p0", "05")
        ' rows counts the windows of PLU 10501 on terminal 05 over all days. It is shared by the
        ' checks for one, seven and no rows.
        Const rows = "SELECT COUNT(*) FROM PdvTna WHERE PdvTna_Pos = '05' AND PdvTna_Plu = '10501'"
        ' Tableros > Estrategia (frmPdv_AltaTableros' EstrategiaToolStripButton1).
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaEstTab)(fx,
            Sub(frm)
                ' Terminal 00 is refused.
                Typed(frm, "txtCve", "00")
                ' The error is set on txtCve, and the next check shows the box was emptied, so
                ' "05" is typed into an empty key.
                Assert.Equal("Terminal POS 00 inválida...", ErrorOf(frm, "txtCve"))
                Assert.Equal("", Member(Of TextBox)(frm, "txtCve").Text)
                Typed(frm, "txtCve", "05")
                Typed(frm, "txtPlu", "10501")
                ' Day index 2 is stored as day '3', as the query after the save expects.
                Member(Of ComboBox)(frm, "cmbDiaSem").SelectedIndex = 2
                ' Pick sets each combo by its item text. Hours and minutes are picked apart and
                ' are stored joined, as "08:00" and "12:30".
                Pick(frm, "cmbHorIni", "08") : Pick(frm, "cmbMinIni", "00")
                Pick(frm, "cmbHorFin", "12") : Pick(frm, "cmbMinFin", "30")
                Run(frm, "GuardarToolStripButton_Click")
                Assert.Equal("12:30", Str("SELECT PdvTna_Hr2 FROM PdvTna WHERE PdvTna_Pos = '05' AND PdvTna_Dia = '3' AND PdvTna_Hr1 = '08:00'"))
                ' The same start again edits the window.
                Pick(frm, "cmbHorFin", "14")
                Run(frm, "GuardarToolStripButton_Click")
                ' The count stays at 1, so the second save edited the window instead of adding
                ' one, and its end became 14:30.
                Assert.Equal(1, Count(rows))
                Assert.Equal("14:30", Str("SELECT PdvTna_Hr2 FROM PdvTna WHERE PdvTna_Pos = '05' AND PdvTna_Dia = '3'"))
                ' "Semana": one window a day.
                Member(Of ComboBox)(frm, "cmbDiaSem").SelectedIndex = 7
                Run(frm, "GuardarToolStripButton_Click")
                ' Seven and not eight rows means day 3, already saved, was rewritten rather than
                ' doubled.
                Assert.Equal(7, Count(rows))
                ' Cortar (confirmed) over the week removes them.
                Run(frm, "CortarToolStripButton_Click")
            End Sub, confirm:=True)
        ' The Cortar above ran with the week still chosen, so no window of 10501 on 05 may be
        ' left.
        Assert.True(Count(rows) = 0, "windows left" & Said(seen))
    End Sub

    <Fact>
    Public Sub A_price_strategy_window_is_saved_in_the_terminal_and_its_slots_read_back_and_deleted()
        NewPos("06", "CAJA SALON")
        ' The strategy rows of terminal 06 are deleted so that exactly one row can be expected
        ' after the save.
        Exec(fx.Db, "DELETE PdvPep WHERE PdvPep_Pos = @p0", "06")
        ' Altas > Estrategia de precios with flag 135 of the POS vector off.
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaEstPre)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "06")
                ' The first day entry and the first number entry are chosen by index.
                Member(Of ComboBox)(frm, "cmbDiaSem").SelectedIndex = 0
                Member(Of ComboBox)(frm, "cmbNum").SelectedIndex = 0
                Pick(frm, "cmbHorIni", "07") : Pick(frm, "cmbMinIni", "00")
                Pick(frm, "cmbHorFin", "11") : Pick(frm, "cmbMinFin", "59")
                Pick(frm, "cmbTab", "2")
                ' btnReg runs before the save, and the saved strategy must hold the window picked
                ' above.
                Run(frm, "btnReg_Click")
                Run(frm, "GuardarToolStripButton_Click")
            End Sub)
        Dim estPre = Str("SELECT PdvPos_EstPre FROM PdvPos WHERE PdvPos_Cve = @p0", "06")
        ' Worked through: start "07:00", end "11:59" and table "2" run together give
        ' "07:0011:592", the start of PdvPos_EstPre.
        Assert.True(estPre IsNot Nothing AndAlso estPre.StartsWith("07:0011:592"), "PdvPos_EstPre: " & estPre & Said(seen))
        Dim pep = fx.Db.Table("BDPdv", "SELECT PdvPep_Cve, PdvPep_Dia, PdvPep_Num, PdvPep_Hr1, PdvPep_Hr2, PdvPep_TabPre FROM PdvPep WHERE PdvPep_Pos = '06'")
        ' Exactly one PdvPep row is expected for terminal 06.
        Assert.True(pep.Rows.Count = 1, "PdvPep rows: " & pep.Rows.Count & Said(seen))
        ' That row must have key "0611", end "11:59" and table "2".
        Assert.Equal("0611", CStr(pep.Rows(0)(0)).Trim)
        Assert.Equal("11:59", CStr(pep.Rows(0)(4)).Trim)
        Assert.Equal("2", CStr(pep.Rows(0)(5)).Trim)
        ' Read back, then Borrar (confirmed).
        seen = OnScreen(Of GallaDex.frmPdv_AltaEstPre)(fx,
            Sub(frm)
                ' Typing the terminal reads the saved window back: lbl111 holds its start and
                ' lbl113 its table.
                Typed(frm, "txtCve", "06")
                Assert.Equal("07:00", Member(Of Label)(frm, "lbl111").Text)
                Assert.Equal("2", Member(Of Label)(frm, "lbl113").Text)
                Run(frm, "BorrarToolStripButton_Click")
            End Sub, confirm:=True)
        ' Borrar must leave PdvPos_EstPre NULL, which Str returns as Nothing, and leave no PdvPep
        ' rows for 06.
        Assert.True(Str("SELECT PdvPos_EstPre FROM PdvPos WHERE PdvPos_Cve = @p0", "06") Is Nothing, "strategy left" & Said(seen))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvPep WHERE PdvPep_Pos = @p0", "06"))
    End Sub

    <Fact>
    Public Sub A_price_strategy_saved_after_leaving_copy_mode_goes_to_the_terminal_shown()
        NewPos("61", "CAJA JARDIN")
        NewPos("62", "CAJA SOTANO")
        ' The strategy rows of both terminals are cleared before the test starts.
        Exec(fx.Db, "DELETE PdvPep WHERE PdvPep_Pos IN ('61', '62')")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaEstPre)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "61")
                ' Copy to 62 chosen, then given up: the window is saved for 61.
                Checked(frm, "chkDup", True)
                Typed(frm, "txtDup", "62")
                ' Copy mode is left again before any window is entered.
                Checked(frm, "chkDup", False)
                Member(Of ComboBox)(frm, "cmbDiaSem").SelectedIndex = 0
                Member(Of ComboBox)(frm, "cmbNum").SelectedIndex = 0
                Pick(frm, "cmbHorIni", "07") : Pick(frm, "cmbMinIni", "00")
                Pick(frm, "cmbHorFin", "11") : Pick(frm, "cmbMinFin", "59")
                Pick(frm, "cmbTab", "2")
                Run(frm, "btnReg_Click")
                Run(frm, "GuardarToolStripButton_Click")
            End Sub)
        Dim estPre = Str("SELECT PdvPos_EstPre FROM PdvPos WHERE PdvPos_Cve = @p0", "61")
        ' The test expects the strategy on 61, the terminal on screen.
        Assert.True(estPre IsNot Nothing AndAlso estPre.StartsWith("07:0011:592"), "PdvPos_EstPre of 61: " & estPre & Said(seen))
        ' 62 must have none, so the abandoned copy target is not written.
        Assert.True(Str("SELECT PdvPos_EstPre FROM PdvPos WHERE PdvPos_Cve = @p0", "62") Is Nothing, "strategy written on 62" & Said(seen))
    End Sub

    <Fact>
    Public Sub A_price_strategy_window_by_sale_type_is_saved_read_back_edited_and_deleted()
        NewPos("07", "CAJA TERRAZA")
        Exec(fx.Db, "DELETE PdvEpt WHERE PdvEpt_Pos = @p0", "07")
        ' rows counts sale type 1 on day '5' of terminal 07; day '5' is day index 4, one more than
        ' the index.
        Const rows = "SELECT COUNT(*) FROM PdvEpt WHERE PdvEpt_Pos = '07' AND PdvEpt_Tpo = 1 AND PdvEpt_Dia = '5'"
        ' Altas > Estrategia de precios with flag 135 of the POS vector on.
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaEstPreTpo)(fx,
            Sub(frm)
                ' Sale type 1 (the first of vwTpo) opens the terminal key.
                Member(Of ComboBox)(frm, "cmbTpo").SelectedIndex = 0
                ' DoEvents lets the sale type's selection handlers run before the terminal key is
                ' typed.
                Application.DoEvents()
                Typed(frm, "txtCve", "07")
                Member(Of ComboBox)(frm, "cmbDiaSem").SelectedIndex = 4
                Pick(frm, "cmbHorIni", "09") : Pick(frm, "cmbMinIni", "00")
                Pick(frm, "cmbHorFin", "13") : Pick(frm, "cmbMinFin", "00")
                Pick(frm, "cmbTab", "3")
                Run(frm, "GuardarToolStripButton_Click")
                ' The first save writes one window for 09:00 to 13:00 on table 3.
                Assert.Equal(1, Count(rows))
                ' The same start with another end and table edits the window.
                Pick(frm, "cmbHorFin", "15") : Pick(frm, "cmbTab", "4")
                Run(frm, "btnReg_Click")
                ' The count stays at 1 after btnReg, so the same start edits the window.
                Assert.Equal(1, Count(rows))
                ' The grid shows it; picking it reads it back into the fields, then Cortar (confirmed).
                Dim grid = Member(Of DataGridView)(frm, "dgvHor")
                ' The grid must show only that one window.
                Assert.Equal(1, grid.Rows.Count)
                ' The first visible cell is taken because a DataGridView refuses a hidden cell as
                ' its current cell.
                grid.CurrentCell = grid.Rows(0).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                ' The end hour is moved to 23 before the click, so reading back 15 shows that the
                ' click loaded the stored window.
                Pick(frm, "cmbHorFin", "23")
                Run(frm, "dgvHor_Click")
                Assert.Equal("15", CStr(Member(Of ComboBox)(frm, "cmbHorFin").SelectedItem))
                Run(frm, "CortarToolStripButton_Click")
            End Sub, confirm:=True)
        ' The Cortar above must have removed the edited window.
        Assert.True(Count(rows) = 0, "window left" & Said(seen))
    End Sub

    <Fact>
    Public Sub The_week_window_of_a_sale_type_is_written_once_a_day()
        NewPos("08", "CAJA AUTOSERVICIO")
        Exec(fx.Db, "DELETE PdvEpt WHERE PdvEpt_Pos = @p0", "08")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaEstPreTpo)(fx,
            Sub(frm)
                ' Index 1 is the second sale type, stored as PdvEpt_Tpo 2, which the query below
                ' uses.
                Member(Of ComboBox)(frm, "cmbTpo").SelectedIndex = 1
                Application.DoEvents()
                Typed(frm, "txtCve", "08")
                ' Estandar: the whole week, 00:00 to 23:59 on table 1.
                Run(frm, "btnStd_Click")
                Run(frm, "GuardarToolStripButton_Click")
            End Sub)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvEpt_Dia, PdvEpt_Hr1, PdvEpt_Hr2, PdvEpt_Tab FROM PdvEpt WHERE PdvEpt_Pos = '08' AND PdvEpt_Tpo = 2 ORDER BY PdvEpt_Dia")
        ' btnStd and one save must give one row for each day of the week.
        Assert.True(t.Rows.Count = 7, "week rows: " & t.Rows.Count & Said(seen))
        ' Ordered by day, the seventh row is day "7"; it must end at 23:59 on table 1.
        Assert.Equal("7", CStr(t.Rows(6)(0)).Trim)
        Assert.Equal("23:59", CStr(t.Rows(6)(2)).Trim)
        Assert.Equal("1", CStr(t.Rows(6)(3)).Trim)
    End Sub

    ''' <summary>Sets the current row of a DataGrid to the row whose column holds the value, as a click on it would.</summary>
    Private Shared Sub RowOf(frm As Form, grid As String, view As String, column As String, value As String)
        ' The view's rows are searched by index, because the grid's CurrentRowIndex takes a
        ' position and not a value.
        Dim dav = Member(Of DataView)(frm, view)
        ' First throws when no row holds the value, so a missing row fails the test at once.
        Dim i = Enumerable.Range(0, dav.Count).First(Function(r) dav(r)(column).ToString.Trim = value)
        Member(Of DataGrid)(frm, grid).CurrentRowIndex = i
        ' DoEvents lets the grid's row change run before the caller invokes the click routine.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub A_plu_group_is_saved_renamed_given_a_plu_once_and_deleted_with_it()
        ' Group 901 and its PLU links are removed so the test starts with neither.
        Exec(fx.Db, "DELETE PdvGpo WHERE PdvGpo_Cve = @p0", "901")
        Exec(fx.Db, "DELETE PdvGpl WHERE PdvGpl_Gpo = @p0", "901")
        NewPlu("10901", "FLAN NAPOLITANO", 35D)
        ' Grupos on the PLU screen's toolbar opens frmPdv_GruposPlu.
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaPlu)(fx,
            Sub(frm) Run(frm, "GrupoToolStripButton1_Click"), confirm:=True,
            dialogs:=Dialog("frmPdv_GruposPlu",
                Sub(g)
                    ' The group key is not saved yet.
                    Typed(g, "txtCve", "901")
                    ' No description: refused.
                    Run(g, "Proceso_grabar")
                    ' Without a description the error sits on txtDes, and the next check shows
                    ' that no PdvGpo row was written.
                    Assert.Equal("Debe ingresar una descripción", ErrorOf(g, "txtDes"))
                    Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvGpo WHERE PdvGpo_Cve = @p0", "901"))
                    Typed(g, "txtDes", "POSTRES")
                    Run(g, "Proceso_grabar")
                    ' Read back and renamed.
                    Typed(g, "txtCve", "901")
                    ' Typing the key again reads the saved description back.
                    Assert.Equal("POSTRES", Member(Of TextBox)(g, "txtDes").Text)
                    Typed(g, "txtDes", "POSTRES Y CAFE")
                    Run(g, "Proceso_grabar")
                    ' The group picked in its grid, then the PLU in the catalogue grid, twice.
                    RowOf(g, "grdGpo", "davGpo", "aCve", "901")
                    Run(g, "grdGpo_Click")
                    RowOf(g, "grdCat", "davCat", "aCve", "10901")
                    Run(g, "grdCat_Click")
                    ' The same PLU is clicked twice; the second click is refused with "ya está
                    ' asigando", so one PdvGpl row remains.
                    Run(g, "grdCat_Click")
                    Assert.Equal(1, Count("SELECT COUNT(*) FROM PdvGpl WHERE PdvGpl_Gpo = '901' AND PdvGpl_Plu = '10901'"))
                    ' Cortar (confirmed) removes the group and its PLUs.
                    Run(g, "CortarToolStripButton_Click")
                End Sub))
        ' msgs is built once, after the dialog has closed and seen is complete.
        Dim msgs = Said(seen)
        ' seen holds the dialog's name, so the dialog did open.
        Assert.True(seen.Contains("frmPdv_GruposPlu"), "dialog" & msgs)
        Assert.Contains(seen, Function(s) s.Contains("ya está asigando"))
        ' The Cortar inside the dialog must remove the group and its PLU link.
        Assert.True(Count("SELECT COUNT(*) FROM PdvGpo WHERE PdvGpo_Cve = @p0", "901") = 0, "group left" & msgs)
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvGpl WHERE PdvGpl_Gpo = @p0", "901"))
    End Sub

    <Fact>
    Public Sub A_platform_flag_is_set_on_the_plus_of_the_chosen_class_only()
        ' Every PLU with a NULL vector first gets 150 zeros, so 10602's vector is the only NULL
        ' one.
        Exec(fx.Db, "UPDATE PdvPlu SET PdvPlu_Vec = @p0 WHERE PdvPlu_Vec IS NULL", StrDup(150, "0"))
        NewPlu("10601", "ENSALADA CESAR", 80D)
        NewPlu("88601", "COMBO FAMILIAR", 300D)
        ' A PLU without a vector, after 10601: it is passed over, not given 10601's vector.
        NewPlu("10602", "ENSALADA VERDE", 70D)
        ' 10602 is inserted with a vector like the others and then set to NULL.
        Exec(fx.Db, "UPDATE PdvPlu SET PdvPlu_Vec = NULL WHERE PdvPlu_Cve = @p0", "10602")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaPlu)(fx,
            Sub(frm) Run(frm, "PlataformaToolStripButton2_Click"), confirm:=True,
            dialogs:=Dialog("frmPdv_Plataformas",
                Sub(p)
                    ' No platform chosen: refused.
                    Run(p, "btnAct2_Click")
                    ' The first option, platform box A3 and chkSel are set before the second call.
                    Member(Of ComboBox)(p, "cmbOpc").SelectedIndex = 0
                    Checked(p, "chkA3", True)
                    Checked(p, "chkSel", True)
                    Run(p, "btnAct2_Click")
                End Sub))
        Assert.Contains(seen, Function(s) s.Contains("Debe asignar una plataforma"))
        ' Mid takes characters 104 to 107 of 10601's vector; with chkA3 ticked the third of those
        ' four must be 1, giving "0010".
        Assert.True(Mid(Str("SELECT PdvPlu_Vec FROM PdvPlu WHERE PdvPlu_Cve = @p0", "10601"), 104, 4) = "0010", "platform 3 of 10601" & Said(seen))
        ' 88601 is not of the chosen class, so its vector stays all zeros.
        Assert.Equal(StrDup(150, "0"), Str("SELECT PdvPlu_Vec FROM PdvPlu WHERE PdvPlu_Cve = @p0", "88601"))
        Dim vec10602 = Str("SELECT PdvPlu_Vec FROM PdvPlu WHERE PdvPlu_Cve = @p0", "10602")
        ' 10602 is deleted before the assertion, so its NULL vector does not stay in the shared
        ' table even when the check fails.
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = @p0", "10602")
        Assert.True(vec10602 Is Nothing, "10602 got the vector " & vec10602 & Said(seen))
    End Sub

    <Fact>
    Public Sub A_board_is_given_to_the_plus_under_a_category_and_taken_away_and_an_unknown_plu_is_refused()
        For Each cve In {"71", "71001", "71002", "72001"}
            ' NewPlu with no price stores 1. "71" is the category key, 71001 and 71002 fall under
            ' it, and 72001 does not.
            NewPlu(cve, "PLU " & cve)
        Next
        NewBoard("093", "BEBIDAS CALIENTES")
        Const tabs = "SELECT PdvPlu_Cve, PdvPlu_Tab FROM PdvPlu WHERE PdvPlu_Cve IN ('71', '71001', '71002', '72001') ORDER BY PdvPlu_Cve"
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaPlu)(fx,
            Sub(frm) Run(frm, "TableroToolStripButton_Click"), confirm:=True,
            dialogs:=Dialog("frmPdv_AsigTabCat",
                Sub(a)
                    ' 79 has no PLU, so the save puts "El PLU no existe" on txtCve.
                    Typed(a, "txtCve", "79")
                    Typed(a, "txtTab", "093")
                    Run(a, "GuardarToolStripButton_Click")
                    Assert.Equal("El PLU no existe", ErrorOf(a, "txtCve"))
                    Typed(a, "txtCve", "71")
                    Run(a, "GuardarToolStripButton_Click")
                    Dim t = fx.Db.Table("BDPdv", tabs)
                    ' Worked through: ordered by key, the rows run 71, 71001, 71002, 72001. Only
                    ' 71001 and 71002 get board 093; the category row and 72001 stay NULL, shown
                    ' as "".
                    Assert.Equal({"", "093", "093", ""}, t.Rows.Cast(Of DataRow).Select(Function(r) If(IsDBNull(r(1)), "", CStr(r(1)).Trim)).ToArray())
                    ' Borrar checked: the board is taken away again.
                    Checked(a, "chkBor", True)
                    ' The same save with chkBor ticked takes board 093 away again.
                    Run(a, "GuardarToolStripButton_Click")
                End Sub))
        Dim after = fx.Db.Table("BDPdv", tabs)
        ' After Borrar every one of the four rows must be back to a NULL board.
        Assert.True(after.Rows.Cast(Of DataRow).All(Function(r) IsDBNull(r(1))), "boards left" & Said(seen))
    End Sub

    <Fact>
    Public Sub A_macro_combo_gets_a_board_loses_one_and_is_saved_as_the_plus_long_name()
        ' 10801 is removed so that it is a new PLU.
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = @p0", "10801")
        NewBoard("091", "REFRESCOS") : NewBoard("092", "PAPAS") : NewBoard("093", "POSTRES")
        ' Board 099 is removed so that it stands for an unknown board.
        Exec(fx.Db, "DELETE PdvTbt WHERE PdvTbt_Cve = @p0", "099")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaPlu)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "10801")
                ' The long name lists boards 091 and 092, separated by ';'.
                Typed(frm, "txtNomL", "091;092")
                Typed(frm, "txtNomC", "COMBO MACRO")
                Typed(frm, "txtPre1", "150.00")
                Checked(frm, "chkCmbMac", True)
                ' Combo opens frmPdv_AltaCmbMac over the boards in the long name; what it hands back goes there.
                Run(frm, "ComboToolStripButton1_Click")
                ' Worked through: 093 went in at pointer 03, and 091 was cut at pointer 01, which
                ' leaves "092;093".
                Assert.Equal("092;093", Member(Of TextBox)(frm, "txtNomL").Text)
                ' The combo PLU is saved with what the dialog handed back as its long name.
                Run(frm, "Proceso_grabar")
            End Sub,
            dialogs:=Dialog("frmPdv_AltaCmbMac",
                Sub(c)
                    ' davTab holds the two boards read from "091;092".
                    Assert.Equal(2, Member(Of DataView)(c, "davTab").Count)
                    Typed(c, "txtPtr", "03")
                    Typed(c, "txtCve", "099")
                    ' 099 gets the error, and the save that follows it must not add a row to
                    ' davTab.
                    Assert.Equal("No existe el tablero", ErrorOf(c, "txtCve"))
                    Run(c, "GuardarToolStripButton_Click")
                    Assert.Equal(2, Member(Of DataView)(c, "davTab").Count)
                    Typed(c, "txtCve", "093")
                    ' 093 is saved at pointer 03, the third entry.
                    Run(c, "GuardarToolStripButton_Click")
                    Typed(c, "txtPtr", "01")
                    ' Pointer 01 makes Cortar remove the first board, 091.
                    Run(c, "CortarToolStripButton_Click")
                End Sub))
        Assert.True(Str("SELECT PdvPlu_NomL FROM PdvPlu WHERE PdvPlu_Cve = @p0", "10801") = "092;093", "combo PLU" & Said(seen))
    End Sub

    <Fact>
    Public Sub The_counted_and_package_combos_keep_their_limits()
        NewBoard("091", "REFRESCOS") : NewBoard("092", "PAPAS")
        ' There are 26 keys, 10811 to 10836, one more than the package limit.
        Dim plus = Enumerable.Range(1, 26).Select(Function(i) (10810 + i).ToString).ToList()
        For Each cve In plus
            NewPlu(cve, "PLU " & cve)
        Next
        ' 19998 is removed so that it stands for an unknown PLU.
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = @p0", "19998")
        ' Counted combo: boards with how many come without price and the most that may be taken.
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaPlu)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "10802")
                ' "0910103" is board 091 with 01 and 03.
                Typed(frm, "txtNomL", "0910103")
                Checked(frm, "chkCmbMacCan", True)
                Run(frm, "ComboToolStripButton1_Click")
                ' The new entry is board 092 with txtNp 05 and txtMp 06, written as "0920506"
                ' after ';'.
                Assert.Equal("0910103;0920506", Member(Of TextBox)(frm, "txtNomL").Text)
            End Sub,
            dialogs:=Dialog("frmPdv_AltaCmbMacCan",
                Sub(c)
                    Typed(c, "txtPtr", "02")
                    Typed(c, "txtCve", "092")
                    Typed(c, "txtNp", "05")
                    Typed(c, "txtMp", "03")
                    Run(c, "GuardarToolStripButton_Click")
                    ' With txtMp at 03, below txtNp at 05, the save is refused on txtMp.
                    Assert.Equal("No puede ser menor a plus sin precio.", ErrorOf(c, "txtMp"))
                    Typed(c, "txtMp", "06")
                    ' 06 is not below 05, so this save goes through.
                    Run(c, "GuardarToolStripButton_Click")
                End Sub))
        Assert.Contains("frmPdv_AltaCmbMacCan", seen)
        ' Package combo: 25 PLUs at most, and only PLUs that exist.
        seen = OnScreen(Of GallaDex.frmPdv_AltaPlu)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "10803")
                ' The long name starts with 24 PLUs, 10811 to 10834.
                Typed(frm, "txtNomL", String.Join(";", plus.Take(24)))
                Checked(frm, "chkMacPaq", True)
                Run(frm, "ComboToolStripButton1_Click")
                ' Pointer 25 added plus(24), 10835, giving the first 25 keys.
                Assert.Equal(String.Join(";", plus.Take(25)), Member(Of TextBox)(frm, "txtNomL").Text)
            End Sub,
            dialogs:=Dialog("frmPdv_AltaCmbMacPaq",
                Sub(c)
                    Typed(c, "txtPtr", "25")
                    Typed(c, "txtPlu", "19998")
                    ' The unknown key gets the error as soon as it is typed.
                    Assert.Equal("No existe el plu 19998", ErrorOf(c, "txtPlu"))
                    Typed(c, "txtPlu", plus(24))
                    Run(c, "GuardarToolStripButton_Click")
                    Typed(c, "txtPtr", "26")
                    Typed(c, "txtPlu", plus(25))
                    Run(c, "GuardarToolStripButton_Click")
                    ' A 26th PLU, 10836 at pointer 26, must be refused on txtPlu.
                    Assert.Equal("Excede máximo de 25 plus.", ErrorOf(c, "txtPlu"))
                End Sub))
        Assert.Contains("frmPdv_AltaCmbMacPaq", seen)
    End Sub

    <Fact>
    Public Sub The_bulk_plu_screen_opens_its_case_options_and_its_logo_asks_the_access_code()
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaMulPlu)(fx,
            Sub(frm)
                ' The case options group stays disabled until Sustituir is clicked.
                Dim options = Member(Of GroupBox)(frm, "GroupBox10")
                Assert.False(options.Enabled)
                ' Sustituir (its toolbar button, as clicked) opens and closes the case options.
                Member(Of ToolStripButton)(frm, "SustituirToolStripButton1").PerformClick()
                Assert.True(options.Enabled)
                Member(Of ToolStripButton)(frm, "SustituirToolStripButton1").PerformClick()
                Assert.False(options.Enabled)
                ' A click on the logo asks the access code; left unanswered, it is refused and no file is asked for.
                CallPrivate(Member(Of PictureBox)(frm, "PicLogo"), "OnClick", EventArgs.Empty)
            End Sub)
        ' An entry that starts with "Closed: " and contains "Clave de acceso" is the access-code
        ' prompt that was closed.
        Assert.Contains(seen, Function(s) s.StartsWith("Closed: ") AndAlso s.Contains("Clave de acceso"))
        Assert.Contains(seen, Function(s) s.Contains("Contraseña inválida"))
        ' No entry may name OpenFileDialog after the refusal.
        Assert.DoesNotContain(seen, Function(s) s.Contains("OpenFileDialog"))
    End Sub

    <Fact>
    Public Sub The_bulk_plu_screen_turns_the_base_buttons_text_to_lower_case_and_leaves_the_boards()
        Exec(fx.Db, "DELETE PdvBas WHERE PdvBas_Tab = 93")
        ' The base button text on table 93 is mixed case.
        Exec(fx.Db, "INSERT INTO PdvBas (PdvBas_Tab, PdvBas_Btn, PdvBas_Txt) VALUES (93, 1, @p0)", "COBRAR Cuenta")
        Exec(fx.Db, "DELETE PdvTbc WHERE PdvTbc_Cve = '093001'")
        ' The board button on 093 is also mixed case, so the check can see whether it was left
        ' alone.
        Exec(fx.Db, "INSERT INTO PdvTbc (PdvTbc_Cve, PdvTbc_Tab, PdvTbc_Btn, PdvTbc_Txt) VALUES ('093001', '093', '1', @p0)", "Cafe Solo")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaMulPlu)(fx,
            Sub(frm)
                Member(Of ToolStripButton)(frm, "SustituirToolStripButton1").PerformClick()
                Member(Of RadioButton)(frm, "radMin").Checked = True
                Member(Of RadioButton)(frm, "radBas").Checked = True
                ' Lower case with radBas chosen is applied by btnOk, and confirm:=True answers its
                ' prompt.
                Member(Of Button)(frm, "btnOk").PerformClick()
            End Sub, confirm:=True)
        ' Worked through: "COBRAR Cuenta" in lower case gives "cobrar cuenta".
        Assert.True(Str("SELECT PdvBas_Txt FROM PdvBas WHERE PdvBas_Tab = 93") = "cobrar cuenta", "base button: " & Str("SELECT PdvBas_Txt FROM PdvBas WHERE PdvBas_Tab = 93") & Said(seen))
        ' The board button keeps "Cafe Solo", so only the base buttons changed.
        Assert.Equal("Cafe Solo", Str("SELECT PdvTbc_Txt FROM PdvTbc WHERE PdvTbc_Cve = '093001'"))
    End Sub

#Region "Helpers"

    Private Shared Sub Pick(frm As Form, combo As String, item As String)
        ' The item is matched by its text, and DoEvents lets the combo's selection handlers run
        ' before the next step.
        Member(Of ComboBox)(frm, combo).SelectedItem = item
        Application.DoEvents()
    End Sub

    Private Shared Sub Checked(frm As Form, box As String, value As Boolean)
        ' DoEvents after the change lets the CheckedChanged handlers run before the caller
        ' continues.
        Member(Of CheckBox)(frm, box).Checked = value
        Application.DoEvents()
    End Sub

    ''' <summary>Calls a routine of a screen (a handler with its sender and e when it takes them), keeping what it threw.</summary>
    Private Shared Sub Run(target As Object, name As String)
        ' Instance members of any visibility are found by name, but an overloaded name makes
        ' GetMethod throw AmbiguousMatchException.
        Dim m = target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        If m Is Nothing Then Throw New MissingMethodException(target.GetType().Name, name)
        Try
            ' A routine with two parameters gets a Nothing sender and EventArgs.Empty; any other
            ' routine is invoked with no arguments.
            m.Invoke(target, If(m.GetParameters().Length = 2, New Object() {Nothing, EventArgs.Empty}, Nothing))
        Catch ex As Reflection.TargetInvocationException
            ' The inner exception is rethrown under the routine's name, and its full text, stack
            ' included, is kept in the message.
            Throw New Exception(name & ": " & ex.InnerException.ToString(), ex.InnerException)
        End Try
        ' DoEvents lets whatever the routine queued on the form run before the test checks the
        ' result.
        Application.DoEvents()
    End Sub

    Private Shared Sub SetField(target As Object, name As String, value As Object)
        ' GetField finds fields declared on the form's own type, private ones included.
        Dim f = target.GetType().GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        If f Is Nothing Then Throw New MissingFieldException(target.GetType().Name, name)
        f.SetValue(target, value)
    End Sub

    Private Shared Function ErrorOf(frm As Form, box As String) As String
        ' Every screen here uses one ErrorProvider named ErrorProv; GetError returns an empty
        ' string for a control with no error.
        Return Member(Of ErrorProvider)(frm, "ErrorProv").GetError(Member(Of Control)(frm, box))
    End Function

    Private Sub NewPlu(cve As String, nomL As String, Optional pre1 As Object = Nothing)
        ' The row is deleted first so that the insert cannot clash with a row left by an earlier
        ' run.
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = @p0", cve)
        ' The short name is the first ten characters of the long name, and a missing price becomes
        ' 1. Mod is '0', and the vector is 150 zeros.
        Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Mod, PdvPlu_Vec) VALUES (@p0, @p1, @p2, @p3, '0', @p4)",
             cve, nomL, Left(nomL, 10), If(pre1, 1D), StrDup(150, "0"))
    End Sub

    Private Sub NewBoard(cve As String, des As String)
        Exec(fx.Db, "DELETE PdvTbt WHERE PdvTbt_Cve = @p0", cve)
        ' The board is deleted first so the insert starts from no row of that key.
        Exec(fx.Db, "INSERT INTO PdvTbt (PdvTbt_Cve, PdvTbt_Des) VALUES (@p0, @p1)", cve, des)
    End Sub

    Private Sub NewPos(cve As String, des As String)
        Exec(fx.Db, "DELETE PdvPos WHERE PdvPos_Cve = @p0", cve)
        ' The terminal is deleted first so each test gets it with only a key and a description.
        Exec(fx.Db, "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des) VALUES (@p0, @p1)", cve, des)
    End Sub

    Private Function Str(sql As String, ParamArray values As Object()) As String
        Dim v = Scalar(fx.Db, sql, values)
        ' No row and a NULL value both give Nothing, which tests use to assert absence; other
        ' values are trimmed because the columns can come back padded.
        Return If(v Is Nothing OrElse IsDBNull(v), Nothing, CStr(v).Trim)
    End Function

    Private Function Count(sql As String, ParamArray values As Object()) As Integer
        ' CInt works on the scalar of a COUNT query; only queries that return one number are
        ' passed here.
        Return CInt(Scalar(fx.Db, sql, values))
    End Function

    Private Shared Function Said(seen As List(Of String)) As String
        ' The entries are joined with " | " after "; seen:", so they read as one line at the end
        ' of a failure message.
        Return "; seen: " & String.Join(" | ", seen)
    End Function

#End Region

End Class
