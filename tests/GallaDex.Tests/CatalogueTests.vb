' 012 GallaDex, menu Altas (behind the start's licence check): each catalogue screen is opened as its menu item
' opens it, a key is typed (its TextChanged/Enter lookup runs), the fields are filled and the screen's own save
' routine writes its table in the SQL Server stand-in; the CSV imports read a small file of their own format.
Imports System.Windows.Forms

<Collection("galladex")>
Public Class CatalogueTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>Opens a screen as the menu does (New + shown), runs the steps on it and closes it; returns the messages seen.</summary>
    Private Function OnScreen(Of T As {Form, New})(steps As Action(Of T), ParamArray close As String()) As List(Of String)
        SetStart(fx)
        SetGlobal("mVecPdv", StrDup(250, "0"))
        ' The user the start's login leaves (each save writes its audit entry under it).
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "SUPERVISOR")
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       Dim tmr = CloseDialogs(seen, close)
                       Dim frm As New T
                       frm.Show()
                       Application.DoEvents()
                       steps(frm)
                       Application.DoEvents()
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
        Return seen
    End Function

    Private Shared Sub Typed(frm As Form, box As String, text As String)
        Member(Of TextBox)(frm, box).Text = text
        Application.DoEvents()
    End Sub

    Private Function SaveSku(cve As String, nomL As String) As List(Of String)
        Return OnScreen(Of GallaDex.frmPdv_AltaSku)(
            Sub(frm)
                Typed(frm, "txtCve", cve)
                ' Enter on the key reads it (txtCve_KeyDown): a new one opens the fields.
                Run(frm, "Proceso_Cve")
                Typed(frm, "txtNomL", nomL)
                Typed(frm, "txtNomC", Left(nomL, 10))
                Typed(frm, "txtPre", "25.50")
                Run(frm, "Proceso_grabar")
            End Sub)
    End Function

    <Fact>
    Public Sub A_new_upc_sku_is_saved_in_PdvSku()
        Exec(fx.Db, "DELETE PdvSku WHERE PdvSku_Cve = @p0", "7501000000017")
        Dim seen = SaveSku("7501000000017", "AGUA NATURAL 600 ML")
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvSku_NomL, PdvSku_Pre FROM PdvSku WHERE PdvSku_Cve = '7501000000017'")
        Assert.True(t.Rows.Count = 1, "no PdvSku row; messages: " & String.Join(" | ", seen))
        Assert.Equal("AGUA NATURAL 600 ML", CStr(t.Rows(0)(0)).Trim)
        Assert.Equal(25.5D, CDec(t.Rows(0)(1)))
    End Sub

    <Fact>
    Public Sub An_upc_sku_without_description_is_refused()
        Exec(fx.Db, "DELETE PdvSku WHERE PdvSku_Cve = @p0", "7501000000024")
        SaveSku("7501000000024", "")
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvSku WHERE PdvSku_Cve = @p0", "7501000000024")))
    End Sub

    <Fact>
    Public Sub A_new_plu_is_saved_in_PdvPlu()
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = @p0", "10001")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaPlu)(
            Sub(frm)
                ' Five digits: TextChanged runs Proceso_Cve, which opens the fields of a new PLU.
                Typed(frm, "txtCve", "10001")
                Typed(frm, "txtNomL", "HAMBURGUESA SENCILLA")
                Typed(frm, "txtNomC", "HAMB SENC")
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
        Exec(fx.Db, "DELETE PdvEmp WHERE PdvEmp_Cve = @p0", "0123")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaEmpleados)(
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

    Private Function SavePos(cve As String, des As String, tabIni As String) As List(Of String)
        Return OnScreen(Of GallaDex.frmPdv_AltaPos)(
            Sub(frm)
                Typed(frm, "txtCve", cve)
                Typed(frm, "txtDes", des)
                Typed(frm, "txtTabIni", tabIni)
                Run(frm, "Proceso_grabar")
            End Sub)
    End Function

    <Fact>
    Public Sub A_pos_terminal_is_saved_in_PdvPos_only_with_an_existing_start_board()
        Exec(fx.Db, "DELETE PdvPos WHERE PdvPos_Cve = @p0", "07")
        Exec(fx.Db, "DELETE PdvTbt WHERE PdvTbt_Cve = @p0", "071")
        SavePos("07", "CAJA TERRAZA", "071")
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPos WHERE PdvPos_Cve = @p0", "07")))

        Exec(fx.Db, "INSERT INTO PdvTbt (PdvTbt_Cve, PdvTbt_Des) VALUES (@p0, @p1)", "071", "TABLERO TERRAZA")
        Dim seen = SavePos("07", "CAJA TERRAZA", "071")
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvPos_Des, PdvPos_TabIni FROM PdvPos WHERE PdvPos_Cve = '07'")
        Assert.True(t.Rows.Count = 1, "no PdvPos row; messages: " & String.Join(" | ", seen))
        Assert.Equal("CAJA TERRAZA", CStr(t.Rows(0)(0)).Trim)
        Assert.Equal("071", CStr(t.Rows(0)(1)).Trim)
    End Sub

    <Fact>
    Public Sub A_new_printer_is_saved_in_PdvImp()
        Exec(fx.Db, "DELETE PdvImp WHERE PdvImp_Cve = @p0", "005")
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaImpresoras)(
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
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaClientes)(
            Sub(frm)
                Typed(frm, "txtCve", "5512345678")
                ' Enter on the key (txtCve_KeyDown) reads it.
                Run(frm, "Proceso_Cliente")
                Typed(frm, "txtNom", "JUAN GARCIA")
                Typed(frm, "txtDom", "AV REFORMA 100")
                Typed(frm, "txtRfc", "GAJU800101AB1")
                Run(frm, "Proceso_Grabar")
            End Sub)
        Dim t = fx.Db.Table("BDPdv", "SELECT * FROM PdvCli WHERE PdvCli_Cve = '5512345678'")
        Assert.True(t.Rows.Count = 1, "no PdvCli row; messages: " & String.Join(" | ", seen))
        Assert.Equal("JUAN GARCIA", CStr(t.Rows(0)(1)).Trim)
    End Sub

    ''' <summary>Writes a CSV of the import's own format in a fresh folder and returns its path.</summary>
    Private Shared Function Csv(name As String, ParamArray lines As String()) As String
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
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaEmpleados)(
            Sub(frm)
                ' What Importar_Empleados does once the file is chosen and the import confirmed.
                SetField(frm, "strTxt", file)
                Run(frm, "Calcular_Registros")
                Run(frm, "Registrar_Empleados")
            End Sub)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvEmp_Cve, PdvEmp_NomL, PdvEmp_Aut FROM PdvEmp WHERE PdvEmp_Cve IN ('0201','0202','203') ORDER BY PdvEmp_Cve")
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
        Dim seen = OnScreen(Of GallaDex.frmPdv_AltaClientes)(
            Sub(frm)
                SetField(frm, "strTxt", file)
                Run(frm, "Calcular_Registros")
                Run(frm, "Registrar_Clientes")
            End Sub)
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvCli_Cve FROM PdvCli WHERE PdvCli_Cve IN ('5598765431','5598765432','12345') ORDER BY PdvCli_Cve")
        Assert.True(t.Rows.Count = 2, "clients imported: " & t.Rows.Count & "; messages: " & String.Join(" | ", seen))
    End Sub

    ''' <summary>Calls a routine of a screen, keeping the stack of what it threw.</summary>
    Private Shared Sub Run(target As Object, name As String)
        Dim m = target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Try
            m.Invoke(target, Nothing)
        Catch ex As Reflection.TargetInvocationException
            Throw New Exception(name & ": " & ex.InnerException.ToString(), ex.InnerException)
        End Try
    End Sub

    Private Shared Sub SetField(target As Object, name As String, value As Object)
        Dim f = target.GetType().GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        If f Is Nothing Then Throw New MissingFieldException(target.GetType().Name, name)
        f.SetValue(target, value)
    End Sub
End Class
