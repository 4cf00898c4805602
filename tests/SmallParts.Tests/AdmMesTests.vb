' 002 AdmMes (arguments: server, start section, refresh ticks, alpha, resolution flag): the floor map of a
' section with a label per placed table, coloured by the age of its open bill.
Public Class AdmMesTests
    Implements IDisposable

    Private ReadOnly fx As New DriveFixture()
    Private ReadOnly Secciones As String = DriveFixture.Drive & "/SierraDocs/Pdv/Imagenes/Secciones"

    Public Sub New()
        ' Bills turn yellow after 30 minutes and red after 60 (PdvPrm columns 27 and 28).
        fx.Exec("UPDATE PdvPrm SET PdvPrm_Min1 = 30, PdvPrm_Min2 = 60 WHERE PdvPrm_Cve = '0001'")
        fx.Exec("INSERT INTO PdvSec (PdvSec_Cve, PdvSec_Des) VALUES (1, 'Terraza')")
        fx.Exec("INSERT INTO PdvSec (PdvSec_Cve, PdvSec_Des) VALUES (2, 'Salon')")
        ' Tables placed on the map (status 1) and one taken off it (status 0).
        Mesa(1, "005", 40, 60, "1")
        Mesa(1, "007", 120, 60, "1")
        Mesa(1, "012", 200, 100, "1")
        Mesa(1, "013", 300, 100, "1")
        Mesa(1, "020", 400, 100, "0")
        Mesa(2, "101", 50, 50, "1")
        Cuenta("000005", 10)
        Cuenta("000012", 45)
        Cuenta("000013", 90)
        ' The map images of sections 1 and 2 (a section button is enabled only when its image exists).
        Directory.CreateDirectory(Secciones)
        For Each n In {1, 2}
            Using bmp As New Bitmap(320, 240)
                bmp.Save(Secciones & "/Seccion" & n & ".jpg", Imaging.ImageFormat.Jpeg)
            End Using
        Next
    End Sub

    Private Sub Mesa(sec As Integer, mesa As String, x As Integer, y As Integer, sta As String)
        fx.Exec("INSERT INTO PdvMes (PdvMes_Cve, PdvMes_Sta, PdvMes_Sec, PdvMes_Mes, PdvMes_Px, PdvMes_Py) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                sec & mesa, sta, CStr(sec), mesa, x, y)
    End Sub

    ''' <summary>An open bill of a table, opened the given minutes ago.</summary>
    Private Sub Cuenta(cta As String, minutos As Integer)
        fx.Exec("INSERT INTO PdvCta (PdvCta_Fec, PdvCta_Cta, PdvCta_StaAbi, PdvCta_Tip) VALUES (@p0, @p1, '0', 1)", Now.AddMinutes(-minutos), cta)
    End Sub

    <Fact>
    Public Sub AdmMes_ShowsTheTablesOfTheStartSectionByTheAgeOfTheirBill()
        Dim run As New HarnessRun("002_AdmMes", "AdmMes.exe", fx.Db.Server & " 1 30 0 0", "8")
        Dim shown = run.Finish()

        Assert.Equal("Terraza", HarnessRun.Control(shown, "btnSec1")(1))
        Assert.Equal("Salon", HarnessRun.Control(shown, "btnSec2")(1))
        Assert.Equal("True", HarnessRun.Control(shown, "btnSec2")(5))
        Assert.Equal("False", HarnessRun.Control(shown, "btnSec3")(5))
        ' label: type, text, back colour, fore colour, position
        Assert.Equal({"Label", "005", "Green", "White", "40,60"}, HarnessRun.Control(shown, "m005").Take(5).ToArray())
        Assert.Equal({"Label", "007", "White", "Black", "120,60"}, HarnessRun.Control(shown, "m007").Take(5).ToArray())
        Assert.Equal({"Label", "012", "Yellow", "Black", "200,100"}, HarnessRun.Control(shown, "m012").Take(5).ToArray())
        Assert.Equal({"Label", "013", "Red", "White", "300,100"}, HarnessRun.Control(shown, "m013").Take(5).ToArray())
        Assert.Null(HarnessRun.Control(shown, "m020"))
        Assert.Null(HarnessRun.Control(shown, "m101"))
    End Sub

    <Fact>
    Public Sub AdmMes_SectionButton_ShowsThatSectionsTables()
        Dim run As New HarnessRun("002_AdmMes", "AdmMes.exe", fx.Db.Server & " 1 30 0 0", "8,11", "click:btnSec2")
        Dim shown = run.Finish(2)

        Assert.Equal({"Label", "101", "White", "Black", "50,50"}, HarnessRun.Control(shown, "m101").Take(5).ToArray())
        Assert.Null(HarnessRun.Control(shown, "m005"))
    End Sub

    <Fact>
    Public Sub AdmMes_Refresh_ShowsABillClosedMeanwhile()
        ' Refreshed every 3 ticks of one second.
        Dim run As New HarnessRun("002_AdmMes", "AdmMes.exe", fx.Db.Server & " 1 3 0 0", "8,18")
        Dim first = run.WaitFor(1)
        Assert.Equal("Green", HarnessRun.Control(first, "m005")(2))

        fx.Exec("UPDATE PdvCta SET PdvCta_StaAbi = '1' WHERE PdvCta_Cta = '000005'")
        Dim later = run.Finish(2)

        Assert.Equal("White", HarnessRun.Control(later, "m005")(2))
        Assert.Equal("Yellow", HarnessRun.Control(later, "m012")(2))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
