' Tests of the SQL Server stand-in through Mono's SqlClient: the parameter path, typed results, dates,
' the T-SQL rewrites, errors, and the administration the parts send (attach/detach, backup/restore).
Public Class StandInTests
    Implements IClassFixture(Of StandInFixture)

    ''' <summary>
    ''' The fixture is created once for the whole class and shared by every test, so rows and tables
    ''' one test adds to Shop stay visible to the others; several assertions below use &gt;= or
    ''' filter on their own keys for that reason.
    ''' </summary>
    Private ReadOnly F As StandInFixture
    Private ReadOnly S As SqlStandIn

    ''' <summary>
    ''' xUnit passes in the one shared StandInFixture; S is only a shorter handle on its SqlStandIn.
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        F = fixture
        S = fixture.Sql
    End Sub

    <Fact>
    Public Sub Parameters_of_every_type_go_in_and_come_back_typed()
        ' The 5000 bytes run 0 to 250 and wrap, e.g. i = 251 gives 0 and i = 255 gives 4, so the
        ' image round trip is compared against a non-constant pattern.
        Dim img = Enumerable.Range(0, 5000).Select(Function(i) CByte(i Mod 251)).ToArray()
        Using cn = F.Open("Shop")
            Using cmd As New SqlCommand("INSERT INTO Prod (Prod_Cve, Prod_Des, Prod_Pre, Prod_Fec, Prod_Can, Prod_Big, Prod_Not, Prod_Img) VALUES (@Cve, @Des, @Pre, @Fec, @Can, @Big, @Not, @Img)", cn)
                ' Every parameter goes through SqlClient's typed parameter path, one per SqlDbType
                ' the parts send, including the large Text and Image values.
                cmd.Parameters.Add("@Cve", SqlDbType.VarChar, 5).Value = "P1"
                cmd.Parameters.Add("@Des", SqlDbType.VarChar, 40).Value = "Agua de Jamaica ñ"
                cmd.Parameters.Add("@Pre", SqlDbType.Decimal).Value = 1234.56D
                cmd.Parameters.Add("@Fec", SqlDbType.DateTime).Value = New DateTime(2024, 2, 29, 23, 59, 58)
                cmd.Parameters.Add("@Can", SqlDbType.SmallInt).Value = CShort(-7)
                cmd.Parameters.Add("@Big", SqlDbType.BigInt).Value = 9000000000L
                cmd.Parameters.Add("@Not", SqlDbType.Text).Value = New String("x"c, 9000)
                cmd.Parameters.Add("@Img", SqlDbType.Image).Value = img
                ' ExecuteNonQuery returns the affected row count, one for a single VALUES row.
                Assert.Equal(1, cmd.ExecuteNonQuery())
            End Using
            Using cmd As New SqlCommand("SELECT Prod_Id, Prod_Cve, Prod_Des, Prod_Pre, Prod_Fec, Prod_Can, Prod_Big, Prod_Not, Prod_Img FROM Prod WHERE Prod_Cve = @Cve AND Prod_Pre = @Pre", cn)
                ' The key is sent in lower case and still finds "P1", relying on the
                ' case-insensitive comparison tested further down.
                cmd.Parameters.Add("@Cve", SqlDbType.VarChar, 5).Value = "p1"
                cmd.Parameters.Add("@Pre", SqlDbType.Decimal).Value = 1234.56D
                Using rd = cmd.ExecuteReader()
                    Assert.True(rd.Read())
                    ' The identity value expected here depends on how many rows Prod already held
                    ' before this insert.
                    Assert.Equal(3, rd.GetInt32(0))
                    ' The key comes back padded to the column's five characters even though "P1"
                    ' was sent.
                    Assert.Equal("P1   ", rd.GetString(1))
                    Assert.Equal("Agua de Jamaica ñ", rd.GetString(2))
                    Assert.Equal(1234.56D, rd.GetDecimal(3))
                    Assert.Equal(New DateTime(2024, 2, 29, 23, 59, 58), rd.GetDateTime(4))
                    Assert.Equal(CShort(-7), rd.GetInt16(5))
                    Assert.Equal(9000000000L, rd.GetInt64(6))
                    Assert.Equal(9000, rd.GetString(7).Length)
                    ' GetValue returns the stored bytes as a Byte array, compared element by
                    ' element with the original.
                    Assert.Equal(img, CType(rd.GetValue(8), Byte()))
                    ' Only one row matches key and price.
                    Assert.False(rd.Read())
                End Using
            End Using
            Using cmd As New SqlCommand("UPDATE Prod SET Prod_Can = @Can WHERE Prod_Cve = @Cve", cn)
                ' An Int parameter is sent for the smallint column; since no row has key "nope",
                ' zero rows are affected and nothing fails.
                cmd.Parameters.Add("@Can", SqlDbType.Int).Value = 4
                cmd.Parameters.Add("@Cve", SqlDbType.VarChar, 5).Value = "nope"
                Assert.Equal(0, cmd.ExecuteNonQuery())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Results_carry_SQL_Server_types_for_columns_views_and_expressions()
        ' The DataTable's column names and .NET types come from the result metadata the server
        ' sends for the view.
        Dim t = S.Table("Shop", "SELECT * FROM vwProd")
        Assert.Equal({"aCve", "aDes", "aPre", "aPor", "aSta", "aFec"}, t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal(GetType(String), t.Columns("aCve").DataType)
        Assert.Equal(GetType(Decimal), t.Columns("aPre").DataType)
        Assert.Equal(GetType(Decimal), t.Columns("aPor").DataType)
        Assert.Equal(GetType(String), t.Columns("aSta").DataType)
        Assert.Equal(GetType(DateTime), t.Columns("aFec").DataType)
        ' At least two rows, not an exact count, because other tests in the class add products.
        Assert.True(t.Rows.Count >= 2)
        ' the view's ORDER BY (with TOP (100) PERCENT) holds: descending description
        Assert.Equal("Torta", t.Rows(0)("aDes"))
        ' DataTable work the parts do on such results
        Assert.Equal(42.5D, CDec(t.Compute("SUM(aPre)", "aCve IN ('A1','B2')")))
        ' The key is matched in its padded five-character form.
        Assert.Single(t.Select("aSta = '-' AND aCve = 'A1   '"))

        Using cn = F.Open("Shop")
            ' One statement mixes an unnamed aggregate, a counted group, a literal decimal, string
            ' concatenation, LEN and arithmetic, each checked for its reported type and value.
            Using cmd As New SqlCommand("SELECT SUM(Prod_Pre), COUNT(*), MAX(Prod_Fec), 0.0000 AS aInv, 'x' + Prod_Des AS aTxt, LEN(Prod_Cve), Prod_Pre * 2 AS aDob FROM Prod WHERE Prod_Cve = 'A1' GROUP BY Prod_Des, Prod_Pre", cn)
                Using rd = cmd.ExecuteReader()
                    Assert.True(rd.Read())
                    ' The unnamed SUM reports type "decimal" and, as the last assertion shows, an
                    ' empty column name.
                    Assert.Equal("decimal", rd.GetDataTypeName(0))
                    Assert.Equal(12.5D, rd.GetDecimal(0))
                    Assert.Equal(1, rd.GetInt32(1))
                    Assert.Equal(New DateTime(2024, 3, 1, 10, 15, 0), rd.GetDateTime(2))
                    ' The literal 0.0000 is read as a decimal, not a float.
                    Assert.Equal(0D, rd.GetDecimal(3))
                    Assert.Equal("xTaco", rd.GetString(4))
                    ' LEN ignores trailing spaces, so the padded key "A1   " gives 2.
                    Assert.Equal(2, rd.GetInt32(5))
                    ' 12.5 times 2 gives 25 for the one grouped row.
                    Assert.Equal(25D, rd.GetDecimal(6))
                    Assert.Equal("", rd.GetName(0))
                End Using
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Text_compares_ignoring_case_and_trailing_spaces_like_the_default_collation()
        ' Lower-case 'a1' matches the stored key.
        Assert.Equal(1, CInt(S.Scalar("Shop", "SELECT COUNT(*) FROM Prod WHERE Prod_Cve = 'a1'")))
        ' Trailing spaces in 'TACO  ' are ignored as well as case.
        Assert.Equal(1, CInt(S.Scalar("Shop", "SELECT COUNT(*) FROM Prod WHERE Prod_Des = 'TACO  '")))
        Assert.Equal(1, CInt(S.Scalar("Shop", "SELECT COUNT(*) FROM Prod WHERE Prod_Des LIKE 'ta%'")))
        ' Bracketed names, the dbo schema prefix and upper-case table and column names all resolve
        ' to the same table.
        Assert.Equal("Taco", S.Scalar("Shop", "SELECT [Prod_Des] FROM [dbo].[PROD] WHERE PROD_CVE = 'A1'"))
        ' LEN's integer result is compared with the string '2', so an implicit conversion is
        ' needed alongside case-insensitive SUBSTRING and LEFT.
        Assert.Equal(1, CInt(S.Scalar("Shop", "SELECT COUNT(*) FROM Prod WHERE LEN(Prod_Cve) = '2' AND SUBSTRING(Prod_Cve, 1, 1) = 'a' AND LEFT(Prod_Des, 2) = 'ta'")))
    End Sub

    <Fact>
    Public Sub Dates_sent_as_yyyyMMdd_strings_compare_with_datetime_columns()
        ' The two rows use the compact yyyyMMdd form and the dashed ISO form; both must become
        ' datetime values.
        S.Execute("Shop", "INSERT INTO Vta (Vta_Cve, Vta_Can, Vta_Imp, Vta_Fec) VALUES ('A1', 1, 10.00, '20240115 08:30:00')")
        S.Execute("Shop", "INSERT INTO Vta (Vta_Cve, Vta_Can, Vta_Imp, Vta_Fec) VALUES ('A1', 2, 20.00, '2024-01-16 12:00:00')")
        ' A half-open day range: 2024-01-15 08:30 falls inside, 2024-01-16 12:00 is excluded, so
        ' the count is 1.
        Assert.Equal(1, CInt(S.Scalar("Shop", "SELECT COUNT(*) FROM Vta WHERE Vta_Fec >= '20240115' AND Vta_Fec < '20240116'")))
        ' BETWEEN is inclusive, so both rows fall in the two-day range.
        Assert.Equal(2, CInt(S.Scalar("Shop", "SELECT COUNT(*) FROM Vta WHERE Vta_Fec BETWEEN '20240115 00:00:00' AND '20240116 23:59:59'")))
        ' 10.00 plus 20.00 gives 30.
        Assert.Equal(30D, CDec(S.Scalar("Shop", "SELECT SUM(Vta_Imp) FROM Vta WHERE YEAR(Vta_Fec) = 2024 AND MONTH(Vta_Fec) = 1 AND DAY(Vta_Fec) IN (15, 16)")))
        ' Style 103 formats as dd/mm/yyyy.
        Assert.Equal("16/01/2024", S.Scalar("Shop", "SELECT CONVERT(varchar(10), MAX(Vta_Fec), 103) FROM Vta"))
        ' The latest sale, 16 January 12:00, plus one day gives 17 January 12:00.
        Assert.Equal(New DateTime(2024, 1, 17, 12, 0, 0), CDate(S.Scalar("Shop", "SELECT DATEADD(day, 1, MAX(Vta_Fec)) FROM Vta")))
        ' Casting to Date drops the time, so only the 16 January row equals '20240116'.
        Assert.Equal(1, CInt(S.Scalar("Shop", "SELECT COUNT(*) FROM Vta WHERE CAST(Vta_Fec AS Date) = '20240116'")))
        ' DATEDIFF counts day boundaries crossed, from the 15th to the 16th gives 1.
        Assert.Equal(1, CInt(S.Scalar("Shop", "SELECT DATEDIFF(day, MIN(Vta_Fec), MAX(Vta_Fec)) FROM Vta")))
        Dim d = CDate(S.Scalar("Shop", "SELECT GETDATE()"))
        ' GETDATE follows the local clock, checked within one minute.
        Assert.True(Math.Abs((d - DateTime.Now).TotalMinutes) < 1)
        ' a DEFAULT getdate() column fills itself
        S.Execute("Shop", "INSERT INTO Prod (Prod_Cve, Prod_Des) VALUES ('D9', 'Hoy')")
        ' Only the date part is compared because the default fills the current time.
        Assert.Equal(DateTime.Now.Date, CDate(S.Scalar("Shop", "SELECT Prod_Fec FROM Prod WHERE Prod_Cve = 'D9'")).Date)
        ' stored values take the column's type: decimal(18,2) rounds, dates in any accepted form are dates, bad ones fail
        S.Execute("Shop", "INSERT INTO Vta (Vta_Cve, Vta_Can, Vta_Imp, Vta_Fec) VALUES ('R1', 1, 2.345, 'Mar  5 2024 10:20AM')")
        ' 2.345 stored in the decimal column compares equal to 2.35, and the month-name form
        ' parses to 5 March 2024 10:20.
        Assert.Equal(1, CInt(S.Scalar("Shop", "SELECT COUNT(*) FROM Vta WHERE Vta_Imp = 2.35 AND Vta_Fec = '20240305 10:20:00'")))
        Dim bad = Assert.Throws(Of SqlException)(Sub() S.Execute("Shop", "INSERT INTO Vta (Vta_Cve, Vta_Fec) VALUES ('R2', '2024-13-45')"))
        ' An impossible month and day raise a SqlException with error number 241.
        Assert.Equal(241, bad.Number)
        ' { fn WEEK() } counts weeks from Monday after SET DATEFIRST 1 (2024-01-07 is a Sunday)
        Dim t = S.Table("Shop", "SET DATEFIRST 1; SELECT { fn WEEK('20240107') } AS w1, { fn WEEK('20240108') } AS w2")
        Assert.Equal(CObj(1), t.Rows(0)("w1"))
        Assert.Equal(CObj(2), t.Rows(0)("w2"))
    End Sub

    <Fact>
    Public Sub Identity_insert_without_column_list_truncate_and_reseed()
        ' A table created here stays in the shared Shop database for the rest of the class.
        S.Execute("Shop", "CREATE TABLE Folio (Folio_Id INT IDENTITY(1,1) NOT NULL, Folio_Txt VARCHAR(10))")
        ' INSERT without a column list fills the non-identity columns in order and skips the
        ' identity column.
        Assert.Equal(1, S.Execute("Shop", "INSERT INTO Folio VALUES ('a')"))
        S.Execute("Shop", "INSERT INTO Folio VALUES ('b')")
        Assert.Equal(2, CInt(S.Scalar("Shop", "SELECT MAX(Folio_Id) FROM Folio")))
        S.Execute("Shop", "DELETE Folio WHERE Folio_Txt = 'b'")
        ' Identity values are not reused: after deleting value 2 the next row still gets 3.
        S.Execute("Shop", "INSERT INTO Folio VALUES ('c')")
        Assert.Equal(3, CInt(S.Scalar("Shop", "SELECT Folio_Id FROM Folio WHERE Folio_Txt = 'c'")))
        S.Execute("Shop", "TRUNCATE TABLE Folio")
        ' After TRUNCATE the table counts as never used, so RESEED 0 makes the next row take 0
        ' itself.
        S.Execute("Shop", "DBCC CHECKIDENT(Folio, RESEED, 0)")
        S.Execute("Shop", "INSERT INTO Folio VALUES ('d')")
        Assert.Equal(0, CInt(S.Scalar("Shop", "SELECT Folio_Id FROM Folio WHERE Folio_Txt = 'd'")))
        ' after rows were inserted, RESEED n makes the next one n + 1
        S.Execute("Shop", "DELETE FROM Folio")
        ' DELETE keeps the identity history, so here RESEED 0 makes the next row 1; the table name
        ' is given quoted this time.
        S.Execute("Shop", "DBCC CHECKIDENT('Folio', RESEED, 0)")
        S.Execute("Shop", "INSERT INTO Folio VALUES ('e')")
        Assert.Equal(1, CInt(S.Scalar("Shop", "SELECT Folio_Id FROM Folio WHERE Folio_Txt = 'e'")))
        ' IDENTITY(0,1) starts at 0
        S.Execute("Shop", "INSERT INTO Vta VALUES ('Z9', 0, 0, NULL)")
        Assert.Equal(0, CInt(S.Scalar("Shop", "SELECT MIN(Vta_Con) FROM Vta")))
        ' INFORMATION_SCHEMA and COLUMNPROPERTY tell the identity column, GetSchema lists columns
        Dim cols = S.Table("Shop", "SELECT COLUMN_NAME, COLUMNPROPERTY(object_id(TABLE_NAME), COLUMN_NAME, 'IsIdentity') AS IsIdentity FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Folio'")
        Assert.Equal(2, cols.Rows.Count)
        Assert.Equal(CObj(1), cols.Select("COLUMN_NAME = 'Folio_Id'")(0)("IsIdentity"))
        Assert.Equal(CObj(0), cols.Select("COLUMN_NAME = 'Folio_Txt'")(0)("IsIdentity"))
        Using cn = F.Open("Shop")
            ' GetSchema("Columns") goes through SqlClient's own metadata query rather than a
            ' statement written here.
            Dim schema = cn.GetSchema("Columns")
            Assert.Equal("varchar", schema.Select("TABLE_NAME = 'Folio' AND COLUMN_NAME = 'Folio_Txt'")(0)("DATA_TYPE"))
            ' At least 12 because another test adds Prod_Lin to Prod.
            Assert.True(schema.Select("TABLE_NAME = 'Prod'").Length >= 12)
        End Using
    End Sub

    <Fact>
    Public Sub Batches_with_control_flow_procedures_and_DDL()
        ' IF [NOT] EXISTS ... BEGIN ... END ELSE BEGIN ... END, in one batch with several statements
        Dim sql = "IF NOT EXISTS (SELECT * FROM Prod WHERE Prod_Cve = 'C3') BEGIN INSERT INTO Prod (Prod_Cve, Prod_Des, Prod_Pre) VALUES ('C3', 'Sopa', 5) END ELSE BEGIN UPDATE Prod SET Prod_Pre = Prod_Pre + 1 WHERE Prod_Cve = 'C3' END"
        ' First run: no C3 row, so the INSERT branch stores price 5.
        S.Execute("Shop", sql)
        ' Second run: the row exists, so the ELSE branch raises the price to 6.
        S.Execute("Shop", sql)
        Assert.Equal(6D, CDec(S.Scalar("Shop", "SELECT Prod_Pre FROM Prod WHERE Prod_Cve = 'C3'")))
        ' Two updates in one batch; the returned count adds the rows of both, 1 + 1.
        Assert.Equal(2, S.Execute("Shop", "UPDATE Prod SET Prod_Act = 1 WHERE Prod_Cve = 'C3'; UPDATE Prod SET Prod_Act = 0 WHERE Prod_Cve = 'A1'"))
        ' EXEC dbo.proc with literal arguments: UPDATE then SELECT
        Assert.Equal(8.5D, CDec(S.Scalar("Shop", "EXEC dbo.sp_SubePre 'C3', '2.50'")))
        ' SELECT ... INTO t FROM u WHERE 1 = 2 copies the shape only
        S.Execute("Shop", "SELECT * Into ProdCer From Prod WHERE 1 = 2")
        Dim t = S.Table("Shop", "SELECT * FROM ProdCer")
        Assert.Equal(0, t.Rows.Count)
        ' Prod's column count at this point, before Prod_Lin is added below.
        Assert.Equal(12, t.Columns.Count)
        Assert.Equal(GetType(Decimal), t.Columns("Prod_Pre").DataType)
        ' ALTER TABLE ADD ... DEFAULT ... WITH VALUES, ALTER COLUMN
        S.Execute("Shop", "ALTER TABLE Prod ADD Prod_Lin CHAR(1) DEFAULT '0' WITH VALUES")
        Assert.Equal("0", S.Scalar("Shop", "SELECT Prod_Lin FROM Prod WHERE Prod_Cve = 'A1'"))
        ' The new length is read back from INFORMATION_SCHEMA.
        S.Execute("Shop", "ALTER TABLE Prod ALTER COLUMN Prod_Des VARCHAR(80) NULL")
        Assert.Equal(80, CInt(S.Scalar("Shop", "SELECT CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Prod' AND COLUMN_NAME = 'Prod_Des'")))
        ' views with RIGHT OUTER JOIN, GROUP BY ... HAVING; nested joins as SQL Server's designer writes them
        S.Execute("Shop", "INSERT INTO Vta (Vta_Cve, Vta_Can, Vta_Imp) VALUES ('B2', 3, 90.00)")
        Dim v = S.Table("Shop", "SELECT * FROM vwVta WHERE aCve = 'B2'")
        Assert.Equal(90D, CDec(v.Rows(0)("aImp")))
        Assert.Equal(GetType(Decimal), v.Columns("aImp").DataType)
        Assert.Equal(GetType(Integer), v.Columns("aNum").DataType)
        ' The designer's nested form places the inner LEFT OUTER JOIN's ON clause before the outer
        ' one's.
        S.Execute("Shop", "CREATE VIEW vwNest AS SELECT Vta.Vta_Cve AS aCve, Prod.Prod_Des AS aDes FROM Prod RIGHT OUTER JOIN Vta LEFT OUTER JOIN Prod AS P2 ON Vta.Vta_Cve = P2.Prod_Cve ON Prod.Prod_Cve = Vta.Vta_Cve")
        ' TOP 1 because several Vta rows may exist for B2.
        Assert.Equal("Torta", S.Scalar("Shop", "SELECT TOP 1 aDes FROM vwNest WHERE aCve = 'B2'"))
    End Sub

    <Fact>
    Public Sub Errors_come_back_as_SqlException()
        Dim e1 = Assert.Throws(Of SqlException)(Sub() S.Scalar("Shop", "SELECT * FROM NoSuchTable"))
        ' 208 is SQL Server's number for an unknown object.
        Assert.Equal(208, e1.Number)
        Dim e2 = Assert.Throws(Of SqlException)(Sub() S.Execute("Shop", "INSERT INTO Prod (Prod_Cve) VALUES ('A1')"))
        ' 2627 is the duplicate-key number; A1 already exists.
        Assert.Equal(2627, e2.Number)
        Dim e3 = Assert.Throws(Of SqlException)(Sub()
                                                    Using cn As New SqlConnection(S.ConnectionString("NoSuchDb") & ";ConnectRetryCount=0")
                                                        cn.Open()
                                                    End Using
                                                End Sub)
        ' 4060 is the number for a database the login cannot open.
        Assert.Equal(4060, e3.Number)
        ' the connection stays usable after an error
        Using cn = F.Open("Shop")
            Using cmd As New SqlCommand("SELECT * FROM Nope", cn)
                ' The error is raised on this command, yet the connection below keeps working.
                Assert.Throws(Of SqlException)(Sub() cmd.ExecuteScalar())
            End Using
            Using cmd As New SqlCommand("SELECT COUNT(*) FROM Prod", cn)
                Assert.True(CInt(cmd.ExecuteScalar()) >= 2)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Databases_are_created_detached_attached_backed_up_and_restored()
        ' The Windows file path is mapped under DataFolder, its drive letter becoming a folder, as
        ' the next check shows.
        S.Execute("master", "IF NOT EXISTS (SELECT * FROM sys.databases WHERE name = 'Admin1') CREATE DATABASE [Admin1] ON PRIMARY (NAME = N'Admin1', FILENAME = N'C:\Datos\Admin1_Data.mdf') LOG ON (NAME = N'Admin1_log', FILENAME = N'C:\Datos\Admin1_Log.ldf')")
        Assert.Equal(1, CInt(S.Scalar("master", "SELECT COUNT(*) FROM sys.databases WHERE name = 'Admin1'")))
        S.Execute("Admin1", "CREATE TABLE T (A INT, B VARCHAR(10)); INSERT INTO T VALUES (1, 'uno')")
        Dim dataFile = Path.Combine(S.DataFolder, "C", "Datos", "Admin1_Data.mdf")
        Assert.True(File.Exists(dataFile))
        ' who uses it (the code kills them before detaching)
        Using other = F.Open("Admin1")
            ' The open connection "other" is the one session listed for Admin1.
            Dim procs = S.Table("master", "select spid, loginame, hostname, cmd from master..sysprocesses where db_name(dbid)='Admin1'")
            Assert.Equal(1, procs.Rows.Count)
            ' Detaching fails with 3703 while that session is connected.
            Dim ex = Assert.Throws(Of SqlException)(Sub() S.Execute("master", "EXEC sp_detach_db 'Admin1', 'true'"))
            Assert.Equal(3703, ex.Number)
            ' KILL ends that session (as the code does before detaching)
            S.Execute("master", "KILL " & CInt(procs.Rows(0)("spid")))
            S.Execute("master", "EXEC sp_detach_db 'Admin1', 'true'")
        End Using
        ' Once detached, Admin1 can no longer be opened.
        Assert.Throws(Of SqlException)(Sub()
                                           Using cn As New SqlConnection(S.ConnectionString("Admin1") & ";ConnectRetryCount=0")
                                               cn.Open()
                                           End Using
                                       End Sub)
        ' the detached files can be copied and attached again from another folder
        Dim copyDir = Path.Combine(S.DataFolder, "D", "Copia")
        Directory.CreateDirectory(copyDir)
        File.Copy(dataFile, Path.Combine(copyDir, "Admin1_Data.mdf"))
        File.Copy(Path.Combine(S.DataFolder, "C", "Datos", "Admin1_Log.ldf"), Path.Combine(copyDir, "Admin1_Log.ldf"))
        ' The two paths differ in case from the folder created as D/Copia and still resolve, so
        ' drive letters and folder names match without regard to case.
        S.Execute("master", "EXEC sp_attach_db 'Admin1', 'd:\copia\Admin1_Data.mdf', 'D:\Copia\Admin1_Log.ldf'")
        Assert.Equal("uno", S.Scalar("Admin1", "SELECT B FROM T WHERE A = 1"))
        ' backup, list its files, restore under another name with MOVE
        Dim files = S.Table("master", "USE MASTER BACKUP DATABASE Admin1 TO DISK = 'C:\Bak\Admin1.bak' WITH COPY_ONLY; RESTORE FILELISTONLY FROM DISK = 'C:\Bak\Admin1.bak'")
        Assert.Equal("Admin1", files.Rows(0)("LogicalName"))
        Assert.Equal("Admin1_log", files.Rows(1)("LogicalName"))
        ' Inserted after the backup, so the restored copy has one row and the original two.
        S.Execute("Admin1", "INSERT INTO T VALUES (2, 'dos')")
        ' MOVE sends each logical file to a new path, letting Admin2 coexist with Admin1.
        S.Execute("master", "USE MASTER RESTORE DATABASE Admin2 FROM DISK = 'C:\Bak\Admin1.bak' WITH REPLACE, MOVE 'Admin1' TO 'c:\Bak\Admin2_Data.MDF', MOVE 'Admin1_log' TO 'c:\Bak\Admin2_Log.LDF'")
        Assert.Equal(1, CInt(S.Scalar("Admin2", "SELECT COUNT(*) FROM T")))
        Assert.Equal(2, CInt(S.Scalar("Admin1", "SELECT COUNT(*) FROM T")))
        Assert.True(File.Exists(Path.Combine(S.DataFolder, "C", "Bak", "Admin2_Data.MDF")))
        ' Files that do not exist give error 5120.
        Dim e = Assert.Throws(Of SqlException)(Sub() S.Execute("master", "EXEC sp_attach_db 'Admin3', 'C:\Nada\X_Data.mdf', 'C:\Nada\X_Log.ldf'"))
        Assert.Equal(5120, e.Number)
    End Sub

    <Fact>
    Public Sub A_named_instance_reaches_the_stand_in_through_the_browser_answer()
        ' HOST\INSTANCE is resolved by the SQL Browser answer on UDP 1434; only one program can own that port
        Try
            ' Binding the UDP port only probes whether it is free; disposing the client releases
            ' it at once.
            Using udp As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Loopback, 1434))
            End Using
        Catch ex As Net.Sockets.SocketException
            ' The test returns without checking anything when the port is taken.
            Return ' another stand-in answers on 1434 already: nothing to prove here
        End Try
        ' Port 0 lets the system pick a free TCP port, which is released again for the child
        ' server to bind.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        ' A separate server process with its own data folder and database Bx also answers browser
        ' queries on UDP 1434.
        Dim psi As New ProcessStartInfo("dotnet", """" & Path.Combine(Paths.RepoRoot, "stubs", "SqlServer", "bin", "Debug", "SqlServer.dll") & """ --port " & port &
                                        " --data """ & Path.Combine(S.DataFolder, "browser") & """ --db Bx --browser-port 1434")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Using pr = Process.Start(psi)
            Try
                ' The first output line must say "listening" before a connection is tried.
                Assert.Contains("listening", pr.StandardOutput.ReadLine())
                ' No port is given, so SqlClient must learn it from the browser answer for
                ' instance SQLEXPRESS; pooling is off so the connection is not kept after the
                ' process ends.
                Using cn As New SqlConnection("Data Source=localhost\SQLEXPRESS;Initial Catalog=Bx;User ID=sa;Password=x;Pooling=False")
                    cn.Open()
                    Using cmd As New SqlCommand("SELECT DB_NAME()", cn)
                        Assert.Equal("Bx", cmd.ExecuteScalar())
                    End Using
                End Using
            Finally
                ' Killed in Finally so the child server does not outlive a failed assertion.
                pr.Kill()
                pr.WaitForExit(5000)
            End Try
        End Using
    End Sub
End Class
