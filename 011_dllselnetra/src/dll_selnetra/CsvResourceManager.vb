' Supplies a named catalogue as CSV text from one of three sources: a resource built into the
' assembly, a file in the relative cat folder, or a SQL Server table of the same name. For the
' table, ReadFromDb opens one connection that GetSchemaTable and GetData share. It then writes an
' unquoted header line and double-quoted values, which CsvParser.ParseCsv can read back.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text

Namespace dll_selnetra
Public Class CsvResourceManager
    ''' <summary>
    ''' fromDb is checked first and wins when both flags are True; with neither flag, the embedded
    ''' resource is used. When fromCsv is set but the file is absent, control falls to the final
    ''' empty-string return. For example, GetCsvData("BDTAireM3rCfg", fromCsv:=True) with no such
    ''' file yields String.Empty.
    ''' </summary>
    Public Shared Function GetCsvData(ByVal fileName As String, Optional ByVal fromDb As Boolean = False, Optional ByVal fromCsv As Boolean = False) As String
        Select Case fileName
            Case "BDTAireM3rCatCom"
                If fromDb Then
                    Return ReadFromDb(fileName)
                ElseIf fromCsv Then
                    ' The relative path resolves against the process's current directory.
                    If File.Exists("cat/" & fileName & ".csv") Then Return ReadCsv("cat/" & fileName & ".csv")
                Else
                    Return My.Resources.BDTAireM3rCatCom.ToString()
                End If
            Case "BDTAireM3rCatMsg"
                If fromDb Then
                    Return ReadFromDb(fileName)
                ElseIf fromCsv Then
                    If File.Exists("cat/" & fileName & ".csv") Then Return ReadCsv("cat/" & fileName & ".csv")
                Else
                    Return My.Resources.BDTAireM3rCatMsg.ToString()
                End If
            Case "BDTAireM3rCatEndPoint"
                If fromDb Then
                    Return ReadFromDb(fileName)
                ElseIf fromCsv Then
                    If File.Exists("cat/" & fileName & ".csv") Then Return ReadCsv("cat/" & fileName & ".csv")
                Else
                    Return My.Resources.BDTAireM3rCatEndPoint.ToString()
                End If
            Case "BDTAireM3rCatPro"
                If fromDb Then
                    Return ReadFromDb(fileName)
                ElseIf fromCsv Then
                    If File.Exists("cat/" & fileName & ".csv") Then Return ReadCsv("cat/" & fileName & ".csv")
                Else
                    Return My.Resources.BDTAireM3rCatPro.ToString()
                End If
            Case "BDTAireM3rCfg"
                If fromDb Then
                    Return ReadFromDb(fileName)
                ElseIf fromCsv Then
                    If File.Exists("cat/" & fileName & ".csv") Then Return ReadCsv("cat/" & fileName & ".csv")
                Else
                    Return My.Resources.BDTAireM3rCfg.ToString()
                End If
            Case "BDTAireM3rCatSvc"
                If fromDb Then
                    Return ReadFromDb(fileName)
                ElseIf fromCsv Then
                    If File.Exists("cat/" & fileName & ".csv") Then Return ReadCsv("cat/" & fileName & ".csv")
                Else
                    Return My.Resources.BDTAireM3rCatSvc.ToString()
                End If
            Case "BDTAireM3rCdx"
                If fromDb Then
                    Return ReadFromDb(fileName)
                Else
                    Return String.Empty
                End If

            Case Else
                Return String.Empty
        End Select
        Return String.Empty
    End Function

    Public Shared Function ReadCsv(ByVal filePath As String) As String
        ' True lets a byte-order mark pick the encoding; without one, UTF-8 is assumed.
        Using reader As New StreamReader(filePath, True)
            Return reader.ReadToEnd()
        End Using
    End Function

    Public Shared Function ReadFromDb(tableName As String) As String
        Dim csvData As String = String.Empty
        Using connection As New SqlConnection(Vars.mCnnBDTAire)
            connection.Open()
            Dim schemaTable As DataTable = GetSchemaTable(connection, tableName)
            Dim csvBuilder As New StringBuilder()

            ' Identity columns are left out, so each line holds only the values that an INSERT
            ' with no column list expects, as DataInserter.InsertData builds.
            Dim columnNames() As String = (From row As DataRow In schemaTable.Rows
                                           Where CBool(row("IsIdentity")) = False
                                           Select ColumnName = row("COLUMN_NAME").ToString()).ToArray()

            Dim columnNamesLine As String = String.Join(",", columnNames)
            csvBuilder.AppendLine(columnNamesLine)

            Dim data As DataTable = GetData(connection, tableName)
            For Each row As DataRow In data.Rows
                ' Values are read by the names kept above, so the fields line up with the header.
                ' A DBNull cell prints as an empty quoted field.
                Dim values() As String = (From colName As String In columnNames
                                          Select QuoteValue(row(colName).ToString())).ToArray()
                Dim line As String = String.Join(",", values)
                csvBuilder.AppendLine(line)
            Next

            csvData = csvBuilder.ToString()
        End Using
        Return csvData
    End Function

    Private Shared Function GetSchemaTable(connection As SqlConnection, tableName As String) As DataTable
        Dim schemaTable As New DataTable()
        ' COLUMNPROPERTY returns 1 for an identity column and 0 otherwise; the table name is bound
        ' as a parameter.
        Using command As New SqlCommand("SELECT COLUMN_NAME, COLUMNPROPERTY(object_id(TABLE_NAME), COLUMN_NAME, 'IsIdentity') AS IsIdentity FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = @TableName", connection)
            command.Parameters.AddWithValue("@TableName", tableName)
            Using reader As SqlDataReader = command.ExecuteReader()
                schemaTable.Load(reader)
            End Using
        End Using
        Return schemaTable
    End Function

    Private Shared Function GetData(connection As SqlConnection, tableName As String) As DataTable
        Dim data As New DataTable()
        ' A table name cannot be a parameter, so it is bracketed with each ] doubled: a]b becomes
        ' [a]]b].
        Using adapter As New SqlDataAdapter("SELECT * FROM [" & tableName.Replace("]", "]]") & "]", connection)
            adapter.Fill(data)
        End Using
        Return data
    End Function

    ''' <summary>
    ''' Doubles any inner quote and wraps the result in quotes: ab"c becomes "ab""c". Empty input
    ''' gives "", so empty and null cells look the same.
    ''' </summary>
    Private Shared Function QuoteValue(value As String) As String
        If String.IsNullOrEmpty(value) Then Return """"""
        Dim escapedValue As String = value.Replace("""", """""")
        Return """" & escapedValue & """"
    End Function
End Class
End Namespace
