' Stand-in for CrystalDecisions.Windows.Forms (Crystal Reports viewer control): shows the report's
' text (name, parameter values, data rows) in a read-only text box. Its children are a PageView
' (holding a TabControl with one page, as the forms expect) and a StatusBar.

Namespace CrystalDecisions.Windows.Forms

    ''' <summary>The page area of the viewer. Its first child is the TabControl the forms restyle.</summary>
    Public Class PageView
        Inherits System.Windows.Forms.Control

        Friend ReadOnly Tabs As New System.Windows.Forms.TabControl()
        Friend ReadOnly Page As New System.Windows.Forms.TabPage("Main Report")
        Friend ReadOnly TextView As New System.Windows.Forms.TextBox()

        Public Sub New()
            TextView.Multiline = True
            TextView.ReadOnly = True
            TextView.ScrollBars = System.Windows.Forms.ScrollBars.Both
            TextView.WordWrap = False
            TextView.Font = New Font(FontFamily.GenericMonospace, 8.0!)
            TextView.BackColor = Color.White
            TextView.Dock = System.Windows.Forms.DockStyle.Fill
            TextView.Name = "ReportText"
            Page.Controls.Add(TextView)
            Tabs.TabPages.Add(Page)
            Tabs.Dock = System.Windows.Forms.DockStyle.Fill
            Controls.Add(Tabs)
        End Sub
    End Class

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.UserControl

        Private ReadOnly _pageView As New PageView()
        Private ReadOnly _status As New System.Windows.Forms.StatusBar()
        Private _source As Object
        Private _doc As ReportDocument

        Public Sub New()
            _pageView.Dock = System.Windows.Forms.DockStyle.Fill
            _status.Dock = System.Windows.Forms.DockStyle.Bottom
            Controls.Add(_pageView)
            Controls.Add(_status)
        End Sub

        Public Property ActiveViewIndex As Integer = -1
        ''' <summary>
        ''' These options are only stored and never change what is shown, whereas in Crystal Reports
        ''' they show or hide the group tree and toolbar buttons, and the selection formulas filter
        ''' the report's records.
        ''' </summary>
        Public Property DisplayGroupTree As Boolean = True
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""

        ''' <summary>A ReportDocument, an ICachedReport (its CreateReport is shown) or a report file path.</summary>
        Public Property ReportSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                If _doc IsNot Nothing Then RemoveHandler _doc.Changed, AddressOf SourceChanged
                _source = value
                _doc = Nothing
                If TypeOf value Is ReportDocument Then
                    _doc = DirectCast(value, ReportDocument)
                ElseIf TypeOf value Is ICachedReport Then
                    _doc = DirectCast(value, ICachedReport).CreateReport()
                ElseIf TypeOf value Is String Then
                    _doc = New ReportDocument()
                    _doc.Load(DirectCast(value, String))
                End If
                If _doc IsNot Nothing Then AddHandler _doc.Changed, AddressOf SourceChanged
                ShowReport()
            End Set
        End Property

        ''' <summary>What the viewer shows now.</summary>
        Public ReadOnly Property DisplayedText As String
            Get
                Return _pageView.TextView.Text
            End Get
        End Property

        ''' <summary>
        ''' The body is empty, so the zoom level is ignored; the real viewer rescales the displayed
        ''' page.
        ''' </summary>
        Public Sub Zoom(zoomLevel As Integer)
        End Sub

        Public Overrides Sub Refresh()
            ShowReport()
            MyBase.Refresh()
        End Sub

        ''' <summary>
        ''' This only re-renders the current document's text, where the real viewer refreshes the
        ''' report's data from its source.
        ''' </summary>
        Public Sub RefreshReport()
            ShowReport()
        End Sub

        Private Sub SourceChanged(sender As Object, e As EventArgs)
            ShowReport()
        End Sub

        Private Sub ShowReport()
            Dim text = ""
            If _doc IsNot Nothing AndAlso _doc.IsLoaded Then
                text = _doc.RenderText()
                _status.Text = _doc.Name
            Else
                _status.Text = ""
            End If
            _pageView.TextView.Text = text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _doc IsNot Nothing Then RemoveHandler _doc.Changed, AddressOf SourceChanged
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
