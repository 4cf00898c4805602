' Test fixture (no part of the suite): runs a WinForms program of the suite from its entry point inside
' this process, so Environment.GetCommandLineArgs gives the program its arguments in the places it reads
' them (element 0 is this harness, 1.. the arguments), and at the given times writes what the open forms
' show (each control's name, type, text, colours, position; DataGrid rows; StatusBar panels) to a text file, and can
' click, double-click or tick a control as a user would.
' Environment:
'   HARNESS_PROGRAM  the program's .exe
'   HARNESS_OUT      the file the dumps are appended to; "#DUMP n" heads each, "#END" ends the run
'   HARNESS_TIMES    seconds after start of each dump, e.g. "6,14"; the run ends after the last one
'   HARNESS_ACTIONS  optional, done right after the first dump: "click:btnSec2;dblclick:grdLoc@0;check:chkRep"
' Started under the name GallaDex.exe (copied so), it only records its arguments to HARNESS_RECORD.
Public Module Harness

    Private _out As String

    <STAThread>
    Public Sub Main()
        Dim args = Environment.GetCommandLineArgs()
        If Path.GetFileNameWithoutExtension(args(0)).ToLowerInvariant() <> "formharness" Then
            File.AppendAllText(Environment.GetEnvironmentVariable("HARNESS_RECORD"), Path.GetFileName(args(0)) & "|" & String.Join(" ", args.Skip(1)) & Environment.NewLine)
            Return
        End If
        _out = Environment.GetEnvironmentVariable("HARNESS_OUT")
        Dim programFile = Path.GetFullPath(Environment.GetEnvironmentVariable("HARNESS_PROGRAM"))
        ' The program's own libraries (stand-ins, packages) load from its folder.
        AddHandler AppDomain.CurrentDomain.AssemblyResolve,
            Function(sender, e)
                Dim candidate = Path.Combine(Path.GetDirectoryName(programFile), New AssemblyName(e.Name).Name & ".dll")
                Return If(File.Exists(candidate), Assembly.LoadFrom(candidate), Nothing)
            End Function
        Dim program = Assembly.LoadFrom(programFile)
        Dim times = (If(Environment.GetEnvironmentVariable("HARNESS_TIMES"), "6")).Split(","c).Select(Function(s) Double.Parse(s, Globalization.CultureInfo.InvariantCulture)).ToArray()
        Dim actions = If(Environment.GetEnvironmentVariable("HARNESS_ACTIONS"), "")
        Dim watcher As New Threading.Thread(
            Sub()
                Dim started = DateTime.Now
                For n = 0 To times.Length - 1
                    Dim wait = started.AddSeconds(times(n)) - DateTime.Now
                    If wait > TimeSpan.Zero Then Threading.Thread.Sleep(wait)
                    OnUi(Sub() Dump(n + 1))
                    If n = 0 AndAlso actions <> "" Then OnUi(Sub() DoActions(actions))
                Next
                File.AppendAllText(_out, "#END" & Environment.NewLine)
                Environment.Exit(0)
            End Sub)
        watcher.IsBackground = True
        watcher.Start()
        Try
            program.EntryPoint.Invoke(Nothing, If(program.EntryPoint.GetParameters().Length = 0, Nothing, New Object() {args.Skip(1).ToArray()}))
        Catch ex As Exception
            File.AppendAllText(_out, "#EXCEPTION " & ex.ToString() & Environment.NewLine)
        End Try
        File.AppendAllText(_out, "#EXITED" & Environment.NewLine)
        Environment.Exit(0)
    End Sub

    ' Runs work on the thread of the program's forms; when no form is open, here.
    Private Sub OnUi(work As Action)
        Try
            Dim forms = Application.OpenForms.Cast(Of Form)().ToList()
            If forms.Count > 0 AndAlso forms(0).IsHandleCreated Then
                forms(0).Invoke(work)
            Else
                work()
            End If
        Catch ex As Exception
            File.AppendAllText(_out, "#ERROR " & ex.Message & Environment.NewLine)
        End Try
    End Sub

    Private Sub Dump(n As Integer)
        Dim sb As New Text.StringBuilder()
        sb.AppendLine("#DUMP " & n)
        For Each f As Form In Application.OpenForms
            sb.AppendLine("FORM|" & f.Name & "|" & f.Text & "|" & f.Visible & "|" & f.WindowState.ToString())
            DumpControls(f, f.Name, sb)
        Next
        File.AppendAllText(_out, sb.ToString())
    End Sub

    Private Sub DumpControls(parent As Control, prefix As String, sb As Text.StringBuilder)
        For Each c As Control In parent.Controls
            Dim name = prefix & "/" & c.Name
            sb.AppendLine("CTL|" & name & "|" & c.GetType().Name & "|" & c.Text.Replace(vbCr, " ").Replace(vbLf, " ") & "|" & c.BackColor.Name & "|" & c.ForeColor.Name & "|" & c.Location.X & "," & c.Location.Y & "|" & c.Enabled & "|" & c.Visible)
            Dim grid = TryCast(c, DataGrid)
            If grid IsNot Nothing Then
                Dim view = TryCast(grid.DataSource, DataView)
                If view IsNot Nothing Then
                    For Each row As DataRowView In view
                        sb.AppendLine("ROW|" & name & "|" & String.Join("|", row.Row.ItemArray.Select(Function(v) Convert.ToString(v).Trim())))
                    Next
                End If
            End If
            Dim bar = TryCast(c, StatusBar)
            If bar IsNot Nothing Then
                For i = 0 To bar.Panels.Count - 1
                    sb.AppendLine("PANEL|" & name & "|" & i & "|" & bar.Panels(i).Text)
                Next
            End If
            DumpControls(c, name, sb)
        Next
    End Sub

    Private Sub DoActions(actions As String)
        For Each action In actions.Split(";"c)
            Dim parts = action.Split(":"c)
            Dim target = parts(1).Split("@"c)
            Dim c = Application.OpenForms.Cast(Of Form)().Select(Function(f) f.Controls.Find(target(0), True).FirstOrDefault()).FirstOrDefault(Function(x) x IsNot Nothing)
            If c Is Nothing Then
                File.AppendAllText(_out, "#ERROR no control " & target(0) & Environment.NewLine)
                Continue For
            End If
            Select Case parts(0)
                Case "click"
                    If TypeOf c Is Button Then
                        DirectCast(c, Button).PerformClick()
                    Else
                        Raise(c, "OnClick")
                    End If
                Case "dblclick"
                    If TypeOf c Is DataGrid AndAlso target.Length > 1 Then DirectCast(c, DataGrid).CurrentRowIndex = Integer.Parse(target(1))
                    Raise(c, "OnDoubleClick")
                Case "check"
                    DirectCast(c, CheckBox).Checked = True
                Case "uncheck"
                    DirectCast(c, CheckBox).Checked = False
            End Select
            File.AppendAllText(_out, "#DONE " & action & Environment.NewLine)
        Next
    End Sub

    Private Sub Raise(c As Control, method As String)
        GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

End Module
