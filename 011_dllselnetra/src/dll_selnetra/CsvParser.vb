' Turns comma-separated text into a DataTable. The first record names the columns and each later
' record becomes a row of strings, with quoted fields honoured.
Imports Microsoft.VisualBasic.FileIO
Imports System.Data
Imports System.IO

Namespace dll_selnetra
Public Class CsvParser
    Public Shared Function ParseCsv(ByVal csvData As String) As DataTable
        Dim dataTable As New DataTable()

        ' Any exception ends parsing and returns the table as built so far. This includes empty
        ' input, where ReadFields returns Nothing, and a record with more fields than there are
        ' headers.
        Try
            Using parser As New TextFieldParser(New StringReader(csvData))
                parser.TextFieldType = FieldType.Delimited
                parser.SetDelimiters(",")

                Dim headers() As String = parser.ReadFields()
                For Each header As String In headers
                    dataTable.Columns.Add(header)
                Next

                While Not parser.EndOfData
                    Dim currentRow() As String = parser.ReadFields()
                    ' A record with fewer fields than headers leaves the remaining columns at
                    ' DBNull.
                    dataTable.Rows.Add(currentRow)
                End While
            End Using
        Catch ex As Exception
        End Try

        Return dataTable
    End Function
End Class
End Namespace
