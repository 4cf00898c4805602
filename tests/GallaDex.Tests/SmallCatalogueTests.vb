' 012 GallaDex, menu Altas, the small catalogues (behind the start's licence check): each screen is opened as its
' menu item opens it, the key is typed (its TextChanged/Enter lookup runs) or its grid row clicked, and its own
' toolbar button or Enter key saves, reads back, edits and deletes a record in the SQL Server stand-in; each walk
' also tries one entry the screen's code refuses.

<Collection("galladex")>
Public Class SmallCatalogueTests

    ''' <summary>
    ''' The fixture passed in by the test runner; every row these walks seed, change or count lives
    ''' in its Db, so each test first deletes the keys it uses.
    ''' </summary>
    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>Enter pressed in a box (its KeyDown handler).</summary>
    Private Shared Sub Enter(frm As Form, box As String)
        ' The handler is found by the name box & "_KeyDown" and invoked directly with the TextBox
        ' as sender, so it runs only if the screen's handler carries exactly that name.
        Handler(frm, box & "_KeyDown", Member(Of TextBox)(frm, box), New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>Runs an event handler of the screen, keeping the stack of what it threw.</summary>
    Private Shared Sub Handler(frm As Form, name As String, sender As Object, e As EventArgs)
        ' GetMethod returns Nothing when no method has that name, so a misspelt handler fails at
        ' Invoke with a NullReferenceException rather than being skipped.
        Dim m = frm.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        Try
            m.Invoke(frm, {sender, e})
        Catch ex As Reflection.TargetInvocationException
            ' Invoke wraps whatever the handler throws in TargetInvocationException; rethrowing
            ' the inner exception's full text under the handler's name puts the screen's own stack
            ' in the test failure.
            Throw New Exception(name & ": " & ex.InnerException.ToString(), ex.InnerException)
        End Try
        ' Pumps the messages the handler posted (focus moves, repaints, queued calls) before the
        ' next step reads the screen.
        Application.DoEvents()
    End Sub

    ''' <summary>A click on a toolbar button or button of the screen.</summary>
    Private Shared Sub Click(frm As Form, name As String)
        ' Member returns whatever the field holds; anything that is neither a ToolStripItem nor a
        ' Button fails at the DirectCast below.
        Dim item = Member(Of Object)(frm, name)
        If TypeOf item Is ToolStripItem Then
            ' PerformClick on a disabled ToolStripItem raises no Click, so without this check a
            ' save or delete that never ran would show up only as a later database assertion.
            Assert.True(DirectCast(item, ToolStripItem).Enabled, name & " is disabled")
            DirectCast(item, ToolStripItem).PerformClick()
        Else
            DirectCast(item, Button).PerformClick()
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>A click on the grid row whose <paramref name="column"/> holds <paramref name="value"/> (its Click handler).</summary>
    Private Shared Sub ClickRow(frm As Form, grid As String, view As String, column As String, value As String, clickHandler As String)
        Dim grd = Member(Of DataGrid)(frm, grid)
        Dim dav = Member(Of DataView)(frm, view)
        ' The row is found in the DataView by trimmed value, so padded values still match; First
        ' throws if no row holds the value, and the index is taken as the grid's row number.
        Dim row = Enumerable.Range(0, dav.Count).First(Function(i) dav(i)(column).ToString.Trim = value)
        ' Set before the handler runs, so a handler that reads the current row sees the row picked
        ' here.
        grd.CurrentRowIndex = row
        Handler(frm, clickHandler, grd, EventArgs.Empty)
    End Sub

    Private Function Text(sql As String, ParamArray values As Object()) As String
        Dim v = Scalar(fx.Db, sql, values)
        ' Returns Nothing both when the query finds no row and when the column is NULL, otherwise
        ' the trimmed string.
        Return If(v Is Nothing OrElse IsDBNull(v), Nothing, CStr(v).Trim)
    End Function

    Private Function Count(sql As String, ParamArray values As Object()) As Integer
        ' Meant for COUNT(*) queries, which always return one number.
        Return CInt(Scalar(fx.Db, sql, values))
    End Function

    Private Shared Function Said(seen As List(Of String)) As String
        ' Appended to failure messages so they list every message the screen showed.
        Return "; messages: " & String.Join(" | ", seen)
    End Function

    <Fact>
    Public Sub Locations_are_saved_read_back_edited_and_deleted_and_one_without_description_is_refused()
        ' Key 7 is deleted first, so the refused save below can be checked by a count of zero.
        Exec(fx.Db, "DELETE PdvLoc WHERE PdvLoc_Cve = @p0", "7")
        Dim desRead = "", almRead = ""
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaLocalizaciones)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "7")
                Click(frm, "GuardarToolStripButton")
                ' Only the key was typed, so this save must write nothing.
                Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvLoc WHERE PdvLoc_Cve = @p0", "7"))
                Typed(frm, "txtDes", "TERRAZA")
                Typed(frm, "txtAlm", "003")
                Click(frm, "GuardarToolStripButton")
                ' Typing the key again reloads the saved record, so the two boxes read next show
                ' what the database returned.
                Typed(frm, "txtCve", "7")
                ' Read back into outer variables and asserted after OnScreen returns, when seen
                ' holds the screen's messages for the failure text.
                desRead = Member(Of TextBox)(frm, "txtDes").Text
                almRead = Member(Of TextBox)(frm, "txtAlm").Text
                Typed(frm, "txtDes", "TERRAZA NORTE")
                Click(frm, "GuardarToolStripButton")
                Assert.Equal("TERRAZA NORTE", Text("SELECT PdvLoc_Des FROM PdvLoc WHERE PdvLoc_Cve = @p0", "7"))
                Typed(frm, "txtCve", "7")
                Click(frm, "CortarToolStripButton")
            End Sub, confirm:=True)
        ' Checked after the walk so that a mismatch reports the messages the screen showed.
        Assert.True(desRead = "TERRAZA" AndAlso almRead = "003", "read back: " & desRead & "/" & almRead & Said(seen))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvLoc WHERE PdvLoc_Cve = @p0", "7"))
    End Sub

    <Fact>
    Public Sub A_pos_group_is_saved_gets_its_terminals_typed_by_key_and_is_deleted_with_them()
        ' Group 904 is seeded alongside 905 so the check on 904 below proves that assignments land
        ' only on the group typed.
        Exec(fx.Db, "DELETE PdvGpo WHERE PdvGpo_Cve IN ('904','905')")
        Exec(fx.Db, "DELETE PdvGpp WHERE PdvGpp_Gpo IN ('904','905')")
        Exec(fx.Db, "DELETE PdvPos WHERE PdvPos_Cve IN ('91','92')")
        Exec(fx.Db, "INSERT INTO PdvGpo (PdvGpo_Cve, PdvGpo_Des) VALUES (@p0, @p1)", "904", "OTRO GRUPO")
        For Each cve In {"91", "92"}
            Exec(fx.Db, "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des) VALUES (@p0, @p1)", cve, "CAJA " & cve)
        Next
        Dim desRead = ""
        Dim seen = OnScreen(Of GallaDex.frmPdv_GruposPos)(fx,
            Sub(frm)
                ' Enter on the description saves; an empty one is refused.
                Typed(frm, "txtCve", "905")
                ' Enter on an empty description: the count that follows must stay zero.
                Enter(frm, "txtDes")
                Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvGpo WHERE PdvGpo_Cve = @p0", "905"))
                Typed(frm, "txtDes", "BARRA")
                Enter(frm, "txtDes")
                ' The group typed by its key: its terminals are assigned from the catalogue grid, once each.
                Typed(frm, "txtCve", "905")
                desRead = Member(Of TextBox)(frm, "txtDes").Text
                ' Terminal 92 is clicked twice; a count of 2 rather than 3 shows that the second
                ' click is refused, with the "ya está asignada" message checked at the end.
                ClickRow(frm, "grdCat", "davCat", "aCve", "91", "grdCat_Click")
                ClickRow(frm, "grdCat", "davCat", "aCve", "92", "grdCat_Click")
                ClickRow(frm, "grdCat", "davCat", "aCve", "92", "grdCat_Click")
                Assert.Equal(2, Count("SELECT COUNT(*) FROM PdvGpp WHERE PdvGpp_Gpo = @p0", "905"))
                Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvGpp WHERE PdvGpp_Gpo = @p0", "904"))
                ' A double click on a member takes it out.
                Dim grd = Member(Of DataGrid)(frm, "grdPlu")
                ' The member row is found in davPlu by its aPos column, as ClickRow does for the
                ' catalogue grid.
                grd.CurrentRowIndex = Enumerable.Range(0, Member(Of DataView)(frm, "davPlu").Count).First(Function(i) Member(Of DataView)(frm, "davPlu")(i)("aPos").ToString.Trim = "91")
                Handler(frm, "grdPlu_DoubleClick", grd, EventArgs.Empty)
                ' With 91 taken out, the one row left for group 905 must be terminal 92.
                Assert.Equal("92", Text("SELECT PdvGpp_Pos FROM PdvGpp WHERE PdvGpp_Gpo = @p0", "905"))
                Typed(frm, "txtDes", "BARRA NORTE")
                Enter(frm, "txtDes")
                Assert.Equal("BARRA NORTE", Text("SELECT PdvGpo_Des FROM PdvGpo WHERE PdvGpo_Cve = @p0", "905"))
                Typed(frm, "txtCve", "905")
                Click(frm, "CortarToolStripButton")
            End Sub, confirm:=True)
        Assert.True(desRead = "BARRA", "read back: " & desRead & Said(seen))
        Assert.Contains(seen, Function(m) m.Contains("ya está asignada"))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvGpo WHERE PdvGpo_Cve = @p0", "905"))
        ' The group's terminal rows must go with the group.
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvGpp WHERE PdvGpp_Gpo = @p0", "905"))
    End Sub

    <Fact>
    Public Sub A_printer_reproduces_its_commands_on_the_printers_given_an_unknown_one_is_refused_and_clearing_empties_them()
        ' 939 is deleted and never inserted, so it stands for a printer that does not exist.
        Exec(fx.Db, "DELETE PdvImp WHERE PdvImp_Cve IN ('931','932','933','939')")
        For Each cve In {"931", "932", "933"}
            Exec(fx.Db, "INSERT INTO PdvImp (PdvImp_Cve, PdvImp_Des) VALUES (@p0, @p1)", cve, "IMPRESORA " & cve)
        Next
        Dim read1 = "", read2 = ""
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaReprodComandas)(fx,
            Sub(frm)
                ClickRow(frm, "grdImp", "davImp", "aCve", "931", "grdImp_Click")
                Typed(frm, "txtImp1", "932")
                Typed(frm, "txtImp2", "933")
                Click(frm, "GuardarToolStripButton")
                ' The two spaces between the keys are inside the stored value; Text trims only its
                ' ends.
                Assert.Equal("932  933", Text("SELECT PdvImp_VecCmd FROM PdvImp WHERE PdvImp_Cve = @p0", "931"))
                ClickRow(frm, "grdImp", "davImp", "aCve", "931", "grdImp_Click")
                read1 = Member(Of TextBox)(frm, "txtImp1").Text
                read2 = Member(Of TextBox)(frm, "txtImp2").Text
                ' A printer that does not exist: nothing is written.
                Typed(frm, "txtImp2", "939")
                Click(frm, "GuardarToolStripButton")
                ' The refused save leaves the stored value exactly as before.
                Assert.Equal("932  933", Text("SELECT PdvImp_VecCmd FROM PdvImp WHERE PdvImp_Cve = @p0", "931"))
                Typed(frm, "txtImp2", "")
                Click(frm, "GuardarToolStripButton")
                ' Clearing the second box drops its key, leaving only "932".
                Assert.Equal("932", Text("SELECT PdvImp_VecCmd FROM PdvImp WHERE PdvImp_Cve = @p0", "931"))
                ClickRow(frm, "grdImp", "davImp", "aCve", "931", "grdImp_Click")
                Click(frm, "CortarToolStripButton")
            End Sub, confirm:=True)
        Assert.True(read1 = "932" AndAlso read2 = "933", "read back: " & read1 & "/" & read2 & Said(seen))
        ' Text gives Nothing both for a NULL column and for a missing row, so either outcome
        ' passes this check.
        Assert.Null(Text("SELECT PdvImp_VecCmd FROM PdvImp WHERE PdvImp_Cve = @p0", "931"))
    End Sub

    <Fact>
    Public Sub The_printer_change_moves_the_routes_of_one_printer_to_another_only_once_both_are_chosen()
        Exec(fx.Db, "DELETE PdvImp WHERE PdvImp_Cve IN ('941','942')")
        Exec(fx.Db, "DELETE PdvRef WHERE PdvRef_Pos = @p0", "94")
        For Each cve In {"941", "942"}
            Exec(fx.Db, "INSERT INTO PdvImp (PdvImp_Cve, PdvImp_Des) VALUES (@p0, @p1)", cve, "COCINA " & cve)
        Next
        ' Route 10941 sits on source printer 941; route 10943 on 943 is seeded as a control that
        ' must not move.
        Exec(fx.Db, "INSERT INTO PdvRef (PdvRef_Cve, PdvRef_Pos, PdvRef_Plu, PdvRef_Imp, PdvRef_Sta) VALUES (@p0, @p1, @p2, @p3, @p4)", "9410941", "94", "10941", "941", "0")
        Exec(fx.Db, "INSERT INTO PdvRef (PdvRef_Cve, PdvRef_Pos, PdvRef_Plu, PdvRef_Imp, PdvRef_Sta) VALUES (@p0, @p1, @p2, @p3, @p4)", "9410943", "94", "10943", "943", "0")
        Dim seen = OnScreen(Of GallaDex.frmPdv_ModImp)(fx,
            Sub(frm)
                ' The source printer is chosen (the first grid click after opening), the target not yet: refused.
                ClickRow(frm, "grdImp", "davImp", "aCve", "941", "grdImp_Click")
                ' No target is chosen yet, so nothing may be rewritten to 942; the "Debe
                ' seleccionar impresora destino" message is checked after the walk.
                Click(frm, "btnSustituir")
                Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvRef WHERE PdvRef_Pos = '94' AND PdvRef_Imp = '942'"))
                ' btnPor switches the next grid click to choosing the target printer.
                Click(frm, "btnPor")
                ClickRow(frm, "grdImp", "davImp", "aCve", "942", "grdImp_Click")
                Member(Of CheckBox)(frm, "chkAct").Checked = True
                Member(Of CheckBox)(frm, "chkSta").Checked = True
                Click(frm, "btnSustituir")
            End Sub, confirm:=True)
        Assert.Contains(seen, Function(m) m.Contains("Debe seleccionar impresora destino"))
        ' Ordered by PLU, so row 0 is route 10941 and row 1 is route 10943.
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvRef_Plu, PdvRef_Imp, PdvRef_Sta FROM PdvRef WHERE PdvRef_Pos = '94' ORDER BY PdvRef_Plu")
        Assert.True(CStr(t.Rows(0)(1)).Trim = "942", "route of 10941 on " & CStr(t.Rows(0)(1)) & Said(seen))
        ' The status column is rewritten to "1" along with the printer, with both check boxes
        ' ticked.
        Assert.Equal("1", CStr(t.Rows(0)(2)).Trim)
        Assert.Equal("943", CStr(t.Rows(1)(1)).Trim)
    End Sub

    <Fact>
    Public Sub A_printer_change_the_database_refuses_is_neither_logged_nor_told_as_done()
        Exec(fx.Db, "DELETE PdvImp WHERE PdvImp_Cve IN ('951','952')")
        Exec(fx.Db, "DELETE PdvRef WHERE PdvRef_Pos = @p0", "95")
        Exec(fx.Db, "DELETE PdvSeguridad WHERE PdvSeguridad_Act LIKE @p0", "%impresora 951%")
        For Each cve In {"951", "952"}
            Exec(fx.Db, "INSERT INTO PdvImp (PdvImp_Cve, PdvImp_Des) VALUES (@p0, @p1)", cve, "BARRA " & cve)
        Next
        Exec(fx.Db, "INSERT INTO PdvRef (PdvRef_Cve, PdvRef_Pos, PdvRef_Plu, PdvRef_Imp, PdvRef_Sta) VALUES (@p0, @p1, @p2, @p3, @p4)", "9510951", "95", "10951", "951", "0")
        ' Points the security log at the test database, so the count at the end reads where a log
        ' row would have been written.
        PosPdv.claseRegistraSeguridad.CadenaConexion = fx.Db.ConnectionString("BDPdv")
        Dim seen = OnScreen(Of GallaDex.frmPdv_ModImp)(fx,
            Sub(frm)
                ClickRow(frm, "grdImp", "davImp", "aCve", "951", "grdImp_Click")
                Click(frm, "btnPor")
                ClickRow(frm, "grdImp", "davImp", "aCve", "952", "grdImp_Click")
                ' The database stops answering before the change is confirmed.
                SetGlobal("modstrcnnBDPdv", "Data Source=127.0.0.1,1;Initial Catalog=BDPdv;User ID=sa;Password=x;Pooling=False;Connect Timeout=2")
                Click(frm, "btnSustituir")
            End Sub, confirm:=True)
        ' The route stays on 951 because the change never reached the database.
        Assert.Equal("951", Text("SELECT PdvRef_Imp FROM PdvRef WHERE PdvRef_Pos = '95'"))
        Assert.DoesNotContain(seen, Function(m) m.Contains("Fue sustituida"))
        Assert.True(Count("SELECT COUNT(*) FROM PdvSeguridad WHERE PdvSeguridad_Act LIKE @p0", "%impresora 951%") = 0, "logged" & Said(seen))
    End Sub

    <Fact>
    Public Sub The_numeric_keypad_keeps_a_hidden_label_on_opening_and_saves_the_first_colour_of_the_list()
        Exec(fx.Db, "DELETE PdvBas WHERE PdvBas_Tab = 3")
        ' Key "1" (button 2): red with its label hidden.
        Exec(fx.Db, "INSERT INTO PdvBas (PdvBas_Tab, PdvBas_Btn, PdvBas_Txt, PdvBas_Img, PdvBas_ExhTxt, PdvBas_Let, PdvBas_TamLet, PdvBas_NorNeg) VALUES (3, 2, '1', 'Red', 1, 1, 4, 1)")
        ' "?" differs from the expected empty label, so a value that is never read fails the
        ' check.
        Dim textOnOpening = "?"
        Dim seen = OnScreen(Of GallaDex.frmPdv_TabNumerico)(fx,
            Sub(frm)
                textOnOpening = Member(Of Button)(frm, "btn1").Text
                ' The first colour of the list is picked and key "1" pressed.
                Member(Of ComboBox)(frm, "cmbWebColor").SelectedIndex = 0
                Application.DoEvents()
                Click(frm, "btn1")
            End Sub)
        Assert.True(textOnOpening = "", "label on opening: " & textOnOpening & Said(seen))
        ' The stored colour replaces the 'Red' seeded for button 2 of table 3.
        Assert.Equal("ActiveBorder", Text("SELECT PdvBas_Img FROM PdvBas WHERE PdvBas_Tab = 3 AND PdvBas_Btn = 2"))
    End Sub

    <Fact>
    Public Sub A_vat_table_is_saved_read_back_edited_and_deleted_only_once_no_plu_uses_it()
        Exec(fx.Db, "DELETE PdvIva WHERE PdvIva_Cve = @p0", "7")
        ' PLU 10907 is cleared first, so the removal of the table is refused only once the walk
        ' inserts it.
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = @p0", "10907")
        Dim porRead = ""
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaTablaIva)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "7")
                Typed(frm, "txtPor", "8")
                Click(frm, "GuardarToolStripButton")
                ' Retyping the key reloads the record; the box is expected to show the rate with
                ' two decimals ("8.00").
                Typed(frm, "txtCve", "7")
                porRead = Member(Of TextBox)(frm, "txtPor").Text
                Typed(frm, "txtPor", "16")
                Click(frm, "GuardarToolStripButton")
                ' Compared as a Decimal, so the column's scale does not matter.
                Assert.Equal(16D, CDec(Scalar(fx.Db, "SELECT PdvIva_Porc FROM PdvIva WHERE PdvIva_Cve = @p0", "7")))
                ' A PLU on the table: its removal is refused.
                Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_TabIva) VALUES (@p0, @p1, @p1, @p2, @p3)", "10907", "PLU CON IVA 7", 1D, "7")
                Typed(frm, "txtCve", "7")
                Click(frm, "CortarToolStripButton")
                Assert.Equal(1, Count("SELECT COUNT(*) FROM PdvIva WHERE PdvIva_Cve = @p0", "7"))
                Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = @p0", "10907")
                ' The key typed at 411 is still on the screen, so this second delete applies to
                ' table 7 once its PLU is gone.
                Click(frm, "CortarToolStripButton")
            End Sub, confirm:=True)
        Assert.True(porRead = "8.00", "read back: " & porRead & Said(seen))
        Assert.Contains(seen, Function(m) m.Contains("asignada a un plu"))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvIva WHERE PdvIva_Cve = @p0", "7"))
    End Sub

    <Fact>
    Public Sub An_ieps_table_typed_with_one_digit_is_saved_under_two_read_back_edited_and_deleted()
        ' The one-digit key "7" is expected to be stored as "07", so that is the key cleaned up.
        Exec(fx.Db, "DELETE PdvIeps WHERE PdvIeps_Cve = @p0", "07")
        Dim porRead = ""
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaTablaIeps)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "7")
                ' Enter on the key is what pads "7" to "07" before the save.
                Enter(frm, "txtCve")
                Typed(frm, "txtPor", "26.5")
                Click(frm, "GuardarToolStripButton")
                Typed(frm, "txtCve", "07")
                porRead = Member(Of TextBox)(frm, "txtPor").Text
                Typed(frm, "txtPor", "30")
                Click(frm, "GuardarToolStripButton")
                Assert.Equal(30D, CDec(Scalar(fx.Db, "SELECT PdvIeps_Porc FROM PdvIeps WHERE PdvIeps_Cve = @p0", "07")))
                Typed(frm, "txtCve", "07")
                Click(frm, "CortarToolStripButton")
            End Sub, confirm:=True)
        ' The rate typed as "26.5" is expected back as "26.50".
        Assert.True(porRead = "26.50", "read back: " & porRead & Said(seen))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvIeps WHERE PdvIeps_Cve = @p0", "07"))
    End Sub

    <Fact>
    Public Sub An_ieps_table_a_plu_uses_is_not_deleted()
        Exec(fx.Db, "DELETE PdvIeps WHERE PdvIeps_Cve = @p0", "08")
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = @p0", "10908")
        Exec(fx.Db, "INSERT INTO PdvIeps (PdvIeps_Cve, PdvIeps_Porc) VALUES (@p0, @p1)", "08", 8D)
        ' The PLU's IEPS table is characters 99-100 of its vector.
        Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Vec) VALUES (@p0, @p1, @p1, @p2, @p3)", "10908", "REFRESCO CON IEPS 8", 1D, StrDup(98, "0") & "08")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaTablaIeps)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "08")
                Click(frm, "CortarToolStripButton")
            End Sub, confirm:=True)
        ' The PLU is removed before the assertions, so it is gone even when one of them fails.
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = @p0", "10908")
        Assert.True(Count("SELECT COUNT(*) FROM PdvIeps WHERE PdvIeps_Cve = @p0", "08") = 1, "IEPS 08 deleted" & Said(seen))
        Assert.Contains(seen, Function(m) m.Contains("asignada a un plu"))
    End Sub

    <Fact>
    Public Sub A_pos_message_line_is_saved_read_back_edited_copied_to_another_terminal_and_deleted()
        ' Terminal 55 is deleted and not inserted, so typing it must be refused.
        Exec(fx.Db, "DELETE PdvPos WHERE PdvPos_Cve IN ('93','94','55')")
        For Each cve In {"93", "94"}
            Exec(fx.Db, "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des) VALUES (@p0, @p1)", cve, "CAJA " & cve)
        Next
        Dim refused = "", desRead = ""
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaMensaje)(fx,
            Sub(frm)
                ' A terminal that does not exist is refused.
                Typed(frm, "txtCve", "55")
                ' The refusal is read from the ErrorProvider set on the key box, not from a
                ' message box.
                refused = Member(Of ErrorProvider)(frm, "ErrorProv").GetError(Member(Of TextBox)(frm, "txtCve"))
                Typed(frm, "txtCve", "93")
                Member(Of ComboBox)(frm, "cmbPos").SelectedIndex = 1
                Typed(frm, "txtDes", "GRACIAS POR SU VISITA")
                Enter(frm, "txtDes")
                ' The line in the grid, clicked: its text comes back; edited and saved with Enter.
                Member(Of TextBox)(frm, "txtDes").Text = ""
                ' Row 0 is the only line of terminal 93 at this point.
                Member(Of DataGrid)(frm, "grdCdx").CurrentRowIndex = 0
                Handler(frm, "grdCdx_Click", Member(Of DataGrid)(frm, "grdCdx"), EventArgs.Empty)
                desRead = Member(Of TextBox)(frm, "txtDes").Text.Trim
                Typed(frm, "txtDes", "VUELVA PRONTO")
                Enter(frm, "txtDes")
                ' Copied to terminal 94.
                Typed(frm, "txtPosDup", "94")
                Click(frm, "DuplicarToolStripButton")
                ' Double click on the line deletes it.
                Member(Of DataGrid)(frm, "grdCdx").CurrentRowIndex = 0
                ' The screen's double-click handler is named grdCdx_DoubleClick1.
                Handler(frm, "grdCdx_DoubleClick1", Member(Of DataGrid)(frm, "grdCdx"), EventArgs.Empty)
            End Sub, confirm:=True)
        Assert.Equal("No existe la terminal pos", refused)
        Assert.True(desRead = "GRACIAS POR SU VISITA", "read back: " & desRead & Said(seen))
        ' The line was copied to 94 before this deletion, so terminal 93 ends with none while 94
        ' keeps its copy.
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvMsg WHERE PdvMsg_Pos = @p0", "93"))
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvMsg_Cve, PdvMsg_Lin, PdvMsg_Des FROM PdvMsg WHERE PdvMsg_Pos = '94'")
        Assert.True(t.Rows.Count = 1, "lines of 94: " & t.Rows.Count & Said(seen))
        ' The copy's key is the target terminal followed by the three-digit line: "94" and "001"
        ' give "94001".
        Assert.Equal("94001", CStr(t.Rows(0)(0)).Trim)
        Assert.Equal("VUELVA PRONTO", CStr(t.Rows(0)(2)).Trim)
    End Sub

    <Fact>
    Public Sub The_message_lines_of_a_terminal_are_each_copied_once_to_another()
        Exec(fx.Db, "DELETE PdvPos WHERE PdvPos_Cve IN ('86','87')")
        Exec(fx.Db, "DELETE PdvMsg WHERE PdvMsg_Pos IN ('86','87')")
        For Each cve In {"86", "87"}
            Exec(fx.Db, "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des) VALUES (@p0, @p1)", cve, "CAJA " & cve)
        Next
        For Each lin In {"001", "002"}
            ' Keys are built the same way: "86" & "001" gives "86001".
            Exec(fx.Db, "INSERT INTO PdvMsg (PdvMsg_Cve, PdvMsg_Pos, PdvMsg_Lin, PdvMsg_Des) VALUES (@p0, '86', @p1, @p2)", "86" & lin, lin, "LINEA " & lin)
        Next
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaMensaje)(fx,
            Sub(frm)
                ' Typing the source terminal loads its lines, which the duplicate button then
                ' copies to the terminal in txtPosDup.
                Typed(frm, "txtCve", "86")
                Typed(frm, "txtPosDup", "87")
                Click(frm, "DuplicarToolStripButton")
            End Sub, confirm:=True)
        ' Each source line must appear exactly once under 87 with the new prefix; Rows joins the
        ' selected columns with "|".
        Assert.True(Rows(fx.Db, "SELECT PdvMsg_Cve, PdvMsg_Des FROM PdvMsg WHERE PdvMsg_Pos = '87' ORDER BY PdvMsg_Cve").SequenceEqual({"87001|LINEA 001", "87002|LINEA 002"}),
                    "lines of 87: " & String.Join(", ", Rows(fx.Db, "SELECT PdvMsg_Cve, PdvMsg_Des FROM PdvMsg WHERE PdvMsg_Pos = '87'")) & Said(seen))
    End Sub

    <Fact>
    Public Sub A_cancellation_reason_is_saved_read_back_through_its_lookup_edited_and_deleted_and_one_without_description_is_refused()
        Exec(fx.Db, "DELETE PdvMca WHERE PdvMca_Cve = @p0", "97")
        Dim desRead = ""
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaMotivosCanc)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "97")
                Click(frm, "GuardarToolStripButton")
                ' A key with no description must not be saved.
                Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvMca WHERE PdvMca_Cve = @p0", "97"))
                Typed(frm, "txtCve", "97")
                Typed(frm, "txtDes", "CLIENTE SE RETIRO")
                Click(frm, "GuardarToolStripButton")
                ' Read back through its lookup (the key's context menu): the reason chosen there is read.
                Click(frm, "ConsultarMotivosToolStripMenuItem")
                desRead = Member(Of TextBox)(frm, "txtDes").Text
                Typed(frm, "txtDes", "CLIENTE SE FUE")
                Click(frm, "GuardarToolStripButton")
                Assert.Equal("CLIENTE SE FUE", Text("SELECT PdvMca_Des FROM PdvMca WHERE PdvMca_Cve = @p0", "97"))
                Typed(frm, "txtCve", "97")
                Click(frm, "CortarToolStripButton")
            End Sub, confirm:=True, dialogs:=Dialog("frmPdv_ConsultarMot", Sub(f)
                                  Dim grd = Member(Of DataGridView)(f, "grdCon")
                                  ' The row is found through its bound DataRowView by trimmed
                                  ' aCve, and its first cell made current before Aceptar.
                                  grd.CurrentCell = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, DataRowView)("aCve").ToString.Trim = "97").Cells(0)
                                  Member(Of Button)(f, "btnAceptar").PerformClick()
                              End Sub))
        Assert.True(desRead = "CLIENTE SE RETIRO", "read back: " & desRead & Said(seen))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvMca WHERE PdvMca_Cve = @p0", "97"))
    End Sub

    ''' <summary>Puts finger <paramref name="n"/> on the reader of the enrolment control (the DPFP stand-in's finger buttons).</summary>
    Private Shared Sub Finger(frm As Form, n As Integer)
        Dim ctl = Member(Of Control)(frm, "EnrollmentControl")
        ' Controls.Find searches all nested children; indexing (0) throws if no button of that
        ' name exists.
        CType(ctl.Controls.Find("Finger" & n, True)(0), Button).PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Sub PickEmployee(frm As Form, cve As String)
        Dim grd = Member(Of DataGridView)(frm, "grdPlu")
        ' Convert.ToString turns an empty cell into "", so such rows are passed over instead of
        ' throwing.
        Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) Convert.ToString(r.Cells(0).Value).Trim() = cve)
        ' Current cell and selection are both set to the row, so the handler finds it whichever of
        ' the two it reads.
        grd.ClearSelection() : grd.CurrentCell = row.Cells(0) : row.Cells(0).Selected = True
        Handler(frm, "grdPlu_CellClick", grd, New DataGridViewCellEventArgs(0, row.Index))
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub Fingerprints_of_an_employee_are_enrolled_read_back_and_deleted()
        ' Each employee's fingerprint row is deleted too, so enrolment starts with none.
        For Each cve In {"2109", "0109"}
            Exec(fx.Db, "DELETE PdvEmp WHERE PdvEmp_Cve = @p0", cve)
            Exec(fx.Db, "DELETE PdvFgr WHERE PdvFgr_Cve = @p0", cve)
            Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut) VALUES (@p0, @p1, @p1, @p2, @p3)", cve, "EMPLEADO " & cve, "1", "1")
        Next
        Dim maskRead As New Dictionary(Of String, Integer)
        ' Reads the enrolled finger mask the control holds after an employee is picked.
        Dim mask = Function(frm As Form) Member(Of DPFP.Gui.Enrollment.EnrollmentControl)(frm, "EnrollmentControl").EnrolledFingerMask
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaHuellas)(fx,
            Sub(frm)
                For Each cve In {"2109", "0109"}
                    PickEmployee(frm, cve)
                    Finger(frm, 1)
                    Finger(frm, 7)
                Next
            End Sub, confirm:=True)
        ' A second screen is opened so the masks come back from the database and not from the
        ' first screen's memory.
        seen.AddRange(OnScreen(Of GallaDex.frmPdv_AltaHuellas)(fx,
            Sub(frm)
                For Each cve In {"2109", "0109"}
                    PickEmployee(frm, cve)
                    maskRead(cve) = mask(frm)
                Next
                ' An enrolled finger put again is deleted: the last one takes the row with it.
                PickEmployee(frm, "2109")
                Finger(frm, 7)
                Assert.True(Count("SELECT COUNT(*) FROM PdvFgr WHERE PdvFgr_Cve = '2109' AND PdvFgr_f1 IS NOT NULL AND PdvFgr_f7 IS NULL") = 1, "finger 7 of 2109 not deleted")
                ' Finger 1 is the last enrolled one, so deleting it removes 2109's whole row, as
                ' the count at the end shows.
                Finger(frm, 1)
            End Sub, confirm:=True))
        ' The mask expected for both employees holds exactly the bits of fingers 1 and 7.
        Dim both = DPFP.Gui.Enrollment.EnrollmentControl.FingerBit(1) Or DPFP.Gui.Enrollment.EnrollmentControl.FingerBit(7)
        Assert.True(maskRead("2109") = both, "fingers read back for 2109: " & maskRead("2109") & Said(seen))
        Assert.True(maskRead("0109") = both, "fingers read back for 0109: " & maskRead("0109") & Said(seen))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvFgr WHERE PdvFgr_Cve = @p0", "2109"))
    End Sub

    <Fact>
    Public Sub An_employee_is_read_back_edited_refused_without_short_name_and_deleted_with_its_fingerprints()
        Exec(fx.Db, "DELETE PdvEmp WHERE PdvEmp_Cve = @p0", "0931")
        Exec(fx.Db, "DELETE PdvFgr WHERE PdvFgr_Cve = @p0", "0931")
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)", "0931", "ROSA MENDEZ", "ROSA", "1", "8", StrDup(200, "0"), "1111")
        ' The bytes only give the employee a fingerprint row, so the delete can be seen to take it
        ' along.
        Exec(fx.Db, "INSERT INTO PdvFgr (PdvFgr_Cve, PdvFgr_f1) VALUES (@p0, @p1)", "0931", New Byte() {1, 2, 3})
        Dim nomRead = "", autRead = -1
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaEmpleados)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "0931")
                nomRead = Member(Of TextBox)(frm, "txtNomL").Text
                ' Aut "8" was seeded and SelectedIndex 8 is expected back.
                autRead = Member(Of ComboBox)(frm, "cmbAut").SelectedIndex
                Typed(frm, "txtNomC", "")
                Click(frm, "GuardarToolStripButton")
                ' The empty short name must be refused, leaving the stored one as seeded.
                Assert.Equal("ROSA", Text("SELECT PdvEmp_NomC FROM PdvEmp WHERE PdvEmp_Cve = @p0", "0931"))
                Typed(frm, "txtNomC", "ROSY")
                Typed(frm, "txtNomL", "ROSA MENDEZ RUIZ")
                Click(frm, "GuardarToolStripButton")
                Assert.Equal("ROSA MENDEZ RUIZ", Text("SELECT PdvEmp_NomL FROM PdvEmp WHERE PdvEmp_Cve = @p0", "0931"))
                Assert.Equal("ROSY", Text("SELECT PdvEmp_NomC FROM PdvEmp WHERE PdvEmp_Cve = @p0", "0931"))
                ' The key is typed again before the delete, so it acts on the record just
                ' reloaded.
                Typed(frm, "txtCve", "0931")
                Click(frm, "CortarToolStripButton")
            End Sub, confirm:=True)
        Assert.True(nomRead = "ROSA MENDEZ" AndAlso autRead = 8, "read back: " & nomRead & "/" & autRead & Said(seen))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvEmp WHERE PdvEmp_Cve = @p0", "0931"))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvFgr WHERE PdvFgr_Cve = @p0", "0931"))
    End Sub

    <Fact>
    Public Sub The_report_permissions_of_an_employee_are_saved_in_its_vector_and_read_back()
        Exec(fx.Db, "DELETE PdvEmp WHERE PdvEmp_Cve = @p0", "0932")
        ' Aut "7" is one of the levels the statistics button serves.
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)", "0932", "JORGE SALAS", "JORGE", "1", "7", StrDup(200, "0"), "2222")
        ' Reports (the statistics button, for levels 7 and 9): two boxes ticked, then closed.
        Dim shown As New List(Of String)
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaEmpleados)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "0932")
                Click(frm, "EstadisticaToolStripButton")
                ' The dialog's ticks reach the database only through this save.
                Click(frm, "GuardarToolStripButton")
            End Sub, confirm:=True, dialogs:=Dialog("frmPdv_RepVtaAud", Sub(f)
                                  Member(Of CheckBox)(f, "chkVtaEmp").Checked = True
                                  Member(Of CheckBox)(f, "chkAnvCla").Checked = True
                              End Sub))
        Dim vec = Text("SELECT PdvEmp_Vec FROM PdvEmp WHERE PdvEmp_Cve = @p0", "0932")
        ' Mid is 1-based: positions 151 and 189 must hold "1" after the two ticks.
        Assert.True(Mid(vec, 151, 1) = "1" AndAlso Mid(vec, 189, 1) = "1", "vector: " & vec & Said(seen))
        ' The first 150 positions keep the seeded zeros.
        Assert.Equal(StrDup(150, "0"), Mid(vec, 1, 150))
        seen.AddRange(OnScreen(Of GallaDex.frmPdv_AltaEmpleados)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "0932")
                ' A fresh screen reopens the dialog; the callback records the three boxes, and
                ' chkCorte, never ticked, must read False.
                Click(frm, "EstadisticaToolStripButton")
            End Sub, confirm:=True, dialogs:=Dialog("frmPdv_RepVtaAud", Sub(f)
                                  shown.Add(String.Join(",", {"chkVtaEmp", "chkAnvCla", "chkCorte"}.Select(Function(n) Member(Of CheckBox)(f, n).Checked.ToString)))
                              End Sub)))
        Assert.Equal({"True,True,False"}, shown.ToArray())
    End Sub

    <Fact>
    Public Sub A_client_is_read_back_edited_and_deleted_only_once_no_account_has_it()
        Exec(fx.Db, "DELETE PdvCli WHERE PdvCli_Cve = @p0", "5511112222")
        Exec(fx.Db, "DELETE PdvCta WHERE PdvCta_Cli = @p0", "5511112222")
        Exec(fx.Db, "INSERT INTO PdvCli (PdvCli_Cve, PdvCli_Nom, PdvCli_Dom, PdvCli_Vec, PdvCli_Rfc) VALUES (@p0, @p1, @p2, @p3, @p4)", "5511112222", "LAURA CRUZ", "CALLE PINO 8", StrDup(100, "0"), "CULA800101AB2")
        Dim nomRead = ""
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaClientes)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "5511112222")
                Enter(frm, "txtCve")
                nomRead = Member(Of TextBox)(frm, "txtNom").Text
                Typed(frm, "txtNom", "LAURA CRUZ SOTO")
                Typed(frm, "txtDom", "CALLE PINO 10")
                Click(frm, "GuardarToolStripButton")
                Assert.Equal("LAURA CRUZ SOTO", Text("SELECT PdvCli_Nom FROM PdvCli WHERE PdvCli_Cve = @p0", "5511112222"))
                Assert.Equal("CALLE PINO 10", Text("SELECT PdvCli_Dom FROM PdvCli WHERE PdvCli_Cve = @p0", "5511112222"))
                ' An account of the client: its removal is refused.
                Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Pos, PdvCta_Cta, PdvCta_Cli) VALUES (@p0, @p1, @p2)", "95", "000095", "5511112222")
                Typed(frm, "txtCve", "5511112222")
                Enter(frm, "txtCve")
                Click(frm, "CortarToolStripButton")
                Assert.Equal(1, Count("SELECT COUNT(*) FROM PdvCli WHERE PdvCli_Cve = @p0", "5511112222"))
                ' The account is removed so the second delete, on the key still on screen, goes
                ' through.
                Exec(fx.Db, "DELETE PdvCta WHERE PdvCta_Cli = @p0", "5511112222")
                Click(frm, "CortarToolStripButton")
            End Sub, confirm:=True)
        Assert.True(nomRead = "LAURA CRUZ", "read back: " & nomRead & Said(seen))
        Assert.Contains(seen, Function(m) m.Contains("Ya se registró venta"))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvCli WHERE PdvCli_Cve = @p0", "5511112222"))
    End Sub

    <Fact>
    Public Sub A_pos_terminal_is_read_back_edited_refused_without_description_and_deleted_with_its_schedule()
        Exec(fx.Db, "DELETE PdvPos WHERE PdvPos_Cve = @p0", "95")
        Exec(fx.Db, "DELETE PdvPep WHERE PdvPep_Pos = @p0", "95")
        Exec(fx.Db, "DELETE PdvTbt WHERE PdvTbt_Cve = @p0", "095")
        Exec(fx.Db, "INSERT INTO PdvTbt (PdvTbt_Cve, PdvTbt_Des) VALUES (@p0, @p1)", "095", "TABLERO PATIO")
        Exec(fx.Db, "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des, PdvPos_TabIni, PdvPos_Sta, PdvPos_Vec) VALUES (@p0, @p1, @p2, @p3, @p4)", "95", "CAJA PATIO", "095", "1", StrDup(100, "0"))
        ' A schedule row of terminal 95 exists so the delete can be seen to take it along.
        Exec(fx.Db, "INSERT INTO PdvPep (PdvPep_Cve, PdvPep_Pos, PdvPep_Dia) VALUES (@p0, @p1, @p2)", "0001", "95", "1")
        Dim desRead = ""
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaPos)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "95")
                desRead = Member(Of TextBox)(frm, "txtDes").Text
                Typed(frm, "txtDes", "")
                Click(frm, "GuardarToolStripButton")
                ' With an empty description the save is refused and the stored text stays.
                Assert.Equal("CAJA PATIO", Text("SELECT PdvPos_Des FROM PdvPos WHERE PdvPos_Cve = @p0", "95"))
                Typed(frm, "txtCve", "95")
                Typed(frm, "txtDes", "CAJA PATIO NORTE")
                Click(frm, "GuardarToolStripButton")
                Assert.Equal("CAJA PATIO NORTE", Text("SELECT PdvPos_Des FROM PdvPos WHERE PdvPos_Cve = @p0", "95"))
                ' Saving the edited description keeps the starting table the record was loaded
                ' with.
                Assert.Equal("095", Text("SELECT PdvPos_TabIni FROM PdvPos WHERE PdvPos_Cve = @p0", "95"))
                Typed(frm, "txtCve", "95")
                Click(frm, "CortarToolStripButton")
            End Sub, confirm:=True)
        Assert.True(desRead = "CAJA PATIO", "read back: " & desRead & Said(seen))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvPos WHERE PdvPos_Cve = @p0", "95"))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM PdvPep WHERE PdvPep_Pos = @p0", "95"))
    End Sub

    <Fact>
    Public Sub The_note_format_moves_on_when_full_and_Enter_pads_it_to_three_digits()
        Exec(fx.Db, "DELETE PdvPos WHERE PdvPos_Cve = @p0", "96")
        Exec(fx.Db, "DELETE PdvTbt WHERE PdvTbt_Cve = @p0", "096")
        Exec(fx.Db, "INSERT INTO PdvTbt (PdvTbt_Cve, PdvTbt_Des) VALUES (@p0, @p1)", "096", "TABLERO BARRA")
        ' The note format is seeded as "000", so it loads with the box already full.
        Exec(fx.Db, "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des, PdvPos_TabIni, PdvPos_Sta, PdvPos_Vec, PdvPos_ForNot) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", "96", "CAJA BARRA", "096", "1", StrDup(100, "0"), "000")
        Dim moved = False
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaPos)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "96")
                ' Enter on the format as read ("000", the box full).
                Enter(frm, "txtForNot")
                ' Focus is placed on the box, so a move of ActiveControl caused by typing can be
                ' observed.
                Member(Of TextBox)(frm, "txtForNot").Focus()
                Typed(frm, "txtForNot", "012")
                ' After three digits the focus is expected on txtLimCta; the existing "000" did
                ' not move it because it was loaded, not typed.
                moved = frm.ActiveControl Is Member(Of TextBox)(frm, "txtLimCta")
                Typed(frm, "txtForNot", "7")
                ' Enter on "7" pads it to three digits, stored as "007".
                Enter(frm, "txtForNot")
                Click(frm, "GuardarToolStripButton")
            End Sub, confirm:=True)
        Assert.True(moved, "a full note format stays" & Said(seen))
        Assert.Equal("007", Text("SELECT PdvPos_ForNot FROM PdvPos WHERE PdvPos_Cve = @p0", "96"))
    End Sub
    ''' <summary>The names of the rows a lookup's grid shows (its bound view).</summary>
    Private Shared Function Shown(grid As Object, column As String) As String()
        ' grid is taken as Object and its DataSource is read late-bound, so both DataGrid and
        ' DataGridView work, provided they are bound to a DataView.
        Dim dav = CType(grid.DataSource, DataView)
        ' Sorted, so the assertions do not depend on the order the lookup returns.
        Return Enumerable.Range(0, dav.Count).Select(Function(i) dav(i)(column).ToString.Trim).OrderBy(Function(x) x).ToArray()
    End Function

    <Fact>
    Public Sub The_group_lookup_filters_by_the_name_typed()
        ' The "ZZ" prefix keeps other groups in the database out of the filtered result.
        For Each g In {New With {.Cve = "971", .Des = "ZZ BEBIDAS FRIAS"}, New With {.Cve = "972", .Des = "ZZ BEBIDAS CALIENTES"}, New With {.Cve = "973", .Des = "ZZ POSTRES"}}
            Exec(fx.Db, "DELETE PdvGpo WHERE PdvGpo_Cve = @p0", g.Cve)
            Exec(fx.Db, "INSERT INTO PdvGpo (PdvGpo_Cve, PdvGpo_Des) VALUES (@p0, @p1)", g.Cve, g.Des)
        Next
        ' mTip 1: the groups of PdvGpo, as the reports open the lookup.
        SetGlobal("mTip", 1)
        Dim names As String() = Nothing
        Dim seen = OnScreen(Of GallaDex.frmPdv_ConsultarGpo)(fx,
            Sub(frm)
                Typed(frm, "txtNombre", "ZZ BEB")
                names = Shown(Member(Of DataGridView)(frm, "grdPlu"), "aDes")
            End Sub)
        Assert.True(names IsNot Nothing, "no rows" & Said(seen))
        ' The third group, "ZZ POSTRES", does not match "ZZ BEB" and must be filtered out.
        Assert.Equal({"ZZ BEBIDAS CALIENTES", "ZZ BEBIDAS FRIAS"}, names)
    End Sub

    <Fact>
    Public Sub The_client_lookup_keeps_the_name_typed_when_the_kind_changes_and_stays_on_the_receivables_clients()
        ' Two clients match "ZZANA"; the one keyed 97001 must not appear among the phone clients
        ' checked below.
        For Each c In {New With {.Cve = "5597000001", .Nom = "ZZANA LOPEZ"}, New With {.Cve = "5597000002", .Nom = "ZZBETO SOLIS"}, New With {.Cve = "97001", .Nom = "ZZANA CREDITO"}}
            Exec(fx.Db, "DELETE PdvCli WHERE PdvCli_Cve = @p0", c.Cve)
            Exec(fx.Db, "INSERT INTO PdvCli (PdvCli_Cve, PdvCli_Nom, PdvCli_Vec) VALUES (@p0, @p1, @p2)", c.Cve, c.Nom, StrDup(100, "0"))
        Next
        ' A second database, named "BDOpe_", holds the OpeCli table that the receivables list
        ' reads.
        Using ope = TestSupport.SqlStandIn.Start("BDOpe_")
            ope.Execute("BDOpe_", "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom) VALUES ('97002', 'ZZANA OPERACIONES')")
            ' The global connection string is pointed at that database for the duration of the
            ' lookup.
            SetGlobal("modstrcnnBDOpe", ope.ConnectionString("BDOpe_"))
            Dim phones As String() = Nothing, receivables As String() = Nothing
            Try
                ' The store's clients: a name typed, then "Teléfono" chosen.
                SetGlobal("mTipCon", 0)
                Dim seen = OnScreen(Of GallaDex.frmPdv_ConsultarCli)(fx,
                    Sub(frm)
                        Typed(frm, "txtNombre", "ZZANA")
                        ' The kind is changed after typing, so the name must survive the change
                        ' and still filter the list.
                        Member(Of ComboBox)(frm, "cmbCli").SelectedIndex = 1
                        Application.DoEvents()
                        phones = Shown(Member(Of DataGrid)(frm, "grdCli"), "aNom")
                    End Sub)
                ' The receivables' clients (as Altas > Clientes opens it): "Crédito" chosen, then a name typed.
                SetGlobal("mTipCon", 1)
                seen.AddRange(OnScreen(Of GallaDex.frmPdv_ConsultarCli)(fx,
                    Sub(frm)
                        ' Here the kind is chosen first and the name typed after, the reverse
                        ' order of the first screen.
                        Member(Of ComboBox)(frm, "cmbCli").SelectedIndex = 2
                        Application.DoEvents()
                        Typed(frm, "txtNombre", "ZZANA")
                        receivables = Shown(Member(Of DataGrid)(frm, "grdCli"), "aNom")
                    End Sub))
                Assert.True(phones IsNot Nothing AndAlso receivables IsNot Nothing, "no rows" & Said(seen))
            Finally
                ' Reset even when the walk fails, so later tests open the lookup with mTipCon 0.
                SetGlobal("mTipCon", 0)
            End Try
            Assert.Equal({"ZZANA LOPEZ"}, phones)
            ' Only the row seeded in OpeCli is listed, not the store's clients of the same name.
            Assert.Equal({"ZZANA OPERACIONES"}, receivables)
        End Using
    End Sub
End Class
