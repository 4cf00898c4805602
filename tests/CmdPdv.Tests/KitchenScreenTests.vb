' 013 CmdPdv: the F05, F06, F08, F10 and F20 kitchen screens as the cook uses them: the recall (Consulta) with nothing
' bumped yet, a stray bump bar frame, paging back and forth, a later page after an order is served elsewhere,
' and an order left waiting for days. Each test begins behind Form1's licence check (Behind.SetStation) and
' opens the form itself.

<Collection("CmdPdv")>
Public Class KitchenScreenTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>Queues a dining-room order of terminal 1 as the till writes it, taken at fec.</summary>
    Private Function Queue(station As String, cta As String, fec As DateTime, ParamArray items As String()) As Integer
        Return DisplayFormsTests.QueueAt(fx, 1, station, cta, "1", fec, items)
    End Function

    <Theory>
    <InlineData(0, "80")>
    <InlineData(1, "81")>
    <InlineData(2, "62")>
    <InlineData(3, "63")>
    <InlineData(4, "64")>
    Public Sub Recall_with_nothing_bumped_shows_no_lines(format As Integer, station As String)
        Queue(station, "901", DateTime.Now.AddMinutes(-3), "MOLE POBLANO")
        SetStation(fx, station)

        OnUiThread(Sub()
                       Using f = DisplayFormsTests.Open(format)
                           f.Show()
                           Pump()
                           DisplayFormsTests.Ctl(Of Button)(f, "btnConsultar").PerformClick()
                           Pump()
                           Assert.Equal(0, DirectCast(DisplayFormsTests.Ctl(Of DataGrid)(f, "DataGrid11").DataSource, DataView).Count)
                           ' The lines grid must not show the pending order's lines as if it had been bumped.
                           Dim lines = DirectCast(DisplayFormsTests.Ctl(Of DataGrid)(f, "DataGrid12").DataSource, DataView)
                           Assert.Equal(0, lines.Count)
                           f.Close()
                       End Using
                   End Sub)
    End Sub

    <Theory>
    <InlineData(2, "65")>
    <InlineData(3, "66")>
    <InlineData(4, "67")>
    Public Sub Bump_bar_frame_without_a_semicolon_is_ignored(format As Integer, station As String)
        Dim a = Queue(station, "902", DateTime.Now.AddMinutes(-3), "GORDITAS")
        SetStation(fx, station)

        ' A frame cut short ("{<station>}") is ignored; the next frames still select and bump.
        OnUiThread(Sub()
                       Using f = DisplayFormsTests.Open(format)
                           RunTyping(f, "{" & station & "}", "{" & station & ";0}", "{" & station & ";b}")
                       End Using
                   End Sub)
        Assert.Equal("1", CStr(Value(fx.Db, "SELECT PdvCmc_Sta FROM PdvCmc WHERE PdvCmc_Cve = @p0", a)).Trim())
    End Sub

    <Fact>
    Public Sub Pag_there_and_back_twice_keeps_the_page_button_drawable()
        Dim station = "68"
        For n = 1 To 10
            Queue(station, (910 + n).ToString(), DateTime.Now.AddMinutes(-3), "PLATO " & n)
        Next
        SetStation(fx, station)

        Using away = StartImage(fx, "SierraDocs\Pdv\Botones\Base\SierraD300_BotonC10.png"),
              home = StartImage(fx, "SierraDocs\Pdv\Botones\Base\SierraD300_BotonC17.png")
            OnUiThread(Sub()
                           Using f As New CmdPdv.frmCmd_F08
                               f.Show()
                               Pump()
                               For round = 1 To 2
                                   f.btnPag.PerformClick()
                                   Pump()
                                   Assert.Equal("Pag 2", f.btnPag.Text)
                                   f.btnPag.PerformClick()
                                   Pump()
                                   Assert.Equal("Pag 1", f.btnPag.Text)
                                   Using bmp As New Bitmap(f.btnPag.Width, f.btnPag.Height)
                                       f.btnPag.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                                   End Using
                               Next
                               f.Close()
                           End Using
                       End Sub)
        End Using
    End Sub

    <Theory>
    <InlineData(2, "69")>
    <InlineData(3, "70")>
    <InlineData(4, "76")>
    Public Sub An_order_waiting_over_99_hours_is_shown_overdue(format As Integer, station As String)
        Queue(station, "903", DateTime.Now.AddDays(-5), "BIRRIA")
        SetStation(fx, station)
        ' The station blinks overdue orders (fifth character of PdvImp's vector).
        CmdPdv.Module1.mVecImp = "00001" & StrDup(95, "0")

        OnUiThread(Sub()
                       Using f = DisplayFormsTests.Open(format)
                           f.Show()
                           Dim button1 = DisplayFormsTests.Ctl(Of Button)(f, "Button1")
                           Dim seenRed = False
                           Dim until = DateTime.Now.AddSeconds(3)
                           Do
                               Pump(100)
                               If button1.BackColor = Color.Red Then seenRed = True
                           Loop While Not seenRed AndAlso DateTime.Now < until
                           Assert.Contains("99:59", button1.Text)
                           Assert.True(seenRed, "the order's button never turned red")
                           f.Close()
                       End Using
                   End Sub)
    End Sub
    <Theory>
    <InlineData(0, "82", 5)>
    <InlineData(1, "83", 6)>
    <InlineData(2, "77", 8)>
    <InlineData(3, "78", 10)>
    Public Sub A_later_page_drops_an_order_served_elsewhere_from_its_slots(format As Integer, station As String, perPage As Integer)
        Dim cves As New List(Of Integer)
        For n = 1 To perPage + 2
            cves.Add(Queue(station, (920 + n).ToString(), DateTime.Now.AddMinutes(-30 + n), "GUISO " & n))
        Next
        SetStation(fx, station)

        Using away = StartImage(fx, "SierraDocs\Pdv\Botones\Base\SierraD300_BotonC10.png"),
              home = StartImage(fx, "SierraDocs\Pdv\Botones\Base\SierraD300_BotonC17.png")
            OnUiThread(Sub()
                           Using f = DisplayFormsTests.Open(format)
                               f.Show()
                               Pump()
                               DisplayFormsTests.Ctl(Of Button)(f, "btnPag").PerformClick()
                               Pump()
                               Dim grids = Enumerable.Range(1, perPage).Select(Function(i) DisplayFormsTests.Ctl(Of DataGridView)(f, "DataGridView" & i)).ToList()
                               Dim shown = Function() grids.SelectMany(Function(g) GridText(g)).Where(Function(r) r.Contains("GUISO")).Select(Function(r) r.Substring(r.IndexOf("GUISO"))).ToList()
                               Assert.Equal(2, shown().Count)
                               ' One of the two orders on this page is served from another screen; the next refresh
                               ' (every six seconds) shows only the other one.
                               Dim served = cves(CInt(shown()(0).Substring("GUISO ".Length).Split("|"c)(0)) - 1)
                               Exec(fx.Db, "UPDATE PdvCmc SET PdvCmc_Sta = '1' WHERE PdvCmc_Cve = @p0", served)
                               Pump(8000)
                               Assert.Equal(1, shown().Count)
                               f.Close()
                           End Using
                       End Sub)
        End Using
    End Sub
End Class
