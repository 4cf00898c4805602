' Starts one SQL Server stand-in for the tests of a class, with database "Shop" made from Shop.sql.
Public Class StandInFixture
    Implements IDisposable

    Public ReadOnly Sql As SqlStandIn

    Public Sub New()
        Sql = SqlStandIn.Start("Shop", "Other")
        Dim script = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Shop.sql"))
        For Each batch In Text.RegularExpressions.Regex.Split(script, "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline)
            If batch.Trim() <> "" Then Sql.Execute("Shop", batch)
        Next
    End Sub

    Public Function Open(db As String) As SqlConnection
        Dim cn As New SqlConnection(Sql.ConnectionString(db))
        cn.Open()
        Return cn
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Sql.Dispose()
    End Sub
End Class
