' The procedures sql/BDPdv.sql defines for the programs' EXEC calls (each answers through ExecuteScalar).
Public Class BDPdvScriptTests

    Private Shared Function Exec(db As SqlStandIn, sql As String) As Integer
        Return CInt(db.Scalar("BDPdv", sql))
    End Function

    <Fact>
    Public Sub FolioProcedures_CountUpFromTheStartRow()
        Using db = SqlStandIn.Start("BDPdv")
            ' As 008's Genera_Folio calls them: account folio, then the per-printer and per-account counters.
            Assert.Equal(1, Exec(db, "EXEC dbo.sp_FolioCta"))
            Assert.Equal(2, Exec(db, "EXEC dbo.sp_FolioCta"))
            Assert.Equal(1, Exec(db, "EXEC dbo.sp_FolioCmd "))
            db.Execute("BDPdv", "INSERT INTO PdvImp (PdvImp_Cve, PdvImp_Des, PdvImp_Env) VALUES ('01', 'Cocina', 0)")
            Assert.Equal(1, Exec(db, "EXEC dbo.sp_FolioImp '01'"))
            Assert.Equal(2, Exec(db, "EXEC dbo.sp_FolioImp '01'"))
            db.Execute("BDPdv", "INSERT INTO PdvCta (PdvCta_Cta, PdvCta_Env, PdvCta_NumImp, PdvCta_StaAbi) VALUES ('000002', 0, 0, '0')")
            Assert.Equal(1, Exec(db, "EXEC dbo.sp_FolioEnv '000002'"))
            Dim ptr = Exec(db, "SELECT PdvCta_Con FROM PdvCta WHERE PdvCta_Cta = '000002'")
            Assert.Equal(1, Exec(db, "EXEC dbo.sp_ImpNot '" & ptr & "'"))
        End Using
    End Sub

    <Fact>
    Public Sub InventoryProcedures_ReturnTheNewStock()
        Using db = SqlStandIn.Start("BDPdv")
            db.Execute("BDPdv", "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_Inv) VALUES ('00101', 'Cafe', 10)")
            ' 008 passes both values through PreparaStr, as quoted text.
            Assert.Equal(7, Exec(db, "EXEC dbo.sp_RestarInv '3','00101'"))
            Assert.Equal(9, Exec(db, "EXEC dbo.sp_SumarInv '2','00101'"))
        End Using
    End Sub

End Class
