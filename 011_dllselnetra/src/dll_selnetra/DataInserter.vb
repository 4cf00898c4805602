' Loads every row of a DataTable into a named SQL Server table, optionally emptying the table
' first, and reports success as a Boolean instead of throwing. Each row becomes its own
' parameterised INSERT on one shared connection.
Imports System.Data
Imports System.Data.SqlClient

Namespace dll_selnetra
Public Class DataInserter
    Public Shared Function InsertData(ByVal dataTable As DataTable, ByVal tableName As String, Optional ByVal truncate As Boolean = False) As Boolean
        Dim result As Boolean = False
        Try
            Using connection As New SqlConnection(Vars.mCnnBDTAire)
                connection.Open()

                ' TRUNCATE runs before any insert and is not undone if a later insert fails.
                If truncate Then
                    Dim truncateCommand As New SqlCommand()
                    truncateCommand.Connection = connection
                    Dim truncateSql As String = "TRUNCATE TABLE [" & tableName.Replace("]", "]]") & "]"
                    truncateCommand.CommandText = truncateSql
                    truncateCommand.ExecuteNonQuery()
                End If
                For Each row As DataRow In dataTable.Rows
                    Dim command As New SqlCommand()
                    command.Connection = connection

                    Dim columnNames() As String = (From column As DataColumn In dataTable.Columns Select column.ColumnName).ToArray()
                    ' Placeholders are numbered by column position (@p0, @p1 and so on) to match
                    ' the parameters added below.
                    Dim placeholders() As String = (From column As DataColumn In dataTable.Columns Select "@p" & dataTable.Columns.IndexOf(column)).ToArray()

                    Dim columnNamesString As String = String.Join(",", columnNames)
                    Dim placeholdersString As String = String.Join(",", placeholders)

                    ' No column list is given, so the DataTable's columns must match the target
                    ' table's non-identity columns in count and order.
                    Dim sql As String = "INSERT INTO [" & tableName.Replace("]", "]]") & "] VALUES (" & placeholdersString & ")"

                    command.CommandText = sql

                    For Each column As DataColumn In dataTable.Columns
                        command.Parameters.AddWithValue("@p" & dataTable.Columns.IndexOf(column), row(column))
                    Next

                    command.ExecuteNonQuery()
                Next
            End Using
            ' True is reached only after every row is inserted. With no transaction, rows written
            ' before an exception stay in the table when False is returned.
            result = True
        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function
End Class
End Namespace
