' 013 CmdPdv: each display form shows the station's queued orders; the cook bumps an order and recalls the
' bumped ones. Each test begins behind Form1's licence check (Behind.SetStation) and opens the form itself.

<Collection("CmdPdv")>
Public Class DisplayFormsTests

    ''' <summary>
    ''' Shared fixture that xUnit passes in for the "CmdPdv" collection; its Db is the database
    ''' every query and insert in these tests goes through.
    ''' </summary>
    Private ReadOnly fx As StandInFixture
    ''' <summary>
    ''' Shared order key counter, so keys stay unique across test instances and across
    ''' KitchenScreenTests, which queues through QueueAt too; the first order queued gets 5001.
    ''' </summary>
    Private Shared _nextCve As Integer = 5000

    ''' <summary>
    ''' xUnit builds a new instance for each test and hands it the one collection fixture, so the
    ''' only state carried between tests is the database and the shared counter.
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>Queues an order the way the till (009) writes it: a PdvCmc header with status 0 and its PdvCmx lines.</summary>
    Private Function Queue(station As String, cta As String, pos As String, ParamArray items As String()) As Integer
        ' Fixes the sale type at 1, so these orders get the dining-room colour, not the green of
        ' types 6 to 9.
        Return QueueOfType(1, station, cta, pos, items)
    End Function

    ''' <summary>As Queue, with the sale type (PdvCmc_Tip: 1 dining room; 6 to 9 the kinds the display shows green).</summary>
    Private Function QueueOfType(tip As Integer, station As String, cta As String, pos As String, ParamArray items As String()) As Integer
        ' Orders are stamped three minutes in the past, so the bump test can tell the new bump
        ' time apart from the time the order was taken.
        Return QueueAt(fx, tip, station, cta, pos, DateTime.Now.AddMinutes(-3), items)
    End Function

    ''' <summary>As QueueOfType, with the time the order was taken (fec).</summary>
    Friend Shared Function QueueAt(fx As StandInFixture, tip As Integer, station As String, cta As String, pos As String, fec As DateTime, items As String()) As Integer
        ' Interlocked.Increment returns the new value, so concurrent callers never get the same
        ' key.
        Dim cve = Interlocked.Increment(_nextCve)
        ' The station goes in PdvCmc_Imp; PdvCmc_Fec and PdvCmc_FecBor both start as the order
        ' time, and PdvCmc_Hor holds the clock part as text (15:42:07 for an order at 15:42:07);
        ' status "0" is the queued state the displays list.
        Exec(fx.Db, "INSERT INTO PdvCmc (PdvCmc_Cve, PdvCmc_Cta, PdvCmc_Pos, PdvCmc_Imp, PdvCmc_Fec, PdvCmc_FecBor, PdvCmc_Sta, PdvCmc_Hor, PdvCmc_Tip, PdvCmc_Son1) " &
             "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)",
             cve, cta, pos, station, fec, fec, "0", fec.ToString("HH:mm:ss"), tip, 0)
        ' Each order's lines get PLUs counting from 101, so two items become PLU 101 and 102; PLUs
        ' repeat between orders but stay tied to their own header key.
        Dim plu = 100
        For Each item In items
            plu += 1
            ' Every line has quantity 1, which is why the display grid shows "1" beside each dish.
            Exec(fx.Db, "INSERT INTO PdvCmx (PdvCmx_Cve, PdvCmx_Plu, PdvCmx_Can, PdvCmx_NomL) VALUES (@p0, @p1, @p2, @p3)",
                 cve, plu.ToString(), 1, item)
        Next
        ' The key is returned so tests can later read the order's status or bump time directly.
        Return cve
    End Function

    ''' <summary>
    ''' The status is trimmed before comparing, and the tests expect "0" while queued and "1" once
    ''' bumped.
    ''' </summary>
    Private Function Status(cve As Integer) As String
        Return CStr(Value(fx.Db, "SELECT PdvCmc_Sta FROM PdvCmc WHERE PdvCmc_Cve = @p0", cve)).Trim()
    End Function

    ''' <summary>
    ''' Any format other than 0 to 3 falls to Case Else and opens F20, not just format 4.
    ''' </summary>
    Friend Shared Function Open(format As Integer) As Form
        ' As Form1 does by PdvImp_Fmt: 0 F05, 1 F06, 2 F08, 3 F10, 4 F20.
        Select Case format
            Case 0 : Return New CmdPdv.frmCmd_F05
            Case 1 : Return New CmdPdv.frmCmd_F06
            Case 2 : Return New CmdPdv.frmCmd_F08
            Case 3 : Return New CmdPdv.frmCmd_F10
            Case Else : Return New CmdPdv.frmCmd_F20
        End Select
    End Function

    ''' <summary>
    ''' Find with True also searches nested containers; Single throws when the name matches no
    ''' control or several, so a renamed or duplicated control fails the test outright.
    ''' </summary>
    Friend Shared Function Ctl(Of T As Control)(f As Form, name As String) As T
        Return DirectCast(f.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>
    ''' Each case uses its own station, because every case shares one database and orders left by
    ''' earlier cases must not show here.
    ''' </summary>
    <Theory>
    <InlineData(0, "20")>
    <InlineData(1, "21")>
    <InlineData(2, "22")>
    <InlineData(3, "23")>
    <InlineData(4, "24")>
    Public Sub Display_form_shows_the_station_queued_orders(format As Integer, station As String)
        Queue(station, "101", "3", "TACOS AL PASTOR", "AGUA DE JAMAICA")
        Queue(station, "102", "1", "ENCHILADAS VERDES")
        ' An order for another station, which the form must leave out.
        Queue("99", "999", "1", "OTRA ESTACION")
        SetStation(fx, station)

        OnUiThread(Sub()
                       Using f = Open(format)
                           f.Show()
                           Pump()
                           ' The rows of the first two slots are joined, so the test does not
                           ' depend on which order lands in which slot.
                           Dim shown = GridText(Ctl(Of DataGridView)(f, "DataGridView1")).Concat(GridText(Ctl(Of DataGridView)(f, "DataGridView2"))).ToList()
                           Assert.Contains(shown, Function(r) r.Contains("TACOS AL PASTOR"))
                           Assert.Contains(shown, Function(r) r.Contains("AGUA DE JAMAICA"))
                           Assert.Contains(shown, Function(r) r.Contains("ENCHILADAS VERDES"))
                           Assert.DoesNotContain(shown, Function(r) r.Contains("OTRA ESTACION"))
                           ' The two slot buttons' texts are joined, so each order's account
                           ' number only needs to appear on one of them.
                           Dim heads = Ctl(Of Button)(f, "Button1").Text & " / " & Ctl(Of Button)(f, "Button2").Text
                           Assert.Contains("101", heads)
                           Assert.Contains("102", heads)
                           ' Label2 holds the station's pending count: two, with station 99's
                           ' order excluded.
                           Assert.Equal("2", Ctl(Of Label)(f, "Label2").Text)
                           f.Close()
                       End Using
                   End Sub)
    End Sub

    <Theory>
    <InlineData(0, "40")>
    <InlineData(1, "41")>
    <InlineData(2, "42")>
    <InlineData(3, "43")>
    <InlineData(4, "44")>
    Public Sub Bump_marks_the_selected_order_served_and_takes_it_off_the_screen(format As Integer, station As String)
        Dim a = Queue(station, "201", "2", "SOPA AZTECA")
        Queue(station, "202", "1", "POZOLE")
        SetStation(fx, station)
        ' Lower bound for the bump time; two seconds of slack on each side absorb clock and UI
        ' delays.
        Dim started = DateTime.Now.AddSeconds(-2)

        OnUiThread(Sub()
                       Using f = Open(format)
                           f.Show()
                           Pump()
                           ' Expects the older order in the first slot.
                           Assert.Contains(GridText(Ctl(Of DataGridView)(f, "DataGridView1")), Function(r) r.Contains("SOPA AZTECA"))
                           Ctl(Of Button)(f, "btn1").PerformClick()
                           ' The short pump lets the slot selection settle before btnBorrar bumps
                           ' it.
                           Pump(100)
                           Ctl(Of Button)(f, "btnBorrar").PerformClick()
                           Pump()
                           Assert.DoesNotContain(GridText(Ctl(Of DataGridView)(f, "DataGridView1")), Function(r) r.Contains("SOPA AZTECA"))
                           ' After the bump the pending count drops from 2 to 1.
                           Assert.Equal("1", Ctl(Of Label)(f, "Label2").Text)
                           ' The next order moves into the slot and shows, as before, only its quantity and dish.
                           Dim g = Ctl(Of DataGridView)(f, "DataGridView1")
                           ' The visible columns, taken in display order, of the first row must
                           ' read exactly quantity then dish; any extra visible column or a
                           ' different order fails this.
                           Assert.Equal({"1", "POZOLE"}, g.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) CStr(g.Rows(0).Cells(c.Index).Value).Trim()))
                           f.Close()
                       End Using
                   End Sub)

        ' The bump is written to the database as status "1".
        Assert.Equal("1", Status(a))
        ' The bump time is written with the status (the order was queued three minutes earlier).
        Assert.InRange(CDate(Value(fx.Db, "SELECT PdvCmc_FecBor FROM PdvCmc WHERE PdvCmc_Cve = @p0", a)), started, DateTime.Now.AddSeconds(2))
    End Sub

    <Theory>
    <InlineData(0, "50")>
    <InlineData(1, "51")>
    <InlineData(2, "52")>
    <InlineData(3, "53")>
    <InlineData(4, "54")>
    Public Sub Recall_lists_bumped_orders_with_their_lines(format As Integer, station As String)
        Dim a = Queue(station, "301", "4", "CAFE DE OLLA", "PAN DULCE")
        Dim b = Queue(station, "302", "1", "CHILAQUILES")
        SetStation(fx, station)

        OnUiThread(Sub()
                       Using f = Open(format)
                           f.Show()
                           Pump()
                           ' Bump the order in the first slot, then open the recall (Consulta).
                           Dim first = If(GridText(Ctl(Of DataGridView)(f, "DataGridView1")).Any(Function(r) r.Contains("CAFE DE OLLA")), a, b)
                           Ctl(Of Button)(f, "btn1").PerformClick()
                           Pump(100)
                           Ctl(Of Button)(f, "btnBorrar").PerformClick()
                           Pump()
                           Dim consultar = Ctl(Of Button)(f, "btnConsultar")
                           consultar.PerformClick()
                           Pump()
                           ' In recall mode the same button reads "Regresa" and acts as the way
                           ' back.
                           Assert.Equal("Regresa", consultar.Text)
                           ' DataGrid11 lists bumped orders; only one was bumped, so it holds one
                           ' row whose aCve is that order's key.
                           Dim ctas = DirectCast(Ctl(Of DataGrid)(f, "DataGrid11").DataSource, DataView)
                           Assert.Equal(1, ctas.Count)
                           Assert.Equal(first, CInt(ctas(0)("aCve")))
                           ' DataGrid12 holds the lines of the bumped order; names are trimmed
                           ' before matching.
                           Dim lines = DirectCast(Ctl(Of DataGrid)(f, "DataGrid12").DataSource, DataView)
                           Dim names = lines.Cast(Of DataRowView).Select(Function(r) r("aNomL").ToString().Trim()).ToList()
                           If first = a Then
                               Assert.Contains("CAFE DE OLLA", names)
                               Assert.Contains("PAN DULCE", names)
                           Else
                               Assert.Contains("CHILAQUILES", names)
                           End If
                           Assert.True(Ctl(Of DataGrid)(f, "DataGrid11").Visible)
                           ' Regresa closes the recall.
                           consultar.PerformClick()
                           Pump()
                           Assert.Equal("Consulta", consultar.Text)
                           Assert.False(Ctl(Of DataGrid)(f, "DataGrid11").Visible)
                           f.Close()
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub Bump_bar_frames_select_and_bump_an_order()
        ' Station 32 matches the frames typed in the second run below.
        Dim station = "32"
        Dim a = Queue(station, "401", "2", "TORTA CUBANA")
        SetStation(fx, station)

        ' The bump bar sends "{<station>;<action>}": "0" selects the first slot, "b" bumps the selection. A frame
        ' for another station is ignored.
        OnUiThread(Sub()
                       Using f = Open(2)
                           ' RunTyping runs the form in its own message loop, types these frames
                           ' as key presses, then closes it; both frames name station 99.
                           RunTyping(f, "{99;0}", "{99;b}")
                       End Using
                   End Sub)
        ' Still queued, which shows the foreign frames did nothing.
        Assert.Equal("0", Status(a))

        OnUiThread(Sub()
                       Using f = Open(2)
                           ' A fresh form on the same order; this time the frames carry the form's
                           ' own station.
                           RunTyping(f, "{32;0}", "{32;b}")
                       End Using
                   End Sub)
        Assert.Equal("1", Status(a))
    End Sub

    ''' <summary>
    ''' Only formats 0 and 1 here; KitchenScreenTests runs the same frames against formats 2 to 4.
    ''' </summary>
    <Theory>
    <InlineData(0, "71")>
    <InlineData(1, "72")>
    Public Sub Bump_bar_frame_with_only_the_station_is_ignored_and_the_next_frames_still_work(format As Integer, station As String)
        Dim a = Queue(station, "911", "1", "GORDITAS")
        SetStation(fx, station)

        OnUiThread(Sub()
                       Using f = Open(format)
                           ' The first frame has the station but no ";action" part; the two after
                           ' it must still select and bump.
                           RunTyping(f, "{" & station & "}", "{" & station & ";0}", "{" & station & ";b}")
                       End Using
                   End Sub)
        Assert.Equal("1", Status(a))
    End Sub

    <Theory>
    <InlineData(0, "73")>
    <InlineData(1, "74")>
    <InlineData(2, "84")>
    <InlineData(3, "85")>
    <InlineData(4, "86")>
    Public Sub Bump_while_the_server_is_unreachable_keeps_the_order_and_the_screen(format As Integer, station As String)
        Dim a = Queue(station, "921", "1", "TAMALES")
        SetStation(fx, station)

        OnUiThread(Sub()
                       Using f = Open(format)
                           f.Show()
                           Pump()
                           ' The server goes away between showing the order and bumping it.
                           CmdPdv.Module1.modstrcnnBDPdv = "Data Source=127.0.0.1,1;User ID=sa;Password=x;Initial Catalog=BDPdv;Connect Timeout=2;POOLING=FALSE"
                           Ctl(Of Button)(f, "btn1").PerformClick()
                           Pump(100)
                           Ctl(Of Button)(f, "btnBorrar").PerformClick()
                           Pump()
                           ' The failed bump must leave the form open rather than closing or
                           ' crashing it.
                           Assert.True(f.Visible)
                           f.Close()
                       End Using
                   End Sub)
        ' Read through the fixture's own connection, which still works; the order stays queued.
        Assert.Equal("0", Status(a))
    End Sub

    <Fact>
    Public Sub Salir_asks_to_confirm_and_Si_closes_the_screen()
        Dim station = "75"
        Queue(station, "931", "1", "SOPES")
        SetStation(fx, station)

        ' The Yes/No dialog's button images are not on the test's drive.
        OnUiThread(Sub()
                       Using f = Open(0)
                           f.Show()
                           Pump()
                           Dim confirmed = False
                           ' The test relies on the click on Salir not returning while the
                           ' confirmation dialog is up; this timer, on the same UI thread, ticks
                           ' inside that dialog's loop and answers it.
                           Dim answer As New Windows.Forms.Timer With {.Interval = 300}
                           AddHandler answer.Tick, Sub()
                                                       Dim dlg = Application.OpenForms.OfType(Of CmdPdv.frmCmd_Mensaje)().FirstOrDefault()
                                                       ' Keeps polling every 300 ms until the dialog has
                                                       ' appeared.
                                                       If dlg Is Nothing Then Exit Sub
                                                       answer.Stop()
                                                       Dim si = Ctl(Of Button)(dlg, "btnSalir")
                                                       ' The answer only counts when the dialog's btnSalir
                                                       ' is visible and reads "Si"; otherwise the dialog is
                                                       ' closed so the test does not hang, and it fails at
                                                       ' the assert below.
                                                       confirmed = si.Visible AndAlso si.Text = "Si"
                                                       If confirmed Then si.PerformClick() Else dlg.Close()
                                                   End Sub
                           answer.Start()
                           Ctl(Of Button)(f, "btnSalir").PerformClick()
                           answer.Dispose()
                           Pump()
                           Assert.True(confirmed)
                           ' Answering Si hides the display form.
                           Assert.False(f.Visible)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub Font_size_set_in_the_settings_panel_is_saved_and_used_at_the_next_start()
        Dim station = "34"
        Queue(station, "501", "1", "FLAUTAS")
        SetStation(fx, station)

        OnUiThread(Sub()
                       Using f As New CmdPdv.frmCmd_F08
                           f.Show()
                           Pump()
                           ' Setting the font spinner is enough to save the setting; the short
                           ' pump lets that happen before closing.
                           f.NudFont.Value = 16
                           Pump(100)
                           f.Close()
                       End Using
                   End Sub)
        ' The settings file must hold exactly three lines, the first being the new font size of
        ' 16.
        Assert.Equal({"16", "5", "30"}, File.ReadAllLines(CmdPdv.Module1.mCfgFilePath))

        OnUiThread(Sub()
                       Using f As New CmdPdv.frmCmd_F08
                           f.Show()
                           Pump()
                           ' A new form instance reads the saved size back and applies it to its
                           ' grid font.
                           Assert.Equal(16.0F, f.DataGridView1.Font.Size)
                           f.Close()
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub Order_buttons_are_coloured_by_sale_type()
        Dim station = "35"
        ' Sale type 7 falls in the green range; the order below uses type 1.
        QueueOfType(7, station, "601", "1", "PARA LLEVAR")
        QueueOfType(1, station, "602", "1", "EN MESA")
        SetStation(fx, station)

        OnUiThread(Sub()
                       Using f As New CmdPdv.frmCmd_F08
                           f.Show()
                           Pump()
                           Dim buttons = {f.Button1, f.Button2}
                           Assert.Equal(Color.Green, buttons.Single(Function(b) b.Text.Contains("601")).BackColor)
                           Assert.Equal(Color.Blue, buttons.Single(Function(b) b.Text.Contains("602")).BackColor)
                           f.Close()
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub Pag_shows_the_orders_past_the_first_eight_then_returns_to_page_1()
        Dim station = "36"
        ' Ten orders for an eight-slot form: page 1 shows eight, page 2 the remaining two.
        For n = 1 To 10
            Queue(station, (700 + n).ToString(), "1", "ORDEN " & n)
        Next
        SetStation(fx, station)

        ' Leaving page 1 and coming back load the page button's images (start files).
        Using away = StartImage(fx, "SierraDocs\Pdv\Botones\Base\SierraD300_BotonC10.png"),
              home = StartImage(fx, "SierraDocs\Pdv\Botones\Base\SierraD300_BotonC17.png")
            OnUiThread(Sub()
                           Using f As New CmdPdv.frmCmd_F08
                               f.Show()
                               Pump()
                               Dim grids = {f.DataGridView1, f.DataGridView2, f.DataGridView3, f.DataGridView4, f.DataGridView5, f.DataGridView6, f.DataGridView7, f.DataGridView8}
                               ' Each order's text is cut from "ORDEN" onward and de-duplicated,
                               ' so one order counts once whatever its row text looks like.
                               Dim shown = Function() grids.SelectMany(Function(g) GridText(g)).Where(Function(r) r.Contains("ORDEN")).Select(Function(r) r.Substring(r.IndexOf("ORDEN"))).Distinct().ToList()
                               Dim page1 = shown()
                               Assert.Equal(8, page1.Count)
                               f.btnPag.PerformClick()
                               Pump()
                               Assert.Equal("Pag 2", f.btnPag.Text)
                               Dim page2 = shown()
                               Assert.Equal(2, page2.Count)
                               ' Page 2 must show only orders that page 1 did not.
                               Assert.Empty(page2.Intersect(page1))
                               f.btnPag.PerformClick()
                               Pump()
                               Assert.Equal("Pag 1", f.btnPag.Text)
                               ' Back on page 1 the same eight orders return; both lists are
                               ' sorted because the slot order may differ.
                               Assert.Equal(page1.OrderBy(Function(x) x), shown().OrderBy(Function(x) x))
                               f.Close()
                           End Using
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub F20_set_buttons_page_through_twenty_orders_five_at_a_time()
        Dim station = "37"
        ' Seven orders against five slots per set: set 1 shows five, set 2 shows the other two.
        For n = 1 To 7
            Queue(station, (800 + n).ToString(), "1", "PEDIDO " & n)
        Next
        SetStation(fx, station)

        OnUiThread(Sub()
                       Using f As New CmdPdv.frmCmd_F20
                           f.Show()
                           Pump()
                           Dim grids = {f.DataGridView1, f.DataGridView2, f.DataGridView3, f.DataGridView4, f.DataGridView5}
                           Dim shown = Function() grids.SelectMany(Function(g) GridText(g)).Where(Function(r) r.Contains("PEDIDO")).Select(Function(r) r.Substring(r.IndexOf("PEDIDO"))).Distinct().ToList()
                           Dim set1 = shown()
                           Assert.Equal(5, set1.Count)
                           ' The twenty order buttons list every order, five per set.
                           Assert.Equal(7, {f.Button1, f.Button2, f.Button3, f.Button4, f.Button5, f.Button6, f.Button7, f.Button8}.Count(Function(b) b.Text.Trim() <> ""))
                           f.set2.PerformClick()
                           Pump()
                           Dim set2 = shown()
                           Assert.Equal(2, set2.Count)
                           Assert.Empty(set2.Intersect(set1))
                           ' Choosing set 2 also checks ChkTab2.
                           Assert.True(f.ChkTab2.Checked)
                           f.Close()
                       End Using
                   End Sub)
    End Sub
End Class
