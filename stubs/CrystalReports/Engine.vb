' Stand-in for CrystalDecisions.CrystalReports.Engine (Crystal Reports runtime), a renderer.
' No .rpt is read: a report is known by its file name (Load) or by its typed class (ReportClass).
' What the code hands it (parameter values, data sources, subreport data) is kept and rendered as
' plain text: ExportToDisk/Export write that text as a PDF, PrintToPrinter writes it to the printer
' stand-in (PrinterStandIn.Spool), CrystalReportViewer shows it.

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class CrystalReportsException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    ''' <summary>Load of a report file that isn't there, or use of a report not loaded.</summary>
    Public Class LoadSaveReportException
        Inherits CrystalReportsException
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class InvalidArgumentException
        Inherits CrystalReportsException
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ExportException
        Inherits CrystalReportsException
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class Section
        Public Sub New(index As Integer)
            Me.Index = index
            Name = "Section" & (index + 1).ToString()
        End Sub
        Public ReadOnly Property Index As Integer
        Public Property Name As String
    End Class

    Public Class Sections
        Private ReadOnly _items As New Dictionary(Of Integer, Section)
        Default Public ReadOnly Property Item(index As Integer) As Section
            Get
                If Not _items.ContainsKey(index) Then _items(index) = New Section(index)
                Return _items(index)
            End Get
        End Property
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections()
    End Class

    Public Class ParameterFieldDefinition
        Implements IParameterField
        Public Sub New(index As Integer)
            Me.Index = index
        End Sub
        Public ReadOnly Property Index As Integer
        Public Property Name As String = "" Implements IParameterField.Name
    End Class

    Public Class ParameterFieldDefinitions
        Private ReadOnly _items As New Dictionary(Of Integer, ParameterFieldDefinition)
        Default Public ReadOnly Property Item(index As Integer) As ParameterFieldDefinition
            Get
                If Not _items.ContainsKey(index) Then _items(index) = New ParameterFieldDefinition(index)
                Return _items(index)
            End Get
        End Property
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions()
    End Class

    Public Class PrintOptions
        ''' <summary>Printer the job goes to: a folder of that name under the spool root.</summary>
        Public Property PrinterName As String = ""
    End Class

    ''' <summary>The subreports of a report by name; a name not seen before is added.</summary>
    Public Class Subreports
        Private ReadOnly _owner As ReportDocument
        Friend ReadOnly Items As New List(Of ReportDocument)
        Friend Sub New(owner As ReportDocument)
            _owner = owner
        End Sub
        Default Public ReadOnly Property Item(name As String) As ReportDocument
            Get
                For Each r In Items
                    If String.Equals(r.Name, name, StringComparison.OrdinalIgnoreCase) Then Return r
                Next
                Dim s As New ReportDocument()
                s.SetName(name)
                s.Parent = _owner
                Items.Add(s)
                Return s
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
    End Class

    Public Class ReportDocument
        Inherits Component

        Private _name As String
        Private _loaded As Boolean
        Private ReadOnly _parameters As New List(Of KeyValuePair(Of String, Object))
        Private ReadOnly _sources As New List(Of Object)
        Private _subreports As Subreports
        Friend Parent As ReportDocument

        ''' <summary>Raised when what the report shows changes (the viewer redraws).</summary>
        Public Event Changed As EventHandler

        Public Sub New()
        End Sub

        Friend Sub SetName(name As String)
            _name = name
            _loaded = True
        End Sub

        ''' <summary>The report's name: the file name Load was given, or the typed class's resource name.</summary>
        Public Overridable ReadOnly Property Name As String
            Get
                Return If(_name, "")
            End Get
        End Property

        ''' <summary>The path given to Load ("" for a typed report).</summary>
        Public ReadOnly Property FileName As String = ""

        Public Overridable ReadOnly Property IsLoaded As Boolean
            Get
                Return _loaded
            End Get
        End Property

        Public ReadOnly Property PrintOptions As New PrintOptions()
        Public ReadOnly Property ExportOptions As New ExportOptions()
        Public ReadOnly Property ReportDefinition As New ReportDefinition()
        Public ReadOnly Property DataDefinition As New DataDefinition()

        Public ReadOnly Property Subreports As Subreports
            Get
                CheckLoaded()
                If _subreports Is Nothing Then _subreports = New Subreports(Me)
                Return _subreports
            End Get
        End Property

        ''' <summary>Opens a report file. A path that isn't there fails as Crystal does; the file's
        ''' content is not read (the stand-in knows the report by its name).</summary>
        Public Overridable Sub Load(filename As String)
            Load(filename, 0)
        End Sub

        Public Overridable Sub Load(filename As String, openMethod As Integer)
            If String.IsNullOrEmpty(filename) OrElse Not System.IO.File.Exists(filename) Then
                Throw New LoadSaveReportException("Invalid report file path.")
            End If
            _FileName = filename
            Dim n = filename
            Dim cut = Math.Max(n.LastIndexOf("\"c), n.LastIndexOf("/"c))
            If cut >= 0 Then n = n.Substring(cut + 1)
            If n.ToLowerInvariant().EndsWith(".rpt") Then n = n.Substring(0, n.Length - 4)
            _name = n
            _loaded = True
            _parameters.Clear()
            _sources.Clear()
            _subreports = Nothing
            OnChanged()
        End Sub

        Protected Sub CheckLoaded()
            If Not IsLoaded Then Throw New LoadSaveReportException("Load report failed.")
        End Sub

        Public Overridable Sub SetDataSource(dataSet As DataSet)
            SetSource(dataSet)
        End Sub

        Public Overridable Sub SetDataSource(dataTable As DataTable)
            SetSource(dataTable)
        End Sub

        Public Overridable Sub SetDataSource(enumerable As IEnumerable)
            SetSource(enumerable)
        End Sub

        Public Overridable Sub SetDataSource(dataReader As IDataReader)
            Dim t As New DataTable()
            t.Load(dataReader)
            SetSource(t)
        End Sub

        Public Overridable Sub SetDataSource(val As Object)
            SetSource(val)
        End Sub

        Private Sub SetSource(val As Object)
            CheckLoaded()
            _sources.Clear()
            ' A DataTable is copied as it is now, as Crystal reads the rows when the source is set.
            If TypeOf val Is DataTable Then
                _sources.Add(DirectCast(val, DataTable).Copy())
            ElseIf TypeOf val Is DataSet Then
                _sources.Add(DirectCast(val, DataSet).Copy())
            ElseIf val IsNot Nothing Then
                _sources.Add(val)
            End If
            OnChanged()
        End Sub

        Public Overridable Sub SetParameterValue(name As String, val As Object)
            CheckLoaded()
            For i = 0 To _parameters.Count - 1
                If String.Equals(_parameters(i).Key, name, StringComparison.OrdinalIgnoreCase) Then
                    _parameters(i) = New KeyValuePair(Of String, Object)(_parameters(i).Key, val)
                    OnChanged()
                    Return
                End If
            Next
            _parameters.Add(New KeyValuePair(Of String, Object)(name, val))
            OnChanged()
        End Sub

        Public Overridable Sub SetParameterValue(index As Integer, val As Object)
            SetParameterValue("Parameter" & index.ToString(), val)
        End Sub

        Public Overridable Sub SetParameterValue(name As String, val As Object, subreport As String)
            Subreports(subreport).SetParameterValue(name, val)
        End Sub

        ''' <summary>Parameter values as set, in the order first set.</summary>
        Public ReadOnly Property ParameterValues As IList(Of KeyValuePair(Of String, Object))
            Get
                Return _parameters.AsReadOnly()
            End Get
        End Property

        Friend ReadOnly Property SourcesForText As IList(Of Object)
            Get
                Return _sources.AsReadOnly()
            End Get
        End Property

        ''' <summary>The report as plain text: name, parameters, data rows, then each subreport.</summary>
        Public Function RenderText() As String
            CheckLoaded()
            Return ReportText.Render(Me, _parameters, _sources, If(_subreports Is Nothing, New List(Of ReportDocument), _subreports.Items))
        End Function

        ''' <summary>Prints to PrintOptions.PrinterName: each copy is one file in that printer's spool folder.</summary>
        Public Overridable Sub PrintToPrinter(nCopies As Integer, collated As Boolean, startPageN As Integer, endPageN As Integer)
            CheckLoaded()
            Dim text = RenderText()
            For i = 1 To Math.Max(1, nCopies)
                PrinterStandIn.Spool.WriteText(PrintOptions.PrinterName, Name, text)
            Next
        End Sub

        Public Overridable Sub ExportToDisk(formatType As ExportFormatType, fileName As String)
            CheckLoaded()
            If String.IsNullOrEmpty(fileName) Then Throw New ExportException("Missing export file name.")
            Select Case formatType
                Case ExportFormatType.PortableDocFormat
                    Try
                        System.IO.File.WriteAllBytes(fileName, SimplePdf.Build(Name, RenderText()))
                    Catch ex As IOException
                        Throw New ExportException("Error in File " & fileName & ": " & ex.Message, ex)
                    Catch ex As UnauthorizedAccessException
                        Throw New ExportException("Error in File " & fileName & ": " & ex.Message, ex)
                    End Try
                Case ExportFormatType.Text
                    System.IO.File.WriteAllText(fileName, RenderText())
                Case Else
                    Throw New ExportException("Export format " & formatType.ToString() & " is not supported by the stand-in.")
            End Select
        End Sub

        ''' <summary>Exports as ExportOptions say (disk file, PDF).</summary>
        Public Overridable Sub Export()
            CheckLoaded()
            Dim o = ExportOptions
            If o.ExportDestinationType <> ExportDestinationType.DiskFile Then Throw New ExportException("Invalid export destination type.")
            Dim d = TryCast(o.DestinationOptions, DiskFileDestinationOptions)
            If d Is Nothing Then Throw New ExportException("Missing export options.")
            ExportToDisk(o.ExportFormatType, d.DiskFileName)
        End Sub

        ''' <summary>Unloads the report: what was set on it is dropped.</summary>
        Public Overridable Sub Close()
            _loaded = False
            _parameters.Clear()
            _sources.Clear()
            _subreports = Nothing
            OnChanged()
        End Sub

        Protected Friend Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
            If Parent IsNot Nothing Then Parent.OnChanged()
        End Sub
    End Class

    ''' <summary>Base of the typed report classes (cyr*): the report is known by its resource name.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Public Sub New()
        End Sub

        Public Overridable Property ResourceName As String = ""
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String = ""

        Public Overrides ReadOnly Property Name As String
            Get
                Dim n = If(ResourceName, "")
                If n = "" Then n = Me.GetType().Name
                If n.ToLowerInvariant().EndsWith(".rpt") Then n = n.Substring(0, n.Length - 4)
                Return n
            End Get
        End Property

        ''' <summary>A typed report is embedded in the program, so it is always there to use
        ''' (after Close it is opened again, empty, on next use).</summary>
        Public Overrides ReadOnly Property IsLoaded As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

End Namespace
