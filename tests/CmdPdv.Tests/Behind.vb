' Test helpers for 013 CmdPdv. The display forms are opened the way Form1 opens them once the licence check
' has passed: the test sets the globals Form1 would have set (connection, station, PdvPrm/PdvImp vectors,
' sale types) and opens the form itself. Forms run on their own STA thread and are pumped with DoEvents.

''' <summary>One stand-in for all of 013's tests; they share the process-wide globals and current folder, so they run one at a time.</summary>
<CollectionDefinition("CmdPdv")>
Public Class CmdPdvCollection
    Implements ICollectionFixture(Of StandInFixture)
End Class

Public Class StandInFixture
    Implements IDisposable

    Private ReadOnly _startFolder As String = Environment.CurrentDirectory

    Public ReadOnly Db As TestSupport.SqlStandIn
    ''' <summary>A scratch folder standing for Program Files and for the settings file.</summary>
    Public ReadOnly Work As String

    Public Sub New()
        Db = TestSupport.SqlStandIn.Start("BDPdv")
        ' sql/BDPdv.sql is the database as 010 starts from it; the tills run 010's updater at start, which adds
        ' the order columns the display reads (PdvCmc_Sta, _FecBor, _Hor, _Tip, _Son1, ...) and rebuilds
        ' vwCmc/vwCmx. Do the same here.
        Call New dllActualizaBDPdv.claActBDPdv().AutVerPdv(Db.ConnectionString("BDPdv"))
        Work = Path.Combine(Path.GetTempPath(), "cmdpdv-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        Directory.CreateDirectory(Work)
        ' The display forms show the version of the installed program, %programfiles%\<maker>\Punto de Venta\
        ' CmdPdv.Exe (Exhibe_Version, outside any Try), each form under the maker's name it spells: install this
        ' build under each.
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CmdPdv.exe")
        For Each maker In {"Sistemas SIERRA", "Soluciones Ejemplo", "Nortex Soft", "Grupo MIRADOR", "Grupo Nexo"}
            Dim dir = Path.Combine(Work, maker, "Punto de Venta")
            Directory.CreateDirectory(dir)
            File.Copy(exe, Path.Combine(dir, "CmdPdv.Exe"), True)
        Next
        ' The program finds its files on the "drive" of the current folder, Mid(CurDir, 1, 2).
        Environment.CurrentDirectory = Work
        Environment.SetEnvironmentVariable("processor_architecture", Nothing)
        Environment.SetEnvironmentVariable("programfiles", Work)
    End Sub

    ''' <summary>The program's "drive": Mid(CurDir, 1, 2), e.g. "/t" for a run in /tmp/....</summary>
    Public ReadOnly Property Drive As String
        Get
            Return Work.Substring(0, 2)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = _startFolder
        Db.Dispose()
        Try
            Directory.Delete(Work, True)
        Catch
        End Try
    End Sub
End Class

Public Module Behind

    ''' <summary>Runs a parameterised statement against BDPdv.</summary>
    Public Function Exec(db As TestSupport.SqlStandIn, sql As String, ParamArray values As Object()) As Integer
        Return db.Execute("BDPdv", sql, values)
    End Function

    ''' <summary>Reads one value with a parameterised query against BDPdv.</summary>
    Public Function Value(db As TestSupport.SqlStandIn, sql As String, ParamArray values As Object()) As Object
        Return db.Scalar("BDPdv", sql, values)
    End Function

    ''' <summary>The state Form1 leaves once PdvPrm's licence flag and the station's PdvImp row are read.</summary>
    Public Sub SetStation(fx As StandInFixture, station As String)
        CmdPdv.Module1.modstrBDPdv = "BDPdv"
        CmdPdv.Module1.modSvrSql = fx.Db.Server
        CmdPdv.Module1.modstrcnnBDPdv = fx.Db.ConnectionString("BDPdv")
        CmdPdv.Module1.mImp = station
        CmdPdv.Module1.mVecPdv = StrDup(250, "0")
        CmdPdv.Module1.mVecImp = StrDup(100, "0")
        CmdPdv.Module1.mintMin = 15
        CmdPdv.Module1.mRes = 0
        CmdPdv.Module1.mPantalla = 1
        CmdPdv.Module1.mTimer2Interval = 5
        CmdPdv.Module1.mHomePageInterval = 30
        CmdPdv.Module1.mCfgFilePath = Path.Combine(fx.Work, "CmdPdv_" & station & "_FontSize.dat")
        CmdPdv.Module1.mdavTpo = fx.Db.Table("BDPdv", "SELECT * FROM vwTpo").DefaultView
        CmdPdv.Module1.lstCtas.Clear()
    End Sub

    ''' <summary>Runs the action on a fresh STA thread (a UI thread of its own) and rethrows what it threw.</summary>
    Public Sub OnUiThread(action As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                ' An exception inside an event handler (a form's Load) reaches the test, not a dialog.
                                Dim handler As ThreadExceptionEventHandler = Sub(o, e) If failure Is Nothing Then failure = e.Exception
                                AddHandler Application.ThreadException, handler
                                Try
                                    action()
                                Catch ex As Exception
                                    If failure Is Nothing Then failure = ex
                                Finally
                                    RemoveHandler Application.ThreadException, handler
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("UI thread did not finish")
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    Public Sub Pump(Optional ms As Integer = 300)
        Dim until = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Thread.Sleep(20)
        Loop While DateTime.Now < until
    End Sub

    ''' <summary>The text of every cell of a grid, one string per row.</summary>
    Public Function GridText(g As DataGridView) As List(Of String)
        Dim rows As New List(Of String)
        For Each r As DataGridViewRow In g.Rows
            rows.Add(String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) If(c.Value Is Nothing, "", c.Value.ToString().Trim()))))
        Next
        Return rows
    End Function

    ''' <summary>Puts a blank image where the program loads one (Image.FromFile, outside any Try) on the test's
    ''' drive, e.g. "SybeDex\Pdv\Botones\Base\Amarillo (1).png"; disposing removes what it put. Under Mono the
    ''' managed check sees the path MONO_IOMAP maps (/t/SybeDex/...), while libgdiplus opens the path as written
    ''' (a file named "t\SybeDex\...png" in /): the image goes to both.</summary>
    Public Function StartImage(fx As StandInFixture, relative As String) As IDisposable
        Dim mapped = Path.Combine(fx.Drive, relative.Replace("\"c, "/"c))
        Dim asWritten = fx.Drive & "\" & relative
        Dim madeMapped = Not File.Exists(mapped)
        Using bmp As New System.Drawing.Bitmap(1, 1)
            If madeMapped Then
                Directory.CreateDirectory(Path.GetDirectoryName(mapped))
                bmp.Save(mapped, System.Drawing.Imaging.ImageFormat.Png)
            End If
            ' Image.Save hands the name to libgdiplus as it is, so this writes the path as written.
            bmp.Save(asWritten, System.Drawing.Imaging.ImageFormat.Png)
        End Using
        Return New Cleanup(Sub()
                               If madeMapped Then File.Delete(mapped)
                               unlink(asWritten)
                           End Sub)
    End Function

    <System.Runtime.InteropServices.DllImport("libc", CharSet:=System.Runtime.InteropServices.CharSet.Ansi)>
    Private Function unlink(path As String) As Integer
    End Function

    Private NotInheritable Class Cleanup
        Implements IDisposable
        Private ReadOnly _undo As Action
        Public Sub New(undo As Action)
            _undo = undo
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            _undo()
        End Sub
    End Class
End Module
