' Trims leading and trailing spaces from every string cell of a DataTable in place and returns
' that same table.
Imports System.Data
Imports System.Data.SqlClient

Namespace dll_selnetra
Module Functions
#Region "TRIM A DATA TABLE"
    Friend Function Trim_Datatable(ByVal dt As DataTable) As DataTable
        For Each dr As DataRow In dt.Rows
            For Each column As DataColumn In dt.Columns
                If column.DataType IsNot System.Type.GetType("System.String") Then
                    'Do nothing if the column is not of type string.
                ElseIf IsDBNull(dr(column.ColumnName)) Then
                    ' Only String columns reach here. Their DBNull cells become empty strings, and
                    ' for example "  ab " becomes "ab".
                    dr(column.ColumnName) = ""
                Else
                    dr(column.ColumnName) = dr(column.ColumnName).trim()
                End If
            Next
        Next
        Return dt
    End Function
#End Region
End Module
End Namespace
