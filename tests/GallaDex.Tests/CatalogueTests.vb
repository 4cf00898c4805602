' 012 GallaDex, menu Altas (behind the start's licence check): each catalogue screen is opened as its menu item
' opens it, a key is typed (its TextChanged/Enter lookup runs), the fields are filled and the screen's own save
' routine writes its table in the SQL Server stand-in; the CSV imports read a small file of their own format.

<Collection("galladex")>
Public Class CatalogueTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>
    ''' Drives the SKU screen the way a user would: the key, then Proceso_Cve (what Enter runs),
    ''' then names and price, then the screen's own save. The short name is the first ten characters
    ''' of the long one, so "AGUA NATURAL 600 ML" gives "AGUA NATUR". An empty long name gives an
    ''' empty short name too. Returns the message boxes and dialogs the watcher met.
    ''' </summary>
    Private Function SaveSku(cve As String, nomL As String) As List(Of String)
        Return OnScreen(Of GallaDex.frmPdv_AltaSku)(fx,
            Sub(frm)
                ' Typed sets Text and pumps the message queue, so the box's TextChanged handler
                ' has run before the next step.
                Typed(frm, "txtCve", cve)
                ' Enter on the key reads it (txtCve_KeyDown): a new one opens the fields.
                Run(frm, "Proceso_Cve")
                Typed(frm, "txtNomL", nomL)
                Typed(frm, "txtNomC", Left(nomL, 10))
                Typed(frm, "txtPre", "25.50")
                ' Run rethrows whatever the save routine threw, with the routine's name, so a
                ' failing save shows up as a test error rather than only as a message box.
                Run(frm, "Proceso_grabar")
            End Sub)
    End Function

    <Fact>
    Public Sub A_new_upc_sku_is_saved_in_PdvSku()
        Exec(fx.Db, "DELETE PdvSku WHERE PdvSku_Cve = @p0", "7501000000017")
        Dim seen = SaveSku("7501000000017", "AGUA NATURAL 600 ML")
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvSku_NomL, PdvSku_Pre FROM PdvSku WHERE PdvSku_Cve = '7501000000017'")
        ' The collected messages are joined into the failure text, which shows why the screen did
        ' not write the row.
        Assert.True(t.Rows.Count = 1, "no PdvSku row; messages: " & String.Join(" | ", seen))
        Assert.Equal("AGUA NATURAL 600 ML", CStr(t.Rows(0)(0)).Trim)
        ' The text "25.50" typed into the price box is read back from the column as the decimal
        ' 25.5.
        Assert.Equal(25.5D, CDec(t.Rows(0)(1)))
    End Sub

    <Fact>
    Public Sub An_upc_sku_without_description_is_refused()
        Exec(fx.Db, "DELETE PdvSku WHERE PdvSku_Cve = @p0", "7501000000024")
        ' Only the row count is checked: a refused save leaves no PdvSku row, whatever message the
        ' screen showed.
        SaveSku("7501000000024", "")
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvSku WHERE PdvSku_Cve = @p0", "7501000000024")))
    End Sub

    <Fact>
    Public Sub A_new_plu_is_saved_in_PdvPlu()
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = @p0", "10001")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaPlu)(fx,
            Sub(frm)
                ' Five digits: TextChanged runs Proceso_Cve, which opens the fields of a new PLU.
                Typed(frm, "txtCve", "10001")
                Typed(frm, "txtNomL", "HAMBURGUESA SENCILLA")
                Typed(frm, "txtNomC", "HAMB SENC")
                ' txtPre1 is price 1 of the PLU; the typed "89.00" reads back as 89.
                Typed(frm, "txtPre1", "89.00")
                Run(frm, "Proceso_grabar")
            End Sub)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvPlu_NomL, PdvPlu_Pre1 FROM PdvPlu WHERE PdvPlu_Cve = '10001'")
        Assert.True(t.Rows.Count = 1, "no PdvPlu row; messages: " & String.Join(" | ", seen))
        Assert.Equal("HAMBURGUESA SENCILLA", CStr(t.Rows(0)(0)).Trim)
        Assert.Equal(89D, CDec(t.Rows(0)(1)))
    End Sub

    <Fact>
    Public Sub A_new_employee_is_saved_in_PdvEmp()
        ' Employee keys are text: "0123" keeps its leading zero and is compared trimmed.
        Exec(fx.Db, "DELETE PdvEmp WHERE PdvEmp_Cve = @p0", "0123")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaEmpleados)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "0123")
                Typed(frm, "txtNomL", "MARIA LOPEZ PEREZ")
                Typed(frm, "txtNomC", "MARIA")
                Typed(frm, "txtPsw", "4321")
                Run(frm, "Proceso_grabar")
            End Sub)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvEmp_NomL, PdvEmp_Psw FROM PdvEmp WHERE PdvEmp_Cve = '0123'")
        Assert.True(t.Rows.Count = 1, "no PdvEmp row; messages: " & String.Join(" | ", seen))
        Assert.Equal("MARIA LOPEZ PEREZ", CStr(t.Rows(0)(0)).Trim)
        Assert.Equal("4321", CStr(t.Rows(0)(1)).Trim)
    End Sub

    ''' <summary>
    ''' Saves a terminal with no location typed; the tests vary only the start board that txtTabIni
    ''' points at.
    ''' </summary>
    Private Function SavePos(cve As String, des As String, tabIni As String) As List(Of String)
        Return OnScreen(Of GallaDex.frmPdv_AltaPos)(fx,
            Sub(frm)
                Typed(frm, "txtCve", cve)
                Typed(frm, "txtDes", des)
                Typed(frm, "txtTabIni", tabIni)
                Run(frm, "Proceso_grabar")
            End Sub)
    End Function

    <Fact>
    Public Sub A_pos_terminal_is_saved_in_PdvPos_only_with_an_existing_start_board()
        ' Removing both terminal 07 and board 071 makes the first save point at a start board that
        ' does not exist.
        Exec(fx.Db, "DELETE PdvPos WHERE PdvPos_Cve = @p0", "07")
        Exec(fx.Db, "DELETE PdvTbt WHERE PdvTbt_Cve = @p0", "071")
        SavePos("07", "CAJA TERRAZA", "071")
        ' No PdvPos row after the first save: the terminal is refused while its start board is
        ' missing.
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPos WHERE PdvPos_Cve = @p0", "07")))

        ' Once board 071 exists, the very same input is saved, so the board's existence is the
        ' only difference between the two runs.
        Exec(fx.Db, "INSERT INTO PdvTbt (PdvTbt_Cve, PdvTbt_Des) VALUES (@p0, @p1)", "071", "TABLERO TERRAZA")
        Dim seen = SavePos("07", "CAJA TERRAZA", "071")
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvPos_Des, PdvPos_TabIni FROM PdvPos WHERE PdvPos_Cve = '07'")
        Assert.True(t.Rows.Count = 1, "no PdvPos row; messages: " & String.Join(" | ", seen))
        Assert.Equal("CAJA TERRAZA", CStr(t.Rows(0)(0)).Trim)
        Assert.Equal("071", CStr(t.Rows(0)(1)).Trim)
    End Sub

    <Fact>
    Public Sub A_new_pos_terminal_is_saved_with_the_location_typed()
        Exec(fx.Db, "DELETE PdvPos WHERE PdvPos_Cve = @p0", "17")
        Exec(fx.Db, "DELETE PdvTbt WHERE PdvTbt_Cve = @p0", "171")
        ' Board 171 and location 6 are created fresh, so the terminal refers only to rows this
        ' test controls.
        Exec(fx.Db, "DELETE PdvLoc WHERE PdvLoc_Cve = @p0", "6")
        Exec(fx.Db, "INSERT INTO PdvTbt (PdvTbt_Cve, PdvTbt_Des) VALUES (@p0, @p1)", "171", "TABLERO JARDIN")
        Exec(fx.Db, "INSERT INTO PdvLoc (PdvLoc_Cve, PdvLoc_Des) VALUES (@p0, @p1)", "6", "JARDIN")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaPos)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "17")
                Typed(frm, "txtDes", "CAJA JARDIN")
                Typed(frm, "txtTabIni", "171")
                Typed(frm, "txtLoc", "6")
                Run(frm, "Proceso_grabar")
            End Sub)
        ' Convert.ToString turns Nothing or DBNull into an empty string, so a missing row or value
        ' is reported in the assert message instead of raising an exception.
        Dim strLoc = Convert.ToString(Scalar(fx.Db, "SELECT PdvPos_Loc FROM PdvPos WHERE PdvPos_Cve = @p0", "17")).Trim
        Assert.True(strLoc = "6", "PdvPos_Loc: " & strLoc & "; messages: " & String.Join(" | ", seen))
    End Sub

    <Fact>
    Public Sub A_new_printer_is_saved_in_PdvImp()
        Exec(fx.Db, "DELETE PdvImp WHERE PdvImp_Cve = @p0", "005")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaImpresoras)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "005")
                Typed(frm, "txtDes", "COCINA CALIENTE")
                Typed(frm, "txtUrl", "COCINA1")
                Run(frm, "Proceso_grabar")
            End Sub)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvImp_Des, PdvImp_Url FROM PdvImp WHERE PdvImp_Cve = '005'")
        Assert.True(t.Rows.Count = 1, "no PdvImp row; messages: " & String.Join(" | ", seen))
        Assert.Equal("COCINA CALIENTE", CStr(t.Rows(0)(0)).Trim)
        Assert.Equal("COCINA1", CStr(t.Rows(0)(1)).Trim)
    End Sub

    <Fact>
    Public Sub A_new_client_is_saved_in_PdvCli()
        Exec(fx.Db, "DELETE PdvCli WHERE PdvCli_Cve = @p0", "5512345678")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaClientes)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "5512345678")
                ' Enter on the key (txtCve_KeyDown) reads it.
                Run(frm, "Proceso_Cliente")
                Typed(frm, "txtNom", "JUAN GARCIA")
                Typed(frm, "txtDom", "AV REFORMA 100")
                Typed(frm, "txtRfc", "GAJU800101AB1")
                Run(frm, "Proceso_Grabar")
            End Sub)
        ' The name is read by position (column 1 of SELECT *), so this check depends on PdvCli's
        ' column order.
        Dim t = fx.Db.Table("BDPdv", "SELECT * FROM PdvCli WHERE PdvCli_Cve = '5512345678'")
        Assert.True(t.Rows.Count = 1, "no PdvCli row; messages: " & String.Join(" | ", seen))
        Assert.Equal("JUAN GARCIA", CStr(t.Rows(0)(1)).Trim)
    End Sub

    <Fact>
    Public Sub A_five_digit_client_is_copied_to_RfcClientes_and_OpeCli_when_both_are_enabled()
        ' Billing (BDRfc) and receivables (BDOpe) live in databases of their own.
        Using other = TestSupport.SqlStandIn.Start("BDRfc_", "BDOpe_")
            Exec(fx.Db, "DELETE PdvCli WHERE PdvCli_Cve = @p0", "40001")
            Dim vec = StrDup(250, "0")
            ' Mid assigns in place and counts from 1, so positions 26 and 41 of the 250 zeros
            ' become "1"; by the test's name these are the two switches that turn on the copies.
            Mid(vec, 26, 1) = "1" : Mid(vec, 41, 1) = "1"
            Dim seen = OnScreen(Of GallaDex.frmPdv_AltaClientes)(fx,
                Sub(frm)
                    ' OnScreen sets mVecPdv to 250 zeros before it builds the form, so the vector
                    ' and the connections must be set here, inside the steps, or they would be
                    ' overwritten.
                    SetGlobal("mVecPdv", vec)
                    SetGlobal("modstrcnnBDRfc", other.ConnectionString("BDRfc_"))
                    SetGlobal("modstrcnnBDOpe", other.ConnectionString("BDOpe_"))
                    SetGlobal("mCnxBdRfc", 1)
                    SetGlobal("mCnxBdOpe", 1)
                    Typed(frm, "txtCve", "40001")
                    ' Enter on the key: a new five-digit client is opened in both copies.
                    Run(frm, "Proceso_Cliente")
                    Typed(frm, "txtNom", "COMERCIAL DEL NORTE")
                    Typed(frm, "txtDom", "BLVD NORTE 55")
                    Typed(frm, "txtRfc", "CNO900101AA1")
                    Run(frm, "Proceso_Grabar")
                End Sub)
            Dim msgs = "; messages: " & String.Join(" | ", seen)
            Assert.True(CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCli WHERE PdvCli_Cve = @p0", "40001")) = 1, "no PdvCli row" & msgs)
            Dim rfc = other.Table("BDRfc_", "SELECT RfcClientes_Nombre, RfcClientes_ClaveRfc FROM RfcClientes WHERE RfcClientes_Cli = '40001'")
            Assert.True(rfc.Rows.Count = 1, "no RfcClientes row" & msgs)
            Assert.Equal("COMERCIAL DEL NORTE", CStr(rfc.Rows(0)(0)).Trim)
            Assert.Equal("CNO900101AA1", CStr(rfc.Rows(0)(1)).Trim)
            Dim ope = other.Table("BDOpe_", "SELECT * FROM OpeCli WHERE OpeCli_Cve = '40001'")
            Assert.True(ope.Rows.Count = 1, "no OpeCli row" & msgs)
        End Using
    End Sub

    <Fact>
    Public Sub A_new_board_gets_its_buttons_a_plu_on_one_and_is_duplicated_with_them()
        For Each strTab In {"081", "082"}
            ' A board's buttons (PdvTbc) are deleted before the board (PdvTbt), for both the new
            ' board and its copy.
            Exec(fx.Db, "DELETE PdvTbc WHERE PdvTbc_Tab = @p0", strTab)
            Exec(fx.Db, "DELETE PdvTbt WHERE PdvTbt_Cve = @p0", strTab)
        Next
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = @p0", "10081")
        ' PLU 10081 has to exist before it can be placed on a button of the board.
        Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1) VALUES (@p0, @p1, @p2, @p3)", "10081", "PAPAS A LA FRANCESA", "PAPAS", 30D)
        ' Altas > Tableros: a new board with its 100 empty buttons.
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaTableros)(fx,
            Sub(frm)
                Typed(frm, "txtCve", "081")
                Typed(frm, "txtDes", "BEBIDAS")
                Run(frm, "Proceso_grabar")
            End Sub)
        ' Saving a new board creates its 100 buttons at once, all of them empty.
        Assert.True(CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvTbc WHERE PdvTbc_Tab = @p0", "081")) = 100, "board 081 buttons; messages: " & String.Join(" | ", seen))
        ' Altas > Asignar plus en tableros: the PLU on button 5; a PLU that does not exist is refused.
        seen.AddRange(OnScreen(Of GallaDex.frmPdv_AltaTablerosPlu)(fx,
            Sub(frm)
                Typed(frm, "txtTab", "081")
                Typed(frm, "txtBtn", "6")
                ' PLU 19999 is never inserted, so assigning it to button 6 must leave that button
                ' empty.
                Typed(frm, "txtPlu", "19999")
                Run(frm, "Asignar_Plu")
                Typed(frm, "txtBtn", "5")
                Typed(frm, "txtPlu", "10081")
                Run(frm, "Asignar_Plu")
            End Sub))
        ' A button's key is the board key plus a three-digit button number, so "081" and 6 give
        ' "081006"; a button with no PLU stays DBNull.
        Assert.Equal(DBNull.Value, Scalar(fx.Db, "SELECT PdvTbc_Plu FROM PdvTbc WHERE PdvTbc_Cve = @p0", "081006"))
        Assert.Equal("10081", CStr(Scalar(fx.Db, "SELECT PdvTbc_Plu FROM PdvTbc WHERE PdvTbc_Cve = @p0", "081005")).Trim)
        ' Tableros > Duplicar: board 082 as a copy of 081, buttons and PLU included.
        seen.AddRange(OnScreen(Of GallaDex.frmPdv_DupTab)(fx,
            Sub(frm)
                Typed(frm, "txtOri", "081")
                Typed(frm, "txtDes", "082")
                Typed(frm, "txtNom", "BEBIDAS TERRAZA")
                ' Duplicar_Tablero copies the board's description from txtNom and its 100 buttons,
                ' PLUs included, under the new key.
                Run(frm, "Duplicar_Tablero")
            End Sub))
        Dim msgs = "; messages: " & String.Join(" | ", seen)
        ' If(..., "") turns a missing board into an empty description, so the check fails with its
        ' message instead of an exception.
        Assert.True(CStr(If(Scalar(fx.Db, "SELECT PdvTbt_Des FROM PdvTbt WHERE PdvTbt_Cve = @p0", "082"), "")).Trim = "BEBIDAS TERRAZA", "board 082" & msgs)
        Assert.Equal(100, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvTbc WHERE PdvTbc_Tab = @p0", "082")))
        ' Button 5 of the copy, "082005", carries the PLU that was placed on "081005".
        Assert.Equal("10081", CStr(Scalar(fx.Db, "SELECT PdvTbc_Plu FROM PdvTbc WHERE PdvTbc_Cve = @p0", "082005")).Trim)
    End Sub

    <Fact>
    Public Sub The_bulk_plu_removal_deletes_the_plus_of_the_range_only()
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve IN ('50001','50002','50003')")
        For Each cve In {"50001", "50002", "50003"}
            ' @p1 is used for both the long and the short name, so one value fills both columns.
            Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1) VALUES (@p0, @p1, @p1, @p2)", cve, "PLU " & cve, 1D)
        Next
        Dim seen = OnScreen(Of GallaDex.frmPdv_BajaMultPlus)(fx,
            Sub(frm)
                Typed(frm, "txtIni", "50001")
                Typed(frm, "txtFin", "50002")
                ' What "Borrar" runs once the removal is confirmed.
                Run(frm, "Borrar_Plus")
            End Sub)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvPlu_Cve FROM PdvPlu WHERE PdvPlu_Cve IN ('50001','50002','50003')")
        ' The range 50001 to 50002 includes both ends, so two PLUs are deleted and only 50003
        ' remains.
        Assert.True(t.Rows.Count = 1, "PLUs left: " & t.Rows.Count & "; messages: " & String.Join(" | ", seen))
        Assert.Equal("50003", CStr(t.Rows(0)(0)).Trim)
    End Sub

    <Fact>
    Public Sub The_price_change_saves_the_edited_prices_as_the_plus_temporary_prices()
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = @p0", "60001")
        ' PLU 60001 is inserted with price 1 at 10 and its modifier "0", so the edited price can
        ' be told apart from the saved one.
        Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Mod) VALUES (@p0, @p1, @p1, @p2, @p3)", "60001", "PLU 60001", 10D, "0")
        Dim seen = OnScreen(Of GallaDex.frmPdv_ModifPrecios)(fx,
            Sub(frm)
                ' The price typed in the grid, then Guardar (confirmed).
                For Each drv As DataRowView In Member(Of DataView)(frm, "davPlu")
                    ' The edit goes straight into the DataView the grid shows, as typing in the
                    ' cell would, setting aPre1 of PLU 60001 to 12.5.
                    If drv("aCve").ToString.Trim = "60001" Then drv("aPre1") = 12.5D
                Next
                ' The toolbar button's Click handler is called with no sender; confirm:=True lets
                ' the watcher answer Yes to its question.
                CallPrivate(frm, "GuardarToolStripButton_Click", Nothing, EventArgs.Empty)
            End Sub, confirm:=True)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvPlu_Prk1, PdvPlu_Pre1 FROM PdvPlu WHERE PdvPlu_Cve = '60001'")
        Assert.True(Not IsDBNull(t.Rows(0)(0)), "no temporary price; messages: " & String.Join(" | ", seen))
        ' The edited 12.5 lands in the temporary price Prk1, while Pre1 keeps 10.
        Assert.Equal(12.5D, CDec(t.Rows(0)(0)))
        Assert.Equal(10D, CDec(t.Rows(0)(1)))
        ' A new exchange rate of 0 is refused (confirmed, it would turn every temporary price to 0).
        seen = OnScreen(Of GallaDex.frmPdv_ModifPrecios)(fx,
            Sub(frm)
                ' A second, fresh screen is opened; the exchange rate of 0 goes into txtTcNvo
                ' before the update button is pressed.
                Typed(frm, "txtTcNvo", "0")
                CallPrivate(frm, "btnActPreTc_Click", Nothing, EventArgs.Empty)
            End Sub, confirm:=True)
        Assert.Contains(seen, Function(m) m.Contains("Debe ingresar un nuevo tipo de cambio"))
        ' Prk1 still holds 12.5, so the refused rate changed no temporary price.
        Assert.Equal(12.5D, CDec(fx.Db.Table("BDPdv", "SELECT PdvPlu_Prk1 FROM PdvPlu WHERE PdvPlu_Cve = '60001'").Rows(0)(0)))
    End Sub

    ''' <summary>Writes a CSV of the import's own format in a fresh folder and returns its path.</summary>
    Private Shared Function Csv(name As String, ParamArray lines As String()) As String
        ' Eight characters of the GUID's "N" form name a new folder for each file, so tests
        ' writing files of the same name do not overwrite one another; the folders are left
        ' behind.
        Dim dir = Path.Combine(Path.GetTempPath(), "galladex-csv-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(dir)
        Dim file = Path.Combine(dir, name)
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    <Fact>
    Public Sub The_employee_import_registers_new_four_digit_employees()
        Exec(fx.Db, "DELETE PdvEmp WHERE PdvEmp_Cve IN ('0201','0202','203')")
        Dim file = Csv("CatalogoEmpleados.csv",
                       "Empleado,Nombre largo,Nombre corto,Autorizacion",
                       "0201,PEDRO RAMIREZ,PEDRO,1",
                       "0202,LUISA TORRES,LUISA,3",
                       "203,SIN CUATRO DIGITOS,X,1")
        ' The employee import writes its result file under VortexDocs\Pdv of the installation
        ' folder, so the folder must exist first.
        InstallationFolder("VortexDocs", "Pdv")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaEmpleados)(fx,
            Sub(frm)
                ' What Importar_Empleados does once the file is chosen and the import confirmed.
                SetField(frm, "strTxt", file)
                ' The count must run before registration; both read the file path set in strTxt.
                Run(frm, "Calcular_Registros")
                Run(frm, "Registrar_Empleados")
            End Sub)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvEmp_Cve, PdvEmp_NomL, PdvEmp_Aut FROM PdvEmp WHERE PdvEmp_Cve IN ('0201','0202','203') ORDER BY PdvEmp_Cve")
        ' The key "203" has only three digits and is not registered, so two rows remain; ordered
        ' by key, row 1 is "0202".
        Assert.True(t.Rows.Count = 2, "employees imported: " & t.Rows.Count & "; messages: " & String.Join(" | ", seen))
        Assert.Equal("LUISA TORRES", CStr(t.Rows(1)(1)).Trim)
        Assert.Equal("3", CStr(t.Rows(1)(2)).Trim)
    End Sub

    <Fact>
    Public Sub The_client_import_registers_ten_digit_phones()
        Exec(fx.Db, "DELETE PdvCli WHERE PdvCli_Cve IN ('5598765431','5598765432','12345')")
        Dim file = Csv("Clientes.csv",
                       "Consecutivo,Telefono,Nombre,Domicilio,Ubicacion",
                       "1,5598765431,ANA RUIZ,CALLE 1 NUM 2,ESQUINA",
                       "2,5598765432,JOSE DIAZ,CALLE 3 NUM 4,",
                       "3,12345,TELEFONO CORTO,CALLE 5,")
        ' The client import writes its result file under SierraDocs\Pdv, a different folder from
        ' the one the employee import uses.
        InstallationFolder("SierraDocs", "Pdv")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaClientes)(fx,
            Sub(frm)
                SetField(frm, "strTxt", file)
                Run(frm, "Calcular_Registros")
                Run(frm, "Registrar_Clientes")
            End Sub)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvCli_Cve FROM PdvCli WHERE PdvCli_Cve IN ('5598765431','5598765432','12345') ORDER BY PdvCli_Cve")
        ' "12345" is not a ten-digit phone, so only the two ten-digit clients are registered.
        Assert.True(t.Rows.Count = 2, "clients imported: " & t.Rows.Count & "; messages: " & String.Join(" | ", seen))
    End Sub

    <Fact>
    Public Sub A_client_imported_after_a_phone_already_registered_gets_the_zero_vector()
        Exec(fx.Db, "DELETE PdvCli WHERE PdvCli_Cve IN ('5598765441','5598765442')")
        ' The client already registered carries a vector of 100 zeros, and the new client imported
        ' after it must get the same.
        Exec(fx.Db, "INSERT INTO PdvCli (PdvCli_Cve, PdvCli_Nom, PdvCli_Vec) VALUES (@p0, @p1, @p2)", "5598765441", "MARTA GIL", StrDup(100, "0"))
        Dim file = Csv("Clientes.csv",
                       "Consecutivo,Telefono,Nombre,Domicilio,Ubicacion",
                       "1,5598765441,MARTA GIL,CALLE 7,",
                       "2,5598765442,RAUL SOTO,CALLE 9,")
        InstallationFolder("SierraDocs", "Pdv")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaClientes)(fx,
            Sub(frm)
                SetField(frm, "strTxt", file)
                Run(frm, "Calcular_Registros")
                Run(frm, "Registrar_Clientes")
            End Sub)
        Dim vec = CStr(Scalar(fx.Db, "SELECT PdvCli_Vec FROM PdvCli WHERE PdvCli_Cve = @p0", "5598765442")).Trim
        Assert.True(vec = StrDup(100, "0"), "vector of the new client: " & vec & "; messages: " & String.Join(" | ", seen))
    End Sub

    <Fact>
    Public Sub The_bulk_plu_import_registers_new_plus_with_prices_in_hundredths()
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve IN ('20001','20002','30001')")
        ' PLU 30001 already exists, so the import must leave its name "YA EXISTE" untouched.
        Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1) VALUES (@p0, @p1, @p2, @p3)", "30001", "YA EXISTE", "YA EXISTE", 1D)
        Dim file = Csv("CatalogoPlus.csv",
                       "20001,REFRESCO DE COLA,REFRESCO,2500,2700,3000,1,,,0",
                       "20002,CAFE AMERICANO,CAFE,3550,,,,,,0",
                       "30001,OTRO NOMBRE,OTRO,100,,,,,,0",
                       "20003,SIN NOMBRE CORTO,,100,,,,,,0")
        ' The screen writes its error list to \SierraDocs\Pdv of the current drive: it runs from the one-letter folder /j.
        Dim oldDir = Directory.GetCurrentDirectory()
        ' The screen's path is relative to the current drive; with the current folder at /j, it
        ' resolves under /j/SierraDocs/Pdv.
        Directory.CreateDirectory("/j/SierraDocs/Pdv")
        Dim seen As List(Of String)
        Try
            ' The current folder belongs to the whole process, so Finally restores it even when
            ' the screen throws.
            Directory.SetCurrentDirectory("/j")
            seen = OnScreen(Of GallaDex.frmPdv_AltaMulPlu)(fx,
                Sub(frm)
                    ' What ImportarPluToolStripButton1 runs once the file is chosen and the import confirmed.
                    SetField(frm, "strTxt", file)
                    Run(frm, "Calcular_registros")
                    Run(frm, "Registrar_Plus")
                End Sub)
        Finally
            Directory.SetCurrentDirectory(oldDir)
        End Try
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvPlu_Cve, PdvPlu_NomL, PdvPlu_Pre1, PdvPlu_Pre2 FROM PdvPlu WHERE PdvPlu_Cve IN ('20001','20002','20003','30001') ORDER BY PdvPlu_Cve")
        ' Of the keys read back only 20001, 20002 and 30001 are found: 20003, which has no short
        ' name, is not registered.
        Assert.True(t.Rows.Count = 3, "PLUs after the import: " & t.Rows.Count & "; messages: " & String.Join(" | ", seen))
        Assert.Equal(25D, CDec(t.Rows(0)(2)))
        Assert.Equal(27D, CDec(t.Rows(0)(3)))
        ' Prices in the file are in hundredths: 2500 becomes 25, 2700 becomes 27 and 3550 becomes
        ' 35.5.
        Assert.Equal(35.5D, CDec(t.Rows(1)(2)))
        Assert.Equal("YA EXISTE", CStr(t.Rows(2)(1)).Trim)
    End Sub

    <Fact>
    Public Sub The_plu_screen_import_updates_a_plu_it_has_with_the_names_and_prices_of_the_file()
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = '30002'")
        Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Mod, PdvPlu_TabIva) VALUES ('30002', 'CAFE', 'CAFE', 1, '0', '0')")
        ' Its format: key, modifier, tax table, long name, short name, prices 1 to 5.
        Dim file = Csv("CatalogoPlus.csv", "30002,0,0,CAFE DE OLLA,CAFE OLLA,32.50,35,,,")
        Dim oldDir = Directory.GetCurrentDirectory()
        Directory.CreateDirectory("/j/SierraDocs/Pdv")
        Dim seen As List(Of String)
        Try
            Directory.SetCurrentDirectory("/j")
            ' The single-PLU screen reads the same file name in another format, with decimal
            ' prices: "32.50" and "35" replace the PLU's 1 and set price 2.
            seen = OnScreen(Of GallaDex.frmPdv_AltaPlu)(fx,
                Sub(frm)
                    ' What ImportarPluToolStripButton1 runs once the file is chosen and the import confirmed.
                    SetField(frm, "strTxt", file)
                    Run(frm, "Calcular_registros")
                    Run(frm, "Registrar_Plus")
                End Sub)
        Finally
            Directory.SetCurrentDirectory(oldDir)
        End Try
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Pre2 FROM PdvPlu WHERE PdvPlu_Cve = '30002'")
        Assert.True(CStr(t.Rows(0)(0)).Trim = "CAFE DE OLLA", "long name: " & CStr(t.Rows(0)(0)) & "; messages: " & String.Join(" | ", seen))
        Assert.Equal("CAFE OLLA", CStr(t.Rows(0)(1)).Trim)
        Assert.Equal(32.5D, CDec(t.Rows(0)(2)))
        Assert.Equal(35D, CDec(t.Rows(0)(3)))
    End Sub

    <Fact>
    Public Sub The_bulk_plu_screen_refuses_a_combo_macro_only_for_a_board_that_does_not_exist()
        Exec(fx.Db, "DELETE PdvTbt WHERE PdvTbt_Cve IN ('094','095','096')")
        Exec(fx.Db, "INSERT INTO PdvTbt (PdvTbt_Cve, PdvTbt_Des) VALUES ('094', 'ENTRADAS'), ('095', 'BEBIDAS')")
        Dim found As New List(Of String)
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaMulPlu)(fx,
            Sub(frm)
                ' The long name as a combo macro (board keys joined by ";"), checked by Validar_ComboMacro.
                For Each strVec In {"094;095", "094;096"}
                    Typed(frm, "txtNomL", strVec)
                    Run(frm, "Validar_ComboMacro")
                    ' bolStaCmbMac set means the macro was refused, and strMsg then holds the
                    ' reason; otherwise "ok" is recorded.
                    found.Add(If(Member(Of Boolean)(frm, "bolStaCmbMac"), Member(Of String)(frm, "strMsg"), "ok"))
                Next
            End Sub)
        ' Boards 094 and 095 exist and 096 was deleted, so only the second macro is refused,
        ' naming 096.
        Assert.True(found.SequenceEqual({"ok", "No existe el tablero 096"}), "checks: " & String.Join(" | ", found) & "; messages: " & String.Join(" | ", seen))
    End Sub

    ''' <summary>Calls a routine of a screen, keeping the stack of what it threw.</summary>
    Private Shared Sub Run(target As Object, name As String)
        ' Only instance non-public methods are searched, case-sensitively; a name that is not
        ' found leaves m Nothing.
        Dim m = target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Try
            m.Invoke(target, Nothing)
        Catch ex As Reflection.TargetInvocationException
            ' Unlike CallPrivate, the inner exception's full ToString, stack included, goes into
            ' the new message along with the routine's name.
            Throw New Exception(name & ": " & ex.InnerException.ToString(), ex.InnerException)
        End Try
    End Sub

    ''' <summary>
    ''' The installation folder an import writes its result file to (a fixed "C:\..." path; with MONO_IOMAP, as the
    ''' test host runs, it lies under the current folder).
    ''' </summary>
    Private Shared Sub InstallationFolder(ParamArray parts As String())
        ' Combines the current folder, "C:" and the parts, for example current/C:/VortexDocs/Pdv,
        ' which is where an import's fixed "C:\..." path lands.
        Directory.CreateDirectory(Path.Combine({Directory.GetCurrentDirectory(), "C:"}.Concat(parts).ToArray()))
    End Sub

    Private Shared Sub SetField(target As Object, name As String, value As Object)
        ' Only fields are searched, not properties; the tests use it for strTxt, the file path the
        ' import would otherwise get from its file dialog.
        Dim f = target.GetType().GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        If f Is Nothing Then Throw New MissingFieldException(target.GetType().Name, name)
        f.SetValue(target, value)
    End Sub
End Class
