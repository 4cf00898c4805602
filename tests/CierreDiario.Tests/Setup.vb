' Test helpers for 001: the one-letter folder the code takes as its drive (Mid(CurDir, 1, 2)), laid out as an
' installation has it, and BDPdv in the SQL Server stand-in with its files where the daily close detaches,
' zips and re-attaches them: <drive>\SierraBD\Pdv\BDPdv_Data.mdf and BDPdv_Log.ldf.
Public Class DriveFixture
    Implements IDisposable

    Public Const Drive As String = "/j"
    Public ReadOnly Db As TestSupport.SqlStandIn

    Public Sub New()
        Run("rm", "-rf " & Drive)
        For Each folder In {"/SierraBD/Pdv", "/BkPdv/Bk", "/SierraDocs/Pdv"}
            Directory.CreateDirectory(Drive & folder)
        Next
        ' The README's run convention for the hard-coded c:\ paths: the stand-in's C: (data/C) and, for the
        ' Svr.log the close writes to c:\SierraDocs\Pdv from the \SierraBD\Pdv folder it changed to, the
        ' relative "c:" there, both lead to the run folder.
        Db = TestSupport.SqlStandIn.Start("BDPdv")
        Run("ln", "-sfn " & Drive & " " & Db.DataFolder & "/C")
        Run("ln", "-sfn " & Drive & " " & Drive & "/SierraBD/Pdv/c:")
        ' Move BDPdv to the installation's files, the way a backup is put back.
        Db.Execute("master", "BACKUP DATABASE BDPdv TO DISK = '" & Drive & "/setup.bak' WITH COPY_ONLY")
        Db.Execute("master", "RESTORE DATABASE BDPdv FROM DISK = '" & Drive & "/setup.bak' WITH REPLACE, " &
                   "MOVE 'BDPdv' TO '" & Drive & "/SierraBD/Pdv/BDPdv_Data.mdf', MOVE 'BDPdv_log' TO '" & Drive & "/SierraBD/Pdv/BDPdv_Log.ldf'")
        File.Delete(Drive & "/setup.bak")
    End Sub

    ''' <summary>Runs a statement with @p0, @p1, ... against a database of the stand-in.</summary>
    Public Function Exec(db As String, sql As String, ParamArray values As Object()) As Integer
        Return Me.Db.Execute(db, sql, values)
    End Function

    Public Function Value(sql As String) As Object
        Return Db.Scalar("BDPdv", sql)
    End Function

    Public Shared Sub Run(program As String, arguments As String)
        Dim psi As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False}
        Using p = Process.Start(psi)
            p.WaitForExit()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.SetCurrentDirectory("/")
        Db.Dispose()
        Run("rm", "-rf " & Drive)
    End Sub
End Class
