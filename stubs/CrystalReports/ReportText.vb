' Part of the Crystal Reports stand-in: turns what a report was given into plain text (the stand-in
' reads no .rpt layout). Used for the PDF export, the printer spool and the viewer.

Friend Module ReportText

    Friend Function Render(rep As ReportDocument, parameters As IList(Of KeyValuePair(Of String, Object)),
                           sources As IList(Of Object), subs As IList(Of ReportDocument)) As String
        Dim sb As New StringBuilder()
        AppendReport(sb, rep, parameters, sources, "")
        For Each s In subs
            sb.AppendLine()
            sb.AppendLine("Subreport: " & s.Name)
            AppendReport(sb, s, s.ParameterValues, s.SourcesForText, "  ")
        Next
        Return sb.ToString()
    End Function

    Private Sub AppendReport(sb As StringBuilder, rep As ReportDocument, parameters As IList(Of KeyValuePair(Of String, Object)),
                             sources As IList(Of Object), indent As String)
        If indent = "" Then sb.AppendLine("Report: " & rep.Name)
        If parameters.Count > 0 Then
            sb.AppendLine(indent & "Parameters:")
            For Each p In parameters
                sb.AppendLine(indent & "  " & p.Key & " = " & Show(p.Value))
            Next
        End If
        For Each src In sources
            If TypeOf src Is DataSet Then
                For Each t As DataTable In DirectCast(src, DataSet).Tables
                    AppendTable(sb, t, indent)
                Next
            ElseIf TypeOf src Is DataTable Then
                AppendTable(sb, DirectCast(src, DataTable), indent)
            ElseIf TypeOf src Is IEnumerable AndAlso Not TypeOf src Is String Then
                Dim n = 0
                Dim lines As New List(Of String)
                For Each o In DirectCast(src, IEnumerable)
                    lines.Add(indent & "  " & Show(o))
                    n += 1
                Next
                sb.AppendLine(indent & "Data: " & src.GetType().Name & " (" & n & " rows)")
                For Each l In lines
                    sb.AppendLine(l)
                Next
            Else
                sb.AppendLine(indent & "Data: " & Show(src))
            End If
        Next
    End Sub

    Private Sub AppendTable(sb As StringBuilder, t As DataTable, indent As String)
        sb.AppendLine(indent & "Data: " & If(String.IsNullOrEmpty(t.TableName), "Table", t.TableName) & " (" & t.Rows.Count & " rows)")
        If t.Columns.Count = 0 Then Return
        sb.AppendLine(indent & "  " & String.Join(" | ", t.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName)))
        For Each r As DataRow In t.Rows
            If r.RowState = DataRowState.Deleted Then Continue For
            sb.AppendLine(indent & "  " & String.Join(" | ", r.ItemArray.Select(Function(v) Show(v))))
        Next
    End Sub

    Friend Function Show(v As Object) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
        If TypeOf v Is Byte() Then Return "[" & DirectCast(v, Byte()).Length & " bytes]"
        If TypeOf v Is String Then Return DirectCast(v, String)
        If TypeOf v Is CrystalDecisions.Shared.ParameterDiscreteValue Then Return Show(DirectCast(v, CrystalDecisions.Shared.ParameterDiscreteValue).Value)
        If TypeOf v Is IEnumerable Then
            Return String.Join(", ", DirectCast(v, IEnumerable).Cast(Of Object)().Select(Function(o) Show(o)))
        End If
        If TypeOf v Is Date Then Return DirectCast(v, Date).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

End Module
