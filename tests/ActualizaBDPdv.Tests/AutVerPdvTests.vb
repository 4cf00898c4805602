' AutVerPdv over a BDPdv created from sql/BDPdv.sql: the 55 steps of PdvVersion positions 2 to 56.
Public Class AutVerPdvTests

    ''' <summary>
    ''' Scalar takes the first column of the first row; Trim drops surrounding spaces, so two reads
    ''' compare equal on their flags alone.
    ''' </summary>
    Private Shared Function Vector(db As SqlStandIn) As String
        Return CStr(db.Scalar("BDPdv", "SELECT PdvVersion_Vector FROM PdvVersion")).Trim()
    End Function

    ''' <summary>
    ''' Returns the result's column names in ordinal order, so tests can check positions such as 49
    ''' and 93 and compare a view's shape before and after a run.
    ''' </summary>
    Private Shared Function Columns(db As SqlStandIn, sql As String) As String()
        Return db.Table("BDPdv", sql).Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray()
    End Function

    <Fact>
    Public Sub Upgrade_FromBase_ReturnsFalseWithAll56FlagsAndTheNewSchema()
        Using db = SqlStandIn.Start("BDPdv")
            ' AutVerPdv returns a string, not a Boolean: "False" follows a run that upgraded the
            ' base database, and "True" follows a database with no version row (see
            ' NoVersionRow_ReturnsTrue).
            Dim result = New dllActualizaBDPdv.claActBDPdv().AutVerPdv(db.ConnectionString("BDPdv"))

            Assert.Equal("False", result)
            ' Only positions 1 to 56 are compared: 56 ones mean every step is marked done, and
            ' anything past position 56 is left unchecked.
            Assert.Equal(New String("1"c, 56), Vector(db).Substring(0, 56))
            ' Columns 010 appends after the base: PdvPrm_SvrOpe at ordinal 49, the last one (SvrPdvC) at 93.
            Dim prm = Columns(db, "SELECT * FROM PdvPrm")
            ' 94 columns are ordinals 0 to 93, so prm(93) is the last one.
            Assert.Equal(94, prm.Length)
            Assert.Equal("PdvPrm_SvrOpe", prm(49))
            Assert.Equal("PdvPrm_SvrPdvC", prm(93))
            ' The base buttons (positions 11, 39, 43) and the sale types 6 to 9 (positions 2 and 3).
            Assert.True(CInt(db.Scalar("BDPdv", "SELECT COUNT(*) FROM PdvBas")) > 100)
            Assert.Equal("Uber eats", CStr(db.Scalar("BDPdv", "SELECT PdvTpo_Des FROM PdvTpo WHERE PdvTpo_Cve = 6")).Trim())
            ' Nine rows in all: the base types plus 6 to 9, with type 2's description kept as it
            ' was.
            Assert.Equal(9, CInt(db.Scalar("BDPdv", "SELECT COUNT(*) FROM PdvTpo")))
            Assert.Equal("Para llevar", CStr(db.Scalar("BDPdv", "SELECT PdvTpo_Des FROM PdvTpo WHERE PdvTpo_Cve = 2")).Trim())
            ' Tables 1A01 to 5Z99 of positions 35 and 43.
            Assert.Equal(5 * 26 * 99, CInt(db.Scalar("BDPdv", "SELECT COUNT(*) FROM PdvMes")))
        End Using
    End Sub

    <Fact>
    Public Sub SecondRun_ChangesNothing()
        Using db = SqlStandIn.Start("BDPdv")
            Dim cnn = db.ConnectionString("BDPdv")
            ' The snapshot is taken after this first upgrade, so the second run is measured
            ' against the upgraded state.
            Assert.Equal("False", New dllActualizaBDPdv.claActBDPdv().AutVerPdv(cnn))
            Dim counts = "SELECT (SELECT COUNT(*) FROM PdvBas), (SELECT COUNT(*) FROM PdvMes), (SELECT COUNT(*) FROM PdvTpo), (SELECT COUNT(*) FROM PdvFol)"
            Dim before = db.Table("BDPdv", counts).Rows(0).ItemArray
            Dim vectorBefore = Vector(db)
            Dim colsBefore = Columns(db, "SELECT * FROM vwCta")

            Assert.Equal("False", New dllActualizaBDPdv.claActBDPdv().AutVerPdv(cnn))

            ' ItemArray holds the four counts in subquery order; equal arrays mean the rerun added
            ' or removed no rows.
            Assert.Equal(before, db.Table("BDPdv", counts).Rows(0).ItemArray)
            Assert.Equal(vectorBefore, Vector(db))
            ' An equal column list shows the view was not rebuilt with another shape.
            Assert.Equal(colsBefore, Columns(db, "SELECT * FROM vwCta"))
        End Using
    End Sub

    <Fact>
    Public Sub NoVersionRow_ReturnsTrue()
        Using db = SqlStandIn.Start("BDPdv")
            db.Execute("BDPdv", "DELETE FROM PdvVersion")

            Assert.Equal("True", New dllActualizaBDPdv.claActBDPdv().AutVerPdv(db.ConnectionString("BDPdv")))
        End Using
    End Sub

    <Fact>
    Public Sub StartupReads_SucceedOnTheUpgradedDatabase()
        Using db = SqlStandIn.Start("BDPdv")
            Dim cnn = db.ConnectionString("BDPdv")
            Assert.Equal("False", New dllActualizaBDPdv.claActBDPdv().AutVerPdv(cnn))

            ' The ordinal reads 008 does after SELECT * FROM PdvPrm (frmPos_MenuPrincipal.ParameterSettings.vb).
            Using c As New SqlConnection(cnn)
                c.Open()
                ' Fixed ordinals are read as the startup code reads them; a column inserted before
                ' any of them would shift it and make the typed Get call fail.
                Using r = New SqlCommand("SELECT * FROM PdvPrm WHERE PdvPrm_Cve = '0001'", c).ExecuteReader()
                    Assert.True(r.Read())
                    Assert.Equal(1D, r.GetDecimal(1))
                    Assert.Equal(250, r.GetString(2).Length)
                    Assert.Equal(1000, r.GetInt32(17))
                    ' Not compared: the call only has to succeed, proving ordinal 21 is still a
                    ' date.
                    r.GetDateTime(21)
                    Assert.Equal(10, r.GetInt32(89))
                End Using
            End Using
            Assert.Contains("aVecEmpPos", Columns(db, "SELECT * FROM vwEmp"))
            ' Only the SELECT must succeed here, proving the table exists and can be read.
            Columns(db, "SELECT * FROM PdvPos")
            Columns(db, "SELECT * FROM PdvEmp")
            Assert.Contains("aIepsCalc", Columns(db, "SELECT * FROM vwCdx"))
            Assert.Contains("aDscCalc", Columns(db, "SELECT * FROM vwCta"))
            Assert.Contains("aTam", Columns(db, "SELECT * FROM vwTpo"))
        End Using
    End Sub

End Class
